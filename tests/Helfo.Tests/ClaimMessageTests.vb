Imports System.Xml.Linq
Imports OPUS.Helfo
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav
Imports Xunit

''' <summary>
''' The HELFO collective claim message as cls_HELFO.SkrivNoAlleRegn puts it together (062): the claim that the claim
''' writers fill (BehandlerKravHandler) goes into the Content of the MsgHead envelope built by MsgHeadHandler; and an
''' incoming receipt read back by 023's receipt reader.
''' </summary>
Public Class ClaimMessageTests

    Private Shared ReadOnly Msg As XNamespace = "http://www.kith.no/xmlstds/msghead/2006-05-24"
    Private Shared ReadOnly Bkm As XNamespace = "http://www.kith.no/xmlstds/bkm/2006-12-20"

    <Fact>
    Public Sub Collective_claim_goes_into_the_envelope_with_its_bill_patient_and_tariffs()
        Dim cBK As New BehandlerKravHandler
        cBK.CreateBehandlerKrav("TANN", "12345678903")
        cBK.AddEnkeltregningTarget("6f1c1d4e-0d3c-4c5e-9a55-3b1d9a3e2a01", False, "1001", New Date(2024, 3, 5, 10, 30, 0))
        cBK.AddPatientTarget("Nordmann", Nothing, "Kari", "2", "NO", "15039010043", "FNR", "8116", New Date(1990, 3, 15), "1")
        cBK.StepOut()
        cBK.AddBehandlingTarget("1", Nothing, "14", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        cBK.AddTakst(450.0, "NOK", "501", 1)
        cBK.StepOut()
        cBK.StepOut()
        cBK.AddKrav(1, 450.0, "NOK")

        ' The steps of SkrivNoAlleRegn after the bills are collected (CreateMsgHead's first line included).
        Dim cMsgHead As New MsgHeadHandler
        cMsgHead.AddMsgInfoTarget("TOM", "P", "N", "F", cMsgHead.MessageId, cMsgHead.MessageId)
        cBK.SerializeMessage()
        cMsgHead.AddDocumentTarget(Nothing, Nothing, Nothing, Nothing, Nothing, New Date(2024, 3, 1), New Date(2024, 3, 31), Nothing, Nothing)
        cMsgHead.AddRefDocTarget(New Date(2024, 4, 2), "XML", "77", Nothing, Nothing, Nothing, Nothing, Nothing)
        cMsgHead.StepOut()
        cMsgHead.StepOut()
        cMsgHead.AddBehandlerKrav(cBK.getXml)

        Dim head As XElement = XDocument.Parse(cMsgHead.getXmlString()).Root
        Assert.Equal("TOM", head.Element(Msg + "MsgInfo").Element(Msg + "Type").Attribute("V").Value)
        Assert.Equal(cMsgHead.MessageId, head.Element(Msg + "MsgInfo").Element(Msg + "MsgId").Value)
        Dim refDoc As XElement = head.Element(Msg + "Document").Element(Msg + "RefDoc")
        Assert.Equal("77", refDoc.Element(Msg + "Id").Value)
        Dim bill As XElement = refDoc.Element(Msg + "Content").Element(Bkm + "BehandlerKrav").Element(Bkm + "Enkeltregning")
        Assert.Equal("1001", bill.Element(Bkm + "RegningNr").Value)
        Assert.Equal("15039010043", bill.Element(Bkm + "Patient").Element(Bkm + "Ident").Element(Bkm + "Id").Value)
        Assert.Equal("501", bill.Descendants(Bkm + "Takst").Single().Element(Bkm + "Kode").Value)
    End Sub

    <Fact>
    Public Sub Receipt_rows_of_a_claim_name_the_bill_and_its_error_code()
        ' HELFO's answer to a collective claim: rejected (2), one error naming bill (TKassen.ID) 17, one for the whole claim.
        Dim xml = "<AppRec><Status V=""2""/>" &
                  "<Error V=""531"" DN=""Takst mangler"" OT=""17"" S=""2.16.578.1.12.4.1.1.8221""/>" &
                  "<Error V=""T01"" DN=""Generell feil"" S=""2.16.578.1.12.4.1.1.8221""/></AppRec>"

        Dim forBill = OPUS.GalbemexLink.mod_Misc.AppRecXmlToList(xml, 17, OPUS.GalbemexLink.mod_Misc.AppRecSource.BehandlerKrav)
        Dim all = OPUS.GalbemexLink.mod_Misc.AppRecXmlToList(xml, 0, OPUS.GalbemexLink.mod_Misc.AppRecSource.BehandlerKrav)

        Assert.Equal({"Takst mangler", "17", "2.16.578.1.12.4.1.1.8221", "531"}, DirectCast(forBill.Item(0), String()))
        Assert.Equal(1, forBill.Count)
        Assert.Equal("0", DirectCast(all.Item(1), String())(1))
        Assert.Equal("Avvist", OPUS.GalbemexLink.mod_Misc.AppRecToText(2))
    End Sub

    <Fact>
    Public Sub Sick_leave_receipt_rows_keep_the_readable_part_of_each_message()
        Dim xml = "<AppRec><Status V=""2""/><Error V=""X"" OT=""[1.3: Feltet mangler][2.a: Ugyldig dato]""/></AppRec>"

        Dim rows = OPUS.GalbemexLink.mod_Misc.AppRecXmlToList(xml, 0, OPUS.GalbemexLink.mod_Misc.AppRecSource.Sykemelding)

        Assert.Equal({"Feltet mangler", "Ugyldig dato"}, rows.Cast(Of String()).Select(Function(r) r(0)).ToArray())
    End Sub

    <Fact>
    Public Sub Collective_claim_of_2026_that_fails_tells_the_user_why()
        ' 023's claim writer on a database it cannot reach: the claim passed in comes back, and the user is shown the error.
        Dim helfo = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(OPUS.GalbemexLink.cls_HELFO)), OPUS.GalbemexLink.cls_HELFO)
        Dim cBK As New BehandlerKravHandler
        Dim result As BehandlerKravHandler = Nothing
        Dim shown = CloseMessages(Sub() result = helfo.SkrivNoSamleregning26(cBK, 17, OPUS.GalbemexLink.cls_HELFO.OpusNInsuranceSystem.IS2026, False))

        Assert.Same(cBK, result)
        Assert.Contains("connection", Assert.Single(shown))
    End Sub

    <Fact>
    Public Sub Bill_of_2014_that_fails_keeps_the_collected_claim()
        ' 062's bill writer on a database it cannot reach: the user is shown the error, and the claim passed in comes back.
        Dim helfo = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(OPUS.Helfo.cls_HELFO)), OPUS.Helfo.cls_HELFO)
        Dim cBK As New BehandlerKravHandler
        Dim result As BehandlerKravHandler = Nothing
        Dim shown = CloseMessages(Sub() result = helfo.SkrivNoTrygdRegning14(cBK, 17, False, OPUS.Helfo.cls_HELFO.OpusNInsuranceSystem.IS2014))

        Assert.Same(cBK, result)
        Assert.Single(shown)
    End Sub

    <Fact>
    Public Sub Collective_claim_of_2026_in_062_that_fails_keeps_the_claim()
        ' 062's collective claim writer on a database it cannot reach: the user is shown the error, and the claim passed in comes back.
        Dim helfo = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(OPUS.Helfo.cls_HELFO)), OPUS.Helfo.cls_HELFO)
        Dim cBK As New BehandlerKravHandler
        Dim result As BehandlerKravHandler = Nothing
        Dim shown = CloseMessages(Sub() result = helfo.SkrivNoSamleregning26(cBK, 17, OPUS.Helfo.cls_HELFO.OpusNInsuranceSystem.IS2026, False))

        Assert.Same(cBK, result)
        Assert.Single(shown)
    End Sub

    ' Runs the call while closing each message box it shows; gives back the texts shown.
    Private Shared Function CloseMessages(ByVal run As Action) As List(Of String)
        Dim shown As New List(Of String)
        Using closer As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToArray()
                                            Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                            If text IsNot Nothing Then shown.Add(CStr(text.GetValue(f))) : f.Close()
                                        Next
                                    End Sub
            closer.Start()
            run()
        End Using
        Return shown
    End Function
End Class
