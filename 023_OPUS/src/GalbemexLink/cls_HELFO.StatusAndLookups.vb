Imports ADODB

Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead
Imports Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Interface
Imports OPUS.UI.General

Namespace GalbemexLink
Partial Public Class cls_HELFO


    ''' <summary>
    ''' Builds the message header, sets the shared RefGuid field and uses it for both reference ids
    ''' of the message info. The sender comes from this instance's fields. The receiver comes from
    ''' the database. Side effects: RefGuid, workPhone, faxPhone and the H* receiver fields are
    ''' overwritten, and later code in the class sees the new values.
    ''' </summary>
    Private Function CreateMsgHead(_KravType As String) As MsgHeadHandler
        Dim MsgHead As New MsgHeadHandler
        RefGuid = CreateGuid()
        MsgHead.AddMsgInfoTarget(_KravType, "P", "N", "F", RefGuid, RefGuid)
        MsgHead.TargetSender()
        MsgHead.AddComMethod("EDI")
        MsgHead.AddOrganisationTarget(orgName, "8")
        ' The identification rules are independent. An organisation number adds an ENH ident and a
        ' person number adds a person ident, so both can appear. Only when both are empty does the
        ' fallback ident "1" with type "LOK" get added.
        If orgNo <> "" Then MsgHead.AddOrgIdent(orgNo, "ENH")
        If PersNr <> "" Then MsgHead.AddPersonIdent(PersNr, PersNrIdent)
        If PersNr = "" And orgNo = "" Then MsgHead.AddOrgIdent("1", "LOK")

        MsgHead.AddAddress("H", streetAdr, postalCode, city, postBox, Nothing, Nothing)
        ' Spaces are removed and the result is written back into the fields, so "22 33 44 55"
        ' becomes "22334455" for this and every later use. A value that is empty after stripping
        ' adds no telecom entry.
        workPhone = Replace(workPhone, " ", "", 1, -1, CompareMethod.Text)
        faxPhone = Replace(faxPhone, " ", "", 1, -1, CompareMethod.Text)

        If workPhone <> "" Then MsgHead.AddTeleCom("HP", workPhone, "tel")
        If faxPhone <> "" Then MsgHead.AddTeleCom("F", faxPhone, "fax")
        ' Two StepOut calls close the sender section before TargetReceiver switches the handler to
        ' the receiver side.
        MsgHead.StepOut()
        MsgHead.StepOut()

        MsgHead.TargetReceiver()
        MsgHead.AddComMethod("EDI")

        ' Only the first MainActor row with ActorType -32000 that has a joined Address row is
        ' read. If none exists, the H* fields keep whatever values they already held, so an
        ' earlier call's receiver data would be reused.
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

        ' Unlike the sender, the receiver gets no person ident. It gets the stored organisation
        ' number, or else the same "1"/"LOK" fallback.
        MsgHead.AddOrganisationTarget(HNavn, "8")
        If HOrgNr <> "" Then
            MsgHead.AddOrgIdent(HOrgNr, "ENH")
        Else
            MsgHead.AddOrgIdent("1", "LOK")
        End If
        ' Address2 is passed in the argument position where the sender block passes postBox.
        MsgHead.AddAddress("H", HAdr1, HPost, HCity, HAdr2, Nothing, Nothing)

        HWork = Replace(HWork, " ", "", 1, -1, CompareMethod.Text)
        HFax = Replace(HFax, " ", "", 1, -1, CompareMethod.Text)
        If HWork <> "" Then MsgHead.AddTeleCom("HP", HWork, "tel")
        If HFax <> "" Then MsgHead.AddTeleCom("F", HFax, "fax")

        ' Three StepOut calls leave the receiver section before the handler is returned to the
        ' caller.
        MsgHead.StepOut()
        MsgHead.StepOut()
        MsgHead.StepOut()
        '---------------------------------------------------
        Return MsgHead
    End Function

    ''' <summary>
    ''' The result starts at the Integer default 0. The first query looks for EDI links of the
    ''' invoice that already have a response message. If there are none, the second query only tells
    ''' "no link" (0) from "link but no response" (-1). An ApprecStatus other than 1, 2 or 3 falls
    ''' through the Select Case and leaves the result at 0.
    ''' </summary>
    Public Function SjekkRegningStatus(_FaktID As Long, Optional _TVRID As Long = 0) As Integer
        ' 0 = Ingen behandlerkrav funnet     ( Ingen appRec, eller feil type )
        ' 1 = Behandlerkrav avvist
        ' 2 = Behandlerkrav godkjent
        ' 3 = Behandlerkrav med oppdatert info
        ' -1 = Fant EDI krav, men ventet på appRec
        ' -2 = Fant appRec, men ikke tid til å finne ut av om den er godkjent eller ikke.
        Dim rs As Recordset
        Dim rsAppRec As Recordset
        Dim i As Integer
        Dim tmpStr As ArrayList
        rs = New Recordset
        ' Ordering by ID descending puts the newest linked message first. Only that first row's
        ' MessageGUID is used further down.
        rs.Open("SELECT lnkBetalingEDI.* FROM lnkBetalingEDI INNER JOIN NoNAVResponseMessage ON lnkBetalingEDI.MessageGUID = NoNAVResponseMessage.RefToParentGUID WHERE (lnkBetalingEDI.BetalingID = " & _FaktID & ") Order By lnkBetalingEDI.ID DESC", Con, CursorTypeEnum.adOpenKeyset, _
           LockTypeEnum.adLockOptimistic)
        If rs.EOF Then
            rs.Close()
            rs = New Recordset
            rs.Open("SELECT lnkBetalingEDI.* FROM lnkBetalingEDI " & _
                     "WHERE (lnkBetalingEDI.BetalingID = " & _FaktID & ") " & _
                     "Order By ID DESC", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If rs.EOF Then
                SjekkRegningStatus = 0
            Else
                SjekkRegningStatus = -1
            End If
            rs.Close()
        Else
            rsAppRec = New Recordset
            ' If several responses reference the message, only the first row returned is examined.
            ' No ordering is given for it.
            rsAppRec.Open("Select * From NoNAVResponseMessage Where RefToParentGUID='" & rs.Fields("MessageGUID").Value & "'", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If rsAppRec.EOF Then
                SjekkRegningStatus = -1
                rsAppRec.Close()
            Else
                Select Case rsAppRec.Fields("ApprecStatus").Value
                    Case 1
                        SjekkRegningStatus = 1
                    Case 2
                        ' With the default _TVRID of 0, the per-line check is skipped and status 2
                        ' is returned directly.
                        If _TVRID > 0 Then
                            If BStr(rsAppRec.Fields("xmlMessage").Value) <> "" Then
                                ' Each list item is a string array: element 1 is compared with
                                ' _TVRID and element 3 with 531. The loop sets 1 before testing
                                ' each item, so if no item matches _TVRID the result ends as 1.
                                ' For example, two items for other ids give 1. A matching item
                                ' gives 3 when element 3 is 531, otherwise 2. An empty list gives
                                ' 2 and an empty xmlMessage gives -2.
                                tmpStr = AppRecXmlToList(CStr(rsAppRec.Fields("xmlMessage").Value), _TVRID, AppRecSource.BehandlerKrav)
                                If tmpStr.Count > 0 Then
                                    For i = 0 To tmpStr.Count - 1
                                        SjekkRegningStatus = 1
                                        Dim tmpArr() As String = tmpStr.Item(i)
                                        ' CDbl raises an error if element 1 or 3 is not numeric,
                                        ' and nothing in this method catches it.
                                        If tmpArr(1) <> Nothing AndAlso CDbl(tmpArr(1)) = _TVRID Then
                                            If CDbl(tmpArr(3)) = 531 Then
                                                SjekkRegningStatus = 3
                                                Exit For
                                            Else
                                                SjekkRegningStatus = 2
                                                Exit For
                                            End If
                                        End If
                                    Next
                                Else
                                    SjekkRegningStatus = 2
                                End If
                            Else
                                SjekkRegningStatus = -2
                            End If
                        Else
                            SjekkRegningStatus = 2
                        End If
                    Case 3
                        ' In this branch a matching item yields 3 whatever element 3 holds.
                        ' Non-matching items still leave 1, an empty list gives 3, empty
                        ' xmlMessage gives -2, and no _TVRID gives 3.
                        If _TVRID > 0 Then
                            If BStr(rsAppRec.Fields("xmlMessage").Value) <> "" Then
                                tmpStr = AppRecXmlToList(CStr(rsAppRec.Fields("xmlMessage").Value), _TVRID, AppRecSource.BehandlerKrav)
                                If tmpStr.Count > 0 Then
                                    For i = 0 To tmpStr.Count - 1
                                        SjekkRegningStatus = 1
                                        Dim tmpArr() As String = tmpStr.Item(i)
                                        If tmpArr(1) <> Nothing And CDbl(tmpArr(1)) = _TVRID Then
                                            If CDbl(tmpArr(3)) = 531 Then
                                                SjekkRegningStatus = 3
                                                Exit For
                                            Else
                                                SjekkRegningStatus = 3
                                                Exit For
                                            End If
                                        End If
                                    Next
                                Else
                                    SjekkRegningStatus = 3
                                End If
                            Else
                                SjekkRegningStatus = -2
                            End If
                        Else
                            SjekkRegningStatus = 3
                        End If

                End Select
                rsAppRec.Close()

            End If
            rs.Close()
        End If

    End Function

    ''' <summary>
    ''' Maps a TKassen id to its invoice through the first Journal row with code 32000 or 32001 and
    ''' a positive FaktID. It then delegates without a _TVRID, so the per-line XML check never runs
    ''' from here. With no Journal row the result stays at the default 0.
    ''' </summary>
    Public Function SjekkEnkelRegningStatus(_TVRID As Long) As Integer
        Dim rs As Recordset
        Dim tmpFaktID As Long
        rs = New Recordset
        rs.Open("SELECT ID, FaktID FROM Journal WHERE (FaktID > 0) AND (TVRID = " & _TVRID & ") AND (Kode = 32000 OR Kode = 32001)", Con, CursorTypeEnum.adOpenKeyset, _
                    LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            If Not IsDBNull(rs.Fields("FaktID").Value) Then
                tmpFaktID = rs.Fields("FaktID").Value
                SjekkEnkelRegningStatus = SjekkRegningStatus(tmpFaktID)
            Else
                SjekkEnkelRegningStatus = 0
            End If
        End If
        rs.Close()
    End Function

    ''' <summary>
    ''' An invoice counts as EDI when its Betaling Type is 50. Otherwise it counts when at least one
    ''' of its journal lines points to a TKassen row with a non-null BehForm. A missing invoice
    ''' gives False.
    ''' </summary>
    Public Function SjekkFakturaEDI(_FaktID As Long) As Boolean
        Dim rs As Recordset
        rs = New Recordset
        rs.Open("Select [Type] from betaling where ID = " & _FaktID, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            If rs.Fields("Type").Value = 50 Then
                SjekkFakturaEDI = True
            Else
                Dim tmpADORs As _Recordset
                tmpADORs = New Recordset
                tmpADORs.Open("SELECT Betaling.ID, Betaling.Type, TKassen.BehForm FROM Betaling INNER JOIN Journal ON Betaling.ID = Journal.FaktID INNER JOIN TKassen ON Journal.TVRID = TKassen.ID GROUP BY Betaling.ID, Betaling.Type, TKassen.BehForm HAVING (NOT (TKassen.BehForm IS NULL)) AND (Betaling.ID = " & _FaktID & ")", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If Not tmpADORs.EOF Then
                    SjekkFakturaEDI = True
                Else
                    SjekkFakturaEDI = False
                End If
                tmpADORs.Close()
            End If
        Else
            SjekkFakturaEDI = False
        End If
        rs.Close()
    End Function

    ''' <summary>
    ''' Returns True only when the TKassen row exists and has a non-empty RegningGUID. A missing row
    ''' leaves the Boolean default False, and any exception is swallowed with the same False result.
    ''' </summary>
    Public Function EDIOppgjør(TVRID As Integer) As Boolean
        Try

            Dim rsTK As Recordset
            rsTK = New Recordset
            rsTK.Open("Select * From TKassen Where ID=" & TVRID, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsTK.EOF Then
                If BStr(rsTK.Fields("RegningGUID").Value) = "" Then
                    EDIOppgjør = False
                Else
                    EDIOppgjør = True
                End If
            End If
            rsTK.Close()
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' A row without KredittGuid counts as credited if it has no RegningGuid, or if some other
    ''' TKassen row carries its RegningGuid as KredittGuid. For example, row 10 with RegningGuid
    ''' "abc" is True when row 11 has KredittGuid "abc". A row that has KredittGuid set returns
    ''' True, and an unknown ID returns False.
    ''' </summary>
    Public Function SjekkKreditert(TVRID As Long) As Boolean
        Try

            Dim rsTK As Recordset
            rsTK = New Recordset
            rsTK.Open("Select * From TKassen Where ID=" & TVRID & " AND (KredittGuid IS NULL)", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsTK.EOF Then
                Dim strGUID As String
                strGUID = BStr(rsTK.Fields("RegningGuid").Value)
                rsTK.Close()
                If strGUID = "" Then
                    Return True
                Else
                    rsTK = New Recordset
                    rsTK.Open("Select * From TKassen Where KredittGuid='" & Replace(strGUID, "'", "''") & "'", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                    If rsTK.EOF Then
                        rsTK.Close()
                        Return False
                    Else
                        rsTK.Close()
                        Return True
                    End If
                End If


            Else
                rsTK = New Recordset
                ' Reached both when the row has a KredittGuid and when the ID does not exist, and
                ' this query tells the two apart.
                rsTK.Open("Select * From TKassen Where ID=" & TVRID & " AND NOT (KredittGuid IS NULL)", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                If rsTK.EOF Then
                    rsTK.Close()
                    Return False
                Else
                    rsTK.Close()
                    Return True
                End If
            End If

        Catch ex As Exception
            ' On any error the user is shown the exception, and the method answers True rather
            ' than False.
            UserMessage.ShowError("Sjekk kreditert: " & vbNewLine & ex.ToString)
            Return True
        End Try
    End Function

    ''' <summary>
    ''' The three NoBehForm lookups read the first row that matches. A miss returns "" for the text
    ''' lookups and 0 for the id lookup.
    ''' </summary>
    Public Function GetBehFormKodeFraID(_ID As Long) As String
        Dim rs As Recordset
        rs = New Recordset
        rs.Open("Select * From NoBehForm Where ID=" & _ID, Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            GetBehFormKodeFraID = rs.Fields("Kode").Value
        Else
            GetBehFormKodeFraID = ""
        End If
        rs.Close()
    End Function
    Public Function GetBehFormIDFraKode(_kode As String) As Long
        Dim rs As Recordset
        rs = New Recordset
        rs.Open("Select * From NoBehForm Where Kode='" & Replace(_kode, "'", "''") & "'", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            GetBehFormIDFraKode = rs.Fields("ID").Value
        Else
            GetBehFormIDFraKode = 0
        End If
        rs.Close()
    End Function
    Public Function GetBehFormTekstFraKode(_kode As String) As String
        Dim rs As Recordset
        rs = New Recordset
        rs.Open("Select * From NoBehForm Where Kode='" & Replace(_kode, "'", "''") & "'", Con, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            GetBehFormTekstFraKode = rs.Fields("Tekst").Value
        Else
            GetBehFormTekstFraKode = ""
        End If
        rs.Close()
    End Function

    ''' <summary>
    ''' Returns the first column of the first row as an Object, which can be DBNull if that field is
    ''' null. It runs on tmpADOCon when one is passed and on Con otherwise. An empty result or any
    ''' error returns "".
    ''' </summary>
    Public Function sqlGet(strSQL As String, Optional bErrorHandler As Boolean = True, Optional tmpADOCon As ADODB.Connection = Nothing) As Object
        ' Standard function for getting data from the database
        On Error GoTo ErrorHndlr
        Dim tmpADORs As ADODB.Recordset
        If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
            tmpADORs = Con.Execute(strSQL)
        Else
            tmpADORs = tmpADOCon.Execute(strSQL)
        End If
        ' EOF and BOF are both true only for a recordset with no rows.
        If Not (tmpADORs.EOF And tmpADORs.BOF) Then
            sqlGet = tmpADORs.Fields(0).Value
        Else
            sqlGet = ""
        End If
        tmpADORs.Close()
        tmpADORs = Nothing
        Exit Function
ErrorHndlr:
        ' When bErrorHandler is False, errors are cleared silently and the caller just sees "".
        ' RolledBackRecord relies on this.
        If bErrorHandler Then
            If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
                For Each adoErr As ADODB.Error In Con.Errors
                    UserMessage.ShowError(adoErr.Description & vbLf & adoErr.Number & vbLf & adoErr.SQLState)
                Next
            Else
                For Each adoErr As ADODB.Error In tmpADOCon.Errors
                    UserMessage.ShowError(adoErr.Description & vbLf & adoErr.Number & vbLf & adoErr.SQLState)
                Next
            End If
        End If
        Err.Clear()
        sqlGet = ""
    End Function

    ''' <summary>
    ''' Same pattern as sqlGet, but empty results and errors return 0. Con is substituted into
    ''' tmpADOCon up front so the error handler reads errors from the same connection that ran the
    ''' query.
    ''' </summary>
    Public Function sqlGetNumber(strSQL As String, _
                Optional bErrorHandler As Boolean = True, _
                Optional tmpADOCon As ADODB.Connection = Nothing) As Object
        ' Standard function for getting data from the database
        On Error GoTo ErrorHndlr
        Dim tmpADORs As ADODB.Recordset
        If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then tmpADOCon = Con
        tmpADORs = tmpADOCon.Execute(strSQL)
        If Not (tmpADORs.EOF And tmpADORs.BOF) Then
            sqlGetNumber = tmpADORs.Fields(0).Value
        Else
            sqlGetNumber = 0
        End If
        tmpADORs.Close()
        tmpADORs = Nothing
        Exit Function
ErrorHndlr:
        If bErrorHandler Then
            For Each adoErr As ADODB.Error In tmpADOCon.Errors
                UserMessage.ShowError(adoErr.Description & vbLf & adoErr.Number & vbLf & adoErr.SQLState)
            Next
        End If
        Err.Clear()
        sqlGetNumber = 0
    End Function


    ''' <summary>
    ''' The id is matched against either column through IN, so both the original and the restored
    ''' journal record count as rolled back.
    ''' </summary>
    Public Function RolledBackRecord(lngJRID As Integer, Optional tmpAdoCon As ADODB.Connection = Nothing) As Boolean
        ' Checks whether this record says it is a rolled back record
        ' or info about a rolled back record

        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then tmpAdoCon = Con

        Dim strSQL As String
        Dim blnRolledBack As String
        strSQL = "SELECT * FROM JrRestored WHERE " & lngJRID & " IN(JrOrg_ID, JrRestored_ID)"

        ' Because the query selects *, the returned value is the first column of the first
        ' matching JrRestored row. Only "" (no row or a silent error) or "0" mean not rolled back.
        blnRolledBack = sqlGet(strSQL, False, tmpAdoCon)
        If blnRolledBack = "" Or blnRolledBack = "0" Then
            RolledBackRecord = False
        Else
            RolledBackRecord = True
        End If
    End Function

    ''' <summary>
    ''' prevPid and nextPid are local and start at -1 on every call, so each branch runs the same
    ''' CustomerActor lookup for CustomerNo = Code1. Val turns the "" of a missing customer into 0.
    ''' </summary>
    Public Function FinnTVRPID(Code1 As Integer) As Integer
        '*    Function for getting the kartotekid (pasientid)from a given tkassen record
        Dim prevPid As Integer
        Dim nextPid As Integer
        prevPid = -1
        nextPid = -1
        If Code1 = -32000 Then
            If prevPid <> -1 Then
                FinnTVRPID = prevPid
            Else
                prevPid = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1))
                FinnTVRPID = prevPid
            End If
        ElseIf Code1 = -32001 Then
            If nextPid <> -1 Then
                FinnTVRPID = nextPid
            Else
                nextPid = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1))
                FinnTVRPID = nextPid
            End If
        Else
            FinnTVRPID = Val(sqlGet("Select ActorID from CustomerActor where CustomerNo = " & Code1))
        End If
    End Function

    ''' <summary>
    ''' Only values whose string form is exactly four characters and numeric are looked up. "0150"
    ''' is queried, while "150", "12345" or null return "". Lookup errors also return "".
    ''' </summary>
    Public Function KommNavnAvPostnr(Postnr) As String
        On Error GoTo Feil
        KommNavnAvPostnr = ""
        If IsDBNull(Postnr) Then Exit Function
        If Len(CStr(Postnr)) = 4 Then
            If Not IsNumeric(Postnr) Then Exit Function
            KommNavnAvPostnr = sqlGet("select KommuneNavn from Postadresseregister where Postnr = '" & CStr(Postnr) & "'")
        Else
            KommNavnAvPostnr = ""
        End If
        Exit Function
Feil:
        Err.Clear()
        KommNavnAvPostnr = ""

    End Function

    ''' <summary>
    ''' Unlike the postal-number lookup, there is no length or numeric check here. The value is only
    ''' quote-escaped, and the first matching Kommunenavn is passed through BStr.
    ''' </summary>
    Public Function KommNavnAvKommnr(Kommnr As Object) As String
        On Error GoTo Feil
        KommNavnAvKommnr = ""
        If IsDBNull(Kommnr) Then Exit Function
        KommNavnAvKommnr = BStr(sqlGet("SELECT Kommunenavn FROM Postadresseregister WHERE Kommunekode = '" & Replace(CStr(Kommnr), "'", "''") & "'"))
        Exit Function
Feil:
        Err.Clear()
        KommNavnAvKommnr = ""

    End Function

End Class
End Namespace
