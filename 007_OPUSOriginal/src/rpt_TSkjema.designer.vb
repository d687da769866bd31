Partial Class rpt_TSkjema
    Inherits DataDynamics.ActiveReports.ActiveReport
#Region "ActiveReports Designer generated code"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.Label58 = New DataDynamics.ActiveReports.Label
        Me.Label51 = New DataDynamics.ActiveReports.Label
        Me.Label52 = New DataDynamics.ActiveReports.Label
        Me.Field1 = New DataDynamics.ActiveReports.TextBox
        Me.txtAntRontgen = New DataDynamics.ActiveReports.TextBox
        Me.txtAntAvtrykk = New DataDynamics.ActiveReports.TextBox
        Me.CheckBox1 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox3 = New DataDynamics.ActiveReports.CheckBox
        Me.chkDesinfisert = New DataDynamics.ActiveReports.CheckBox
        Me.txtData = New DataDynamics.ActiveReports.TextBox
        Me.lblHeadline = New DataDynamics.ActiveReports.Label
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.Shape2 = New DataDynamics.ActiveReports.Shape
        Me.Shape4 = New DataDynamics.ActiveReports.Shape
        Me.Shape3 = New DataDynamics.ActiveReports.Shape
        Me.Shape5 = New DataDynamics.ActiveReports.Shape
        Me.Label65 = New DataDynamics.ActiveReports.Label
        Me.Label62 = New DataDynamics.ActiveReports.Label
        Me.Label66 = New DataDynamics.ActiveReports.Label
        Me.Label61 = New DataDynamics.ActiveReports.Label
        Me.Label64 = New DataDynamics.ActiveReports.Label
        Me.Label60 = New DataDynamics.ActiveReports.Label
        Me.C1 = New DataDynamics.ActiveReports.TextBox
        Me.C2 = New DataDynamics.ActiveReports.TextBox
        Me.C3 = New DataDynamics.ActiveReports.TextBox
        Me.C4 = New DataDynamics.ActiveReports.TextBox
        Me.C5 = New DataDynamics.ActiveReports.TextBox
        Me.Label69 = New DataDynamics.ActiveReports.Label
        Me.txtFirma = New DataDynamics.ActiveReports.TextBox
        Me.txtAdr1 = New DataDynamics.ActiveReports.TextBox
        Me.txtAdr2 = New DataDynamics.ActiveReports.TextBox
        Me.txtPost = New DataDynamics.ActiveReports.TextBox
        Me.txtPoststedsnavn = New DataDynamics.ActiveReports.TextBox
        Me.Label45 = New DataDynamics.ActiveReports.Label
        Me.Label53 = New DataDynamics.ActiveReports.Label
        Me.txtPasnavn = New DataDynamics.ActiveReports.TextBox
        Me.Label46 = New DataDynamics.ActiveReports.Label
        Me.txtPasFDato = New DataDynamics.ActiveReports.TextBox
        Me.txtFerdig = New DataDynamics.ActiveReports.TextBox
        Me.Label70 = New DataDynamics.ActiveReports.Label
        Me.txtUt = New DataDynamics.ActiveReports.TextBox
        Me.Label54 = New DataDynamics.ActiveReports.Label
        Me.txtProvet = New DataDynamics.ActiveReports.TextBox
        Me.Field2 = New DataDynamics.ActiveReports.TextBox
        Me.CheckBox9 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox10 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox18 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox12 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox13 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox4 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox5 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox6 = New DataDynamics.ActiveReports.CheckBox
        Me.txtMetallkantB = New DataDynamics.ActiveReports.TextBox
        Me.txtMetallkantL = New DataDynamics.ActiveReports.TextBox
        Me.Label67 = New DataDynamics.ActiveReports.Label
        Me.Label68 = New DataDynamics.ActiveReports.Label
        Me.Label59 = New DataDynamics.ActiveReports.Label
        Me.Tann2_1 = New DataDynamics.ActiveReports.Picture
        Me.Tann2_2 = New DataDynamics.ActiveReports.Picture
        Me.Tann2_3 = New DataDynamics.ActiveReports.Picture
        Me.Tann2_4 = New DataDynamics.ActiveReports.Picture
        Me.Label63 = New DataDynamics.ActiveReports.Label
        Me.Tann1_1 = New DataDynamics.ActiveReports.Picture
        Me.Tann1_2 = New DataDynamics.ActiveReports.Picture
        Me.Tann1_3 = New DataDynamics.ActiveReports.Picture
        Me.Tann1_4 = New DataDynamics.ActiveReports.Picture
        Me.lbl1 = New DataDynamics.ActiveReports.Label
        Me.Tann18 = New DataDynamics.ActiveReports.Picture
        Me.lbl2 = New DataDynamics.ActiveReports.Label
        Me.Tann17 = New DataDynamics.ActiveReports.Picture
        Me.lbl3 = New DataDynamics.ActiveReports.Label
        Me.Tann16 = New DataDynamics.ActiveReports.Picture
        Me.lbl4 = New DataDynamics.ActiveReports.Label
        Me.Tann15 = New DataDynamics.ActiveReports.Picture
        Me.lbl5 = New DataDynamics.ActiveReports.Label
        Me.Tann14 = New DataDynamics.ActiveReports.Picture
        Me.lbl6 = New DataDynamics.ActiveReports.Label
        Me.Tann13 = New DataDynamics.ActiveReports.Picture
        Me.lbl7 = New DataDynamics.ActiveReports.Label
        Me.Tann12 = New DataDynamics.ActiveReports.Picture
        Me.lbl8 = New DataDynamics.ActiveReports.Label
        Me.Tann11 = New DataDynamics.ActiveReports.Picture
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.CheckBox11 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox14 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox15 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox16 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox17 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox7 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox8 = New DataDynamics.ActiveReports.CheckBox
        Me.lbl9 = New DataDynamics.ActiveReports.Label
        Me.Tann21 = New DataDynamics.ActiveReports.Picture
        Me.lbl10 = New DataDynamics.ActiveReports.Label
        Me.Tann22 = New DataDynamics.ActiveReports.Picture
        Me.lbl11 = New DataDynamics.ActiveReports.Label
        Me.Tann23 = New DataDynamics.ActiveReports.Picture
        Me.lbl12 = New DataDynamics.ActiveReports.Label
        Me.Tann24 = New DataDynamics.ActiveReports.Picture
        Me.lbl13 = New DataDynamics.ActiveReports.Label
        Me.Tann25 = New DataDynamics.ActiveReports.Picture
        Me.lbl14 = New DataDynamics.ActiveReports.Label
        Me.Tann26 = New DataDynamics.ActiveReports.Picture
        Me.lbl15 = New DataDynamics.ActiveReports.Label
        Me.Tann27 = New DataDynamics.ActiveReports.Picture
        Me.lbl16 = New DataDynamics.ActiveReports.Label
        Me.Tann28 = New DataDynamics.ActiveReports.Picture
        Me.lbl32 = New DataDynamics.ActiveReports.Label
        Me.Tann48 = New DataDynamics.ActiveReports.Picture
        Me.lbl31 = New DataDynamics.ActiveReports.Label
        Me.Tann47 = New DataDynamics.ActiveReports.Picture
        Me.lbl30 = New DataDynamics.ActiveReports.Label
        Me.Tann46 = New DataDynamics.ActiveReports.Picture
        Me.lbl29 = New DataDynamics.ActiveReports.Label
        Me.Tann45 = New DataDynamics.ActiveReports.Picture
        Me.lbl28 = New DataDynamics.ActiveReports.Label
        Me.Tann44 = New DataDynamics.ActiveReports.Picture
        Me.lbl27 = New DataDynamics.ActiveReports.Label
        Me.Tann43 = New DataDynamics.ActiveReports.Picture
        Me.lbl26 = New DataDynamics.ActiveReports.Label
        Me.Tann42 = New DataDynamics.ActiveReports.Picture
        Me.lbl25 = New DataDynamics.ActiveReports.Label
        Me.Tann41 = New DataDynamics.ActiveReports.Picture
        Me.lbl24 = New DataDynamics.ActiveReports.Label
        Me.Tann31 = New DataDynamics.ActiveReports.Picture
        Me.lbl23 = New DataDynamics.ActiveReports.Label
        Me.Tann32 = New DataDynamics.ActiveReports.Picture
        Me.lbl22 = New DataDynamics.ActiveReports.Label
        Me.Tann33 = New DataDynamics.ActiveReports.Picture
        Me.lbl21 = New DataDynamics.ActiveReports.Label
        Me.Tann34 = New DataDynamics.ActiveReports.Picture
        Me.lbl20 = New DataDynamics.ActiveReports.Label
        Me.Tann35 = New DataDynamics.ActiveReports.Picture
        Me.lbl19 = New DataDynamics.ActiveReports.Label
        Me.Tann36 = New DataDynamics.ActiveReports.Picture
        Me.lbl18 = New DataDynamics.ActiveReports.Label
        Me.Tann37 = New DataDynamics.ActiveReports.Picture
        Me.lbl17 = New DataDynamics.ActiveReports.Label
        Me.Tann38 = New DataDynamics.ActiveReports.Picture
        Me.F18 = New DataDynamics.ActiveReports.Picture
        Me.F17 = New DataDynamics.ActiveReports.Picture
        Me.F16 = New DataDynamics.ActiveReports.Picture
        Me.F15 = New DataDynamics.ActiveReports.Picture
        Me.F14 = New DataDynamics.ActiveReports.Picture
        Me.F13 = New DataDynamics.ActiveReports.Picture
        Me.F12 = New DataDynamics.ActiveReports.Picture
        Me.F11 = New DataDynamics.ActiveReports.Picture
        Me.F21 = New DataDynamics.ActiveReports.Picture
        Me.F22 = New DataDynamics.ActiveReports.Picture
        Me.F23 = New DataDynamics.ActiveReports.Picture
        Me.F24 = New DataDynamics.ActiveReports.Picture
        Me.F25 = New DataDynamics.ActiveReports.Picture
        Me.F26 = New DataDynamics.ActiveReports.Picture
        Me.F27 = New DataDynamics.ActiveReports.Picture
        Me.F28 = New DataDynamics.ActiveReports.Picture
        Me.F31 = New DataDynamics.ActiveReports.Picture
        Me.F32 = New DataDynamics.ActiveReports.Picture
        Me.F33 = New DataDynamics.ActiveReports.Picture
        Me.F34 = New DataDynamics.ActiveReports.Picture
        Me.F35 = New DataDynamics.ActiveReports.Picture
        Me.F36 = New DataDynamics.ActiveReports.Picture
        Me.F37 = New DataDynamics.ActiveReports.Picture
        Me.F38 = New DataDynamics.ActiveReports.Picture
        Me.F48 = New DataDynamics.ActiveReports.Picture
        Me.F47 = New DataDynamics.ActiveReports.Picture
        Me.F46 = New DataDynamics.ActiveReports.Picture
        Me.F45 = New DataDynamics.ActiveReports.Picture
        Me.F44 = New DataDynamics.ActiveReports.Picture
        Me.F43 = New DataDynamics.ActiveReports.Picture
        Me.F42 = New DataDynamics.ActiveReports.Picture
        Me.F41 = New DataDynamics.ActiveReports.Picture
        Me.K18 = New DataDynamics.ActiveReports.Picture
        Me.K17 = New DataDynamics.ActiveReports.Picture
        Me.K16 = New DataDynamics.ActiveReports.Picture
        Me.K15 = New DataDynamics.ActiveReports.Picture
        Me.K14 = New DataDynamics.ActiveReports.Picture
        Me.K13 = New DataDynamics.ActiveReports.Picture
        Me.K12 = New DataDynamics.ActiveReports.Picture
        Me.K11 = New DataDynamics.ActiveReports.Picture
        Me.K21 = New DataDynamics.ActiveReports.Picture
        Me.K22 = New DataDynamics.ActiveReports.Picture
        Me.K23 = New DataDynamics.ActiveReports.Picture
        Me.K24 = New DataDynamics.ActiveReports.Picture
        Me.K25 = New DataDynamics.ActiveReports.Picture
        Me.K26 = New DataDynamics.ActiveReports.Picture
        Me.K27 = New DataDynamics.ActiveReports.Picture
        Me.K28 = New DataDynamics.ActiveReports.Picture
        Me.K48 = New DataDynamics.ActiveReports.Picture
        Me.K47 = New DataDynamics.ActiveReports.Picture
        Me.K46 = New DataDynamics.ActiveReports.Picture
        Me.K45 = New DataDynamics.ActiveReports.Picture
        Me.K44 = New DataDynamics.ActiveReports.Picture
        Me.K43 = New DataDynamics.ActiveReports.Picture
        Me.K42 = New DataDynamics.ActiveReports.Picture
        Me.K41 = New DataDynamics.ActiveReports.Picture
        Me.K31 = New DataDynamics.ActiveReports.Picture
        Me.K32 = New DataDynamics.ActiveReports.Picture
        Me.K33 = New DataDynamics.ActiveReports.Picture
        Me.K34 = New DataDynamics.ActiveReports.Picture
        Me.K35 = New DataDynamics.ActiveReports.Picture
        Me.K36 = New DataDynamics.ActiveReports.Picture
        Me.K37 = New DataDynamics.ActiveReports.Picture
        Me.K38 = New DataDynamics.ActiveReports.Picture
        Me.Dato = New DataDynamics.ActiveReports.Label
        Me.Label41 = New DataDynamics.ActiveReports.Label
        Me.Label42 = New DataDynamics.ActiveReports.Label
        Me.txtJobbNr = New DataDynamics.ActiveReports.Label
        Me.Picture1 = New DataDynamics.ActiveReports.Picture
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.Picture2 = New DataDynamics.ActiveReports.Picture
        Me.Label38 = New DataDynamics.ActiveReports.Label
        Me.Picture3 = New DataDynamics.ActiveReports.Picture
        Me.Label39 = New DataDynamics.ActiveReports.Label
        Me.Picture4 = New DataDynamics.ActiveReports.Picture
        Me.Label35 = New DataDynamics.ActiveReports.Label
        Me.Picture5 = New DataDynamics.ActiveReports.Picture
        Me.Label36 = New DataDynamics.ActiveReports.Label
        Me.Picture6 = New DataDynamics.ActiveReports.Picture
        Me.Label37 = New DataDynamics.ActiveReports.Label
        Me.Picture7 = New DataDynamics.ActiveReports.Picture
        Me.Label40 = New DataDynamics.ActiveReports.Label
        Me.Picture8 = New DataDynamics.ActiveReports.Picture
        Me.Picture9 = New DataDynamics.ActiveReports.Picture
        Me.Label57 = New DataDynamics.ActiveReports.Label
        Me.I18 = New DataDynamics.ActiveReports.Picture
        Me.I17 = New DataDynamics.ActiveReports.Picture
        Me.I16 = New DataDynamics.ActiveReports.Picture
        Me.I15 = New DataDynamics.ActiveReports.Picture
        Me.I14 = New DataDynamics.ActiveReports.Picture
        Me.I13 = New DataDynamics.ActiveReports.Picture
        Me.I12 = New DataDynamics.ActiveReports.Picture
        Me.I11 = New DataDynamics.ActiveReports.Picture
        Me.I21 = New DataDynamics.ActiveReports.Picture
        Me.I22 = New DataDynamics.ActiveReports.Picture
        Me.I23 = New DataDynamics.ActiveReports.Picture
        Me.I24 = New DataDynamics.ActiveReports.Picture
        Me.I25 = New DataDynamics.ActiveReports.Picture
        Me.I26 = New DataDynamics.ActiveReports.Picture
        Me.I27 = New DataDynamics.ActiveReports.Picture
        Me.I28 = New DataDynamics.ActiveReports.Picture
        Me.I31 = New DataDynamics.ActiveReports.Picture
        Me.I32 = New DataDynamics.ActiveReports.Picture
        Me.I33 = New DataDynamics.ActiveReports.Picture
        Me.I34 = New DataDynamics.ActiveReports.Picture
        Me.I35 = New DataDynamics.ActiveReports.Picture
        Me.I36 = New DataDynamics.ActiveReports.Picture
        Me.I37 = New DataDynamics.ActiveReports.Picture
        Me.I38 = New DataDynamics.ActiveReports.Picture
        Me.I48 = New DataDynamics.ActiveReports.Picture
        Me.I47 = New DataDynamics.ActiveReports.Picture
        Me.I46 = New DataDynamics.ActiveReports.Picture
        Me.I45 = New DataDynamics.ActiveReports.Picture
        Me.I44 = New DataDynamics.ActiveReports.Picture
        Me.I43 = New DataDynamics.ActiveReports.Picture
        Me.I42 = New DataDynamics.ActiveReports.Picture
        Me.I41 = New DataDynamics.ActiveReports.Picture
        Me.CheckBox50 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox20 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox21 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox22 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox23 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox24 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox25 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox26 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox27 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox28 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox29 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox30 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox31 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox32 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox33 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox34 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox51 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox35 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox36 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox37 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox38 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox39 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox40 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox19 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox42 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox43 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox44 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox45 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox46 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox47 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox48 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox49 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox41 = New DataDynamics.ActiveReports.CheckBox
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox2 = New DataDynamics.ActiveReports.TextBox
        Me.lblPasMobile = New DataDynamics.ActiveReports.Label
        Me.lblPatPhone = New DataDynamics.ActiveReports.Label
        Me.txtPasTelMobile = New DataDynamics.ActiveReports.TextBox
        Me.txtPasTel = New DataDynamics.ActiveReports.TextBox
        Me.Label56 = New DataDynamics.ActiveReports.Label
        Me.chkZirkoniumKrone = New DataDynamics.ActiveReports.CheckBox
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.Shape6 = New DataDynamics.ActiveReports.Shape
        Me.lblWorkDoneBy = New DataDynamics.ActiveReports.Label
        Me.lblApprovedBy = New DataDynamics.ActiveReports.Label
        Me.lblExpAndSign = New DataDynamics.ActiveReports.Label
        Me.lblExplanation = New DataDynamics.ActiveReports.Label
        Me.lineTechSignature = New DataDynamics.ActiveReports.Line
        Me.lineDentSignature = New DataDynamics.ActiveReports.Line
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntRontgen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntAvtrykk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDesinfisert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeadline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label66, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFirma, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPoststedsnavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasnavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasFDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFerdig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMetallkantB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMetallkantL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label68, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann2_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann2_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann1_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.K38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJobbNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.I41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPasMobile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasTelMobile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkZirkoniumKrone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWorkDoneBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblExpAndSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblExplanation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnCount = 2
        Me.Detail.ColumnDirection = DataDynamics.ActiveReports.ColumnDirection.AcrossDown
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape1, Me.Label58, Me.Label51, Me.Label52, Me.Field1, Me.txtAntRontgen, Me.txtAntAvtrykk, Me.CheckBox1, Me.CheckBox3, Me.chkDesinfisert, Me.txtData, Me.lblHeadline})
        Me.Detail.Height = 0.9166667!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Shape1
        '
        Me.Shape1.Height = 0.8858268!
        Me.Shape1.Left = 0.0!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 0.0!
        Me.Shape1.Width = 5.255906!
        '
        'Label58
        '
        Me.Label58.Height = 0.1968504!
        Me.Label58.HyperLink = Nothing
        Me.Label58.Left = 0.07874016!
        Me.Label58.Name = "Label58"
        Me.Label58.Style = "font-size: 8pt"
        Me.Label58.Text = "Ant. modeller"
        Me.Label58.Top = 0.2362205!
        Me.Label58.Width = 1.181102!
        '
        'Label51
        '
        Me.Label51.Height = 0.1968504!
        Me.Label51.HyperLink = Nothing
        Me.Label51.Left = 1.614173!
        Me.Label51.Name = "Label51"
        Me.Label51.Style = "font-size: 8pt"
        Me.Label51.Text = "Ant. røntgen"
        Me.Label51.Top = 0.2362205!
        Me.Label51.Width = 1.141732!
        '
        'Label52
        '
        Me.Label52.Height = 0.1968504!
        Me.Label52.HyperLink = Nothing
        Me.Label52.Left = 3.149606!
        Me.Label52.Name = "Label52"
        Me.Label52.Style = "font-size: 8pt"
        Me.Label52.Text = "Ant. avtrykk"
        Me.Label52.Top = 0.2362205!
        Me.Label52.Width = 1.181102!
        '
        'Field1
        '
        Me.Field1.DataField = "AntModeller"
        Me.Field1.Height = 0.1968504!
        Me.Field1.Left = 1.259843!
        Me.Field1.Name = "Field1"
        Me.Field1.Style = "font-size: 8pt; text-align: center"
        Me.Field1.Text = "TextBox1"
        Me.Field1.Top = 0.2362205!
        Me.Field1.Width = 0.2952755!
        '
        'txtAntRontgen
        '
        Me.txtAntRontgen.DataField = "AntRontgen"
        Me.txtAntRontgen.Height = 0.1968504!
        Me.txtAntRontgen.Left = 2.755905!
        Me.txtAntRontgen.Name = "txtAntRontgen"
        Me.txtAntRontgen.Style = "font-size: 8pt; text-align: center"
        Me.txtAntRontgen.Text = "TextBox1"
        Me.txtAntRontgen.Top = 0.2362205!
        Me.txtAntRontgen.Width = 0.2952755!
        '
        'txtAntAvtrykk
        '
        Me.txtAntAvtrykk.DataField = "AntAvtrykk"
        Me.txtAntAvtrykk.Height = 0.1968504!
        Me.txtAntAvtrykk.Left = 4.370079!
        Me.txtAntAvtrykk.Name = "txtAntAvtrykk"
        Me.txtAntAvtrykk.Style = "font-size: 8pt; text-align: center"
        Me.txtAntAvtrykk.Text = "TextBox1"
        Me.txtAntAvtrykk.Top = 0.2362205!
        Me.txtAntAvtrykk.Width = 0.2952755!
        '
        'CheckBox1
        '
        Me.CheckBox1.DataField = "Bitt"
        Me.CheckBox1.Height = 0.1968504!
        Me.CheckBox1.Left = 1.220472!
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Style = "font-size: 8pt"
        Me.CheckBox1.Text = "Bittindex"
        Me.CheckBox1.Top = 0.0!
        Me.CheckBox1.Width = 1.259843!
        '
        'CheckBox3
        '
        Me.CheckBox3.DataField = "Foto"
        Me.CheckBox3.Height = 0.1968504!
        Me.CheckBox3.Left = 2.519685!
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Style = "font-size: 8pt"
        Me.CheckBox3.Text = "Foto"
        Me.CheckBox3.Top = 0.0!
        Me.CheckBox3.Width = 1.279528!
        '
        'chkDesinfisert
        '
        Me.chkDesinfisert.DataField = "Desinfisert"
        Me.chkDesinfisert.Height = 0.1968504!
        Me.chkDesinfisert.Left = 3.779528!
        Me.chkDesinfisert.Name = "chkDesinfisert"
        Me.chkDesinfisert.Style = "font-size: 8pt"
        Me.chkDesinfisert.Text = "Desinfisert"
        Me.chkDesinfisert.Top = 0.0!
        Me.chkDesinfisert.Width = 1.279528!
        '
        'txtData
        '
        Me.txtData.DataField = "Vedlegg"
        Me.txtData.Height = 0.3937008!
        Me.txtData.Left = 0.07874016!
        Me.txtData.Name = "txtData"
        Me.txtData.Style = "font-size: 8pt; white-space: inherit"
        Me.txtData.Text = Nothing
        Me.txtData.Top = 0.472441!
        Me.txtData.Width = 5.11811!
        '
        'lblHeadline
        '
        Me.lblHeadline.Height = 0.1968504!
        Me.lblHeadline.HyperLink = Nothing
        Me.lblHeadline.Left = 0.07874016!
        Me.lblHeadline.Name = "lblHeadline"
        Me.lblHeadline.Style = "font-size: 8pt; font-weight: bold"
        Me.lblHeadline.Text = "Vedlegg"
        Me.lblHeadline.Top = 0.0!
        Me.lblHeadline.Width = 2.086614!
        '
        'ReportHeader
        '
        Me.ReportHeader.CanGrow = False
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape2, Me.Shape4, Me.Shape3, Me.Shape5, Me.Label65, Me.Label62, Me.Label66, Me.Label61, Me.Label64, Me.Label60, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.Label69, Me.txtFirma, Me.txtAdr1, Me.txtAdr2, Me.txtPost, Me.txtPoststedsnavn, Me.Label45, Me.Label53, Me.txtPasnavn, Me.Label46, Me.txtPasFDato, Me.txtFerdig, Me.Label70, Me.txtUt, Me.Label54, Me.txtProvet, Me.Field2, Me.CheckBox9, Me.CheckBox10, Me.CheckBox18, Me.CheckBox12, Me.CheckBox13, Me.CheckBox4, Me.CheckBox5, Me.CheckBox6, Me.txtMetallkantB, Me.txtMetallkantL, Me.Label67, Me.Label68, Me.Label59, Me.Tann2_1, Me.Tann2_2, Me.Tann2_3, Me.Tann2_4, Me.Label63, Me.Tann1_1, Me.Tann1_2, Me.Tann1_3, Me.Tann1_4, Me.lbl1, Me.Tann18, Me.lbl2, Me.Tann17, Me.lbl3, Me.Tann16, Me.lbl4, Me.Tann15, Me.lbl5, Me.Tann14, Me.lbl6, Me.Tann13, Me.lbl7, Me.Tann12, Me.lbl8, Me.Tann11, Me.Label1, Me.CheckBox11, Me.CheckBox14, Me.CheckBox15, Me.CheckBox16, Me.CheckBox17, Me.CheckBox7, Me.CheckBox8, Me.lbl9, Me.Tann21, Me.lbl10, Me.Tann22, Me.lbl11, Me.Tann23, Me.lbl12, Me.Tann24, Me.lbl13, Me.Tann25, Me.lbl14, Me.Tann26, Me.lbl15, Me.Tann27, Me.lbl16, Me.Tann28, Me.lbl32, Me.Tann48, Me.lbl31, Me.Tann47, Me.lbl30, Me.Tann46, Me.lbl29, Me.Tann45, Me.lbl28, Me.Tann44, Me.lbl27, Me.Tann43, Me.lbl26, Me.Tann42, Me.lbl25, Me.Tann41, Me.lbl24, Me.Tann31, Me.lbl23, Me.Tann32, Me.lbl22, Me.Tann33, Me.lbl21, Me.Tann34, Me.lbl20, Me.Tann35, Me.lbl19, Me.Tann36, Me.lbl18, Me.Tann37, Me.lbl17, Me.Tann38, Me.F18, Me.F17, Me.F16, Me.F15, Me.F14, Me.F13, Me.F12, Me.F11, Me.F21, Me.F22, Me.F23, Me.F24, Me.F25, Me.F26, Me.F27, Me.F28, Me.F31, Me.F32, Me.F33, Me.F34, Me.F35, Me.F36, Me.F37, Me.F38, Me.F48, Me.F47, Me.F46, Me.F45, Me.F44, Me.F43, Me.F42, Me.F41, Me.K18, Me.K17, Me.K16, Me.K15, Me.K14, Me.K13, Me.K12, Me.K11, Me.K21, Me.K22, Me.K23, Me.K24, Me.K25, Me.K26, Me.K27, Me.K28, Me.K48, Me.K47, Me.K46, Me.K45, Me.K44, Me.K43, Me.K42, Me.K41, Me.K31, Me.K32, Me.K33, Me.K34, Me.K35, Me.K36, Me.K37, Me.K38, Me.Dato, Me.Label41, Me.Label42, Me.txtJobbNr, Me.Picture1, Me.Label34, Me.Picture2, Me.Label38, Me.Picture3, Me.Label39, Me.Picture4, Me.Label35, Me.Picture5, Me.Label36, Me.Picture6, Me.Label37, Me.Picture7, Me.Label40, Me.Picture8, Me.Picture9, Me.Label57, Me.I18, Me.I17, Me.I16, Me.I15, Me.I14, Me.I13, Me.I12, Me.I11, Me.I21, Me.I22, Me.I23, Me.I24, Me.I25, Me.I26, Me.I27, Me.I28, Me.I31, Me.I32, Me.I33, Me.I34, Me.I35, Me.I36, Me.I37, Me.I38, Me.I48, Me.I47, Me.I46, Me.I45, Me.I44, Me.I43, Me.I42, Me.I41, Me.CheckBox50, Me.CheckBox20, Me.CheckBox21, Me.CheckBox22, Me.CheckBox23, Me.CheckBox24, Me.CheckBox25, Me.CheckBox26, Me.CheckBox27, Me.CheckBox28, Me.CheckBox29, Me.CheckBox30, Me.CheckBox31, Me.CheckBox32, Me.CheckBox33, Me.CheckBox34, Me.CheckBox51, Me.CheckBox35, Me.CheckBox36, Me.CheckBox37, Me.CheckBox38, Me.CheckBox39, Me.CheckBox40, Me.CheckBox19, Me.CheckBox42, Me.CheckBox43, Me.CheckBox44, Me.CheckBox45, Me.CheckBox46, Me.CheckBox47, Me.CheckBox48, Me.CheckBox49, Me.CheckBox41, Me.TextBox1, Me.TextBox2, Me.lblPasMobile, Me.lblPatPhone, Me.txtPasTelMobile, Me.txtPasTel, Me.Label56, Me.chkZirkoniumKrone})
        Me.ReportHeader.Height = 4.505824!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'Shape2
        '
        Me.Shape2.Height = 1.771654!
        Me.Shape2.Left = 0.0!
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        Me.Shape2.Top = 2.755905!
        Me.Shape2.Width = 10.5315!
        '
        'Shape4
        '
        Me.Shape4.Height = 1.677083!
        Me.Shape4.Left = 5.114583!
        Me.Shape4.Name = "Shape4"
        Me.Shape4.RoundingRadius = 9.999999!
        Me.Shape4.Top = 1.072917!
        Me.Shape4.Width = 5.416667!
        '
        'Shape3
        '
        Me.Shape3.Height = 1.677083!
        Me.Shape3.Left = 0.0!
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RoundingRadius = 9.999999!
        Me.Shape3.Top = 1.073!
        Me.Shape3.Width = 5.114583!
        '
        'Shape5
        '
        Me.Shape5.Height = 1.082677!
        Me.Shape5.Left = 0.0!
        Me.Shape5.Name = "Shape5"
        Me.Shape5.RoundingRadius = 9.999999!
        Me.Shape5.Top = 0.0!
        Me.Shape5.Width = 10.5315!
        '
        'Label65
        '
        Me.Label65.Height = 0.15625!
        Me.Label65.HyperLink = Nothing
        Me.Label65.Left = 0.984252!
        Me.Label65.Name = "Label65"
        Me.Label65.Style = "font-size: 8pt; text-align: center"
        Me.Label65.Text = "7"
        Me.Label65.Top = 3.838583!
        Me.Label65.Width = 0.3937008!
        '
        'Label62
        '
        Me.Label62.Height = 0.15625!
        Me.Label62.HyperLink = Nothing
        Me.Label62.Left = 0.492126!
        Me.Label62.Name = "Label62"
        Me.Label62.Style = "font-size: 8pt; text-align: center"
        Me.Label62.Text = "4"
        Me.Label62.Top = 3.838583!
        Me.Label62.Width = 0.3937008!
        '
        'Label66
        '
        Me.Label66.Height = 0.15625!
        Me.Label66.HyperLink = Nothing
        Me.Label66.Left = 1.377953!
        Me.Label66.Name = "Label66"
        Me.Label66.Style = "font-size: 8pt; text-align: center"
        Me.Label66.Text = "8"
        Me.Label66.Top = 3.838583!
        Me.Label66.Width = 0.3937008!
        '
        'Label61
        '
        Me.Label61.Height = 0.15625!
        Me.Label61.HyperLink = Nothing
        Me.Label61.Left = 0.0984252!
        Me.Label61.Name = "Label61"
        Me.Label61.Style = "font-size: 8pt; text-align: center"
        Me.Label61.Text = "3"
        Me.Label61.Top = 3.838583!
        Me.Label61.Width = 0.3937008!
        '
        'Label64
        '
        Me.Label64.Height = 0.1968505!
        Me.Label64.HyperLink = Nothing
        Me.Label64.Left = 1.377953!
        Me.Label64.Name = "Label64"
        Me.Label64.Style = "font-size: 8pt; text-align: center"
        Me.Label64.Text = "6"
        Me.Label64.Top = 2.854331!
        Me.Label64.Width = 0.3937008!
        '
        'Label60
        '
        Me.Label60.Height = 0.1968505!
        Me.Label60.HyperLink = Nothing
        Me.Label60.Left = 0.492126!
        Me.Label60.Name = "Label60"
        Me.Label60.Style = "font-size: 8pt; text-align: center"
        Me.Label60.Text = "2"
        Me.Label60.Top = 2.854331!
        Me.Label60.Width = 0.3937007!
        '
        'C1
        '
        Me.C1.Height = 0.1968504!
        Me.C1.Left = 0.1968504!
        Me.C1.Name = "C1"
        Me.C1.Style = "ddo-char-set: 0"
        Me.C1.Text = Nothing
        Me.C1.Top = 0.0!
        Me.C1.Width = 5.413386!
        '
        'C2
        '
        Me.C2.Height = 0.1968504!
        Me.C2.Left = 0.1968504!
        Me.C2.Name = "C2"
        Me.C2.Style = "ddo-char-set: 0"
        Me.C2.Text = Nothing
        Me.C2.Top = 0.1968504!
        Me.C2.Width = 5.413386!
        '
        'C3
        '
        Me.C3.Height = 0.1968504!
        Me.C3.Left = 0.1968504!
        Me.C3.Name = "C3"
        Me.C3.Style = "ddo-char-set: 0"
        Me.C3.Text = Nothing
        Me.C3.Top = 0.3937008!
        Me.C3.Width = 5.413386!
        '
        'C4
        '
        Me.C4.Height = 0.1968504!
        Me.C4.Left = 0.1968504!
        Me.C4.Name = "C4"
        Me.C4.Style = "ddo-char-set: 0"
        Me.C4.Text = Nothing
        Me.C4.Top = 0.5905512!
        Me.C4.Width = 5.413386!
        '
        'C5
        '
        Me.C5.Height = 0.1968504!
        Me.C5.Left = 0.1968504!
        Me.C5.Name = "C5"
        Me.C5.Style = "ddo-char-set: 0"
        Me.C5.Text = Nothing
        Me.C5.Top = 0.7874016!
        Me.C5.Width = 5.413386!
        '
        'Label69
        '
        Me.Label69.Height = 0.1968504!
        Me.Label69.HyperLink = Nothing
        Me.Label69.Left = 0.098!
        Me.Label69.Name = "Label69"
        Me.Label69.Style = "font-size: 8pt; font-weight: bold"
        Me.Label69.Text = "Kunde"
        Me.Label69.Top = 1.081!
        Me.Label69.Width = 0.6889763!
        '
        'txtFirma
        '
        Me.txtFirma.DataField = "Navn"
        Me.txtFirma.Height = 0.15!
        Me.txtFirma.Left = 0.098!
        Me.txtFirma.Name = "txtFirma"
        Me.txtFirma.Style = "font-size: 8pt"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub
#End Region
End Class
