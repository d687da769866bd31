' Declares the controls of an ActiveReports report laid out as a form with check boxes for purpose
' and accident type, text boxes for diagnosis codes, dates, work capacity, signature and contact
' details, plus lines and a picture, each held in a WithEvents field so handlers in the class can
' attach with Handles. Both constructors lead to one setup path: the parameterless one passes
' False to the Boolean one, which builds the components, records the Swedish flag, and then sets
' the page's left and top margins.
Partial Class rptFDoctorCertificate2
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Detail is the only Public control field; it starts as Nothing and stays that way until code
    ''' assigns the section.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents labelCertificatePurpose As DataDynamics.ActiveReports.Label
    Private WithEvents chkPurposeBenefit As DataDynamics.ActiveReports.CheckBox
    Private WithEvents chkPurposeOpinion As DataDynamics.ActiveReports.CheckBox
    Private WithEvents chkPurposeOther As DataDynamics.ActiveReports.CheckBox
    Private WithEvents txtEmployer As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblHeader1 As DataDynamics.ActiveReports.Label
    Private WithEvents lblWorkCapacityAssessment As DataDynamics.ActiveReports.Label
    Private WithEvents lblCertBReq As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Fields from here down are Friend, so code elsewhere in the same assembly can reach them,
    ''' unlike the Private fields above.
    ''' </summary>
    Friend WithEvents lblFPAAdress As DataDynamics.ActiveReports.Label
    Friend WithEvents Line9 As DataDynamics.ActiveReports.Line
    Friend WithEvents chkWorkAccident As DataDynamics.ActiveReports.CheckBox
    Friend WithEvents chkAccidentSpare As DataDynamics.ActiveReports.CheckBox
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line
    Friend WithEvents txtDisabilityDiagnosisDay As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label44 As DataDynamics.ActiveReports.Label
    Friend WithEvents txtDisabilityDiagnosisMonth As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDisabilityDiagnosisYear As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label45 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblRemainingWorkCapacity As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAssessmentLegalInfo As DataDynamics.ActiveReports.Label
    Friend WithEvents TextBox22 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents chkAdditionalInfoInSeparateDocument As DataDynamics.ActiveReports.CheckBox
    Friend WithEvents lblAdditionalInfoInSeparateDocument As DataDynamics.ActiveReports.Label
    Friend WithEvents Line7 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line8 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
    Friend WithEvents txtPersonId As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOccupation As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtPhoneNumber As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtSignatureDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtSignature As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAdditionalInfo As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtPrimaryDiseaseCode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOtherDisease2Code As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOtherDisease1Code As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRemainingWorkCapacity As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtWorkCapacityAssessment As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line10 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line13 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line15 As DataDynamics.ActiveReports.Line
    Friend WithEvents txtPurposeOther As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Picture1 As DataDynamics.ActiveReports.Picture
    Friend WithEvents txtRemittalLocation As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' Holds vbCrLf, a carriage return followed by a line feed, and cannot be reassigned after
    ''' construction because it is ReadOnly.
    ''' </summary>
    Private ReadOnly rowBreak As String = vbCrLf

    ''' <summary>
    ''' Chains to New(False), so a report built without arguments gets False for showInSwedish.
    ''' </summary>
    Public Sub New()
        Me.New(False)
    End Sub

    Public Sub New(ByVal showInSwedish As Boolean)
        InitializeComponent()
        ' The flag is stored only after InitializeComponent returns, so code that runs during
        ' component setup still sees the field's earlier value.
        _showInSwedish = showInSwedish
        ' The F suffix makes 0.5 and 0.2 Single literals; setting them after InitializeComponent
        ' means they override any margins assigned during setup.
        Me.PageSettings.Margins.Left = 0.5F
        Me.PageSettings.Margins.Top = 0.2F
    End Sub
End Class
