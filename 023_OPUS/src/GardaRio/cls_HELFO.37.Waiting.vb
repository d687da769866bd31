' Left-out piece of cls_HELFO.37.vb: its members that do not compile yet, moved here unchanged (the reason is in the project file).
Imports ADODB
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Interface
Imports OPUS.UI.General

Namespace GalbemexLink
Partial Public Class cls_HELFO
    Private Function CreateMsgHead(_KravType As String) As MsgHeadHandler
        Dim MsgHead As New MsgHeadHandler
        RefGuid = CreateGuid()
        MsgHead.AddMsgInfoTarget(_KravType, "P", "N", "F", RefGuid, RefGuid)
        MsgHead.TargetSender()
        MsgHead.AddComMethod("EDI")
        MsgHead.AddOrganisationTarget(orgName, "8")
        If orgNo <> "" Then MsgHead.AddOrgIdent(orgNo, "ENH")
        If PersNr <> "" Then MsgHead.AddPersonIdent(PersNr, PersNrIdent)
        If PersNr = "" And orgNo = "" Then MsgHead.AddOrgIdent("1", "LOK")

        MsgHead.AddAddress("H", streetAdr, postalCode, city, postBox, Nothing, Nothing)
        workPhone = Replace(workPhone, " ", "", 1, -1, CompareMethod.Text)
        faxPhone = Replace(faxPhone, " ", "", 1, -1, CompareMethod.Text)

        If workPhone <> "" Then MsgHead.AddTeleCom("HP", workPhone, "tel")
        If faxPhone <> "" Then MsgHead.AddTeleCom("F", faxPhone, "fax")
        MsgHead.StepOut()
        MsgHead.StepOut()

        MsgHead.TargetReceiver()
        MsgHead.AddComMethod("EDI")

        Dim rs As New ADODB.Recordset
        rs.Open("SELECT MainActor.CompanyName, MainActor.OrgNo, MainActor.DisplayedName, MainActor.[Work], MainActor.Fax, Address.Address1, Address.Address2, Address.City, Address.PostalCode" & _
        " FROM MainActor INNER JOIN Address ON MainActor.ActorID = Address.Actor_ID WHERE (MainActor.ActorType = - 32000)", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            HNavn = BStr(rs.Fields("DisplayedName").Value)
            HAdr1 = BStr(rs.Fields("Address1").Value)
            HAdr2 = BStr(rs.Fields("Address2").Value)
            HPost = BStr(rs.Fields("PostalCode").Value)
            HCity = BStr(rs.Fields("City").Value)
            HWork = BStr(rs.Fields("Work").Value)
            HFax = BStr(rs.Fields("Fax").Value)
            HOrgNr = BStr(rs.Fields("OrgNo").Value)
        End If
        rs.Close()
        rs = Nothing

        MsgHead.AddOrganisationTarget(HNavn, "8")
        If HOrgNr <> "" Then
            MsgHead.AddOrgIdent(HOrgNr, "ENH")
        Else
            MsgHead.AddOrgIdent("1", "LOK")
        End If
        MsgHead.AddAddress("H", HAdr1, HPost, HCity, HAdr2, Nothing, Nothing)

        HWork = Replace(HWork, " ", "", 1, -1, CompareMethod.Text)
        HFax = Replace(HFax, " ", "", 1, -1, CompareMethod.Text)
        If HWork <> "" Then MsgHead.AddTeleCom("HP", HWork, "tel")
        If HFax <> "" Then MsgHead.AddTeleCom("F", HFax, "fax")

        MsgHead.StepOut()
        MsgHead.StepOut()
        MsgHead.StepOut()
        '---------------------------------------------------
        Return MsgHead
    End Function

End Class
End Namespace
