Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

''' <summary>
''' Prints as an A4 page (8.27 by 11.69 inches). Each record fills a page header and then up to
''' seven Detail blocks, one for each text field of rs, followed by a signature footer that is kept
''' together.
''' </summary>
Public Class rptGenEpikrise
    Inherits DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' Section counter for Detail_Format. The values 1 to 7 pick the field to print, and 8 means
    ''' all seven have been done.
    ''' </summary>
    Private i As Integer
    ''' <summary>
    ''' Read by Detail_Format for the Diag, Pla, Norrador, Kir, Med, Utg1 and Kommentar fields.
    ''' </summary>
    Public rs As ADODB.Recordset
    ''' <summary>
    ''' Holds the designed Detail height of 0.5097224. That leaves room for tTekst, which starts at
    ''' 0.253 and is 0.1875 high, so its bottom edge is at 0.4405.
    ''' </summary>
    Private orgDetailHeight As Single

    Public Sub New()
		MyBase.New()

        'This call is required by the Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.PageSettings.Margins.Left = 0.6!
        ' These margins run after InitializeComponent, which set all four to 0.5, so they take
        ' effect. With left 0.6 and right 0, the print width of 7.145833 plus 0.6 gives 7.745833,
        ' which fits the 8.27 paper width.
        Me.PageSettings.Margins.Top = 0.2!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Bottom = 0.2!
        ' Taken after InitializeComponent, because Detail is Nothing before it. Detail_Format
        ' restores this height after an empty section set it to 0.
        orgDetailHeight = Detail.Height

    End Sub

#Region "ActiveReports Designer generated code"
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    ''' <summary>
    ''' Has zero height and no controls. It exists so that GroupFooter1 has a group to close.
    ''' </summary>
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    ''' <summary>
    ''' This is the only section whose height the code changes at run time. It switches between 0
    ''' and orgDetailHeight.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    ''' <summary>
    ''' Holds the closing greeting, a signature line, wrkNavn and wrkTitle. KeepTogether stops this
    ''' block from splitting across pages.
    ''' </summary>
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public lblForfall As DataDynamics.ActiveReports.Label = Nothing
    Public lblPasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public lblCustomer As DataDynamics.ActiveReports.Label = Nothing
    Public Logo As DataDynamics.ActiveReports.Picture = Nothing
    Public C1 As DataDynamics.ActiveReports.Label = Nothing
    Public C2 As DataDynamics.ActiveReports.Label = Nothing
    Public C3 As DataDynamics.ActiveReports.Label = Nothing
    Public C4 As DataDynamics.ActiveReports.Label = Nothing
    Public C5 As DataDynamics.ActiveReports.Label = Nothing
    Public Dato As DataDynamics.ActiveReports.Label = Nothing
    Public Pasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public C6 As DataDynamics.ActiveReports.Label = Nothing
    Public Label1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label2 As DataDynamics.ActiveReports.Label = Nothing
    Public Label3 As DataDynamics.ActiveReports.Label = Nothing
    Public Telefon As DataDynamics.ActiveReports.Label = Nothing
    Public Kommune As DataDynamics.ActiveReports.Label = Nothing
    Public FDato As DataDynamics.ActiveReports.Label = Nothing
    Public S1 As DataDynamics.ActiveReports.Label = Nothing
    Public S2 As DataDynamics.ActiveReports.Label = Nothing
    Public S3 As DataDynamics.ActiveReports.Label = Nothing
    Public S4 As DataDynamics.ActiveReports.Label = Nothing
    Public Line1 As DataDynamics.ActiveReports.Line = Nothing
    Public lblHeader As DataDynamics.ActiveReports.Label = Nothing
    Public tOverskrift As DataDynamics.ActiveReports.Label = Nothing
    Public tTekst As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Stays hidden (Visible = False). Detail_Format still writes the current section number into
    ''' it on every pass, whether or not that section is empty.
    ''' </summary>
    Public DNummer As DataDynamics.ActiveReports.Label = Nothing
    Public Label12 As DataDynamics.ActiveReports.Label = Nothing
    Public wrkNavn As DataDynamics.ActiveReports.Label = Nothing
    Public Line3 As DataDynamics.ActiveReports.Line = Nothing
    Public Sidenr As DataDynamics.ActiveReports.Label = Nothing
    Public Label13 As DataDynamics.ActiveReports.Label = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public Line4 As DataDynamics.ActiveReports.Line = Nothing
    Public Line5 As DataDynamics.ActiveReports.Line = Nothing
    Public wrkTitle As DataDynamics.ActiveReports.Label
    Public Line6 As DataDynamics.ActiveReports.Line
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptGenEpikrise))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.tOverskrift = New DataDynamics.ActiveReports.Label()
        Me.tTekst = New DataDynamics.ActiveReports.TextBox()
        Me.DNummer = New DataDynamics.ActiveReports.Label()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.lblForfall = New DataDynamics.ActiveReports.Label()
        Me.lblPasientnr = New DataDynamics.ActiveReports.Label()
        Me.lblCustomer = New DataDynamics.ActiveReports.Label()
        Me.Logo = New DataDynamics.ActiveReports.Picture()
        Me.C2 = New DataDynamics.ActiveReports.Label()
        Me.C3 = New DataDynamics.ActiveReports.Label()
        Me.C4 = New DataDynamics.ActiveReports.Label()
        Me.C5 = New DataDynamics.ActiveReports.Label()
        Me.Dato = New DataDynamics.ActiveReports.Label()
        Me.Pasientnr = New DataDynamics.ActiveReports.Label()
        Me.C6 = New DataDynamics.ActiveReports.Label()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.Label2 = New DataDynamics.ActiveReports.Label()
        Me.Label3 = New DataDynamics.ActiveReports.Label()
        Me.Telefon = New DataDynamics.ActiveReports.Label()
        Me.Kommune = New DataDynamics.ActiveReports.Label()
        Me.FDato = New DataDynamics.ActiveReports.Label()
        Me.S1 = New DataDynamics.ActiveReports.Label()
        Me.S2 = New DataDynamics.ActiveReports.Label()
        Me.S3 = New DataDynamics.ActiveReports.Label()
        Me.S4 = New DataDynamics.ActiveReports.Label()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        Me.lblHeader = New DataDynamics.ActiveReports.Label()
        Me.C1 = New DataDynamics.ActiveReports.Label()
        Me.Line4 = New DataDynamics.ActiveReports.Line()
        Me.Line6 = New DataDynamics.ActiveReports.Line()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.Sidenr = New DataDynamics.ActiveReports.Label()
        Me.Label13 = New DataDynamics.ActiveReports.Label()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader()
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter()
        Me.Label12 = New DataDynamics.ActiveReports.Label()
        Me.wrkNavn = New DataDynamics.ActiveReports.Label()
        Me.Line3 = New DataDynamics.ActiveReports.Line()
        Me.Line5 = New DataDynamics.ActiveReports.Line()
        Me.wrkTitle = New DataDynamics.ActiveReports.Label()
        CType(Me.tOverskrift, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tTekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DNummer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblForfall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Telefon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Kommune, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.S1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.S2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.S3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.S4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wrkNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wrkTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.tOverskrift, Me.tTekst, Me.DNummer})
        Me.Detail.Height = 0.5097224!
        Me.Detail.Name = "Detail"
        '
        'tOverskrift
        '
        Me.tOverskrift.Height = 0.1875!
        Me.tOverskrift.HyperLink = Nothing
        Me.tOverskrift.Left = 0.062!
        Me.tOverskrift.Name = "tOverskrift"
        Me.tOverskrift.Style = "ddo-char-set: 0; font-weight: bold; background-color: Gainsboro"
        Me.tOverskrift.Text = Nothing
        Me.tOverskrift.Top = 0.033!
        Me.tOverskrift.Width = 6.875!
        '
        'tTekst
        '
        Me.tTekst.Height = 0.1875!
        Me.tTekst.Left = 0.06199953!
        Me.tTekst.Name = "tTekst"
        Me.tTekst.Style = "ddo-char-set: 0"
        Me.tTekst.Text = Nothing
        Me.tTekst.Top = 0.2529999!
        Me.tTekst.Width = 6.875!
        '
        'DNummer
        '
        Me.DNummer.Height = 0.1875!
        Me.DNummer.HyperLink = Nothing
        Me.DNummer.Left = 6.625!
        Me.DNummer.Name = "DNummer"
        Me.DNummer.Style = "ddo-char-set: 0; font-size: 8.5pt"
        Me.DNummer.Text = Nothing
        Me.DNummer.Top = 0.033!
        Me.DNummer.Visible = False
        Me.DNummer.Width = 0.3125!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblForfall, Me.lblPasientnr, Me.lblCustomer, Me.Logo, Me.C2, Me.C3, Me.C4, Me.C5, Me.Dato, Me.Pasientnr, Me.C6, Me.Label1, Me.Label2, Me.Label3, Me.Telefon, Me.Kommune, Me.FDato, Me.S1, Me.S2, Me.S3, Me.S4, Me.Line1, Me.lblHeader, Me.C1, Me.Line4, Me.Line6})
        Me.PageHeader.Height = 2.489583!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblForfall
        '
        Me.lblForfall.Height = 0.1875!
        Me.lblForfall.HyperLink = Nothing
        Me.lblForfall.Left = 4.4375!
        Me.lblForfall.Name = "lblForfall"
        Me.lblForfall.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt"
        Me.lblForfall.Text = "Dato:"
        Me.lblForfall.Top = 0.25!
        Me.lblForfall.Width = 1.1875!
        '
        'lblPasientnr
        '
        Me.lblPasientnr.Height = 0.1875!
        Me.lblPasientnr.HyperLink = Nothing
        Me.lblPasientnr.Left = 4.4375!
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt"
        Me.lblPasientnr.Text = "Pasientnr.:"
        Me.lblPasientnr.Top = 0.8125!
        Me.lblPasientnr.Width = 1.1875!
        '
        'lblCustomer
        '
        Me.lblCustomer.Height = 1.9375!
        Me.lblCustomer.HyperLink = Nothing
        Me.lblCustomer.Left = 4.4375!
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Style = "ddo-char-set: 0; font-size: 9.75pt"
        Me.lblCustomer.Text = Nothing
        Me.lblCustomer.Top = 1.1875!
        Me.lblCustomer.Width = 2.625!
        '
        'Logo
        '
        Me.Logo.Height = 1.0625!
        Me.Logo.HyperLink = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.Left = 0.0625!
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Name = "Logo"
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.Logo.Top = 0.0625!
        Me.Logo.Width = 0.875!
        '
        'C2
        '
        Me.C2.Height = 0.1875!
        Me.C2.HyperLink = Nothing
        Me.C2.Left = 1.0!
        Me.C2.Name = "C2"
        Me.C2.Style = "ddo-char-set: 0"
        Me.C2.Text = Nothing
        Me.C2.Top = 0.25!
        Me.C2.Width = 3.375!
        '
        'C3
        '
        Me.C3.Height = 0.1875!
        Me.C3.HyperLink = Nothing
        Me.C3.Left = 1.0!
        Me.C3.Name = "C3"
        Me.C3.Style = "ddo-char-set: 0"
        Me.C3.Text = Nothing
        Me.C3.Top = 0.4375!
        Me.C3.Width = 3.375!
        '
        'C4
        '
        Me.C4.Height = 0.1875!
        Me.C4.HyperLink = Nothing
        Me.C4.Left = 1.0!
        Me.C4.Name = "C4"
        Me.C4.Style = "ddo-char-set: 0"
        Me.C4.Text = Nothing
        Me.C4.Top = 0.625!
        Me.C4.Width = 3.375!
        '
        'C5
        '
        Me.C5.Height = 0.1875!
        Me.C5.HyperLink = Nothing
        Me.C5.Left = 1.0!
        Me.C5.Name = "C5"
        Me.C5.Style = "ddo-char-set: 0"
        Me.C5.Text = Nothing
        Me.C5.Top = 0.8125!
        Me.C5.Width = 3.375!
        '
        'Dato
        '
        Me.Dato.Height = 0.1875!
        Me.Dato.HyperLink = Nothing
        Me.Dato.Left = 5.6875!
        Me.Dato.Name = "Dato"
        Me.Dato.Style = "ddo-char-set: 0; font-size: 9.75pt"
        Me.Dato.Text = Nothing
        Me.Dato.Top = 0.25!
        Me.Dato.Width = 1.375!
        '
        'Pasientnr
        '
        Me.Pasientnr.Height = 0.1875!
        Me.Pasientnr.HyperLink = Nothing
        Me.Pasientnr.Left = 5.6875!
        Me.Pasientnr.Name = "Pasientnr"
        Me.Pasientnr.Style = "ddo-char-set: 0; font-size: 9.75pt"
        Me.Pasientnr.Text = Nothing
        Me.Pasientnr.Top = 0.8125!
        Me.Pasientnr.Width = 1.375!
        '
        'C6
        '
        Me.C6.Height = 0.1875!
        Me.C6.HyperLink = Nothing
        Me.C6.Left = 1.0!
        Me.C6.Name = "C6"
        Me.C6.Style = "ddo-char-set: 0"
        Me.C6.Text = Nothing
        Me.C6.Top = 1.0!
        Me.C6.Width = 3.375!
        '
        'Label1
        '
        Me.Label1.Height = 0.1875!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 4.4375!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "ddo-char-set: 0"
        Me.Label1.Text = "Telefon:"
        Me.Label1.Top = 1.98!
        Me.Label1.Width = 1.1875!
        '
        'Label2
        '
        Me.Label2.Height = 0.1972222!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 4.4375!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "ddo-char-set: 0"
        Me.Label2.Text = "Bostedskommune:"
        Me.Label2.Top = 2.17!
        Me.Label2.Width = 1.279167!
        '
        'Label3
        '
        Me.Label3.Height = 0.1965278!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 4.4375!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt"
        Me.Label3.Text = "Fødselsdato:"
        Me.Label3.Top = 1.0!
        Me.Label3.Width = 1.18125!
        '
        'Telefon
        '
        Me.Telefon.Height = 0.1965278!
        Me.Telefon.HyperLink = Nothing
        Me.Telefon.Left = 5.6875!
        Me.Telefon.Name = "Telefon"
        Me.Telefon.Style = "ddo-char-set: 0"
        Me.Telefon.Text = Nothing
        Me.Telefon.Top = 1.98!
        Me.Telefon.Width = 1.378472!
        '
        'Kommune
        '
        Me.Kommune.Height = 0.1972222!
        Me.Kommune.HyperLink = Nothing
        Me.Kommune.Left = 5.6875!
        Me.Kommune.Name = "Kommune"
        Me.Kommune.Style = "ddo-char-set: 0"
        Me.Kommune.Text = Nothing
        Me.Kommune.Top = 2.17!
        Me.Kommune.Width = 1.378472!
        '
        'FDato
        '
        Me.FDato.Height = 0.1965278!
        Me.FDato.HyperLink = Nothing
        Me.FDato.Left = 5.6875!
        Me.FDato.Name = "FDato"
        Me.FDato.Style = "ddo-char-set: 0; font-size: 9.75pt"
        Me.FDato.Text = Nothing
        Me.FDato.Top = 1.0!
        Me.FDato.Width = 1.378472!
        '
        'S1
        '
        Me.S1.Height = 0.1965278!
        Me.S1.HyperLink = Nothing
        Me.S1.Left = 0.06200001!
        Me.S1.Name = "S1"
        Me.S1.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt"
        Me.S1.Text = Nothing
        Me.S1.Top = 1.4995!
        Me.S1.Width = 3.543056!
        '
        'S2
        '
        Me.S2.Height = 0.1972222!
        Me.S2.HyperLink = Nothing
        Me.S2.Left = 0.06200001!
        Me.S2.Name = "S2"
        Me.S2.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt"
        Me.S2.Text = Nothing
        Me.S2.Top = 1.687!
        Me.S2.Width = 3.543056!
        '
        'S3
        '
        Me.S3.Height = 0.1965278!
        Me.S3.HyperLink = Nothing
        Me.S3.Left = 0.06200001!
        Me.S3.Name = "S3"
        Me.S3.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt"
        Me.S3.Text = Nothing
        Me.S3.Top = 1.8745!
        Me.S3.Width = 3.543056!
        '
        'S4
        '
        Me.S4.Height = 0.1972222!
        Me.S4.HyperLink = Nothing
        Me.S4.Left = 0.06200001!
        Me.S4.Name = "S4"
        Me.S4.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt"
        Me.S4.Text = Nothing
        Me.S4.Top = 2.062!
        Me.S4.Width = 3.543056!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.062!
        Me.Line1.LineColor = System.Drawing.Color.Gray
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 2.422!
        Me.Line1.Width = 7.0!
        Me.Line1.X1 = 0.062!
        Me.Line1.X2 = 7.062!
        Me.Line1.Y1 = 2.422!
        Me.Line1.Y2 = 2.422!
        '
        'lblHeader
        '
        Me.lblHeader.Height = 0.25!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 4.4375!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "ddo-char-set: 0; font-weight: bold; font-size: 14.5pt"
        Me.lblHeader.Text = "Epikrise"
        Me.lblHeader.Top = 0.0!
        Me.lblHeader.Width = 2.625!
        '
        'C1
        '
        Me.C1.Height = 0.1875!
        Me.C1.HyperLink = Nothing
        Me.C1.Left = 1.0!
        Me.C1.Name = "C1"
        Me.C1.Style = "ddo-char-set: 0"
        Me.C1.Text = Nothing
        Me.C1.Top = 0.0625!
        Me.C1.Width = 3.375!
        '
        'Line4
        '
        Me.Line4.Height = 0!
        Me.Line4.Left = 0.0625!
        Me.Line4.LineColor = System.Drawing.Color.Gray
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 1.25!
        Me.Line4.Width = 4.3125!
        Me.Line4.X1 = 0.0625!
        Me.Line4.X2 = 4.375!
        Me.Line4.Y1 = 1.25!
        Me.Line4.Y2 = 1.25!
        '
        'Line6
        '
        Me.Line6.Height = 2.3595!
        Me.Line6.Left = 4.375!
        Me.Line6.LineColor = System.Drawing.Color.Gray
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.0625!
        Me.Line6.Width = 0.0!
        Me.Line6.X1 = 4.375!
        Me.Line6.X2 = 4.375!
        Me.Line6.Y1 = 0.0625!
        Me.Line6.Y2 = 2.422!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Sidenr, Me.Label13, Me.Line2})
        Me.PageFooter.Height = 0.3229167!
        Me.PageFooter.Name = "PageFooter"
        '
        'Sidenr
        '
        Me.Sidenr.Height = 0.1875!
        Me.Sidenr.HyperLink = Nothing
        Me.Sidenr.Left = 6.25!
        Me.Sidenr.Name = "Sidenr"
        Me.Sidenr.Style = "ddo-char-set: 0; text-align: right; font-size: 8.5pt"
        Me.Sidenr.Text = "Side:"
        Me.Sidenr.Top = 0.105!
        Me.Sidenr.Width = 0.6875!
        '
        'Label13
        '
        Me.Label13.Height = 0.1875!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 4.768372E-07!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "ddo-char-set: 0; font-size: 8.5pt"
        Me.Label13.Text = Nothing
        Me.Label13.Top = 0.105!
        Me.Label13.Width = 4.9375!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.06250048!
        Me.Line2.LineColor = System.Drawing.Color.Gray
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0425!
        Me.Line2.Width = 7.0!
        Me.Line2.X1 = 0.06250048!
        Me.Line2.X2 = 7.0625!
        Me.Line2.Y1 = 0.0425!
        Me.Line2.Y2 = 0.0425!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label12, Me.wrkNavn, Me.Line3, Me.Line5, Me.wrkTitle})
        Me.GroupFooter1.Height = 1.0625!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'Label12
        '
        Me.Label12.Height = 0.1875!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 0.062!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt"
        Me.Label12.Text = "Med vennlig hilsen"
        Me.Label12.Top = 0.032!
        Me.Label12.Width = 2.229167!
        '
        'wrkNavn
        '
        Me.wrkNavn.Height = 0.1875!
        Me.wrkNavn.HyperLink = Nothing
        Me.wrkNavn.Left = 0.062!
        Me.wrkNavn.Name = "wrkNavn"
        Me.wrkNavn.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9.75pt"
        Me.wrkNavn.Text = Nothing
        Me.wrkNavn.Top = 0.647!
        Me.wrkNavn.Width = 6.5625!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 0.062!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.5944999!
        Me.Line3.Width = 3.6875!
        Me.Line3.X1 = 0.062!
        Me.Line3.X2 = 3.7495!
        Me.Line3.Y1 = 0.5944999!
        Me.Line3.Y2 = 0.5944999!
        '
        'Line5
        '
        Me.Line5.Height = 0!
        Me.Line5.Left = 0.0625!
        Me.Line5.LineColor = System.Drawing.Color.Gray
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0!
        Me.Line5.Width = 7.0!
        Me.Line5.X1 = 0.0625!
        Me.Line5.X2 = 7.0625!
        Me.Line5.Y1 = 0!
        Me.Line5.Y2 = 0!
        '
        'wrkTitle
        '
        Me.wrkTitle.Height = 0.1875!
        Me.wrkTitle.HyperLink = Nothing
        Me.wrkTitle.Left = 0.062!
        Me.wrkTitle.Name = "wrkTitle"
        Me.wrkTitle.Style = "ddo-char-set: 0; font-weight: normal; font-size: 9.75pt"
        Me.wrkTitle.Text = Nothing
        Me.wrkTitle.Top = 0.8345!
        Me.wrkTitle.Width = 6.5625!
        '
        'rptGenEpikrise
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.145833!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
                    "al; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.tOverskrift, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tTekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DNummer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblForfall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Telefon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Kommune, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.S1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.S2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.S3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.S4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wrkNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wrkTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    Private Sub rptGenEpikrise_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' i is reset only here, at report start.
        i = 1
        ' These resource strings replace the designer captions, such as "Dato:" and "Pasientnr.:".
        ' The captions therefore follow the language of the loaded resources.
        lblForfall.Text = LoadResString(1102)
        lblPasientnr.Text = LoadResString(1103)

        Label1.Text = LoadResString(4867)
        Label2.Text = LoadResString(1105)
        ' Languages 1 and 4 take a different birth-date label resource than the rest.
        Select Case OpusLang
            Case 1, 4
                Label3.Text = LoadResString(181)
            Case Else
                Label3.Text = LoadResString(1106)
        End Select

        ' Replaces the designer greeting text in the footer with a resource string.
        Label12.Text = LoadResString(1107)
    End Sub

    ''' <summary>
    ''' Prints the Detail section once per section, seven times for the same record. i picks the
    ''' section: 1 diagnosis, 2 plan, 3 X-ray, 4 surgery, 5 medication, 6 outcome, 7 comment. rs
    ''' must be set before the report runs.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Once all seven sections are done, later calls return without changing the layout action.
        If i >= 8 Then Exit Sub
        ' Each case reads one field and a matching heading resource. The heading IDs run 1109,
        ' 1110, 1108, 1111, 1112, 1113, 1114, so case 3 is out of numeric order.
        Select Case i
            Case 1
                ' A section with an empty field clears its heading and text. The height check
                ' below then collapses the section, so it takes no space on the page.
                If Not DataKonv.IkkeNull(rs.Fields("Diag").Value) = "" Then
                    tOverskrift.Text = LoadResString(1109)
                    DNummer.Text = CStr(i)
                    ' The raw field value is assigned, not the IkkeNull result. This line is only
                    ' reached after that result has been found non-empty.
                    tTekst.Text = rs.Fields("Diag").Value
                Else
                    tOverskrift.Text = ""
                    tTekst.Text = ""
                    DNummer.Text = CStr(i)
                End If
            Case 2
                If Not DataKonv.IkkeNull(rs.Fields("Pla").Value) = "" Then
                    tOverskrift.Text = LoadResString(1110)
                    DNummer.Text = CStr(i)
                    tTekst.Text = rs.Fields("Pla").Value
                Else
                    tOverskrift.Text = ""
                    tTekst.Text = ""
                    DNummer.Text = CStr(i)
                End If
            Case 3
                If Not DataKonv.IkkeNull(rs.Fields("Norrador").Value) = "" Then
                    ' The same pattern as the other cases, but this one takes the lower heading
                    ' resource 1108.
                    tOverskrift.Text = LoadResString(1108)
                    DNummer.Text = CStr(i)
                    tTekst.Text = rs.Fields("Norrador").Value
                Else
                    tOverskrift.Text = ""
                    tTekst.Text = ""
                    DNummer.Text = CStr(i)
                End If
            Case 4
                If Not DataKonv.IkkeNull(rs.Fields("Kir").Value) = "" Then
                    tOverskrift.Text = LoadResString(1111)
                    DNummer.Text = CStr(i)
                    tTekst.Text = rs.Fields("Kir").Value
                Else
                    tOverskrift.Text = ""
                    tTekst.Text = ""
                    DNummer.Text = CStr(i)
                End If
            Case 5
                If Not DataKonv.IkkeNull(rs.Fields("Med").Value) = "" Then
                    tOverskrift.Text = LoadResString(1112)
                    DNummer.Text = CStr(i)
                    tTekst.Text = rs.Fields("Med").Value
                Else
                    tOverskrift.Text = ""
                    tTekst.Text = ""
                    DNummer.Text = CStr(i)
                End If
            Case 6
                If Not DataKonv.IkkeNull(rs.Fields("Utg1").Value) = "" Then
                    tOverskrift.Text = LoadResString(1113)
                    DNummer.Text = CStr(i)
                    tTekst.Text = rs.Fields("Utg1").Value
                Else
                    tOverskrift.Text = ""
                    tTekst.Text = ""
                    DNummer.Text = CStr(i)
                End If
            Case 7
                If Not DataKonv.IkkeNull(rs.Fields("Kommentar").Value) = "" Then
                    tOverskrift.Text = LoadResString(1114)
                    DNummer.Text = CStr(i)
                    tTekst.Text = rs.Fields("Kommentar").Value
                Else
                    tOverskrift.Text = ""
                    tTekst.Text = ""
                    DNummer.Text = CStr(i)
                End If
        End Select

        ' i moves on before the height and NextRecord checks, so after section 7 it equals 8.
        i = i + 1
        ' Only the body text decides visibility. For example, if Kir is empty on pass 4, tTekst is
        ' "" and the height becomes 0. A cleared heading with non-empty text cannot happen,
        ' because both are set together.
        If tTekst.Text = "" Then
            ' Zero height hides an empty section. Height is set on every pass because an earlier
            ' empty pass may have left it at 0.
            Detail.Height = 0
        Else
            ' Restores the full height. Without this, a section that follows an empty one would
            ' print at zero height and be lost.
            Detail.Height = orgDetailHeight
        End If

        ' Only after the seventh pass does the report move to the next record. Earlier passes
        ' print again over the same record, which keeps the same rs row across all seven sections.
        If i = 8 Then
            ' For example, on pass 7 i goes from 7 to 8, so NextRecord is added and rs can
            ' advance. Passes 1 to 6 reach the Else branch instead.
            LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
        Else
            ' Leaving out NextRecord makes the engine format Detail again on the same record.
            ' MoveLayout places the next block below the one just printed rather than on top of
            ' it.
            LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
        End If
    End Sub

    ''' <summary>
    ''' Runs once per page, so the footer number follows the engine's PageNumber as Detail blocks
    ''' spill onto later pages.
    ''' </summary>
    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        ' Prints the resource label, a space and the current page number.
        Sidenr.Text = LoadResString(1115) & " " & PageNumber
    End Sub
End Class
