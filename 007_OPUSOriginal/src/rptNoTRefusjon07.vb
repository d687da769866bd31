Partial Public Class rptNoTRefusjon07
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponent()
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.txtTooth19 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth15 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth16 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth17 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth18 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTooth1 = New DataDynamics.ActiveReports.TextBox()
        Me.EntryDateTextLabel = New DataDynamics.ActiveReports.Label()
        Me.ToothTextLabel = New DataDynamics.ActiveReports.Label()
        Me.KelaCodeTextLabel = New DataDynamics.ActiveReports.Label()
        Me.OperationTextLabel = New DataDynamics.ActiveReports.Label()
        Me.Label71 = New DataDynamics.ActiveReports.Label()
        Me.txtDate16 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate19 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate18 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate17 = New DataDynamics.ActiveReports.TextBox()
        Me.lblDentistPostOffice = New DataDynamics.ActiveReports.Label()
        Me.Shape8 = New DataDynamics.ActiveReports.Shape()
        Me.Shape7 = New DataDynamics.ActiveReports.Shape()
        Me.Shape6 = New DataDynamics.ActiveReports.Shape()
        Me.Label31 = New DataDynamics.ActiveReports.Label()
        Me.Label29 = New DataDynamics.ActiveReports.Label()
        Me.Label48 = New DataDynamics.ActiveReports.Label()
        Me.lblDentistTel = New DataDynamics.ActiveReports.Label()
        Me.lblCounty = New DataDynamics.ActiveReports.Label()
        Me.lblSSN = New DataDynamics.ActiveReports.Label()
        Me.lblIssuedBy = New DataDynamics.ActiveReports.Label()
        Me.lblPrevDentistName = New DataDynamics.ActiveReports.Label()
        Me.SpecialistInitialsLabel = New DataDynamics.ActiveReports.Label()
        Me.CostTextLabel = New DataDynamics.ActiveReports.Label()
        Me.CompensationTextLabel = New DataDynamics.ActiveReports.Label()
        Me.Shape3 = New DataDynamics.ActiveReports.Shape()
        Me.Label54 = New DataDynamics.ActiveReports.Label()
        Me.imgNewPatCheck = New DataDynamics.ActiveReports.Picture()
        Me.txtTime4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText1 = New DataDynamics.ActiveReports.TextBox()
        Me.lblName = New DataDynamics.ActiveReports.Label()
        Me.lblDelI = New DataDynamics.ActiveReports.Label()
        Me.lblDelII = New DataDynamics.ActiveReports.Label()
        Me.Line50 = New DataDynamics.ActiveReports.Line()
        Me.Line67 = New DataDynamics.ActiveReports.Line()
        Me.txtSumRefund = New DataDynamics.ActiveReports.TextBox()
        Me.txtSumOwnRisk = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk14 = New DataDynamics.ActiveReports.TextBox()
        Me.Line80 = New DataDynamics.ActiveReports.Line()
        Me.Line81 = New DataDynamics.ActiveReports.Line()
        Me.Line83 = New DataDynamics.ActiveReports.Line()
        Me.Line84 = New DataDynamics.ActiveReports.Line()
        Me.Line85 = New DataDynamics.ActiveReports.Line()
        Me.Line86 = New DataDynamics.ActiveReports.Line()
        Me.Line87 = New DataDynamics.ActiveReports.Line()
        Me.Line88 = New DataDynamics.ActiveReports.Line()
        Me.Line89 = New DataDynamics.ActiveReports.Line()
        Me.Line90 = New DataDynamics.ActiveReports.Line()
        Me.Line91 = New DataDynamics.ActiveReports.Line()
        Me.Line92 = New DataDynamics.ActiveReports.Line()
        Me.Line10 = New DataDynamics.ActiveReports.Line()
        Me.Line98 = New DataDynamics.ActiveReports.Line()
        Me.Line37 = New DataDynamics.ActiveReports.Line()
        Me.Label17 = New DataDynamics.ActiveReports.Label()
        Me.Line145 = New DataDynamics.ActiveReports.Line()
        Me.Label19 = New DataDynamics.ActiveReports.Label()
        Me.Label23 = New DataDynamics.ActiveReports.Label()
        Me.Line155 = New DataDynamics.ActiveReports.Line()
        Me.Line156 = New DataDynamics.ActiveReports.Line()
        Me.Label28 = New DataDynamics.ActiveReports.Label()
        Me.Label32 = New DataDynamics.ActiveReports.Label()
        Me.lblAddress = New DataDynamics.ActiveReports.Label()
        Me.Label34 = New DataDynamics.ActiveReports.Label()
        Me.lblDentistName = New DataDynamics.ActiveReports.Label()
        Me.Line163 = New DataDynamics.ActiveReports.Line()
        Me.lblDentistAddress = New DataDynamics.ActiveReports.Label()
        Me.Line168 = New DataDynamics.ActiveReports.Line()
        Me.Line169 = New DataDynamics.ActiveReports.Line()
        Me.Label47 = New DataDynamics.ActiveReports.Label()
        Me.Label49 = New DataDynamics.ActiveReports.Label()
        Me.Line170 = New DataDynamics.ActiveReports.Line()
        Me.lblIssueDate = New DataDynamics.ActiveReports.Label()
        Me.Line173 = New DataDynamics.ActiveReports.Line()
        Me.Line174 = New DataDynamics.ActiveReports.Line()
        Me.Label51 = New DataDynamics.ActiveReports.Label()
        Me.Label52 = New DataDynamics.ActiveReports.Label()
        Me.Label53 = New DataDynamics.ActiveReports.Label()
        Me.Line175 = New DataDynamics.ActiveReports.Line()
        Me.Line171 = New DataDynamics.ActiveReports.Line()
        Me.Line176 = New DataDynamics.ActiveReports.Line()
        Me.Line177 = New DataDynamics.ActiveReports.Line()
        Me.Label55 = New DataDynamics.ActiveReports.Label()
        Me.Label56 = New DataDynamics.ActiveReports.Label()
        Me.Label57 = New DataDynamics.ActiveReports.Label()
        Me.txtSumTotal = New DataDynamics.ActiveReports.TextBox()
        Me.Line178 = New DataDynamics.ActiveReports.Line()
        Me.Line179 = New DataDynamics.ActiveReports.Line()
        Me.Line180 = New DataDynamics.ActiveReports.Line()
        Me.Line181 = New DataDynamics.ActiveReports.Line()
        Me.Label58 = New DataDynamics.ActiveReports.Label()
        Me.Label59 = New DataDynamics.ActiveReports.Label()
        Me.Line182 = New DataDynamics.ActiveReports.Line()
        Me.Shape4 = New DataDynamics.ActiveReports.Shape()
        Me.imgCopyI = New DataDynamics.ActiveReports.Picture()
        Me.Shape5 = New DataDynamics.ActiveReports.Shape()
        Me.imgCopyII = New DataDynamics.ActiveReports.Picture()
        Me.Label60 = New DataDynamics.ActiveReports.Label()
        Me.Label61 = New DataDynamics.ActiveReports.Label()
        Me.Label62 = New DataDynamics.ActiveReports.Label()
        Me.Label63 = New DataDynamics.ActiveReports.Label()
        Me.Label64 = New DataDynamics.ActiveReports.Label()
        Me.Label65 = New DataDynamics.ActiveReports.Label()
        Me.lblTitle2 = New DataDynamics.ActiveReports.Label()
        Me.lblICD10 = New DataDynamics.ActiveReports.Label()
        Me.Label67 = New DataDynamics.ActiveReports.Label()
        Me.lblDiagnosis = New DataDynamics.ActiveReports.Label()
        Me.Label69 = New DataDynamics.ActiveReports.Label()
        Me.Label70 = New DataDynamics.ActiveReports.Label()
        Me.Line166 = New DataDynamics.ActiveReports.Line()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.Line158 = New DataDynamics.ActiveReports.Line()
        Me.Line66 = New DataDynamics.ActiveReports.Line()
        Me.Line36 = New DataDynamics.ActiveReports.Line()
        Me.Line185 = New DataDynamics.ActiveReports.Line()
        Me.Line35 = New DataDynamics.ActiveReports.Line()
        Me.Line186 = New DataDynamics.ActiveReports.Line()
        Me.Line187 = New DataDynamics.ActiveReports.Line()
        Me.txtDate15 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate15 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText15 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime15 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund15 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk15 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate16 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText16 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime16 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund16 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk16 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate17 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText17 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime17 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund17 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk17 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate18 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText18 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime18 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund18 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk18 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate19 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText19 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime19 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRefund19 = New DataDynamics.ActiveReports.TextBox()
        Me.txtOwnRisk19 = New DataDynamics.ActiveReports.TextBox()
        Me.lblDate = New DataDynamics.ActiveReports.Label()
        Me.lblID = New DataDynamics.ActiveReports.Label()
        Me.Line184 = New DataDynamics.ActiveReports.Line()
        Me.Line15 = New DataDynamics.ActiveReports.Line()
        Me.Line12 = New DataDynamics.ActiveReports.Line()
        Me.Line14 = New DataDynamics.ActiveReports.Line()
        Me.Line183 = New DataDynamics.ActiveReports.Line()
        Me.Line188 = New DataDynamics.ActiveReports.Line()
        Me.Line189 = New DataDynamics.ActiveReports.Line()
        Me.Line190 = New DataDynamics.ActiveReports.Line()
        Me.Line93 = New DataDynamics.ActiveReports.Line()
        Me.lblTitle1 = New DataDynamics.ActiveReports.Label()
        Me.Label20 = New DataDynamics.ActiveReports.Label()
        Me.Line13 = New DataDynamics.ActiveReports.Line()
        Me.Line16 = New DataDynamics.ActiveReports.Line()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        CType(Me.txtTooth19, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.txtTooth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EntryDateTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToothTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KelaCodeTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OperationTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistPostOffice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIssuedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrevDentistName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpecialistInitialsLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompensationTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgNewPatCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime4, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.txtTime1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIssueDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCopyI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCopyII, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.txtDate15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefund19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOwnRisk19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtTooth19, Me.txtTooth2, Me.txtTooth3, Me.txtTooth4, Me.txtTooth5, Me.txtTooth6, Me.txtTooth7, Me.txtTooth8, Me.txtTooth9, Me.txtTooth10, Me.txtTooth11, Me.txtTooth12, Me.txtTooth13, Me.txtTooth14, Me.txtTooth15, Me.txtTooth16, Me.txtTooth17, Me.txtTooth18, Me.txtTooth1, Me.EntryDateTextLabel, Me.ToothTextLabel, Me.KelaCodeTextLabel, Me.OperationTextLabel, Me.Label71, Me.txtDate16, Me.txtDate19, Me.txtDate18, Me.txtDate17, Me.lblDentistPostOffice, Me.Shape8, Me.Shape7, Me.Shape6, Me.Label31, Me.Label29, Me.Label48, Me.lblDentistTel, Me.lblCounty, Me.lblSSN, Me.lblIssuedBy, Me.lblPrevDentistName, Me.SpecialistInitialsLabel, Me.CostTextLabel, Me.CompensationTextLabel, Me.Shape3, Me.Label54, Me.imgNewPatCheck, Me.txtTime4, Me.txtText1, Me.lblName, Me.lblDelI, Me.lblDelII, Me.Line50, Me.Line67, Me.txtSumRefund, Me.txtSumOwnRisk, Me.txtDate1, Me.txtDate2, Me.txtDate3, Me.txtDate4, Me.txtDate5, Me.txtDate6, Me.txtDate7, Me.txtDate14, Me.txtDate8, Me.txtDate9, Me.txtDate10, Me.txtDate11, Me.txtDate12, Me.txtDate13, Me.txtRate1, Me.txtTime1, Me.txtRefund1, Me.txtOwnRisk1, Me.txtRate2, Me.txtText2, Me.txtTime2, Me.txtRefund2, Me.txtOwnRisk2, Me.txtRate3, Me.txtText3, Me.txtTime3, Me.txtRefund3, Me.txtOwnRisk3, Me.txtRate4, Me.txtText4, Me.txtRefund4, Me.txtOwnRisk4, Me.txtRate5, Me.txtText5, Me.txtTime5, Me.txtRefund5, Me.txtOwnRisk5, Me.txtRate6, Me.txtText6, Me.txtTime6, Me.txtRefund6, Me.txtOwnRisk6, Me.txtRate7, Me.txtText7, Me.txtTime7, Me.txtRefund7, Me.txtOwnRisk7, Me.txtRate8, Me.txtText8, Me.txtTime8, Me.txtRefund8, Me.txtOwnRisk8, Me.txtRate9, Me.txtText9, Me.txtTime9, Me.txtRefund9, Me.txtOwnRisk9, Me.txtRate10, Me.txtText10, Me.txtTime10, Me.txtRefund10, Me.txtOwnRisk10, Me.txtRate11, Me.txtText11, Me.txtTime11, Me.txtRefund11, Me.txtOwnRisk11, Me.txtRate12, Me.txtText12, Me.txtTime12, Me.txtRefund12, Me.txtOwnRisk12, Me.txtRate13, Me.txtText13, Me.txtTime13, Me.txtRefund13, Me.txtOwnRisk13, Me.txtRate14, Me.txtText14, Me.txtTime14, Me.txtRefund14, Me.txtOwnRisk14, Me.Line80, Me.Line81, Me.Line83, Me.Line84, Me.Line85, Me.Line86, Me.Line87, Me.Line88, Me.Line89, Me.Line90, Me.Line91, Me.Line92, Me.Line10, Me.Line98, Me.Line37, Me.Label17, Me.Line145, Me.Label19, Me.Label23, Me.Line155, Me.Line156, Me.Label28, Me.Label32, Me.lblAddress, Me.Label34, Me.lblDentistName, Me.Line163, Me.lblDentistAddress, Me.Line168, Me.Line169, Me.Label47, Me.Label49, Me.Line170, Me.lblIssueDate, Me.Line173, Me.Line174, Me.Label51, Me.Label52, Me.Label53, Me.Line175, Me.Line171, Me.Line176, Me.Line177, Me.Label55, Me.Label56, Me.Label57, Me.txtSumTotal, Me.Line178, Me.Line179, Me.Line180, Me.Line181, Me.Label58, Me.Label59, Me.Line182, Me.Shape4, Me.imgCopyI, Me.Shape5, Me.imgCopyII, Me.Label60, Me.Label61, Me.Label62, Me.Label63, Me.Label64, Me.Label65, Me.lblTitle2, Me.lblICD10, Me.Label67, Me.lblDiagnosis, Me.Label69, Me.Label70, Me.Line166, Me.Line2, Me.Line158, Me.Line66, Me.Line36, Me.Line185, Me.Line35, Me.Line186, Me.Line187, Me.txtDate15, Me.txtRate15, Me.txtText15, Me.txtTime15, Me.txtRefund15, Me.txtOwnRisk15, Me.txtRate16, Me.txtText16, Me.txtTime16, Me.txtRefund16, Me.txtOwnRisk16, Me.txtRate17, Me.txtText17, Me.txtTime17, Me.txtRefund17, Me.txtOwnRisk17, Me.txtRate18, Me.txtText18, Me.txtTime18, Me.txtRefund18, Me.txtOwnRisk18, Me.txtRate19, Me.txtText19, Me.txtTime19, Me.txtRefund19, Me.txtOwnRisk19, Me.lblDate, Me.lblID, Me.Line184, Me.Line15, Me.Line12, Me.Line14, Me.Line183, Me.Line188, Me.Line189, Me.Line190, Me.Line93, Me.lblTitle1, Me.Label20, Me.Line13, Me.Line16, Me.Line1})
        Me.Detail.Height = 11.21875!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'txtTooth19
        '
        Me.txtTooth19.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth19.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth19.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth19.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth19.CanGrow = False
        Me.txtTooth19.Height = 0.1736111!
        Me.txtTooth19.Left = 1.28125!
        Me.txtTooth19.Name = "txtTooth19"
        Me.txtTooth19.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth19.Text = Nothing
        Me.txtTooth19.Top = 9.125!
        Me.txtTooth19.Width = 0.6875!
        '
        'txtTooth2
        '
        Me.txtTooth2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth2.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth2.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth2.CanGrow = False
        Me.txtTooth2.Height = 0.1736111!
        Me.txtTooth2.Left = 1.279528!
        Me.txtTooth2.Name = "txtTooth2"
        Me.txtTooth2.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth2.Text = Nothing
        Me.txtTooth2.Top = 5.314961!
        Me.txtTooth2.Width = 0.6875!
        '
        'txtTooth3
        '
        Me.txtTooth3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth3.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth3.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth3.CanGrow = False
        Me.txtTooth3.Height = 0.1736111!
        Me.txtTooth3.Left = 1.28125!
        Me.txtTooth3.Name = "txtTooth3"
        Me.txtTooth3.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth3.Text = Nothing
        Me.txtTooth3.Top = 5.548611!
        Me.txtTooth3.Width = 0.6875!
        '
        'txtTooth4
        '
        Me.txtTooth4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth4.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth4.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth4.CanGrow = False
        Me.txtTooth4.Height = 0.1736111!
        Me.txtTooth4.Left = 1.28125!
        Me.txtTooth4.Name = "txtTooth4"
        Me.txtTooth4.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth4.Text = Nothing
        Me.txtTooth4.Top = 5.770833!
        Me.txtTooth4.Width = 0.6875!
        '
        'txtTooth5
        '
        Me.txtTooth5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth5.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth5.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth5.CanGrow = False
        Me.txtTooth5.Height = 0.1736111!
        Me.txtTooth5.Left = 1.28125!
        Me.txtTooth5.Name = "txtTooth5"
        Me.txtTooth5.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth5.Text = Nothing
        Me.txtTooth5.Top = 5.993055!
        Me.txtTooth5.Width = 0.6875!
        '
        'txtTooth6
        '
        Me.txtTooth6.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth6.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth6.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth6.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth6.CanGrow = False
        Me.txtTooth6.Height = 0.1736111!
        Me.txtTooth6.Left = 1.28125!
        Me.txtTooth6.Name = "txtTooth6"
        Me.txtTooth6.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth6.Text = Nothing
        Me.txtTooth6.Top = 6.215278!
        Me.txtTooth6.Width = 0.6875!
        '
        'txtTooth7
        '
        Me.txtTooth7.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth7.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth7.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth7.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth7.CanGrow = False
        Me.txtTooth7.Height = 0.1736111!
        Me.txtTooth7.Left = 1.28125!
        Me.txtTooth7.Name = "txtTooth7"
        Me.txtTooth7.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth7.Text = Nothing
        Me.txtTooth7.Top = 6.4375!
        Me.txtTooth7.Width = 0.6875!
        '
        'txtTooth8
        '
        Me.txtTooth8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth8.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth8.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth8.CanGrow = False
        Me.txtTooth8.Height = 0.1736111!
        Me.txtTooth8.Left = 1.28125!
        Me.txtTooth8.Name = "txtTooth8"
        Me.txtTooth8.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth8.Text = Nothing
        Me.txtTooth8.Top = 6.659722!
        Me.txtTooth8.Width = 0.6875!
        '
        'txtTooth9
        '
        Me.txtTooth9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth9.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth9.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth9.CanGrow = False
        Me.txtTooth9.Height = 0.1736111!
        Me.txtTooth9.Left = 1.28125!
        Me.txtTooth9.Name = "txtTooth9"
        Me.txtTooth9.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth9.Text = Nothing
        Me.txtTooth9.Top = 6.881945!
        Me.txtTooth9.Width = 0.6875!
        '
        'txtTooth10
        '
        Me.txtTooth10.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth10.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth10.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth10.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth10.CanGrow = False
        Me.txtTooth10.Height = 0.1736111!
        Me.txtTooth10.Left = 1.28125!
        Me.txtTooth10.Name = "txtTooth10"
        Me.txtTooth10.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth10.Text = Nothing
        Me.txtTooth10.Top = 7.104167!
        Me.txtTooth10.Width = 0.6875!
        '
        'txtTooth11
        '
        Me.txtTooth11.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth11.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth11.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth11.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth11.CanGrow = False
        Me.txtTooth11.Height = 0.1736111!
        Me.txtTooth11.Left = 1.28125!
        Me.txtTooth11.Name = "txtTooth11"
        Me.txtTooth11.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth11.Text = Nothing
        Me.txtTooth11.Top = 7.326389!
        Me.txtTooth11.Width = 0.6875!
        '
        'txtTooth12
        '
        Me.txtTooth12.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth12.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth12.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth12.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth12.CanGrow = False
        Me.txtTooth12.Height = 0.1736111!
        Me.txtTooth12.Left = 1.28125!
        Me.txtTooth12.Name = "txtTooth12"
        Me.txtTooth12.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth12.Text = Nothing
        Me.txtTooth12.Top = 7.548611!
        Me.txtTooth12.Width = 0.6875!
        '
        'txtTooth13
        '
        Me.txtTooth13.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth13.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth13.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth13.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth13.CanGrow = False
        Me.txtTooth13.Height = 0.1736111!
        Me.txtTooth13.Left = 1.28125!
        Me.txtTooth13.Name = "txtTooth13"
        Me.txtTooth13.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth13.Text = Nothing
        Me.txtTooth13.Top = 7.770833!
        Me.txtTooth13.Width = 0.6875!
        '
        'txtTooth14
        '
        Me.txtTooth14.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth14.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth14.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth14.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth14.CanGrow = False
        Me.txtTooth14.Height = 0.1736111!
        Me.txtTooth14.Left = 1.28125!
        Me.txtTooth14.Name = "txtTooth14"
        Me.txtTooth14.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth14.Text = Nothing
        Me.txtTooth14.Top = 7.993055!
        Me.txtTooth14.Width = 0.6875!
        '
        'txtTooth15
        '
        Me.txtTooth15.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth15.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth15.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth15.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth15.CanGrow = False
        Me.txtTooth15.Height = 0.1736111!
        Me.txtTooth15.Left = 1.28125!
        Me.txtTooth15.Name = "txtTooth15"
        Me.txtTooth15.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtTooth15.Text = Nothing
        Me.txtTooth15.Top = 8.215278!
        Me.txtTooth15.Width = 0.6875!
        '
        'txtTooth16
        '
        Me.txtTooth16.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth16.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth16.Border.RightColor = System.Drawing.Color.Black
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
    End Sub
End Class
