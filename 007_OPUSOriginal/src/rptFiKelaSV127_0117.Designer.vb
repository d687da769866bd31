Partial Public Class rptFiKelaSV127_0117
    Inherits OPUS.Original.Sv127Report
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
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents txtAuthorizedPersonAddress As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblAuthorizedPersonAddress As DataDynamics.ActiveReports.Label
    Private WithEvents lblPostalCode As DataDynamics.ActiveReports.Label
    Private WithEvents lblCity As DataDynamics.ActiveReports.Label
    Private WithEvents txtAuthorizedPersonPostalCode As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtAuthorizedPersonCity As DataDynamics.ActiveReports.TextBox
    Private WithEvents imgDivider As DataDynamics.ActiveReports.Picture
    Private WithEvents PictureLogo As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture2 As DataDynamics.ActiveReports.Picture
    Private WithEvents Picture3 As DataDynamics.ActiveReports.Picture
    Private WithEvents lblWebSite As DataDynamics.ActiveReports.Label
    Private WithEvents lblCustServicePhone As DataDynamics.ActiveReports.Label
    Private WithEvents lblContactMail As DataDynamics.ActiveReports.Label
    Private WithEvents txtInsuranceCompany As DataDynamics.ActiveReports.TextBox
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptFiKelaSV127_0117))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtAuthorizedPersonAddress = New DataDynamics.ActiveReports.TextBox
        Me.lblInfoPart3Text = New DataDynamics.ActiveReports.Label
        Me.txtInsuranceCompany = New DataDynamics.ActiveReports.TextBox
        Me.txtProviderNameAndPhone = New DataDynamics.ActiveReports.TextBox
        Me.lblProviderSignDate = New DataDynamics.ActiveReports.Label
        Me.lblProviderPatSign = New DataDynamics.ActiveReports.Label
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
        Me.lblPart1Title = New DataDynamics.ActiveReports.Label
        Me.lblBirthDate = New DataDynamics.ActiveReports.Label
        Me.txtBirthDate = New DataDynamics.ActiveReports.TextBox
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
        Me.Line120 = New DataDynamics.ActiveReports.Line
        Me.Line131 = New DataDynamics.ActiveReports.Line
        Me.Line134 = New DataDynamics.ActiveReports.Line
        Me.Line138 = New DataDynamics.ActiveReports.Line
        Me.lblFormNameLower = New DataDynamics.ActiveReports.Label
        Me.lblEmail = New DataDynamics.ActiveReports.Label
        Me.txtEmail = New DataDynamics.ActiveReports.TextBox
        Me.lblURL = New DataDynamics.ActiveReports.Label
        Me.lblHeaderTitle = New DataDynamics.ActiveReports.Label
        Me.Barcode = New DataDynamics.ActiveReports.Barcode
        Me.lblPatName = New DataDynamics.ActiveReports.Label
        Me.lblPageNumber = New DataDynamics.ActiveReports.Label
        Me.lblHeaderText = New DataDynamics.ActiveReports.Label
        Me.lblPart1TitleSubText = New DataDynamics.ActiveReports.Label
        Me.lblInfoPart1Text = New DataDynamics.ActiveReports.Label
        Me.lblInfoPart1Symbol = New DataDynamics.ActiveReports.Label
        Me.lblInfoPart2Symbol = New DataDynamics.ActiveReports.Label
        Me.lblInfoPart2Text = New DataDynamics.ActiveReports.Label
        Me.txtBankAccount = New DataDynamics.ActiveReports.TextBox
        Me.lblInfoPart3Symbol = New DataDynamics.ActiveReports.Label
        Me.txtProviderAccountNumber = New DataDynamics.ActiveReports.TextBox
        Me.lblProviderEmployerNameAndPhone = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line129 = New DataDynamics.ActiveReports.Line
        Me.shapeWorkAccident = New DataDynamics.ActiveReports.Shape
        Me.Line135 = New DataDynamics.ActiveReports.Line
        Me.Line128 = New DataDynamics.ActiveReports.Line
        Me.Line119 = New DataDynamics.ActiveReports.Line
        Me.lblAuthorizedPersonAddress = New DataDynamics.ActiveReports.Label
        Me.lblPostalCode = New DataDynamics.ActiveReports.Label
        Me.lblCity = New DataDynamics.ActiveReports.Label
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.txtAuthorizedPersonPostalCode = New DataDynamics.ActiveReports.TextBox
        Me.txtAuthorizedPersonCity = New DataDynamics.ActiveReports.TextBox
        Me.Line133 = New DataDynamics.ActiveReports.Line
        Me.lblTel = New DataDynamics.ActiveReports.Label
        Me.imgDivider = New DataDynamics.ActiveReports.Picture
        Me.PictureLogo = New DataDynamics.ActiveReports.Picture
        Me.Picture2 = New DataDynamics.ActiveReports.Picture
        Me.Picture3 = New DataDynamics.ActiveReports.Picture
        Me.lblWebSite = New DataDynamics.ActiveReports.Label
        Me.lblCustServicePhone = New DataDynamics.ActiveReports.Label
        Me.lblContactMail = New DataDynamics.ActiveReports.Label
        Me.lblDocumentTitle = New DataDynamics.ActiveReports.Label
        CType(Me.txtAuthorizedPersonAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfoPart3Text, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsuranceCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderNameAndPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderSignDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderPatSign, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.lblPart1Title, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.txtProviderAccountNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderEmployerNameAndPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAuthorizedPersonAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAuthorizedPersonPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAuthorizedPersonCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDivider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWebSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCustServicePhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblContactMail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDocumentTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtAuthorizedPersonAddress, Me.lblInfoPart3Text, Me.txtInsuranceCompany, Me.txtProviderNameAndPhone, Me.lblProviderSignDate, Me.lblProviderPatSign, Me.txtDateCity1, Me.lblPatAssure, Me.lblCityDate, Me.txtProviderSignDate, Me.TextBox1, Me.txtPatName, Me.lblPart4Title, Me.lblPart3Title, Me.lblProviderAccountNumber, Me.lblFormNameUpper, Me.Line50, Me.shapeTraficInjury, Me.lblPart1Title, Me.lblBirthDate, Me.txtBirthDate, Me.txtTel, Me.lblCostsReason, Me.lblTraficInjury, Me.lblWorkAccident, Me.lblInsuranceCompany, Me.lblPart2Title, Me.lblSign, Me.lblAuthority, Me.lblAuthorityText, Me.lblProviderName, Me.txtProviderName, Me.Line120, Me.Line131, Me.Line134, Me.Line138, Me.lblFormNameLower, Me.lblEmail, Me.txtEmail, Me.lblURL, Me.lblHeaderTitle, Me.Barcode, Me.lblPatName, Me.lblPageNumber, Me.lblHeaderText, Me.lblPart1TitleSubText, Me.lblInfoPart1Text, Me.lblInfoPart1Symbol, Me.lblInfoPart2Symbol, Me.lblInfoPart2Text, Me.txtBankAccount, Me.lblInfoPart3Symbol, Me.txtProviderAccountNumber, Me.lblProviderEmployerNameAndPhone, Me.Line2, Me.Line3, Me.Line129, Me.shapeWorkAccident, Me.Line135, Me.Line128, Me.Line119, Me.lblAuthorizedPersonAddress, Me.lblPostalCode, Me.lblCity, Me.Line4, Me.txtAuthorizedPersonPostalCode, Me.txtAuthorizedPersonCity, Me.Line133, Me.lblTel, Me.imgDivider, Me.PictureLogo, Me.Picture2, Me.Picture3, Me.lblWebSite, Me.lblCustServicePhone, Me.lblContactMail, Me.lblDocumentTitle})
        Me.Detail.Height = 11.535!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'txtAuthorizedPersonAddress
        '
        Me.txtAuthorizedPersonAddress.Height = 0.2244092!
        Me.txtAuthorizedPersonAddress.Left = 1.732284!
        Me.txtAuthorizedPersonAddress.Name = "txtAuthorizedPersonAddress"
        Me.txtAuthorizedPersonAddress.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtAuthorizedPersonAddress.Text = Nothing
        Me.txtAuthorizedPersonAddress.Top = 7.846457!
        Me.txtAuthorizedPersonAddress.Width = 6.035827!
        '
        'lblInfoPart3Text
        '
        Me.lblInfoPart3Text.Height = 0.1849985!
        Me.lblInfoPart3Text.HyperLink = Nothing
        Me.lblInfoPart3Text.Left = 1.879!
        Me.lblInfoPart3Text.Name = "lblInfoPart3Text"
        Me.lblInfoPart3Text.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.lblInfoPart3Text.Text = "Täytä myös lomake SV 143 Selvitys tapaturmasta."
        Me.lblInfoPart3Text.Top = 5.917!
        Me.lblInfoPart3Text.Width = 5.776!
        '
        'txtInsuranceCompany
        '
        Me.txtInsuranceCompany.Height = 0.1875!
        Me.txtInsuranceCompany.Left = 3.425197!
        Me.txtInsuranceCompany.Name = "txtInsuranceCompany"
        Me.txtInsuranceCompany.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtInsuranceCompany.Text = Nothing
        Me.txtInsuranceCompany.Top = 5.729922!
        Me.txtInsuranceCompany.Width = 4.330709!
        '
        'txtProviderNameAndPhone
        '
        Me.txtProviderNameAndPhone.Height = 0.2062989!
        Me.txtProviderNameAndPhone.Left = 1.732283!
        Me.txtProviderNameAndPhone.Name = "txtProviderNameAndPhone"
        Me.txtProviderNameAndPhone.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtProviderNameAndPhone.Text = Nothing
        Me.txtProviderNameAndPhone.Top = 9.08504!
        Me.txtProviderNameAndPhone.Width = 6.035828!
        '
        'lblProviderSignDate
        '
        Me.lblProviderSignDate.Height = 0.177!
        Me.lblProviderSignDate.HyperLink = Nothing
        Me.lblProviderSignDate.Left = 1.732283!
        Me.lblProviderSignDate.Name = "lblProviderSignDate"
        Me.lblProviderSignDate.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblProviderSignDate.Text = "Päiväys"
        Me.lblProviderSignDate.Top = 9.291339!
        Me.lblProviderSignDate.Width = 1.5!
        '
        'lblProviderPatSign
        '
        Me.lblProviderPatSign.Height = 0.32!
        Me.lblProviderPatSign.HyperLink = Nothing
        Me.lblProviderPatSign.Left = 3.358!
        Me.lblProviderPatSign.Name = "lblProviderPatSign"
        Me.lblProviderPatSign.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.lblProviderPatSign.Text = "Hakijan, hänen huoltajansa tai edunvalvojansa allekirjoitus ja nimen selvennys"
        Me.lblProviderPatSign.Top = 9.291!
        Me.lblProviderPatSign.Width = 4.6!
        '
        'txtDateCity1
        '
        Me.txtDateCity1.Height = 0.23!
        Me.txtDateCity1.Left = 1.732283!
        Me.txtDateCity1.Name = "txtDateCity1"
        Me.txtDateCity1.Style = "font-size: 8.25pt; vertical-align: bottom; ddo-char-set: 0"
        Me.txtDateCity1.Text = Nothing
        Me.txtDateCity1.Top = 6.681103!
        Me.txtDateCity1.Width = 1.692914!
        '
        'lblPatAssure
        '
        Me.lblPatAssure.Height = 0.1873989!
        Me.lblPatAssure.HyperLink = Nothing
        Me.lblPatAssure.Left = 1.732283!
        Me.lblPatAssure.Name = "lblPatAssure"
        Me.lblPatAssure.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPatAssure.Text = "Vakuutan antamani tiedot oikeiksi."
        Me.lblPatAssure.Top = 6.102362!
        Me.lblPatAssure.Width = 6.023623!
        '
        'lblCityDate
        '
        Me.lblCityDate.Height = 0.1771622!
        Me.lblCityDate.HyperLink = Nothing
        Me.lblCityDate.Left = 1.732283!
        Me.lblCityDate.Name = "lblCityDate"
        Me.lblCityDate.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblCityDate.Text = "Päiväys"
        Me.lblCityDate.Top = 6.494104!
        Me.lblCityDate.Width = 1.692914!
        '
        'txtProviderSignDate
        '
        Me.txtProviderSignDate.Height = 0.177!
        Me.txtProviderSignDate.Left = 1.732283!
        Me.txtProviderSignDate.Name = "txtProviderSignDate"
        Me.txtProviderSignDate.Style = "font-size: 8.25pt; vertical-align: bottom; ddo-char-set: 0"
        Me.txtProviderSignDate.Text = Nothing
        Me.txtProviderSignDate.Top = 9.523623!
        Me.txtProviderSignDate.Width = 1.5!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 1.141732!
        Me.TextBox1.Left = 0.7559055!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "color: Black; font-family: Calibri; font-size: 8.25pt; ddo-char-set: 0"
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        Me.TextBox1.Top = 9.88189!
        Me.TextBox1.Width = 7.240157!
        '
        'txtPatName
        '
        Me.txtPatName.Height = 0.2519999!
        Me.txtPatName.Left = 3.702363!
        Me.txtPatName.Name = "txtPatName"
        Me.txtPatName.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtPatName.Text = Nothing
        Me.txtPatName.Top = 3.896063!
        Me.txtPatName.Width = 4.200607!
        '
        'lblPart4Title
        '
        Me.lblPart4Title.Height = 0.3752885!
        Me.lblPart4Title.HyperLink = Nothing
        Me.lblPart4Title.Left = 0.8661417!
        Me.lblPart4Title.Name = "lblPart4Title"
        Me.lblPart4Title.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPart4Title.Text = "4                     Allekirjoitus"
        Me.lblPart4Title.Top = 6.102362!
        Me.lblPart4Title.Width = 0.8661419!
        '
        'lblPart3Title
        '
        Me.lblPart3Title.Height = 0.5905476!
        Me.lblPart3Title.HyperLink = Nothing
        Me.lblPart3Title.Left = 0.8661417!
        Me.lblPart3Title.Name = "lblPart3Title"
        Me.lblPart3Title.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPart3Title.Text = "3                Kustannusten syntyminen"
        Me.lblPart3Title.Top = 5.433071!
        Me.lblPart3Title.Width = 0.8661419!
        '
        'lblProviderAccountNumber
        '
        Me.lblProviderAccountNumber.Height = 0.1562996!
        Me.lblProviderAccountNumber.HyperLink = Nothing
        Me.lblProviderAccountNumber.Left = 1.732283!
        Me.lblProviderAccountNumber.Name = "lblProviderAccountNumber"
        Me.lblProviderAccountNumber.Style = "font-size: 8pt"
        Me.lblProviderAccountNumber.Text = "Valtuutetun tilinumero"
        Me.lblProviderAccountNumber.Top = 8.464567!
        Me.lblProviderAccountNumber.Width = 6.023623!
        '
        'lblFormNameUpper
        '
        Me.lblFormNameUpper.Height = 0.1980003!
        Me.lblFormNameUpper.HyperLink = Nothing
        Me.lblFormNameUpper.Left = 7.244094!
        Me.lblFormNameUpper.Name = "lblFormNameUpper"
        Me.lblFormNameUpper.Style = "font-size: 10pt"
        Me.lblFormNameUpper.Text = "SV 127"
        Me.lblFormNameUpper.Top = 0.6299213!
        Me.lblFormNameUpper.Width = 0.6551192!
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
        Me.shapeTraficInjury.Left = 6.245676!
        Me.shapeTraficInjury.Name = "shapeTraficInjury"
        Me.shapeTraficInjury.RoundingRadius = 9.999999!
        Me.shapeTraficInjury.Top = 5.433071!
        Me.shapeTraficInjury.Width = 0.1875!
        '
        'lblPart1Title
        '
        Me.lblPart1Title.Height = 0.4408381!
        Me.lblPart1Title.HyperLink = Nothing
        Me.lblPart1Title.Left = 0.8661417!
        Me.lblPart1Title.Name = "lblPart1Title"
        Me.lblPart1Title.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPart1Title.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Hakijan tiedot"
        Me.lblPart1Title.Top = 3.740158!
        Me.lblPart1Title.Width = 0.8661419!
        '
        'lblBirthDate
        '
        Me.lblBirthDate.Height = 0.156!
        Me.lblBirthDate.HyperLink = Nothing
        Me.lblBirthDate.Left = 1.772441!
        Me.lblBirthDate.Name = "lblBirthDate"
        Me.lblBirthDate.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblBirthDate.Text = "Hakijan henkilötunnus"
        Me.lblBirthDate.Top = 3.740158!
        Me.lblBirthDate.Width = 1.732!
        '
        'txtBirthDate
        '
        Me.txtBirthDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtBirthDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtBirthDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtBirthDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtBirthDate.Height = 0.2519685!
        Me.txtBirthDate.Left = 1.733858!
        Me.txtBirthDate.Name = "txtBirthDate"
        Me.txtBirthDate.Style = "vertical-align: middle; ddo-char-set: 0"
        Me.txtBirthDate.Text = Nothing
        Me.txtBirthDate.Top = 3.937008!
        Me.txtBirthDate.Width = 1.732283!
        '
        'txtTel
        '
        Me.txtTel.Height = 0.1996065!
        Me.txtTel.Left = 1.732284!
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtTel.Text = Nothing
        Me.txtTel.Top = 4.497244!
        Me.txtTel.Width = 1.732!
        '
        'lblCostsReason
        '
        Me.lblCostsReason.Height = 0.187397!
        Me.lblCostsReason.HyperLink = Nothing
        Me.lblCostsReason.Left = 1.820079!
        Me.lblCostsReason.Name = "lblCostsReason"
        Me.lblCostsReason.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblCostsReason.Text = "Kustannukset ovat aiheutuneet"
        Me.lblCostsReason.Top = 5.433071!
        Me.lblCostsReason.Width = 2.5!
        '
        'lblTraficInjury
        '
        Me.lblTraficInjury.Height = 0.1875!
        Me.lblTraficInjury.HyperLink = Nothing
        Me.lblTraficInjury.Left = 6.49567!
        Me.lblTraficInjury.Name = "lblTraficInjury"
        Me.lblTraficInjury.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblTraficInjury.Text = "liikennevahingosta"
        Me.lblTraficInjury.Top = 5.433071!
        Me.lblTraficInjury.Width = 1.25!
        '
        'lblWorkAccident
        '
        Me.lblWorkAccident.Height = 0.1875!
        Me.lblWorkAccident.HyperLink = Nothing
        Me.lblWorkAccident.Left = 4.662992!
        Me.lblWorkAccident.Name = "lblWorkAccident"
        Me.lblWorkAccident.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblWorkAccident.Text = "työtapaturmasta"
        Me.lblWorkAccident.Top = 5.433071!
        Me.lblWorkAccident.Width = 1.3125!
        '
        'lblInsuranceCompany
        '
        Me.lblInsuranceCompany.Height = 0.1875!
        Me.lblInsuranceCompany.HyperLink = Nothing
        Me.lblInsuranceCompany.Left = 1.727953!
        Me.lblInsuranceCompany.Name = "lblInsuranceCompany"
        Me.lblInsuranceCompany.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblInsuranceCompany.Text = "Vakuutusyhtiön nimi"
        Me.lblInsuranceCompany.Top = 5.729922!
        Me.lblInsuranceCompany.Width = 1.676378!
        '
        'lblPart2Title
        '
        Me.lblPart2Title.Height = 0.2858315!
        Me.lblPart2Title.HyperLink = Nothing
        Me.lblPart2Title.Left = 0.8661417!
        Me.lblPart2Title.Name = "lblPart2Title"
        Me.lblPart2Title.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPart2Title.Text = "2              Tilinumero"
        Me.lblPart2Title.Top = 4.88189!
        Me.lblPart2Title.Width = 0.8661419!
        '
        'lblSign
        '
        Me.lblSign.Height = 0.5529999!
        Me.lblSign.HyperLink = Nothing
        Me.lblSign.Left = 3.425197!
        Me.lblSign.Name = "lblSign"
        Me.lblSign.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblSign.Text = "Hakijan, hänen huoltajansa, edunvalvojansa, lähiomaisen tai muun pääasiallisesti " & _
            "hakijasta huolehtivan henkilön allekirjoitus, nimen selvennys ja puhelinnumero"
        Me.lblSign.Top = 6.496063!
        Me.lblSign.Width = 4.330709!
        '
        'lblAuthority
        '
        Me.lblAuthority.Height = 0.3535209!
        Me.lblAuthority.HyperLink = Nothing
        Me.lblAuthority.Left = 0.8661417!
        Me.lblAuthority.Name = "lblAuthority"
        Me.lblAuthority.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblAuthority.Text = "5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Valtakirja"
        Me.lblAuthority.Top = 7.047244!
        Me.lblAuthority.Width = 0.8661419!
        '
        'lblAuthorityText
        '
        Me.lblAuthorityText.Height = 0.177!
        Me.lblAuthorityText.HyperLink = Nothing
        Me.lblAuthorityText.Left = 1.732283!
        Me.lblAuthorityText.Name = "lblAuthorityText"
        Me.lblAuthorityText.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblAuthorityText.Text = "Valtuutan alla mainitun henkilön tai työnantajan saamaan minulle myönnettävän kor" & _
            "vauksen."
        Me.lblAuthorityText.Top = 7.047244!
        Me.lblAuthorityText.Width = 6.023623!
        '
        'lblProviderName
        '
        Me.lblProviderName.Height = 0.177!
        Me.lblProviderName.HyperLink = Nothing
        Me.lblProviderName.Left = 1.732283!
        Me.lblProviderName.Name = "lblProviderName"
        Me.lblProviderName.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblProviderName.Text = "Valtuutetun henkilön nimi ja henkilötunnus tai työnantajan nimi ja Y-tunnus"
        Me.lblProviderName.Top = 7.22441!
        Me.lblProviderName.Width = 6.023623!
        '
        'txtProviderName
        '
        Me.txtProviderName.Height = 0.245!
        Me.txtProviderName.Left = 1.732283!
        Me.txtProviderName.Name = "txtProviderName"
        Me.txtProviderName.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtProviderName.Text = Nothing
        Me.txtProviderName.Top = 7.401575!
        Me.txtProviderName.Width = 6.023623!
        '
        'Line120
        '
        Me.Line120.Height = 0.0!
        Me.Line120.Left = 0.8661417!
        Me.Line120.LineWeight = 2.0!
        Me.Line120.Name = "Line120"
        Me.Line120.Top = 7.047244!
        Me.Line120.Width = 6.889764!
        Me.Line120.X1 = 0.8661417!
        Me.Line120.X2 = 7.755906!
        Me.Line120.Y1 = 7.047244!
        Me.Line120.Y2 = 7.047244!
        '
        'Line131
        '
        Me.Line131.Height = 0.0!
        Me.Line131.Left = 3.425197!
        Me.Line131.LineWeight = 1.0!
        Me.Line131.Name = "Line131"
        Me.Line131.Top = 5.917422!
        Me.Line131.Width = 4.330709!
        Me.Line131.X1 = 3.425197!
        Me.Line131.X2 = 7.755906!
        Me.Line131.Y1 = 5.917422!
        Me.Line131.Y2 = 5.917422!
        '
        'Line134
        '
        Me.Line134.Height = 0.0!
        Me.Line134.Left = 1.732283!
        Me.Line134.LineWeight = 1.0!
        Me.Line134.Name = "Line134"
        Me.Line134.Top = 9.291339!
        Me.Line134.Width = 6.023623!
        Me.Line134.X1 = 1.732283!
        Me.Line134.X2 = 7.755906!
        Me.Line134.Y1 = 9.291339!
        Me.Line134.Y2 = 9.291339!
        '
        'Line138
        '
        Me.Line138.Height = 0.0!
        Me.Line138.Left = 0.757071!
        Me.Line138.LineWeight = 2.0!
        Me.Line138.Name = "Line138"
        Me.Line138.Top = 9.84252!
        Me.Line138.Width = 6.998835!
        Me.Line138.X1 = 0.757071!
        Me.Line138.X2 = 7.755906!
        Me.Line138.Y1 = 9.84252!
        Me.Line138.Y2 = 9.84252!
        '
        'lblFormNameLower
        '
        Me.lblFormNameLower.Height = 0.15625!
        Me.lblFormNameLower.HyperLink = Nothing
        Me.lblFormNameLower.Left = 0.7559055!
        Me.lblFormNameLower.Name = "lblFormNameLower"
        Me.lblFormNameLower.Style = "font-size: 8pt"
        Me.lblFormNameLower.Text = "SV 127 10.17"
        Me.lblFormNameLower.Top = 11.10236!
        Me.lblFormNameLower.Width = 3.145833!
        '
        'lblEmail
        '
        Me.lblEmail.Height = 0.1562986!
        Me.lblEmail.HyperLink = Nothing
        Me.lblEmail.Left = 3.702363!
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblEmail.Text = "Sähköpostiosoite"
        Me.lblEmail.Top = 4.309055!
        Me.lblEmail.Width = 4.197001!
        '
        'txtEmail
        '
        Me.txtEmail.Height = 0.1996065!
        Me.txtEmail.Left = 3.487402!
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtEmail.Text = Nothing
        Me.txtEmail.Top = 4.497244!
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
        Me.lblURL.Top = 11.10236!
        Me.lblURL.Width = 1.146!
        '
        'lblHeaderTitle
        '
        Me.lblHeaderTitle.Height = 0.1562014!
        Me.lblHeaderTitle.HyperLink = Nothing
        Me.lblHeaderTitle.Left = 0.852756!
        Me.lblHeaderTitle.Name = "lblHeaderTitle"
        Me.lblHeaderTitle.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblHeaderTitle.Text = "Hakuaika"
        Me.lblHeaderTitle.Top = 3.538583!
        Me.lblHeaderTitle.Width = 0.95!
        '
        'Barcode
        '
        Me.Barcode.Direction = DataDynamics.ActiveReports.BarCodeDirection.BottomToTop
        Me.Barcode.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Barcode.Height = 2.244094!
        Me.Barcode.Left = 0.2716535!
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128_A
        Me.Barcode.Text = "SV 127 SIVU 1"
        Me.Barcode.Top = 8.937008!
        Me.Barcode.Width = 0.3937008!
        '
        'lblPatName
        '
        Me.lblPatName.Height = 0.156!
        Me.lblPatName.HyperLink = Nothing
        Me.lblPatName.Left = 3.702363!
        Me.lblPatName.Name = "lblPatName"
        Me.lblPatName.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblPatName.Text = "Sukunimi ja etunimet"
        Me.lblPatName.Top = 3.740158!
        Me.lblPatName.Width = 4.2!
        '
        'lblPageNumber
        '
        Me.lblPageNumber.Height = 0.156!
        Me.lblPageNumber.HyperLink = Nothing
        Me.lblPageNumber.Left = 6.433!
        Me.lblPageNumber.Name = "lblPageNumber"
        Me.lblPageNumber.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPageNumber.Text = "Sivu 1 (1)"
        Me.lblPageNumber.Top = 11.10236!
        Me.lblPageNumber.Width = 1.221!
        '
        'lblHeaderText
        '
        Me.lblHeaderText.Height = 0.1562014!
        Me.lblHeaderText.HyperLink = Nothing
        Me.lblHeaderText.Left = 1.954331!
        Me.lblHeaderText.Name = "lblHeaderText"
        Me.lblHeaderText.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblHeaderText.Text = "6 kuukautta kustannusten maksamisesta."
        Me.lblHeaderText.Top = 3.538583!
        Me.lblHeaderText.Width = 5.948!
        '
        'lblPart1TitleSubText
        '
        Me.lblPart1TitleSubText.Height = 0.4688988!
        Me.lblPart1TitleSubText.HyperLink = Nothing
        Me.lblPart1TitleSubText.Left = 0.818504!
        Me.lblPart1TitleSubText.Name = "lblPart1TitleSubText"
        Me.lblPart1TitleSubText.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblPart1TitleSubText.Text = "Henkilö, jonka" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "kustannuksista" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "korvausta" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "haetaan."
        Me.lblPart1TitleSubText.Top = 4.227953!
        Me.lblPart1TitleSubText.Width = 0.9539289!
        '
        'lblInfoPart1Text
        '
        Me.lblInfoPart1Text.Height = 0.1849986!
        Me.lblInfoPart1Text.HyperLink = Nothing
        Me.lblInfoPart1Text.Left = 1.86!
        Me.lblInfoPart1Text.Name = "lblInfoPart1Text"
        Me.lblInfoPart1Text.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.lblInfoPart1Text.Text = "Osoitetiedot Kela saa väestötietojärjestelmästä."
        Me.lblInfoPart1Text.Top = 4.697!
        Me.lblInfoPart1Text.Width = 5.735827!
        '
        'lblInfoPart1Symbol
        '
        Me.lblInfoPart1Symbol.Height = 0.1849986!
        Me.lblInfoPart1Symbol.HyperLink = Nothing
        Me.lblInfoPart1Symbol.Left = 1.662!
        Me.lblInfoPart1Symbol.Name = "lblInfoPart1Symbol"
        Me.lblInfoPart1Symbol.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblInfoPart1Symbol.Text = "ⓘ"
        Me.lblInfoPart1Symbol.Top = 4.697!
        Me.lblInfoPart1Symbol.Width = 0.177!
        '
        'lblInfoPart2Symbol
        '
        Me.lblInfoPart2Symbol.Height = 0.1849985!
        Me.lblInfoPart2Symbol.HyperLink = Nothing
        Me.lblInfoPart2Symbol.Left = 1.67!
        Me.lblInfoPart2Symbol.Name = "lblInfoPart2Symbol"
        Me.lblInfoPart2Symbol.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblInfoPart2Symbol.Text = "ⓘ"
        Me.lblInfoPart2Symbol.Top = 5.248!
        Me.lblInfoPart2Symbol.Width = 0.1770001!
        '
        'lblInfoPart2Text
        '
        Me.lblInfoPart2Text.Height = 0.1685042!
        Me.lblInfoPart2Text.HyperLink = Nothing
        Me.lblInfoPart2Text.Left = 1.858!
        Me.lblInfoPart2Text.MultiLine = False
        Me.lblInfoPart2Text.Name = "lblInfoPart2Text"
        Me.lblInfoPart2Text.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.lblInfoPart2Text.Text = "Ilmoita valtuutetun tilinumero kohdassa 5. Jos pankkitilisi on ulkomailla, ilmoit" & _
            "a myös BIC-tunnus."
        Me.lblInfoPart2Text.Top = 5.265!
        Me.lblInfoPart2Text.Width = 6.4!
        '
        'txtBankAccount
        '
        Me.txtBankAccount.Height = 0.2810003!
        Me.txtBankAccount.Left = 1.820079!
        Me.txtBankAccount.Name = "txtBankAccount"
        Me.txtBankAccount.Style = "vertical-align: middle; ddo-char-set: 0"
        Me.txtBankAccount.Text = Nothing
        Me.txtBankAccount.Top = 4.88189!
        Me.txtBankAccount.Visible = False
        Me.txtBankAccount.Width = 5.948!
        '
        'lblInfoPart3Symbol
        '
        Me.lblInfoPart3Symbol.Height = 0.1849985!
        Me.lblInfoPart3Symbol.HyperLink = Nothing
        Me.lblInfoPart3Symbol.Left = 1.672!
        Me.lblInfoPart3Symbol.Name = "lblInfoPart3Symbol"
        Me.lblInfoPart3Symbol.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblInfoPart3Symbol.Text = "ⓘ"
        Me.lblInfoPart3Symbol.Top = 5.917!
        Me.lblInfoPart3Symbol.Width = 0.188929!
        '
        'txtProviderAccountNumber
        '
        Me.txtProviderAccountNumber.Height = 0.245!
        Me.txtProviderAccountNumber.Left = 1.732283!
        Me.txtProviderAccountNumber.Name = "txtProviderAccountNumber"
        Me.txtProviderAccountNumber.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtProviderAccountNumber.Text = Nothing
        Me.txtProviderAccountNumber.Top = 8.620867!
        Me.txtProviderAccountNumber.Width = 6.035828!
        '
        'lblProviderEmployerNameAndPhone
        '
        Me.lblProviderEmployerNameAndPhone.Height = 0.1875!
        Me.lblProviderEmployerNameAndPhone.HyperLink = Nothing
        Me.lblProviderEmployerNameAndPhone.Left = 1.732283!
        Me.lblProviderEmployerNameAndPhone.Name = "lblProviderEmployerNameAndPhone"
        Me.lblProviderEmployerNameAndPhone.Style = "font-size: 8pt"
        Me.lblProviderEmployerNameAndPhone.Text = "Työnantajan edustajan nimi ja puhelinnumero"
        Me.lblProviderEmployerNameAndPhone.Top = 8.897638!
        Me.lblProviderEmployerNameAndPhone.Width = 6.035828!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 1.732283!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 8.897638!
        Me.Line2.Width = 6.023623!
        Me.Line2.X1 = 1.732283!
        Me.Line2.X2 = 7.755906!
        Me.Line2.Y1 = 8.897638!
        Me.Line2.Y2 = 8.897638!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 1.732283!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 7.677166!
        Me.Line3.Width = 6.023623!
        Me.Line3.X1 = 1.732283!
        Me.Line3.X2 = 7.755906!
        Me.Line3.Y1 = 7.677166!
        Me.Line3.Y2 = 7.677166!
        '
        'Line129
        '
        Me.Line129.Height = 0.0!
        Me.Line129.Left = 0.8661417!
        Me.Line129.LineWeight = 2.0!
        Me.Line129.Name = "Line129"
        Me.Line129.Top = 6.102362!
        Me.Line129.Width = 6.889764!
        Me.Line129.X1 = 0.8661417!
        Me.Line129.X2 = 7.755906!
        Me.Line129.Y1 = 6.102362!
        Me.Line129.Y2 = 6.102362!
        '
        'shapeWorkAccident
        '
        Me.shapeWorkAccident.Height = 0.1875!
        Me.shapeWorkAccident.Left = 4.455119!
        Me.shapeWorkAccident.Name = "shapeWorkAccident"
        Me.shapeWorkAccident.RoundingRadius = 9.999999!
        Me.shapeWorkAccident.Top = 5.433071!
        Me.shapeWorkAccident.Width = 0.1875!
        '
        'Line135
        '
        Me.Line135.Height = 0.0!
        Me.Line135.Left = 0.8660001!
        Me.Line135.LineWeight = 2.0!
        Me.Line135.Name = "Line135"
        Me.Line135.Top = 5.433!
        Me.Line135.Width = 6.889765!
        Me.Line135.X1 = 0.8660001!
        Me.Line135.X2 = 7.755765!
        Me.Line135.Y1 = 5.433!
        Me.Line135.Y2 = 5.433!
        '
        'Line128
        '
        Me.Line128.Height = 0.0!
        Me.Line128.Left = 0.8661417!
        Me.Line128.LineWeight = 2.0!
        Me.Line128.Name = "Line128"
        Me.Line128.Top = 4.88189!
        Me.Line128.Width = 6.889764!
        Me.Line128.X1 = 0.8661417!
        Me.Line128.X2 = 7.755906!
        Me.Line128.Y1 = 4.88189!
        Me.Line128.Y2 = 4.88189!
        '
        'Line119
        '
        Me.Line119.Height = 0.0!
        Me.Line119.Left = 0.8661418!
        Me.Line119.LineWeight = 2.0!
        Me.Line119.Name = "Line119"
        Me.Line119.Top = 3.740158!
        Me.Line119.Width = 6.889764!
        Me.Line119.X1 = 0.8661418!
        Me.Line119.X2 = 7.755906!
        Me.Line119.Y1 = 3.740158!
        Me.Line119.Y2 = 3.740158!
        '
        'lblAuthorizedPersonAddress
        '
        Me.lblAuthorizedPersonAddress.Height = 0.1562996!
        Me.lblAuthorizedPersonAddress.HyperLink = Nothing
        Me.lblAuthorizedPersonAddress.Left = 1.732284!
        Me.lblAuthorizedPersonAddress.Name = "lblAuthorizedPersonAddress"
        Me.lblAuthorizedPersonAddress.Style = "font-size: 8pt"
        Me.lblAuthorizedPersonAddress.Text = "Valtuutetun henkilön tai työnantajan osoite"
        Me.lblAuthorizedPersonAddress.Top = 7.690158!
        Me.lblAuthorizedPersonAddress.Width = 6.035827!
        '
        'lblPostalCode
        '
        Me.lblPostalCode.Height = 0.1562996!
        Me.lblPostalCode.HyperLink = Nothing
        Me.lblPostalCode.Left = 1.732284!
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Style = "font-size: 8pt"
        Me.lblPostalCode.Text = "Postinumero"
        Me.lblPostalCode.Top = 8.070867!
        Me.lblPostalCode.Width = 0.7114174!
        '
        'lblCity
        '
        Me.lblCity.Height = 0.1562996!
        Me.lblCity.HyperLink = Nothing
        Me.lblCity.Left = 2.952756!
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Style = "font-size: 8pt"
        Me.lblCity.Text = "Postitoimipaikka"
        Me.lblCity.Top = 8.070867!
        Me.lblCity.Width = 0.9157481!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 1.732283!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 8.070867!
        Me.Line4.Width = 6.023623!
        Me.Line4.X1 = 1.732283!
        Me.Line4.X2 = 7.755906!
        Me.Line4.Y1 = 8.070867!
        Me.Line4.Y2 = 8.070867!
        '
        'txtAuthorizedPersonPostalCode
        '
        Me.txtAuthorizedPersonPostalCode.Height = 0.23!
        Me.txtAuthorizedPersonPostalCode.Left = 1.732284!
        Me.txtAuthorizedPersonPostalCode.Name = "txtAuthorizedPersonPostalCode"
        Me.txtAuthorizedPersonPostalCode.Style = "font-size: 8.25pt; vertical-align: bottom; ddo-char-set: 0"
        Me.txtAuthorizedPersonPostalCode.Text = Nothing
        Me.txtAuthorizedPersonPostalCode.Top = 8.227166!
        Me.txtAuthorizedPersonPostalCode.Width = 1.220473!
        '
        'txtAuthorizedPersonCity
        '
        Me.txtAuthorizedPersonCity.Height = 0.23!
        Me.txtAuthorizedPersonCity.Left = 2.952756!
        Me.txtAuthorizedPersonCity.Name = "txtAuthorizedPersonCity"
        Me.txtAuthorizedPersonCity.Style = "font-size: 8.25pt; vertical-align: bottom; ddo-char-set: 0"
        Me.txtAuthorizedPersonCity.Text = Nothing
        Me.txtAuthorizedPersonCity.Top = 8.227166!
        Me.txtAuthorizedPersonCity.Width = 4.815355!
        '
        'Line133
        '
        Me.Line133.Height = 0.0!
        Me.Line133.Left = 1.732283!
        Me.Line133.LineWeight = 1.0!
        Me.Line133.Name = "Line133"
        Me.Line133.Top = 8.464567!
        Me.Line133.Width = 6.023623!
        Me.Line133.X1 = 1.732283!
        Me.Line133.X2 = 7.755906!
        Me.Line133.Y1 = 8.464567!
        Me.Line133.Y2 = 8.464567!
        '
        'lblTel
        '
        Me.lblTel.Height = 0.1562986!
        Me.lblTel.HyperLink = Nothing
        Me.lblTel.Left = 1.755512!
        Me.lblTel.Name = "lblTel"
        Me.lblTel.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblTel.Text = "Puhelinnumero "
        Me.lblTel.Top = 4.309055!
        Me.lblTel.Width = 1.732!
        '
        'imgDivider
        '
        Me.imgDivider.Height = 0.3149606!
        Me.imgDivider.ImageData = CType(resources.GetObject("imgDivider.ImageData"), System.IO.Stream)
        Me.imgDivider.Left = 0.8267716!
        Me.imgDivider.Name = "imgDivider"
        Me.imgDivider.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.imgDivider.Top = 1.181102!
        Me.imgDivider.Width = 6.889764!
        '
        'PictureLogo
        '
        Me.PictureLogo.Height = 0.5511811!
        Me.PictureLogo.ImageData = CType(resources.GetObject("PictureLogo.ImageData"), System.IO.Stream)
        Me.PictureLogo.Left = 0.8661417!
        Me.PictureLogo.Name = "PictureLogo"
        Me.PictureLogo.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.PictureLogo.Top = 0.6299213!
        Me.PictureLogo.Width = 1.0!
        '
        'Picture2
        '
        Me.Picture2.Height = 0.3937008!
        Me.Picture2.ImageData = CType(resources.GetObject("Picture2.ImageData"), System.IO.Stream)
        Me.Picture2.Left = 4.251969!
        Me.Picture2.Name = "Picture2"
        Me.Picture2.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.Picture2.Top = 1.574803!
        Me.Picture2.Width = 0.3937008!
        '
        'Picture3
        '
        Me.Picture3.Height = 0.7874016!
        Me.Picture3.ImageData = CType(resources.GetObject("Picture3.ImageData"), System.IO.Stream)
        Me.Picture3.Left = 0.8661417!
        Me.Picture3.Name = "Picture3"
        Me.Picture3.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.Picture3.Top = 1.574803!
        Me.Picture3.Width = 0.3937008!
        '
        'lblWebSite
        '
        Me.lblWebSite.Height = 0.2!
        Me.lblWebSite.HyperLink = Nothing
        Me.lblWebSite.Left = 1.259843!
        Me.lblWebSite.Name = "lblWebSite"
        Me.lblWebSite.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblWebSite.Text = "Lisätietoja www.kela.fi/sairastaminen"
        Me.lblWebSite.Top = 1.574803!
        Me.lblWebSite.Width = 2.992126!
        '
        'lblCustServicePhone
        '
        Me.lblCustServicePhone.Height = 0.3937008!
        Me.lblCustServicePhone.HyperLink = Nothing
        Me.lblCustServicePhone.Left = 1.259843!
        Me.lblCustServicePhone.Name = "lblCustServicePhone"
        Me.lblCustServicePhone.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblCustServicePhone.Text = "Voit kysyä lisää puhelinpalvelustamme" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "www.kela.fi/palvelunumerot"
        Me.lblCustServicePhone.Top = 1.968504!
        Me.lblCustServicePhone.Width = 2.992126!
        '
        'lblContactMail
        '
        Me.lblContactMail.Height = 0.7874015!
        Me.lblContactMail.HyperLink = Nothing
        Me.lblContactMail.Left = 4.662992!
        Me.lblContactMail.Name = "lblContactMail"
        Me.lblContactMail.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblContactMail.Text = resources.GetString("lblContactMail.Text")
        Me.lblContactMail.Top = 1.574803!
        Me.lblContactMail.Width = 3.053544!
        '
        'lblDocumentTitle
        '
        Me.lblDocumentTitle.Height = 0.5511811!
        Me.lblDocumentTitle.HyperLink = Nothing
        Me.lblDocumentTitle.Left = 4.055118!
        Me.lblDocumentTitle.Name = "lblDocumentTitle"
        Me.lblDocumentTitle.Style = "font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.lblDocumentTitle.Text = "Hakemus" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Suomessa syntyneet" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sairaanhoitokustannukset"
        Me.lblDocumentTitle.Top = 0.6299213!
        Me.lblDocumentTitle.Width = 2.679922!
        '
        'rptFiKelaSV127_0117
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 8.26!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", _
                    "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtAuthorizedPersonAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfoPart3Text, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsuranceCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderNameAndPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderSignDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderPatSign, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.lblPart1Title, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.txtProviderAccountNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderEmployerNameAndPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAuthorizedPersonAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAuthorizedPersonPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAuthorizedPersonCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDivider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWebSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCustServicePhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblContactMail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDocumentTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
