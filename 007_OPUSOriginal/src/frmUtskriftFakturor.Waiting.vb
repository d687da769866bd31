' Left out (frm* and the *.Waiting.vb pattern): members moved unchanged out of frmUtskriftFakturor.vb. cmdPrint_Click: PrintDFaktura stands nowhere (PrintInvoice, PrintDelFaktura, PrintFaktura wait in left-out modFaktura *.Forms.vb pieces); mnuChangeDueDate_Click: Balanse stands nowhere; ExportToSvea: Facade.Economy.InvoiceExport stands nowhere; ValidatePatientMobile: ActorTypeEnum stands nowhere; ValidateInvoiceData: modFaktura.ValidateInvoiceData waits in InngGiro2.Waiting.vb's reasons (stands nowhere); mnuChangeDueDate_Popup, cmdInvoiceExport_Click and GetValidationNote call these.
' Re-checked s7-T: mnuChangeDueDate_Click and mnuChangeDueDate_Popup (frmUtskriftFakturor.vb) came back. 6 wait; first errors: ExportToSvea: BC30451 'InvoiceExport' is not declared; cmdPrint_Click: BC30451 'PrintDFaktura' is not declared; ValidatePatientMobile: BC30451 'ActorTypeEnum' is not declared; ValidateInvoiceData: BC30456 'ValidateInvoiceData' is not a member of 'modFaktura'; GetValidationNote: BC30451 'ValidatePatientMobile' is not declared; cmdInvoiceExport_Click: BC30451 'ExportToSvea' is not declared.
' Re-checked s8-economy: cmdPrint_Click came back (PrintDFaktura written). 5 wait; first errors: ExportToSvea: BC30451 'InvoiceExport'; ValidatePatientMobile: 'ActorTypeEnum'; ValidateInvoiceData: modFaktura.ValidateInvoiceData (stand nowhere); GetValidationNote, cmdInvoiceExport_Click call these.
Option Strict Off
Option Explicit On
Imports log4net
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.Facade.Economy
Imports OPUS.Global
Imports OPUS.Data.Main
Imports OPUS.Main
Imports OPUS.UI.Main
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmUtskriftFakturor
    Private Sub ExportToSvea(ByVal invoices As List(Of Rome.Service.InvoiceExportItem))

        ' Fetched once and shared by every invoice in this run.
        Dim business As DataSet = _opusGlobal.MainWebService.GetBusinessList()
        Dim businessWithoutOCR As List(Of Integer) = GetBusinessWithoutOCR(invoices, business)
        Dim exported As Integer = 0

        For Each invoice As Rome.Service.InvoiceExportItem In invoices

            Dim validationNote As String = GetValidationNote(invoice, businessWithoutOCR, business)

            If Not String.IsNullOrWhiteSpace(validationNote) Then
                DV.Rows(invoice.GridRowIndex).Cells(16).Value = validationNote
            Else
                Dim errorMessage As String = ""
                ' Each invoice is exported on its own, so one failure does not stop the rest.
                Dim exportGuid As Guid = InvoiceExport.ExportInvoices(ExportFormatEnum.SveaExport, "", _opusGlobal.ActiveUser.UserID, CType(invoice.Status, InvoiceStatusEnum), New List(Of Integer) From {invoice.InvoiceId}, errorMessage)

                ' An empty Guid means the export failed, and errorMessage goes to the notes column
                ' of that row.
                If exportGuid = New Guid() Then
                    DV.Rows(invoice.GridRowIndex).Cells(16).Value = errorMessage
                Else
                    ' On success the grid shows today as the export date and the provider's due
                    ' date. Only the grid is changed here.
                    DV.Rows(invoice.GridRowIndex).Cells(15).Value = DateTime.Now.ToShortDateString()
                    DV.Rows(invoice.GridRowIndex).Cells(5).Value = GetSveaDueDate()

                    ' Send notification
                    Dim notificator As New PaymentLinkNotitication()
                    notificator.SMSNotification(ExportFormatEnum.SveaExport, exportGuid, _opusGlobal.ActiveEmployee.ActorID, invoice.BusinessActorId)

                    exported += 1
                End If
            End If
        Next

        If exported > 0 Then
            UserMessage.ShowInformation(String.Format(ProjectResources.frmUtskriftFakturor_NumberExportedInvoices, exported, GetExportProviderName(ExportFormatEnum.SveaExport)))
        Else
            UserMessage.ShowWarning(ProjectResources.frmUtskriftFakturor_NoInvoicesExported)
        End If

    End Sub
    Private Function ValidatePatientMobile(ByVal invoice As Rome.Service.InvoiceExportItem) As String

        Dim customer As DataRow = _opusGlobal.MainWebService.GetCustomerByID(invoice.ActorId).Tables(0).Rows(0)

        ' Only patients need a valid mobile number; other actor types pass.
        If CInt(customer("ActorType")) = ActorTypeEnum.PATIENT Then
            Dim mobile As String = customer("Mobile").ToString()
            Dim validationMessage As String = ""

            If Not New SMS(invoice.BusinessActorId).CheckMobile(mobile, validationMessage) Then Return validationMessage
        End If

        Return ""

    End Function
    Private Function ValidateInvoiceData(ByVal invoice As Rome.Service.InvoiceExportItem) As String

        Dim validationMessage As String = ""
        modFaktura.ValidateInvoiceData(invoice.ActorId, ExportFormatEnum.SveaExport, invoice.BusinessActorId, validationMessage)
        Return validationMessage

    End Function
    Private Sub cmdInvoiceExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInvoiceExport.Click

        ' False after a monthly search, whose rows cannot be exported.
        If Not Me._canExportInvoice Then
            UserMessage.ShowWarning(ProjectResources.frmUtskriftFakturor_NoInvoiceToExport)
            Exit Sub
        End If

        Dim invoices As List(Of Rome.Service.InvoiceExportItem) = GetInvoicesForExport()

        If invoices.Count = 0 Then
            UserMessage.ShowWarning(ProjectResources.frmUtskriftFakturor_NoInvoiceToExport)
            Exit Sub
        End If

        ' Disabled while exporting so a second click cannot send the same invoices again.
        Me.cmdInvoiceExport.Enabled = False

        Dim oldCursor As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        ' Notes from an earlier run are cleared so only this run's results show.
        ClearExportNotes()
        ExportToSvea(invoices)

        Me.Cursor = oldCursor
        Me.cmdInvoiceExport.Enabled = True

    End Sub

    Private Function GetValidationNote(ByVal invoice As Rome.Service.InvoiceExportItem, ByVal businessWithoutOCR As List(Of Integer), ByVal business As DataSet) As String

        '   if wrong amount (<= 0 or > rem.amount)-> X
        '   if mobile validation fails -> X
        '   if invoice data validation fails -> X
        '   if already exported -> X
        '   return important notes, if any

        Dim validationMessages As List(Of String) = New List(Of String)()

        Dim amountValidationMessage As String = ValidateAmount(invoice).Trim()
        If Not String.IsNullOrWhiteSpace(amountValidationMessage) Then
            validationMessages.Add(amountValidationMessage)
        End If

        ' An already exported invoice reports only that fact, replacing any amount message.
        Dim exportValidationMessage As String = ValidateExport(invoice).Trim()
        If Not String.IsNullOrWhiteSpace(exportValidationMessage) Then
            validationMessages.Clear()
            validationMessages.Add(exportValidationMessage)
        End If

        ' The due date, OCR, mobile and invoice data checks run only when the amount and export
        ' checks both passed. Their messages are joined, so several can show together.
        If String.IsNullOrWhiteSpace(amountValidationMessage + exportValidationMessage) Then
            validationMessages.AddRange({ValidateDueDate(invoice).Trim(), ValidateBusiness(invoice.BusinessActorId, businessWithoutOCR, business).Trim(), ValidatePatientMobile(invoice).Trim(), ValidateInvoiceData(invoice).Trim()})
        End If

        ' Passing checks add empty strings. Trim removes them only at the ends, so inner gaps can
        ' show as repeated spaces. Any non-empty result means the invoice is not exported.
        Return String.Join(" ", validationMessages).Trim()

    End Function

End Class
