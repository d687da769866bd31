' Voids an invoice together with its receipt rows, voids single journal rows, classifies journal
' codes as printout records and rolls back a claim row. OKToDeleteInvoiceOtherPayer runs a fixed
' chain of CheckDelete checks over the invoice's receipt rows. Only if every row passes does
' DeleteInvoiceAndOtherPayer open its own connection and do all its writes in one transaction.
' Inside that transaction it voids each receipt row through SetMakulerat, passing its connection
' so that a failure rolls back the whole transaction. RollBackTVR loads a claim message, may send
' a reversal after asking the user, and writes the journal changes in an ADO transaction. It
' commits a separate SqlTransaction afterwards, if one was set.
Imports System.Data.SqlClient
Imports OPUS.Legekontor
Imports OPUS.UI.General
Imports OPUS.Main
Imports OdontoDBNet
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module JOURNAL1

    ''' <summary>
    ''' Returns True only when every selected row passes every check. The loop stops at the first
    ''' row that fails, and because the function's default result is False, that failure is what
    ''' gets returned.
    ''' </summary>
    Private Function OKToDeleteInvoiceOtherPayer(ByVal lngJRID As Integer, _
                                    ByVal lngFaktID As Integer, _
                                    ByVal lngPid As Integer, _
                                    ByVal Plan As Boolean, _
                                    ByVal bShowMsg As Boolean) As Boolean

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim lngBetID As Integer

        ' This is the payment ID of the starting row. Each selected row's own BetID is compared
        ' against it in CheckDeleteNewReceipt.
        lngBetID = IkkeNullStringTall(sqlGet("SELECT BetID FROM Journal WHERE ID = " & lngJRID, True, Nothing))


        Dim strSQL As String
        Dim rsKvitteringer As ADODB.Recordset

        ' Selects the invoice's rows for this patient with code 32003 or 22000. It also selects
        ' any 32004 row that shares an AnBetID with one of the invoice's 32003 rows.
        ' DeleteInvoiceAndOtherPayer voids exactly this set, so the two queries must stay alike.
        strSQL = "SELECT AnBetID, ID, Dato, SBID, TVRID, Kode, Tekst, FaktID, BetID, Fakturert, Status, BID, Hon " & _
        "FROM Journal " & _
        " WHERE (FaktID = " & lngFaktID & " AND PID = " & lngPid & " AND Kode IN (" & 32003 & " , " & 22000 & " )) " & _
        " OR (Kode = 32004 AND AnBetID IN (SELECT AnBetID FROM Journal " & _
        " WHERE FaktID = " & lngFaktID & " AND PID = " & lngPid & " AND Kode = " & 32003 & "))"

        rsKvitteringer = New ADODB.Recordset
        rsKvitteringer.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Dim OK As Boolean
        OK = True

        If Not rsKvitteringer.EOF Then

            ' OK is part of the loop condition, so a row that fails ends the walk and leaves OK
            ' False for the result below.
            While Not rsKvitteringer.EOF And OK
                ' Language 0 or 4 runs the insurance check. Language 1 runs the signature check
                ' except for codes 22000, 32003 and 32004. Any other language value skips this
                ' step.
                Select Case OpusLang
                    Case 0, 4 'Sverige och Norge
                        If OK Then
                            OK = CheckDeleteTrygde(IkkeNullTall(rsKvitteringer.Fields("TVRID").Value), IkkeNullTall(rsKvitteringer.Fields("Kode").Value))
                        End If
                    Case 1 'Danmark
                        Select Case IkkeNullTall(rsKvitteringer.Fields("Kode").Value)
                            Case 22000, 32003, 32004 'Kvittering, 50 kr, 50 kr tilbake. Opdateres ikke.
                            Case Else
                                If OK Then
                                    OK = CheckDeleteSign(IkkeNull(rsKvitteringer.Fields("SBID").Value))
                                End If
                        End Select
                End Select

                ' These checks run for every language in a fixed order, and each runs only while
                ' all earlier checks have passed.
                If OK Then
                    OK = CheckDeleteEconomicSoftware(rsKvitteringer.Fields("ID").Value, IkkeNullTall(rsKvitteringer.Fields("Kode").Value), IkkeNullTall(rsKvitteringer.Fields("Hon").Value), IkkeNullTall(rsKvitteringer.Fields("FaktID").Value), IkkeNull(rsKvitteringer.Fields("Status").Value))
                End If

                If OK Then
                    OK = CheckDeleteProvider(rsKvitteringer.Fields("BID").Value)
                End If

                If OK Then
                    OK = CheckDeleteDate(rsKvitteringer.Fields("Dato").Value)
                End If

                If OK Then
                    OK = CheckDeleteInvoice(rsKvitteringer.Fields("ID").Value, IkkeNullTall(rsKvitteringer.Fields("Kode").Value), IkkeNullTall(rsKvitteringer.Fields("TVRID").Value), IkkeNullTall(rsKvitteringer.Fields("FaktID").Value), IkkeNull(rsKvitteringer.Fields("Status").Value))
                End If


                If OK Then
                    OK = CheckDeleteNewInvoice(IkkeNullBool(rsKvitteringer.Fields("Fakturert").Value), IkkeNullTall(rsKvitteringer.Fields("FaktID").Value), lngFaktID)
                End If

                If OK Then
                    OK = CheckDeleteNewReceipt(IkkeNullBool(rsKvitteringer.Fields("Fakturert").Value), IkkeNullTall(rsKvitteringer.Fields("FaktID").Value), IkkeNullTall(rsKvitteringer.Fields("BetID").Value), lngBetID)
                End If

                rsKvitteringer.MoveNext()
            End While
        End If

        rsKvitteringer.Close()
        rsKvitteringer = Nothing

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' An empty result set leaves OK True, so an invoice with no matching rows counts as
        ' deletable.
        If OK Then
            OKToDeleteInvoiceOtherPayer = True
        End If


    End Function

    ''' <summary>
    ''' Returns True only after the commit. A separate connection built from AdoCon's connection
    ''' string keeps every write in one transaction apart from the shared connection, and its
    ''' 200-second timeout covers long updates.
    ''' </summary>
    Public Function DeleteInvoiceAndOtherPayer(ByVal lngJRID As Integer, _
                                    ByVal lngFaktID As Integer, _
                                    ByVal lngPid As Integer, _
                                    ByVal Plan As Boolean, _
                                    ByVal bShowMsg As Boolean) As Boolean

        'Kontrollera om det aer ok att sletta denne fakturaen2. Kommentar vid ev. error.

        On Error GoTo ErrorHandler

        DeleteInvoiceAndOtherPayer = False
        Dim AdoConTemp As ADODB.Connection
        ' The checks read through the shared AdoCon before any transaction is opened, so a refusal
        ' leaves nothing to roll back.
        If OKToDeleteInvoiceOtherPayer(lngJRID, lngFaktID, lngPid, Plan, bShowMsg) Then

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            AdoConTemp = New ADODB.Connection

            AdoConTemp.ConnectionString = AdoCon.ConnectionString
            AdoConTemp.CommandTimeout = 200

            AdoConTemp.Open()
            AdoConTemp.BeginTrans()

            ' Subscriptions named by the invoice's journal rows whose status is above 1 go back to
            ' status 1 with Faktdato2 cleared.
            AdoConTemp.Execute("UPDATE Abonnement SET Status = 1, Faktdato2 = NULL " & _
                    "WHERE Status > 1 AND ABID IN (SELECT AID FROM Journal WHERE FaktID = " & lngFaktID & " AND PID=" & lngPid & ")")

            ' Rows with these two codes are removed outright, while the other rows are only
            ' detached from the invoice further down.
            AdoConTemp.Execute("DELETE FROM Journal WHERE FaktID = " & lngFaktID & " And PID=" & lngPid & " AND KODE IN (" & Code7500 & "," & Code7501 & ")")

            ' The invoice ID is used here as a Betaling ID, so the payment record of the invoice
            ' is flagged as deleted rather than removed.
            AdoConTemp.Execute("UPDATE Betaling SET Slettet = 1 WHERE ID = " & lngFaktID)


            Dim strSQL As String
            Dim rsKvitteringer As ADODB.Recordset

            ' The selection is the same as in OKToDeleteInvoiceOtherPayer. It is opened before the
            ' FaktID reset below, so the keyset still holds these rows once they lose their
            ' FaktID.
            strSQL = "SELECT ID FROM Journal "
            strSQL = strSQL & " WHERE (FaktID = " & lngFaktID & " AND PID = " & lngPid & " AND Kode IN (" & 32003 & " , " & 22000 & " )) OR (Kode = 32004 AND AnBetID IN (SELECT AnBetID FROM Journal WHERE FaktID = " & lngFaktID & " AND PID = " & lngPid & " AND Kode = " & 32003 & "))"

            rsKvitteringer = New ADODB.Recordset
            rsKvitteringer.Open(strSQL, AdoConTemp, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            ' Only language 2 clears TransHon and the rate reduction of the invoice's rows, and it
            ' does so while the rows can still be found by FaktID.
            If OpusLang = 2 Then
                AdoConTemp.Execute("UPDATE Journal SET TransHon = NULL WHERE FaktID = " & lngFaktID & " AND PID=" & lngPid)  'TransHon är fullbetald behandling som inte är sänd både till efakta och Danmark. Saatt till null vid makulering.
                AdoConTemp.Execute("UPDATE DKDanmarkJournal SET ratereduction = 0 WHERE Journal_ID  IN (SELECT ID FROM Journal WHERE FaktID = " & lngFaktID & " AND PID=" & lngPid & ")")
            End If
            ' Must stay last among the FaktID-based statements. After it runs, none of these rows
            ' can be found by FaktID. The receipt rows are voided below from the keyset opened
            ' above, so this reset does not undo their never-invoice marking.
            AdoConTemp.Execute("UPDATE Journal SET Fakturert = 0, FaktID = NULL WHERE FaktID = " & lngFaktID & " And PID=" & lngPid)

            'Lägg till makuleringstexter på alla fakturerade rader som inte är makulerade och kvittering, 50 kr, 50 kr
            If Not rsKvitteringer.EOF Then
                ' Each row in the keyset is voided on the transaction's connection, so all of
                ' these rows are voided together or not at all.
                While Not rsKvitteringer.EOF
                    ' SetMakulerat shows its own errors. Because a connection is passed, a failure
                    ' there is raised again and the handler below rolls back this transaction.
                    SetMakulerat(rsKvitteringer.Fields("ID").Value, AdoConTemp)
                    rsKvitteringer.MoveNext()
                End While
            End If
            rsKvitteringer.Close()
            rsKvitteringer = Nothing

            'Om det finns delbetalning, och fakturan raader referera till bet ID och lngJrID raden.
            DeleteDivisionPayment(lngJRID, AdoConTemp)

            ' The commit is reached only when every step above succeeded. Any runtime error before
            ' it jumps to the handler, and the function then returns the False set at the start.
            AdoConTemp.CommitTrans()

            AdoConTemp.Close()
            AdoConTemp = Nothing

            DeleteInvoiceAndOtherPayer = True

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End If

        Exit Function

' On Error Resume Next lets the rollback and close run even when the connection was never created,
' for example when the checks themselves raised an error.
ErrorHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & vbCrLf & "Journal1: DeleteInvoiceAndOtherPayer")
        On Error Resume Next

        AdoConTemp.RollbackTrans()
        AdoConTemp.Close()

        AdoConTemp = Nothing

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Function

    End Function
    ''' <summary>
    ''' Rewrites one journal row as voided. The row's text is prefixed with resource string 4069,
    ''' Fakturert is set to -1, and Hon and OrgKode are cleared. Kode becomes the negated code or 0.
    ''' When no connection is passed, the shared AdoCon is used and the update runs outside any
    ''' caller transaction.
    ''' </summary>
    Public Sub SetMakulerat(ByVal lngID As Integer, Optional ByVal tmpAdoCon As ADODB.Connection = Nothing)
        Dim lngKode As Integer
        Dim curHon As Double
        Dim curRefHon As Object = Nothing 'Double
        Dim strTekst As String
        Dim strNewTekst As String
        Dim intMiAlpha As Integer

        On Error GoTo ErrorHandler

        strTekst = ""
        strNewTekst = ""
        Dim rsAnmerkn As ADODB.Recordset = Nothing
        Dim strSQL As String = ""
        Dim strUtskriftsTekst As String = ""
        Dim strStatus As String = ""
        ' This is captured before the fallback below replaces a missing connection with AdoCon, so
        ' it still records whether the caller supplied one.
        Dim bCallerCon As Boolean = Not tmpAdoCon Is Nothing

        If Not IsReference(tmpAdoCon) Or tmpAdoCon Is Nothing Then
            tmpAdoCon = AdoCon
        End If

        rsAnmerkn = New ADODB.Recordset
        rsAnmerkn.Open("SELECT Kode, Hon, Tekst, UtskTekst, Status FROM Journal WHERE ID = " & lngID, tmpAdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' When no row has this ID the values stay empty and zero. The UPDATE then matches nothing,
        ' but the audit record is still written.
        If Not rsAnmerkn.EOF Then
            lngKode = IkkeNullTall(rsAnmerkn.Fields("Kode").Value)
            curHon = IkkeNullTall(rsAnmerkn.Fields("Hon").Value)
            strTekst = IkkeNull(rsAnmerkn.Fields("Tekst").Value)
            strStatus = IkkeNull(rsAnmerkn.Fields("Status").Value)
            strUtskriftsTekst = IkkeNull(rsAnmerkn.Fields("UtskTekst").Value)
        End If
        rsAnmerkn.Close()
        rsAnmerkn = Nothing

        ' curRefHon is Nothing, so it adds nothing to the text. For Tekst "Kontroll" and Hon 250
        ' the new text is the resource string, then ": Kontroll ;  250". The fee is formatted in
        ' the current culture.
        If curHon = 0.0 Then
            strNewTekst = LoadResString(4069) & ": " & strTekst '"Annullerad: "
        Else
            strNewTekst = LoadResString(4069) & ": " & strTekst & " ; " & curRefHon & " " & curHon '"Annullerad: "
            'Redlovisningsrader i Sverige har ingen referens till den fakturerade raden.
            'Se frmperiodpt5.pReporperpatient
        End If

        If strUtskriftsTekst <> "" Then
            strUtskriftsTekst = LoadResString(4069) & ": " & strUtskriftsTekst
        End If

        'Lagt till koder för smittskydd ffs redlovisning mm.

        If lngKode = 2000 Or lngKode = 2100 Or lngKode = 22910 Then
            ' Only codes 2000, 2100 and 22910 keep their identity, as negatives: 2100 becomes
            ' -2100. Every other code is set to 0.
            intMiAlpha = -1 * lngKode
        Else
            intMiAlpha = 0
        End If

        'Bryt den nya makuleringstexten till 5000 tecken.
        'Detta hindrar programmet att skapa ny journaltext makuleringstext + fakturerad.
        strNewTekst = SQLFix(strNewTekst)
        strUtskriftsTekst = SQLFix(strUtskriftsTekst)

        ' Truncation happens after SQLFix. If the cut leaves an odd number of trailing
        ' apostrophes, one is dropped so the SQL literal is not ended early: a tail of abc'''
        ' becomes abc''.
        If Len(strNewTekst) > 5000 Then
            strNewTekst = Left(strNewTekst, 5000)
            If (Len(strNewTekst) - Len(strNewTekst.TrimEnd("'"c))) Mod 2 = 1 Then strNewTekst = Left(strNewTekst, Len(strNewTekst) - 1)
        End If
        ' UtskTekst is limited to 80 characters, with the same apostrophe rule as Tekst.
        If Len(strUtskriftsTekst) > 80 Then
            strUtskriftsTekst = Left(strUtskriftsTekst, 80)
            If (Len(strUtskriftsTekst) - Len(strUtskriftsTekst.TrimEnd("'"c))) Mod 2 = 1 Then strUtskriftsTekst = Left(strUtskriftsTekst, Len(strUtskriftsTekst) - 1)
        End If


        strSQL = "UPDATE Journal " & _
        "SET Tekst = '" & strNewTekst & "'"

        ' UtskTekst is updated only when the row had print text, so an empty one stays empty
        ' instead of receiving a bare prefix.
        If strUtskriftsTekst <> "" Then
            strSQL = strSQL & ", UtskTekst = '" & strUtskriftsTekst & "'"
        End If

        'Lagt till om status = P
        'Redlovisningsrader har värde på RefHon
        If strStatus = "P" And lngKode <> 1400 And lngKode <> 1401 And lngKode <> 1402 Then
            If curHon = 0.0 Then
                strSQL += ", RefHon = NULL"
            Else
                strSQL += ", RefHon = " & Replace(curHon, ",", ".")
            End If

        End If

        strSQL = strSQL & ", OrgKode = NULL"
        strSQL = strSQL & ", Kode = " & intMiAlpha
        strSQL = strSQL & ", Fakturert = " & -1
        strSQL = strSQL & ", Hon = NULL WHERE ID = " & lngID

        ' This runs on the caller's connection when one was passed, so it joins that caller's open
        ' transaction.
        tmpAdoCon.Execute(strSQL)

        ' The patient ID in the audit record comes from the global GLBPID, not from the row that
        ' was updated.
        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, lngID, 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record PatientID " & GLBPID, False)

        Exit Sub

' The error is shown. It is raised again only when the caller passed a connection, so that
' caller can roll back its transaction.
ErrorHandler:
        ' The error number and description are saved before the message box is shown. The raise
        ' below then uses the original values even if ShowError changes Err.
        Dim lngErrNo As Integer = Err.Number
        Dim strErrDesc As String = Err.Description
        UserMessage.ShowError(Err.Number & " " & Err.Description & " " & "Journal1: SetMakulerat")
        If bCallerCon Then
            Err.Raise(lngErrNo, , strErrDesc)
        End If

    End Sub

    ''' <summary>
    ''' Codes 22000 to 22999 and 32100 always count as printout records, and so do the listed eBoks
    ''' codes. Codes 32005 and 32001 count only outside languages 0 and 4, and only when the contact
    ''' type is not -32000. Code 3100 counts only when codeY is above 0. For example, 32001 under
    ''' language 1 with the default contact type gives True, but under language 4 gives False.
    ''' </summary>
    Public Function IsPrintoutRecord(ByVal lngCode As Integer, Optional ByVal intContactType As Short = 1, Optional ByVal codeY As Integer = 0) As Boolean

        Dim PrintOut As Boolean = False

        Select Case lngCode
            Case 22000 To 22999, 32100, 22804
                'eQue
                PrintOut = True
            Case 29370, 29390, 29398, 29388, 29389, 29399, 29392
                'eBoks
                PrintOut = True
            Case 32005, 32001
                'Skickat brev
                If Not (OpusLang = 0 Or OpusLang = 4) Then
                    If intContactType <> -32000 Then
                        PrintOut = True
                    End If
                End If
            Case 3100
                If codeY > 0 Then
                    PrintOut = True
                End If
        End Select

        Return PrintOut
    End Function

    ''' <summary>
    ''' Returns True only after the ADO transaction commits. Every refusal, cancel or error returns
    ''' False.
    ''' </summary>
    Public Function RollBackTVR(ByVal lngJRID As Long, ByVal seClaimMessageID As Long, ByVal RID As Integer, ByVal insuranceSystem As Integer, ByVal SendReverseClaim As Boolean) As Boolean
        On Error GoTo ErrorHandler
        'Den hära rutinen makulerar en behandling som är återförd till patienten via OK till matchning osv.
        'Behandlar bara svenska fall
        'Förutsätter att patienten är till hands och får bekräfta makuleringen. Gör en patientbekräftelse även om koden är dagens kod*2.

        RollBackTVR = False

        Dim quNewTVR As ADODB.Recordset
        Dim strSQL As String
        Dim AdoConTemp As ADODB.Connection
        Dim lngNewJrID As Long
        Dim OpenTVRPat As Boolean = False

        Dim sCmd As SqlConnection
        Dim sTran As SqlTransaction

        Dim newSeClaimMessageID As Integer = 0
        Dim Rid2 As Guid = Guid.Empty

        Dim op As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance()

        ' lngNewJrID starts at 0 and is passed to OKToRollBackTVR. Its value after that call is
        ' what the first pAterforJournal call receives.
        If OKToRollBackTVR(lngJRID, lngNewJrID, seClaimMessageID) Then
            Dim claimDS As DataSet

            ' The claim message is loaded before any connection is opened, so a failed load
            ' returns without anything to roll back.
            If Not RollBackTVRGetClaimMessageById(op, seClaimMessageID, RID, insuranceSystem, SendReverseClaim, claimDS) Then
                Return False
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            AdoConTemp = New ADODB.Connection

            AdoConTemp.ConnectionString = AdoCon.ConnectionString
            AdoConTemp.CommandTimeout = 200

            AdoConTemp.Open()
            AdoConTemp.BeginTrans()
            ' Both start as Nothing. The SqlTransaction is committed or rolled back later only if
            ' these are no longer Nothing once the calls that receive them return.
            sCmd = Nothing
            sTran = Nothing
            'Skicka återföring och kontrollera svaret, verkligen återföra?!, om ja gör allt nedan. annars, gå ur rutinen.

            If insuranceSystem = 200807 And SendReverseClaim = True Then
                'Kontrollera om det är en komplett rad, gäller även om kommentar saknas.
                Dim sRow As DataRow

                ' The user is asked only when a claim row exists, has a SubmittedDate, its
                ' response is neither Rejection nor SoftEdit, and its ClaimID is not empty. In
                ' every other case the rollback continues without a prompt.
                If claimDS.Tables("SeClaimMessage").Rows.Count > 0 Then
                    sRow = claimDS.Tables("SeClaimMessage").Rows(0)
                    If Not sRow.Item("SubmittedDate") Is DBNull.Value Then
                        If Not sRow.Item("FKResponse") = FKResponseResultType.Rejection And Not sRow.Item("FKResponse") = FKResponseResultType.SoftEdit Then
                            If Not (IkkeNull(sRow.Item("ClaimID")) = "") Then
                                ' Yes sends the reversal and takes the new message ID and request
                                ' ID from its first row. No continues only if the right code is
                                ' typed. Any other answer rolls back the still-empty transaction
                                ' and returns False.
                                Select Case UserMessage.ShowQuestionCancel(op.DentalWebService.GetTestimonalMessage())
                                    Case DialogResult.Yes
                                        claimDS = ReverseSeClaimMessage(claimDS, sCmd, sTran)
                                        If claimDS.Tables("SeClaimMessage").Rows.Count > 0 Then
                                            newSeClaimMessageID = claimDS.Tables("SeClaimMessage").Rows(0).Item("SeClaimMessageID")
                                            Rid2 = claimDS.Tables("SeClaimMessage").Rows(0).Item("RequestID")
                                        End If
                                    Case DialogResult.No
                                        ' The prompt shows Val(pubCID) times 2, but the typed
                                        ' value is compared against that number times today's date
                                        ' serial. For pubCID 7 and a date serial of 45000, the
                                        ' prompt shows 14 and the expected input is 630000.
                                        If Val(InputBox("För att kunna återföra raden i patientens journal utan att skicka återföringen till FK måste dagens kod anges!" & vbLf & vbLf & "Dagens kod:" & Val(pubCID) * 2)) <> Val(pubCID) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate Then
                                            AdoConTemp.RollbackTrans()
                                            AdoConTemp.Close()
                                            RollBackTVR = False
                                            AdoConTemp = Nothing
                                            Exit Function
                                        End If
                                    Case Else
                                        AdoConTemp.RollbackTrans()
                                        AdoConTemp.Close()
                                        RollBackTVR = False
                                        AdoConTemp = Nothing
                                        Exit Function
                                End Select

                            End If
                        End If
                    End If
                End If


            End If

            ' pAterforJournal is called first for the row from OKToRollBackTVR and again for
            ' lngJRID at the end. Both calls use the same transaction connection.
            pAterforJournal(lngNewJrID, OpenTVRPat, seClaimMessageID, AdoConTemp, newSeClaimMessageID)

            ' The message is marked as a reversed claim only when OpenTVRPat is set, a reversal
            ' was requested and a new message ID came back. Otherwise it is simply deactivated.
            If OpenTVRPat And SendReverseClaim = True And newSeClaimMessageID > 0 Then
                AdoConTemp.Execute("UPDATE SeClaimMessage SET ClaimType = " & ExpeditionType.ReversedClaim & " WHERE seClaimMessageID = " & seClaimMessageID)
            Else
                AdoConTemp.Execute("UPDATE SeClaimMessage SET Active = 0 WHERE seClaimMessageID = " & seClaimMessageID)
            End If

            quNewTVR = New ADODB.Recordset

            ' With a journal ID, every row sharing that row's TVRID is taken. Without one, rows of
            ' insurance system 200807 whose TVRID equals the message ID are taken.
            If lngJRID > 0 Then
                'Bytt till TVRID från Journal eftersom lngJrID t.ex. kan vara 0
                strSQL = "SELECT Hon,Tekst,Kode,Fakturert,PID,TVRID From Journal WHERE Journal.TVRID = (SELECT TVRID FROM Journal WHERE ID = " & lngJRID & ")"
            Else
                strSQL = "SELECT Hon,Tekst,Kode,Fakturert,PID,TVRID From Journal WHERE InsuranceSystem = 200807 AND TVRID = " & seClaimMessageID
            End If

            quNewTVR.Open(strSQL, AdoConTemp, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            'Ändra koden =32001, Fakturerad kund  till makulerad
            If Not quNewTVR.EOF Then
                While Not quNewTVR.EOF

                    ' Rows with codes 32000, 32001 and 32010 keep their TVRID, and every other row
                    ' is detached from it. Update is called on each row either way.
                    If quNewTVR.Fields("Kode").Value = 32000 Or quNewTVR.Fields("Kode").Value = 32001 Or quNewTVR.Fields("Kode").Value = 32010 Then
                        'Do nothing
                    Else
                        quNewTVR.Fields("TVRID").Value = System.DBNull.Value
                    End If

                    quNewTVR.Update()
                    quNewTVR.MoveNext()
                End While
            End If

            quNewTVR.Close()
            quNewTVR = Nothing

            pAterforJournal(lngJRID, OpenTVRPat, seClaimMessageID, AdoConTemp, newSeClaimMessageID)

            ' The ADO transaction commits first, and the SqlTransaction, if any, commits after it.
            AdoConTemp.CommitTrans()

            AdoConTemp.Close()
            AdoConTemp = Nothing

            If Not sCmd Is Nothing Then
                sTran.Commit()
                sCmd.Close()
                sCmd = Nothing
            End If

            'Bryts här, Patient ska markeras som aeteraft
            RollBackTVR = True

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Else
            RollBackTVR = False
        End If

        Exit Function

' Both transactions are rolled back under On Error Resume Next, so a connection that was never
' opened does not stop the cleanup.
ErrorHandler:
        UserMessage.ShowError(Err.Number & " " & Err.Description & vbCrLf & "Journal1: RollBackTVR")
        On Error Resume Next

        AdoConTemp.RollbackTrans()
        AdoConTemp.Close()

        AdoConTemp = Nothing

        If Not sCmd Is Nothing Then
            sTran.Rollback()
            sCmd.Close()
            sCmd = Nothing
        End If


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Function

    End Function


End Module
