' Drives invoice export from the payment-status form. The export status is read from the active
' enterprise or the active business, depending on which export license is set, or is reported as
' InvalidStatus when neither is. The two export menu handlers collect invoice IDs, either all rows
' that match the configured status or the rows selected in the grid, and run them through
' validation and export-permission checks. They then open frmExportedInvoiceHistory with those IDs
' and reload the grid through HentData when it closes. Tab captions, the single grid DV that moves
' between tabs, and the Credicare rollback checks support that flow.
Imports OPUS.UI.General
Imports System.Windows.Forms
Imports OPUS.UI.Main
Imports OPUS.BusinessLogic.Facade.Economy
Imports OPUS.Original.modFaktura
Imports OPUS.BusinessLogic.Extensions
Imports OPUS.Data.Main
Imports OPUS.UI

Partial Friend Class InngGiro2
	Inherits frmBase

	Friend WithEvents tabStatus1 As System.Windows.Forms.TabPage
	Friend WithEvents tabStatus2 As System.Windows.Forms.TabPage
	Friend WithEvents tabStatus3 As System.Windows.Forms.TabPage
	Friend WithEvents tabStatus4 As System.Windows.Forms.TabPage
	Friend WithEvents tabStatus5 As System.Windows.Forms.TabPage
	Friend WithEvents tabStatus0 As System.Windows.Forms.TabPage

	

    ''' <summary>
    ''' The organisation license is tested first, so it wins when both export license flags are set.
    ''' InvalidStatus is returned when neither is set, and mExportWithRules_Click treats that value
    ''' as "no export status configured".
    ''' </summary>
    Private Function GetStatusSetting() As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        Dim status As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        If GlbExportInvoicePerOrganisationLicense Then
            status = CType(OPUS.Global.OpusGlobal.Instance().ActiveEnterprise, OPUS.Data.Main.Enterprise).ExportInvoiceStatus
        ElseIf GlbExportInvoicePerBusinessLicense Then
            status = CType(OPUS.Global.OpusGlobal.Instance().ActiveBusiness, OPUS.Data.Main.Business).ExportInvoiceStatus
        Else
            status = OPUS.BusinessLogic.Enums.InvoiceStatusEnum.InvalidStatus
        End If
        Return status
    End Function


    ' Åpner et vindu av klassen "frmExportedInvoiceHistory". Tar med seg en liste av fakturaID.


    Private Function GetStatusSettingFor(ByVal blid As Integer) As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        ' Follows the same license precedence as GetStatusSetting, but resolves the status for the
        ' clinic given by blid rather than for the active enterprise or business.
        Dim status As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        If GlbExportInvoicePerOrganisationLicense Then
            status = GetStatusSettingForOrganisation(blid)
        ElseIf GlbExportInvoicePerBusinessLicense Then
            status = GetStatusSettingForBusiness(blid)
        Else
            status = OPUS.BusinessLogic.Enums.InvoiceStatusEnum.InvalidStatus
        End If
        Return status
    End Function

    ''' <summary>
    ''' Finds the clinic through the web service and takes ActorId from the first row of the first
    ''' table. It loads that business, then loads its enterprise through Enterprise_ID, and returns
    ''' the enterprise's ExportInvoiceStatus. A Nothing dataset gives InvalidStatus, while a
    ''' non-null dataset is expected to hold at least one row.
    ''' </summary>
    Private Function GetStatusSettingForOrganisation(ByVal blid As Integer) As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        Dim status As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        Dim opusClinicData As DataSet = OPUS.Global.OpusGlobal.Instance().MainWebService.GetBusinessByClinicId(blid)
        If opusClinicData Is Nothing Then
            status = OPUS.BusinessLogic.Enums.InvoiceStatusEnum.InvalidStatus
        Else
            status = New OPUS.Global.EnterpriseHandler(New OPUS.Global.BusinessHandler(CInt(opusClinicData.Tables(0).Rows(0).Item("ActorId").ToString)).Data.Enterprise_ID).Data.ExportInvoiceStatus
        End If
        Return status
    End Function

    ''' <summary>
    ''' Does the same lookup as GetStatusSettingForOrganisation, stopping one step earlier at the
    ''' business's own ExportInvoiceStatus.
    ''' </summary>
    Private Function GetStatusSettingForBusiness(ByVal blid As Integer) As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        Dim status As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        Dim opusClinicData As DataSet = OPUS.Global.OpusGlobal.Instance().MainWebService.GetBusinessByClinicId(blid)
        If opusClinicData Is Nothing Then
            status = OPUS.BusinessLogic.Enums.InvoiceStatusEnum.InvalidStatus
        Else
            status = New OPUS.Global.BusinessHandler(CInt(opusClinicData.Tables(0).Rows(0).Item("ActorId").ToString)).Data.ExportInvoiceStatus
        End If
        Return status
    End Function

    ''' <summary>
    ''' The first loop only captures the first invoice's status; the second loop compares every
    ''' invoice against it. For example, statuses {A, A, B} give MultipleStatus and {A, A} give A.
    ''' An empty list returns the enum's default value.
    ''' </summary>
    Private Function GetBatchStatusFrom(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData)) As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        Dim firstStatus As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        For Each firstInvoice As OPUS.BusinessLogic.Structs.InvoiceData In invoices
            firstStatus = firstInvoice.status
            Exit For
        Next
        For Each invoice As OPUS.BusinessLogic.Structs.InvoiceData In invoices
            If invoice.status <> firstStatus Then
                Return OPUS.BusinessLogic.Enums.InvoiceStatusEnum.MultipleStatus
            End If
        Next
        Return firstStatus
    End Function

    ''' <summary>
    ''' Keeps the input order and any duplicate IDs.
    ''' </summary>
    Private Function GetInvoiceIdsFrom(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData)) As List(Of Integer)
        Dim invoiceIDList As New List(Of Integer)
        For Each invoice As OPUS.BusinessLogic.Structs.InvoiceData In invoices
            invoiceIDList.Add(invoice.invoiceId)
        Next
        Return invoiceIDList
    End Function

    ''' <summary>
    ''' Captions are chosen by control name, not by tab index, and tabStatus1 uses numeric resource
    ''' 28 instead of a named key. The tabStatus5 page is removed when neither export license is
    ''' set.
    ''' </summary>
    Private Sub InitializeTabPages()
        For Each page As TabPage In tabPaymentStatus.TabPages
            Select Case page.Name
                Case "tabStatus0"
                    page.Text = LoadResString("FAKTBET_tabPaymentStatus_S0")
                Case "tabStatus1"
                    page.Text = LoadResString(28)
                Case "tabStatus2"
                    page.Text = LoadResString("FAKTBET_tabPaymentStatus_S1")
                Case "tabStatus3"
                    page.Text = LoadResString("FAKTBET_tabPaymentStatus_S2")
                Case "tabStatus4"
                    page.Text = LoadResString("FAKTBET_tabPaymentStatus_S3")
                Case "tabStatus5"
                    page.Text = LoadResString("FAKTBET_tabPaymentStatus_S4")
                    If Not (GlbExportInvoicePerBusinessLicense Or GlbExportInvoicePerOrganisationLicense) Then
                        tabPaymentStatus.TabPages.Remove(page)
                    End If
            End Select
        Next
    End Sub




    ''' <summary>
    ''' F1 opens help topic "122" for this form.
    ''' </summary>
    Private Sub InngGiro2_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F1 Then
            OPUS.BusinessLogic.Controllers.HelpActivator.ShowHelp(Me, "122")
        End If
    End Sub

    ''' <summary>
    ''' Looks only at the first settings row. An empty table or a DBNull ExportFileType counts as
    ''' not Credicare.
    ''' </summary>
    Private Function CredicareExportActive(settings As DataTable) As Boolean
        Dim RollbackFees As Boolean = False
        If settings.Rows.Count = 0 Then
            Return RollbackFees
        End If
        If IsDBNull(settings.Rows(0)("ExportFileType")) Then
            Return False
        End If
        If CInt(settings.Rows(0)("ExportFileType")) <> OPUS.BusinessLogic.Enums.ExportFormatEnum.Credicare Then
            Return False
        Else
            Return True
        End If
    End Function






    ''' <summary>
    ''' When NoX is greater than zero, the number becomes "BP-No-NoX" if PL is True and "B-No-NoX"
    ''' otherwise. For example, No=1042, NoX=2 and PL=True give "BP-1042-2". Otherwise the plain No
    ''' value is returned as a string.
    ''' </summary>
    Private Function GetInvoiceNrFromDataRow(row As DataRow) As String
        Dim invNo As String = ""
        If DataKonv.IkkeNullTall(row.Item("NoX")) > 0 Then
            If row.Item("PL") = True Then
                invNo = "BP-" & DataKonv.IkkeNullTall(row.Item("No")) & "-" & CStr(row.Item("NoX"))
            Else
                invNo = "B-" & DataKonv.IkkeNullTall(row.Item("No")) & "-" & CStr(row.Item("NoX"))
            End If
        Else
            invNo = DataKonv.IkkeNullTall(row.Item("No"))
        End If
        Return invNo
    End Function

    ''' <summary>
    ''' Applies the same Credicare checks as CredicareExportActive and additionally requires
    ''' RollbackFeesForCredicare to be non-null and True. AndAlso keeps a DBNull value from being
    ''' evaluated as a Boolean.
    ''' </summary>
    Private Function IsRollbackForFeesSet(table As DataTable) As Boolean
        Dim RollbackFees As Boolean = False
        If table.Rows.Count = 0 Then
            Return RollbackFees
        End If
        If IsDBNull(table.Rows(0)("ExportFileType")) Then
            Return False
        End If
        If CInt(table.Rows(0)("ExportFileType")) <> OPUS.BusinessLogic.Enums.ExportFormatEnum.Credicare Then
            Return False
        Else
            ' Reads the flag only after confirming it is not DBNull, because converting DBNull to
            ' Boolean would throw.
            If (Not IsDBNull(table.Rows(0)("RollbackFeesForCredicare"))) AndAlso table.Rows(0)("RollbackFeesForCredicare") Then
                RollbackFees = True
            End If
        End If
        Return RollbackFees
    End Function


	
    






    ''' <summary>
    ''' The invoice ID is read from cell index 11 of each grid row, and matching rows get a gray
    ''' background. The first match becomes the current cell in column 1, which brings it into view.
    ''' Rows that do not match keep whatever color they already had.
    ''' </summary>
    Private Sub ElderixSelectGridRows(ids As List(Of Integer))
        Dim currentCellSet As Boolean = False
        If DV.Rows.Count <= 0 Then
            Exit Sub
        End If
        For row As Integer = 0 To DV.Rows.Count - 1
            Dim invoiceId As Integer = DV.Rows(row).Cells(11).Value
            If (ids.Contains(invoiceId)) Then
                DV.Rows(row).DefaultCellStyle.BackColor = Color.Gray
                If Not currentCellSet Then
                    DV.CurrentCell = DV.Item(1, row)
                    currentCellSet = True
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The IDs come from the exporting businesses of pubEID. When there are none, -1 is added and a
    ''' warning is shown, so the returned value always holds at least one ID.
    ''' </summary>
    Private Function GetBusinessInActiveOrganisation() As String
        Dim businessIDList As List(Of Integer) = InvoiceExport.GetExportingBlids(pubEID)
        If businessIDList.Count < 1 Then
            businessIDList.Add(-1)
            UserMessage.ShowWarning(Me, ProjectResources.strWarningNoActiveOrganisation)
        End If
        Return businessIDList.ToStringArray
    End Function

    ''' <summary>
    ''' Users with read access to invoice rollbacks get the enterprise-wide settings for pubEID.
    ''' Everyone else gets the settings of the active business.
    ''' </summary>
    Private Function GetEnterpriseOrBusinessSettings() As DataTable
        If OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(OPUS.Main.Entity.Økonomi_Fakturering_Fakturaer_Rollbacks, OPUS.Main.Permission.Lese) Then
            Return InvoiceExport.GetEnterpriseSettings(pubEID)
        Else
            Return InvoiceExport.GetBusinessSettings(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID)
        End If
    End Function

    ''' <summary>
    ''' sender is late-bound, so any control with a Checked property works here. While checked, the
    ''' export button needs either Endre on open invoices together with the active enterprise being
    ''' linked to the user, or Administrere. HentData waits until Loaded is set, and
    ''' DisableSveaFinansExport runs on both check and uncheck.
    ''' </summary>
    Private Sub ActiveOrganisationOpt_CheckedChanged(sender As Object, e As EventArgs)
        If sender.Checked Then
            BetAvtPB.Enabled = False
            If Not MainOpus.GlbSuperBin Then
                TapPB.Enabled = False
                PurringPB.Enabled = False
            End If
            If GlbExportInvoicePerOrganisationLicense Then
                If (OPUS.Global.OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.Fakturaer_Åpne_Regninger, OPUS.Main.Permission.Endre) And OPUS.Global.OPUSPermission.IsActiveEnterpriseConnectedToActiveUser) Or OPUS.Global.OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.Fakturaer_Åpne_Regninger, OPUS.Main.Permission.Administrere) Then
                    cmdExport.Enabled = True
                Else
                    cmdExport.Enabled = False
                End If
                Me.ApplyPermissions()
            End If
            If Loaded Then HentData()
        End If
        DisableSveaFinansExport()
    End Sub

    ''' <summary>
    ''' Requires the settings table to have a first row with a non-null ExportFileType; the value is
    ''' converted implicitly to the enum.
    ''' </summary>
    Private Function GetInvoiceExportFormat() As OPUS.BusinessLogic.Enums.ExportFormatEnum
        Return GetEnterpriseOrBusinessSettings.Rows(0).Item("ExportFileType")
    End Function

    ''' <summary>
    ''' One grid instance DV is shared by all tabs. It is moved into the newly selected tab and
    ''' reloaded, and nothing happens if that tab already holds it.
    ''' </summary>
    Private Sub tabPaymentStatus_SelectedIndexChanged(sender As Object, e As EventArgs)
        If Not tabPaymentStatus.SelectedTab.Contains(DV) Then
            tabPaymentStatus.SelectedTab.Controls.Add(DV)
            HentData()
        End If
    End Sub

	''' <summary>
	''' Exports every invoice with the configured status for the businesses chosen by the license
	''' profile. Rows that fail CheckValidInvoiceData are skipped, and only invoiceId is filled in
	''' each InvoiceData passed to CanExportInvoices and AddOcrWhenMissing. When the status is
	''' InvalidStatus or no rows remain for the dialog, a warning is shown and HentData is not
	''' called.
	''' </summary>
	Private Sub mExportWithRules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mExportWithRules.Click
        Try
            Dim businessIdList As List(Of Integer) = GetBlidsAccordingToLicenseProfile()
            Dim status As OPUS.BusinessLogic.Enums.InvoiceStatusEnum = GetStatusSetting()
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
                    invoiceData.invoiceId = CInt(row.Item("ID"))
                    invoices.Add(invoiceData)
                End If
            Next
            If Not CanExportInvoices(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, invoices) Then
                Exit Sub
            End If
            AddOcrWhenMissing(invoices)
            ' The dialog receives InvalidStatus rather than a batch status, and it is shown only
            ' when its InvoicesToExport count is above zero.
            Using frmExportedHistory As New frmExportedInvoiceHistory(invoiceIdList, OPUS.BusinessLogic.Enums.InvoiceStatusEnum.InvalidStatus)
            If frmExportedHistory.InvoicesToExport > 0 Then
                frmExportedHistory.ShowDialog()
            Else
                UserMessage.ShowWarning(Me, LoadResString("strWarningNoRowsToExportForStatus"))
                Exit Sub
            End If
            End Using
            HentData()

        Catch ex As Exception
            Me.HandleError(ex)
        End Try
	End Sub

    ''' <summary>
    ''' Each guard exits without exporting: an empty selection, an illegal status, failed data
    ''' validation, or no export permission for the active business. The batch status may be
    ''' MultipleStatus when the selected invoices differ.
    ''' </summary>
    Private Sub mExportSelected_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mExportSelected.Click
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
            If Not CanExportInvoices(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, invoices) Then
                Exit Sub
            End If
            AddOcrWhenMissing(invoices)
            Dim setting As DataTable = GetEnterpriseOrBusinessSettings()
            ' Fee rollback runs only when Credicare is the export format and
            ' CredicareRollbackActive also agrees for these invoices. It happens before the
            ' history dialog opens.
            If CredicareExportActive(setting) Then
                If CredicareRollbackActive(invoices, setting) Then
                    RollbackFeesForCredicare(invoices)
                End If
            End If
            Using frmExportedHistory As New frmExportedInvoiceHistory(invoiceIds, status)
                frmExportedHistory.ShowDialog()
            End Using
            HentData()
        Catch ex As Exception
            Me.HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Disables the SveaFinans export option and runs Elderix once the form is first shown.
    ''' </summary>
    Private Sub Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        DisableSveaFinansExport()
        Elderix()
    End Sub
End Class
