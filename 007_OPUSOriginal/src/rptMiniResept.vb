''' <summary>
''' This is a narrow custom-size prescription slip whose paper height is set per run.
''' </summary>
Public Class rptMiniResept
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' The Text of the clinic lines, patient lines, date, birth number, patient number and footer
    ''' is left Nothing by InitializeComponent and never set in this class, so whatever these fields
    ''' show is filled in from outside before the report runs.
    ''' </summary>
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public Logo As DataDynamics.ActiveReports.Picture = Nothing
    Public C1 As DataDynamics.ActiveReports.Label = Nothing
    Public C2 As DataDynamics.ActiveReports.Label = Nothing
    Public C3 As DataDynamics.ActiveReports.Label = Nothing
    Public C4 As DataDynamics.ActiveReports.Label = Nothing
    Public C5 As DataDynamics.ActiveReports.Label = Nothing
    Public C6 As DataDynamics.ActiveReports.Label = Nothing
    Public lblRP As DataDynamics.ActiveReports.Label = Nothing
    Public lblDssn As DataDynamics.ActiveReports.Label = Nothing
    Public txtReseptLinje1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtReseptT As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtBr As DataDynamics.ActiveReports.TextBox = Nothing
    Public P1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C7 As DataDynamics.ActiveReports.Label = Nothing
    Public lblDato As DataDynamics.ActiveReports.Label = Nothing
    Public lblFDato As DataDynamics.ActiveReports.Label = Nothing
    Public lblPasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public Dato As DataDynamics.ActiveReports.Label = Nothing
    Public Fdato As DataDynamics.ActiveReports.Label = Nothing
    Public Pasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public txtWkr As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblHeader As DataDynamics.ActiveReports.Label = Nothing

#Region "C'tor"
    ''' <summary>
    ''' The constructor's margins take effect only because they are set after InitializeComponent;
    ''' setting them before would let the designer's values overwrite them.
    ''' </summary>
    Public Sub New()
        ' This call is required for Windows Forms designer.
        InitializeComponent()

        ' Paper width 3.1 minus 0.15 + 0.1 of margins leaves 2.85, which is enough for the 2.7
        ' print width.
        With Me
            .PageSettings.Margins.Left = 0.15
            .PageSettings.Margins.Top = 0.035
            .PageSettings.Margins.Right = 0.1
            .PageSettings.Margins.Bottom = 0.035
        End With

    End Sub
#End Region

    Private Sub InitializeComponent()
        Dim resources As New System.Resources.ResourceManager(GetType(rptMiniResept))
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.Logo = New DataDynamics.ActiveReports.Picture()
        Me.C1 = New DataDynamics.ActiveReports.Label()
        Me.C2 = New DataDynamics.ActiveReports.Label()
        Me.C3 = New DataDynamics.ActiveReports.Label()
        Me.C4 = New DataDynamics.ActiveReports.Label()
        Me.C5 = New DataDynamics.ActiveReports.Label()
        Me.C6 = New DataDynamics.ActiveReports.Label()
        Me.C7 = New DataDynamics.ActiveReports.Label()
        Me.P1 = New DataDynamics.ActiveReports.TextBox()
        Me.P2 = New DataDynamics.ActiveReports.TextBox()
        Me.P3 = New DataDynamics.ActiveReports.TextBox()
        Me.P4 = New DataDynamics.ActiveReports.TextBox()
        Me.lblHeader = New DataDynamics.ActiveReports.Label()
        Me.lblDato = New DataDynamics.ActiveReports.Label()
        Me.Dato = New DataDynamics.ActiveReports.Label()
        Me.lblPasientnr = New DataDynamics.ActiveReports.Label()
        Me.Pasientnr = New DataDynamics.ActiveReports.Label()
        Me.lblFDato = New DataDynamics.ActiveReports.Label()
        Me.Fdato = New DataDynamics.ActiveReports.Label()
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.lblRP = New DataDynamics.ActiveReports.Label()
        Me.txtBr = New DataDynamics.ActiveReports.TextBox()
        Me.txtReseptT = New DataDynamics.ActiveReports.TextBox()
        Me.lblDssn = New DataDynamics.ActiveReports.Label()
        Me.txtReseptLinje1 = New DataDynamics.ActiveReports.TextBox()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.txtWkr = New DataDynamics.ActiveReports.TextBox()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fdato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDssn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptLinje1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWkr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.C7, Me.P1, Me.P2, Me.P3, Me.P4, Me.lblHeader, Me.lblDato, Me.Dato, Me.lblPasientnr, Me.Pasientnr, Me.lblFDato, Me.Fdato})
        Me.PageHeader.Height = 3.461697!
        Me.PageHeader.Name = "PageHeader"
        '
        'Logo
        '
        Me.Logo.Height = 0.9375!
        Me.Logo.HyperLink = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.Left = 0.0!
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Name = "Logo"
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.Logo.Top = 0.0!
        Me.Logo.Width = 0.75!
        '
        'C1
        '
        Me.C1.Height = 0.1965278!
        Me.C1.HyperLink = Nothing
        Me.C1.Left = 0.7875!
        Me.C1.Name = "C1"
        Me.C1.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C1.Text = Nothing
        Me.C1.Top = 0.0!
        Me.C1.Width = 1.919444!
        '
        'C2
        '
        Me.C2.Height = 0.1972222!
        Me.C2.HyperLink = Nothing
        Me.C2.Left = 0.7875!
        Me.C2.Name = "C2"
        Me.C2.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C2.Text = Nothing
        Me.C2.Top = 0.1965278!
        Me.C2.Width = 1.919444!
        '
        'C3
        '
        Me.C3.Height = 0.1965278!
        Me.C3.HyperLink = Nothing
        Me.C3.Left = 0.7875!
        Me.C3.Name = "C3"
        Me.C3.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C3.Text = Nothing
        Me.C3.Top = 0.39375!
        Me.C3.Width = 1.919444!
        '
        'C4
        '
        Me.C4.Height = 0.1972222!
        Me.C4.HyperLink = Nothing
        Me.C4.Left = 0.7875!
        Me.C4.Name = "C4"
        Me.C4.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C4.Text = Nothing
        Me.C4.Top = 0.5902778!
        Me.C4.Width = 1.919444!
        '
        'C5
        '
        Me.C5.Height = 0.1965278!
        Me.C5.HyperLink = Nothing
        Me.C5.Left = 0.7875!
        Me.C5.Name = "C5"
        Me.C5.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C5.Text = Nothing
        Me.C5.Top = 0.7875!
        Me.C5.Width = 1.919444!
        '
        'C6
        '
        Me.C6.Height = 0.1972222!
        Me.C6.HyperLink = Nothing
        Me.C6.Left = 0.7875!
        Me.C6.Name = "C6"
        Me.C6.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C6.Text = Nothing
        Me.C6.Top = 0.9840278!
        Me.C6.Width = 1.919444!
        '
        'C7
        '
        Me.C7.Height = 0.1965278!
        Me.C7.HyperLink = Nothing
        Me.C7.Left = 0.7875!
        Me.C7.Name = "C7"
        Me.C7.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C7.Text = Nothing
        Me.C7.Top = 1.18125!
        Me.C7.Width = 1.919444!
        '
        'P1
        '
        Me.P1.Height = 0.1972222!
        Me.P1.Left = 0.0!
        Me.P1.Name = "P1"
        Me.P1.Style = "font-weight: bold; ddo-char-set: 0"
        Me.P1.Text = Nothing
        Me.P1.Top = 1.377778!
        Me.P1.Width = 2.706944!
        '
        'P2
        '
        Me.P2.Height = 0.1965278!
        Me.P2.Left = 0.0!
        Me.P2.Name = "P2"
        Me.P2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.P2.Text = Nothing
        Me.P2.Top = 1.575!
        Me.P2.Width = 2.706944!
        '
        'P3
        '
        Me.P3.Height = 0.1965278!
        Me.P3.Left = 0.0!
        Me.P3.Name = "P3"
        Me.P3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.P3.Text = Nothing
        Me.P3.Top = 1.771528!
        Me.P3.Width = 2.706944!
        '
        'P4
        '
        Me.P4.Height = 0.1965278!
        Me.P4.Left = 0.0!
        Me.P4.Name = "P4"
        Me.P4.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.P4.Text = Nothing
        Me.P4.Top = 1.96875!
        Me.P4.Width = 2.706944!
        '
        'lblHeader
        '
        Me.lblHeader.Height = 0.3!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 0.0!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "font-size: 18pt; ddo-char-set: 0"
        Me.lblHeader.Text = "Resept"
        Me.lblHeader.Top = 2.313195!
        Me.lblHeader.Width = 2.165278!
        '
        'lblDato
        '
        Me.lblDato.Height = 0.1965278!
        Me.lblDato.HyperLink = Nothing
        Me.lblDato.Left = 0.0!
        Me.lblDato.Name = "lblDato"
        Me.lblDato.Style = "ddo-char-set: 0"
        Me.lblDato.Text = "Dato:"
        Me.lblDato.Top = 2.75625!
        Me.lblDato.Width = 0.8861111!
        '
        'Dato
        '
        Me.Dato.Height = 0.1965278!
        Me.Dato.HyperLink = Nothing
        Me.Dato.Left = 0.8861111!
        Me.Dato.Name = "Dato"
        Me.Dato.Style = "ddo-char-set: 0"
        Me.Dato.Text = Nothing
        Me.Dato.Top = 2.75625!
        Me.Dato.Width = 1.279167!
        '
        'lblPasientnr
        '
        Me.lblPasientnr.Height = 0.1965278!
        Me.lblPasientnr.HyperLink = Nothing
        Me.lblPasientnr.Left = 0.0!
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Style = "ddo-char-set: 0"
        Me.lblPasientnr.Text = "Pasientnr:"
        Me.lblPasientnr.Top = 2.952778!
        Me.lblPasientnr.Width = 0.8861111!
        '
        'Pasientnr
        '
        Me.Pasientnr.Height = 0.1965278!
        Me.Pasientnr.HyperLink = Nothing
        Me.Pasientnr.Left = 0.8861111!
        Me.Pasientnr.Name = "Pasientnr"
        Me.Pasientnr.Style = "ddo-char-set: 0"
        Me.Pasientnr.Text = Nothing
        Me.Pasientnr.Top = 2.952778!
        Me.Pasientnr.Width = 1.279167!
        '
        'lblFDato
        '
        Me.lblFDato.Height = 0.1972222!
        Me.lblFDato.HyperLink = Nothing
        Me.lblFDato.Left = 0.0!
        Me.lblFDato.Name = "lblFDato"
        Me.lblFDato.Style = "ddo-char-set: 0"
        Me.lblFDato.Text = "Fødselsnr:"
        Me.lblFDato.Top = 3.149306!
        Me.lblFDato.Width = 0.8861111!
        '
        'Fdato
        '
        Me.Fdato.Height = 0.1972222!
        Me.Fdato.HyperLink = Nothing
        Me.Fdato.Left = 0.8861111!
        Me.Fdato.Name = "Fdato"
        Me.Fdato.Style = "ddo-char-set: 0"
        Me.Fdato.Text = Nothing
        Me.Fdato.Top = 3.149306!
        Me.Fdato.Width = 1.279167!
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblRP, Me.txtBr, Me.txtReseptT, Me.lblDssn, Me.txtReseptLinje1})
        Me.Detail.Height = 1.1!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'lblRP
        '
        Me.lblRP.Height = 0.2465278!
        Me.lblRP.HyperLink = Nothing
        Me.lblRP.Left = 1.862645E-09!
        Me.lblRP.Name = "lblRP"
        Me.lblRP.Style = "font-size: 14.5pt; ddo-char-set: 0"
        Me.lblRP.Text = "RP"
        Me.lblRP.Top = 0.1475834!
        Me.lblRP.Width = 0.4923611!
        '
        'txtBr
        '
        Me.txtBr.Height = 0.2458333!
        Me.txtBr.Left = 1.131944!
        Me.txtBr.Name = "txtBr"
        Me.txtBr.Style = "font-size: 14.5pt; ddo-char-set: 0"
        Me.txtBr.Text = "#"
        Me.txtBr.Top = 0.0003610849!
        Me.txtBr.Width = 0.2458333!
        '
        'txtReseptT
        '
        Me.txtReseptT.Height = 0.1965278!
        Me.txtReseptT.Left = 1.862645E-09!
        Me.txtReseptT.Name = "txtReseptT"
        Me.txtReseptT.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtReseptT.Text = Nothing
        Me.txtReseptT.Top = 0.3941113!
        Me.txtReseptT.Width = 2.706944!
        '
        'lblDssn
        '
        Me.lblDssn.Height = 0.2458333!
        Me.lblDssn.HyperLink = Nothing
        Me.lblDssn.Left = 1.862645E-09!
        Me.lblDssn.Name = "lblDssn"
        Me.lblDssn.Style = "font-size: 14.5pt; ddo-char-set: 0"
        Me.lblDssn.Text = "Dssn"
        Me.lblDssn.Top = 0.6399444!
        Me.lblDssn.Width = 0.4923611!
        '
        'txtReseptLinje1
        '
        Me.txtReseptLinje1.Height = 0.1972222!
        Me.txtReseptLinje1.Left = 1.862645E-09!
        Me.txtReseptLinje1.Name = "txtReseptLinje1"
        Me.txtReseptLinje1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtReseptLinje1.Text = Nothing
        Me.txtReseptLinje1.Top = 0.8857778!
        Me.txtReseptLinje1.Width = 2.706944!
        '
        'PageFooter
        '
        Me.PageFooter.CanGrow = False
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtWkr})
        Me.PageFooter.Height = 0.4929466!
        Me.PageFooter.Name = "PageFooter"
        '
        'txtWkr
        '
        Me.txtWkr.Height = 0.1972222!
        Me.txtWkr.Left = 1.862645E-09!
        Me.txtWkr.Name = "txtWkr"
        Me.txtWkr.Style = "font-size: 9pt; text-align: center; ddo-char-set: 0"
        Me.txtWkr.Text = Nothing
        Me.txtWkr.Top = 0.132!
        Me.txtWkr.Width = 2.706944!
        '
        'rptMiniResept
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.PaperHeight = 3.461697!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.Custom
        Me.PageSettings.PaperWidth = 3.1!
        Me.PrintWidth = 2.7!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fdato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDssn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptLinje1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWkr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Dim Start As Integer = 1
    ''' <summary>
    ''' This is a class field, not a local, and both ReportStart and CalculateReduce use it as their
    ''' loop counter. That works only because the two loops run one after the other and each
    ''' restarts it at 0.
    ''' </summary>
    Dim i As Integer

    ''' <summary>
    ''' Builds a table with one row per active prescription and binds it as the data source. It then
    ''' sizes the paper so that the header, every prescription and the footer fit on one
    ''' custom-height page.
    ''' </summary>
    Private Sub rptResept2_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        Dim rowCount As Int16 = 0

        ' The PaperHeight computed below is only meaningful for a custom paper kind.
        Me.PageSettings.PaperKind = Drawing.Printing.PaperKind.Custom

        ' Shrinking lets sections with short or empty dosage lines print shorter than their set
        ' heights, which is what the subtraction made by CalculateReduce relies on.
        Detail.CanShrink = True
        Detail.CanGrow = True
        PageFooter.CanShrink = True
        PageHeader.CanShrink = True

        Dim numberOfRowsPaperheight As Single

        ' This is the per-prescription height used in the paper height formula. It overrides the
        ' 1.1 set in the designer.
        Detail.Height = 2.41

        Dim dt As New DataTable("Resepter")
        Dim dc As New DataColumn("Resept", GetType(System.String))
        ' A Resept of any length is accepted by the row assignment.
        dc.MaxLength = -1
        dt.Columns.Add(dc)

        dc = New DataColumn("Dssn", GetType(System.String))
        dt.Columns.Add(dc)

        ' Each DataField must match a column name added above, or the box prints nothing.
        txtReseptT.DataField = "Resept"
        txtReseptLinje1.DataField = "Dssn"

        For i = 0 To UBound(NOResept)
            If NOResept(i).Aktiv = True Then
                Dim r As DataRow = dt.NewRow()
                r("Resept") = NOResept(i).Resept
                ' The five dosage lines are joined by newlines so the one dosage text box shows
                ' them in order.
                r("Dssn") = NOResept(i).Dssn1 & Environment.NewLine & NOResept(i).Dssn2 & Environment.NewLine & NOResept(i).Dssn3 & Environment.NewLine & NOResept(i).Dssn4 & Environment.NewLine & NOResept(i).Dssn5
                dt.Rows.Add(r)
                ' rowCount counts only active prescriptions, so inactive entries add no height.
                rowCount = rowCount + 1
            End If
        Next

        ' This must run before the paper height below is computed, because it fills
        ' _heightToRemoveFromPageSize.
        CalculateReduce()

        ' The report renders one Detail section per row in this table.
        DataSource = dt

        ' Worked example for two active prescriptions whose dosage lines are all empty: 2 × 2.41 −
        ' 10 × 0.2172222 + 3.461697 + 0.4929466 ≈ 6.60.
        numberOfRowsPaperheight = (rowCount * Detail.Height) - _heightToRemoveFromPageSize + (PageHeader.Height + PageFooter.Height)


        ' With no active prescriptions, rowCount is 0 and _heightToRemoveFromPageSize stays 0, so
        ' the page is just the header plus the footer.
        Me.PageSettings.PaperHeight = numberOfRowsPaperheight

        Me.Document.Printer.PrinterName = ""

    End Sub

    ''' <summary>
    ''' This starts at 0 for each new instance and only CalculateReduce adds to it.
    ''' </summary>
    Dim _heightToRemoveFromPageSize As Single
    ''' <summary>
    ''' For each active prescription and each of its five dosage lines, an empty line removes
    ''' 0.2172222 from the paper height and a line under 48 characters removes 0.1572222. A line of
    ''' 48 characters or more removes nothing.
    ''' </summary>
    Private Sub CalculateReduce()
        ' An empty dosage line is assumed to collapse completely: the box height 0.1972222 plus
        ' 0.02 gives 0.2172222.
        Dim minimumRowHeight As Single = txtReseptLinje1.Height + 0.02
        ' A short line is assumed to still take some room, so less is removed: 0.1972222 minus
        ' 0.04 gives 0.1572222.
        Dim minimumReduceHeight As Single = txtReseptLinje1.Height - 0.04
        ' This applies the same Aktiv filter as the row loop, so the reduction covers exactly the
        ' counted rows.
        For i = 0 To UBound(NOResept)
            If NOResept(i).Aktiv = True Then
                ' Each of the five dosage lines is tested the same way. For example, a
                ' 20-character Dssn1 adds 0.1572222, while a 60-character one adds nothing because
                ' it may wrap and fill its box.
                If (String.IsNullOrEmpty(NOResept(i).Dssn1.ToString())) Then
                    _heightToRemoveFromPageSize += minimumRowHeight
                ElseIf NOResept(i).Dssn1.ToString().Length < 48 Then
                    _heightToRemoveFromPageSize += minimumReduceHeight
                End If
                If (String.IsNullOrEmpty(NOResept(i).Dssn2.ToString())) Then
                    _heightToRemoveFromPageSize += minimumRowHeight
                ElseIf NOResept(i).Dssn2.ToString().Length < 48 Then
                    _heightToRemoveFromPageSize += minimumReduceHeight
                End If
                If (String.IsNullOrEmpty(NOResept(i).Dssn3.ToString())) Then
                    _heightToRemoveFromPageSize += minimumRowHeight
                ElseIf NOResept(i).Dssn3.ToString().Length < 48 Then
                    _heightToRemoveFromPageSize += minimumReduceHeight
                End If
                If (String.IsNullOrEmpty(NOResept(i).Dssn4.ToString())) Then
                    _heightToRemoveFromPageSize += minimumRowHeight
                ElseIf NOResept(i).Dssn4.ToString().Length < 48 Then
                    _heightToRemoveFromPageSize += minimumReduceHeight
                End If
                If (String.IsNullOrEmpty(NOResept(i).Dssn5.ToString())) Then
                    _heightToRemoveFromPageSize += minimumRowHeight
                ElseIf NOResept(i).Dssn5.ToString().Length < 48 Then
                    _heightToRemoveFromPageSize += minimumReduceHeight
                End If
            End If
        Next
    End Sub

End Class
