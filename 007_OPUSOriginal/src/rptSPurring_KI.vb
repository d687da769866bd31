''' <summary>
''' Prints a payment reminder for a single invoice, with its journal rows, a fee row, a total and a
''' giro payment slip in the page footer. ReportStart opens a recordset of journal rows for
''' prnFaktId. Detail_Format then prints one row per record and, once the recordset is exhausted, a
''' single fee row from objReminderItem, adding each amount to FaktSum. ReportFooter_Format sets
''' GroupEnd, after which PageFooter_Format picks one of four slip builders by bBank and
''' WkrPrint.UseOCR. Each builder copies the public str fields, the Pasientnr label and the final
''' FaktSum into a new subreport. tmpADOCon and objReminderItem are read during the run, and this
''' class never assigns the str fields, so all of them must hold their values before the report
''' runs.
''' </summary>
Friend Class rptSPurring_KI
    Inherits DataDynamics.ActiveReports.ActiveReport
    Public WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Public WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Public lblFakturaDato As DataDynamics.ActiveReports.Label
    Public lblForfall As DataDynamics.ActiveReports.Label
    Public lblPasientnr As DataDynamics.ActiveReports.Label
    Public FakturaDato As DataDynamics.ActiveReports.Label
    Public Forfallsdato As DataDynamics.ActiveReports.Label
    Public Pasientnr As DataDynamics.ActiveReports.Label
    Public Label1 As DataDynamics.ActiveReports.Label
    Public Label6 As DataDynamics.ActiveReports.Label
    Public Label7 As DataDynamics.ActiveReports.Label
    Public DDato As DataDynamics.ActiveReports.Label
    Public DBesk As DataDynamics.ActiveReports.Label
    Public DBelop As DataDynamics.ActiveReports.Label
    Public DTotal As DataDynamics.ActiveReports.Label
    Public Label8 As DataDynamics.ActiveReports.Label
    Public Line2 As DataDynamics.ActiveReports.Line
    Public Tekst As DataDynamics.ActiveReports.TextBox
    Public txtCompany As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape2 As DataDynamics.ActiveReports.Shape
    Private WithEvents logo As DataDynamics.ActiveReports.Picture
    Private WithEvents header2 As DataDynamics.ActiveReports.Label
    Public WithEvents lblHeader As DataDynamics.ActiveReports.Label
    Public WithEvents lblBusinessName As DataDynamics.ActiveReports.Label
    Public WithEvents lblBusinessCity As DataDynamics.ActiveReports.Label
    Public WithEvents lblBusinessPostalCode As DataDynamics.ActiveReports.Label
    Public WithEvents lblBusinessPhone As DataDynamics.ActiveReports.Label
    Public WithEvents lblBusinessAddress2 As DataDynamics.ActiveReports.Label
    Public WithEvents lblBusinessAddress1 As DataDynamics.ActiveReports.Label
    Public WithEvents txtPatientAddress1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtPatientName As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtPatientPostalCode As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtPatientCity As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtPatientAddress2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents SubReportGiro As DataDynamics.ActiveReports.SubReport
    ''' <summary>
    ''' Opened in ReportStart, stepped through only by Detail_Format, and closed on ReportEnd
    ''' through ActiveReport_QueryClose.
    ''' </summary>
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Lowest Journal.Id included in the query, as returned by FinnFakturaJournalId for the current
    ''' invoice.
    ''' </summary>
    Dim JournalFaktId As Long
    ''' <summary>
    ''' Used by ReportStart both for the Id lookup and as the recordset's connection, so it must be
    ''' open before the report runs.
    ''' </summary>
    Public tmpADOCon As ADODB.Connection
    ''' <summary>
    ''' Read only by the fee row, for its text and its Gebyr amount.
    ''' </summary>
    Public objReminderItem As clsReminderItem
    ''' <summary>
    ''' False while the fee row is still to be printed; reset in ReportStart so a rerun prints the
    ''' fee again.
    ''' </summary>
    Private RptEnd As Boolean
    ''' <summary>
    ''' Stays False until the report footer formats; PageFooter_Format attaches no slip before then.
    ''' </summary>
    Private GroupEnd As Boolean
    ''' <summary>
    ''' Passed to the OCR builders, and shown as the reference on the bankgiro slip with OCR.
    ''' </summary>
    Public strOCRRef As String
    Public strName As String
    Public strAddress1 As String
    Public strAddress2 As String
    Public strCity As String
    Public strPostalcode As String
    Public strInvoiceDate As String
    Public strInterestDate As String
    Public strInvoiceNumber As String
    ''' <summary>
    ''' Kept from the constructor and read only in PageFooter_Format to choose bankgiro or plusgiro.
    ''' </summary>
    Public bBank As Boolean

    ''' <summary>
    ''' bank True selects a bank giro slip and False a postal giro slip. WkrPrint.UseOCR then picks
    ''' the variant with or without an OCR row.
    ''' </summary>
    Public Sub New(ByVal bank As Boolean)
        MyBase.New()

        InitializeComponent()

        bBank = bank

        ' These margins are applied after InitializeComponent, so they replace the margins set
        ' there.
        Me.PageSettings.Margins.Left = 0
        Me.PageSettings.Margins.Top = 0.4
        Me.PageSettings.Margins.Right = 0
        Me.PageSettings.Margins.Bottom = 0.45


    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSPurring_KI))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.DDato = New DataDynamics.ActiveReports.Label
        Me.DBesk = New DataDynamics.ActiveReports.Label
        Me.DBelop = New DataDynamics.ActiveReports.Label
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.txtCompany = New DataDynamics.ActiveReports.TextBox
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.lblFakturaDato = New DataDynamics.ActiveReports.Label
        Me.lblForfall = New DataDynamics.ActiveReports.Label
        Me.lblPasientnr = New DataDynamics.ActiveReports.Label
        Me.FakturaDato = New DataDynamics.ActiveReports.Label
        Me.Forfallsdato = New DataDynamics.ActiveReports.Label
        Me.Pasientnr = New DataDynamics.ActiveReports.Label
        Me.logo = New DataDynamics.ActiveReports.Picture
        Me.header2 = New DataDynamics.ActiveReports.Label
        Me.Shape2 = New DataDynamics.ActiveReports.Shape
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.lblBusinessName = New DataDynamics.ActiveReports.Label
        Me.lblBusinessCity = New DataDynamics.ActiveReports.Label
        Me.lblBusinessPostalCode = New DataDynamics.ActiveReports.Label
        Me.lblBusinessPhone = New DataDynamics.ActiveReports.Label
        Me.lblBusinessAddress2 = New DataDynamics.ActiveReports.Label
        Me.lblBusinessAddress1 = New DataDynamics.ActiveReports.Label
        Me.txtPatientAddress1 = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientName = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientPostalCode = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientCity = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientAddress2 = New DataDynamics.ActiveReports.TextBox
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.SubReportGiro = New DataDynamics.ActiveReports.SubReport
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.Tekst = New DataDynamics.ActiveReports.TextBox
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.DTotal = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        CType(Me.DDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBesk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFakturaDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblForfall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FakturaDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Forfallsdato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.header2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DDato, Me.DBesk, Me.DBelop})
        Me.Detail.Height = 0.1875!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'DDato
        '
        Me.DDato.Height = 0.1875!
        Me.DDato.HyperLink = Nothing
        Me.DDato.Left = 0.4270833!
        Me.DDato.Name = "DDato"
        Me.DDato.Style = "font-family: Arial; font-size: 8.5pt; ddo-char-set: 1"
        Me.DDato.Text = Nothing
        Me.DDato.Top = 0.0!
        Me.DDato.Width = 0.6875!
        '
        'DBesk
        '
        Me.DBesk.Height = 0.1875!
        Me.DBesk.HyperLink = Nothing
        Me.DBesk.Left = 1.177083!
        Me.DBesk.Name = "DBesk"
        Me.DBesk.Style = "font-family: Arial; font-size: 8.5pt; ddo-char-set: 1"
        Me.DBesk.Text = Nothing
        Me.DBesk.Top = 0.0!
        Me.DBesk.Width = 5.5625!
        '
        'DBelop
        '
        Me.DBelop.Height = 0.1875!
        Me.DBelop.HyperLink = Nothing
        Me.DBelop.Left = 6.802083!
        Me.DBelop.Name = "DBelop"
        Me.DBelop.Style = "font-family: Arial; font-size: 8.5pt; text-align: right; ddo-char-set: 1"
        Me.DBelop.Text = Nothing
        Me.DBelop.Top = 0.0!
        Me.DBelop.Width = 0.625!
        '
        'ReportHeader
        '
        Me.ReportHeader.Height = 0.0!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.KeepTogether = True
        Me.ReportFooter.Name = "ReportFooter"
        Me.ReportFooter.PrintAtBottom = True
        '
        'txtCompany
        '
        Me.txtCompany.Height = 0.1875!
        Me.txtCompany.Left = 0.353!
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Style = "font-family: Arial; font-size: 8.5pt; ddo-char-set: 1"
        Me.txtCompany.Text = Nothing
        Me.txtCompany.Top = 0.052!
        Me.txtCompany.Width = 6.958333!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.35!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.0!
        Me.Line1.Width = 7.03!
        Me.Line1.X1 = 0.35!
        Me.Line1.X2 = 7.38!
        Me.Line1.Y1 = 0.0!
        Me.Line1.Y2 = 0.0!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape1, Me.lblHeader, Me.lblFakturaDato, Me.lblForfall, Me.lblPasientnr, Me.FakturaDato, Me.Forfallsdato, Me.Pasientnr, Me.logo, Me.header2, Me.Shape2, Me.Label6, Me.Label7, Me.Label1, Me.lblBusinessName, Me.lblBusinessCity, Me.lblBusinessPostalCode, Me.lblBusinessPhone, Me.lblBusinessAddress2, Me.lblBusinessAddress1, Me.txtPatientAddress1, Me.txtPatientName, Me.txtPatientPostalCode, Me.txtPatientCity, Me.txtPatientAddress2})
        Me.PageHeader.Height = 2.732!
        Me.PageHeader.Name = "PageHeader"
        '
        'Shape1
        '
        Me.Shape1.Height = 0.5!
        Me.Shape1.Left = 2.99!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 20.0!
        Me.Shape1.Style = DataDynamics.ActiveReports.ShapeType.RoundRect
        Me.Shape1.Top = 0.336!
        Me.Shape1.Width = 4.8!
        '
        'lblHeader
        '
        Me.lblHeader.Height = 0.2755905!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 3.647!
        Me.lblHeader.MultiLine = False
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "font-family: Arial; font-size: 14pt; font-weight: bold; ddo-char-set: 1"
        Me.lblHeader.Text = "Betalningspåminnelse"
        Me.lblHeader.Top = 0.0!
        Me.lblHeader.Width = 5.0!
        '
        'lblFakturaDato
        '
        Me.lblFakturaDato.Height = 0.1972222!
        Me.lblFakturaDato.HyperLink = Nothing
        Me.lblFakturaDato.Left = 3.08!
        Me.lblFakturaDato.MultiLine = False
        Me.lblFakturaDato.Name = "lblFakturaDato"
        Me.lblFakturaDato.Style = "font-size: 8pt; vertical-align: middle; ddo-char-set: 1"
        Me.lblFakturaDato.Text = "Påminnelsedatum:"
        Me.lblFakturaDato.Top = 0.5630002!
        Me.lblFakturaDato.Width = 1.18125!
        '
        'lblForfall
        '
        Me.lblForfall.Height = 0.1965278!
        Me.lblForfall.HyperLink = Nothing
        Me.lblForfall.Left = 5.074!
        Me.lblForfall.MultiLine = False
        Me.lblForfall.Name = "lblForfall"
        Me.lblForfall.Style = "font-size: 8pt; vertical-align: middle; ddo-char-set: 1"
        Me.lblForfall.Text = "Förfallodatum:"
        Me.lblForfall.Top = 0.5640001!
        Me.lblForfall.Width = 0.9354166!
        '
        'lblPasientnr
        '
        Me.lblPasientnr.Height = 0.2!
        Me.lblPasientnr.HyperLink = Nothing
        Me.lblPasientnr.Left = 3.095!
        Me.lblPasientnr.MultiLine = False
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Style = "font-size: 8pt; vertical-align: middle; ddo-char-set: 1"
        Me.lblPasientnr.Text = "Patientid"
        Me.lblPasientnr.Top = 0.361!
        Me.lblPasientnr.Width = 0.55!
        '
        'FakturaDato
        '
        Me.FakturaDato.Height = 0.1979167!
        Me.FakturaDato.HyperLink = Nothing
        Me.FakturaDato.Left = 4.261001!
        Me.FakturaDato.Name = "FakturaDato"
        Me.FakturaDato.Style = "font-size: 8pt; vertical-align: middle; ddo-char-set: 1"
        Me.FakturaDato.Text = Nothing
        Me.FakturaDato.Top = 0.5630002!
        Me.FakturaDato.Width = 0.8125!
        '
        'Forfallsdato
        '
        Me.Forfallsdato.Height = 0.1979167!
        Me.Forfallsdato.HyperLink = Nothing
        Me.Forfallsdato.Left = 6.009001!
        Me.Forfallsdato.Name = "Forfallsdato"
        Me.Forfallsdato.Style = "font-size: 8pt; vertical-align: middle; ddo-char-set: 1"
        Me.Forfallsdato.Text = Nothing
        Me.Forfallsdato.Top = 0.5640001!
        Me.Forfallsdato.Width = 0.8125!
        '
        'Pasientnr
        '
        Me.Pasientnr.Height = 0.2!
        Me.Pasientnr.HyperLink = Nothing
        Me.Pasientnr.Left = 3.645!
        Me.Pasientnr.Name = "Pasientnr"
        Me.Pasientnr.Style = "font-size: 8pt; vertical-align: middle; ddo-char-set: 1"
        Me.Pasientnr.Text = Nothing
        Me.Pasientnr.Top = 0.3630001!
        Me.Pasientnr.Width = 0.616!
        '
        'logo
        '
        Me.logo.Height = 1.0!
        Me.logo.HyperLink = Nothing
        Me.logo.ImageData = CType(resources.GetObject("logo.ImageData"), System.IO.Stream)
        Me.logo.Left = 0.312!
        Me.logo.Name = "logo"
        Me.logo.Top = 0.0!
        Me.logo.Width = 2.4!
        '
        'header2
        '
        Me.header2.Height = 0.1979167!
        Me.header2.HyperLink = Nothing
        Me.header2.Left = 0.312!
        Me.header2.Name = "header2"
        Me.header2.Style = "font-family: Arial; font-size: 8.5pt; font-weight: bold"
        Me.header2.Text = "Fakturan avser:"
        Me.header2.Top = 2.263!
        Me.header2.Width = 3.7!
        '
        'Shape2
        '
        Me.Shape2.Height = 0.271!
        Me.Shape2.Left = 0.312!
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 20.0!
        Me.Shape2.Style = DataDynamics.ActiveReports.ShapeType.RoundRect
        Me.Shape2.Top = 2.461!
        Me.Shape2.Width = 7.502!
        '
        'Label6
        '
        Me.Label6.Height = 0.1875!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 1.231083!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-family: Arial; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.Label6.Text = "Beskrivning"
        Me.Label6.Top = 2.49475!
        Me.Label6.Width = 5.624917!
        '
        'Label7
        '
        Me.Label7.Height = 0.1875!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.856083!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-family: Arial; font-size: 8.5pt; font-weight: bold; text-align: right; dd" & _
            "o-char-set: 1"
        Me.Label7.Text = "Arvode"
        Me.Label7.Top = 2.49475!
        Me.Label7.Width = 0.625!
        '
        'Label1
        '
        Me.Label1.Height = 0.1875!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.4810833!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-family: Arial; font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.Label1.Text = "Datum"
        Me.Label1.Top = 2.49475!
        Me.Label1.Width = 0.7499167!
        '
        'lblBusinessName
        '
        Me.lblBusinessName.Height = 0.2!
        Me.lblBusinessName.HyperLink = Nothing
        Me.lblBusinessName.Left = 0.312!
        Me.lblBusinessName.Name = "lblBusinessName"
        Me.lblBusinessName.Style = ""
        Me.lblBusinessName.Text = "Namn"
        Me.lblBusinessName.Top = 1.071!
        Me.lblBusinessName.Width = 3.7!
        '
        'lblBusinessCity
        '
        Me.lblBusinessCity.Height = 0.2!
        Me.lblBusinessCity.HyperLink = Nothing
        Me.lblBusinessCity.Left = 0.9119998!
        Me.lblBusinessCity.Name = "lblBusinessCity"
        Me.lblBusinessCity.Style = ""
        Me.lblBusinessCity.Text = "City"
        Me.lblBusinessCity.Top = 1.663!
        Me.lblBusinessCity.Width = 3.1!
        '
        'lblBusinessPostalCode
        '
        Me.lblBusinessPostalCode.Height = 0.2!
        Me.lblBusinessPostalCode.HyperLink = Nothing
        Me.lblBusinessPostalCode.Left = 0.312!
        Me.lblBusinessPostalCode.Name = "lblBusinessPostalCode"
        Me.lblBusinessPostalCode.Style = ""
        Me.lblBusinessPostalCode.Text = "Post"
        Me.lblBusinessPostalCode.Top = 1.665!
        Me.lblBusinessPostalCode.Width = 0.6000001!
        '
        'lblBusinessPhone
        '
        Me.lblBusinessPhone.Height = 0.2!
        Me.lblBusinessPhone.HyperLink = Nothing
        Me.lblBusinessPhone.Left = 0.312!
        Me.lblBusinessPhone.Name = "lblBusinessPhone"
        Me.lblBusinessPhone.Style = ""
        Me.lblBusinessPhone.Text = "Tel: "
        Me.lblBusinessPhone.Top = 1.863!
        Me.lblBusinessPhone.Width = 3.7!
        '
        'lblBusinessAddress2
        '
        Me.lblBusinessAddress2.Height = 0.2!
        Me.lblBusinessAddress2.HyperLink = Nothing
        Me.lblBusinessAddress2.Left = 0.312!
        Me.lblBusinessAddress2.Name = "lblBusinessAddress2"
        Me.lblBusinessAddress2.Style = ""
        Me.lblBusinessAddress2.Text = "Postadress:"
        Me.lblBusinessAddress2.Top = 1.467!
        Me.lblBusinessAddress2.Width = 3.7!
        '
        'lblBusinessAddress1
        '
        Me.lblBusinessAddress1.Height = 0.2!
        Me.lblBusinessAddress1.HyperLink = Nothing
        Me.lblBusinessAddress1.Left = 0.312!
        Me.lblBusinessAddress1.Name = "lblBusinessAddress1"
        Me.lblBusinessAddress1.Style = ""
        Me.lblBusinessAddress1.Text = "Besöksadress: "
        Me.lblBusinessAddress1.Top = 1.269!
        Me.lblBusinessAddress1.Width = 3.7!
        '
        'txtPatientAddress1
        '
        Me.txtPatientAddress1.Height = 0.2!
        Me.txtPatientAddress1.Left = 5.175!
        Me.txtPatientAddress1.Name = "txtPatientAddress1"
        Me.txtPatientAddress1.Text = "Address1"
        Me.txtPatientAddress1.Top = 1.4!
        Me.txtPatientAddress1.Width = 2.702!
        '
        'txtPatientName
        '
        Me.txtPatientName.Height = 0.2!
        Me.txtPatientName.Left = 5.175!
        Me.txtPatientName.Name = "txtPatientName"
        Me.txtPatientName.Text = "Patient namn"
        Me.txtPatientName.Top = 1.2!
        Me.txtPatientName.Width = 2.702!
        '
        'txtPatientPostalCode
        '
        Me.txtPatientPostalCode.Height = 0.1979167!
        Me.txtPatientPostalCode.Left = 5.175!
        Me.txtPatientPostalCode.Name = "txtPatientPostalCode"
        Me.txtPatientPostalCode.Text = "Post"
        Me.txtPatientPostalCode.Top = 1.794!
        Me.txtPatientPostalCode.Width = 1.402!
        '
        'txtPatientCity
        '
        Me.txtPatientCity.Height = 0.2!
        Me.txtPatientCity.Left = 5.775002!
        Me.txtPatientCity.Name = "txtPatientCity"
        Me.txtPatientCity.Text = "City"
        Me.txtPatientCity.Top = 1.792!
        Me.txtPatientCity.Width = 2.102!
        '
        'txtPatientAddress2
        '
        Me.txtPatientAddress2.Height = 0.2!
        Me.txtPatientAddress2.Left = 5.175!
        Me.txtPatientAddress2.Name = "txtPatientAddress2"
        Me.txtPatientAddress2.Text = "Address2"
        Me.txtPatientAddress2.Top = 1.6!
        Me.txtPatientAddress2.Width = 2.702!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.SubReportGiro, Me.txtCompany, Me.Line1})
        Me.PageFooter.Height = 4.093339!
        Me.PageFooter.Name = "PageFooter"
        '
        'SubReportGiro
        '
        Me.SubReportGiro.CloseBorder = False
        Me.SubReportGiro.Height = 3.484252!
        Me.SubReportGiro.Left = 0.012!
        Me.SubReportGiro.Name = "SubReportGiro"
        Me.SubReportGiro.Report = Nothing
        Me.SubReportGiro.ReportName = "SubReportGiro"
        Me.SubReportGiro.Top = 0.412!
        Me.SubReportGiro.Width = 8.019686!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.CanShrink = True
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Tekst, Me.Label8, Me.DTotal, Me.Line2})
        Me.GroupFooter1.Height = 0.3958333!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'Tekst
        '
        Me.Tekst.Height = 0.1875!
        Me.Tekst.Left = 0.3854167!
        Me.Tekst.Name = "Tekst"
        Me.Tekst.Style = "font-family: Arial; font-size: 8.5pt; ddo-char-set: 1"
        Me.Tekst.Text = Nothing
        Me.Tekst.Top = 0.09375!
        Me.Tekst.Width = 5.375!
        '
        'Label8
        '
        Me.Label8.Height = 0.1875!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 5.948!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-family: Arial; font-size: 8.5pt; font-weight: bold; text-align: right; ddo-" & _
            "char-set: 1"
        Me.Label8.Text = "Totalsumma:"
        Me.Label8.Top = 0.09375!
        Me.Label8.Width = 0.8228326!
        '
        'DTotal
        '
        Me.DTotal.Height = 0.1875!
        Me.DTotal.HyperLink = Nothing
        Me.DTotal.Left = 6.802083!
        Me.DTotal.Name = "DTotal"
        Me.DTotal.Style = "font-family: Arial; font-size: 9.75pt; text-align: right; ddo-char-set: 1"
        Me.DTotal.Text = Nothing
        Me.DTotal.Top = 0.09375!
        Me.DTotal.Width = 0.625!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 6.104167!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.05208333!
        Me.Line2.Width = 1.32103!
        Me.Line2.X1 = 6.104167!
        Me.Line2.X2 = 7.425197!
        Me.Line2.Y1 = 0.05208333!
        Me.Line2.Y2 = 0.05208333!
        '
        'rptSPurring_KI
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 8.09375!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        CType(Me.DDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBesk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFakturaDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblForfall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FakturaDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Forfallsdato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.header2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Cancel and CloseMode are ignored. On Error Resume Next keeps this from throwing if rs was
    ''' never created or opened.
    ''' </summary>
    Private Sub ActiveReport_QueryClose(ByVal Cancel As Integer, ByVal CloseMode As Integer)
        On Error Resume Next

        ' State 0 is ADO's closed state, so Close is only called on an open recordset.
        If rs.State <> 0 Then rs.Close()
        rs = Nothing

    End Sub

    Private Sub rptSPurring_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        ' Reuses the close logic with dummy arguments, which that method ignores.
        ActiveReport_QueryClose(0, 0)
    End Sub

    Private Sub rptSPurring_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        ' A fresh recordset is made on every run. It is opened forward-only and read-only, so
        ' Detail_Format can pass through the rows only once, in Dato order.
        rs = New ADODB.Recordset

        ' Only journal rows with an Id at or above the one returned here are listed, so entries
        ' before that point on the same invoice are left out.
        JournalFaktId = FinnFakturaJournalId(prnFaktId, tmpADOCon)
        ' Öppna recordset
        rs.Open( _
                "SELECT Dato,Hon,FaktHon,Tekst,UtskTekst From Journal WHERE (((Journal.FaktID)=" & prnFaktId & ") AND ((Journal.Kode)=2000 Or (Journal.Kode)=2100 Or (Journal.Kode)=2200 Or (Journal.Kode)=2300 Or (Journal.Kode)=3200 Or (Journal.Kode)=22000 Or (Journal.Kode)=22001) AND ((Journal.Id)>=" & JournalFaktId & ")) Order By Dato;", _
                tmpADOCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' FaktSum is only accumulated in Detail_Format and is read by the giro slips. It must be
        ' zeroed here before the first row is formatted.
        FaktSum = 0
        ' GroupEnd is not reset here; only the fee-row flag is.
        RptEnd = False
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Each failing statement is skipped and the next one runs. A failed assignment therefore
        ' leaves that label with the text from the previous pass.
        On Error Resume Next
        'Output the fields to the report if a record exists
        If Not (rs.EOF) Then
            ' "Short Date" follows the current culture, as do the number formats below.
            DDato.Text = Format(rs.Fields("Dato").Value, "Short Date")
            ' UtskTekst, when present, wins over Tekst.
            If IsDBNull(rs.Fields("UtskTekst").Value) Then
                DBesk.Text = DataKonv.IkkeNull(rs.Fields("Tekst").Value)
            Else
                DBesk.Text = rs.Fields("UtskTekst").Value
            End If
            ' Hon wins even when FaktHon is also set. For example, Hon 500 and FaktHon 450 print
            ' as 500.00.
            If Not IsDBNull(rs.Fields("Hon").Value) Then
                DBelop.Text = Format(rs.Fields("Hon").Value, "#,##0.00")
            ElseIf Not IsDBNull(rs.Fields("FaktHon").Value) Then
                DBelop.Text = Format(rs.Fields("FaktHon").Value, "#,##0.00")
            Else
                ' The labels keep their text between Detail passes, so this clears the previous
                ' row's amount when both fields are null.
                DBelop.Text = ""
            End If
            ' The sum, like the amount shown above, prefers Hon and falls back to FaktHon.
            If Not IsDBNull(rs.Fields("Hon").Value) Then
                FaktSum = FaktSum + rs.Fields("Hon").Value
            ElseIf Not IsDBNull(rs.Fields("FaktHon").Value) Then
                FaktSum = FaktSum + rs.Fields("FaktHon").Value
            End If

            'Move to the next record
            rs.MoveNext()
            ' The rows come from rs rather than a bound data source, so the report stays on its
            ' one record and each pass reads the row after MoveNext; the fee line takes NextRecord.
            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
        ElseIf Not RptEnd Then
            ' The fee row is dated with today's date, not a journal date.
            DDato.Text = Format(Now, "Short Date")
            ' The fee row's description comes from the reminder item, not from the Journal table.
            DBesk.Text = objReminderItem.JournalText
            ' If Gebyr is DBNull, the fee row shows no amount and adds nothing to the total.
            If Not IsDBNull(objReminderItem.Gebyr) Then
                ' When Gebyr is null DBelop is not cleared here, so it may still hold the amount
                ' from the last journal row.
                DBelop.Text = Format(objReminderItem.Gebyr, "#,##0.00")
                FaktSum = FaktSum + objReminderItem.Gebyr
            End If
            If rs.EOF Then
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            Else
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
            End If
            ' Any later Detail pass with rs at EOF finds both conditions false and prints nothing
            ' new.
            RptEnd = True
        End If
        ' Set on every Detail pass, so after the fee row the footer shows the final total
        ' including the fee.
        DTotal.Text = Format(FaktSum, "#,##0.00")
    End Sub

    ''' <summary>
    ''' The giro slip is only built once GroupEnd has been set by ReportFooter_Format, so it is
    ''' filled in after every Detail row and the fee row have been added to FaktSum. Before that,
    ''' SubReportGiro keeps its Report of Nothing.
    ''' </summary>
    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        ' If a slip builder fails, the error is swallowed and SubReportGiro keeps its previous
        ' Report.
        On Error Resume Next

        If GroupEnd Then
            'Bankgiro
            If bBank Then
                ' Choice of slip: bank with OCR uses createBG41, bank without OCR uses createBG45,
                ' postal with OCR uses createPG14, postal without OCR uses createPG16. For
                ' example, bBank False with UseOCR True builds the plusgiro slip with an OCR row.
                If WkrPrint.UseOCR Then
                    createBG41()
                Else
                    createBG45()
                End If
            Else
                If WkrPrint.UseOCR Then
                    createPG14()
                Else
                    createPG16()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds a new plusgiro slip with an OCR row on each call and replaces whatever slip
    ''' SubReportGiro held before.
    ''' </summary>
    Sub createPG14()
        Dim rpt As New rptPlusgiro14

        rpt.artxtName.Text = strName
        rpt.artxtAddress1.Text = strAddress1
        rpt.artxtAddress2.Text = strAddress2
        rpt.artxtCity.Text = strCity
        rpt.artxtPostalcode.Text = strPostalcode
        rpt.artxtReceiver.Text = WkrPrint.GetPaymentReceiverName()
        rpt.artxtReceiver.Text = WkrPrint.GetPaymentReceiverName()
        ' The same PGkonto is printed here and encoded into the OCR row below.
        rpt.artxtAccountnumber.Text = WkrPrint.PGkonto
        ' Copied from the Pasientnr label, so that label must already hold the patient id when the
        ' footer formats.
        rpt.artxtPatientId.Text = Pasientnr.Text
        rpt.artxtInvoicenumber.Text = strInvoiceNumber
        rpt.artxtInvoicedate.Text = strInvoiceDate
        rpt.artxtInterestdate.Text = strInterestDate
        ' The OCR row is built from the final FaktSum, so this must only run after the fee row has
        ' been counted.
        rpt.artxtOcrRow.Text = CreateSEOCRPostGiro(strOCRRef, WkrPrint.PGkonto, FaktSum)


        Me.SubReportGiro.Report = rpt

    End Sub

    ''' <summary>
    ''' Plusgiro slip without an OCR row; the amount is printed split into kronor and öre fields.
    ''' </summary>
    Sub createPG16()
        Dim rpt As New rptPlusgiro16
        rpt.artxtName.Text = strName
        rpt.artxtAddress1.Text = strAddress1
        rpt.artxtAddress2.Text = strAddress2
        rpt.artxtCity.Text = strCity
        rpt.artxtPostalcode.Text = strPostalcode
        rpt.artxtReceiver.Text = WkrPrint.GetPaymentReceiverName()
        rpt.artxtReceiver.Text = WkrPrint.GetPaymentReceiverName()
        rpt.artxtAccountnumber.Text = WkrPrint.PGkonto
        rpt.artxtPatientId.Text = Pasientnr.Text
        rpt.artxtInvoicenumber.Text = strInvoiceNumber
        rpt.artxtInvoicedate.Text = strInvoiceDate
        rpt.artxtInterestdate.Text = strInterestDate
        ' Splits the formatted total into kronor and öre by dropping the separator and the two
        ' decimals. For example, 1234.5 formats as "1,234.50", giving kronor "1,234" and öre "50".
        rpt.artxtKronor.Text = Left(Format(FaktSum, "#,##0.00"), Len(Format(FaktSum, "#,##0.00")) - 3)
        ' For a total of 0 the formatted text is "0.00", which gives kronor "0" and öre "00".
        rpt.artxtOre.Text = Right(Format(FaktSum, "#,##0.00"), 2)
        Me.SubReportGiro.Report = rpt

    End Sub

    ''' <summary>
    ''' Bankgiro slip with an OCR row; it uses WkrPrint.KtoNr where the plusgiro slips use PGkonto.
    ''' </summary>
    Sub createBG41()

        Dim rpt As New rptBankgiro41

        rpt.artxtName.Text = strName
        rpt.artxtAddress1.Text = strAddress1
        rpt.artxtAddress2.Text = strAddress2
        rpt.artxtCity.Text = strCity
        rpt.artxtPostalcode.Text = strPostalcode
        rpt.artxtReceivername.Text = WkrPrint.GetPaymentReceiverName()
        ' KtoNr is shown as the account text here and is also the account passed to CreateSEOCRBG
        ' below.
        rpt.artxtAccountText.Text = WkrPrint.KtoNr

        rpt.artxtInvoiceDate.Text = strInvoiceDate
        rpt.artxtInterestDate.Text = strInterestDate
        rpt.artxtCustomer.Text = Pasientnr.Text
        rpt.artxtInvoicenr.Text = strInvoiceNumber

        ' Four spaces are appended after the OCR row text.
        rpt.artxtOCRrow.Text = CreateSEOCRBG(strOCRRef, WkrPrint.KtoNr, FaktSum) & Space(4)

        ' The plain reference is printed as well as being encoded in the OCR row.
        rpt.artxtReference.Text = strOCRRef

        Me.SubReportGiro.Report = rpt


    End Sub

    ''' <summary>
    ''' Bankgiro slip without an OCR row; the only amount on it is the formatted total.
    ''' </summary>
    Sub createBG45()
        Dim rpt As New rptBankgiro45
        rpt.artxtName.Text = strName
        rpt.artxtAddress1.Text = strAddress1
        rpt.artxtAddress2.Text = strAddress2
        rpt.artxtCity.Text = strCity
        rpt.artxtPostalcode.Text = strPostalcode
        rpt.artxtReceiver.Text = WkrPrint.GetPaymentReceiverName()
        rpt.artxtAccountNumber.Text = WkrPrint.KtoNr
        rpt.artxtInvoiceDate.Text = strInvoiceDate
        rpt.artxtInterestDate.Text = strInterestDate
        rpt.artxtPatientId.Text = Pasientnr.Text
        rpt.artxtInvoiceNumber.Text = strInvoiceNumber
        ' Uses the same "#,##0.00" format as DTotal, so the slip and the printed total match.
        rpt.artxtAmount.Text = Format(FaktSum, "#,##0.00")
        Me.SubReportGiro.Report = rpt

    End Sub

    ''' <summary>
    ''' ReportFooter has zero height and PrintAtBottom set, so this handler exists only to set the
    ''' flag that PageFooter_Format checks.
    ''' </summary>
    Private Sub ReportFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportFooter.Format
        ' Setting GroupEnd here is what lets PageFooter_Format attach the payment slip.
        GroupEnd = True
    End Sub

End Class
