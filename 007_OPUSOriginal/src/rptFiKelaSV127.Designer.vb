Partial Public Class rptFiKelaSV127
    Inherits OPUS.Original.Sv127Report

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public lblPart4Title As DataDynamics.ActiveReports.Label = Nothing
    Public lblPart3Title As DataDynamics.ActiveReports.Label = Nothing
    Public lblProviderAccountNumber As DataDynamics.ActiveReports.Label = Nothing
    Public lblFormNameUpper As DataDynamics.ActiveReports.Label = Nothing
    Public Line50 As DataDynamics.ActiveReports.Line = Nothing
    Public shapeTraficInjury As DataDynamics.ActiveReports.Shape = Nothing
    Public shapeWorkAccident As DataDynamics.ActiveReports.Shape = Nothing
    Public lblDocumentTitle As DataDynamics.ActiveReports.Label = Nothing
    Public lblPart1Title As DataDynamics.ActiveReports.Label = Nothing
    Public lblPatName As DataDynamics.ActiveReports.Label = Nothing
    Public txtPatName As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblBirthDate As DataDynamics.ActiveReports.Label = Nothing
    Public txtBirthDate As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblTel As DataDynamics.ActiveReports.Label = Nothing
    Public txtTel As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblCostsReason As DataDynamics.ActiveReports.Label = Nothing
    Public lblTraficInjury As DataDynamics.ActiveReports.Label = Nothing
    Public lblWorkAccident As DataDynamics.ActiveReports.Label = Nothing
    Public lblInsuranceCompany As DataDynamics.ActiveReports.Label = Nothing
    Public lblPart2Title As DataDynamics.ActiveReports.Label = Nothing
    Public lblPatAssure As DataDynamics.ActiveReports.Label = Nothing
    Public lblCityDate As DataDynamics.ActiveReports.Label = Nothing
    Public lblSign As DataDynamics.ActiveReports.Label = Nothing
    Public lblAuthority As DataDynamics.ActiveReports.Label = Nothing
    Public lblAuthorityText As DataDynamics.ActiveReports.Label = Nothing
    Public lblProviderName As DataDynamics.ActiveReports.Label = Nothing
    Public txtProviderName As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblProviderSignDate As DataDynamics.ActiveReports.Label = Nothing
    Public txtProviderSignDate As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblProviderPatSign As DataDynamics.ActiveReports.Label = Nothing
    Public Line120 As DataDynamics.ActiveReports.Line = Nothing
    Public Line125 As DataDynamics.ActiveReports.Line = Nothing
    Public Line127 As DataDynamics.ActiveReports.Line = Nothing
    Public Line128 As DataDynamics.ActiveReports.Line = Nothing
    Public Line129 As DataDynamics.ActiveReports.Line = Nothing
    Public Line131 As DataDynamics.ActiveReports.Line = Nothing
    Public Line133 As DataDynamics.ActiveReports.Line = Nothing
    Public Line134 As DataDynamics.ActiveReports.Line = Nothing
    Public Line135 As DataDynamics.ActiveReports.Line = Nothing
    Public Line138 As DataDynamics.ActiveReports.Line = Nothing
    Public lblFormNameLower As DataDynamics.ActiveReports.Label = Nothing
    Public txtDateCity1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents lblEmail As DataDynamics.ActiveReports.Label
    Public WithEvents txtEmail As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblURL As DataDynamics.ActiveReports.Label
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblHeaderTitle As DataDynamics.ActiveReports.Label
    Friend WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Barcode As DataDynamics.ActiveReports.Barcode
    Public WithEvents lblPageNumber As DataDynamics.ActiveReports.Label
    Private WithEvents lblHeaderText As DataDynamics.ActiveReports.Label
    Public WithEvents Line119 As DataDynamics.ActiveReports.Line
    Private WithEvents lblPart1TitleSubText As DataDynamics.ActiveReports.Label
    Private WithEvents lblInfoPart1Text As DataDynamics.ActiveReports.Label
    Private WithEvents lblInfoPart1Symbol As DataDynamics.ActiveReports.Label
    Private WithEvents lblInfoPart2Symbol As DataDynamics.ActiveReports.Label
    Private WithEvents lblInfoPart2Text As DataDynamics.ActiveReports.Label
    Private WithEvents txtBankAccount As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblInfoPart3Symbol As DataDynamics.ActiveReports.Label
    Private WithEvents lblInfoPart3Text As DataDynamics.ActiveReports.Label
    Private WithEvents txtProviderAccountNumber As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents lblProviderEmployerNameAndPhone As DataDynamics.ActiveReports.Label
    Private WithEvents txtProviderNameAndPhone As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtInsuranceCompany As DataDynamics.ActiveReports.TextBox
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptFiKelaSV127))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtDateCity1 = New DataDynamics.ActiveReports.TextBox
        Me.lblPatAssure = New DataDynamics.ActiveReports.Label
        Me.lblCityDate = New DataDynamics.ActiveReports.Label
        Me.txtProviderSignDate = New DataDynamics.ActiveReports.TextBox
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.txtPatName = New DataDynamics.ActiveReports.TextBox
        Me.lblPart4Title = New DataDynamics.ActiveReports.Label
        Me.lblPart3Title = New DataDynamics.ActiveReports.Label
        Me.lblProviderAccountNumber = New DataDynamics.ActiveReports.Label
        Me.lblFormNameUpper = New DataDynamics.ActiveReports.Label
        Me.Line50 = New DataDynamics.ActiveReports.Line
        Me.shapeTraficInjury = New DataDynamics.ActiveReports.Shape
        Me.shapeWorkAccident = New DataDynamics.ActiveReports.Shape
        Me.lblDocumentTitle = New DataDynamics.ActiveReports.Label
        Me.lblPart1Title = New DataDynamics.ActiveReports.Label
        Me.lblBirthDate = New DataDynamics.ActiveReports.Label
        Me.txtBirthDate = New DataDynamics.ActiveReports.TextBox
        Me.lblTel = New DataDynamics.ActiveReports.Label
        Me.txtTel = New DataDynamics.ActiveReports.TextBox
        Me.lblCostsReason = New DataDynamics.ActiveReports.Label
        Me.lblTraficInjury = New DataDynamics.ActiveReports.Label
        Me.lblWorkAccident = New DataDynamics.ActiveReports.Label
        Me.lblInsuranceCompany = New DataDynamics.ActiveReports.Label
        Me.lblPart2Title = New DataDynamics.ActiveReports.Label
        Me.lblSign = New DataDynamics.ActiveReports.Label
        Me.lblAuthority = New DataDynamics.ActiveReports.Label
        Me.lblAuthorityText = New DataDynamics.ActiveReports.Label
        Me.lblProviderName = New DataDynamics.ActiveReports.Label
        Me.txtProviderName = New DataDynamics.ActiveReports.TextBox
        Me.lblProviderSignDate = New DataDynamics.ActiveReports.Label
        Me.lblProviderPatSign = New DataDynamics.ActiveReports.Label
        Me.Line120 = New DataDynamics.ActiveReports.Line
        Me.Line125 = New DataDynamics.ActiveReports.Line
        Me.Line127 = New DataDynamics.ActiveReports.Line
        Me.Line129 = New DataDynamics.ActiveReports.Line
        Me.Line131 = New DataDynamics.ActiveReports.Line
        Me.Line133 = New DataDynamics.ActiveReports.Line
        Me.Line134 = New DataDynamics.ActiveReports.Line
        Me.Line135 = New DataDynamics.ActiveReports.Line
        Me.Line138 = New DataDynamics.ActiveReports.Line
        Me.lblFormNameLower = New DataDynamics.ActiveReports.Label
        Me.lblEmail = New DataDynamics.ActiveReports.Label
        Me.txtEmail = New DataDynamics.ActiveReports.TextBox
        Me.lblURL = New DataDynamics.ActiveReports.Label
        Me.lblHeaderTitle = New DataDynamics.ActiveReports.Label
        Me.Barcode = New DataDynamics.ActiveReports.Barcode
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line128 = New DataDynamics.ActiveReports.Line
        Me.lblPatName = New DataDynamics.ActiveReports.Label
        Me.Line119 = New DataDynamics.ActiveReports.Line
        Me.lblPageNumber = New DataDynamics.ActiveReports.Label
        Me.lblHeaderText = New DataDynamics.ActiveReports.Label
        Me.lblPart1TitleSubText = New DataDynamics.ActiveReports.Label
        Me.lblInfoPart1Text = New DataDynamics.ActiveReports.Label
        Me.lblInfoPart1Symbol = New DataDynamics.ActiveReports.Label
        Me.lblInfoPart2Symbol = New DataDynamics.ActiveReports.Label
        Me.lblInfoPart2Text = New DataDynamics.ActiveReports.Label
        Me.txtBankAccount = New DataDynamics.ActiveReports.TextBox
        Me.lblInfoPart3Symbol = New DataDynamics.ActiveReports.Label
        Me.lblInfoPart3Text = New DataDynamics.ActiveReports.Label
        Me.txtInsuranceCompany = New DataDynamics.ActiveReports.TextBox
        Me.txtProviderAccountNumber = New DataDynamics.ActiveReports.TextBox
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.lblProviderEmployerNameAndPhone = New DataDynamics.ActiveReports.Label
        Me.txtProviderNameAndPhone = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtDateCity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatAssure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCityDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderSignDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPart4Title, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPart3Title, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderAccountNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFormNameUpper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDocumentTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPart1Title, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCostsReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTraficInjury, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWorkAccident, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInsuranceCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPart2Title, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAuthority, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAuthorityText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderSignDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderPatSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFormNameLower, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblURL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeaderTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeaderText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPart1TitleSubText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfoPart1Text, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfoPart1Symbol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfoPart2Symbol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfoPart2Text, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBankAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfoPart3Symbol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfoPart3Text, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsuranceCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderAccountNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderEmployerNameAndPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderNameAndPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtDateCity1, Me.lblPatAssure, Me.lblCityDate, Me.txtProviderSignDate, Me.TextBox1, Me.txtPatName, Me.lblPart4Title, Me.lblPart3Title, Me.lblProviderAccountNumber, Me.lblFormNameUpper, Me.Line50, Me.shapeTraficInjury, Me.shapeWorkAccident, Me.lblDocumentTitle, Me.lblPart1Title, Me.lblBirthDate, Me.txtBirthDate, Me.lblTel, Me.txtTel, Me.lblCostsReason, Me.lblTraficInjury, Me.lblWorkAccident, Me.lblInsuranceCompany, Me.lblPart2Title, Me.lblSign, Me.lblAuthority, Me.lblAuthorityText, Me.lblProviderName, Me.txtProviderName, Me.lblProviderSignDate, Me.lblProviderPatSign, Me.Line120, Me.Line125, Me.Line127, Me.Line129, Me.Line131, Me.Line133, Me.Line134, Me.Line135, Me.Line138, Me.lblFormNameLower, Me.lblEmail, Me.txtEmail, Me.lblURL, Me.lblHeaderTitle, Me.Barcode, Me.Line1, Me.Line128, Me.lblPatName, Me.Line119, Me.lblPageNumber, Me.lblHeaderText, Me.lblPart1TitleSubText, Me.lblInfoPart1Text, Me.lblInfoPart1Symbol, Me.lblInfoPart2Symbol, Me.lblInfoPart2Text, Me.txtBankAccount, Me.lblInfoPart3Symbol, Me.lblInfoPart3Text, Me.txtInsuranceCompany, Me.txtProviderAccountNumber, Me.Line2, Me.lblProviderEmployerNameAndPhone, Me.txtProviderNameAndPhone})
        Me.Detail.Height = 11.535!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'txtDateCity1
        '
        Me.txtDateCity1.Height = 0.23!
        Me.txtDateCity1.Left = 1.721!
        Me.txtDateCity1.Name = "txtDateCity1"
        Me.txtDateCity1.Style = "font-size: 8.25pt; vertical-align: bottom; ddo-char-set: 0"
        Me.txtDateCity1.Text = Nothing
        Me.txtDateCity1.Top = 6.35!
        Me.txtDateCity1.Width = 1.775!
        '
        'lblPatAssure
        '
        Me.lblPatAssure.Height = 0.1873989!
        Me.lblPatAssure.HyperLink = Nothing
        Me.lblPatAssure.Left = 1.723!
        Me.lblPatAssure.Name = "lblPatAssure"
        Me.lblPatAssure.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPatAssure.Text = "Vakuutan antamani tiedot oikeiksi."
        Me.lblPatAssure.Top = 5.97486!
        Me.lblPatAssure.Width = 5.948!
        '
        'lblCityDate
        '
        Me.lblCityDate.Height = 0.1771622!
        Me.lblCityDate.HyperLink = Nothing
        Me.lblCityDate.Left = 1.721!
        Me.lblCityDate.Name = "lblCityDate"
        Me.lblCityDate.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblCityDate.Text = "Päiväys"
        Me.lblCityDate.Top = 6.163001!
        Me.lblCityDate.Width = 1.775!
        '
        'txtProviderSignDate
        '
        Me.txtProviderSignDate.Height = 0.177!
        Me.txtProviderSignDate.Left = 1.723!
        Me.txtProviderSignDate.Name = "txtProviderSignDate"
        Me.txtProviderSignDate.Style = "font-size: 8.25pt; vertical-align: bottom; ddo-char-set: 0"
        Me.txtProviderSignDate.Text = Nothing
        Me.txtProviderSignDate.Top = 8.656!
        Me.txtProviderSignDate.Width = 1.75!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 1.653543!
        Me.TextBox1.Left = 0.757071!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "color: Black; font-family: Calibri; font-size: 8.25pt; ddo-char-set: 0"
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        Me.TextBox1.Top = 9.039148!
        Me.TextBox1.Width = 6.896929!
        '
        'txtPatName
        '
        Me.txtPatName.Height = 0.2519999!
        Me.txtPatName.Left = 3.473!
        Me.txtPatName.Name = "txtPatName"
        Me.txtPatName.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtPatName.Text = Nothing
        Me.txtPatName.Top = 3.481001!
        Me.txtPatName.Width = 4.200607!
        '
        'lblPart4Title
        '
        Me.lblPart4Title.Height = 0.3752885!
        Me.lblPart4Title.HyperLink = Nothing
        Me.lblPart4Title.Left = 0.757!
        Me.lblPart4Title.Name = "lblPart4Title"
        Me.lblPart4Title.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPart4Title.Text = "4                     Allekirjoitus"
        Me.lblPart4Title.Top = 5.98!
        Me.lblPart4Title.Width = 0.9540001!
        '
        'lblPart3Title
        '
        Me.lblPart3Title.Height = 0.5905476!
        Me.lblPart3Title.HyperLink = Nothing
        Me.lblPart3Title.Left = 0.756929!
        Me.lblPart3Title.Name = "lblPart3Title"
        Me.lblPart3Title.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPart3Title.Text = "3                Kustannusten syntyminen"
        Me.lblPart3Title.Top = 4.970162!
        Me.lblPart3Title.Width = 0.9540712!
        '
        'lblProviderAccountNumber
        '
        Me.lblProviderAccountNumber.Height = 0.1875!
        Me.lblProviderAccountNumber.HyperLink = Nothing
        Me.lblProviderAccountNumber.Left = 1.718!
        Me.lblProviderAccountNumber.Name = "lblProviderAccountNumber"
        Me.lblProviderAccountNumber.Style = "font-size: 8pt"
        Me.lblProviderAccountNumber.Text = "Valtuutetun tilinumero"
        Me.lblProviderAccountNumber.Top = 7.608!
        Me.lblProviderAccountNumber.Width = 5.951!
        '
        'lblFormNameUpper
        '
        Me.lblFormNameUpper.Height = 0.1980003!
        Me.lblFormNameUpper.HyperLink = Nothing
        Me.lblFormNameUpper.Left = 6.830732!
        Me.lblFormNameUpper.Name = "lblFormNameUpper"
        Me.lblFormNameUpper.Style = "font-size: 10pt"
        Me.lblFormNameUpper.Text = "SV 127"
        Me.lblFormNameUpper.Top = 1.26168!
        Me.lblFormNameUpper.Width = 0.7429998!
        '
        'Line50
        '
        Me.Line50.Height = 0.0!
        Me.Line50.Left = 0.0!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 9.054861!
        Me.Line50.Width = 0.0!
        Me.Line50.X1 = 0.0!
        Me.Line50.X2 = 0.0!
        Me.Line50.Y1 = 9.054861!
        Me.Line50.Y2 = 9.054861!
        '
        'shapeTraficInjury
        '
        Me.shapeTraficInjury.Height = 0.1875!
        Me.shapeTraficInjury.Left = 1.710935!
        Me.shapeTraficInjury.Name = "shapeTraficInjury"
        Me.shapeTraficInjury.RoundingRadius = 9.999999!
        Me.shapeTraficInjury.Top = 5.157164!
        Me.shapeTraficInjury.Width = 0.1875!
        '
        'shapeWorkAccident
        '
        Me.shapeWorkAccident.Height = 0.1875!
        Me.shapeWorkAccident.Left = 3.454929!
        Me.shapeWorkAccident.Name = "shapeWorkAccident"
        Me.shapeWorkAccident.RoundingRadius = 9.999999!
        Me.shapeWorkAccident.Top = 5.157164!
        Me.shapeWorkAccident.Width = 0.1875!
        '
        'lblDocumentTitle
        '
        Me.lblDocumentTitle.Height = 0.5306804!
        Me.lblDocumentTitle.HyperLink = Nothing
        Me.lblDocumentTitle.Left = 4.109!
        Me.lblDocumentTitle.Name = "lblDocumentTitle"
        Me.lblDocumentTitle.Style = "font-weight: bold; ddo-char-set: 0"
        Me.lblDocumentTitle.Text = "Hakemus" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Suomessa syntyneet" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sairaanhoito" & _
            "kustannukset"
        Me.lblDocumentTitle.Top = 1.262!
        Me.lblDocumentTitle.Width = 2.679922!
        '
        'lblPart1Title
        '
        Me.lblPart1Title.Height = 0.4408381!
        Me.lblPart1Title.HyperLink = Nothing
        Me.lblPart1Title.Left = 0.757!
        Me.lblPart1Title.Name = "lblPart1Title"
        Me.lblPart1Title.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPart1Title.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hakijan tiedot"
        Me.lblPart1Title.Top = 3.325!
        Me.lblPart1Title.Width = 0.954!
        '
        'lblBirthDate
        '
        Me.lblBirthDate.Height = 0.156!
        Me.lblBirthDate.HyperLink = Nothing
        Me.lblBirthDate.Left = 1.723!
        Me.lblBirthDate.Name = "lblBirthDate"
        Me.lblBirthDate.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblBirthDate.Text = "Hakijan henkilötunnus"
        Me.lblBirthDate.Top = 3.325001!
        Me.lblBirthDate.Width = 1.732!
        '
        'txtBirthDate
        '
        Me.txtBirthDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtBirthDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtBirthDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtBirthDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtBirthDate.Height = 0.2519685!
        Me.txtBirthDate.Left = 1.723!
        Me.txtBirthDate.Name = "txtBirthDate"
        Me.txtBirthDate.Style = "vertical-align: middle; ddo-char-set: 0"
        Me.txtBirthDate.Text = Nothing
        Me.txtBirthDate.Top = 3.481001!
        Me.txtBirthDate.Width = 1.732283!
        '
        'lblTel
        '
        Me.lblTel.Height = 0.1562986!
        Me.lblTel.HyperLink = Nothing
        Me.lblTel.Left = 1.723!
        Me.lblTel.Name = "lblTel"
        Me.lblTel.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblTel.Text = "Puhelinnumero "
        Me.lblTel.Top = 3.733001!
        Me.lblTel.Width = 1.732!
        '
        'txtTel
        '
        Me.txtTel.Height = 0.231!
        Me.txtTel.Left = 1.723!
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtTel.Text = Nothing
        Me.txtTel.Top = 3.888999!
        Me.txtTel.Width = 1.732!
        '
        'lblCostsReason
        '
        Me.lblCostsReason.Height = 0.187397!
        Me.lblCostsReason.HyperLink = Nothing
        Me.lblCostsReason.Left = 1.722929!
        Me.lblCostsReason.Name = "lblCostsReason"
        Me.lblCostsReason.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblCostsReason.Text = "Kustannukset ovat aiheutuneet"
        Me.lblCostsReason.Top = 4.970162!
        Me.lblCostsReason.Width = 2.5!
        '
        'lblTraficInjury
        '
        Me.lblTraficInjury.Height = 0.1875!
        Me.lblTraficInjury.HyperLink = Nothing
        Me.lblTraficInjury.Left = 1.960929!
        Me.lblTraficInjury.Name = "lblTraficInjury"
        Me.lblTraficInjury.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblTraficInjury.Text = "liikennevahingosta"
        Me.lblTraficInjury.Top = 5.157164!
        Me.lblTraficInjury.Width = 1.25!
        '
        'lblWorkAccident
        '
        Me.lblWorkAccident.Height = 0.1875!
        Me.lblWorkAccident.HyperLink = Nothing
        Me.lblWorkAccident.Left = 3.704929!
        Me.lblWorkAccident.Name = "lblWorkAccident"
        Me.lblWorkAccident.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblWorkAccident.Text = "työtapaturmasta"
        Me.lblWorkAccident.Top = 5.157164!
        Me.lblWorkAccident.Width = 1.3125!
        '
        'lblInsuranceCompany
        '
        Me.lblInsuranceCompany.Height = 0.1875!
        Me.lblInsuranceCompany.HyperLink = Nothing
        Me.lblInsuranceCompany.Left = 1.710929!
        Me.lblInsuranceCompany.Name = "lblInsuranceCompany"
        Me.lblInsuranceCompany.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblInsuranceCompany.Text = "Vakuutusyhtiön nimi"
        Me.lblInsuranceCompany.Top = 5.373162!
        Me.lblInsuranceCompany.Width = 1.676378!
        '
        'lblPart2Title
        '
        Me.lblPart2Title.Height = 0.2858315!
        Me.lblPart2Title.HyperLink = Nothing
        Me.lblPart2Title.Left = 0.7570711!
        Me.lblPart2Title.Name = "lblPart2Title"
        Me.lblPart2Title.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPart2Title.Text = "2              Tilinumero"
        Me.lblPart2Title.Top = 4.300165!
        Me.lblPart2Title.Width = 0.9539291!
        '
        'lblSign
        '
        Me.lblSign.Height = 0.5529999!
        Me.lblSign.HyperLink = Nothing
        Me.lblSign.Left = 3.486!
        Me.lblSign.Name = "lblSign"
        Me.lblSign.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblSign.Text = "Hakijan, hänen huoltajansa, edunvalvojansa, lähiomaisen tai muun pääasiallisesti h" & _
            "akijasta huolehtivan henkilön allekirjoitus, nimen selvennys ja puhelinnumero"
        Me.lblSign.Top = 6.162001!
        Me.lblSign.Width = 4.188!
        '
        'lblAuthority
        '
        Me.lblAuthority.Height = 0.3535209!
        Me.lblAuthority.HyperLink = Nothing
        Me.lblAuthority.Left = 0.7568579!
        Me.lblAuthority.Name = "lblAuthority"
        Me.lblAuthority.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblAuthority.Text = "5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Valtakirja"
        Me.lblAuthority.Top = 6.998479!
        Me.lblAuthority.Width = 0.9541422!
        '
        'lblAuthorityText
        '
        Me.lblAuthorityText.Height = 0.177!
        Me.lblAuthorityText.HyperLink = Nothing
        Me.lblAuthorityText.Left = 1.723!
        Me.lblAuthorityText.Name = "lblAuthorityText"
        Me.lblAuthorityText.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblAuthorityText.Text = "Valtuutan alla mainitun henkilön tai työnantajan saamaan minulle myönnettävän kor" & _
            "vauksen."
        Me.lblAuthorityText.Top = 6.998479!
        Me.lblAuthorityText.Width = 5.951!
        '
        'lblProviderName
        '
        Me.lblProviderName.Height = 0.177!
        Me.lblProviderName.HyperLink = Nothing
        Me.lblProviderName.Left = 1.723!
        Me.lblProviderName.Name = "lblProviderName"
        Me.lblProviderName.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblProviderName.Text = "Valtuutetun henkilön nimi ja henkilötunnus tai työnantajan nimi ja Y-tunnus"
        Me.lblProviderName.Top = 7.175001!
        Me.lblProviderName.Width = 5.948!
        '
        'txtProviderName
        '
        Me.txtProviderName.Height = 0.245!
        Me.txtProviderName.Left = 1.718!
        Me.txtProviderName.Name = "txtProviderName"
        Me.txtProviderName.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtProviderName.Text = Nothing
        Me.txtProviderName.Top = 7.352001!
        Me.txtProviderName.Width = 5.948!
        '
        'lblProviderSignDate
        '
        Me.lblProviderSignDate.Height = 0.177!
        Me.lblProviderSignDate.HyperLink = Nothing
        Me.lblProviderSignDate.Left = 1.723!
        Me.lblProviderSignDate.Name = "lblProviderSignDate"
        Me.lblProviderSignDate.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblProviderSignDate.Text = "Päiväys"
        Me.lblProviderSignDate.Top = 8.48!
        Me.lblProviderSignDate.Width = 1.75!
        '
        'lblProviderPatSign
        '
        Me.lblProviderPatSign.Height = 0.177!
        Me.lblProviderPatSign.HyperLink = Nothing
        Me.lblProviderPatSign.Left = 3.473!
        Me.lblProviderPatSign.Name = "lblProviderPatSign"
        Me.lblProviderPatSign.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblProviderPatSign.Text = "Hakijan, hänen huoltajansa tai edunvalvojansa allekirjoitus ja nimen selvennys"
        Me.lblProviderPatSign.Top = 8.482!
        Me.lblProviderPatSign.Width = 4.198!
        '
        'Line120
        '
        Me.Line120.Height = 0.0004792213!
        Me.Line120.Left = 0.761!
        Me.Line120.LineWeight = 2.0!
        Me.Line120.Name = "Line120"
        Me.Line120.Top = 6.998!
        Me.Line120.Width = 6.912788!
        Me.Line120.X1 = 0.761!
        Me.Line120.X2 = 7.673788!
        Me.Line120.Y1 = 6.998!
        Me.Line120.Y2 = 6.998479!
        '
        'Line125
        '
        Me.Line125.Height = 0.006999969!
        Me.Line125.Left = 3.486!
        Me.Line125.LineWeight = 1.0!
        Me.Line125.Name = "Line125"
        Me.Line125.Top = 3.726001!
        Me.Line125.Width = 4.187395!
        Me.Line125.X1 = 3.486!
        Me.Line125.X2 = 7.673395!
        Me.Line125.Y1 = 3.733001!
        Me.Line125.Y2 = 3.726001!
        '
        'Line127
        '
        Me.Line127.Height = 0.0!
        Me.Line127.Left = 1.723!
        Me.Line127.LineWeight = 1.0!
        Me.Line127.Name = "Line127"
        Me.Line127.Top = 4.119996!
        Me.Line127.Width = 5.950788!
        Me.Line127.X1 = 1.723!
        Me.Line127.X2 = 7.673788!
        Me.Line127.Y1 = 4.119996!
        Me.Line127.Y2 = 4.119996!
        '
        'Line129
        '
        Me.Line129.Height = 0.005140781!
        Me.Line129.Left = 0.761!
        Me.Line129.LineWeight = 1.0!
        Me.Line129.Name = "Line129"
        Me.Line129.Top = 5.97486!
        Me.Line129.Width = 6.912788!
        Me.Line129.X1 = 0.761!
        Me.Line129.X2 = 7.673788!
        Me.Line129.Y1 = 5.98!
        Me.Line129.Y2 = 5.97486!
        '
        'Line131
        '
        Me.Line131.Height = 0.0!
        Me.Line131.Left = 1.710929!
        Me.Line131.LineWeight = 1.0!
        Me.Line131.Name = "Line131"
        Me.Line131.Top = 5.790163!
        Me.Line131.Width = 5.943001!
        Me.Line131.X1 = 1.710929!
        Me.Line131.X2 = 7.65393!
        Me.Line131.Y1 = 5.790163!
        Me.Line131.Y2 = 5.790163!
        '
        'Line133
        '
        Me.Line133.Height = 0.0!
        Me.Line133.Left = 1.713!
        Me.Line133.LineWeight = 1.0!
        Me.Line133.Name = "Line133"
        Me.Line133.Top = 7.608!
        Me.Line133.Width = 5.950788!
        Me.Line133.X1 = 1.713!
        Me.Line133.X2 = 7.663788!
        Me.Line133.Y1 = 7.608!
        Me.Line133.Y2 = 7.608!
        '
        'Line134
        '
        Me.Line134.Height = 0.0!
        Me.Line134.Left = 1.723!
        Me.Line134.LineWeight = 1.0!
        Me.Line134.Name = "Line134"
        Me.Line134.Top = 8.479!
        Me.Line134.Width = 5.952757!
        Me.Line134.X1 = 1.723!
        Me.Line134.X2 = 7.675757!
        Me.Line134.Y1 = 8.479!
        Me.Line134.Y2 = 8.479!
        '
        'Line135
        '
        Me.Line135.Height = 0.0001511574!
        Me.Line135.Left = 0.761!
        Me.Line135.LineWeight = 1.0!
        Me.Line135.Name = "Line135"
        Me.Line135.Top = 4.97!
        Me.Line135.Width = 6.912858!
        Me.Line135.X1 = 0.761!
        Me.Line135.X2 = 7.673859!
        Me.Line135.Y1 = 4.97!
        Me.Line135.Y2 = 4.970151!
        '
        'Line138
        '
        Me.Line138.Height = 0.0!
        Me.Line138.Left = 0.757071!
        Me.Line138.LineWeight = 2.0!
        Me.Line138.Name = "Line138"
        Me.Line138.Top = 9.039148!
        Me.Line138.Width = 6.816928!
        Me.Line138.X1 = 0.757071!
        Me.Line138.X2 = 7.573999!
        Me.Line138.Y1 = 9.039148!
        Me.Line138.Y2 = 9.039148!
        '
        'lblFormNameLower
        '
        Me.lblFormNameLower.Height = 0.15625!
        Me.lblFormNameLower.HyperLink = Nothing
        Me.lblFormNameLower.Left = 0.757!
        Me.lblFormNameLower.Name = "lblFormNameLower"
        Me.lblFormNameLower.Style = "font-size: 8pt"
        Me.lblFormNameLower.Text = "SV 127 10.15"
        Me.lblFormNameLower.Top = 10.693!
        Me.lblFormNameLower.Width = 3.145833!
        '
        'lblEmail
        '
        Me.lblEmail.Height = 0.1562986!
        Me.lblEmail.HyperLink = Nothing
        Me.lblEmail.Left = 3.476!
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblEmail.Text = "Sähköpostiosoite"
        Me.lblEmail.Top = 3.726001!
        Me.lblEmail.Width = 4.197001!
        '
        'txtEmail
        '
        Me.txtEmail.Height = 0.2313442!
        Me.txtEmail.Left = 3.473!
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtEmail.Text = Nothing
        Me.txtEmail.Top = 3.888999!
        Me.txtEmail.Width = 4.203!
        '
        'lblURL
        '
        Me.lblURL.Height = 0.156!
        Me.lblURL.HyperLink = Nothing
        Me.lblURL.Left = 3.903!
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Style = "font-size: 8pt"
        Me.lblURL.Text = "www.kela.fi"
        Me.lblURL.Top = 10.693!
        Me.lblURL.Width = 1.146!
        '
        'lblHeaderTitle
        '
        Me.lblHeaderTitle.Height = 0.1562014!
        Me.lblHeaderTitle.HyperLink = Nothing
        Me.lblHeaderTitle.Left = 0.761!
        Me.lblHeaderTitle.Name = "lblHeaderTitle"
        Me.lblHeaderTitle.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblHeaderTitle.Text = "Hakuaika"
        Me.lblHeaderTitle.Top = 3.143!
        Me.lblHeaderTitle.Width = 0.95!
        '
        'Barcode
        '
        Me.Barcode.Direction = DataDynamics.ActiveReports.BarCodeDirection.BottomToTop
        Me.Barcode.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Barcode.Height = 2.3333!
        Me.Barcode.Left = 0.271!
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128auto
        Me.Barcode.Text = "SV 127 SIVU 1"
        Me.Barcode.Top = 8.516001!
        Me.Barcode.Width = 0.3937!
        '
        'Line1
        '
        Me.Line1.Height = 1.049042E-05!
        Me.Line1.Left = 1.728!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 4.585986!
        Me.Line1.Width = 5.950788!
        Me.Line1.X1 = 1.728!
        Me.Line1.X2 = 7.678788!
        Me.Line1.Y1 = 4.585996!
        Me.Line1.Y2 = 4.585986!
        '
        'Line128
        '
        Me.Line128.Height = 0.004834652!
        Me.Line128.Left = 0.761!
        Me.Line128.LineWeight = 1.0!
        Me.Line128.Name = "Line128"
        Me.Line128.Top = 4.300166!
        Me.Line128.Width = 6.913001!
        Me.Line128.X1 = 0.761!
        Me.Line128.X2 = 7.674001!
        Me.Line128.Y1 = 4.305!
        Me.Line128.Y2 = 4.300166!
        '
        'lblPatName
        '
        Me.lblPatName.Height = 0.156!
        Me.lblPatName.HyperLink = Nothing
        Me.lblPatName.Left = 3.476!
        Me.lblPatName.Name = "lblPatName"
        Me.lblPatName.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblPatName.Text = "Sukunimi ja etunimet"
        Me.lblPatName.Top = 3.321001!
        Me.lblPatName.Width = 4.2!
        '
        'Line119
        '
        Me.Line119.Height = 2.384186E-07!
        Me.Line119.Left = 0.761!
        Me.Line119.LineWeight = 3.0!
        Me.Line119.Name = "Line119"
        Me.Line119.Top = 3.299!
        Me.Line119.Width = 6.91293!
        Me.Line119.X1 = 0.761!
        Me.Line119.X2 = 7.67393!
        Me.Line119.Y1 = 3.299!
        Me.Line119.Y2 = 3.299001!
        '
        'lblPageNumber
        '
        Me.lblPageNumber.Height = 0.156!
        Me.lblPageNumber.HyperLink = Nothing
        Me.lblPageNumber.Left = 6.433!
        Me.lblPageNumber.Name = "lblPageNumber"
        Me.lblPageNumber.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPageNumber.Text = "Sivu 1 (1)"
        Me.lblPageNumber.Top = 10.693!
        Me.lblPageNumber.Width = 1.221!
        '
        'lblHeaderText
        '
        Me.lblHeaderText.Height = 0.1562014!
        Me.lblHeaderText.HyperLink = Nothing
        Me.lblHeaderText.Left = 1.723!
        Me.lblHeaderText.Name = "lblHeaderText"
        Me.lblHeaderText.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblHeaderText.Text = "6 kuukautta kustannusten maksamisesta."
        Me.lblHeaderText.Top = 3.143001!
        Me.lblHeaderText.Width = 5.948!
        '
        'lblPart1TitleSubText
        '
        Me.lblPart1TitleSubText.Height = 0.4688988!
        Me.lblPart1TitleSubText.HyperLink = Nothing
        Me.lblPart1TitleSubText.Left = 0.7570711!
        Me.lblPart1TitleSubText.Name = "lblPart1TitleSubText"
        Me.lblPart1TitleSubText.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblPart1TitleSubText.Text = "Henkilö, jonka" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "kustannuksista" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "korvausta" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "haetaan."
        Me.lblPart1TitleSubText.Top = 3.765838!
        Me.lblPart1TitleSubText.Width = 0.9539289!
        '
        'lblInfoPart1Text
        '
        Me.lblInfoPart1Text.Height = 0.1849986!
        Me.lblInfoPart1Text.HyperLink = Nothing
        Me.lblInfoPart1Text.Left = 1.9!
        Me.lblInfoPart1Text.Name = "lblInfoPart1Text"
        Me.lblInfoPart1Text.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblInfoPart1Text.Text = "Osoitetiedot Kela saa väestötietojärjestelmästä."
        Me.lblInfoPart1Text.Top = 4.119996!
        Me.lblInfoPart1Text.Width = 5.776!
        '
        'lblInfoPart1Symbol
        '
        Me.lblInfoPart1Symbol.Height = 0.1849986!
        Me.lblInfoPart1Symbol.HyperLink = Nothing
        Me.lblInfoPart1Symbol.Left = 1.723!
        Me.lblInfoPart1Symbol.Name = "lblInfoPart1Symbol"
        Me.lblInfoPart1Symbol.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblInfoPart1Symbol.Text = "ⓘ"
        Me.lblInfoPart1Symbol.Top = 4.114996!
        Me.lblInfoPart1Symbol.Width = 0.177!
        '
        'lblInfoPart2Symbol
        '
        Me.lblInfoPart2Symbol.Height = 0.1849985!
        Me.lblInfoPart2Symbol.HyperLink = Nothing
        Me.lblInfoPart2Symbol.Left = 1.723!
        Me.lblInfoPart2Symbol.Name = "lblInfoPart2Symbol"
        Me.lblInfoPart2Symbol.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblInfoPart2Symbol.Text = "ⓘ"
        Me.lblInfoPart2Symbol.Top = 4.587995!
        Me.lblInfoPart2Symbol.Width = 0.1770001!
        '
        'lblInfoPart2Text
        '
        Me.lblInfoPart2Text.Height = 0.3770046!
        Me.lblInfoPart2Text.HyperLink = Nothing
        Me.lblInfoPart2Text.Left = 1.9!
        Me.lblInfoPart2Text.Name = "lblInfoPart2Text"
        Me.lblInfoPart2Text.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblInfoPart2Text.Text = "Ilmoita valtuutetun tilinumero kohdassa 5. Jos pankkitilisi on ulkomailla, ilmoit" & _
            "a myös BIC-tunnus."
        Me.lblInfoPart2Text.Top = 4.592996!
        Me.lblInfoPart2Text.Width = 5.776!
        '
        'txtBankAccount
        '
        Me.txtBankAccount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtBankAccount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtBankAccount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtBankAccount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtBankAccount.Height = 0.2810003!
        Me.txtBankAccount.Left = 1.723!
        Me.txtBankAccount.Name = "txtBankAccount"
        Me.txtBankAccount.Style = "vertical-align: middle; ddo-char-set: 0"
        Me.txtBankAccount.Text = Nothing
        Me.txtBankAccount.Top = 4.304996!
        Me.txtBankAccount.Visible = False
        Me.txtBankAccount.Width = 5.948!
        '
        'lblInfoPart3Symbol
        '
        Me.lblInfoPart3Symbol.Height = 0.1849985!
        Me.lblInfoPart3Symbol.HyperLink = Nothing
        Me.lblInfoPart3Symbol.Left = 1.711!
        Me.lblInfoPart3Symbol.Name = "lblInfoPart3Symbol"
        Me.lblInfoPart3Symbol.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblInfoPart3Symbol.Text = "ⓘ"
        Me.lblInfoPart3Symbol.Top = 5.795164!
        Me.lblInfoPart3Symbol.Width = 0.188929!
        '
        'lblInfoPart3Text
        '
        Me.lblInfoPart3Text.Height = 0.1849985!
        Me.lblInfoPart3Text.HyperLink = Nothing
        Me.lblInfoPart3Text.Left = 1.899929!
        Me.lblInfoPart3Text.Name = "lblInfoPart3Text"
        Me.lblInfoPart3Text.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblInfoPart3Text.Text = "Täytä myös lomake SV 143 Selvitys tapaturmasta."
        Me.lblInfoPart3Text.Top = 5.790163!
        Me.lblInfoPart3Text.Width = 5.776!
        '
        'txtInsuranceCompany
        '
        Me.txtInsuranceCompany.Height = 0.2445002!
        Me.txtInsuranceCompany.Left = 1.722929!
        Me.txtInsuranceCompany.Name = "txtInsuranceCompany"
        Me.txtInsuranceCompany.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtInsuranceCompany.Text = Nothing
        Me.txtInsuranceCompany.Top = 5.561162!
        Me.txtInsuranceCompany.Width = 5.948!
        '
        'txtProviderAccountNumber
        '
        Me.txtProviderAccountNumber.Height = 0.245!
        Me.txtProviderAccountNumber.Left = 1.718!
        Me.txtProviderAccountNumber.Name = "txtProviderAccountNumber"
        Me.txtProviderAccountNumber.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtProviderAccountNumber.Text = Nothing
        Me.txtProviderAccountNumber.Top = 7.795002!
        Me.txtProviderAccountNumber.Width = 5.948!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 1.713!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 8.041!
        Me.Line2.Width = 5.950787!
        Me.Line2.X1 = 1.713!
        Me.Line2.X2 = 7.663787!
        Me.Line2.Y1 = 8.041!
        Me.Line2.Y2 = 8.041!
        '
        'lblProviderEmployerNameAndPhone
        '
        Me.lblProviderEmployerNameAndPhone.Height = 0.1875!
        Me.lblProviderEmployerNameAndPhone.HyperLink = Nothing
        Me.lblProviderEmployerNameAndPhone.Left = 1.711!
        Me.lblProviderEmployerNameAndPhone.Name = "lblProviderEmployerNameAndPhone"
        Me.lblProviderEmployerNameAndPhone.Style = "font-size: 8pt"
        Me.lblProviderEmployerNameAndPhone.Text = "Työnantajan edustajan nimi ja puhelinnumero"
        Me.lblProviderEmployerNameAndPhone.Top = 8.040005!
        Me.lblProviderEmployerNameAndPhone.Width = 5.958!
        '
        'txtProviderNameAndPhone
        '
        Me.txtProviderNameAndPhone.Height = 0.245!
        Me.txtProviderNameAndPhone.Left = 1.721!
        Me.txtProviderNameAndPhone.Name = "txtProviderNameAndPhone"
        Me.txtProviderNameAndPhone.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtProviderNameAndPhone.Text = Nothing
        Me.txtProviderNameAndPhone.Top = 8.227001!
        Me.txtProviderNameAndPhone.Width = 5.948!
        '
        'rptFiKelaSV127
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 8.329028!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtDateCity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatAssure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCityDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderSignDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPart4Title, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPart3Title, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderAccountNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFormNameUpper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDocumentTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPart1Title, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCostsReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTraficInjury, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWorkAccident, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInsuranceCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPart2Title, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAuthority, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAuthorityText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderSignDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderPatSign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFormNameLower, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblURL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeaderTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeaderText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPart1TitleSubText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfoPart1Text, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfoPart1Symbol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfoPart2Symbol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfoPart2Text, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBankAccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfoPart3Symbol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfoPart3Text, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsuranceCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderAccountNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderEmployerNameAndPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderNameAndPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
