' Left out: members moved unchanged out of InngGiro2.*.vb; they wait for the form that stands nowhere RegBet (register a payment: nothing tells what it saves), for left-out forms (032's frmExportedInvoiceHistory, left out of 032 for Facade.Economy/Facility), for left-out module code (modFaktura's Print*/ValidateInvoiceData, JOURNAL1.pAterforJournal/CreditFeesForCredicare, UpgradeSupport.PasVelg) and for what stands nowhere (ExcelHelper, CheckValidInvoiceData, ContainsIllegalStatus, GetInvoicesMissingOcr, IsOcrSettingEnabled, MenuAction, OPUS.Main.ActiveBusiness, the InvoiceExport controller's row, fee and batch members (GetInvoiceRowsOnInvoiceIDs, HasInvoiceRemainderFee, ExportInvoices, DeleteExportBatch ...)); s7-N: the load path, the option handlers and the due-date change came back.
' Re-checked s7-T: GetBlidsAccordingToLicenseProfile (InngGiro2.vb) came back. 30 wait; first errors: AKontoBetPB_Click, TapPB_Click, FullBetPB_Click ...: BC30002 Type 'RegBet' is not defined; AddOcrWhenMissing, CanExportInvoices: BC30451 'GetInvoicesMissingOcr' is not declared; RollbackFeesForCredicare, ListInvoicesWithReminderFees: BC30456 'HasInvoiceRemainderFee' is not a member of 'InvoiceExportController'; HistPB_Click, Elderix: BC30451 'OpenExportedInvoiceHistory' is not declared; mUndoExport_Click: BC30451 'MenuAction' is not declared; DeleteExportSvea: BC30456 'GetExportetBatchGUID' is not a member of 'InvoiceExportController'; 17 more with other first errors.
' Re-checked s8-economy: RegBet (written), the payment buttons, the list print and Excel export, PrintReminders/OpenReminder/PurringPB_Click came back (InngGiro2.vb). 16 wait; first errors: OpenExportedInvoiceHistory, mExportSelected_Click: BC30002 'frmExportedInvoiceHistory' (032, left out); GetSelectedInvoices, mExportWithRules_Click, RollbackFeesForCredicare, CreditReminderFee, ListInvoicesWithReminderFees, ExportInvoices, DeleteExportSvea: the InvoiceExport controller's members (GetInvoiceRowsOnInvoiceIDs, HasInvoiceRemainderFee ...) stand nowhere; DV_MouseUp: JOURNAL1.pAterforJournal (JOURNAL1.Gaps.vb); ValidateExportData: modFaktura.ValidateInvoiceData; CanExportInvoices, AddOcrWhenMissing: GetInvoicesMissingOcr; mUndoExport_Click: MenuAction; AlleBehOpt_CheckedChanged: OPUS.Main.ActiveBusiness; Elderix, HistPB_Click, Form_Shown, ReminderQuestion, CredicareRollbackActive call these.
' Re-checked s8-economy2: the export members came back (InngGiro2.vb; 022 InvoiceExportController's export written over InvoiceAccessor, modFaktura.ValidateInvoiceData, JOURNAL1.CreditFeesForCredicare, InngGiro2.Written.vb's checks). 7 wait: OpenExportedInvoiceHistory, mExportWithRules_Click, mExportSelected_Click: BC30002 'frmExportedInvoiceHistory' (032, left out; its 032 side is another helper's); DV_MouseUp: BC30456 'pAterforJournal' is not a member of 'JOURNAL1' (JOURNAL1.Gaps.vb, issue 37); HistPB_Click, Elderix, Form_Shown call OpenExportedInvoiceHistory.
' Re-checked s9-economy: DV_MouseUp came back (InngGiro2.4.vb; joined to DV.MouseUp in the designer beside its siblings). 6 wait, all for 032's frmExportedInvoiceHistory (left out of 032): OpenExportedInvoiceHistory, mExportWithRules_Click, mExportSelected_Click use it; Elderix, HistPB_Click, Form_Shown call OpenExportedInvoiceHistory.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class InngGiro2
    Public Sub OpenExportedInvoiceHistory()
        Dim newExportedInvoiceHistoryForm As New OPUS.UI.Main.frmExportedInvoiceHistory()
        newExportedInvoiceHistoryForm.ShowDialog()
        ' Reload after the dialog closes so changes made to exports show in the list.
        Me.HentData()
    End Sub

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

    Private Sub Form_Shown(sender As Object, e As EventArgs)
        ' This runs after load, so it overrides any enabling done while the form was set up.
        DisableSveaFinansExport()
        Elderix()
    End Sub
End Class
