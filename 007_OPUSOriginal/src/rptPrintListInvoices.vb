' rptPrintListInvoices, the printed list of frmUtskriftFakturor.PrintListInvoices. Its caller hands it the recordset of
' invoices the list shows (Betaling rows joined to the patient: No, NoX, PL, Code1, Navn, Fornavn, Dato, Bel, RestBel,
' Forfall), sets the header, business and print lines and the two totals the screen computed, and prints it. The report
' has a plain layout for that: the three header lines on each page, one line per invoice (number as the list writes it,
' B-no-part or BP-no-part where the invoice has parts; patient number, name, date, amount, due date, remaining), and the
' totals at the end.
Public Class rptPrintListInvoices
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public rs As ADODB.Recordset

    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Public lblHeader As DataDynamics.ActiveReports.Label
    Public lblBusinessInfo As DataDynamics.ActiveReports.Label
    Public lblPrintInfo As DataDynamics.ActiveReports.Label
    Public txtNo As DataDynamics.ActiveReports.TextBox
    Public txtPatientNo As DataDynamics.ActiveReports.TextBox
    Public txtName As DataDynamics.ActiveReports.TextBox
    Public txtDate As DataDynamics.ActiveReports.TextBox
    Public txtAmount As DataDynamics.ActiveReports.TextBox
    Public txtDueDate As DataDynamics.ActiveReports.TextBox
    Public txtRemaining As DataDynamics.ActiveReports.TextBox
    Public txtSumFaktBel As DataDynamics.ActiveReports.TextBox
    Public txtSumRestBel As DataDynamics.ActiveReports.TextBox

    Public Sub New()
        MyBase.New()
        PageHeader = New DataDynamics.ActiveReports.PageHeader() With {.Name = "PageHeader", .Height = 0.9F}
        Detail = New DataDynamics.ActiveReports.Detail() With {.Name = "Detail", .Height = 0.2F}
        ReportFooter = New DataDynamics.ActiveReports.ReportFooter() With {.Name = "ReportFooter", .Height = 0.3F}
        lblHeader = NewLabel("lblHeader", 0, 0, 6.5F)
        lblBusinessInfo = NewLabel("lblBusinessInfo", 0, 0.3F, 6.5F)
        lblPrintInfo = NewLabel("lblPrintInfo", 0, 0.55F, 6.5F)
        PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {lblHeader, lblBusinessInfo, lblPrintInfo})
        txtNo = NewTextBox("txtNo", 0, 0, 0.9F)
        txtPatientNo = NewTextBox("txtPatientNo", 0.9F, 0, 0.7F)
        txtName = NewTextBox("txtName", 1.6F, 0, 1.9F)
        txtDate = NewTextBox("txtDate", 3.5F, 0, 0.7F)
        txtAmount = NewTextBox("txtAmount", 4.2F, 0, 0.8F)
        txtDueDate = NewTextBox("txtDueDate", 5.0F, 0, 0.7F)
        txtRemaining = NewTextBox("txtRemaining", 5.7F, 0, 0.8F)
        Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {txtNo, txtPatientNo, txtName, txtDate, txtAmount, txtDueDate, txtRemaining})
        txtSumFaktBel = NewTextBox("txtSumFaktBel", 4.2F, 0.05F, 0.8F)
        txtSumRestBel = NewTextBox("txtSumRestBel", 5.7F, 0.05F, 0.8F)
        ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {txtSumFaktBel, txtSumRestBel})
        Sections.Add(PageHeader)
        Sections.Add(Detail)
        Sections.Add(ReportFooter)
    End Sub

    Private Shared Function NewLabel(ByVal name As String, ByVal left As Single, ByVal top As Single, ByVal width As Single) As DataDynamics.ActiveReports.Label
        Return New DataDynamics.ActiveReports.Label() With {.Name = name, .Left = left, .Top = top, .Width = width, .Height = 0.2F}
    End Function

    Private Shared Function NewTextBox(ByVal name As String, ByVal left As Single, ByVal top As Single, ByVal width As Single) As DataDynamics.ActiveReports.TextBox
        Return New DataDynamics.ActiveReports.TextBox() With {.Name = name, .Left = left, .Top = top, .Width = width, .Height = 0.2F}
    End Function

    Private Sub rptPrintListInvoices_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        If rs IsNot Nothing AndAlso Not (rs.BOF And rs.EOF) Then rs.MoveFirst()
    End Sub

    ' One invoice per record, read from the recordset the list was filled from.
    Private Sub rptPrintListInvoices_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
        If rs Is Nothing OrElse rs.EOF Then
            eArgs.EOF = True
            Exit Sub
        End If
        If IkkeNullTall(rs.Fields("NoX").Value) > 0 Then
            txtNo.Text = If(IkkeNull(rs.Fields("PL").Value) = True, "BP-", "B-") & CStr(IkkeNullTall(rs.Fields("No").Value)) & "-" & CStr(IkkeNullTall(rs.Fields("NoX").Value))
        Else
            txtNo.Text = CStr(IkkeNullTall(rs.Fields("No").Value))
        End If
        txtPatientNo.Text = IkkeNull(rs.Fields("Code1").Value)
        txtName.Text = IkkeNull(rs.Fields("Navn").Value) & " " & IkkeNull(rs.Fields("Fornavn").Value)
        txtDate.Text = VB6.Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
        txtAmount.Text = VB6.Format(IkkeNullTall(rs.Fields("Bel").Value), "Standard")
        txtDueDate.Text = VB6.Format(IkkeNull(rs.Fields("Forfall").Value), "Short Date")
        txtRemaining.Text = VB6.Format(IkkeNullTall(rs.Fields("RestBel").Value), "Standard")
        rs.MoveNext()
        eArgs.EOF = False
    End Sub
End Class
