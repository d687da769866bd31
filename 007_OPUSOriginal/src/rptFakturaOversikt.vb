' rptFakturaOversikt, the invoice overview that modFaktura.PrintFakturaOversikt prints from the payment screen
' (InngGiro2: the outstanding invoices it lists, GiroRs, in the list's sort order). Its caller hands it that recordset
' (Betaling.* with the customer's Code1, Navn, Fornavn) and sets the clinic's lines C1-C7 and logo. The report has a
' plain layout for that: the clinic's lines and logo on each page, one line per invoice (number, B-no-part or BP-no-part
' where the invoice has parts; customer number, name, date, amount, due date, remaining) and the sums of the amounts and
' of the remaining amounts at the end.
Public Class rptFakturaOversikt
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public rs As ADODB.Recordset

    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Public Logo As DataDynamics.ActiveReports.Picture
    Public C1 As DataDynamics.ActiveReports.Label
    Public C2 As DataDynamics.ActiveReports.Label
    Public C3 As DataDynamics.ActiveReports.Label
    Public C4 As DataDynamics.ActiveReports.Label
    Public C5 As DataDynamics.ActiveReports.Label
    Public C6 As DataDynamics.ActiveReports.Label
    Public C7 As DataDynamics.ActiveReports.Label
    Public txtNo As DataDynamics.ActiveReports.TextBox
    Public txtCustomerNo As DataDynamics.ActiveReports.TextBox
    Public txtName As DataDynamics.ActiveReports.TextBox
    Public txtDate As DataDynamics.ActiveReports.TextBox
    Public txtAmount As DataDynamics.ActiveReports.TextBox
    Public txtDueDate As DataDynamics.ActiveReports.TextBox
    Public txtRemaining As DataDynamics.ActiveReports.TextBox
    Public txtSumAmount As DataDynamics.ActiveReports.TextBox
    Public txtSumRemaining As DataDynamics.ActiveReports.TextBox

    Private _sumAmount As Double
    Private _sumRemaining As Double

    ''' <summary>
    ''' PageHeader repeats on every page, so the logo and lines C1 to C7 print on each one. The
    ''' labels stack 0.2 apart, from 0 to 1.2, inside the 1.5 header height.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        PageHeader = New DataDynamics.ActiveReports.PageHeader() With {.Name = "PageHeader", .Height = 1.5F}
        Detail = New DataDynamics.ActiveReports.Detail() With {.Name = "Detail", .Height = 0.2F}
        ReportFooter = New DataDynamics.ActiveReports.ReportFooter() With {.Name = "ReportFooter", .Height = 0.3F}
        Logo = New DataDynamics.ActiveReports.Picture() With {.Name = "Logo", .Left = 4.5F, .Top = 0, .Width = 2.0F, .Height = 1.0F}
        C1 = NewLabel("C1", 0) : C2 = NewLabel("C2", 0.2F) : C3 = NewLabel("C3", 0.4F) : C4 = NewLabel("C4", 0.6F)
        C5 = NewLabel("C5", 0.8F) : C6 = NewLabel("C6", 1.0F) : C7 = NewLabel("C7", 1.2F)
        PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Logo, C1, C2, C3, C4, C5, C6, C7})
        ' The columns sit side by side, and each left edge is the previous left plus its width.
        ' For example, txtCustomerNo ends at 0.9 + 0.7 = 1.6, where txtName starts, and the last
        ' column ends at 5.7 + 0.8 = 6.5.
        txtNo = NewTextBox("txtNo", 0, 0, 0.9F)
        txtCustomerNo = NewTextBox("txtCustomerNo", 0.9F, 0, 0.7F)
        txtName = NewTextBox("txtName", 1.6F, 0, 1.9F)
        txtDate = NewTextBox("txtDate", 3.5F, 0, 0.7F)
        txtAmount = NewTextBox("txtAmount", 4.2F, 0, 0.8F)
        txtDueDate = NewTextBox("txtDueDate", 5.0F, 0, 0.7F)
        txtRemaining = NewTextBox("txtRemaining", 5.7F, 0, 0.8F)
        Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {txtNo, txtCustomerNo, txtName, txtDate, txtAmount, txtDueDate, txtRemaining})
        ' The sum boxes share left edge and width with txtAmount and txtRemaining, so each total
        ' lines up under its column.
        txtSumAmount = NewTextBox("txtSumAmount", 4.2F, 0.05F, 0.8F)
        txtSumRemaining = NewTextBox("txtSumRemaining", 5.7F, 0.05F, 0.8F)
        ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {txtSumAmount, txtSumRemaining})
        Sections.Add(PageHeader)
        Sections.Add(Detail)
        Sections.Add(ReportFooter)
    End Sub

    Private Shared Function NewLabel(ByVal name As String, ByVal top As Single) As DataDynamics.ActiveReports.Label
        Return New DataDynamics.ActiveReports.Label() With {.Name = name, .Left = 0, .Top = top, .Width = 4.0F, .Height = 0.2F}
    End Function

    Private Shared Function NewTextBox(ByVal name As String, ByVal left As Single, ByVal top As Single, ByVal width As Single) As DataDynamics.ActiveReports.TextBox
        Return New DataDynamics.ActiveReports.TextBox() With {.Name = name, .Left = left, .Top = top, .Width = width, .Height = 0.2F}
    End Function

    Private Sub rptFakturaOversikt_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' The sums are zeroed here so that running the same report instance again does not add
        ' onto the previous totals.
        _sumAmount = 0
        _sumRemaining = 0
        ' An empty recordset has BOF and EOF both true, and MoveFirst would fail on it, so the
        ' rewind is skipped and FetchData stops at once. Otherwise the cursor starts at the first
        ' invoice whatever position the caller left it at.
        If rs IsNot Nothing AndAlso Not (rs.BOF And rs.EOF) Then rs.MoveFirst()
    End Sub

    ' One invoice per record of the list's recordset; the sums add up as the lines are read.
    Private Sub rptFakturaOversikt_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
        ' A missing recordset or no records left ends the detail section, and this call prints no
        ' line.
        If rs Is Nothing OrElse rs.EOF Then
            eArgs.EOF = True
            Exit Sub
        End If
        ' A positive NoX marks an invoice with parts. For example, No 120 with NoX 2 prints
        ' B-120-2, or BP-120-2 when PL reads as True, while NoX 0 prints just 120.
        If IkkeNullTall(rs.Fields("NoX").Value) > 0 Then
            txtNo.Text = If(IkkeNull(rs.Fields("PL").Value) = True, "BP-", "B-") & CStr(IkkeNullTall(rs.Fields("No").Value)) & "-" & CStr(IkkeNullTall(rs.Fields("NoX").Value))
        Else
            txtNo.Text = CStr(IkkeNullTall(rs.Fields("No").Value))
        End If
        txtCustomerNo.Text = IkkeNull(rs.Fields("Code1").Value)
        txtName.Text = IkkeNull(rs.Fields("Navn").Value) & " " & IkkeNull(rs.Fields("Fornavn").Value)
        ' Dates use the short date pattern and amounts the Standard format, both taken from the
        ' current regional settings.
        txtDate.Text = VB6.Format(IkkeNull(rs.Fields("Dato").Value), "Short Date")
        txtAmount.Text = VB6.Format(IkkeNullTall(rs.Fields("Bel").Value), "Standard")
        txtDueDate.Text = VB6.Format(IkkeNull(rs.Fields("Forfall").Value), "Short Date")
        txtRemaining.Text = VB6.Format(IkkeNullTall(rs.Fields("RestBel").Value), "Standard")
        ' The sums add the same null-as-zero values that the cells print, so each footer total
        ' matches its column.
        _sumAmount += IkkeNullTall(rs.Fields("Bel").Value)
        _sumRemaining += IkkeNullTall(rs.Fields("RestBel").Value)
        ' The cursor moves only after every field has been read, so the next call sees the next
        ' invoice. Setting EOF to False tells the report to print this line.
        rs.MoveNext()
        eArgs.EOF = False
    End Sub

    Private Sub ReportFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportFooter.Format
        ' The footer is formatted after the last detail line, when both sums are complete.
        txtSumAmount.Text = VB6.Format(_sumAmount, "Standard")
        txtSumRemaining.Text = VB6.Format(_sumRemaining, "Standard")
    End Sub
End Class
