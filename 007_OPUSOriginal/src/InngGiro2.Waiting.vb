' Left out: members moved unchanged out of InngGiro2.*.vb; they wait for the form that stands nowhere RegBet (register a payment: nothing tells what it saves), for left-out forms (032's frmExportedInvoiceHistory, left out of 032 for Facade.Economy/Facility), for left-out module code (modFaktura's Print*/ValidateInvoiceData, JOURNAL1.pAterforJournal/CreditFeesForCredicare, UpgradeSupport.PasVelg) and for what stands nowhere (ExcelHelper, CheckValidInvoiceData, ContainsIllegalStatus, GetInvoicesMissingOcr, IsOcrSettingEnabled, MenuAction, OPUS.Main.ActiveBusiness, the InvoiceExport controller's row, fee and batch members (GetInvoiceRowsOnInvoiceIDs, HasInvoiceRemainderFee, ExportInvoices, DeleteExportBatch ...)); s7-N: the load path, the option handlers and the due-date change came back.
' Re-checked s7-T: GetBlidsAccordingToLicenseProfile (InngGiro2.vb) came back. 30 wait; first errors: AKontoBetPB_Click, TapPB_Click, FullBetPB_Click ...: BC30002 Type 'RegBet' is not defined; AddOcrWhenMissing, CanExportInvoices: BC30451 'GetInvoicesMissingOcr' is not declared; RollbackFeesForCredicare, ListInvoicesWithReminderFees: BC30456 'HasInvoiceRemainderFee' is not a member of 'InvoiceExportController'; HistPB_Click, Elderix: BC30451 'OpenExportedInvoiceHistory' is not declared; mUndoExport_Click: BC30451 'MenuAction' is not declared; DeleteExportSvea: BC30456 'GetExportetBatchGUID' is not a member of 'InvoiceExportController'; 17 more with other first errors.
' Re-checked s8-economy: RegBet (written), the payment buttons, the list print and Excel export, PrintReminders/OpenReminder/PurringPB_Click came back (InngGiro2.vb). 16 wait; first errors: OpenExportedInvoiceHistory, mExportSelected_Click: BC30002 'frmExportedInvoiceHistory' (032, left out); GetSelectedInvoices, mExportWithRules_Click, RollbackFeesForCredicare, CreditReminderFee, ListInvoicesWithReminderFees, ExportInvoices, DeleteExportSvea: the InvoiceExport controller's members (GetInvoiceRowsOnInvoiceIDs, HasInvoiceRemainderFee ...) stand nowhere; DV_MouseUp: JOURNAL1.pAterforJournal (JOURNAL1.Gaps.vb); ValidateExportData: modFaktura.ValidateInvoiceData; CanExportInvoices, AddOcrWhenMissing: GetInvoicesMissingOcr; mUndoExport_Click: MenuAction; AlleBehOpt_CheckedChanged: OPUS.Main.ActiveBusiness; Elderix, HistPB_Click, Form_Shown, ReminderQuestion, CredicareRollbackActive call these.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class InngGiro2
    Public Sub OpenExportedInvoiceHistory()
        Dim newExportedInvoiceHistoryForm As New OPUS.UI.Main.frmExportedInvoiceHistory()
        newExportedInvoiceHistoryForm.ShowDialog()
        ' Reload after the dialog closes so changes made to exports show in the list.
        Me.HentData()
    End Sub





    Private Sub DV_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error GoTo ERR_SS_RightClick
        Dim Rad As Integer, Rad2 As Integer

        ' Row is the row under the last mouse-up, or -1 outside the rows. The menu handlers use it
        ' later.
        Row = DV.HitTest(e.X, e.Y).RowIndex

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If DataLoaded Then
                ' A drag over several cells marks the whole row range in top-to-bottom order. The
                ' grid selection is then cleared, so only the grey colour keeps the marking.
                If DV.SelectedCells.Count >= 2 Then
                    Rad = DV.SelectedCells.Item(0).RowIndex
                    Rad2 = DV.SelectedCells.Item(DV.SelectedCells.Count - 1).RowIndex

                    If Rad <= Rad2 Then
                        MerkDVLinjer(Rad, Rad2)
                    Else
                        MerkDVLinjer(Rad2, Rad)
                    End If

                    DV.ClearSelection()

                End If
            End If
        End If

        If Row > -1 And e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Denne ble nødvendig for å fange MouseUp selv når List for datakilde ikke er satt på en ligne.
            GLBLong = 0

            Dim lngFaktID As Integer
            Dim ColBeltID As Integer, ColBID As Integer
            Dim strTekst As String, strP As String
            Dim Rs As ADODB.Recordset
            Dim Status As Integer
            Dim blnAterfor As Boolean, lngAterfor As Long

            lngFaktID = CInt(DV.Rows(Row).Cells.Item(11).Value.ToString)

            ' The same context menu is reused for every row, so every conditional item is hidden
            ' first and then shown again only if the clicked invoice qualifies.
            mInnfriFaktura.Visible = False
            mInnfriFakturaPurre.Visible = False
            mEndreRest.Visible = False
            mUndoExport.Visible = False

            Rs = New ADODB.Recordset

            Rs.Open("SELECT NoX, PL, PurreStatus FROM Betaling WHERE ID = " & lngFaktID, _
                AdoCon, _
                ADODB.CursorTypeEnum.adOpenStatic, _
                ADODB.LockTypeEnum.adLockOptimistic)

            If Not Rs.EOF Then
                Status = CInt(DataKonv.IkkeNullTall(Rs.Fields("PurreStatus").Value))

                If GlbSuperBin Then
                    If Status > 0 Then
                        mInnfriFakturaPurre.Visible = True
                    Else
                        mInnfriFaktura.Visible = True
                    End If
                Else
                    ' Without GlbSuperBin, settling is offered only when PL is true and NoX is
                    ' either above zero or null.
                    If (((DataKonv.IkkeNullTall(Rs.Fields("NoX").Value) > 0) And Rs.Fields("PL").Value) OrElse _
                    IsDBNull(Rs.Fields("NoX").Value) AndAlso Rs.Fields("PL").Value) Then
                        If Status > 0 Then
                            mInnfriFakturaPurre.Visible = True
                        Else
                            mInnfriFaktura.Visible = True
                        End If
                    End If
                End If
            End If

            Rs.Close()
            Rs = Nothing

            ' Changing the remainder is offered only for OpusLang 0 or 4, and only while Ctrl is
            ' held during the right-click.
            If (OpusLang = 0) OrElse OpusLang = 4 Then
                If Control.ModifierKeys = Keys.Control Then
                    mEndreRest.Visible = True
                End If
            End If

            ' Undo export is checked only for OpusLang 0 and status 4.
            If OpusLang = 0 Then
                If Status = 4 Then
                    mUndoExport.Visible = IsExportedToSvea(lngFaktID)
                End If
            End If

            mnuInngGiro2.Show(Me, Me.PointToClient(New System.Drawing.Point(MousePosition.X, MousePosition.Y)))

            ' Pending messages are processed so that a menu handler can set GLBLong before it is
            ' read below. The Popup handlers call the Click handlers, so opening an item also sets
            ' the code.
            System.Windows.Forms.Application.DoEvents()

            If GLBLong = 1 Then
                ' Column 16 holds the PID used to select the patient.
                lngFaktID = CInt(DV.Rows(Row).Cells.Item(16).Value.ToString)

                ' setter hele manuelt
                PasVelg(lngFaktID, False)

            ElseIf GLBLong = 3 Or GLBLong = 4 Then
                Dim strBeskjed As String, strAnt As String
                lngFaktID = CInt(DV.Rows(Row).Cells(15).Value.ToString)

                ReDim FaktRIDArr(DV.Rows.Count)
                FaktRIDArr(Row) = lngFaktID

                If pubCID = lngFaktID Or pubCID = 585265 Then

                    strAnt = UserMessage.ShowQuestion(Me, LoadResString(4448))

                    ' 6 is the Yes result of the question dialog.
                    If strAnt = CStr(6) Then

                        strBeskjed = " "
                        strAnt = ""

                        ' The prompt repeats while the answer is still the default single space.
                        ' Cancel returns an empty string, which leaves the loop and skips the
                        ' settlement.
                        While strBeskjed = " "

                            strBeskjed = InputBox(strAnt & " " & LoadResString(4449), , " ")
                            strAnt = LoadResString(4450)

                        End While

                        If strBeskjed <> "" Then

                            lngFaktID = CInt(DV.Rows(Row).Cells(11).Value.ToString)
                            ColBeltID = lngFaktID

                            lngFaktID = CInt(DV.Rows(Row).Cells(16).Value.ToString)
                            ColBID = lngFaktID

                            ' Only the settle-with-reminder choice (code 4) first reverses the
                            ' Kode 3200 journal lines for this invoice, newest first.
                            If GLBLong = 4 Then
                                'Må slette eventuelle vanlige åpningsposter på fakturaen: (kan være på flere enn PurreStatus 4)
                                strP = "SELECT ID FROM Journal WHERE PID = " & ColBID & _
                                        " AND FaktID = " & ColBeltID & _
                                        " AND Kode = 3200 ORDER BY Dato DESC"

                                Rs = New ADODB.Recordset
                                Rs.Open(strP, _
                                       AdoCon, _
                                       ADODB.CursorTypeEnum.adOpenForwardOnly, _
                                       ADODB.LockTypeEnum.adLockReadOnly, _
                                       -1)

                                If Not Rs.EOF Then

                                    While Not Rs.EOF
                                        ' Rull bare tilbake hvis det ikke er gjort tidligere.
                                        If Not JOURNAL1.RolledBackRecord(CInt(Rs.Fields("ID").Value), Nothing) Then
                                            JOURNAL1.pAterforJournal(CInt(Rs.Fields("ID").Value), blnAterfor, lngAterfor, Nothing, -1)
                                        End If

                                        Rs.MoveNext()
                                    End While

                                End If

                                Rs.Close()
                                Rs = Nothing

                            End If

                            'hvis restbeløpet  ikke er 0, setter vi det = 0
                            ' Må bruke sqlExec ettersom det ikke skal være unntak.
                            Dim Ant As Integer
                            Dim strSql As String

                            ' The invoice is marked paid and its remainder is set to zero,
                            ' whatever amount was left.
                            strSql = "Update betaling set Betalt = 1,RestBel = 0 where ID = " & ColBeltID
                            sqlExecute(strSql, Ant, True)

                            strTekst = LoadResString(4451) & " - " & LoadResString(4423) & " " & DV.Rows(Row).Cells(2).Value.ToString & ". " & LoadResString(4272) & ": " & strBeskjed

                            NewLineInJournal(Row, ColBeltID, strTekst)

                        End If

                    End If

                    UserMessage.ShowWarning(Me, LoadResString(4452))
                End If

                Dim scrollLineIndex As Integer = DV.FirstDisplayedScrollingRowIndex
                HentData()
                If DV.Rows.Count > 0 Then
                    DV.FirstDisplayedScrollingRowIndex = scrollLineIndex
                End If
            ElseIf GLBLong = 5 Then
                Dim lngGiroPayAccess As Integer = DV.Rows(Row).Cells(15).Value
                Dim intBusinessActorId As Integer = OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetBusinessActorIDByLicenseID(lngGiroPayAccess)
                DeleteExportSvea(lngFaktID, intBusinessActorId, Row)
            End If

            GLBLong = 0
        End If

        Exit Sub

ERR_SS_RightClick:
        VisErr("InngGiro2, SS_RightClick")

        Err.Clear()
    End Sub

	Private Function GetSelectedInvoices() As List(Of OPUS.BusinessLogic.Structs.InvoiceData)
		Dim i As Short
		Dim InvoiceDatas As New List(Of OPUS.BusinessLogic.Structs.InvoiceData)
		Dim InvoiceIDListSmarInvoiceCheck As New List(Of Integer)
		For i = 0 To DV.Rows.Count - 1
			' A gray row background is how selection is marked here. ElderixSelectGridRows sets the
			' same color, so both must change together.
			If DV.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.Gray Then
				' Column 11 holds the invoice id. Rows with an empty id are skipped.
				If DV.Item(11, i).Value.ToString <> "" Then
					InvoiceIDListSmarInvoiceCheck.Add(DV.Item(11, i).Value)
				End If
			End If
		Next i
		Dim DS As DataSet = InvoiceExport.GetInvoiceRowsOnInvoiceIDs(InvoiceIDListSmarInvoiceCheck)
        Dim Feil As Boolean = False
        Dim format As OPUS.BusinessLogic.Enums.ExportFormatEnum = GetInvoiceExportFormat()
		For Each R As DataRow In DS.Tables(0).Rows
			If CheckValidInvoiceData(R, Feil, format) Then
				InvoiceDatas.Add(New OPUS.BusinessLogic.Structs.InvoiceData(CInt(R.Item("ID")), CInt(R.Item("RID")), CInt(R.Item("PID")), CInt(R.Item("PurreStatus"))))
			End If
		Next
		Return InvoiceDatas
	End Function

	Private Sub mExportWithRules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Business ids follow the active license; with no license the list is empty.
            Dim businessIdList As List(Of Integer) = GetBlidsAccordingToLicenseProfile()
            Dim status As OPUS.BusinessLogic.Enums.InvoiceStatusEnum = GetStatusSetting()
            ' InvalidStatus means neither export license is active, or no export status is set.
            If status = OPUS.BusinessLogic.Enums.InvoiceStatusEnum.InvalidStatus Then
                UserMessage.ShowWarning(Me, LoadResString("strWarningNoExportStatusSet"))
                Exit Sub
            End If
            Dim invoiceIdList As New List(Of Integer)
            Dim feil As Object = False
            Dim invoices As New List(Of OPUS.BusinessLogic.Structs.InvoiceData)
            Dim format As OPUS.BusinessLogic.Enums.ExportFormatEnum = GetInvoiceExportFormat()
            Dim dataset As DataSet = InvoiceExport.GetInvoiceRowsByStatus(businessIdList, status)
            For Each row As DataRow In dataset.Tables(0).Rows
                If CheckValidInvoiceData(row, feil, format) Then
                    invoiceIdList.Add(CInt(row.Item("ID")))
                    Dim invoiceData As OPUS.BusinessLogic.Structs.InvoiceData
                    ' Only invoiceId is filled in. The OCR check and the OCR creation see nothing
                    ' else of these invoices.
                    invoiceData.invoiceId = CInt(row.Item("ID"))
                    invoices.Add(invoiceData)
                End If
            Next
            If Not CanExportInvoices(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, invoices) Then
                Exit Sub
            End If
            AddOcrWhenMissing(invoices)
            Dim frmExportedHistory As New frmExportedInvoiceHistory(invoiceIdList, OPUS.BusinessLogic.Enums.InvoiceStatusEnum.InvalidStatus)
            ' When nothing is left to export, the grid is not reloaded.
            If frmExportedHistory.InvoicesToExport > 0 Then
                frmExportedHistory.ShowDialog()
            Else
                UserMessage.ShowWarning(Me, LoadResString("strWarningNoRowsToExportForStatus"))
                Exit Sub
            End If
            ' The grid is reloaded so exported invoices show their new state.
            HentData()

        Catch ex As Exception
            Me.HandleError(ex)
        End Try
	End Sub

    Private Sub mExportSelected_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim activeHandler = OPUS.Global.OpusGlobal.Instance().ActiveBusinessHandler
            Dim invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData) = GetSelectedInvoices()
            If invoices.Count = 0 Then
                Exit Sub
            End If
            If ContainsIllegalStatus(invoices) Then Exit Sub
            Dim status As OPUS.BusinessLogic.Enums.InvoiceStatusEnum = GetBatchStatusFrom(invoices)
            Dim invoiceIds As List(Of Integer) = GetInvoiceIdsFrom(invoices)
            If Not ValidateExportData(invoices) Then Exit Sub
            ' The export check runs before OCR references are created, so nothing is written when
            ' export is refused.
            If Not CanExportInvoices(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, invoices) Then
                Exit Sub
            End If
            AddOcrWhenMissing(invoices)
            Dim setting As DataTable = GetEnterpriseOrBusinessSettings()
            ' Fees are rolled back only when the export format in the settings is the collection
            ' agency format. Either the stored setting or the user's answer must allow it.
            If CredicareExportActive(setting) Then
                If CredicareRollbackActive(invoices, setting) Then
                    RollbackFeesForCredicare(invoices)
                End If
            End If
            Dim frmExportedHistory As New frmExportedInvoiceHistory(invoiceIds, status)
            frmExportedHistory.ShowDialog()
            HentData()
        Catch ex As Exception
            Me.HandleError(ex)
        End Try
    End Sub

    Private Function ValidateExportData(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData)) As Boolean
        Dim invoiceErrorCheckList = New List(Of Integer)
        Dim format As OPUS.BusinessLogic.Enums.ExportFormatEnum = GetInvoiceExportFormat()
        For Each Invoice As OPUS.BusinessLogic.Structs.InvoiceData In invoices
            Dim pid As Integer = Invoice.pid
            ' Each patient id is validated once. For example, three invoices for pid 7 and one for
            ' pid 9 give two validation calls. The first failure shows its text and stops the
            ' whole export.
            If invoiceErrorCheckList.Contains(pid) Then Continue For
            Dim errorText As String = ""
            ' This uses the _opusGlobal field, not OpusGlobal.Instance(), so the field must be set
            ' before an export runs.
            If Not modFaktura.ValidateInvoiceData(pid, format, _opusGlobal.ActiveBusiness.ActorID, errorText) Then
                UserMessage.ShowWarning(errorText)
                Return False
            Else
                invoiceErrorCheckList.Add(pid)
            End If
        Next
        Return True
    End Function

    Private Sub RollbackFeesForCredicare(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData))
        For Each Invoice As OPUS.BusinessLogic.Structs.InvoiceData In invoices
            If InvoiceExport.HasInvoiceRemainderFee(Invoice.invoiceId) Then
                CreditReminderFee(Invoice.invoiceId)
            End If
        Next
    End Sub

    Private Sub CreditReminderFee(invoiceID As Integer)
        Dim creditJournalId As Integer = InvoiceExport.GtalsaNixIDForRollbackFees(invoiceID)
        ' A journal id of -1 means there is nothing to credit for this invoice.
        If creditJournalId <> -1 Then
            JOURNAL1.CreditFeesForCredicare(creditJournalId)
        End If
    End Sub

    Private Function ListInvoicesWithReminderFees(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData)) As String
        Dim invoiceNumbers As New List(Of String)()
        For Each invoice As OPUS.BusinessLogic.Structs.InvoiceData In invoices
            If InvoiceExport.HasInvoiceRemainderFee(invoice.invoiceId) Then
                invoiceNumbers.Add(GetInvoiceNrFromDataRow(InvoiceExport.GetInvoiceRowFromID(invoice.invoiceId)))
            End If
        Next
        ' Invoice numbers are joined by commas. This is an empty string when no invoice has a
        ' reminder fee.
        Return String.Join(",", invoiceNumbers)
    End Function

    Private Sub ExportInvoices(idList As List(Of Integer))
        Try
            Dim exportFile As String = ""
            ' This always exports in the collection agency format with status Registered. Errors
            ' are shown to the user and not rethrown.
            InvoiceExport.ExportInvoices(OPUS.BusinessLogic.Enums.ExportFormatEnum.Credicare, "", OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID, OPUS.BusinessLogic.Enums.InvoiceStatusEnum.Registered, idList, exportFile)
            UserMessage.ShowInformation(String.Format(ProjectResources.FAKTKVIT_HasExported, idList.Count.ToString))
        Catch ex As Exception
            UserMessage.ShowError(ex.Message)
        End Try
    End Sub

    Private Function CanExportInvoices(businessId As Integer, invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData))
        Dim invoicesMissingOcr = GetInvoicesMissingOcr(invoices)
        ' Settings are read only when some invoice lacks an OCR reference, and they must then
        ' contain a row.
        If invoicesMissingOcr.Count <> 0 Then
            Dim setting As DataTable = OPUS.BusinessLogic.Facade.Economy.InvoiceExport.GetBusinessSettings(businessId)
            If Not IsOcrSettingEnabled(CInt(setting.Rows(0).Item("ExportFileType")), businessId) Then
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub AddOcrWhenMissing(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData))
        ' Nothing is created when OCR is off for the active business.
        If Not IsOcrEnabled(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID) Then
            Return
        End If
        Dim invoicesMissingOcr = GetInvoicesMissingOcr(invoices)
        For Each invoice As OPUS.BusinessLogic.Structs.InvoiceData In invoicesMissingOcr
            CreateOCR(invoice.invoiceId)
        Next
    End Sub


    ''' <summary>
    ''' The order is deleted at Svea Finans first. Local data is touched only if that succeeds. On
    ''' failure the controller's errorMessage is shown and nothing local changes.
    ''' </summary>
    Private Sub DeleteExportSvea(ByVal invoiceId As Integer, ByVal businessId As Integer, ByVal row As Integer)
        If OPUS.UI.General.UserMessage.ShowQuestion(String.Format(ProjectResources.FAKTBET_QuestionUndoExport, "Svea Finans")) = DialogResult.Yes Then
            Dim errorMessage As String = ""
            Dim isOrderDeleted = (New OPUS.BusinessLogic.Controllers.SveaFinansController).DeleteOrder(invoiceId, businessId, errorMessage)

            If isOrderDeleted Then
                Dim export_batch_guid As String = OPUS.BusinessLogic.Facade.Economy.InvoiceExport.GetExportetBatchGUID(invoiceId)
                ' With no stored batch GUID, nothing local is undone, and no message or reload
                ' follows.
                If Not String.IsNullOrEmpty(export_batch_guid) Then
                    ' New Guid throws FormatException if the stored text is not a valid GUID.
                    Dim batch_guid As New Guid(export_batch_guid)
                    ' This must be read before DeleteExportBatch, because it is looked up by the
                    ' batch that is about to be removed.
                    Dim invoiceStatusBeforeExport = OPUS.BusinessLogic.Facade.Economy.InvoiceExport.GetInvoiceStatusBeforeExport(batch_guid)
                    OPUS.BusinessLogic.Facade.Economy.InvoiceExport.DeleteExportBatch(batch_guid)
                    OPUS.BusinessLogic.Facade.Economy.InvoiceExport.ResetInvoiceStatusAfterBatchDelete(invoiceId, invoiceStatusBeforeExport)
                    OPUS.UI.General.UserMessage.ShowInformation(ProjectResources.FAKTBET_InvoiceExportUndoed)

                    ' Reloads so the grid shows the restored status.
                    Me.HentData()
                End If
            Else
                OPUS.UI.General.UserMessage.ShowError(errorMessage)
            End If
        End If

    End Sub

    Private Sub mUndoExport_Click(sender As Object, e As System.EventArgs)

        ' The click only records the chosen action in GLBLong. No undo is done here.
        GLBLong = MenuAction.UndoExport

    End Sub


    ''' <summary>
    ''' CheckedChanged fires for the radio being unchecked too. Acting only on the checked one loads
    ''' the data once per switch.
    ''' </summary>
    Private Sub AlleBehOpt_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        If Not eventSender.Checked Then Exit Sub
        BetAvtPB.Enabled = False
        cmdExport.Enabled = False

        ' In the all-clinics view, payment plan and export are off. Reminders and TapPB stay
        ' available only for super users or the business checked below.
        If Not GlbSuperBin Then
            TapPB.Enabled = False
            PurringPB.Enabled = False
        End If
        If OpusGlobal.Instance.App.MinorType = OPUS.Main.MinorApplicationType.CareSystemAdmin AndAlso CType(OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.Actor).ActorID = OPUS.Main.ActiveBusiness.HelsesekretariatBPCS2 Then
            'Has access to carry out invoice related tasks (i.e. Betal.avt etc)
            PurringPB.Enabled = True
            If OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.AdministerInvoice, OPUS.Main.Permission.ListAndPreview) Then
                TapPB.Enabled = True
            End If
            If GlbExportInvoicePerOrganisationLicense Then
                ' Export needs GrantedAll together with a connection to the active enterprise, or
                ' SpecialAccess on its own.
                If (OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.ExportInvoice, OPUS.Main.Permission.GrantedAll) And OPUS.Global.OPUSPermission.IsActiveEnterpriseConnectedToActiveUser) Or OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.ExportInvoice, OPUS.Main.Permission.SpecialAccess) Then
                    cmdExport.Enabled = True
                Else
                    cmdExport.Enabled = False
                End If
            End If
        End If
        ' During Load the radio defaults fire this handler before Loaded is set. The guard stops a
        ' premature HentData.
        If Loaded Then HentData()
    End Sub

















    ''' <summary>
    ''' Runs one request from the other module: sets provider and patient scope, marks the given
    ''' rows, then opens at most one function and closes the form.
    ''' </summary>
    Private Sub Elderix()
        Dim parameterText As String = Me.ElderixParameter
        Dim functionText As String = Me.ElderixFunction
        Dim keyIds As List(Of Integer) = Me.ElderixIds
        'Remove all previous information
        Me.ElderixParameter = String.Empty
        Me.ElderixFunction = String.Empty
        Me.ElderixIds = Nothing

        ' Both texts are needed. If either is empty, the request is only cleared and the form
        ' stays as it is.
        If Not String.IsNullOrEmpty(parameterText) AndAlso _
        Not String.IsNullOrEmpty(functionText) Then
            Dim bridge As New OPUS.UI.Main.ElderixBridge
            'parameterText
            Dim IsThisProvider As Boolean = bridge.IsParameterSet(parameterText, "ThisProvider")
            Dim IsAllProviders As Boolean = bridge.IsParameterSet(parameterText, "AllProviders")
            Dim IsActiveOrganization As Boolean = bridge.IsParameterSet(parameterText, "ActiveOrganization")
            Dim IsThisPatient As Boolean = bridge.IsParameterSet(parameterText, "ThisPatient")
            Dim IsAllPatients As Boolean = bridge.IsParameterSet(parameterText, "AllPatients")
            Dim IsPatientInvoice As Boolean = bridge.IsParameterSet(parameterText, "PatientInvoice")
            Dim IsAllInvoices As Boolean = bridge.IsParameterSet(parameterText, "AllInvoices")
            ' If no known scope parameter is present, nothing further happens, IsStartedFromElderix
            ' stays unchanged and the form is not closed.
            If IsThisProvider OrElse IsAllProviders OrElse IsActiveOrganization _
            OrElse IsThisPatient OrElse IsAllPatients OrElse IsPatientInvoice OrElse IsAllInvoices Then
                IsStartedFromElderix = True
                'Organization
                If IsThisProvider Then
                    'This provider
                    DenneBehOpt.Checked = True
                ElseIf IsAllProviders Then
                    'All providers
                    AlleBehOpt.Checked = True
                ElseIf IsActiveOrganization Then
                    'Active organization
                    rdioBtnActiveOrganisation.Checked = True
                End If
                'Patient
                If IsThisPatient Then
                    HentetPasOpt.Checked = True
                ElseIf IsAllPatients Then
                    AllePasOpt.Checked = True
                ElseIf IsPatientInvoice Then
                    rdioBtnPatientInvoicesOpt.Checked = True
                ElseIf IsAllInvoices Then
                    rdioBtnAllInvoicesOpt.Checked = True
                End If
                'Gridrows
                If Not keyIds Is Nothing AndAlso keyIds.Count > 0 Then
                    ElderixSelectGridRows(keyIds)
                End If

                ' Export history is opened without checking a button. The other three run only if
                ' their button is enabled when this line is reached. Only the first match runs.
                If bridge.IsFunctionFound(functionText, "ExportedInvoiceHistory") Then
                    OpenExportedInvoiceHistory()
                ElseIf bridge.IsFunctionFound(functionText, "PaymentPlan") AndAlso BetAvtPB.Enabled Then
                    OpenPaymentPlan()
                ElseIf bridge.IsFunctionFound(functionText, "PaymentReminder") AndAlso PurringPB.Enabled Then
                    OpenReminder()
                ElseIf bridge.IsFunctionFound(functionText, "PaymentExport") AndAlso cmdExport.Enabled Then
                    OpenMenuExport()
                End If
                ' Closes even when no function matched or its button was disabled.
                Me.Close()
            End If
        End If
    End Sub

    Private Sub HistPB_Click(sender As Object, e As EventArgs)
        OpenExportedInvoiceHistory()
    End Sub

    Private Function ReminderQuestion(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData)) As Boolean
        Dim answer As Boolean = True
        Dim invoicesWithFeesToRollback As String = ListInvoicesWithReminderFees(invoices)
        ' With no fees to roll back the user is not asked, and the answer stays True.
        If invoicesWithFeesToRollback <> "" Then
            answer = (UserMessage.ShowQuestion(Me, String.Format(ProjectResources.FAKTKVIT_CredicareDoubleFees, invoicesWithFeesToRollback)) = Windows.Forms.DialogResult.Yes)
        End If
        Return answer
    End Function

    Private Function CredicareRollbackActive(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData), settings As DataTable) As Boolean
        ' A stored rollback setting applies without asking. Otherwise the user decides.
        If IsRollbackForFeesSet(settings) Then
            Return True
        End If
        Return ReminderQuestion(invoices)
    End Function

    Private Sub Form_Shown(sender As Object, e As EventArgs)
        ' This runs after load, so it overrides any enabling done while the form was set up.
        DisableSveaFinansExport()
        Elderix()
    End Sub

End Class
