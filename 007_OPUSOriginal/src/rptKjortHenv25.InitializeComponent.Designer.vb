Partial Class rptKjortHenv25
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptKjortHenv25))
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.Picture1 = New DataDynamics.ActiveReports.Picture
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.TextBox10 = New DataDynamics.ActiveReports.TextBox
        Me.txtBehandler = New DataDynamics.ActiveReports.TextBox
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.Shape6 = New DataDynamics.ActiveReports.Shape
        Me.Shape12 = New DataDynamics.ActiveReports.Shape
        Me.Shape7 = New DataDynamics.ActiveReports.Shape
        Me.Shape30 = New DataDynamics.ActiveReports.Shape
        Me.Shape23 = New DataDynamics.ActiveReports.Shape
        Me.Image3C_1 = New DataDynamics.ActiveReports.Picture
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Shape5 = New DataDynamics.ActiveReports.Shape
        Me.Shape4 = New DataDynamics.ActiveReports.Shape
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Shape8 = New DataDynamics.ActiveReports.Shape
        Me.Shape13 = New DataDynamics.ActiveReports.Shape
        Me.Shape14 = New DataDynamics.ActiveReports.Shape
        Me.Shape15 = New DataDynamics.ActiveReports.Shape
        Me.Shape16 = New DataDynamics.ActiveReports.Shape
        Me.Shape17 = New DataDynamics.ActiveReports.Shape
        Me.Shape18 = New DataDynamics.ActiveReports.Shape
        Me.Shape19 = New DataDynamics.ActiveReports.Shape
        Me.Shape20 = New DataDynamics.ActiveReports.Shape
        Me.Shape21 = New DataDynamics.ActiveReports.Shape
        Me.Shape22 = New DataDynamics.ActiveReports.Shape
        Me.Shape24 = New DataDynamics.ActiveReports.Shape
        Me.Shape25 = New DataDynamics.ActiveReports.Shape
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.lblGruppeA = New DataDynamics.ActiveReports.Label
        Me.lblGruppeB = New DataDynamics.ActiveReports.Label
        Me.lblGruppeC = New DataDynamics.ActiveReports.Label
        Me.TextBox2 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox7 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox8 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox9 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox13 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox14 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox15 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox16 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox17 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox18 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox19 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox20 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox21 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox22 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox23 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox24 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox25 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox26 = New DataDynamics.ActiveReports.TextBox
        Me.PageBreak1 = New DataDynamics.ActiveReports.PageBreak
        Me.lblPunkt4 = New DataDynamics.ActiveReports.Label
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Shape31 = New DataDynamics.ActiveReports.Shape
        Me.TextBox30 = New DataDynamics.ActiveReports.TextBox
        Me.Shape32 = New DataDynamics.ActiveReports.Shape
        Me.TextBox31 = New DataDynamics.ActiveReports.TextBox
        Me.Shape33 = New DataDynamics.ActiveReports.Shape
        Me.TextBox32 = New DataDynamics.ActiveReports.TextBox
        Me.Shape34 = New DataDynamics.ActiveReports.Shape
        Me.TextBox33 = New DataDynamics.ActiveReports.TextBox
        Me.Shape35 = New DataDynamics.ActiveReports.Shape
        Me.TextBox34 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox35 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox36 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox37 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox38 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox39 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox40 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox45 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox46 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox47 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox48 = New DataDynamics.ActiveReports.TextBox
        Me.txtPasNavn = New DataDynamics.ActiveReports.TextBox
        Me.txtAdr1 = New DataDynamics.ActiveReports.TextBox
        Me.txtAdr2 = New DataDynamics.ActiveReports.TextBox
        Me.txtPostSted = New DataDynamics.ActiveReports.TextBox
        Me.txtFNummer = New DataDynamics.ActiveReports.TextBox
        Me.txtMerknad = New DataDynamics.ActiveReports.TextBox
        Me.Image2_Ja = New DataDynamics.ActiveReports.Picture
        Me.Image3A_3 = New DataDynamics.ActiveReports.Picture
        Me.Image3B_1 = New DataDynamics.ActiveReports.Picture
        Me.Image3B_2 = New DataDynamics.ActiveReports.Picture
        Me.Image3B_3 = New DataDynamics.ActiveReports.Picture
        Me.Image3B_4 = New DataDynamics.ActiveReports.Picture
        Me.Image3B_5 = New DataDynamics.ActiveReports.Picture
        Me.Image3B_6 = New DataDynamics.ActiveReports.Picture
        Me.Image3B_7 = New DataDynamics.ActiveReports.Picture
        Me.Image3B_8 = New DataDynamics.ActiveReports.Picture
        Me.Image3B_9 = New DataDynamics.ActiveReports.Picture
        Me.Image3B_10 = New DataDynamics.ActiveReports.Picture
        Me.Image3C_2 = New DataDynamics.ActiveReports.Picture
        Me.Image3C_3 = New DataDynamics.ActiveReports.Picture
        Me.Image4_1 = New DataDynamics.ActiveReports.Picture
        Me.Image4_2 = New DataDynamics.ActiveReports.Picture
        Me.Image4_3 = New DataDynamics.ActiveReports.Picture
        Me.Image4_4 = New DataDynamics.ActiveReports.Picture
        Me.lblGruppeC_2 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox49 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox50 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox51 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox52 = New DataDynamics.ActiveReports.TextBox
        Me.Shape26 = New DataDynamics.ActiveReports.Shape
        Me.Picture2 = New DataDynamics.ActiveReports.Picture
        Me.Shape27 = New DataDynamics.ActiveReports.Shape
        Me.Shape36 = New DataDynamics.ActiveReports.Shape
        Me.TextBox27 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox28 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox53 = New DataDynamics.ActiveReports.TextBox
        Me.Picture3 = New DataDynamics.ActiveReports.Picture
        Me.Picture4 = New DataDynamics.ActiveReports.Picture
        Me.TextBox54 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox55 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox56 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox57 = New DataDynamics.ActiveReports.TextBox
        Me.Shape28 = New DataDynamics.ActiveReports.Shape
        Me.Picture5 = New DataDynamics.ActiveReports.Picture
        Me.Shape37 = New DataDynamics.ActiveReports.Shape
        Me.Shape38 = New DataDynamics.ActiveReports.Shape
        Me.TextBox29 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox58 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox59 = New DataDynamics.ActiveReports.TextBox
        Me.Picture6 = New DataDynamics.ActiveReports.Picture
        Me.Picture7 = New DataDynamics.ActiveReports.Picture
        Me.TextBox60 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox61 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox62 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox63 = New DataDynamics.ActiveReports.TextBox
        Me.Line17 = New DataDynamics.ActiveReports.Line
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.Shape40 = New DataDynamics.ActiveReports.Shape
        Me.Picture8 = New DataDynamics.ActiveReports.Picture
        Me.Shape41 = New DataDynamics.ActiveReports.Shape
        Me.TextBox41 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox42 = New DataDynamics.ActiveReports.TextBox
        Me.Picture9 = New DataDynamics.ActiveReports.Picture
        Me.TextBox43 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox44 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox64 = New DataDynamics.ActiveReports.TextBox
        Me.Shape42 = New DataDynamics.ActiveReports.Shape
        Me.Picture10 = New DataDynamics.ActiveReports.Picture
        Me.Shape43 = New DataDynamics.ActiveReports.Shape
        Me.TextBox65 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox66 = New DataDynamics.ActiveReports.TextBox
        Me.Picture11 = New DataDynamics.ActiveReports.Picture
        Me.TextBox67 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox68 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox69 = New DataDynamics.ActiveReports.TextBox
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.PageBreak2 = New DataDynamics.ActiveReports.PageBreak
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.Line19 = New DataDynamics.ActiveReports.Line
        Me.TextBox3 = New DataDynamics.ActiveReports.TextBox
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.Shape29 = New DataDynamics.ActiveReports.Shape
        Me.txtHenviser = New DataDynamics.ActiveReports.TextBox
        Me.TextBox5 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox70 = New DataDynamics.ActiveReports.TextBox
        Me.txtHPRNr = New DataDynamics.ActiveReports.TextBox
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Shape3 = New DataDynamics.ActiveReports.Shape
        Me.Shape2 = New DataDynamics.ActiveReports.Shape
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.txtHelfoUrl = New DataDynamics.ActiveReports.TextBox
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBehandler, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3C_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGruppeA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGruppeB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGruppeC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.lblPunkt4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPostSted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFNummer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMerknad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image2_Ja, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Image3C_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image3C_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image4_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image4_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image4_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image4_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGruppeC_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox66, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox68, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHenviser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHPRNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHelfoUrl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Picture1, Me.Label2, Me.Label3})
        Me.PageHeader1.Height = 1.650164!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'Picture1
        '
        Me.Picture1.Height = 0.5511811!
        Me.Picture1.ImageData = CType(resources.GetObject("Picture1.ImageData"), System.IO.Stream)
        Me.Picture1.Left = 0!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.Picture1.Top = 0!
        Me.Picture1.Width = 1.377953!
        '
        'Label2
        '
        Me.Label2.Height = 0.646063!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 3.307086!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 18pt; font-weight: bold"
        Me.Label2.Text = "Henvisning til kjeve- ortopedisk vurdering"
        Me.Label2.Top = 0!
        Me.Label2.Width = 2.989764!
        '
        'Label3
        '
        Me.Label3.Height = 0.6980317!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.307086!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Folketrygden yter stønad til kjeveortopedisk behandling (tannregulering) etter ta" & _
            "kster fastsatt av Helse- og omsorgsdepartementet og for nedenfor angitte tilfelle" & _
            "r (pkt. 3 og 4)."
        Me.Label3.Top = 0.7874016!
        Me.Label3.Width = 2.885434!
        '
        'TextBox10
        '
        Me.TextBox10.Height = 0.2586615!
        Me.TextBox10.Left = 0.05314961!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-size: 10.5pt"
        Me.TextBox10.Text = "Dato og tannlegens/tannpleiers underskrift" & Global.Microsoft.VisualBasic.ChrW(9) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TextBox10.Top = 2.794488!
        Me.TextBox10.Width = 3.750788!
        '
        'txtBehandler
        '
        Me.txtBehandler.CanGrow = False
        Me.txtBehandler.Height = 0.218504!
        Me.txtBehandler.Left = 0.05551181!
        Me.txtBehandler.Name = "txtBehandler"
        Me.txtBehandler.Text = Nothing
        Me.txtBehandler.Top = 3.126378!
        Me.txtBehandler.Width = 3.246063!
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape6, Me.Shape12, Me.Shape7, Me.Shape30, Me.Shape23, Me.Image3C_1, Me.Label5, Me.Shape5, Me.Shape4, Me.Label1, Me.Line1, Me.Line2, Me.Line5, Me.Line12, Me.Line13, Me.Line14, Me.Shape8, Me.Shape13, Me.Shape14, Me.Shape15, Me.Shape16, Me.Shape17, Me.Shape18, Me.Shape19, Me.Shape20, Me.Shape21, Me.Shape22, Me.Shape24, Me.Shape25, Me.Label4, Me.lblGruppeA, Me.lblGruppeB, Me.lblGruppeC, Me.TextBox2, Me.TextBox7, Me.TextBox8, Me.TextBox9, Me.TextBox13, Me.TextBox14, Me.TextBox15, Me.TextBox16, Me.TextBox17, Me.TextBox18, Me.TextBox19, Me.TextBox20, Me.TextBox21, Me.TextBox22, Me.TextBox23, Me.TextBox24, Me.TextBox25, Me.TextBox26, Me.PageBreak1, Me.lblPunkt4, Me.Line16, Me.Label10, Me.Shape31, Me.TextBox30, Me.Shape32, Me.TextBox31, Me.Shape33, Me.TextBox32, Me.Shape34, Me.TextBox33, Me.Shape35, Me.TextBox34, Me.TextBox35, Me.TextBox36, Me.TextBox37, Me.TextBox38, Me.TextBox39, Me.TextBox40, Me.TextBox45, Me.TextBox46, Me.TextBox47, Me.TextBox48, Me.txtPasNavn, Me.txtAdr1, Me.txtAdr2, Me.txtPostSted, Me.txtFNummer, Me.txtMerknad, Me.Image2_Ja, Me.Image3A_3, Me.Image3B_1, Me.Image3B_2, Me.Image3B_3, Me.Image3B_4, Me.Image3B_5, Me.Image3B_6, Me.Image3B_7, Me.Image3B_8, Me.Image3B_9, Me.Image3B_10, Me.Image3C_2, Me.Image3C_3, Me.Image4_1, Me.Image4_2, Me.Image4_3, Me.Image4_4, Me.lblGruppeC_2, Me.TextBox49, Me.TextBox50, Me.TextBox51, Me.TextBox52, Me.Shape26, Me.Picture2, Me.Shape27, Me.Shape36, Me.TextBox27, Me.TextBox28, Me.TextBox53, Me.Picture3, Me.Picture4, Me.TextBox54, Me.TextBox55, Me.TextBox56, Me.TextBox57, Me.Shape28, Me.Picture5, Me.Shape37, Me.Shape38, Me.TextBox29, Me.TextBox58, Me.TextBox59, Me.Picture6, Me.Picture7, Me.TextBox60, Me.TextBox61, Me.TextBox62, Me.TextBox63, Me.Line17, Me.Line18, Me.Shape40, Me.Picture8, Me.Shape41, Me.TextBox41, Me.TextBox42, Me.Picture9, Me.TextBox43, Me.TextBox44, Me.TextBox64, Me.Shape42, Me.Picture10, Me.Shape43, Me.TextBox65, Me.TextBox66, Me.Picture11, Me.TextBox67, Me.TextBox68, Me.TextBox69, Me.Label7, Me.PageBreak2, Me.Line15, Me.Line8, Me.Line19, Me.TextBox3, Me.TextBox10, Me.txtBehandler, Me.Shape1, Me.Shape29, Me.txtHenviser, Me.TextBox5, Me.TextBox70, Me.txtHPRNr, Me.Line9, Me.Line6, Me.Line7, Me.Shape2, Me.Shape3})
        Me.Detail1.Height = 26.35074!
        Me.Detail1.Name = "Detail1"
        '
        'Shape6
        '
        Me.Shape6.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape6.Height = 0.4102365!
        Me.Shape6.Left = 0!
        Me.Shape6.LineColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape6.LineWeight = 2.0!
        Me.Shape6.Name = "Shape6"
        Me.Shape6.RoundingRadius = 9.999999!
        Me.Shape6.Top = 9.110237!
        Me.Shape6.Width = 6.692914!
        '
        'Shape12
        '
        Me.Shape12.BackColor = System.Drawing.Color.White
        Me.Shape12.Height = 0.1968504!
        Me.Shape12.Left = 0.08346457!
        Me.Shape12.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape12.LineWeight = 2.0!
        Me.Shape12.Name = "Shape12"
        Me.Shape12.RoundingRadius = 9.999999!
        Me.Shape12.Top = 5.647638!
        Me.Shape12.Width = 0.1968504!
        '
        'Shape7
        '
        Me.Shape7.Height = 1.496063!
        Me.Shape7.Left = 0!
        Me.Shape7.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape7.LineWeight = 2.0!
        Me.Shape7.Name = "Shape7"
        Me.Shape7.RoundingRadius = 9.999999!
        Me.Shape7.Top = 2.147244!
        Me.Shape7.Width = 6.692914!
        '
        'Shape30
        '
        Me.Shape30.Height = 3.546842!
        Me.Shape30.Left = 0!
        Me.Shape30.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape30.Name = "Shape30"
        Me.Shape30.RoundingRadius = 9.999999!
        Me.Shape30.Top = 14.1693!
        Me.Shape30.Width = 6.692914!
        '
        'Shape23
        '
        Me.Shape23.BackColor = System.Drawing.Color.White
        Me.Shape23.Height = 0.1968504!
        Me.Shape23.Left = 0.08307087!
        Me.Shape23.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape23.LineWeight = 2.0!
        Me.Shape23.Name = "Shape23"
        Me.Shape23.RoundingRadius = 9.999999!
        Me.Shape23.Top = 9.858661!
        Me.Shape23.Width = 0.1968504!
        '
        'Image3C_1
        '
        Me.Image3C_1.Height = 0.1354167!
        Me.Image3C_1.HyperLink = Nothing
        Me.Image3C_1.ImageData = CType(resources.GetObject("Image3C_1.ImageData"), System.IO.Stream)
        Me.Image3C_1.Left = 0.1240159!
        Me.Image3C_1.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3C_1.LineWeight = 1.0!
        Me.Image3C_1.Name = "Image3C_1"
        Me.Image3C_1.Top = 9.909843!
        Me.Image3C_1.Visible = False
        Me.Image3C_1.Width = 0.1354167!
        '
        'Label5
        '
        Me.Label5.Height = 0.25!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 12pt; font-weight: bold"
        Me.Label5.Text = "3.Hvilken bittanomali henvises det for?"
        Me.Label5.Top = 4.991339!
        Me.Label5.Width = 3.937401!
        '
        'Shape5
        '
        Me.Shape5.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape5.Height = 0.2362205!
        Me.Shape5.Left = 0!
        Me.Shape5.LineColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape5.LineWeight = 2.0!
        Me.Shape5.Name = "Shape5"
        Me.Shape5.RoundingRadius = 9.999999!
        Me.Shape5.Top = 5.909449!
        Me.Shape5.Width = 6.692914!
        '
        'Shape4
        '
        Me.Shape4.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape4.Height = 0.2362205!
        Me.Shape4.Left = 0!
        Me.Shape4.LineColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape4.LineWeight = 2.0!
        Me.Shape4.Name = "Shape4"
        Me.Shape4.RoundingRadius = 9.999999!
        Me.Shape4.Top = 5.314174!
        Me.Shape4.Width = 6.692914!
        '
        'Label1
        '
        Me.Label1.Height = 0.25!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 12pt; font-weight: bold"
        Me.Label1.Text = "1a. Informasjon om pasienten"
        Me.Label1.Top = 0!
        Me.Label1.Width = 3.937402!
        '
        'Line1
        '
        Me.Line1.Height = 0.4881891!
        Me.Line1.Left = 3.346457!
        Me.Line1.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line1.LineWeight = 2.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.2464567!
        Me.Line1.Width = 0!
        Me.Line1.X1 = 3.346457!
        Me.Line1.X2 = 3.346457!
        Me.Line1.Y1 = 0.2464567!
        Me.Line1.Y2 = 0.7346458!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0!
        Me.Line2.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line2.LineWeight = 2.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.7346457!
        Me.Line2.Width = 6.692914!
        Me.Line2.X1 = 0!
        Me.Line2.X2 = 6.692914!
        Me.Line2.Y1 = 0.7346457!
        Me.Line2.Y2 = 0.7346457!
        '
        'Line5
        '
        Me.Line5.Height = 0.0!
        Me.Line5.Left = 0!
        Me.Line5.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line5.LineWeight = 2.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 5.550394!
        Me.Line5.Width = 6.692914!
        Me.Line5.X1 = 0!
        Me.Line5.X2 = 6.692914!
        Me.Line5.Y1 = 5.550394!
        Me.Line5.Y2 = 5.550394!
        '
        'Line12
        '
        Me.Line12.Height = 2.519708!
        Me.Line12.Left = 2.204725!
        Me.Line12.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line12.LineWeight = 2.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 6.155118!
        Me.Line12.Width = 0!
        Me.Line12.X1 = 2.204725!
        Me.Line12.X2 = 2.204725!
        Me.Line12.Y1 = 6.155118!
        Me.Line12.Y2 = 8.674826!
        '
        'Line13
        '
        Me.Line13.Height = 2.519708!
        Me.Line13.Left = 4.409449!
        Me.Line13.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line13.LineWeight = 2.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 6.155118!
        Me.Line13.Width = 0!
        Me.Line13.X1 = 4.409449!
        Me.Line13.X2 = 4.409449!
        Me.Line13.Y1 = 6.155118!
        Me.Line13.Y2 = 8.674826!
        '
        'Line14
        '
        Me.Line14.Height = 1.600007!
        Me.Line14.Left = 2.204724!
        Me.Line14.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line14.LineWeight = 2.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 9.520473!
        Me.Line14.Width = 0!
        Me.Line14.X1 = 2.204724!
        Me.Line14.X2 = 2.204724!
        Me.Line14.Y1 = 9.520473!
        Me.Line14.Y2 = 11.12048!
        '
        'Shape8
        '
        Me.Shape8.BackColor = System.Drawing.Color.White
        Me.Shape8.Height = 0.1968504!
        Me.Shape8.Left = 0.03503937!
        Me.Shape8.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape8.LineWeight = 2.0!
        Me.Shape8.Name = "Shape8"
        Me.Shape8.RoundingRadius = 9.999999!
        Me.Shape8.Top = 4.573623!
        Me.Shape8.Width = 0.1968504!
        '
        'Shape13
        '
        Me.Shape13.BackColor = System.Drawing.Color.White
        Me.Shape13.Height = 0.1968504!
        Me.Shape13.Left = 0.08307124!
        Me.Shape13.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape13.LineWeight = 2.0!
        Me.Shape13.Name = "Shape13"
        Me.Shape13.RoundingRadius = 9.999999!
        Me.Shape13.Top = 6.265356!
        Me.Shape13.Width = 0.1968504!
        '
        'Shape14
        '
        Me.Shape14.BackColor = System.Drawing.Color.White
        Me.Shape14.Height = 0.1968504!
        Me.Shape14.Left = 0.08307134!
        Me.Shape14.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape14.LineWeight = 2.0!
        Me.Shape14.Name = "Shape14"
        Me.Shape14.RoundingRadius = 9.999999!
        Me.Shape14.Top = 6.651969!
        Me.Shape14.Width = 0.1968504!
        '
        'Shape15
        '
        Me.Shape15.BackColor = System.Drawing.Color.White
        Me.Shape15.Height = 0.1968504!
        Me.Shape15.Left = 0.08307134!
        Me.Shape15.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape15.LineWeight = 2.0!
        Me.Shape15.Name = "Shape15"
        Me.Shape15.RoundingRadius = 9.999999!
        Me.Shape15.Top = 7.396851!
        Me.Shape15.Width = 0.1968504!
        '
        'Shape16
        '
        Me.Shape16.BackColor = System.Drawing.Color.White
        Me.Shape16.Height = 0.1968504!
        Me.Shape16.Left = 0.08307134!
        Me.Shape16.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape16.LineWeight = 2.0!
        Me.Shape16.Name = "Shape16"
        Me.Shape16.RoundingRadius = 9.999999!
        Me.Shape16.Top = 7.998425!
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
        Me.Shape17.Top = 6.265356!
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
        Me.Shape18.Top = 6.795277!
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
        Me.Shape19.Top = 7.335433!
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
        Me.Shape20.Top = 8.059845!
        Me.Shape20.Width = 0.1968504!
        '
        'Shape21
        '
        Me.Shape21.BackColor = System.Drawing.Color.White
        Me.Shape21.Height = 0.1968504!
        Me.Shape21.Left = 4.479135!
        Me.Shape21.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape21.LineWeight = 2.0!
        Me.Shape21.Name = "Shape21"
        Me.Shape21.RoundingRadius = 9.999999!
        Me.Shape21.Top = 6.265356!
        Me.Shape21.Width = 0.1968504!
        '
        'Shape22
        '
        Me.Shape22.BackColor = System.Drawing.Color.White
        Me.Shape22.Height = 0.1968504!
        Me.Shape22.Left = 4.479135!
        Me.Shape22.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape22.LineWeight = 2.0!
        Me.Shape22.Name = "Shape22"
        Me.Shape22.RoundingRadius = 9.999999!
        Me.Shape22.Top = 6.979527!
        Me.Shape22.Width = 0.1968504!
        '
        'Shape24
        '
        Me.Shape24.BackColor = System.Drawing.Color.White
        Me.Shape24.Height = 0.1968504!
        Me.Shape24.Left = 0.08307087!
        Me.Shape24.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape24.LineWeight = 2.0!
        Me.Shape24.Name = "Shape24"
        Me.Shape24.RoundingRadius = 9.999999!
        Me.Shape24.Top = 10.18977!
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
        Me.Shape25.Top = 10.61143!
        Me.Shape25.Width = 0.1968504!
        '
        'Label4
        '
        Me.Label4.Height = 0.25!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 12pt; font-weight: bold"
        Me.Label4.Text = "2. Utvidet stønad"
        Me.Label4.Top = 4.261811!
        Me.Label4.Width = 3.937401!
        '
        'lblGruppeA
        '
        Me.lblGruppeA.Height = 0.2362205!
        Me.lblGruppeA.HyperLink = Nothing
        Me.lblGruppeA.Left = 0.03937008!
        Me.lblGruppeA.Name = "lblGruppeA"
        Me.lblGruppeA.Style = "font-size: 11.25pt; font-weight: bold"
        Me.lblGruppeA.Text = "Gruppe a 100 prosent"
        Me.lblGruppeA.Top = 5.343307!
        Me.lblGruppeA.Width = 3.937401!
        '
        'lblGruppeB
        '
        Me.lblGruppeB.Height = 0.2362205!
        Me.lblGruppeB.HyperLink = Nothing
        Me.lblGruppeB.Left = 0.03937008!
        Me.lblGruppeB.Name = "lblGruppeB"
        Me.lblGruppeB.Style = "font-size: 11.25pt; font-weight: bold"
        Me.lblGruppeB.Text = "Gruppe b 75 prosent / 90 prosent ved utvidet stønad"
        Me.lblGruppeB.Top = 5.917323!
        Me.lblGruppeB.Width = 3.937401!
        '
        'lblGruppeC
        '
        Me.lblGruppeC.Height = 0.2362205!
        Me.lblGruppeC.HyperLink = Nothing
        Me.lblGruppeC.Left = 0.03937008!
        Me.lblGruppeC.Name = "lblGruppeC"
        Me.lblGruppeC.Style = "font-size: 11.25pt; font-weight: bold"
        Me.lblGruppeC.Text = "Gruppe c 40 prosent / 60 prosent ved utvidet stønad"
        Me.lblGruppeC.Top = 9.149606!
        Me.lblGruppeC.Width = 4.145669!
        '
        'TextBox2
        '
        Me.TextBox2.Height = 0.207874!
        Me.TextBox2.Left = 0.3551181!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 10.5pt"
        Me.TextBox2.Text = "Kryss av hvis pasienten har krav på utvidet stønad til kjeveortopedisk behandling" & _
            ""
        Me.TextBox2.Top = 4.573622!
        Me.TextBox2.Width = 6.259056!
        '
        'TextBox7
        '
        Me.TextBox7.Height = 0.1970637!
        Me.TextBox7.Left = 0.04251969!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "font-size: 10.5pt"
        Me.TextBox7.Text = "Pasientens etternavn, fornavn"
        Me.TextBox7.Top = 0.2405512!
        Me.TextBox7.Width = 3.191733!
        '
        'TextBox8
        '
        Me.TextBox8.Height = 0.1970637!
        Me.TextBox8.Left = 0.04251969!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "font-size: 10.5pt"
        Me.TextBox8.Text = "Pasientens adresse"
        Me.TextBox8.Top = 0.770867!
        Me.TextBox8.Width = 2.791667!
        '
        'TextBox9
        '
        Me.TextBox9.Height = 0.1970637!
        Me.TextBox9.Left = 3.416536!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "font-size: 10.5pt"
        Me.TextBox9.Text = "Pasientens fødselsnummer"
        Me.TextBox9.Top = 0.2507874!
        Me.TextBox9.Width = 2.791667!
        '
        'TextBox13
        '
        Me.TextBox13.Height = 0.1968503!
        Me.TextBox13.Left = 0.3858268!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 9pt"
        Me.TextBox13.Text = "Bittavvik som er så alvorlige at pasienten må ha ortogna" & Global.Microsoft.VisualBasic.ChrW(173) & "tisk-kirurgisk behandling."
        Me.TextBox13.Top = 5.647638!
        Me.TextBox13.Width = 6.146457!
        '
        'TextBox14
        '
        Me.TextBox14.Height = 0.3311024!
        Me.TextBox14.Left = 0.3854337!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 9pt"
        Me.TextBox14.Text = "1 Horisontalt overbitt, 9 mm eller mer." & Global.Microsoft.VisualBasic.ChrW(9) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TextBox14.Top = 6.265356!
        Me.TextBox14.Width = 1.755118!
        '
        'TextBox15
        '
        Me.TextBox15.Height = 0.656693!
        Me.TextBox15.Left = 0.3854336!
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Style = "font-size: 9pt"
        Me.TextBox15.Text = "2 Enkeltsidig kryss- eller sakse- " & Global.Microsoft.VisualBasic.ChrW(173) & "bitt som omfatter tre eller flere tannpar og medfører tvangs- " & Global.Microsoft.VisualBasic.ChrW(173) & "føring og/eller asymmetrier."
        Me.TextBox15.Top = 6.683858!
        Me.TextBox15.Width = 1.819291!
        '
        'TextBox16
        '
        Me.TextBox16.Height = 0.5003934!
        Me.TextBox16.Left = 0.3854336!
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Style = "font-size: 9pt"
        Me.TextBox16.Text = "3 Åpent bitt hvor det bare er okklusjonskontakt på molarene."
        Me.TextBox16.Top = 7.427955!
        Me.TextBox16.Width = 1.598819!
        '
        'TextBox17
        '
        Me.TextBox17.Height = 0.6338583!
        Me.TextBox17.Left = 0.3854336!
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Style = "font-size: 9pt"
        Me.TextBox17.Text = "4 Retinerte fortenner, hjørne- tenner og premolarer hvor det er nødvendig med akt" & _
            "iv fremføring."
        Me.TextBox17.Top = 8.036222!
        Me.TextBox17.Width = 1.69252!
        '
        'TextBox18
        '
        Me.TextBox18.Height = 0.4594488!
        Me.TextBox18.Left = 2.55197!
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Style = "font-size: 9pt"
        Me.TextBox18.Text = "5 Underbitt som omfatter alle fire incisiver med eller uten tvangsføring."
        Me.TextBox18.Top = 6.265356!
        Me.TextBox18.Width = 1.755118!
        '
        'TextBox19
        '
        Me.TextBox19.Height = 0.4594488!
        Me.TextBox19.Left = 2.55197!
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Style = "font-size: 9pt"
        Me.TextBox19.Text = "6 Agenesi eller tanntap i fronten (fortenner og hjørne- tenner)."
        Me.TextBox19.Top = 6.801969!
        Me.TextBox19.Width = 1.755118!
        '
        'TextBox20
        '
        Me.TextBox20.Height = 0.6496062!
        Me.TextBox20.Left = 2.55197!
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Style = "font-size: 9pt"
        Me.TextBox20.Text = "7 Dypt bitt med buccal eller palatinal påbitning av slimhinnen med to eller flere " & _
            "tenner."
        Me.TextBox20.Top = 7.359055!
        Me.TextBox20.Width = 1.755118!
        '
        'TextBox21
        '
        Me.TextBox21.Height = 0.5535436!
        Me.TextBox21.Left = 2.55197!
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Style = "font-size: 9pt"
        Me.TextBox21.Text = "8 Dobbeltsidig saksebitt som omfatter to eller flere tannpar på hver side."
        Me.TextBox21.Top = 8.085831!
        Me.TextBox21.Width = 1.755118!
        '
        'TextBox22
        '
        Me.TextBox22.Height = 0.5811024!
        Me.TextBox22.Left = 4.75!
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Style = "font-size: 9pt"
        Me.TextBox22.Text = "9 Agenesi av to eller flere tenner i samme sidesegment, 3. molarer (visdomstenner" & _
            ") unntatt."
        Me.TextBox22.Top = 6.265356!
        Me.TextBox22.Width = 1.755118!
        '
        'TextBox23
        '
        Me.TextBox23.Height = 0.5811024!
        Me.TextBox23.Left = 4.75!
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Style = "font-size: 9pt"
        Me.TextBox23.Text = "10 Agenesi av enkelttenner i sidesegmentene (hvis luker lukkes) og/eller hypoplast" & _
            "isk molar."
        Me.TextBox23.Top = 7.005513!
        Me.TextBox23.Width = 1.755118!
        '
        'TextBox24
        '
        Me.TextBox24.Height = 0.3244089!
        Me.TextBox24.Left = 0.5287402!
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Style = "font-size: 9pt"
        Me.TextBox24.Text = "Pasienten har dokumenterte funksjonelle avvik."
        Me.TextBox24.Top = 9.858663!
        Me.TextBox24.Width = 1.608268!
        '
        'TextBox25
        '
        Me.TextBox25.Height = 0.4475397!
        Me.TextBox25.Left = 0.5287402!
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Style = "font-size: 9pt"
        Me.TextBox25.Text = "Pasienten har store vansker med psykisk og sosial mestring."
        Me.TextBox25.Top = 10.17648!
        Me.TextBox25.Width = 1.54685!
        '
        'TextBox26
        '
        Me.TextBox26.Height = 0.3137811!
        Me.TextBox26.Left = 0.5287401!
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Style = "font-size: 9pt"
        Me.TextBox26.Text = "Bittavviket er kombinert med c12."
        Me.TextBox26.Top = 10.62717!
        Me.TextBox26.Width = 1.54685!
        '
        'PageBreak1
        '
        Me.PageBreak1.Height = 0.01!
        Me.PageBreak1.Left = 0!
        Me.PageBreak1.Name = "PageBreak1"
        Me.PageBreak1.Size = New System.Drawing.SizeF(6.5!, 0.01!)
        Me.PageBreak1.Top = 8.866536!
        Me.PageBreak1.Width = 6.5!
        '
        'lblPunkt4
        '
        Me.lblPunkt4.Height = 0.25!
        Me.lblPunkt4.HyperLink = Nothing
        Me.lblPunkt4.Left = 0!
        Me.lblPunkt4.Name = "lblPunkt4"
        Me.lblPunkt4.Style = "font-size: 12pt; font-weight: bold"
        Me.lblPunkt4.Text = "4.Fyll ut dersom henvisningen gjelder annen tilstand"
        Me.lblPunkt4.Top = 12.36654!
        Me.lblPunkt4.Width = 4.433465!
        '
        'Line16
        '
        Me.Line16.Height = 1.10236!
        Me.Line16.Left = 3.346457!
        Me.Line16.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 12.60079!
        Me.Line16.Width = 0!
        Me.Line16.X1 = 3.346457!
        Me.Line16.X2 = 3.346457!
        Me.Line16.Y1 = 12.60079!
        Me.Line16.Y2 = 13.70315!
        '
        'Label10
        '
        Me.Label10.Height = 0.25!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 12pt; font-weight: bold"
        Me.Label10.Text = "5.Merknader fra henvisende tannlege/tannpleier"
        Me.Label10.Top = 13.85039!
        Me.Label10.Width = 3.937402!
        '
        'Shape31
        '
        Me.Shape31.BackColor = System.Drawing.Color.White
        Me.Shape31.Height = 0.1968504!
        Me.Shape31.Left = 0.08307087!
        Me.Shape31.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape31.LineWeight = 2.0!
        Me.Shape31.Name = "Shape31"
        Me.Shape31.RoundingRadius = 9.999999!
        Me.Shape31.Top = 12.67796!
        Me.Shape31.Width = 0.1968504!
        '
        'TextBox30
        '
        Me.TextBox30.Height = 0.4389767!
        Me.TextBox30.Left = 0.3854331!
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Style = "font-size: 9pt"
        Me.TextBox30.Text = "1 Kjeveortopedisk behandling ved marginal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "periodontitt (punkt 6 b)."
        Me.TextBox30.Top = 12.63701!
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
        Me.Shape32.Top = 13.12245!
        Me.Shape32.Width = 0.1968504!
        '
        'TextBox31
        '
        Me.TextBox31.Height = 0.4389768!
        Me.TextBox31.Left = 0.3854332!
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Style = "font-size: 9pt"
        Me.TextBox31.Text = "2 Preprotetisk kjeveortopedisk behandling i" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "forbindelse med tannskade ved godkjent" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "yrkesskade (punkt 12)."
        Me.TextBox31.Top = 13.17362!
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
        Me.Shape33.Top = 12.67796!
        Me.Shape33.Width = 0.1968504!
        '
        'TextBox32
        '
        Me.TextBox32.Height = 0.3661418!
        Me.TextBox32.Left = 3.708662!
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Style = "font-size: 9pt"
        Me.TextBox32.Text = "3 Preprotetisk kjeveortopedisk behandling ved" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tannagenesi (punkt 7 c)."
        Me.TextBox32.Top = 12.65748!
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
        Me.Shape34.Top = 13.14291!
        Me.Shape34.Width = 0.1968504!
        '
        'TextBox33
        '
        Me.TextBox33.Height = 0.4389768!
        Me.TextBox33.Left = 3.707874!
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Style = "font-size: 9pt"
        Me.TextBox33.Text = "4 Preprotetisk kjeveortopedisk behandling i" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "forbindelse med tannskade ved ulykke som ikke" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "er godkjent yrkesskade (punkt 13)."
        Me.TextBox33.Top = 13.17362!
        Me.TextBox33.Width = 2.848819!
        '
        'Shape35
        '
        Me.Shape35.BackColor = System.Drawing.Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.Shape35.Height = 6.535433!
        Me.Shape35.Left = 0!
        Me.Shape35.LineColor = System.Drawing.Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.Shape35.Name = "Shape35"
        Me.Shape35.RoundingRadius = 9.999999!
        Me.Shape35.Top = 19.51811!
        Me.Shape35.Width = 6.692914!
        '
        'TextBox34
        '
        Me.TextBox34.Height = 0.8748869!
        Me.TextBox34.Left = 0.2291339!
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Style = "font-family: Arial; font-size: 26pt"
        Me.TextBox34.Text = "Veiledning for utfylling av henvisning til " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "kjeveortopedisk vurdering"
        Me.TextBox34.Top = 19.71498!
        Me.TextBox34.Width = 6.337944!
        '
        'TextBox35
        '
        Me.TextBox35.Height = 0.1574803!
        Me.TextBox35.Left = 0.2291339!
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox35.Text = "Punkt 1:"
        Me.TextBox35.Top = 20.76418!
        Me.TextBox35.Width = 0.5832842!
        '
        'TextBox36
        '
        Me.TextBox36.Height = 0.15625!
        Me.TextBox36.Left = 0.8125985!
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox36.Text = "For henvisende tannlege/tannpleier"
        Me.TextBox36.Top = 20.77407!
        Me.TextBox36.Width = 2.291733!
        '
        'TextBox37
        '
        Me.TextBox37.Height = 0.4791349!
        Me.TextBox37.Left = 0.2291339!
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox37.Text = "Oppgi den henviste pasientens personalia under dette punktet. Du må også oppgi HP" & _
            "R nummeret ditt og underskrive henvisningsskjemaet. "
        Me.TextBox37.Top = 20.93037!
        Me.TextBox37.Width = 2.875197!
        '
        'TextBox38
        '
        Me.TextBox38.Height = 0.1574803!
        Me.TextBox38.Left = 0.2291339!
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox38.Text = "Punkt 2:"
        Me.TextBox38.Top = 21.59963!
        Me.TextBox38.Width = 0.5832843!
        '
        'TextBox39
        '
        Me.TextBox39.Height = 0.15625!
        Me.TextBox39.Left = 0.8125986!
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox39.Text = "Utvidet stønad"
        Me.TextBox39.Top = 21.60952!
        Me.TextBox39.Width = 2.291733!
        '
        'TextBox40
        '
        Me.TextBox40.Height = 1.916456!
        Me.TextBox40.Left = 0.2291339!
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox40.Text = resources.GetString("TextBox40.Text")
        Me.TextBox40.Top = 21.76583!
        Me.TextBox40.Width = 2.875197!
        '
        'TextBox45
        '
        Me.TextBox45.Height = 0.1574803!
        Me.TextBox45.Left = 0.2291339!
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Style = "font-size: 9pt; font-weight: bold"
        Me.TextBox45.Text = "Punkt 5: Merknader:"
        Me.TextBox45.Top = 23.78781!
        Me.TextBox45.Width = 2.875197!
        '
        'TextBox46
        '
        Me.TextBox46.Height = 1.635432!
        Me.TextBox46.Left = 0.2291339!
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox46.Text = resources.GetString("TextBox46.Text")
        Me.TextBox46.Top = 23.94528!
        Me.TextBox46.Width = 2.875197!
        '
        'TextBox47
        '
        Me.TextBox47.Height = 0.2511808!
        Me.TextBox47.Left = 3.570079!
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Style = "font-size: 13pt; font-weight: bold"
        Me.TextBox47.Text = "Informasjon til pasient/foresatte"
        Me.TextBox47.Top = 20.74336!
        Me.TextBox47.Width = 2.875197!
        '
        'TextBox48
        '
        Me.TextBox48.Height = 4.811024!
        Me.TextBox48.Left = 3.570079!
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.TextBox48.Text = resources.GetString("TextBox48.Text")
        Me.TextBox48.Top = 21.02802!
        Me.TextBox48.Width = 2.875197!
        '
        'txtPasNavn
        '
        Me.txtPasNavn.CanGrow = False
        Me.txtPasNavn.Height = 0.2185039!
        Me.txtPasNavn.Left = 0.04251969!
        Me.txtPasNavn.Name = "txtPasNavn"
        Me.txtPasNavn.Text = Nothing
        Me.txtPasNavn.Top = 0.468504!
        Me.txtPasNavn.Width = 3.246063!
        '
        'txtAdr1
        '
        Me.txtAdr1.CanGrow = False
        Me.txtAdr1.Height = 0.218504!
        Me.txtAdr1.Left = 0.04251969!
        Me.txtAdr1.Name = "txtAdr1"
        Me.txtAdr1.Text = Nothing
        Me.txtAdr1.Top = 1.009843!
        Me.txtAdr1.Width = 6.57874!
        '
        'txtAdr2
        '
        Me.txtAdr2.CanGrow = False
        Me.txtAdr2.Height = 0.218504!
        Me.txtAdr2.Left = 0.04251969!
        Me.txtAdr2.Name = "txtAdr2"
        Me.txtAdr2.Text = Nothing
        Me.txtAdr2.Top = 1.233859!
        Me.txtAdr2.Width = 6.57874!
        '
        'txtPostSted
        '
        Me.txtPostSted.CanGrow = False
        Me.txtPostSted.Height = 0.218504!
        Me.txtPostSted.Left = 0.04251969!
        Me.txtPostSted.Name = "txtPostSted"
        Me.txtPostSted.Text = Nothing
        Me.txtPostSted.Top = 1.447638!
        Me.txtPostSted.Width = 6.57874!
        '
        'txtFNummer
        '
        Me.txtFNummer.CanGrow = False
        Me.txtFNummer.Height = 0.218504!
        Me.txtFNummer.Left = 3.416536!
        Me.txtFNummer.Name = "txtFNummer"
        Me.txtFNummer.Text = Nothing
        Me.txtFNummer.Top = 0.4779528!
        Me.txtFNummer.Width = 3.246063!
        '
        'txtMerknad
        '
        Me.txtMerknad.CanGrow = False
        Me.txtMerknad.Height = 3.478733!
        Me.txtMerknad.Left = 0.08307087!
        Me.txtMerknad.Name = "txtMerknad"
        Me.txtMerknad.Text = Nothing
        Me.txtMerknad.Top = 14.18229!
        Me.txtMerknad.Width = 6.538189!
        '
        'Image2_Ja
        '
        Me.Image2_Ja.Height = 0.1354167!
        Me.Image2_Ja.HyperLink = Nothing
        Me.Image2_Ja.ImageData = CType(resources.GetObject("Image2_Ja.ImageData"), System.IO.Stream)
        Me.Image2_Ja.Left = 0.06811024!
        Me.Image2_Ja.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image2_Ja.LineWeight = 1.0!
        Me.Image2_Ja.Name = "Image2_Ja"
        Me.Image2_Ja.Top = 4.603938!
        Me.Image2_Ja.Visible = False
        Me.Image2_Ja.Width = 0.1354167!
        '
        'Image3A_3
        '
        Me.Image3A_3.Height = 0.1354167!
        Me.Image3A_3.HyperLink = Nothing
        Me.Image3A_3.ImageData = CType(resources.GetObject("Image3A_3.ImageData"), System.IO.Stream)
        Me.Image3A_3.Left = 0.1141732!
        Me.Image3A_3.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3A_3.LineWeight = 1.0!
        Me.Image3A_3.Name = "Image3A_3"
        Me.Image3A_3.Top = 5.688583!
        Me.Image3A_3.Visible = False
        Me.Image3A_3.Width = 0.1354167!
        '
        'Image3B_1
        '
        Me.Image3B_1.Height = 0.1354167!
        Me.Image3B_1.HyperLink = Nothing
        Me.Image3B_1.ImageData = CType(resources.GetObject("Image3B_1.ImageData"), System.IO.Stream)
        Me.Image3B_1.Left = 0.1141737!
        Me.Image3B_1.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_1.LineWeight = 1.0!
        Me.Image3B_1.Name = "Image3B_1"
        Me.Image3B_1.Top = 6.3063!
        Me.Image3B_1.Visible = False
        Me.Image3B_1.Width = 0.1354167!
        '
        'Image3B_2
        '
        Me.Image3B_2.Height = 0.1354167!
        Me.Image3B_2.HyperLink = Nothing
        Me.Image3B_2.ImageData = CType(resources.GetObject("Image3B_2.ImageData"), System.IO.Stream)
        Me.Image3B_2.Left = 0.1141737!
        Me.Image3B_2.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_2.LineWeight = 1.0!
        Me.Image3B_2.Name = "Image3B_2"
        Me.Image3B_2.Top = 6.682677!
        Me.Image3B_2.Visible = False
        Me.Image3B_2.Width = 0.1354167!
        '
        'Image3B_3
        '
        Me.Image3B_3.Height = 0.1354167!
        Me.Image3B_3.HyperLink = Nothing
        Me.Image3B_3.ImageData = CType(resources.GetObject("Image3B_3.ImageData"), System.IO.Stream)
        Me.Image3B_3.Left = 0.1141737!
        Me.Image3B_3.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_3.LineWeight = 1.0!
        Me.Image3B_3.Name = "Image3B_3"
        Me.Image3B_3.Top = 7.427561!
        Me.Image3B_3.Visible = False
        Me.Image3B_3.Width = 0.1354167!
        '
        'Image3B_4
        '
        Me.Image3B_4.Height = 0.1354167!
        Me.Image3B_4.HyperLink = Nothing
        Me.Image3B_4.ImageData = CType(resources.GetObject("Image3B_4.ImageData"), System.IO.Stream)
        Me.Image3B_4.Left = 0.1141737!
        Me.Image3B_4.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_4.LineWeight = 1.0!
        Me.Image3B_4.Name = "Image3B_4"
        Me.Image3B_4.Top = 8.029137!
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
        Me.Image3B_5.Top = 6.3063!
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
        Me.Image3B_6.Top = 6.825984!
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
        Me.Image3B_7.Top = 7.366141!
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
        Me.Image3B_8.Top = 8.090555!
        Me.Image3B_8.Visible = False
        Me.Image3B_8.Width = 0.1354167!
        '
        'Image3B_9
        '
        Me.Image3B_9.Height = 0.1354167!
        Me.Image3B_9.HyperLink = Nothing
        Me.Image3B_9.ImageData = CType(resources.GetObject("Image3B_9.ImageData"), System.IO.Stream)
        Me.Image3B_9.Left = 4.52008!
        Me.Image3B_9.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_9.LineWeight = 1.0!
        Me.Image3B_9.Name = "Image3B_9"
        Me.Image3B_9.Top = 6.3063!
        Me.Image3B_9.Visible = False
        Me.Image3B_9.Width = 0.1354167!
        '
        'Image3B_10
        '
        Me.Image3B_10.Height = 0.1354167!
        Me.Image3B_10.HyperLink = Nothing
        Me.Image3B_10.ImageData = CType(resources.GetObject("Image3B_10.ImageData"), System.IO.Stream)
        Me.Image3B_10.Left = 4.52008!
        Me.Image3B_10.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3B_10.LineWeight = 1.0!
        Me.Image3B_10.Name = "Image3B_10"
        Me.Image3B_10.Top = 7.010237!
        Me.Image3B_10.Visible = False
        Me.Image3B_10.Width = 0.1354167!
        '
        'Image3C_2
        '
        Me.Image3C_2.Height = 0.1354167!
        Me.Image3C_2.HyperLink = Nothing
        Me.Image3C_2.ImageData = CType(resources.GetObject("Image3C_2.ImageData"), System.IO.Stream)
        Me.Image3C_2.Left = 0.1240159!
        Me.Image3C_2.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3C_2.LineWeight = 1.0!
        Me.Image3C_2.Name = "Image3C_2"
        Me.Image3C_2.Top = 10.23072!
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
        Me.Image3C_3.Top = 10.65237!
        Me.Image3C_3.Visible = False
        Me.Image3C_3.Width = 0.1354167!
        '
        'Image4_1
        '
        Me.Image4_1.Height = 0.1354167!
        Me.Image4_1.HyperLink = Nothing
        Me.Image4_1.ImageData = CType(resources.GetObject("Image4_1.ImageData"), System.IO.Stream)
        Me.Image4_1.Left = 0.1240159!
        Me.Image4_1.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image4_1.LineWeight = 1.0!
        Me.Image4_1.Name = "Image4_1"
        Me.Image4_1.Top = 12.70866!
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
        Me.Image4_2.Top = 13.16693!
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
        Me.Image4_3.Top = 12.70866!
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
        Me.Image4_4.Top = 13.17717!
        Me.Image4_4.Visible = False
        Me.Image4_4.Width = 0.1354167!
        '
        'lblGruppeC_2
        '
        Me.lblGruppeC_2.Height = 0.2!
        Me.lblGruppeC_2.Left = 0.03503942!
        Me.lblGruppeC_2.Name = "lblGruppeC_2"
        Me.lblGruppeC_2.Style = "font-size: 9pt"
        Me.lblGruppeC_2.Text = "Kryss av for aktuelle punkter som a), b) og/eller c)"
        Me.lblGruppeC_2.Top = 9.320473!
        Me.lblGruppeC_2.Width = 2.965748!
        '
        'TextBox49
        '
        Me.TextBox49.Height = 0.2661414!
        Me.TextBox49.Left = 0.1444882!
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Style = "font-size: 9pt"
        Me.TextBox49.Text = "11 Horisontalt overbitt, 6-9 mm" & Global.Microsoft.VisualBasic.ChrW(9) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TextBox49.Top = 9.592521!
        Me.TextBox49.Width = 1.961811!
        '
        'TextBox50
        '
        Me.TextBox50.Height = 0.1875!
        Me.TextBox50.Left = 0.3240159!
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Style = "font-size: 9pt"
        Me.TextBox50.Text = "a)"
        Me.TextBox50.Top = 9.857874!
        Me.TextBox50.Width = 0.1770833!
        '
        'TextBox51
        '
        Me.TextBox51.Height = 0.1875!
        Me.TextBox51.Left = 0.3240158!
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Style = "font-size: 9pt"
        Me.TextBox51.Text = "b)"
        Me.TextBox51.Top = 10.18308!
        Me.TextBox51.Width = 0.1770833!
        '
        'TextBox52
        '
        Me.TextBox52.Height = 0.1875!
        Me.TextBox52.Left = 0.3208662!
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Style = "font-size: 9pt"
        Me.TextBox52.Text = "c)"
        Me.TextBox52.Top = 10.62402!
        Me.TextBox52.Width = 0.1770833!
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
        Me.Shape26.Top = 10.06181!
        Me.Shape26.Width = 0.1968504!
        '
        'Picture2
        '
        Me.Picture2.Height = 0.1354167!
        Me.Picture2.HyperLink = Nothing
        Me.Picture2.ImageData = CType(resources.GetObject("Picture2.ImageData"), System.IO.Stream)
        Me.Picture2.Left = 2.322047!
        Me.Picture2.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture2.LineWeight = 1.0!
        Me.Picture2.Name = "Picture2"
        Me.Picture2.Top = 10.11299!
        Me.Picture2.Visible = False
        Me.Picture2.Width = 0.1354167!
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
        Me.Shape27.Top = 10.38623!
        Me.Shape27.Width = 0.1968504!
        '
        'Shape36
        '
        Me.Shape36.BackColor = System.Drawing.Color.White
        Me.Shape36.Height = 0.1968504!
        Me.Shape36.Left = 2.281102!
        Me.Shape36.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape36.LineWeight = 2.0!
        Me.Shape36.Name = "Shape36"
        Me.Shape36.RoundingRadius = 9.999999!
        Me.Shape36.Top = 10.76575!
        Me.Shape36.Width = 0.1968504!
        '
        'TextBox27
        '
        Me.TextBox27.Height = 0.3244089!
        Me.TextBox27.Left = 2.699214!
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Style = "font-size: 9pt"
        Me.TextBox27.Text = "Pasienten har dokumenterte funksjonelle avvik."
        Me.TextBox27.Top = 10.06181!
        Me.TextBox27.Width = 1.638189!
        '
        'TextBox28
        '
        Me.TextBox28.Height = 0.3341507!
        Me.TextBox28.Left = 2.699214!
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Style = "font-size: 8.7pt"
        Me.TextBox28.Text = "Pasienten har store vansker med psykisk og sosial mestring"
        Me.TextBox28.Top = 10.37964!
        Me.TextBox28.Width = 1.710236!
        '
        'TextBox53
        '
        Me.TextBox53.Height = 0.3137811!
        Me.TextBox53.Left = 2.699214!
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Style = "font-size: 9pt"
        Me.TextBox53.Text = "Bittavviket er kombinert med c11 eller c13."
        Me.TextBox53.Top = 10.7815!
        Me.TextBox53.Width = 1.638188!
        '
        'Picture3
        '
        Me.Picture3.Height = 0.1354167!
        Me.Picture3.HyperLink = Nothing
        Me.Picture3.ImageData = CType(resources.GetObject("Picture3.ImageData"), System.IO.Stream)
        Me.Picture3.Left = 2.322047!
        Me.Picture3.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture3.LineWeight = 1.0!
        Me.Picture3.Name = "Picture3"
        Me.Picture3.Top = 10.42718!
        Me.Picture3.Visible = False
        Me.Picture3.Width = 0.1354167!
        '
        'Picture4
        '
        Me.Picture4.Height = 0.1354167!
        Me.Picture4.HyperLink = Nothing
        Me.Picture4.ImageData = CType(resources.GetObject("Picture4.ImageData"), System.IO.Stream)
        Me.Picture4.Left = 2.322047!
        Me.Picture4.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture4.LineWeight = 1.0!
        Me.Picture4.Name = "Picture4"
        Me.Picture4.Top = 10.80669!
        Me.Picture4.Visible = False
        Me.Picture4.Width = 0.1354167!
        '
        'TextBox54
        '
        Me.TextBox54.Height = 0.4625975!
        Me.TextBox54.Left = 2.281102!
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Style = "font-size: 9pt"
        Me.TextBox54.Text = "12 Stor plassmangel i fronten som er 4mm eller mer og kontaktbrudd mellom enkeltt" & _
            "enner på minst 2mm"
        Me.TextBox54.Top = 9.588977!
        Me.TextBox54.Width = 2.056299!
        '
        'TextBox55
        '
        Me.TextBox55.Height = 0.1875!
        Me.TextBox55.Left = 2.522048!
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Style = "font-size: 9pt"
        Me.TextBox55.Text = "a)"
        Me.TextBox55.Top = 10.06103!
        Me.TextBox55.Width = 0.1770833!
        '
        'TextBox56
        '
        Me.TextBox56.Height = 0.1875!
        Me.TextBox56.Left = 2.522048!
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Style = "font-size: 9pt"
        Me.TextBox56.Text = "b)"
        Me.TextBox56.Top = 10.38623!
        Me.TextBox56.Width = 0.1770833!
        '
        'TextBox57
        '
        Me.TextBox57.Height = 0.1875!
        Me.TextBox57.Left = 2.518898!
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Style = "font-size: 9pt"
        Me.TextBox57.Text = "c)"
        Me.TextBox57.Top = 10.77835!
        Me.TextBox57.Width = 0.1770833!
        '
        'Shape28
        '
        Me.Shape28.BackColor = System.Drawing.Color.White
        Me.Shape28.Height = 0.1968504!
        Me.Shape28.Left = 4.509056!
        Me.Shape28.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape28.LineWeight = 2.0!
        Me.Shape28.Name = "Shape28"
        Me.Shape28.RoundingRadius = 9.999999!
        Me.Shape28.Top = 9.937403!
        Me.Shape28.Width = 0.1968504!
        '
        'Picture5
        '
        Me.Picture5.Height = 0.1354167!
        Me.Picture5.HyperLink = Nothing
        Me.Picture5.ImageData = CType(resources.GetObject("Picture5.ImageData"), System.IO.Stream)
        Me.Picture5.Left = 4.550001!
        Me.Picture5.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture5.LineWeight = 1.0!
        Me.Picture5.Name = "Picture5"
        Me.Picture5.Top = 9.988581!
        Me.Picture5.Visible = False
        Me.Picture5.Width = 0.1354167!
        '
        'Shape37
        '
        Me.Shape37.BackColor = System.Drawing.Color.White
        Me.Shape37.Height = 0.1968504!
        Me.Shape37.Left = 4.509056!
        Me.Shape37.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape37.LineWeight = 2.0!
        Me.Shape37.Name = "Shape37"
        Me.Shape37.RoundingRadius = 9.999999!
        Me.Shape37.Top = 10.26851!
        Me.Shape37.Width = 0.1968504!
        '
        'Shape38
        '
        Me.Shape38.BackColor = System.Drawing.Color.White
        Me.Shape38.Height = 0.1968504!
        Me.Shape38.Left = 4.509056!
        Me.Shape38.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape38.LineWeight = 2.0!
        Me.Shape38.Name = "Shape38"
        Me.Shape38.RoundingRadius = 9.999999!
        Me.Shape38.Top = 10.69016!
        Me.Shape38.Width = 0.1968504!
        '
        'TextBox29
        '
        Me.TextBox29.Height = 0.3244089!
        Me.TextBox29.Left = 4.985434!
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Style = "font-size: 9pt"
        Me.TextBox29.Text = "Pasienten har dokumenterte funksjonelle avvik."
        Me.TextBox29.Top = 9.937403!
        Me.TextBox29.Width = 1.62874!
        '
        'TextBox58
        '
        Me.TextBox58.Height = 0.4475397!
        Me.TextBox58.Left = 4.985434!
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Style = "font-size: 9pt"
        Me.TextBox58.Text = "Pasienten har store vansker med psykisk og sosial mestring."
        Me.TextBox58.Top = 10.25523!
        Me.TextBox58.Width = 1.54685!
        '
        'TextBox59
        '
        Me.TextBox59.Height = 0.3137811!
        Me.TextBox59.Left = 4.985434!
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Style = "font-size: 9pt"
        Me.TextBox59.Text = "Bittavviket er kombinert med c12."
        Me.TextBox59.Top = 10.70591!
        Me.TextBox59.Width = 1.54685!
        '
        'Picture6
        '
        Me.Picture6.Height = 0.1354167!
        Me.Picture6.HyperLink = Nothing
        Me.Picture6.ImageData = CType(resources.GetObject("Picture6.ImageData"), System.IO.Stream)
        Me.Picture6.Left = 4.550001!
        Me.Picture6.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture6.LineWeight = 1.0!
        Me.Picture6.Name = "Picture6"
        Me.Picture6.Top = 10.30946!
        Me.Picture6.Visible = False
        Me.Picture6.Width = 0.1354167!
        '
        'Picture7
        '
        Me.Picture7.Height = 0.1354167!
        Me.Picture7.HyperLink = Nothing
        Me.Picture7.ImageData = CType(resources.GetObject("Picture7.ImageData"), System.IO.Stream)
        Me.Picture7.Left = 4.550001!
        Me.Picture7.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture7.LineWeight = 1.0!
        Me.Picture7.Name = "Picture7"
        Me.Picture7.Top = 10.73111!
        Me.Picture7.Visible = False
        Me.Picture7.Width = 0.1354167!
        '
        'TextBox60
        '
        Me.TextBox60.Height = 0.3204723!
        Me.TextBox60.Left = 4.570473!
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Style = "font-size: 9pt"
        Me.TextBox60.Text = "13 Invertering i fronten (fortenner og hjørnetenner)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TextBox60.Top = 9.58937!
        Me.TextBox60.Width = 1.778347!
        '
        'TextBox61
        '
        Me.TextBox61.Height = 0.1875!
        Me.TextBox61.Left = 4.75!
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Style = "font-size: 9pt"
        Me.TextBox61.Text = "a)"
        Me.TextBox61.Top = 9.93661!
        Me.TextBox61.Width = 0.1770833!
        '
        'TextBox62
        '
        Me.TextBox62.Height = 0.1875!
        Me.TextBox62.Left = 4.75!
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Style = "font-size: 9pt"
        Me.TextBox62.Text = "b)"
        Me.TextBox62.Top = 10.26182!
        Me.TextBox62.Width = 0.1770833!
        '
        'TextBox63
        '
        Me.TextBox63.Height = 0.1875!
        Me.TextBox63.Left = 4.746851!
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Style = "font-size: 9pt"
        Me.TextBox63.Text = "c)"
        Me.TextBox63.Top = 10.70276!
        Me.TextBox63.Width = 0.1770833!
        '
        'Line17
        '
        Me.Line17.Height = 0.0!
        Me.Line17.Left = 0!
        Me.Line17.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line17.LineWeight = 2.0!
        Me.Line17.Name = "Line17"
        Me.Line17.Top = 11.12205!
        Me.Line17.Width = 6.692914!
        Me.Line17.X1 = 0!
        Me.Line17.X2 = 6.692914!
        Me.Line17.Y1 = 11.12205!
        Me.Line17.Y2 = 11.12205!
        '
        'Line18
        '
        Me.Line18.Height = 1.00393!
        Me.Line18.Left = 3.344882!
        Me.Line18.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line18.LineWeight = 2.0!
        Me.Line18.Name = "Line18"
        Me.Line18.Top = 11.12205!
        Me.Line18.Width = 0!
        Me.Line18.X1 = 3.344882!
        Me.Line18.X2 = 3.344882!
        Me.Line18.Y1 = 11.12205!
        Me.Line18.Y2 = 12.12598!
        '
        'Shape40
        '
        Me.Shape40.BackColor = System.Drawing.Color.White
        Me.Shape40.Height = 0.1968504!
        Me.Shape40.Left = 0.08307087!
        Me.Shape40.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape40.LineWeight = 2.0!
        Me.Shape40.Name = "Shape40"
        Me.Shape40.RoundingRadius = 9.999999!
        Me.Shape40.Top = 11.52007!
        Me.Shape40.Width = 0.1968504!
        '
        'Picture8
        '
        Me.Picture8.Height = 0.1354167!
        Me.Picture8.HyperLink = Nothing
        Me.Picture8.ImageData = CType(resources.GetObject("Picture8.ImageData"), System.IO.Stream)
        Me.Picture8.Left = 0.1240159!
        Me.Picture8.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture8.LineWeight = 1.0!
        Me.Picture8.Name = "Picture8"
        Me.Picture8.Top = 11.57125!
        Me.Picture8.Visible = False
        Me.Picture8.Width = 0.1354167!
        '
        'Shape41
        '
        Me.Shape41.BackColor = System.Drawing.Color.White
        Me.Shape41.Height = 0.1968504!
        Me.Shape41.Left = 0.08307087!
        Me.Shape41.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape41.LineWeight = 2.0!
        Me.Shape41.Name = "Shape41"
        Me.Shape41.RoundingRadius = 9.999999!
        Me.Shape41.Top = 11.75905!
        Me.Shape41.Width = 0.1968504!
        '
        'TextBox41
        '
        Me.TextBox41.Height = 0.1968511!
        Me.TextBox41.Left = 0.5594488!
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Style = "font-size: 9pt"
        Me.TextBox41.Text = "Pasienten har dokumenterte funksjonelle avvik."
        Me.TextBox41.Top = 11.52007!
        Me.TextBox41.Width = 2.674803!
        '
        'TextBox42
        '
        Me.TextBox42.Height = 0.3136782!
        Me.TextBox42.Left = 0.5594488!
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Style = "font-size: 9pt"
        Me.TextBox42.Text = "Pasienten har store vansker med psykisk og sosial mestring."
        Me.TextBox42.Top = 11.74577!
        Me.TextBox42.Width = 2.674803!
        '
        'Picture9
        '
        Me.Picture9.Height = 0.1354167!
        Me.Picture9.HyperLink = Nothing
        Me.Picture9.ImageData = CType(resources.GetObject("Picture9.ImageData"), System.IO.Stream)
        Me.Picture9.Left = 0.1240159!
        Me.Picture9.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture9.LineWeight = 1.0!
        Me.Picture9.Name = "Picture9"
        Me.Picture9.Top = 11.8!
        Me.Picture9.Visible = False
        Me.Picture9.Width = 0.1354167!
        '
        'TextBox43
        '
        Me.TextBox43.Height = 0.3574834!
        Me.TextBox43.Left = 0.1444882!
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Style = "font-size: 9pt"
        Me.TextBox43.Text = "14 Diastema mediale som er 3 mm eller større eller markert generelt plassoverskud" & _
            "d i fronten (angis i mm)."
        Me.TextBox43.Top = 11.1618!
        Me.TextBox43.Width = 3.089764!
        '
        'TextBox44
        '
        Me.TextBox44.Height = 0.1875!
        Me.TextBox44.Left = 0.3240158!
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Style = "font-size: 9pt"
        Me.TextBox44.Text = "a)"
        Me.TextBox44.Top = 11.51928!
        Me.TextBox44.Width = 0.1770833!
        '
        'TextBox64
        '
        Me.TextBox64.Height = 0.1875!
        Me.TextBox64.Left = 0.3240157!
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Style = "font-size: 9pt"
        Me.TextBox64.Text = "b)"
        Me.TextBox64.Top = 11.75236!
        Me.TextBox64.Width = 0.1770833!
        '
        'Shape42
        '
        Me.Shape42.BackColor = System.Drawing.Color.White
        Me.Shape42.Height = 0.1968504!
        Me.Shape42.Left = 3.4063!
        Me.Shape42.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape42.LineWeight = 2.0!
        Me.Shape42.Name = "Shape42"
        Me.Shape42.RoundingRadius = 9.999999!
        Me.Shape42.Top = 11.53347!
        Me.Shape42.Width = 0.1968504!
        '
        'Picture10
        '
        Me.Picture10.Height = 0.1354167!
        Me.Picture10.HyperLink = Nothing
        Me.Picture10.ImageData = CType(resources.GetObject("Picture10.ImageData"), System.IO.Stream)
        Me.Picture10.Left = 3.447244!
        Me.Picture10.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture10.LineWeight = 1.0!
        Me.Picture10.Name = "Picture10"
        Me.Picture10.Top = 11.58465!
        Me.Picture10.Visible = False
        Me.Picture10.Width = 0.1354167!
        '
        'Shape43
        '
        Me.Shape43.BackColor = System.Drawing.Color.White
        Me.Shape43.Height = 0.1968504!
        Me.Shape43.Left = 3.4063!
        Me.Shape43.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape43.LineWeight = 2.0!
        Me.Shape43.Name = "Shape43"
        Me.Shape43.RoundingRadius = 9.999999!
        Me.Shape43.Top = 11.77243!
        Me.Shape43.Width = 0.1968504!
        '
        'TextBox65
        '
        Me.TextBox65.Height = 0.1968511!
        Me.TextBox65.Left = 3.882678!
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Style = "font-size: 9pt"
        Me.TextBox65.Text = "Pasienten har dokumenterte funksjonelle avvik."
        Me.TextBox65.Top = 11.53347!
        Me.TextBox65.Width = 2.674803!
        '
        'TextBox66
        '
        Me.TextBox66.Height = 0.3136782!
        Me.TextBox66.Left = 3.882678!
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Style = "font-size: 9pt"
        Me.TextBox66.Text = "Pasienten har store vansker med psykisk og sosial mestring."
        Me.TextBox66.Top = 11.75916!
        Me.TextBox66.Width = 2.674803!
        '
        'Picture11
        '
        Me.Picture11.Height = 0.1354167!
        Me.Picture11.HyperLink = Nothing
        Me.Picture11.ImageData = CType(resources.GetObject("Picture11.ImageData"), System.IO.Stream)
        Me.Picture11.Left = 3.447244!
        Me.Picture11.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture11.LineWeight = 1.0!
        Me.Picture11.Name = "Picture11"
        Me.Picture11.Top = 11.81339!
        Me.Picture11.Visible = False
        Me.Picture11.Width = 0.1354167!
        '
        'TextBox67
        '
        Me.TextBox67.Height = 0.3574834!
        Me.TextBox67.Left = 3.467717!
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Style = "font-size: 9pt"
        Me.TextBox67.Text = "15 Åpent bitt som omfatter tre eller flere tannpar."
        Me.TextBox67.Top = 11.17519!
        Me.TextBox67.Width = 3.089764!
        '
        'TextBox68
        '
        Me.TextBox68.Height = 0.1875!
        Me.TextBox68.Left = 3.647244!
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Style = "font-size: 9pt"
        Me.TextBox68.Text = "a)"
        Me.TextBox68.Top = 11.53267!
        Me.TextBox68.Width = 0.1770833!
        '
        'TextBox69
        '
        Me.TextBox69.Height = 0.1875!
        Me.TextBox69.Left = 3.647244!
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Style = "font-size: 9pt"
        Me.TextBox69.Text = "b)"
        Me.TextBox69.Top = 11.76575!
        Me.TextBox69.Width = 0.1770833!
        '
        'Label7
        '
        Me.Label7.Height = 0.25!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 0!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 12pt; font-weight: bold"
        Me.Label7.Text = "1b. Informasjon om henvisende behandler"
        Me.Label7.Top = 1.903937!
        Me.Label7.Width = 3.937402!
        '
        'PageBreak2
        '
        Me.PageBreak2.Height = 0.01!
        Me.PageBreak2.Left = 0!
        Me.PageBreak2.Name = "PageBreak2"
        Me.PageBreak2.Size = New System.Drawing.SizeF(6.5!, 0.01!)
        Me.PageBreak2.Top = 19.43622!
        Me.PageBreak2.Width = 6.5!
        '
        'Line15
        '
        Me.Line15.Height = 1.600007!
        Me.Line15.Left = 4.409449!
        Me.Line15.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line15.LineWeight = 2.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 9.520473!
        Me.Line15.Width = 0!
        Me.Line15.X1 = 4.409449!
        Me.Line15.X2 = 4.409449!
        Me.Line15.Y1 = 9.520473!
        Me.Line15.Y2 = 11.12048!
        '
        'Line8
        '
        Me.Line8.Height = 0.6212621!
        Me.Line8.Left = 3.346457!
        Me.Line8.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line8.LineWeight = 2.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 2.152756!
        Me.Line8.Width = 0!
        Me.Line8.X1 = 3.346457!
        Me.Line8.X2 = 3.346457!
        Me.Line8.Y1 = 2.152756!
        Me.Line8.Y2 = 2.774018!
        '
        'Line19
        '
        Me.Line19.Height = 0.0!
        Me.Line19.Left = 0!
        Me.Line19.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line19.LineWeight = 2.0!
        Me.Line19.Name = "Line19"
        Me.Line19.Top = 2.766929!
        Me.Line19.Width = 6.692914!
        Me.Line19.X1 = 0!
        Me.Line19.X2 = 6.692914!
        Me.Line19.Y1 = 2.766929!
        Me.Line19.Y2 = 2.766929!
        '
        'TextBox3
        '
        Me.TextBox3.Height = 0.3834646!
        Me.TextBox3.Left = 0.06141733!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 10.5pt"
        Me.TextBox3.Text = "Jeg har foretatt en selvstendig vurdering av pasientens behov for kjeveortopedisk" & _
            " vurdering." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "På bakgrunn av min vurdering henvises pasienten til " & _
            "kjeveortoped."
        Me.TextBox3.Top = 3.736221!
        Me.TextBox3.Width = 6.579134!
        '
        'Shape1
        '
        Me.Shape1.Height = 1.496063!
        Me.Shape1.Left = 0!
        Me.Shape1.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape1.LineWeight = 2.0!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 0.2362205!
        Me.Shape1.Width = 6.692914!
        '
        'Shape29
        '
        Me.Shape29.Height = 1.102362!
        Me.Shape29.Left = 0!
        Me.Shape29.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape29.Name = "Shape29"
        Me.Shape29.RoundingRadius = 9.999999!
        Me.Shape29.Top = 12.60079!
        Me.Shape29.Width = 6.692914!
        '
        'txtHenviser
        '
        Me.txtHenviser.CanGrow = False
        Me.txtHenviser.Height = 0.218504!
        Me.txtHenviser.Left = 0.0555118!
        Me.txtHenviser.Name = "txtHenviser"
        Me.txtHenviser.Text = Nothing
        Me.txtHenviser.Top = 2.52559!
        Me.txtHenviser.Width = 3.246063!
        '
        'TextBox5
        '
        Me.TextBox5.Height = 0.2586615!
        Me.TextBox5.Left = 0.05314961!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 10.5pt"
        Me.TextBox5.Text = "Navn på henvisende tannlege/tannpleier"
        Me.TextBox5.Top = 2.193701!
        Me.TextBox5.Width = 3.253937!
        '
        'TextBox70
        '
        Me.TextBox70.Height = 0.2586615!
        Me.TextBox70.Left = 3.400394!
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Style = "font-size: 10.5pt"
        Me.TextBox70.Text = "Henviserens HPR-nummer"
        Me.TextBox70.Top = 2.196851!
        Me.TextBox70.Width = 3.253937!
        '
        'txtHPRNr
        '
        Me.txtHPRNr.CanGrow = False
        Me.txtHPRNr.Height = 0.218504!
        Me.txtHPRNr.Left = 3.39252!
        Me.txtHPRNr.Name = "txtHPRNr"
        Me.txtHPRNr.Text = Nothing
        Me.txtHPRNr.Top = 2.518504!
        Me.txtHPRNr.Width = 3.246063!
        '
        'Line9
        '
        Me.Line9.Height = 0.0!
        Me.Line9.Left = 0!
        Me.Line9.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line9.LineWeight = 2.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 9.520473!
        Me.Line9.Width = 6.692914!
        Me.Line9.X1 = 0!
        Me.Line9.X2 = 6.692914!
        Me.Line9.Y1 = 9.520473!
        Me.Line9.Y2 = 9.520473!
        '
        'Line6
        '
        Me.Line6.Height = 0.0!
        Me.Line6.Left = 0!
        Me.Line6.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line6.LineWeight = 2.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 5.908662!
        Me.Line6.Width = 6.692914!
        Me.Line6.X1 = 0!
        Me.Line6.X2 = 6.692914!
        Me.Line6.Y1 = 5.908662!
        Me.Line6.Y2 = 5.908662!
        '
        'Line7
        '
        Me.Line7.Height = 0.0!
        Me.Line7.Left = 0!
        Me.Line7.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line7.LineWeight = 2.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 6.155118!
        Me.Line7.Width = 6.692914!
        Me.Line7.X1 = 0!
        Me.Line7.X2 = 6.692914!
        Me.Line7.Y1 = 6.155118!
        Me.Line7.Y2 = 6.155118!
        '
        'Shape3
        '
        Me.Shape3.Height = 3.01811!
        Me.Shape3.Left = 0!
        Me.Shape3.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape3.LineWeight = 2.0!
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RoundingRadius = 9.999999!
        Me.Shape3.Top = 9.117324!
        Me.Shape3.Width = 6.692914!
        '
        'Shape2
        '
        Me.Shape2.Height = 3.355905!
        Me.Shape2.Left = 0!
        Me.Shape2.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape2.LineWeight = 2.0!
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        Me.Shape2.Top = 5.314174!
        Me.Shape2.Width = 6.692914!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TextBox1, Me.txtHelfoUrl})
        Me.PageFooter1.Height = 0.1895833!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.15625!
        Me.TextBox1.Left = 0!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 8.25pt"
        Me.TextBox1.Text = "Helfo 05-06.10 Bokmål Endret 01.2025"
        Me.TextBox1.Top = 0!
        Me.TextBox1.Width = 2.364583!
        '
        'txtHelfoUrl
        '
        Me.txtHelfoUrl.Height = 0.15625!
        Me.txtHelfoUrl.Left = 4.289764!
        Me.txtHelfoUrl.Name = "txtHelfoUrl"
        Me.txtHelfoUrl.Style = "color: #9FCCDF; font-size: 11pt; text-align: right; vertical-align: middle"
        Me.txtHelfoUrl.Text = "www.helfo.no"
        Me.txtHelfoUrl.Top = 0!
        Me.txtHelfoUrl.Width = 2.364583!
        '
        'rptKjortHenv25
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBehandler, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3C_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGruppeA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGruppeB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGruppeC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.lblPunkt4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPostSted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFNummer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMerknad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image2_Ja, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Image3C_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image3C_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image4_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image4_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image4_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image4_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGruppeC_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox66, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox68, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHenviser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHPRNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHelfoUrl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
