Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptNoTRefusjon141
    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon141))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Shape37 = New DataDynamics.ActiveReports.Shape
        Me.Shape38 = New DataDynamics.ActiveReports.Shape
        Me.Shape39 = New DataDynamics.ActiveReports.Shape
        Me.Shape40 = New DataDynamics.ActiveReports.Shape
        Me.Image36 = New DataDynamics.ActiveReports.Picture
        Me.Image35 = New DataDynamics.ActiveReports.Picture
        Me.Image34 = New DataDynamics.ActiveReports.Picture
        Me.Image33 = New DataDynamics.ActiveReports.Picture
        Me.Shape6 = New DataDynamics.ActiveReports.Shape
        Me.Shape20 = New DataDynamics.ActiveReports.Shape
        Me.Shape22 = New DataDynamics.ActiveReports.Shape
        Me.Image15 = New DataDynamics.ActiveReports.Picture
        Me.Image19 = New DataDynamics.ActiveReports.Picture
        Me.Shape9 = New DataDynamics.ActiveReports.Shape
        Me.Shape10 = New DataDynamics.ActiveReports.Shape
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
        Me.ImageLeppeKjeveGane = New DataDynamics.ActiveReports.Picture
        Me.ImageMedTilstand = New DataDynamics.ActiveReports.Picture
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.lblCounty = New DataDynamics.ActiveReports.Label
        Me.lblSSN = New DataDynamics.ActiveReports.Label
        Me.lblIssuedBy = New DataDynamics.ActiveReports.Label
        Me.lblName = New DataDynamics.ActiveReports.Label
        Me.lblTitle1 = New DataDynamics.ActiveReports.Label
        Me.Line145 = New DataDynamics.ActiveReports.Line
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Line155 = New DataDynamics.ActiveReports.Line
        Me.Line156 = New DataDynamics.ActiveReports.Line
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.lblAddress = New DataDynamics.ActiveReports.Label
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.lblIssueDate = New DataDynamics.ActiveReports.Label
        Me.Line173 = New DataDynamics.ActiveReports.Line
        Me.Line174 = New DataDynamics.ActiveReports.Line
        Me.Label51 = New DataDynamics.ActiveReports.Label
        Me.Label52 = New DataDynamics.ActiveReports.Label
        Me.Label53 = New DataDynamics.ActiveReports.Label
        Me.Line171 = New DataDynamics.ActiveReports.Line
        Me.Line176 = New DataDynamics.ActiveReports.Line
        Me.lblTitle2 = New DataDynamics.ActiveReports.Label
        Me.Line184 = New DataDynamics.ActiveReports.Line
        Me.lblICD10 = New DataDynamics.ActiveReports.Label
        Me.Label67 = New DataDynamics.ActiveReports.Label
        Me.lblDiagnosis = New DataDynamics.ActiveReports.Label
        Me.Label69 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line158 = New DataDynamics.ActiveReports.Line
        Me.Line66 = New DataDynamics.ActiveReports.Line
        Me.Label72 = New DataDynamics.ActiveReports.Label
        Me.Label73 = New DataDynamics.ActiveReports.Label
        Me.Label74 = New DataDynamics.ActiveReports.Label
        Me.Shape11 = New DataDynamics.ActiveReports.Shape
        Me.Shape12 = New DataDynamics.ActiveReports.Shape
        Me.Label77 = New DataDynamics.ActiveReports.Label
        Me.Label78 = New DataDynamics.ActiveReports.Label
        Me.Shape13 = New DataDynamics.ActiveReports.Shape
        Me.Shape14 = New DataDynamics.ActiveReports.Shape
        Me.Label81 = New DataDynamics.ActiveReports.Label
        Me.Shape15 = New DataDynamics.ActiveReports.Shape
        Me.Shape16 = New DataDynamics.ActiveReports.Shape
        Me.Label86 = New DataDynamics.ActiveReports.Label
        Me.ImageSvulster = New DataDynamics.ActiveReports.Picture
        Me.Label89 = New DataDynamics.ActiveReports.Label
        Me.ImageInfektionsForebygg = New DataDynamics.ActiveReports.Picture
        Me.ImagePerdoA = New DataDynamics.ActiveReports.Picture
        Me.ImageAnomali = New DataDynamics.ActiveReports.Picture
        Me.ImagePerdoB = New DataDynamics.ActiveReports.Picture
        Me.ImageBittAnomaliExam = New DataDynamics.ActiveReports.Picture
        Me.Label90 = New DataDynamics.ActiveReports.Label
        Me.Label93 = New DataDynamics.ActiveReports.Label
        Me.Label94 = New DataDynamics.ActiveReports.Label
        Me.Label95 = New DataDynamics.ActiveReports.Label
        Me.Label96 = New DataDynamics.ActiveReports.Label
        Me.Label97 = New DataDynamics.ActiveReports.Label
        Me.Label98 = New DataDynamics.ActiveReports.Label
        Me.Label100 = New DataDynamics.ActiveReports.Label
        Me.Label103 = New DataDynamics.ActiveReports.Label
        Me.Image11 = New DataDynamics.ActiveReports.Picture
        Me.Image13 = New DataDynamics.ActiveReports.Picture
        Me.ImageAttrition = New DataDynamics.ActiveReports.Picture
        Me.Label107 = New DataDynamics.ActiveReports.Label
        Me.Label108 = New DataDynamics.ActiveReports.Label
        Me.Image18 = New DataDynamics.ActiveReports.Picture
        Me.Label109 = New DataDynamics.ActiveReports.Label
        Me.Label110 = New DataDynamics.ActiveReports.Label
        Me.Label113 = New DataDynamics.ActiveReports.Label
        Me.ImageHypoSaliv = New DataDynamics.ActiveReports.Picture
        Me.ImageAllergi = New DataDynamics.ActiveReports.Picture
        Me.ImageYrkesskade = New DataDynamics.ActiveReports.Picture
        Me.Label115 = New DataDynamics.ActiveReports.Label
        Me.Label116 = New DataDynamics.ActiveReports.Label
        Me.imgKrigsPension = New DataDynamics.ActiveReports.Picture
        Me.ImageOlyckeOmfattande = New DataDynamics.ActiveReports.Picture
        Me.ImageTannskadeTrauma = New DataDynamics.ActiveReports.Picture
        Me.Label121 = New DataDynamics.ActiveReports.Label
        Me.ImageEgenOmsorg = New DataDynamics.ActiveReports.Picture
        Me.lblTannlegeHpr = New DataDynamics.ActiveReports.Label
        Me.Label125 = New DataDynamics.ActiveReports.Label
        Me.Label143 = New DataDynamics.ActiveReports.Label
        Me.Label147 = New DataDynamics.ActiveReports.Label
        Me.Label148 = New DataDynamics.ActiveReports.Label
        Me.Label149 = New DataDynamics.ActiveReports.Label
        Me.Label150 = New DataDynamics.ActiveReports.Label
        Me.Label151 = New DataDynamics.ActiveReports.Label
        Me.Label152 = New DataDynamics.ActiveReports.Label
        Me.Line226 = New DataDynamics.ActiveReports.Line
        Me.Line227 = New DataDynamics.ActiveReports.Line
        Me.Line228 = New DataDynamics.ActiveReports.Line
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.imgXray = New DataDynamics.ActiveReports.Picture
        Me.Picture1 = New DataDynamics.ActiveReports.Picture
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Line175 = New DataDynamics.ActiveReports.Line
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.txtVedtaktsDatoNav = New DataDynamics.ActiveReports.TextBox
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.txtTeethNav = New DataDynamics.ActiveReports.TextBox
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Shape2 = New DataDynamics.ActiveReports.Shape
        Me.imgTadlegeErklaringYrkesskade = New DataDynamics.ActiveReports.Picture
        Me.RichTextBox1 = New DataDynamics.ActiveReports.RichTextBox
        Me.RichTextBox2 = New DataDynamics.ActiveReports.RichTextBox
        Me.RichTextBox3 = New DataDynamics.ActiveReports.RichTextBox
        Me.RichTextBox4 = New DataDynamics.ActiveReports.RichTextBox
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.txtListedSmtCode = New DataDynamics.ActiveReports.TextBox
        Me.Shape43 = New DataDynamics.ActiveReports.Shape
        Me.ImageTUF = New DataDynamics.ActiveReports.Picture
        Me.Shape44 = New DataDynamics.ActiveReports.Shape
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.imgTanntap = New DataDynamics.ActiveReports.Picture
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.lblID = New DataDynamics.ActiveReports.Label
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.Label13 = New DataDynamics.ActiveReports.Label
        CType(Me.Image36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageLeppeKjeveGane, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageMedTilstand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIssuedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIssueDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblICD10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDiagnosis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label143, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label147, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label148, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label150, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label152, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgXray, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape37, Me.Shape38, Me.Shape39, Me.Shape40, Me.Image36, Me.Image35, Me.Image34, Me.Image33, Me.Shape6, Me.Shape20, Me.Shape22, Me.Image15, Me.Image19, Me.Shape9, Me.Shape10, Me.Shape18, Me.Shape19, Me.Shape21, Me.Shape23, Me.Shape24, Me.Shape25, Me.Shape26, Me.Shape27, Me.Shape28, Me.Shape29, Me.Shape30, Me.ImageLeppeKjeveGane, Me.ImageMedTilstand, Me.Label31, Me.Label29, Me.lblCounty, Me.lblSSN, Me.lblIssuedBy, Me.lblName, Me.lblTitle1, Me.Line145, Me.Label20, Me.Line155, Me.Line156, Me.Label28, Me.Label32, Me.lblAddress, Me.Label34, Me.lblIssueDate, Me.Line173, Me.Line174, Me.Label51, Me.Label52, Me.Label53, Me.Line171, Me.Line176, Me.lblTitle2, Me.Line184, Me.lblICD10, Me.Label67, Me.lblDiagnosis, Me.Label69, Me.Line2, Me.Line158, Me.Line66, Me.Label72, Me.Label73, Me.Label74, Me.Shape11, Me.Shape12, Me.Label77, Me.Label78, Me.Shape13, Me.Shape14, Me.Label81, Me.Shape15, Me.Shape16, Me.Label86, Me.ImageSvulster, Me.Label89, Me.ImageInfektionsForebygg, Me.ImagePerdoA, Me.ImageAnomali, Me.ImagePerdoB, Me.ImageBittAnomaliExam, Me.Label90, Me.Label93, Me.Label94, Me.Label95, Me.Label96, Me.Label97, Me.Label98, Me.Label100, Me.Label103, Me.Image11, Me.Image13, Me.ImageAttrition, Me.Label107, Me.Label108, Me.Image18, Me.Label109, Me.Label110, Me.Label113, Me.ImageHypoSaliv, Me.ImageAllergi, Me.ImageYrkesskade, Me.Label115, Me.Label116, Me.imgKrigsPension, Me.ImageOlyckeOmfattande, Me.ImageTannskadeTrauma, Me.Label121, Me.ImageEgenOmsorg, Me.lblTannlegeHpr, Me.Label125, Me.Label143, Me.Label147, Me.Label148, Me.Label149, Me.Label150, Me.Label151, Me.Label152, Me.Line226, Me.Line227, Me.Line228, Me.Shape1, Me.Label1, Me.imgXray, Me.Picture1, Me.Label6, Me.Label7, Me.Label8, Me.Line175, Me.Label10, Me.txtVedtaktsDatoNav, Me.Label9, Me.txtTeethNav, Me.Label12, Me.Shape2, Me.imgTadlegeErklaringYrkesskade, Me.RichTextBox1, Me.RichTextBox2, Me.RichTextBox3, Me.RichTextBox4, Me.Label11, Me.txtListedSmtCode, Me.Shape43, Me.ImageTUF, Me.Shape44, Me.Label18, Me.imgTanntap, Me.Label2, Me.Label19, Me.Label21, Me.Label22})
        Me.Detail.Height = 10.85136!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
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
        'Shape6
        '
        Me.Shape6.BackColor = System.Drawing.Color.LightGray
        Me.Shape6.Height = 4.366667!
        Me.Shape6.Left = 0.5098426!
        Me.Shape6.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
        Me.Shape6.Name = "Shape6"
        Me.Shape6.RoundingRadius = 9.999999!
        Me.Shape6.Top = 5.991733!
        Me.Shape6.Width = 6.692914!
        '
        'Shape20
        '
        Me.Shape20.BackColor = System.Drawing.Color.White
        Me.Shape20.Height = 0.1770833!
        Me.Shape20.Left = 1.384252!
        Me.Shape20.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape20.Name = "Shape20"
        Me.Shape20.RoundingRadius = 9.999999!
        Me.Shape20.Top = 9.728347!
        Me.Shape20.Width = 0.1770833!
        '
        'Shape22
        '
        Me.Shape22.BackColor = System.Drawing.Color.White
        Me.Shape22.Height = 0.1770833!
        Me.Shape22.Left = 2.722047!
        Me.Shape22.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape22.Name = "Shape22"
        Me.Shape22.RoundingRadius = 9.999999!
        Me.Shape22.Top = 9.728741!
        Me.Shape22.Width = 0.1770833!
        '
        'Image15
        '
        Me.Image15.Height = 0.1388889!
        Me.Image15.HyperLink = Nothing
        Me.Image15.ImageData = CType(resources.GetObject("Image15.ImageData"), System.IO.Stream)
        Me.Image15.Left = 1.405212!
        Me.Image15.LineColor = System.Drawing.Color.Black
        Me.Image15.LineWeight = 1.0!
        Me.Image15.Name = "Image15"
        Me.Image15.Top = 9.740264!
        Me.Image15.Visible = False
        Me.Image15.Width = 0.1388889!
        '
        'Image19
        '
        Me.Image19.Height = 0.1388889!
        Me.Image19.HyperLink = Nothing
        Me.Image19.ImageData = CType(resources.GetObject("Image19.ImageData"), System.IO.Stream)
        Me.Image19.Left = 2.743147!
        Me.Image19.LineColor = System.Drawing.Color.Black
        Me.Image19.LineWeight = 1.0!
        Me.Image19.Name = "Image19"
        Me.Image19.Top = 9.740744!
        Me.Image19.Visible = False
        Me.Image19.Width = 0.1388889!
        '
        'Shape9
        '
        Me.Shape9.BackColor = System.Drawing.Color.White
        Me.Shape9.Height = 0.1736111!
        Me.Shape9.Left = 3.530816!
        Me.Shape9.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape9.Name = "Shape9"
        Me.Shape9.RoundingRadius = 9.999999!
        Me.Shape9.Top = 6.1374!
        Me.Shape9.Width = 0.1736111!
        '
        'Shape10
        '
        Me.Shape10.BackColor = System.Drawing.Color.White
        Me.Shape10.Height = 0.1770833!
        Me.Shape10.Left = 3.527344!
        Me.Shape10.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape10.Name = "Shape10"
        Me.Shape10.RoundingRadius = 9.999999!
        Me.Shape10.Top = 6.6524!
        Me.Shape10.Width = 0.1770833!
        '
        'Shape18
        '
        Me.Shape18.BackColor = System.Drawing.Color.White
        Me.Shape18.Height = 0.1770833!
        Me.Shape18.Left = 1.384252!
        Me.Shape18.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape18.Name = "Shape18"
        Me.Shape18.RoundingRadius = 9.999999!
        Me.Shape18.Top = 9.186681!
        Me.Shape18.Width = 0.1770833!
        '
        'Shape19
        '
        Me.Shape19.BackColor = System.Drawing.Color.White
        Me.Shape19.Height = 0.1736111!
        Me.Shape19.Left = 1.387724!
        Me.Shape19.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape19.Name = "Shape19"
        Me.Shape19.RoundingRadius = 9.999999!
        Me.Shape19.Top = 9.462377!
        Me.Shape19.Width = 0.1736111!
        '
        'Shape21
        '
        Me.Shape21.BackColor = System.Drawing.Color.White
        Me.Shape21.Height = 0.1736111!
        Me.Shape21.Left = 2.722047!
        Me.Shape21.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape21.Name = "Shape21"
        Me.Shape21.RoundingRadius = 9.999999!
        Me.Shape21.Top = 9.462767!
        Me.Shape21.Width = 0.1736111!
        '
        'Shape23
        '
        Me.Shape23.BackColor = System.Drawing.Color.White
        Me.Shape23.Height = 0.1736111!
        Me.Shape23.Left = 3.530816!
        Me.Shape23.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape23.Name = "Shape23"
        Me.Shape23.RoundingRadius = 9.999999!
        Me.Shape23.Top = 9.978064!
        Me.Shape23.Width = 0.1736111!
        '
        'Shape24
        '
        Me.Shape24.BackColor = System.Drawing.Color.White
        Me.Shape24.Height = 0.1770833!
        Me.Shape24.Left = 6.887427!
        Me.Shape24.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape24.Name = "Shape24"
        Me.Shape24.RoundingRadius = 9.999999!
        Me.Shape24.Top = 6.1264!
        Me.Shape24.Width = 0.1770833!
        '
        'Shape25
        '
        Me.Shape25.BackColor = System.Drawing.Color.White
        Me.Shape25.Height = 0.1736111!
        Me.Shape25.Left = 6.887427!
        Me.Shape25.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape25.Name = "Shape25"
        Me.Shape25.RoundingRadius = 9.999999!
        Me.Shape25.Top = 6.418817!
        Me.Shape25.Width = 0.1736111!
        '
        'Shape26
        '
        Me.Shape26.BackColor = System.Drawing.Color.White
        Me.Shape26.Height = 0.1770833!
        Me.Shape26.Left = 6.887427!
        Me.Shape26.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape26.Name = "Shape26"
        Me.Shape26.RoundingRadius = 9.999999!
        Me.Shape26.Top = 6.8294!
        Me.Shape26.Width = 0.1770833!
        '
        'Shape27
        '
        Me.Shape27.BackColor = System.Drawing.Color.White
        Me.Shape27.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.Shape27.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape27.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.Shape27.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape27.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.Shape27.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape27.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.Shape27.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape27.Height = 0.1736111!
        Me.Shape27.Left = 6.887427!
        Me.Shape27.Name = "Shape27"
        Me.Shape27.RoundingRadius = 9.999999!
        Me.Shape27.Top = 8.165403!
        Me.Shape27.Width = 0.1736111!
        '
        'Shape28
        '
        Me.Shape28.BackColor = System.Drawing.Color.White
        Me.Shape28.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.Shape28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape28.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.Shape28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape28.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.Shape28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape28.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.Shape28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape28.Height = 0.1770833!
        Me.Shape28.Left = 6.887428!
        Me.Shape28.Name = "Shape28"
        Me.Shape28.RoundingRadius = 9.999999!
        Me.Shape28.Top = 8.399414!
        Me.Shape28.Width = 0.1770833!
        '
        'Shape29
        '
        Me.Shape29.BackColor = System.Drawing.Color.White
        Me.Shape29.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.Shape29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape29.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.Shape29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape29.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.Shape29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape29.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.Shape29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape29.Height = 0.1736111!
        Me.Shape29.Left = 6.887245!
        Me.Shape29.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape29.Name = "Shape29"
        Me.Shape29.RoundingRadius = 9.999999!
        Me.Shape29.Top = 8.927351!
        Me.Shape29.Width = 0.1736111!
        '
        'Shape30
        '
        Me.Shape30.BackColor = System.Drawing.Color.White
        Me.Shape30.Height = 0.1770833!
        Me.Shape30.Left = 6.887!
        Me.Shape30.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape30.Name = "Shape30"
        Me.Shape30.RoundingRadius = 9.999999!
        Me.Shape30.Top = 10.08!
        Me.Shape30.Width = 0.1770833!
        '
        'ImageLeppeKjeveGane
        '
        Me.ImageLeppeKjeveGane.Height = 0.1354167!
        Me.ImageLeppeKjeveGane.HyperLink = Nothing
        Me.ImageLeppeKjeveGane.ImageData = CType(resources.GetObject("ImageLeppeKjeveGane.ImageData"), System.IO.Stream)
        Me.ImageLeppeKjeveGane.Left = 3.55!
        Me.ImageLeppeKjeveGane.LineColor = System.Drawing.Color.Black
        Me.ImageLeppeKjeveGane.LineWeight = 1.0!
        Me.ImageLeppeKjeveGane.Name = "ImageLeppeKjeveGane"
        Me.ImageLeppeKjeveGane.Top = 6.674804!
        Me.ImageLeppeKjeveGane.Visible = False
        Me.ImageLeppeKjeveGane.Width = 0.1354167!
        '
        'ImageMedTilstand
        '
        Me.ImageMedTilstand.Height = 0.1354167!
        Me.ImageMedTilstand.HyperLink = Nothing
        Me.ImageMedTilstand.ImageData = CType(resources.GetObject("ImageMedTilstand.ImageData"), System.IO.Stream)
        Me.ImageMedTilstand.Left = 3.549842!
        Me.ImageMedTilstand.LineColor = System.Drawing.Color.Black
        Me.ImageMedTilstand.LineWeight = 1.0!
        Me.ImageMedTilstand.Name = "ImageMedTilstand"
        Me.ImageMedTilstand.Top = 6.156474!
        Me.ImageMedTilstand.Visible = False
        Me.ImageMedTilstand.Width = 0.1354167!
        '
        'Label31
        '
        Me.Label31.Height = 0.1699312!
        Me.Label31.HyperLink = Nothing
        Me.Label31.Left = 5.334!
        Me.Label31.Name = "Label31"
        Me.Label31.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label31.Text = "Fødselsnummer (11 siffer)"
        Me.Label31.Top = 2.272!
        Me.Label31.Width = 1.792!
        '
        'Label29
        '
        Me.Label29.Height = 0.1699312!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 0.5729168!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label29.Text = "Etternavn, fornavn"
        Me.Label29.Top = 2.272195!
        Me.Label29.Width = 1.770833!
        '
        'lblCounty
        '
        Me.lblCounty.Height = 0.1736111!
        Me.lblCounty.HyperLink = Nothing
        Me.lblCounty.Left = 5.334!
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.Style = "font-size: 11.5pt"
        Me.lblCounty.Text = Nothing
        Me.lblCounty.Top = 3.0!
        Me.lblCounty.Width = 1.833093!
        '
        'lblSSN
        '
        Me.lblSSN.Height = 0.1736111!
        Me.lblSSN.HyperLink = Nothing
        Me.lblSSN.Left = 5.334!
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Style = "font-size: 11.5pt"
        Me.lblSSN.Text = Nothing
        Me.lblSSN.Top = 2.503543!
        Me.lblSSN.Width = 1.832699!
        '
        'lblIssuedBy
        '
        Me.lblIssuedBy.Height = 0.3150522!
        Me.lblIssuedBy.HyperLink = Nothing
        Me.lblIssuedBy.Left = 2.281174!
        Me.lblIssuedBy.Name = "lblIssuedBy"
        Me.lblIssuedBy.Style = "font-size: 11.5pt"
        Me.lblIssuedBy.Text = Nothing
        Me.lblIssuedBy.Top = 5.175984!
        Me.lblIssuedBy.Width = 4.864583!
        '
        'lblName
        '
        Me.lblName.Height = 0.1736111!
        Me.lblName.HyperLink = Nothing
        Me.lblName.Left = 0.5728347!
        Me.lblName.Name = "lblName"
        Me.lblName.Style = "font-size: 11.5pt"
        Me.lblName.Text = Nothing
        Me.lblName.Top = 2.503543!
        Me.lblName.Width = 4.625166!
        '
        'lblTitle1
        '
        Me.lblTitle1.Height = 0.975!
        Me.lblTitle1.HyperLink = Nothing
        Me.lblTitle1.Left = 0.522!
        Me.lblTitle1.Name = "lblTitle1"
        Me.lblTitle1.Style = "font-family: Small Fonts; font-size: 8.25pt"
        Me.lblTitle1.Text = resources.GetString("lblTitle1.Text")
        Me.lblTitle1.Top = 1.035!
        Me.lblTitle1.Width = 3.227!
        '
        'Line145
        '
        Me.Line145.Height = 1.019143!
        Me.Line145.Left = 5.271!
        Me.Line145.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line145.LineWeight = 1.0!
        Me.Line145.Name = "Line145"
        Me.Line145.Top = 2.272!
        Me.Line145.Width = 0.0!
        Me.Line145.X1 = 5.271!
        Me.Line145.X2 = 5.271!
        Me.Line145.Y1 = 2.272!
        Me.Line145.Y2 = 3.291143!
        '
        'Label20
        '
        Me.Label20.Height = 0.6620001!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 3.844!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-size: 18pt; font-weight: bold"
        Me.Label20.Text = "Skjema for tannbehandling § 5-6 og 5-6a"
        Me.Label20.Top = 0.125!
        Me.Label20.Width = 3.372!
        '
        'Line155
        '
        Me.Line155.Height = 2.243553!
        Me.Line155.Left = 0.5104168!
        Me.Line155.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line155.LineWeight = 1.0!
        Me.Line155.Name = "Line155"
        Me.Line155.Top = 2.272195!
        Me.Line155.Width = 0.0!
        Me.Line155.X1 = 0.5104168!
        Me.Line155.X2 = 0.5104168!
        Me.Line155.Y1 = 2.272195!
        Me.Line155.Y2 = 4.515748!
        '
        'Line156
        '
        Me.Line156.Height = 2.243553!
        Me.Line156.Left = 7.203!
        Me.Line156.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line156.LineWeight = 1.0!
        Me.Line156.Name = "Line156"
        Me.Line156.Top = 2.272195!
        Me.Line156.Width = 0.0!
        Me.Line156.X1 = 7.203!
        Me.Line156.X2 = 7.203!
        Me.Line156.Y1 = 2.272195!
        Me.Line156.Y2 = 4.515748!
        '
        'Label28
        '
        Me.Label28.Height = 0.1736111!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 0.5416668!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = "font-weight: bold"
        Me.Label28.Text = "1 Personopplysninger om pasienten"
        Me.Label28.Top = 2.084695!
        Me.Label28.Width = 3.218334!
        '
        'Label32
        '
        Me.Label32.Height = 0.1908956!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 0.5728347!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label32.Text = "Adresse, postnummer og sted"
        Me.Label32.Top = 2.779528!
        Me.Label32.Width = 1.78125!
        '
        'lblAddress
        '
        Me.lblAddress.Height = 0.1736111!
        Me.lblAddress.HyperLink = Nothing
        Me.lblAddress.Left = 0.5728347!
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Style = "font-size: 11.5pt"
        Me.lblAddress.Text = Nothing
        Me.lblAddress.Top = 3.0!
        Me.lblAddress.Width = 4.625166!
        '
        'Label34
        '
        Me.Label34.Height = 0.1908956!
        Me.Label34.HyperLink = Nothing
        Me.Label34.Left = 5.334!
        Me.Label34.Name = "Label34"
        Me.Label34.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label34.Text = "Kontonummer"
        Me.Label34.Top = 2.78!
        Me.Label34.Width = 1.114583!
        '
        'lblIssueDate
        '
        Me.lblIssueDate.Height = 0.3150522!
        Me.lblIssueDate.HyperLink = Nothing
        Me.lblIssueDate.Left = 0.5728425!
        Me.lblIssueDate.Name = "lblIssueDate"
        Me.lblIssueDate.Style = "font-size: 11.5pt"
        Me.lblIssueDate.Text = Nothing
        Me.lblIssueDate.Top = 5.175984!
        Me.lblIssueDate.Width = 1.65625!
        '
        'Line173
        '
        Me.Line173.Height = 0.5763869!
        Me.Line173.Left = 0.4998425!
        Me.Line173.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line173.LineWeight = 1.0!
        Me.Line173.Name = "Line173"
        Me.Line173.Top = 4.966733!
        Me.Line173.Width = 0.0!
        Me.Line173.X1 = 0.4998425!
        Me.Line173.X2 = 0.4998425!
        Me.Line173.Y1 = 4.966733!
        Me.Line173.Y2 = 5.54312!
        '
        'Line174
        '
        Me.Line174.Height = 0.5763888!
        Me.Line174.Left = 7.202756!
        Me.Line174.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line174.LineWeight = 1.0!
        Me.Line174.Name = "Line174"
        Me.Line174.Top = 4.967717!
        Me.Line174.Width = 0.0!
        Me.Line174.X1 = 7.202756!
        Me.Line174.X2 = 7.202756!
        Me.Line174.Y1 = 4.967717!
        Me.Line174.Y2 = 5.544106!
        '
        'Label51
        '
        Me.Label51.Height = 0.1736111!
        Me.Label51.HyperLink = Nothing
        Me.Label51.Left = 0.5003937!
        Me.Label51.Name = "Label51"
        Me.Label51.Style = "font-weight: bold"
        Me.Label51.Text = "2. Egenandelstak 2 "
        Me.Label51.Top = 4.566929!
        Me.Label51.Width = 1.37475!
        '
        'Label52
        '
        Me.Label52.Height = 0.2092515!
        Me.Label52.HyperLink = Nothing
        Me.Label52.Left = 0.5728425!
        Me.Label52.Name = "Label52"
        Me.Label52.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label52.Text = "Utstedt dato"
        Me.Label52.Top = 4.966733!
        Me.Label52.Width = 1.510417!
        '
        'Label53
        '
        Me.Label53.Height = 0.2083643!
        Me.Label53.HyperLink = Nothing
        Me.Label53.Left = 2.291175!
        Me.Label53.Name = "Label53"
        Me.Label53.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label53.Text = "Utstedt av"
        Me.Label53.Top = 4.96762!
        Me.Label53.Width = 3.333333!
        '
        'Line171
        '
        Me.Line171.Height = 0.0!
        Me.Line171.Left = 0.5102594!
        Me.Line171.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line171.LineWeight = 1.0!
        Me.Line171.Name = "Line171"
        Me.Line171.Top = 4.967732!
        Me.Line171.Width = 6.692584!
        Me.Line171.X1 = 0.5102594!
        Me.Line171.X2 = 7.202843!
        Me.Line171.Y1 = 4.967732!
        Me.Line171.Y2 = 4.967732!
        '
        'Line176
        '
        Me.Line176.Height = 0.5763893!
        Me.Line176.Left = 2.254175!
        Me.Line176.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line176.LineWeight = 1.0!
        Me.Line176.Name = "Line176"
        Me.Line176.Top = 4.96762!
        Me.Line176.Width = 0.0!
        Me.Line176.X1 = 2.254175!
        Me.Line176.X2 = 2.254175!
        Me.Line176.Y1 = 4.96762!
        Me.Line176.Y2 = 5.544009!
        '
        'lblTitle2
        '
        Me.lblTitle2.Height = 1.248!
        Me.lblTitle2.HyperLink = Nothing
        Me.lblTitle2.Left = 3.844!
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Style = "font-family: Small Fonts; font-size: 8.25pt"
        Me.lblTitle2.Text = resources.GetString("lblTitle2.Text")
        Me.lblTitle2.Top = 0.952!
        Me.lblTitle2.Width = 3.189!
        '
        'Line184
        '
        Me.Line184.Height = 0.0!
        Me.Line184.Left = 0.5104168!
        Me.Line184.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line184.LineWeight = 1.0!
        Me.Line184.Name = "Line184"
        Me.Line184.Top = 4.515748!
        Me.Line184.Width = 6.692583!
        Me.Line184.X1 = 0.5104168!
        Me.Line184.X2 = 7.203!
        Me.Line184.Y1 = 4.515748!
        Me.Line184.Y2 = 4.515748!
        '
        'lblICD10
        '
        Me.lblICD10.Height = 0.1736111!
        Me.lblICD10.HyperLink = Nothing
        Me.lblICD10.Left = 5.75!
        Me.lblICD10.Name = "lblICD10"
        Me.lblICD10.Style = "font-size: 11.5pt"
        Me.lblICD10.Text = Nothing
        Me.lblICD10.Top = 4.284646!
        Me.lblICD10.Width = 1.395833!
        '
        'Label67
        '
        Me.Label67.Height = 0.1696854!
        Me.Label67.HyperLink = Nothing
        Me.Label67.Left = 0.534252!
        Me.Label67.Name = "Label67"
        Me.Label67.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label67.Text = "Diagnose som utløser stønadsrett"
        Me.Label67.Top = 4.022835!
        Me.Label67.Width = 2.364567!
        '
        'lblDiagnosis
        '
        Me.lblDiagnosis.Height = 0.2606225!
        Me.lblDiagnosis.HyperLink = Nothing
        Me.lblDiagnosis.Left = 0.534252!
        Me.lblDiagnosis.Name = "lblDiagnosis"
        Me.lblDiagnosis.Style = "font-size: 11.25pt"
        Me.lblDiagnosis.Text = Nothing
        Me.lblDiagnosis.Top = 4.244489!
        Me.lblDiagnosis.Width = 5.072834!
        '
        'Label69
        '
        Me.Label69.Height = 0.1696854!
        Me.Label69.HyperLink = Nothing
        Me.Label69.Left = 5.75!
        Me.Label69.Name = "Label69"
        Me.Label69.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label69.Text = "ICD-10"
        Me.Label69.Top = 4.022835!
        Me.Label69.Width = 1.114583!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.5104168!
        Me.Line2.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 2.758711!
        Me.Line2.Width = 6.692583!
        Me.Line2.X1 = 0.5104168!
        Me.Line2.X2 = 7.203!
        Me.Line2.Y1 = 2.758711!
        Me.Line2.Y2 = 2.758711!
        '
        'Line158
        '
        Me.Line158.Height = 0.0!
        Me.Line158.Left = 0.5104168!
        Me.Line158.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line158.LineWeight = 1.0!
        Me.Line158.Name = "Line158"
        Me.Line158.Top = 3.293077!
        Me.Line158.Width = 6.692583!
        Me.Line158.X1 = 0.5104168!
        Me.Line158.X2 = 7.203!
        Me.Line158.Y1 = 3.293077!
        Me.Line158.Y2 = 3.293077!
        '
        'Line66
        '
        Me.Line66.Height = 0.0!
        Me.Line66.Left = 0.5104168!
        Me.Line66.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line66.LineWeight = 1.0!
        Me.Line66.Name = "Line66"
        Me.Line66.Top = 2.272195!
        Me.Line66.Width = 6.692583!
        Me.Line66.X1 = 0.5104168!
        Me.Line66.X2 = 7.203!
        Me.Line66.Y1 = 2.272195!
        Me.Line66.Y2 = 2.272195!
        '
        'Label72
        '
        Me.Label72.Height = 0.23!
        Me.Label72.HyperLink = Nothing
        Me.Label72.Left = 0.5098426!
        Me.Label72.Name = "Label72"
        Me.Label72.Style = "font-weight: bold"
        Me.Label72.Text = "3. Stønadskravet gjelder denne tilstanden"
        Me.Label72.Top = 5.752733!
        Me.Label72.Width = 2.905158!
        '
        'Label73
        '
        Me.Label73.Height = 0.1740005!
        Me.Label73.HyperLink = Nothing
        Me.Label73.Left = 0.5874259!
        Me.Label73.Name = "Label73"
        Me.Label73.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label73.Text = "1. Sjelden medisinsk tilstand"
        Me.Label73.Top = 6.1374!
        Me.Label73.Width = 2.36!
        '
        'Label74
        '
        Me.Label74.Height = 0.2438338!
        Me.Label74.HyperLink = Nothing
        Me.Label74.Left = 0.5874259!
        Me.Label74.Name = "Label74"
        Me.Label74.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label74.Text = "2. Leppe-kjeve-ganespalte"
        Me.Label74.Top = 6.635567!
        Me.Label74.Width = 2.828!
        '
        'Shape11
        '
        Me.Shape11.BackColor = System.Drawing.Color.White
        Me.Shape11.Height = 0.1736111!
        Me.Shape11.Left = 3.530816!
        Me.Shape11.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape11.Name = "Shape11"
        Me.Shape11.RoundingRadius = 9.999999!
        Me.Shape11.Top = 6.884511!
        Me.Shape11.Width = 0.1736111!
        '
        'Shape12
        '
        Me.Shape12.BackColor = System.Drawing.Color.White
        Me.Shape12.Height = 0.1770833!
        Me.Shape12.Left = 3.527344!
        Me.Shape12.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape12.Name = "Shape12"
        Me.Shape12.RoundingRadius = 9.999999!
        Me.Shape12.Top = 7.150483!
        Me.Shape12.Width = 0.1770833!
        '
        'Label77
        '
        Me.Label77.Height = 0.2599174!
        Me.Label77.HyperLink = Nothing
        Me.Label77.Left = 0.5874259!
        Me.Label77.Name = "Label77"
        Me.Label77.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label77.Text = "3. Svulster i munnhulen, m.m"
        Me.Label77.Top = 6.879484!
        Me.Label77.Width = 2.828!
        '
        'Label78
        '
        Me.Label78.Height = 0.2705!
        Me.Label78.HyperLink = Nothing
        Me.Label78.Left = 0.5874259!
        Me.Label78.Name = "Label78"
        Me.Label78.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label78.Text = "4. Infeksjonsforebyggende behandling"
        Me.Label78.Top = 7.139901!
        Me.Label78.Width = 2.828!
        '
        'Shape13
        '
        Me.Shape13.BackColor = System.Drawing.Color.White
        Me.Shape13.Height = 0.1736111!
        Me.Shape13.Left = 3.530816!
        Me.Shape13.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape13.Name = "Shape13"
        Me.Shape13.RoundingRadius = 9.999999!
        Me.Shape13.Top = 7.419928!
        Me.Shape13.Width = 0.1736111!
        '
        'Shape14
        '
        Me.Shape14.BackColor = System.Drawing.Color.White
        Me.Shape14.Height = 0.1770833!
        Me.Shape14.Left = 3.527344!
        Me.Shape14.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape14.Name = "Shape14"
        Me.Shape14.RoundingRadius = 9.999999!
        Me.Shape14.Top = 8.103737!
        Me.Shape14.Width = 0.1770833!
        '
        'Label81
        '
        Me.Label81.Height = 0.3746673!
        Me.Label81.HyperLink = Nothing
        Me.Label81.Left = 0.5874259!
        Me.Label81.Name = "Label81"
        Me.Label81.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label81.Text = "5. Sykdommer og anomalier i munn og " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    kjeve"
        Me.Label81.Top = 7.410734!
        Me.Label81.Width = 2.828!
        '
        'Shape15
        '
        Me.Shape15.BackColor = System.Drawing.Color.White
        Me.Shape15.Height = 0.1736111!
        Me.Shape15.Left = 3.530816!
        Me.Shape15.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape15.Name = "Shape15"
        Me.Shape15.RoundingRadius = 9.999999!
        Me.Shape15.Top = 8.483248!
        Me.Shape15.Width = 0.1736111!
        '
        'Shape16
        '
        Me.Shape16.BackColor = System.Drawing.Color.White
        Me.Shape16.Height = 0.1770833!
        Me.Shape16.Left = 3.527344!
        Me.Shape16.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Shape16.Name = "Shape16"
        Me.Shape16.RoundingRadius = 9.999999!
        Me.Shape16.Top = 8.995758!
        Me.Shape16.Width = 0.1770833!
        '
        'Label86
        '
        Me.Label86.Height = 0.180249!
        Me.Label86.HyperLink = Nothing
        Me.Label86.Left = 0.5874271!
        Me.Label86.Name = "Label86"
        Me.Label86.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label86.Text = "7. Tannutviklingsforstyrrelser"
        Me.Label86.Top = 8.736753!
        Me.Label86.Width = 2.828!
        '
        'ImageSvulster
        '
        Me.ImageSvulster.Height = 0.1354167!
        Me.ImageSvulster.HyperLink = Nothing
        Me.ImageSvulster.ImageData = CType(resources.GetObject("ImageSvulster.ImageData"), System.IO.Stream)
        Me.ImageSvulster.Left = 3.55!
        Me.ImageSvulster.LineColor = System.Drawing.Color.Black
        Me.ImageSvulster.LineWeight = 1.0!
        Me.ImageSvulster.Name = "ImageSvulster"
        Me.ImageSvulster.Top = 6.897638!
        Me.ImageSvulster.Visible = False
        Me.ImageSvulster.Width = 0.1354167!
        '
        'Label89
        '
        Me.Label89.Height = 0.23!
        Me.Label89.HyperLink = Nothing
        Me.Label89.Left = 0.5874259!
        Me.Label89.Name = "Label89"
        Me.Label89.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label89.Text = "6. Periodontitt"
        Me.Label89.Top = 7.785399!
        Me.Label89.Width = 2.36!
        '
        'ImageInfektionsForebygg
        '
        Me.ImageInfektionsForebygg.Height = 0.1354167!
        Me.ImageInfektionsForebygg.HyperLink = Nothing
        Me.ImageInfektionsForebygg.ImageData = CType(resources.GetObject("ImageInfektionsForebygg.ImageData"), System.IO.Stream)
        Me.ImageInfektionsForebygg.Left = 3.549842!
        Me.ImageInfektionsForebygg.LineColor = System.Drawing.Color.Black
        Me.ImageInfektionsForebygg.LineWeight = 1.0!
        Me.ImageInfektionsForebygg.Name = "ImageInfektionsForebygg"
        Me.ImageInfektionsForebygg.Top = 7.158049!
        Me.ImageInfektionsForebygg.Visible = False
        Me.ImageInfektionsForebygg.Width = 0.1354167!
        '
        'ImagePerdoA
        '
        Me.ImagePerdoA.Height = 0.1354167!
        Me.ImagePerdoA.HyperLink = Nothing
        Me.ImagePerdoA.ImageData = CType(resources.GetObject("ImagePerdoA.ImageData"), System.IO.Stream)
        Me.ImagePerdoA.Left = 3.549842!
        Me.ImagePerdoA.LineColor = System.Drawing.Color.Black
        Me.ImagePerdoA.LineWeight = 1.0!
        Me.ImagePerdoA.Name = "ImagePerdoA"
        Me.ImagePerdoA.Top = 8.124588!
        Me.ImagePerdoA.Visible = False
        Me.ImagePerdoA.Width = 0.1354167!
        '
        'ImageAnomali
        '
        Me.ImageAnomali.Height = 0.1354167!
        Me.ImageAnomali.HyperLink = Nothing
        Me.ImageAnomali.ImageData = CType(resources.GetObject("ImageAnomali.ImageData"), System.IO.Stream)
        Me.ImageAnomali.Left = 3.549842!
        Me.ImageAnomali.LineColor = System.Drawing.Color.Black
        Me.ImageAnomali.LineWeight = 1.0!
        Me.ImageAnomali.Name = "ImageAnomali"
        Me.ImageAnomali.Top = 7.428915!
        Me.ImageAnomali.Visible = False
        Me.ImageAnomali.Width = 0.1354167!
        '
        'ImagePerdoB
        '
        Me.ImagePerdoB.Height = 0.1354167!
        Me.ImagePerdoB.HyperLink = Nothing
        Me.ImagePerdoB.ImageData = CType(resources.GetObject("ImagePerdoB.ImageData"), System.IO.Stream)
        Me.ImagePerdoB.Left = 3.54!
        Me.ImagePerdoB.LineColor = System.Drawing.Color.Black
        Me.ImagePerdoB.LineWeight = 1.0!
        Me.ImagePerdoB.Name = "ImagePerdoB"
        Me.ImagePerdoB.Top = 8.5!
        Me.ImagePerdoB.Visible = False
        Me.ImagePerdoB.Width = 0.1354167!
        '
        'ImageBittAnomaliExam
        '
        Me.ImageBittAnomaliExam.Height = 0.1354167!
        Me.ImageBittAnomaliExam.HyperLink = Nothing
        Me.ImageBittAnomaliExam.ImageData = CType(resources.GetObject("ImageBittAnomaliExam.ImageData"), System.IO.Stream)
        Me.ImageBittAnomaliExam.Left = 3.55!
        Me.ImageBittAnomaliExam.LineColor = System.Drawing.Color.Black
        Me.ImageBittAnomaliExam.LineWeight = 1.0!
        Me.ImageBittAnomaliExam.Name = "ImageBittAnomaliExam"
        Me.ImageBittAnomaliExam.Top = 9.012993!
        Me.ImageBittAnomaliExam.Visible = False
        Me.ImageBittAnomaliExam.Width = 0.1354167!
        '
        'Label90
        '
        Me.Label90.Height = 0.2113339!
        Me.Label90.HyperLink = Nothing
        Me.Label90.Left = 0.5874271!
        Me.Label90.Name = "Label90"
        Me.Label90.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label90.Text = "8. Bittanomalier"
        Me.Label90.Top = 8.950424!
        Me.Label90.Width = 1.518!
        '
        'Label93
        '
        Me.Label93.Height = 0.2114172!
        Me.Label93.HyperLink = Nothing
        Me.Label93.Left = 2.022835!
        Me.Label93.Name = "Label93"
        Me.Label93.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label93.Text = "Undersøkelse"
        Me.Label93.Top = 8.950395!
        Me.Label93.Width = 0.9755907!
        '
        'Label94
        '
        Me.Label94.Height = 0.1354167!
        Me.Label94.HyperLink = Nothing
        Me.Label94.Left = 0.75467!
        Me.Label94.Name = "Label94"
        Me.Label94.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label94.Text = "A"
        Me.Label94.Top = 9.202346!
        Me.Label94.Width = 0.1666667!
        '
        'Label95
        '
        Me.Label95.Height = 0.1458333!
        Me.Label95.HyperLink = Nothing
        Me.Label95.Left = 0.75467!
        Me.Label95.Name = "Label95"
        Me.Label95.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label95.Text = "B"
        Me.Label95.Top = 9.462764!
        Me.Label95.Width = 0.1666667!
        '
        'Label96
        '
        Me.Label96.Height = 0.15625!
        Me.Label96.HyperLink = Nothing
        Me.Label96.Left = 0.974251!
        Me.Label96.Name = "Label96"
        Me.Label96.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label96.Text = "100 %"
        Me.Label96.Top = 9.202682!
        Me.Label96.Width = 0.3541667!
        '
        'Label97
        '
        Me.Label97.Height = 0.15625!
        Me.Label97.HyperLink = Nothing
        Me.Label97.Left = 0.963833!
        Me.Label97.Name = "Label97"
        Me.Label97.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label97.Text = "75 %"
        Me.Label97.Top = 9.442264!
        Me.Label97.Width = 0.34375!
        '
        'Label98
        '
        Me.Label98.Height = 0.1354167!
        Me.Label98.HyperLink = Nothing
        Me.Label98.Left = 0.75467!
        Me.Label98.Name = "Label98"
        Me.Label98.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label98.Text = "C"
        Me.Label98.Top = 9.733596!
        Me.Label98.Width = 0.1666667!
        '
        'Label100
        '
        Me.Label100.Height = 0.15625!
        Me.Label100.HyperLink = Nothing
        Me.Label100.Left = 0.974251!
        Me.Label100.Name = "Label100"
        Me.Label100.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label100.Text = "40 %"
        Me.Label100.Top = 9.723514!
        Me.Label100.Width = 0.3125!
        '
        'Label103
        '
        Me.Label103.Height = 0.2080005!
        Me.Label103.HyperLink = Nothing
        Me.Label103.Left = 0.5874259!
        Me.Label103.Name = "Label103"
        Me.Label103.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
        Me.Label103.Text = "9. Attrisjon/erosjon"
        Me.Label103.Top = 9.995424!
        Me.Label103.Width = 2.36!
        '
        'Image11
        '
        Me.Image11.Height = 0.1388889!
        Me.Image11.HyperLink = Nothing
        Me.Image11.ImageData = CType(resources.GetObject("Image11.ImageData"), System.IO.Stream)
        Me.Image11.Left = 1.405212!
        Me.Image11.LineColor = System.Drawing.Color.Black
        Me.Image11.LineWeight = 1.0!
        Me.Image11.Name = "Image11"
        Me.Image11.Top = 9.198533!
        Me.Image11.Visible = False
        Me.Image11.Width = 0.1388889!
        '
        'Image13
        '
        Me.Image13.Height = 0.1388889!
        Me.Image13.HyperLink = Nothing
        Me.Image13.ImageData = CType(resources.GetObject("Image13.ImageData"), System.IO.Stream)
        Me.Image13.Left = 1.415449!
        Me.Image13.LineColor = System.Drawing.Color.Black
        Me.Image13.LineWeight = 1.0!
        Me.Image13.Name = "Image13"
        Me.Image13.Top = 9.479634!
        Me.Image13.Visible = False
        Me.Image13.Width = 0.1388889!
        '
        'ImageAttrition
        '
        Me.ImageAttrition.Height = 0.1388889!
        Me.ImageAttrition.HyperLink = Nothing
        Me.ImageAttrition.ImageData = CType(resources.GetObject("ImageAttrition.ImageData"), System.IO.Stream)
        Me.ImageAttrition.Left = 3.546371!
        Me.ImageAttrition.LineColor = System.Drawing.Color.Black
        Me.ImageAttrition.LineWeight = 1.0!
        Me.ImageAttrition.Name = "ImageAttrition"
        Me.ImageAttrition.Top = 9.995461!
        Me.ImageAttrition.Visible = False
        Me.ImageAttrition.Width = 0.1388889!
        '
        'Label107
        '
        Me.Label107.Height = 0.15625!
        Me.Label107.HyperLink = Nothing
        Me.Label107.Left = 2.183879!
        Me.Label107.Name = "Label107"
        Me.Label107.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label107.Text = "90 %"
        Me.Label107.Top = 9.453131!
        Me.Label107.Width = 0.375!
        '
        'Label108
        '
        Me.Label108.Height = 0.15625!
        Me.Label108.HyperLink = Nothing
        Me.Label108.Left = 2.194295!
        Me.Label108.Name = "Label108"
        Me.Label108.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label108.Text = "60 %"
        Me.Label108.Top = 9.734381!
        Me.Label108.Width = 0.3541667!
        '
        'Image18
        '
        Me.Image18.Height = 0.1388889!
        Me.Image18.HyperLink = Nothing
        Me.Image18.ImageData = CType(resources.GetObject("Image18.ImageData"), System.IO.Stream)
        Me.Image18.Left = 2.743147!
        Me.Image18.LineColor = System.Drawing.Color.Black
        Me.Image18.LineWeight = 1.0!
        Me.Image18.Name = "Image18"
        Me.Image18.Top = 9.480116!
        Me.Image18.Visible = False
        Me.Image18.Width = 0.1388889!
        '
        'Label109
        '
        Me.Label109.Height = 0.2420003!
        Me.Label109.HyperLink = Nothing
        Me.Label109.Left = 4.052427!
        Me.Label109.Name = "Label109"
        Me.Label109.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label109.Text = "10. Hyposalivasjon"
        Me.Label109.Top = 6.1584!
        Me.Label109.Width = 2.645!
        '
        'Label110
        '
        Me.Label110.Height = 0.3805836!
        Me.Label110.HyperLink = Nothing
        Me.Label110.Left = 4.052427!
        Me.Label110.Name = "Label110"
        Me.Label110.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label110.Text = "11. Allergiske reaksjoner mot " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      tannrestaureringsmateriale"
        Me.Label110.Top = 6.418817!
        Me.Label110.Width = 2.645!
        '
        'Label113
        '
        Me.Label113.Height = 0.193!
        Me.Label113.HyperLink = Nothing
        Me.Label113.Left = 4.052427!
        Me.Label113.Name = "Label113"
        Me.Label113.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label113.Text = "12. Tannskader ved godkjent yrkesskade"
        Me.Label113.Top = 6.8294!
        Me.Label113.Width = 2.645!
        '
        'ImageHypoSaliv
        '
        Me.ImageHypoSaliv.Height = 0.1388889!
        Me.ImageHypoSaliv.HyperLink = Nothing
        Me.ImageHypoSaliv.ImageData = CType(resources.GetObject("ImageHypoSaliv.ImageData"), System.IO.Stream)
        Me.ImageHypoSaliv.Left = 6.906428!
        Me.ImageHypoSaliv.LineColor = System.Drawing.Color.Black
        Me.ImageHypoSaliv.LineWeight = 1.0!
        Me.ImageHypoSaliv.Name = "ImageHypoSaliv"
        Me.ImageHypoSaliv.Top = 6.14545!
        Me.ImageHypoSaliv.Visible = False
        Me.ImageHypoSaliv.Width = 0.1388893!
        '
        'ImageAllergi
        '
        Me.ImageAllergi.Height = 0.1388889!
        Me.ImageAllergi.HyperLink = Nothing
        Me.ImageAllergi.ImageData = CType(resources.GetObject("ImageAllergi.ImageData"), System.IO.Stream)
        Me.ImageAllergi.Left = 6.906536!
        Me.ImageAllergi.LineColor = System.Drawing.Color.Black
        Me.ImageAllergi.LineWeight = 1.0!
        Me.ImageAllergi.Name = "ImageAllergi"
        Me.ImageAllergi.Top = 6.446238!
        Me.ImageAllergi.Visible = False
        Me.ImageAllergi.Width = 0.1388889!
        '
        'ImageYrkesskade
        '
        Me.ImageYrkesskade.Height = 0.1388889!
        Me.ImageYrkesskade.HyperLink = Nothing
        Me.ImageYrkesskade.ImageData = CType(resources.GetObject("ImageYrkesskade.ImageData"), System.IO.Stream)
        Me.ImageYrkesskade.Left = 6.906428!
        Me.ImageYrkesskade.LineColor = System.Drawing.Color.Black
        Me.ImageYrkesskade.LineWeight = 1.0!
        Me.ImageYrkesskade.Name = "ImageYrkesskade"
        Me.ImageYrkesskade.Top = 6.848598!
        Me.ImageYrkesskade.Visible = False
        Me.ImageYrkesskade.Width = 0.1388889!
        '
        'Label115
        '
        Me.Label115.Height = 0.3840005!
        Me.Label115.HyperLink = Nothing
        Me.Label115.Left = 4.052427!
        Me.Label115.Name = "Label115"
        Me.Label115.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label115.Text = "13. Tannskade ved ulykke, som ikke er" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      yrkesskade"
        Me.Label115.Top = 7.781401!
        Me.Label115.Width = 2.782001!
        '
        'Label116
        '
        Me.Label116.Height = 0.23!
        Me.Label116.HyperLink = Nothing
        Me.Label116.Left = 4.052!
        Me.Label116.Name = "Label116"
        Me.Label116.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label116.Text = "Krigspensjon"
        Me.Label116.Top = 10.08!
        Me.Label116.Width = 2.645!
        '
        'imgKrigsPension
        '
        Me.imgKrigsPension.Height = 0.1388889!
        Me.imgKrigsPension.HyperLink = Nothing
        Me.imgKrigsPension.ImageData = CType(resources.GetObject("imgKrigsPension.ImageData"), System.IO.Stream)
        Me.imgKrigsPension.Left = 6.906001!
        Me.imgKrigsPension.LineColor = System.Drawing.Color.Black
        Me.imgKrigsPension.LineWeight = 1.0!
        Me.imgKrigsPension.Name = "imgKrigsPension"
        Me.imgKrigsPension.Top = 10.09894!
        Me.imgKrigsPension.Visible = False
        Me.imgKrigsPension.Width = 0.1388889!
        '
        'ImageOlyckeOmfattande
        '
        Me.ImageOlyckeOmfattande.Height = 0.1388889!
        Me.ImageOlyckeOmfattande.HyperLink = Nothing
        Me.ImageOlyckeOmfattande.ImageData = CType(resources.GetObject("ImageOlyckeOmfattande.ImageData"), System.IO.Stream)
        Me.ImageOlyckeOmfattande.Left = 6.906428!
        Me.ImageOlyckeOmfattande.LineColor = System.Drawing.Color.Black
        Me.ImageOlyckeOmfattande.LineWeight = 1.0!
        Me.ImageOlyckeOmfattande.Name = "ImageOlyckeOmfattande"
        Me.ImageOlyckeOmfattande.Top = 8.182858!
        Me.ImageOlyckeOmfattande.Visible = False
        Me.ImageOlyckeOmfattande.Width = 0.1388889!
        '
        'ImageTannskadeTrauma
        '
        Me.ImageTannskadeTrauma.Height = 0.1388889!
        Me.ImageTannskadeTrauma.HyperLink = Nothing
        Me.ImageTannskadeTrauma.ImageData = CType(resources.GetObject("ImageTannskadeTrauma.ImageData"), System.IO.Stream)
        Me.ImageTannskadeTrauma.Left = 6.906428!
        Me.ImageTannskadeTrauma.LineColor = System.Drawing.Color.Black
        Me.ImageTannskadeTrauma.LineWeight = 1.0!
        Me.ImageTannskadeTrauma.Name = "ImageTannskadeTrauma"
        Me.ImageTannskadeTrauma.Top = 8.418688!
        Me.ImageTannskadeTrauma.Visible = False
        Me.ImageTannskadeTrauma.Width = 0.1388889!
        '
        'Label121
        '
        Me.Label121.Height = 0.372!
        Me.Label121.HyperLink = Nothing
        Me.Label121.Left = 4.052427!
        Me.Label121.Name = "Label121"
        Me.Label121.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label121.Text = "14. Sterkt nedsatt evne til egenomsorg " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       hos personer som har varig sykdom"
        Me.Label121.Top = 8.79!
        Me.Label121.Width = 2.645!
        '
        'ImageEgenOmsorg
        '
        Me.ImageEgenOmsorg.Height = 0.1388889!
        Me.ImageEgenOmsorg.HyperLink = Nothing
        Me.ImageEgenOmsorg.ImageData = CType(resources.GetObject("ImageEgenOmsorg.ImageData"), System.IO.Stream)
        Me.ImageEgenOmsorg.Left = 6.906428!
        Me.ImageEgenOmsorg.LineColor = System.Drawing.Color.Black
        Me.ImageEgenOmsorg.LineWeight = 1.0!
        Me.ImageEgenOmsorg.Name = "ImageEgenOmsorg"
        Me.ImageEgenOmsorg.Top = 8.944674!
        Me.ImageEgenOmsorg.Visible = False
        Me.ImageEgenOmsorg.Width = 0.1388889!
        '
        'lblTannlegeHpr
        '
        Me.lblTannlegeHpr.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.lblTannlegeHpr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
        Me.lblTannlegeHpr.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.lblTannlegeHpr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
        Me.lblTannlegeHpr.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.lblTannlegeHpr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
        Me.lblTannlegeHpr.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.lblTannlegeHpr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.ThickSolid
        Me.lblTannlegeHpr.Height = 0.2568744!
        Me.lblTannlegeHpr.HyperLink = Nothing
        Me.lblTannlegeHpr.Left = 3.522048!
        Me.lblTannlegeHpr.Name = "lblTannlegeHpr"
        Me.lblTannlegeHpr.Style = "font-size: 11.5pt"
        Me.lblTannlegeHpr.Text = Nothing
        Me.lblTannlegeHpr.Top = 10.52992!
        Me.lblTannlegeHpr.Width = 3.682677!
        '
        'Label125
        '
        Me.Label125.Height = 0.2570004!
        Me.Label125.HyperLink = Nothing
        Me.Label125.Left = 0.5100002!
        Me.Label125.Name = "Label125"
        Me.Label125.Style = "font-size: 11.25pt; font-weight: bold; vertical-align: middle"
        Me.Label125.Text = "4 Samarbeidene tannleges HPR nr."
        Me.Label125.Top = 10.52979!
        Me.Label125.Width = 2.999843!
        '
        'Label143
        '
        Me.Label143.Height = 0.125!
        Me.Label143.HyperLink = Nothing
        Me.Label143.Left = 0.522!
        Me.Label143.Name = "Label143"
        Me.Label143.Style = "font-family: Small Fonts; font-size: 7pt; font-weight: bold"
        Me.Label143.Text = "SKJEMA TIL HELFO:"
        Me.Label143.Top = 0.91!
        Me.Label143.Width = 1.125!
        '
        'Label147
        '
        Me.Label147.Height = 0.15625!
        Me.Label147.HyperLink = Nothing
        Me.Label147.Left = 2.281102!
        Me.Label147.Name = "Label147"
        Me.Label147.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label147.Text = "NEI"
        Me.Label147.Top = 3.764567!
        Me.Label147.Width = 0.375!
        '
        'Label148
        '
        Me.Label148.Height = 0.15625!
        Me.Label148.HyperLink = Nothing
        Me.Label148.Left = 0.6405512!
        Me.Label148.Name = "Label148"
        Me.Label148.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label148.Text = "JA"
        Me.Label148.Top = 3.764567!
        Me.Label148.Width = 0.34375!
        '
        'Label149
        '
        Me.Label149.Height = 0.2291339!
        Me.Label149.HyperLink = Nothing
        Me.Label149.Left = 0.5622048!
        Me.Label149.Name = "Label149"
        Me.Label149.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label149.Text = "Ved bittanomalier, søskenmoderasjon?"
        Me.Label149.Top = 3.327166!
        Me.Label149.Width = 3.093701!
        '
        'Label150
        '
        Me.Label150.Height = 0.15625!
        Me.Label150.HyperLink = Nothing
        Me.Label150.Left = 6.241339!
        Me.Label150.Name = "Label150"
        Me.Label150.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label150.Text = "NEI"
        Me.Label150.Top = 3.764567!
        Me.Label150.Width = 0.375!
        '
        'Label151
        '
        Me.Label151.Height = 0.15625!
        Me.Label151.HyperLink = Nothing
        Me.Label151.Left = 3.811811!
        Me.Label151.Name = "Label151"
        Me.Label151.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label151.Text = "JA"
        Me.Label151.Top = 3.764567!
        Me.Label151.Width = 0.34375!
        '
        'Label152
        '
        Me.Label152.Height = 0.3149606!
        Me.Label152.HyperLink = Nothing
        Me.Label152.Left = 3.738977!
        Me.Label152.Name = "Label152"
        Me.Label152.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label152.Text = "Rettigheter i Den offentlige tannhelsetjenesten til denne behandlingen?"
        Me.Label152.Top = 3.332677!
        Me.Label152.Width = 3.387008!
        '
        'Line226
        '
        Me.Line226.Height = 0.709105!
        Me.Line226.Left = 3.700787!
        Me.Line226.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line226.LineWeight = 1.0!
        Me.Line226.Name = "Line226"
        Me.Line226.Top = 3.293077!
        Me.Line226.Width = 0.0!
        Me.Line226.X1 = 3.700787!
        Me.Line226.X2 = 3.700787!
        Me.Line226.Y1 = 3.293077!
        Me.Line226.Y2 = 4.002182!
        '
        'Line227
        '
        Me.Line227.Height = 0.0!
        Me.Line227.Left = 0.5104168!
        Me.Line227.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line227.LineWeight = 1.0!
        Me.Line227.Name = "Line227"
        Me.Line227.Top = 4.002182!
        Me.Line227.Width = 6.692583!
        Me.Line227.X1 = 0.5104168!
        Me.Line227.X2 = 7.203!
        Me.Line227.Y1 = 4.002182!
        Me.Line227.Y2 = 4.002182!
        '
        'Line228
        '
        Me.Line228.Height = 0.513566!
        Me.Line228.Left = 5.729167!
        Me.Line228.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line228.LineWeight = 1.0!
        Me.Line228.Name = "Line228"
        Me.Line228.Top = 4.002182!
        Me.Line228.Width = 0.0!
        Me.Line228.X1 = 5.729167!
        Me.Line228.X2 = 5.729167!
        Me.Line228.Y1 = 4.002182!
        Me.Line228.Y2 = 4.515748!
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.White
        Me.Shape1.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.Shape1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape1.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.Shape1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape1.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.Shape1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape1.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.Shape1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape1.Height = 0.1770833!
        Me.Shape1.Left = 6.887!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 9.850001!
        Me.Shape1.Width = 0.1770833!
        '
        'Label1
        '
        Me.Label1.Height = 0.2299975!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 4.052!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label1.Text = "Røntgen rekvirert av lege"
        Me.Label1.Top = 9.850001!
        Me.Label1.Width = 2.645!
        '
        'imgXray
        '
        Me.imgXray.Height = 0.1388889!
        Me.imgXray.HyperLink = Nothing
        Me.imgXray.ImageData = CType(resources.GetObject("imgXray.ImageData"), System.IO.Stream)
        Me.imgXray.Left = 6.906001!
        Me.imgXray.LineColor = System.Drawing.Color.Black
        Me.imgXray.LineWeight = 1.0!
        Me.imgXray.Name = "imgXray"
        Me.imgXray.Top = 9.869014!
        Me.imgXray.Visible = False
        Me.imgXray.Width = 0.1388889!
        '
        'Picture1
        '
        Me.Picture1.Height = 0.485!
        Me.Picture1.ImageData = CType(resources.GetObject("Picture1.ImageData"), System.IO.Stream)
        Me.Picture1.Left = 0.5!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.Picture1.Top = 0.0!
        Me.Picture1.Width = 1.5555!
        '
        'Label6
        '
        Me.Label6.Height = 0.125!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 3.844!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-family: Small Fonts; font-size: 7pt; font-weight: bold"
        Me.Label6.Text = "SKJEMA TIL PASIENTEN:"
        Me.Label6.Top = 0.7870001!
        Me.Label6.Width = 2.073!
        '
        'Label7
        '
        Me.Label7.Height = 0.2!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 1.886144!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = ""
        Me.Label7.Text = "(fylles bare ut dersom pasienten både har frikort egenandelstak 2 og"
        Me.Label7.Top = 4.567235!
        Me.Label7.Width = 5.286!
        '
        'Label8
        '
        Me.Label8.Height = 0.2!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.5001441!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = ""
        Me.Label8.Text = "behandlingen gjelder tilstand/kategori 5, 6 eller 8)"
        Me.Label8.Top = 4.740235!
        Me.Label8.Width = 6.672!
        '
        'Line175
        '
        Me.Line175.Height = 0.0002760887!
        Me.Line175.Left = 0.4998425!
        Me.Line175.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line175.LineWeight = 1.0!
        Me.Line175.Name = "Line175"
        Me.Line175.Top = 5.543733!
        Me.Line175.Width = 6.704881!
        Me.Line175.X1 = 0.4998425!
        Me.Line175.X2 = 7.204724!
        Me.Line175.Y1 = 5.543733!
        Me.Line175.Y2 = 5.544009!
        '
        'Label10
        '
        Me.Label10.Height = 0.211!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0.746426!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label10.Text = "Oppgi kode fra SMT-listen"
        Me.Label10.Top = 6.3764!
        Me.Label10.Width = 1.805!
        '
        'txtVedtaktsDatoNav
        '
        Me.txtVedtaktsDatoNav.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.txtVedtaktsDatoNav.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtVedtaktsDatoNav.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.txtVedtaktsDatoNav.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtVedtaktsDatoNav.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.txtVedtaktsDatoNav.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtVedtaktsDatoNav.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.txtVedtaktsDatoNav.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtVedtaktsDatoNav.Height = 0.2!
        Me.txtVedtaktsDatoNav.Left = 5.426843!
        Me.txtVedtaktsDatoNav.Name = "txtVedtaktsDatoNav"
        Me.txtVedtaktsDatoNav.Style = "background-color: White"
        Me.txtVedtaktsDatoNav.Text = Nothing
        Me.txtVedtaktsDatoNav.Top = 7.0594!
        Me.txtVedtaktsDatoNav.Width = 1.637668!
        '
        'Label9
        '
        Me.Label9.Height = 0.2189999!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 4.269427!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label9.Text = "Tenner omfattet av NAV-vedtaket"
        Me.Label9.Top = 7.2974!
        Me.Label9.Width = 2.149!
        '
        'txtTeethNav
        '
        Me.txtTeethNav.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.txtTeethNav.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTeethNav.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.txtTeethNav.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTeethNav.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.txtTeethNav.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTeethNav.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.txtTeethNav.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTeethNav.Height = 0.2!
        Me.txtTeethNav.Left = 4.269427!
        Me.txtTeethNav.Name = "txtTeethNav"
        Me.txtTeethNav.Style = "background-color: White"
        Me.txtTeethNav.Text = Nothing
        Me.txtTeethNav.Top = 7.516402!
        Me.txtTeethNav.Width = 2.795!
        '
        'Label12
        '
        Me.Label12.Height = 0.1879998!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 4.269511!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label12.Text = "Vedtaksdato NAV"
        Me.Label12.Top = 7.0594!
        Me.Label12.Width = 1.136332!
        '
        'Shape2
        '
        Me.Shape2.BackColor = System.Drawing.Color.White
        Me.Shape2.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.Shape2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape2.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.Shape2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape2.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.Shape2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape2.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.Shape2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Shape2.Height = 0.1770833!
        Me.Shape2.Left = 6.886999!
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        Me.Shape2.Top = 9.563034!
        Me.Shape2.Width = 0.1770833!
        '
        'imgTadlegeErklaringYrkesskade
        '
        Me.imgTadlegeErklaringYrkesskade.Height = 0.1388889!
        Me.imgTadlegeErklaringYrkesskade.HyperLink = Nothing
        Me.imgTadlegeErklaringYrkesskade.ImageData = CType(resources.GetObject("imgTadlegeErklaringYrkesskade.ImageData"), System.IO.Stream)
        Me.imgTadlegeErklaringYrkesskade.Left = 6.906!
        Me.imgTadlegeErklaringYrkesskade.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.imgTadlegeErklaringYrkesskade.LineWeight = 1.0!
        Me.imgTadlegeErklaringYrkesskade.Name = "imgTadlegeErklaringYrkesskade"
        Me.imgTadlegeErklaringYrkesskade.Top = 9.582001!
        Me.imgTadlegeErklaringYrkesskade.Visible = False
        Me.imgTadlegeErklaringYrkesskade.Width = 0.1388889!
        '
        'RichTextBox1
        '
        Me.RichTextBox1.AutoReplaceFields = True
        Me.RichTextBox1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.RichTextBox1.Height = 0.3860002!
        Me.RichTextBox1.Left = 0.7094272!
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.RTF = resources.GetString("RichTextBox1.RTF")
        Me.RichTextBox1.Top = 8.071735!
        Me.RichTextBox1.Width = 2.323!
        '
        'RichTextBox2
        '
        Me.RichTextBox2.AutoReplaceFields = True
        Me.RichTextBox2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.RichTextBox2.Height = 0.257!
        Me.RichTextBox2.Left = 0.7064273!
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.RTF = resources.GetString("RichTextBox2.RTF")
        Me.RichTextBox2.Top = 8.457748!
        Me.RichTextBox2.Width = 2.199!
        '
        'RichTextBox3
        '
        Me.RichTextBox3.AutoReplaceFields = True
        Me.RichTextBox3.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.RichTextBox3.Height = 0.2360001!
        Me.RichTextBox3.Left = 4.269427!
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.RTF = resources.GetString("RichTextBox3.RTF")
        Me.RichTextBox3.Top = 8.182405!
        Me.RichTextBox3.Width = 2.282385!
        '
        'RichTextBox4
        '
        Me.RichTextBox4.AutoReplaceFields = True
        Me.RichTextBox4.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.RichTextBox4.Height = 0.3775!
        Me.RichTextBox4.Left = 4.269427!
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.RTF = resources.GetString("RichTextBox4.RTF")
        Me.RichTextBox4.Top = 8.399414!
        Me.RichTextBox4.Width = 2.293015!
        '
        'Label11
        '
        Me.Label11.Height = 0.23!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 3.267!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label11.Text = "(oppgi kun ett punkt per skjema)"
        Me.Label11.Top = 5.762!
        Me.Label11.Width = 3.542!
        '
        'txtListedSmtCode
        '
        Me.txtListedSmtCode.Border.BottomColor = System.Drawing.SystemColors.HotTrack
        Me.txtListedSmtCode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtListedSmtCode.Border.LeftColor = System.Drawing.SystemColors.HotTrack
        Me.txtListedSmtCode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtListedSmtCode.Border.RightColor = System.Drawing.SystemColors.HotTrack
        Me.txtListedSmtCode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtListedSmtCode.Border.TopColor = System.Drawing.SystemColors.HotTrack
        Me.txtListedSmtCode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtListedSmtCode.Height = 0.2110002!
        Me.txtListedSmtCode.Left = 2.551426!
        Me.txtListedSmtCode.Name = "txtListedSmtCode"
        Me.txtListedSmtCode.Style = "background-color: White"
        Me.txtListedSmtCode.Text = Nothing
        Me.txtListedSmtCode.Top = 6.3764!
        Me.txtListedSmtCode.Width = 1.153001!
        '
        'Shape43
        '
        Me.Shape43.BackColor = System.Drawing.Color.White
        Me.Shape43.Height = 0.1736111!
        Me.Shape43.Left = 3.530816!
        Me.Shape43.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Shape43.Name = "Shape43"
        Me.Shape43.RoundingRadius = 9.999999!
        Me.Shape43.Top = 8.719358!
        Me.Shape43.Width = 0.1736111!
        '
        'ImageTUF
        '
        Me.ImageTUF.Height = 0.1354167!
        Me.ImageTUF.HyperLink = Nothing
        Me.ImageTUF.ImageData = CType(resources.GetObject("ImageTUF.ImageData"), System.IO.Stream)
        Me.ImageTUF.Left = 3.55!
        Me.ImageTUF.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ImageTUF.LineWeight = 1.0!
        Me.ImageTUF.Name = "ImageTUF"
        Me.ImageTUF.Top = 8.74!
        Me.ImageTUF.Visible = False
        Me.ImageTUF.Width = 0.1354167!
        '
        'Shape44
        '
        Me.Shape44.BackColor = System.Drawing.Color.White
        Me.Shape44.Height = 0.1770833!
        Me.Shape44.Left = 6.887!
        Me.Shape44.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Shape44.Name = "Shape44"
        Me.Shape44.RoundingRadius = 9.999999!
        Me.Shape44.Top = 9.223001!
        Me.Shape44.Width = 0.1770833!
        '
        'Label18
        '
        Me.Label18.Height = 0.2400012!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 4.052!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-size: 10pt; vertical-align: bottom; ddo-char-set: 1"
        Me.Label18.Text = "15. Uten egne tenner i underkjeven"
        Me.Label18.Top = 9.16!
        Me.Label18.Width = 2.5!
        '
        'imgTanntap
        '
        Me.imgTanntap.Height = 0.1388889!
        Me.imgTanntap.HyperLink = Nothing
        Me.imgTanntap.ImageData = CType(resources.GetObject("imgTanntap.ImageData"), System.IO.Stream)
        Me.imgTanntap.Left = 6.906001!
        Me.imgTanntap.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.imgTanntap.LineWeight = 1.0!
        Me.imgTanntap.Name = "imgTanntap"
        Me.imgTanntap.Top = 9.241938!
        Me.imgTanntap.Visible = False
        Me.imgTanntap.Width = 0.1388889!
        '
        'Label2
        '
        Me.Label2.Height = 0.3130007!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 4.052!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 10pt; ddo-char-set: 1"
        Me.Label2.Text = "Tannlegeerklæring ved yrkesskade (takst" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "L25 for skje" & _
            "ma NAV13-00.08) "
        Me.Label2.Top = 9.49!
        Me.Label2.Width = 2.757!
        '
        'Label19
        '
        Me.Label19.Height = 0.1965278!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 0.5!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-size: 9pt"
        Me.Label19.Text = "Skjemaet sendes til:"
        Me.Label19.Top = 0.485!
        Me.Label19.Width = 1.188!
        '
        'Label21
        '
        Me.Label21.Height = 0.1965278!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 0.5!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-size: 9pt; font-weight: bold"
        Me.Label21.Text = "HELFO"
        Me.Label21.Top = 0.682!
        Me.Label21.Width = 0.484!
        '
        'Label22
        '
        Me.Label22.Height = 0.177!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 0.9860001!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-size: 9pt"
        Me.Label22.Text = "Postboks 2415, 3104 TØNSBERG "
        Me.Label22.Top = 0.682!
        Me.Label22.Width = 1.979!
        '
        'lblID
        '
        Me.lblID.Height = 0.1770833!
        Me.lblID.HyperLink = Nothing
        Me.lblID.Left = 6.072835!
        Me.lblID.Name = "lblID"
        Me.lblID.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblID.Text = Nothing
        Me.lblID.Top = 0.0!
        Me.lblID.Width = 1.09375!
        '
        'PageHeader1
        '
        Me.PageHeader1.Height = 0.0!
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
        Me.Label13.Top = 0.0!
        Me.Label13.Width = 3.447917!
        '
        'rptNoTRefusjon141
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.3472222!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 7.405512!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font" & _
                    "-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; f" & _
                    "ont-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font" & _
                    "-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        CType(Me.Image36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageLeppeKjeveGane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageMedTilstand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIssuedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIssueDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblICD10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDiagnosis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label78, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label86, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageSvulster, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageInfektionsForebygg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImagePerdoA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageAnomali, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImagePerdoB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageBittAnomaliExam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label93, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label94, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label95, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label96, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label97, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label98, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label103, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageAttrition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label107, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label108, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label109, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label110, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label113, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageHypoSaliv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageAllergi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageYrkesskade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label115, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label116, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgKrigsPension, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageOlyckeOmfattande, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageTannskadeTrauma, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageEgenOmsorg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTannlegeHpr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label125, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label143, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label147, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label148, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label150, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label152, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgXray, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVedtaktsDatoNav, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeethNav, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTadlegeErklaringYrkesskade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtListedSmtCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageTUF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTanntap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
