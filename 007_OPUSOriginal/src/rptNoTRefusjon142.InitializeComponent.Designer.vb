Partial Public Class rptNoTRefusjon142
    Inherits DataDynamics.ActiveReports.ActiveReport

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon142))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Shape45 = New DataDynamics.ActiveReports.Shape
        Me.Shape42 = New DataDynamics.ActiveReports.Shape
        Me.Shape41 = New DataDynamics.ActiveReports.Shape
        Me.Shape33 = New DataDynamics.ActiveReports.Shape
        Me.Shape34 = New DataDynamics.ActiveReports.Shape
        Me.Shape32 = New DataDynamics.ActiveReports.Shape
        Me.Shape31 = New DataDynamics.ActiveReports.Shape
        Me.imgDeloppgjorNei = New DataDynamics.ActiveReports.Picture
        Me.imgDirektOppgjorNei = New DataDynamics.ActiveReports.Picture
        Me.imgDirektOppgjorJa = New DataDynamics.ActiveReports.Picture
        Me.imgDeloppgjorJa = New DataDynamics.ActiveReports.Picture
        Me.Shape36 = New DataDynamics.ActiveReports.Shape
        Me.Shape17 = New DataDynamics.ActiveReports.Shape
        Me.Shape35 = New DataDynamics.ActiveReports.Shape
        Me.Shape3 = New DataDynamics.ActiveReports.Shape
        Me.Shape8 = New DataDynamics.ActiveReports.Shape
        Me.Shape7 = New DataDynamics.ActiveReports.Shape
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label155 = New DataDynamics.ActiveReports.Label
        Me.ToothLabel = New DataDynamics.ActiveReports.Label
        Me.Label132 = New DataDynamics.ActiveReports.Label
        Me.Label131 = New DataDynamics.ActiveReports.Label
        Me.Label133 = New DataDynamics.ActiveReports.Label
        Me.Label134 = New DataDynamics.ActiveReports.Label
        Me.Label136 = New DataDynamics.ActiveReports.Label
        Me.Shape4 = New DataDynamics.ActiveReports.Shape
        Me.Shape5 = New DataDynamics.ActiveReports.Shape
        Me.imgCopyI = New DataDynamics.ActiveReports.Picture
        Me.imgCopyII = New DataDynamics.ActiveReports.Picture
        Me.lblDentistPostOffice = New DataDynamics.ActiveReports.Label
        Me.Label71 = New DataDynamics.ActiveReports.Label
        Me.lblDentistTel = New DataDynamics.ActiveReports.Label
        Me.EntryDateTextLabel = New DataDynamics.ActiveReports.Label
        Me.SpecialistInitialsLabel = New DataDynamics.ActiveReports.Label
        Me.OperationTextLabel = New DataDynamics.ActiveReports.Label
        Me.KelaCodeTextLabel = New DataDynamics.ActiveReports.Label
        Me.CostTextLabel = New DataDynamics.ActiveReports.Label
        Me.CompensationTextLabel = New DataDynamics.ActiveReports.Label
        Me.Label54 = New DataDynamics.ActiveReports.Label
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.txtText1 = New DataDynamics.ActiveReports.TextBox
        Me.Line12 = New DataDynamics.ActiveReports.Line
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
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Line98 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.lblDentistName = New DataDynamics.ActiveReports.Label
        Me.lblDentistAddress = New DataDynamics.ActiveReports.Label
        Me.Label55 = New DataDynamics.ActiveReports.Label
        Me.Label57 = New DataDynamics.ActiveReports.Label
        Me.txtSumTotal = New DataDynamics.ActiveReports.TextBox
        Me.Label59 = New DataDynamics.ActiveReports.Label
        Me.Line182 = New DataDynamics.ActiveReports.Line
        Me.Label60 = New DataDynamics.ActiveReports.Label
        Me.Label61 = New DataDynamics.ActiveReports.Label
        Me.Label63 = New DataDynamics.ActiveReports.Label
        Me.Label64 = New DataDynamics.ActiveReports.Label
        Me.Label65 = New DataDynamics.ActiveReports.Label
        Me.Line185 = New DataDynamics.ActiveReports.Line
        Me.Line186 = New DataDynamics.ActiveReports.Line
        Me.Line187 = New DataDynamics.ActiveReports.Line
        Me.txtDate15 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate16 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate15 = New DataDynamics.ActiveReports.TextBox
        Me.txtText15 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund15 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk15 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate16 = New DataDynamics.ActiveReports.TextBox
        Me.txtText16 = New DataDynamics.ActiveReports.TextBox
        Me.txtRefund16 = New DataDynamics.ActiveReports.TextBox
        Me.txtOwnRisk16 = New DataDynamics.ActiveReports.TextBox
        Me.lblDate = New DataDynamics.ActiveReports.Label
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
        Me.Label128 = New DataDynamics.ActiveReports.Label
        Me.Label129 = New DataDynamics.ActiveReports.Label
        Me.Label137 = New DataDynamics.ActiveReports.Label
        Me.txtSumHonorar = New DataDynamics.ActiveReports.TextBox
        Me.Label145 = New DataDynamics.ActiveReports.Label
        Me.Label146 = New DataDynamics.ActiveReports.Label
        Me.Line221 = New DataDynamics.ActiveReports.Line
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
        Me.Label56 = New DataDynamics.ActiveReports.Label
        Me.Label154 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Line188 = New DataDynamics.ActiveReports.Line
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.lblHprNumber = New DataDynamics.ActiveReports.Label
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.lblID = New DataDynamics.ActiveReports.Label
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.Label13 = New DataDynamics.ActiveReports.Label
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
        CType(Me.imgCopyI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCopyII, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistPostOffice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EntryDateTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpecialistInitialsLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OperationTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KelaCodeTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompensationTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label128, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label129, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label137, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label154, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHprNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape45, Me.Shape42, Me.Shape41, Me.Shape33, Me.Shape34, Me.Shape32, Me.Shape31, Me.imgDeloppgjorNei, Me.imgDirektOppgjorNei, Me.imgDirektOppgjorJa, Me.imgDeloppgjorJa, Me.Shape36, Me.Shape17, Me.Shape35, Me.Shape3, Me.Shape8, Me.Shape7, Me.Label4, Me.Label5, Me.Label155, Me.ToothLabel, Me.Label132, Me.Label131, Me.Label133, Me.Label134, Me.Label136, Me.Shape4, Me.Shape5, Me.imgCopyI, Me.imgCopyII, Me.lblDentistPostOffice, Me.Label71, Me.lblDentistTel, Me.EntryDateTextLabel, Me.SpecialistInitialsLabel, Me.OperationTextLabel, Me.KelaCodeTextLabel, Me.CostTextLabel, Me.CompensationTextLabel, Me.Label54, Me.Line15, Me.txtText1, Me.Line12, Me.Line50, Me.txtSumRefund, Me.txtSumOwnRisk, Me.txtDate1, Me.txtDate2, Me.txtDate3, Me.txtDate4, Me.txtDate5, Me.txtDate6, Me.txtDate7, Me.txtDate14, Me.txtDate8, Me.txtDate9, Me.txtDate10, Me.txtDate11, Me.txtDate12, Me.txtDate13, Me.txtRate1, Me.txtRefund1, Me.txtOwnRisk1, Me.txtRate2, Me.txtText2, Me.txtRefund2, Me.txtOwnRisk2, Me.txtRate3, Me.txtText3, Me.txtRefund3, Me.txtOwnRisk3, Me.txtRate4, Me.txtText4, Me.txtRefund4, Me.txtOwnRisk4, Me.txtRate5, Me.txtText5, Me.txtRefund5, Me.txtOwnRisk5, Me.txtRate6, Me.txtText6, Me.txtRefund6, Me.txtOwnRisk6, Me.txtRate7, Me.txtText7, Me.txtRefund7, Me.txtOwnRisk7, Me.txtRate8, Me.txtText8, Me.txtRefund8, Me.txtOwnRisk8, Me.txtRate9, Me.txtText9, Me.txtRefund9, Me.txtOwnRisk9, Me.txtRate10, Me.txtText10, Me.txtRefund10, Me.txtOwnRisk10, Me.txtRate11, Me.txtText11, Me.txtRefund11, Me.txtOwnRisk11, Me.txtRate12, Me.txtText12, Me.txtRefund12, Me.txtOwnRisk12, Me.txtRate13, Me.txtText13, Me.txtRefund13, Me.txtOwnRisk13, Me.txtRate14, Me.txtText14, Me.txtRefund14, Me.txtOwnRisk14, Me.Line80, Me.Line81, Me.Line83, Me.Line84, Me.Line85, Me.Line86, Me.Line87, Me.Line88, Me.Line89, Me.Line90, Me.Line91, Me.Line92, Me.Line16, Me.Line98, Me.Line14, Me.Label23, Me.lblDentistName, Me.lblDentistAddress, Me.Label55, Me.Label57, Me.txtSumTotal, Me.Label59, Me.Line182, Me.Label60, Me.Label61, Me.Label63, Me.Label64, Me.Label65, Me.Line185, Me.Line186, Me.Line187, Me.txtDate15, Me.txtDate16, Me.txtRate15, Me.txtText15, Me.txtRefund15, Me.txtOwnRisk15, Me.txtRate16, Me.txtText16, Me.txtRefund16, Me.txtOwnRisk16, Me.lblDate, Me.Line191, Me.Line67, Me.Line13, Me.txtTooth1, Me.txtTooth2, Me.txtTooth3, Me.txtTooth4, Me.txtTooth5, Me.txtTooth6, Me.txtTooth7, Me.txtTooth8, Me.txtTooth9, Me.txtTooth10, Me.txtTooth11, Me.txtTooth12, Me.txtTooth13, Me.txtTooth14, Me.txtTooth15, Me.txtTooth16, Me.Label128, Me.Label129, Me.Label137, Me.txtSumHonorar, Me.Label145, Me.Label146, Me.Line221, Me.txtAntall1, Me.txtAntall2, Me.txtAntall3, Me.txtAntall4, Me.txtAntall5, Me.txtAntall6, Me.txtAntall7, Me.txtAntall8, Me.txtAntall9, Me.txtAntall10, Me.txtAntall11, Me.txtAntall12, Me.txtAntall13, Me.txtAntall14, Me.txtAntall15, Me.txtAntall16, Me.Label56, Me.Label154, Me.Label3, Me.Line188, Me.Label14, Me.Line10, Me.Line3, Me.Label15, Me.Label16, Me.Label17, Me.lblHprNumber, Me.Line4, Me.Line1})
        Me.Detail.Height = 10.21594!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Shape45
        '
        Me.Shape45.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Shape45.Height = 0.1976478!
        Me.Shape45.Left = 3.430338!
        Me.Shape45.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
        Me.Shape45.Name = "Shape45"
        Me.Shape45.RoundingRadius = 9.999999!
        Me.Shape45.Top = 4.87248!
        Me.Shape45.Width = 3.671419!
        '
        'Shape42
        '
        Me.Shape42.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.Shape42.Height = 0.3184983!
        Me.Shape42.Left = 0.4102597!
        Me.Shape42.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
        Me.Shape42.Name = "Shape42"
        Me.Shape42.RoundingRadius = 9.999999!
        Me.Shape42.Top = 5.337841!
        Me.Shape42.Width = 5.38756!
        '
        'Shape41
        '
        Me.Shape41.BackColor = System.Drawing.Color.LightGray
        Me.Shape41.Height = 0.4645669!
        Me.Shape41.Left = 0.4088424!
        Me.Shape41.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
        Me.Shape41.Name = "Shape41"
        Me.Shape41.RoundingRadius = 9.999999!
        Me.Shape41.Top = 4.87234!
        Me.Shape41.Width = 3.019685!
        '
        'Shape33
        '
        Me.Shape33.BackColor = System.Drawing.Color.White
        Me.Shape33.Height = 0.1770833!
        Me.Shape33.Left = 5.983319!
        Me.Shape33.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape33.Name = "Shape33"
        Me.Shape33.RoundingRadius = 9.999999!
        Me.Shape33.Top = 0.3302503!
        Me.Shape33.Width = 0.1770833!
        '
        'Shape34
        '
        Me.Shape34.BackColor = System.Drawing.Color.White
        Me.Shape34.Height = 0.1770833!
        Me.Shape34.Left = 6.784095!
        Me.Shape34.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape34.Name = "Shape34"
        Me.Shape34.RoundingRadius = 9.999999!
        Me.Shape34.Top = 0.3303604!
        Me.Shape34.Width = 0.1770833!
        '
        'Shape32
        '
        Me.Shape32.BackColor = System.Drawing.Color.White
        Me.Shape32.Height = 0.1770833!
        Me.Shape32.Left = 6.785!
        Me.Shape32.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape32.Name = "Shape32"
        Me.Shape32.RoundingRadius = 9.999999!
        Me.Shape32.Top = 0.01000023!
        Me.Shape32.Width = 0.1770833!
        '
        'Shape31
        '
        Me.Shape31.BackColor = System.Drawing.Color.White
        Me.Shape31.Height = 0.1770833!
        Me.Shape31.Left = 5.99!
        Me.Shape31.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape31.Name = "Shape31"
        Me.Shape31.RoundingRadius = 9.999999!
        Me.Shape31.Top = 4.768372E-07!
        Me.Shape31.Width = 0.1770833!
        '
        'imgDeloppgjorNei
        '
        Me.imgDeloppgjorNei.Height = 0.1388889!
        Me.imgDeloppgjorNei.HyperLink = Nothing
        Me.imgDeloppgjorNei.ImageData = CType(resources.GetObject("imgDeloppgjorNei.ImageData"), System.IO.Stream)
        Me.imgDeloppgjorNei.Left = 6.80236!
        Me.imgDeloppgjorNei.LineColor = System.Drawing.Color.Black
        Me.imgDeloppgjorNei.LineWeight = 1.0!
        Me.imgDeloppgjorNei.Name = "imgDeloppgjorNei"
        Me.imgDeloppgjorNei.Top = 0.02527046!
        Me.imgDeloppgjorNei.Visible = False
        Me.imgDeloppgjorNei.Width = 0.1388889!
        '
        'imgDirektOppgjorNei
        '
        Me.imgDirektOppgjorNei.Height = 0.1388889!
        Me.imgDirektOppgjorNei.HyperLink = Nothing
        Me.imgDirektOppgjorNei.ImageData = CType(resources.GetObject("imgDirektOppgjorNei.ImageData"), System.IO.Stream)
        Me.imgDirektOppgjorNei.Left = 6.802095!
        Me.imgDirektOppgjorNei.LineColor = System.Drawing.Color.Black
        Me.imgDirektOppgjorNei.LineWeight = 1.0!
        Me.imgDirektOppgjorNei.Name = "imgDirektOppgjorNei"
        Me.imgDirektOppgjorNei.Top = 0.3583603!
        Me.imgDirektOppgjorNei.Visible = False
        Me.imgDirektOppgjorNei.Width = 0.1388889!
        '
        'imgDirektOppgjorJa
        '
        Me.imgDirektOppgjorJa.Height = 0.1388889!
        Me.imgDirektOppgjorJa.HyperLink = Nothing
        Me.imgDirektOppgjorJa.ImageData = CType(resources.GetObject("imgDirektOppgjorJa.ImageData"), System.IO.Stream)
        Me.imgDirektOppgjorJa.Left = 6.000969!
        Me.imgDirektOppgjorJa.LineColor = System.Drawing.Color.Black
        Me.imgDirektOppgjorJa.LineWeight = 1.0!
        Me.imgDirektOppgjorJa.Name = "imgDirektOppgjorJa"
        Me.imgDirektOppgjorJa.Top = 0.3457103!
        Me.imgDirektOppgjorJa.Visible = False
        Me.imgDirektOppgjorJa.Width = 0.1388889!
        '
        'imgDeloppgjorJa
        '
        Me.imgDeloppgjorJa.Height = 0.1388889!
        Me.imgDeloppgjorJa.HyperLink = Nothing
        Me.imgDeloppgjorJa.ImageData = CType(resources.GetObject("imgDeloppgjorJa.ImageData"), System.IO.Stream)
        Me.imgDeloppgjorJa.Left = 6.010832!
        Me.imgDeloppgjorJa.LineColor = System.Drawing.Color.Black
        Me.imgDeloppgjorJa.LineWeight = 1.0!
        Me.imgDeloppgjorJa.Name = "imgDeloppgjorJa"
        Me.imgDeloppgjorJa.Top = 0.02527046!
        Me.imgDeloppgjorJa.Visible = False
        Me.imgDeloppgjorJa.Width = 0.1388889!
        '
        'Shape36
        '
        Me.Shape36.Height = 1.102362!
        Me.Shape36.Left = 0.410811!
        Me.Shape36.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape36.Name = "Shape36"
        Me.Shape36.RoundingRadius = 9.999999!
        Me.Shape36.Top = 6.035871!
        Me.Shape36.Width = 6.692914!
        '
        'Shape17
        '
        Me.Shape17.Height = 1.023622!
        Me.Shape17.Left = 0.4108111!
        Me.Shape17.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape17.Name = "Shape17"
        Me.Shape17.RoundingRadius = 9.999999!
        Me.Shape17.Top = 9.150041!
        Me.Shape17.Width = 6.692914!
        '
        'Shape35
        '
        Me.Shape35.BackColor = System.Drawing.Color.LightGray
        Me.Shape35.Height = 0.5905512!
        Me.Shape35.Left = 0.4108113!
        Me.Shape35.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape35.Name = "Shape35"
        Me.Shape35.RoundingRadius = 9.999999!
        Me.Shape35.Top = 9.150041!
        Me.Shape35.Width = 2.795276!
        '
        'Shape3
        '
        Me.Shape3.Height = 0.5905512!
        Me.Shape3.Left = 0.4108111!
        Me.Shape3.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RoundingRadius = 9.999999!
        Me.Shape3.Top = 8.21933!
        Me.Shape3.Width = 6.692914!
        '
        'Shape8
        '
        Me.Shape8.BackColor = System.Drawing.Color.LightGray
        Me.Shape8.Height = 0.5905512!
        Me.Shape8.Left = 0.4108113!
        Me.Shape8.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape8.Name = "Shape8"
        Me.Shape8.RoundingRadius = 9.999999!
        Me.Shape8.Top = 8.21933!
        Me.Shape8.Width = 2.795276!
        '
        'Shape7
        '
        Me.Shape7.BackColor = System.Drawing.Color.LightGray
        Me.Shape7.Height = 0.393!
        Me.Shape7.Left = 0.4088426!
        Me.Shape7.Name = "Shape7"
        Me.Shape7.RoundingRadius = 9.999999!
        Me.Shape7.Top = 0.9303503!
        Me.Shape7.Width = 6.7063!
        '
        'Label4
        '
        Me.Label4.Height = 0.1771667!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.221441!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label4.Text = "Dato og pasientens underskrift"
        Me.Label4.Top = 8.25004!
        Me.Label4.Width = 3.772835!
        '
        'Label5
        '
        Me.Label5.Height = 0.3937006!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.4407323!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label5.Text = "Jeg bekrefter å ha mottatt og betalt for be-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "handlingen det er fremsatt stønadskrav for."
        Me.Label5.Top = 8.23192!
        Me.Label5.Width = 2.735827!
        '
        'Label155
        '
        Me.Label155.Height = 1.009451!
        Me.Label155.HyperLink = Nothing
        Me.Label155.Left = 0.4864016!
        Me.Label155.Name = "Label155"
        Me.Label155.Style = "font-size: 8.5pt; text-align: right"
        Me.Label155.Text = Nothing
        Me.Label155.Top = 6.08941!
        Me.Label155.Width = 6.497639!
        '
        'ToothLabel
        '
        Me.ToothLabel.Height = 0.3901627!
        Me.ToothLabel.HyperLink = Nothing
        Me.ToothLabel.Left = 1.266842!
        Me.ToothLabel.Name = "ToothLabel"
        Me.ToothLabel.Style = "font-size: 11pt; font-weight: bold; text-align: center; vertical-align: top; dd" & _
            "o-char-set: 1"
        Me.ToothLabel.Text = "Tann/" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "flater"
        Me.ToothLabel.Top = 0.9303503!
        Me.ToothLabel.Width = 0.75!
        '
        'Label132
        '
        Me.Label132.Height = 0.1900005!
        Me.Label132.HyperLink = Nothing
        Me.Label132.Left = 6.333!
        Me.Label132.Name = "Label132"
        Me.Label132.Style = "font-size: 11pt; ddo-char-set: 1"
        Me.Label132.Text = "NEI"
        Me.Label132.Top = 4.768372E-07!
        Me.Label132.Width = 0.375!
        '
        'Label131
        '
        Me.Label131.Height = 0.1900005!
        Me.Label131.HyperLink = Nothing
        Me.Label131.Left = 5.543!
        Me.Label131.Name = "Label131"
        Me.Label131.Style = "font-size: 11pt; ddo-char-set: 1"
        Me.Label131.Text = "JA"
        Me.Label131.Top = 4.768372E-07!
        Me.Label131.Width = 0.34375!
        '
        'Label133
        '
        Me.Label133.Height = 0.2150002!
        Me.Label133.HyperLink = Nothing
        Me.Label133.Left = 5.543095!
        Me.Label133.Name = "Label133"
        Me.Label133.Style = "font-size: 11pt; ddo-char-set: 1"
        Me.Label133.Text = "JA"
        Me.Label133.Top = 0.3303604!
        Me.Label133.Width = 0.34375!
        '
        'Label134
        '
        Me.Label134.Height = 0.2150002!
        Me.Label134.HyperLink = Nothing
        Me.Label134.Left = 6.333095!
        Me.Label134.Name = "Label134"
        Me.Label134.Style = "font-size: 11pt; ddo-char-set: 1"
        Me.Label134.Text = "NEI"
        Me.Label134.Top = 0.3303604!
        Me.Label134.Width = 0.375!
        '
        'Label136
        '
        Me.Label136.Height = 0.2149148!
        Me.Label136.HyperLink = Nothing
        Me.Label136.Left = 0.4100949!
        Me.Label136.Name = "Label136"
        Me.Label136.Style = "font-size: 11pt; font-weight: bold; vertical-align: middle; ddo-char-set: 1"
        Me.Label136.Text = "6 Direkte oppgjør"
        Me.Label136.Top = 0.3303604!
        Me.Label136.Width = 1.381!
        '
        'Shape4
        '
        Me.Shape4.BackColor = System.Drawing.Color.White
        Me.Shape4.Height = 0.1736111!
        Me.Shape4.Left = 3.016952!
        Me.Shape4.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape4.Name = "Shape4"
        Me.Shape4.RoundingRadius = 9.999999!
        Me.Shape4.Top = 4.91699!
        Me.Shape4.Width = 0.1736111!
        '
        'Shape5
        '
        Me.Shape5.BackColor = System.Drawing.Color.White
        Me.Shape5.Height = 0.1770833!
        Me.Shape5.Left = 3.010006!
        Me.Shape5.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape5.Name = "Shape5"
        Me.Shape5.RoundingRadius = 9.999999!
        Me.Shape5.Top = 5.13341!
        Me.Shape5.Width = 0.1770833!
        '
        'imgCopyI
        '
        Me.imgCopyI.Height = 0.1388889!
        Me.imgCopyI.HyperLink = Nothing
        Me.imgCopyI.ImageData = CType(resources.GetObject("imgCopyI.ImageData"), System.IO.Stream)
        Me.imgCopyI.Left = 3.044275!
        Me.imgCopyI.LineColor = System.Drawing.Color.Black
        Me.imgCopyI.LineWeight = 1.0!
        Me.imgCopyI.Name = "imgCopyI"
        Me.imgCopyI.Top = 4.941381!
        Me.imgCopyI.Visible = False
        Me.imgCopyI.Width = 0.1388889!
        '
        'imgCopyII
        '
        Me.imgCopyII.Height = 0.1388889!
        Me.imgCopyII.HyperLink = Nothing
        Me.imgCopyII.ImageData = CType(resources.GetObject("imgCopyII.ImageData"), System.IO.Stream)
        Me.imgCopyII.Left = 3.037189!
        Me.imgCopyII.LineColor = System.Drawing.Color.Black
        Me.imgCopyII.LineWeight = 1.0!
        Me.imgCopyII.Name = "imgCopyII"
        Me.imgCopyII.Top = 5.15752!
        Me.imgCopyII.Visible = False
        Me.imgCopyII.Width = 0.1388889!
        '
        'lblDentistPostOffice
        '
        Me.lblDentistPostOffice.Height = 0.1479167!
        Me.lblDentistPostOffice.HyperLink = Nothing
        Me.lblDentistPostOffice.Left = 3.242701!
        Me.lblDentistPostOffice.Name = "lblDentistPostOffice"
        Me.lblDentistPostOffice.Style = "font-size: 8.5pt"
        Me.lblDentistPostOffice.Text = Nothing
        Me.lblDentistPostOffice.Top = 9.99256!
        Me.lblDentistPostOffice.Width = 3.552083!
        '
        'Label71
        '
        Me.Label71.Height = 0.5102367!
        Me.Label71.HyperLink = Nothing
        Me.Label71.Left = 0.4509685!
        Me.Label71.Name = "Label71"
        Me.Label71.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.Label71.Text = "Jeg erklærer at regningen  kun omfatter ut-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ført behand" & _
            "ling som dekkes av folketrygden, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "og at opplysningene forøvrig er kor" & _
            "rekte."
        Me.Label71.Top = 9.17052!
        Me.Label71.Width = 2.732677!
        '
        'lblDentistTel
        '
        Me.lblDentistTel.Height = 0.1458333!
        Me.lblDentistTel.HyperLink = Nothing
        Me.lblDentistTel.Left = 5.961205!
        Me.lblDentistTel.Name = "lblDentistTel"
        Me.lblDentistTel.Style = "font-size: 8.5pt"
        Me.lblDentistTel.Text = Nothing
        Me.lblDentistTel.Top = 9.69965!
        Me.lblDentistTel.Width = 1.114583!
        '
        'EntryDateTextLabel
        '
        Me.EntryDateTextLabel.Height = 0.3901627!
        Me.EntryDateTextLabel.HyperLink = Nothing
        Me.EntryDateTextLabel.Left = 0.3888424!
        Me.EntryDateTextLabel.Name = "EntryDateTextLabel"
        Me.EntryDateTextLabel.Style = "font-size: 11pt; font-weight: bold; text-align: center; vertical-align: top; dd" & _
            "o-char-set: 1"
        Me.EntryDateTextLabel.Text = "Dato"
        Me.EntryDateTextLabel.Top = 0.9303503!
        Me.EntryDateTextLabel.Width = 0.8610001!
        '
        'SpecialistInitialsLabel
        '
        Me.SpecialistInitialsLabel.Height = 0.3901627!
        Me.SpecialistInitialsLabel.HyperLink = Nothing
        Me.SpecialistInitialsLabel.Left = 3.492843!
        Me.SpecialistInitialsLabel.Name = "SpecialistInitialsLabel"
        Me.SpecialistInitialsLabel.Style = "font-size: 11pt; font-weight: bold; text-align: center; vertical-align: top; dd" & _
            "o-char-set: 1"
        Me.SpecialistInitialsLabel.Text = "Honorartakst"
        Me.SpecialistInitialsLabel.Top = 0.9703503!
        Me.SpecialistInitialsLabel.Width = 1.114583!
        '
        'OperationTextLabel
        '
        Me.OperationTextLabel.Height = 0.3901627!
        Me.OperationTextLabel.HyperLink = Nothing
        Me.OperationTextLabel.Left = 2.012842!
        Me.OperationTextLabel.Name = "OperationTextLabel"
        Me.OperationTextLabel.Style = "font-size: 11pt; font-weight: bold; text-align: center; vertical-align: top; dd" & _
            "o-char-set: 1"
        Me.OperationTextLabel.Text = "Takst nr."
        Me.OperationTextLabel.Top = 0.9303503!
        Me.OperationTextLabel.Width = 0.7291667!
        '
        'KelaCodeTextLabel
        '
        Me.KelaCodeTextLabel.Height = 0.3901627!
        Me.KelaCodeTextLabel.HyperLink = Nothing
        Me.KelaCodeTextLabel.Left = 2.753842!
        Me.KelaCodeTextLabel.Name = "KelaCodeTextLabel"
        Me.KelaCodeTextLabel.Style = "font-size: 11pt; font-weight: bold; text-align: center; vertical-align: top; dd" & _
            "o-char-set: 1"
        Me.KelaCodeTextLabel.Text = "Antall"
        Me.KelaCodeTextLabel.Top = 0.9303503!
        Me.KelaCodeTextLabel.Width = 0.6979167!
        '
        'CostTextLabel
        '
        Me.CostTextLabel.Height = 0.3901627!
        Me.CostTextLabel.HyperLink = Nothing
        Me.CostTextLabel.Left = 4.676842!
        Me.CostTextLabel.Name = "CostTextLabel"
        Me.CostTextLabel.Style = "font-size: 11pt; font-weight: bold; text-align: center; vertical-align: top; dd" & _
            "o-char-set: 1"
        Me.CostTextLabel.Text = "Refusjons-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "takst"
        Me.CostTextLabel.Top = 0.9303503!
        Me.CostTextLabel.Width = 1.104167!
        '
        'CompensationTextLabel
        '
        Me.CompensationTextLabel.Height = 0.3901627!
        Me.CompensationTextLabel.HyperLink = Nothing
        Me.CompensationTextLabel.Left = 5.853725!
        Me.CompensationTextLabel.Name = "CompensationTextLabel"
        Me.CompensationTextLabel.Style = "font-size: 11pt; font-weight: bold; text-align: center; vertical-align: top; dd" & _
            "o-char-set: 1"
        Me.CompensationTextLabel.Text = "Godkjent egenandel"
        Me.CompensationTextLabel.Top = 0.9303503!
        Me.CompensationTextLabel.Width = 1.17126!
        '
        'Label54
        '
        Me.Label54.Height = 0.2360005!
        Me.Label54.HyperLink = Nothing
        Me.Label54.Left = 0.40963!
        Me.Label54.Name = "Label54"
        Me.Label54.Style = "font-size: 11pt; font-weight: bold; vertical-align: bottom; ddo-char-set: 1"
        Me.Label54.Text = "7 Utført behandling"
        Me.Label54.Top = 0.6441302!
        Me.Label54.Width = 1.489!
        '
        'Line15
        '
        Me.Line15.Height = 4.725989!
        Me.Line15.Left = 5.797981!
        Me.Line15.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 0.9303503!
        Me.Line15.Width = 0!
        Me.Line15.X1 = 5.797981!
        Me.Line15.X2 = 5.797981!
        Me.Line15.Y1 = 0.9303503!
        Me.Line15.Y2 = 5.65634!
        '
        'txtText1
        '
        Me.txtText1.CanGrow = False
        Me.txtText1.Height = 0.1770833!
        Me.txtText1.Left = 2.013259!
        Me.txtText1.Name = "txtText1"
        Me.txtText1.Style = "font-size: 9pt"
        Me.txtText1.Text = Nothing
        Me.txtText1.Top = 1.351599!
        Me.txtText1.Width = 0.6875!
        '
        'Line12
        '
        Me.Line12.Height = 4.407491!
        Me.Line12.Left = 3.429926!
        Me.Line12.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 0.9303503!
        Me.Line12.Width = 0!
        Me.Line12.X1 = 3.429926!
        Me.Line12.X2 = 3.429926!
        Me.Line12.Y1 = 0.9303503!
        Me.Line12.Y2 = 5.337841!
        '
        'Line50
        '
        Me.Line50.Height = 0!
        Me.Line50.Left = 7.139011!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 2.16693!
        Me.Line50.Width = 0!
        Me.Line50.X1 = 7.139011!
        Me.Line50.X2 = 7.139011!
        Me.Line50.Y1 = 2.16693!
        Me.Line50.Y2 = 2.16693!
        '
        'txtSumRefund
        '
        Me.txtSumRefund.CanGrow = False
        Me.txtSumRefund.Height = 0.1770833!
        Me.txtSumRefund.Left = 4.957897!
        Me.txtSumRefund.Name = "txtSumRefund"
        Me.txtSumRefund.Style = "font-weight: bold; text-align: right; vertical-align: bottom"
        Me.txtSumRefund.Text = Nothing
        Me.txtSumRefund.Top = 5.129971!
        Me.txtSumRefund.Width = 0.7708333!
        '
        'txtSumOwnRisk
        '
        Me.txtSumOwnRisk.CanGrow = False
        Me.txtSumOwnRisk.Height = 0.1736111!
        Me.txtSumOwnRisk.Left = 6.149236!
        Me.txtSumOwnRisk.Name = "txtSumOwnRisk"
        Me.txtSumOwnRisk.Style = "font-weight: bold; text-align: right; vertical-align: bottom"
        Me.txtSumOwnRisk.Text = Nothing
        Me.txtSumOwnRisk.Top = 5.133511!
        Me.txtSumOwnRisk.Width = 0.7916667!
        '
        'txtDate1
        '
        Me.txtDate1.CanGrow = False
        Me.txtDate1.Height = 0.1770833!
        Me.txtDate1.Left = 0.4333987!
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.Style = "font-size: 9pt"
        Me.txtDate1.Text = Nothing
        Me.txtDate1.Top = 1.351599!
        Me.txtDate1.Width = 0.7638889!
        '
        'txtDate2
        '
        Me.txtDate2.CanGrow = False
        Me.txtDate2.Height = 0.1770833!
        Me.txtDate2.Left = 0.4333987!
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.Style = "font-size: 9pt"
        Me.txtDate2.Text = Nothing
        Me.txtDate2.Top = 1.570349!
        Me.txtDate2.Width = 0.7638889!
        '
        'txtDate3
        '
        Me.txtDate3.CanGrow = False
        Me.txtDate3.Height = 0.1770833!
        Me.txtDate3.Left = 0.4333987!
        Me.txtDate3.Name = "txtDate3"
        Me.txtDate3.Style = "font-size: 9pt"
        Me.txtDate3.Text = Nothing
        Me.txtDate3.Top = 1.79953!
        Me.txtDate3.Width = 0.7638889!
        '
        'txtDate4
        '
        Me.txtDate4.CanGrow = False
        Me.txtDate4.Height = 0.1770833!
        Me.txtDate4.Left = 0.4333987!
        Me.txtDate4.Name = "txtDate4"
        Me.txtDate4.Style = "font-size: 9pt"
        Me.txtDate4.Text = Nothing
        Me.txtDate4.Top = 2.01828!
        Me.txtDate4.Width = 0.7638889!
        '
        'txtDate5
        '
        Me.txtDate5.CanGrow = False
        Me.txtDate5.Height = 0.1770833!
        Me.txtDate5.Left = 0.4333987!
        Me.txtDate5.Name = "txtDate5"
        Me.txtDate5.Style = "font-size: 9pt"
        Me.txtDate5.Text = Nothing
        Me.txtDate5.Top = 2.23703!
        Me.txtDate5.Width = 0.7638889!
        '
        'txtDate6
        '
        Me.txtDate6.CanGrow = False
        Me.txtDate6.Height = 0.1770833!
        Me.txtDate6.Left = 0.4333987!
        Me.txtDate6.Name = "txtDate6"
        Me.txtDate6.Style = "font-size: 9pt"
        Me.txtDate6.Text = Nothing
        Me.txtDate6.Top = 2.46618!
        Me.txtDate6.Width = 0.7638889!
        '
        'txtDate7
        '
        Me.txtDate7.CanGrow = False
        Me.txtDate7.Height = 0.1770833!
        Me.txtDate7.Left = 0.4333987!
        Me.txtDate7.Name = "txtDate7"
        Me.txtDate7.Style = "font-size: 9pt"
        Me.txtDate7.Text = Nothing
        Me.txtDate7.Top = 2.68493!
        Me.txtDate7.Width = 0.7638889!
        '
        'txtDate14
        '
        Me.txtDate14.CanGrow = False
        Me.txtDate14.Height = 0.1770833!
        Me.txtDate14.Left = 0.4333987!
        Me.txtDate14.Name = "txtDate14"
        Me.txtDate14.Style = "font-size: 9pt"
        Me.txtDate14.Text = Nothing
        Me.txtDate14.Top = 4.23703!
        Me.txtDate14.Width = 0.7638889!
        '
        'txtDate8
        '
        Me.txtDate8.CanGrow = False
        Me.txtDate8.Height = 0.1770833!
        Me.txtDate8.Left = 0.4333987!
        Me.txtDate8.Name = "txtDate8"
        Me.txtDate8.Style = "font-size: 9pt"
        Me.txtDate8.Text = Nothing
        Me.txtDate8.Top = 2.90368!
        Me.txtDate8.Width = 0.7638889!
        '
        'txtDate9
        '
        Me.txtDate9.CanGrow = False
        Me.txtDate9.Height = 0.1770833!
        Me.txtDate9.Left = 0.4333987!
        Me.txtDate9.Name = "txtDate9"
        Me.txtDate9.Style = "font-size: 9pt"
        Me.txtDate9.Text = Nothing
        Me.txtDate9.Top = 3.132849!
        Me.txtDate9.Width = 0.7638889!
        '
        'txtDate10
        '
        Me.txtDate10.CanGrow = False
        Me.txtDate10.Height = 0.1770833!
        Me.txtDate10.Left = 0.4333987!
        Me.txtDate10.Name = "txtDate10"
        Me.txtDate10.Style = "font-size: 9pt"
        Me.txtDate10.Text = Nothing
        Me.txtDate10.Top = 3.351599!
        Me.txtDate10.Width = 0.7638889!
        '
        'txtDate11
        '
        Me.txtDate11.CanGrow = False
        Me.txtDate11.Height = 0.1770833!
        Me.txtDate11.Left = 0.4333987!
        Me.txtDate11.Name = "txtDate11"
        Me.txtDate11.Style = "font-size: 9pt"
        Me.txtDate11.Text = Nothing
        Me.txtDate11.Top = 3.570349!
        Me.txtDate11.Width = 0.7638889!
        '
        'txtDate12
        '
        Me.txtDate12.CanGrow = False
        Me.txtDate12.Height = 0.1770833!
        Me.txtDate12.Left = 0.4333987!
        Me.txtDate12.Name = "txtDate12"
        Me.txtDate12.Style = "font-size: 9pt"
        Me.txtDate12.Text = Nothing
        Me.txtDate12.Top = 3.79953!
        Me.txtDate12.Width = 0.7638889!
        '
        'txtDate13
        '
        Me.txtDate13.CanGrow = False
        Me.txtDate13.Height = 0.1770833!
        Me.txtDate13.Left = 0.4333987!
        Me.txtDate13.Name = "txtDate13"
        Me.txtDate13.Style = "font-size: 9pt"
        Me.txtDate13.Text = Nothing
        Me.txtDate13.Top = 4.01828!
        Me.txtDate13.Width = 0.7638889!
        '
        'txtRate1
        '
        Me.txtRate1.CanGrow = False
        Me.txtRate1.Height = 0.1770833!
        Me.txtRate1.Left = 3.492426!
        Me.txtRate1.Name = "txtRate1"
        Me.txtRate1.Style = "font-size: 9pt; text-align: right"
        Me.txtRate1.Text = Nothing
        Me.txtRate1.Top = 1.351599!
        Me.txtRate1.Width = 1.0625!
        '
        'txtRefund1
        '
        Me.txtRefund1.CanGrow = False
        Me.txtRefund1.Height = 0.1736111!
        Me.txtRefund1.Left = 4.718122!
        Me.txtRefund1.Name = "txtRefund1"
        Me.txtRefund1.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund1.Text = Nothing
        Me.txtRefund1.Top = 1.351599!
        Me.txtRefund1.Width = 1.0625!
        '
        'txtOwnRisk1
        '
        Me.txtOwnRisk1.CanGrow = False
        Me.txtOwnRisk1.Height = 0.1770833!
        Me.txtOwnRisk1.Left = 5.856842!
        Me.txtOwnRisk1.Name = "txtOwnRisk1"
        Me.txtOwnRisk1.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk1.Text = Nothing
        Me.txtOwnRisk1.Top = 1.36135!
        Me.txtOwnRisk1.Width = 1.0625!
        '
        'txtRate2
        '
        Me.txtRate2.CanGrow = False
        Me.txtRate2.Height = 0.1770833!
        Me.txtRate2.Left = 3.492426!
        Me.txtRate2.Name = "txtRate2"
        Me.txtRate2.Style = "font-size: 9pt; text-align: right"
        Me.txtRate2.Text = Nothing
        Me.txtRate2.Top = 1.570349!
        Me.txtRate2.Width = 1.0625!
        '
        'txtText2
        '
        Me.txtText2.CanGrow = False
        Me.txtText2.Height = 0.1770833!
        Me.txtText2.Left = 2.013259!
        Me.txtText2.Name = "txtText2"
        Me.txtText2.Style = "font-size: 9pt"
        Me.txtText2.Text = Nothing
        Me.txtText2.Top = 1.570349!
        Me.txtText2.Width = 0.6875!
        '
        'txtRefund2
        '
        Me.txtRefund2.CanGrow = False
        Me.txtRefund2.Height = 0.1736111!
        Me.txtRefund2.Left = 4.718122!
        Me.txtRefund2.Name = "txtRefund2"
        Me.txtRefund2.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund2.Text = Nothing
        Me.txtRefund2.Top = 1.57382!
        Me.txtRefund2.Width = 1.0625!
        '
        'txtOwnRisk2
        '
        Me.txtOwnRisk2.CanGrow = False
        Me.txtOwnRisk2.Height = 0.1770833!
        Me.txtOwnRisk2.Left = 5.857009!
        Me.txtOwnRisk2.Name = "txtOwnRisk2"
        Me.txtOwnRisk2.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk2.Text = Nothing
        Me.txtOwnRisk2.Top = 1.55993!
        Me.txtOwnRisk2.Width = 1.0625!
        '
        'txtRate3
        '
        Me.txtRate3.CanGrow = False
        Me.txtRate3.Height = 0.1770833!
        Me.txtRate3.Left = 3.492426!
        Me.txtRate3.Name = "txtRate3"
        Me.txtRate3.Style = "font-size: 9pt; text-align: right"
        Me.txtRate3.Text = Nothing
        Me.txtRate3.Top = 1.79953!
        Me.txtRate3.Width = 1.0625!
        '
        'txtText3
        '
        Me.txtText3.CanGrow = False
        Me.txtText3.Height = 0.1666667!
        Me.txtText3.Left = 2.013259!
        Me.txtText3.Name = "txtText3"
        Me.txtText3.Style = "font-size: 9pt"
        Me.txtText3.Text = Nothing
        Me.txtText3.Top = 1.79953!
        Me.txtText3.Width = 0.6875!
        '
        'txtRefund3
        '
        Me.txtRefund3.CanGrow = False
        Me.txtRefund3.Height = 0.1736111!
        Me.txtRefund3.Left = 4.718122!
        Me.txtRefund3.Name = "txtRefund3"
        Me.txtRefund3.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund3.Text = Nothing
        Me.txtRefund3.Top = 1.79605!
        Me.txtRefund3.Width = 1.0625!
        '
        'txtOwnRisk3
        '
        Me.txtOwnRisk3.CanGrow = False
        Me.txtOwnRisk3.Height = 0.1770833!
        Me.txtOwnRisk3.Left = 5.857009!
        Me.txtOwnRisk3.Name = "txtOwnRisk3"
        Me.txtOwnRisk3.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk3.Text = Nothing
        Me.txtOwnRisk3.Top = 1.789099!
        Me.txtOwnRisk3.Width = 1.0625!
        '
        'txtRate4
        '
        Me.txtRate4.CanGrow = False
        Me.txtRate4.Height = 0.1770833!
        Me.txtRate4.Left = 3.492426!
        Me.txtRate4.Name = "txtRate4"
        Me.txtRate4.Style = "font-size: 9pt; text-align: right"
        Me.txtRate4.Text = Nothing
        Me.txtRate4.Top = 2.01828!
        Me.txtRate4.Width = 1.0625!
        '
        'txtText4
        '
        Me.txtText4.CanGrow = False
        Me.txtText4.Height = 0.1770833!
        Me.txtText4.Left = 2.013259!
        Me.txtText4.Name = "txtText4"
        Me.txtText4.Style = "font-size: 9pt"
        Me.txtText4.Text = Nothing
        Me.txtText4.Top = 2.01828!
        Me.txtText4.Width = 0.6875!
        '
        'txtRefund4
        '
        Me.txtRefund4.CanGrow = False
        Me.txtRefund4.Height = 0.1736111!
        Me.txtRefund4.Left = 4.718122!
        Me.txtRefund4.Name = "txtRefund4"
        Me.txtRefund4.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund4.Text = Nothing
        Me.txtRefund4.Top = 2.01828!
        Me.txtRefund4.Width = 1.0625!
        '
        'txtOwnRisk4
        '
        Me.txtOwnRisk4.CanGrow = False
        Me.txtOwnRisk4.Height = 0.1770833!
        Me.txtOwnRisk4.Left = 5.857009!
        Me.txtOwnRisk4.Name = "txtOwnRisk4"
        Me.txtOwnRisk4.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk4.Text = Nothing
        Me.txtOwnRisk4.Top = 2.007849!
        Me.txtOwnRisk4.Width = 1.0625!
        '
        'txtRate5
        '
        Me.txtRate5.CanGrow = False
        Me.txtRate5.Height = 0.1770833!
        Me.txtRate5.Left = 3.492426!
        Me.txtRate5.Name = "txtRate5"
        Me.txtRate5.Style = "font-size: 9pt; text-align: right"
        Me.txtRate5.Text = Nothing
        Me.txtRate5.Top = 2.23703!
        Me.txtRate5.Width = 1.0625!
        '
        'txtText5
        '
        Me.txtText5.CanGrow = False
        Me.txtText5.Height = 0.1770833!
        Me.txtText5.Left = 2.013259!
        Me.txtText5.Name = "txtText5"
        Me.txtText5.Style = "font-size: 9pt"
        Me.txtText5.Text = Nothing
        Me.txtText5.Top = 2.23703!
        Me.txtText5.Width = 0.6875!
        '
        'txtRefund5
        '
        Me.txtRefund5.CanGrow = False
        Me.txtRefund5.Height = 0.1736111!
        Me.txtRefund5.Left = 4.718122!
        Me.txtRefund5.Name = "txtRefund5"
        Me.txtRefund5.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund5.Text = Nothing
        Me.txtRefund5.Top = 2.24049!
        Me.txtRefund5.Width = 1.0625!
        '
        'txtOwnRisk5
        '
        Me.txtOwnRisk5.CanGrow = False
        Me.txtOwnRisk5.Height = 0.1770833!
        Me.txtOwnRisk5.Left = 5.857009!
        Me.txtOwnRisk5.Name = "txtOwnRisk5"
        Me.txtOwnRisk5.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk5.Text = Nothing
        Me.txtOwnRisk5.Top = 2.226599!
        Me.txtOwnRisk5.Width = 1.0625!
        '
        'txtRate6
        '
        Me.txtRate6.CanGrow = False
        Me.txtRate6.Height = 0.1770833!
        Me.txtRate6.Left = 3.492426!
        Me.txtRate6.Name = "txtRate6"
        Me.txtRate6.Style = "font-size: 9pt; text-align: right"
        Me.txtRate6.Text = Nothing
        Me.txtRate6.Top = 2.46618!
        Me.txtRate6.Width = 1.0625!
        '
        'txtText6
        '
        Me.txtText6.CanGrow = False
        Me.txtText6.Height = 0.1666667!
        Me.txtText6.Left = 2.013259!
        Me.txtText6.Name = "txtText6"
        Me.txtText6.Style = "font-size: 9pt"
        Me.txtText6.Text = Nothing
        Me.txtText6.Top = 2.46618!
        Me.txtText6.Width = 0.6875!
        '
        'txtRefund6
        '
        Me.txtRefund6.CanGrow = False
        Me.txtRefund6.Height = 0.1736111!
        Me.txtRefund6.Left = 4.718122!
        Me.txtRefund6.Name = "txtRefund6"
        Me.txtRefund6.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund6.Text = Nothing
        Me.txtRefund6.Top = 2.46271!
        Me.txtRefund6.Width = 1.0625!
        '
        'txtOwnRisk6
        '
        Me.txtOwnRisk6.CanGrow = False
        Me.txtOwnRisk6.Height = 0.1770833!
        Me.txtOwnRisk6.Left = 5.857009!
        Me.txtOwnRisk6.Name = "txtOwnRisk6"
        Me.txtOwnRisk6.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk6.Text = Nothing
        Me.txtOwnRisk6.Top = 2.45578!
        Me.txtOwnRisk6.Width = 1.0625!
        '
        'txtRate7
        '
        Me.txtRate7.CanGrow = False
        Me.txtRate7.Height = 0.1770833!
        Me.txtRate7.Left = 3.492426!
        Me.txtRate7.Name = "txtRate7"
        Me.txtRate7.Style = "font-size: 9pt; text-align: right"
        Me.txtRate7.Text = Nothing
        Me.txtRate7.Top = 2.68493!
        Me.txtRate7.Width = 1.0625!
        '
        'txtText7
        '
        Me.txtText7.CanGrow = False
        Me.txtText7.Height = 0.1770833!
        Me.txtText7.Left = 2.013259!
        Me.txtText7.Name = "txtText7"
        Me.txtText7.Style = "font-size: 9pt"
        Me.txtText7.Text = Nothing
        Me.txtText7.Top = 2.68493!
        Me.txtText7.Width = 0.6875!
        '
        'txtRefund7
        '
        Me.txtRefund7.CanGrow = False
        Me.txtRefund7.Height = 0.1736111!
        Me.txtRefund7.Left = 4.718122!
        Me.txtRefund7.Name = "txtRefund7"
        Me.txtRefund7.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund7.Text = Nothing
        Me.txtRefund7.Top = 2.68493!
        Me.txtRefund7.Width = 1.0625!
        '
        'txtOwnRisk7
        '
        Me.txtOwnRisk7.CanGrow = False
        Me.txtOwnRisk7.Height = 0.1770833!
        Me.txtOwnRisk7.Left = 5.857009!
        Me.txtOwnRisk7.Name = "txtOwnRisk7"
        Me.txtOwnRisk7.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk7.Text = Nothing
        Me.txtOwnRisk7.Top = 2.67453!
        Me.txtOwnRisk7.Width = 1.0625!
        '
        'txtRate8
        '
        Me.txtRate8.CanGrow = False
        Me.txtRate8.Height = 0.1770833!
        Me.txtRate8.Left = 3.492426!
        Me.txtRate8.Name = "txtRate8"
        Me.txtRate8.Style = "font-size: 9pt; text-align: right"
        Me.txtRate8.Text = Nothing
        Me.txtRate8.Top = 2.90368!
        Me.txtRate8.Width = 1.0625!
        '
        'txtText8
        '
        Me.txtText8.CanGrow = False
        Me.txtText8.Height = 0.1770833!
        Me.txtText8.Left = 2.013259!
        Me.txtText8.Name = "txtText8"
        Me.txtText8.Style = "font-size: 9pt"
        Me.txtText8.Text = Nothing
        Me.txtText8.Top = 2.90368!
        Me.txtText8.Width = 0.6875!
        '
        'txtRefund8
        '
        Me.txtRefund8.CanGrow = False
        Me.txtRefund8.Height = 0.1736111!
        Me.txtRefund8.Left = 4.718122!
        Me.txtRefund8.Name = "txtRefund8"
        Me.txtRefund8.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund8.Text = Nothing
        Me.txtRefund8.Top = 2.90716!
        Me.txtRefund8.Width = 1.0625!
        '
        'txtOwnRisk8
        '
        Me.txtOwnRisk8.CanGrow = False
        Me.txtOwnRisk8.Height = 0.1770833!
        Me.txtOwnRisk8.Left = 5.857009!
        Me.txtOwnRisk8.Name = "txtOwnRisk8"
        Me.txtOwnRisk8.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk8.Text = Nothing
        Me.txtOwnRisk8.Top = 2.89328!
        Me.txtOwnRisk8.Width = 1.0625!
        '
        'txtRate9
        '
        Me.txtRate9.CanGrow = False
        Me.txtRate9.Height = 0.1770833!
        Me.txtRate9.Left = 3.492426!
        Me.txtRate9.Name = "txtRate9"
        Me.txtRate9.Style = "font-size: 9pt; text-align: right"
        Me.txtRate9.Text = Nothing
        Me.txtRate9.Top = 3.132849!
        Me.txtRate9.Width = 1.0625!
        '
        'txtText9
        '
        Me.txtText9.CanGrow = False
        Me.txtText9.Height = 0.1666667!
        Me.txtText9.Left = 2.013259!
        Me.txtText9.Name = "txtText9"
        Me.txtText9.Style = "font-size: 9pt"
        Me.txtText9.Text = Nothing
        Me.txtText9.Top = 3.132849!
        Me.txtText9.Width = 0.6875!
        '
        'txtRefund9
        '
        Me.txtRefund9.CanGrow = False
        Me.txtRefund9.Height = 0.1736111!
        Me.txtRefund9.Left = 4.718122!
        Me.txtRefund9.Name = "txtRefund9"
        Me.txtRefund9.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund9.Text = Nothing
        Me.txtRefund9.Top = 3.12938!
        Me.txtRefund9.Width = 1.0625!
        '
        'txtOwnRisk9
        '
        Me.txtOwnRisk9.CanGrow = False
        Me.txtOwnRisk9.Height = 0.1770833!
        Me.txtOwnRisk9.Left = 5.857009!
        Me.txtOwnRisk9.Name = "txtOwnRisk9"
        Me.txtOwnRisk9.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk9.Text = Nothing
        Me.txtOwnRisk9.Top = 3.12243!
        Me.txtOwnRisk9.Width = 1.0625!
        '
        'txtRate10
        '
        Me.txtRate10.CanGrow = False
        Me.txtRate10.Height = 0.1770833!
        Me.txtRate10.Left = 3.492426!
        Me.txtRate10.Name = "txtRate10"
        Me.txtRate10.Style = "font-size: 9pt; text-align: right"
        Me.txtRate10.Text = Nothing
        Me.txtRate10.Top = 3.351599!
        Me.txtRate10.Width = 1.0625!
        '
        'txtText10
        '
        Me.txtText10.CanGrow = False
        Me.txtText10.Height = 0.1770833!
        Me.txtText10.Left = 2.013259!
        Me.txtText10.Name = "txtText10"
        Me.txtText10.Style = "font-size: 9pt"
        Me.txtText10.Text = Nothing
        Me.txtText10.Top = 3.351599!
        Me.txtText10.Width = 0.6875!
        '
        'txtRefund10
        '
        Me.txtRefund10.CanGrow = False
        Me.txtRefund10.Height = 0.1736111!
        Me.txtRefund10.Left = 4.718122!
        Me.txtRefund10.Name = "txtRefund10"
        Me.txtRefund10.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund10.Text = Nothing
        Me.txtRefund10.Top = 3.351599!
        Me.txtRefund10.Width = 1.0625!
        '
        'txtOwnRisk10
        '
        Me.txtOwnRisk10.CanGrow = False
        Me.txtOwnRisk10.Height = 0.1770833!
        Me.txtOwnRisk10.Left = 5.857009!
        Me.txtOwnRisk10.Name = "txtOwnRisk10"
        Me.txtOwnRisk10.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk10.Text = Nothing
        Me.txtOwnRisk10.Top = 3.34118!
        Me.txtOwnRisk10.Width = 1.0625!
        '
        'txtRate11
        '
        Me.txtRate11.CanGrow = False
        Me.txtRate11.Height = 0.1770833!
        Me.txtRate11.Left = 3.492426!
        Me.txtRate11.Name = "txtRate11"
        Me.txtRate11.Style = "font-size: 9pt; text-align: right"
        Me.txtRate11.Text = Nothing
        Me.txtRate11.Top = 3.570349!
        Me.txtRate11.Width = 1.0625!
        '
        'txtText11
        '
        Me.txtText11.CanGrow = False
        Me.txtText11.Height = 0.1770833!
        Me.txtText11.Left = 2.013259!
        Me.txtText11.Name = "txtText11"
        Me.txtText11.Style = "font-size: 9pt"
        Me.txtText11.Text = Nothing
        Me.txtText11.Top = 3.570349!
        Me.txtText11.Width = 0.6875!
        '
        'txtRefund11
        '
        Me.txtRefund11.CanGrow = False
        Me.txtRefund11.Height = 0.1736111!
        Me.txtRefund11.Left = 4.718122!
        Me.txtRefund11.Name = "txtRefund11"
        Me.txtRefund11.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund11.Text = Nothing
        Me.txtRefund11.Top = 3.57382!
        Me.txtRefund11.Width = 1.0625!
        '
        'txtOwnRisk11
        '
        Me.txtOwnRisk11.CanGrow = False
        Me.txtOwnRisk11.Height = 0.1770833!
        Me.txtOwnRisk11.Left = 5.857009!
        Me.txtOwnRisk11.Name = "txtOwnRisk11"
        Me.txtOwnRisk11.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk11.Text = Nothing
        Me.txtOwnRisk11.Top = 3.55993!
        Me.txtOwnRisk11.Width = 1.0625!
        '
        'txtRate12
        '
        Me.txtRate12.CanGrow = False
        Me.txtRate12.Height = 0.1770833!
        Me.txtRate12.Left = 3.492426!
        Me.txtRate12.Name = "txtRate12"
        Me.txtRate12.Style = "font-size: 9pt; text-align: right"
        Me.txtRate12.Text = Nothing
        Me.txtRate12.Top = 3.79953!
        Me.txtRate12.Width = 1.0625!
        '
        'txtText12
        '
        Me.txtText12.CanGrow = False
        Me.txtText12.Height = 0.1666667!
        Me.txtText12.Left = 2.013259!
        Me.txtText12.Name = "txtText12"
        Me.txtText12.Style = "font-size: 9pt"
        Me.txtText12.Text = Nothing
        Me.txtText12.Top = 3.79953!
        Me.txtText12.Width = 0.6875!
        '
        'txtRefund12
        '
        Me.txtRefund12.CanGrow = False
        Me.txtRefund12.Height = 0.1736111!
        Me.txtRefund12.Left = 4.718122!
        Me.txtRefund12.Name = "txtRefund12"
        Me.txtRefund12.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund12.Text = Nothing
        Me.txtRefund12.Top = 3.79605!
        Me.txtRefund12.Width = 1.0625!
        '
        'txtOwnRisk12
        '
        Me.txtOwnRisk12.CanGrow = False
        Me.txtOwnRisk12.Height = 0.1770833!
        Me.txtOwnRisk12.Left = 5.857009!
        Me.txtOwnRisk12.Name = "txtOwnRisk12"
        Me.txtOwnRisk12.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk12.Text = Nothing
        Me.txtOwnRisk12.Top = 3.7891!
        Me.txtOwnRisk12.Width = 1.0625!
        '
        'txtRate13
        '
        Me.txtRate13.CanGrow = False
        Me.txtRate13.Height = 0.1770833!
        Me.txtRate13.Left = 3.492426!
        Me.txtRate13.Name = "txtRate13"
        Me.txtRate13.Style = "font-size: 9pt; text-align: right"
        Me.txtRate13.Text = Nothing
        Me.txtRate13.Top = 4.01828!
        Me.txtRate13.Width = 1.0625!
        '
        'txtText13
        '
        Me.txtText13.CanGrow = False
        Me.txtText13.Height = 0.1770833!
        Me.txtText13.Left = 2.013259!
        Me.txtText13.Name = "txtText13"
        Me.txtText13.Style = "font-size: 9pt"
        Me.txtText13.Text = Nothing
        Me.txtText13.Top = 4.01828!
        Me.txtText13.Width = 0.6875!
        '
        'txtRefund13
        '
        Me.txtRefund13.CanGrow = False
        Me.txtRefund13.Height = 0.1736111!
        Me.txtRefund13.Left = 4.718122!
        Me.txtRefund13.Name = "txtRefund13"
        Me.txtRefund13.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund13.Text = Nothing
        Me.txtRefund13.Top = 4.01828!
        Me.txtRefund13.Width = 1.0625!
        '
        'txtOwnRisk13
        '
        Me.txtOwnRisk13.CanGrow = False
        Me.txtOwnRisk13.Height = 0.1770833!
        Me.txtOwnRisk13.Left = 5.857009!
        Me.txtOwnRisk13.Name = "txtOwnRisk13"
        Me.txtOwnRisk13.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk13.Text = Nothing
        Me.txtOwnRisk13.Top = 4.00785!
        Me.txtOwnRisk13.Width = 1.0625!
        '
        'txtRate14
        '
        Me.txtRate14.CanGrow = False
        Me.txtRate14.Height = 0.1770833!
        Me.txtRate14.Left = 3.492426!
        Me.txtRate14.Name = "txtRate14"
        Me.txtRate14.Style = "font-size: 9pt; text-align: right"
        Me.txtRate14.Text = Nothing
        Me.txtRate14.Top = 4.23703!
        Me.txtRate14.Width = 1.0625!
        '
        'txtText14
        '
        Me.txtText14.CanGrow = False
        Me.txtText14.Height = 0.1770833!
        Me.txtText14.Left = 2.013259!
        Me.txtText14.Name = "txtText14"
        Me.txtText14.Style = "font-size: 9pt"
        Me.txtText14.Text = Nothing
        Me.txtText14.Top = 4.23703!
        Me.txtText14.Width = 0.6875!
        '
        'txtRefund14
        '
        Me.txtRefund14.CanGrow = False
        Me.txtRefund14.Height = 0.1736111!
        Me.txtRefund14.Left = 4.718122!
        Me.txtRefund14.Name = "txtRefund14"
        Me.txtRefund14.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund14.Text = Nothing
        Me.txtRefund14.Top = 4.24049!
        Me.txtRefund14.Width = 1.0625!
        '
        'txtOwnRisk14
        '
        Me.txtOwnRisk14.CanGrow = False
        Me.txtOwnRisk14.Height = 0.1770833!
        Me.txtOwnRisk14.Left = 5.857009!
        Me.txtOwnRisk14.Name = "txtOwnRisk14"
        Me.txtOwnRisk14.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk14.Text = Nothing
        Me.txtOwnRisk14.Top = 4.2266!
        Me.txtOwnRisk14.Width = 1.0625!
        '
        'Line80
        '
        Me.Line80.Height = 0!
        Me.Line80.Left = 0.409093!
        Me.Line80.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line80.LineWeight = 1.0!
        Me.Line80.Name = "Line80"
        Me.Line80.Top = 1.54257!
        Me.Line80.Width = 6.694631!
        Me.Line80.X1 = 0.409093!
        Me.Line80.X2 = 7.103724!
        Me.Line80.Y1 = 1.54257!
        Me.Line80.Y2 = 1.54257!
        '
        'Line81
        '
        Me.Line81.Height = 0!
        Me.Line81.Left = 0.409093!
        Me.Line81.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line81.LineWeight = 1.0!
        Me.Line81.Name = "Line81"
        Me.Line81.Top = 1.7648!
        Me.Line81.Width = 6.694631!
        Me.Line81.X1 = 0.409093!
        Me.Line81.X2 = 7.103724!
        Me.Line81.Y1 = 1.7648!
        Me.Line81.Y2 = 1.7648!
        '
        'Line83
        '
        Me.Line83.Height = 0!
        Me.Line83.Left = 0.409093!
        Me.Line83.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line83.LineWeight = 1.0!
        Me.Line83.Name = "Line83"
        Me.Line83.Top = 1.98703!
        Me.Line83.Width = 6.694631!
        Me.Line83.X1 = 0.409093!
        Me.Line83.X2 = 7.103724!
        Me.Line83.Y1 = 1.98703!
        Me.Line83.Y2 = 1.98703!
        '
        'Line84
        '
        Me.Line84.Height = 0!
        Me.Line84.Left = 0.409093!
        Me.Line84.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line84.LineWeight = 1.0!
        Me.Line84.Name = "Line84"
        Me.Line84.Top = 2.43146!
        Me.Line84.Width = 6.694631!
        Me.Line84.X1 = 0.409093!
        Me.Line84.X2 = 7.103724!
        Me.Line84.Y1 = 2.43146!
        Me.Line84.Y2 = 2.43146!
        '
        'Line85
        '
        Me.Line85.Height = 0!
        Me.Line85.Left = 0.409093!
        Me.Line85.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line85.LineWeight = 1.0!
        Me.Line85.Name = "Line85"
        Me.Line85.Top = 2.65368!
        Me.Line85.Width = 6.694631!
        Me.Line85.X1 = 0.409093!
        Me.Line85.X2 = 7.103724!
        Me.Line85.Y1 = 2.65368!
        Me.Line85.Y2 = 2.65368!
        '
        'Line86
        '
        Me.Line86.Height = 0!
        Me.Line86.Left = 0.409093!
        Me.Line86.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line86.LineWeight = 1.0!
        Me.Line86.Name = "Line86"
        Me.Line86.Top = 2.87591!
        Me.Line86.Width = 6.694631!
        Me.Line86.X1 = 0.409093!
        Me.Line86.X2 = 7.103724!
        Me.Line86.Y1 = 2.87591!
        Me.Line86.Y2 = 2.87591!
        '
        'Line87
        '
        Me.Line87.Height = 0!
        Me.Line87.Left = 0.409093!
        Me.Line87.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line87.LineWeight = 1.0!
        Me.Line87.Name = "Line87"
        Me.Line87.Top = 3.09813!
        Me.Line87.Width = 6.694631!
        Me.Line87.X1 = 0.409093!
        Me.Line87.X2 = 7.103724!
        Me.Line87.Y1 = 3.09813!
        Me.Line87.Y2 = 3.09813!
        '
        'Line88
        '
        Me.Line88.Height = 0!
        Me.Line88.Left = 0.409093!
        Me.Line88.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line88.LineWeight = 1.0!
        Me.Line88.Name = "Line88"
        Me.Line88.Top = 3.320349!
        Me.Line88.Width = 6.694631!
        Me.Line88.X1 = 0.409093!
        Me.Line88.X2 = 7.103724!
        Me.Line88.Y1 = 3.320349!
        Me.Line88.Y2 = 3.320349!
        '
        'Line89
        '
        Me.Line89.Height = 0!
        Me.Line89.Left = 0.409093!
        Me.Line89.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line89.LineWeight = 1.0!
        Me.Line89.Name = "Line89"
        Me.Line89.Top = 3.54257!
        Me.Line89.Width = 6.694631!
        Me.Line89.X1 = 0.409093!
        Me.Line89.X2 = 7.103724!
        Me.Line89.Y1 = 3.54257!
        Me.Line89.Y2 = 3.54257!
        '
        'Line90
        '
        Me.Line90.Height = 0!
        Me.Line90.Left = 0.409093!
        Me.Line90.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line90.LineWeight = 1.0!
        Me.Line90.Name = "Line90"
        Me.Line90.Top = 3.7648!
        Me.Line90.Width = 6.694631!
        Me.Line90.X1 = 0.409093!
        Me.Line90.X2 = 7.103724!
        Me.Line90.Y1 = 3.7648!
        Me.Line90.Y2 = 3.7648!
        '
        'Line91
        '
        Me.Line91.Height = 0!
        Me.Line91.Left = 0.409093!
        Me.Line91.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line91.LineWeight = 1.0!
        Me.Line91.Name = "Line91"
        Me.Line91.Top = 3.98703!
        Me.Line91.Width = 6.694631!
        Me.Line91.X1 = 0.409093!
        Me.Line91.X2 = 7.103724!
        Me.Line91.Y1 = 3.98703!
        Me.Line91.Y2 = 3.98703!
        '
        'Line92
        '
        Me.Line92.Height = 0!
        Me.Line92.Left = 0.409093!
        Me.Line92.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line92.LineWeight = 1.0!
        Me.Line92.Name = "Line92"
        Me.Line92.Top = 4.20924!
        Me.Line92.Width = 6.694631!
        Me.Line92.X1 = 0.409093!
        Me.Line92.X2 = 7.103724!
        Me.Line92.Y1 = 4.20924!
        Me.Line92.Y2 = 4.20924!
        '
        'Line16
        '
        Me.Line16.Height = 3.93506!
        Me.Line16.Left = 2.766731!
        Me.Line16.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 0.9303503!
        Me.Line16.Width = 0!
        Me.Line16.X1 = 2.766731!
        Me.Line16.X2 = 2.766731!
        Me.Line16.Y1 = 0.9303503!
        Me.Line16.Y2 = 4.86541!
        '
        'Line98
        '
        Me.Line98.Height = 0!
        Me.Line98.Left = 0.409093!
        Me.Line98.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line98.LineWeight = 1.0!
        Me.Line98.Name = "Line98"
        Me.Line98.Top = 2.20924!
        Me.Line98.Width = 6.694631!
        Me.Line98.X1 = 0.409093!
        Me.Line98.X2 = 7.103724!
        Me.Line98.Y1 = 2.20924!
        Me.Line98.Y2 = 2.20924!
        '
        'Line14
        '
        Me.Line14.Height = 4.407491!
        Me.Line14.Left = 4.686872!
        Me.Line14.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 0.9303503!
        Me.Line14.Width = 0!
        Me.Line14.X1 = 4.686872!
        Me.Line14.X2 = 4.686872!
        Me.Line14.Y1 = 0.9303503!
        Me.Line14.Y2 = 5.337841!
        '
        'Label23
        '
        Me.Label23.Height = 0.3563964!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 3.246327!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-size: 8.5pt"
        Me.Label23.Text = "Dato, behandlerens underskrift og stempel (navn," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "adresse og te" & _
            "lefonnummer)"
        Me.Label23.Top = 9.16018!
        Me.Label23.Width = 3.829839!
        '
        'lblDentistName
        '
        Me.lblDentistName.Height = 0.1479167!
        Me.lblDentistName.HyperLink = Nothing
        Me.lblDentistName.Left = 3.246244!
        Me.lblDentistName.Name = "lblDentistName"
        Me.lblDentistName.Style = "font-size: 8.5pt"
        Me.lblDentistName.Text = Nothing
        Me.lblDentistName.Top = 9.69965!
        Me.lblDentistName.Width = 2.625!
        '
        'lblDentistAddress
        '
        Me.lblDentistAddress.Height = 0.1479167!
        Me.lblDentistAddress.HyperLink = Nothing
        Me.lblDentistAddress.Left = 3.243095!
        Me.lblDentistAddress.Name = "lblDentistAddress"
        Me.lblDentistAddress.Style = "font-size: 8.5pt"
        Me.lblDentistAddress.Text = Nothing
        Me.lblDentistAddress.Top = 9.85555!
        Me.lblDentistAddress.Width = 3.552083!
        '
        'Label55
        '
        Me.Label55.Height = 0.1661434!
        Me.Label55.HyperLink = Nothing
        Me.Label55.Left = 1.235614!
        Me.Label55.Name = "Label55"
        Me.Label55.Style = "font-size: 9pt; font-weight: bold; text-align: right; vertical-align: bottom"
        Me.Label55.Text = "Del I (kvittering for refusjon)"
        Me.Label55.Top = 4.92445!
        Me.Label55.Width = 1.725197!
        '
        'Label57
        '
        Me.Label57.Height = 0.2023625!
        Me.Label57.HyperLink = Nothing
        Me.Label57.Left = 0.437189!
        Me.Label57.Name = "Label57"
        Me.Label57.Style = "font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.Label57.Text = "10 Behandlerens underskrift"
        Me.Label57.Top = 8.92484!
        Me.Label57.Width = 5.072917!
        '
        'txtSumTotal
        '
        Me.txtSumTotal.CanGrow = False
        Me.txtSumTotal.Height = 0.1736111!
        Me.txtSumTotal.Left = 6.149236!
        Me.txtSumTotal.Name = "txtSumTotal"
        Me.txtSumTotal.Style = "font-weight: bold; text-align: right; vertical-align: bottom"
        Me.txtSumTotal.Text = Nothing
        Me.txtSumTotal.Top = 5.462259!
        Me.txtSumTotal.Width = 0.7916667!
        '
        'Label59
        '
        Me.Label59.Height = 0.3185189!
        Me.Label59.HyperLink = Nothing
        Me.Label59.Left = 2.36459!
        Me.Label59.Name = "Label59"
        Me.Label59.Style = "font-size: 9pt; vertical-align: middle; ddo-char-set: 1"
        Me.Label59.Text = "                  Sum krav til HELFO (refusjon + egenandel)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "Utfylles bare når pasienten har frikort egenandelstak 2"
        Me.Label59.Top = 5.337841!
        Me.Label59.Width = 3.098425!
        '
        'Line182
        '
        Me.Line182.Height = 4.725989!
        Me.Line182.Left = 0.409093!
        Me.Line182.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line182.LineWeight = 1.0!
        Me.Line182.Name = "Line182"
        Me.Line182.Top = 0.9303503!
        Me.Line182.Width = 0!
        Me.Line182.X1 = 0.409093!
        Me.Line182.X2 = 0.409093!
        Me.Line182.Y1 = 0.9303503!
        Me.Line182.Y2 = 5.65634!
        '
        'Label60
        '
        Me.Label60.Height = 0.1770833!
        Me.Label60.HyperLink = Nothing
        Me.Label60.Left = 4.718134!
        Me.Label60.Name = "Label60"
        Me.Label60.Style = "font-size: 9pt; font-weight: bold; vertical-align: bottom"
        Me.Label60.Text = "Kr"
        Me.Label60.Top = 5.129971!
        Me.Label60.Width = 0.21875!
        '
        'Label61
        '
        Me.Label61.Height = 0.1736111!
        Me.Label61.HyperLink = Nothing
        Me.Label61.Left = 5.854099!
        Me.Label61.Name = "Label61"
        Me.Label61.Style = "font-size: 9pt; font-weight: bold; vertical-align: bottom"
        Me.Label61.Text = "Kr"
        Me.Label61.Top = 5.133511!
        Me.Label61.Width = 0.21875!
        '
        'Label63
        '
        Me.Label63.Height = 0.1736111!
        Me.Label63.HyperLink = Nothing
        Me.Label63.Left = 4.718134!
        Me.Label63.Name = "Label63"
        Me.Label63.Style = "font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label63.Text = "Sum refusjon"
        Me.Label63.Top = 4.89651!
        Me.Label63.Width = 1.031398!
        '
        'Label64
        '
        Me.Label64.Height = 0.1736111!
        Me.Label64.HyperLink = Nothing
        Me.Label64.Left = 5.85711!
        Me.Label64.Name = "Label64"
        Me.Label64.Style = "font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label64.Text = "Sum egenandel"
        Me.Label64.Top = 4.89651!
        Me.Label64.Width = 1.0625!
        '
        'Label65
        '
        Me.Label65.Height = 0.1736111!
        Me.Label65.HyperLink = Nothing
        Me.Label65.Left = 5.457897!
        Me.Label65.Name = "Label65"
        Me.Label65.Style = "font-family: Wingdings 3; font-size: 16pt; text-align: center; vertical-align: m" & _
            "iddle; ddo-char-set: 2"
        Me.Label65.Text = "g"
        Me.Label65.Top = 5.4725!
        Me.Label65.Width = 0.3229167!
        '
        'Line185
        '
        Me.Line185.Height = 1.02362!
        Me.Line185.Left = 3.206087!
        Me.Line185.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line185.LineWeight = 1.0!
        Me.Line185.Name = "Line185"
        Me.Line185.Top = 9.14768!
        Me.Line185.Width = 0!
        Me.Line185.X1 = 3.206087!
        Me.Line185.X2 = 3.206087!
        Me.Line185.Y1 = 9.14768!
        Me.Line185.Y2 = 10.1713!
        '
        'Line186
        '
        Me.Line186.Height = 0!
        Me.Line186.Left = 0.409093!
        Me.Line186.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line186.LineWeight = 1.0!
        Me.Line186.Name = "Line186"
        Me.Line186.Top = 4.43146!
        Me.Line186.Width = 6.694631!
        Me.Line186.X1 = 0.409093!
        Me.Line186.X2 = 7.103724!
        Me.Line186.Y1 = 4.43146!
        Me.Line186.Y2 = 4.43146!
        '
        'Line187
        '
        Me.Line187.Height = 0!
        Me.Line187.Left = 0.409093!
        Me.Line187.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line187.LineWeight = 1.0!
        Me.Line187.Name = "Line187"
        Me.Line187.Top = 4.65368!
        Me.Line187.Width = 6.694631!
        Me.Line187.X1 = 0.409093!
        Me.Line187.X2 = 7.103724!
        Me.Line187.Y1 = 4.65368!
        Me.Line187.Y2 = 4.65368!
        '
        'txtDate15
        '
        Me.txtDate15.CanGrow = False
        Me.txtDate15.Height = 0.1770833!
        Me.txtDate15.Left = 0.4333987!
        Me.txtDate15.Name = "txtDate15"
        Me.txtDate15.Style = "font-size: 9pt"
        Me.txtDate15.Text = Nothing
        Me.txtDate15.Top = 4.46619!
        Me.txtDate15.Width = 0.7638889!
        '
        'txtDate16
        '
        Me.txtDate16.CanGrow = False
        Me.txtDate16.Height = 0.1770833!
        Me.txtDate16.Left = 0.4333987!
        Me.txtDate16.Name = "txtDate16"
        Me.txtDate16.Style = "font-size: 9pt"
        Me.txtDate16.Text = Nothing
        Me.txtDate16.Top = 4.69535!
        Me.txtDate16.Width = 0.7638889!
        '
        'txtRate15
        '
        Me.txtRate15.CanGrow = False
        Me.txtRate15.Height = 0.1770833!
        Me.txtRate15.Left = 3.492426!
        Me.txtRate15.Name = "txtRate15"
        Me.txtRate15.Style = "font-size: 9pt; text-align: right"
        Me.txtRate15.Text = Nothing
        Me.txtRate15.Top = 4.46619!
        Me.txtRate15.Width = 1.0625!
        '
        'txtText15
        '
        Me.txtText15.CanGrow = False
        Me.txtText15.Height = 0.1666667!
        Me.txtText15.Left = 2.013259!
        Me.txtText15.Name = "txtText15"
        Me.txtText15.Style = "font-size: 9pt"
        Me.txtText15.Text = Nothing
        Me.txtText15.Top = 4.46619!
        Me.txtText15.Width = 0.6875!
        '
        'txtRefund15
        '
        Me.txtRefund15.CanGrow = False
        Me.txtRefund15.Height = 0.1736111!
        Me.txtRefund15.Left = 4.718122!
        Me.txtRefund15.Name = "txtRefund15"
        Me.txtRefund15.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund15.Text = Nothing
        Me.txtRefund15.Top = 4.46271!
        Me.txtRefund15.Width = 1.0625!
        '
        'txtOwnRisk15
        '
        Me.txtOwnRisk15.CanGrow = False
        Me.txtOwnRisk15.Height = 0.1770833!
        Me.txtOwnRisk15.Left = 5.857009!
        Me.txtOwnRisk15.Name = "txtOwnRisk15"
        Me.txtOwnRisk15.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk15.Text = Nothing
        Me.txtOwnRisk15.Top = 4.45578!
        Me.txtOwnRisk15.Width = 1.0625!
        '
        'txtRate16
        '
        Me.txtRate16.CanGrow = False
        Me.txtRate16.Height = 0.1770833!
        Me.txtRate16.Left = 3.492426!
        Me.txtRate16.Name = "txtRate16"
        Me.txtRate16.Style = "font-size: 9pt; text-align: right"
        Me.txtRate16.Text = Nothing
        Me.txtRate16.Top = 4.69535!
        Me.txtRate16.Width = 1.0625!
        '
        'txtText16
        '
        Me.txtText16.CanGrow = False
        Me.txtText16.Height = 0.1770833!
        Me.txtText16.Left = 2.013259!
        Me.txtText16.Name = "txtText16"
        Me.txtText16.Style = "font-size: 9pt"
        Me.txtText16.Text = Nothing
        Me.txtText16.Top = 4.69535!
        Me.txtText16.Width = 0.6875!
        '
        'txtRefund16
        '
        Me.txtRefund16.CanGrow = False
        Me.txtRefund16.Height = 0.1736111!
        Me.txtRefund16.Left = 4.718134!
        Me.txtRefund16.Name = "txtRefund16"
        Me.txtRefund16.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund16.Text = Nothing
        Me.txtRefund16.Top = 4.68826!
        Me.txtRefund16.Width = 1.0625!
        '
        'txtOwnRisk16
        '
        Me.txtOwnRisk16.CanGrow = False
        Me.txtOwnRisk16.Height = 0.1770833!
        Me.txtOwnRisk16.Left = 5.857009!
        Me.txtOwnRisk16.Name = "txtOwnRisk16"
        Me.txtOwnRisk16.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk16.Text = Nothing
        Me.txtOwnRisk16.Top = 4.68493!
        Me.txtOwnRisk16.Width = 1.0625!
        '
        'lblDate
        '
        Me.lblDate.Height = 0.1479167!
        Me.lblDate.HyperLink = Nothing
        Me.lblDate.Left = 3.246244!
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Style = "font-size: 8.5pt; text-align: right"
        Me.lblDate.Text = Nothing
        Me.lblDate.Top = 9.561851!
        Me.lblDate.Width = 0.7708333!
        '
        'Line191
        '
        Me.Line191.Height = 3.93506!
        Me.Line191.Left = 1.99937!
        Me.Line191.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line191.LineWeight = 1.0!
        Me.Line191.Name = "Line191"
        Me.Line191.Top = 0.9303503!
        Me.Line191.Width = 0!
        Me.Line191.X1 = 1.99937!
        Me.Line191.X2 = 1.99937!
        Me.Line191.Y1 = 0.9303503!
        Me.Line191.Y2 = 4.86541!
        '
        'Line67
        '
        Me.Line67.Height = 0!
        Me.Line67.Left = 0.409259!
        Me.Line67.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line67.LineWeight = 1.0!
        Me.Line67.Name = "Line67"
        Me.Line67.Top = 0.9303503!
        Me.Line67.Width = 6.694465!
        Me.Line67.X1 = 0.409259!
        Me.Line67.X2 = 7.103724!
        Me.Line67.Y1 = 0.9303503!
        Me.Line67.Y2 = 0.9303503!
        '
        'Line13
        '
        Me.Line13.Height = 3.93506!
        Me.Line13.Left = 1.24937!
        Me.Line13.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 0.9303503!
        Me.Line13.Width = 0!
        Me.Line13.X1 = 1.24937!
        Me.Line13.X2 = 1.24937!
        Me.Line13.Y1 = 0.9303503!
        Me.Line13.Y2 = 4.86541!
        '
        'txtTooth1
        '
        Me.txtTooth1.CanGrow = False
        Me.txtTooth1.Height = 0.1770833!
        Me.txtTooth1.Left = 1.266731!
        Me.txtTooth1.Name = "txtTooth1"
        Me.txtTooth1.Style = "font-size: 9pt"
        Me.txtTooth1.Text = Nothing
        Me.txtTooth1.Top = 1.351599!
        Me.txtTooth1.Width = 0.6944444!
        '
        'txtTooth2
        '
        Me.txtTooth2.CanGrow = False
        Me.txtTooth2.Height = 0.1770833!
        Me.txtTooth2.Left = 1.266731!
        Me.txtTooth2.Name = "txtTooth2"
        Me.txtTooth2.Style = "font-size: 9pt"
        Me.txtTooth2.Text = Nothing
        Me.txtTooth2.Top = 1.570349!
        Me.txtTooth2.Width = 0.6944444!
        '
        'txtTooth3
        '
        Me.txtTooth3.CanGrow = False
        Me.txtTooth3.Height = 0.1666667!
        Me.txtTooth3.Left = 1.266731!
        Me.txtTooth3.Name = "txtTooth3"
        Me.txtTooth3.Style = "font-size: 9pt"
        Me.txtTooth3.Text = Nothing
        Me.txtTooth3.Top = 1.79953!
        Me.txtTooth3.Width = 0.6944444!
        '
        'txtTooth4
        '
        Me.txtTooth4.CanGrow = False
        Me.txtTooth4.Height = 0.1770833!
        Me.txtTooth4.Left = 1.266731!
        Me.txtTooth4.Name = "txtTooth4"
        Me.txtTooth4.Style = "font-size: 9pt"
        Me.txtTooth4.Text = Nothing
        Me.txtTooth4.Top = 2.01828!
        Me.txtTooth4.Width = 0.6944444!
        '
        'txtTooth5
        '
        Me.txtTooth5.CanGrow = False
        Me.txtTooth5.Height = 0.1770833!
        Me.txtTooth5.Left = 1.266731!
        Me.txtTooth5.Name = "txtTooth5"
        Me.txtTooth5.Style = "font-size: 9pt"
        Me.txtTooth5.Text = Nothing
        Me.txtTooth5.Top = 2.23703!
        Me.txtTooth5.Width = 0.6944444!
        '
        'txtTooth6
        '
        Me.txtTooth6.CanGrow = False
        Me.txtTooth6.Height = 0.1666667!
        Me.txtTooth6.Left = 1.266731!
        Me.txtTooth6.Name = "txtTooth6"
        Me.txtTooth6.Style = "font-size: 9pt"
        Me.txtTooth6.Text = Nothing
        Me.txtTooth6.Top = 2.46618!
        Me.txtTooth6.Width = 0.6944444!
        '
        'txtTooth7
        '
        Me.txtTooth7.CanGrow = False
        Me.txtTooth7.Height = 0.1770833!
        Me.txtTooth7.Left = 1.266731!
        Me.txtTooth7.Name = "txtTooth7"
        Me.txtTooth7.Style = "font-size: 9pt"
        Me.txtTooth7.Text = Nothing
        Me.txtTooth7.Top = 2.68493!
        Me.txtTooth7.Width = 0.6944444!
        '
        'txtTooth8
        '
        Me.txtTooth8.CanGrow = False
        Me.txtTooth8.Height = 0.1770833!
        Me.txtTooth8.Left = 1.266731!
        Me.txtTooth8.Name = "txtTooth8"
        Me.txtTooth8.Style = "font-size: 9pt"
        Me.txtTooth8.Text = Nothing
        Me.txtTooth8.Top = 2.90368!
        Me.txtTooth8.Width = 0.6944444!
        '
        'txtTooth9
        '
        Me.txtTooth9.CanGrow = False
        Me.txtTooth9.Height = 0.1666667!
        Me.txtTooth9.Left = 1.266731!
        Me.txtTooth9.Name = "txtTooth9"
        Me.txtTooth9.Style = "font-size: 9pt"
        Me.txtTooth9.Text = Nothing
        Me.txtTooth9.Top = 3.132849!
        Me.txtTooth9.Width = 0.6944444!
        '
        'txtTooth10
        '
        Me.txtTooth10.CanGrow = False
        Me.txtTooth10.Height = 0.1770833!
        Me.txtTooth10.Left = 1.266731!
        Me.txtTooth10.Name = "txtTooth10"
        Me.txtTooth10.Style = "font-size: 9pt"
        Me.txtTooth10.Text = Nothing
        Me.txtTooth10.Top = 3.351599!
        Me.txtTooth10.Width = 0.6944444!
        '
        'txtTooth11
        '
        Me.txtTooth11.CanGrow = False
        Me.txtTooth11.Height = 0.1770833!
        Me.txtTooth11.Left = 1.266731!
        Me.txtTooth11.Name = "txtTooth11"
        Me.txtTooth11.Style = "font-size: 9pt"
        Me.txtTooth11.Text = Nothing
        Me.txtTooth11.Top = 3.570349!
        Me.txtTooth11.Width = 0.6944444!
        '
        'txtTooth12
        '
        Me.txtTooth12.CanGrow = False
        Me.txtTooth12.Height = 0.1666667!
        Me.txtTooth12.Left = 1.266731!
        Me.txtTooth12.Name = "txtTooth12"
        Me.txtTooth12.Style = "font-size: 9pt"
        Me.txtTooth12.Text = Nothing
        Me.txtTooth12.Top = 3.79953!
        Me.txtTooth12.Width = 0.6944444!
        '
        'txtTooth13
        '
        Me.txtTooth13.CanGrow = False
        Me.txtTooth13.Height = 0.1770833!
        Me.txtTooth13.Left = 1.266731!
        Me.txtTooth13.Name = "txtTooth13"
        Me.txtTooth13.Style = "font-size: 9pt"
        Me.txtTooth13.Text = Nothing
        Me.txtTooth13.Top = 4.01828!
        Me.txtTooth13.Width = 0.6944444!
        '
        'txtTooth14
        '
        Me.txtTooth14.CanGrow = False
        Me.txtTooth14.Height = 0.1770833!
        Me.txtTooth14.Left = 1.266731!
        Me.txtTooth14.Name = "txtTooth14"
        Me.txtTooth14.Style = "font-size: 9pt"
        Me.txtTooth14.Text = Nothing
        Me.txtTooth14.Top = 4.23703!
        Me.txtTooth14.Width = 0.6944444!
        '
        'txtTooth15
        '
        Me.txtTooth15.CanGrow = False
        Me.txtTooth15.Height = 0.1666667!
        Me.txtTooth15.Left = 1.266731!
        Me.txtTooth15.Name = "txtTooth15"
        Me.txtTooth15.Style = "font-size: 9pt"
        Me.txtTooth15.Text = Nothing
        Me.txtTooth15.Top = 4.46619!
        Me.txtTooth15.Width = 0.6944444!
        '
        'txtTooth16
        '
        Me.txtTooth16.CanGrow = False
        Me.txtTooth16.Height = 0.1770833!
        Me.txtTooth16.Left = 1.266731!
        Me.txtTooth16.Name = "txtTooth16"
        Me.txtTooth16.Style = "font-size: 9pt"
        Me.txtTooth16.Text = Nothing
        Me.txtTooth16.Top = 4.69535!
        Me.txtTooth16.Width = 0.6944444!
        '
        'Label128
        '
        Me.Label128.Height = 0.247127!
        Me.Label128.HyperLink = Nothing
        Me.Label128.Left = 0.42!
        Me.Label128.Name = "Label128"
        Me.Label128.Style = "font-size: 11.25pt; font-weight: bold; vertical-align: middle"
        Me.Label128.Text = "5 Deloppgjør"
        Me.Label128.Top = 0.01000023!
        Me.Label128.Width = 1.371!
        '
        'Label129
        '
        Me.Label129.Height = 0.2469993!
        Me.Label129.HyperLink = Nothing
        Me.Label129.Left = 1.887976!
        Me.Label129.Name = "Label129"
        Me.Label129.Style = "font-size: 11pt; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.Label129.Text = "Gjelder skjemaet kun en del av behandlingen?"
        Me.Label129.Top = 0.009880066!
        Me.Label129.Width = 3.20922!
        '
        'Label137
        '
        Me.Label137.Height = 0.2149999!
        Me.Label137.HyperLink = Nothing
        Me.Label137.Left = 1.888095!
        Me.Label137.Name = "Label137"
        Me.Label137.Style = "font-size: 11.25pt; font-weight: normal; text-align: right; vertical-align: midd" & _
            "le"
        Me.Label137.Text = "Har behandler direkte oppgjør?"
        Me.Label137.Top = 0.3303604!
        Me.Label137.Width = 3.208937!
        '
        'txtSumHonorar
        '
        Me.txtSumHonorar.CanGrow = False
        Me.txtSumHonorar.Height = 0.1770833!
        Me.txtSumHonorar.Left = 3.815771!
        Me.txtSumHonorar.Name = "txtSumHonorar"
        Me.txtSumHonorar.Style = "font-weight: bold; text-align: right; vertical-align: bottom"
        Me.txtSumHonorar.Text = Nothing
        Me.txtSumHonorar.Top = 5.129971!
        Me.txtSumHonorar.Width = 0.7708333!
        '
        'Label145
        '
        Me.Label145.Height = 0.1770833!
        Me.Label145.HyperLink = Nothing
        Me.Label145.Left = 3.492854!
        Me.Label145.Name = "Label145"
        Me.Label145.Style = "font-size: 9pt; font-weight: bold; vertical-align: bottom"
        Me.Label145.Text = "Kr"
        Me.Label145.Top = 5.129971!
        Me.Label145.Width = 0.21875!
        '
        'Label146
        '
        Me.Label146.Height = 0.1736111!
        Me.Label146.HyperLink = Nothing
        Me.Label146.Left = 3.492937!
        Me.Label146.Name = "Label146"
        Me.Label146.Style = "font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label146.Text = "Sum honorar"
        Me.Label146.Top = 4.89651!
        Me.Label146.Width = 1.0625!
        '
        'Line221
        '
        Me.Line221.Height = 0!
        Me.Line221.Left = 0.4204959!
        Me.Line221.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line221.LineWeight = 1.0!
        Me.Line221.Name = "Line221"
        Me.Line221.Top = 5.656361!
        Me.Line221.Width = 6.683228!
        Me.Line221.X1 = 0.4204959!
        Me.Line221.X2 = 7.103724!
        Me.Line221.Y1 = 5.656361!
        Me.Line221.Y2 = 5.656361!
        '
        'txtAntall1
        '
        Me.txtAntall1.CanGrow = False
        Me.txtAntall1.Height = 0.1770833!
        Me.txtAntall1.Left = 2.794509!
        Me.txtAntall1.Name = "txtAntall1"
        Me.txtAntall1.Style = "font-size: 9pt"
        Me.txtAntall1.Text = Nothing
        Me.txtAntall1.Top = 1.34118!
        Me.txtAntall1.Width = 0.625!
        '
        'txtAntall2
        '
        Me.txtAntall2.CanGrow = False
        Me.txtAntall2.Height = 0.1736111!
        Me.txtAntall2.Left = 2.797981!
        Me.txtAntall2.Name = "txtAntall2"
        Me.txtAntall2.Style = "font-size: 9pt"
        Me.txtAntall2.Text = Nothing
        Me.txtAntall2.Top = 1.56341!
        Me.txtAntall2.Width = 0.625!
        '
        'txtAntall3
        '
        Me.txtAntall3.CanGrow = False
        Me.txtAntall3.Height = 0.1736111!
        Me.txtAntall3.Left = 2.797981!
        Me.txtAntall3.Name = "txtAntall3"
        Me.txtAntall3.Style = "font-size: 9pt"
        Me.txtAntall3.Text = Nothing
        Me.txtAntall3.Top = 1.78563!
        Me.txtAntall3.Width = 0.625!
        '
        'txtAntall4
        '
        Me.txtAntall4.CanGrow = False
        Me.txtAntall4.Height = 0.1736111!
        Me.txtAntall4.Left = 2.797981!
        Me.txtAntall4.Name = "txtAntall4"
        Me.txtAntall4.Style = "font-size: 9pt"
        Me.txtAntall4.Text = Nothing
        Me.txtAntall4.Top = 2.007849!
        Me.txtAntall4.Width = 0.625!
        '
        'txtAntall5
        '
        Me.txtAntall5.CanGrow = False
        Me.txtAntall5.Height = 0.1736111!
        Me.txtAntall5.Left = 2.797981!
        Me.txtAntall5.Name = "txtAntall5"
        Me.txtAntall5.Style = "font-size: 9pt"
        Me.txtAntall5.Text = Nothing
        Me.txtAntall5.Top = 2.23007!
        Me.txtAntall5.Width = 0.625!
        '
        'txtAntall6
        '
        Me.txtAntall6.CanGrow = False
        Me.txtAntall6.Height = 0.1736111!
        Me.txtAntall6.Left = 2.797981!
        Me.txtAntall6.Name = "txtAntall6"
        Me.txtAntall6.Style = "font-size: 9pt"
        Me.txtAntall6.Text = Nothing
        Me.txtAntall6.Top = 2.4523!
        Me.txtAntall6.Width = 0.625!
        '
        'txtAntall7
        '
        Me.txtAntall7.CanGrow = False
        Me.txtAntall7.Height = 0.1736111!
        Me.txtAntall7.Left = 2.797981!
        Me.txtAntall7.Name = "txtAntall7"
        Me.txtAntall7.Style = "font-size: 9pt"
        Me.txtAntall7.Text = Nothing
        Me.txtAntall7.Top = 2.67453!
        Me.txtAntall7.Width = 0.625!
        '
        'txtAntall8
        '
        Me.txtAntall8.CanGrow = False
        Me.txtAntall8.Height = 0.1736111!
        Me.txtAntall8.Left = 2.797981!
        Me.txtAntall8.Name = "txtAntall8"
        Me.txtAntall8.Style = "font-size: 9pt"
        Me.txtAntall8.Text = Nothing
        Me.txtAntall8.Top = 2.89674!
        Me.txtAntall8.Width = 0.625!
        '
        'txtAntall9
        '
        Me.txtAntall9.CanGrow = False
        Me.txtAntall9.Height = 0.1736111!
        Me.txtAntall9.Left = 2.797981!
        Me.txtAntall9.Name = "txtAntall9"
        Me.txtAntall9.Style = "font-size: 9pt"
        Me.txtAntall9.Text = Nothing
        Me.txtAntall9.Top = 3.11896!
        Me.txtAntall9.Width = 0.625!
        '
        'txtAntall10
        '
        Me.txtAntall10.CanGrow = False
        Me.txtAntall10.Height = 0.1736111!
        Me.txtAntall10.Left = 2.797981!
        Me.txtAntall10.Name = "txtAntall10"
        Me.txtAntall10.Style = "font-size: 9pt"
        Me.txtAntall10.Text = Nothing
        Me.txtAntall10.Top = 3.34118!
        Me.txtAntall10.Width = 0.625!
        '
        'txtAntall11
        '
        Me.txtAntall11.CanGrow = False
        Me.txtAntall11.Height = 0.1736111!
        Me.txtAntall11.Left = 2.797981!
        Me.txtAntall11.Name = "txtAntall11"
        Me.txtAntall11.Style = "font-size: 9pt"
        Me.txtAntall11.Text = Nothing
        Me.txtAntall11.Top = 3.56341!
        Me.txtAntall11.Width = 0.625!
        '
        'txtAntall12
        '
        Me.txtAntall12.CanGrow = False
        Me.txtAntall12.Height = 0.1736111!
        Me.txtAntall12.Left = 2.797981!
        Me.txtAntall12.Name = "txtAntall12"
        Me.txtAntall12.Style = "font-size: 9pt"
        Me.txtAntall12.Text = Nothing
        Me.txtAntall12.Top = 3.78563!
        Me.txtAntall12.Width = 0.625!
        '
        'txtAntall13
        '
        Me.txtAntall13.CanGrow = False
        Me.txtAntall13.Height = 0.1736111!
        Me.txtAntall13.Left = 2.797981!
        Me.txtAntall13.Name = "txtAntall13"
        Me.txtAntall13.Style = "font-size: 9pt"
        Me.txtAntall13.Text = Nothing
        Me.txtAntall13.Top = 4.00785!
        Me.txtAntall13.Width = 0.625!
        '
        'txtAntall14
        '
        Me.txtAntall14.CanGrow = False
        Me.txtAntall14.Height = 0.1736111!
        Me.txtAntall14.Left = 2.797981!
        Me.txtAntall14.Name = "txtAntall14"
        Me.txtAntall14.Style = "font-size: 9pt"
        Me.txtAntall14.Text = Nothing
        Me.txtAntall14.Top = 4.23007!
        Me.txtAntall14.Width = 0.625!
        '
        'txtAntall15
        '
        Me.txtAntall15.CanGrow = False
        Me.txtAntall15.Height = 0.1736111!
        Me.txtAntall15.Left = 2.797981!
        Me.txtAntall15.Name = "txtAntall15"
        Me.txtAntall15.Style = "font-size: 9pt"
        Me.txtAntall15.Text = Nothing
        Me.txtAntall15.Top = 4.452291!
        Me.txtAntall15.Width = 0.625!
        '
        'txtAntall16
        '
        Me.txtAntall16.CanGrow = False
        Me.txtAntall16.Height = 0.1736111!
        Me.txtAntall16.Left = 2.797981!
        Me.txtAntall16.Name = "txtAntall16"
        Me.txtAntall16.Style = "font-size: 9pt"
        Me.txtAntall16.Text = Nothing
        Me.txtAntall16.Top = 4.68841!
        Me.txtAntall16.Width = 0.625!
        '
        'Label56
        '
        Me.Label56.Height = 0.1643715!
        Me.Label56.HyperLink = Nothing
        Me.Label56.Left = 0.6029367!
        Me.Label56.Name = "Label56"
        Me.Label56.Style = "font-size: 9pt; font-weight: bold; text-align: right; vertical-align: bottom"
        Me.Label56.Text = "Del II (kvittering for egenandel)"
        Me.Label56.Top = 5.129961!
        Me.Label56.Width = 2.357874!
        '
        'Label154
        '
        Me.Label154.Height = 0.1736111!
        Me.Label154.HyperLink = Nothing
        Me.Label154.Left = 0.4206536!
        Me.Label154.Name = "Label154"
        Me.Label154.Style = "font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.Label154.Text = "8. Merknader"
        Me.Label154.Top = 5.80083!
        Me.Label154.Width = 5.072917!
        '
        'Label3
        '
        Me.Label3.Height = 0.4397644!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.4864016!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.Label3.Text = "9. Pasientens underskrift (kun nødvendig dersom behandler ikke har direkte" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    oppgjør) "
        Me.Label3.Top = 7.740191!
        Me.Label3.Width = 6.538583!
        '
        'Line188
        '
        Me.Line188.Height = 0!
        Me.Line188.Left = 0.4088425!
        Me.Line188.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line188.LineWeight = 1.0!
        Me.Line188.Name = "Line188"
        Me.Line188.Top = 4.87234!
        Me.Line188.Width = 6.694881!
        Me.Line188.X1 = 0.4088425!
        Me.Line188.X2 = 7.103724!
        Me.Line188.Y1 = 4.87234!
        Me.Line188.Y2 = 4.87234!
        '
        'Label14
        '
        Me.Label14.Height = 0.2359998!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 1.898606!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 11.25pt; font-weight: normal; vertical-align: bottom"
        Me.Label14.Text = "- fyll ut kun aktuell(e) kolonne(r)"
        Me.Label14.Top = 0.6441302!
        Me.Label14.Width = 3.334!
        '
        'Line10
        '
        Me.Line10.Height = 0!
        Me.Line10.Left = 0.409093!
        Me.Line10.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 1.320349!
        Me.Line10.Width = 6.694631!
        Me.Line10.X1 = 0.409093!
        Me.Line10.X2 = 7.103724!
        Me.Line10.Y1 = 1.320349!
        Me.Line10.Y2 = 1.320349!
        '
        'Line3
        '
        Me.Line3.Height = 0!
        Me.Line3.Left = 0.4102597!
        Me.Line3.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 5.337841!
        Me.Line3.Width = 6.693464!
        Me.Line3.X1 = 0.4102597!
        Me.Line3.X2 = 7.103724!
        Me.Line3.Y1 = 5.337841!
        Me.Line3.Y2 = 5.337841!
        '
        'Label15
        '
        Me.Label15.Height = 0.1736111!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 5.853961!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 9pt; font-weight: bold; vertical-align: bottom"
        Me.Label15.Text = "Kr"
        Me.Label15.Top = 5.462259!
        Me.Label15.Width = 0.21875!
        '
        'Label16
        '
        Me.Label16.Height = 0.2917315!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 0.4198662!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-size: 8.5pt"
        Me.Label16.Text = resources.GetString("Label16.Text")
        Me.Label16.Top = 7.19689!
        Me.Label16.Width = 6.6563!
        '
        'Label17
        '
        Me.Label17.Height = 0.2!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.4718347!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = ""
        Me.Label17.Text = "HPR-nummer"
        Me.Label17.Top = 9.76461!
        Me.Label17.Width = 1!
        '
        'lblHprNumber
        '
        Me.lblHprNumber.Height = 0.2!
        Me.lblHprNumber.HyperLink = Nothing
        Me.lblHprNumber.Left = 0.4718347!
        Me.lblHprNumber.Name = "lblHprNumber"
        Me.lblHprNumber.Style = ""
        Me.lblHprNumber.Text = Nothing
        Me.lblHprNumber.Top = 9.96461!
        Me.lblHprNumber.Width = 2.704331!
        '
        'Line4
        '
        Me.Line4.Height = 0!
        Me.Line4.Left = 3.430338!
        Me.Line4.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 5.070129!
        Me.Line4.Width = 3.673386!
        Me.Line4.X1 = 3.430338!
        Me.Line4.X2 = 7.103724!
        Me.Line4.Y1 = 5.070129!
        Me.Line4.Y2 = 5.070129!
        '
        'Line1
        '
        Me.Line1.Height = 4.72599!
        Me.Line1.Left = 7.115001!
        Me.Line1.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.9300003!
        Me.Line1.Width = 0!
        Me.Line1.X1 = 7.115001!
        Me.Line1.X2 = 7.115001!
        Me.Line1.Y1 = 0.9300003!
        Me.Line1.Y2 = 5.655991!
        '
        'lblID
        '
        Me.lblID.Height = 0.1770833!
        Me.lblID.HyperLink = Nothing
        Me.lblID.Left = 6.072835!
        Me.lblID.Name = "lblID"
        Me.lblID.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblID.Text = Nothing
        Me.lblID.Top = 0!
        Me.lblID.Width = 1.09375!
        '
        'PageHeader1
        '
        Me.PageHeader1.Height = 0!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label13, Me.lblID})
        Me.PageFooter1.Height = 0.3937008!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Label13
        '
        Me.Label13.Height = 0.1770833!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 0.5100001!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label13.Text = "HELFO 05-06.20 Bokmål Fastsatt 12.2007 Endret 12.2013 "
        Me.Label13.Top = 0!
        Me.Label13.Width = 3.447917!
        '
        'rptNoTRefusjon142
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.3472222!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 7.499262!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font" & _
                    "-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; " & _
                    "font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
                    "ize: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Norma" & _
                    "l"))
        CType(Me.imgDeloppgjorNei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDirektOppgjorNei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDirektOppgjorJa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDeloppgjorJa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label155, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToothLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label132, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label131, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label133, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label134, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label136, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCopyI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCopyII, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistPostOffice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EntryDateTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpecialistInitialsLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OperationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KelaCodeTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompensationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumRefund, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumOwnRisk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label128, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label129, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label137, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumHonorar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label145, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label146, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntall16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label154, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHprNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
