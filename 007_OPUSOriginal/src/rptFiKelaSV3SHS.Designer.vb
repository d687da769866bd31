Partial Public Class rptFiKelaSV3SHS

	Inherits DataDynamics.ActiveReports.ActiveReport

	Public Sub New()
		MyBase.New()
		'This call is required by the Active Reports Designer
		InitializeComponent()
		Me.PageSettings.Margins.Top = 0.39
		Me.PageSettings.Margins.Left = 0.5
		Me.imgFrontVeteran.Visible = False
	End Sub

    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Friend WithEvents picKELA As DataDynamics.ActiveReports.Picture
    Friend WithEvents picFPA As DataDynamics.ActiveReports.Picture
    Public WithEvents lblPatientName As DataDynamics.ActiveReports.Label
    Public WithEvents txtName As DataDynamics.ActiveReports.Label
    Public WithEvents lblPersonalNumber As DataDynamics.ActiveReports.Label
    Public WithEvents txtPersNumber As DataDynamics.ActiveReports.TextBox
    Friend WithEvents ShapePersNo As DataDynamics.ActiveReports.Shape
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
	Public WithEvents Line84 As DataDynamics.ActiveReports.Line
	Public WithEvents Line90 As DataDynamics.ActiveReports.Line
	Public WithEvents Line91 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblDentistID As DataDynamics.ActiveReports.Label
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents txtSection1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents PageBreak1 As DataDynamics.ActiveReports.PageBreak
    Friend WithEvents txtPatName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblSignatureP2 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblPayerOtherThanKela As DataDynamics.ActiveReports.Label
    Friend WithEvents lblProviderEmployee As DataDynamics.ActiveReports.Label
    Friend WithEvents lblProviderNameAndPhone As DataDynamics.ActiveReports.Label
    Friend WithEvents lblSickExpenses As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape19 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape18 As DataDynamics.ActiveReports.Shape
    Friend WithEvents lblTitleP2 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblInfoPat As DataDynamics.ActiveReports.Label
    Friend WithEvents lblPatName As DataDynamics.ActiveReports.Label
    Friend WithEvents lblBirthDate As DataDynamics.ActiveReports.Label
    Friend WithEvents txtBirthDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblMunicipality As DataDynamics.ActiveReports.Label
    Friend WithEvents txtMunicipality As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblAddress As DataDynamics.ActiveReports.Label
    Friend WithEvents txtAddress As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblTel As DataDynamics.ActiveReports.Label
    Friend WithEvents txtTel As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblZipCode As DataDynamics.ActiveReports.Label
    Friend WithEvents txtZipCode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblCity As DataDynamics.ActiveReports.Label
    Friend WithEvents txtCity As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblCostsTraffic As DataDynamics.ActiveReports.Label
    Friend WithEvents lblYes3 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblNo3 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblHospital As DataDynamics.ActiveReports.Label
    Friend WithEvents lblPayAddress As DataDynamics.ActiveReports.Label
    Friend WithEvents lblBank As DataDynamics.ActiveReports.Label
    Friend WithEvents lblPatAssure As DataDynamics.ActiveReports.Label
    Friend WithEvents lblCityDate As DataDynamics.ActiveReports.Label
    Friend WithEvents lblSign As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAuthority As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAuthorityText As DataDynamics.ActiveReports.Label
    Friend WithEvents lblProviderName As DataDynamics.ActiveReports.Label
    Friend WithEvents txtProviderName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblProviderBirthDate As DataDynamics.ActiveReports.Label
    Friend WithEvents txtProviderBirthDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtProviderAddress As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblProviderZipCode As DataDynamics.ActiveReports.Label
    Friend WithEvents txtProviderZipCode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblProviderCity As DataDynamics.ActiveReports.Label
    Friend WithEvents txtProviderCity As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblProviderCityDate As DataDynamics.ActiveReports.Label
    Friend WithEvents lblProviderPatSign As DataDynamics.ActiveReports.Label
    Friend WithEvents Line119 As DataDynamics.ActiveReports.Line
End Class
