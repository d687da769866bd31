Partial Public Class rptNoTRefusjon08
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Shape37 = New DataDynamics.ActiveReports.Shape
        Me.Shape38 = New DataDynamics.ActiveReports.Shape
        Me.Shape39 = New DataDynamics.ActiveReports.Shape
        Me.Shape40 = New DataDynamics.ActiveReports.Shape
        Me.Image33 = New DataDynamics.ActiveReports.Picture
        Me.Image34 = New DataDynamics.ActiveReports.Picture
        Me.Image35 = New DataDynamics.ActiveReports.Picture
        Me.Image36 = New DataDynamics.ActiveReports.Picture
        Me.Shape31 = New DataDynamics.ActiveReports.Shape
        Me.Shape32 = New DataDynamics.ActiveReports.Shape
        Me.Image27 = New DataDynamics.ActiveReports.Picture
        Me.Image28 = New DataDynamics.ActiveReports.Picture
        Me.ToothLabel = New DataDynamics.ActiveReports.Label
        Me.Label140 = New DataDynamics.ActiveReports.Label
        Me.Label139 = New DataDynamics.ActiveReports.Label
        Me.Label132 = New DataDynamics.ActiveReports.Label
        Me.Label131 = New DataDynamics.ActiveReports.Label
        Me.Label133 = New DataDynamics.ActiveReports.Label
        Me.Label134 = New DataDynamics.ActiveReports.Label
        Me.Label136 = New DataDynamics.ActiveReports.Label
        Me.Shape33 = New DataDynamics.ActiveReports.Shape
        Me.Shape34 = New DataDynamics.ActiveReports.Shape
        Me.Shape35 = New DataDynamics.ActiveReports.Shape
        Me.Shape36 = New DataDynamics.ActiveReports.Shape
        Me.Shape20 = New DataDynamics.ActiveReports.Shape
        Me.Shape22 = New DataDynamics.ActiveReports.Shape
        Me.Image15 = New DataDynamics.ActiveReports.Picture
        Me.Image19 = New DataDynamics.ActiveReports.Picture
        Me.Shape9 = New DataDynamics.ActiveReports.Shape
        Me.Shape10 = New DataDynamics.ActiveReports.Shape
        Me.Shape17 = New DataDynamics.ActiveReports.Shape
        Me.Shape18 = New DataDynamics.ActiveReports.Shape
        Me.Shape19 = New DataDynamics.ActiveReports.Shape
        Me.Shape21 = New DataDynamics.ActiveReports.Shape
        Me.Shape23 = New DataDynamics.ActiveReports.Shape
        Me.Shape24 = New DataDynamics.ActiveReports.Shape
        Me.Shape25 = New DataDynamics.ActiveReports.Shape
        Me.Shape26 = New DataDynamics.ActiveReports.Shape
        Me.Shape27 = New DataDynamics.ActiveReports.Shape
        Me.Shape28 = New DataDynamics.ActiveReports.Shape
        Me.Shape29 = New DataDynamics.ActiveReports.Shape
        Me.Shape30 = New DataDynamics.ActiveReports.Shape
        Me.Image2 = New DataDynamics.ActiveReports.Picture
        Me.Image1 = New DataDynamics.ActiveReports.Picture
        Me.Shape4 = New DataDynamics.ActiveReports.Shape
        Me.Shape5 = New DataDynamics.ActiveReports.Shape
        Me.imgCopyI = New DataDynamics.ActiveReports.Picture
        Me.imgCopyII = New DataDynamics.ActiveReports.Picture
        Me.lblDentistPostOffice = New DataDynamics.ActiveReports.Label
        Me.Label71 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.lblDentistTel = New DataDynamics.ActiveReports.Label
        Me.lblCounty = New DataDynamics.ActiveReports.Label
        Me.lblSSN = New DataDynamics.ActiveReports.Label
        Me.lblIssuedBy = New DataDynamics.ActiveReports.Label
        Me.EntryDateTextLabel = New DataDynamics.ActiveReports.Label
        Me.SpecialistInitialsLabel = New DataDynamics.ActiveReports.Label
        Me.OperationTextLabel = New DataDynamics.ActiveReports.Label
        Me.KelaCodeTextLabel = New DataDynamics.ActiveReports.Label
        Me.CostTextLabel = New DataDynamics.ActiveReports.Label
        Me.CompensationTextLabel = New DataDynamics.ActiveReports.Label
        Me.Label54 = New DataDynamics.ActiveReports.Label
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.txtText1 = New DataDynamics.ActiveReports.TextBox
        Me.lblName = New DataDynamics.ActiveReports.Label
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.lblDelI = New DataDynamics.ActiveReports.Label
        Me.lblDelII = New DataDynamics.ActiveReports.Label
        Me.Line50 = New DataDynamics.ActiveReports.Line
        Me.txtSumRefund = New DataDynamics.ActiveReports.TextBox
        Me.txtSumOwnRisk = New DataDynamics.ActiveReports.TextBox
        Me.txtDate1 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate2 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate3 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate4 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate5 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate6 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate7 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate14 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate8 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate9 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate10 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate11 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate12 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate13 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate1 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund1 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk1 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate2 = New DataDynamics.ActiveReports.TextBox
        Me.txtText2 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund2 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk2 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate3 = New DataDynamics.ActiveReports.TextBox
        Me.txtText3 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund3 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk3 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate4 = New DataDynamics.ActiveReports.TextBox
        Me.txtText4 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund4 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk4 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate5 = New DataDynamics.ActiveReports.TextBox
        Me.txtText5 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund5 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk5 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate6 = New DataDynamics.ActiveReports.TextBox
        Me.txtText6 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund6 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk6 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate7 = New DataDynamics.ActiveReports.TextBox
        Me.txtText7 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund7 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk7 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate8 = New DataDynamics.ActiveReports.TextBox
        Me.txtText8 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund8 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk8 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate9 = New DataDynamics.ActiveReports.TextBox
        Me.txtText9 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund9 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk9 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate10 = New DataDynamics.ActiveReports.TextBox
        Me.txtText10 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund10 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk10 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate11 = New DataDynamics.ActiveReports.TextBox
        Me.txtText11 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund11 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk11 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate12 = New DataDynamics.ActiveReports.TextBox
        Me.txtText12 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund12 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk12 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate13 = New DataDynamics.ActiveReports.TextBox
        Me.txtText13 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund13 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk13 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate14 = New DataDynamics.ActiveReports.TextBox
        Me.txtText14 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund14 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk14 = New DataDynamics.ActiveReports.TextBox
        Me.Line80 = New DataDynamics.ActiveReports.Line
        Me.Line81 = New DataDynamics.ActiveReports.Line
        Me.Line83 = New DataDynamics.ActiveReports.Line
        Me.Line84 = New DataDynamics.ActiveReports.Line
        Me.Line85 = New DataDynamics.ActiveReports.Line
        Me.Line86 = New DataDynamics.ActiveReports.Line
        Me.Line87 = New DataDynamics.ActiveReports.Line
        Me.Line88 = New DataDynamics.ActiveReports.Line
        Me.Line89 = New DataDynamics.ActiveReports.Line
        Me.Line90 = New DataDynamics.ActiveReports.Line
        Me.Line91 = New DataDynamics.ActiveReports.Line
        Me.Line92 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Line98 = New DataDynamics.ActiveReports.Line
        Me.Line37 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.lblTitle1 = New DataDynamics.ActiveReports.Label
        Me.Line145 = New DataDynamics.ActiveReports.Line
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Line155 = New DataDynamics.ActiveReports.Line
        Me.Line156 = New DataDynamics.ActiveReports.Line
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.lblAddress = New DataDynamics.ActiveReports.Label
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.lblDentistName = New DataDynamics.ActiveReports.Label
        Me.Line163 = New DataDynamics.ActiveReports.Line
        Me.lblDentistAddress = New DataDynamics.ActiveReports.Label
        Me.lblIssueDate = New DataDynamics.ActiveReports.Label
        Me.Line173 = New DataDynamics.ActiveReports.Line
        Me.Line174 = New DataDynamics.ActiveReports.Line
        Me.Label51 = New DataDynamics.ActiveReports.Label
        Me.Label52 = New DataDynamics.ActiveReports.Label
        Me.Label53 = New DataDynamics.ActiveReports.Label
        Me.Line175 = New DataDynamics.ActiveReports.Line
        Me.Line171 = New DataDynamics.ActiveReports.Line
        Me.Line176 = New DataDynamics.ActiveReports.Line
        Me.Label55 = New DataDynamics.ActiveReports.Label
        Me.Label57 = New DataDynamics.ActiveReports.Label
        Me.txtSumTotal = New DataDynamics.ActiveReports.TextBox
        Me.Line178 = New DataDynamics.ActiveReports.Line
        Me.Line180 = New DataDynamics.ActiveReports.Line
        Me.Label58 = New DataDynamics.ActiveReports.Label
        Me.Label59 = New DataDynamics.ActiveReports.Label
        Me.Line182 = New DataDynamics.ActiveReports.Line
        Me.Line183 = New DataDynamics.ActiveReports.Line
        Me.Label60 = New DataDynamics.ActiveReports.Label
        Me.Label61 = New DataDynamics.ActiveReports.Label
        Me.Label62 = New DataDynamics.ActiveReports.Label
        Me.Label63 = New DataDynamics.ActiveReports.Label
        Me.Label64 = New DataDynamics.ActiveReports.Label
        Me.Label65 = New DataDynamics.ActiveReports.Label
        Me.lblTitle2 = New DataDynamics.ActiveReports.Label
        Me.Line184 = New DataDynamics.ActiveReports.Line
        Me.lblICD10 = New DataDynamics.ActiveReports.Label
        Me.Label67 = New DataDynamics.ActiveReports.Label
        Me.lblDiagnosis = New DataDynamics.ActiveReports.Label
        Me.Label69 = New DataDynamics.ActiveReports.Label
        Me.Label70 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line158 = New DataDynamics.ActiveReports.Line
        Me.Line66 = New DataDynamics.ActiveReports.Line
        Me.Line185 = New DataDynamics.ActiveReports.Line
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.Line186 = New DataDynamics.ActiveReports.Line
        Me.Line187 = New DataDynamics.ActiveReports.Line
        Me.Line188 = New DataDynamics.ActiveReports.Line
        Me.Line189 = New DataDynamics.ActiveReports.Line
        Me.Line190 = New DataDynamics.ActiveReports.Line
        Me.txtDate19 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate15 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate16 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate17 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate18 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate15 = New DataDynamics.ActiveReports.TextBox
        Me.txtText15 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund15 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk15 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate16 = New DataDynamics.ActiveReports.TextBox
        Me.txtText16 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund16 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk16 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate17 = New DataDynamics.ActiveReports.TextBox
        Me.txtText17 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund17 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk17 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate18 = New DataDynamics.ActiveReports.TextBox
        Me.txtText18 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund18 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk18 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate19 = New DataDynamics.ActiveReports.TextBox
        Me.txtText19 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund19 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk19 = New DataDynamics.ActiveReports.TextBox
        Me.lblDate = New DataDynamics.ActiveReports.Label
        Me.lblID = New DataDynamics.ActiveReports.Label
        Me.Line191 = New DataDynamics.ActiveReports.Line
        Me.Line67 = New DataDynamics.ActiveReports.Line
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.txtTooth1 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth2 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth3 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth4 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth5 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth6 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth7 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth8 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth9 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth10 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth11 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth12 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth13 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth14 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth15 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth16 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth17 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth18 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth19 = New DataDynamics.ActiveReports.TextBox
        Me.Line179 = New DataDynamics.ActiveReports.Line
        Me.Line181 = New DataDynamics.ActiveReports.Line
        Me.PageBreak1 = New DataDynamics.ActiveReports.PageBreak
        Me.Line192 = New DataDynamics.ActiveReports.Line
        Me.Line193 = New DataDynamics.ActiveReports.Line
        Me.Label72 = New DataDynamics.ActiveReports.Label
        Me.Line194 = New DataDynamics.ActiveReports.Line
        Me.Label73 = New DataDynamics.ActiveReports.Label
        Me.Label74 = New DataDynamics.ActiveReports.Label
        Me.Label75 = New DataDynamics.ActiveReports.Label
        Me.Label76 = New DataDynamics.ActiveReports.Label
        Me.Shape11 = New DataDynamics.ActiveReports.Shape
        Me.Shape12 = New DataDynamics.ActiveReports.Shape
        Me.Label77 = New DataDynamics.ActiveReports.Label
        Me.Label78 = New DataDynamics.ActiveReports.Label
        Me.Label79 = New DataDynamics.ActiveReports.Label
        Me.Label80 = New DataDynamics.ActiveReports.Label
        Me.Shape13 = New DataDynamics.ActiveReports.Shape
        Me.Shape14 = New DataDynamics.ActiveReports.Shape
        Me.Label81 = New DataDynamics.ActiveReports.Label
        Me.Label82 = New DataDynamics.ActiveReports.Label
        Me.Label83 = New DataDynamics.ActiveReports.Label
        Me.Label84 = New DataDynamics.ActiveReports.Label
        Me.Shape15 = New DataDynamics.ActiveReports.Shape
        Me.Shape16 = New DataDynamics.ActiveReports.Shape
        Me.Label85 = New DataDynamics.ActiveReports.Label
        Me.Label86 = New DataDynamics.ActiveReports.Label
        Me.Label87 = New DataDynamics.ActiveReports.Label
        Me.Label88 = New DataDynamics.ActiveReports.Label
        Me.Image3 = New DataDynamics.ActiveReports.Picture
        Me.Label89 = New DataDynamics.ActiveReports.Label
        Me.Image4 = New DataDynamics.ActiveReports.Picture
        Me.Image5 = New DataDynamics.ActiveReports.Picture
        Me.Image6 = New DataDynamics.ActiveReports.Picture
        Me.Image7 = New DataDynamics.ActiveReports.Picture
        Me.Image9 = New DataDynamics.ActiveReports.Picture
        Me.Line195 = New DataDynamics.ActiveReports.Line
        Me.Label90 = New DataDynamics.ActiveReports.Label
        Me.Label93 = New DataDynamics.ActiveReports.Label
        Me.Label94 = New DataDynamics.ActiveReports.Label
        Me.Label95 = New DataDynamics.ActiveReports.Label
        Me.Label96 = New DataDynamics.ActiveReports.Label
        Me.Label97 = New DataDynamics.ActiveReports.Label
        Me.Label98 = New DataDynamics.ActiveReports.Label
        Me.Label100 = New DataDynamics.ActiveReports.Label
        Me.Label103 = New DataDynamics.ActiveReports.Label
        Me.Label105 = New DataDynamics.ActiveReports.Label
        Me.Image11 = New DataDynamics.ActiveReports.Picture
        Me.Image12 = New DataDynamics.ActiveReports.Picture
        Me.Image13 = New DataDynamics.ActiveReports.Picture
        Me.Image17 = New DataDynamics.ActiveReports.Picture
        Me.Label107 = New DataDynamics.ActiveReports.Label
        Me.Label108 = New DataDynamics.ActiveReports.Label
        Me.Image18 = New DataDynamics.ActiveReports.Picture
        Me.Label109 = New DataDynamics.ActiveReports.Label
        Me.Label110 = New DataDynamics.ActiveReports.Label
        Me.Label111 = New DataDynamics.ActiveReports.Label
        Me.Label112 = New DataDynamics.ActiveReports.Label
        Me.Label113 = New DataDynamics.ActiveReports.Label
        Me.Label114 = New DataDynamics.ActiveReports.Label
        Me.Image20 = New DataDynamics.ActiveReports.Picture
        Me.Image21 = New DataDynamics.ActiveReports.Picture
        Me.Image22 = New DataDynamics.ActiveReports.Picture
        Me.Label115 = New DataDynamics.ActiveReports.Label
        Me.Label116 = New DataDynamics.ActiveReports.Label
        Me.Image23 = New DataDynamics.ActiveReports.Picture
        Me.Label117 = New DataDynamics.ActiveReports.Label
        Me.Label118 = New DataDynamics.ActiveReports.Label
        Me.Label119 = New DataDynamics.ActiveReports.Label
        Me.Label120 = New DataDynamics.ActiveReports.Label
        Me.Image24 = New DataDynamics.ActiveReports.Picture
        Me.Image25 = New DataDynamics.ActiveReports.Picture
        Me.Label121 = New DataDynamics.ActiveReports.Label
        Me.Label122 = New DataDynamics.ActiveReports.Label
        Me.Image26 = New DataDynamics.ActiveReports.Picture
        Me.Label123 = New DataDynamics.ActiveReports.Label
        Me.Label124 = New DataDynamics.ActiveReports.Label
        Me.Line196 = New DataDynamics.ActiveReports.Line
        Me.Line197 = New DataDynamics.ActiveReports.Line
        Me.Label125 = New DataDynamics.ActiveReports.Label
        Me.Line198 = New DataDynamics.ActiveReports.Line
        Me.Line199 = New DataDynamics.ActiveReports.Line
        Me.Label126 = New DataDynamics.ActiveReports.Label
        Me.Line200 = New DataDynamics.ActiveReports.Line
        Me.Line201 = New DataDynamics.ActiveReports.Line
        Me.Label128 = New DataDynamics.ActiveReports.Label
        Me.Label129 = New DataDynamics.ActiveReports.Label
        Me.Label130 = New DataDynamics.ActiveReports.Label
        Me.Line202 = New DataDynamics.ActiveReports.Line
        Me.Line203 = New DataDynamics.ActiveReports.Line
        Me.Line204 = New DataDynamics.ActiveReports.Line
        Me.Line205 = New DataDynamics.ActiveReports.Line
        Me.Line206 = New DataDynamics.ActiveReports.Line
        Me.Label137 = New DataDynamics.ActiveReports.Label
        Me.Label138 = New DataDynamics.ActiveReports.Label
        Me.Line207 = New DataDynamics.ActiveReports.Line
        Me.Line208 = New DataDynamics.ActiveReports.Line
        Me.Line209 = New DataDynamics.ActiveReports.Line
        Me.Image29 = New DataDynamics.ActiveReports.Picture
        Me.Image30 = New DataDynamics.ActiveReports.Picture
        Me.Image31 = New DataDynamics.ActiveReports.Picture
        Me.Image32 = New DataDynamics.ActiveReports.Picture
        Me.Label141 = New DataDynamics.ActiveReports.Label
        Me.Label142 = New DataDynamics.ActiveReports.Label
        Me.Label143 = New DataDynamics.ActiveReports.Label
        Me.Label144 = New DataDynamics.ActiveReports.Label
        Me.txtSumHonorar = New DataDynamics.ActiveReports.TextBox
        Me.Label145 = New DataDynamics.ActiveReports.Label
        Me.Label146 = New DataDynamics.ActiveReports.Label
        Me.txtDate24 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate20 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate21 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate22 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate23 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate20 = New DataDynamics.ActiveReports.TextBox
        Me.txtText20 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund20 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk20 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate21 = New DataDynamics.ActiveReports.TextBox
        Me.txtText21 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund21 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk21 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate22 = New DataDynamics.ActiveReports.TextBox
        Me.txtText22 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund22 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk22 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate23 = New DataDynamics.ActiveReports.TextBox
        Me.txtText23 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund23 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk23 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate24 = New DataDynamics.ActiveReports.TextBox
        Me.txtText24 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund24 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk24 = New DataDynamics.ActiveReports.TextBox
        Me.Line210 = New DataDynamics.ActiveReports.Line
        Me.Line211 = New DataDynamics.ActiveReports.Line
        Me.Line212 = New DataDynamics.ActiveReports.Line
        Me.Line213 = New DataDynamics.ActiveReports.Line
        Me.Line214 = New DataDynamics.ActiveReports.Line
        Me.Line215 = New DataDynamics.ActiveReports.Line
        Me.Line216 = New DataDynamics.ActiveReports.Line
        Me.Line217 = New DataDynamics.ActiveReports.Line
        Me.Line218 = New DataDynamics.ActiveReports.Line
        Me.Line219 = New DataDynamics.ActiveReports.Line
        Me.txtDate29 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate25 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate26 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate27 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate28 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate25 = New DataDynamics.ActiveReports.TextBox
        Me.txtText25 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund25 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk25 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate26 = New DataDynamics.ActiveReports.TextBox
        Me.txtText26 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund26 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk26 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate27 = New DataDynamics.ActiveReports.TextBox
        Me.txtText27 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund27 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk27 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate28 = New DataDynamics.ActiveReports.TextBox
        Me.txtText28 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund28 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk28 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate29 = New DataDynamics.ActiveReports.TextBox
        Me.txtText29 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund29 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk29 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth20 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth21 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth22 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth23 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth24 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth25 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth26 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth27 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth28 = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth29 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate30 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate30 = New DataDynamics.ActiveReports.TextBox
        Me.txtText30 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund30 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk30 = New DataDynamics.ActiveReports.TextBox
        Me.Line220 = New DataDynamics.ActiveReports.Line
        Me.Line221 = New DataDynamics.ActiveReports.Line
        Me.txtTooth30 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall1 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall2 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall3 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall4 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall5 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall6 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall7 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall8 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall9 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall10 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall11 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall12 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall13 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall14 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall15 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall16 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall17 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall18 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall19 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall20 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall21 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall22 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall23 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall24 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall25 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall26 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall27 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall28 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall29 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntall30 = New DataDynamics.ActiveReports.TextBox
        Me.Label56 = New DataDynamics.ActiveReports.Label
        Me.Label147 = New DataDynamics.ActiveReports.Label
        Me.Label148 = New DataDynamics.ActiveReports.Label
        Me.Label149 = New DataDynamics.ActiveReports.Label
        Me.Label150 = New DataDynamics.ActiveReports.Label
        Me.Label151 = New DataDynamics.ActiveReports.Label
        Me.Label152 = New DataDynamics.ActiveReports.Label
        Me.Line226 = New DataDynamics.ActiveReports.Line
        Me.Line227 = New DataDynamics.ActiveReports.Line
        Me.Line228 = New DataDynamics.ActiveReports.Line
        Me.Line36 = New DataDynamics.ActiveReports.Line
        Me.Line230 = New DataDynamics.ActiveReports.Line
        Me.Label154 = New DataDynamics.ActiveReports.Label
        Me.Line231 = New DataDynamics.ActiveReports.Line
        Me.Line232 = New DataDynamics.ActiveReports.Line
        Me.Label155 = New DataDynamics.ActiveReports.Label
        Me.Line233 = New DataDynamics.ActiveReports.Line
        Me.Line234 = New DataDynamics.ActiveReports.Line
        CType(Me.Image33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToothLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label140, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label139, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label132, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label131, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label133, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label134, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label136, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCopyI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCopyII, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistPostOffice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIssuedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EntryDateTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpecialistInitialsLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OperationTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KelaCodeTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompensationTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDelI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDelII, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumRefund, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumOwnRisk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIssueDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblICD10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDiagnosis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label78, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label79, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label80, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label83, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label84, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label85, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label86, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label87, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label88, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label93, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label94, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label95, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label96, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label97, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label98, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label103, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label105, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label107, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label108, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label109, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label110, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label111, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label112, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label113, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label114, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label115, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label116, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label117, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label118, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label119, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label120, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label122, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label123, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label124, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label125, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label126, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label128, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label129, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label130, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label137, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label138, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label141, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label142, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label143, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label144, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumHonorar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label145, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label146, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()
        Me.InitializeComponentPart8()
        Me.InitializeComponentPart9()
        Me.InitializeComponentPart10()
        Me.InitializeComponentPart11()
        Me.InitializeComponentPart12()
        Me.InitializeComponentPart13()
        Me.InitializeComponentPart14()
        Me.InitializeComponentPart15()
    End Sub

End Class
