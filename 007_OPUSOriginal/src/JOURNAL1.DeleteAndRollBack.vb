' Voids journal lines and undoes invoicing or claim state in the Journal table and its related
' tables through ADO, with a SqlClient transaction also used for claim reversal.
' DeleteInvoiceAndOtherPayer first runs the row checks in OKToDeleteInvoiceOtherPayer. It then
' does all of its writes in one transaction on a private connection and calls SetMakulerat on that
' same connection, so a voiding error is raised back and the whole transaction rolls back.
' RollBackTVR follows the same pattern: it checks, then reads the claim message, then optionally
' builds a reverse claim, rewrites the journal in a transaction, and starts the asynchronous
' response fetch only after committing.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Imports OPUS.UI.General
Imports System.Data.SqlClient
Imports System.Data
Imports OPUS.Helfo
Imports OPUS.Global
Partial Public Module JOURNAL1






    ''' <summary>
    ''' Without a caller connection the shared AdoCon is used and errors stop here. With one, every
    ''' read and write joins the caller's transaction.
    ''' </summary>
    Public Sub SetMakulerat(ByVal lngID As Integer, Optional ByVal tmpAdoCon As ADODB.Connection = Nothing)

        On Error GoTo ErrorHandler

        Dim strJR As String
        Dim strSQL As String
        Dim lngTmpKode As Integer
        Dim dblTmpHon As Double
        Dim ConsultationPrice As Object = Nothing
        Dim lngKode As Integer
        Dim Jrec As ADODB.Recordset = Nothing
        Dim strTmpTekst As String
        Dim strTmpTekst2 As String
        Dim strTmpUtskTekst As String
        Dim bCallerCon As Boolean = Not tmpAdoCon Is Nothing

        strJR = ""
        strSQL = ""

        ' A missing or Nothing connection falls back to AdoCon. bCallerCon was already fixed
        ' above, so the error handler still knows whether the caller supplied one.
        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then
            tmpAdoCon = AdoCon
        End If
        Jrec = New ADODB.Recordset
        Jrec.Open("SELECT Kode, Hon, Tekst, UtskTekst, Status FROM Journal WHERE ID = " & lngID, tmpAdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' If no row matches lngID, all the locals stay at their defaults (0 and empty). The UPDATE
        ' below still runs against that ID.
        If Jrec.EOF = False Then
            lngTmpKode = IkkeNullTall(Jrec.Fields("Kode").Value)
            dblTmpHon = IkkeNullTall(Jrec.Fields("Hon").Value)
            strTmpTekst = IkkeNull(Jrec.Fields("Tekst").Value)
            strTmpTekst2 = IkkeNull(Jrec.Fields("Status").Value)
            strTmpUtskTekst = IkkeNull(Jrec.Fields("UtskTekst").Value)
        End If
        Jrec.Close()
        Jrec = Nothing

        ' With a fee the old amount is kept in the text. For example, Hon 450 gives a text ending
        ' in " 450", while a zero fee leaves only the prefix and the old text.
        If dblTmpHon = 0 Then
            strJR = LoadResString(OpusResources.Salary16) & ": " & strTmpTekst
        Else
            strJR = LoadResString(OpusResources.Salary16) & ": " & strTmpTekst & " ; " & ConsultationPrice & " " & CStr(dblTmpHon)
        End If


        If strTmpUtskTekst <> "" Then strTmpUtskTekst = LoadResString(OpusResources.Salary16) & ": " & strTmpUtskTekst

        ' Only these three codes are kept, negated: 2100 becomes -2100. Every other code is set to
        ' 0.
        If lngTmpKode = 2000 Or lngTmpKode = 2100 Or lngTmpKode = 22910 Then
            lngKode = -1 * lngTmpKode
        Else
            lngKode = 0
        End If

        strJR = SQLFix(strJR)
        strTmpUtskTekst = SQLFix(strTmpUtskTekst)
        ' The cut happens after SQLFix, so it can split a pair of single quotes. An odd count of
        ' trailing quotes, such as "ab'" left from "ab''", drops the last one so the literal stays
        ' closed.
        If Len(strJR) > 5000 Then
            strJR = Left(strJR, 5000)
            If (Len(strJR) - Len(strJR.TrimEnd("'"c))) Mod 2 = 1 Then strJR = Left(strJR, Len(strJR) - 1)
        End If
        ' Same rule as above with an 80-character limit.
        If Len(strTmpUtskTekst) > 80 Then
            strTmpUtskTekst = Left(strTmpUtskTekst, 80)
            If (Len(strTmpUtskTekst) - Len(strTmpUtskTekst.TrimEnd("'"c))) Mod 2 = 1 Then strTmpUtskTekst = Left(strTmpUtskTekst, Len(strTmpUtskTekst) - 1)
        End If

        strSQL = "UPDATE Journal SET Tekst = '" & strJR & "'" & IIf(strTmpUtskTekst <> "", ", UtskTekst = '" & strTmpUtskTekst & "'", "")
        ' RefHon is written only for status "P" lines outside codes 1400 to 1402, and receives the
        ' fee before Hon is nulled. Replace turns a locale comma into a dot, so 450,5 becomes
        ' 450.5.
        If strTmpTekst2 = "P" And (lngTmpKode <> 1400 And lngTmpKode <> 1401 And lngTmpKode <> 1402) Then
            If dblTmpHon = 0 Then
                strSQL = strSQL & ", RefHon = NULL"
            Else
                strSQL = strSQL & ", RefHon = " & Replace(CStr(dblTmpHon), ",", ".")
            End If
        End If
        strSQL = strSQL & ", OrgKode = NULL"
        strSQL = strSQL & ", Kode = " & lngKode
        strSQL = strSQL & ", Fakturert = " & CInt(enumFakturert.Dont_Invoice)
        strSQL = strSQL & ", Hon = NULL WHERE ID = " & lngID

        tmpAdoCon.Execute(strSQL)

        ' The audit entry is logged under GLBPID, not a patient read from the voided row.
        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, lngID, 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record PatientID " & GLBPID, False)

        Exit Sub
ErrorHandler:
        ' Errors are shown here. They are raised again only when the caller passed a connection, so
        ' that caller can roll back its transaction.
        Dim lngErrNo As Integer = Err.Number
        ' Err is copied before the message call, so the re-raise carries the original number and
        ' text even if ShowError changes Err.
        Dim strErrDesc As String = Err.Description
        UserMessage.ShowError(Err.Number & " " & Err.Description & " Journal1: SetMakulerat")
        If bCallerCon Then
            Err.Raise(lngErrNo, , strErrDesc)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the checks pass and the transaction commits. A failed check returns
    ''' False without opening a connection.
    ''' </summary>
    Public Function DeleteInvoiceAndOtherPayer(ByVal lngJRID As Integer, ByVal lngFaktID As Integer, ByVal lngPID As Integer, ByVal Plan As Boolean, ByVal bShowMsg As Boolean) As Boolean
        On Error GoTo ErrorHandler

        Dim AdoCon2 As ADODB.Connection
        Dim Rec As ADODB.Recordset
        Dim strSQL As String
        Dim strMakIDs As String = ""
        Dim cmdMak As New ADODB.Command
        DeleteInvoiceAndOtherPayer = False

        If OKToDeleteInvoiceOtherPayer(lngJRID, lngFaktID, lngPID, Plan, bShowMsg) = True Then

            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            ' A separate connection is opened with a longer timeout, so this transaction does not
            ' involve AdoCon.
            AdoCon2 = New ADODB.Connection
            AdoCon2.ConnectionString = AdoCon.ConnectionString
            AdoCon2.CommandTimeout = 200
            AdoCon2.Open()
            AdoCon2.BeginTrans()

            ' Subscriptions with Status above 1 that are linked to this invoice's journal rows go
            ' back to Status 1 with no second invoice date.
            AdoCon2.Execute("UPDATE Abonnement SET Status = 1, Faktdato2 = NULL WHERE Status > 1 AND ABID IN (SELECT AID FROM Journal WHERE FaktID = " & lngFaktID & " AND PID=" & lngPID & ")")
            AdoCon2.Execute("DELETE FROM Journal WHERE FaktID = " & lngFaktID & " And PID=" & lngPID & " AND KODE IN (" & 7500 & "," & 7501 & ")") 'slett ev refusjon-journalrader
            AdoCon2.Execute("UPDATE Betaling SET Slettet = 1 WHERE ID = " & lngFaktID) 'dette skal være legeregningenes ID

            Rec = New ADODB.Recordset
            ' Selects the invoice's 32003 and 22000 lines, plus any 32004 line that shares an
            ' AnBetID with one of this invoice's 32003 lines. OKToDeleteInvoiceOtherPayer checks
            ' the same selection.
            strSQL = "SELECT ID FROM Journal " & _
                " WHERE (FaktID = " & lngFaktID & " AND PID = " & lngPID & " AND Kode IN (" & 32003 & " , " & 22000 & " )) " & _
                " OR (Kode = " & 32004 & " AND AnBetID IN (SELECT AnBetID FROM Journal " & _
                " WHERE FaktID = " & lngFaktID & " AND PID = " & lngPID & " AND Kode = " & 32003 & "))"

            Rec.Open(strSQL, AdoCon2, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If Rec.EOF = False Then
                Do Until Rec.EOF
                    ' AdoCon2 is passed, so SetMakulerat re-raises on failure and the handler here
                    ' rolls everything back.
                    SetMakulerat(Rec.Fields("ID").Value, AdoCon2)
                    ' Placeholders grow in step with the appended parameters. Three IDs give
                    ' "?,?,?" with three parameters in the same order.
                    strMakIDs = strMakIDs & IIf(strMakIDs = "", "?", ",?")
                    cmdMak.Parameters.Append(cmdMak.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, Rec.Fields("ID").Value))
                    Rec.MoveNext()
                Loop
            End If
            Rec.Close()
            Rec = Nothing

            If OpusLang = eLanguage.Danish Then
                AdoCon2.Execute("UPDATE Journal SET TransHon = NULL WHERE FaktID = " & lngFaktID & " AND PID=" & lngPID)
                AdoCon2.Execute("UPDATE DKDanmarkJournal SET ratereduction = 0 WHERE Journal_ID  IN (SELECT ID FROM Journal WHERE FaktID = " & lngFaktID & " AND PID=" & lngPID & ")")
            End If
            ' Rows voided by SetMakulerat still carry this FaktID, because its UPDATE leaves
            ' FaktID alone. This statement therefore resets their Fakturert to 0, and the command
            ' below must run after it.
            AdoCon2.Execute("UPDATE Journal SET Fakturert = 0, FaktID = NULL WHERE FaktID = " & lngFaktID & " And PID=" & lngPID)
            ' Voided lines keep their never-invoice marking.
            If strMakIDs <> "" Then
                cmdMak.ActiveConnection = AdoCon2
                cmdMak.CommandText = "UPDATE Journal SET Fakturert = " & CInt(enumFakturert.Dont_Invoice) & " WHERE ID IN (" & strMakIDs & ")"
                cmdMak.Execute()
            End If
            ' Runs inside the transaction, so a failure here also undoes everything above.
            DeleteDivisionPayment(lngJRID, AdoCon2)

            AdoCon2.CommitTrans()
            AdoCon2.Close()
            AdoCon2 = Nothing

            DeleteInvoiceAndOtherPayer = True

            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        End If


        Exit Function
ErrorHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & vbCrLf & "Journal1: DeleteInvoiceAndOtherPayer")
        ' Cleanup errors are ignored. AdoCon2 may be unset or not in a transaction if the error
        ' came from the checks, which have no handler of their own and pass their errors up to
        ' this one.
        On Error Resume Next
        AdoCon2.RollbackTrans()
        AdoCon2.Close()
        AdoCon2 = Nothing
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Function

    ''' <summary>
    ''' Runs on AdoCon outside the transaction. An empty selection passes.
    ''' </summary>
    Private Function OKToDeleteInvoiceOtherPayer(ByVal lngJRID As Integer, ByVal lngFaktID As Integer, ByVal lngPID As Integer, ByVal Plan As Boolean, ByVal bShowMsg As Boolean) As Boolean
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Dim Rec As ADODB.Recordset
        Dim strSQL As String
        Dim blnOK As Boolean
        Dim lngBetID As Integer

        ' The BetID of the clicked row lngJRID is compared with each selected row's BetID in the
        ' receipt check.
        lngBetID = IkkeNullStringTall(sqlGet("SELECT BetID FROM Journal WHERE ID = " & lngJRID, True, Nothing))

        strSQL = "SELECT AnBetID, ID, Dato, SBID, TVRID, Kode, Tekst, FaktID, BetID, Fakturert, Status, BID, Hon FROM Journal " & _
            " WHERE (FaktID = " & lngFaktID & " AND PID = " & lngPID & " AND Kode IN (" & 32003 & " , " & 22000 & " )) " & _
            " OR (Kode = 32004 AND AnBetID IN (SELECT AnBetID FROM Journal " & _
            " WHERE FaktID = " & lngFaktID & " AND PID = " & lngPID & " AND Kode = " & 32003 & "))"

        Rec = New ADODB.Recordset
        Rec.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        blnOK = True
        If Rec.EOF = False Then
            ' The loop stops after the first row that fails. Each later check runs only while
            ' blnOK is still True.
            Do Until Rec.EOF Or blnOK = False
                Select Case OpusLang
                    ' Norwegian and Swedish check the TVRID link. English checks SBID except for
                    ' codes 22000, 32003 and 32004. Other languages skip this step.
                    Case eLanguage.Norwegian, eLanguage.Swedish
                        If blnOK Then blnOK = CheckDeleteTrygde(IkkeNullTall(Rec.Fields("TVRID").Value), IkkeNullTall(Rec.Fields("Kode").Value))
                    Case eLanguage.English
                        Select Case IkkeNullTall(Rec.Fields("Kode").Value)
                            Case 22000, 32003, 32004
                            Case Else
                                If blnOK Then blnOK = CheckDeleteSign(IkkeNull(Rec.Fields("SBID").Value))
                        End Select
                End Select

                If blnOK Then blnOK = CheckDeleteEconomicSoftware(Rec.Fields("ID").Value, IkkeNullTall(Rec.Fields("Kode").Value), IkkeNullTall(Rec.Fields("Hon").Value), IkkeNullTall(Rec.Fields("FaktID").Value), IkkeNull(Rec.Fields("Status").Value))
                If blnOK Then blnOK = CheckDeleteProvider(Rec.Fields("BID").Value)
                If blnOK Then blnOK = CheckDeleteDate(Rec.Fields("Dato").Value)
                If blnOK Then blnOK = CheckDeleteInvoice(Rec.Fields("ID").Value, IkkeNullTall(Rec.Fields("Kode").Value), IkkeNullTall(Rec.Fields("TVRID").Value), IkkeNullTall(Rec.Fields("FaktID").Value), IkkeNull(Rec.Fields("Status").Value)) 'Er koden fakturert pa annen betaler men ikke skal Faktureres ex 22922?
                If blnOK Then blnOK = CheckDeleteNewInvoice(IkkeNullBool(Rec.Fields("Fakturert").Value), IkkeNullTall(Rec.Fields("FaktID").Value), lngFaktID)
                If blnOK Then blnOK = CheckDeleteNewReceipt(IkkeNullBool(Rec.Fields("Fakturert").Value), IkkeNullTall(Rec.Fields("FaktID").Value), IkkeNullTall(Rec.Fields("BetID").Value), lngBetID)

                Rec.MoveNext()
            Loop
        End If

        Rec.Close()
        Rec = Nothing

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        ' Leaves the default False when any check failed.
        If blnOK Then OKToDeleteInvoiceOtherPayer = True

    End Function
    ''' <summary>
    ''' Returns True only after the journal transaction commits. Every early exit returns False, and
    ''' any transaction already opened is rolled back.
    ''' </summary>
    Public Function RollBackTVR(ByVal lngJRID As Long, ByVal seClaimMessageID As Long, ByVal RID As Integer, ByVal insuranceSystem As Integer, ByVal SendReverseClaim As Boolean) As Boolean

        On Error GoTo ErrorHandler

        Dim lngTVRID As Long
        Dim Rec As ADODB.Recordset
        Dim SQL As String
        Dim AdoCon2 As ADODB.Connection
        Dim cnSeClaimMessage As System.Data.SqlClient.SqlConnection
        Dim trSeClaimMessage As System.Data.SqlClient.SqlTransaction
        Dim dsSeClaimMessage As System.Data.DataSet
        Dim dt As DataTable
        Dim dr As DataRow

        Dim seClaimMessageIDReverse As Integer = 0
        Dim RequestReverseID As System.Guid = System.Guid.Empty
        Dim blnSent As Boolean = False

        RollBackTVR = False

        Dim OpusBas As OpusGlobal = OpusGlobal.Instance

        ' lngTVRID is not assigned anywhere else in this function, so its value can only come from
        ' this call.
        If OKToRollBackTVR(lngJRID, lngTVRID, seClaimMessageID) = True Then

            'Hent up-to-date informasjon om krevende tilskuddoppgaven
            If Not RollBackTVRGetClaimMessageById(OpusBas, seClaimMessageID, RID, insuranceSystem, SendReverseClaim, dsSeClaimMessage) Then
                Return False
            End If

            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            AdoCon2 = New ADODB.Connection
            AdoCon2.ConnectionString = AdoCon.ConnectionString
            AdoCon2.CommandTimeout = 200
            AdoCon2.Open()
            AdoCon2.BeginTrans()

            cnSeClaimMessage = Nothing
            trSeClaimMessage = Nothing
            ' A reverse claim is offered only for this insurance system, when the first message
            ' row has a submitted date, a ClaimID and an FKResponse that is neither Accepted nor
            ' SemiAccepted. Otherwise the code goes straight to the journal update.
            If insuranceSystem = 200807 And SendReverseClaim = True Then
                If dsSeClaimMessage.Tables("SeClaimMessage").Rows.Count > 0 Then
                    dt = dsSeClaimMessage.Tables("SeClaimMessage")
                    dr = dt.Rows(0)

                    If Not IsDBNull(dr("SubmittedDate")) Then
                        If (Not dr("FKResponse") = OPUS.Main.FKResponseResultType.Accepted) And (Not dr("FKResponse") = OPUS.Main.FKResponseResultType.SemiAccepted) Then
                            If (Not DataKonv.IkkeNull(dr("ClaimID")) = "") Then

                                Dim result As DialogResult = UserMessage.ShowQuestionCancel(OpusBas.DentalWebService.GetTestimonalMessage)

                                If result = DialogResult.Yes Then
                                    ' This is the only place that can set cnSeClaimMessage and
                                    ' trSeClaimMessage. The commit and rollback further down check
                                    ' for Nothing for that reason.
                                    dsSeClaimMessage = ReverseSeClaimMessage(dsSeClaimMessage, cnSeClaimMessage, trSeClaimMessage)
                                    If dsSeClaimMessage.Tables("SeClaimMessage").Rows.Count > 0 Then
                                        seClaimMessageIDReverse = dsSeClaimMessage.Tables("SeClaimMessage").Rows(0).Item("SeClaimMessageID")
                                        RequestReverseID = dsSeClaimMessage.Tables("SeClaimMessage").Rows(0).Item("RequestID")
                                    End If
                                ElseIf result = DialogResult.No Then
                                    ' The user may skip sending only by entering a number equal to
                                    ' Val(pubCID) * 2 times today's date as an OLE Automation date
                                    ' number. Any other entry rolls back and returns False.
                                    If Val(InputBox("För att kunna återföra raden i patientens journal utan att skicka återföringen till FK måste dagens kod anges!" & vbLf & vbLf & "Dagens kod:" & Val(pubCID) * 2)) = Val(pubCID) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate() Then
                                        'Falls through to update journal
                                        GoTo UPDATE_JOURNAL
                                    Else
                                        AdoCon2.RollbackTrans()
                                        AdoCon2.Close()
                                        RollBackTVR = False
                                        AdoCon2 = Nothing
                                        Return RollBackTVR
                                    End If
                                Else
                                    ' Cancel, or any answer other than Yes or No, rolls back and
                                    ' returns False.
                                    AdoCon2.RollbackTrans()
                                    AdoCon2.Close()
                                    RollBackTVR = False
                                    AdoCon2 = Nothing
                                    Return RollBackTVR
                                End If
                            End If
                        End If
                    End If
                End If
            End If
UPDATE_JOURNAL:
            pAterforJournal(lngTVRID, blnSent, seClaimMessageID, AdoCon2, seClaimMessageIDReverse)
            ' blnSent stays False unless pAterforJournal sets it. The message is relabelled as a
            ' reverse claim only when a reverse message exists; otherwise it is deactivated.
            If blnSent = True And SendReverseClaim = True And seClaimMessageIDReverse > 0 Then
                AdoCon2.Execute("UPDATE SeClaimMessage SET ClaimType = " & enumFKGroupStatus.ReverseClaimingCode & " WHERE seClaimMessageID = " & seClaimMessageID)
            Else
                AdoCon2.Execute("UPDATE SeClaimMessage SET Active = 0 WHERE seClaimMessageID = " & seClaimMessageID)
            End If

            Rec = New ADODB.Recordset

            'Rullerer kun hvis priskode ikke allerede er rullert ifbm TVR. Meldingen kan være avvist som en "vanlig" avregningsmelding
            If lngJRID > 0 Then
                SQL = "SELECT Hon,Tekst,Kode,Fakturert,PID,TVRID From Journal WHERE Journal.TVRID = (SELECT TVRID FROM Journal WHERE ID = " & lngJRID & ")"
            Else
                'Journal shall not be updated on a message.There must be a journalline connected to be updated
                SQL = "SELECT Hon,Tekst,Kode,Fakturert,PID,TVRID From Journal WHERE InsuranceSystem = 200807 AND TVRID = " & seClaimMessageID
            End If
            Rec.Open(SQL, AdoCon2, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If Rec.EOF = False Then
                Do Until Rec.EOF
                    If Rec.Fields("Kode").Value = 32000 Or Rec.Fields("Kode").Value = 32001 Or Rec.Fields("Kode").Value = 32010 Then 'Takstendring - her skal TVRID beholdes
                    Else
                        Rec.Fields("TVRID").Value = System.DBNull.Value
                    End If
                    ' Update runs for every row, including the rate-change rows that keep their
                    ' TVRID.
                    Rec.Update()
                    Rec.MoveNext()
                Loop
            End If
            Rec.Close()
            Rec = Nothing

            ' The second call passes the journal row ID rather than lngTVRID, after TVRID has been
            ' cleared on the selected rows.
            pAterforJournal(lngJRID, blnSent, seClaimMessageID, AdoCon2, seClaimMessageIDReverse)
            ' The ADO work commits first and the SqlClient work second, so each has its own
            ' commit.
            AdoCon2.CommitTrans()
            AdoCon2.Close()
            AdoCon2 = Nothing
            If Not cnSeClaimMessage Is Nothing Then
                trSeClaimMessage.Commit()
                cnSeClaimMessage.Close()
                cnSeClaimMessage = Nothing
            End If
            RollBackTVR = True
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

            'Skicka tillbakarullering
            If SendReverseClaim = True And seClaimMessageIDReverse > 0 Then
                OpusBas.StartFKInfoWaitAnimation(Nothing, New EventArgs())
                DirectCast(OpusBas.ActiveCustomerHandler, PatientHandler).GetMessageFromFKAsync(RequestReverseID)
            End If

            Exit Function

        Else
            ' A failed check returns without touching any data.
            RollBackTVR = False
            Exit Function

        End If

        Exit Function
ErrorHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & vbCrLf & "Journal1: RollBackTVR")
        ' Cleanup runs even if AdoCon2 was never opened or trSeClaimMessage was never started,
        ' because errors in these steps are ignored.
        On Error Resume Next
        AdoCon2.RollbackTrans()
        AdoCon2.Close()
        AdoCon2 = Nothing
        If Not cnSeClaimMessage Is Nothing Then
            trSeClaimMessage.Rollback()
            cnSeClaimMessage.Close()
            cnSeClaimMessage = Nothing
        End If
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Function

End Module
