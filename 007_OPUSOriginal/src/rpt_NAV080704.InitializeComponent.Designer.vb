Partial Public Class rpt_NAV080704
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "ActiveReports Designer generated code"
    '''<summary> 
    '''Required method for Designer support - do not modify 
    '''the contents of this method with the code editor. 
    '''</summary> 
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim OleDBDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rpt_NAV080704))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Label72 = New DataDynamics.ActiveReports.Label
        Me.Label70 = New DataDynamics.ActiveReports.Label
        Me.Label69 = New DataDynamics.ActiveReports.Label
        Me.Label68 = New DataDynamics.ActiveReports.Label
        Me.Label67 = New DataDynamics.ActiveReports.Label
        Me.Label66 = New DataDynamics.ActiveReports.Label
        Me.Label64 = New DataDynamics.ActiveReports.Label
        Me.Label63 = New DataDynamics.ActiveReports.Label
        Me.Label62 = New DataDynamics.ActiveReports.Label
        Me.Label61 = New DataDynamics.ActiveReports.Label
        Me.Label58 = New DataDynamics.ActiveReports.Label
        Me.Label57 = New DataDynamics.ActiveReports.Label
        Me.Label56 = New DataDynamics.ActiveReports.Label
        Me.Label55 = New DataDynamics.ActiveReports.Label
        Me.Label54 = New DataDynamics.ActiveReports.Label
        Me.Label51 = New DataDynamics.ActiveReports.Label
        Me.Label49 = New DataDynamics.ActiveReports.Label
        Me.Label50 = New DataDynamics.ActiveReports.Label
        Me.Label48 = New DataDynamics.ActiveReports.Label
        Me.Label47 = New DataDynamics.ActiveReports.Label
        Me.Label44 = New DataDynamics.ActiveReports.Label
        Me.Label43 = New DataDynamics.ActiveReports.Label
        Me.CheckBox7 = New DataDynamics.ActiveReports.CheckBox
        Me.Label41 = New DataDynamics.ActiveReports.Label
        Me.Label40 = New DataDynamics.ActiveReports.Label
        Me.Label35 = New DataDynamics.ActiveReports.Label
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.Label33 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Line17 = New DataDynamics.ActiveReports.Line
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.Line19 = New DataDynamics.ActiveReports.Line
        Me.Line20 = New DataDynamics.ActiveReports.Line
        Me.Line21 = New DataDynamics.ActiveReports.Line
        Me.Line22 = New DataDynamics.ActiveReports.Line
        Me.Line23 = New DataDynamics.ActiveReports.Line
        Me.Line24 = New DataDynamics.ActiveReports.Line
        Me.Line25 = New DataDynamics.ActiveReports.Line
        Me.Line26 = New DataDynamics.ActiveReports.Line
        Me.Line27 = New DataDynamics.ActiveReports.Line
        Me.Line28 = New DataDynamics.ActiveReports.Line
        Me.Line29 = New DataDynamics.ActiveReports.Line
        Me.Line30 = New DataDynamics.ActiveReports.Line
        Me.Line31 = New DataDynamics.ActiveReports.Line
        Me.Line32 = New DataDynamics.ActiveReports.Line
        Me.Line33 = New DataDynamics.ActiveReports.Line
        Me.Line34 = New DataDynamics.ActiveReports.Line
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.Line36 = New DataDynamics.ActiveReports.Line
        Me.Line37 = New DataDynamics.ActiveReports.Line
        Me.Line38 = New DataDynamics.ActiveReports.Line
        Me.Line39 = New DataDynamics.ActiveReports.Line
        Me.Line40 = New DataDynamics.ActiveReports.Line
        Me.Line41 = New DataDynamics.ActiveReports.Line
        Me.Line42 = New DataDynamics.ActiveReports.Line
        Me.Line43 = New DataDynamics.ActiveReports.Line
        Me.Line44 = New DataDynamics.ActiveReports.Line
        Me.Line45 = New DataDynamics.ActiveReports.Line
        Me.Line46 = New DataDynamics.ActiveReports.Line
        Me.Line47 = New DataDynamics.ActiveReports.Line
        Me.Line48 = New DataDynamics.ActiveReports.Line
        Me.Line49 = New DataDynamics.ActiveReports.Line
        Me.Line50 = New DataDynamics.ActiveReports.Line
        Me.Line51 = New DataDynamics.ActiveReports.Line
        Me.Line52 = New DataDynamics.ActiveReports.Line
        Me.Line53 = New DataDynamics.ActiveReports.Line
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.CheckBox1 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox2 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox3 = New DataDynamics.ActiveReports.CheckBox
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.CheckBox4 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox5 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox6 = New DataDynamics.ActiveReports.CheckBox
        Me.Label36 = New DataDynamics.ActiveReports.Label
        Me.Label37 = New DataDynamics.ActiveReports.Label
        Me.Label38 = New DataDynamics.ActiveReports.Label
        Me.Label39 = New DataDynamics.ActiveReports.Label
        Me.Line54 = New DataDynamics.ActiveReports.Line
        Me.Label42 = New DataDynamics.ActiveReports.Label
        Me.Label45 = New DataDynamics.ActiveReports.Label
        Me.Label46 = New DataDynamics.ActiveReports.Label
        Me.Label52 = New DataDynamics.ActiveReports.Label
        Me.Label53 = New DataDynamics.ActiveReports.Label
        Me.Label59 = New DataDynamics.ActiveReports.Label
        Me.CheckBox8 = New DataDynamics.ActiveReports.CheckBox
        Me.Label60 = New DataDynamics.ActiveReports.Label
        Me.CheckBox9 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox10 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox11 = New DataDynamics.ActiveReports.CheckBox
        Me.Label65 = New DataDynamics.ActiveReports.Label
        Me.CheckBox12 = New DataDynamics.ActiveReports.CheckBox
        Me.Label71 = New DataDynamics.ActiveReports.Label
        Me.CheckBox13 = New DataDynamics.ActiveReports.CheckBox
        Me.Label73 = New DataDynamics.ActiveReports.Label
        Me.Label74 = New DataDynamics.ActiveReports.Label
        Me.CheckBox14 = New DataDynamics.ActiveReports.CheckBox
        Me.Label75 = New DataDynamics.ActiveReports.Label
        Me.txtField_1_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_1_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_1_3 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_1_4 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_1_5_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_1_5_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_1_6 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_1_8 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_1_9 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_2_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_2_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_2_6_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_2_7 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_2_8_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_2_8_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_3_1_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_3_1_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_1a_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_1a_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_1a_3 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_1b_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_1b_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_1b_3 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_2_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_2_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_3_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_3_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_4_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_4_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_4_3 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_5 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_6_3 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_7_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_7_2 = New DataDynamics.ActiveReports.TextBox
        Me.Line55 = New DataDynamics.ActiveReports.Line
        Me.Label76 = New DataDynamics.ActiveReports.Label
        Me.Label77 = New DataDynamics.ActiveReports.Label
        Me.Label78 = New DataDynamics.ActiveReports.Label
        Me.CheckBox15 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox16 = New DataDynamics.ActiveReports.CheckBox
        Me.Label79 = New DataDynamics.ActiveReports.Label
        Me.Label80 = New DataDynamics.ActiveReports.Label
        Me.Label81 = New DataDynamics.ActiveReports.Label
        Me.CheckBox17 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox18 = New DataDynamics.ActiveReports.CheckBox
        Me.Label82 = New DataDynamics.ActiveReports.Label
        Me.Label83 = New DataDynamics.ActiveReports.Label
        Me.Label84 = New DataDynamics.ActiveReports.Label
        Me.CheckBox19 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox20 = New DataDynamics.ActiveReports.CheckBox
        Me.Label85 = New DataDynamics.ActiveReports.Label
        Me.txtField_6_6_3 = New DataDynamics.ActiveReports.TextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.Label72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label68, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label66, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_5_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_5_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_2_6_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_2_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_2_8_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_2_8_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_3_1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_3_1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_1a_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_1a_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_1a_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_1b_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_1b_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_1b_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_3_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_3_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_4_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_4_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_4_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_6_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_7_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_7_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label78, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label79, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label80, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label83, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label84, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label85, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_6_6_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label72, Me.Label70, Me.Label69, Me.Label68, Me.Label67, Me.Label66, Me.Label64, Me.Label63, Me.Label62, Me.Label61, Me.Label58, Me.Label57, Me.Label56, Me.Label55, Me.Label54, Me.Label51, Me.Label49, Me.Label50, Me.Label48, Me.Label47, Me.Label44, Me.Label43, Me.CheckBox7, Me.Label41, Me.Label40, Me.Label35, Me.Label34, Me.Label33, Me.Label32, Me.Label31, Me.Label30, Me.Label22, Me.Label16, Me.Label15, Me.Label14, Me.Label13, Me.Label12, Me.Label11, Me.Label10, Me.Label9, Me.Label8, Me.Label7, Me.Label1, Me.Label2, Me.Shape1, Me.Label6, Me.Label5, Me.Label3, Me.Line1, Me.Line2, Me.Line3, Me.Line4, Me.Line5, Me.Line6, Me.Line7, Me.Line8, Me.Line9, Me.Line10, Me.Line11, Me.Line12, Me.Line13, Me.Line14, Me.Line15, Me.Line16, Me.Line17, Me.Line18, Me.Line19, Me.Line20, Me.Line21, Me.Line22, Me.Line23, Me.Line24, Me.Line25, Me.Line26, Me.Line27, Me.Line28, Me.Line29, Me.Line30, Me.Line31, Me.Line32, Me.Line33, Me.Line34, Me.Line35, Me.Line36, Me.Line37, Me.Line38, Me.Line39, Me.Line40, Me.Line41, Me.Line42, Me.Line43, Me.Line44, Me.Line45, Me.Line46, Me.Line47, Me.Line48, Me.Line49, Me.Line50, Me.Line51, Me.Line52, Me.Line53, Me.Label4, Me.CheckBox1, Me.CheckBox2, Me.CheckBox3, Me.Label17, Me.Label18, Me.Label19, Me.Label20, Me.Label21, Me.Label23, Me.Label24, Me.Label25, Me.Label26, Me.Label27, Me.Label28, Me.Label29, Me.CheckBox4, Me.CheckBox5, Me.CheckBox6, Me.Label36, Me.Label37, Me.Label38, Me.Label39, Me.Line54, Me.Label42, Me.Label45, Me.Label46, Me.Label52, Me.Label53, Me.Label59, Me.CheckBox8, Me.Label60, Me.CheckBox9, Me.CheckBox10, Me.CheckBox11, Me.Label65, Me.CheckBox12, Me.Label71, Me.CheckBox13, Me.Label73, Me.Label74, Me.CheckBox14, Me.Label75, Me.txtField_1_1, Me.txtField_1_2, Me.txtField_1_3, Me.txtField_1_4, Me.txtField_1_5_1, Me.txtField_1_5_2, Me.txtField_1_6, Me.txtField_1_8, Me.txtField_1_9, Me.txtField_2_1, Me.txtField_2_2, Me.txtField_2_6_2, Me.txtField_2_7, Me.txtField_2_8_1, Me.txtField_2_8_2, Me.txtField_3_1_1, Me.txtField_3_1_2, Me.txtField_4_1a_1, Me.txtField_4_1a_2, Me.txtField_4_1a_3, Me.txtField_4_1b_1, Me.txtField_4_1b_2, Me.txtField_4_1b_3, Me.txtField_4_2_1, Me.txtField_4_2_2, Me.txtField_4_3_1, Me.txtField_4_3_2, Me.txtField_4_4_1, Me.txtField_4_4_2, Me.txtField_4_4_3, Me.txtField_5, Me.txtField_6_3, Me.txtField_7_1, Me.txtField_7_2, Me.Line55, Me.Label76, Me.Label77, Me.Label78, Me.CheckBox15, Me.CheckBox16, Me.Label79, Me.Label80, Me.Label81, Me.CheckBox17, Me.CheckBox18, Me.Label82, Me.Label83, Me.Label84, Me.CheckBox19, Me.CheckBox20, Me.Label85, Me.txtField_6_6_3})
        Me.Detail.Height = 11.40625!
        Me.Detail.Name = "Detail"
        '
        'Label72
        '
        Me.Label72.ClassName = "Mini"
        Me.Label72.Height = 0.1576389!
        Me.Label72.HyperLink = Nothing
        Me.Label72.Left = 3.110417!
        Me.Label72.Name = "Label72"
        Me.Label72.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label72.Text = "0.2 Påfølgende"
        Me.Label72.Top = 0.9055555!
        Me.Label72.Width = 0.7479166!
        '
        'Label70
        '
        Me.Label70.ClassName = "Mini"
        Me.Label70.Height = 0.1576389!
        Me.Label70.HyperLink = Nothing
        Me.Label70.Left = 1.338889!
        Me.Label70.Name = "Label70"
        Me.Label70.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label70.Text = "0.1 Første"
        Me.Label70.Top = 0.9055555!
        Me.Label70.Width = 0.5506945!
        '
        'Label69
        '
        Me.Label69.ClassName = "Mini"
        Me.Label69.Height = 0.1576389!
        Me.Label69.HyperLink = Nothing
        Me.Label69.Left = 0.6694444!
        Me.Label69.Name = "Label69"
        Me.Label69.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label69.Text = "NAV 08-07.04 Bokmål Fastsatt 6.88 Endret 07.2011"
        Me.Label69.Top = 11.22014!
        Me.Label69.Width = 2.873611!
        '
        'Label68
        '
        Me.Label68.ClassName = "Mini"
        Me.Label68.Height = 0.5513889!
        Me.Label68.HyperLink = Nothing
        Me.Label68.Left = 6.102083!
        Me.Label68.Name = "Label68"
        Me.Label68.Style = "font-family: Calibri; font-size: 6.75pt; ddo-char-set: 0"
        Me.Label68.Text = "7.2 Om det ikke er samsvar mellom underskriftsdato og første sykmeldingsdato i de" & _
            "nne sykemelding, angi dato for dokumenterbar kontakt."
        Me.Label68.Top = 10.19653!
        Me.Label68.Width = 1.614583!
        '
        'Label67
        '
        Me.Label67.ClassName = "Mini"
        Me.Label67.Height = 0.1569444!
        Me.Label67.HyperLink = Nothing
        Me.Label67.Left = 6.102083!
        Me.Label67.Name = "Label67"
        Me.Label67.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label67.Text = "Dato"
        Me.Label67.Top = 10.82708!
        Me.Label67.Width = 0.6694444!
        '
        'Label66
        '
        Me.Label66.ClassName = "Mini"
        Me.Label66.Height = 0.1576389!
        Me.Label66.HyperLink = Nothing
        Me.Label66.Left = 4.330555!
        Me.Label66.Name = "Label66"
        Me.Label66.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label66.Text = "Underskrift"
        Me.Label66.Top = 11.02361!
        Me.Label66.Width = 0.6694444!
        '
        'Label64
        '
        Me.Label64.ClassName = "Mini"
        Me.Label64.Height = 0.1576389!
        Me.Label64.HyperLink = Nothing
        Me.Label64.Left = 1.377778!
        Me.Label64.Name = "Label64"
        Me.Label64.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label64.Text = "Jeg bekrefter at personen er kjent eller har vist legitimasjon."
        Me.Label64.Top = 10.19653!
        Me.Label64.Width = 2.874305!
        '
        'Label63
        '
        Me.Label63.ClassName = "Mini"
        Me.Label63.Height = 0.1576389!
        Me.Label63.HyperLink = Nothing
        Me.Label63.Left = 5.511806!
        Me.Label63.Name = "Label63"
        Me.Label63.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label63.Text = "(del C) ønskes ved eventuell ny konsultasjon"
        Me.Label63.Top = 8.149305!
        Me.Label63.Width = 2.047222!
        '
        'Label62
        '
        Me.Label62.ClassName = "Mini"
        Me.Label62.Height = 0.1569444!
        Me.Label62.HyperLink = Nothing
        Me.Label62.Left = 5.511806!
        Me.Label62.Name = "Label62"
        Me.Label62.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label62.Text = "5.1 Tilbakemelding fra arbeidsgiver"
        Me.Label62.Top = 7.992361!
        Me.Label62.Width = 1.929167!
        '
        'Label61
        '
        Me.Label61.ClassName = "Mini"
        Me.Label61.Height = 0.2756944!
        Me.Label61.HyperLink = Nothing
        Me.Label61.Left = 1.377778!
        Me.Label61.Name = "Label61"
        Me.Label61.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label61.Text = "Beskriv hensyn som bør tas og/eller muligheter. Eventuelle forebyggingstiltak sam" & _
            "t andre innspill. Angi varighet på hele sykefraværet om mulig."
        Me.Label61.Top = 6.299305!
        Me.Label61.Width = 6.102778!
        '
        'Label58
        '
        Me.Label58.ClassName = "Mini"
        Me.Label58.Height = 0.1576389!
        Me.Label58.HyperLink = Nothing
        Me.Label58.Left = 5.315278!
        Me.Label58.Name = "Label58"
        Me.Label58.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label58.Text = "4.2 Reisetilskudd f. o. m. - t. o. m."
        Me.Label58.Top = 5.354167!
        Me.Label58.Width = 2.322222!
        '
        'Label57
        '
        Me.Label57.ClassName = "Mini"
        Me.Label57.Height = 0.1569444!
        Me.Label57.HyperLink = Nothing
        Me.Label57.Left = 5.315278!
        Me.Label57.Name = "Label57"
        Me.Label57.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label57.Text = "4.2 Aktiv sykmelding f. o. m. - t. o. m."
        Me.Label57.Top = 5.039583!
        Me.Label57.Visible = False
        Me.Label57.Width = 2.322222!
        '
        'Label56
        '
        Me.Label56.ClassName = "Mini"
        Me.Label56.Height = 0.1576389!
        Me.Label56.HyperLink = Nothing
        Me.Label56.Left = 4.370139!
        Me.Label56.Name = "Label56"
        Me.Label56.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label56.Text = "Antall dager"
        Me.Label56.Top = 5.669445!
        Me.Label56.Width = 0.8659722!
        '
        'Label55
        '
        Me.Label55.ClassName = "Mini"
        Me.Label55.Height = 0.1576389!
        Me.Label55.HyperLink = Nothing
        Me.Label55.Left = 4.370139!
        Me.Label55.Name = "Label55"
        Me.Label55.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label55.Text = "Sykemeldingsgrad"
        Me.Label55.Top = 5.354167!
        Me.Label55.Width = 0.8659722!
        '
        'Label54
        '
        Me.Label54.ClassName = "Mini"
        Me.Label54.Height = 0.1569444!
        Me.Label54.HyperLink = Nothing
        Me.Label54.Left = 4.370139!
        Me.Label54.Name = "Label54"
        Me.Label54.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label54.Text = "Sykemeldingsgrad"
        Me.Label54.Top = 5.039583!
        Me.Label54.Width = 0.8659722!
        '
        'Label51
        '
        Me.Label51.ClassName = "Mini"
        Me.Label51.Height = 0.1569444!
        Me.Label51.HyperLink = Nothing
        Me.Label51.Left = 1.377778!
        Me.Label51.Name = "Label51"
        Me.Label51.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label51.Text = "4.1 Kan delvis utføre arbeid f. o. m. - t. o. m."
        Me.Label51.Top = 5.039583!
        Me.Label51.Width = 2.126389!
        '
        'Label49
        '
        Me.Label49.ClassName = "Mini"
        Me.Label49.Height = 0.1576389!
        Me.Label49.HyperLink = Nothing
        Me.Label49.Left = 5.315278!
        Me.Label49.Name = "Label49"
        Me.Label49.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label49.Text = "f. o. m."
        Me.Label49.Top = 5.669445!
        Me.Label49.Width = 1.0625!
        '
        'Label50
        '
        Me.Label50.ClassName = "Mini"
        Me.Label50.Height = 0.1576389!
        Me.Label50.HyperLink = Nothing
        Me.Label50.Left = 6.456944!
        Me.Label50.Name = "Label50"
        Me.Label50.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label50.Text = "t. o. m."
        Me.Label50.Top = 5.669445!
        Me.Label50.Width = 1.0625!
        '
        'Label48
        '
        Me.Label48.ClassName = "Mini"
        Me.Label48.Height = 0.1576389!
        Me.Label48.HyperLink = Nothing
        Me.Label48.Left = 6.417361!
        Me.Label48.Name = "Label48"
        Me.Label48.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label48.Text = "t.o.m."
        Me.Label48.Top = 4.370139!
        Me.Label48.Width = 1.063194!
        '
        'Label47
        '
        Me.Label47.ClassName = "Mini"
        Me.Label47.Height = 0.1576389!
        Me.Label47.HyperLink = Nothing
        Me.Label47.Left = 5.315278!
        Me.Label47.Name = "Label47"
        Me.Label47.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label47.Text = "3.1 f. o. m."
        Me.Label47.Top = 4.370139!
        Me.Label47.Width = 1.0625!
        '
        'Label44
        '
        Me.Label44.ClassName = "Mini"
        Me.Label44.Height = 0.2361111!
        Me.Label44.HyperLink = Nothing
        Me.Label44.Left = 1.377778!
        Me.Label44.Name = "Label44"
        Me.Label44.Style = "font-family: Calibri; font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.Label44.Text = "Sykemelding kan unngås med tilrettelegging."
        Me.Label44.Top = 4.370139!
        Me.Label44.Width = 3.070833!
        '
        'Label43
        '
        Me.Label43.ClassName = "Mini"
        Me.Label43.Height = 0.3152778!
        Me.Label43.HyperLink = Nothing
        Me.Label43.Left = 6.417361!
        Me.Label43.Name = "Label43"
        Me.Label43.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label43.Text = "Eventuelle innspill til arbeidsgiver gis i pkt. 5"
        Me.Label43.Top = 4.094444!
        Me.Label43.Width = 1.102083!
        '
        'CheckBox7
        '
        Me.CheckBox7.DataField = "Field_2_9"
        Me.CheckBox7.Height = 0.1972222!
        Me.CheckBox7.Left = 4.370139!
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Style = "font-size: 8.5pt"
        Me.CheckBox7.Text = Nothing
        Me.CheckBox7.Top = 4.2125!
        Me.CheckBox7.Width = 0.1965278!
        '
        'Label41
        '
        Me.Label41.ClassName = "Mini"
        Me.Label41.Height = 0.2756944!
        Me.Label41.HyperLink = Nothing
        Me.Label41.Left = 5.275694!
        Me.Label41.Name = "Label41"
        Me.Label41.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label41.Text = "2.8 Aktivitet er ikke mulig 100% sykemeldt f.o.m. - t.o.m."
        Me.Label41.Top = 3.622222!
        Me.Label41.Width = 2.007639!
        '
        'Label40
        '
        Me.Label40.ClassName = "Mini"
        Me.Label40.Height = 0.1576389!
        Me.Label40.HyperLink = Nothing
        Me.Label40.Left = 2.086806!
        Me.Label40.Name = "Label40"
        Me.Label40.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label40.Text = "Velg type sykemelding i pkt. 3 eller 4."
        Me.Label40.Top = 4.252083!
        Me.Label40.Width = 1.731944!
        '
        'Label35
        '
        Me.Label35.ClassName = "Mini"
        Me.Label35.Height = 0.2361111!
        Me.Label35.HyperLink = Nothing
        Me.Label35.Left = 1.377778!
        Me.Label35.Name = "Label35"
        Me.Label35.Style = "font-family: Calibri; font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.Label35.Text = "Er det medisinsk sett mulig å være i tilrettelagt arbeid eller aktivitet i periode" & _
            "n(e) du vurderer?"
        Me.Label35.Top = 3.386111!
        Me.Label35.Width = 6.338889!
        '
        'Label34
        '
        Me.Label34.ClassName = "Mini"
        Me.Label34.Height = 0.1576389!
        Me.Label34.HyperLink = Nothing
        Me.Label34.Left = 6.929167!
        Me.Label34.Name = "Label34"
        Me.Label34.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label34.Text = "Evt. skadedato"
        Me.Label34.Top = 3.070833!
        Me.Label34.Width = 0.7875!
        '
        'Label33
        '
        Me.Label33.ClassName = "Mini"
        Me.Label33.Height = 0.3152778!
        Me.Label33.HyperLink = Nothing
        Me.Label33.Left = 5.354167!
        Me.Label33.Name = "Label33"
        Me.Label33.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label33.Text = "2.6 NAV bes vurdere om det er yrkesskade/yrkessykdom"
        Me.Label33.Top = 3.070833!
        Me.Label33.Width = 1.338889!
        '
        'Label32
        '
        Me.Label32.ClassName = "Mini"
        Me.Label32.Height = 0.3145833!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 6.220139!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label32.Text = "2.5 Annen lovfestet fraværs- grunn ftl § 8-4, 3. ledd"
        Me.Label32.Top = 2.75625!
        Me.Label32.Width = 1.338889!
        '
        'Label31
        '
        Me.Label31.ClassName = "Mini"
        Me.Label31.Height = 0.2756944!
        Me.Label31.HyperLink = Nothing
        Me.Label31.Left = 6.220139!
        Me.Label31.Name = "Label31"
        Me.Label31.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label31.Text = "2.4 Svangerskaps- relatert sykdom"
        Me.Label31.Top = 2.440972!
        Me.Label31.Width = 1.023611!
        '
        'Label30
        '
        Me.Label30.ClassName = "Mini"
        Me.Label30.Height = 0.7875!
        Me.Label30.HyperLink = Nothing
        Me.Label30.Left = 0.7083333!
        Me.Label30.Name = "Label30"
        Me.Label30.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label30.Text = "Sykmel- derens underskrift mv."
        Me.Label30.Top = 10.39375!
        Me.Label30.Width = 0.6305556!
        '
        'Label22
        '
        Me.Label22.ClassName = "Mini"
        Me.Label22.Height = 0.4729167!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 0.7083333!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label22.Text = "Avventen- de syk- melding"
        Me.Label22.Top = 4.566667!
        Me.Label22.Width = 0.5909722!
        '
        'Label16
        '
        Me.Label16.ClassName = "Mini"
        Me.Label16.Height = 0.1576389!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 5.354167!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label16.Text = "2.3 Kodesystem"
        Me.Label16.Top = 2.440972!
        Me.Label16.Width = 0.8270833!
        '
        'Label15
        '
        Me.Label15.ClassName = "Mini"
        Me.Label15.Height = 0.1576389!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 4.763889!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label15.Text = "2.2 Kode(r)"
        Me.Label15.Top = 2.440972!
        Me.Label15.Width = 0.5513889!
        '
        'Label14
        '
        Me.Label14.ClassName = "Mini"
        Me.Label14.Height = 0.1576389!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 1.377778!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label14.Text = "2.1 Diagnose(r) (Hoveddiagnose først)"
        Me.Label14.Top = 2.440972!
        Me.Label14.Width = 1.96875!
        '
        'Label13
        '
        Me.Label13.ClassName = "Mini"
        Me.Label13.Height = 0.1576389!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 5.354167!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label13.Text = "1.9 Personens NAV kontor"
        Me.Label13.Top = 2.125695!
        Me.Label13.Width = 1.338889!
        '
        'Label12
        '
        Me.Label12.ClassName = "Mini"
        Me.Label12.Height = 0.1576389!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 1.377778!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label12.Text = "1.8 Fastlegens navn"
        Me.Label12.Top = 2.125695!
        Me.Label12.Width = 1.338889!
        '
        'Label11
        '
        Me.Label11.ClassName = "Mini"
        Me.Label11.Height = 0.1576389!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 1.377778!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label11.Text = "1.6 Arbeidsgivers navn i det arbeidsforholdet denne attesten gjelder for"
        Me.Label11.Top = 1.811111!
        Me.Label11.Width = 3.346528!
        '
        'Label10
        '
        Me.Label10.ClassName = "Mini"
        Me.Label10.Height = 0.1576389!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 6.771528!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label10.Text = "el. stillingsprosent"
        Me.Label10.Top = 1.495833!
        Me.Label10.Width = 0.9451389!
        '
        'Label9
        '
        Me.Label9.ClassName = "Mini"
        Me.Label9.Height = 0.1576389!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 5.354167!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label9.Text = "1.5 Ca. antall timer/uke"
        Me.Label9.Top = 1.495833!
        Me.Label9.Width = 1.338889!
        '
        'Label8
        '
        Me.Label8.ClassName = "Mini"
        Me.Label8.Height = 0.1576389!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 3.110417!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label8.Text = "1.4 Yrke/Stilling"
        Me.Label8.Top = 1.495833!
        Me.Label8.Width = 1.338194!
        '
        'Label7
        '
        Me.Label7.ClassName = "Mini"
        Me.Label7.Height = 0.1576389!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 1.377778!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label7.Text = "1.3 Telefonnummer"
        Me.Label7.Top = 1.495833!
        Me.Label7.Width = 1.338889!
        '
        'Label1
        '
        Me.Label1.Height = 0.2756944!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 5.669445!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 11pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label1.Text = "A"
        Me.Label1.Top = 0.39375!
        Me.Label1.Width = 0.2361111!
        '
        'Label2
        '
        Me.Label2.Height = 0.2756944!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 5.945139!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label2.Text = "Sykemelderen skal sende dette eks. til NAV utstedelsesdagen"
        Me.Label2.Top = 0.39375!
        Me.Label2.Width = 1.535417!
        '
        'Shape1
        '
        Me.Shape1.Height = 0.2756944!
        Me.Shape1.Left = 5.669445!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 0.39375!
        Me.Shape1.Width = 2.086806!
        '
        'Label6
        '
        Me.Label6.ClassName = "Mini"
        Me.Label6.Height = 0.1576389!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.18125!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label6.Text = "1.2 Fødselsnummer (11 siffer)"
        Me.Label6.Top = 1.18125!
        Me.Label6.Width = 1.575!
        '
        'Label5
        '
        Me.Label5.ClassName = "Mini"
        Me.Label5.Height = 0.1576389!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 1.377778!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label5.Text = "1.1 Etternavn, fornavn"
        Me.Label5.Top = 1.18125!
        Me.Label5.Width = 1.338889!
        '
        'Label3
        '
        Me.Label3.Height = 0.2361111!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.6694444!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-family: Arial; font-size: 11pt; font-weight: bold; text-align: center; vert" & _
            "ical-align: middle; ddo-char-set: 1"
        Me.Label3.Text = "VURDERING AV ARBEIDSMULIGHET / SYKEMELDING"
        Me.Label3.Top = 0.6694444!
        Me.Label3.Width = 7.086805!
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 0.6694444!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.9055555!
        Me.Line1.Width = 7.086805!
        Me.Line1.X1 = 0.6694444!
        Me.Line1.X2 = 7.75625!
        Me.Line1.Y1 = 0.9055555!
        Me.Line1.Y2 = 0.9055555!
        '
        'Line2
        '
        Me.Line2.Height = 10.31458!
        Me.Line2.Left = 0.6694444!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.9055555!
        Me.Line2.Width = 0!
        Me.Line2.X1 = 0.6694444!
        Me.Line2.X2 = 0.6694444!
        Me.Line2.Y1 = 0.9055555!
        Me.Line2.Y2 = 11.22014!
        '
        'Line3
        '
        Me.Line3.Height = 0!
        Me.Line3.Left = 0.6694444!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 11.22014!
        Me.Line3.Width = 7.086805!
        Me.Line3.X1 = 0.6694444!
        Me.Line3.X2 = 7.75625!
        Me.Line3.Y1 = 11.22014!
        Me.Line3.Y2 = 11.22014!
        '
        'Line4
        '
        Me.Line4.Height = 10.31458!
        Me.Line4.Left = 7.75625!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.9055555!
        Me.Line4.Width = 0!
        Me.Line4.X1 = 7.75625!
        Me.Line4.X2 = 7.75625!
        Me.Line4.Y1 = 0.9055555!
        Me.Line4.Y2 = 11.22014!
        '
        'Line5
        '
        Me.Line5.Height = 0.2756944!
        Me.Line5.Left = 5.905556!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.39375!
        Me.Line5.Width = 0!
        Me.Line5.X1 = 5.905556!
        Me.Line5.X2 = 5.905556!
        Me.Line5.Y1 = 0.39375!
        Me.Line5.Y2 = 0.6694444!
        '
        'Line6
        '
        Me.Line6.Height = 0!
        Me.Line6.Left = 0.6694444!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 1.18125!
        Me.Line6.Width = 7.086805!
        Me.Line6.X1 = 0.6694444!
        Me.Line6.X2 = 7.75625!
        Me.Line6.Y1 = 1.18125!
        Me.Line6.Y2 = 1.18125!
        '
        'Line7
        '
        Me.Line7.Height = 10.03889!
        Me.Line7.Left = 1.338889!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 1.18125!
        Me.Line7.Width = 0!
        Me.Line7.X1 = 1.338889!
        Me.Line7.X2 = 1.338889!
        Me.Line7.Y1 = 1.18125!
        Me.Line7.Y2 = 11.22014!
        '
        'Line8
        '
        Me.Line8.Height = 0!
        Me.Line8.Left = 1.338889!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 1.495833!
        Me.Line8.Width = 6.417361!
        Me.Line8.X1 = 1.338889!
        Me.Line8.X2 = 7.75625!
        Me.Line8.Y1 = 1.495833!
        Me.Line8.Y2 = 1.495833!
        '
        'Line9
        '
        Me.Line9.Height = 0!
        Me.Line9.Left = 1.338889!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 1.811111!
        Me.Line9.Width = 6.417361!
        Me.Line9.X1 = 1.338889!
        Me.Line9.X2 = 7.75625!
        Me.Line9.Y1 = 1.811111!
        Me.Line9.Y2 = 1.811111!
        '
        'Line10
        '
        Me.Line10.Height = 0!
        Me.Line10.Left = 1.338889!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 2.125695!
        Me.Line10.Width = 6.417361!
        Me.Line10.X1 = 1.338889!
        Me.Line10.X2 = 7.75625!
        Me.Line10.Y1 = 2.125695!
        Me.Line10.Y2 = 2.125695!
        '
        'Line11
        '
        Me.Line11.Height = 0!
        Me.Line11.Left = 0.6694444!
        Me.Line11.LineWeight = 1.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 2.440972!
        Me.Line11.Width = 7.086805!
        Me.Line11.X1 = 0.6694444!
        Me.Line11.X2 = 7.75625!
        Me.Line11.Y1 = 2.440972!
        Me.Line11.Y2 = 2.440972!
        '
        'Line12
        '
        Me.Line12.Height = 0!
        Me.Line12.Left = 1.338889!
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 3.386111!
        Me.Line12.Width = 6.417361!
        Me.Line12.X1 = 1.338889!
        Me.Line12.X2 = 7.75625!
        Me.Line12.Y1 = 3.386111!
        Me.Line12.Y2 = 3.386111!
        '
        'Line13
        '
        Me.Line13.Height = 0.9451389!
        Me.Line13.Left = 4.724306!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 2.440972!
        Me.Line13.Width = 0!
        Me.Line13.X1 = 4.724306!
        Me.Line13.X2 = 4.724306!
        Me.Line13.Y1 = 3.386111!
        Me.Line13.Y2 = 2.440972!
        '
        'Line14
        '
        Me.Line14.Height = 1.260416!
        Me.Line14.Left = 5.315278!
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 2.125695!
        Me.Line14.Width = 0!
        Me.Line14.X1 = 5.315278!
        Me.Line14.X2 = 5.315278!
        Me.Line14.Y1 = 3.386111!
        Me.Line14.Y2 = 2.125695!
        '
        'Line15
        '
        Me.Line15.Height = 0!
        Me.Line15.Left = 5.315278!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 3.070833!
        Me.Line15.Width = 2.440972!
        Me.Line15.X1 = 5.315278!
        Me.Line15.X2 = 7.75625!
        Me.Line15.Y1 = 3.070833!
        Me.Line15.Y2 = 3.070833!
        '
        'Line16
        '
        Me.Line16.Height = 0.6298609!
        Me.Line16.Left = 6.18125!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 2.440972!
        Me.Line16.Width = 0!
        Me.Line16.X1 = 6.18125!
        Me.Line16.X2 = 6.18125!
        Me.Line16.Y1 = 3.070833!
        Me.Line16.Y2 = 2.440972!
        '
        'Line17
        '
        Me.Line17.Height = 0!
        Me.Line17.Left = 6.18125!
        Me.Line17.LineWeight = 1.0!
        Me.Line17.Name = "Line17"
        Me.Line17.Top = 2.75625!
        Me.Line17.Width = 1.575!
        Me.Line17.X1 = 6.18125!
        Me.Line17.X2 = 7.75625!
        Me.Line17.Y1 = 2.75625!
        Me.Line17.Y2 = 2.75625!
        '
        'Line18
        '
        Me.Line18.Height = 0.157639!
        Me.Line18.Left = 6.889583!
        Me.Line18.LineWeight = 1.0!
        Me.Line18.Name = "Line18"
        Me.Line18.Top = 3.070833!
        Me.Line18.Width = 0!
        Me.Line18.X1 = 6.889583!
        Me.Line18.X2 = 6.889583!
        Me.Line18.Y1 = 3.070833!
        Me.Line18.Y2 = 3.228472!
        '
        'Line19
        '
        Me.Line19.Height = 0.3145831!
        Me.Line19.Left = 6.141667!
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.Top = 1.18125!
        Me.Line19.Width = 0!
        Me.Line19.X1 = 6.141667!
        Me.Line19.X2 = 6.141667!
        Me.Line19.Y1 = 1.495833!
        Me.Line19.Y2 = 1.18125!
        '
        'Line20
        '
        Me.Line20.Height = 0.1576389!
        Me.Line20.Left = 3.070833!
        Me.Line20.LineWeight = 1.0!
        Me.Line20.Name = "Line20"
        Me.Line20.Top = 1.495833!
        Me.Line20.Width = 0!
        Me.Line20.X1 = 3.070833!
        Me.Line20.X2 = 3.070833!
        Me.Line20.Y1 = 1.653472!
        Me.Line20.Y2 = 1.495833!
        '
        'Line21
        '
        Me.Line21.Height = 0.3152779!
        Me.Line21.Left = 5.315278!
        Me.Line21.LineWeight = 1.0!
        Me.Line21.Name = "Line21"
        Me.Line21.Top = 1.495833!
        Me.Line21.Width = 0!
        Me.Line21.X1 = 5.315278!
        Me.Line21.X2 = 5.315278!
        Me.Line21.Y1 = 1.811111!
        Me.Line21.Y2 = 1.495833!
        '
        'Line22
        '
        Me.Line22.Height = 0.1576389!
        Me.Line22.Left = 6.731945!
        Me.Line22.LineWeight = 1.0!
        Me.Line22.Name = "Line22"
        Me.Line22.Top = 1.495833!
        Me.Line22.Width = 0!
        Me.Line22.X1 = 6.731945!
        Me.Line22.X2 = 6.731945!
        Me.Line22.Y1 = 1.495833!
        Me.Line22.Y2 = 1.653472!
        '
        'Line23
        '
        Me.Line23.Height = 0.314584!
        Me.Line23.Left = 6.141667!
        Me.Line23.LineWeight = 1.0!
        Me.Line23.Name = "Line23"
        Me.Line23.Top = 1.811111!
        Me.Line23.Width = 0!
        Me.Line23.X1 = 6.141667!
        Me.Line23.X2 = 6.141667!
        Me.Line23.Y1 = 1.811111!
        Me.Line23.Y2 = 2.125695!
        '
        'Line24
        '
        Me.Line24.Height = 0!
        Me.Line24.Left = 0.6694444!
        Me.Line24.LineWeight = 1.0!
        Me.Line24.Name = "Line24"
        Me.Line24.Top = 4.370139!
        Me.Line24.Width = 7.086805!
        Me.Line24.X1 = 0.6694444!
        Me.Line24.X2 = 7.75625!
        Me.Line24.Y1 = 4.370139!
        Me.Line24.Y2 = 4.370139!
        '
        'Line25
        '
        Me.Line25.Height = 0!
        Me.Line25.Left = 0.6694444!
        Me.Line25.LineWeight = 1.0!
        Me.Line25.Name = "Line25"
        Me.Line25.Top = 5.039583!
        Me.Line25.Width = 7.086805!
        Me.Line25.X1 = 0.6694444!
        Me.Line25.X2 = 7.75625!
        Me.Line25.Y1 = 5.039583!
        Me.Line25.Y2 = 5.039583!
        '
        'Line26
        '
        Me.Line26.Height = 0.7479172!
        Me.Line26.Left = 4.330555!
        Me.Line26.LineWeight = 1.0!
        Me.Line26.Name = "Line26"
        Me.Line26.Top = 3.622222!
        Me.Line26.Width = 0!
        Me.Line26.X1 = 4.330555!
        Me.Line26.X2 = 4.330555!
        Me.Line26.Y1 = 3.622222!
        Me.Line26.Y2 = 4.370139!
        '
        'Line27
        '
        Me.Line27.Height = 0!
        Me.Line27.Left = 5.236111!
        Me.Line27.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line27.LineWeight = 1.0!
        Me.Line27.Name = "Line27"
        Me.Line27.Top = 4.094444!
        Me.Line27.Width = 2.322917!
        Me.Line27.X1 = 5.236111!
        Me.Line27.X2 = 7.559028!
        Me.Line27.Y1 = 4.094444!
        Me.Line27.Y2 = 4.094444!
        '
        'Line28
        '
        Me.Line28.Height = 0.1576388!
        Me.Line28.Left = 6.417361!
        Me.Line28.LineWeight = 1.0!
        Me.Line28.Name = "Line28"
        Me.Line28.Top = 3.936805!
        Me.Line28.Width = 0!
        Me.Line28.X1 = 6.417361!
        Me.Line28.X2 = 6.417361!
        Me.Line28.Y1 = 4.094444!
        Me.Line28.Y2 = 3.936805!
        '
        'Line29
        '
        Me.Line29.Height = 0!
        Me.Line29.Left = 5.275694!
        Me.Line29.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line29.LineWeight = 1.0!
        Me.Line29.Name = "Line29"
        Me.Line29.Top = 4.724306!
        Me.Line29.Width = 2.322917!
        Me.Line29.X1 = 5.275694!
        Me.Line29.X2 = 7.598611!
        Me.Line29.Y1 = 4.724306!
        Me.Line29.Y2 = 4.724306!
        '
        'Line30
        '
        Me.Line30.Height = 0.157639!
        Me.Line30.Left = 5.275694!
        Me.Line30.LineWeight = 1.0!
        Me.Line30.Name = "Line30"
        Me.Line30.Top = 4.370139!
        Me.Line30.Width = 0!
        Me.Line30.X1 = 5.275694!
        Me.Line30.X2 = 5.275694!
        Me.Line30.Y1 = 4.370139!
        Me.Line30.Y2 = 4.527778!
        '
        'Line31
        '
        Me.Line31.Height = 0.157639!
        Me.Line31.Left = 6.417361!
        Me.Line31.LineWeight = 1.0!
        Me.Line31.Name = "Line31"
        Me.Line31.Top = 4.566667!
        Me.Line31.Width = 0!
        Me.Line31.X1 = 6.417361!
        Me.Line31.X2 = 6.417361!
        Me.Line31.Y1 = 4.724306!
        Me.Line31.Y2 = 4.566667!
        '
        'Line32
        '
        Me.Line32.Height = 0!
        Me.Line32.Left = 1.338889!
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.Top = 5.669445!
        Me.Line32.Width = 6.417361!
        Me.Line32.X1 = 1.338889!
        Me.Line32.X2 = 7.75625!
        Me.Line32.Y1 = 5.669445!
        Me.Line32.Y2 = 5.669445!
        '
        'Line33
        '
        Me.Line33.Height = 0!
        Me.Line33.Left = 1.338889!
        Me.Line33.LineWeight = 1.0!
        Me.Line33.Name = "Line33"
        Me.Line33.Top = 5.984028!
        Me.Line33.Width = 6.417361!
        Me.Line33.X1 = 1.338889!
        Me.Line33.X2 = 7.75625!
        Me.Line33.Y1 = 5.984028!
        Me.Line33.Y2 = 5.984028!
        '
        'Line34
        '
        Me.Line34.Height = 0!
        Me.Line34.Left = 0.6694444!
        Me.Line34.LineWeight = 1.0!
        Me.Line34.Name = "Line34"
        Me.Line34.Top = 6.299305!
        Me.Line34.Width = 7.086805!
        Me.Line34.X1 = 0.6694444!
        Me.Line34.X2 = 7.75625!
        Me.Line34.Y1 = 6.299305!
        Me.Line34.Y2 = 6.299305!
        '
        'Line35
        '
        Me.Line35.Height = 0.7874999!
        Me.Line35.Left = 5.275694!
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 5.039583!
        Me.Line35.Width = 0!
        Me.Line35.X1 = 5.275694!
        Me.Line35.X2 = 5.275694!
        Me.Line35.Y1 = 5.039583!
        Me.Line35.Y2 = 5.827083!
        '
        'Line36
        '
        Me.Line36.Height = 0!
        Me.Line36.Left = 5.275694!
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.Top = 5.354167!
        Me.Line36.Width = 2.480556!
        Me.Line36.X1 = 5.275694!
        Me.Line36.X2 = 7.75625!
        Me.Line36.Y1 = 5.354167!
        Me.Line36.Y2 = 5.354167!
        '
        'Line37
        '
        Me.Line37.Height = 0!
        Me.Line37.Left = 1.338889!
        Me.Line37.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line37.LineWeight = 1.0!
        Me.Line37.Name = "Line37"
        Me.Line37.Top = 5.354167!
        Me.Line37.Width = 3.936805!
        Me.Line37.X1 = 5.275694!
        Me.Line37.X2 = 1.338889!
        Me.Line37.Y1 = 5.354167!
        Me.Line37.Y2 = 5.354167!
        '
        'Line38
        '
        Me.Line38.Height = 0.157639!
        Me.Line38.Left = 6.417361!
        Me.Line38.LineWeight = 1.0!
        Me.Line38.Name = "Line38"
        Me.Line38.Top = 5.196528!
        Me.Line38.Width = 0!
        Me.Line38.X1 = 6.417361!
        Me.Line38.X2 = 6.417361!
        Me.Line38.Y1 = 5.354167!
        Me.Line38.Y2 = 5.196528!
        '
        'Line39
        '
        Me.Line39.Height = 0.157639!
        Me.Line39.Left = 6.417361!
        Me.Line39.LineWeight = 1.0!
        Me.Line39.Name = "Line39"
        Me.Line39.Top = 5.511806!
        Me.Line39.Width = 0!
        Me.Line39.X1 = 6.417361!
        Me.Line39.X2 = 6.417361!
        Me.Line39.Y1 = 5.669445!
        Me.Line39.Y2 = 5.511806!
        '
        'Line40
        '
        Me.Line40.Height = 0.1569448!
        Me.Line40.Left = 6.417361!
        Me.Line40.LineWeight = 1.0!
        Me.Line40.Name = "Line40"
        Me.Line40.Top = 5.827083!
        Me.Line40.Width = 0!
        Me.Line40.X1 = 6.417361!
        Me.Line40.X2 = 6.417361!
        Me.Line40.Y1 = 5.984028!
        Me.Line40.Y2 = 5.827083!
        '
        'Line41
        '
        Me.Line41.Height = 0.1569448!
        Me.Line41.Left = 4.330555!
        Me.Line41.LineWeight = 1.0!
        Me.Line41.Name = "Line41"
        Me.Line41.Top = 5.039583!
        Me.Line41.Width = 0!
        Me.Line41.X1 = 4.330555!
        Me.Line41.X2 = 4.330555!
        Me.Line41.Y1 = 5.039583!
        Me.Line41.Y2 = 5.196528!
        '
        'Line42
        '
        Me.Line42.Height = 0.157639!
        Me.Line42.Left = 4.330555!
        Me.Line42.LineWeight = 1.0!
        Me.Line42.Name = "Line42"
        Me.Line42.Top = 5.354167!
        Me.Line42.Width = 0!
        Me.Line42.X1 = 4.330555!
        Me.Line42.X2 = 4.330555!
        Me.Line42.Y1 = 5.354167!
        Me.Line42.Y2 = 5.511806!
        '
        'Line43
        '
        Me.Line43.Height = 0.1576381!
        Me.Line43.Left = 4.330555!
        Me.Line43.LineWeight = 1.0!
        Me.Line43.Name = "Line43"
        Me.Line43.Top = 5.669445!
        Me.Line43.Width = 0!
        Me.Line43.X1 = 4.330555!
        Me.Line43.X2 = 4.330555!
        Me.Line43.Y1 = 5.669445!
        Me.Line43.Y2 = 5.827083!
        '
        'Line44
        '
        Me.Line44.Height = 0.157639!
        Me.Line44.Left = 2.874305!
        Me.Line44.LineWeight = 1.0!
        Me.Line44.Name = "Line44"
        Me.Line44.Top = 5.196528!
        Me.Line44.Width = 0!
        Me.Line44.X1 = 2.874305!
        Me.Line44.X2 = 2.874305!
        Me.Line44.Y1 = 5.354167!
        Me.Line44.Y2 = 5.196528!
        '
        'Line45
        '
        Me.Line45.Height = 0.157639!
        Me.Line45.Left = 2.874305!
        Me.Line45.LineWeight = 1.0!
        Me.Line45.Name = "Line45"
        Me.Line45.Top = 5.511806!
        Me.Line45.Width = 0!
        Me.Line45.X1 = 2.874305!
        Me.Line45.X2 = 2.874305!
        Me.Line45.Y1 = 5.511806!
        Me.Line45.Y2 = 5.669445!
        '
        'Line46
        '
        Me.Line46.Height = 0!
        Me.Line46.Left = 0.6694444!
        Me.Line46.LineWeight = 1.0!
        Me.Line46.Name = "Line46"
        Me.Line46.Top = 8.306945!
        Me.Line46.Width = 7.086805!
        Me.Line46.X1 = 0.6694444!
        Me.Line46.X2 = 7.75625!
        Me.Line46.Y1 = 8.306945!
        Me.Line46.Y2 = 8.306945!
        '
        'Line47
        '
        Me.Line47.Height = 0.354167!
        Me.Line47.Left = 5.511806!
        Me.Line47.LineWeight = 1.0!
        Me.Line47.Name = "Line47"
        Me.Line47.Top = 7.952778!
        Me.Line47.Width = 0!
        Me.Line47.X1 = 5.511806!
        Me.Line47.X2 = 5.511806!
        Me.Line47.Y1 = 8.306945!
        Me.Line47.Y2 = 7.952778!
        '
        'Line48
        '
        Me.Line48.Height = 0!
        Me.Line48.Left = 5.511806!
        Me.Line48.LineWeight = 1.0!
        Me.Line48.Name = "Line48"
        Me.Line48.Top = 7.952778!
        Me.Line48.Width = 2.244444!
        Me.Line48.X1 = 5.511806!
        Me.Line48.X2 = 7.75625!
        Me.Line48.Y1 = 7.952778!
        Me.Line48.Y2 = 7.952778!
        '
        'Line49
        '
        Me.Line49.Height = 0!
        Me.Line49.Left = 0.6694444!
        Me.Line49.LineWeight = 1.0!
        Me.Line49.Name = "Line49"
        Me.Line49.Top = 10.19653!
        Me.Line49.Width = 7.086805!
        Me.Line49.X1 = 0.6694444!
        Me.Line49.X2 = 7.75625!
        Me.Line49.Y1 = 10.19653!
        Me.Line49.Y2 = 10.19653!
        '
        'Line50
        '
        Me.Line50.Height = 1.02361!
        Me.Line50.Left = 6.063194!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 10.19653!
        Me.Line50.Width = 0!
        Me.Line50.X1 = 6.063194!
        Me.Line50.X2 = 6.063194!
        Me.Line50.Y1 = 10.19653!
        Me.Line50.Y2 = 11.22014!
        '
        'Line51
        '
        Me.Line51.Height = 0!
        Me.Line51.Left = 6.063194!
        Me.Line51.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line51.LineWeight = 1.0!
        Me.Line51.Name = "Line51"
        Me.Line51.Top = 10.7875!
        Me.Line51.Width = 1.693056!
        Me.Line51.X1 = 6.063194!
        Me.Line51.X2 = 7.75625!
        Me.Line51.Y1 = 10.7875!
        Me.Line51.Y2 = 10.7875!
        '
        'Line52
        '
        Me.Line52.Height = 0.4326401!
        Me.Line52.Left = 4.291667!
        Me.Line52.LineWeight = 1.0!
        Me.Line52.Name = "Line52"
        Me.Line52.Top = 10.7875!
        Me.Line52.Width = 0!
        Me.Line52.X1 = 4.291667!
        Me.Line52.X2 = 4.291667!
        Me.Line52.Y1 = 11.22014!
        Me.Line52.Y2 = 10.7875!
        '
        'Line53
        '
        Me.Line53.Height = 0!
        Me.Line53.Left = 4.291667!
        Me.Line53.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line53.LineWeight = 1.0!
        Me.Line53.Name = "Line53"
        Me.Line53.Top = 11.02361!
        Me.Line53.Width = 1.771527!
        Me.Line53.X1 = 4.291667!
        Me.Line53.X2 = 6.063194!
        Me.Line53.Y1 = 11.02361!
        Me.Line53.Y2 = 11.02361!
        '
        'Label4
        '
        Me.Label4.Height = 0.2756944!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.6694444!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 16pt; font-weight: bold"
        Me.Label4.Text = "FOLKETRYGDEN"
        Me.Label4.Top = 0.1180556!
        Me.Label4.Width = 2.519444!
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.DataField = "Field_1_7"
        Me.CheckBox1.Height = 0.1576389!
        Me.CheckBox1.Left = 6.18125!
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Style = "font-size: 8.5pt; text-align: right"
        Me.CheckBox1.Text = "1.7 Flere arbeidsforhold?"
        Me.CheckBox1.Top = 1.929167!
        Me.CheckBox1.Width = 1.535417!
        '
        'CheckBox2
        '
        Me.CheckBox2.DataField = "Field_2_3_2"
        Me.CheckBox2.Height = 0.1965278!
        Me.CheckBox2.Left = 5.354167!
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Style = "font-size: 8.5pt"
        Me.CheckBox2.Text = "ICPC-2"
        Me.CheckBox2.Top = 2.834722!
        Me.CheckBox2.Width = 0.7875!
        '
        'CheckBox3
        '
        Me.CheckBox3.DataField = "Field_2_3_1"
        Me.CheckBox3.Height = 0.1972222!
        Me.CheckBox3.Left = 5.354167!
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Style = "font-size: 8.5pt"
        Me.CheckBox3.Text = "ICD-10"
        Me.CheckBox3.Top = 2.6375!
        Me.CheckBox3.Width = 0.7479166!
        '
        'Label17
        '
        Me.Label17.ClassName = "Mini"
        Me.Label17.Height = 0.1576389!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.7083333!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label17.Text = "1"
        Me.Label17.Top = 1.220139!
        Me.Label17.Width = 0.5513889!
        '
        'Label18
        '
        Me.Label18.ClassName = "Mini"
        Me.Label18.Height = 0.8659722!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 0.7083333!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label18.Text = "Om personen og arbeids- forholdet"
        Me.Label18.Top = 1.377778!
        Me.Label18.Width = 0.5513889!
        '
        'Label19
        '
        Me.Label19.ClassName = "Mini"
        Me.Label19.Height = 0.1569444!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 0.7083333!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label19.Text = "2"
        Me.Label19.Top = 2.480556!
        Me.Label19.Width = 0.5513889!
        '
        'Label20
        '
        Me.Label20.ClassName = "Mini"
        Me.Label20.Height = 0.8666667!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 0.7083333!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label20.Text = "Medisinsk vurdering"
        Me.Label20.Top = 2.6375!
        Me.Label20.Width = 0.5909722!
        '
        'Label21
        '
        Me.Label21.ClassName = "Mini"
        Me.Label21.Height = 0.1569444!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 0.7083333!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label21.Text = "3"
        Me.Label21.Top = 4.409722!
        Me.Label21.Width = 0.5513889!
        '
        'Label23
        '
        Me.Label23.ClassName = "Mini"
        Me.Label23.Height = 0.1576389!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 0.7083333!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label23.Text = "4"
        Me.Label23.Top = 5.078472!
        Me.Label23.Width = 0.5513889!
        '
        'Label24
        '
        Me.Label24.ClassName = "Mini"
        Me.Label24.Height = 0.8659722!
        Me.Label24.HyperLink = Nothing
        Me.Label24.Left = 0.7083333!
        Me.Label24.Name = "Label24"
        Me.Label24.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label24.Text = "Friskmel- dingsplan"
        Me.Label24.Top = 5.236111!
        Me.Label24.Width = 0.5909722!
        '
        'Label25
        '
        Me.Label25.ClassName = "Mini"
        Me.Label25.Height = 0.1569444!
        Me.Label25.HyperLink = Nothing
        Me.Label25.Left = 0.7083333!
        Me.Label25.Name = "Label25"
        Me.Label25.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label25.Text = "5"
        Me.Label25.Top = 6.338889!
        Me.Label25.Width = 0.5513889!
        '
        'Label26
        '
        Me.Label26.ClassName = "Mini"
        Me.Label26.Height = 0.1576389!
        Me.Label26.HyperLink = Nothing
        Me.Label26.Left = 0.7083333!
        Me.Label26.Name = "Label26"
        Me.Label26.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label26.Text = "6"
        Me.Label26.Top = 8.346528!
        Me.Label26.Width = 0.5513889!
        '
        'Label27
        '
        Me.Label27.ClassName = "Mini"
        Me.Label27.Height = 0.1576389!
        Me.Label27.HyperLink = Nothing
        Me.Label27.Left = 0.7083333!
        Me.Label27.Name = "Label27"
        Me.Label27.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label27.Text = "7"
        Me.Label27.Top = 10.23611!
        Me.Label27.Width = 0.5513889!
        '
        'Label28
        '
        Me.Label28.ClassName = "Mini"
        Me.Label28.Height = 0.8666667!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 0.7083333!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label28.Text = "Veiledning til arbeids- giver/- arbeids- taker"
        Me.Label28.Top = 6.495833!
        Me.Label28.Width = 0.5909722!
        '
        'Label29
        '
        Me.Label29.ClassName = "Mini"
        Me.Label29.Height = 0.8659722!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 0.7083333!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label29.Text = "Melding til NAV"
        Me.Label29.Top = 8.504167!
        Me.Label29.Width = 0.5513889!
        '
        'CheckBox4
        '
        Me.CheckBox4.DataField = "Field_2_4"
        Me.CheckBox4.Height = 0.1576389!
        Me.CheckBox4.Left = 7.519444!
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Style = "text-align: right"
        Me.CheckBox4.Text = Nothing
        Me.CheckBox4.Top = 2.598611!
        Me.CheckBox4.Width = 0.1972222!
        '
        'CheckBox5
        '
        Me.CheckBox5.DataField = "Field_2_5"
        Me.CheckBox5.Height = 0.1576389!
        Me.CheckBox5.Left = 7.519444!
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Style = "text-align: right"
        Me.CheckBox5.Text = Nothing
        Me.CheckBox5.Top = 2.913194!
        Me.CheckBox5.Width = 0.1972222!
        '
        'CheckBox6
        '
        Me.CheckBox6.DataField = "Field_2_6_1"
        Me.CheckBox6.Height = 0.1576389!
        Me.CheckBox6.Left = 6.653472!
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Style = "text-align: right"
        Me.CheckBox6.Text = Nothing
        Me.CheckBox6.Top = 3.228472!
        Me.CheckBox6.Width = 0.1972222!
        '
        'Label36
        '
        Me.Label36.ClassName = "Mini"
        Me.Label36.Height = 0.3145833!
        Me.Label36.HyperLink = Nothing
        Me.Label36.Left = 1.377778!
        Me.Label36.Name = "Label36"
        Me.Label36.Style = "font-family: Calibri; font-size: 16pt; font-weight: bold; ddo-char-set: 1"
        Me.Label36.Text = "Ja"
        Me.Label36.Top = 3.622222!
        Me.Label36.Width = 0.2756944!
        '
        'Label37
        '
        Me.Label37.ClassName = "Mini"
        Me.Label37.Height = 0.3145833!
        Me.Label37.HyperLink = Nothing
        Me.Label37.Left = 4.409722!
        Me.Label37.Name = "Label37"
        Me.Label37.Style = "font-family: Calibri; font-size: 16pt; font-weight: bold; ddo-char-set: 1"
        Me.Label37.Text = "Nei"
        Me.Label37.Top = 3.622222!
        Me.Label37.Width = 0.3541667!
        '
        'Label38
        '
        Me.Label38.ClassName = "Mini"
        Me.Label38.Height = 0.1576389!
        Me.Label38.HyperLink = Nothing
        Me.Label38.Left = 2.086806!
        Me.Label38.Name = "Label38"
        Me.Label38.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label38.Text = "2.7 Aktivitet er mulig f.o.m."
        Me.Label38.Top = 3.661111!
        Me.Label38.Width = 1.299306!
        '
        'Label39
        '
        Me.Label39.ClassName = "Mini"
        Me.Label39.Height = 0.1576389!
        Me.Label39.HyperLink = Nothing
        Me.Label39.Left = 2.086806!
        Me.Label39.Name = "Label39"
        Me.Label39.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label39.Text = "Gi veiledning i pkt. 5."
        Me.Label39.Top = 4.094444!
        Me.Label39.Width = 1.299306!
        '
        'Line54
        '
        Me.Line54.Height = 0!
        Me.Line54.Left = 2.086806!
        Me.Line54.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line54.LineWeight = 1.0!
        Me.Line54.Name = "Line54"
        Me.Line54.Top = 4.094444!
        Me.Line54.Width = 1.338194!
        Me.Line54.X1 = 2.086806!
        Me.Line54.X2 = 3.425!
        Me.Line54.Y1 = 4.094444!
        Me.Line54.Y2 = 4.094444!
        '
        'Label42
        '
        Me.Label42.ClassName = "Mini"
        Me.Label42.Height = 0.1576389!
        Me.Label42.HyperLink = Nothing
        Me.Label42.Left = 4.566667!
        Me.Label42.Name = "Label42"
        Me.Label42.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label42.Text = "2.9 Arbeidsfør etter endt periode"
        Me.Label42.Top = 4.2125!
        Me.Label42.Width = 1.575!
        '
        'Label45
        '
        Me.Label45.ClassName = "Mini"
        Me.Label45.Height = 0.1576389!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 1.377778!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = "font-family: Calibri; font-size: 8pt; font-weight: bold; ddo-char-set: 1"
        Me.Label45.Text = "(Gjelder arbeidsgiverperioden)"
        Me.Label45.Top = 4.60625!
        Me.Label45.Width = 1.535417!
        '
        'Label46
        '
        Me.Label46.ClassName = "Mini"
        Me.Label46.Height = 0.2756944!
        Me.Label46.HyperLink = Nothing
        Me.Label46.Left = 1.377778!
        Me.Label46.Name = "Label46"
        Me.Label46.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label46.Text = "De medisinske vilkår for sykmelding er til stede, men sykmelding kan unngås om ar" & _
            "beidsplassen tilrettelegger i henhold til råd gitt i pkt 5 i perioden som er ang" & _
            "itt."
        Me.Label46.Top = 4.763889!
        Me.Label46.Width = 3.81875!
        '
        'Label52
        '
        Me.Label52.ClassName = "Mini"
        Me.Label52.Height = 0.1576389!
        Me.Label52.HyperLink = Nothing
        Me.Label52.Left = 1.377778!
        Me.Label52.Name = "Label52"
        Me.Label52.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label52.Text = "a)"
        Me.Label52.Top = 5.196528!
        Me.Label52.Width = 0.1576389!
        '
        'Label53
        '
        Me.Label53.ClassName = "Mini"
        Me.Label53.Height = 0.1576389!
        Me.Label53.HyperLink = Nothing
        Me.Label53.Left = 1.377778!
        Me.Label53.Name = "Label53"
        Me.Label53.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label53.Text = "b)"
        Me.Label53.Top = 5.511806!
        Me.Label53.Width = 0.1576389!
        '
        'Label59
        '
        Me.Label59.ClassName = "Mini"
        Me.Label59.Height = 0.1576389!
        Me.Label59.HyperLink = Nothing
        Me.Label59.Left = 1.377778!
        Me.Label59.Name = "Label59"
        Me.Label59.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label59.Text = "4.3 Sykmelding på enkeltstående behandlingsdager"
        Me.Label59.Top = 5.7875!
        Me.Label59.Width = 2.874305!
        '
        'CheckBox8
        '
        Me.CheckBox8.DataField = "Field_4_5"
        Me.CheckBox8.Height = 0.1965278!
        Me.CheckBox8.Left = 1.377778!
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Style = "font-size: 8.5pt"
        Me.CheckBox8.Text = "4.4 Arbeidsfør etter endt periode"
        Me.CheckBox8.Top = 6.063194!
        Me.CheckBox8.Width = 1.929167!
        '
        'Label60
        '
        Me.Label60.ClassName = "Mini"
        Me.Label60.Height = 0.1576389!
        Me.Label60.HyperLink = Nothing
        Me.Label60.Left = 3.425!
        Me.Label60.Name = "Label60"
        Me.Label60.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label60.Text = "Eventuelle innspill til arbeidsgiver gis i pkt. 5 (f.eks. behov for tilrettelegging" & _
            " i etterkant)"
        Me.Label60.Top = 6.102083!
        Me.Label60.Width = 4.173611!
        '
        'CheckBox9
        '
        Me.CheckBox9.DataField = "Field_5_1"
        Me.CheckBox9.Height = 0.1576389!
        Me.CheckBox9.Left = 7.519444!
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Style = "text-align: right"
        Me.CheckBox9.Text = Nothing
        Me.CheckBox9.Top = 8.149305!
        Me.CheckBox9.Width = 0.1972222!
        '
        'CheckBox10
        '
        Me.CheckBox10.DataField = "Field_6_1"
        Me.CheckBox10.Height = 0.3214725!
        Me.CheckBox10.Left = 1.377778!
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Style = "font-size: 8.5pt"
        Me.CheckBox10.Text = "6.1 Erklæring senest ved 8 uker når medisinske grunner er til hinder for arbeids-" & _
            " relatert aktivitet"
        Me.CheckBox10.Top = 8.346528!
        Me.CheckBox10.Width = 4.465222!
        '
        'CheckBox11
        '
        Me.CheckBox11.DataField = "Field_6_2"
        Me.CheckBox11.Height = 0.3330006!
        Me.CheckBox11.Left = 1.378!
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Style = "font-size: 8.5pt"
        Me.CheckBox11.Text = "6.2 Annen informasjon til NAV, f.eks.om forhold på arbeidsplassen er til hinder f" & _
            "or arbeidsrelatert aktivitet"
        Me.CheckBox11.Top = 8.668!
        Me.CheckBox11.Width = 4.465001!
        '
        'Label65
        '
        Me.Label65.ClassName = "Mini"
        Me.Label65.Height = 0.1576389!
        Me.Label65.HyperLink = Nothing
        Me.Label65.Left = 1.377778!
        Me.Label65.Name = "Label65"
        Me.Label65.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label65.Text = "7.1 Dato, sykmelderens navn, adresse og telefonnummer"
        Me.Label65.Top = 10.35417!
        Me.Label65.Width = 2.874305!
        '
        'CheckBox12
        '
        Me.CheckBox12.DataField = "Field_0_1"
        Me.CheckBox12.Height = 0.1576389!
        Me.CheckBox12.Left = 1.338889!
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Style = ""
        Me.CheckBox12.Text = Nothing
        Me.CheckBox12.Top = 1.023611!
        Me.CheckBox12.Width = 0.1569444!
        '
        'Label71
        '
        Me.Label71.ClassName = "Mini"
        Me.Label71.Height = 0.1576389!
        Me.Label71.HyperLink = Nothing
        Me.Label71.Left = 1.495833!
        Me.Label71.Name = "Label71"
        Me.Label71.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label71.Text = "vurdering"
        Me.Label71.Top = 1.023611!
        Me.Label71.Width = 0.5513889!
        '
        'CheckBox13
        '
        Me.CheckBox13.DataField = "Field_0_2"
        Me.CheckBox13.Height = 0.1576389!
        Me.CheckBox13.Left = 3.110417!
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Style = ""
        Me.CheckBox13.Text = Nothing
        Me.CheckBox13.Top = 1.023611!
        Me.CheckBox13.Width = 0.1576389!
        '
        'Label73
        '
        Me.Label73.ClassName = "Mini"
        Me.Label73.Height = 0.1576389!
        Me.Label73.HyperLink = Nothing
        Me.Label73.Left = 3.268055!
        Me.Label73.Name = "Label73"
        Me.Label73.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label73.Text = "vurdering"
        Me.Label73.Top = 1.023611!
        Me.Label73.Width = 0.5506945!
        '
        'Label74
        '
        Me.Label74.ClassName = "Mini"
        Me.Label74.Height = 0.1576389!
        Me.Label74.HyperLink = Nothing
        Me.Label74.Left = 5.315278!
        Me.Label74.Name = "Label74"
        Me.Label74.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label74.Text = "0.3 Påfølgende etter annen"
        Me.Label74.Top = 0.9055555!
        Me.Label74.Width = 1.574306!
        '
        'CheckBox14
        '
        Me.CheckBox14.DataField = "Field_0_3"
        Me.CheckBox14.Height = 0.1576389!
        Me.CheckBox14.Left = 5.315278!
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Style = ""
        Me.CheckBox14.Text = Nothing
        Me.CheckBox14.Top = 1.023611!
        Me.CheckBox14.Width = 0.1569444!
        '
        'Label75
        '
        Me.Label75.ClassName = "Mini"
        Me.Label75.Height = 0.1576389!
        Me.Label75.HyperLink = Nothing
        Me.Label75.Left = 5.472222!
        Me.Label75.Name = "Label75"
        Me.Label75.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label75.Text = "sykemelders vurdering"
        Me.Label75.Top = 1.023611!
        Me.Label75.Width = 1.417361!
        '
        'txtField_1_1
        '
        Me.txtField_1_1.CanGrow = False
        Me.txtField_1_1.DataField = "Field_1_1"
        Me.txtField_1_1.Height = 0.1965278!
        Me.txtField_1_1.Left = 1.377778!
        Me.txtField_1_1.Name = "txtField_1_1"
        Me.txtField_1_1.Text = "Field_1_1"
        Me.txtField_1_1.Top = 1.299306!
        Me.txtField_1_1.Width = 4.724306!
        '
        'txtField_1_2
        '
        Me.txtField_1_2.CanGrow = False
        Me.txtField_1_2.DataField = "Field_1_2"
        Me.txtField_1_2.Height = 0.1965278!
        Me.txtField_1_2.Left = 6.18125!
        Me.txtField_1_2.Name = "txtField_1_2"
        Me.txtField_1_2.Text = "Field_1_2"
        Me.txtField_1_2.Top = 1.299306!
        Me.txtField_1_2.Width = 1.535417!
        '
        'txtField_1_3
        '
        Me.txtField_1_3.CanGrow = False
        Me.txtField_1_3.DataField = "Field_1_3"
        Me.txtField_1_3.Height = 0.1972222!
        Me.txtField_1_3.Left = 1.377778!
        Me.txtField_1_3.Name = "txtField_1_3"
        Me.txtField_1_3.Text = "Field_1_3"
        Me.txtField_1_3.Top = 1.613889!
        Me.txtField_1_3.Width = 1.653472!
        '
        'txtField_1_4
        '
        Me.txtField_1_4.CanGrow = False
        Me.txtField_1_4.DataField = "Field_1_4"
        Me.txtField_1_4.Height = 0.1972222!
        Me.txtField_1_4.Left = 3.110417!
        Me.txtField_1_4.Name = "txtField_1_4"
        Me.txtField_1_4.Text = "Field_1_4"
        Me.txtField_1_4.Top = 1.613889!
        Me.txtField_1_4.Width = 2.165278!
        '
        'txtField_1_5_1
        '
        Me.txtField_1_5_1.CanGrow = False
        Me.txtField_1_5_1.DataField = "Field_1_5_1"
        Me.txtField_1_5_1.Height = 0.1972222!
        Me.txtField_1_5_1.Left = 5.354167!
        Me.txtField_1_5_1.Name = "txtField_1_5_1"
        Me.txtField_1_5_1.Text = "Field_1_5_1"
        Me.txtField_1_5_1.Top = 1.613889!
        Me.txtField_1_5_1.Width = 1.023611!
        '
        'txtField_1_5_2
        '
        Me.txtField_1_5_2.CanGrow = False
        Me.txtField_1_5_2.DataField = "Field_1_5_2"
        Me.txtField_1_5_2.Height = 0.1972222!
        Me.txtField_1_5_2.Left = 6.771528!
        Me.txtField_1_5_2.Name = "txtField_1_5_2"
        Me.txtField_1_5_2.Text = "Field_1_5_2"
        Me.txtField_1_5_2.Top = 1.613889!
        Me.txtField_1_5_2.Width = 0.9055555!
        '
        'txtField_1_6
        '
        Me.txtField_1_6.DataField = "Field_1_6"
        Me.txtField_1_6.Height = 0.1965278!
        Me.txtField_1_6.Left = 1.377778!
        Me.txtField_1_6.Name = "txtField_1_6"
        Me.txtField_1_6.Text = "Field_1_6"
        Me.txtField_1_6.Top = 1.929167!
        Me.txtField_1_6.Width = 4.724306!
        '
        'txtField_1_8
        '
        Me.txtField_1_8.CanGrow = False
        Me.txtField_1_8.DataField = "Field_1_8"
        Me.txtField_1_8.Height = 0.1972222!
        Me.txtField_1_8.Left = 1.377778!
        Me.txtField_1_8.Name = "txtField_1_8"
        Me.txtField_1_8.Text = "Field_1_8"
        Me.txtField_1_8.Top = 2.24375!
        Me.txtField_1_8.Width = 3.897917!
        '
        'txtField_1_9
        '
        Me.txtField_1_9.CanGrow = False
        Me.txtField_1_9.DataField = "Field_1_9"
        Me.txtField_1_9.Height = 0.1576389!
        Me.txtField_1_9.Left = 5.354167!
        Me.txtField_1_9.Name = "txtField_1_9"
        Me.txtField_1_9.Text = "Field_1_9"
        Me.txtField_1_9.Top = 2.24375!
        Me.txtField_1_9.Width = 2.3625!
        '
        'txtField_2_1
        '
        Me.txtField_2_1.CanGrow = False
        Me.txtField_2_1.DataField = "Field_2_1"
        Me.txtField_2_1.Height = 0.7479166!
        Me.txtField_2_1.Left = 1.377778!
        Me.txtField_2_1.Name = "txtField_2_1"
        Me.txtField_2_1.Text = "Field_2_1"
        Me.txtField_2_1.Top = 2.598611!
        Me.txtField_2_1.Width = 3.306944!
        '
        'txtField_2_2
        '
        Me.txtField_2_2.CanGrow = False
        Me.txtField_2_2.DataField = "Field_2_2"
        Me.txtField_2_2.Height = 0.7479166!
        Me.txtField_2_2.Left = 4.763889!
        Me.txtField_2_2.Name = "txtField_2_2"
        Me.txtField_2_2.Text = "Field_2_2"
        Me.txtField_2_2.Top = 2.598611!
        Me.txtField_2_2.Width = 0.5513889!
        '
        'txtField_2_6_2
        '
        Me.txtField_2_6_2.CanGrow = False
        Me.txtField_2_6_2.DataField = "Field_2_6_2"
        Me.txtField_2_6_2.Height = 0.1972222!
        Me.txtField_2_6_2.Left = 6.929167!
        Me.txtField_2_6_2.MultiLine = False
        Me.txtField_2_6_2.Name = "txtField_2_6_2"
        Me.txtField_2_6_2.Text = "Field_2_6_2"
        Me.txtField_2_6_2.Top = 3.188889!
        Me.txtField_2_6_2.Width = 0.7875!
        '
        'txtField_2_7
        '
        Me.txtField_2_7.CanGrow = False
        Me.txtField_2_7.DataField = "Field_2_7"
        Me.txtField_2_7.Height = 0.1576389!
        Me.txtField_2_7.Left = 2.086806!
        Me.txtField_2_7.MultiLine = False
        Me.txtField_2_7.Name = "txtField_2_7"
        Me.txtField_2_7.Style = "text-align: center"
        Me.txtField_2_7.Text = "Field_2_7"
        Me.txtField_2_7.Top = 3.858333!
        Me.txtField_2_7.Width = 1.299306!
        '
        'txtField_2_8_1
        '
        Me.txtField_2_8_1.CanGrow = False
        Me.txtField_2_8_1.DataField = "Field_2_8_1"
        Me.txtField_2_8_1.Height = 0.1965278!
        Me.txtField_2_8_1.Left = 5.275694!
        Me.txtField_2_8_1.MultiLine = False
        Me.txtField_2_8_1.Name = "txtField_2_8_1"
        Me.txtField_2_8_1.Style = "text-align: center"
        Me.txtField_2_8_1.Text = "Field_2_8_1"
        Me.txtField_2_8_1.Top = 3.897917!
        Me.txtField_2_8_1.Width = 1.102083!
        '
        'txtField_2_8_2
        '
        Me.txtField_2_8_2.CanGrow = False
        Me.txtField_2_8_2.DataField = "Field_2_8_2"
        Me.txtField_2_8_2.Height = 0.1965278!
        Me.txtField_2_8_2.Left = 6.456944!
        Me.txtField_2_8_2.MultiLine = False
        Me.txtField_2_8_2.Name = "txtField_2_8_2"
        Me.txtField_2_8_2.Style = "text-align: center"
        Me.txtField_2_8_2.Text = "Field_2_8_2"
        Me.txtField_2_8_2.Top = 3.897917!
        Me.txtField_2_8_2.Width = 1.0625!
        '
        'txtField_3_1_1
        '
        Me.txtField_3_1_1.CanGrow = False
        Me.txtField_3_1_1.DataField = "Field_3_1_1"
        Me.txtField_3_1_1.Height = 0.1965278!
        Me.txtField_3_1_1.Left = 5.275694!
        Me.txtField_3_1_1.MultiLine = False
        Me.txtField_3_1_1.Name = "txtField_3_1_1"
        Me.txtField_3_1_1.Style = "text-align: center"
        Me.txtField_3_1_1.Text = "Field_3_1_1"
        Me.txtField_3_1_1.Top = 4.527778!
        Me.txtField_3_1_1.Width = 1.102083!
        '
        'txtField_3_1_2
        '
        Me.txtField_3_1_2.CanGrow = False
        Me.txtField_3_1_2.DataField = "Field_3_1_2"
        Me.txtField_3_1_2.Height = 0.1965278!
        Me.txtField_3_1_2.Left = 6.456944!
        Me.txtField_3_1_2.MultiLine = False
        Me.txtField_3_1_2.Name = "txtField_3_1_2"
        Me.txtField_3_1_2.Style = "text-align: center"
        Me.txtField_3_1_2.Text = "Field_3_1_2"
        Me.txtField_3_1_2.Top = 4.527778!
        Me.txtField_3_1_2.Width = 1.102083!
        '
        'txtField_4_1a_1
        '
        Me.txtField_4_1a_1.DataField = "Field_4_1a_1"
        Me.txtField_4_1a_1.Height = 0.1965278!
        Me.txtField_4_1a_1.Left = 1.575!
        Me.txtField_4_1a_1.MultiLine = False
        Me.txtField_4_1a_1.Name = "txtField_4_1a_1"
        Me.txtField_4_1a_1.Text = "Field_4_1a_1"
        Me.txtField_4_1a_1.Top = 5.157639!
        Me.txtField_4_1a_1.Width = 1.023611!
        '
        'txtField_4_1a_2
        '
        Me.txtField_4_1a_2.DataField = "Field_4_1a_2"
        Me.txtField_4_1a_2.Height = 0.1965278!
        Me.txtField_4_1a_2.Left = 2.913194!
        Me.txtField_4_1a_2.MultiLine = False
        Me.txtField_4_1a_2.Name = "txtField_4_1a_2"
        Me.txtField_4_1a_2.Text = "Field_4_1a_2"
        Me.txtField_4_1a_2.Top = 5.157639!
        Me.txtField_4_1a_2.Width = 0.9847222!
        '
        'txtField_4_1a_3
        '
        Me.txtField_4_1a_3.DataField = "Field_4_1a_3"
        Me.txtField_4_1a_3.Height = 0.1576389!
        Me.txtField_4_1a_3.Left = 4.370139!
        Me.txtField_4_1a_3.Name = "txtField_4_1a_3"
        Me.txtField_4_1a_3.Text = "Field_4_1a_3"
        Me.txtField_4_1a_3.Top = 5.157639!
        Me.txtField_4_1a_3.Width = 0.8659722!
        '
        'txtField_4_1b_1
        '
        Me.txtField_4_1b_1.DataField = "Field_4_1b_1"
        Me.txtField_4_1b_1.Height = 0.1965278!
        Me.txtField_4_1b_1.Left = 1.575!
        Me.txtField_4_1b_1.MultiLine = False
        Me.txtField_4_1b_1.Name = "txtField_4_1b_1"
        Me.txtField_4_1b_1.Text = "Field_4_1b_1"
        Me.txtField_4_1b_1.Top = 5.433333!
        Me.txtField_4_1b_1.Width = 0.9840278!
        '
        'txtField_4_1b_2
        '
        Me.txtField_4_1b_2.DataField = "Field_4_1b_2"
        Me.txtField_4_1b_2.Height = 0.1965278!
        Me.txtField_4_1b_2.Left = 2.913194!
        Me.txtField_4_1b_2.MultiLine = False
        Me.txtField_4_1b_2.Name = "txtField_4_1b_2"
        Me.txtField_4_1b_2.Text = "Field_4_1b_2"
        Me.txtField_4_1b_2.Top = 5.433333!
        Me.txtField_4_1b_2.Width = 0.9847222!
        '
        'txtField_4_1b_3
        '
        Me.txtField_4_1b_3.DataField = "Field_4_1b_3"
        Me.txtField_4_1b_3.Height = 0.1576389!
        Me.txtField_4_1b_3.Left = 4.370139!
        Me.txtField_4_1b_3.Name = "txtField_4_1b_3"
        Me.txtField_4_1b_3.Text = "Field_4_1b_3"
        Me.txtField_4_1b_3.Top = 5.472222!
        Me.txtField_4_1b_3.Width = 0.8659722!
        '
        'txtField_4_2_1
        '
        Me.txtField_4_2_1.DataField = "Field_4_2_1"
        Me.txtField_4_2_1.Height = 0.1979167!
        Me.txtField_4_2_1.Left = 5.3125!
        Me.txtField_4_2_1.MultiLine = False
        Me.txtField_4_2_1.Name = "txtField_4_2_1"
        Me.txtField_4_2_1.Text = "Field_4_2_1"
        Me.txtField_4_2_1.Top = 5.15625!
        Me.txtField_4_2_1.Visible = False
        Me.txtField_4_2_1.Width = 0.9791667!
        '
        'txtField_4_2_2
        '
        Me.txtField_4_2_2.DataField = "Field_4_2_2"
        Me.txtField_4_2_2.Height = 0.1965278!
        Me.txtField_4_2_2.Left = 6.456944!
        Me.txtField_4_2_2.MultiLine = False
        Me.txtField_4_2_2.Name = "txtField_4_2_2"
        Me.txtField_4_2_2.Text = "Field_4_2_2"
        Me.txtField_4_2_2.Top = 5.157639!
        Me.txtField_4_2_2.Visible = False
        Me.txtField_4_2_2.Width = 0.9840278!
        '
        'txtField_4_3_1
        '
        Me.txtField_4_3_1.DataField = "Field_4_3_1"
        Me.txtField_4_3_1.Height = 0.1972222!
        Me.txtField_4_3_1.Left = 5.315278!
        Me.txtField_4_3_1.MultiLine = False
        Me.txtField_4_3_1.Name = "txtField_4_3_1"
        Me.txtField_4_3_1.Text = "Field_4_3_1"
        Me.txtField_4_3_1.Top = 5.472222!
        Me.txtField_4_3_1.Width = 0.9840278!
        '
        'txtField_4_3_2
        '
        Me.txtField_4_3_2.DataField = "Field_4_3_2"
        Me.txtField_4_3_2.Height = 0.1972222!
        Me.txtField_4_3_2.Left = 6.456944!
        Me.txtField_4_3_2.MultiLine = False
        Me.txtField_4_3_2.Name = "txtField_4_3_2"
        Me.txtField_4_3_2.Text = "Field_4_3_2"
        Me.txtField_4_3_2.Top = 5.472222!
        Me.txtField_4_3_2.Width = 0.9840278!
        '
        'txtField_4_4_1
        '
        Me.txtField_4_4_1.DataField = "Field_4_4_1"
        Me.txtField_4_4_1.Height = 0.1965278!
        Me.txtField_4_4_1.Left = 4.370139!
        Me.txtField_4_4_1.Name = "txtField_4_4_1"
        Me.txtField_4_4_1.Text = "Field_4_4_1"
        Me.txtField_4_4_1.Top = 5.7875!
        Me.txtField_4_4_1.Width = 0.8659722!
        '
        'txtField_4_4_2
        '
        Me.txtField_4_4_2.DataField = "Field_4_4_2"
        Me.txtField_4_4_2.Height = 0.1965278!
        Me.txtField_4_4_2.Left = 5.315278!
        Me.txtField_4_4_2.MultiLine = False
        Me.txtField_4_4_2.Name = "txtField_4_4_2"
        Me.txtField_4_4_2.Text = "Field_4_4_2"
        Me.txtField_4_4_2.Top = 5.7875!
        Me.txtField_4_4_2.Width = 0.9840278!
        '
        'txtField_4_4_3
        '
        Me.txtField_4_4_3.DataField = "Field_4_4_3"
        Me.txtField_4_4_3.Height = 0.1965278!
        Me.txtField_4_4_3.Left = 6.456944!
        Me.txtField_4_4_3.MultiLine = False
        Me.txtField_4_4_3.Name = "txtField_4_4_3"
        Me.txtField_4_4_3.Text = "Field_4_4_3"
        Me.txtField_4_4_3.Top = 5.7875!
        Me.txtField_4_4_3.Width = 0.9840278!
        '
        'txtField_5
        '
        Me.txtField_5.CanGrow = False
        Me.txtField_5.DataField = "Field_5"
        Me.txtField_5.Height = 1.377778!
        Me.txtField_5.Left = 1.377778!
        Me.txtField_5.Name = "txtField_5"
        Me.txtField_5.Text = "Field_5"
        Me.txtField_5.Top = 6.575!
        Me.txtField_5.Width = 6.338889!
        '
        'txtField_6_3
        '
        Me.txtField_6_3.CanGrow = False
        Me.txtField_6_3.DataField = "Field_6_3"
        Me.txtField_6_3.Height = 1.156639!
        Me.txtField_6_3.Left = 1.378!
        Me.txtField_6_3.Name = "txtField_6_3"
        Me.txtField_6_3.Text = "Field_6_3"
        Me.txtField_6_3.Top = 9.001!
        Me.txtField_6_3.Width = 4.465!
        '
        'txtField_7_1
        '
        Me.txtField_7_1.CanGrow = False
        Me.txtField_7_1.Height = 0.6694444!
        Me.txtField_7_1.Left = 1.377778!
        Me.txtField_7_1.Name = "txtField_7_1"
        Me.txtField_7_1.Style = "font-size: 8pt"
        Me.txtField_7_1.Text = Nothing
        Me.txtField_7_1.Top = 10.51181!
        Me.txtField_7_1.Width = 2.874305!
        '
        'txtField_7_2
        '
        Me.txtField_7_2.DataField = "Field_7_2"
        Me.txtField_7_2.Height = 0.1972222!
        Me.txtField_7_2.Left = 6.102083!
        Me.txtField_7_2.MultiLine = False
        Me.txtField_7_2.Name = "txtField_7_2"
        Me.txtField_7_2.Text = "Field_7_2"
        Me.txtField_7_2.Top = 10.98403!
        Me.txtField_7_2.Width = 0.9847222!
        '
        'Line55
        '
        Me.Line55.Height = 1.88542!
        Me.Line55.Left = 5.875!
        Me.Line55.LineWeight = 1.0!
        Me.Line55.Name = "Line55"
        Me.Line55.Top = 8.3125!
        Me.Line55.Width = 0.005000114!
        Me.Line55.X1 = 5.875!
        Me.Line55.X2 = 5.88!
        Me.Line55.Y1 = 8.3125!
        Me.Line55.Y2 = 10.19792!
        '
        'Label76
        '
        Me.Label76.Height = 0.562583!
        Me.Label76.HyperLink = Nothing
        Me.Label76.Left = 5.906!
        Me.Label76.Name = "Label76"
        Me.Label76.Style = "font-size: 8.25pt"
        Me.Label76.Text = "6.3 Mottat oppfølgings- plan før vurdering av aktivitetskravet ved 8 uker?"
        Me.Label76.Top = 8.347!
        Me.Label76.Width = 1.254417!
        '
        'Label77
        '
        Me.Label77.Height = 0.1979167!
        Me.Label77.HyperLink = Nothing
        Me.Label77.Left = 7.283!
        Me.Label77.Name = "Label77"
        Me.Label77.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label77.Text = "Ja"
        Me.Label77.Top = 8.347!
        Me.Label77.Width = 0.1531668!
        '
        'Label78
        '
        Me.Label78.Height = 0.1979167!
        Me.Label78.HyperLink = Nothing
        Me.Label78.Left = 7.470001!
        Me.Label78.Name = "Label78"
        Me.Label78.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label78.Text = "Nei"
        Me.Label78.Top = 8.347!
        Me.Label78.Width = 0.2259999!
        '
        'CheckBox15
        '
        Me.CheckBox15.DataField = "Field_6_4_1"
        Me.CheckBox15.Height = 0.21875!
        Me.CheckBox15.Left = 7.283!
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Style = ""
        Me.CheckBox15.Text = ""
        Me.CheckBox15.Top = 8.545001!
        Me.CheckBox15.Width = 0.1871665!
        '
        'CheckBox16
        '
        Me.CheckBox16.DataField = "Field_6_4_2"
        Me.CheckBox16.Height = 0.21875!
        Me.CheckBox16.Left = 7.470001!
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Style = ""
        Me.CheckBox16.Text = ""
        Me.CheckBox16.Top = 8.545001!
        Me.CheckBox16.Width = 0.1871665!
        '
        'Label79
        '
        Me.Label79.Height = 0.3129177!
        Me.Label79.HyperLink = Nothing
        Me.Label79.Left = 5.906!
        Me.Label79.Name = "Label79"
        Me.Label79.Style = "font-size: 8.25pt"
        Me.Label79.Text = "6.4 Innkalt til dialog- møte 1?"
        Me.Label79.Top = 8.972083!
        Me.Label79.Width = 1.254417!
        '
        'Label80
        '
        Me.Label80.Height = 0.1979167!
        Me.Label80.HyperLink = Nothing
        Me.Label80.Left = 7.283!
        Me.Label80.Name = "Label80"
        Me.Label80.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label80.Text = "Ja"
        Me.Label80.Top = 8.826251!
        Me.Label80.Width = 0.1531668!
        '
        'Label81
        '
        Me.Label81.Height = 0.1979167!
        Me.Label81.HyperLink = Nothing
        Me.Label81.Left = 7.470001!
        Me.Label81.Name = "Label81"
        Me.Label81.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label81.Text = "Nei"
        Me.Label81.Top = 8.826251!
        Me.Label81.Width = 0.2259998!
        '
        'CheckBox17
        '
        Me.CheckBox17.DataField = "Field_6_5_1"
        Me.CheckBox17.Height = 0.21875!
        Me.CheckBox17.Left = 7.283!
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Style = ""
        Me.CheckBox17.Text = ""
        Me.CheckBox17.Top = 9.024251!
        Me.CheckBox17.Width = 0.1871665!
        '
        'CheckBox18
        '
        Me.CheckBox18.DataField = "Field_6_5_2"
        Me.CheckBox18.Height = 0.21875!
        Me.CheckBox18.Left = 7.470001!
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Style = ""
        Me.CheckBox18.Text = ""
        Me.CheckBox18.Top = 9.024251!
        Me.CheckBox18.Width = 0.1871665!
        '
        'Label82
        '
        Me.Label82.Height = 0.166666!
        Me.Label82.HyperLink = Nothing
        Me.Label82.Left = 5.906!
        Me.Label82.Name = "Label82"
        Me.Label82.Style = "font-size: 8.25pt"
        Me.Label82.Text = "Hvis Ja, deltok du?"
        Me.Label82.Top = 9.431001!
        Me.Label82.Width = 1.254417!
        '
        'Label83
        '
        Me.Label83.Height = 0.1979167!
        Me.Label83.HyperLink = Nothing
        Me.Label83.Left = 7.283!
        Me.Label83.Name = "Label83"
        Me.Label83.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label83.Text = "Ja"
        Me.Label83.Top = 9.243001!
        Me.Label83.Width = 0.1531668!
        '
        'Label84
        '
        Me.Label84.Height = 0.1979167!
        Me.Label84.HyperLink = Nothing
        Me.Label84.Left = 7.470001!
        Me.Label84.Name = "Label84"
        Me.Label84.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label84.Text = "Nei"
        Me.Label84.Top = 9.243001!
        Me.Label84.Width = 0.2259998!
        '
        'CheckBox19
        '
        Me.CheckBox19.DataField = "Field_6_6_1"
        Me.CheckBox19.Height = 0.21875!
        Me.CheckBox19.Left = 7.283!
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Style = ""
        Me.CheckBox19.Text = ""
        Me.CheckBox19.Top = 9.441001!
        Me.CheckBox19.Width = 0.1871665!
        '
        'CheckBox20
        '
        Me.CheckBox20.DataField = "Field_6_6_2"
        Me.CheckBox20.Height = 0.21875!
        Me.CheckBox20.Left = 7.470001!
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Style = ""
        Me.CheckBox20.Text = ""
        Me.CheckBox20.Top = 9.441001!
        Me.CheckBox20.Width = 0.1871665!
        '
        'Label85
        '
        Me.Label85.Height = 0.166666!
        Me.Label85.HyperLink = Nothing
        Me.Label85.Left = 5.906!
        Me.Label85.Name = "Label85"
        Me.Label85.Style = "font-size: 8.25pt"
        Me.Label85.Text = "Hvis Nei, angi årsak:"
        Me.Label85.Top = 9.598001!
        Me.Label85.Width = 1.254417!
        '
        'txtField_6_6_3
        '
        Me.txtField_6_6_3.CanGrow = False
        Me.txtField_6_6_3.DataField = "Field_6_6_3"
        Me.txtField_6_6_3.Height = 0.3930006!
        Me.txtField_6_6_3.Left = 5.906!
        Me.txtField_6_6_3.Name = "txtField_6_6_3"
        Me.txtField_6_6_3.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtField_6_6_3.Text = "Field_6_6_3"
        Me.txtField_6_6_3.Top = 9.765!
        Me.txtField_6_6_3.Width = 1.811!
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0!
        Me.PageFooter.Name = "PageFooter"
        '
        'rpt_NAV080704
        '
        Me.MasterReport = False
        OleDBDataSource1.ConnectionString = Nothing
        OleDBDataSource1.SQL = Nothing
        Me.DataSource = OleDBDataSource1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0!
        Me.PageSettings.Margins.Left = 0!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.266666!
        Me.PrintWidth = 8.194445!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: b" & _
                    "old; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-wei" & _
                    "ght: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: b" & _
                    "old; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: i" & _
                    "nherit; font-size: 8pt; font-size-adjust: inherit; font-stretch: inherit", "Mini", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial Narrow; font-style: inherit; font-variant: inherit; font-weig" & _
                    "ht: inherit; font-size-adjust: inherit; font-stretch: inherit", "Mini Narrow", "Normal"))
        CType(Me.Label72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label68, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label66, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label75, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_5_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_5_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_2_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_2_6_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_2_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_2_8_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_2_8_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_3_1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_3_1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_1a_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_1a_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_1a_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_1b_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_1b_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_1b_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_2_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_3_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_3_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_4_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_4_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_4_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_6_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_7_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_7_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label78, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label79, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label80, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label82, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label83, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label84, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label85, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_6_6_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
#End Region

End Class
