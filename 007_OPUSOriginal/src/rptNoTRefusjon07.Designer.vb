Partial Public Class rptNoTRefusjon07
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public lblDentistPostOffice As DataDynamics.ActiveReports.Label = Nothing
    Public Shape8 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape7 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape6 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label71 As DataDynamics.ActiveReports.Label = Nothing
    Public Label31 As DataDynamics.ActiveReports.Label = Nothing
    Public Label29 As DataDynamics.ActiveReports.Label = Nothing
    Public Label48 As DataDynamics.ActiveReports.Label = Nothing
    Public lblDentistTel As DataDynamics.ActiveReports.Label = Nothing
    Public lblCounty As DataDynamics.ActiveReports.Label = Nothing
    Public lblSSN As DataDynamics.ActiveReports.Label = Nothing
    Public lblIssuedBy As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevDentistName As DataDynamics.ActiveReports.Label = Nothing
    Public EntryDateTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public SpecialistInitialsLabel As DataDynamics.ActiveReports.Label = Nothing
    Public OperationTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public KelaCodeTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public CostTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public CompensationTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public Shape3 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label54 As DataDynamics.ActiveReports.Label = Nothing
    Public imgNewPatCheck As DataDynamics.ActiveReports.Picture = Nothing
    Public txtTime4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblName As DataDynamics.ActiveReports.Label = Nothing
    Public Line12 As DataDynamics.ActiveReports.Line = Nothing
    Public Line13 As DataDynamics.ActiveReports.Line = Nothing
    Public lblDelI As DataDynamics.ActiveReports.Label = Nothing
    Public lblDelII As DataDynamics.ActiveReports.Label = Nothing
    Public Line50 As DataDynamics.ActiveReports.Line = Nothing
    Public Line67 As DataDynamics.ActiveReports.Line = Nothing
    Public txtSumRefund As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSumOwnRisk As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line80 As DataDynamics.ActiveReports.Line = Nothing
    Public Line81 As DataDynamics.ActiveReports.Line = Nothing
    Public Line83 As DataDynamics.ActiveReports.Line = Nothing
    Public Line84 As DataDynamics.ActiveReports.Line = Nothing
    Public Line85 As DataDynamics.ActiveReports.Line = Nothing
    Public Line86 As DataDynamics.ActiveReports.Line = Nothing
    Public Line87 As DataDynamics.ActiveReports.Line = Nothing
    Public Line88 As DataDynamics.ActiveReports.Line = Nothing
    Public Line89 As DataDynamics.ActiveReports.Line = Nothing
    Public Line90 As DataDynamics.ActiveReports.Line = Nothing
    Public Line91 As DataDynamics.ActiveReports.Line = Nothing
    Public Line92 As DataDynamics.ActiveReports.Line = Nothing
    Public Line93 As DataDynamics.ActiveReports.Line = Nothing
    Public Line10 As DataDynamics.ActiveReports.Line = Nothing
    Public Line98 As DataDynamics.ActiveReports.Line = Nothing
    Public Line37 As DataDynamics.ActiveReports.Line = Nothing
    Public Line14 As DataDynamics.ActiveReports.Line = Nothing
    Public Label17 As DataDynamics.ActiveReports.Label = Nothing
    Public lblTitle1 As DataDynamics.ActiveReports.Label = Nothing
    Public Line145 As DataDynamics.ActiveReports.Line = Nothing
    Public Label19 As DataDynamics.ActiveReports.Label = Nothing
    Public Label20 As DataDynamics.ActiveReports.Label = Nothing
    Public Label23 As DataDynamics.ActiveReports.Label = Nothing
    Public Line155 As DataDynamics.ActiveReports.Line = Nothing
    Public Line156 As DataDynamics.ActiveReports.Line = Nothing
    Public Label28 As DataDynamics.ActiveReports.Label = Nothing
    Public Label32 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAddress As DataDynamics.ActiveReports.Label = Nothing
    Public Label34 As DataDynamics.ActiveReports.Label = Nothing
    Public lblDentistName As DataDynamics.ActiveReports.Label = Nothing
    Public Line163 As DataDynamics.ActiveReports.Line = Nothing
    Public lblDentistAddress As DataDynamics.ActiveReports.Label = Nothing
    Public Line168 As DataDynamics.ActiveReports.Line = Nothing
    Public Line169 As DataDynamics.ActiveReports.Line = Nothing
    Public Label47 As DataDynamics.ActiveReports.Label = Nothing
    Public Label49 As DataDynamics.ActiveReports.Label = Nothing
    Public Line170 As DataDynamics.ActiveReports.Line = Nothing
    Public lblIssueDate As DataDynamics.ActiveReports.Label = Nothing
    Public Line173 As DataDynamics.ActiveReports.Line = Nothing
    Public Line174 As DataDynamics.ActiveReports.Line = Nothing
    Public Label51 As DataDynamics.ActiveReports.Label = Nothing
    Public Label52 As DataDynamics.ActiveReports.Label = Nothing
    Public Label53 As DataDynamics.ActiveReports.Label = Nothing
    Public Line175 As DataDynamics.ActiveReports.Line = Nothing
    Public Line171 As DataDynamics.ActiveReports.Line = Nothing
    Public Line176 As DataDynamics.ActiveReports.Line = Nothing
    Public Line177 As DataDynamics.ActiveReports.Line = Nothing
    Public Label55 As DataDynamics.ActiveReports.Label = Nothing
    Public Label56 As DataDynamics.ActiveReports.Label = Nothing
    Public Label57 As DataDynamics.ActiveReports.Label = Nothing
    Public txtSumTotal As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line178 As DataDynamics.ActiveReports.Line = Nothing
    Public Line179 As DataDynamics.ActiveReports.Line = Nothing
    Public Line180 As DataDynamics.ActiveReports.Line = Nothing
    Public Line181 As DataDynamics.ActiveReports.Line = Nothing
    Public Label58 As DataDynamics.ActiveReports.Label = Nothing
    Public Label59 As DataDynamics.ActiveReports.Label = Nothing
    Public Line182 As DataDynamics.ActiveReports.Line = Nothing
    Public Line183 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape4 As DataDynamics.ActiveReports.Shape = Nothing
    Public imgCopyI As DataDynamics.ActiveReports.Picture = Nothing
    Public Shape5 As DataDynamics.ActiveReports.Shape = Nothing
    Public imgCopyII As DataDynamics.ActiveReports.Picture = Nothing
    Public Label60 As DataDynamics.ActiveReports.Label = Nothing
    Public Label61 As DataDynamics.ActiveReports.Label = Nothing
    Public Label62 As DataDynamics.ActiveReports.Label = Nothing
    Public Label63 As DataDynamics.ActiveReports.Label = Nothing
    Public Label64 As DataDynamics.ActiveReports.Label = Nothing
    Public Label65 As DataDynamics.ActiveReports.Label = Nothing
    Public lblTitle2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblICD10 As DataDynamics.ActiveReports.Label = Nothing
    Public Label67 As DataDynamics.ActiveReports.Label = Nothing
    Public lblDiagnosis As DataDynamics.ActiveReports.Label = Nothing
    Public Label69 As DataDynamics.ActiveReports.Label = Nothing
    Public Label70 As DataDynamics.ActiveReports.Label = Nothing
    Public Line166 As DataDynamics.ActiveReports.Line = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public Line158 As DataDynamics.ActiveReports.Line = Nothing
    Public Line66 As DataDynamics.ActiveReports.Line = Nothing
    Public Line36 As DataDynamics.ActiveReports.Line = Nothing
    Public Line185 As DataDynamics.ActiveReports.Line = Nothing
    Public Line35 As DataDynamics.ActiveReports.Line = Nothing
    Public Line186 As DataDynamics.ActiveReports.Line = Nothing
    Public Line187 As DataDynamics.ActiveReports.Line = Nothing
    Public Line188 As DataDynamics.ActiveReports.Line = Nothing
    Public Line189 As DataDynamics.ActiveReports.Line = Nothing
    Public Line190 As DataDynamics.ActiveReports.Line = Nothing
    Public txtDate19 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate16 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate17 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate18 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate16 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText16 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime16 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund16 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk16 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate17 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText17 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime17 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund17 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk17 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate18 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText18 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime18 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund18 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk18 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate19 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText19 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime19 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund19 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk19 As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblDate As DataDynamics.ActiveReports.Label = Nothing
    Public lblID As DataDynamics.ActiveReports.Label = Nothing
    Public Line184 As DataDynamics.ActiveReports.Line = Nothing
    Public Line15 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents ToothTextLabel As DataDynamics.ActiveReports.Label
    Public WithEvents Line1 As DataDynamics.ActiveReports.Line
    Public WithEvents txtTooth10 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth3 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth4 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth5 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth6 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth7 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth8 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth9 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth11 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth12 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth13 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth14 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth15 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth16 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth17 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth18 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTooth19 As DataDynamics.ActiveReports.TextBox
    Public Line16 As DataDynamics.ActiveReports.Line = Nothing
    Public ID As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
