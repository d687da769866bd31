' Deletes or voids the journal row that objJr.rs is currently positioned on, as a Friend routine
' added to the partial Journal form. It reads the row's key fields once. It then runs a long chain
' of guards, and each guard can show a message and leave with Exit Sub. Some branches clean up
' linked tables or hand the row to a specialised routine before deciding the row's fate. When
' bDeleteRow ends True, dependent data is removed, the recordset row is deleted and an audit entry
' is written. When it ends False, the row is voided through JOURNAL1.SetMakulerat or hidden
' instead. Any exception goes to the base form's HandleError.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.GalbemexLink
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Needs objJr.rs to be on a valid row before the call, because every check reads its fields
    ''' directly. Many steps write to the database before later checks run: deviation rows, claim
    ''' messages, linked forms and signed-row voiding. A later Exit Sub does not undo those writes,
    ''' so moving a check changes which side effects happen for a row that ends up blocked.
    ''' </summary>
    Friend Sub SlettLinje()
        ' Declared outside the Try so it exists for the whole routine. It is passed to
        ' DeleteRolledBackRows and read straight afterwards; when it comes back True the routine
        ' stops before any delete or void decision.
        Dim rollbacked As Boolean
        Try
            ' The central decision flag. True leads to physical deletion with cleanup and an audit
            ' entry; False leads to the void branch. It starts False, so any path that reaches the
            ' end without setting it voids the row instead of deleting it.
            Dim bDeleteRow As Boolean = False
            ' Receives the parent 22100 row's text when a 22850 row is unlinked from it, and holds
            ' the truncated result before it is written back.
            Dim UpddateText As String = ""

            ' Kode_Ren, intPos (CodeY), ID, FaktID and intSBID are captured before any branch can
            ' change the row. The clinic-move branch negates the Kode field, and the delete path
            ' removes the row, so later steps must rely on these copies.
            Dim Kode_Ren, intPos, ID, FaktID, intSBID As Integer
            ' Position of the child row's text prefix inside the parent row's text; 0 means not
            ' found, and then the parent text is kept whole.
            Dim intTextPos As Short
            ' Reused for the 22850 parent-row update and the 29390 KjoKasus update; each use
            ' opens, updates, closes and releases it in the same block.
            Dim rsMisc As ADODB.Recordset
            Dim intID As Integer
            ' First holds the Betaling ID returned by Norsk.OppgjorFaktID. It is then overwritten
            ' with that payment's [No] column, which is the number shown in the warning.
            Dim intBetID As Integer

            Dim strText As String
            ' The text is shortened to 15 characters and used only as the label of the performance
            ' log entry.
            strText = GetShortText(DataKonv.IkkeNull(objJr.rs.Fields("Tekst").Value).ToString, 15)
            PerformanceLogger.Instance.LogPerformance("Journal text = ", strText, "SlettLinje")
            FaktID = CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value))
            Kode_Ren = DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value)
            intPos = DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value)
            ' ID is read without a null wrapper, so a row without ID would throw here and go to
            ' HandleError. The copy is still used for the audit record and the archive call after
            ' the row has left the recordset.
            ID = CInt(objJr.rs.Fields("ID").Value)
            ' Any non-zero value forces bDeleteRow to False near the end, so a row with an SBID is
            ' always voided rather than deleted, whatever branch it took.
            intSBID = DataKonv.IkkeNullTall(objJr.rs.Fields("SBID").Value)
            ' Set only when a user overrides the exported-invoice block with the code for today.
            ' It later makes ReverseInvoice run with bNewJournal False and swaps the void message
            ' for the exported-invoice one.
            Dim dateForToday As Boolean = False
            'If the same day and exported electronic invoice then check the following:
            'Cannot delete exported invoice or the linked main invoice
            If CDate(objJr.rs.Fields("Dato").Value).Date = Date.Now.Date AndAlso Kode_Ren = 22000 Then
                ' Only same-day 22000 rows reach this; the invoice row is looked up by FaktID and
                ' is shared by the export check and the main-invoice check.
                Dim invoiceRowImport As DataRow = Facade.Economy.InvoiceExport.GetInvoiceRowFromID(FaktID)
                If IsInvoiceExported(invoiceRowImport) Then
                    ' The override needs the context menu to have been opened with Ctrl held.
                    ' Without it, an exported invoice is always refused. With it,
                    ' AskAboutTodaysCode must return True, or the routine leaves.
                    If _ctrlPressedOnRightClick Then
                        If Not AskAboutTodaysCode(ProjectResources.Journal_TodaysCodeToDeleteExportedInvoice, FaktID) Then
                            Exit Sub
                        End If
                        dateForToday = True
                    Else
                        UserMessage.ShowInformation(ProjectResources.Journal_CannotDeleteExportedInvoice)
                        Exit Sub
                    End If
                End If
                ' Runs even after a successful export override, so a main invoice stays blocked
                ' whether or not it was exported.
                If IsMainInvoice(invoiceRowImport) Then
                    UserMessage.ShowInformation(ProjectResources.Journal_CannotDeleteMainInvoice)
                    Exit Sub
                End If
            End If

            ' Applies only to invoiced 24100 rows with a non-zero Hon. The JrRestored lookup
            ' matches the ID on either column, so both a reversed original and its reversal row
            ' are refused. Rows not meeting all three conditions skip the lookup entirely.
            If Kode_Ren = 24100 And objJr.rs.Fields("Fakturert").Value = True And Not DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value) = 0 Then
                'Kolla om raden redan har återförts
                If BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT * FROM JrRestored WHERE JrOrg_ID = " & ID & " OR JrRestored_ID = " & ID, Nothing, Nothing, Nothing, 30, CommandType.Text).Tables(0).Rows.Count > 0 Then
                    UserMessage.ShowWarning(Me, ProjectResources.frmJournal_ReversedLine)
                    Exit Sub
                End If
            End If

            ' Code 21001 is refused on every path; BNum is applied to the raw Kode field rather
            ' than to Kode_Ren.
            If mod_Tekniker.BNum(objJr.rs.Fields("Kode").Value) = 21001 Then
                UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString("AlertLineDelete"))
                Exit Sub
            End If

            'Avvikelser, radera avvikelsen om den inte är exporterad
            If Kode_Ren = 22701 AndAlso VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                If DataKonv.IkkeNullTall(sqlGet("SELECT DeviationExport_ID FROM Deviation WHERE Record_ID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("ID").Value), True)) = 0 Then
                    ' DeviationProp is cleared first because its subquery finds the GUID through
                    ' the Deviation row; deleting Deviation first would leave the subquery empty
                    ' and orphan the properties.
                    sqlExecute("DELETE DeviationProp WHERE Deviation_GUID = (SELECT DeviationGUID FROM Deviation WHERE Record_ID = " & objJr.rs.Fields("ID").Value & ")")
                    sqlExecute("DELETE Deviation WHERE Record_ID = " & objJr.rs.Fields("ID").Value)
                Else
                    UserMessage.ShowWarning(Me, "Denna avvikelse är exporterad och kan därmed inte raderas utan måste återföras")
                    bDeleteRow = False
                    Exit Sub
                End If
            End If

            'Remiss till röntgen
            If Kode_Ren = 22100 And DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) = 1 Then
                UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString("DeleteRemittacneError"))
                Exit Sub
            End If

            'Kolla elektronisk remiss/svar eller dialog
            If (Kode_Ren = 22850 OrElse Kode_Ren = 22150 OrElse Kode_Ren = 22950 OrElse Kode_Ren = 22951) And DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 Then
                intID = CInt(objJr.rs.Fields("ID").Value)
                If Kode_Ren = 22850 Then
                    'Ta bort elektroniska svaret
                    DeleteElectronicRemittanceResponse(intID)
                    Exit Sub
                End If
                If Kode_Ren = 22150 Then
                    'Ta bort elektronisk remiss pga radering av remissraden
                    DeleteElectronicRemittance(intID)
                    Exit Sub
                End If
                If Kode_Ren = 22950 Then
                    'Ta bort elektronisk dialog pga radering av dialograden
                    DeleteElectronicDialogue(intID)
                    Exit Sub
                End If
                If Kode_Ren = 22951 Then
                    DeleteElectronicDialogue(intID)
                    Exit Sub
                End If
            End If

            'Efterhandskontroll inkl bilagor till SE
            If Kode_Ren = 22260 Then
                ' A row without TVRID (0 after conversion) skips the whole block and continues.
                ' With a TVRID, deletion needs a same-day row and an unsent claim message. The
                ' claim message is deleted here before the journal row is dealt with further down.
                Dim tvrid As Integer = CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value))
                If DataKonv.IkkeNullTall(tvrid) > 0 Then
                    If VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                        Dim audit As DentalController = New DentalController()
                        ' Not sent: the claim message is deleted and the routine goes on. Sent:
                        ' the message box is shown and the routine stops, leaving the row
                        ' untouched.
                        If Not audit.IsSeClaimMessageSent(tvrid) Then
                            audit.DeleteSeClaimMessage(tvrid)
                        Else
                            MessageBox.Show("Efterhandskontroll inkl bilagor har skickats till FK och får ej tas bort.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4066))
                        Exit Sub
                    End If
                End If
            End If

            ' This block only runs for OpusLang 3. Its removals (Sv3 link, examination forms,
            ' claim message) happen before the later guards, so they take effect even if a later
            ' check refuses the row.
            If OpusLang = 3 Then
                'Remove Sv3 connections to TBID
                If Not IsDBNull(objJr.rs.Fields("Sv3TreatmentId").Value) Then
                    RemoveSv3Connection()
                End If
                'Remove Sv3 connections to Examination form
                If objJr.rs.Fields("Kode").Value = CShort(22255) Then
                    'Try to delete connected examination form(s)
                    If Not RemoveExaminationFormSv3() Then
                        UserMessage.ShowWarning(Me, ProjectResources.frmJournal_errorSv3FormHasConnections)
                        Exit Sub
                    End If
                End If
                ' Answering No to the already-sent question stops here; answering Yes, or having
                ' no TVRID, lets DeleteFiClaimMessage run for this FaktID.
                If objJr.rs.Fields("Kode").Value = CShort(22000) And objPas.ContactType = -32000 Then
                    If objJr.rs.Fields("TVRID").Value IsNot DBNull.Value Then
                        If UserMessage.ShowWarningQuestion(ProjectResources.Information_Kela_InvoiceAlreadySent_CantRemove) = DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                    Dim objKela As New KelaController()
                    objKela.DeleteFiClaimMessage(FaktID)
                End If
            End If

            Dim intTekniker As Short
            ' CodeX is read as a Short because it feeds the balance arithmetic below as a signed
            ' multiplier.
            intTekniker = DataKonv.IkkeNullInteger(objJr.rs.Fields("CodeX").Value)

            Dim Saldo As Double
            If OpusLang = 3 Then
                ' Before the row goes, the invoice total is corrected by the line's amount.
                ' Example: CodeX -2 and CodeY 5000 give Saldo = -2 × 5000 × -1 / 100 = 100, which
                ' UpdateInvoiceAmount receives with the row's FaktId. Rows with a non-negative
                ' CodeX, or with EcoExport_ID not 0, are not corrected.
                If objJr.rs.Fields("Kode").Value = CShort(2501) AndAlso objPas.ContactType = -32000 AndAlso
                    intTekniker < 0 AndAlso objJr.rs.Fields("EcoExport_ID").Value = 0 Then
                    Saldo = intTekniker * objJr.rs.Fields("CodeY").Value * (-1) / 100
                    UpdateInvoiceAmount(CInt(objJr.rs.Fields("FaktId").Value), Saldo)
                End If
            End If

            ' For 22200 the same-day rule compares against the database server's clock, read with
            ' SELECT GETDATE(), instead of the local clock used elsewhere.
            If Kode_Ren = 22200 Then
                Dim dateFromDatabase As Date = Date.MinValue
                Dim System_Datum As Date = DataKonv.IkkeNullDato(objJr.rs.Fields("Dato").Value)

                Dim rsSql As New ADODB.Recordset
                rsSql.Open("SELECT GETDATE()", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                ' If the query returns no row, dateFromDatabase stays Date.MinValue, the
                ' comparison below fails and deletion is refused.
                If Not rsSql.EOF Then
                    dateFromDatabase = DataKonv.IkkeNullDato(rsSql.Fields(0).Value)
                End If
                rsSql.Close()
                rsSql = Nothing

                'Expedieringen får bara raderas samma dag
                Dim bOK As Boolean = False
                ' Year, month and day are compared separately, so times on the same calendar day
                ' always match.
                If dateFromDatabase.Year = System_Datum.Year And dateFromDatabase.Month = System_Datum.Month And dateFromDatabase.Day = System_Datum.Day Then
                    bOK = True
                End If

                If Not bOK Then
                    UserMessage.ShowInformation(UpgradeSupport.LoadResString("Journal_ReceipeCannotDeleteDateTooLate"))
                    Exit Sub
                End If

                'OK to continue and remove the link
                If Not IsDBNull(objJr.rs.Fields("SignDato").Value) Then
                    JOURNAL1.SetMakulerat(CInt(objJr.rs.Fields("ID").Value), Nothing)
                End If
            End If

            ' Applies to 22000 rows when the patient's ContactType is -32000. SjekkRegningStatus
            ' is asked about FaktID, and any non-zero result blocks deletion.
            If Kode_Ren = 22000 And objPas.ContactType = -32000 Then
                'Kolla status för samleregningen hos HELFO
                Dim myHELFO As New cls_HELFO(AdoCon, pubCID, pubWID)
                Dim intRetVal As Integer = myHELFO.SjekkRegningStatus(FaktID, 0)
                Dim StrAddText As String = ""
                ' The status code only picks the suffix for the message. Codes 1, 2, 3 and -1 get
                ' their own suffix; any other non-zero value still blocks, with an empty suffix.
                Select Case intRetVal
                    Case 2
                        StrAddText = " og er avvist."
                    Case 3
                        StrAddText = " og inneholder feil."
                    Case 1
                        StrAddText = " og er godkjent."
                    Case -1
                        StrAddText = " for behandling."
                End Select
                If intRetVal <> 0 Then
                    UserMessage.ShowInformation("Samleregning kan ikke slettes da den er overført til HELFO elektronisk eller via XML fil" & StrAddText)
                    Exit Sub
                End If
            End If

            ' Runs for every code with a positive TVRID. SjekkKreditert receives it as a Long, and
            ' a True result means a credited line, which is refused.
            If mod_Tekniker.BNum(objJr.rs.Fields("TVRID").Value) > 0 Then
                Dim myHELFO As New cls_HELFO(AdoCon, pubCID, pubWID)
                Dim KreditertOK As Boolean = myHELFO.SjekkKreditert(CLng(objJr.rs.Fields("TVRID").Value))
                If KreditertOK Then
                    UserMessage.ShowInformation("Krediterte oppgjørslinjer kan ikke slettes.")
                    Exit Sub
                End If
            End If

            ' Applies to money-related rows: codes 2000, 2100 and 22000, a non-zero Hon, or a
            ' positive FaktID. Rows at or below the last transferred ID count as transferred
            ' unless their Status is "P". Example: HentSisteOvfID 1500 blocks row 1200 and lets
            ' row 1600 through.
            If Kode_Ren = 2100 Or Kode_Ren = 22000 Or Kode_Ren = 2000 Or Not DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value) = 0 Or FaktID > 0 Then
                If MainOpus.HentSisteOvfID >= objJr.rs.Fields("ID").Value And objJr.rs.Fields("Status").Value <> "P" Then
                    UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(4048))
                    Exit Sub
                End If
            End If

            ' Uses the same row filter as above, but re-reads FaktID from the field. The message
            ' shown depends on whether ProgRegn10 or ProgRegn11 is active; both paths exit.
            If Kode_Ren = 2100 Or Kode_Ren = 22000 Or Kode_Ren = 2000 Or Not DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value) = 0 Or DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                If MainOpus.RecordIsExportedToKasseDagbok(CLng(objJr.rs.Fields("ID").Value)) And objJr.rs.Fields("Status").Value <> "P" Then
                    If ProgRegn10() Or ProgRegn11() Then
                        UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(4048))
                    Else
                        UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(4161))
                    End If
                    Exit Sub
                End If
            End If

            ' Must come after all the export and transfer guards and before the per-code branches,
            ' because a rollback ends the routine without any delete or void.
            DeleteRolledBackRows(rollbacked)
            If rollbacked Then
                bDeleteRow = False
                Exit Sub
            End If

            ' intPos (the row's CodeY) is passed so IsPrintoutRecord can judge the row. Codes
            ' 22000 and 32001 are exempt from this invoiced-row block because they get their own
            ' invoice handling later.
            If JOURNAL1.IsPrintoutRecord(CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value)), objPas.ContactType, intPos) Then
                If DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) <> 22000 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) <> 32001 Then
                    If objJr.rs.Fields("Fakturert").Value = True And Not DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value) = 0 Then
                        UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(4062) & vbCrLf & UpgradeSupport.LoadResString(4063))
                        Exit Sub
                    End If
                End If
            End If

            'Belopp
            If DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) = 22000 Then
                'Kolla om Faktura
                If Val(sqlGet("SELECT Type FROM Betaling WHERE ID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value), True)) = 2 Then
                    'Faktura får inte raderas
                    bDeleteRow = False
                    Exit Sub
                End If
            End If

            'Clinic Move
            If Kode_Ren = 29370 And DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 Then
                sqlExecute("UPDATE kjoBehAvtale Set Type = 0 WHERE ID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) & " AND PID = " & objJr.rs.Fields("PID").Value)
                objJr.rs.Fields("Fakturert").Value = True
                objJr.rs.Fields("Kode").Value = Kode_Ren * -1
                objJr.rs.Fields("Tekst").Value = UpgradeSupport.LoadResString(4069) & ": " & objJr.rs.Fields("Tekst").Value
                objJr.rs.Update()
                Exit Sub
            End If

            'Kolla om Utskrift
            If Kode_Ren = 22450 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                'Delete code from journal
                sqlExecute("Delete From Journal Where Kode=" + CStr(22450) + " And RefTBID=" + CStr(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)) + " And Skjult <> 0")
                'Delete from DynamicPrintouts
                sqlExecute("Delete from DynamicPrintouts where ID = " & objJr.rs.Fields("RefTBID").Value)
                bDeleteRow = True
                'Gamla traumajournalen
            ElseIf Kode_Ren = 24401 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                'Delete code from journal
                sqlExecute("Delete From Journal Where Kode=" + CStr(24400) + " And RefTBID=" + CStr(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)) + " And Skjult <> 0")
                'Delete from TraumeU
                sqlExecute("Delete from TraumeU where RefID = " & objJr.rs.Fields("RefTBID").Value)
                'Delete from TraumeU
                sqlExecute("Delete from TraumeU where ID = " & objJr.rs.Fields("RefTBID").Value)
                bDeleteRow = True
            ElseIf Kode_Ren = 12101 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then 'Traumajournal 2
                'Delete code from journal
                sqlExecute("Delete From Journal Where Kode=" + CStr(12100) + " And RefTBID=" + CStr(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)) + " And Skjult <> 0")
                'Delete from TraumeD
                sqlExecute("Delete from TraumeD where ID = " & objJr.rs.Fields("RefTBID").Value)
                bDeleteRow = True
                'Undersökningsblankett
            ElseIf Kode_Ren = 22250 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                sqlExecute("Delete from ExaminationForm where ExaminationFormID = " & objJr.rs.Fields("RefTBID").Value)
                If OpusLang = 3 Then
                    sqlExecute("DELETE FROM FiExaminationForm WHERE FiExaminationFormID = " & objJr.rs.Fields("RefTBID").Value)
                End If
                bDeleteRow = True
            ElseIf Kode_Ren = 32100 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                sqlExecute("Delete from TSkjema where ID = " & objJr.rs.Fields("RefTBID").Value)
                bDeleteRow = True
            Else
                ' 22601 removes either its DocumentTexts entry (when RefTBID is set) or its
                ' communication items, and voids the row if it is signed. It then falls through to
                ' the later branches, which decide the final outcome.
                If Kode_Ren = 22601 Then
                    If DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) <> 0 Then
                        sqlExecute("DELETE FROM DocumentTexts WHERE ID = " & objJr.rs.Fields("RefTBID").Value)
                    Else
                        sqlExecute("DELETE FROM DentalRecordCommunicationItem WHERE DentalRecord_ID = " & objJr.rs.Fields("ID").Value)
                    End If
                    If Not IsDBNull(objJr.rs.Fields("SignDato").Value) Then
                        JOURNAL1.SetMakulerat(CInt(objJr.rs.Fields("ID").Value), Nothing)
                    End If
                End If
                'Journalkommunikation
                If Kode_Ren = 3100 Then
                    If Not IsDBNull(objJr.rs.Fields("CodeY").Value) Then
                        sqlExecute("DELETE FROM DentalRecordCommunicationItem WHERE DentalRecord_ID = " & objJr.rs.Fields("ID").Value)
                        If Not IsDBNull(objJr.rs.Fields("SignDato").Value) Then
                            JOURNAL1.SetMakulerat(CInt(objJr.rs.Fields("ID").Value), Nothing)
                        End If
                    End If
                End If
                'Remittering
                If Kode_Ren = 22400 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") And Not IsDBNull(objJr.rs.Fields("RefTBID").Value) Then
                    sqlExecute("DELETE FROM TRefSkjema WHERE ID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
                    bDeleteRow = True
                    'Internremittering
                ElseIf Kode_Ren = 22400 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") And Not IsDBNull(objJr.rs.Fields("TVRID").Value) Then
                    Norsk.ResetNoTRLinjer(CInt(objJr.rs.Fields("ID").Value))
                    bDeleteRow = True
                Else
                    Dim bOK As Boolean

                    ' bOK is False only on an IsKI installation when the row's BID differs from
                    ' pubWID. It gates only the message-central cleanup for 22160 and 22810; other
                    ' codes ignore it.
                    bOK = True
                    If OPUS.Global.OpusGlobal.Instance.IsKI Then
                        If objJr.rs.Fields("BID").Value <> pubWID Then
                            bOK = False
                        End If
                    End If
                    If Kode_Ren = 22160 Or Kode_Ren = 22810 Then
                        If bOK Then
                            Dim listExternalIDs As New BusinessLogic.Controllers.ExternalMessageController()
                            listExternalIDs.DeleteMessageCentralRow(CInt(objJr.rs.Fields("ID").Value))
                        End If
                    End If

                    ' The GalbeNix 21003 rule replaces every check in the Else branch below. A
                    ' matching text date goes straight to deletion; any other date ends with
                    ' message 4066.
                    If OPUS.Global.OpusGlobal.Instance.IsGalbeNix AndAlso Kode_Ren = 21003 Then
                        ' For GalbeNix code 21003, the same-day rule uses the date found in the
                        ' text, not Dato.
                        If VB6.Format(ConvertTextCommentToDate(CStr(objJr.rs.Fields("Tekst").Value)), "Short Date") = VB6.Format(Now, "Short Date") Then
                            bDeleteRow = True
                        Else
                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4066))
                            Exit Sub
                        End If
                    Else
                        ' A same-day 22302 row with OpusLang 4 is handed to
                        ' DeleteJournalRecordAndApplication with the captured ID, and nothing
                        ' further runs here.
                        If OpusLang = 4 AndAlso VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") AndAlso Kode_Ren = 22302 Then
                            DeleteJournalRecordAndApplication(ID)
                            Exit Sub
                        End If
                        ' Catches rows whose code was negated by the clinic move, as well as any
                        ' other zero or negative code.
                        If Kode_Ren <= 0 Then
                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4049))
                            Exit Sub
                        End If

                        ' Only OpusLang 0 and 4 run these three ownership checks. For codes under
                        ' 32000, either a positive TVRID or a non-null TVRID blocks the row, and
                        ' the message shows the TVRID value.
                        If OpusLang = 0 Or OpusLang = 4 Then
                            'Kolla om samleregning (Norge)
                            If (DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value) > 0 And Kode_Ren < 32000) _
                                    Or (Not IsDBNull(objJr.rs.Fields("TVRID").Value) And Kode_Ren < 32000) Then
                                UserMessage.ShowWarning(Me, "Linjen kan ikke slettes, den tilhører oppgjør/regning med ID " & DataKonv.IkkeNull(objJr.rs.Fields("TVRID").Value))
                                Exit Sub
                            End If

                            'Kolla om samleregning (Norge)  (32000 betyr faktura och 32001 samleregning)
                            If DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value) > 0 And (Kode_Ren = 32000 Or Kode_Ren = 32001) Then
                                ' For 32000 and 32001 rows, OppgjorFaktID maps the code and TVRID
                                ' to a Betaling ID; a positive result blocks the row, and that
                                ' payment's number is fetched only for the message.
                                intBetID = Norsk.OppgjorFaktID(Kode_Ren, CInt(objJr.rs.Fields("TVRID").Value))
                                If intBetID > 0 Then
                                    intBetID = CInt(DataKonv.IkkeNullTall(sqlGet("SELECT [No] FROM Betaling WHERE ID = " & intBetID, True)))
                                    UserMessage.ShowWarning(Me, "Linjen kan ikke slettes, den tilhører samleregning nr " & intBetID)
                                    Exit Sub
                                End If
                            End If

                            'Kolla om raden tillhör en søknad
                            If (DataKonv.IkkeNullTall(objJr.rs.Fields("TSID").Value) > 0 And (Not Kode_Ren = 22301 And Not Kode_Ren = 22304)) _
                                Or (Not IsDBNull(objJr.rs.Fields("TSID").Value) And (Not Kode_Ren = 22301 And Not Kode_Ren = 22304)) Then
                                UserMessage.ShowWarning(Me, "Linjen kan ikke slettes, den tilhører søknad med ID " & DataKonv.IkkeNull(objJr.rs.Fields("TSID").Value))
                                Exit Sub
                            End If
                        End If

                        ' OpusLang values outside 0–4 skip this block. Inside it, settlement codes
                        ' 32000, 32001, 32005, 32010 and epicrisis codes can only be removed on
                        ' their own date. 32000, 32001 and 32005 are refused outright for
                        ' ContactType -32000.
                        If OpusLang = 0 Or OpusLang = 1 Or OpusLang = 2 Or OpusLang = 3 Or OpusLang = 4 Then
                            If VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") <> VB6.Format(Now, "Short Date") And (Kode_Ren = 32000 Or Kode_Ren = 32001 Or Kode_Ren = 32005 Or Kode_Ren = 32010 Or IsEpicrisisForSwedenOrNorway(Kode_Ren)) Then
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4050))
                                Exit Sub
                            End If
                            If (Kode_Ren = 32000 Or Kode_Ren = 32001 Or Kode_Ren = 32005) And objPas.ContactType = -32000 Then
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4051))
                                Exit Sub
                            End If
                            ' OpusLang 1 requires the row to belong to the current pubWID.
                            ' Uninvoiced (or InsuranceSystem 0) 32000/32001 rows dated after
                            ' gdatSenasteSpecialare are reset through Svensk.ResettTVRLinjer, and
                            ' the routine exits there.
                            If OpusLang = 1 Then
                                If objJr.rs.Fields("BID").Value <> pubWID Then
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4055))
                                    Exit Sub
                                End If
                                If (Kode_Ren = 32000 Or Kode_Ren = 32001) And (objJr.rs.Fields("Fakturert").Value = 0 Or DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value) = 0) And Not objPas.ContactType = -32000 Then
                                    If objJr.rs.Fields("Dato").Value < Svensk.gdatSenasteSpecialare Then
                                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4054))
                                        Exit Sub
                                    End If
                                    Svensk.ResettTVRLinjer(CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value)), CInt(objJr.rs.Fields("RID").Value))
                                    Exit Sub
                                End If
                                ' 32010 and uninvoiced 32005 rows are each handed to a Svensk
                                ' routine that does the whole removal, so the routine exits right
                                ' after the call.
                                If Kode_Ren = 32010 Then
                                    Svensk.DeleteCorrection32010(CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value)), CInt(objJr.rs.Fields("RID").Value), CInt(objJr.rs.Fields("BID").Value))
                                    Exit Sub
                                End If
                                If Kode_Ren = 32005 And objJr.rs.Fields("Fakturert").Value = 0 And Not objPas.ContactType = -32000 Then
                                    'Borttag av en ATB linje
                                    Svensk.DeleteATBForDentalContract(CInt(objJr.rs.Fields("ID").Value), CInt(objJr.rs.Fields("RefTBID").Value), Me)
                                    Exit Sub
                                End If
                            ElseIf OpusLang = 0 And (Kode_Ren = 32000 Or Kode_Ren = 32001) Then
                                Norsk.ResetNoTRLinjer(CInt(objJr.rs.Fields("ID").Value))
                            ElseIf OpusLang = 4 And (Kode_Ren = 32000 Or Kode_Ren = 32001) Then
                            End If
                        End If

                        ' 32003 and 32004 need a same-day row, and 32004 is then refused with 4052
                        ' anyway, so a 32004 row never gets past this point.
                        If VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") <> VB6.Format(Now, "Short Date") Then
                            If Kode_Ren = 32003 OrElse Kode_Ren = 32004 Then
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4050))
                                Exit Sub
                            End If
                        End If
                        If Kode_Ren = 32004 Then
                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4052))
                            Exit Sub
                        End If
                        'The student journal line, under contract, can also be deleted.
                        If objJr.rs.Fields("Kode").Value = CShort(24300) AndAlso DataKonv.IkkeNullInteger(objJr.rs.Fields("CodeX").Value) = 1 OrElse objJr.rs.Fields("Kode").Value = CShort(22900) Then
                            If Svensk.IsDentalContract() Then
                                Svensk.DeleteDentalContract(Me)
                                Exit Sub
                            End If
                        End If

                        ' These OpusLang 1 date guards apply only when ContactType is not -32000.
                        ' Older rows with the listed codes and Status "U" are refused against
                        ' gdatSenasteSpecialare, and payment and 22000 rows against
                        ' glbSenasteSlutTVR.
                        If OpusLang = 1 Then
                            If objPas.ContactType <> -32000 Then
                                Select Case Kode_Ren
                                    Case 1100, 1200, 1400, 1401, 1500, 32000, 32001
                                        If objJr.rs.Fields("Dato").Value < Svensk.gdatSenasteSpecialare And objJr.rs.Fields("Status").Value = "U" Then
                                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4054))
                                            Exit Sub
                                        End If
                                End Select

                                If Kode_Ren >= 2000 And Kode_Ren <= 2300 Then
                                    If objJr.rs.Fields("Dato").Value < Svensk.gdatSenasteSpecialare Then
                                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4054))
                                        Exit Sub
                                    End If
                                End If
                                Select Case Kode_Ren
                                    Case 2000, 2100, 2200, 2300, 22000
                                        If objJr.rs.Fields("Dato").Value < Svensk.glbSenasteSlutTVR Then
                                            UserMessage.ShowInformation(Me, "Journalraden kan inte makuleras! Det finns nyare poster av följande kategorier: Sluträkning.")
                                            Exit Sub
                                        End If
                                End Select
                            End If

                            ' This BID check applies to every OpusLang 1 row, including
                            ' ContactType -32000, which the block above skipped.
                            If objJr.rs.Fields("BID").Value <> pubWID Then
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4055))
                                Exit Sub
                            End If

                            'Kolla om samleregning
                            If DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value) > 0 And Kode_Ren < 32000 And Not Kode_Ren = 22260 Then
                                UserMessage.ShowInformation(ProjectResources.frmJournal_CannotDeleteRowInReimbursementClaim)
                                Exit Sub
                            End If
                        End If

                        ' Handles a same-day 2000 or 2100 row without an invoice link. The checks
                        ' differ per OpusLang. RevKvittering must then succeed, and the row ends
                        ' voided (bDeleteRow False), never deleted.
                        If (Kode_Ren = 2000 Or Kode_Ren = 2100) And (DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) = 0 Or IsDBNull(objJr.rs.Fields("FaktID").Value)) _
                                 And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Then
                            Select Case OpusLang
                                Case 2
                                    If sqlGet("Select Fakturert from journal where TVRID = " & objJr.rs.Fields("ID").Value & " AND KODE = " & CShort(32000), True) = True Then
                                        'Fakturerad Processkostnad på Samleregningen ej borttagbar
                                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4056))
                                        Exit Sub
                                    End If
                                Case 3
                                    If Not IsDBNull(objJr.rs.Fields("TVRID").Value) Then
                                        Dim objFakturert As Object
                                        objFakturert = sqlGet("Select Fakturert from journal where TVRID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value) & " AND KODE = " & 32001, True)
                                        ' sqlGet's result is checked for System.Boolean before
                                        ' comparing. A missing 32001 row, or a result of another
                                        ' type, therefore does not block.
                                        If objFakturert.GetType.FullName = "System.Boolean" Then
                                            'Fakturerad Processkostnad på Samleregningen ej borttagbar
                                            If objFakturert = True Then
                                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4056))
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                            End Select
                            If Not IsDBNull(objJr.rs.Fields("BetID").Value) Then
                                ' Blocks when the row referenced by BetID has one of the payment
                                ' codes 2000–2400 and a higher ID than this row. Otherwise the
                                ' 24300 rows with CodeX -1 that point back through BetID are
                                ' deleted before the receipt is reversed.
                                If sqlGet("Select count(*) from journal where ID > " & objJr.rs.Fields("ID").Value & " AND KODE in (2000,2100,2200,2300,2400) AND ID = " & objJr.rs.Fields("BetID").Value, True) > 0 Then
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4062) & vbLf & UpgradeSupport.LoadResString(4063))
                                    Exit Sub
                                End If
                                sqlExecute("DELETE FROM Journal WHERE BetID = " & objJr.rs.Fields("ID").Value & " AND Kode = 24300 AND CodeX = -1 ")
                            End If

                            'Kolla om krediterad
                            If RevKvittering(CInt(objJr.rs.Fields("ID").Value)) = False Then
                                Exit Sub
                            End If
                            ' For OpusLang 3 the whole settlement grouped under this TVRID is
                            ' dissolved. Its 32000/32001 rows and rptFIKela entry are removed, and
                            ' every journal row's TVRID link to it is cleared.
                            If OpusLang = 3 Then
                                If Not IsDBNull(objJr.rs.Fields("TVRID").Value) Then
                                    sqlExecute("Delete from journal WHERE TVRID = " & objJr.rs.Fields("TVRID").Value & " and (KODE = " & 32000 & " Or KODE = " & 32001 & ")")
                                    sqlExecute("Delete from rptFIKela WHERE rptFIKelaID = " & objJr.rs.Fields("TVRID").Value)
                                    sqlExecute("Update journal set TVRID = null where TVRID = " & objJr.rs.Fields("TVRID").Value)
                                End If
                            End If
                            bDeleteRow = False

                        ElseIf (Kode_Ren = 2200 Or Kode_Ren = 2300 Or Kode_Ren = 2000 Or Kode_Ren = 2100) And VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") And DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                            Select Case OpusLang
                                Case 2
                                    If sqlGet("Select count(*) from journal inner join DKdanmarkJournal ON Journal.ID = DKdanmarkJournal.Journal_ID where FaktID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) & " AND Not DKdanmark_ID is Null", True) > 1 Then
                                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4116))
                                        Exit Sub
                                    End If
                            End Select
                            If sqlGet("Select count(*) from journal where ID > " & objJr.rs.Fields("ID").Value & " AND KODE in (22000) AND FaktID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value), True) > 0 Then
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4062) & vbLf & UpgradeSupport.LoadResString(4063))
                                Exit Sub
                            End If
                            If RevInnbet(CInt(objJr.rs.Fields("ID").Value), CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value))) = False Then
                                Exit Sub
                            End If
                            bDeleteRow = False

                        ElseIf VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") And objJr.rs.Fields("Fakturert").Value = 0 And objJr.rs.Fields("Status").Value = "U" Then
                            Select Case OpusLang
                                Case 1
                                    Select Case Kode_Ren
                                        Case 22100, 22150, 22200, 22301, 22800, 22801, 22802, 22803, 22805, 22806, 22850
                                            If UserMessage.ShowWarningQuestion(Me, "Vill du verkligen ta bort denna journalrad?") = DialogResult.No Then
                                                Exit Sub
                                            End If
                                    End Select
                            End Select
                            bDeleteRow = True
                            Select Case Kode_Ren
                                Case 22850
                                    rsMisc = New ADODB.Recordset
                                    ' Unlinks this 22850 row from its parent 22100 row for the
                                    ' same PID, using the subid that points to this row. Only the
                                    ' first matching parent is updated.
                                    rsMisc.Open("SELECT ID, Tekst, SubID FROM journal WHERE PID = " & objJr.rs.Fields("PID").Value & " AND kode = " & CShort(22100) & " AND subid = " & objJr.rs.Fields("ID").Value,
                                                UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                    If Not rsMisc.EOF Then
                                        UpddateText = rsMisc.Fields("Tekst").Value
                                        ' The parent text is cut before the first match of this
                                        ' row's first 10 characters. Example: child "Answer
                                        ' received", parent "Referral to clinic Answer received":
                                        ' match at 20, Left 19, trimmed to "Referral to clinic".
                                        intTextPos = InStr(1, UpddateText, Strings.Left(CStr(objJr.rs.Fields("Tekst").Value), 10), CompareMethod.Text)
                                        If intTextPos > 0 Then UpddateText = Trim(Strings.Left(UpddateText, intTextPos - 1))
                                        rsMisc.Fields("subid").Value = System.DBNull.Value
                                        rsMisc.Fields("Tekst").Value = UpddateText
                                        rsMisc.Update()
                                    End If
                                    rsMisc.Close()
                                    rsMisc = Nothing
                                ' For OpusLang 1 and no sBID, the linked request rows are deleted:
                                ' SeClaimMessage tables when InsuranceSystem is 200807,
                                ' SEPreRequest tables otherwise, children first. OpusLang 0 hands
                                ' the row to ResetNoTSLinjer and exits. OpusLang 4 keeps the
                                ' delete, and any other value leaves.
                                Case 22301, 22304
                                    If OpusLang = 1 Then
                                        If Not IsDBNull(objJr.rs.Fields("sBID").Value) Then
                                            'Dont delete
                                        Else
                                            If DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value) <> 200807 Then
                                                sqlExecute("DELETE FROM SEPreRequestEstimateRows WHERE SEPreRequest_ID = " & objJr.rs.Fields("RefTBID").Value)
                                                sqlExecute("DELETE FROM SEPreRequest WHERE SEPreRequestID = " & objJr.rs.Fields("RefTBID").Value)
                                            Else
                                                sqlExecute("DELETE FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = " & objJr.rs.Fields("RefTBID").Value)
                                                sqlExecute("DELETE FROM SeClaimMessage WHERE SeClaimMessageID = " & objJr.rs.Fields("RefTBID").Value)
                                            End If
                                        End If
                                    ElseIf OpusLang = 0 Then
                                        Norsk.ResetNoTSLinjer(CInt(objJr.rs.Fields("ID").Value))
                                        Exit Sub
                                    ElseIf OpusLang = 4 Then
                                    Else
                                        Exit Sub
                                    End If
                                Case 22303
                                    If IsDBNull(objJr.rs.Fields("sBID").Value) Then
                                        sqlExecute("DELETE FROM rptFDoctorCert WHERE rptFDoctorCertID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
                                    End If
                                ' The outer branch already requires a same-day row, so a 22910 row
                                ' here ends with bDeleteRow False and is voided.
                                Case 22910
                                    If VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") <> VB6.Format(Now, "Short Date") Then
                                        UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4066))
                                        Exit Sub
                                    Else
                                        bDeleteRow = False
                                    End If
                                Case Else
                                    If OpusLang = 1 Then
                                        ' OpusLang 1 refuses rows that are part of a submitted
                                        ' pre-assessment for GLBPID. That means claim status not
                                        ' null and not 0, and a treatment row whose SubmitResult
                                        ' is not 'D'.
                                        If sqlGet("SELECT Count(seclaimmessagetreatmentsID) FROM seclaimmessagetreatments WHERE seclaimmessage_ID IN (select seclaimmessageID from seclaimmessage where not Preassessmentclaimstatus is null and Preassessmentclaimstatus <> 0 AND patientActor_ID = " & GLBPID & ") AND Record_ID = " & objJr.rs.Fields("ID").Value & " AND SubmitResult <> 'D'", True) > 0 Then
                                            UserMessage.ShowInformation(Me, "Det går inte att ta bort en journalrad som ingår i en förhandsprövning." & vbNewLine & "Ta bort eller återför förhandsprövningen först.")
                                            bDeleteRow = False
                                            Exit Sub
                                        End If
                                    ElseIf OpusLang = 2 Then 'DK
                                        ' OpusLang 2 rows with TakstID 2910 and a RefTBID take
                                        ' their diagnostic data with them: tooth info first, then
                                        ' the diagnostic it refers to.
                                        If DataKonv.IkkeNullTall(objJr.rs.Fields("TakstID").Value) = 2910 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) <> 0 Then
                                            sqlExecute("DELETE FROM DKToothInfo WHERE DKDiagnostic_ID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
                                            sqlExecute("DELETE FROM DKDiagnostic WHERE DKDiagnosticID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
                                        End If
                                    End If
                            End Select

                        ElseIf VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") <> VB6.Format(Now, "Short Date") And DataKonv.IkkeNullTall(objJr.rs.Fields("Fakturert").Value) = 0 And objJr.rs.Fields("Status").Value = "U" Then
                            Select Case Kode_Ren
                                Case 22100, 22150, 22200, 22301, 22304, 22601, 22800, 22801, 22802, 22803, 22805, 22806, 22850
                                    If OpusLang = 1 Then
                                        If UserMessage.ShowWarningQuestion(Me, "Vill du verkligen ta bort denna journalrad?") = DialogResult.No Then
                                            Exit Sub
                                        End If
                                        ' 22305 is tested here although the case list does not
                                        ' contain it, so in practice only 22301 with
                                        ' InsuranceSystem 200807 clears its claim message.
                                        If (Kode_Ren = 22301 Or Kode_Ren = 22305) AndAlso objJr.rs.Fields("InsuranceSystem").Value = 200807 Then
                                            sqlExecute("DELETE FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = " & objJr.rs.Fields("RefTBID").Value)
                                            sqlExecute("DELETE FROM SeClaimMessage WHERE SeClaimMessageID = " & objJr.rs.Fields("RefTBID").Value)
                                        End If
                                    End If
                                    If Kode_Ren = 22601 And DataKonv.IkkeNullTall(objJr.rs.Fields("sBID").Value) = 0 Then
                                        bDeleteRow = True
                                    Else
                                        bDeleteRow = False
                                    End If
                                Case Else
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4066))
                                    Exit Sub
                            End Select

                        ElseIf (objJr.rs.Fields("Status").Value = "P" OrElse objJr.rs.Fields("Status").Value = "STP") AndAlso Not JOURNAL1.IsPrintoutRecord(Kode_Ren, objPas.ContactType, 0) Then
                            If OpusLang = 1 Then 'Hem
                                ' OpusLang 1 adds two pre-assessment rules. Estimate rows pointing
                                ' at this record are unlinked (Journal_ID set to NULL) so the row
                                ' can be deleted. A row referenced as planned treatment in an
                                ' active pre-assessment blocks the delete.
                                If sqlGet("SELECT COUNT(*) FROM lnkCostEstimateDentalRecord WHERE DentalRecord_ID = " & ID.ToString, True) > 0 Then
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4059))
                                    bDeleteRow = False
                                ElseIf Not IsDBNull(objJr.rs.Fields("FaktID").Value) Then
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4060))
                                    bDeleteRow = False
                                ElseIf sqlGet("SELECT Count(SEPrerequestEstimateRowsID) FROM SEPrerequestEstimateRows WHERE Journal_ID = " & objJr.rs.Fields("ID").Value, True) > 0 Then
                                    sqlExecute("UPDATE SEPrerequestEstimateRows SET Journal_ID = NULL WHERE Journal_ID = " & objJr.rs.Fields("ID").Value)
                                    bDeleteRow = True
                                ElseIf sqlGet("SELECT Count(seclaimmessagetreatmentsID) FROM seclaimmessagetreatments WHERE PreAssessmentPlannedRecord_ID = " & objJr.rs.Fields("ID").Value & " AND SubmitResult <> 'D'", True) > 0 Then
                                    UserMessage.ShowInformation(Me, "Det går inte att ta bort en terapiplanerad journalrad som ingår i en förhandsprövning." & vbNewLine & "Ta bort eller återför förhandsprövningen först.")
                                    bDeleteRow = False
                                    Exit Sub
                                Else
                                    bDeleteRow = True
                                End If
                            Else
                                If sqlGet("SELECT COUNT(*) FROM lnkCostEstimateDentalRecord WHERE DentalRecord_ID = " & ID.ToString, True) > 0 Then
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4059))
                                    bDeleteRow = False
                                ElseIf Not IsDBNull(objJr.rs.Fields("FaktID").Value) Then
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4060))
                                    bDeleteRow = False
                                Else
                                    bDeleteRow = True
                                End If
                            End If

                        ElseIf Kode_Ren = 22300 Then
                            ' ResettKostOverslag resets the cost estimate for this row and
                            ' patient, and the row is then deleted.
                            ResettKostOverslag(CInt(objJr.rs.Fields("ID").Value), CInt(objJr.rs.Fields("PID").Value))
                            bDeleteRow = True

                        ElseIf (DataKonv.IkkeNull(objJr.rs.Fields("Status").Value) = "P" OrElse DataKonv.IkkeNull(objJr.rs.Fields("Status").Value) = "STP") AndAlso
                                (DataKonv.IkkeNullTall(objJr.rs.Fields("subid").Value) <> 0 OrElse Not IsDBNull(objJr.rs.Fields("subid").Value)) Then
                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4059))
                            bDeleteRow = False

                        ElseIf (Kode_Ren = 22000 And objJr.rs.Fields("Status").Value = "P") AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                            If Not JOURNAL1.ReverseInvoice(CInt(objJr.rs.Fields("ID").Value), CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value)), CInt(objJr.rs.Fields("PID").Value), True, True, CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value)), CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)), Me) Then
                                Exit Sub
                            End If
                            bDeleteRow = False

                        ElseIf VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") Or System.Windows.Forms.Control.ModifierKeys = Keys.Control And DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value) = 200807 Then
                            ' Reverses an unplanned 22000 invoice. Per-country checks run first,
                            ' then the 24300 cleanup, then ReverseInvoice, and then the settlement
                            ' rows tied to it are removed per OpusLang. The invoice row itself is
                            ' voided.
                            If (Kode_Ren = 22000 And objJr.rs.Fields("Status").Value = "U") AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                                Select Case OpusLang
                                    Case 2
                                        If sqlGet("Select Fakturert from journal where TVRID = " & objJr.rs.Fields("ID").Value & " AND KODE = " & CShort(32000), True) = True Then
                                            'Fakturerad Processkostnad på Samleregningen ej borttagbar
                                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4056))
                                            Exit Sub
                                        End If
                                        If sqlGet("Select count(*) from journal inner join DKdanmarkJournal ON Journal.ID = DKdanmarkJournal.Journal_ID where FaktID = " & DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) & " AND Not DKdanmark_ID is Null", True) > 1 Then
                                            UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4116))
                                            Exit Sub
                                        End If
                                    Case 3
                                        ' The OpusLang 3 check is skipped when objPas.Code1 is
                                        ' -32000. ISNULL makes a missing 32001 row count as 0, so
                                        ' it does not block.
                                        If Not IsDBNull(objJr.rs.Fields("TVRID").Value) And Not objPas.Code1 = -32000 Then
                                            If sqlGet("SELECT ISNULL((Select Fakturert from journal where TVRID = " & objJr.rs.Fields("TVRID").Value & " AND KODE = " & CShort(32001) & " ), 0)", True) = True Then
                                                'Fakturerad Processkostnad på Samleregningen ej borttagbar
                                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4056))
                                                Exit Sub
                                            End If
                                        End If
                                End Select
                                Dim bNewJournal As Boolean
                                bNewJournal = True
                                ' After the exported-invoice override, ReverseInvoice is called
                                ' with bNewJournal False; all other same-day reversals pass True.
                                If dateForToday Then
                                    bNewJournal = False
                                End If
                                ' The 24300 rows with CodeX -1 for this invoice go after the checks
                                ' above but before ReverseInvoice, which takes every row still on
                                ' the invoice off it.
                                sqlExecute("DELETE FROM Journal WHERE FaktID = " & objJr.rs.Fields("FaktID").Value & " AND Kode = 24300 AND CodeX = -1 ")
                                If Not JOURNAL1.ReverseInvoice(CInt(objJr.rs.Fields("ID").Value), CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value)), CInt(objJr.rs.Fields("PID").Value), False, bNewJournal, CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value)), CInt(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)), Me) Then
                                    Exit Sub
                                End If
                                ' The cleanup keys differ: OpusLang 2 and 4 find the settlement
                                ' rows through TVRID equal to this row's ID, OpusLang 3 through
                                ' the row's own TVRID.
                                Select Case OpusLang
                                    Case 2
                                        'Ta bort processkostnad = 32000
                                        sqlExecute("Delete from journal WHERE TVRID = " & objJr.rs.Fields("ID").Value & " and KODE = " & CShort(32000))
                                    Case 3
                                        If Not IsDBNull(objJr.rs.Fields("TVRID").Value) Then
                                            sqlExecute("Delete from journal WHERE TVRID = " & objJr.rs.Fields("TVRID").Value & " and (KODE = " & 32000 & " Or KODE = " & 32001 & ")")
                                            sqlExecute("Delete from rptFIKela WHERE rptFIKelaID = " & objJr.rs.Fields("TVRID").Value)
                                            sqlExecute("Update journal set TVRID = null where TVRID = " & objJr.rs.Fields("TVRID").Value)
                                        End If
                                    Case 4
                                        If Not IsDBNull(objJr.rs.Fields("ID").Value) Then
                                            sqlExecute("Delete from journal WHERE TVRID = " & objJr.rs.Fields("ID").Value & " and (KODE = " & 32000 & " Or KODE = " & 32001 & ")")
                                            sqlExecute("Update journal set TVRID = null where TVRID = " & objJr.rs.Fields("ID").Value)
                                        End If
                                End Select
                                bDeleteRow = False
                            ElseIf Kode_Ren = 3200 AndAlso objJr.rs.Fields("Fakturert").Value = True Then 'Belopp
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4061))
                                Exit Sub
                            ElseIf Kode_Ren = 3200 AndAlso (objJr.rs.Fields("Fakturert").Value = False And IsDBNull(objJr.rs.Fields("FaktID").Value)) Then
                                bDeleteRow = False
                            ElseIf Not Kode_Ren = 2450 And Kode_Ren >= 2400 And Kode_Ren < 2500 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                                If Not RevTap(CInt(objJr.rs.Fields("ID").Value), CInt(objJr.rs.Fields("FaktID").Value)) Then
                                    Exit Sub
                                End If
                                bDeleteRow = False
                            ElseIf Kode_Ren = 24100 And InStr(1, CStr(DataKonv.IkkeNull(objJr.rs.Fields("Tekst").Value)), UpgradeSupport.LoadResString(4451), CompareMethod.Text) = 1 _
                                    And DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                                If Not RevInfridd(CInt(objJr.rs.Fields("ID").Value), CInt(objJr.rs.Fields("FaktID").Value)) Then
                                    Exit Sub
                                End If
                                bDeleteRow = False
                            ElseIf Kode_Ren = 2600 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Then
                                If Not RevAvrunding(CInt(objJr.rs.Fields("ID").Value), CInt(objJr.rs.Fields("FaktID").Value)) Then
                                    Exit Sub
                                End If
                                bDeleteRow = False
                            ElseIf Kode_Ren = 22100 Or Kode_Ren = 29392 Or Kode_Ren = 29399 Then
                                bDeleteRow = False
                            ElseIf IsUnremovableInvoicedLine(Kode_Ren, objJr.rs) Then
                                UserMessage.ShowWarning(Me, ProjectResources.str4062 & vbLf & ProjectResources.str4063)
                                Exit Sub
                            ElseIf VB6.Format(objJr.rs.Fields("Dato").Value, "Short Date") = VB6.Format(Now, "Short Date") And (Kode_Ren = 24401 Or Kode_Ren = 12101) Then
                                If UserMessage.ShowQuestion(Me, UpgradeSupport.LoadResString(4064)) = DialogResult.Yes Then
                                    If Kode_Ren = 24401 Then
                                        'Delete code from journal
                                        sqlExecute("Delete From Journal Where Kode=" + CStr(24400) + " And RefTBID=" + CStr(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)))
                                        objJr.rs.Delete(ADODB.AffectEnum.adAffectCurrent)
                                    ElseIf Kode_Ren = 12101 Then
                                        'Delete code from journal
                                        sqlExecute("Delete From Journal Where Kode=" + CStr(12100) + " And RefTBID=" + CStr(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)))
                                        objJr.rs.Delete(ADODB.AffectEnum.adAffectCurrent)
                                    End If
                                    MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, ID, 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.DeleteDentalRecord, clsAudit.AuditSeverity.High, "Delete Record PatientID " & GLBPID, False)
                                End If
                                Exit Sub
                            ElseIf Kode_Ren = 24401 Or Kode_Ren = 12101 Then
                                UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4065))
                                Exit Sub
                            ElseIf JOURNAL1.IsPrintoutRecord(Kode_Ren, objPas.ContactType, intPos) OrElse objJr.rs.Fields("Status").Value = "P" Then
                                If objJr.rs.Fields("Fakturert").Value = True And (DataKonv.IkkeNullTall(objJr.rs.Fields("FaktID").Value) > 0 Or DataKonv.IkkeNullTall(objJr.rs.Fields("BetID").Value) > 0) Then
                                    UserMessage.ShowWarning(Me, UpgradeSupport.LoadResString(4062) & vbLf & UpgradeSupport.LoadResString(4063))
                                    Exit Sub
                                End If
                                If Kode_Ren = 22850 Then
                                    rsMisc = New ADODB.Recordset
                                    rsMisc.Open("SELECT ID, Tekst, Subid FROM journal WHERE PID = " & objJr.rs.Fields("PID").Value & " AND kode = " & CShort(22100) & " AND subid = " & objJr.rs.Fields("ID").Value,
                                                UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                    If Not rsMisc.EOF Then
                                        UpddateText = rsMisc.Fields("Tekst").Value
                                        intTextPos = InStr(1, UpddateText, Strings.Left(CStr(objJr.rs.Fields("Tekst").Value), 10), CompareMethod.Text)
                                        If intTextPos > 0 Then UpddateText = Trim(Strings.Left(UpddateText, intTextPos - 1))
                                        rsMisc.Fields("subid").Value = System.DBNull.Value
                                        rsMisc.Fields("Tekst").Value = UpddateText
                                        rsMisc.Update()
                                    End If
                                    rsMisc.Close()
                                    rsMisc = Nothing
                                ElseIf Kode_Ren = 29390 AndAlso Not IsDBNull(objJr.rs.Fields("RefTBID").Value) Then
                                    rsMisc = New ADODB.Recordset
                                    rsMisc.Open("SELECT SID FROM KjoKasus WHERE ID = " & objJr.rs.Fields("RefTBID").Value, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                                    If Not rsMisc.EOF Then
                                        rsMisc.Fields("sID").Value = System.DBNull.Value
                                        rsMisc.Update()
                                    End If
                                    rsMisc.Close()
                                    rsMisc = Nothing
                                End If
                                bDeleteRow = True
                            Else
                                ' The remaining same-day rows: oral-health codes 4310–4350 are
                                ' corrected with CorrectOralHealthCPTG and deleted. 22000, 2000
                                ' and 2100 stop without a message, and everything else is deleted.
                                Select Case Kode_Ren
                                    Case 4310, 4320, 4330, 4340, 4350
                                        CorrectOralHealthCPTG(Kode_Ren, CInt(objJr.rs.Fields("ID").Value))
                                        bDeleteRow = True
                                    Case Else
                                        If Not Kode_Ren = 22000 And Not Kode_Ren = 2000 And Not Kode_Ren = 2100 Then
                                            bDeleteRow = True
                                        Else
                                            Exit Sub
                                        End If
                                End Select
                            End If

                        Else
                            ' Rows that are neither same-day nor covered above: the listed request
                            ' and referral codes are voided, 24600 is deleted, and any other code
                            ' gets message 4066.
                            Select Case Kode_Ren
                                Case 22200, 22301, 22304, 22800, 22801, 22802, 22803, 22805, 22806, 22850
                                    bDeleteRow = False
                                Case 24600
                                    bDeleteRow = True
                                Case Else
                                    UserMessage.ShowInformation(Me, UpgradeSupport.LoadResString(4066))
                                    Exit Sub
                            End Select
                        End If
                    End If
                End If
            End If

            If intSBID <> 0 Then
                bDeleteRow = False
            End If
            ' Perio data is deleted only when this is the only 27000 row with that RefTBID.
            ' AndAlso makes the count query and DeletePerio run only after the cheaper checks
            ' pass. If DeletePerio fails, the row is voided instead.
            If bDeleteRow AndAlso Kode_Ren = 27000 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) > 0 AndAlso sqlGet("SELECT Count(*) FROM Journal WHERE Kode = 27000 AND RefTBID = " & objJr.rs.Fields("RefTBID").Value, True) = 1 AndAlso Not modPerio.DeletePerio(CInt(objJr.rs.Fields("RefTBID").Value)) Then
                bDeleteRow = False
            End If
            ' A planned row that the dental web service reports as linked to auto-invoicing is
            ' voided instead of deleted.
            If bDeleteRow AndAlso objJr.rs.Fields("Status").Value = "P" AndAlso _opusGlobal.DentalWebService.IsRecordConnectedToAutoInvoicing(ID) Then
                bDeleteRow = False
            End If

            If bDeleteRow Then
                ' Codes 24000, 25500 and 29330 open the frmUSBW dialog before deletion, passing
                ' the journal ID. Planned rows skip the dialog.
                If objJr.rs.Fields("Status").Value <> "P" Then
                    Select Case Kode_Ren
                        Case 24000
                            Dim xmlform As New frmUSBW
                            xmlform.lngJRID = CInt(objJr.rs.Fields("ID").Value)
                            If DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 Then
                                xmlform.chkUS.Checked = True
                            End If
                            xmlform.ShowDialog()
                            xmlform = Nothing
                        Case 25500, 29330
                            Dim StrTekst As String
                            StrTekst = CStr(DataKonv.IkkeNull(objJr.rs.Fields("Tekst").Value))
                            Dim xmlform As New frmUSBW
                            xmlform.lngJRID = CInt(objJr.rs.Fields("ID").Value)

                            ' The first match sets the checkbox: resource 3512, then "OPG", then
                            ' "BW" or "BITEWING" (the two positions are summed, so either one
                            ' counts).
                            If CShort(InStr(1, UCase(StrTekst), UpgradeSupport.LoadResString(3512), CompareMethod.Text)) > 0 Then
                                xmlform.chkCEPH.Checked = True
                            ElseIf CShort(InStr(1, UCase(StrTekst), "OPG", CompareMethod.Text)) > 0 Then
                                xmlform.chkOPG.Checked = True
                            ElseIf CShort(InStr(1, UCase(StrTekst), "BW", CompareMethod.Text) + InStr(1, UCase(StrTekst), "BITEWING", CompareMethod.Text)) > 0 Then
                                xmlform.chkBW.Checked = True
                            End If
                            ' Measurement is paused while the modal dialog is open, so the time
                            ' the user spends in it is not logged as processing time.
                            PerformanceLogger.Instance.PauseMeasurement()
                            xmlform.ShowDialog()
                            PerformanceLogger.Instance.ResumeMeasurement()
                            xmlform = Nothing
                    End Select
                End If

                ' A 22200 with CodeX 1 and CodeY 1 only shows a warning. The row, its dependent
                ' data and its audit entry stay.
                If DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) = 22200 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value) = 1 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value) = 1 Then
                    UserMessage.ShowWarning(ProjectResources.Journal_ErrorCannotDeleteSfmRow)
                Else
                    ' Every cleanup step that reads objJr.rs.Fields runs before Delete; after the
                    ' row is deleted only the captured ID is used, for the audit entry and the
                    ' archive call.
                    DeleteFileItems()
                    If OPUS.Global.OpusGlobal.Instance.IsGalbeNix Then
                        DeleteJournalTextComments()
                    End If
                    If OpusLang = 2 Then
                        sqlExecute("Delete from DKdanmarkJournal where Journal_ID = " & objJr.rs.Fields("ID").Value)
                    End If

                    ' Material items are removed only for codes that JOURNAL1.IsCodeWithMaterial
                    ' reports as carrying material.
                    If JOURNAL1.IsCodeWithMaterial(Kode_Ren) Then
                        sqlExecute("DELETE FROM MaterialItem WHERE DentalRecord_ID = " & objJr.rs.Fields("ID").Value)
                    End If
                    Dim statObj As New SnomedCTStat(AdoCon)
                    ' The SNOMED statistics are updated for this record ID before the row
                    ' disappears.
                    statObj.Snomed_UpdateStatFromID(CInt(objJr.rs.Fields("ID").Value), False, True)
                    _opusGlobal.DentalWebService.DeleteOriginalRecordTextInArchive(CInt(objJr.rs.Fields("ID").Value))
                    objJr.rs.Delete(ADODB.AffectEnum.adAffectCurrent)
                    MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, ID, 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.DeleteDentalRecord, clsAudit.AuditSeverity.High, "Delete Record PatientID " & GLBPID, False)
                    modFinsk.SendDeletedJournalRowToEArchiveFinland(ID)
                End If
            Else
                'Raden makuleras i stället för att tas bort
                Dim strVarning As String = UpgradeSupport.LoadResString(4164)
                If dateForToday Then
                    strVarning = ProjectResources.Journal_ExportedInvoiceDeleted
                End If
                UserMessage.ShowInformation(strVarning)
                ' Mirrors the delete path: when this is the only 27000 row with that RefTBID, the
                ' perio record is set to cancelled rather than deleted.
                If Kode_Ren = 27000 Then
                    If DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) > 0 Then
                        If sqlGet("SELECT COUNT(ID) FROM Journal WHERE Kode = 27000 AND RefTBID = " & objJr.rs.Fields("RefTBID").Value, True) = 1 Then
                            modPerio.SetStatusPerio(CInt(objJr.rs.Fields("RefTBID").Value), clsPerio.EnumStatusType.opStatusCancel)
                        End If
                    End If
                End If

                ' Planned or STP rows with codes 1400–1402 are hidden through Skjult and audited
                ' as an update. The routine exits there, so SetMakulerat is not called for them.
                If objJr.rs.Fields("Status").Value = "P" OrElse objJr.rs.Fields("Status").Value = "STP" Then
                    If Kode_Ren = 1400 OrElse Kode_Ren = 1401 OrElse Kode_Ren = 1402 Then
                        objJr.rs.Fields("Skjult").Value = True
                        objJr.rs.Update()
                        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, CInt(objJr.rs.Fields("ID").Value), 0, clsAudit.AuditType.Update, clsAudit.AuditEvent.UpdateDentalRecord, clsAudit.AuditSeverity.High, "Update Record PatientID " & GLBPID, False)
                        Exit Sub
                    End If
                End If

                ' The regular void. After it, for ContactType -32000 with OpusLang 2 or 3, the
                ' FaktID is also passed to SlettSFUTapAdmBidrag and SlettSFUIncrease.
                JOURNAL1.SetMakulerat(CInt(objJr.rs.Fields("ID").Value), Nothing)

                If objPas.ContactType = -32000 Then
                    Select Case OpusLang
                        Case 2, 3
                            SlettSFUTapAdmBidrag(FaktID)
                            SlettSFUIncrease(FaktID)
                    End Select
                End If
            End If

            ' Runs after both the delete and the void paths, but not after any early exit. It
            ' refreshes the patient's invoicing state for a 22000 row when GLBPID is set.
            If Kode_Ren = 22000 Then
                If GLBPID <> 0 Then
                    objPas.UpdateHarFakturert(GLBPID)
                End If
            End If

        Catch ex As Exception
            ' Every exception in the routine, including database errors from the SQL calls, ends
            ' here. Steps that were already done stay in effect.
            MyBase.HandleError(ex)
        End Try
    End Sub
End Class
