' rptFFaktura, the Finnish invoice, receipt and reminder that modFaktura.PrintFInvoice prints (through PrintInvoice: the
' payment list's reminders, the interest invoices, the receipts). Its caller sets the captions, the clinic's lines
' C1-C7, logo and treater, the invoice's number, dates, patient, payer, OCR (and its bar code) and payment text, hides
' the column captions that a layout does not use, the giro part (the page footer) for receipts and Norwegian payers, and
' hands it the invoice (lngInvoiceID, opEnumInvoiceType, tmpAdoCon and, for a reminder, the reminder item). The report
' has a plain layout for that: the header block, one line per invoice line (date, tooth, surface, rate number, minutes,
' description, amount; a reminder lists the invoice's remaining amount), the total, and the giro part with the payer,
' due date and OCR.
Public Class rptFFaktura
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public bPayingInForm As Boolean
    ''' <summary>
    ''' ReportStart binds this as the only parameter. For a reminder it selects the Betaling row by
    ''' ID, and for any other type it selects the Journal lines by FaktID. It must be set before
    ''' Run.
    ''' </summary>
    Public lngInvoiceID As Integer
    ''' <summary>
    ''' Only opEnumReminder changes the query. Every other value lists journal lines.
    ''' </summary>
    Public opEnumInvoiceType As modFaktura.EnumInvoiceType
    ''' <summary>
    ''' When this is Nothing, ReportStart falls back to the module connection AdoCon.
    ''' </summary>
    Public tmpAdoCon As ADODB.Connection
    Public objReminderItem As clsReminderItem

    ''' <summary>
    ''' The page header and page footer print on every page. The report footer prints once, after
    ''' the last detail row.
    ''' </summary>
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Public Logo As DataDynamics.ActiveReports.Picture
    Public Barcode1 As DataDynamics.ActiveReports.Barcode
    Public C1, C2, C3, C4, C5, C6, C7, Dentist, lblHeader, lblInvoiceNoCaption, lblInvoiceNr, lblInvoiceDateCaption, lblInvoiceDate,
        lblDueDateCaption, lblDueDate, lblDueDate2, lblPageCaption, lblPatNoCaption, lblPatNo, lblBirthDateCaption, lblBirthDate,
        lblPatient, lblPayer, lblInfo, lblTermin, lblPayType, lblOCRIdentity, lblDateCaption, lblToothCaption, lblsurfaceCaption,
        lblRateNoCaption, lblMinuteCaption, lblDescriptionCaption, lblAmountCaption, lblTotalGroupCatpion, lblTotalGroupPreKela,
        lblTotalCaption, lblTotal As DataDynamics.ActiveReports.Label
    Public txtDate, txtTooth, txtSurface, txtRateNo, txtMinutes, txtDescription, txtAmount, txtInvoiceText, txtTerminalReceipt As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' ReportStart opens this recordset and FetchData consumes it, one row per call.
    ''' </summary>
    Private _rs As ADODB.Recordset
    ''' <summary>
    ''' This running sum of Hon is built by FetchData and printed by ReportFooter_Format.
    ''' </summary>
    Private _total As Double

    Public Sub New()
        MyBase.New()
        ' Sizes are in inches. The header is 3.2 tall so that it holds the column captions at top
        ' 2.95.
        PageHeader = New DataDynamics.ActiveReports.PageHeader() With {.Name = "PageHeader", .Height = 3.2F}
        Detail = New DataDynamics.ActiveReports.Detail() With {.Name = "Detail", .Height = 0.2F}
        ReportFooter = New DataDynamics.ActiveReports.ReportFooter() With {.Name = "ReportFooter", .Height = 0.9F}
        PageFooter = New DataDynamics.ActiveReports.PageFooter() With {.Name = "PageFooter", .Height = 1.6F}
        Logo = New DataDynamics.ActiveReports.Picture() With {.Name = "Logo", .Left = 4.5F, .Top = 0, .Width = 2.0F, .Height = 0.8F}
        C1 = NewLabel("C1", 0, 0, 3) : C2 = NewLabel("C2", 0, 0.2F, 3) : C3 = NewLabel("C3", 0, 0.4F, 3) : C4 = NewLabel("C4", 0, 0.6F, 3) : C5 = NewLabel("C5", 0, 0.8F, 3)
        C6 = NewLabel("C6", 0, 1.0F, 3) : C7 = NewLabel("C7", 0, 1.2F, 3) : Dentist = NewLabel("Dentist", 0, 1.4F, 3)
        lblHeader = NewLabel("lblHeader", 3.2F, 0.9F, 3)
        lblInvoiceNoCaption = NewLabel("lblInvoiceNoCaption", 3.2F, 1.1F, 1.4F) : lblInvoiceNr = NewLabel("lblInvoiceNr", 4.6F, 1.1F, 1.9F)
        lblInvoiceDateCaption = NewLabel("lblInvoiceDateCaption", 3.2F, 1.3F, 1.4F) : lblInvoiceDate = NewLabel("lblInvoiceDate", 4.6F, 1.3F, 1.9F)
        lblDueDateCaption = NewLabel("lblDueDateCaption", 3.2F, 1.5F, 1.4F) : lblDueDate = NewLabel("lblDueDate", 4.6F, 1.5F, 1.9F)
        lblPageCaption = NewLabel("lblPageCaption", 3.2F, 1.7F, 1.4F) : lblTermin = NewLabel("lblTermin", 4.6F, 1.7F, 1.9F)
        lblPatNoCaption = NewLabel("lblPatNoCaption", 3.2F, 1.9F, 1.4F) : lblPatNo = NewLabel("lblPatNo", 4.6F, 1.9F, 1.9F)
        lblBirthDateCaption = NewLabel("lblBirthDateCaption", 3.2F, 2.1F, 1.4F) : lblBirthDate = NewLabel("lblBirthDate", 4.6F, 2.1F, 1.9F)
        lblPatient = NewLabel("lblPatient", 0, 1.7F, 3) : lblPatient.Height = 0.8F
        lblPayType = NewLabel("lblPayType", 0, 2.5F, 6.5F)
        ' Each caption's left edge and width match its detail text box below (date 0/0.8, tooth
        ' 0.8/0.4, and so on), so moving one column means moving both.
        lblDateCaption = NewLabel("lblDateCaption", 0, 2.95F, 0.8F) : lblToothCaption = NewLabel("lblToothCaption", 0.8F, 2.95F, 0.4F)
        lblsurfaceCaption = NewLabel("lblsurfaceCaption", 1.2F, 2.95F, 0.5F) : lblRateNoCaption = NewLabel("lblRateNoCaption", 1.7F, 2.95F, 0.6F)
        lblMinuteCaption = NewLabel("lblMinuteCaption", 2.3F, 2.95F, 0.5F) : lblDescriptionCaption = NewLabel("lblDescriptionCaption", 2.8F, 2.95F, 2.8F)
        lblAmountCaption = NewLabel("lblAmountCaption", 5.6F, 2.95F, 0.9F)
        ' Six captions start hidden while the amount caption stays visible. The caller shows the
        ' ones its layout uses.
        For Each c As DataDynamics.ActiveReports.Label In {lblDateCaption, lblToothCaption, lblsurfaceCaption, lblRateNoCaption, lblMinuteCaption, lblDescriptionCaption}
            c.Visible = False
        Next
        lblDueDateCaption.Visible = False : lblDueDate.Visible = False
        PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Logo, C1, C2, C3, C4, C5, C6, C7, Dentist, lblHeader, lblInvoiceNoCaption, lblInvoiceNr,
            lblInvoiceDateCaption, lblInvoiceDate, lblDueDateCaption, lblDueDate, lblPageCaption, lblTermin, lblPatNoCaption, lblPatNo, lblBirthDateCaption, lblBirthDate,
            lblPatient, lblPayType, lblDateCaption, lblToothCaption, lblsurfaceCaption, lblRateNoCaption, lblMinuteCaption, lblDescriptionCaption, lblAmountCaption})
        txtDate = NewTextBox("txtDate", 0, 0.8F) : txtTooth = NewTextBox("txtTooth", 0.8F, 0.4F) : txtSurface = NewTextBox("txtSurface", 1.2F, 0.5F)
        txtRateNo = NewTextBox("txtRateNo", 1.7F, 0.6F) : txtMinutes = NewTextBox("txtMinutes", 2.3F, 0.5F) : txtDescription = NewTextBox("txtDescription", 2.8F, 2.8F)
        txtAmount = NewTextBox("txtAmount", 5.6F, 0.9F)
        Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {txtDate, txtTooth, txtSurface, txtRateNo, txtMinutes, txtDescription, txtAmount})
        lblTotalGroupCatpion = NewLabel("lblTotalGroupCatpion", 2.8F, 0.05F, 2.8F) : lblTotalGroupPreKela = NewLabel("lblTotalGroupPreKela", 2.8F, 0.25F, 2.8F)
        lblTotalCaption = NewLabel("lblTotalCaption", 2.8F, 0.45F, 2.8F) : lblTotal = NewLabel("lblTotal", 5.6F, 0.45F, 0.9F)
        lblInfo = NewLabel("lblInfo", 0, 0.05F, 2.7F) : lblInfo.Height = 0.6F
        ' The third argument of NewTextBox is the width. Top is set separately because NewTextBox
        ' always places a box at top 0.
        txtTerminalReceipt = NewTextBox("txtTerminalReceipt", 0, 2.7F) : txtTerminalReceipt.Top = 0.65F
        ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {lblTotalGroupCatpion, lblTotalGroupPreKela, lblTotalCaption, lblTotal, lblInfo, txtTerminalReceipt})
        lblPayer = NewLabel("lblPayer", 0, 0.1F, 3) : lblPayer.Height = 0.8F
        txtInvoiceText = NewTextBox("txtInvoiceText", 3.2F, 3.3F) : txtInvoiceText.Top = 0.1F : txtInvoiceText.Visible = False
        lblDueDate2 = NewLabel("lblDueDate2", 3.2F, 0.5F, 1.5F) : lblDueDate2.Visible = False
        lblOCRIdentity = NewLabel("lblOCRIdentity", 3.2F, 0.7F, 3.3F)
        ' The bar code starts hidden, so it prints only when the caller makes it visible.
        Barcode1 = New DataDynamics.ActiveReports.Barcode() With {.Name = "Barcode1", .Left = 0, .Top = 1.1F, .Width = 6.5F, .Height = 0.4F, .Visible = False}
        PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {lblPayer, txtInvoiceText, lblDueDate2, lblOCRIdentity, Barcode1})
        Sections.Add(PageHeader)
        Sections.Add(Detail)
        Sections.Add(ReportFooter)
        Sections.Add(PageFooter)
    End Sub

    ''' <summary>
    ''' Every label gets height 0.2. Callers that need more height, such as lblPatient and lblInfo,
    ''' raise it afterwards.
    ''' </summary>
    Private Shared Function NewLabel(ByVal name As String, ByVal left As Single, ByVal top As Single, ByVal width As Single) As DataDynamics.ActiveReports.Label
        Return New DataDynamics.ActiveReports.Label() With {.Name = name, .Left = left, .Top = top, .Width = width, .Height = 0.2F}
    End Function

    Private Shared Function NewTextBox(ByVal name As String, ByVal left As Single, ByVal width As Single) As DataDynamics.ActiveReports.TextBox
        Return New DataDynamics.ActiveReports.TextBox() With {.Name = name, .Left = left, .Top = 0, .Width = width, .Height = 0.2F}
    End Function

    ' The invoice's lines (its treatments, without the 22000 invoice line); a reminder lists the invoice's remaining amount.
    Private Sub rptFFaktura_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' The total is reset so that running the report again does not add to the previous sum.
        _total = 0
        Dim cmd As New ADODB.Command
        ' With two arguments, If returns tmpAdoCon when it is not Nothing and AdoCon otherwise.
        cmd.ActiveConnection = If(tmpAdoCon, AdoCon)
        If opEnumInvoiceType = modFaktura.EnumInvoiceType.opEnumReminder Then
            ' The reminder query returns the same column names as the journal query, with NULL or
            ' empty placeholders, so FetchData reads both shapes unchanged. Its single amount is
            ' RestBel, the remaining amount.
            cmd.CommandText = "SELECT Dato, NULL AS Tann, NULL AS Surface, NULL AS TakstID, NULL AS BehTid, '' AS Tekst, RestBel AS Hon FROM Betaling WHERE ID = ?"
        Else
            ' Rows with Kode 22000 are excluded, and the lines print in date order.
            cmd.CommandText = "SELECT Dato, Tann, Surface, TakstID, TidsDebTid AS BehTid, Tekst, Hon FROM Journal WHERE Kode <> 22000 AND FaktID = ? ORDER BY Dato"
        End If
        ' The parameter is bound by position to the one ? placeholder, as an input integer. Its
        ' size is 0 because fixed-length types need none.
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, lngInvoiceID))
        _rs = cmd.Execute()
    End Sub

    Private Sub rptFFaktura_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
        ' With no rows, the first call already ends the data. No detail lines print, and the
        ' footer shows a total of 0.
        If _rs Is Nothing OrElse _rs.EOF Then
            eArgs.EOF = True
            Exit Sub
        End If
        txtDate.Text = VB6.Format(IkkeNull(_rs.Fields("Dato").Value), "Short Date")
        txtTooth.Text = IkkeNull(_rs.Fields("Tann").Value)
        txtSurface.Text = IkkeNull(_rs.Fields("Surface").Value)
        txtRateNo.Text = IkkeNull(_rs.Fields("TakstID").Value)
        txtMinutes.Text = IkkeNull(_rs.Fields("BehTid").Value)
        txtDescription.Text = IkkeNull(_rs.Fields("Tekst").Value)
        ' The "Standard" format adds thousands separators and two decimals; for example, 1234.5
        ' prints as 1,234.50 under an en-US culture.
        txtAmount.Text = VB6.Format(IkkeNullTall(_rs.Fields("Hon").Value), "Standard")
        ' The value added to the total is the same one displayed. Lines of 300 and 150.5 give a
        ' total of 450.5, printed as 450.50.
        _total += IkkeNullTall(_rs.Fields("Hon").Value)
        ' The cursor must advance before the fetch returns. Without MoveNext, every call would see
        ' the same row and the report would never reach EOF.
        _rs.MoveNext()
        eArgs.EOF = False
    End Sub

    Private Sub ReportFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportFooter.Format
        ' The report footer formats only after FetchData has signalled EOF, so _total already
        ' holds the sum of all lines.
        lblTotal.Text = VB6.Format(_total, "Standard")
    End Sub
End Class
