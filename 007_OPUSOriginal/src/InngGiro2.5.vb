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

	

    Private Function GetStatusSetting() As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        Dim status As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        ' The organisation license is checked first, so it wins when both licenses are set.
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

    Private Function GetStatusSettingForOrganisation(ByVal blid As Integer) As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        Dim status As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        Dim opusClinicData As DataSet = OPUS.Global.OpusGlobal.Instance().MainWebService.GetBusinessByClinicId(blid)
        If opusClinicData Is Nothing Then
            status = OPUS.BusinessLogic.Enums.InvoiceStatusEnum.InvalidStatus
        Else
            ' Only the first returned row is used. A Nothing dataset gives InvalidStatus, but an
            ' empty table throws on Rows(0).
            status = New OPUS.Global.EnterpriseHandler(New OPUS.Global.BusinessHandler(CInt(opusClinicData.Tables(0).Rows(0).Item("ActorId").ToString)).Data.Enterprise_ID).Data.ExportInvoiceStatus
        End If
        Return status
    End Function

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

    Private Function GetBatchStatusFrom(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData)) As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        Dim firstStatus As OPUS.BusinessLogic.Enums.InvoiceStatusEnum
        For Each firstInvoice As OPUS.BusinessLogic.Structs.InvoiceData In invoices
            firstStatus = firstInvoice.status
            Exit For
        Next
        ' All invoices with one status return that status; a mix returns MultipleStatus. An empty
        ' list returns the enum's zero value.
        For Each invoice As OPUS.BusinessLogic.Structs.InvoiceData In invoices
            If invoice.status <> firstStatus Then
                Return OPUS.BusinessLogic.Enums.InvoiceStatusEnum.MultipleStatus
            End If
        Next
        Return firstStatus
    End Function

    Private Function GetInvoiceIdsFrom(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData)) As List(Of Integer)
        Dim invoiceIDList As New List(Of Integer)
        For Each invoice As OPUS.BusinessLogic.Structs.InvoiceData In invoices
            invoiceIDList.Add(invoice.invoiceId)
        Next
        Return invoiceIDList
    End Function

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
                    ' The last status tab is kept only when one of the export licenses is active.
                    If Not (GlbExportInvoicePerBusinessLicense Or GlbExportInvoicePerOrganisationLicense) Then
                        tabPaymentStatus.TabPages.Remove(page)
                    End If
            End Select
        Next
    End Sub




    Private Sub InngGiro2_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F1 Then
            OPUS.BusinessLogic.Controllers.HelpActivator.ShowHelp(Me, "122")
        End If
    End Sub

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






    Private Function GetInvoiceNrFromDataRow(row As DataRow) As String
        Dim invNo As String = ""
        ' With No = 1234 and NoX = 2 this gives "BP-1234-2" when PL is True, else "B-1234-2". A
        ' NoX of zero gives "1234".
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

    Private Function IsRollbackForFeesSet(table As DataTable) As Boolean
        Dim RollbackFees As Boolean = False
        If table.Rows.Count = 0 Then
            Return RollbackFees
        End If
        If IsDBNull(table.Rows(0)("ExportFileType")) Then
            Return False
        End If
        ' Rollback needs both the collection agency format and the stored rollback flag. A null
        ' flag counts as not set.
        If CInt(table.Rows(0)("ExportFileType")) <> OPUS.BusinessLogic.Enums.ExportFormatEnum.Credicare Then
            Return False
        Else
            If (Not IsDBNull(table.Rows(0)("RollbackFeesForCredicare"))) AndAlso table.Rows(0)("RollbackFeesForCredicare") Then
                RollbackFees = True
            End If
        End If
        Return RollbackFees
    End Function


	
    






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
                    ' The current cell moves to the first matching row only.
                    DV.CurrentCell = DV.Item(1, row)
                    currentCellSet = True
                End If
            End If
        Next
    End Sub

End Class
