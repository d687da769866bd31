Option Strict Off
Option Explicit On

Partial Public Class rptNoTRefusjon20
	Inherits DataDynamics.ActiveReports.ActiveReport
#Region "Windows Forms Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon20))
           Me.Detail = New DataDynamics.ActiveReports.Detail()
           Me.Shape45 = New DataDynamics.ActiveReports.Shape()
           Me.Shape42 = New DataDynamics.ActiveReports.Shape()
           Me.Shape41 = New DataDynamics.ActiveReports.Shape()
           Me.Shape37 = New DataDynamics.ActiveReports.Shape()
           Me.Shape38 = New DataDynamics.ActiveReports.Shape()
           Me.Shape39 = New DataDynamics.ActiveReports.Shape()
           Me.Shape40 = New DataDynamics.ActiveReports.Shape()
           Me.Image36 = New DataDynamics.ActiveReports.Picture()
           Me.Image35 = New DataDynamics.ActiveReports.Picture()
           Me.Image34 = New DataDynamics.ActiveReports.Picture()
           Me.Image33 = New DataDynamics.ActiveReports.Picture()
           Me.Shape33 = New DataDynamics.ActiveReports.Shape()
           Me.Shape34 = New DataDynamics.ActiveReports.Shape()
           Me.Shape32 = New DataDynamics.ActiveReports.Shape()
           Me.Shape31 = New DataDynamics.ActiveReports.Shape()
           Me.imgDeloppgjorNei = New DataDynamics.ActiveReports.Picture()
           Me.imgDirektOppgjorNei = New DataDynamics.ActiveReports.Picture()
           Me.imgDirektOppgjorJa = New DataDynamics.ActiveReports.Picture()
           Me.imgDeloppgjorJa = New DataDynamics.ActiveReports.Picture()
           Me.Shape36 = New DataDynamics.ActiveReports.Shape()
           Me.Shape17 = New DataDynamics.ActiveReports.Shape()
           Me.Shape35 = New DataDynamics.ActiveReports.Shape()
           Me.Shape3 = New DataDynamics.ActiveReports.Shape()
           Me.Shape8 = New DataDynamics.ActiveReports.Shape()
           Me.Shape7 = New DataDynamics.ActiveReports.Shape()
           Me.Shape6 = New DataDynamics.ActiveReports.Shape()
           Me.Label4 = New DataDynamics.ActiveReports.Label()
           Me.Label5 = New DataDynamics.ActiveReports.Label()
           Me.Label155 = New DataDynamics.ActiveReports.Label()
           Me.ToothLabel = New DataDynamics.ActiveReports.Label()
           Me.Label132 = New DataDynamics.ActiveReports.Label()
           Me.Label131 = New DataDynamics.ActiveReports.Label()
           Me.Label133 = New DataDynamics.ActiveReports.Label()
           Me.Label134 = New DataDynamics.ActiveReports.Label()
           Me.Label136 = New DataDynamics.ActiveReports.Label()
           Me.Shape20 = New DataDynamics.ActiveReports.Shape()
           Me.Shape22 = New DataDynamics.ActiveReports.Shape()
           Me.Image15 = New DataDynamics.ActiveReports.Picture()
           Me.Image19 = New DataDynamics.ActiveReports.Picture()
           Me.Shape9 = New DataDynamics.ActiveReports.Shape()
           Me.Shape10 = New DataDynamics.ActiveReports.Shape()
           Me.Shape18 = New DataDynamics.ActiveReports.Shape()
           Me.Shape19 = New DataDynamics.ActiveReports.Shape()
           Me.Shape21 = New DataDynamics.ActiveReports.Shape()
           Me.Shape23 = New DataDynamics.ActiveReports.Shape()
           Me.Shape24 = New DataDynamics.ActiveReports.Shape()
           Me.Shape25 = New DataDynamics.ActiveReports.Shape()
           Me.Shape26 = New DataDynamics.ActiveReports.Shape()
           Me.Shape27 = New DataDynamics.ActiveReports.Shape()
           Me.Shape28 = New DataDynamics.ActiveReports.Shape()
           Me.Shape29 = New DataDynamics.ActiveReports.Shape()
           Me.Shape30 = New DataDynamics.ActiveReports.Shape()
           Me.ImageLeppeKjeveGane = New DataDynamics.ActiveReports.Picture()
           Me.ImageMedTilstand = New DataDynamics.ActiveReports.Picture()
           Me.Shape4 = New DataDynamics.ActiveReports.Shape()
           Me.Shape5 = New DataDynamics.ActiveReports.Shape()
           Me.imgCopyI = New DataDynamics.ActiveReports.Picture()
           Me.imgCopyII = New DataDynamics.ActiveReports.Picture()
           Me.lblDentistPostOffice = New DataDynamics.ActiveReports.Label()
           Me.Label71 = New DataDynamics.ActiveReports.Label()
           Me.Label31 = New DataDynamics.ActiveReports.Label()
           Me.Label29 = New DataDynamics.ActiveReports.Label()
           Me.lblDentistTel = New DataDynamics.ActiveReports.Label()
           Me.lblCounty = New DataDynamics.ActiveReports.Label()
           Me.lblSSN = New DataDynamics.ActiveReports.Label()
           Me.lblIssuedBy = New DataDynamics.ActiveReports.Label()
           Me.EntryDateTextLabel = New DataDynamics.ActiveReports.Label()
           Me.SpecialistInitialsLabel = New DataDynamics.ActiveReports.Label()
           Me.OperationTextLabel = New DataDynamics.ActiveReports.Label()
           Me.KelaCodeTextLabel = New DataDynamics.ActiveReports.Label()
           Me.CostTextLabel = New DataDynamics.ActiveReports.Label()
           Me.CompensationTextLabel = New DataDynamics.ActiveReports.Label()
           Me.Label54 = New DataDynamics.ActiveReports.Label()
           Me.Line15 = New DataDynamics.ActiveReports.Line()
           Me.txtText1 = New DataDynamics.ActiveReports.TextBox()
           Me.lblName = New DataDynamics.ActiveReports.Label()
           Me.Line12 = New DataDynamics.ActiveReports.Line()
           Me.Line50 = New DataDynamics.ActiveReports.Line()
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
           Me.txtRefund1 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk1 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate2 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText2 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund2 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk2 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate3 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText3 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund3 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk3 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate4 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText4 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund4 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk4 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate5 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText5 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund5 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk5 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate6 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText6 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund6 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk6 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate7 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText7 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund7 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk7 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate8 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText8 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund8 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk8 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate9 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText9 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund9 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk9 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate10 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText10 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund10 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk10 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate11 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText11 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund11 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk11 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate12 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText12 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund12 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk12 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate13 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText13 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund13 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk13 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate14 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText14 = New DataDynamics.ActiveReports.TextBox()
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
           Me.Line16 = New DataDynamics.ActiveReports.Line()
           Me.Line98 = New DataDynamics.ActiveReports.Line()
           Me.Line14 = New DataDynamics.ActiveReports.Line()
           Me.lblTitle1 = New DataDynamics.ActiveReports.Label()
           Me.Line145 = New DataDynamics.ActiveReports.Line()
           Me.Label20 = New DataDynamics.ActiveReports.Label()
           Me.Label23 = New DataDynamics.ActiveReports.Label()
           Me.Line155 = New DataDynamics.ActiveReports.Line()
           Me.Line156 = New DataDynamics.ActiveReports.Line()
           Me.Label28 = New DataDynamics.ActiveReports.Label()
           Me.Label32 = New DataDynamics.ActiveReports.Label()
           Me.lblAddress = New DataDynamics.ActiveReports.Label()
           Me.Label34 = New DataDynamics.ActiveReports.Label()
           Me.lblDentistName = New DataDynamics.ActiveReports.Label()
           Me.lblDentistAddress = New DataDynamics.ActiveReports.Label()
           Me.lblIssueDate = New DataDynamics.ActiveReports.Label()
           Me.Line173 = New DataDynamics.ActiveReports.Line()
           Me.Line174 = New DataDynamics.ActiveReports.Line()
           Me.Label51 = New DataDynamics.ActiveReports.Label()
           Me.Label52 = New DataDynamics.ActiveReports.Label()
           Me.Label53 = New DataDynamics.ActiveReports.Label()
           Me.Line171 = New DataDynamics.ActiveReports.Line()
           Me.Line176 = New DataDynamics.ActiveReports.Line()
           Me.Label55 = New DataDynamics.ActiveReports.Label()
           Me.Label57 = New DataDynamics.ActiveReports.Label()
           Me.txtSumTotal = New DataDynamics.ActiveReports.TextBox()
           Me.Label59 = New DataDynamics.ActiveReports.Label()
           Me.Line182 = New DataDynamics.ActiveReports.Line()
           Me.Label60 = New DataDynamics.ActiveReports.Label()
           Me.Label61 = New DataDynamics.ActiveReports.Label()
           Me.Label63 = New DataDynamics.ActiveReports.Label()
           Me.Label64 = New DataDynamics.ActiveReports.Label()
           Me.Label65 = New DataDynamics.ActiveReports.Label()
           Me.lblTitle2 = New DataDynamics.ActiveReports.Label()
           Me.Line184 = New DataDynamics.ActiveReports.Line()
           Me.lblICD10 = New DataDynamics.ActiveReports.Label()
           Me.Label67 = New DataDynamics.ActiveReports.Label()
           Me.lblDiagnosis = New DataDynamics.ActiveReports.Label()
           Me.Label69 = New DataDynamics.ActiveReports.Label()
           Me.Line2 = New DataDynamics.ActiveReports.Line()
           Me.Line158 = New DataDynamics.ActiveReports.Line()
           Me.Line66 = New DataDynamics.ActiveReports.Line()
           Me.Line185 = New DataDynamics.ActiveReports.Line()
           Me.Line186 = New DataDynamics.ActiveReports.Line()
           Me.Line187 = New DataDynamics.ActiveReports.Line()
           Me.txtDate15 = New DataDynamics.ActiveReports.TextBox()
           Me.txtDate16 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate15 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText15 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund15 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk15 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRate16 = New DataDynamics.ActiveReports.TextBox()
           Me.txtText16 = New DataDynamics.ActiveReports.TextBox()
           Me.txtRefund16 = New DataDynamics.ActiveReports.TextBox()
           Me.txtOwnRisk16 = New DataDynamics.ActiveReports.TextBox()
           Me.lblDate = New DataDynamics.ActiveReports.Label()
           Me.Line191 = New DataDynamics.ActiveReports.Line()
           Me.Line67 = New DataDynamics.ActiveReports.Line()
           Me.Line13 = New DataDynamics.ActiveReports.Line()
           Me.txtTooth1 = New DataDynamics.ActiveReports.TextBox()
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
           Me.Label72 = New DataDynamics.ActiveReports.Label()
           Me.Label73 = New DataDynamics.ActiveReports.Label()
           Me.Label74 = New DataDynamics.ActiveReports.Label()
           Me.Shape11 = New DataDynamics.ActiveReports.Shape()
           Me.Shape12 = New DataDynamics.ActiveReports.Shape()
           Me.Label77 = New DataDynamics.ActiveReports.Label()
           Me.Label78 = New DataDynamics.ActiveReports.Label()
           Me.Shape13 = New DataDynamics.ActiveReports.Shape()
           Me.Shape14 = New DataDynamics.ActiveReports.Shape()
           Me.Label81 = New DataDynamics.ActiveReports.Label()
           Me.Shape15 = New DataDynamics.ActiveReports.Shape()
           Me.Shape16 = New DataDynamics.ActiveReports.Shape()
           Me.Label86 = New DataDynamics.ActiveReports.Label()
           Me.ImageSvulster = New DataDynamics.ActiveReports.Picture()
           Me.Label89 = New DataDynamics.ActiveReports.Label()
           Me.ImageInfektionsForebygg = New DataDynamics.ActiveReports.Picture()
           Me.ImagePerdoA = New DataDynamics.ActiveReports.Picture()
           Me.ImageAnomali = New DataDynamics.ActiveReports.Picture()
           Me.ImagePerdoB = New DataDynamics.ActiveReports.Picture()
           Me.ImageBittAnomaliExam = New DataDynamics.ActiveReports.Picture()
           Me.Label90 = New DataDynamics.ActiveReports.Label()
           Me.Label93 = New DataDynamics.ActiveReports.Label()
           Me.Label94 = New DataDynamics.ActiveReports.Label()
           Me.Label95 = New DataDynamics.ActiveReports.Label()
           Me.Label96 = New DataDynamics.ActiveReports.Label()
           Me.Label97 = New DataDynamics.ActiveReports.Label()
           Me.Label98 = New DataDynamics.ActiveReports.Label()
           Me.Label100 = New DataDynamics.ActiveReports.Label()
           Me.Label103 = New DataDynamics.ActiveReports.Label()
           Me.Image11 = New DataDynamics.ActiveReports.Picture()
           Me.Image13 = New DataDynamics.ActiveReports.Picture()
           Me.ImageAttrition = New DataDynamics.ActiveReports.Picture()
           Me.Label107 = New DataDynamics.ActiveReports.Label()
           Me.Label108 = New DataDynamics.ActiveReports.Label()
           Me.Image18 = New DataDynamics.ActiveReports.Picture()
           Me.Label109 = New DataDynamics.ActiveReports.Label()
           Me.Label110 = New DataDynamics.ActiveReports.Label()
           Me.Label113 = New DataDynamics.ActiveReports.Label()
           Me.ImageHypoSaliv = New DataDynamics.ActiveReports.Picture()
           Me.ImageAllergi = New DataDynamics.ActiveReports.Picture()
           Me.ImageYrkesskade = New DataDynamics.ActiveReports.Picture()
           Me.Label115 = New DataDynamics.ActiveReports.Label()
           Me.Label116 = New DataDynamics.ActiveReports.Label()
           Me.imgKrigsPension = New DataDynamics.ActiveReports.Picture()
           Me.ImageOlyckeOmfattande = New DataDynamics.ActiveReports.Picture()
           Me.ImageTannskadeTrauma = New DataDynamics.ActiveReports.Picture()
           Me.Label121 = New DataDynamics.ActiveReports.Label()
           Me.ImageEgenOmsorg = New DataDynamics.ActiveReports.Picture()
           Me.lblTannlegeHpr = New DataDynamics.ActiveReports.Label()
           Me.Label125 = New DataDynamics.ActiveReports.Label()
           Me.Label128 = New DataDynamics.ActiveReports.Label()
           Me.Label129 = New DataDynamics.ActiveReports.Label()
           Me.Label137 = New DataDynamics.ActiveReports.Label()
           Me.Label143 = New DataDynamics.ActiveReports.Label()
           Me.txtSumHonorar = New DataDynamics.ActiveReports.TextBox()
           Me.Label145 = New DataDynamics.ActiveReports.Label()
           Me.Label146 = New DataDynamics.ActiveReports.Label()
           Me.Line221 = New DataDynamics.ActiveReports.Line()
           Me.txtAntall1 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall2 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall3 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall4 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall5 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall6 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall7 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall8 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall9 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall10 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall11 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall12 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall13 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall14 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall15 = New DataDynamics.ActiveReports.TextBox()
           Me.txtAntall16 = New DataDynamics.ActiveReports.TextBox()
           Me.Label56 = New DataDynamics.ActiveReports.Label()
           Me.Label147 = New DataDynamics.ActiveReports.Label()
           Me.Label148 = New DataDynamics.ActiveReports.Label()
           Me.Label149 = New DataDynamics.ActiveReports.Label()
           Me.Label150 = New DataDynamics.ActiveReports.Label()
           Me.Label151 = New DataDynamics.ActiveReports.Label()
           Me.Label152 = New DataDynamics.ActiveReports.Label()
           Me.Line226 = New DataDynamics.ActiveReports.Line()
           Me.Line227 = New DataDynamics.ActiveReports.Line()
           Me.Line228 = New DataDynamics.ActiveReports.Line()
           Me.Label154 = New DataDynamics.ActiveReports.Label()
           Me.Shape1 = New DataDynamics.ActiveReports.Shape()
           Me.Label1 = New DataDynamics.ActiveReports.Label()
           Me.imgXray = New DataDynamics.ActiveReports.Picture()
           Me.Label3 = New DataDynamics.ActiveReports.Label()
           Me.Picture1 = New DataDynamics.ActiveReports.Picture()
           Me.Label6 = New DataDynamics.ActiveReports.Label()
           Me.Label7 = New DataDynamics.ActiveReports.Label()
           Me.Label8 = New DataDynamics.ActiveReports.Label()
           Me.Line175 = New DataDynamics.ActiveReports.Line()
           Me.Label10 = New DataDynamics.ActiveReports.Label()
           Me.txtVedtaktsDatoNav = New DataDynamics.ActiveReports.TextBox()
           Me.Label9 = New DataDynamics.ActiveReports.Label()
           Me.txtTeethNav = New DataDynamics.ActiveReports.TextBox()
           Me.Label12 = New DataDynamics.ActiveReports.Label()
           Me.Shape2 = New DataDynamics.ActiveReports.Shape()
           Me.imgTadlegeErklaringYrkesskade = New DataDynamics.ActiveReports.Picture()
           Me.RichTextBox1 = New DataDynamics.ActiveReports.RichTextBox()
           Me.RichTextBox2 = New DataDynamics.ActiveReports.RichTextBox()
           Me.RichTextBox3 = New DataDynamics.ActiveReports.RichTextBox()
           Me.RichTextBox4 = New DataDynamics.ActiveReports.RichTextBox()
           Me.Label11 = New DataDynamics.ActiveReports.Label()
           Me.Line188 = New DataDynamics.ActiveReports.Line()
           Me.txtListedSmtCode = New DataDynamics.ActiveReports.TextBox()
           Me.Label14 = New DataDynamics.ActiveReports.Label()
           Me.Line10 = New DataDynamics.ActiveReports.Line()
           Me.Line3 = New DataDynamics.ActiveReports.Line()
           Me.Label15 = New DataDynamics.ActiveReports.Label()
           Me.Label16 = New DataDynamics.ActiveReports.Label()
           Me.Label17 = New DataDynamics.ActiveReports.Label()
           Me.lblHprNumber = New DataDynamics.ActiveReports.Label()
           Me.Line4 = New DataDynamics.ActiveReports.Line()
           Me.Shape43 = New DataDynamics.ActiveReports.Shape()
           Me.ImageTUF = New DataDynamics.ActiveReports.Picture()
           Me.Shape44 = New DataDynamics.ActiveReports.Shape()
           Me.Label18 = New DataDynamics.ActiveReports.Label()
           Me.imgTanntap = New DataDynamics.ActiveReports.Picture()
           Me.Line1 = New DataDynamics.ActiveReports.Line()
           Me.Label2 = New DataDynamics.ActiveReports.Label()
           Me.Label19 = New DataDynamics.ActiveReports.Label()
           Me.Label21 = New DataDynamics.ActiveReports.Label()
           Me.Label22 = New DataDynamics.ActiveReports.Label()
           Me.lblID = New DataDynamics.ActiveReports.Label()
           Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader()
           Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter()
           Me.Label13 = New DataDynamics.ActiveReports.Label()
           CType(Me.Image36, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Image35, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Image34, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Image33, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.imgDeloppgjorNei, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.imgDirektOppgjorNei, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.imgDirektOppgjorJa, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.imgDeloppgjorJa, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label155, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ToothLabel, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label132, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label131, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label133, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label134, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label136, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Image15, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Image19, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageLeppeKjeveGane, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageMedTilstand, System.ComponentModel.ISupportInitialize).BeginInit()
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
           CType(Me.lblTitle1, System.ComponentModel.ISupportInitialize).BeginInit()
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
           CType(Me.Label59, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label60, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label61, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label63, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label64, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label65, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblTitle2, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblICD10, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label67, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblDiagnosis, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label69, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtDate15, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtDate16, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtRate15, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtText15, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtRefund15, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtOwnRisk15, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtRate16, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtText16, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtRefund16, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtOwnRisk16, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblDate, System.ComponentModel.ISupportInitialize).BeginInit()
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
           CType(Me.Label72, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label73, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label74, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label77, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label78, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label81, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label86, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageSvulster, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label89, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageInfektionsForebygg, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImagePerdoA, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageAnomali, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImagePerdoB, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageBittAnomaliExam, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label90, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label93, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label94, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label95, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label96, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label97, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label98, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label100, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label103, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Image11, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Image13, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageAttrition, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label107, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label108, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Image18, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label109, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label110, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label113, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageHypoSaliv, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageAllergi, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageYrkesskade, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label115, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label116, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.imgKrigsPension, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageOlyckeOmfattande, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageTannskadeTrauma, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label121, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageEgenOmsorg, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblTannlegeHpr, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label125, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label128, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label129, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label137, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label143, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtSumHonorar, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label145, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label146, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall1, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall2, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall3, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall4, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall5, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall6, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall7, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall8, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall9, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall10, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall11, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall12, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall13, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall14, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall15, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtAntall16, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label56, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label147, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label148, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label149, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label150, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label151, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label152, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label154, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.imgXray, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtVedtaktsDatoNav, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtTeethNav, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.imgTadlegeErklaringYrkesskade, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtListedSmtCode, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblHprNumber, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.ImageTUF, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.imgTanntap, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblID, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
           '
           'Detail
           '
           Me.Detail.ColumnSpacing = 0!
           Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape45, Me.Shape42, Me.Shape41, Me.Shape37, Me.Shape38, Me.Shape39, Me.Shape40, Me.Image36, Me.Image35, Me.Image34, Me.Image33, Me.Shape33, Me.Shape34, Me.Shape32, Me.Shape31, Me.imgDeloppgjorNei, Me.imgDirektOppgjorNei, Me.imgDirektOppgjorJa, Me.imgDeloppgjorJa, Me.Shape36, Me.Shape17, Me.Shape35, Me.Shape3, Me.Shape8, Me.Shape7, Me.Shape6, Me.Label4, Me.Label5, Me.Label155, Me.ToothLabel, Me.Label132, Me.Label131, Me.Label133, Me.Label134, Me.Label136, Me.Shape20, Me.Shape22, Me.Image15, Me.Image19, Me.Shape9, Me.Shape10, Me.Shape18, Me.Shape19, Me.Shape21, Me.Shape23, Me.Shape24, Me.Shape25, Me.Shape26, Me.Shape27, Me.Shape28, Me.Shape29, Me.Shape30, Me.ImageLeppeKjeveGane, Me.ImageMedTilstand, Me.Shape4, Me.Shape5, Me.imgCopyI, Me.imgCopyII, Me.lblDentistPostOffice, Me.Label71, Me.Label31, Me.Label29, Me.lblDentistTel, Me.lblCounty, Me.lblSSN, Me.lblIssuedBy, Me.EntryDateTextLabel, Me.SpecialistInitialsLabel, Me.OperationTextLabel, Me.KelaCodeTextLabel, Me.CostTextLabel, Me.CompensationTextLabel, Me.Label54, Me.Line15, Me.txtText1, Me.lblName, Me.Line12, Me.Line50, Me.txtSumRefund, Me.txtSumOwnRisk, Me.txtDate1, Me.txtDate2, Me.txtDate3, Me.txtDate4, Me.txtDate5, Me.txtDate6, Me.txtDate7, Me.txtDate14, Me.txtDate8, Me.txtDate9, Me.txtDate10, Me.txtDate11, Me.txtDate12, Me.txtDate13, Me.txtRate1, Me.txtRefund1, Me.txtOwnRisk1, Me.txtRate2, Me.txtText2, Me.txtRefund2, Me.txtOwnRisk2, Me.txtRate3, Me.txtText3, Me.txtRefund3, Me.txtOwnRisk3, Me.txtRate4, Me.txtText4, Me.txtRefund4, Me.txtOwnRisk4, Me.txtRate5, Me.txtText5, Me.txtRefund5, Me.txtOwnRisk5, Me.txtRate6, Me.txtText6, Me.txtRefund6, Me.txtOwnRisk6, Me.txtRate7, Me.txtText7, Me.txtRefund7, Me.txtOwnRisk7, Me.txtRate8, Me.txtText8, Me.txtRefund8, Me.txtOwnRisk8, Me.txtRate9, Me.txtText9, Me.txtRefund9, Me.txtOwnRisk9, Me.txtRate10, Me.txtText10, Me.txtRefund10, Me.txtOwnRisk10, Me.txtRate11, Me.txtText11, Me.txtRefund11, Me.txtOwnRisk11, Me.txtRate12, Me.txtText12, Me.txtRefund12, Me.txtOwnRisk12, Me.txtRate13, Me.txtText13, Me.txtRefund13, Me.txtOwnRisk13, Me.txtRate14, Me.txtText14, Me.txtRefund14, Me.txtOwnRisk14, Me.Line80, Me.Line81, Me.Line83, Me.Line84, Me.Line85, Me.Line86, Me.Line87, Me.Line88, Me.Line89, Me.Line90, Me.Line91, Me.Line92, Me.Line16, Me.Line98, Me.Line14, Me.lblTitle1, Me.Line145, Me.Label20, Me.Label23, Me.Line155, Me.Line156, Me.Label28, Me.Label32, Me.lblAddress, Me.Label34, Me.lblDentistName, Me.lblDentistAddress, Me.lblIssueDate, Me.Line173, Me.Line174, Me.Label51, Me.Label52, Me.Label53, Me.Line171, Me.Line176, Me.Label55, Me.Label57, Me.txtSumTotal, Me.Label59, Me.Line182, Me.Label60, Me.Label61, Me.Label63, Me.Label64, Me.Label65, Me.lblTitle2, Me.Line184, Me.lblICD10, Me.Label67, Me.lblDiagnosis, Me.Label69, Me.Line2, Me.Line158, Me.Line66, Me.Line185, Me.Line186, Me.Line187, Me.txtDate15, Me.txtDate16, Me.txtRate15, Me.txtText15, Me.txtRefund15, Me.txtOwnRisk15, Me.txtRate16, Me.txtText16, Me.txtRefund16, Me.txtOwnRisk16, Me.lblDate, Me.Line191, Me.Line67, Me.Line13, Me.txtTooth1, Me.txtTooth2, Me.txtTooth3, Me.txtTooth4, Me.txtTooth5, Me.txtTooth6, Me.txtTooth7, Me.txtTooth8, Me.txtTooth9, Me.txtTooth10, Me.txtTooth11, Me.txtTooth12, Me.txtTooth13, Me.txtTooth14, Me.txtTooth15, Me.txtTooth16, Me.Label72, Me.Label73, Me.Label74, Me.Shape11, Me.Shape12, Me.Label77, Me.Label78, Me.Shape13, Me.Shape14, Me.Label81, Me.Shape15, Me.Shape16, Me.Label86, Me.ImageSvulster, Me.Label89, Me.ImageInfektionsForebygg, Me.ImagePerdoA, Me.ImageAnomali, Me.ImagePerdoB, Me.ImageBittAnomaliExam, Me.Label90, Me.Label93, Me.Label94, Me.Label95, Me.Label96, Me.Label97, Me.Label98, Me.Label100, Me.Label103, Me.Image11, Me.Image13, Me.ImageAttrition, Me.Label107, Me.Label108, Me.Image18, Me.Label109, Me.Label110, Me.Label113, Me.ImageHypoSaliv, Me.ImageAllergi, Me.ImageYrkesskade, Me.Label115, Me.Label116, Me.imgKrigsPension, Me.ImageOlyckeOmfattande, Me.ImageTannskadeTrauma, Me.Label121, Me.ImageEgenOmsorg, Me.lblTannlegeHpr, Me.Label125, Me.Label128, Me.Label129, Me.Label137, Me.Label143, Me.txtSumHonorar, Me.Label145, Me.Label146, Me.Line221, Me.txtAntall1, Me.txtAntall2, Me.txtAntall3, Me.txtAntall4, Me.txtAntall5, Me.txtAntall6, Me.txtAntall7, Me.txtAntall8, Me.txtAntall9, Me.txtAntall10, Me.txtAntall11, Me.txtAntall12, Me.txtAntall13, Me.txtAntall14, Me.txtAntall15, Me.txtAntall16, Me.Label56, Me.Label147, Me.Label148, Me.Label149, Me.Label150, Me.Label151, Me.Label152, Me.Line226, Me.Line227, Me.Line228, Me.Label154, Me.Shape1, Me.Label1, Me.imgXray, Me.Label3, Me.Picture1, Me.Label6, Me.Label7, Me.Label8, Me.Line175, Me.Label10, Me.txtVedtaktsDatoNav, Me.Label9, Me.txtTeethNav, Me.Label12, Me.Shape2, Me.imgTadlegeErklaringYrkesskade, Me.RichTextBox1, Me.RichTextBox2, Me.RichTextBox3, Me.RichTextBox4, Me.Label11, Me.Line188, Me.txtListedSmtCode, Me.Label14, Me.Line10, Me.Line3, Me.Label15, Me.Label16, Me.Label17, Me.lblHprNumber, Me.Line4, Me.Shape43, Me.ImageTUF, Me.Shape44, Me.Label18, Me.imgTanntap, Me.Line1, Me.Label2, Me.Label19, Me.Label21, Me.Label22})
           Me.Detail.Height = 21.48678!
           Me.Detail.KeepTogether = True
           Me.Detail.Name = "Detail"
           '
           'Shape45
           '
           Me.Shape45.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
           Me.Shape45.Height = 0.1976478!
           Me.Shape45.Left = 3.531338!
           Me.Shape45.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
           Me.Shape45.Name = "Shape45"
           Me.Shape45.RoundingRadius = 9.999999!
           Me.Shape45.Top = 15.90748!
           Me.Shape45.Width = 3.671419!
           '
           'Shape42
           '
           Me.Shape42.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
           Me.Shape42.Height = 0.3184983!
           Me.Shape42.Left = 0.5112597!
           Me.Shape42.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
           Me.Shape42.Name = "Shape42"
           Me.Shape42.RoundingRadius = 9.999999!
           Me.Shape42.Top = 16.37284!
           Me.Shape42.Width = 5.38756!
           '
           'Shape41
           '
           Me.Shape41.BackColor = System.Drawing.Color.LightGray
           Me.Shape41.Height = 0.4645669!
           Me.Shape41.Left = 0.5098424!
           Me.Shape41.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
           Me.Shape41.Name = "Shape41"
           Me.Shape41.RoundingRadius = 9.999999!
           Me.Shape41.Top = 15.90734!
           Me.Shape41.Width = 3.019685!
           '
           'Shape37
           '
           Me.Shape37.BackColor = System.Drawing.Color.White
           Me.Shape37.Height = 0.1770833!
           Me.Shape37.Left = 1.071654!
           Me.Shape37.LineColor = System.Drawing.SystemColors.HotTrack
           Me.Shape37.Name = "Shape37"
           Me.Shape37.RoundingRadius = 9.999999!
           Me.Shape37.Top = 3.723229!
           Me.Shape37.Width = 0.1770833!
           '
           'Shape38
           '
           Me.Shape38.BackColor = System.Drawing.Color.White
           Me.Shape38.Height = 0.1770833!
           Me.Shape38.Left = 2.787829!
           Me.Shape38.LineColor = System.Drawing.SystemColors.HotTrack
           Me.Shape38.Name = "Shape38"
           Me.Shape38.RoundingRadius = 9.999999!
           Me.Shape38.Top = 3.749107!
           Me.Shape38.Width = 0.1770833!
           '
           'Shape39
           '
           Me.Shape39.BackColor = System.Drawing.Color.White
           Me.Shape39.Height = 0.1770833!
           Me.Shape39.Left = 4.340158!
           Me.Shape39.LineColor = System.Drawing.SystemColors.HotTrack
           Me.Shape39.Name = "Shape39"
           Me.Shape39.RoundingRadius = 9.999999!
           Me.Shape39.Top = 3.764567!
           Me.Shape39.Width = 0.1770833!
           '
           'Shape40
           '
           Me.Shape40.BackColor = System.Drawing.Color.White
           Me.Shape40.Height = 0.1770833!
           Me.Shape40.Left = 6.836615!
           Me.Shape40.LineColor = System.Drawing.SystemColors.HotTrack
           Me.Shape40.Name = "Shape40"
           Me.Shape40.RoundingRadius = 9.999999!
           Me.Shape40.Top = 3.749213!
           Me.Shape40.Width = 0.1770833!
           '
           'Image36
           '
           Me.Image36.Height = 0.1388889!
           Me.Image36.HyperLink = Nothing
           Me.Image36.ImageData = CType(resources.GetObject("Image36.ImageData"), System.IO.Stream)
           Me.Image36.Left = 6.864567!
           Me.Image36.LineColor = System.Drawing.SystemColors.HotTrack
           Me.Image36.LineWeight = 1.0!
           Me.Image36.Name = "Image36"
           Me.Image36.Top = 3.774803!
           Me.Image36.Visible = False
           Me.Image36.Width = 0.1388889!
           '
           'Image35
           '
           Me.Image35.Height = 0.1388889!
           Me.Image35.HyperLink = Nothing
           Me.Image35.ImageData = CType(resources.GetObject("Image35.ImageData"), System.IO.Stream)
           Me.Image35.Left = 4.367936!
           Me.Image35.LineColor = System.Drawing.Color.Black
           Me.Image35.LineWeight = 1.0!
           Me.Image35.Name = "Image35"
           Me.Image35.Top = 3.779845!
           Me.Image35.Visible = False
           Me.Image35.Width = 0.1388889!
           '
           'Image34
           '
           Me.Image34.Height = 0.1388889!
           Me.Image34.HyperLink = Nothing
           Me.Image34.ImageData = CType(resources.GetObject("Image34.ImageData"), System.IO.Stream)
           Me.Image34.Left = 2.808662!
           Me.Image34.LineColor = System.Drawing.Color.Black
           Me.Image34.LineWeight = 1.0!
           Me.Image34.Name = "Image34"
           Me.Image34.Top = 3.774803!
           Me.Image34.Visible = False
           Me.Image34.Width = 0.1388889!
           '
           'Image33
           '
           Me.Image33.Height = 0.1388889!
           Me.Image33.HyperLink = Nothing
           Me.Image33.ImageData = CType(resources.GetObject("Image33.ImageData"), System.IO.Stream)
           Me.Image33.Left = 1.102904!
           Me.Image33.LineColor = System.Drawing.Color.Black
           Me.Image33.LineWeight = 1.0!
           Me.Image33.Name = "Image33"
           Me.Image33.Top = 3.748925!
           Me.Image33.Visible = False
           Me.Image33.Width = 0.1388889!
           '
           'Shape33
           '
           Me.Shape33.BackColor = System.Drawing.Color.White
           Me.Shape33.Height = 0.1770833!
           Me.Shape33.Left = 6.084319!
           Me.Shape33.LineColor = System.Drawing.SystemColors.HotTrack
           Me.Shape33.Name = "Shape33"
           Me.Shape33.RoundingRadius = 9.999999!
           Me.Shape33.Top = 11.36525!
           Me.Shape33.Width = 0.1770833!
           '
           'Shape34
           '
           Me.Shape34.BackColor = System.Drawing.Color.White
           Me.Shape34.Height = 0.1770833!
           Me.Shape34.Left = 6.885095!
           Me.Shape34.LineColor = System.Drawing.SystemColors.HotTrack
           Me.Shape34.Name = "Shape34"
           Me.Shape34.RoundingRadius = 9.999999!
           Me.Shape34.Top = 11.36536!
           Me.Shape34.Width = 0.1770833!
           '
           'Shape32
           '
           Me.Shape32.BackColor = System.Drawing.Color.White
           Me.Shape32.Height = 0.1770833!
           Me.Shape32.Left = 6.886!
           Me.Shape32.LineColor = System.Drawing.SystemColors.HotTrack
           Me.Shape32.Name = "Shape32"
           Me.Shape32.RoundingRadius = 9.999999!
           Me.Shape32.Top = 11.045!
           Me.Shape32.Width = 0.1770833!
           '
           'Shape31
           '
           Me.Shape31.BackColor = System.Drawing.Color.White
           Me.Shape31.Height = 0.1770833!
           Me.Shape31.Left = 6.091!
           Me.Shape31.LineColor = System.Drawing.SystemColors.HotTrack
           Me.Shape31.Name = "Shape31"
           Me.Shape31.RoundingRadius = 9.999999!
           Me.Shape31.Top = 11.035!
           Me.Shape31.Width = 0.1770833!
           '
           'imgDeloppgjorNei
           '
           Me.imgDeloppgjorNei.Height = 0.1388889!
           Me.imgDeloppgjorNei.HyperLink = Nothing
           Me.imgDeloppgjorNei.ImageData = CType(resources.GetObject("imgDeloppgjorNei.ImageData"), System.IO.Stream)
           Me.imgDeloppgjorNei.Left = 6.90336!
           Me.imgDeloppgjorNei.LineColor = System.Drawing.Color.Black
           Me.imgDeloppgjorNei.LineWeight = 1.0!
           Me.imgDeloppgjorNei.Name = "imgDeloppgjorNei"
           Me.imgDeloppgjorNei.Top = 11.06027!
           Me.imgDeloppgjorNei.Visible = False
           Me.imgDeloppgjorNei.Width = 0.1388889!
           '
           'imgDirektOppgjorNei
           '
           Me.imgDirektOppgjorNei.Height = 0.1388889!
           Me.imgDirektOppgjorNei.HyperLink = Nothing
           Me.imgDirektOppgjorNei.ImageData = CType(resources.GetObject("imgDirektOppgjorNei.ImageData"), System.IO.Stream)
           Me.imgDirektOppgjorNei.Left = 6.903095!
           Me.imgDirektOppgjorNei.LineColor = System.Drawing.Color.Black
           Me.imgDirektOppgjorNei.LineWeight = 1.0!
           Me.imgDirektOppgjorNei.Name = "imgDirektOppgjorNei"
           Me.imgDirektOppgjorNei.Top = 11.39336!
           Me.imgDirektOppgjorNei.Visible = False
           Me.imgDirektOppgjorNei.Width = 0.1388889!
           '
           'imgDirektOppgjorJa
           '
           Me.imgDirektOppgjorJa.Height = 0.1388889!
           InitializeComponentPart2()
           InitializeComponentPart3()
           InitializeComponentPart4()
           InitializeComponentPart5()
       End Sub
#End Region
End Class
