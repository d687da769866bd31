Partial Public Class rptKjortHenv14
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by Active Reports Designer
    'It can be modified using Active Reports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptKjortHenv14))
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader()
        Me.Picture1 = New DataDynamics.ActiveReports.Picture()
        Me.Label2 = New DataDynamics.ActiveReports.Label()
        Me.Label3 = New DataDynamics.ActiveReports.Label()
        Me.Detail1 = New DataDynamics.ActiveReports.Detail()
        Me.Shape2 = New DataDynamics.ActiveReports.Shape()
        Me.Label5 = New DataDynamics.ActiveReports.Label()
        Me.Shape6 = New DataDynamics.ActiveReports.Shape()
        Me.Shape5 = New DataDynamics.ActiveReports.Shape()
        Me.Shape4 = New DataDynamics.ActiveReports.Shape()
        Me.Shape3 = New DataDynamics.ActiveReports.Shape()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.Shape1 = New DataDynamics.ActiveReports.Shape()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.Line3 = New DataDynamics.ActiveReports.Line()
        Me.Line4 = New DataDynamics.ActiveReports.Line()
        Me.Line5 = New DataDynamics.ActiveReports.Line()
        Me.Line6 = New DataDynamics.ActiveReports.Line()
        Me.Line7 = New DataDynamics.ActiveReports.Line()
        Me.Line8 = New DataDynamics.ActiveReports.Line()
        Me.Line9 = New DataDynamics.ActiveReports.Line()
        Me.Line10 = New DataDynamics.ActiveReports.Line()
        Me.Line11 = New DataDynamics.ActiveReports.Line()
        Me.Line12 = New DataDynamics.ActiveReports.Line()
        Me.Line13 = New DataDynamics.ActiveReports.Line()
        Me.Line14 = New DataDynamics.ActiveReports.Line()
        Me.Line15 = New DataDynamics.ActiveReports.Line()
        Me.Shape7 = New DataDynamics.ActiveReports.Shape()
        Me.Shape8 = New DataDynamics.ActiveReports.Shape()
        Me.Shape9 = New DataDynamics.ActiveReports.Shape()
        Me.Shape10 = New DataDynamics.ActiveReports.Shape()
        Me.Shape11 = New DataDynamics.ActiveReports.Shape()
        Me.Shape12 = New DataDynamics.ActiveReports.Shape()
        Me.Shape13 = New DataDynamics.ActiveReports.Shape()
        Me.Shape14 = New DataDynamics.ActiveReports.Shape()
        Me.Shape15 = New DataDynamics.ActiveReports.Shape()
        Me.Shape16 = New DataDynamics.ActiveReports.Shape()
        Me.Shape17 = New DataDynamics.ActiveReports.Shape()
        Me.Shape18 = New DataDynamics.ActiveReports.Shape()
        Me.Shape19 = New DataDynamics.ActiveReports.Shape()
        Me.Shape20 = New DataDynamics.ActiveReports.Shape()
        Me.Shape21 = New DataDynamics.ActiveReports.Shape()
        Me.Shape22 = New DataDynamics.ActiveReports.Shape()
        Me.Shape23 = New DataDynamics.ActiveReports.Shape()
        Me.Shape24 = New DataDynamics.ActiveReports.Shape()
        Me.Shape25 = New DataDynamics.ActiveReports.Shape()
        Me.Shape26 = New DataDynamics.ActiveReports.Shape()
        Me.Shape27 = New DataDynamics.ActiveReports.Shape()
        Me.Shape28 = New DataDynamics.ActiveReports.Shape()
        Me.Label4 = New DataDynamics.ActiveReports.Label()
        Me.Label6 = New DataDynamics.ActiveReports.Label()
        Me.Label7 = New DataDynamics.ActiveReports.Label()
        Me.Label8 = New DataDynamics.ActiveReports.Label()
        Me.TextBox2 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox3 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox4 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox5 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox6 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox7 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox8 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox9 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox10 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox11 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox12 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox13 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox14 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox15 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox16 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox17 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox18 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox19 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox20 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox21 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox22 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox23 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox24 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox25 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox26 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox27 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox28 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox29 = New DataDynamics.ActiveReports.TextBox()
        Me.PageBreak1 = New DataDynamics.ActiveReports.PageBreak()
        Me.Label9 = New DataDynamics.ActiveReports.Label()
        Me.Shape29 = New DataDynamics.ActiveReports.Shape()
        Me.Line16 = New DataDynamics.ActiveReports.Line()
        Me.Label10 = New DataDynamics.ActiveReports.Label()
        Me.Shape30 = New DataDynamics.ActiveReports.Shape()
        Me.Shape31 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox30 = New DataDynamics.ActiveReports.TextBox()
        Me.Shape32 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox31 = New DataDynamics.ActiveReports.TextBox()
        Me.Shape33 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox32 = New DataDynamics.ActiveReports.TextBox()
        Me.Shape34 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox33 = New DataDynamics.ActiveReports.TextBox()
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter()
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox()
        Me.Shape35 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox34 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox35 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox36 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox37 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox38 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox39 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox40 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox41 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox42 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox43 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox44 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox45 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox46 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox47 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox48 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPasNavn = New DataDynamics.ActiveReports.TextBox()
        Me.txtAdr1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtAdr2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPostSted = New DataDynamics.ActiveReports.TextBox()
        Me.txtFNummer = New DataDynamics.ActiveReports.TextBox()
        Me.txtBehandler = New DataDynamics.ActiveReports.TextBox()
        Me.txtMerknad = New DataDynamics.ActiveReports.TextBox()
        Me.Image1_0 = New DataDynamics.ActiveReports.Picture()
        Me.Image2_Ja = New DataDynamics.ActiveReports.Picture()
        Me.Image2_Nei = New DataDynamics.ActiveReports.Picture()
        Me.Image3A_1 = New DataDynamics.ActiveReports.Picture()
        Me.Image3A_2 = New DataDynamics.ActiveReports.Picture()
        Me.Image3A_3 = New DataDynamics.ActiveReports.Picture()
        Me.Image3B_1 = New DataDynamics.ActiveReports.Picture()
        Me.Image3B_2 = New DataDynamics.ActiveReports.Picture()
        Me.Image3B_3 = New DataDynamics.ActiveReports.Picture()
        Me.Image3B_4 = New DataDynamics.ActiveReports.Picture()
        Me.Image3B_5 = New DataDynamics.ActiveReports.Picture()
        Me.Image3B_6 = New DataDynamics.ActiveReports.Picture()
        Me.Image3B_7 = New DataDynamics.ActiveReports.Picture()
        Me.Image3B_8 = New DataDynamics.ActiveReports.Picture()
        Me.Image3B_9 = New DataDynamics.ActiveReports.Picture()
        Me.Image3B_10 = New DataDynamics.ActiveReports.Picture()
        Me.Image3C_1 = New DataDynamics.ActiveReports.Picture()
        Me.Image3C_2 = New DataDynamics.ActiveReports.Picture()
        Me.Image3C_3 = New DataDynamics.ActiveReports.Picture()
        Me.Image3C_4 = New DataDynamics.ActiveReports.Picture()
        Me.Image3C_5 = New DataDynamics.ActiveReports.Picture()
        Me.Image3C_6 = New DataDynamics.ActiveReports.Picture()
        Me.Image4_1 = New DataDynamics.ActiveReports.Picture()
        Me.Image4_2 = New DataDynamics.ActiveReports.Picture()
        Me.Image4_3 = New DataDynamics.ActiveReports.Picture()
        Me.Image4_4 = New DataDynamics.ActiveReports.Picture()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPostSted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFNummer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBehandler, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMerknad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image2_Ja, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image2_Nei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3A_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3A_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3A_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3B_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3B_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3B_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3B_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3B_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3B_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3B_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3B_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3B_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3B_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3C_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3C_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3C_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3C_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3C_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3C_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image4_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image4_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image4_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image4_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Picture1, Me.Label2, Me.Label3})
        Me.PageHeader1.Height = 1.732283!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'Picture1
        '
        Me.Picture1.Height = 0.5511811!
        Me.Picture1.ImageData = CType(resources.GetObject("Picture1.ImageData"), System.IO.Stream)
        Me.Picture1.Left = 0.0!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.Picture1.Top = 0.0!
        Me.Picture1.Width = 1.377953!
        '
        'Label2
        '
        Me.Label2.Height = 0.646063!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 3.307086!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 18pt; font-weight: bold"
        Me.Label2.Text = "Henvisning til kjeve- ortopedisk behandling"
        Me.Label2.Top = 0.0!
        Me.Label2.Width = 2.989764!
        '
        'Label3
        '
        Me.Label3.Height = 0.6980317!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.307086!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Folketrygden yter stønad til kjeveortopedisk behandling (tannregulering) etter tak" & _
            "ster fastsatt av Helse- og omsorgsdepartementet og for nedenfor angitte tilfeller " & _
            "(pkt. 3 og 4)."
        Me.Label3.Top = 0.7874016!
        Me.Label3.Width = 2.885434!
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape6, Me.Label5, Me.Shape5, Me.Shape4, Me.Shape3, Me.Label1, Me.Shape1, Me.Line1, Me.Line2, Me.Line3, Me.Line4, Me.Line5, Me.Line6, Me.Line7, Me.Line8, Me.Line9, Me.Line10, Me.Line11, Me.Line12, Me.Line13, Me.Line14, Me.Line15, Me.Shape7, Me.Shape8, Me.Shape9, Me.Shape10, Me.Shape11, Me.Shape12, Me.Shape13, Me.Shape14, Me.Shape15, Me.Shape16, Me.Shape17, Me.Shape18, Me.Shape19, Me.Shape20, Me.Shape21, Me.Shape22, Me.Shape23, Me.Shape24, Me.Shape25, Me.Shape26, Me.Shape27, Me.Shape28, Me.Label4, Me.Label6, Me.Label7, Me.Label8, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox7, Me.TextBox8, Me.TextBox9, Me.TextBox10, Me.TextBox11, Me.TextBox12, Me.TextBox13, Me.TextBox14, Me.TextBox15, Me.TextBox16, Me.TextBox17, Me.TextBox18, Me.TextBox19, Me.TextBox20, Me.TextBox21, Me.TextBox22, Me.TextBox23, Me.TextBox24, Me.TextBox25, Me.TextBox26, Me.TextBox27, Me.TextBox28, Me.TextBox29, Me.PageBreak1, Me.Label9, Me.Shape29, Me.Line16, Me.Label10, Me.Shape30, Me.Shape31, Me.TextBox30, Me.Shape32, Me.TextBox31, Me.Shape33, Me.TextBox32, Me.Shape34, Me.TextBox33, Me.Shape2, Me.Shape35, Me.TextBox34, Me.TextBox35, Me.TextBox36, Me.TextBox37, Me.TextBox38, Me.TextBox39, Me.TextBox40, Me.TextBox41, Me.TextBox42, Me.TextBox43, Me.TextBox44, Me.TextBox45, Me.TextBox46, Me.TextBox47, Me.TextBox48, Me.txtPasNavn, Me.txtAdr1, Me.txtAdr2, Me.txtPostSted, Me.txtFNummer, Me.txtBehandler, Me.txtMerknad, Me.Image1_0, Me.Image2_Ja, Me.Image2_Nei, Me.Image3A_1, Me.Image3A_2, Me.Image3A_3, Me.Image3B_1, Me.Image3B_2, Me.Image3B_3, Me.Image3B_4, Me.Image3B_5, Me.Image3B_6, Me.Image3B_7, Me.Image3B_8, Me.Image3B_9, Me.Image3B_10, Me.Image3C_1, Me.Image3C_2, Me.Image3C_3, Me.Image3C_4, Me.Image3C_5, Me.Image3C_6, Me.Image4_1, Me.Image4_2, Me.Image4_3, Me.Image4_4})
        Me.Detail1.Height = 19.13386!
        Me.Detail1.Name = "Detail1"
        '
        'Shape2
        '
        Me.Shape2.Height = 5.31496!
        Me.Shape2.Left = 0.0!
        Me.Shape2.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape2.LineWeight = 2.0!
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        Me.Shape2.Top = 3.543307!
        Me.Shape2.Width = 6.692914!
        '
        'Label5
        '
        Me.Label5.Height = 0.25!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.0!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 12pt; font-weight: bold"
        Me.Label5.Text = "3.Hvilken bittanomali henvises det for?"
        Me.Label5.Top = 3.220473!
        Me.Label5.Width = 3.937401!
        '
        'Shape6
        '
        Me.Shape6.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape6.Height = 0.2362205!
        Me.Shape6.Left = 0.0!
        Me.Shape6.LineColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape6.LineWeight = 2.0!
        Me.Shape6.Name = "Shape6"
        Me.Shape6.RoundingRadius = 9.999999!
        Me.Shape6.Top = 7.165355!
        Me.Shape6.Width = 6.692914!
        '
        'Shape5
        '
        Me.Shape5.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape5.Height = 0.2362205!
        Me.Shape5.Left = 0.0!
        Me.Shape5.LineColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape5.LineWeight = 2.0!
        Me.Shape5.Name = "Shape5"
        Me.Shape5.RoundingRadius = 9.999999!
        Me.Shape5.Top = 4.291338!
        Me.Shape5.Width = 6.692914!
        '
        'Shape4
        '
        Me.Shape4.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape4.Height = 0.2362205!
        Me.Shape4.Left = 0.0!
        Me.Shape4.LineColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape4.LineWeight = 2.0!
        Me.Shape4.Name = "Shape4"
        Me.Shape4.RoundingRadius = 9.999999!
        Me.Shape4.Top = 3.543307!
        Me.Shape4.Width = 6.692914!
        '
        'Shape3
        '
        Me.Shape3.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape3.Height = 1.141732!
        Me.Shape3.Left = 3.346457!
        Me.Shape3.LineColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape3.LineWeight = 2.0!
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RoundingRadius = 9.999999!
        Me.Shape3.Top = 0.2362205!
        Me.Shape3.Width = 3.346457!
        '
        'Label1
        '
        Me.Label1.Height = 0.25!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 12pt; font-weight: bold"
        Me.Label1.Text = "1.For henvisende tannlege/tannpleier"
        Me.Label1.Top = 0.0!
        Me.Label1.Width = 3.937402!
        '
        'Shape1
        '
        Me.Shape1.Height = 2.125984!
        Me.Shape1.Left = 0.0!
        Me.Shape1.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape1.LineWeight = 2.0!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 0.2362205!
        Me.Shape1.Width = 6.692914!
        '
        'Line1
        '
        Me.Line1.Height = 2.125984!
        Me.Line1.Left = 3.346457!
        Me.Line1.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line1.LineWeight = 2.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.2362205!
        Me.Line1.Width = 0.0!
        Me.Line1.X1 = 3.346457!
        Me.Line1.X2 = 3.346457!
        Me.Line1.Y1 = 0.2362205!
        Me.Line1.Y2 = 2.362205!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.0!
        Me.Line2.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line2.LineWeight = 2.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.8267716!
        Me.Line2.Width = 3.346457!
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 3.346457!
        Me.Line2.Y1 = 0.8267716!
        Me.Line2.Y2 = 0.8267716!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 0.0!
        Me.Line3.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line3.LineWeight = 2.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 1.771654!
        Me.Line3.Width = 3.346457!
        Me.Line3.X1 = 0.0!
        Me.Line3.X2 = 3.346457!
        Me.Line3.Y1 = 1.771654!
        Me.Line3.Y2 = 1.771654!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 3.346457!
        Me.Line4.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line4.LineWeight = 2.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 1.377953!
        Me.Line4.Width = 3.346457!
        Me.Line4.X1 = 3.346457!
        Me.Line4.X2 = 6.692914!
        Me.Line4.Y1 = 1.377953!
        Me.Line4.Y2 = 1.377953!
        '
        'Line5
        '
        Me.Line5.Height = 0.0!
        Me.Line5.Left = 0.0!
        Me.Line5.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line5.LineWeight = 2.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 3.779528!
        Me.Line5.Width = 6.692914!
        Me.Line5.X1 = 0.0!
        Me.Line5.X2 = 6.692914!
        Me.Line5.Y1 = 3.779528!
        Me.Line5.Y2 = 3.779528!
        '
        'Line6
        '
        Me.Line6.Height = 0.0!
        Me.Line6.Left = 0.0!
        Me.Line6.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line6.LineWeight = 2.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 4.291338!
        Me.Line6.Width = 6.692914!
        Me.Line6.X1 = 0.0!
        Me.Line6.X2 = 6.692914!
        Me.Line6.Y1 = 4.291338!
        Me.Line6.Y2 = 4.291338!
        '
        'Line7
        '
        Me.Line7.Height = 0.0!
        Me.Line7.Left = 0.0!
        Me.Line7.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line7.LineWeight = 2.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 4.527559!
        Me.Line7.Width = 6.692914!
        Me.Line7.X1 = 0.0!
        Me.Line7.X2 = 6.692914!
        Me.Line7.Y1 = 4.527559!
        Me.Line7.Y2 = 4.527559!
        '
        'Line8
        '
        Me.Line8.Height = 0.0!
        Me.Line8.Left = 0.0!
        Me.Line8.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line8.LineWeight = 2.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 7.165355!
        Me.Line8.Width = 6.692914!
        Me.Line8.X1 = 0.0!
        Me.Line8.X2 = 6.692914!
        Me.Line8.Y1 = 7.165355!
        Me.Line8.Y2 = 7.165355!
        '
        'Line9
        '
        Me.Line9.Height = 0.0!
        Me.Line9.Left = 0.0!
        Me.Line9.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line9.LineWeight = 2.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 7.401575!
        Me.Line9.Width = 6.692914!
        Me.Line9.X1 = 0.0!
        Me.Line9.X2 = 6.692914!
        Me.Line9.Y1 = 7.401575!
        Me.Line9.Y2 = 7.401575!
        '
        'Line10
        '
        Me.Line10.Height = 0.5118101!
        Me.Line10.Left = 2.204724!
        Me.Line10.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line10.LineWeight = 2.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 3.779528!
        Me.Line10.Width = 0.0!
        Me.Line10.X1 = 2.204724!
        Me.Line10.X2 = 2.204724!
        Me.Line10.Y1 = 3.779528!
        Me.Line10.Y2 = 4.291338!
        '
        'Line11
        '
        Me.Line11.Height = 0.5118101!
        Me.Line11.Left = 4.409449!
        Me.Line11.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line11.LineWeight = 2.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 3.779528!
        Me.Line11.Width = 0.0!
        Me.Line11.X1 = 4.409449!
        Me.Line11.X2 = 4.409449!
        Me.Line11.Y1 = 3.779528!
        Me.Line11.Y2 = 4.291338!
        '
        'Line12
        '
        Me.Line12.Height = 2.637796!
        Me.Line12.Left = 2.204724!
        Me.Line12.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line12.LineWeight = 2.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 4.527559!
        Me.Line12.Width = 0.0!
        Me.Line12.X1 = 2.204724!
        Me.Line12.X2 = 2.204724!
        Me.Line12.Y1 = 4.527559!
        Me.Line12.Y2 = 7.165355!
        '
        'Line13
        '
        Me.Line13.Height = 2.637796!
        Me.Line13.Left = 4.409449!
        Me.Line13.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line13.LineWeight = 2.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 4.527559!
        Me.Line13.Width = 0.0!
        Me.Line13.X1 = 4.409449!
        Me.Line13.X2 = 4.409449!
        Me.Line13.Y1 = 4.527559!
        Me.Line13.Y2 = 7.165355!
        '
        'Line14
        '
        Me.Line14.Height = 1.456693!
        Me.Line14.Left = 2.204724!
        Me.Line14.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line14.LineWeight = 2.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 7.401575!
        Me.Line14.Width = 0.0!
        Me.Line14.X1 = 2.204724!
        Me.Line14.X2 = 2.204724!
        Me.Line14.Y1 = 7.401575!
        Me.Line14.Y2 = 8.858268!
        '
        'Line15
        '
        Me.Line15.Height = 1.456693!
        Me.Line15.Left = 4.409449!
        Me.Line15.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line15.LineWeight = 2.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 7.401575!
        Me.Line15.Width = 0.0!
        Me.Line15.X1 = 4.409449!
        Me.Line15.X2 = 4.409449!
        Me.Line15.Y1 = 7.401575!
        Me.Line15.Y2 = 8.858268!
        '
        'Shape7
        '
        Me.Shape7.BackColor = System.Drawing.Color.White
        Me.Shape7.Height = 0.1968504!
        Me.Shape7.Left = 3.406299!
        Me.Shape7.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape7.LineWeight = 2.0!
        Me.Shape7.Name = "Shape7"
        Me.Shape7.RoundingRadius = 9.999999!
        Me.Shape7.Top = 0.3019686!
        Me.Shape7.Width = 0.1968504!
        '
        'Shape8
        '
        Me.Shape8.BackColor = System.Drawing.Color.White
        Me.Shape8.Height = 0.1968504!
        Me.Shape8.Left = 3.570079!
        Me.Shape8.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape8.LineWeight = 2.0!
        Me.Shape8.Name = "Shape8"
        Me.Shape8.RoundingRadius = 9.999999!
        Me.Shape8.Top = 2.80315!
        Me.Shape8.Width = 0.1968504!
        '
        'Shape9
        '
        Me.Shape9.BackColor = System.Drawing.Color.White
        Me.Shape9.Height = 0.1968504!
        Me.Shape9.Left = 4.236615!
        Me.Shape9.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape9.LineWeight = 2.0!
        Me.Shape9.Name = "Shape9"
        Me.Shape9.RoundingRadius = 9.999999!
        Me.Shape9.Top = 2.80315!
        Me.Shape9.Width = 0.1968504!
        '
        'Shape10
        '
        Me.Shape10.BackColor = System.Drawing.Color.White
        Me.Shape10.Height = 0.1968504!
        Me.Shape10.Left = 0.08307076!
        Me.Shape10.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape10.LineWeight = 2.0!
        Me.Shape10.Name = "Shape10"
        Me.Shape10.RoundingRadius = 9.999999!
        Me.Shape10.Top = 3.856299!
        Me.Shape10.Width = 0.1968504!
        '
        'Shape11
        '
        Me.Shape11.BackColor = System.Drawing.Color.White
        Me.Shape11.Height = 0.1968504!
        Me.Shape11.Left = 2.281102!
        Me.Shape11.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape11.LineWeight = 2.0!
        Me.Shape11.Name = "Shape11"
        Me.Shape11.RoundingRadius = 9.999999!
        Me.Shape11.Top = 3.856299!
        Me.Shape11.Width = 0.1968504!
        '
        'Shape12
        '
        Me.Shape12.BackColor = System.Drawing.Color.White
        Me.Shape12.Height = 0.1968504!
        Me.Shape12.Left = 4.479134!
        Me.Shape12.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape12.LineWeight = 2.0!
        Me.Shape12.Name = "Shape12"
        Me.Shape12.RoundingRadius = 9.999999!
        Me.Shape12.Top = 3.856299!
        Me.Shape12.Width = 0.1968504!
        '
        'Shape13
        '
        Me.Shape13.BackColor = System.Drawing.Color.White
        Me.Shape13.Height = 0.1968504!
        Me.Shape13.Left = 0.08307076!
        Me.Shape13.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape13.LineWeight = 2.0!
        Me.Shape13.Name = "Shape13"
        Me.Shape13.RoundingRadius = 9.999999!
        Me.Shape13.Top = 4.586615!
        Me.Shape13.Width = 0.1968504!
        '
        'Shape14
        '
        Me.Shape14.BackColor = System.Drawing.Color.White
        Me.Shape14.Height = 0.1968504!
        Me.Shape14.Left = 0.08307087!
        Me.Shape14.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape14.LineWeight = 2.0!
        Me.Shape14.Name = "Shape14"
        Me.Shape14.RoundingRadius = 9.999999!
        Me.Shape14.Top = 5.014174!
        Me.Shape14.Width = 0.1968504!
        '
        'Shape15
        '
        Me.Shape15.BackColor = System.Drawing.Color.White
        Me.Shape15.Height = 0.1968504!
        Me.Shape15.Left = 0.08307087!
        Me.Shape15.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape15.LineWeight = 2.0!
        Me.Shape15.Name = "Shape15"
        Me.Shape15.RoundingRadius = 9.999999!
        Me.Shape15.Top = 5.789764!
        Me.Shape15.Width = 0.1968504!
        '
        'Shape16
        '
        Me.Shape16.BackColor = System.Drawing.Color.White
        Me.Shape16.Height = 0.1968504!
        Me.Shape16.Left = 0.08307087!
        Me.Shape16.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape16.LineWeight = 2.0!
        Me.Shape16.Name = "Shape16"
        Me.Shape16.RoundingRadius = 9.999999!
        Me.Shape16.Top = 6.432284!
        Me.Shape16.Width = 0.1968504!
        '
        'Shape17
        '
        Me.Shape17.BackColor = System.Drawing.Color.White
        Me.Shape17.Height = 0.1968504!
        Me.Shape17.Left = 2.281102!
        Me.Shape17.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape17.LineWeight = 2.0!
        Me.Shape17.Name = "Shape17"
        Me.Shape17.RoundingRadius = 9.999999!
        Me.Shape17.Top = 4.586615!
        Me.Shape17.Width = 0.1968504!
        '
        'Shape18
        '
        Me.Shape18.BackColor = System.Drawing.Color.White
        Me.Shape18.Height = 0.1968504!
        Me.Shape18.Left = 2.281102!
        Me.Shape18.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape18.LineWeight = 2.0!
        Me.Shape18.Name = "Shape18"
        Me.Shape18.RoundingRadius = 9.999999!
        Me.Shape18.Top = 5.167717!
        Me.Shape18.Width = 0.1968504!
        '
        'Shape19
        '
        Me.Shape19.BackColor = System.Drawing.Color.White
        Me.Shape19.Height = 0.1968504!
        Me.Shape19.Left = 2.281102!
        Me.Shape19.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape19.LineWeight = 2.0!
        Me.Shape19.Name = "Shape19"
        Me.Shape19.RoundingRadius = 9.999999!
        Me.Shape19.Top = 5.759056!
        Me.Shape19.Width = 0.1968504!
        '
        'Shape20
        '
        Me.Shape20.BackColor = System.Drawing.Color.White
        Me.Shape20.Height = 0.1968504!
        Me.Shape20.Left = 2.281102!
        Me.Shape20.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape20.LineWeight = 2.0!
        Me.Shape20.Name = "Shape20"
        Me.Shape20.RoundingRadius = 9.999999!
        Me.Shape20.Top = 6.52441!
        Me.Shape20.Width = 0.1968504!
        '
        'Shape21
        '
        Me.Shape21.BackColor = System.Drawing.Color.White
        Me.Shape21.Height = 0.1968504!
        Me.Shape21.Left = 4.479134!
        Me.Shape21.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape21.LineWeight = 2.0!
        Me.Shape21.Name = "Shape21"
        Me.Shape21.RoundingRadius = 9.999999!
        Me.Shape21.Top = 4.586615!
        Me.Shape21.Width = 0.1968504!
        '
        'Shape22
        '
        Me.Shape22.BackColor = System.Drawing.Color.White
        Me.Shape22.Height = 0.1968504!
        Me.Shape22.Left = 4.479134!
        Me.Shape22.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape22.LineWeight = 2.0!
        Me.Shape22.Name = "Shape22"
        Me.Shape22.RoundingRadius = 9.999999!
        Me.Shape22.Top = 5.300788!
        Me.Shape22.Width = 0.1968504!
        '
        'Shape23
        '
        Me.Shape23.BackColor = System.Drawing.Color.White
        Me.Shape23.Height = 0.1968504!
        Me.Shape23.Left = 0.08307076!
        Me.Shape23.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape23.LineWeight = 2.0!
        Me.Shape23.Name = "Shape23"
        Me.Shape23.RoundingRadius = 9.999999!
        Me.Shape23.Top = 7.45315!
        Me.Shape23.Width = 0.1968504!
        '
        'Shape24
        '
        Me.Shape24.BackColor = System.Drawing.Color.White
        Me.Shape24.Height = 0.1968504!
        Me.Shape24.Left = 0.08307076!
        Me.Shape24.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape24.LineWeight = 2.0!
        Me.Shape24.Name = "Shape24"
        Me.Shape24.RoundingRadius = 9.999999!
        Me.Shape24.Top = 7.85!
        Me.Shape24.Width = 0.1968504!
        '
        'Shape25
        '
        Me.Shape25.BackColor = System.Drawing.Color.White
        Me.Shape25.Height = 0.1968504!
        Me.Shape25.Left = 0.08307087!
        Me.Shape25.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape25.LineWeight = 2.0!
        Me.Shape25.Name = "Shape25"
        Me.Shape25.RoundingRadius = 9.999999!
        Me.Shape25.Top = 8.277559!
        Me.Shape25.Width = 0.1968504!
        '
        'Shape26
        '
        Me.Shape26.BackColor = System.Drawing.Color.White
        Me.Shape26.Height = 0.1968504!
        Me.Shape26.Left = 2.281102!
        Me.Shape26.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape26.LineWeight = 2.0!
        Me.Shape26.Name = "Shape26"
        Me.Shape26.RoundingRadius = 9.999999!
        Me.Shape26.Top = 7.45315!
        Me.Shape26.Width = 0.1968504!
        '
        'Shape27
        '
        Me.Shape27.BackColor = System.Drawing.Color.White
        Me.Shape27.Height = 0.1968504!
        Me.Shape27.Left = 2.281102!
        Me.Shape27.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape27.LineWeight = 2.0!
        Me.Shape27.Name = "Shape27"
        Me.Shape27.RoundingRadius = 9.999999!
        Me.Shape27.Top = 8.246851!
        Me.Shape27.Width = 0.1968504!
        '
        'Shape28
        '
        Me.Shape28.BackColor = System.Drawing.Color.White
        Me.Shape28.Height = 0.1968504!
        Me.Shape28.Left = 4.479134!
        Me.Shape28.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape28.LineWeight = 2.0!
        Me.Shape28.Name = "Shape28"
        Me.Shape28.RoundingRadius = 9.999999!
        Me.Shape28.Top = 7.45315!
        Me.Shape28.Width = 0.1968504!
        '
        'Label4
        '
        Me.Label4.Height = 0.25!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.0!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 12pt; font-weight: bold"
        Me.Label4.Text = "2.Søskenmoderasjon"
        Me.Label4.Top = 2.439764!
        Me.Label4.Width = 3.937401!
        '
        'Label6
        '
        Me.Label6.Height = 0.2362205!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 0.03937008!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 11.25pt; font-weight: bold"
        Me.Label6.Text = "A Svært stort behov 100 %"
        Me.Label6.Top = 3.582677!
        Me.Label6.Width = 3.937401!
        '
        'Label7
        '
        Me.Label7.Height = 0.2362205!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 0.03937008!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 11.25pt; font-weight: bold"
        Me.Label7.Text = "B Stort behov 75 % / 90 %"
        Me.Label7.Top = 4.330709!
        Me.Label7.Width = 3.937401!
        '
        'Label8
        '
        Me.Label8.Height = 0.2362205!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.03937008!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 11.25pt; font-weight: bold"
        Me.Label8.Text = "C Klart behov 40 % / 60 %"
        Me.Label8.Top = 7.204724!
        Me.Label8.Width = 3.937401!
        '
        'TextBox2
        '
        Me.TextBox2.Height = 0.1666667!
        Me.TextBox2.Left = 0.04212599!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Text = "Har pasienten krav på søskenmoderasjon?"
        Me.TextBox2.Top = 2.833465!
        Me.TextBox2.Width = 2.874935!
        '
        'TextBox3
        '
        Me.TextBox3.Height = 0.1968504!
        Me.TextBox3.Left = 3.288583!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "text-align: right; vertical-align: bottom"
        Me.TextBox3.Text = "JA"
        Me.TextBox3.Top = 2.854331!
        Me.TextBox3.Width = 0.2814309!
        '
        'TextBox4
        '
        Me.TextBox4.Height = 0.1968503!
        Me.TextBox4.Left = 3.871654!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "text-align: right; vertical-align: bottom"
        Me.TextBox4.Text = "NEI"
        Me.TextBox4.Top = 2.854331!
        Me.TextBox4.Width = 0.3648953!
        '
        'TextBox5
        '
        Me.TextBox5.Height = 0.3541667!
        Me.TextBox5.Left = 3.707874!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 11.25pt; font-weight: bold"
        Me.TextBox5.Text = "Jeg har foretatt en selvstendig vurdering av pasientens behov for"
        Me.TextBox5.Top = 0.3019686!
        Me.TextBox5.Width = 2.640945!
        '
        'TextBox6
        '
        Me.TextBox6.Height = 0.6248032!
        Me.TextBox6.Left = 3.406299!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "font-size: 11.25pt; font-weight: bold"
        Me.TextBox6.Text = "kjeveortopedisk behandling. På bakgrunn av min vurdering henvises pasienten til kj" & _
            "eveortoped."
        Me.TextBox6.Top = 0.6562992!
        Me.TextBox6.Width = 3.19252!
        '
        'TextBox7
        '
        Me.TextBox7.Height = 0.1970637!
        Me.TextBox7.Left = 0.04251969!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Text = "Pasientens etternavn, fornavn"
        Me.TextBox7.Top = 0.2405512!
        Me.TextBox7.Width = 2.791667!
        '
        'TextBox8
        '
        Me.TextBox8.Height = 0.1970637!
        Me.TextBox8.Left = 0.04251969!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Text = "Adresse"
        Me.TextBox8.Top = 0.8220473!
        Me.TextBox8.Width = 2.791667!
        '
        'TextBox9
        '
        Me.TextBox9.Height = 0.1970637!
        Me.TextBox9.Left = 0.04251969!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Text = "Fødselsnummer"
        Me.TextBox9.Top = 1.772047!
        Me.TextBox9.Width = 2.791667!
        '
        'TextBox10
        '
        Me.TextBox10.Height = 0.3834646!
        Me.TextBox10.Left = 3.377166!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Text = "Dato, tannlegens/tannpleiers stempel og underskrift" & Global.Microsoft.VisualBasic.ChrW(9) & "" & Global.Microsoft.VisualBasic.ChrW(13) & "" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TextBox10.Top = 1.388189!
        Me.TextBox10.Width = 2.791667!
        '
        'TextBox11
        '
        Me.TextBox11.Height = 0.2099412!
        Me.TextBox11.Left = 0.3854332!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "font-size: 9pt"
        Me.TextBox11.Text = "1 Leppe-kjeve-ganespalte"
        Me.TextBox11.Top = 3.937402!
        Me.TextBox11.Width = 1.598819!
        '
        'TextBox12
        '
        Me.TextBox12.Height = 0.343307!
        Me.TextBox12.Left = 2.551969!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 9pt"
        Me.TextBox12.Text = "2 Medfødt og ervervet craniofacial lidelse"
        Me.TextBox12.Top = 3.90748!
        Me.TextBox12.Width = 1.59882!
        '
        'TextBox13
        '
        Me.TextBox13.Height = 0.4559059!
        Me.TextBox13.Left = 4.75!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 9pt"
        Me.TextBox13.Text = "3 Bittavvik som er så alvorlige at bruker må ha ortogna- " & Global.Microsoft.VisualBasic.ChrW(173) & "tisk-kirurgisk behandling" & Global.Microsoft.VisualBasic.ChrW(9) & "" & Global.Microsoft.VisualBasic.ChrW(13) & "" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TextBox13.Top = 3.805118!
        Me.TextBox13.Width = 1.755118!
        '
        'TextBox14
        '
        Me.TextBox14.Height = 0.3311024!
        Me.TextBox14.Left = 0.3854332!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 9pt"
        Me.TextBox14.Text = "1 Horisontalt overbitt, 9 mm eller mer" & Global.Microsoft.VisualBasic.ChrW(9) & "" & Global.Microsoft.VisualBasic.ChrW(13) & "" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TextBox14.Top = 4.586615!
        Me.TextBox14.Width = 1.755118!
        '
        'TextBox15
        '
        Me.TextBox15.Height = 0.656693!
        Me.TextBox15.Left = 0.3854331!
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Style = "font-size: 9pt"
        Me.TextBox15.Text = "2 Enkeltsidig kryss- eller sakse- " & Global.Microsoft.VisualBasic.ChrW(173) & "bitt som omfatter tre eller flere tannpar og medfører tvangs- " & Global.Microsoft.VisualBasic.ChrW(173) & "føring" & _
            " og/eller asymmetrier" & Global.Microsoft.VisualBasic.ChrW(9) & "" & Global.Microsoft.VisualBasic.ChrW(13) & "" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TextBox15.Top = 5.046063!
        Me.TextBox15.Width = 1.819291!
        '
        'TextBox16
        '
        Me.TextBox16.Height = 0.5003934!
        Me.TextBox16.Left = 0.3854331!
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Style = "font-size: 9pt"
        Me.TextBox16.Text = "3 Åpent bitt hvor det kun er  okklusjonskontakt på molaren" & Global.Microsoft.VisualBasic.ChrW(9) & "" & Global.Microsoft.VisualBasic.ChrW(13) & "" & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TextBox16.Top = 5.820867!
        Me.TextBox16.Width = 1.598819!
        '
        'TextBox17
        '
        Me.TextBox17.Height = 0.6338583!
        Me.TextBox17.Left = 0.3854331!
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Style = "font-size: 9pt"
        Me.TextBox17.Text = "4 Retinerte fortenner, hjørne- tenner og premolarer hvor det er nødvendig med aktiv" & _
            " fremføring"
        Me.TextBox17.Top = 6.470079!
        Me.TextBox17.Width = 1.69252!
        '
        'TextBox18
        '
        Me.TextBox18.Height = 0.4594488!
        Me.TextBox18.Left = 2.551969!
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Style = "font-size: 9pt"
        Me.TextBox18.Text = "5 Underbitt som omfatter alle fire incisiver med eller uten tvangsføring"
        Me.TextBox18.Top = 4.586615!
        Me.TextBox18.Width = 1.755118!
        '
        'TextBox19
        '
        Me.TextBox19.Height = 0.4594488!
        Me.TextBox19.Left = 2.551969!
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Style = "font-size: 9pt"
        Me.TextBox19.Text = "6 Agenesi eller tanntap i fronten (Fortenner og hjørne- tenner)"
        Me.TextBox19.Top = 5.17441!
        Me.TextBox19.Width = 1.755118!
        '
        'TextBox20
        '
        Me.TextBox20.Height = 0.6496062!
        Me.TextBox20.Left = 2.551969!
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Style = "font-size: 9pt"
        Me.TextBox20.Text = "7 Dypt bitt med buccal eller palatinal påbitning av slimhinnen med to eller flere t" & _
            "enner"
        Me.TextBox20.Top = 5.782678!
        Me.TextBox20.Width = 1.755118!
        '
        'TextBox21
        '
        Me.TextBox21.Height = 0.5535436!
        Me.TextBox21.Left = 2.551969!
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Style = "font-size: 9pt"
        Me.TextBox21.Text = "8 Dobbeltsidig saksebitt som omfatter to eller flere tannpar på hver side"
        Me.TextBox21.Top = 6.550394!
        Me.TextBox21.Width = 1.755118!
        '
        'TextBox22
        '
        Me.TextBox22.Height = 0.5811024!
        Me.TextBox22.Left = 4.75!
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Style = "font-size: 9pt"
        Me.TextBox22.Text = "9 Agenesi av to eller flere tenner i samme sidesegment, 3. molarer (visdomstenner)" & _
            " unntatt"
        Me.TextBox22.Top = 4.586615!
        Me.TextBox22.Width = 1.755118!
        '
        'TextBox23
        '
        Me.TextBox23.Height = 0.5811024!
        Me.TextBox23.Left = 4.75!
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Style = "font-size: 9pt"
        Me.TextBox23.Text = "10 Agenesi av enkelttenner i sidesegmentene (dersom luker lukkes) og hypoplastisk " & _
            "molar"
        Me.TextBox23.Top = 5.326772!
        Me.TextBox23.Width = 1.755118!
        '
        'TextBox24
        '
        Me.TextBox24.Height = 0.2099413!
        Me.TextBox24.Left = 0.3854331!
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Style = "font-size: 9pt"
        Me.TextBox24.Text = "1 Horisontalt overbitt, 6-9 mm"
        Me.TextBox24.Top = 7.473623!
        Me.TextBox24.Width = 1.69252!
        '
        'TextBox25
        '
        Me.TextBox25.Height = 0.3632873!
        Me.TextBox25.Left = 0.3854331!
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Style = "font-size: 9pt"
        Me.TextBox25.Text = "2 Åpent bitt som omfatter tre eller flere tannpar"
        Me.TextBox25.Top = 7.883564!
        Me.TextBox25.Width = 1.69252!
        '
        'TextBox26
        '
        Me.TextBox26.Height = 0.3763784!
        Me.TextBox26.Left = 0.3854331!
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Style = "font-size: 9pt"
        Me.TextBox26.Text = "3 Inverteringer i fronten av fortenner og hjørnetenner"
        Me.TextBox26.Top = 8.293307!
        Me.TextBox26.Width = 1.69252!
        '
        'TextBox27
        '
        Me.TextBox27.Height = 0.6464561!
        Me.TextBox27.Left = 2.551969!
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Style = "font-size: 9pt"
        Me.TextBox27.Text = "4 Dypt bitt uten tannkontakt, eller med påbiting på den gingivale 1/4 av overkjeve" & _
            "ns lingualflater"
        Me.TextBox27.Top = 7.473623!
        Me.TextBox27.Width = 1.69252!
        '
        'TextBox28
        '
        Me.TextBox28.Height = 0.6098436!
        Me.TextBox28.Left = 2.551969!
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Style = "font-size: 9pt"
        Me.TextBox28.Text = "5 Diastema mediale som er 3 mm eller større, eller markert generelt plassoverskudd" & _
            " i fronten (angis i mm)"
        Me.TextBox28.Top = 8.248425!
        Me.TextBox28.Width = 1.661811!
        '
        'TextBox29
        '
        Me.TextBox29.Height = 0.9905519!
        Me.TextBox29.Left = 4.75!
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Style = "font-size: 9pt"
        Me.TextBox29.Text = "6 Stor plassmangel i fronten som er 4 mm eller mer og kontaktbrudd mellom enkeltte" & _
            "nner på minst 2 mm. Med fronten menes fortenner og hjørnetenner."
        Me.TextBox29.Top = 7.45315!
        Me.TextBox29.Width = 1.755118!
        '
        'PageBreak1
        '
        Me.PageBreak1.Height = 0.01!
        Me.PageBreak1.Left = 0.0!
        Me.PageBreak1.Name = "PageBreak1"
        Me.PageBreak1.Size = New System.Drawing.SizeF(6.5!, 0.01!)
        Me.PageBreak1.Top = 8.896458!
        Me.PageBreak1.Width = 6.5!
        '
        'Label9
        '
        Me.Label9.Height = 0.25!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 0.0!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 12pt; font-weight: bold"
        Me.Label9.Text = "4.Hvilket innslagspunkt henvises det for?"
        Me.Label9.Top = 9.224016!
        Me.Label9.Width = 3.937402!
        '
        'Shape29
        '
        Me.Shape29.Height = 1.102362!
        Me.Shape29.Left = 0.0!
        Me.Shape29.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape29.Name = "Shape29"
        Me.Shape29.RoundingRadius = 9.999999!
        Me.Shape29.Top = 9.458268!
        Me.Shape29.Width = 6.692914!
        '
        'Line16
        '
        Me.Line16.Height = 1.102361!
        Me.Line16.Left = 3.346457!
        Me.Line16.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 9.458268!
        Me.Line16.Width = 0.0!
        Me.Line16.X1 = 3.346457!
        Me.Line16.X2 = 3.346457!
        Me.Line16.Y1 = 9.458268!
        Me.Line16.Y2 = 10.56063!
        '
        'Label10
        '
        Me.Label10.Height = 0.25!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0.0!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 12pt; font-weight: bold"
        Me.Label10.Text = "5.Merknader fra henvisende tannlege/tannpleier"
        Me.Label10.Top = 10.72835!
        Me.Label10.Width = 3.937402!
        '
        'Shape30
        '
        Me.Shape30.Height = 1.338583!
        Me.Shape30.Left = 0.0!
        Me.Shape30.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape30.Name = "Shape30"
        Me.Shape30.RoundingRadius = 9.999999!
        Me.Shape30.Top = 10.96536!
        Me.Shape30.Width = 6.692914!
        '
        'Shape31
        '
        Me.Shape31.BackColor = System.Drawing.Color.White
        Me.Shape31.Height = 0.1968504!
        Me.Shape31.Left = 0.08307076!
        Me.Shape31.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape31.LineWeight = 2.0!
        Me.Shape31.Name = "Shape31"
        Me.Shape31.RoundingRadius = 9.999999!
        Me.Shape31.Top = 9.514961!
        Me.Shape31.Width = 0.1968504!
        '
        'TextBox30
        '
        Me.TextBox30.Height = 0.4389767!
        Me.TextBox30.Left = 0.3854331!
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Style = "font-size: 9pt"
        Me.TextBox30.Text = "1 Kjeveortopedisk behandling ved marginal perio- dontitt" & Global.Microsoft.VisualBasic.ChrW(13) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "(pkt. 6 b)"
        Me.TextBox30.Top = 9.494489!
        Me.TextBox30.Width = 2.848819!
        '
        'Shape32
        '
        Me.Shape32.BackColor = System.Drawing.Color.White
        Me.Shape32.Height = 0.1968504!
        Me.Shape32.Left = 0.08307087!
        Me.Shape32.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape32.LineWeight = 2.0!
        Me.Shape32.Name = "Shape32"
        Me.Shape32.RoundingRadius = 9.999999!
        Me.Shape32.Top = 10.05158!
        Me.Shape32.Width = 0.1968504!
        '
        'TextBox31
        '
        Me.TextBox31.Height = 0.4389768!
        Me.TextBox31.Left = 0.3854332!
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Style = "font-size: 9pt"
        Me.TextBox31.Text = "2 Preprotetisk kjeveortopedisk behandling i.f.m. tannskade ved godkjent yrkesskade" & _
            Global.Microsoft.VisualBasic.ChrW(13) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "(pkt. 12)"
        Me.TextBox31.Top = 10.0311!
        Me.TextBox31.Width = 2.848819!
        '
        'Shape33
        '
        Me.Shape33.BackColor = System.Drawing.Color.White
        Me.Shape33.Height = 0.1968504!
        Me.Shape33.Left = 3.406299!
        Me.Shape33.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape33.LineWeight = 2.0!
        Me.Shape33.Name = "Shape33"
        Me.Shape33.RoundingRadius = 9.999999!
        Me.Shape33.Top = 9.535434!
        Me.Shape33.Width = 0.1968504!
        '
        'TextBox32
        '
        Me.TextBox32.Height = 0.3661418!
        Me.TextBox32.Left = 3.708662!
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Style = "font-size: 9pt"
        Me.TextBox32.Text = "3 Preprotetisk kjeveortopedisk behandling ved tann- agenesi (pkt. 7 c)"
        Me.TextBox32.Top = 9.514961!
        Me.TextBox32.Width = 2.984252!
        '
        'Shape34
        '
        Me.Shape34.BackColor = System.Drawing.Color.White
        Me.Shape34.Height = 0.1968504!
        Me.Shape34.Left = 3.406299!
        Me.Shape34.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape34.LineWeight = 2.0!
        Me.Shape34.Name = "Shape34"
        Me.Shape34.RoundingRadius = 9.999999!
        Me.Shape34.Top = 10.00039!
        Me.Shape34.Width = 0.1968504!
        '
        'TextBox33
        '
        Me.TextBox33.Height = 0.4389768!
        Me.TextBox33.Left = 3.707874!
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Style = "font-size: 9pt"
        Me.TextBox33.Text = "4 Preprotetisk kjeveortopedisk behandling i.f.m. tannskade ved ulykke som ikke er " & _
            "godkjent yrkes- skade (pkt. 13)"
        Me.TextBox33.Top = 10.0311!
        Me.TextBox33.Width = 2.848819!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TextBox1})
        Me.PageFooter1.Height = 0.1979167!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.15625!
        Me.TextBox1.Left = 0.0!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 8.25pt"
        Me.TextBox1.Text = "Helfo 05-06.10 Bokmål Endret 01.2014"
        Me.TextBox1.Top = 0.0!
        Me.TextBox1.Width = 2.364583!
        '
        'Shape35
        '
        Me.Shape35.BackColor = System.Drawing.Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.Shape35.Height = 6.535433!
        Me.Shape35.Left = 0.0!
        Me.Shape35.LineColor = System.Drawing.Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.Shape35.Name = "Shape35"
        Me.Shape35.RoundingRadius = 10.0!
        Me.Shape35.Top = 12.59842!
        Me.Shape35.Width = 6.692914!
        '
        'TextBox34
        '
        Me.TextBox34.Height = 0.8748869!
        Me.TextBox34.Left = 0.2291339!
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Style = "font-family: Arial; font-size: 26pt"
        Me.TextBox34.Text = "Veiledning for utfylling av henvisning til " & Global.Microsoft.VisualBasic.ChrW(13) & "" & Global.Microsoft.VisualBasic.ChrW(10) & "kjeveortopedisk behandling"
        Me.TextBox34.Top = 12.79528!
        Me.TextBox34.Width = 6.337944!
        '
        'TextBox35
        '
        Me.TextBox35.Height = 0.1574803!
        Me.TextBox35.Left = 0.2291339!
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox35.Text = "Punkt 1:"
        Me.TextBox35.Top = 13.85433!
        Me.TextBox35.Width = 0.5832842!
        '
        'TextBox36
        '
        Me.TextBox36.Height = 0.15625!
        Me.TextBox36.Left = 0.8125985!
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Style = "font-size: 9pt"
        Me.TextBox36.Text = "For henvisende tannlege/tannpleier"
        Me.TextBox36.Top = 13.85433!
        Me.TextBox36.Width = 2.291733!
        '
        'TextBox37
        '
        Me.TextBox37.Height = 0.4791349!
        Me.TextBox37.Left = 0.2291339!
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox37.Text = "Henviste pasients personalia oppgis under dette punktet. Henvisende tannlege/tannp" & _
            "leier må også stemple og underskrive henvisningsskjema."
        Me.TextBox37.Top = 14.01063!
        Me.TextBox37.Width = 2.875197!
        '
        'TextBox38
        '
        Me.TextBox38.Height = 0.1574803!
        Me.TextBox38.Left = 0.2291339!
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox38.Text = "Punkt 2:"
        Me.TextBox38.Top = 14.68976!
        Me.TextBox38.Width = 0.5832843!
        '
        'TextBox39
        '
        Me.TextBox39.Height = 0.15625!
        Me.TextBox39.Left = 0.8125986!
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Style = "font-size: 9pt"
        Me.TextBox39.Text = "Søskenmoderasjon"
        Me.TextBox39.Top = 14.68976!
        Me.TextBox39.Width = 2.291733!
        '
        'TextBox40
        '
        Me.TextBox40.Height = 1.760237!
        Me.TextBox40.Left = 0.2291339!
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox40.Text = resources.GetString("TextBox40.Text")
        Me.TextBox40.Top = 14.84606!
        Me.TextBox40.Width = 2.875197!
        '
        'TextBox41
        '
        Me.TextBox41.Height = 0.1574803!
        Me.TextBox41.Left = 0.2291339!
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox41.Text = "Punkt 3:"
        Me.TextBox41.Top = 16.82835!
        Me.TextBox41.Width = 0.5832843!
        '
        'TextBox42
        '
        Me.TextBox42.Height = 0.15625!
        Me.TextBox42.Left = 0.8125986!
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Style = "font-size: 9pt"
        Me.TextBox42.Text = "Hvilken bittanomali henvises det for?"
        Me.TextBox42.Top = 16.82835!
        Me.TextBox42.Width = 2.291733!
        '
        'TextBox43
        '
        Me.TextBox43.Height = 0.1574803!
        Me.TextBox43.Left = 0.2291339!
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox43.Text = "Punkt 4:"
        Me.TextBox43.Top = 17.18583!
        Me.TextBox43.Width = 0.5832843!
        '
        'TextBox44
        '
        Me.TextBox44.Height = 0.15625!
        Me.TextBox44.Left = 0.8125986!
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Style = "font-size: 9pt"
        Me.TextBox44.Text = "Hvilket innslagspunkt henvises det for?"
        Me.TextBox44.Top = 17.18583!
        Me.TextBox44.Width = 2.291733!
        '
        'TextBox45
        '
        Me.TextBox45.Height = 0.1574803!
        Me.TextBox45.Left = 0.2291339!
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox45.Text = "Punkt 5: Merknader:"
        Me.TextBox45.Top = 17.54331!
        Me.TextBox45.Width = 2.875197!
        '
        'TextBox46
        '
        Me.TextBox46.Height = 1.218503!
        Me.TextBox46.Left = 0.2291339!
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox46.Text = resources.GetString("TextBox46.Text")
        Me.TextBox46.Top = 17.70079!
        Me.TextBox46.Width = 2.875197!
        '
        'TextBox47
        '
        Me.TextBox47.Height = 0.2511808!
        Me.TextBox47.Left = 3.570079!
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Style = "font-size: 13pt; font-weight: bold"
        Me.TextBox47.Text = "Informasjon til pasient/foresatte"
        Me.TextBox47.Top = 13.82362!
        Me.TextBox47.Width = 2.875197!
        '
        'TextBox48
        '
        Me.TextBox48.Height = 4.811024!
        Me.TextBox48.Left = 3.570079!
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox48.Text = resources.GetString("TextBox48.Text")
        Me.TextBox48.Top = 14.10827!
        Me.TextBox48.Width = 2.875197!
        '
        'txtPasNavn
        '
        Me.txtPasNavn.CanGrow = False
        Me.txtPasNavn.Height = 0.2185039!
        Me.txtPasNavn.Left = 0.04251969!
        Me.txtPasNavn.Name = "txtPasNavn"
        Me.txtPasNavn.Top = 0.4889764!
        Me.txtPasNavn.Width = 3.246063!
        '
        'txtAdr1
        '
        Me.txtAdr1.CanGrow = False
        Me.txtAdr1.Height = 0.218504!
        Me.txtAdr1.Left = 0.04251969!
        Me.txtAdr1.Name = "txtAdr1"
        Me.txtAdr1.Top = 1.081496!
        Me.txtAdr1.Width = 3.246063!
        '
        'txtAdr2
        '
        Me.txtAdr2.CanGrow = False
        Me.txtAdr2.Height = 0.218504!
        Me.txtAdr2.Left = 0.04251969!
        Me.txtAdr2.Name = "txtAdr2"
        Me.txtAdr2.Top = 1.305512!
        Me.txtAdr2.Width = 3.246063!
        '
        'txtPostSted
        '
        Me.txtPostSted.CanGrow = False
        Me.txtPostSted.Height = 0.218504!
        Me.txtPostSted.Left = 0.04251969!
        Me.txtPostSted.Name = "txtPostSted"
        Me.txtPostSted.Top = 1.519291!
        Me.txtPostSted.Width = 3.246063!
        '
        'txtFNummer
        '
        Me.txtFNummer.CanGrow = False
        Me.txtFNummer.Height = 0.218504!
        Me.txtFNummer.Left = 0.04251969!
        Me.txtFNummer.Name = "txtFNummer"
        Me.txtFNummer.Top = 2.050394!
        Me.txtFNummer.Width = 3.246063!
        '
        'txtBehandler
        '
        Me.txtBehandler.CanGrow = False
        Me.txtBehandler.Height = 0.218504!
        Me.txtBehandler.Left = 3.375197!
        Me.txtBehandler.Name = "txtBehandler"
        Me.txtBehandler.Top = 1.772047!
        Me.txtBehandler.Width = 3.246063!
        '
        'txtMerknad
        '
        Me.txtMerknad.CanGrow = False
        Me.txtMerknad.Height = 1.294883!
        Me.txtMerknad.Left = 0.08307087!
        Me.txtMerknad.Name = "txtMerknad"
        Me.txtMerknad.Top = 10.97835!
        Me.txtMerknad.Width = 6.538189!
        '
        'Image1_0
        '
        Me.Image1_0.Height = 0.1354167!
        Me.Image1_0.HyperLink = Nothing
        Me.Image1_0.ImageData = CType(resources.GetObject("Image1_0.ImageData"), System.IO.Stream)
        Me.Image1_0.Left = 3.444882!
        Me.Image1_0.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image1_0.LineWeight = 1.0!
        Me.Image1_0.Name = "Image1_0"
        Me.Image1_0.Top = 0.3330709!
        Me.Image1_0.Visible = False
        Me.Image1_0.Width = 0.1354167!
        '
        'Image2_Ja
        '
        Me.Image2_Ja.Height = 0.1354167!
        Me.Image2_Ja.HyperLink = Nothing
        Me.Image2_Ja.ImageData = CType(resources.GetObject("Image2_Ja.ImageData"), System.IO.Stream)
        Me.Image2_Ja.Left = 3.60315!
        Me.Image2_Ja.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image2_Ja.LineWeight = 1.0!
        Me.Image2_Ja.Name = "Image2_Ja"
        Me.Image2_Ja.Top = 2.833465!
        Me.Image2_Ja.Visible = False
        Me.Image2_Ja.Width = 0.1354167!
        '
        'Image2_Nei
        '
        Me.Image2_Nei.Height = 0.1354167!
        Me.Image2_Nei.HyperLink = Nothing
        Me.Image2_Nei.ImageData = CType(resources.GetObject("Image2_Nei.ImageData"), System.IO.Stream)
        Me.Image2_Nei.Left = 4.274016!
        Me.Image2_Nei.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image2_Nei.LineWeight = 1.0!
        Me.Image2_Nei.Name = "Image2_Nei"
        Me.Image2_Nei.Top = 2.833465!
        Me.Image2_Nei.Visible = False
        Me.Image2_Nei.Width = 0.1354167!
        '
        'Image3A_1
        '
        Me.Image3A_1.Height = 0.1354167!
        Me.Image3A_1.HyperLink = Nothing
        Me.Image3A_1.ImageData = CType(resources.GetObject("Image3A_1.ImageData"), System.IO.Stream)
        Me.Image3A_1.Left = 0.1141732!
        Me.Image3A_1.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3A_1.LineWeight = 1.0!
        Me.Image3A_1.Name = "Image3A_1"
        Me.Image3A_1.Top = 3.887008!
        Me.Image3A_1.Visible = False
        Me.Image3A_1.Width = 0.1354167!
        '
        'Image3A_2
        '
        Me.Image3A_2.Height = 0.1354167!
        Me.Image3A_2.HyperLink = Nothing
        Me.Image3A_2.ImageData = CType(resources.GetObject("Image3A_2.ImageData"), System.IO.Stream)
        Me.Image3A_2.Left = 2.322047!
        Me.Image3A_2.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3A_2.LineWeight = 1.0!
        Me.Image3A_2.Name = "Image3A_2"
        Me.Image3A_2.Top = 3.887008!
        Me.Image3A_2.Visible = False
        Me.Image3A_2.Width = 0.1354167!
        '
        'Image3A_3
        '
        Me.Image3A_3.Height = 0.1354167!
        Me.Image3A_3.HyperLink = Nothing
        Me.Image3A_3.ImageData = CType(resources.GetObject("Image3A_3.ImageData"), System.IO.Stream)
        Me.Image3A_3.Left = 4.520079!
        Me.Image3A_3.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3A_3.LineWeight = 1.0!
        Me.Image3A_3.Name = "Image3A_3"
        Me.Image3A_3.Top = 3.887008!
        Me.Image3A_3.Visible = False
        Me.Image3A_3.Width = 0.1354167!
        '
        'Image3B_1
        '
        Me.Image3B_1.Height = 0.1354167!
        Me.Image3B_1.HyperLink = Nothing
        Me.Image3B_1.ImageData = CType(resources.GetObject("Image3B_1.ImageData"), System.IO.Stream)
        Me.Image3B_1.Left = 0.1141732!
        Me.Image3B_1.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_1.LineWeight = 1.0!
        Me.Image3B_1.Name = "Image3B_1"
        Me.Image3B_1.Top = 4.627559!
        Me.Image3B_1.Visible = False
        Me.Image3B_1.Width = 0.1354167!
        '
        'Image3B_2
        '
        Me.Image3B_2.Height = 0.1354167!
        Me.Image3B_2.HyperLink = Nothing
        Me.Image3B_2.ImageData = CType(resources.GetObject("Image3B_2.ImageData"), System.IO.Stream)
        Me.Image3B_2.Left = 0.1141732!
        Me.Image3B_2.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_2.LineWeight = 1.0!
        Me.Image3B_2.Name = "Image3B_2"
        Me.Image3B_2.Top = 5.044882!
        Me.Image3B_2.Visible = False
        Me.Image3B_2.Width = 0.1354167!
        '
        'Image3B_3
        '
        Me.Image3B_3.Height = 0.1354167!
        Me.Image3B_3.HyperLink = Nothing
        Me.Image3B_3.ImageData = CType(resources.GetObject("Image3B_3.ImageData"), System.IO.Stream)
        Me.Image3B_3.Left = 0.1141732!
        Me.Image3B_3.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_3.LineWeight = 1.0!
        Me.Image3B_3.Name = "Image3B_3"
        Me.Image3B_3.Top = 5.820473!
        Me.Image3B_3.Visible = False
        Me.Image3B_3.Width = 0.1354167!
        '
        'Image3B_4
        '
        Me.Image3B_4.Height = 0.1354167!
        Me.Image3B_4.HyperLink = Nothing
        Me.Image3B_4.ImageData = CType(resources.GetObject("Image3B_4.ImageData"), System.IO.Stream)
        Me.Image3B_4.Left = 0.1141732!
        Me.Image3B_4.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_4.LineWeight = 1.0!
        Me.Image3B_4.Name = "Image3B_4"
        Me.Image3B_4.Top = 6.462993!
        Me.Image3B_4.Visible = False
        Me.Image3B_4.Width = 0.1354167!
        '
        'Image3B_5
        '
        Me.Image3B_5.Height = 0.1354167!
        Me.Image3B_5.HyperLink = Nothing
        Me.Image3B_5.ImageData = CType(resources.GetObject("Image3B_5.ImageData"), System.IO.Stream)
        Me.Image3B_5.Left = 2.322047!
        Me.Image3B_5.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_5.LineWeight = 1.0!
        Me.Image3B_5.Name = "Image3B_5"
        Me.Image3B_5.Top = 4.627559!
        Me.Image3B_5.Visible = False
        Me.Image3B_5.Width = 0.1354167!
        '
        'Image3B_6
        '
        Me.Image3B_6.Height = 0.1354167!
        Me.Image3B_6.HyperLink = Nothing
        Me.Image3B_6.ImageData = CType(resources.GetObject("Image3B_6.ImageData"), System.IO.Stream)
        Me.Image3B_6.Left = 2.322047!
        Me.Image3B_6.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_6.LineWeight = 1.0!
        Me.Image3B_6.Name = "Image3B_6"
        Me.Image3B_6.Top = 5.198426!
        Me.Image3B_6.Visible = False
        Me.Image3B_6.Width = 0.1354167!
        '
        'Image3B_7
        '
        Me.Image3B_7.Height = 0.1354167!
        Me.Image3B_7.HyperLink = Nothing
        Me.Image3B_7.ImageData = CType(resources.GetObject("Image3B_7.ImageData"), System.IO.Stream)
        Me.Image3B_7.Left = 2.322047!
        Me.Image3B_7.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_7.LineWeight = 1.0!
        Me.Image3B_7.Name = "Image3B_7"
        Me.Image3B_7.Top = 5.789764!
        Me.Image3B_7.Visible = False
        Me.Image3B_7.Width = 0.1354167!
        '
        'Image3B_8
        '
        Me.Image3B_8.Height = 0.1354167!
        Me.Image3B_8.HyperLink = Nothing
        Me.Image3B_8.ImageData = CType(resources.GetObject("Image3B_8.ImageData"), System.IO.Stream)
        Me.Image3B_8.Left = 2.322047!
        Me.Image3B_8.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_8.LineWeight = 1.0!
        Me.Image3B_8.Name = "Image3B_8"
        Me.Image3B_8.Top = 6.555119!
        Me.Image3B_8.Visible = False
        Me.Image3B_8.Width = 0.1354167!
        '
        'Image3B_9
        '
        Me.Image3B_9.Height = 0.1354167!
        Me.Image3B_9.HyperLink = Nothing
        Me.Image3B_9.ImageData = CType(resources.GetObject("Image3B_9.ImageData"), System.IO.Stream)
        Me.Image3B_9.Left = 4.520079!
        Me.Image3B_9.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_9.LineWeight = 1.0!
        Me.Image3B_9.Name = "Image3B_9"
        Me.Image3B_9.Top = 4.627559!
        Me.Image3B_9.Visible = False
        Me.Image3B_9.Width = 0.1354167!
        '
        'Image3B_10
        '
        Me.Image3B_10.Height = 0.1354167!
        Me.Image3B_10.HyperLink = Nothing
        Me.Image3B_10.ImageData = CType(resources.GetObject("Image3B_10.ImageData"), System.IO.Stream)
        Me.Image3B_10.Left = 4.520079!
        Me.Image3B_10.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_10.LineWeight = 1.0!
        Me.Image3B_10.Name = "Image3B_10"
        Me.Image3B_10.Top = 5.331496!
        Me.Image3B_10.Visible = False
        Me.Image3B_10.Width = 0.1354167!
        '
        'Image3C_1
        '
        Me.Image3C_1.Height = 0.1354167!
        Me.Image3C_1.HyperLink = Nothing
        Me.Image3C_1.ImageData = CType(resources.GetObject("Image3C_1.ImageData"), System.IO.Stream)
        Me.Image3C_1.Left = 0.1240158!
        Me.Image3C_1.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3C_1.LineWeight = 1.0!
        Me.Image3C_1.Name = "Image3C_1"
        Me.Image3C_1.Top = 7.504331!
        Me.Image3C_1.Visible = False
        Me.Image3C_1.Width = 0.1354167!
        '
        'Image3C_2
        '
        Me.Image3C_2.Height = 0.1354167!
        Me.Image3C_2.HyperLink = Nothing
        Me.Image3C_2.ImageData = CType(resources.GetObject("Image3C_2.ImageData"), System.IO.Stream)
        Me.Image3C_2.Left = 0.1240158!
        Me.Image3C_2.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3C_2.LineWeight = 1.0!
        Me.Image3C_2.Name = "Image3C_2"
        Me.Image3C_2.Top = 7.890945!
        Me.Image3C_2.Visible = False
        Me.Image3C_2.Width = 0.1354167!
        '
        'Image3C_3
        '
        Me.Image3C_3.Height = 0.1354167!
        Me.Image3C_3.HyperLink = Nothing
        Me.Image3C_3.ImageData = CType(resources.GetObject("Image3C_3.ImageData"), System.IO.Stream)
        Me.Image3C_3.Left = 0.1240158!
        Me.Image3C_3.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3C_3.LineWeight = 1.0!
        Me.Image3C_3.Name = "Image3C_3"
        Me.Image3C_3.Top = 8.318504!
        Me.Image3C_3.Visible = False
        Me.Image3C_3.Width = 0.1354167!
        '
        'Image3C_4
        '
        Me.Image3C_4.Height = 0.1354167!
        Me.Image3C_4.HyperLink = Nothing
        Me.Image3C_4.ImageData = CType(resources.GetObject("Image3C_4.ImageData"), System.IO.Stream)
        Me.Image3C_4.Left = 2.322047!
        Me.Image3C_4.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3C_4.LineWeight = 1.0!
        Me.Image3C_4.Name = "Image3C_4"
        Me.Image3C_4.Top = 7.504331!
        Me.Image3C_4.Visible = False
        Me.Image3C_4.Width = 0.1354167!
        '
        'Image3C_5
        '
        Me.Image3C_5.Height = 0.1354167!
        Me.Image3C_5.HyperLink = Nothing
        Me.Image3C_5.ImageData = CType(resources.GetObject("Image3C_5.ImageData"), System.IO.Stream)
        Me.Image3C_5.Left = 2.322047!
        Me.Image3C_5.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3C_5.LineWeight = 1.0!
        Me.Image3C_5.Name = "Image3C_5"
        Me.Image3C_5.Top = 8.279922!
        Me.Image3C_5.Visible = False
        Me.Image3C_5.Width = 0.1354167!
        '
        'Image3C_6
        '
        Me.Image3C_6.Height = 0.1354167!
        Me.Image3C_6.HyperLink = Nothing
        Me.Image3C_6.ImageData = CType(resources.GetObject("Image3C_6.ImageData"), System.IO.Stream)
        Me.Image3C_6.Left = 4.520079!
        Me.Image3C_6.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3C_6.LineWeight = 1.0!
        Me.Image3C_6.Name = "Image3C_6"
        Me.Image3C_6.Top = 7.494095!
        Me.Image3C_6.Visible = False
        Me.Image3C_6.Width = 0.1354167!
        '
        'Image4_1
        '
        Me.Image4_1.Height = 0.1354167!
        Me.Image4_1.HyperLink = Nothing
        Me.Image4_1.ImageData = CType(resources.GetObject("Image4_1.ImageData"), System.IO.Stream)
        Me.Image4_1.Left = 0.1240158!
        Me.Image4_1.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image4_1.LineWeight = 1.0!
        Me.Image4_1.Name = "Image4_1"
        Me.Image4_1.Top = 9.54567!
        Me.Image4_1.Visible = False
        Me.Image4_1.Width = 0.1354167!
        '
        'Image4_2
        '
        Me.Image4_2.Height = 0.1354167!
        Me.Image4_2.HyperLink = Nothing
        Me.Image4_2.ImageData = CType(resources.GetObject("Image4_2.ImageData"), System.IO.Stream)
        Me.Image4_2.Left = 0.1240158!
        Me.Image4_2.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image4_2.LineWeight = 1.0!
        Me.Image4_2.Name = "Image4_2"
        Me.Image4_2.Top = 10.09606!
        Me.Image4_2.Visible = False
        Me.Image4_2.Width = 0.1354167!
        '
        'Image4_3
        '
        Me.Image4_3.Height = 0.1354167!
        Me.Image4_3.HyperLink = Nothing
        Me.Image4_3.ImageData = CType(resources.GetObject("Image4_3.ImageData"), System.IO.Stream)
        Me.Image4_3.Left = 3.447244!
        Me.Image4_3.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image4_3.LineWeight = 1.0!
        Me.Image4_3.Name = "Image4_3"
        Me.Image4_3.Top = 9.566142!
        Me.Image4_3.Visible = False
        Me.Image4_3.Width = 0.1354167!
        '
        'Image4_4
        '
        Me.Image4_4.Height = 0.1354167!
        Me.Image4_4.HyperLink = Nothing
        Me.Image4_4.ImageData = CType(resources.GetObject("Image4_4.ImageData"), System.IO.Stream)
        Me.Image4_4.Left = 3.447244!
        Me.Image4_4.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image4_4.LineWeight = 1.0!
        Me.Image4_4.Name = "Image4_4"
        Me.Image4_4.Top = 10.03465!
        Me.Image4_4.Visible = False
        Me.Image4_4.Width = 0.1354167!
        '
        'rptKjortHenv14
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.3937007!
        Me.PageSettings.Margins.Left = 0.7086614!
        Me.PageSettings.Margins.Right = 0.7086614!
        Me.PageSettings.Margins.Top = 0.3937007!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 6.732284!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
                    "al; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ital" & _
                    "ic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPostSted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFNummer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBehandler, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMerknad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image2_Ja, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image2_Nei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3A_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3A_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3A_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3B_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3B_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3B_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3B_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3B_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3B_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3B_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3B_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3B_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3B_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3C_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3C_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3C_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3C_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3C_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3C_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image4_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image4_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image4_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image4_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
