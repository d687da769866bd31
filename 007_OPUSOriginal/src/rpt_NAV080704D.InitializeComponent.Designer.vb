Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rpt_NAV080704D
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim OleDBDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rpt_NAV080704D))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Shape2 = New DataDynamics.ActiveReports.Shape
        Me.Shape3 = New DataDynamics.ActiveReports.Shape
        Me.txtField_1_8 = New DataDynamics.ActiveReports.TextBox
        Me.Label125 = New DataDynamics.ActiveReports.Label
        Me.Label121 = New DataDynamics.ActiveReports.Label
        Me.Label120 = New DataDynamics.ActiveReports.Label
        Me.Label116 = New DataDynamics.ActiveReports.Label
        Me.Label105 = New DataDynamics.ActiveReports.Label
        Me.Label100 = New DataDynamics.ActiveReports.Label
        Me.Label99 = New DataDynamics.ActiveReports.Label
        Me.Label94 = New DataDynamics.ActiveReports.Label
        Me.Label93 = New DataDynamics.ActiveReports.Label
        Me.txtField_8_2 = New DataDynamics.ActiveReports.TextBox
        Me.Label91 = New DataDynamics.ActiveReports.Label
        Me.Label90 = New DataDynamics.ActiveReports.Label
        Me.Label78 = New DataDynamics.ActiveReports.Label
        Me.txtField_4_4_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_4_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_4_3 = New DataDynamics.ActiveReports.TextBox
        Me.Label76 = New DataDynamics.ActiveReports.Label
        Me.txtField_7_1 = New DataDynamics.ActiveReports.TextBox
        Me.Label65 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.Label72 = New DataDynamics.ActiveReports.Label
        Me.Label70 = New DataDynamics.ActiveReports.Label
        Me.Label69 = New DataDynamics.ActiveReports.Label
        Me.Label66 = New DataDynamics.ActiveReports.Label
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
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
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
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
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
        Me.Line49 = New DataDynamics.ActiveReports.Line
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.CheckBox1 = New DataDynamics.ActiveReports.CheckBox
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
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
        Me.txtField_1_9 = New DataDynamics.ActiveReports.TextBox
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
        Me.Line55 = New DataDynamics.ActiveReports.Line
        Me.Line56 = New DataDynamics.ActiveReports.Line
        Me.Line57 = New DataDynamics.ActiveReports.Line
        Me.Line59 = New DataDynamics.ActiveReports.Line
        Me.txtDato = New DataDynamics.ActiveReports.TextBox
        Me.Line60 = New DataDynamics.ActiveReports.Line
        Me.Line61 = New DataDynamics.ActiveReports.Line
        Me.Line62 = New DataDynamics.ActiveReports.Line
        Me.Line63 = New DataDynamics.ActiveReports.Line
        Me.Line64 = New DataDynamics.ActiveReports.Line
        Me.Line65 = New DataDynamics.ActiveReports.Line
        Me.Line66 = New DataDynamics.ActiveReports.Line
        Me.Line67 = New DataDynamics.ActiveReports.Line
        Me.Line68 = New DataDynamics.ActiveReports.Line
        Me.Line69 = New DataDynamics.ActiveReports.Line
        Me.Line71 = New DataDynamics.ActiveReports.Line
        Me.Line73 = New DataDynamics.ActiveReports.Line
        Me.Line74 = New DataDynamics.ActiveReports.Line
        Me.Line76 = New DataDynamics.ActiveReports.Line
        Me.Label77 = New DataDynamics.ActiveReports.Label
        Me.Label79 = New DataDynamics.ActiveReports.Label
        Me.CheckBox15 = New DataDynamics.ActiveReports.CheckBox
        Me.Label81 = New DataDynamics.ActiveReports.Label
        Me.CheckBox16 = New DataDynamics.ActiveReports.CheckBox
        Me.Label82 = New DataDynamics.ActiveReports.Label
        Me.CheckBox17 = New DataDynamics.ActiveReports.CheckBox
        Me.Label83 = New DataDynamics.ActiveReports.Label
        Me.Label84 = New DataDynamics.ActiveReports.Label
        Me.CheckBox18 = New DataDynamics.ActiveReports.CheckBox
        Me.Label85 = New DataDynamics.ActiveReports.Label
        Me.Label86 = New DataDynamics.ActiveReports.Label
        Me.CheckBox19 = New DataDynamics.ActiveReports.CheckBox
        Me.Label87 = New DataDynamics.ActiveReports.Label
        Me.Label88 = New DataDynamics.ActiveReports.Label
        Me.CheckBox20 = New DataDynamics.ActiveReports.CheckBox
        Me.Label89 = New DataDynamics.ActiveReports.Label
        Me.CheckBox21 = New DataDynamics.ActiveReports.CheckBox
        Me.txtField_8_1_8 = New DataDynamics.ActiveReports.TextBox
        Me.Label92 = New DataDynamics.ActiveReports.Label
        Me.Line77 = New DataDynamics.ActiveReports.Line
        Me.txtField_8_3 = New DataDynamics.ActiveReports.TextBox
        Me.CheckBox22 = New DataDynamics.ActiveReports.CheckBox
        Me.Label95 = New DataDynamics.ActiveReports.Label
        Me.Label96 = New DataDynamics.ActiveReports.Label
        Me.Label97 = New DataDynamics.ActiveReports.Label
        Me.Label98 = New DataDynamics.ActiveReports.Label
        Me.CheckBox23 = New DataDynamics.ActiveReports.CheckBox
        Me.CheckBox24 = New DataDynamics.ActiveReports.CheckBox
        Me.Line79 = New DataDynamics.ActiveReports.Line
        Me.txtField_8_5_3 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_8_6 = New DataDynamics.ActiveReports.TextBox
        Me.Label101 = New DataDynamics.ActiveReports.Label
        Me.Label102 = New DataDynamics.ActiveReports.Label
        Me.CheckBox25 = New DataDynamics.ActiveReports.CheckBox
        Me.Label103 = New DataDynamics.ActiveReports.Label
        Me.CheckBox26 = New DataDynamics.ActiveReports.CheckBox
        Me.Label104 = New DataDynamics.ActiveReports.Label
        Me.Line80 = New DataDynamics.ActiveReports.Line
        Me.txtField_8_8_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_8_8_2 = New DataDynamics.ActiveReports.TextBox
        Me.Label106 = New DataDynamics.ActiveReports.Label
        Me.Line81 = New DataDynamics.ActiveReports.Line
        Me.Label107 = New DataDynamics.ActiveReports.Label
        Me.CheckBox27 = New DataDynamics.ActiveReports.CheckBox
        Me.Label108 = New DataDynamics.ActiveReports.Label
        Me.Label109 = New DataDynamics.ActiveReports.Label
        Me.CheckBox28 = New DataDynamics.ActiveReports.CheckBox
        Me.Label110 = New DataDynamics.ActiveReports.Label
        Me.Label111 = New DataDynamics.ActiveReports.Label
        Me.CheckBox29 = New DataDynamics.ActiveReports.CheckBox
        Me.Label112 = New DataDynamics.ActiveReports.Label
        Me.CheckBox30 = New DataDynamics.ActiveReports.CheckBox
        Me.Label113 = New DataDynamics.ActiveReports.Label
        Me.CheckBox31 = New DataDynamics.ActiveReports.CheckBox
        Me.Label114 = New DataDynamics.ActiveReports.Label
        Me.Label115 = New DataDynamics.ActiveReports.Label
        Me.Line82 = New DataDynamics.ActiveReports.Line
        Me.txtField_8_13_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_8_13_2 = New DataDynamics.ActiveReports.TextBox
        Me.Label117 = New DataDynamics.ActiveReports.Label
        Me.CheckBox32 = New DataDynamics.ActiveReports.CheckBox
        Me.Label118 = New DataDynamics.ActiveReports.Label
        Me.CheckBox33 = New DataDynamics.ActiveReports.CheckBox
        Me.Label119 = New DataDynamics.ActiveReports.Label
        Me.txtField_8_15 = New DataDynamics.ActiveReports.TextBox
        Me.Label122 = New DataDynamics.ActiveReports.Label
        Me.Label123 = New DataDynamics.ActiveReports.Label
        Me.Label124 = New DataDynamics.ActiveReports.Label
        Me.Label126 = New DataDynamics.ActiveReports.Label
        Me.Label127 = New DataDynamics.ActiveReports.Label
        Me.Label128 = New DataDynamics.ActiveReports.Label
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.txtField_1_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label125, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label120, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label116, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label105, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label99, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label94, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label93, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_8_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label78, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_4_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_4_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_4_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_7_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label66, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.txtField_1_9, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label79, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label83, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label84, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label85, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label86, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label87, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label88, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_8_1_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label92, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_8_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label95, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label96, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label97, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label98, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_8_5_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_8_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label101, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label102, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label103, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label104, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_8_8_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_8_8_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label106, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label107, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label108, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label109, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label110, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label111, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label112, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label113, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label114, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label115, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_8_13_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_8_13_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label117, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label118, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label119, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_8_15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label122, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label123, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label124, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label126, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label127, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label128, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape2, Me.Shape3, Me.txtField_1_8, Me.Label125, Me.Label121, Me.Label120, Me.Label116, Me.Label105, Me.Label100, Me.Label99, Me.Label94, Me.Label93, Me.txtField_8_2, Me.Label91, Me.Label90, Me.Label78, Me.txtField_4_4_1, Me.txtField_4_4_2, Me.txtField_4_4_3, Me.Label76, Me.txtField_7_1, Me.Label65, Me.Label1, Me.Label2, Me.Shape1, Me.Label72, Me.Label70, Me.Label69, Me.Label66, Me.Label58, Me.Label57, Me.Label56, Me.Label55, Me.Label54, Me.Label51, Me.Label49, Me.Label50, Me.Label48, Me.Label47, Me.Label44, Me.Label43, Me.CheckBox7, Me.Label41, Me.Label40, Me.Label35, Me.Label34, Me.Label33, Me.Label30, Me.Label22, Me.Label13, Me.Label12, Me.Label11, Me.Label10, Me.Label9, Me.Label8, Me.Label7, Me.Label6, Me.Label5, Me.Label3, Me.Line1, Me.Line2, Me.Line3, Me.Line4, Me.Line5, Me.Line6, Me.Line7, Me.Line8, Me.Line9, Me.Line10, Me.Line11, Me.Line12, Me.Line14, Me.Line15, Me.Line18, Me.Line19, Me.Line20, Me.Line21, Me.Line22, Me.Line23, Me.Line24, Me.Line25, Me.Line26, Me.Line27, Me.Line28, Me.Line29, Me.Line30, Me.Line31, Me.Line32, Me.Line33, Me.Line34, Me.Line35, Me.Line36, Me.Line37, Me.Line38, Me.Line39, Me.Line40, Me.Line41, Me.Line42, Me.Line43, Me.Line44, Me.Line45, Me.Line49, Me.Label4, Me.CheckBox1, Me.Label17, Me.Label18, Me.Label19, Me.Label20, Me.Label21, Me.Label23, Me.Label24, Me.CheckBox6, Me.Label36, Me.Label37, Me.Label38, Me.Label39, Me.Line54, Me.Label42, Me.Label45, Me.Label46, Me.Label52, Me.Label53, Me.Label59, Me.CheckBox8, Me.Label60, Me.CheckBox12, Me.Label71, Me.CheckBox13, Me.Label73, Me.Label74, Me.CheckBox14, Me.Label75, Me.txtField_1_1, Me.txtField_1_2, Me.txtField_1_3, Me.txtField_1_4, Me.txtField_1_5_1, Me.txtField_1_5_2, Me.txtField_1_6, Me.txtField_1_9, Me.txtField_2_6_2, Me.txtField_2_7, Me.txtField_2_8_1, Me.txtField_2_8_2, Me.txtField_3_1_1, Me.txtField_3_1_2, Me.txtField_4_1a_1, Me.txtField_4_1a_2, Me.txtField_4_1a_3, Me.txtField_4_1b_1, Me.txtField_4_1b_2, Me.txtField_4_1b_3, Me.txtField_4_2_1, Me.txtField_4_2_2, Me.txtField_4_3_1, Me.txtField_4_3_2, Me.Line55, Me.Line56, Me.Line57, Me.Line59, Me.txtDato, Me.Line60, Me.Line61, Me.Line62, Me.Line63, Me.Line64, Me.Line65, Me.Line66, Me.Line67, Me.Line68, Me.Line69, Me.Line71, Me.Line73, Me.Line74, Me.Line76, Me.Label77, Me.Label79, Me.CheckBox15, Me.Label81, Me.CheckBox16, Me.Label82, Me.CheckBox17, Me.Label83, Me.Label84, Me.CheckBox18, Me.Label85, Me.Label86, Me.CheckBox19, Me.Label87, Me.Label88, Me.CheckBox20, Me.Label89, Me.CheckBox21, Me.txtField_8_1_8, Me.Label92, Me.Line77, Me.txtField_8_3, Me.CheckBox22, Me.Label95, Me.Label96, Me.Label97, Me.Label98, Me.CheckBox23, Me.CheckBox24, Me.Line79, Me.txtField_8_5_3, Me.txtField_8_6, Me.Label101, Me.Label102, Me.CheckBox25, Me.Label103, Me.CheckBox26, Me.Label104, Me.Line80, Me.txtField_8_8_1, Me.txtField_8_8_2, Me.Label106, Me.Line81, Me.Label107, Me.CheckBox27, Me.Label108, Me.Label109, Me.CheckBox28, Me.Label110, Me.Label111, Me.CheckBox29, Me.Label112, Me.CheckBox30, Me.Label113, Me.CheckBox31, Me.Label114, Me.Label115, Me.Line82, Me.txtField_8_13_1, Me.txtField_8_13_2, Me.Label117, Me.CheckBox32, Me.Label118, Me.CheckBox33, Me.Label119, Me.txtField_8_15, Me.Label122, Me.Label123, Me.Label124, Me.Label126, Me.Label127, Me.Label128})
        Me.Detail.Height = 11.63542!
        Me.Detail.Name = "Detail"
        '
        'Shape2
        '
        Me.Shape2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Shape2.Height = 0.9451389!
        Me.Shape2.Left = 1.299!
        Me.Shape2.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        Me.Shape2.Top = 2.401!
        Me.Shape2.Width = 3.976389!
        '
        'Shape3
        '
        Me.Shape3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Shape3.Height = 0.6298611!
        Me.Shape3.Left = 5.275389!
        Me.Shape3.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RoundingRadius = 9.999999!
        Me.Shape3.Top = 2.401!
        Me.Shape3.Width = 2.440972!
        '
        'txtField_1_8
        '
        Me.txtField_1_8.CanGrow = False
        Me.txtField_1_8.DataField = "Field_1_8"
        Me.txtField_1_8.Height = 0.1965278!
        Me.txtField_1_8.Left = 1.338889!
        Me.txtField_1_8.Name = "txtField_1_8"
        Me.txtField_1_8.Text = "Field_1_8"
        Me.txtField_1_8.Top = 2.204861!
        Me.txtField_1_8.Width = 3.897222!
        '
        'Label125
        '
        Me.Label125.ClassName = "Mini"
        Me.Label125.Height = 0.275!
        Me.Label125.HyperLink = Nothing
        Me.Label125.Left = 4.527778!
        Me.Label125.Name = "Label125"
        Me.Label125.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label125.Text = "Jeg er klar over at dersom jeg gir uriktige opplysninger eller holder tilbake opp" & _
            "lysninger av betydning for mine sykepengerettigheter"
        Me.Label125.Top = 9.291667!
        Me.Label125.Width = 3.109722!
        '
        'Label121
        '
        Me.Label121.ClassName = "Mini"
        Me.Label121.Height = 0.275!
        Me.Label121.HyperLink = Nothing
        Me.Label121.Left = 0.6694444!
        Me.Label121.Name = "Label121"
        Me.Label121.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label121.Text = "Jeg plikter å gi NAV beskjed dersom jeg i sykmeldingsperioden:"
        Me.Label121.Top = 9.291667!
        Me.Label121.Width = 2.165278!
        '
        'Label120
        '
        Me.Label120.ClassName = "Mini"
        Me.Label120.Height = 0.262195!
        Me.Label120.HyperLink = Nothing
        Me.Label120.Left = 4.054861!
        Me.Label120.Name = "Label120"
        Me.Label120.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label120.Text = "Hvis NAV utbetaler sykepengene, får de overført bankkontonummer fra skatteetaten." & _
            ""
        Me.Label120.Top = 8.936806!
        Me.Label120.Width = 3.46414!
        '
        'Label116
        '
        Me.Label116.ClassName = "Mini"
        Me.Label116.Height = 0.1576389!
        Me.Label116.HyperLink = Nothing
        Me.Label116.Left = 5.905556!
        Me.Label116.Name = "Label116"
        Me.Label116.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label116.Text = "8.13 f.o.m.- t.o.m"
        Me.Label116.Top = 8.582639!
        Me.Label116.Width = 1.102083!
        '
        'Label105
        '
        Me.Label105.ClassName = "Mini"
        Me.Label105.Height = 0.1569444!
        Me.Label105.HyperLink = Nothing
        Me.Label105.Left = 5.905556!
        Me.Label105.Name = "Label105"
        Me.Label105.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label105.Text = "8.8 f.o.m.- t.o.m"
        Me.Label105.Top = 7.874306!
        Me.Label105.Width = 1.102083!
        '
        'Label100
        '
        Me.Label100.ClassName = "Mini"
        Me.Label100.Height = 0.1576389!
        Me.Label100.HyperLink = Nothing
        Me.Label100.Left = 5.905556!
        Me.Label100.Name = "Label100"
        Me.Label100.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label100.Text = "8.6 Arbeidsfør fra og med:"
        Me.Label100.Top = 7.519444!
        Me.Label100.Width = 1.338194!
        '
        'Label99
        '
        Me.Label99.ClassName = "Mini"
        Me.Label99.Height = 0.1576389!
        Me.Label99.HyperLink = Nothing
        Me.Label99.Left = 3.936805!
        Me.Label99.Name = "Label99"
        Me.Label99.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label99.Text = "Evt. hvor mange timer per uke?"
        Me.Label99.Top = 7.519444!
        Me.Label99.Width = 1.693056!
        '
        'Label94
        '
        Me.Label94.ClassName = "Mini"
        Me.Label94.Height = 0.3152778!
        Me.Label94.HyperLink = Nothing
        Me.Label94.Left = 5.905556!
        Me.Label94.Name = "Label94"
        Me.Label94.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label94.Text = "8.4 Er du sykmeldt i flere arbeidsforhold?"
        Me.Label94.Top = 7.165278!
        Me.Label94.Width = 1.102083!
        '
        'Label93
        '
        Me.Label93.ClassName = "Mini"
        Me.Label93.Height = 0.1576389!
        Me.Label93.HyperLink = Nothing
        Me.Label93.Left = 4.724306!
        Me.Label93.Name = "Label93"
        Me.Label93.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label93.Text = "Antall timer per uke?"
        Me.Label93.Top = 7.165278!
        Me.Label93.Width = 1.102778!
        '
        'txtField_8_2
        '
        Me.txtField_8_2.CanGrow = False
        Me.txtField_8_2.DataField = "Field_8_2"
        Me.txtField_8_2.Height = 0.1965278!
        Me.txtField_8_2.Left = 0.6694444!
        Me.txtField_8_2.Name = "txtField_8_2"
        Me.txtField_8_2.Text = "Field_8_2"
        Me.txtField_8_2.Top = 7.322917!
        Me.txtField_8_2.Width = 1.771528!
        '
        'Label91
        '
        Me.Label91.ClassName = "Mini"
        Me.Label91.Height = 0.1576389!
        Me.Label91.HyperLink = Nothing
        Me.Label91.Left = 0.6694444!
        Me.Label91.Name = "Label91"
        Me.Label91.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label91.Text = "8.2 Oppgi første fraværsdag"
        Me.Label91.Top = 7.165278!
        Me.Label91.Width = 1.771528!
        '
        'Label90
        '
        Me.Label90.ClassName = "Mini"
        Me.Label90.Height = 0.1576389!
        Me.Label90.HyperLink = Nothing
        Me.Label90.Left = 6.299305!
        Me.Label90.Name = "Label90"
        Me.Label90.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label90.Text = "Hvis annet, oppgi hva"
        Me.Label90.Top = 6.613889!
        Me.Label90.Width = 1.063194!
        '
        'Label78
        '
        Me.Label78.ClassName = "Mini"
        Me.Label78.Height = 0.1576389!
        Me.Label78.HyperLink = Nothing
        Me.Label78.Left = 0.6694444!
        Me.Label78.Name = "Label78"
        Me.Label78.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label78.Text = "8.1 Oppgi din yrkesstatus (sett ev. kryss for fl ere)"
        Me.Label78.Top = 6.613889!
        Me.Label78.Width = 2.873611!
        '
        'txtField_4_4_1
        '
        Me.txtField_4_4_1.DataField = "Field_4_4_1"
        Me.txtField_4_4_1.Height = 0.1972222!
        Me.txtField_4_4_1.Left = 4.330555!
        Me.txtField_4_4_1.Name = "txtField_4_4_1"
        Me.txtField_4_4_1.Text = "Field_4_4_1"
        Me.txtField_4_4_1.Top = 5.747917!
        Me.txtField_4_4_1.Width = 0.8659722!
        '
        'txtField_4_4_2
        '
        Me.txtField_4_4_2.DataField = "Field_4_4_2"
        Me.txtField_4_4_2.Height = 0.1972222!
        Me.txtField_4_4_2.Left = 5.275694!
        Me.txtField_4_4_2.MultiLine = False
        Me.txtField_4_4_2.Name = "txtField_4_4_2"
        Me.txtField_4_4_2.Text = "Field_4_4_2"
        Me.txtField_4_4_2.Top = 5.747917!
        Me.txtField_4_4_2.Width = 0.9840278!
        '
        'txtField_4_4_3
        '
        Me.txtField_4_4_3.DataField = "Field_4_4_3"
        Me.txtField_4_4_3.Height = 0.1972222!
        Me.txtField_4_4_3.Left = 6.417361!
        Me.txtField_4_4_3.MultiLine = False
        Me.txtField_4_4_3.Name = "txtField_4_4_3"
        Me.txtField_4_4_3.Text = "Field_4_4_3"
        Me.txtField_4_4_3.Top = 5.747917!
        Me.txtField_4_4_3.Width = 0.9840278!
        '
        'Label76
        '
        Me.Label76.ClassName = "Mini"
        Me.Label76.Height = 0.3152778!
        Me.Label76.HyperLink = Nothing
        Me.Label76.Left = 4.527778!
        Me.Label76.Name = "Label76"
        Me.Label76.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label76.Text = "Jeg har lest orienteringen på blankettens del B og del D og gjort meg kjent med mi" & _
            "ne plikter i oppfølgingsarbeidet."
        Me.Label76.Top = 10.23611!
        Me.Label76.Width = 3.149306!
        '
        'txtField_7_1
        '
        Me.txtField_7_1.CanGrow = False
        Me.txtField_7_1.Height = 0.8270833!
        Me.txtField_7_1.Left = 1.338889!
        Me.txtField_7_1.Name = "txtField_7_1"
        Me.txtField_7_1.Style = "font-size: 8pt"
        Me.txtField_7_1.Text = Nothing
        Me.txtField_7_1.Top = 10.35417!
        Me.txtField_7_1.Width = 3.109722!
        '
        'Label65
        '
        Me.Label65.ClassName = "Mini"
        Me.Label65.Height = 0.1576389!
        Me.Label65.HyperLink = Nothing
        Me.Label65.Left = 1.338889!
        Me.Label65.Name = "Label65"
        Me.Label65.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label65.Text = "Dato, sykmelderens navn, adresse og telefonnummer"
        Me.Label65.Top = 10.19653!
        Me.Label65.Width = 2.873611!
        '
        'Label1
        '
        Me.Label1.Height = 0.2756944!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 5.629861!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 11pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label1.Text = "D"
        Me.Label1.Top = 0.3541667!
        Me.Label1.Width = 0.2361111!
        '
        'Label2
        '
        Me.Label2.Height = 0.2756944!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 5.905556!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label2.Text = "Personen skal sende kravet til den som skal utbetale sykepenger"
        Me.Label2.Top = 0.3541667!
        Me.Label2.Width = 1.771528!
        '
        'Shape1
        '
        Me.Shape1.Height = 0.2756944!
        Me.Shape1.Left = 5.629861!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 0.3541667!
        Me.Shape1.Width = 2.086806!
        '
        'Label72
        '
        Me.Label72.ClassName = "Mini"
        Me.Label72.Height = 0.1576389!
        Me.Label72.HyperLink = Nothing
        Me.Label72.Left = 3.070833!
        Me.Label72.Name = "Label72"
        Me.Label72.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label72.Text = "0.2 Påfølgende"
        Me.Label72.Top = 0.8659722!
        Me.Label72.Width = 0.7479166!
        '
        'Label70
        '
        Me.Label70.ClassName = "Mini"
        Me.Label70.Height = 0.1576389!
        Me.Label70.HyperLink = Nothing
        Me.Label70.Left = 1.299306!
        Me.Label70.Name = "Label70"
        Me.Label70.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label70.Text = "0.1 Første"
        Me.Label70.Top = 0.8659722!
        Me.Label70.Width = 0.5513889!
        '
        'Label69
        '
        Me.Label69.ClassName = "Mini"
        Me.Label69.Height = 0.1576389!
        Me.Label69.HyperLink = Nothing
        Me.Label69.Left = 0.6298611!
        Me.Label69.Name = "Label69"
        Me.Label69.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label69.Text = "NAV 08-07.04 Bokmål Fastsatt 6.88 Endret 07.2011"
        Me.Label69.Top = 11.22014!
        Me.Label69.Width = 2.874305!
        '
        'Label66
        '
        Me.Label66.ClassName = "Mini"
        Me.Label66.Height = 0.1569444!
        Me.Label66.HyperLink = Nothing
        Me.Label66.Left = 4.527778!
        Me.Label66.Name = "Label66"
        Me.Label66.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label66.Text = "8.15 Dato og underskrift"
        Me.Label66.Top = 11.06319!
        Me.Label66.Width = 1.377778!
        '
        'Label58
        '
        Me.Label58.ClassName = "Mini"
        Me.Label58.Height = 0.1569444!
        Me.Label58.HyperLink = Nothing
        Me.Label58.Left = 5.275694!
        Me.Label58.Name = "Label58"
        Me.Label58.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label58.Text = "4.2 Reisetilskudd f. o. m. - t. o. m."
        Me.Label58.Top = 5.315278!
        Me.Label58.Width = 2.322917!
        '
        'Label57
        '
        Me.Label57.ClassName = "Mini"
        Me.Label57.Height = 0.1576389!
        Me.Label57.HyperLink = Nothing
        Me.Label57.Left = 5.275694!
        Me.Label57.Name = "Label57"
        Me.Label57.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label57.Text = "4.2 Aktiv sykmelding f. o. m. - t. o. m."
        Me.Label57.Top = 5.0!
        Me.Label57.Visible = False
        Me.Label57.Width = 2.322917!
        '
        'Label56
        '
        Me.Label56.ClassName = "Mini"
        Me.Label56.Height = 0.1576389!
        Me.Label56.HyperLink = Nothing
        Me.Label56.Left = 4.330555!
        Me.Label56.Name = "Label56"
        Me.Label56.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label56.Text = "Antall dager"
        Me.Label56.Top = 5.629861!
        Me.Label56.Width = 0.8659722!
        '
        'Label55
        '
        Me.Label55.ClassName = "Mini"
        Me.Label55.Height = 0.1569444!
        Me.Label55.HyperLink = Nothing
        Me.Label55.Left = 4.330555!
        Me.Label55.Name = "Label55"
        Me.Label55.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label55.Text = "Sykemeldingsgrad"
        Me.Label55.Top = 5.315278!
        Me.Label55.Width = 0.8659722!
        '
        'Label54
        '
        Me.Label54.ClassName = "Mini"
        Me.Label54.Height = 0.1576389!
        Me.Label54.HyperLink = Nothing
        Me.Label54.Left = 4.330555!
        Me.Label54.Name = "Label54"
        Me.Label54.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label54.Text = "Sykemeldingsgrad"
        Me.Label54.Top = 5.0!
        Me.Label54.Width = 0.8659722!
        '
        'Label51
        '
        Me.Label51.ClassName = "Mini"
        Me.Label51.Height = 0.1576389!
        Me.Label51.HyperLink = Nothing
        Me.Label51.Left = 1.338889!
        Me.Label51.Name = "Label51"
        Me.Label51.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label51.Text = "4.1 Kan delvis utføre arbeid f. o. m. - t. o. m."
        Me.Label51.Top = 5.0!
        Me.Label51.Width = 2.125695!
        '
        'Label49
        '
        Me.Label49.ClassName = "Mini"
        Me.Label49.Height = 0.1576389!
        Me.Label49.HyperLink = Nothing
        Me.Label49.Left = 5.275694!
        Me.Label49.Name = "Label49"
        Me.Label49.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label49.Text = "f. o. m."
        Me.Label49.Top = 5.629861!
        Me.Label49.Width = 1.063194!
        '
        'Label50
        '
        Me.Label50.ClassName = "Mini"
        Me.Label50.Height = 0.1576389!
        Me.Label50.HyperLink = Nothing
        Me.Label50.Left = 6.417361!
        Me.Label50.Name = "Label50"
        Me.Label50.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label50.Text = "t. o. m."
        Me.Label50.Top = 5.629861!
        Me.Label50.Width = 1.063194!
        '
        'Label48
        '
        Me.Label48.ClassName = "Mini"
        Me.Label48.Height = 0.1576389!
        Me.Label48.HyperLink = Nothing
        Me.Label48.Left = 6.377778!
        Me.Label48.Name = "Label48"
        Me.Label48.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label48.Text = "t.o.m."
        Me.Label48.Top = 4.330555!
        Me.Label48.Width = 1.063194!
        '
        'Label47
        '
        Me.Label47.ClassName = "Mini"
        Me.Label47.Height = 0.1576389!
        Me.Label47.HyperLink = Nothing
        Me.Label47.Left = 5.275694!
        Me.Label47.Name = "Label47"
        Me.Label47.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label47.Text = "3.1 f. o. m."
        Me.Label47.Top = 4.330555!
        Me.Label47.Width = 1.063194!
        '
        'Label44
        '
        Me.Label44.ClassName = "Mini"
        Me.Label44.Height = 0.2361111!
        Me.Label44.HyperLink = Nothing
        Me.Label44.Left = 1.338889!
        Me.Label44.Name = "Label44"
        Me.Label44.Style = "font-family: Calibri; font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.Label44.Text = "Sykemelding kan unngås med tilrettelegging."
        Me.Label44.Top = 4.330555!
        Me.Label44.Width = 3.070833!
        '
        'Label43
        '
        Me.Label43.ClassName = "Mini"
        Me.Label43.Height = 0.3152778!
        Me.Label43.HyperLink = Nothing
        Me.Label43.Left = 6.377778!
        Me.Label43.Name = "Label43"
        Me.Label43.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label43.Text = "Eventuelle innspill til arbeidsgiver gis i pkt. 5"
        Me.Label43.Top = 4.054861!
        Me.Label43.Width = 1.102778!
        '
        'CheckBox7
        '
        Me.CheckBox7.DataField = "Field_2_9"
        Me.CheckBox7.Height = 0.1972222!
        Me.CheckBox7.Left = 4.330555!
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Style = "font-size: 8.5pt"
        Me.CheckBox7.Text = Nothing
        Me.CheckBox7.Top = 4.172917!
        Me.CheckBox7.Width = 0.1972222!
        '
        'Label41
        '
        Me.Label41.ClassName = "Mini"
        Me.Label41.Height = 0.2756944!
        Me.Label41.HyperLink = Nothing
        Me.Label41.Left = 5.236111!
        Me.Label41.Name = "Label41"
        Me.Label41.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label41.Text = "2.8 Aktivitet er ikke mulig 100% sykemeldt f.o.m. - t.o.m."
        Me.Label41.Top = 3.582639!
        Me.Label41.Width = 2.007639!
        '
        'Label40
        '
        Me.Label40.ClassName = "Mini"
        Me.Label40.Height = 0.1576389!
        Me.Label40.HyperLink = Nothing
        Me.Label40.Left = 2.047222!
        Me.Label40.Name = "Label40"
        Me.Label40.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label40.Text = "Velg type sykemelding i pkt. 3 eller 4."
        Me.Label40.Top = 4.2125!
        Me.Label40.Width = 1.732639!
        '
        'Label35
        '
        Me.Label35.ClassName = "Mini"
        Me.Label35.Height = 0.2361111!
        Me.Label35.HyperLink = Nothing
        Me.Label35.Left = 1.338889!
        Me.Label35.Name = "Label35"
        Me.Label35.Style = "font-family: Calibri; font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.Label35.Text = "Er det medisinsk sett mulig å være i tilrettelagt arbeid eller aktivitet i " & _
            "perioden(e) du vurderer?"
        Me.Label35.Top = 3.346528!
        Me.Label35.Width = 6.338194!
        '
        'Label34
        '
        Me.Label34.ClassName = "Mini"
        Me.Label34.Height = 0.1576389!
        Me.Label34.HyperLink = Nothing
        Me.Label34.Left = 6.889583!
        Me.Label34.Name = "Label34"
        Me.Label34.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label34.Text = "Evt. skadedato"
        Me.Label34.Top = 3.03125!
        Me.Label34.Width = 0.7875!
        '
        'Label33
        '
        Me.Label33.ClassName = "Mini"
        Me.Label33.Height = 0.3152778!
        Me.Label33.HyperLink = Nothing
        Me.Label33.Left = 5.315278!
        Me.Label33.Name = "Label33"
        Me.Label33.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label33.Text = "2.6 NAV bes vurdere om det er yrkesskade/yrkessykdom"
        Me.Label33.Top = 3.03125!
        Me.Label33.Width = 1.338194!
        '
        'Label30
        '
        Me.Label30.ClassName = "Mini"
        Me.Label30.Height = 0.5118055!
        Me.Label30.HyperLink = Nothing
        Me.Label30.Left = 0.6694444!
        Me.Label30.Name = "Label30"
        Me.Label30.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label30.Text = "Gjennom- slag fra del A"
        Me.Label30.Top = 10.51181!
        Me.Label30.Width = 0.5506945!
        '
        'Label22
        '
        Me.Label22.ClassName = "Mini"
        Me.Label22.Height = 0.4722222!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 0.6694444!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label22.Text = "Avventen- de syk- melding"
        Me.Label22.Top = 4.527778!
        Me.Label22.Width = 0.5902778!
        '
        'Label13
        '
        Me.Label13.ClassName = "Mini"
        Me.Label13.Height = 0.1569444!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 5.315278!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label13.Text = "1.9 Personens NAV kontor"
        Me.Label13.Top = 2.086806!
        Me.Label13.Width = 1.338194!
        '
        'Label12
        '
        Me.Label12.ClassName = "Mini"
        Me.Label12.Height = 0.1569444!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 1.338889!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label12.Text = "1.8 Fastlegens navn"
        Me.Label12.Top = 2.086806!
        Me.Label12.Width = 1.338194!
        '
        'Label11
        '
        Me.Label11.ClassName = "Mini"
        Me.Label11.Height = 0.1576389!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 1.338889!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label11.Text = "1.6 Arbeidsgivers navn i det arbeidsforholdet denne attesten gjelder for"
        Me.Label11.Top = 1.771528!
        Me.Label11.Width = 3.345833!
        '
        'Label10
        '
        Me.Label10.ClassName = "Mini"
        Me.Label10.Height = 0.1569444!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 6.731945!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label10.Text = "el. stillingsprosent"
        Me.Label10.Top = 1.456944!
        Me.Label10.Width = 0.9451389!
        '
        'Label9
        '
        Me.Label9.ClassName = "Mini"
        Me.Label9.Height = 0.1569444!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 5.315278!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label9.Text = "1.5 Ca. antall timer/uke"
        Me.Label9.Top = 1.456944!
        Me.Label9.Width = 1.338194!
        '
        'Label8
        '
        Me.Label8.ClassName = "Mini"
        Me.Label8.Height = 0.1569444!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 3.070833!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label8.Text = "1.4 Yrke/Stilling"
        Me.Label8.Top = 1.456944!
        Me.Label8.Width = 1.338889!
        '
        'Label7
        '
        Me.Label7.ClassName = "Mini"
        Me.Label7.Height = 0.1569444!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 1.338889!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label7.Text = "1.3 Telefonnummer"
        Me.Label7.Top = 1.456944!
        Me.Label7.Width = 1.338194!
        '
        'Label6
        '
        Me.Label6.ClassName = "Mini"
        Me.Label6.Height = 0.1576389!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.141667!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label6.Text = "1.2 Fødselsnummer (11 siffer)"
        Me.Label6.Top = 1.141667!
        Me.Label6.Width = 1.575!
        '
        'Label5
        '
        Me.Label5.ClassName = "Mini"
        Me.Label5.Height = 0.1576389!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 1.338889!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label5.Text = "1.1 Etternavn, fornavn"
        Me.Label5.Top = 1.141667!
        Me.Label5.Width = 1.338194!
        '
        'Label3
        '
        Me.Label3.Height = 0.2361111!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.6298611!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-family: Arial; font-size: 11pt; font-weight: bold; text-align: center; vert" & _
            "ical-align: middle; ddo-char-set: 1"
        Me.Label3.Text = "VURDERING AV ARBEIDSMULIGHET / SYKEMELDING"
        Me.Label3.Top = 0.6298611!
        Me.Label3.Width = 7.086805!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.6298611!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.8659722!
        Me.Line1.Width = 7.086806!
        Me.Line1.X1 = 0.6298611!
        Me.Line1.X2 = 7.716667!
        Me.Line1.Y1 = 0.8659722!
        Me.Line1.Y2 = 0.8659722!
        '
        'Line2
        '
        Me.Line2.Height = 5.39375!
        Me.Line2.Left = 0.6298611!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.8659722!
        Me.Line2.Width = 0.0!
        Me.Line2.X1 = 0.6298611!
        Me.Line2.X2 = 0.6298611!
        Me.Line2.Y1 = 0.8659722!
        Me.Line2.Y2 = 6.259722!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 0.6298611!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 11.22014!
        Me.Line3.Width = 7.086806!
        Me.Line3.X1 = 0.6298611!
        Me.Line3.X2 = 7.716667!
        Me.Line3.Y1 = 11.22014!
        Me.Line3.Y2 = 11.22014!
        '
        'Line4
        '
        Me.Line4.Height = 5.39375!
        Me.Line4.Left = 7.716667!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.8659722!
        Me.Line4.Width = 0.0!
        Me.Line4.X1 = 7.716667!
        Me.Line4.X2 = 7.716667!
        Me.Line4.Y1 = 0.8659722!
        Me.Line4.Y2 = 6.259722!
        '
        'Line5
        '
        Me.Line5.Height = 0.2756944!
        Me.Line5.Left = 5.865972!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.3541667!
        Me.Line5.Width = 0.0!
        Me.Line5.X1 = 5.865972!
        Me.Line5.X2 = 5.865972!
        Me.Line5.Y1 = 0.3541667!
        Me.Line5.Y2 = 0.6298611!
        '
        'Line6
        '
        Me.Line6.Height = 0.0!
        Me.Line6.Left = 0.6298611!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 1.141667!
        Me.Line6.Width = 7.086806!
        Me.Line6.X1 = 0.6298611!
        Me.Line6.X2 = 7.716667!
        Me.Line6.Y1 = 1.141667!
        Me.Line6.Y2 = 1.141667!
        '
        'Line7
        '
        Me.Line7.Height = 5.118055!
        Me.Line7.Left = 1.299306!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 1.141667!
        Me.Line7.Width = 0.0!
        Me.Line7.X1 = 1.299306!
        Me.Line7.X2 = 1.299306!
        Me.Line7.Y1 = 1.141667!
        Me.Line7.Y2 = 6.259722!
        '
        'Line8
        '
        Me.Line8.Height = 0.0!
        Me.Line8.Left = 1.299306!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 1.456944!
        Me.Line8.Width = 6.417361!
        Me.Line8.X1 = 1.299306!
        Me.Line8.X2 = 7.716667!
        Me.Line8.Y1 = 1.456944!
        Me.Line8.Y2 = 1.456944!
        '
        'Line9
        '
        Me.Line9.Height = 0.0!
        Me.Line9.Left = 1.299306!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 1.771528!
        Me.Line9.Width = 6.417361!
        Me.Line9.X1 = 1.299306!
        Me.Line9.X2 = 7.716667!
        Me.Line9.Y1 = 1.771528!
        Me.Line9.Y2 = 1.771528!
        '
        'Line10
        '
        Me.Line10.Height = 0.0!
        Me.Line10.Left = 1.299306!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 2.086806!
        Me.Line10.Width = 6.417361!
        Me.Line10.X1 = 1.299306!
        Me.Line10.X2 = 7.716667!
        Me.Line10.Y1 = 2.086806!
        Me.Line10.Y2 = 2.086806!
        '
        'Line11
        '
        Me.Line11.Height = 0.0!
        Me.Line11.Left = 0.6298611!
        Me.Line11.LineWeight = 1.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 2.401389!
        Me.Line11.Width = 7.086806!
        Me.Line11.X1 = 0.6298611!
        Me.Line11.X2 = 7.716667!
        Me.Line11.Y1 = 2.401389!
        Me.Line11.Y2 = 2.401389!
        '
        'Line12
        '
        Me.Line12.Height = 0.0!
        Me.Line12.Left = 1.299306!
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 3.346528!
        Me.Line12.Width = 6.417361!
        Me.Line12.X1 = 1.299306!
        Me.Line12.X2 = 7.716667!
        Me.Line12.Y1 = 3.346528!
        Me.Line12.Y2 = 3.346528!
        '
        'Line14
        '
        Me.Line14.Height = 1.259722!
        Me.Line14.Left = 5.275694!
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 2.086806!
        Me.Line14.Width = 0.0!
        Me.Line14.X1 = 5.275694!
        Me.Line14.X2 = 5.275694!
        Me.Line14.Y1 = 3.346528!
        Me.Line14.Y2 = 2.086806!
        '
        'Line15
        '
        Me.Line15.Height = 0.0!
        Me.Line15.Left = 5.275694!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 3.03125!
        Me.Line15.Width = 2.440973!
        Me.Line15.X1 = 5.275694!
        Me.Line15.X2 = 7.716667!
        Me.Line15.Y1 = 3.03125!
        Me.Line15.Y2 = 3.03125!
        '
        'Line18
        '
        Me.Line18.Height = 0.157639!
        Me.Line18.Left = 6.850695!
        Me.Line18.LineWeight = 1.0!
        Me.Line18.Name = "Line18"
        Me.Line18.Top = 3.03125!
        Me.Line18.Width = 0.0!
        Me.Line18.X1 = 6.850695!
        Me.Line18.X2 = 6.850695!
        Me.Line18.Y1 = 3.03125!
        Me.Line18.Y2 = 3.188889!
        '
        'Line19
        '
        Me.Line19.Height = 0.315277!
        Me.Line19.Left = 6.102083!
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.Top = 1.141667!
        Me.Line19.Width = 0.0!
        Me.Line19.X1 = 6.102083!
        Me.Line19.X2 = 6.102083!
        Me.Line19.Y1 = 1.456944!
        Me.Line19.Y2 = 1.141667!
        '
        'Line20
        '
        Me.Line20.Height = 0.156945!
        Me.Line20.Left = 3.03125!
        Me.Line20.LineWeight = 1.0!
        Me.Line20.Name = "Line20"
        Me.Line20.Top = 1.456944!
        Me.Line20.Width = 0.0!
        Me.Line20.X1 = 3.03125!
        Me.Line20.X2 = 3.03125!
        Me.Line20.Y1 = 1.613889!
        Me.Line20.Y2 = 1.456944!
        '
        'Line21
        '
        Me.Line21.Height = 0.314584!
        Me.Line21.Left = 5.275694!
        Me.Line21.LineWeight = 1.0!
        Me.Line21.Name = "Line21"
        Me.Line21.Top = 1.456944!
        Me.Line21.Width = 0.0!
        Me.Line21.X1 = 5.275694!
        Me.Line21.X2 = 5.275694!
        Me.Line21.Y1 = 1.771528!
        Me.Line21.Y2 = 1.456944!
        '
        'Line22
        '
        Me.Line22.Height = 0.156945!
        Me.Line22.Left = 6.693056!
        Me.Line22.LineWeight = 1.0!
        Me.Line22.Name = "Line22"
        Me.Line22.Top = 1.456944!
        Me.Line22.Width = 0.0!
        Me.Line22.X1 = 6.693056!
        Me.Line22.X2 = 6.693056!
        Me.Line22.Y1 = 1.456944!
        Me.Line22.Y2 = 1.613889!
        '
        'Line23
        '
        Me.Line23.Height = 0.3152781!
        Me.Line23.Left = 6.102083!
        Me.Line23.LineWeight = 1.0!
        Me.Line23.Name = "Line23"
        Me.Line23.Top = 1.771528!
        Me.Line23.Width = 0.0!
        Me.Line23.X1 = 6.102083!
        Me.Line23.X2 = 6.102083!
        Me.Line23.Y1 = 1.771528!
        Me.Line23.Y2 = 2.086806!
        '
        'Line24
        '
        Me.Line24.Height = 0.0!
        Me.Line24.Left = 0.6298611!
        Me.Line24.LineWeight = 1.0!
        Me.Line24.Name = "Line24"
        Me.Line24.Top = 4.330555!
        Me.Line24.Width = 7.086806!
        Me.Line24.X1 = 0.6298611!
        Me.Line24.X2 = 7.716667!
        Me.Line24.Y1 = 4.330555!
        Me.Line24.Y2 = 4.330555!
        '
        'Line25
        '
        Me.Line25.Height = 0.0!
        Me.Line25.Left = 0.6298611!
        Me.Line25.LineWeight = 1.0!
        Me.Line25.Name = "Line25"
        Me.Line25.Top = 5.0!
        Me.Line25.Width = 7.086806!
        Me.Line25.X1 = 0.6298611!
        Me.Line25.X2 = 7.716667!
        Me.Line25.Y1 = 5.0!
        Me.Line25.Y2 = 5.0!
        '
        'Line26
        '
        Me.Line26.Height = 0.747916!
        Me.Line26.Left = 4.291667!
        Me.Line26.LineWeight = 1.0!
        Me.Line26.Name = "Line26"
        Me.Line26.Top = 3.582639!
        Me.Line26.Width = 0.0!
        Me.Line26.X1 = 4.291667!
        Me.Line26.X2 = 4.291667!
        Me.Line26.Y1 = 3.582639!
        Me.Line26.Y2 = 4.330555!
        '
        'Line27
        '
        Me.Line27.Height = 0.0!
        Me.Line27.Left = 5.196528!
        Me.Line27.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line27.LineWeight = 1.0!
        Me.Line27.Name = "Line27"
        Me.Line27.Top = 4.054861!
        Me.Line27.Width = 2.322916!
        Me.Line27.X1 = 5.196528!
        Me.Line27.X2 = 7.519444!
        Me.Line27.Y1 = 4.054861!
        Me.Line27.Y2 = 4.054861!
        '
        'Line28
        '
        Me.Line28.Height = 0.156944!
        Me.Line28.Left = 6.377778!
        Me.Line28.LineWeight = 1.0!
        Me.Line28.Name = "Line28"
        Me.Line28.Top = 3.897917!
        Me.Line28.Width = 0.0!
        Me.Line28.X1 = 6.377778!
        Me.Line28.X2 = 6.377778!
        Me.Line28.Y1 = 4.054861!
        Me.Line28.Y2 = 3.897917!
        '
        'Line29
        '
        Me.Line29.Height = 0.0!
        Me.Line29.Left = 5.236111!
        Me.Line29.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line29.LineWeight = 1.0!
        Me.Line29.Name = "Line29"
        Me.Line29.Top = 4.684722!
        Me.Line29.Width = 2.322917!
        Me.Line29.X1 = 5.236111!
        Me.Line29.X2 = 7.559028!
        Me.Line29.Y1 = 4.684722!
        Me.Line29.Y2 = 4.684722!
        '
        'Line30
        '
        Me.Line30.Height = 0.157639!
        Me.Line30.Left = 5.236111!
        Me.Line30.LineWeight = 1.0!
        Me.Line30.Name = "Line30"
        Me.Line30.Top = 4.330555!
        Me.Line30.Width = 0.0!
        Me.Line30.X1 = 5.236111!
        Me.Line30.X2 = 5.236111!
        Me.Line30.Y1 = 4.330555!
        Me.Line30.Y2 = 4.488194!
        '
        'Line31
        '
        Me.Line31.Height = 0.1569438!
        Me.Line31.Left = 6.377778!
        Me.Line31.LineWeight = 1.0!
        Me.Line31.Name = "Line31"
        Me.Line31.Top = 4.527778!
        Me.Line31.Width = 0.0!
        Me.Line31.X1 = 6.377778!
        Me.Line31.X2 = 6.377778!
        Me.Line31.Y1 = 4.684722!
        Me.Line31.Y2 = 4.527778!
        '
        'Line32
        '
        Me.Line32.Height = 0.0!
        Me.Line32.Left = 1.299306!
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.Top = 5.629861!
        Me.Line32.Width = 6.417361!
        Me.Line32.X1 = 1.299306!
        Me.Line32.X2 = 7.716667!
        Me.Line32.Y1 = 5.629861!
        Me.Line32.Y2 = 5.629861!
        '
        'Line33
        '
        Me.Line33.Height = 0.0!
        Me.Line33.Left = 1.299306!
        Me.Line33.LineWeight = 1.0!
        Me.Line33.Name = "Line33"
        Me.Line33.Top = 5.945139!
        Me.Line33.Width = 6.417361!
        Me.Line33.X1 = 1.299306!
        Me.Line33.X2 = 7.716667!
        Me.Line33.Y1 = 5.945139!
        Me.Line33.Y2 = 5.945139!
        '
        'Line34
        '
        Me.Line34.Height = 0.0!
        Me.Line34.Left = 0.6298611!
        Me.Line34.LineWeight = 1.0!
        Me.Line34.Name = "Line34"
        Me.Line34.Top = 6.259722!
        Me.Line34.Width = 7.086806!
        Me.Line34.X1 = 0.6298611!
        Me.Line34.X2 = 7.716667!
        Me.Line34.Y1 = 6.259722!
        Me.Line34.Y2 = 6.259722!
        '
        'Line35
        '
        Me.Line35.Height = 0.7874999!
        Me.Line35.Left = 5.236111!
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 5.0!
        Me.Line35.Width = 0.0!
        Me.Line35.X1 = 5.236111!
        Me.Line35.X2 = 5.236111!
        Me.Line35.Y1 = 5.0!
        Me.Line35.Y2 = 5.7875!
        '
        'Line36
        '
        Me.Line36.Height = 0.0!
        Me.Line36.Left = 5.236111!
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.Top = 5.315278!
        Me.Line36.Width = 2.480556!
        Me.Line36.X1 = 5.236111!
        Me.Line36.X2 = 7.716667!
        Me.Line36.Y1 = 5.315278!
        Me.Line36.Y2 = 5.315278!
        '
        'Line37
        '
        Me.Line37.Height = 0.0!
        Me.Line37.Left = 1.299306!
        Me.Line37.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line37.LineWeight = 1.0!
        Me.Line37.Name = "Line37"
        Me.Line37.Top = 5.315278!
        Me.Line37.Width = 3.936805!
        Me.Line37.X1 = 5.236111!
        Me.Line37.X2 = 1.299306!
        Me.Line37.Y1 = 5.315278!
        Me.Line37.Y2 = 5.315278!
        '
        'Line38
        '
        Me.Line38.Height = 0.157639!
        Me.Line38.Left = 6.377778!
        Me.Line38.LineWeight = 1.0!
        Me.Line38.Name = "Line38"
        Me.Line38.Top = 5.157639!
        Me.Line38.Width = 0.0!
        Me.Line38.X1 = 6.377778!
        Me.Line38.X2 = 6.377778!
        Me.Line38.Y1 = 5.315278!
        Me.Line38.Y2 = 5.157639!
        '
        'Line39
        '
        Me.Line39.Height = 0.157639!
        Me.Line39.Left = 6.377778!
        Me.Line39.LineWeight = 1.0!
        Me.Line39.Name = "Line39"
        Me.Line39.Top = 5.472222!
        Me.Line39.Width = 0.0!
        Me.Line39.X1 = 6.377778!
        Me.Line39.X2 = 6.377778!
        Me.Line39.Y1 = 5.629861!
        Me.Line39.Y2 = 5.472222!
        '
        'Line40
        '
        Me.Line40.Height = 0.157639!
        Me.Line40.Left = 6.377778!
        Me.Line40.LineWeight = 1.0!
        Me.Line40.Name = "Line40"
        Me.Line40.Top = 5.7875!
        Me.Line40.Width = 0.0!
        Me.Line40.X1 = 6.377778!
        Me.Line40.X2 = 6.377778!
        Me.Line40.Y1 = 5.945139!
        Me.Line40.Y2 = 5.7875!
        '
        'Line41
        '
        Me.Line41.Height = 0.157639!
        Me.Line41.Left = 4.291667!
        Me.Line41.LineWeight = 1.0!
        Me.Line41.Name = "Line41"
        Me.Line41.Top = 5.0!
        Me.Line41.Width = 0.0!
        Me.Line41.X1 = 4.291667!
        Me.Line41.X2 = 4.291667!
        Me.Line41.Y1 = 5.0!
        Me.Line41.Y2 = 5.157639!
        '
        'Line42
        '
        Me.Line42.Height = 0.1569438!
        Me.Line42.Left = 4.291667!
        Me.Line42.LineWeight = 1.0!
        Me.Line42.Name = "Line42"
        Me.Line42.Top = 5.315278!
        Me.Line42.Width = 0.0!
        Me.Line42.X1 = 4.291667!
        Me.Line42.X2 = 4.291667!
        Me.Line42.Y1 = 5.315278!
        Me.Line42.Y2 = 5.472222!
        '
        'Line43
        '
        Me.Line43.Height = 0.157639!
        Me.Line43.Left = 4.291667!
        Me.Line43.LineWeight = 1.0!
        Me.Line43.Name = "Line43"
        Me.Line43.Top = 5.629861!
        Me.Line43.Width = 0.0!
        Me.Line43.X1 = 4.291667!
        Me.Line43.X2 = 4.291667!
        Me.Line43.Y1 = 5.629861!
        Me.Line43.Y2 = 5.7875!
        '
        'Line44
        '
        Me.Line44.Height = 0.157639!
        Me.Line44.Left = 2.834722!
        Me.Line44.LineWeight = 1.0!
        Me.Line44.Name = "Line44"
        Me.Line44.Top = 5.157639!
        Me.Line44.Width = 0.0!
        Me.Line44.X1 = 2.834722!
        Me.Line44.X2 = 2.834722!
        Me.Line44.Y1 = 5.315278!
        Me.Line44.Y2 = 5.157639!
        '
        'Line45
        '
        Me.Line45.Height = 0.157639!
        Me.Line45.Left = 2.834722!
        Me.Line45.LineWeight = 1.0!
        Me.Line45.Name = "Line45"
        Me.Line45.Top = 5.472222!
        Me.Line45.Width = 0.0!
        Me.Line45.X1 = 2.834722!
        Me.Line45.X2 = 2.834722!
        Me.Line45.Y1 = 5.472222!
        Me.Line45.Y2 = 5.629861!
        '
        'Line49
        '
        Me.Line49.Height = 0.0!
        Me.Line49.Left = 0.6298611!
        Me.Line49.LineWeight = 1.0!
        Me.Line49.Name = "Line49"
        Me.Line49.Top = 10.19653!
        Me.Line49.Width = 7.086806!
        Me.Line49.X1 = 0.6298611!
        Me.Line49.X2 = 7.716667!
        Me.Line49.Y1 = 10.19653!
        Me.Line49.Y2 = 10.19653!
        '
        'Label4
        '
        Me.Label4.Height = 0.2756944!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.6298611!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 16pt; font-weight: bold"
        Me.Label4.Text = "FOLKETRYGDEN"
        Me.Label4.Top = 0.12!
        Me.Label4.Width = 2.519444!
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.DataField = "Field_1_7"
        Me.CheckBox1.Height = 0.1576389!
        Me.CheckBox1.Left = 6.141667!
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Style = "font-size: 8.5pt; text-align: right"
        Me.CheckBox1.Text = "1.7 Flere arbeidsforhold?"
        Me.CheckBox1.Top = 1.889583!
        Me.CheckBox1.Width = 1.535417!
        '
        'Label17
        '
        Me.Label17.ClassName = "Mini"
        Me.Label17.Height = 0.1576389!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.6694444!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label17.Text = "1"
        Me.Label17.Top = 1.18125!
        Me.Label17.Width = 0.5506945!
        '
        'Label18
        '
        Me.Label18.ClassName = "Mini"
        Me.Label18.Height = 0.8659722!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 0.6694444!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label18.Text = "Om personen og arbeids- forholdet"
        Me.Label18.Top = 1.338889!
        Me.Label18.Width = 0.5506945!
        '
        'Label19
        '
        Me.Label19.ClassName = "Mini"
        Me.Label19.Height = 0.1576389!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 0.6694444!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label19.Text = "2"
        Me.Label19.Top = 2.440972!
        Me.Label19.Width = 0.5506945!
        '
        'Label20
        '
        Me.Label20.ClassName = "Mini"
        Me.Label20.Height = 0.8659722!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 0.6694444!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label20.Text = "Medisinsk vurdering"
        Me.Label20.Top = 2.598611!
        Me.Label20.Width = 0.5902778!
        '
        'Label21
        '
        Me.Label21.ClassName = "Mini"
        Me.Label21.Height = 0.1576389!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 0.6694444!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label21.Text = "3"
        Me.Label21.Top = 4.370139!
        Me.Label21.Width = 0.5506945!
        '
        'Label23
        '
        Me.Label23.ClassName = "Mini"
        Me.Label23.Height = 0.1569444!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 0.6694444!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label23.Text = "4"
        Me.Label23.Top = 5.039583!
        Me.Label23.Width = 0.5506945!
        '
        'Label24
        '
        Me.Label24.ClassName = "Mini"
        Me.Label24.Height = 0.8666667!
        Me.Label24.HyperLink = Nothing
        Me.Label24.Left = 0.6694444!
        Me.Label24.Name = "Label24"
        Me.Label24.Style = "font-family: Calibri; font-size: 9pt; font-weight: bold; ddo-char-set: 1"
        Me.Label24.Text = "Friskmel- dingsplan"
        Me.Label24.Top = 5.196528!
        Me.Label24.Width = 0.5902778!
        '
        'CheckBox6
        '
        Me.CheckBox6.DataField = "Field_2_6_1"
        Me.CheckBox6.Height = 0.1576389!
        Me.CheckBox6.Left = 6.613889!
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Style = "text-align: right"
        Me.CheckBox6.Text = Nothing
        Me.CheckBox6.Top = 3.188889!
        Me.CheckBox6.Width = 0.1972222!
        '
        'Label36
        '
        Me.Label36.ClassName = "Mini"
        Me.Label36.Height = 0.3152778!
        Me.Label36.HyperLink = Nothing
        Me.Label36.Left = 1.338889!
        Me.Label36.Name = "Label36"
        Me.Label36.Style = "font-family: Calibri; font-size: 16pt; font-weight: bold; ddo-char-set: 1"
        Me.Label36.Text = "Ja"
        Me.Label36.Top = 3.582639!
        Me.Label36.Width = 0.275!
        '
        'Label37
        '
        Me.Label37.ClassName = "Mini"
        Me.Label37.Height = 0.3152778!
        Me.Label37.HyperLink = Nothing
        Me.Label37.Left = 4.370139!
        Me.Label37.Name = "Label37"
        Me.Label37.Style = "font-family: Calibri; font-size: 16pt; font-weight: bold; ddo-char-set: 1"
        Me.Label37.Text = "Nei"
        Me.Label37.Top = 3.582639!
        Me.Label37.Width = 0.3541667!
        '
        'Label38
        '
        Me.Label38.ClassName = "Mini"
        Me.Label38.Height = 0.1576389!
        Me.Label38.HyperLink = Nothing
        Me.Label38.Left = 2.047222!
        Me.Label38.Name = "Label38"
        Me.Label38.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label38.Text = "2.7 Aktivitet er mulig f.o.m."
        Me.Label38.Top = 3.622222!
        Me.Label38.Width = 1.299306!
        '
        'Label39
        '
        Me.Label39.ClassName = "Mini"
        Me.Label39.Height = 0.1576389!
        Me.Label39.HyperLink = Nothing
        Me.Label39.Left = 2.047222!
        Me.Label39.Name = "Label39"
        Me.Label39.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label39.Text = "Gi veiledning i pkt. 5."
        Me.Label39.Top = 4.054861!
        Me.Label39.Width = 1.299306!
        '
        'Line54
        '
        Me.Line54.Height = 0.0!
        Me.Line54.Left = 2.047222!
        Me.Line54.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line54.LineWeight = 1.0!
        Me.Line54.Name = "Line54"
        Me.Line54.Top = 4.054861!
        Me.Line54.Width = 1.338889!
        Me.Line54.X1 = 2.047222!
        Me.Line54.X2 = 3.386111!
        Me.Line54.Y1 = 4.054861!
        Me.Line54.Y2 = 4.054861!
        '
        'Label42
        '
        Me.Label42.ClassName = "Mini"
        Me.Label42.Height = 0.1576389!
        Me.Label42.HyperLink = Nothing
        Me.Label42.Left = 4.527778!
        Me.Label42.Name = "Label42"
        Me.Label42.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label42.Text = "2.9 Arbeidsfør etter endt periode"
        Me.Label42.Top = 4.172917!
        Me.Label42.Width = 1.574306!
        '
        'Label45
        '
        Me.Label45.ClassName = "Mini"
        Me.Label45.Height = 0.1576389!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 1.338889!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = "font-family: Calibri; font-size: 8pt; font-weight: bold; ddo-char-set: 1"
        Me.Label45.Text = "(Gjelder arbeidsgiverperioden)"
        Me.Label45.Top = 4.566667!
        Me.Label45.Width = 1.535417!
        '
        'Label46
        '
        Me.Label46.ClassName = "Mini"
        Me.Label46.Height = 0.2756944!
        Me.Label46.HyperLink = Nothing
        Me.Label46.Left = 1.338889!
        Me.Label46.Name = "Label46"
        Me.Label46.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label46.Text = "De medisinske vilkår for sykmelding er til stede, men sykmelding kan unngås om ar" & _
            "beidsplassen tilrettelegger i henhold til råd gitt i pkt 5 i perioden som er ang" & _
            "itt."
        Me.Label46.Top = 4.724306!
        Me.Label46.Width = 3.81875!
        '
        'Label52
        '
        Me.Label52.ClassName = "Mini"
        Me.Label52.Height = 0.1576389!
        Me.Label52.HyperLink = Nothing
        Me.Label52.Left = 1.338889!
        Me.Label52.Name = "Label52"
        Me.Label52.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label52.Text = "a)"
        Me.Label52.Top = 5.157639!
        Me.Label52.Width = 0.1569444!
        '
        'Label53
        '
        Me.Label53.ClassName = "Mini"
        Me.Label53.Height = 0.1576389!
        Me.Label53.HyperLink = Nothing
        Me.Label53.Left = 1.338889!
        Me.Label53.Name = "Label53"
        Me.Label53.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label53.Text = "b)"
        Me.Label53.Top = 5.472222!
        Me.Label53.Width = 0.1569444!
        '
        'Label59
        '
        Me.Label59.ClassName = "Mini"
        Me.Label59.Height = 0.1576389!
        Me.Label59.HyperLink = Nothing
        Me.Label59.Left = 1.338889!
        Me.Label59.Name = "Label59"
        Me.Label59.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label59.Text = "4.3 Sykmelding på enkeltstående behandlingsdager"
        Me.Label59.Top = 5.747917!
        Me.Label59.Width = 2.873611!
        '
        'CheckBox8
        '
        Me.CheckBox8.DataField = "Field_4_5"
        Me.CheckBox8.Height = 0.1965278!
        Me.CheckBox8.Left = 1.338889!
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Style = "font-size: 8.5pt"
        Me.CheckBox8.Text = "4.4 Arbeidsfør etter endt periode"
        Me.CheckBox8.Top = 6.023611!
        Me.CheckBox8.Width = 1.929167!
        '
        'Label60
        '
        Me.Label60.ClassName = "Mini"
        Me.Label60.Height = 0.1569444!
        Me.Label60.HyperLink = Nothing
        Me.Label60.Left = 3.386111!
        Me.Label60.Name = "Label60"
        Me.Label60.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label60.Text = "Eventuelle innspill til arbeidsgiver gis i pkt. 5 (f.eks. behov for tilrettelegging" & _
            " i etterkant)"
        Me.Label60.Top = 6.063194!
        Me.Label60.Width = 4.172917!
        '
        'CheckBox12
        '
        Me.CheckBox12.DataField = "Field_0_1"
        Me.CheckBox12.Height = 0.1576389!
        Me.CheckBox12.Left = 1.299306!
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Style = ""
        Me.CheckBox12.Text = Nothing
        Me.CheckBox12.Top = 0.9840278!
        Me.CheckBox12.Width = 0.1576389!
        '
        'Label71
        '
        Me.Label71.ClassName = "Mini"
        Me.Label71.Height = 0.1576389!
        Me.Label71.HyperLink = Nothing
        Me.Label71.Left = 1.456944!
        Me.Label71.Name = "Label71"
        Me.Label71.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label71.Text = "vurdering"
        Me.Label71.Top = 0.9840278!
        Me.Label71.Width = 0.5506945!
        '
        'CheckBox13
        '
        Me.CheckBox13.DataField = "Field_0_2"
        Me.CheckBox13.Height = 0.1576389!
        Me.CheckBox13.Left = 3.070833!
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Style = ""
        Me.CheckBox13.Text = Nothing
        Me.CheckBox13.Top = 0.9840278!
        Me.CheckBox13.Width = 0.1576389!
        '
        'Label73
        '
        Me.Label73.ClassName = "Mini"
        Me.Label73.Height = 0.1576389!
        Me.Label73.HyperLink = Nothing
        Me.Label73.Left = 3.228472!
        Me.Label73.Name = "Label73"
        Me.Label73.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label73.Text = "vurdering"
        Me.Label73.Top = 0.9840278!
        Me.Label73.Width = 0.5513889!
        '
        'Label74
        '
        Me.Label74.ClassName = "Mini"
        Me.Label74.Height = 0.1576389!
        Me.Label74.HyperLink = Nothing
        Me.Label74.Left = 5.275694!
        Me.Label74.Name = "Label74"
        Me.Label74.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label74.Text = "0.3 Påfølgende etter annen"
        Me.Label74.Top = 0.8659722!
        Me.Label74.Width = 1.575!
        '
        'CheckBox14
        '
        Me.CheckBox14.DataField = "Field_0_3"
        Me.CheckBox14.Height = 0.1576389!
        Me.CheckBox14.Left = 5.275694!
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Style = ""
        Me.CheckBox14.Text = Nothing
        Me.CheckBox14.Top = 0.9840278!
        Me.CheckBox14.Width = 0.1576389!
        '
        'Label75
        '
        Me.Label75.ClassName = "Mini"
        Me.Label75.Height = 0.1576389!
        Me.Label75.HyperLink = Nothing
        Me.Label75.Left = 5.433333!
        Me.Label75.Name = "Label75"
        Me.Label75.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label75.Text = "sykemelders vurdering"
        Me.Label75.Top = 0.9840278!
        Me.Label75.Width = 1.417361!
        '
        'txtField_1_1
        '
        Me.txtField_1_1.CanGrow = False
        Me.txtField_1_1.DataField = "Field_1_1"
        Me.txtField_1_1.Height = 0.1972222!
        Me.txtField_1_1.Left = 1.338889!
        Me.txtField_1_1.Name = "txtField_1_1"
        Me.txtField_1_1.Text = "Field_1_1"
        Me.txtField_1_1.Top = 1.259722!
        Me.txtField_1_1.Width = 4.724306!
        '
        'txtField_1_2
        '
        Me.txtField_1_2.CanGrow = False
        Me.txtField_1_2.DataField = "Field_1_2"
        Me.txtField_1_2.Height = 0.1972222!
        Me.txtField_1_2.Left = 6.141667!
        Me.txtField_1_2.Name = "txtField_1_2"
        Me.txtField_1_2.Text = "Field_1_2"
        Me.txtField_1_2.Top = 1.259722!
        Me.txtField_1_2.Width = 1.535417!
        '
        'txtField_1_3
        '
        Me.txtField_1_3.CanGrow = False
        Me.txtField_1_3.DataField = "Field_1_3"
        Me.txtField_1_3.Height = 0.1965278!
        Me.txtField_1_3.Left = 1.338889!
        Me.txtField_1_3.Name = "txtField_1_3"
        Me.txtField_1_3.Text = "Field_1_3"
        Me.txtField_1_3.Top = 1.575!
        Me.txtField_1_3.Width = 1.653472!
        '
        'txtField_1_4
        '
        Me.txtField_1_4.CanGrow = False
        Me.txtField_1_4.DataField = "Field_1_4"
        Me.txtField_1_4.Height = 0.1965278!
        Me.txtField_1_4.Left = 3.070833!
        Me.txtField_1_4.Name = "txtField_1_4"
        Me.txtField_1_4.Text = "Field_1_4"
        Me.txtField_1_4.Top = 1.575!
        Me.txtField_1_4.Width = 2.165278!
        '
        'txtField_1_5_1
        '
        Me.txtField_1_5_1.CanGrow = False
        Me.txtField_1_5_1.DataField = "Field_1_5_1"
        Me.txtField_1_5_1.Height = 0.1965278!
        Me.txtField_1_5_1.Left = 5.315278!
        Me.txtField_1_5_1.Name = "txtField_1_5_1"
        Me.txtField_1_5_1.Text = "Field_1_5_1"
        Me.txtField_1_5_1.Top = 1.575!
        Me.txtField_1_5_1.Width = 1.023611!
        '
        'txtField_1_5_2
        '
        Me.txtField_1_5_2.CanGrow = False
        Me.txtField_1_5_2.DataField = "Field_1_5_2"
        Me.txtField_1_5_2.Height = 0.1965278!
        Me.txtField_1_5_2.Left = 6.731945!
        Me.txtField_1_5_2.Name = "txtField_1_5_2"
        Me.txtField_1_5_2.Text = "Field_1_5_2"
        Me.txtField_1_5_2.Top = 1.575!
        Me.txtField_1_5_2.Width = 0.9055555!
        '
        'txtField_1_6
        '
        Me.txtField_1_6.DataField = "Field_1_6"
        Me.txtField_1_6.Height = 0.1972222!
        Me.txtField_1_6.Left = 1.338889!
        Me.txtField_1_6.Name = "txtField_1_6"
        Me.txtField_1_6.Text = "Field_1_6"
        Me.txtField_1_6.Top = 1.889583!
        Me.txtField_1_6.Width = 4.724306!
        '
        'txtField_1_9
        '
        Me.txtField_1_9.CanGrow = False
        Me.txtField_1_9.DataField = "Field_1_9"
        Me.txtField_1_9.Height = 0.1576389!
        Me.txtField_1_9.Left = 5.315278!
        Me.txtField_1_9.Name = "txtField_1_9"
        Me.txtField_1_9.Text = "Field_1_9"
        Me.txtField_1_9.Top = 2.204861!
        Me.txtField_1_9.Width = 2.361805!
        '
        'txtField_2_6_2
        '
        Me.txtField_2_6_2.CanGrow = False
        Me.txtField_2_6_2.DataField = "Field_2_6_2"
        Me.txtField_2_6_2.Height = 0.1972222!
        Me.txtField_2_6_2.Left = 6.889583!
        Me.txtField_2_6_2.MultiLine = False
        Me.txtField_2_6_2.Name = "txtField_2_6_2"
        Me.txtField_2_6_2.Text = "Field_2_6_2"
        Me.txtField_2_6_2.Top = 3.149306!
        Me.txtField_2_6_2.Width = 0.7875!
        '
        'txtField_2_7
        '
        Me.txtField_2_7.CanGrow = False
        Me.txtField_2_7.DataField = "Field_2_7"
        Me.txtField_2_7.Height = 0.1576389!
        Me.txtField_2_7.Left = 2.047222!
        Me.txtField_2_7.MultiLine = False
        Me.txtField_2_7.Name = "txtField_2_7"
        Me.txtField_2_7.Style = "text-align: center"
        Me.txtField_2_7.Text = "Field_2_7"
        Me.txtField_2_7.Top = 3.81875!
        Me.txtField_2_7.Width = 1.299306!
        '
        'txtField_2_8_1
        '
        Me.txtField_2_8_1.CanGrow = False
        Me.txtField_2_8_1.DataField = "Field_2_8_1"
        Me.txtField_2_8_1.Height = 0.1965278!
        Me.txtField_2_8_1.Left = 5.236111!
        Me.txtField_2_8_1.MultiLine = False
        Me.txtField_2_8_1.Name = "txtField_2_8_1"
        Me.txtField_2_8_1.Style = "text-align: center"
        Me.txtField_2_8_1.Text = "Field_2_8_1"
        Me.txtField_2_8_1.Top = 3.858333!
        Me.txtField_2_8_1.Width = 1.102778!
        '
        'txtField_2_8_2
        '
        Me.txtField_2_8_2.CanGrow = False
        Me.txtField_2_8_2.DataField = "Field_2_8_2"
        Me.txtField_2_8_2.Height = 0.1965278!
        Me.txtField_2_8_2.Left = 6.417361!
        Me.txtField_2_8_2.MultiLine = False
        Me.txtField_2_8_2.Name = "txtField_2_8_2"
        Me.txtField_2_8_2.Style = "text-align: center"
        Me.txtField_2_8_2.Text = "Field_2_8_2"
        Me.txtField_2_8_2.Top = 3.858333!
        Me.txtField_2_8_2.Width = 1.063194!
        '
        'txtField_3_1_1
        '
        Me.txtField_3_1_1.CanGrow = False
        Me.txtField_3_1_1.DataField = "Field_3_1_1"
        Me.txtField_3_1_1.Height = 0.1965278!
        Me.txtField_3_1_1.Left = 5.236111!
        Me.txtField_3_1_1.MultiLine = False
        Me.txtField_3_1_1.Name = "txtField_3_1_1"
        Me.txtField_3_1_1.Style = "text-align: center"
        Me.txtField_3_1_1.Text = "Field_3_1_1"
        Me.txtField_3_1_1.Top = 4.488194!
        Me.txtField_3_1_1.Width = 1.102778!
        '
        'txtField_3_1_2
        '
        Me.txtField_3_1_2.CanGrow = False
        Me.txtField_3_1_2.DataField = "Field_3_1_2"
        Me.txtField_3_1_2.Height = 0.1965278!
        Me.txtField_3_1_2.Left = 6.417361!
        Me.txtField_3_1_2.MultiLine = False
        Me.txtField_3_1_2.Name = "txtField_3_1_2"
        Me.txtField_3_1_2.Style = "text-align: center"
        Me.txtField_3_1_2.Text = "Field_3_1_2"
        Me.txtField_3_1_2.Top = 4.488194!
        Me.txtField_3_1_2.Width = 1.102083!
        '
        'txtField_4_1a_1
        '
        Me.txtField_4_1a_1.DataField = "Field_4_1a_1"
        Me.txtField_4_1a_1.Height = 0.1972222!
        Me.txtField_4_1a_1.Left = 1.535417!
        Me.txtField_4_1a_1.MultiLine = False
        Me.txtField_4_1a_1.Name = "txtField_4_1a_1"
        Me.txtField_4_1a_1.Text = "Field_4_1a_1"
        Me.txtField_4_1a_1.Top = 5.118055!
        Me.txtField_4_1a_1.Width = 1.023611!
        '
        'txtField_4_1a_2
        '
        Me.txtField_4_1a_2.DataField = "Field_4_1a_2"
        Me.txtField_4_1a_2.Height = 0.1972222!
        Me.txtField_4_1a_2.Left = 2.874305!
        Me.txtField_4_1a_2.MultiLine = False
        Me.txtField_4_1a_2.Name = "txtField_4_1a_2"
        Me.txtField_4_1a_2.Text = "Field_4_1a_2"
        Me.txtField_4_1a_2.Top = 5.118055!
        Me.txtField_4_1a_2.Width = 0.9840278!
        '
        'txtField_4_1a_3
        '
        Me.txtField_4_1a_3.DataField = "Field_4_1a_3"
        Me.txtField_4_1a_3.Height = 0.1576389!
        Me.txtField_4_1a_3.Left = 4.330555!
        Me.txtField_4_1a_3.Name = "txtField_4_1a_3"
        Me.txtField_4_1a_3.Text = "Field_4_1a_3"
        Me.txtField_4_1a_3.Top = 5.118055!
        Me.txtField_4_1a_3.Width = 0.8659722!
        '
        'txtField_4_1b_1
        '
        Me.txtField_4_1b_1.DataField = "Field_4_1b_1"
        Me.txtField_4_1b_1.Height = 0.1965278!
        Me.txtField_4_1b_1.Left = 1.535417!
        Me.txtField_4_1b_1.MultiLine = False
        Me.txtField_4_1b_1.Name = "txtField_4_1b_1"
        Me.txtField_4_1b_1.Text = "Field_4_1b_1"
        Me.txtField_4_1b_1.Top = 5.39375!
        Me.txtField_4_1b_1.Width = 0.9840278!
        '
        'txtField_4_1b_2
        '
        Me.txtField_4_1b_2.DataField = "Field_4_1b_2"
        Me.txtField_4_1b_2.Height = 0.1965278!
        Me.txtField_4_1b_2.Left = 2.874305!
        Me.txtField_4_1b_2.MultiLine = False
        Me.txtField_4_1b_2.Name = "txtField_4_1b_2"
        Me.txtField_4_1b_2.Text = "Field_4_1b_2"
        Me.txtField_4_1b_2.Top = 5.39375!
        Me.txtField_4_1b_2.Width = 0.9840278!
        '
        'txtField_4_1b_3
        '
        Me.txtField_4_1b_3.DataField = "Field_4_1b_3"
        Me.txtField_4_1b_3.Height = 0.1569444!
        Me.txtField_4_1b_3.Left = 4.330555!
        Me.txtField_4_1b_3.Name = "txtField_4_1b_3"
        Me.txtField_4_1b_3.Text = "Field_4_1b_3"
        Me.txtField_4_1b_3.Top = 5.433333!
        Me.txtField_4_1b_3.Width = 0.8659722!
        '
        'txtField_4_2_1
        '
        Me.txtField_4_2_1.DataField = "Field_4_2_1"
        Me.txtField_4_2_1.Height = 0.1972222!
        Me.txtField_4_2_1.Left = 5.275694!
        Me.txtField_4_2_1.MultiLine = False
        Me.txtField_4_2_1.Name = "txtField_4_2_1"
        Me.txtField_4_2_1.Text = "Field_4_2_1"
        Me.txtField_4_2_1.Top = 5.118055!
        Me.txtField_4_2_1.Visible = False
        Me.txtField_4_2_1.Width = 0.9840278!
        '
        'txtField_4_2_2
        '
        Me.txtField_4_2_2.DataField = "Field_4_2_2"
        Me.txtField_4_2_2.Height = 0.1972222!
        Me.txtField_4_2_2.Left = 6.417361!
        Me.txtField_4_2_2.MultiLine = False
        Me.txtField_4_2_2.Name = "txtField_4_2_2"
        Me.txtField_4_2_2.Text = "Field_4_2_2"
        Me.txtField_4_2_2.Top = 5.118055!
        Me.txtField_4_2_2.Visible = False
        Me.txtField_4_2_2.Width = 0.9840278!
        '
        'txtField_4_3_1
        '
        Me.txtField_4_3_1.DataField = "Field_4_3_1"
        Me.txtField_4_3_1.Height = 0.1965278!
        Me.txtField_4_3_1.Left = 5.275694!
        Me.txtField_4_3_1.MultiLine = False
        Me.txtField_4_3_1.Name = "txtField_4_3_1"
        Me.txtField_4_3_1.Text = "Field_4_3_1"
        Me.txtField_4_3_1.Top = 5.433333!
        Me.txtField_4_3_1.Width = 0.9840278!
        '
        'txtField_4_3_2
        '
        Me.txtField_4_3_2.DataField = "Field_4_3_2"
        Me.txtField_4_3_2.Height = 0.1965278!
        Me.txtField_4_3_2.Left = 6.417361!
        Me.txtField_4_3_2.MultiLine = False
        Me.txtField_4_3_2.Name = "txtField_4_3_2"
        Me.txtField_4_3_2.Text = "Field_4_3_2"
        Me.txtField_4_3_2.Top = 5.433333!
        Me.txtField_4_3_2.Width = 0.9840278!
        '
        'Line55
        '
        Me.Line55.Height = 1.14167!
        Me.Line55.Left = 0.6298611!
        Me.Line55.LineWeight = 1.0!
        Me.Line55.Name = "Line55"
        Me.Line55.Top = 10.07847!
        Me.Line55.Width = 0.0!
        Me.Line55.X1 = 0.6298611!
        Me.Line55.X2 = 0.6298611!
        Me.Line55.Y1 = 10.07847!
        Me.Line55.Y2 = 11.22014!
        '
        'Line56
        '
        Me.Line56.Height = 1.14167!
        Me.Line56.Left = 7.716667!
        Me.Line56.LineWeight = 1.0!
        Me.Line56.Name = "Line56"
        Me.Line56.Top = 10.07847!
        Me.Line56.Width = 0.0!
        Me.Line56.X1 = 7.716667!
        Me.Line56.X2 = 7.716667!
        Me.Line56.Y1 = 11.22014!
        Me.Line56.Y2 = 10.07847!
        '
        'Line57
        '
        Me.Line57.Height = 1.02361!
        Me.Line57.Left = 1.299306!
        Me.Line57.LineWeight = 1.0!
        Me.Line57.Name = "Line57"
        Me.Line57.Top = 10.19653!
        Me.Line57.Width = 0.0!
        Me.Line57.X1 = 1.299306!
        Me.Line57.X2 = 1.299306!
        Me.Line57.Y1 = 10.19653!
        Me.Line57.Y2 = 11.22014!
        '
        'Line59
        '
        Me.Line59.Height = 1.02361!
        Me.Line59.Left = 4.488194!
        Me.Line59.LineWeight = 1.0!
        Me.Line59.Name = "Line59"
        Me.Line59.Top = 10.19653!
        Me.Line59.Width = 0.0!
        Me.Line59.X1 = 4.488194!
        Me.Line59.X2 = 4.488194!
        Me.Line59.Y1 = 10.19653!
        Me.Line59.Y2 = 11.22014!
        '
        'txtDato
        '
        Me.txtDato.CanGrow = False
        Me.txtDato.DataField = "RegDate"
        Me.txtDato.Height = 0.1972222!
        Me.txtDato.Left = 4.527778!
        Me.txtDato.MultiLine = False
        Me.txtDato.Name = "txtDato"
        Me.txtDato.Style = "font-size: 9pt"
        Me.txtDato.Text = "Dato"
        Me.txtDato.Top = 10.86597!
        Me.txtDato.Width = 0.9840278!
        '
        'Line60
        '
        Me.Line60.Height = 3.464581!
        Me.Line60.Left = 0.6298611!
        Me.Line60.LineWeight = 1.0!
        Me.Line60.Name = "Line60"
        Me.Line60.Top = 6.613889!
        Me.Line60.Width = 0.0!
        Me.Line60.X1 = 0.6298611!
        Me.Line60.X2 = 0.6298611!
        Me.Line60.Y1 = 10.07847!
        Me.Line60.Y2 = 6.613889!
        '
        'Line61
        '
        Me.Line61.Height = 3.464581!
        Me.Line61.Left = 7.716667!
        Me.Line61.LineWeight = 1.0!
        Me.Line61.Name = "Line61"
        Me.Line61.Top = 6.613889!
        Me.Line61.Width = 0.0!
        Me.Line61.X1 = 7.716667!
        Me.Line61.X2 = 7.716667!
        Me.Line61.Y1 = 10.07847!
        Me.Line61.Y2 = 6.613889!
        '
        'Line62
        '
        Me.Line62.Height = 0.0!
        Me.Line62.Left = 0.6298611!
        Me.Line62.LineWeight = 1.0!
        Me.Line62.Name = "Line62"
        Me.Line62.Top = 6.613889!
        Me.Line62.Width = 7.086806!
        Me.Line62.X1 = 0.6298611!
        Me.Line62.X2 = 7.716667!
        Me.Line62.Y1 = 6.613889!
        Me.Line62.Y2 = 6.613889!
        '
        'Line63
        '
        Me.Line63.Height = 0.0!
        Me.Line63.Left = 0.6298611!
        Me.Line63.LineWeight = 1.0!
        Me.Line63.Name = "Line63"
        Me.Line63.Top = 9.291667!
        Me.Line63.Width = 7.086806!
        Me.Line63.X1 = 0.6298611!
        Me.Line63.X2 = 7.716667!
        Me.Line63.Y1 = 9.291667!
        Me.Line63.Y2 = 9.291667!
        '
        'Line64
        '
        Me.Line64.Height = 0.0!
        Me.Line64.Left = 0.6298611!
        Me.Line64.LineWeight = 1.0!
        Me.Line64.Name = "Line64"
        Me.Line64.Top = 8.936806!
        Me.Line64.Width = 7.086806!
        Me.Line64.X1 = 0.6298611!
        Me.Line64.X2 = 7.716667!
        Me.Line64.Y1 = 8.936806!
        Me.Line64.Y2 = 8.936806!
        '
        'Line65
        '
        Me.Line65.Height = 0.0!
        Me.Line65.Left = 0.6298611!
        Me.Line65.LineWeight = 1.0!
        Me.Line65.Name = "Line65"
        Me.Line65.Top = 8.582639!
        Me.Line65.Width = 7.086806!
        Me.Line65.X1 = 0.6298611!
        Me.Line65.X2 = 7.716667!
        Me.Line65.Y1 = 8.582639!
        Me.Line65.Y2 = 8.582639!
        '
        'Line66
        '
        Me.Line66.Height = 0.0!
        Me.Line66.Left = 0.6298611!
        Me.Line66.LineWeight = 1.0!
        Me.Line66.Name = "Line66"
        Me.Line66.Top = 8.228472!
        Me.Line66.Width = 7.086806!
        Me.Line66.X1 = 0.6298611!
        Me.Line66.X2 = 7.716667!
        Me.Line66.Y1 = 8.228472!
        Me.Line66.Y2 = 8.228472!
        '
        'Line67
        '
        Me.Line67.Height = 0.0!
        Me.Line67.Left = 0.6298611!
        Me.Line67.LineWeight = 1.0!
        Me.Line67.Name = "Line67"
        Me.Line67.Top = 7.874306!
        Me.Line67.Width = 7.086806!
        Me.Line67.X1 = 0.6298611!
        Me.Line67.X2 = 7.716667!
        Me.Line67.Y1 = 7.874306!
        Me.Line67.Y2 = 7.874306!
        '
        'Line68
        '
        Me.Line68.Height = 0.0!
        Me.Line68.Left = 0.6298611!
        Me.Line68.LineWeight = 1.0!
        Me.Line68.Name = "Line68"
        Me.Line68.Top = 7.519444!
        Me.Line68.Width = 7.086806!
        Me.Line68.X1 = 0.6298611!
        Me.Line68.X2 = 7.716667!
        Me.Line68.Y1 = 7.519444!
        Me.Line68.Y2 = 7.519444!
        '
        'Line69
        '
        Me.Line69.Height = 0.0!
        Me.Line69.Left = 0.6298611!
        Me.Line69.LineWeight = 1.0!
        Me.Line69.Name = "Line69"
        Me.Line69.Top = 7.165278!
        Me.Line69.Width = 7.086806!
        Me.Line69.X1 = 0.6298611!
        Me.Line69.X2 = 7.716667!
        Me.Line69.Y1 = 7.165278!
        Me.Line69.Y2 = 7.165278!
        '
        'Line71
        '
        Me.Line71.Height = 0.3548613!
        Me.Line71.Left = 4.054861!
        Me.Line71.LineWeight = 1.0!
        Me.Line71.Name = "Line71"
        Me.Line71.Top = 8.936806!
        Me.Line71.Width = 0.0!
        Me.Line71.X1 = 4.054861!
        Me.Line71.X2 = 4.054861!
        Me.Line71.Y1 = 8.936806!
        Me.Line71.Y2 = 9.291667!
        '
        'Line73
        '
        Me.Line73.Height = 1.771528!
        Me.Line73.Left = 5.865972!
        Me.Line73.LineWeight = 1.0!
        Me.Line73.Name = "Line73"
        Me.Line73.Top = 7.165278!
        Me.Line73.Width = 0.0!
        Me.Line73.X1 = 5.865972!
        Me.Line73.X2 = 5.865972!
        Me.Line73.Y1 = 8.936806!
        Me.Line73.Y2 = 7.165278!
        '
        'Line74
        '
        Me.Line74.Height = 0.5513887!
        Me.Line74.Left = 6.259722!
        Me.Line74.LineWeight = 1.0!
        Me.Line74.Name = "Line74"
        Me.Line74.Top = 6.613889!
        Me.Line74.Width = 0.0!
        Me.Line74.X1 = 6.259722!
        Me.Line74.X2 = 6.259722!
        Me.Line74.Y1 = 6.613889!
        Me.Line74.Y2 = 7.165278!
        '
        'Line76
        '
        Me.Line76.Height = 0.354166!
        Me.Line76.Left = 2.480556!
        Me.Line76.LineWeight = 1.0!
        Me.Line76.Name = "Line76"
        Me.Line76.Top = 7.165278!
        Me.Line76.Width = 0.0!
        Me.Line76.X1 = 2.480556!
        Me.Line76.X2 = 2.480556!
        Me.Line76.Y1 = 7.165278!
        Me.Line76.Y2 = 7.519444!
        '
        'Label77
        '
        Me.Label77.Height = 0.2361111!
        Me.Label77.HyperLink = Nothing
        Me.Label77.Left = 0.6298611!
        Me.Label77.Name = "Label77"
        Me.Label77.Style = "font-family: Arial; font-size: 11pt; font-weight: bold; text-align: left; vertic" & _
            "al-align: middle; ddo-char-set: 1"
        Me.Label77.Text = "8 EGENERKLÆRING - Utbetaling av sykepenger forutsetter at alle felt under er utfyl" & _
            "t"
        Me.Label77.Top = 6.338889!
        Me.Label77.Width = 7.086805!
        '
        'Label79
        '
        Me.Label79.ClassName = "Mini"
        Me.Label79.Height = 0.1576389!
        Me.Label79.HyperLink = Nothing
        Me.Label79.Left = 0.6694444!
        Me.Label79.Name = "Label79"
        Me.Label79.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label79.Text = "Arbeidstaker"
        Me.Label79.Top = 6.811111!
        Me.Label79.Width = 0.62!
        '
        'CheckBox15
        '
        Me.CheckBox15.DataField = "Field_8_1_1"
        Me.CheckBox15.Height = 0.1569444!
        Me.CheckBox15.Left = 0.6694444!
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Style = ""
        Me.CheckBox15.Text = Nothing
        Me.CheckBox15.Top = 6.96875!
        Me.CheckBox15.Width = 0.1576389!
        '
        'Label81
        '
        Me.Label81.ClassName = "Mini"
        Me.Label81.Height = 0.1576389!
        Me.Label81.HyperLink = Nothing
        Me.Label81.Left = 1.377778!
        Me.Label81.Name = "Label81"
        Me.Label81.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label81.Text = "Arbeidsledig"
        Me.Label81.Top = 6.811111!
        Me.Label81.Width = 0.6298611!
        '
        'CheckBox16
        '
        Me.CheckBox16.DataField = "Field_8_1_2"
        Me.CheckBox16.Height = 0.1569444!
        Me.CheckBox16.Left = 1.377778!
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Style = ""
        Me.CheckBox16.Text = Nothing
        Me.CheckBox16.Top = 6.96875!
        Me.CheckBox16.Width = 0.1576389!
        '
        'Label82
        '
        Me.Label82.ClassName = "Mini"
        Me.Label82.Height = 0.1576389!
        Me.Label82.HyperLink = Nothing
        Me.Label82.Left = 2.165278!
        Me.Label82.Name = "Label82"
        Me.Label82.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label82.Text = "Selvstendig"
        Me.Label82.Top = 6.811111!
        Me.Label82.Width = 0.6298611!
        '
        'CheckBox17
        '
        Me.CheckBox17.DataField = "Field_8_1_3"
        Me.CheckBox17.Height = 0.1569444!
        Me.CheckBox17.Left = 2.165278!
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Style = ""
        Me.CheckBox17.Text = Nothing
        Me.CheckBox17.Top = 6.96875!
        Me.CheckBox17.Width = 0.1576389!
        '
        'Label83
        '
        Me.Label83.ClassName = "Mini"
        Me.Label83.Height = 0.1569444!
        Me.Label83.HyperLink = Nothing
        Me.Label83.Left = 2.322917!
        Me.Label83.Name = "Label83"
        Me.Label83.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label83.Text = "næringsdriv."
        Me.Label83.Top = 6.96875!
        Me.Label83.Width = 0.6298611!
        '
        'Label84
        '
        Me.Label84.ClassName = "Mini"
        Me.Label84.Height = 0.1576389!
        Me.Label84.HyperLink = Nothing
        Me.Label84.Left = 3.110417!
        Me.Label84.Name = "Label84"
        Me.Label84.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label84.Text = "Jordbruker/fisker/"
        Me.Label84.Top = 6.811111!
        Me.Label84.Width = 0.8659722!
        '
        'CheckBox18
        '
        Me.CheckBox18.DataField = "Field_8_1_4"
        Me.CheckBox18.Height = 0.1569444!
        Me.CheckBox18.Left = 3.110417!
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Style = ""
        Me.CheckBox18.Text = Nothing
        Me.CheckBox18.Top = 6.96875!
        Me.CheckBox18.Width = 0.1576389!
        '
        'Label85
        '
        Me.Label85.ClassName = "Mini"
        Me.Label85.Height = 0.1569444!
        Me.Label85.HyperLink = Nothing
        Me.Label85.Left = 3.268055!
        Me.Label85.Name = "Label85"
        Me.Label85.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label85.Text = "reindriftsutøver"
        Me.Label85.Top = 6.96875!
        Me.Label85.Width = 0.7868056!
        '
        'Label86
        '
        Me.Label86.ClassName = "Mini"
        Me.Label86.Height = 0.1576389!
        Me.Label86.HyperLink = Nothing
        Me.Label86.Left = 4.172917!
        Me.Label86.Name = "Label86"
        Me.Label86.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label86.Text = "Selvst. næringsdr."
        Me.Label86.Top = 6.811111!
        Me.Label86.Width = 0.8666667!
        '
        'CheckBox19
        '
        Me.CheckBox19.DataField = "Field_8_1_5"
        Me.CheckBox19.Height = 0.1569444!
        Me.CheckBox19.Left = 4.172917!
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Style = ""
        Me.CheckBox19.Text = Nothing
        Me.CheckBox19.Top = 6.96875!
        Me.CheckBox19.Width = 0.1576389!
        '
        'Label87
        '
        Me.Label87.ClassName = "Mini"
        Me.Label87.Height = 0.1569444!
        Me.Label87.HyperLink = Nothing
        Me.Label87.Left = 4.330555!
        Me.Label87.Name = "Label87"
        Me.Label87.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label87.Text = "dagmamma"
        Me.Label87.Top = 6.96875!
        Me.Label87.Width = 0.7090278!
        '
        'Label88
        '
        Me.Label88.ClassName = "Mini"
        Me.Label88.Height = 0.1576389!
        Me.Label88.HyperLink = Nothing
        Me.Label88.Left = 5.118055!
        Me.Label88.Name = "Label88"
        Me.Label88.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label88.Text = "Frilanser"
        Me.Label88.Top = 6.811111!
        Me.Label88.Width = 0.5513889!
        '
        'CheckBox20
        '
        Me.CheckBox20.DataField = "Field_8_1_6"
        Me.CheckBox20.Height = 0.1569444!
        Me.CheckBox20.Left = 5.118055!
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Style = ""
        Me.CheckBox20.Text = Nothing
        Me.CheckBox20.Top = 6.96875!
        Me.CheckBox20.Width = 0.1576389!
        '
        'Label89
        '
        Me.Label89.ClassName = "Mini"
        Me.Label89.Height = 0.1576389!
        Me.Label89.HyperLink = Nothing
        Me.Label89.Left = 5.7875!
        Me.Label89.Name = "Label89"
        Me.Label89.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label89.Text = "Annet"
        Me.Label89.Top = 6.811111!
        Me.Label89.Width = 0.39375!
        '
        'CheckBox21
        '
        Me.CheckBox21.DataField = "Field_8_1_7"
        Me.CheckBox21.Height = 0.1569444!
        Me.CheckBox21.Left = 5.7875!
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Style = ""
        Me.CheckBox21.Text = Nothing
        Me.CheckBox21.Top = 6.96875!
        Me.CheckBox21.Width = 0.1576389!
        '
        'txtField_8_1_8
        '
        Me.txtField_8_1_8.CanGrow = False
        Me.txtField_8_1_8.DataField = "Field_8_1_8"
        Me.txtField_8_1_8.Height = 0.3541667!
        Me.txtField_8_1_8.Left = 6.299305!
        Me.txtField_8_1_8.Name = "txtField_8_1_8"
        Me.txtField_8_1_8.Text = "Field_8_1_8"
        Me.txtField_8_1_8.Top = 6.771528!
        Me.txtField_8_1_8.Width = 1.377778!
        '
        'Label92
        '
        Me.Label92.ClassName = "Mini"
        Me.Label92.Height = 0.2756944!
        Me.Label92.HyperLink = Nothing
        Me.Label92.Left = 2.559028!
        Me.Label92.Name = "Label92"
        Me.Label92.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label92.Text = "8.3 Hva utgjør normal arbeidstid hos arbeidsgiver nevnt i punkt 1.6?"
        Me.Label92.Top = 7.204861!
        Me.Label92.Width = 1.771528!
        '
        'Line77
        '
        Me.Line77.Height = 0.157639!
        Me.Line77.Left = 4.684722!
        Me.Line77.LineWeight = 1.0!
        Me.Line77.Name = "Line77"
        Me.Line77.Top = 7.165278!
        Me.Line77.Width = 0.0!
        Me.Line77.X1 = 4.684722!
        Me.Line77.X2 = 4.684722!
        Me.Line77.Y1 = 7.165278!
        Me.Line77.Y2 = 7.322917!
        '
        'txtField_8_3
        '
        Me.txtField_8_3.CanGrow = False
        Me.txtField_8_3.DataField = "Field_8_3"
        Me.txtField_8_3.Height = 0.1965278!
        Me.txtField_8_3.Left = 4.763889!
        Me.txtField_8_3.Name = "txtField_8_3"
        Me.txtField_8_3.Text = "Field_8_3"
        Me.txtField_8_3.Top = 7.322917!
        Me.txtField_8_3.Width = 0.9840278!
        '
        'CheckBox22
        '
        Me.CheckBox22.DataField = "Field_8_4"
        Me.CheckBox22.Height = 0.1569444!
        Me.CheckBox22.Left = 7.440972!
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Style = ""
        Me.CheckBox22.Text = Nothing
        Me.CheckBox22.Top = 7.3625!
        Me.CheckBox22.Width = 0.1576389!
        '
        'Label95
        '
        Me.Label95.ClassName = "Mini"
        Me.Label95.Height = 0.1576389!
        Me.Label95.HyperLink = Nothing
        Me.Label95.Left = 7.440972!
        Me.Label95.Name = "Label95"
        Me.Label95.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label95.Text = "Ja"
        Me.Label95.Top = 7.204861!
        Me.Label95.Width = 0.2361111!
        '
        'Label96
        '
        Me.Label96.ClassName = "Mini"
        Me.Label96.Height = 0.2756944!
        Me.Label96.HyperLink = Nothing
        Me.Label96.Left = 0.6694444!
        Me.Label96.Name = "Label96"
        Me.Label96.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label96.Text = "8.5 Har du utført arbeid hos arbeidsgiver nevnt i punkt 1.6 i den perioden du krev" & _
            "er sykepenger for?"
        Me.Label96.Top = 7.559028!
        Me.Label96.Width = 2.440972!
        '
        'Label97
        '
        Me.Label97.ClassName = "Mini"
        Me.Label97.Height = 0.1576389!
        Me.Label97.HyperLink = Nothing
        Me.Label97.Left = 3.188889!
        Me.Label97.Name = "Label97"
        Me.Label97.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label97.Text = "Ja"
        Me.Label97.Top = 7.559028!
        Me.Label97.Width = 0.2361111!
        '
        'Label98
        '
        Me.Label98.ClassName = "Mini"
        Me.Label98.Height = 0.1576389!
        Me.Label98.HyperLink = Nothing
        Me.Label98.Left = 3.504167!
        Me.Label98.Name = "Label98"
        Me.Label98.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label98.Text = "Nei"
        Me.Label98.Top = 7.559028!
        Me.Label98.Width = 0.2361111!
        '
        'CheckBox23
        '
        Me.CheckBox23.DataField = "Field_8_5_1"
        Me.CheckBox23.Height = 0.1576389!
        Me.CheckBox23.Left = 3.188889!
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Style = ""
        Me.CheckBox23.Text = Nothing
        Me.CheckBox23.Top = 7.716667!
        Me.CheckBox23.Width = 0.1576389!
        '
        'CheckBox24
        '
        Me.CheckBox24.DataField = "Field_8_5_2"
        Me.CheckBox24.Height = 0.1576389!
        Me.CheckBox24.Left = 3.504167!
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Style = ""
        Me.CheckBox24.Text = Nothing
        Me.CheckBox24.Top = 7.716667!
        Me.CheckBox24.Width = 0.1569444!
        '
        'Line79
        '
        Me.Line79.Height = 0.1972232!
        Me.Line79.Left = 3.897917!
        Me.Line79.LineWeight = 1.0!
        Me.Line79.Name = "Line79"
        Me.Line79.Top = 7.519444!
        Me.Line79.Width = 0.0!
        Me.Line79.X1 = 3.897917!
        Me.Line79.X2 = 3.897917!
        Me.Line79.Y1 = 7.519444!
        Me.Line79.Y2 = 7.716667!
        '
        'txtField_8_5_3
        '
        Me.txtField_8_5_3.CanGrow = False
        Me.txtField_8_5_3.DataField = "Field_8_5_3"
        Me.txtField_8_5_3.Height = 0.1972222!
        Me.txtField_8_5_3.Left = 3.936805!
        Me.txtField_8_5_3.Name = "txtField_8_5_3"
        Me.txtField_8_5_3.Text = "Field_8_5_3"
        Me.txtField_8_5_3.Top = 7.677083!
        Me.txtField_8_5_3.Width = 0.9847222!
        '
        'txtField_8_6
        '
        Me.txtField_8_6.CanGrow = False
        Me.txtField_8_6.DataField = "Field_8_6"
        Me.txtField_8_6.Height = 0.1972222!
        Me.txtField_8_6.Left = 5.905556!
        Me.txtField_8_6.MultiLine = False
        Me.txtField_8_6.Name = "txtField_8_6"
        Me.txtField_8_6.Text = "Field_8_6"
        Me.txtField_8_6.Top = 7.677083!
        Me.txtField_8_6.Width = 0.9840278!
        '
        'Label101
        '
        Me.Label101.ClassName = "Mini"
        Me.Label101.Height = 0.2756944!
        Me.Label101.HyperLink = Nothing
        Me.Label101.Left = 0.6694444!
        Me.Label101.Name = "Label101"
        Me.Label101.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label101.Text = "8.7 Skal/har du avtalt med din arbeidsgiver at du skal avvikle permisjon eller fer" & _
            "ie i det tidsrommet du krever sykepenger for?"
        Me.Label101.Top = 7.913195!
        Me.Label101.Width = 3.110417!
        '
        'Label102
        '
        Me.Label102.ClassName = "Mini"
        Me.Label102.Height = 0.1576389!
        Me.Label102.HyperLink = Nothing
        Me.Label102.Left = 3.976389!
        Me.Label102.Name = "Label102"
        Me.Label102.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label102.Text = "Ja"
        Me.Label102.Top = 7.913195!
        Me.Label102.Width = 0.2361111!
        '
        'CheckBox25
        '
        Me.CheckBox25.DataField = "Field_8_7_1"
        Me.CheckBox25.Height = 0.1576389!
        Me.CheckBox25.Left = 3.976389!
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Style = ""
        Me.CheckBox25.Text = Nothing
        Me.CheckBox25.Top = 8.070833!
        Me.CheckBox25.Width = 0.1576389!
        '
        'Label103
        '
        Me.Label103.ClassName = "Mini"
        Me.Label103.Height = 0.1576389!
        Me.Label103.HyperLink = Nothing
        Me.Label103.Left = 4.330555!
        Me.Label103.Name = "Label103"
        Me.Label103.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label103.Text = "Nei"
        Me.Label103.Top = 7.913195!
        Me.Label103.Width = 0.2361111!
        '
        'CheckBox26
        '
        Me.CheckBox26.DataField = "Field_8_7_2"
        Me.CheckBox26.Height = 0.1576389!
        Me.CheckBox26.Left = 4.330555!
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Style = ""
        Me.CheckBox26.Text = Nothing
        Me.CheckBox26.Top = 8.070833!
        Me.CheckBox26.Width = 0.1576389!
        '
        'Label104
        '
        Me.Label104.ClassName = "Mini"
        Me.Label104.Height = 0.3152778!
        Me.Label104.HyperLink = Nothing
        Me.Label104.Left = 5.118055!
        Me.Label104.Name = "Label104"
        Me.Label104.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label104.Text = "Hvis ja,     oppgi tidsrom"
        Me.Label104.Top = 7.913195!
        Me.Label104.Width = 0.7090278!
        '
        'Line80
        '
        Me.Line80.Height = 0.1576385!
        Me.Line80.Left = 6.850695!
        Me.Line80.LineWeight = 1.0!
        Me.Line80.Name = "Line80"
        Me.Line80.Top = 8.070833!
        Me.Line80.Width = 0.0!
        Me.Line80.X1 = 6.850695!
        Me.Line80.X2 = 6.850695!
        Me.Line80.Y1 = 8.070833!
        Me.Line80.Y2 = 8.228472!
        '
        'txtField_8_8_1
        '
        Me.txtField_8_8_1.CanGrow = False
        Me.txtField_8_8_1.DataField = "Field_8_8_1"
        Me.txtField_8_8_1.Height = 0.1972222!
        Me.txtField_8_8_1.Left = 5.905556!
        Me.txtField_8_8_1.MultiLine = False
        Me.txtField_8_8_1.Name = "txtField_8_8_1"
        Me.txtField_8_8_1.Text = "Field_8_8_1"
        Me.txtField_8_8_1.Top = 8.03125!
        Me.txtField_8_8_1.Width = 0.9055555!
        '
        'txtField_8_8_2
        '
        Me.txtField_8_8_2.CanGrow = False
        Me.txtField_8_8_2.DataField = "Field_8_8_2"
        Me.txtField_8_8_2.Height = 0.1972222!
        Me.txtField_8_8_2.Left = 6.889583!
        Me.txtField_8_8_2.MultiLine = False
        Me.txtField_8_8_2.Name = "txtField_8_8_2"
        Me.txtField_8_8_2.Text = "Field_8_8_2"
        Me.txtField_8_8_2.Top = 8.03125!
        Me.txtField_8_8_2.Width = 0.7875!
        '
        'Label106
        '
        Me.Label106.ClassName = "Mini"
        Me.Label106.Height = 0.275!
        Me.Label106.HyperLink = Nothing
        Me.Label106.Left = 0.6694444!
        Me.Label106.Name = "Label106"
        Me.Label106.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label106.Text = "8.9 Har du arbeid utenfor Norge eller på utenlandsk registrert skip?"
        Me.Label106.Top = 8.268056!
        Me.Label106.Width = 1.653472!
        '
        'Line81
        '
        Me.Line81.Height = 0.354167!
        Me.Line81.Left = 3.110417!
        Me.Line81.LineWeight = 1.0!
        Me.Line81.Name = "Line81"
        Me.Line81.Top = 8.228472!
        Me.Line81.Width = 0.0!
        Me.Line81.X1 = 3.110417!
        Me.Line81.X2 = 3.110417!
        Me.Line81.Y1 = 8.228472!
        Me.Line81.Y2 = 8.582639!
        '
        'Label107
        '
        Me.Label107.ClassName = "Mini"
        Me.Label107.Height = 0.1569444!
        Me.Label107.HyperLink = Nothing
        Me.Label107.Left = 2.834722!
        Me.Label107.Name = "Label107"
        Me.Label107.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label107.Text = "Ja"
        Me.Label107.Top = 8.268056!
        Me.Label107.Width = 0.2361111!
        '
        'CheckBox27
        '
        Me.CheckBox27.DataField = "Field_8_9"
        Me.CheckBox27.Height = 0.1576389!
        Me.CheckBox27.Left = 2.834722!
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Style = ""
        Me.CheckBox27.Text = Nothing
        Me.CheckBox27.Top = 8.425!
        Me.CheckBox27.Width = 0.1576389!
        '
        'Label108
        '
        Me.Label108.ClassName = "Mini"
        Me.Label108.Height = 0.275!
        Me.Label108.HyperLink = Nothing
        Me.Label108.Left = 3.149306!
        Me.Label108.Name = "Label108"
        Me.Label108.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label108.Text = "8.10 Har du midlertidig arbeid i Norge for utenlandsk arbeidsgiver?"
        Me.Label108.Top = 8.268056!
        Me.Label108.Width = 1.654167!
        '
        'Label109
        '
        Me.Label109.ClassName = "Mini"
        Me.Label109.Height = 0.1569444!
        Me.Label109.HyperLink = Nothing
        Me.Label109.Left = 5.118055!
        Me.Label109.Name = "Label109"
        Me.Label109.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label109.Text = "Ja"
        Me.Label109.Top = 8.268056!
        Me.Label109.Width = 0.2361111!
        '
        'CheckBox28
        '
        Me.CheckBox28.DataField = "Field_8_10"
        Me.CheckBox28.Height = 0.1576389!
        Me.CheckBox28.Left = 5.118055!
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Style = ""
        Me.CheckBox28.Text = Nothing
        Me.CheckBox28.Top = 8.425!
        Me.CheckBox28.Width = 0.1576389!
        '
        'Label110
        '
        Me.Label110.ClassName = "Mini"
        Me.Label110.Height = 0.3145833!
        Me.Label110.HyperLink = Nothing
        Me.Label110.Left = 5.905556!
        Me.Label110.Name = "Label110"
        Me.Label110.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label110.Text = "8.11 Er du bosatt i utlandet?"
        Me.Label110.Top = 8.268056!
        Me.Label110.Width = 0.8263889!
        '
        'Label111
        '
        Me.Label111.ClassName = "Mini"
        Me.Label111.Height = 0.1569444!
        Me.Label111.HyperLink = Nothing
        Me.Label111.Left = 7.047222!
        Me.Label111.Name = "Label111"
        Me.Label111.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label111.Text = "Ja"
        Me.Label111.Top = 8.268056!
        Me.Label111.Width = 0.2361111!
        '
        'CheckBox29
        '
        Me.CheckBox29.DataField = "Field_8_11"
        Me.CheckBox29.Height = 0.1576389!
        Me.CheckBox29.Left = 7.047222!
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Style = ""
        Me.CheckBox29.Text = Nothing
        Me.CheckBox29.Top = 8.425!
        Me.CheckBox29.Width = 0.1576389!
        '
        'Label112
        '
        Me.Label112.ClassName = "Mini"
        Me.Label112.Height = 0.2756944!
        Me.Label112.HyperLink = Nothing
        Me.Label112.Left = 0.6694444!
        Me.Label112.Name = "Label112"
        Me.Label112.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label112.Text = "8.12 Skal du oppholde deg i utlandet i det tidsrommet du krever sykepenger for? Hv" & _
            "is ja, må du søke om å beholde sykepenger under utenlandsoppholdet."
        Me.Label112.Top = 8.622222!
        Me.Label112.Width = 3.740278!
        '
        'CheckBox30
        '
        Me.CheckBox30.DataField = "Field_8_12_2"
        Me.CheckBox30.Height = 0.1569444!
        Me.CheckBox30.Left = 5.118055!
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Style = ""
        Me.CheckBox30.Text = Nothing
        Me.CheckBox30.Top = 8.779861!
        Me.CheckBox30.Width = 0.1576389!
        '
        'Label113
        '
        Me.Label113.ClassName = "Mini"
        Me.Label113.Height = 0.1576389!
        Me.Label113.HyperLink = Nothing
        Me.Label113.Left = 5.118055!
        Me.Label113.Name = "Label113"
        Me.Label113.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label113.Text = "Nei"
        Me.Label113.Top = 8.622222!
        Me.Label113.Width = 0.2361111!
        '
        'CheckBox31
        '
        Me.CheckBox31.DataField = "Field_8_12_1"
        Me.CheckBox31.Height = 0.1569444!
        Me.CheckBox31.Left = 4.842361!
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Style = ""
        Me.CheckBox31.Text = Nothing
        Me.CheckBox31.Top = 8.779861!
        Me.CheckBox31.Width = 0.1576389!
        '
        'Label114
        '
        Me.Label114.ClassName = "Mini"
        Me.Label114.Height = 0.1576389!
        Me.Label114.HyperLink = Nothing
        Me.Label114.Left = 4.842361!
        Me.Label114.Name = "Label114"
        Me.Label114.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label114.Text = "Ja"
        Me.Label114.Top = 8.622222!
        Me.Label114.Width = 0.2361111!
        '
        'Label115
        '
        Me.Label115.ClassName = "Mini"
        Me.Label115.Height = 0.3145833!
        Me.Label115.HyperLink = Nothing
        Me.Label115.Left = 5.39375!
        Me.Label115.Name = "Label115"
        Me.Label115.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label115.Text = "Oppgi tidsrom"
        Me.Label115.Top = 8.622222!
        Me.Label115.Width = 0.4333333!
        '
        'Line82
        '
        Me.Line82.Height = 0.1569443!
        Me.Line82.Left = 6.850695!
        Me.Line82.LineWeight = 1.0!
        Me.Line82.Name = "Line82"
        Me.Line82.Top = 8.779861!
        Me.Line82.Width = 0.0!
        Me.Line82.X1 = 6.850695!
        Me.Line82.X2 = 6.850695!
        Me.Line82.Y1 = 8.936806!
        Me.Line82.Y2 = 8.779861!
        '
        'txtField_8_13_1
        '
        Me.txtField_8_13_1.CanGrow = False
        Me.txtField_8_13_1.DataField = "Field_8_13_1"
        Me.txtField_8_13_1.Height = 0.1965278!
        Me.txtField_8_13_1.Left = 5.905556!
        Me.txtField_8_13_1.MultiLine = False
        Me.txtField_8_13_1.Name = "txtField_8_13_1"
        Me.txtField_8_13_1.Text = "Field_8_13_1"
        Me.txtField_8_13_1.Top = 8.740278!
        Me.txtField_8_13_1.Width = 0.9055555!
        '
        'txtField_8_13_2
        '
        Me.txtField_8_13_2.CanGrow = False
        Me.txtField_8_13_2.DataField = "Field_8_13_2"
        Me.txtField_8_13_2.Height = 0.1965278!
        Me.txtField_8_13_2.Left = 6.889583!
        Me.txtField_8_13_2.MultiLine = False
        Me.txtField_8_13_2.Name = "txtField_8_13_2"
        Me.txtField_8_13_2.Text = "Field_8_13_2"
        Me.txtField_8_13_2.Top = 8.740278!
        Me.txtField_8_13_2.Width = 0.7875!
        '
        'Label117
        '
        Me.Label117.ClassName = "Mini"
        Me.Label117.Height = 0.2756944!
        Me.Label117.HyperLink = Nothing
        Me.Label117.Left = 0.6694444!
        Me.Label117.Name = "Label117"
        Me.Label117.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label117.Text = "8.14 Mottar du lønn fra arbeidsgiver ut over arbeidsgiverperioden?"
        Me.Label117.Top = 8.976389!
        Me.Label117.Width = 1.771528!
        '
        'CheckBox32
        '
        Me.CheckBox32.DataField = "Field_8_14_1"
        Me.CheckBox32.Height = 0.1576389!
        Me.CheckBox32.Left = 2.834722!
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Style = ""
        Me.CheckBox32.Text = Nothing
        Me.CheckBox32.Top = 9.134027!
        Me.CheckBox32.Width = 0.1576389!
        '
        'Label118
        '
        Me.Label118.ClassName = "Mini"
        Me.Label118.Height = 0.1576389!
        Me.Label118.HyperLink = Nothing
        Me.Label118.Left = 2.834722!
        Me.Label118.Name = "Label118"
        Me.Label118.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label118.Text = "Ja"
        Me.Label118.Top = 8.976389!
        Me.Label118.Width = 0.2361111!
        '
        'CheckBox33
        '
        Me.CheckBox33.DataField = "Field_8_14_2"
        Me.CheckBox33.Height = 0.1576389!
        Me.CheckBox33.Left = 3.149306!
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Style = ""
        Me.CheckBox33.Text = Nothing
        Me.CheckBox33.Top = 9.134027!
        Me.CheckBox33.Width = 0.1576389!
        '
        'Label119
        '
        Me.Label119.ClassName = "Mini"
        Me.Label119.Height = 0.1576389!
        Me.Label119.HyperLink = Nothing
        Me.Label119.Left = 3.149306!
        Me.Label119.Name = "Label119"
        Me.Label119.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label119.Text = "Nei"
        Me.Label119.Top = 8.976389!
        Me.Label119.Width = 0.2368056!
        '
        'txtField_8_15
        '
        Me.txtField_8_15.CanGrow = False
        Me.txtField_8_15.DataField = "Field_8_15"
        Me.txtField_8_15.Height = 0.1972222!
        Me.txtField_8_15.Left = 4.134028!
        Me.txtField_8_15.Name = "txtField_8_15"
        Me.txtField_8_15.Text = "Field_8_15"
        Me.txtField_8_15.Top = 9.094444!
        Me.txtField_8_15.Visible = False
        Me.txtField_8_15.Width = 3.543056!
        '
        'Label122
        '
        Me.Label122.ClassName = "Mini"
        Me.Label122.Height = 0.1576389!
        Me.Label122.HyperLink = Nothing
        Me.Label122.Left = 0.6694444!
        Me.Label122.Name = "Label122"
        Me.Label122.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label122.Text = "*  blir arbeidsfør, helt eller delvis, og starter i arbeid"
        Me.Label122.Top = 9.566667!
        Me.Label122.Width = 2.559028!
        '
        'Label123
        '
        Me.Label123.ClassName = "Mini"
        Me.Label123.Height = 0.1576389!
        Me.Label123.HyperLink = Nothing
        Me.Label123.Left = 0.6694444!
        Me.Label123.Name = "Label123"
        Me.Label123.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label123.Text = "*  starter skolegang eller utdanning"
        Me.Label123.Top = 9.724305!
        Me.Label123.Width = 2.559028!
        '
        'Label124
        '
        Me.Label124.ClassName = "Mini"
        Me.Label124.Height = 0.1576389!
        Me.Label124.HyperLink = Nothing
        Me.Label124.Left = 0.6694444!
        Me.Label124.Name = "Label124"
        Me.Label124.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label124.Text = "*  sitter i varetekt, soner straff eller er under forvaring"
        Me.Label124.Top = 9.881945!
        Me.Label124.Width = 2.559028!
        '
        'Label126
        '
        Me.Label126.ClassName = "Mini"
        Me.Label126.Height = 0.1576389!
        Me.Label126.HyperLink = Nothing
        Me.Label126.Left = 4.566667!
        Me.Label126.Name = "Label126"
        Me.Label126.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label126.Text = "*  kan sykepenger holdes tilbake"
        Me.Label126.Top = 9.566667!
        Me.Label126.Width = 2.559028!
        '
        'Label127
        '
        Me.Label127.ClassName = "Mini"
        Me.Label127.Height = 0.1576389!
        Me.Label127.HyperLink = Nothing
        Me.Label127.Left = 4.566667!
        Me.Label127.Name = "Label127"
        Me.Label127.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label127.Text = "*  kan for mye utbetalte sykepenger kreves tilbake"
        Me.Label127.Top = 9.724305!
        Me.Label127.Width = 2.559028!
        '
        'Label128
        '
        Me.Label128.ClassName = "Mini"
        Me.Label128.Height = 0.3145833!
        Me.Label128.HyperLink = Nothing
        Me.Label128.Left = 4.566667!
        Me.Label128.Name = "Label128"
        Me.Label128.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label128.Text = "*  kan slike uriktige opplysninger eller tilbakeholdelse av opplysninger medføre " & _
            "straffeansvar"
        Me.Label128.Top = 9.881945!
        Me.Label128.Width = 3.070833!
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'rpt_NAV080704D
        '
        Me.MasterReport = False
        OleDBDataSource1.ConnectionString = Nothing
        OleDBDataSource1.SQL = Nothing
        Me.DataSource = OleDBDataSource1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.266666!
        Me.PrintWidth = 8.194445!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; f" & _
                    "ont-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bo" & _
                    "ld; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; f" & _
                    "ont-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: inherit;" & _
                    " font-size: 8pt; font-size-adjust: inherit; font-stretch: inherit", "Mini", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial Narrow; font-style: inherit; font-variant: inherit; font-weight: inher" & _
                    "it; font-size-adjust: inherit; font-stretch: inherit", "Mini Narrow", "Normal"))
        CType(Me.txtField_1_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label125, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label120, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label116, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label105, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label99, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label94, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label93, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_8_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label91, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label78, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_4_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_4_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_4_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_7_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label66, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.txtField_1_9, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label79, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label82, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label83, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label84, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label85, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label86, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label87, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label88, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_8_1_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label92, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_8_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label95, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label96, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label97, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label98, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_8_5_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_8_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label102, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label103, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label104, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_8_8_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_8_8_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label106, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label107, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label108, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label109, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label110, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label111, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label112, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label113, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label114, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label115, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_8_13_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_8_13_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label117, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label118, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label119, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_8_15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label122, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label123, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label124, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label126, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label127, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label128, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
