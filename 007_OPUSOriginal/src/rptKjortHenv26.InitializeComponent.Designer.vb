Partial Public Class rptKjortHenv26
    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptKjortHenv26))
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader()
        Me.Picture1 = New DataDynamics.ActiveReports.Picture()
        Me.Label2 = New DataDynamics.ActiveReports.Label()
        Me.Label3 = New DataDynamics.ActiveReports.Label()
        Me.TextBox10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtBehandler = New DataDynamics.ActiveReports.TextBox()
        Me.Detail1 = New DataDynamics.ActiveReports.Detail()
        Me.Shape6 = New DataDynamics.ActiveReports.Shape()
        Me.Shape12 = New DataDynamics.ActiveReports.Shape()
        Me.Shape7 = New DataDynamics.ActiveReports.Shape()
        Me.Shape30 = New DataDynamics.ActiveReports.Shape()
        Me.Shape23 = New DataDynamics.ActiveReports.Shape()
        Me.Image3C_1 = New DataDynamics.ActiveReports.Picture()
        Me.Label5 = New DataDynamics.ActiveReports.Label()
        Me.Shape4 = New DataDynamics.ActiveReports.Shape()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.Line5 = New DataDynamics.ActiveReports.Line()
        Me.Line14 = New DataDynamics.ActiveReports.Line()
        Me.Shape8 = New DataDynamics.ActiveReports.Shape()
        Me.Shape24 = New DataDynamics.ActiveReports.Shape()
        Me.Shape25 = New DataDynamics.ActiveReports.Shape()
        Me.Label4 = New DataDynamics.ActiveReports.Label()
        Me.lblGruppeA = New DataDynamics.ActiveReports.Label()
        Me.lblGruppeC = New DataDynamics.ActiveReports.Label()
        Me.TextBox2 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox7 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox8 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox9 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox13 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox24 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox25 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox26 = New DataDynamics.ActiveReports.TextBox()
        Me.PageBreak1 = New DataDynamics.ActiveReports.PageBreak()
        Me.lblPunkt4 = New DataDynamics.ActiveReports.Label()
        Me.Line16 = New DataDynamics.ActiveReports.Line()
        Me.Label10 = New DataDynamics.ActiveReports.Label()
        Me.Shape31 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox30 = New DataDynamics.ActiveReports.TextBox()
        Me.Shape32 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox31 = New DataDynamics.ActiveReports.TextBox()
        Me.Shape33 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox32 = New DataDynamics.ActiveReports.TextBox()
        Me.Shape34 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox33 = New DataDynamics.ActiveReports.TextBox()
        Me.Shape35 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox34 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox35 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox36 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox37 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox38 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox39 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox40 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox45 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox46 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox47 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox48 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPasNavn = New DataDynamics.ActiveReports.TextBox()
        Me.txtAdr1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtAdr2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPostSted = New DataDynamics.ActiveReports.TextBox()
        Me.txtFNummer = New DataDynamics.ActiveReports.TextBox()
        Me.txtMerknad = New DataDynamics.ActiveReports.TextBox()
        Me.Image2_Ja = New DataDynamics.ActiveReports.Picture()
        Me.Image3A_3 = New DataDynamics.ActiveReports.Picture()
        Me.Image3C_2 = New DataDynamics.ActiveReports.Picture()
        Me.Image3C_3 = New DataDynamics.ActiveReports.Picture()
        Me.Image4_1 = New DataDynamics.ActiveReports.Picture()
        Me.Image4_2 = New DataDynamics.ActiveReports.Picture()
        Me.Image4_3 = New DataDynamics.ActiveReports.Picture()
        Me.Image4_4 = New DataDynamics.ActiveReports.Picture()
        Me.lblGruppeC_2 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox49 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox50 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox51 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox52 = New DataDynamics.ActiveReports.TextBox()
        Me.Shape26 = New DataDynamics.ActiveReports.Shape()
        Me.Picture2 = New DataDynamics.ActiveReports.Picture()
        Me.Shape27 = New DataDynamics.ActiveReports.Shape()
        Me.Shape36 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox27 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox28 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox53 = New DataDynamics.ActiveReports.TextBox()
        Me.Picture3 = New DataDynamics.ActiveReports.Picture()
        Me.Picture4 = New DataDynamics.ActiveReports.Picture()
        Me.TextBox54 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox55 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox56 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox57 = New DataDynamics.ActiveReports.TextBox()
        Me.Shape28 = New DataDynamics.ActiveReports.Shape()
        Me.Picture5 = New DataDynamics.ActiveReports.Picture()
        Me.Shape37 = New DataDynamics.ActiveReports.Shape()
        Me.Shape38 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox29 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox58 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox59 = New DataDynamics.ActiveReports.TextBox()
        Me.Picture6 = New DataDynamics.ActiveReports.Picture()
        Me.Picture7 = New DataDynamics.ActiveReports.Picture()
        Me.TextBox60 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox61 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox62 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox63 = New DataDynamics.ActiveReports.TextBox()
        Me.Line17 = New DataDynamics.ActiveReports.Line()
        Me.Line18 = New DataDynamics.ActiveReports.Line()
        Me.Shape40 = New DataDynamics.ActiveReports.Shape()
        Me.Picture8 = New DataDynamics.ActiveReports.Picture()
        Me.Shape41 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox41 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox42 = New DataDynamics.ActiveReports.TextBox()
        Me.Picture9 = New DataDynamics.ActiveReports.Picture()
        Me.TextBox43 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox44 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox64 = New DataDynamics.ActiveReports.TextBox()
        Me.Shape42 = New DataDynamics.ActiveReports.Shape()
        Me.Picture10 = New DataDynamics.ActiveReports.Picture()
        Me.Shape43 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox65 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox66 = New DataDynamics.ActiveReports.TextBox()
        Me.Picture11 = New DataDynamics.ActiveReports.Picture()
        Me.TextBox67 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox68 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox69 = New DataDynamics.ActiveReports.TextBox()
        Me.Label7 = New DataDynamics.ActiveReports.Label()
        Me.PageBreak2 = New DataDynamics.ActiveReports.PageBreak()
        Me.Line15 = New DataDynamics.ActiveReports.Line()
        Me.Line8 = New DataDynamics.ActiveReports.Line()
        Me.Line19 = New DataDynamics.ActiveReports.Line()
        Me.TextBox3 = New DataDynamics.ActiveReports.TextBox()
        Me.Shape1 = New DataDynamics.ActiveReports.Shape()
        Me.Shape29 = New DataDynamics.ActiveReports.Shape()
        Me.txtHenviser = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox5 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox70 = New DataDynamics.ActiveReports.TextBox()
        Me.txtHPRNr = New DataDynamics.ActiveReports.TextBox()
        Me.Line9 = New DataDynamics.ActiveReports.Line()
        Me.Shape3 = New DataDynamics.ActiveReports.Shape()
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter()
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtHelfoUrl = New DataDynamics.ActiveReports.TextBox()
        Me.Shape10 = New DataDynamics.ActiveReports.Shape()
        Me.Line4 = New DataDynamics.ActiveReports.Line()
        Me.Line10 = New DataDynamics.ActiveReports.Line()
        Me.Shape39 = New DataDynamics.ActiveReports.Shape()
        Me.Shape44 = New DataDynamics.ActiveReports.Shape()
        Me.Shape45 = New DataDynamics.ActiveReports.Shape()
        Me.Shape46 = New DataDynamics.ActiveReports.Shape()
        Me.Shape47 = New DataDynamics.ActiveReports.Shape()
        Me.Shape48 = New DataDynamics.ActiveReports.Shape()
        Me.Shape49 = New DataDynamics.ActiveReports.Shape()
        Me.Shape50 = New DataDynamics.ActiveReports.Shape()
        Me.Shape51 = New DataDynamics.ActiveReports.Shape()
        Me.Shape52 = New DataDynamics.ActiveReports.Shape()
        Me.Label8 = New DataDynamics.ActiveReports.Label()
        Me.TextBox6 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox11 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox12 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox71 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox72 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox73 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox74 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox75 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox76 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox77 = New DataDynamics.ActiveReports.TextBox()
        Me.Picture13 = New DataDynamics.ActiveReports.Picture()
        Me.Picture14 = New DataDynamics.ActiveReports.Picture()
        Me.Picture15 = New DataDynamics.ActiveReports.Picture()
        Me.Picture16 = New DataDynamics.ActiveReports.Picture()
        Me.Picture17 = New DataDynamics.ActiveReports.Picture()
        Me.Picture18 = New DataDynamics.ActiveReports.Picture()
        Me.Picture19 = New DataDynamics.ActiveReports.Picture()
        Me.Picture20 = New DataDynamics.ActiveReports.Picture()
        Me.Picture21 = New DataDynamics.ActiveReports.Picture()
        Me.Picture22 = New DataDynamics.ActiveReports.Picture()
        Me.Line11 = New DataDynamics.ActiveReports.Line()
        Me.Line20 = New DataDynamics.ActiveReports.Line()
        Me.Shape9 = New DataDynamics.ActiveReports.Shape()
        Me.Shape2 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox4 = New DataDynamics.ActiveReports.TextBox()
        Me.Picture12 = New DataDynamics.ActiveReports.Picture()
        Me.Shape5 = New DataDynamics.ActiveReports.Shape()
        Me.TextBox14 = New DataDynamics.ActiveReports.TextBox()
        Me.Picture23 = New DataDynamics.ActiveReports.Picture()
        Me.Shape11 = New DataDynamics.ActiveReports.Shape()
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
        CType(Me.lblGruppeC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture23, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Label3.Text = "Folketrygden yter stønad til kjeveortopedisk behandling (tannregulering) etter tak" &
    "ster fastsatt av Helse- og omsorgsdepartementet og for nedenfor angitte tilfeller" &
    " (pkt. 3 og 4)."
        Me.Label3.Top = 0.7874016!
        Me.Label3.Width = 2.885434!
        '
        'TextBox10
        '
        Me.TextBox10.Height = 0.2586615!
        Me.TextBox10.Left = 0.05314961!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-size: 10.5pt"
        Me.TextBox10.Text = "Dato og tannlegens/tannpleiers underskrift" & Global.Microsoft.VisualBasic.ChrW(9) & vbCrLf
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
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape6, Me.Shape12, Me.Shape7, Me.Shape30, Me.Shape23, Me.Image3C_1, Me.Label5, Me.Shape4, Me.Label1, Me.Line1, Me.Line2, Me.Line5, Me.Line14, Me.Shape8, Me.Shape24, Me.Shape25, Me.Label4, Me.lblGruppeA, Me.lblGruppeC, Me.TextBox2, Me.TextBox7, Me.TextBox8, Me.TextBox9, Me.TextBox13, Me.TextBox24, Me.TextBox25, Me.TextBox26, Me.PageBreak1, Me.lblPunkt4, Me.Line16, Me.Label10, Me.Shape31, Me.TextBox30, Me.Shape32, Me.TextBox31, Me.Shape33, Me.TextBox32, Me.Shape34, Me.TextBox33, Me.Shape35, Me.TextBox34, Me.TextBox35, Me.TextBox36, Me.TextBox37, Me.TextBox38, Me.TextBox39, Me.TextBox40, Me.TextBox45, Me.TextBox46, Me.TextBox47, Me.TextBox48, Me.txtPasNavn, Me.txtAdr1, Me.txtAdr2, Me.txtPostSted, Me.txtFNummer, Me.txtMerknad, Me.Image2_Ja, Me.Image3A_3, Me.Image3C_2, Me.Image3C_3, Me.Image4_1, Me.Image4_2, Me.Image4_3, Me.Image4_4, Me.lblGruppeC_2, Me.TextBox49, Me.TextBox50, Me.TextBox51, Me.TextBox52, Me.Shape26, Me.Picture2, Me.Shape27, Me.Shape36, Me.TextBox27, Me.TextBox28, Me.TextBox53, Me.Picture3, Me.Picture4, Me.TextBox54, Me.TextBox55, Me.TextBox56, Me.TextBox57, Me.Shape28, Me.Picture5, Me.Shape37, Me.Shape38, Me.TextBox29, Me.TextBox58, Me.TextBox59, Me.Picture6, Me.Picture7, Me.TextBox60, Me.TextBox61, Me.TextBox62, Me.TextBox63, Me.Line17, Me.Line18, Me.Shape40, Me.Picture8, Me.Shape41, Me.TextBox41, Me.TextBox42, Me.Picture9, Me.TextBox43, Me.TextBox44, Me.TextBox64, Me.Shape42, Me.Picture10, Me.Shape43, Me.TextBox65, Me.TextBox66, Me.Picture11, Me.TextBox67, Me.TextBox68, Me.TextBox69, Me.Label7, Me.PageBreak2, Me.Line15, Me.Line8, Me.Line19, Me.TextBox3, Me.TextBox10, Me.txtBehandler, Me.Shape1, Me.Shape29, Me.txtHenviser, Me.TextBox5, Me.TextBox70, Me.txtHPRNr, Me.Line9, Me.Shape3, Me.Shape10, Me.Line4, Me.Line10, Me.Shape39, Me.Shape44, Me.Shape45, Me.Shape46, Me.Shape47, Me.Shape48, Me.Shape49, Me.Shape50, Me.Shape51, Me.Shape52, Me.Label8, Me.TextBox6, Me.TextBox11, Me.TextBox12, Me.TextBox71, Me.TextBox72, Me.TextBox73, Me.TextBox74, Me.TextBox75, Me.TextBox76, Me.TextBox77, Me.Picture13, Me.Picture14, Me.Picture15, Me.Picture16, Me.Picture17, Me.Picture18, Me.Picture19, Me.Picture20, Me.Picture21, Me.Picture22, Me.Line11, Me.Line20, Me.Shape9, Me.Shape2, Me.TextBox4, Me.Picture12, Me.Shape5, Me.TextBox14, Me.Picture23, Me.Shape11})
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
        Me.Shape6.Top = 11.731!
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
        Me.Shape30.Height = 2.407843!
        Me.Shape30.Left = 0!
        Me.Shape30.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape30.Name = "Shape30"
        Me.Shape30.RoundingRadius = 9.999999!
        Me.Shape30.Top = 16.789!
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
        Me.Shape23.Top = 12.47942!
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
        Me.Image3C_1.Top = 12.53061!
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
        Me.Line2.Left = 0.0!
        Me.Line2.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line2.LineWeight = 2.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.7346457!
        Me.Line2.Width = 6.692914!
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 6.692914!
        Me.Line2.Y1 = 0.7346457!
        Me.Line2.Y2 = 0.7346457!
        '
        'Line5
        '
        Me.Line5.Height = 0.0!
        Me.Line5.Left = 0.0!
        Me.Line5.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line5.LineWeight = 2.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 5.550394!
        Me.Line5.Width = 6.692914!
        Me.Line5.X1 = 0.0!
        Me.Line5.X2 = 6.692914!
        Me.Line5.Y1 = 5.550394!
        Me.Line5.Y2 = 5.550394!
        '
        'Line14
        '
        Me.Line14.Height = 1.600007!
        Me.Line14.Left = 2.204724!
        Me.Line14.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line14.LineWeight = 2.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 12.14124!
        Me.Line14.Width = 0.0!
        Me.Line14.X1 = 2.204724!
        Me.Line14.X2 = 2.204724!
        Me.Line14.Y1 = 12.14124!
        Me.Line14.Y2 = 13.74124!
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
        'Shape24
        '
        Me.Shape24.BackColor = System.Drawing.Color.White
        Me.Shape24.Height = 0.1968504!
        Me.Shape24.Left = 0.08307087!
        Me.Shape24.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape24.LineWeight = 2.0!
        Me.Shape24.Name = "Shape24"
        Me.Shape24.RoundingRadius = 9.999999!
        Me.Shape24.Top = 12.81053!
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
        Me.Shape25.Top = 13.23219!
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
        'lblGruppeC
        '
        Me.lblGruppeC.Height = 0.2362205!
        Me.lblGruppeC.HyperLink = Nothing
        Me.lblGruppeC.Left = 0.03937008!
        Me.lblGruppeC.Name = "lblGruppeC"
        Me.lblGruppeC.Style = "font-size: 11.25pt; font-weight: bold"
        Me.lblGruppeC.Text = "Gruppe c 40 prosent / 60 prosent ved utvidet stønad"
        Me.lblGruppeC.Top = 11.77037!
        Me.lblGruppeC.Width = 4.145669!
        '
        'TextBox2
        '
        Me.TextBox2.Height = 0.207874!
        Me.TextBox2.Left = 0.3551181!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 10.5pt"
        Me.TextBox2.Text = "Kryss av hvis pasienten har krav på utvidet stønad til kjeveortopedisk behandling"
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
        Me.TextBox13.Text = "8a1: leppe-kjeve-ganespalte"
        Me.TextBox13.Top = 5.647638!
        Me.TextBox13.Width = 6.146457!
        '
        'TextBox24
        '
        Me.TextBox24.Height = 0.3244089!
        Me.TextBox24.Left = 0.5287402!
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Style = "font-size: 9pt"
        Me.TextBox24.Text = "Pasienten har dokumenterte funksjonelle avvik."
        Me.TextBox24.Top = 12.47943!
        Me.TextBox24.Width = 1.608268!
        '
        'TextBox25
        '
        Me.TextBox25.Height = 0.4475397!
        Me.TextBox25.Left = 0.5287402!
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Style = "font-size: 9pt"
        Me.TextBox25.Text = "Pasienten har store vansker med psykisk og sosial mestring."
        Me.TextBox25.Top = 12.79724!
        Me.TextBox25.Width = 1.54685!
        '
        'TextBox26
        '
        Me.TextBox26.Height = 0.3137811!
        Me.TextBox26.Left = 0.5287401!
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Style = "font-size: 9pt"
        Me.TextBox26.Text = "Bittavviket er kombinert med c12."
        Me.TextBox26.Top = 13.24793!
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
        Me.lblPunkt4.Top = 14.9873!
        Me.lblPunkt4.Width = 4.433465!
        '
        'Line16
        '
        Me.Line16.Height = 1.102366!
        Me.Line16.Left = 3.346457!
        Me.Line16.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 15.22155!
        Me.Line16.Width = 0!
        Me.Line16.X1 = 3.346457!
        Me.Line16.X2 = 3.346457!
        Me.Line16.Y1 = 15.22155!
        Me.Line16.Y2 = 16.32392!
        '
        'Label10
        '
        Me.Label10.Height = 0.25!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 12pt; font-weight: bold"
        Me.Label10.Text = "5.Merknader fra henvisende tannlege/tannpleier"
        Me.Label10.Top = 16.559!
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
        Me.Shape31.Top = 15.29872!
        Me.Shape31.Width = 0.1968504!
        '
        'TextBox30
        '
        Me.TextBox30.Height = 0.4389767!
        Me.TextBox30.Left = 0.3854331!
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Style = "font-size: 9pt"
        Me.TextBox30.Text = "1 Kjeveortopedisk behandling ved marginal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "periodontitt (punkt 6 b)."
        Me.TextBox30.Top = 15.25777!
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
        Me.Shape32.Top = 15.74321!
        Me.Shape32.Width = 0.1968504!
        '
        'TextBox31
        '
        Me.TextBox31.Height = 0.4389768!
        Me.TextBox31.Left = 0.3854332!
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Style = "font-size: 9pt"
        Me.TextBox31.Text = "2 Preprotetisk kjeveortopedisk behandling i" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "forbindelse med tannskade ved godkjent" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "yrkesskade" &
    " (punkt 12)."
        Me.TextBox31.Top = 15.79438!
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
        Me.Shape33.Top = 15.29872!
        Me.Shape33.Width = 0.1968504!
        '
        'TextBox32
        '
        Me.TextBox32.Height = 0.3661418!
        Me.TextBox32.Left = 3.708662!
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Style = "font-size: 9pt"
        Me.TextBox32.Text = "3 Preprotetisk kjeveortopedisk behandling ved" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tannagenesi (punkt 7 c)."
        Me.TextBox32.Top = 15.27824!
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
        Me.Shape34.Top = 15.76368!
        Me.Shape34.Width = 0.1968504!
        '
        'TextBox33
        '
        Me.TextBox33.Height = 0.4389768!
        Me.TextBox33.Left = 3.707874!
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Style = "font-size: 9pt"
        Me.TextBox33.Text = "4 Preprotetisk kjeveortopedisk behandling i" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "forbindelse med tannskade ved ulykke som ikke" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "er godkjent " &
    "yrkesskade (punkt 13)."
        Me.TextBox33.Top = 15.79438!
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
        Me.TextBox37.Text = "Oppgi den henviste pasientens personalia under dette punktet. Du må også oppgi HPR" &
    " nummeret ditt og underskrive henvisningsskjemaet. "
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
        Me.txtMerknad.Height = 2.290733!
        Me.txtMerknad.Left = 0.083!
        Me.txtMerknad.Name = "txtMerknad"
        Me.txtMerknad.Text = Nothing
        Me.txtMerknad.Top = 16.871!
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
        'Image3C_2
        '
        Me.Image3C_2.Height = 0.1354167!
        Me.Image3C_2.HyperLink = Nothing
        Me.Image3C_2.ImageData = CType(resources.GetObject("Image3C_2.ImageData"), System.IO.Stream)
        Me.Image3C_2.Left = 0.1240159!
        Me.Image3C_2.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Image3C_2.LineWeight = 1.0!
        Me.Image3C_2.Name = "Image3C_2"
        Me.Image3C_2.Top = 12.85148!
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
        Me.Image3C_3.Top = 13.27313!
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
        Me.Image4_1.Top = 15.32942!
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
        Me.Image4_2.Top = 15.7877!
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
        Me.Image4_3.Top = 15.32942!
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
        Me.Image4_4.Top = 15.79793!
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
        Me.lblGruppeC_2.Top = 11.94124!
        Me.lblGruppeC_2.Width = 2.965748!
        '
        'TextBox49
        '
        Me.TextBox49.Height = 0.2661414!
        Me.TextBox49.Left = 0.1444882!
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Style = "font-size: 9pt"
        Me.TextBox49.Text = "11 Horisontalt overbitt, 6-9 mm" & Global.Microsoft.VisualBasic.ChrW(9) & vbCrLf
        Me.TextBox49.Top = 12.21328!
        Me.TextBox49.Width = 1.961811!
        '
        'TextBox50
        '
        Me.TextBox50.Height = 0.1875!
        Me.TextBox50.Left = 0.3240159!
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Style = "font-size: 9pt"
        Me.TextBox50.Text = "a)"
        Me.TextBox50.Top = 12.47864!
        Me.TextBox50.Width = 0.1770833!
        '
        'TextBox51
        '
        Me.TextBox51.Height = 0.1875!
        Me.TextBox51.Left = 0.3240158!
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Style = "font-size: 9pt"
        Me.TextBox51.Text = "b)"
        Me.TextBox51.Top = 12.80384!
        Me.TextBox51.Width = 0.1770833!
        '
        'TextBox52
        '
        Me.TextBox52.Height = 0.1875!
        Me.TextBox52.Left = 0.3208662!
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Style = "font-size: 9pt"
        Me.TextBox52.Text = "c)"
        Me.TextBox52.Top = 13.24478!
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
        Me.Shape26.Top = 12.68257!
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
        Me.Picture2.Top = 12.73375!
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
        Me.Shape27.Top = 13.00699!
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
        Me.Shape36.Top = 13.38651!
        Me.Shape36.Width = 0.1968504!
        '
        'TextBox27
        '
        Me.TextBox27.Height = 0.3244089!
        Me.TextBox27.Left = 2.699214!
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Style = "font-size: 9pt"
        Me.TextBox27.Text = "Pasienten har dokumenterte funksjonelle avvik."
        Me.TextBox27.Top = 12.68257!
        Me.TextBox27.Width = 1.638189!
        '
        'TextBox28
        '
        Me.TextBox28.Height = 0.3341507!
        Me.TextBox28.Left = 2.699214!
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Style = "font-size: 8.7pt"
        Me.TextBox28.Text = "Pasienten har store vansker med psykisk og sosial mestring"
        Me.TextBox28.Top = 13.0004!
        Me.TextBox28.Width = 1.710236!
        '
        'TextBox53
        '
        Me.TextBox53.Height = 0.3137811!
        Me.TextBox53.Left = 2.699214!
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Style = "font-size: 9pt"
        Me.TextBox53.Text = "Bittavviket er kombinert med c11 eller c13."
        Me.TextBox53.Top = 13.40226!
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
        Me.Picture3.Top = 13.04794!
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
        Me.Picture4.Top = 13.42745!
        Me.Picture4.Visible = False
        Me.Picture4.Width = 0.1354167!
        '
        'TextBox54
        '
        Me.TextBox54.Height = 0.4625975!
        Me.TextBox54.Left = 2.281102!
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Style = "font-size: 9pt"
        Me.TextBox54.Text = "12 Stor plassmangel i fronten som er 4mm eller mer og kontaktbrudd mellom enkeltt" &
    "enner på minst 2mm"
        Me.TextBox54.Top = 12.20974!
        Me.TextBox54.Width = 2.056299!
        '
        'TextBox55
        '
        Me.TextBox55.Height = 0.1875!
        Me.TextBox55.Left = 2.522048!
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Style = "font-size: 9pt"
        Me.TextBox55.Text = "a)"
        Me.TextBox55.Top = 12.68179!
        Me.TextBox55.Width = 0.1770833!
        '
        'TextBox56
        '
        Me.TextBox56.Height = 0.1875!
        Me.TextBox56.Left = 2.522048!
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Style = "font-size: 9pt"
        Me.TextBox56.Text = "b)"
        Me.TextBox56.Top = 13.00699!
        Me.TextBox56.Width = 0.1770833!
        '
        'TextBox57
        '
        Me.TextBox57.Height = 0.1875!
        Me.TextBox57.Left = 2.518898!
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Style = "font-size: 9pt"
        Me.TextBox57.Text = "c)"
        Me.TextBox57.Top = 13.39911!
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
        Me.Shape28.Top = 12.55817!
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
        Me.Picture5.Top = 12.60934!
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
        Me.Shape37.Top = 12.88927!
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
        Me.Shape38.Top = 13.31092!
        Me.Shape38.Width = 0.1968504!
        '
        'TextBox29
        '
        Me.TextBox29.Height = 0.3244089!
        Me.TextBox29.Left = 4.985434!
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Style = "font-size: 9pt"
        Me.TextBox29.Text = "Pasienten har dokumenterte funksjonelle avvik."
        Me.TextBox29.Top = 12.55817!
        Me.TextBox29.Width = 1.62874!
        '
        'TextBox58
        '
        Me.TextBox58.Height = 0.4475397!
        Me.TextBox58.Left = 4.985434!
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Style = "font-size: 9pt"
        Me.TextBox58.Text = "Pasienten har store vansker med psykisk og sosial mestring."
        Me.TextBox58.Top = 12.87599!
        Me.TextBox58.Width = 1.54685!
        '
        'TextBox59
        '
        Me.TextBox59.Height = 0.3137811!
        Me.TextBox59.Left = 4.985434!
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Style = "font-size: 9pt"
        Me.TextBox59.Text = "Bittavviket er kombinert med c12."
        Me.TextBox59.Top = 13.32667!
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
        Me.Picture6.Top = 12.93022!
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
        Me.Picture7.Top = 13.35187!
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
        Me.TextBox60.Top = 12.21013!
        Me.TextBox60.Width = 1.778347!
        '
        'TextBox61
        '
        Me.TextBox61.Height = 0.1875!
        Me.TextBox61.Left = 4.75!
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Style = "font-size: 9pt"
        Me.TextBox61.Text = "a)"
        Me.TextBox61.Top = 12.55737!
        Me.TextBox61.Width = 0.1770833!
        '
        'TextBox62
        '
        Me.TextBox62.Height = 0.1875!
        Me.TextBox62.Left = 4.75!
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Style = "font-size: 9pt"
        Me.TextBox62.Text = "b)"
        Me.TextBox62.Top = 12.88258!
        Me.TextBox62.Width = 0.1770833!
        '
        'TextBox63
        '
        Me.TextBox63.Height = 0.1875!
        Me.TextBox63.Left = 4.746851!
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Style = "font-size: 9pt"
        Me.TextBox63.Text = "c)"
        Me.TextBox63.Top = 13.32352!
        Me.TextBox63.Width = 0.1770833!
        '
        'Line17
        '
        Me.Line17.Height = 0.0!
        Me.Line17.Left = 0.0!
        Me.Line17.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line17.LineWeight = 2.0!
        Me.Line17.Name = "Line17"
        Me.Line17.Top = 13.74281!
        Me.Line17.Width = 6.692914!
        Me.Line17.X1 = 0.0!
        Me.Line17.X2 = 6.692914!
        Me.Line17.Y1 = 13.74281!
        Me.Line17.Y2 = 13.74281!
        '
        'Line18
        '
        Me.Line18.Height = 1.00393!
        Me.Line18.Left = 3.344882!
        Me.Line18.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line18.LineWeight = 2.0!
        Me.Line18.Name = "Line18"
        Me.Line18.Top = 13.74281!
        Me.Line18.Width = 0.0!
        Me.Line18.X1 = 3.344882!
        Me.Line18.X2 = 3.344882!
        Me.Line18.Y1 = 13.74281!
        Me.Line18.Y2 = 14.74674!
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
        Me.Shape40.Top = 14.14083!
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
        Me.Picture8.Top = 14.19201!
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
        Me.Shape41.Top = 14.37981!
        Me.Shape41.Width = 0.1968504!
        '
        'TextBox41
        '
        Me.TextBox41.Height = 0.1968511!
        Me.TextBox41.Left = 0.5594488!
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Style = "font-size: 9pt"
        Me.TextBox41.Text = "Pasienten har dokumenterte funksjonelle avvik."
        Me.TextBox41.Top = 14.14083!
        Me.TextBox41.Width = 2.674803!
        '
        'TextBox42
        '
        Me.TextBox42.Height = 0.3136782!
        Me.TextBox42.Left = 0.5594488!
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Style = "font-size: 9pt"
        Me.TextBox42.Text = "Pasienten har store vansker med psykisk og sosial mestring."
        Me.TextBox42.Top = 14.36653!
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
        Me.Picture9.Top = 14.42076!
        Me.Picture9.Visible = False
        Me.Picture9.Width = 0.1354167!
        '
        'TextBox43
        '
        Me.TextBox43.Height = 0.3574834!
        Me.TextBox43.Left = 0.1444882!
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Style = "font-size: 9pt"
        Me.TextBox43.Text = "14 Diastema mediale som er 3 mm eller større eller markert generelt plassoverskud" &
    "d i fronten (angis i mm)."
        Me.TextBox43.Top = 13.78256!
        Me.TextBox43.Width = 3.089764!
        '
        'TextBox44
        '
        Me.TextBox44.Height = 0.1875!
        Me.TextBox44.Left = 0.3240158!
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Style = "font-size: 9pt"
        Me.TextBox44.Text = "a)"
        Me.TextBox44.Top = 14.14004!
        Me.TextBox44.Width = 0.1770833!
        '
        'TextBox64
        '
        Me.TextBox64.Height = 0.1875!
        Me.TextBox64.Left = 0.3240157!
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Style = "font-size: 9pt"
        Me.TextBox64.Text = "b)"
        Me.TextBox64.Top = 14.37312!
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
        Me.Shape42.Top = 14.15423!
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
        Me.Picture10.Top = 14.20541!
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
        Me.Shape43.Top = 14.39319!
        Me.Shape43.Width = 0.1968504!
        '
        'TextBox65
        '
        Me.TextBox65.Height = 0.1968511!
        Me.TextBox65.Left = 3.882678!
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Style = "font-size: 9pt"
        Me.TextBox65.Text = "Pasienten har dokumenterte funksjonelle avvik."
        Me.TextBox65.Top = 14.15423!
        Me.TextBox65.Width = 2.674803!
        '
        'TextBox66
        '
        Me.TextBox66.Height = 0.3136782!
        Me.TextBox66.Left = 3.882678!
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Style = "font-size: 9pt"
        Me.TextBox66.Text = "Pasienten har store vansker med psykisk og sosial mestring."
        Me.TextBox66.Top = 14.37992!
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
        Me.Picture11.Top = 14.43415!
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
        Me.TextBox67.Top = 13.79595!
        Me.TextBox67.Width = 3.089764!
        '
        'TextBox68
        '
        Me.TextBox68.Height = 0.1875!
        Me.TextBox68.Left = 3.647244!
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Style = "font-size: 9pt"
        Me.TextBox68.Text = "a)"
        Me.TextBox68.Top = 14.15343!
        Me.TextBox68.Width = 0.1770833!
        '
        'TextBox69
        '
        Me.TextBox69.Height = 0.1875!
        Me.TextBox69.Left = 3.647244!
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Style = "font-size: 9pt"
        Me.TextBox69.Text = "b)"
        Me.TextBox69.Top = 14.38651!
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
        Me.Line15.Top = 12.14124!
        Me.Line15.Width = 0.0!
        Me.Line15.X1 = 4.409449!
        Me.Line15.X2 = 4.409449!
        Me.Line15.Y1 = 12.14124!
        Me.Line15.Y2 = 13.74124!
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
        Me.Line19.Left = 0.0!
        Me.Line19.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line19.LineWeight = 2.0!
        Me.Line19.Name = "Line19"
        Me.Line19.Top = 2.766929!
        Me.Line19.Width = 6.692914!
        Me.Line19.X1 = 0.0!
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
        Me.TextBox3.Text = "Jeg har foretatt en selvstendig vurdering av pasientens behov for kjeveortopedisk " &
    "vurdering." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "På bakgrunn av min vurdering henv" &
    "ises pasienten til kjeveortoped."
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
        Me.Shape29.Top = 15.22155!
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
        Me.Line9.Left = 0.0!
        Me.Line9.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line9.LineWeight = 2.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 12.14124!
        Me.Line9.Width = 6.692914!
        Me.Line9.X1 = 0.0!
        Me.Line9.X2 = 6.692914!
        Me.Line9.Y1 = 12.14124!
        Me.Line9.Y2 = 12.14124!
        '
        'Shape3
        '
        Me.Shape3.Height = 3.01811!
        Me.Shape3.Left = 0!
        Me.Shape3.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape3.LineWeight = 2.0!
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RoundingRadius = 9.999999!
        Me.Shape3.Top = 11.738!
        Me.Shape3.Width = 6.692914!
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
        Me.TextBox1.Text = "Helfo 05-06.10 Bokmål Endret 01.2026"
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
        'Shape10
        '
        Me.Shape10.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape10.Height = 0.2362205!
        Me.Shape10.Left = 0!
        Me.Shape10.LineColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Shape10.LineWeight = 2.0!
        Me.Shape10.Name = "Shape10"
        Me.Shape10.RoundingRadius = 9.999999!
        Me.Shape10.Top = 8.975!
        Me.Shape10.Width = 6.692914!
        '
        'Line4
        '
        Me.Line4.Height = 2.519823!
        Me.Line4.Left = 2.204725!
        Me.Line4.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line4.LineWeight = 2.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 9.22068!
        Me.Line4.Width = 0.0!
        Me.Line4.X1 = 2.204725!
        Me.Line4.X2 = 2.204725!
        Me.Line4.Y1 = 9.22068!
        Me.Line4.Y2 = 11.7405!
        '
        'Line10
        '
        Me.Line10.Height = 2.519823!
        Me.Line10.Left = 4.409449!
        Me.Line10.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line10.LineWeight = 2.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 9.22068!
        Me.Line10.Width = 0.0!
        Me.Line10.X1 = 4.409449!
        Me.Line10.X2 = 4.409449!
        Me.Line10.Y1 = 9.22068!
        Me.Line10.Y2 = 11.7405!
        '
        'Shape39
        '
        Me.Shape39.BackColor = System.Drawing.Color.White
        Me.Shape39.Height = 0.1968504!
        Me.Shape39.Left = 0.08307125!
        Me.Shape39.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape39.LineWeight = 2.0!
        Me.Shape39.Name = "Shape39"
        Me.Shape39.RoundingRadius = 9.999999!
        Me.Shape39.Top = 9.330921!
        Me.Shape39.Width = 0.1968504!
        '
        'Shape44
        '
        Me.Shape44.BackColor = System.Drawing.Color.White
        Me.Shape44.Height = 0.1968504!
        Me.Shape44.Left = 0.08307132!
        Me.Shape44.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape44.LineWeight = 2.0!
        Me.Shape44.Name = "Shape44"
        Me.Shape44.RoundingRadius = 9.999999!
        Me.Shape44.Top = 9.717552!
        Me.Shape44.Width = 0.1968504!
        '
        'Shape45
        '
        Me.Shape45.BackColor = System.Drawing.Color.White
        Me.Shape45.Height = 0.1968504!
        Me.Shape45.Left = 0.08307132!
        Me.Shape45.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape45.LineWeight = 2.0!
        Me.Shape45.Name = "Shape45"
        Me.Shape45.RoundingRadius = 9.999999!
        Me.Shape45.Top = 10.46247!
        Me.Shape45.Width = 0.1968504!
        '
        'Shape46
        '
        Me.Shape46.BackColor = System.Drawing.Color.White
        Me.Shape46.Height = 0.1968504!
        Me.Shape46.Left = 0.08307132!
        Me.Shape46.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape46.LineWeight = 2.0!
        Me.Shape46.Name = "Shape46"
        Me.Shape46.RoundingRadius = 9.999999!
        Me.Shape46.Top = 11.06407!
        Me.Shape46.Width = 0.1968504!
        '
        'Shape47
        '
        Me.Shape47.BackColor = System.Drawing.Color.White
        Me.Shape47.Height = 0.1968504!
        Me.Shape47.Left = 2.281102!
        Me.Shape47.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape47.LineWeight = 2.0!
        Me.Shape47.Name = "Shape47"
        Me.Shape47.RoundingRadius = 9.999999!
        Me.Shape47.Top = 9.330921!
        Me.Shape47.Width = 0.1968504!
        '
        'Shape48
        '
        Me.Shape48.BackColor = System.Drawing.Color.White
        Me.Shape48.Height = 0.1968504!
        Me.Shape48.Left = 2.281102!
        Me.Shape48.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape48.LineWeight = 2.0!
        Me.Shape48.Name = "Shape48"
        Me.Shape48.RoundingRadius = 9.999999!
        Me.Shape48.Top = 9.860867!
        Me.Shape48.Width = 0.1968504!
        '
        'Shape49
        '
        Me.Shape49.BackColor = System.Drawing.Color.White
        Me.Shape49.Height = 0.1968504!
        Me.Shape49.Left = 2.281102!
        Me.Shape49.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape49.LineWeight = 2.0!
        Me.Shape49.Name = "Shape49"
        Me.Shape49.RoundingRadius = 9.999999!
        Me.Shape49.Top = 10.40104!
        Me.Shape49.Width = 0.1968504!
        '
        'Shape50
        '
        Me.Shape50.BackColor = System.Drawing.Color.White
        Me.Shape50.Height = 0.1968504!
        Me.Shape50.Left = 2.281102!
        Me.Shape50.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape50.LineWeight = 2.0!
        Me.Shape50.Name = "Shape50"
        Me.Shape50.RoundingRadius = 9.999999!
        Me.Shape50.Top = 11.12549!
        Me.Shape50.Width = 0.1968504!
        '
        'Shape51
        '
        Me.Shape51.BackColor = System.Drawing.Color.White
        Me.Shape51.Height = 0.1968504!
        Me.Shape51.Left = 4.479136!
        Me.Shape51.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape51.LineWeight = 2.0!
        Me.Shape51.Name = "Shape51"
        Me.Shape51.RoundingRadius = 9.999999!
        Me.Shape51.Top = 9.330921!
        Me.Shape51.Width = 0.1968504!
        '
        'Shape52
        '
        Me.Shape52.BackColor = System.Drawing.Color.White
        Me.Shape52.Height = 0.1968504!
        Me.Shape52.Left = 4.479136!
        Me.Shape52.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape52.LineWeight = 2.0!
        Me.Shape52.Name = "Shape52"
        Me.Shape52.RoundingRadius = 9.999999!
        Me.Shape52.Top = 10.04513!
        Me.Shape52.Width = 0.1968504!
        '
        'Label8
        '
        Me.Label8.Height = 0.2362205!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.03937007!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 11.25pt; font-weight: bold"
        Me.Label8.Text = "Gruppe b 75 prosent / 90 prosent ved utvidet stønad"
        Me.Label8.Top = 8.982874!
        Me.Label8.Width = 3.937401!
        '
        'TextBox6
        '
        Me.TextBox6.Height = 0.3311024!
        Me.TextBox6.Left = 0.3854337!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "font-size: 9pt"
        Me.TextBox6.Text = "1 Horisontalt overbitt, 9 mm eller mer." & Global.Microsoft.VisualBasic.ChrW(9) & vbCrLf
        Me.TextBox6.Top = 9.330921!
        Me.TextBox6.Width = 1.755118!
        '
        'TextBox11
        '
        Me.TextBox11.Height = 0.656693!
        Me.TextBox11.Left = 0.3854336!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "font-size: 9pt"
        Me.TextBox11.Text = "2 Enkeltsidig kryss- eller sakse- " & Global.Microsoft.VisualBasic.ChrW(173) & "bitt som omfatter tre eller " &
    "flere tannpar og medfører tvangs- " & Global.Microsoft.VisualBasic.ChrW(173) & "føring og/eller asymmetrier."
        Me.TextBox11.Top = 9.749443!
        Me.TextBox11.Width = 1.819291!
        '
        'TextBox12
        '
        Me.TextBox12.Height = 0.5003935!
        Me.TextBox12.Left = 0.3854336!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 9pt"
        Me.TextBox12.Text = "3 Åpent bitt hvor det bare er okklusjonskontakt på molarene."
        Me.TextBox12.Top = 10.49358!
        Me.TextBox12.Width = 1.598819!
        '
        'TextBox71
        '
        Me.TextBox71.Height = 0.6338583!
        Me.TextBox71.Left = 0.3854336!
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Style = "font-size: 9pt"
        Me.TextBox71.Text = "4 Retinerte fortenner, hjørne- tenner og premolarer hvor det er nødvendig med akt" &
    "iv fremføring."
        Me.TextBox71.Top = 11.10187!
        Me.TextBox71.Width = 1.69252!
        '
        'TextBox72
        '
        Me.TextBox72.Height = 0.4594488!
        Me.TextBox72.Left = 2.55197!
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Style = "font-size: 9pt"
        Me.TextBox72.Text = "5 Underbitt som omfatter alle fire incisiver med eller uten tvangsføring."
        Me.TextBox72.Top = 9.330921!
        Me.TextBox72.Width = 1.755118!
        '
        'TextBox73
        '
        Me.TextBox73.Height = 0.4594488!
        Me.TextBox73.Left = 2.55197!
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.Style = "font-size: 9pt"
        Me.TextBox73.Text = "6 Agenesi eller tanntap i fronten (fortenner og hjørne- tenner)."
        Me.TextBox73.Top = 9.867558!
        Me.TextBox73.Width = 1.755118!
        '
        'TextBox74
        '
        Me.TextBox74.Height = 0.6496062!
        Me.TextBox74.Left = 2.55197!
        Me.TextBox74.Name = "TextBox74"
        Me.TextBox74.Style = "font-size: 9pt"
        Me.TextBox74.Text = "7 Dypt bitt med buccal eller palatinal påbitning av slimhinnen med to eller flere" &
    " tenner."
        Me.TextBox74.Top = 10.42467!
        Me.TextBox74.Width = 1.755118!
        '
        'TextBox75
        '
        Me.TextBox75.Height = 0.5535436!
        Me.TextBox75.Left = 2.55197!
        Me.TextBox75.Name = "TextBox75"
        Me.TextBox75.Style = "font-size: 9pt"
        Me.TextBox75.Text = "8 Dobbeltsidig saksebitt som omfatter to eller flere tannpar på hver side."
        Me.TextBox75.Top = 11.15148!
        Me.TextBox75.Width = 1.755118!
        '
        'TextBox76
        '
        Me.TextBox76.Height = 0.5811024!
        Me.TextBox76.Left = 4.75!
        Me.TextBox76.Name = "TextBox76"
        Me.TextBox76.Style = "font-size: 9pt"
        Me.TextBox76.Text = "9 Agenesi av to eller flere tenner i samme sidesegment, 3. molarer (visdomstenner" &
    ") unntatt."
        Me.TextBox76.Top = 9.330921!
        Me.TextBox76.Width = 1.755118!
        '
        'TextBox77
        '
        Me.TextBox77.Height = 0.5811024!
        Me.TextBox77.Left = 4.75!
        Me.TextBox77.Name = "TextBox77"
        Me.TextBox77.Style = "font-size: 9pt"
        Me.TextBox77.Text = "10 Agenesi av enkelttenner i sidesegmentene (hvis luker lukkes) og/eller hypoplast" &
    "isk molar."
        Me.TextBox77.Top = 10.07111!
        Me.TextBox77.Width = 1.755118!
        '
        'Picture13
        '
        Me.Picture13.Height = 0.1354167!
        Me.Picture13.HyperLink = Nothing
        Me.Picture13.ImageData = CType(resources.GetObject("Picture13.ImageData"), System.IO.Stream)
        Me.Picture13.Left = 0.1141737!
        Me.Picture13.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture13.LineWeight = 1.0!
        Me.Picture13.Name = "Picture13"
        Me.Picture13.Top = 9.371868!
        Me.Picture13.Visible = False
        Me.Picture13.Width = 0.1354167!
        '
        'Picture14
        '
        Me.Picture14.Height = 0.1354167!
        Me.Picture14.HyperLink = Nothing
        Me.Picture14.ImageData = CType(resources.GetObject("Picture14.ImageData"), System.IO.Stream)
        Me.Picture14.Left = 0.1141737!
        Me.Picture14.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture14.LineWeight = 1.0!
        Me.Picture14.Name = "Picture14"
        Me.Picture14.Top = 9.74826!
        Me.Picture14.Visible = False
        Me.Picture14.Width = 0.1354167!
        '
        'Picture15
        '
        Me.Picture15.Height = 0.1354167!
        Me.Picture15.HyperLink = Nothing
        Me.Picture15.ImageData = CType(resources.GetObject("Picture15.ImageData"), System.IO.Stream)
        Me.Picture15.Left = 0.1141737!
        Me.Picture15.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture15.LineWeight = 1.0!
        Me.Picture15.Name = "Picture15"
        Me.Picture15.Top = 10.49318!
        Me.Picture15.Visible = False
        Me.Picture15.Width = 0.1354167!
        '
        'Picture16
        '
        Me.Picture16.Height = 0.1354167!
        Me.Picture16.HyperLink = Nothing
        Me.Picture16.ImageData = CType(resources.GetObject("Picture16.ImageData"), System.IO.Stream)
        Me.Picture16.Left = 0.1141737!
        Me.Picture16.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture16.LineWeight = 1.0!
        Me.Picture16.Name = "Picture16"
        Me.Picture16.Top = 11.09478!
        Me.Picture16.Visible = False
        Me.Picture16.Width = 0.1354167!
        '
        'Picture17
        '
        Me.Picture17.Height = 0.1354167!
        Me.Picture17.HyperLink = Nothing
        Me.Picture17.ImageData = CType(resources.GetObject("Picture17.ImageData"), System.IO.Stream)
        Me.Picture17.Left = 2.322047!
        Me.Picture17.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture17.LineWeight = 1.0!
        Me.Picture17.Name = "Picture17"
        Me.Picture17.Top = 9.371868!
        Me.Picture17.Visible = False
        Me.Picture17.Width = 0.1354167!
        '
        'Picture18
        '
        Me.Picture18.Height = 0.1354167!
        Me.Picture18.HyperLink = Nothing
        Me.Picture18.ImageData = CType(resources.GetObject("Picture18.ImageData"), System.IO.Stream)
        Me.Picture18.Left = 2.322047!
        Me.Picture18.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture18.LineWeight = 1.0!
        Me.Picture18.Name = "Picture18"
        Me.Picture18.Top = 9.891575!
        Me.Picture18.Visible = False
        Me.Picture18.Width = 0.1354167!
        '
        'Picture19
        '
        Me.Picture19.Height = 0.1354167!
        Me.Picture19.HyperLink = Nothing
        Me.Picture19.ImageData = CType(resources.GetObject("Picture19.ImageData"), System.IO.Stream)
        Me.Picture19.Left = 2.322047!
        Me.Picture19.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture19.LineWeight = 1.0!
        Me.Picture19.Name = "Picture19"
        Me.Picture19.Top = 10.43176!
        Me.Picture19.Visible = False
        Me.Picture19.Width = 0.1354167!
        '
        'Picture20
        '
        Me.Picture20.Height = 0.1354167!
        Me.Picture20.HyperLink = Nothing
        Me.Picture20.ImageData = CType(resources.GetObject("Picture20.ImageData"), System.IO.Stream)
        Me.Picture20.Left = 2.322047!
        Me.Picture20.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture20.LineWeight = 1.0!
        Me.Picture20.Name = "Picture20"
        Me.Picture20.Top = 11.15621!
        Me.Picture20.Visible = False
        Me.Picture20.Width = 0.1354167!
        '
        'Picture21
        '
        Me.Picture21.Height = 0.1354167!
        Me.Picture21.HyperLink = Nothing
        Me.Picture21.ImageData = CType(resources.GetObject("Picture21.ImageData"), System.IO.Stream)
        Me.Picture21.Left = 4.520081!
        Me.Picture21.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture21.LineWeight = 1.0!
        Me.Picture21.Name = "Picture21"
        Me.Picture21.Top = 9.371868!
        Me.Picture21.Visible = False
        Me.Picture21.Width = 0.1354167!
        '
        'Picture22
        '
        Me.Picture22.Height = 0.1354167!
        Me.Picture22.HyperLink = Nothing
        Me.Picture22.ImageData = CType(resources.GetObject("Picture22.ImageData"), System.IO.Stream)
        Me.Picture22.Left = 4.520081!
        Me.Picture22.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture22.LineWeight = 1.0!
        Me.Picture22.Name = "Picture22"
        Me.Picture22.Top = 10.07584!
        Me.Picture22.Visible = False
        Me.Picture22.Width = 0.1354167!
        '
        'Line11
        '
        Me.Line11.Height = 0.0!
        Me.Line11.Left = 0.0!
        Me.Line11.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line11.LineWeight = 2.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 8.974213!
        Me.Line11.Width = 6.692914!
        Me.Line11.X1 = 0.0!
        Me.Line11.X2 = 6.692914!
        Me.Line11.Y1 = 8.974213!
        Me.Line11.Y2 = 8.974213!
        '
        'Line20
        '
        Me.Line20.Height = 0.0!
        Me.Line20.Left = 0.0!
        Me.Line20.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Line20.LineWeight = 2.0!
        Me.Line20.Name = "Line20"
        Me.Line20.Top = 9.22068!
        Me.Line20.Width = 6.692914!
        Me.Line20.X1 = 0.0!
        Me.Line20.X2 = 6.692914!
        Me.Line20.Y1 = 9.22068!
        Me.Line20.Y2 = 9.22068!
        '
        'Shape9
        '
        Me.Shape9.Height = 2.765!
        Me.Shape9.Left = 0!
        Me.Shape9.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape9.LineWeight = 2.0!
        Me.Shape9.Name = "Shape9"
        Me.Shape9.RoundingRadius = 9.999999!
        Me.Shape9.Top = 8.976001!
        Me.Shape9.Width = 6.692914!
        '
        'Shape2
        '
        Me.Shape2.BackColor = System.Drawing.Color.White
        Me.Shape2.Height = 0.1968504!
        Me.Shape2.Left = 0.08346457!
        Me.Shape2.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape2.LineWeight = 2.0!
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        Me.Shape2.Top = 5.906988!
        Me.Shape2.Width = 0.1968504!
        '
        'TextBox4
        '
        Me.TextBox4.Height = 0.1968503!
        Me.TextBox4.Left = 0.3858268!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 9pt"
        Me.TextBox4.Text = "8a2: medfødt og ervervet kraniofacial lidelse"
        Me.TextBox4.Top = 5.906988!
        Me.TextBox4.Width = 6.146457!
        '
        'Picture12
        '
        Me.Picture12.Height = 0.1354167!
        Me.Picture12.HyperLink = Nothing
        Me.Picture12.ImageData = CType(resources.GetObject("Picture12.ImageData"), System.IO.Stream)
        Me.Picture12.Left = 0.1141732!
        Me.Picture12.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture12.LineWeight = 1.0!
        Me.Picture12.Name = "Picture12"
        Me.Picture12.Top = 5.947933!
        Me.Picture12.Visible = False
        Me.Picture12.Width = 0.1354167!
        '
        'Shape5
        '
        Me.Shape5.BackColor = System.Drawing.Color.White
        Me.Shape5.Height = 0.1968504!
        Me.Shape5.Left = 0.08346457!
        Me.Shape5.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape5.LineWeight = 2.0!
        Me.Shape5.Name = "Shape5"
        Me.Shape5.RoundingRadius = 9.999999!
        Me.Shape5.Top = 6.166338!
        Me.Shape5.Width = 0.1968504!
        '
        'TextBox14
        '
        Me.TextBox14.Height = 0.1968503!
        Me.TextBox14.Left = 0.3858267!
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Style = "font-size: 9pt"
        Me.TextBox14.Text = "8a3: bittavvik som er så alvorlig at pasienten må ha ortognatisk-kirurgisk behand" &
    "ling" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TextBox14.Top = 6.166338!
        Me.TextBox14.Width = 6.146457!
        '
        'Picture23
        '
        Me.Picture23.Height = 0.1354167!
        Me.Picture23.HyperLink = Nothing
        Me.Picture23.ImageData = CType(resources.GetObject("Picture23.ImageData"), System.IO.Stream)
        Me.Picture23.Left = 0.1141732!
        Me.Picture23.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Picture23.LineWeight = 1.0!
        Me.Picture23.Name = "Picture23"
        Me.Picture23.Top = 6.207283!
        Me.Picture23.Visible = False
        Me.Picture23.Width = 0.1354167!
        '
        'Shape11
        '
        Me.Shape11.Height = 1.202!
        Me.Shape11.Left = 0!
        Me.Shape11.LineColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Shape11.LineWeight = 2.0!
        Me.Shape11.Name = "Shape11"
        Me.Shape11.RoundingRadius = 9.999999!
        Me.Shape11.Top = 5.302!
        Me.Shape11.Width = 6.692914!
        '
        'rptKjortHenv26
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ital" &
            "ic", "Heading2", "Normal"))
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
        CType(Me.lblGruppeC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox75, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
