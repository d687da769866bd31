Partial Public Class rptNoTRefusjon09
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "ActiveReports Designer generated code"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon09))
        CType(Me.txtAntall19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label147, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label148, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label150, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label152, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label154, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape3, Me.Label4, Me.Label5, Me.Label155, Me.Shape37, Me.Shape38, Me.Shape39, Me.Shape40, Me.Image33, Me.Image34, Me.Image35, Me.Image36, Me.Shape31, Me.Shape32, Me.Image27, Me.Image28, Me.ToothLabel, Me.Label140, Me.Label139, Me.Label132, Me.Label131, Me.Label133, Me.Label134, Me.Label136, Me.Shape33, Me.Shape34, Me.Shape35, Me.Shape36, Me.Shape20, Me.Shape22, Me.Image15, Me.Image19, Me.Shape9, Me.Shape10, Me.Shape17, Me.Shape18, Me.Shape19, Me.Shape21, Me.Shape23, Me.Shape24, Me.Shape25, Me.Shape26, Me.Shape27, Me.Shape28, Me.Shape29, Me.Shape30, Me.Image2, Me.Image1, Me.Shape4, Me.Shape5, Me.imgCopyI, Me.imgCopyII, Me.lblDentistPostOffice, Me.Label71, Me.Label31, Me.Label29, Me.lblDentistTel, Me.lblCounty, Me.lblSSN, Me.lblIssuedBy, Me.EntryDateTextLabel, Me.SpecialistInitialsLabel, Me.OperationTextLabel, Me.KelaCodeTextLabel, Me.CostTextLabel, Me.CompensationTextLabel, Me.Label54, Me.Line15, Me.txtText1, Me.lblName, Me.Line12, Me.lblDelI, Me.lblDelII, Me.Line50, Me.txtSumRefund, Me.txtSumOwnRisk, Me.txtDate1, Me.txtDate2, Me.txtDate3, Me.txtDate4, Me.txtDate5, Me.txtDate6, Me.txtDate7, Me.txtDate14, Me.txtDate8, Me.txtDate9, Me.txtDate10, Me.txtDate11, Me.txtDate12, Me.txtDate13, Me.txtRate1, Me.txtRefund1, Me.txtOwnRisk1, Me.txtRate2, Me.txtText2, Me.txtRefund2, Me.txtOwnRisk2, Me.txtRate3, Me.txtText3, Me.txtRefund3, Me.txtOwnRisk3, Me.txtRate4, Me.txtText4, Me.txtRefund4, Me.txtOwnRisk4, Me.txtRate5, Me.txtText5, Me.txtRefund5, Me.txtOwnRisk5, Me.txtRate6, Me.txtText6, Me.txtRefund6, Me.txtOwnRisk6, Me.txtRate7, Me.txtText7, Me.txtRefund7, Me.txtOwnRisk7, Me.txtRate8, Me.txtText8, Me.txtRefund8, Me.txtOwnRisk8, Me.txtRate9, Me.txtText9, Me.txtRefund9, Me.txtOwnRisk9, Me.txtRate10, Me.txtText10, Me.txtRefund10, Me.txtOwnRisk10, Me.txtRate11, Me.txtText11, Me.txtRefund11, Me.txtOwnRisk11, Me.txtRate12, Me.txtText12, Me.txtRefund12, Me.txtOwnRisk12, Me.txtRate13, Me.txtText13, Me.txtRefund13, Me.txtOwnRisk13, Me.txtRate14, Me.txtText14, Me.txtRefund14, Me.txtOwnRisk14, Me.Line80, Me.Line81, Me.Line83, Me.Line84, Me.Line85, Me.Line86, Me.Line87, Me.Line88, Me.Line89, Me.Line90, Me.Line91, Me.Line92, Me.Line10, Me.Line16, Me.Line98, Me.Line37, Me.Line14, Me.Label17, Me.lblTitle1, Me.Line145, Me.Label19, Me.Label20, Me.Label23, Me.Line155, Me.Line156, Me.Label28, Me.Label32, Me.lblAddress, Me.Label34, Me.lblDentistName, Me.Line163, Me.lblDentistAddress, Me.lblIssueDate, Me.Line173, Me.Line174, Me.Label51, Me.Label52, Me.Label53, Me.Line175, Me.Line171, Me.Line176, Me.Label55, Me.Label57, Me.txtSumTotal, Me.Line178, Me.Line180, Me.Label58, Me.Label59, Me.Line182, Me.Line183, Me.Label60, Me.Label61, Me.Label62, Me.Label63, Me.Label64, Me.Label65, Me.lblTitle2, Me.Line184, Me.lblICD10, Me.Label67, Me.lblDiagnosis, Me.Label69, Me.Label70, Me.Line2, Me.Line158, Me.Line66, Me.Line185, Me.Line35, Me.Line186, Me.Line187, Me.Line188, Me.Line189, Me.Line190, Me.txtDate19, Me.txtDate15, Me.txtDate16, Me.txtDate17, Me.txtDate18, Me.txtRate15, Me.txtText15, Me.txtRefund15, Me.txtOwnRisk15, Me.txtRate16, Me.txtText16, Me.txtRefund16, Me.txtOwnRisk16, Me.txtRate17, Me.txtText17, Me.txtRefund17, Me.txtOwnRisk17, Me.txtRate18, Me.txtText18, Me.txtRefund18, Me.txtOwnRisk18, Me.txtRate19, Me.txtText19, Me.txtRefund19, Me.txtOwnRisk19, Me.lblDate, Me.lblID, Me.Line191, Me.Line67, Me.Line13, Me.txtTooth1, Me.txtTooth2, Me.txtTooth3, Me.txtTooth4, Me.txtTooth5, Me.txtTooth6, Me.txtTooth7, Me.txtTooth8, Me.txtTooth9, Me.txtTooth10, Me.txtTooth11, Me.txtTooth12, Me.txtTooth13, Me.txtTooth14, Me.txtTooth15, Me.txtTooth16, Me.txtTooth17, Me.txtTooth18, Me.txtTooth19, Me.Line179, Me.Line181, Me.PageBreak1, Me.Line192, Me.Line193, Me.Label72, Me.Line194, Me.Label73, Me.Label74, Me.Label75, Me.Label76, Me.Shape11, Me.Shape12, Me.Label77, Me.Label78, Me.Label79, Me.Label80, Me.Shape13, Me.Shape14, Me.Label81, Me.Label82, Me.Label83, Me.Label84, Me.Shape15, Me.Shape16, Me.Label85, Me.Label86, Me.Label87, Me.Label88, Me.Image3, Me.Label89, Me.Image4, Me.Image5, Me.Image6, Me.Image7, Me.Image9, Me.Line195, Me.Label90, Me.Label93, Me.Label94, Me.Label95, Me.Label96, Me.Label97, Me.Label98, Me.Label100, Me.Label103, Me.Label105, Me.Image11, Me.Image12, Me.Image13, Me.Image17, Me.Label107, Me.Label108, Me.Image18, Me.Label109, Me.Label110, Me.Label111, Me.Label112, Me.Label113, Me.Label114, Me.Image20, Me.Image21, Me.Image22, Me.Label115, Me.Label116, Me.Image23, Me.Label117, Me.Label118, Me.Label119, Me.Label120, Me.Image24, Me.Image25, Me.Label121, Me.Label122, Me.Image26, Me.Label123, Me.Label124, Me.Line196, Me.Line197, Me.Label125, Me.Line198, Me.Line199, Me.Label126, Me.Line200, Me.Line201, Me.Label128, Me.Label129, Me.Label130, Me.Line202, Me.Line203, Me.Line204, Me.Line205, Me.Line206, Me.Label137, Me.Label138, Me.Line207, Me.Line208, Me.Line209, Me.Image29, Me.Image30, Me.Image31, Me.Image32, Me.Label141, Me.Label142, Me.Label143, Me.Label144, Me.txtSumHonorar, Me.Label145, Me.Label146, Me.txtDate24, Me.txtDate20, Me.txtDate21, Me.txtDate22, Me.txtDate23, Me.txtRate20, Me.txtText20, Me.txtRefund20, Me.txtOwnRisk20, Me.txtRate21, Me.txtText21, Me.txtRefund21, Me.txtOwnRisk21, Me.txtRate22, Me.txtText22, Me.txtRefund22, Me.txtOwnRisk22, Me.txtRate23, Me.txtText23, Me.txtRefund23, Me.txtOwnRisk23, Me.txtRate24, Me.txtText24, Me.txtRefund24, Me.txtOwnRisk24, Me.Line210, Me.Line211, Me.Line212, Me.Line213, Me.Line214, Me.Line215, Me.Line216, Me.Line217, Me.Line218, Me.Line219, Me.txtDate29, Me.txtDate25, Me.txtDate26, Me.txtDate27, Me.txtDate28, Me.txtRate25, Me.txtText25, Me.txtRefund25, Me.txtOwnRisk25, Me.txtRate26, Me.txtText26, Me.txtRefund26, Me.txtOwnRisk26, Me.txtRate27, Me.txtText27, Me.txtRefund27, Me.txtOwnRisk27, Me.txtRate28, Me.txtText28, Me.txtRefund28, Me.txtOwnRisk28, Me.txtRate29, Me.txtText29, Me.txtRefund29, Me.txtOwnRisk29, Me.txtTooth20, Me.txtTooth21, Me.txtTooth22, Me.txtTooth23, Me.txtTooth24, Me.txtTooth25, Me.txtTooth26, Me.txtTooth27, Me.txtTooth28, Me.txtTooth29, Me.txtDate30, Me.txtRate30, Me.txtText30, Me.txtRefund30, Me.txtOwnRisk30, Me.Line220, Me.Line221, Me.txtTooth30, Me.txtAntall1, Me.txtAntall2, Me.txtAntall3, Me.txtAntall4, Me.txtAntall5, Me.txtAntall6, Me.txtAntall7, Me.txtAntall8, Me.txtAntall9, Me.txtAntall10, Me.txtAntall11, Me.txtAntall12, Me.txtAntall13, Me.txtAntall14, Me.txtAntall15, Me.txtAntall16, Me.txtAntall17, Me.txtAntall18, Me.txtAntall19, Me.txtAntall20, Me.txtAntall21, Me.txtAntall22, Me.txtAntall23, Me.txtAntall24, Me.txtAntall25, Me.txtAntall26, Me.txtAntall27, Me.txtAntall28, Me.txtAntall29, Me.txtAntall30, Me.Label56, Me.Label147, Me.Label148, Me.Label149, Me.Label150, Me.Label151, Me.Label152, Me.Line226, Me.Line227, Me.Line228, Me.Line36, Me.Line230, Me.Label154, Me.Line231, Me.Line232, Me.Line233, Me.Line234, Me.Shape1, Me.Label1, Me.Shape2, Me.Label2, Me.Image37, Me.Image38, Me.Label3, Me.Line1, Me.Picture1})
        Me.Detail.Height = 21.20833!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Shape3
        '
        Me.Shape3.Height = 0.3543307!
        Me.Shape3.Left = 0.511811!
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RoundingRadius = 9.999999!
        Me.Shape3.Top = 19.44882!
        Me.Shape3.Width = 6.614173!
        '
        'Label4
        '
        Me.Label4.Height = 0.1354167!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.322835!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8.5pt"
        Me.Label4.Text = "Dato og pasientens underskrift"
        Me.Label4.Top = 19.44882!
        Me.Label4.Width = 4.375!
        '
        'Label5
        '
        Me.Label5.Height = 0.3937006!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.5511811!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8.5pt"
        Me.Label5.Text = "Jeg bekrefter å ha mottatt og betalt for behandlingen det er fremsatt stønadskrav " & _
            "for."
        Me.Label5.Top = 19.40945!
        Me.Label5.Width = 1.692913!
        '
        'Label155
        '
        Me.Label155.Height = 0.5511816!
        Me.Label155.HyperLink = Nothing
        Me.Label155.Left = 0.5511811!
        Me.Label155.Name = "Label155"
        Me.Label155.Style = "font-size: 8.5pt; text-align: right"
        Me.Label155.Text = Nothing
        Me.Label155.Top = 18.58268!
        Me.Label155.Width = 6.496063!
        '
        'Shape37
        '
        Me.Shape37.BackColor = System.Drawing.Color.White
        Me.Shape37.Height = 0.1770833!
        Me.Shape37.Left = 1.875!
        Me.Shape37.Name = "Shape37"
        Me.Shape37.RoundingRadius = 9.999999!
        Me.Shape37.Top = 2.828472!
        Me.Shape37.Width = 0.1770833!
        '
        'Shape38
        '
        Me.Shape38.BackColor = System.Drawing.Color.White
        Me.Shape38.Height = 0.1770833!
        Me.Shape38.Left = 2.53125!
        Me.Shape38.Name = "Shape38"
        Me.Shape38.RoundingRadius = 9.999999!
        Me.Shape38.Top = 2.828472!
        Me.Shape38.Width = 0.1770833!
        '
        'Shape39
        '
        Me.Shape39.BackColor = System.Drawing.Color.White
        Me.Shape39.Height = 0.1770833!
        Me.Shape39.Left = 5.729167!
        Me.Shape39.Name = "Shape39"
        Me.Shape39.RoundingRadius = 9.999999!
        Me.Shape39.Top = 2.838889!
        Me.Shape39.Width = 0.1770833!
        '
        'Shape40
        '
        Me.Shape40.BackColor = System.Drawing.Color.White
        Me.Shape40.Height = 0.1770833!
        Me.Shape40.Left = 6.385417!
        Me.Shape40.Name = "Shape40"
        Me.Shape40.RoundingRadius = 9.999999!
        Me.Shape40.Top = 2.838889!
        Me.Shape40.Width = 0.1770833!
        '
        'Image33
        '
        Me.Image33.Height = 0.1388889!
        Me.Image33.HyperLink = Nothing
        Me.Image33.ImageData = CType(resources.GetObject("Image33.ImageData"), System.IO.Stream)
        Me.Image33.Left = 1.90625!
        Me.Image33.LineColor = System.Drawing.Color.Black
        Me.Image33.LineWeight = 1.0!
        Me.Image33.Name = "Image33"
        Me.Image33.Top = 2.854167!
        Me.Image33.Visible = False
        Me.Image33.Width = 0.1388889!
        '
        'Image34
        '
        Me.Image34.Height = 0.1388889!
        Me.Image34.HyperLink = Nothing
        Me.Image34.ImageData = CType(resources.GetObject("Image34.ImageData"), System.IO.Stream)
        Me.Image34.Left = 2.552083!
        Me.Image34.LineColor = System.Drawing.Color.Black
        Me.Image34.LineWeight = 1.0!
        Me.Image34.Name = "Image34"
        Me.Image34.Top = 2.854167!
        Me.Image34.Visible = False
        Me.Image34.Width = 0.1388889!
        '
        'Image35
        '
        Me.Image35.Height = 0.1388889!
        Me.Image35.HyperLink = Nothing
        Me.Image35.ImageData = CType(resources.GetObject("Image35.ImageData"), System.IO.Stream)
        Me.Image35.Left = 5.756945!
        Me.Image35.LineColor = System.Drawing.Color.Black
        Me.Image35.LineWeight = 1.0!
        Me.Image35.Name = "Image35"
        Me.Image35.Top = 2.854167!
        Me.Image35.Visible = False
        Me.Image35.Width = 0.1388889!
        '
        'Image36
        '
        Me.Image36.Height = 0.1388889!
        Me.Image36.HyperLink = Nothing
        Me.Image36.ImageData = CType(resources.GetObject("Image36.ImageData"), System.IO.Stream)
        Me.Image36.Left = 6.413195!
        Me.Image36.LineColor = System.Drawing.Color.Black
        Me.Image36.LineWeight = 1.0!
        Me.Image36.Name = "Image36"
        Me.Image36.Top = 2.854167!
        Me.Image36.Visible = False
        Me.Image36.Width = 0.1388889!
        '
        'Shape31
        '
        Me.Shape31.BackColor = System.Drawing.Color.White
        Me.Shape31.Height = 0.1770833!
        Me.Shape31.Left = 2.3125!
        Me.Shape31.Name = "Shape31"
        Me.Shape31.RoundingRadius = 9.999999!
        Me.Shape31.Top = 9.078472!
        Me.Shape31.Width = 0.1770833!
        '
        'Shape32
        '
        Me.Shape32.BackColor = System.Drawing.Color.White
        Me.Shape32.Height = 0.1770833!
        Me.Shape32.Left = 2.96875!
        Me.Shape32.Name = "Shape32"
        Me.Shape32.RoundingRadius = 9.999999!
        Me.Shape32.Top = 9.078472!
        Me.Shape32.Width = 0.1770833!
        '
        'Image27
        '
        Me.Image27.Height = 0.1388889!
        Me.Image27.HyperLink = Nothing
        Me.Image27.ImageData = CType(resources.GetObject("Image27.ImageData"), System.IO.Stream)
        Me.Image27.Left = 2.333333!
        Me.Image27.LineColor = System.Drawing.Color.Black
        Me.Image27.LineWeight = 1.0!
        Me.Image27.Name = "Image27"
        Me.Image27.Top = 9.104167!
        Me.Image27.Visible = False
        Me.Image27.Width = 0.1388889!
        '
        'Image28
        '
        Me.Image28.Height = 0.1388889!
        Me.Image28.HyperLink = Nothing
        Me.Image28.ImageData = CType(resources.GetObject("Image28.ImageData"), System.IO.Stream)
        Me.Image28.Left = 2.986111!
        Me.Image28.LineColor = System.Drawing.Color.Black
        Me.Image28.LineWeight = 1.0!
        Me.Image28.Name = "Image28"
        Me.Image28.Top = 9.09375!
        Me.Image28.Visible = False
        Me.Image28.Width = 0.1388889!
        '
        'ToothLabel
        '
        Me.ToothLabel.Height = 0.2708333!
        Me.ToothLabel.HyperLink = Nothing
        Me.ToothLabel.Left = 1.375!
        Me.ToothLabel.Name = "ToothLabel"
        Me.ToothLabel.Style = "font-size: 8.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.ToothLabel.Text = "Tann/flater"
        Me.ToothLabel.Top = 10.625!
        Me.ToothLabel.Width = 0.75!
        '
        'Label140
        '
        Me.Label140.Height = 0.15625!
        Me.Label140.HyperLink = Nothing
        Me.Label140.Left = 6.625!
        Me.Label140.Name = "Label140"
        Me.Label140.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label140.Text = "Nei"
        Me.Label140.Top = 9.572917!
        Me.Label140.Width = 0.375!
        '
        'Label139
        '
        Me.Label139.Height = 0.15625!
        Me.Label139.HyperLink = Nothing
        Me.Label139.Left = 5.979167!
        Me.Label139.Name = "Label139"
        Me.Label139.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label139.Text = "Ja"
        Me.Label139.Top = 9.583333!
        Me.Label139.Width = 0.34375!
        '
        'Label132
        '
        Me.Label132.Height = 0.15625!
        Me.Label132.HyperLink = Nothing
        Me.Label132.Left = 2.958333!
        Me.Label132.Name = "Label132"
        Me.Label132.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label132.Text = "Nei"
        Me.Label132.Top = 8.90625!
        Me.Label132.Width = 0.375!
        '
        'Label131
        '
        Me.Label131.Height = 0.15625!
        Me.Label131.HyperLink = Nothing
        Me.Label131.Left = 2.3125!
        Me.Label131.Name = "Label131"
        Me.Label131.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label131.Text = "Ja"
        Me.Label131.Top = 8.916667!
        Me.Label131.Width = 0.34375!
        '
        'Label133
        '
        Me.Label133.Height = 0.15625!
        Me.Label133.HyperLink = Nothing
        Me.Label133.Left = 2.572917!
        Me.Label133.Name = "Label133"
        Me.Label133.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label133.Text = "Ja"
        Me.Label133.Top = 9.583333!
        Me.Label133.Width = 0.34375!
        '
        'Label134
        '
        Me.Label134.Height = 0.15625!
        Me.Label134.HyperLink = Nothing
        Me.Label134.Left = 3.21875!
        Me.Label134.Name = "Label134"
        Me.Label134.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label134.Text = "Nei"
        Me.Label134.Top = 9.572917!
        Me.Label134.Width = 0.375!
        '
        'Label136
        '
        Me.Label136.Height = 0.1736111!
        Me.Label136.HyperLink = Nothing
        Me.Label136.Left = 0.5104167!
        Me.Label136.Name = "Label136"
        Me.Label136.Style = "font-weight: bold"
        Me.Label136.Text = "6 Direkte oppgjør"
        Me.Label136.Top = 9.371528!
        Me.Label136.Width = 5.072917!
        '
        'Shape33
        '
        Me.Shape33.BackColor = System.Drawing.Color.White
        Me.Shape33.Height = 0.1770833!
        Me.Shape33.Left = 2.59375!
        Me.Shape33.Name = "Shape33"
        Me.Shape33.RoundingRadius = 9.999999!
        Me.Shape33.Top = 9.734722!
        Me.Shape33.Width = 0.1770833!
        '
        'Shape34
        '
        Me.Shape34.BackColor = System.Drawing.Color.White
        Me.Shape34.Height = 0.1770833!
        Me.Shape34.Left = 3.25!
        Me.Shape34.Name = "Shape34"
        Me.Shape34.RoundingRadius = 9.999999!
        Me.Shape34.Top = 9.734722!
        Me.Shape34.Width = 0.1770833!
        '
        'Shape35
        '
        Me.Shape35.BackColor = System.Drawing.Color.White
        Me.Shape35.Height = 0.1770833!
        Me.Shape35.Left = 5.989583!
        Me.Shape35.Name = "Shape35"
        Me.Shape35.RoundingRadius = 9.999999!
        Me.Shape35.Top = 9.734722!
        Me.Shape35.Width = 0.1770833!
        '
        'Shape36
        '
        Me.Shape36.BackColor = System.Drawing.Color.White
        Me.Shape36.Height = 0.1770833!
        Me.Shape36.Left = 6.645833!
        Me.Shape36.Name = "Shape36"
        Me.Shape36.RoundingRadius = 9.999999!
        Me.Shape36.Top = 9.734722!
        Me.Shape36.Width = 0.1770833!
        '
        'Shape20
        '
        Me.Shape20.BackColor = System.Drawing.Color.White
        Me.Shape20.Height = 0.1770833!
        Me.Shape20.Left = 3.75!
        Me.Shape20.Name = "Shape20"
        Me.Shape20.RoundingRadius = 9.999999!
        Me.Shape20.Top = 6.203472!
        Me.Shape20.Width = 0.1770833!
        '
        'Shape22
        '
        Me.Shape22.BackColor = System.Drawing.Color.White
        Me.Shape22.Height = 0.1770833!
        Me.Shape22.Left = 4.416667!
        Me.Shape22.Name = "Shape22"
        Me.Shape22.RoundingRadius = 9.999999!
        Me.Shape22.Top = 6.193056!
        Me.Shape22.Width = 0.1770833!
        '
        'Image15
        '
        Me.Image15.Height = 0.1388889!
        Me.Image15.HyperLink = Nothing
        Me.Image15.ImageData = CType(resources.GetObject("Image15.ImageData"), System.IO.Stream)
        Me.Image15.Left = 3.770833!
        Me.Image15.LineColor = System.Drawing.Color.Black
        Me.Image15.LineWeight = 1.0!
        Me.Image15.Name = "Image15"
        Me.Image15.Top = 6.215278!
        Me.Image15.Visible = False
        Me.Image15.Width = 0.1388889!
        '
        'Image19
        '
        Me.Image19.Height = 0.1388889!
        Me.Image19.HyperLink = Nothing
        Me.Image19.ImageData = CType(resources.GetObject("Image19.ImageData"), System.IO.Stream)
        Me.Image19.Left = 4.4375!
        Me.Image19.LineColor = System.Drawing.Color.Black
        Me.Image19.LineWeight = 1.0!
        Me.Image19.Name = "Image19"
        Me.Image19.Top = 6.215278!
        Me.Image19.Visible = False
        Me.Image19.Width = 0.1388889!
        '
        'Shape9
        '
        Me.Shape9.BackColor = System.Drawing.Color.White
        Me.Shape9.Height = 0.1736111!
        Me.Shape9.Left = 0.8645833!
        Me.Shape9.Name = "Shape9"
        Me.Shape9.RoundingRadius = 9.999999!
        Me.Shape9.Top = 5.145833!
        Me.Shape9.Width = 0.1736111!
        '
        'Shape10
        '
        Me.Shape10.BackColor = System.Drawing.Color.White
        Me.Shape10.Height = 0.1770833!
        Me.Shape10.Left = 0.8645833!
        Me.Shape10.Name = "Shape10"
        Me.Shape10.RoundingRadius = 9.999999!
        Me.Shape10.Top = 5.411806!
        Me.Shape10.Width = 0.1770833!
        '
        'Shape17
        '
        Me.Shape17.BackColor = System.Drawing.Color.White
        Me.Shape17.Height = 0.1736111!
        Me.Shape17.Left = 3.760417!
        Me.Shape17.Name = "Shape17"
        Me.Shape17.RoundingRadius = 9.999999!
        Me.Shape17.Top = 5.395833!
        Me.Shape17.Width = 0.1736111!
        '
        'Shape18
        '
        Me.Shape18.BackColor = System.Drawing.Color.White
        Me.Shape18.Height = 0.1770833!
        Me.Shape18.Left = 3.75!
        Me.Shape18.Name = "Shape18"
        Me.Shape18.RoundingRadius = 9.999999!
        Me.Shape18.Top = 5.661806!
        Me.Shape18.Width = 0.1770833!
        '
        'Shape19
        '
        Me.Shape19.BackColor = System.Drawing.Color.White
        Me.Shape19.Height = 0.1736111!
        Me.Shape19.Left = 3.760417!
        Me.Shape19.Name = "Shape19"
        Me.Shape19.RoundingRadius = 9.999999!
        Me.Shape19.Top = 5.9375!
        Me.Shape19.Width = 0.1736111!
        '
        'Shape21
        '
        Me.Shape21.BackColor = System.Drawing.Color.White
        Me.Shape21.Height = 0.1736111!
        Me.Shape21.Left = 4.416667!
        Me.Shape21.Name = "Shape21"
        Me.Shape21.RoundingRadius = 9.999999!
        Me.Shape21.Top = 5.927083!
        Me.Shape21.Width = 0.1736111!
        '
        'Shape23
        '
        Me.Shape23.BackColor = System.Drawing.Color.White
        Me.Shape23.Height = 0.1736111!
        Me.Shape23.Left = 3.527778!
        Me.Shape23.Name = "Shape23"
        Me.Shape23.RoundingRadius = 9.999999!
        Me.Shape23.Top = 6.534722!
        Me.Shape23.Width = 0.1736111!
        '
        'Shape24
        '
        Me.Shape24.BackColor = System.Drawing.Color.White
        Me.Shape24.Height = 0.1770833!
        Me.Shape24.Left = 3.53125!
        Me.Shape24.Name = "Shape24"
        Me.Shape24.RoundingRadius = 9.999999!
        Me.Shape24.Top = 6.807639!
        Me.Shape24.Width = 0.1770833!
        '
        'Shape25
        '
        Me.Shape25.BackColor = System.Drawing.Color.White
        Me.Shape25.Height = 0.1736111!
        Me.Shape25.Left = 3.53125!
        Me.Shape25.Name = "Shape25"
        Me.Shape25.RoundingRadius = 9.999999!
        Me.Shape25.Top = 7.09375!
        Me.Shape25.Width = 0.1736111!
        '
        'Shape26
        '
        Me.Shape26.BackColor = System.Drawing.Color.White
        Me.Shape26.Height = 0.1770833!
        Me.Shape26.Left = 3.53125!
        Me.Shape26.Name = "Shape26"
        Me.Shape26.RoundingRadius = 9.999999!
        Me.Shape26.Top = 7.359722!
        Me.Shape26.Width = 0.1770833!
        '
        'Shape27
        '
        Me.Shape27.BackColor = System.Drawing.Color.White
        Me.Shape27.Height = 0.1736111!
        Me.Shape27.Left = 5.645833!
        Me.Shape27.Name = "Shape27"
        Me.Shape27.RoundingRadius = 9.999999!
        Me.Shape27.Top = 5.40625!
        Me.Shape27.Width = 0.1736111!
        '
        'Shape28
        '
        Me.Shape28.BackColor = System.Drawing.Color.White
        Me.Shape28.Height = 0.1770833!
        Me.Shape28.Left = 5.645833!
        Me.Shape28.Name = "Shape28"
        Me.Shape28.RoundingRadius = 9.999999!
        Me.Shape28.Top = 5.682639!
        Me.Shape28.Width = 0.1770833!
        '
        'Shape29
        '
        Me.Shape29.BackColor = System.Drawing.Color.White
        Me.Shape29.Height = 0.1736111!
        Me.Shape29.Left = 5.385417!
        Me.Shape29.Name = "Shape29"
        Me.Shape29.RoundingRadius = 9.999999!
        Me.Shape29.Top = 6.041667!
        Me.Shape29.Width = 0.1736111!
        '
        'Shape30
        '
        Me.Shape30.BackColor = System.Drawing.Color.White
        Me.Shape30.Height = 0.1770833!
        Me.Shape30.Left = 5.354331!
        Me.Shape30.Name = "Shape30"
        Me.Shape30.RoundingRadius = 9.999999!
        Me.Shape30.Top = 7.362205!
        Me.Shape30.Width = 0.1770833!
        '
        'Image2
        '
        Me.Image2.Height = 0.1354167!
        Me.Image2.HyperLink = Nothing
        Me.Image2.ImageData = CType(resources.GetObject("Image2.ImageData"), System.IO.Stream)
        Me.Image2.Left = 0.8854167!
        Me.Image2.LineColor = System.Drawing.Color.Black
        Me.Image2.LineWeight = 1.0!
        Me.Image2.Name = "Image2"
        Me.Image2.Top = 5.423611!
        Me.Image2.Visible = False
        Me.Image2.Width = 0.1354167!
        '
        'Image1
        '
        Me.Image1.Height = 0.1354167!
        Me.Image1.HyperLink = Nothing
        Me.Image1.ImageData = CType(resources.GetObject("Image1.ImageData"), System.IO.Stream)
        Me.Image1.Left = 0.8854167!
        Me.Image1.LineColor = System.Drawing.Color.Black
        Me.Image1.LineWeight = 1.0!
        Me.Image1.Name = "Image1"
        Me.Image1.Top = 5.145833!
        Me.Image1.Visible = False
        Me.Image1.Width = 0.1354167!
        '
        'Shape4
        '
        Me.Shape4.BackColor = System.Drawing.Color.White
        Me.Shape4.Height = 0.1736111!
        Me.Shape4.Left = 0.5729167!
        Me.Shape4.Name = "Shape4"
        Me.Shape4.RoundingRadius = 9.999999!
        Me.Shape4.Top = 17.88542!
        Me.Shape4.Width = 0.1736111!
        '
        'Shape5
        '
        Me.Shape5.BackColor = System.Drawing.Color.White
        Me.Shape5.Height = 0.1770833!
        Me.Shape5.Left = 2.177083!
        Me.Shape5.Name = "Shape5"
        Me.Shape5.RoundingRadius = 9.999999!
        Me.Shape5.Top = 17.88542!
        Me.Shape5.Width = 0.1770833!
        '
        'imgCopyI
        '
        Me.imgCopyI.Height = 0.1388889!
        Me.imgCopyI.HyperLink = Nothing
        Me.imgCopyI.ImageData = CType(resources.GetObject("imgCopyI.ImageData"), System.IO.Stream)
        Me.imgCopyI.Left = 0.5902778!
        Me.imgCopyI.LineColor = System.Drawing.Color.Black
        Me.imgCopyI.LineWeight = 1.0!
        Me.imgCopyI.Name = "imgCopyI"
        Me.imgCopyI.Top = 17.89931!
        Me.imgCopyI.Visible = False
        Me.imgCopyI.Width = 0.1388889!
        '
        'imgCopyII
        '
        Me.imgCopyII.Height = 0.1388889!
        Me.imgCopyII.HyperLink = Nothing
        Me.imgCopyII.ImageData = CType(resources.GetObject("imgCopyII.ImageData"), System.IO.Stream)
        Me.imgCopyII.Left = 2.184028!
        Me.imgCopyII.LineColor = System.Drawing.Color.Black
        Me.imgCopyII.LineWeight = 1.0!
        Me.imgCopyII.Name = "imgCopyII"
        Me.imgCopyII.Top = 17.89931!
        Me.imgCopyII.Visible = False
        Me.imgCopyII.Width = 0.1388889!
        '
        'lblDentistPostOffice
        '
        Me.lblDentistPostOffice.Height = 0.1479167!
        Me.lblDentistPostOffice.HyperLink = Nothing
        Me.lblDentistPostOffice.Left = 3.177083!
        Me.lblDentistPostOffice.Name = "lblDentistPostOffice"
        Me.lblDentistPostOffice.Style = "font-size: 8.5pt"
        Me.lblDentistPostOffice.Text = Nothing
        Me.lblDentistPostOffice.Top = 20.53125!
        Me.lblDentistPostOffice.Width = 3.552083!
        '
        'Label71
        '
        Me.Label71.Height = 0.75!
        Me.Label71.HyperLink = Nothing
        Me.Label71.Left = 0.5416667!
        Me.Label71.Name = "Label71"
        Me.Label71.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label71.Text = "Jeg erklærer at regningen  kun omfatter utført behandling som dekkes av folketrygde" & _
            "n, og at opp- lysningene forøvrig er korrekte"
        Me.Label71.Top = 20.04167!
        Me.Label71.Width = 1.510417!
        '
        'Label31
        '
        Me.Label31.Height = 0.1388889!
        Me.Label31.HyperLink = Nothing
        Me.Label31.Left = 5.770833!
        Me.Label31.Name = "Label31"
        Me.Label31.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label31.Text = "Personnr. (11 siffer)"
        Me.Label31.Top = 2.041667!
        Me.Label31.Width = 1.125!
        '
        'Label29
        '
        Me.Label29.Height = 0.1388889!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 0.5729167!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label29.Text = "Etternavn, fornavn"
        Me.Label29.Top = 2.041667!
        Me.Label29.Width = 1.770833!
        '
        'lblDentistTel
        '
        Me.lblDentistTel.Height = 0.1458333!
        Me.lblDentistTel.HyperLink = Nothing
        Me.lblDentistTel.Left = 6.0!
        Me.lblDentistTel.Name = "lblDentistTel"
        Me.lblDentistTel.Style = "font-size: 8.5pt"
        Me.lblDentistTel.Text = Nothing
        Me.lblDentistTel.Top = 20.26042!
        Me.lblDentistTel.Width = 1.114583!
        '
        'lblCounty
        '
        Me.lblCounty.Height = 0.1736111!
        Me.lblCounty.HyperLink = Nothing
        Me.lblCounty.Left = 5.770833!
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.Style = "font-size: 11.5pt"
        Me.lblCounty.Text = Nothing
        Me.lblCounty.Top = 2.493056!
        Me.lblCounty.Width = 1.395833!
        '
        'lblSSN
        '
        Me.lblSSN.Height = 0.1736111!
        Me.lblSSN.HyperLink = Nothing
        Me.lblSSN.Left = 5.770833!
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Style = "font-size: 11.5pt"
        Me.lblSSN.Text = Nothing
        Me.lblSSN.Top = 2.180556!
        Me.lblSSN.Width = 1.395833!
        '
        'lblIssuedBy
        '
        Me.lblIssuedBy.Height = 0.3854167!
        Me.lblIssuedBy.HyperLink = Nothing
        Me.lblIssuedBy.Left = 2.270833!
        Me.lblIssuedBy.Name = "lblIssuedBy"
        Me.lblIssuedBy.Style = "font-size: 11.5pt"
        Me.lblIssuedBy.Text = Nothing
        Me.lblIssuedBy.Top = 4.177083!
        Me.lblIssuedBy.Width = 4.864583!
        '
        'EntryDateTextLabel
        '
        Me.EntryDateTextLabel.Height = 0.2708333!
        Me.EntryDateTextLabel.HyperLink = Nothing
        Me.EntryDateTextLabel.Left = 0.5208333!
        Me.EntryDateTextLabel.Name = "EntryDateTextLabel"
        Me.EntryDateTextLabel.Style = "font-size: 8.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.EntryDateTextLabel.Text = "Dato"
        Me.EntryDateTextLabel.Top = 10.625!
        Me.EntryDateTextLabel.Width = 0.8541667!
        '
        'SpecialistInitialsLabel
        '
        Me.SpecialistInitialsLabel.Height = 0.2708333!
        Me.SpecialistInitialsLabel.HyperLink = Nothing
        Me.SpecialistInitialsLabel.Left = 3.604167!
        Me.SpecialistInitialsLabel.Name = "SpecialistInitialsLabel"
        Me.SpecialistInitialsLabel.Style = "font-size: 8.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.SpecialistInitialsLabel.Text = "Honorartakst"
        Me.SpecialistInitialsLabel.Top = 10.625!
        Me.SpecialistInitialsLabel.Width = 1.114583!
        '
        'OperationTextLabel
        '
        Me.OperationTextLabel.Height = 0.2708333!
        Me.OperationTextLabel.HyperLink = Nothing
        Me.OperationTextLabel.Left = 2.15625!
        Me.OperationTextLabel.Name = "OperationTextLabel"
        Me.OperationTextLabel.Style = "font-size: 8.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.OperationTextLabel.Text = "Takst nr."
        Me.OperationTextLabel.Top = 10.625!
        Me.OperationTextLabel.Width = 0.7291667!
        '
        'KelaCodeTextLabel
        '
        Me.KelaCodeTextLabel.Height = 0.2708333!
        Me.KelaCodeTextLabel.HyperLink = Nothing
        Me.KelaCodeTextLabel.Left = 2.90625!
        Me.KelaCodeTextLabel.Name = "KelaCodeTextLabel"
        Me.KelaCodeTextLabel.Style = "font-size: 8.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.KelaCodeTextLabel.Text = "Antall"
        Me.KelaCodeTextLabel.Top = 10.625!
        Me.KelaCodeTextLabel.Width = 0.6979167!
        '
        'CostTextLabel
        '
        Me.CostTextLabel.Height = 0.2708333!
        Me.CostTextLabel.HyperLink = Nothing
        Me.CostTextLabel.Left = 4.791667!
        Me.CostTextLabel.Name = "CostTextLabel"
        Me.CostTextLabel.Style = "font-size: 8.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.CostTextLabel.Text = "Refusjon"
        Me.CostTextLabel.Top = 10.625!
        Me.CostTextLabel.Width = 1.104167!
        '
        'CompensationTextLabel
        '
        Me.CompensationTextLabel.Height = 0.2708333!
        Me.CompensationTextLabel.HyperLink = Nothing
        Me.CompensationTextLabel.Left = 5.979167!
        Me.CompensationTextLabel.Name = "CompensationTextLabel"
        Me.CompensationTextLabel.Style = "font-size: 8.5pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.CompensationTextLabel.Text = "Godkjent egenandel"
        Me.CompensationTextLabel.Top = 10.625!
        Me.CompensationTextLabel.Width = 1.15625!
        '
        'Label54
        '
        Me.Label54.Height = 0.1736111!
        Me.Label54.HyperLink = Nothing
        Me.Label54.Left = 0.5104167!
        Me.Label54.Name = "Label54"
        Me.Label54.Style = "font-weight: bold"
        Me.Label54.Text = "7 Utført behandling"
        Me.Label54.Top = 10.44792!
        Me.Label54.Width = 5.072917!
        '
        'Line15
        '
        Me.Line15.Height = 7.6875!
        Me.Line15.Left = 5.920139!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 10.625!
        Me.Line15.Width = 0.0!
        Me.Line15.X1 = 5.920139!
        Me.Line15.X2 = 5.920139!
        Me.Line15.Y1 = 10.625!
        Me.Line15.Y2 = 18.3125!
        '
        'txtText1
        '
        Me.txtText1.CanGrow = False
        Me.txtText1.Height = 0.1770833!
        Me.txtText1.Left = 2.135417!
        Me.txtText1.Name = "txtText1"
        Me.txtText1.Style = "font-size: 9pt"
        Me.txtText1.Text = Nothing
        Me.txtText1.Top = 10.90625!
        Me.txtText1.Width = 0.6875!
        '
        'lblName
        '
        Me.lblName.Height = 0.1736111!
        Me.lblName.HyperLink = Nothing
        Me.lblName.Left = 0.5729167!
        Me.lblName.Name = "lblName"
        Me.lblName.Style = "font-size: 11.5pt"
        Me.lblName.Text = Nothing
        Me.lblName.Top = 2.180556!
        Me.lblName.Width = 5.072917!
        '
        'Line12
        '
        Me.Line12.Height = 7.4375!
        Me.Line12.Left = 3.552083!
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 10.61458!
        Me.Line12.Width = 0.0!
        Me.Line12.X1 = 3.552083!
        Me.Line12.X2 = 3.552083!
        Me.Line12.Y1 = 10.61458!
        Me.Line12.Y2 = 18.05208!
        '
        'lblDelI
        '
        Me.lblDelI.Height = 0.125!
        Me.lblDelI.HyperLink = Nothing
        Me.lblDelI.Left = 0.7604167!
        Me.lblDelI.Name = "lblDelI"
        Me.lblDelI.Style = "font-size: 7pt; vertical-align: bottom"
        Me.lblDelI.Text = "(kvittering for refusjon)"
        Me.lblDelI.Top = 17.92708!
        Me.lblDelI.Width = 1.375!
        '
        'lblDelII
        '
        Me.lblDelII.Height = 0.125!
        Me.lblDelII.HyperLink = Nothing
        Me.lblDelII.Left = 2.34375!
        Me.lblDelII.Name = "lblDelII"
        Me.lblDelII.Style = "font-size: 7pt; vertical-align: bottom"
        Me.lblDelII.Text = "(kvittering for egenandel)"
        Me.lblDelII.Top = 17.92708!
        Me.lblDelII.Width = 1.177083!
        '
        'Line50
        '
        Me.Line50.Height = 0.0!
        Me.Line50.Left = 0.25!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 9.304861!
        Me.Line50.Width = 0.0!
        Me.Line50.X1 = 0.25!
        Me.Line50.X2 = 0.25!
        Me.Line50.Y1 = 9.304861!
        Me.Line50.Y2 = 9.304861!
        '
        'txtSumRefund
        '
        Me.txtSumRefund.CanGrow = False
        Me.txtSumRefund.Height = 0.1770833!
        Me.txtSumRefund.Left = 5.145833!
        Me.txtSumRefund.Name = "txtSumRefund"
        Me.txtSumRefund.Style = "font-weight: bold; text-align: right; vertical-align: bottom"
        Me.txtSumRefund.Text = Nothing
        Me.txtSumRefund.Top = 17.84375!
        Me.txtSumRefund.Width = 0.7708333!
        '
        'txtSumOwnRisk
        '
        Me.txtSumOwnRisk.CanGrow = False
        Me.txtSumOwnRisk.Height = 0.1736111!
        Me.txtSumOwnRisk.Left = 6.270833!
        Me.txtSumOwnRisk.Name = "txtSumOwnRisk"
        Me.txtSumOwnRisk.Style = "font-weight: bold; text-align: right; vertical-align: bottom"
        Me.txtSumOwnRisk.Text = Nothing
        Me.txtSumOwnRisk.Top = 17.84375!
        Me.txtSumOwnRisk.Width = 0.7916667!
        '
        'txtDate1
        '
        Me.txtDate1.CanGrow = False
        Me.txtDate1.Height = 0.1770833!
        Me.txtDate1.Left = 0.5555556!
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.Style = "font-size: 9pt"
        Me.txtDate1.Text = Nothing
        Me.txtDate1.Top = 10.90625!
        Me.txtDate1.Width = 0.7638889!
        '
        'txtDate2
        '
        Me.txtDate2.CanGrow = False
        Me.txtDate2.Height = 0.1770833!
        Me.txtDate2.Left = 0.5555556!
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.Style = "font-size: 9pt"
        Me.txtDate2.Text = Nothing
        Me.txtDate2.Top = 11.125!
        Me.txtDate2.Width = 0.7638889!
        '
        'txtDate3
        '
        Me.txtDate3.CanGrow = False
        Me.txtDate3.Height = 0.1770833!
        Me.txtDate3.Left = 0.5555556!
        Me.txtDate3.Name = "txtDate3"
        Me.txtDate3.Style = "font-size: 9pt"
        Me.txtDate3.Text = Nothing
        Me.txtDate3.Top = 11.35417!
        Me.txtDate3.Width = 0.7638889!
        '
        'txtDate4
        '
        Me.txtDate4.CanGrow = False
        Me.txtDate4.Height = 0.1770833!
        Me.txtDate4.Left = 0.5555556!
        Me.txtDate4.Name = "txtDate4"
        Me.txtDate4.Style = "font-size: 9pt"
        Me.txtDate4.Text = Nothing
        Me.txtDate4.Top = 11.57292!
        Me.txtDate4.Width = 0.7638889!
        '
        'txtDate5
        '
        Me.txtDate5.CanGrow = False
        Me.txtDate5.Height = 0.1770833!
        Me.txtDate5.Left = 0.5555556!
        Me.txtDate5.Name = "txtDate5"
        Me.txtDate5.Style = "font-size: 9pt"
        Me.txtDate5.Text = Nothing
        Me.txtDate5.Top = 11.79167!
        Me.txtDate5.Width = 0.7638889!
        '
        'txtDate6
        '
        Me.txtDate6.CanGrow = False
        Me.txtDate6.Height = 0.1770833!
        Me.txtDate6.Left = 0.5555556!
        Me.txtDate6.Name = "txtDate6"
        Me.txtDate6.Style = "font-size: 9pt"
        Me.txtDate6.Text = Nothing
        Me.txtDate6.Top = 12.02083!
        Me.txtDate6.Width = 0.7638889!
        '
        'txtDate7
        '
        Me.txtDate7.CanGrow = False
        Me.txtDate7.Height = 0.1770833!
        Me.txtDate7.Left = 0.5555556!
        Me.txtDate7.Name = "txtDate7"
        Me.txtDate7.Style = "font-size: 9pt"
        Me.txtDate7.Text = Nothing
        Me.txtDate7.Top = 12.23958!
        Me.txtDate7.Width = 0.7638889!
        '
        'txtDate14
        '
        Me.txtDate14.CanGrow = False
        Me.txtDate14.Height = 0.1770833!
        Me.txtDate14.Left = 0.5555556!
        Me.txtDate14.Name = "txtDate14"
        Me.txtDate14.Style = "font-size: 9pt"
        Me.txtDate14.Text = Nothing
        Me.txtDate14.Top = 13.79167!
        Me.txtDate14.Width = 0.7638889!
        '
        'txtDate8
        '
        Me.txtDate8.CanGrow = False
        Me.txtDate8.Height = 0.1770833!
        Me.txtDate8.Left = 0.5555556!
        Me.txtDate8.Name = "txtDate8"
        Me.txtDate8.Style = "font-size: 9pt"
        Me.txtDate8.Text = Nothing
        Me.txtDate8.Top = 12.45833!
        Me.txtDate8.Width = 0.7638889!
        '
        'txtDate9
        '
        Me.txtDate9.CanGrow = False
        Me.txtDate9.Height = 0.1770833!
        Me.txtDate9.Left = 0.5555556!
        Me.txtDate9.Name = "txtDate9"
        Me.txtDate9.Style = "font-size: 9pt"
        Me.txtDate9.Text = Nothing
        Me.txtDate9.Top = 12.6875!
        Me.txtDate9.Width = 0.7638889!
        '
        'txtDate10
        '
        Me.txtDate10.CanGrow = False
        Me.txtDate10.Height = 0.1770833!
        Me.txtDate10.Left = 0.5555556!
        Me.txtDate10.Name = "txtDate10"
        Me.txtDate10.Style = "font-size: 9pt"
        Me.txtDate10.Text = Nothing
        Me.txtDate10.Top = 12.90625!
        Me.txtDate10.Width = 0.7638889!
        '
        'txtDate11
        '
        Me.txtDate11.CanGrow = False
        Me.txtDate11.Height = 0.1770833!
        Me.txtDate11.Left = 0.5555556!
        Me.txtDate11.Name = "txtDate11"
        Me.txtDate11.Style = "font-size: 9pt"
        Me.txtDate11.Text = Nothing
        Me.txtDate11.Top = 13.125!
        Me.txtDate11.Width = 0.7638889!
        '
        'txtDate12
        '
        Me.txtDate12.CanGrow = False
        Me.txtDate12.Height = 0.1770833!
        Me.txtDate12.Left = 0.5555556!
        Me.txtDate12.Name = "txtDate12"
        Me.txtDate12.Style = "font-size: 9pt"
        Me.txtDate12.Text = Nothing
        Me.txtDate12.Top = 13.35417!
        Me.txtDate12.Width = 0.7638889!
        '
        'txtDate13
        '
        Me.txtDate13.CanGrow = False
        Me.txtDate13.Height = 0.1770833!
        Me.txtDate13.Left = 0.5555556!
        Me.txtDate13.Name = "txtDate13"
        Me.txtDate13.Style = "font-size: 9pt"
        Me.txtDate13.Text = Nothing
        Me.txtDate13.Top = 13.57292!
        Me.txtDate13.Width = 0.7638889!
        '
        'txtRate1
        '
        Me.txtRate1.CanGrow = False
        Me.txtRate1.Height = 0.1770833!
        Me.txtRate1.Left = 3.614583!
        Me.txtRate1.Name = "txtRate1"
        Me.txtRate1.Style = "font-size: 9pt; text-align: right"
        Me.txtRate1.Text = Nothing
        Me.txtRate1.Top = 10.90625!
        Me.txtRate1.Width = 1.0625!
        '
        'txtRefund1
        '
        Me.txtRefund1.CanGrow = False
        Me.txtRefund1.Height = 0.1736111!
        Me.txtRefund1.Left = 4.840278!
        Me.txtRefund1.Name = "txtRefund1"
        Me.txtRefund1.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund1.Text = Nothing
        Me.txtRefund1.Top = 10.90625!
        Me.txtRefund1.Width = 1.0625!
        '
        'txtOwnRisk1
        '
        Me.txtOwnRisk1.CanGrow = False
        Me.txtOwnRisk1.Height = 0.1770833!
        Me.txtOwnRisk1.Left = 5.979167!
        Me.txtOwnRisk1.Name = "txtOwnRisk1"
        Me.txtOwnRisk1.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk1.Text = Nothing
        Me.txtOwnRisk1.Top = 10.89583!
        Me.txtOwnRisk1.Width = 1.0625!
        '
        'txtRate2
        '
        Me.txtRate2.CanGrow = False
        Me.txtRate2.Height = 0.1770833!
        Me.txtRate2.Left = 3.614583!
        Me.txtRate2.Name = "txtRate2"
        Me.txtRate2.Style = "font-size: 9pt; text-align: right"
        Me.txtRate2.Text = Nothing
        Me.txtRate2.Top = 11.125!
        Me.txtRate2.Width = 1.0625!
        '
        'txtText2
        '
        Me.txtText2.CanGrow = False
        Me.txtText2.Height = 0.1770833!
        Me.txtText2.Left = 2.135417!
        Me.txtText2.Name = "txtText2"
    End Sub

#End Region

End Class
