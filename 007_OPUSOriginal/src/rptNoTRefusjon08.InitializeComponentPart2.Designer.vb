Partial Public Class rptNoTRefusjon08
    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon08))
        CType(Me.txtAntall10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntall18, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label155, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape37, Me.Shape38, Me.Shape39, Me.Shape40, Me.Image33, Me.Image34, Me.Image35, Me.Image36, Me.Shape31, Me.Shape32, Me.Image27, Me.Image28, Me.ToothLabel, Me.Label140, Me.Label139, Me.Label132, Me.Label131, Me.Label133, Me.Label134, Me.Label136, Me.Shape33, Me.Shape34, Me.Shape35, Me.Shape36, Me.Shape20, Me.Shape22, Me.Image15, Me.Image19, Me.Shape9, Me.Shape10, Me.Shape17, Me.Shape18, Me.Shape19, Me.Shape21, Me.Shape23, Me.Shape24, Me.Shape25, Me.Shape26, Me.Shape27, Me.Shape28, Me.Shape29, Me.Shape30, Me.Image2, Me.Image1, Me.Shape4, Me.Shape5, Me.imgCopyI, Me.imgCopyII, Me.lblDentistPostOffice, Me.Label71, Me.Label31, Me.Label29, Me.lblDentistTel, Me.lblCounty, Me.lblSSN, Me.lblIssuedBy, Me.EntryDateTextLabel, Me.SpecialistInitialsLabel, Me.OperationTextLabel, Me.KelaCodeTextLabel, Me.CostTextLabel, Me.CompensationTextLabel, Me.Label54, Me.Line15, Me.txtText1, Me.lblName, Me.Line12, Me.lblDelI, Me.lblDelII, Me.Line50, Me.txtSumRefund, Me.txtSumOwnRisk, Me.txtDate1, Me.txtDate2, Me.txtDate3, Me.txtDate4, Me.txtDate5, Me.txtDate6, Me.txtDate7, Me.txtDate14, Me.txtDate8, Me.txtDate9, Me.txtDate10, Me.txtDate11, Me.txtDate12, Me.txtDate13, Me.txtRate1, Me.txtRefund1, Me.txtOwnRisk1, Me.txtRate2, Me.txtText2, Me.txtRefund2, Me.txtOwnRisk2, Me.txtRate3, Me.txtText3, Me.txtRefund3, Me.txtOwnRisk3, Me.txtRate4, Me.txtText4, Me.txtRefund4, Me.txtOwnRisk4, Me.txtRate5, Me.txtText5, Me.txtRefund5, Me.txtOwnRisk5, Me.txtRate6, Me.txtText6, Me.txtRefund6, Me.txtOwnRisk6, Me.txtRate7, Me.txtText7, Me.txtRefund7, Me.txtOwnRisk7, Me.txtRate8, Me.txtText8, Me.txtRefund8, Me.txtOwnRisk8, Me.txtRate9, Me.txtText9, Me.txtRefund9, Me.txtOwnRisk9, Me.txtRate10, Me.txtText10, Me.txtRefund10, Me.txtOwnRisk10, Me.txtRate11, Me.txtText11, Me.txtRefund11, Me.txtOwnRisk11, Me.txtRate12, Me.txtText12, Me.txtRefund12, Me.txtOwnRisk12, Me.txtRate13, Me.txtText13, Me.txtRefund13, Me.txtOwnRisk13, Me.txtRate14, Me.txtText14, Me.txtRefund14, Me.txtOwnRisk14, Me.Line80, Me.Line81, Me.Line83, Me.Line84, Me.Line85, Me.Line86, Me.Line87, Me.Line88, Me.Line89, Me.Line90, Me.Line91, Me.Line92, Me.Line10, Me.Line16, Me.Line98, Me.Line37, Me.Line14, Me.Label17, Me.lblTitle1, Me.Line145, Me.Label19, Me.Label20, Me.Label23, Me.Line155, Me.Line156, Me.Label28, Me.Label32, Me.lblAddress, Me.Label34, Me.lblDentistName, Me.Line163, Me.lblDentistAddress, Me.lblIssueDate, Me.Line173, Me.Line174, Me.Label51, Me.Label52, Me.Label53, Me.Line175, Me.Line171, Me.Line176, Me.Label55, Me.Label57, Me.txtSumTotal, Me.Line178, Me.Line180, Me.Label58, Me.Label59, Me.Line182, Me.Line183, Me.Label60, Me.Label61, Me.Label62, Me.Label63, Me.Label64, Me.Label65, Me.lblTitle2, Me.Line184, Me.lblICD10, Me.Label67, Me.lblDiagnosis, Me.Label69, Me.Label70, Me.Line2, Me.Line158, Me.Line66, Me.Line185, Me.Line35, Me.Line186, Me.Line187, Me.Line188, Me.Line189, Me.Line190, Me.txtDate19, Me.txtDate15, Me.txtDate16, Me.txtDate17, Me.txtDate18, Me.txtRate15, Me.txtText15, Me.txtRefund15, Me.txtOwnRisk15, Me.txtRate16, Me.txtText16, Me.txtRefund16, Me.txtOwnRisk16, Me.txtRate17, Me.txtText17, Me.txtRefund17, Me.txtOwnRisk17, Me.txtRate18, Me.txtText18, Me.txtRefund18, Me.txtOwnRisk18, Me.txtRate19, Me.txtText19, Me.txtRefund19, Me.txtOwnRisk19, Me.lblDate, Me.lblID, Me.Line191, Me.Line67, Me.Line13, Me.txtTooth1, Me.txtTooth2, Me.txtTooth3, Me.txtTooth4, Me.txtTooth5, Me.txtTooth6, Me.txtTooth7, Me.txtTooth8, Me.txtTooth9, Me.txtTooth10, Me.txtTooth11, Me.txtTooth12, Me.txtTooth13, Me.txtTooth14, Me.txtTooth15, Me.txtTooth16, Me.txtTooth17, Me.txtTooth18, Me.txtTooth19, Me.Line179, Me.Line181, Me.PageBreak1, Me.Line192, Me.Line193, Me.Label72, Me.Line194, Me.Label73, Me.Label74, Me.Label75, Me.Label76, Me.Shape11, Me.Shape12, Me.Label77, Me.Label78, Me.Label79, Me.Label80, Me.Shape13, Me.Shape14, Me.Label81, Me.Label82, Me.Label83, Me.Label84, Me.Shape15, Me.Shape16, Me.Label85, Me.Label86, Me.Label87, Me.Label88, Me.Image3, Me.Label89, Me.Image4, Me.Image5, Me.Image6, Me.Image7, Me.Image9, Me.Line195, Me.Label90, Me.Label93, Me.Label94, Me.Label95, Me.Label96, Me.Label97, Me.Label98, Me.Label100, Me.Label103, Me.Label105, Me.Image11, Me.Image12, Me.Image13, Me.Image17, Me.Label107, Me.Label108, Me.Image18, Me.Label109, Me.Label110, Me.Label111, Me.Label112, Me.Label113, Me.Label114, Me.Image20, Me.Image21, Me.Image22, Me.Label115, Me.Label116, Me.Image23, Me.Label117, Me.Label118, Me.Label119, Me.Label120, Me.Image24, Me.Image25, Me.Label121, Me.Label122, Me.Image26, Me.Label123, Me.Label124, Me.Line196, Me.Line197, Me.Label125, Me.Line198, Me.Line199, Me.Label126, Me.Line200, Me.Line201, Me.Label128, Me.Label129, Me.Label130, Me.Line202, Me.Line203, Me.Line204, Me.Line205, Me.Line206, Me.Label137, Me.Label138, Me.Line207, Me.Line208, Me.Line209, Me.Image29, Me.Image30, Me.Image31, Me.Image32, Me.Label141, Me.Label142, Me.Label143, Me.Label144, Me.txtSumHonorar, Me.Label145, Me.Label146, Me.txtDate24, Me.txtDate20, Me.txtDate21, Me.txtDate22, Me.txtDate23, Me.txtRate20, Me.txtText20, Me.txtRefund20, Me.txtOwnRisk20, Me.txtRate21, Me.txtText21, Me.txtRefund21, Me.txtOwnRisk21, Me.txtRate22, Me.txtText22, Me.txtRefund22, Me.txtOwnRisk22, Me.txtRate23, Me.txtText23, Me.txtRefund23, Me.txtOwnRisk23, Me.txtRate24, Me.txtText24, Me.txtRefund24, Me.txtOwnRisk24, Me.Line210, Me.Line211, Me.Line212, Me.Line213, Me.Line214, Me.Line215, Me.Line216, Me.Line217, Me.Line218, Me.Line219, Me.txtDate29, Me.txtDate25, Me.txtDate26, Me.txtDate27, Me.txtDate28, Me.txtRate25, Me.txtText25, Me.txtRefund25, Me.txtOwnRisk25, Me.txtRate26, Me.txtText26, Me.txtRefund26, Me.txtOwnRisk26, Me.txtRate27, Me.txtText27, Me.txtRefund27, Me.txtOwnRisk27, Me.txtRate28, Me.txtText28, Me.txtRefund28, Me.txtOwnRisk28, Me.txtRate29, Me.txtText29, Me.txtRefund29, Me.txtOwnRisk29, Me.txtTooth20, Me.txtTooth21, Me.txtTooth22, Me.txtTooth23, Me.txtTooth24, Me.txtTooth25, Me.txtTooth26, Me.txtTooth27, Me.txtTooth28, Me.txtTooth29, Me.txtDate30, Me.txtRate30, Me.txtText30, Me.txtRefund30, Me.txtOwnRisk30, Me.Line220, Me.Line221, Me.txtTooth30, Me.txtAntall1, Me.txtAntall2, Me.txtAntall3, Me.txtAntall4, Me.txtAntall5, Me.txtAntall6, Me.txtAntall7, Me.txtAntall8, Me.txtAntall9, Me.txtAntall10, Me.txtAntall11, Me.txtAntall12, Me.txtAntall13, Me.txtAntall14, Me.txtAntall15, Me.txtAntall16, Me.txtAntall17, Me.txtAntall18, Me.txtAntall19, Me.txtAntall20, Me.txtAntall21, Me.txtAntall22, Me.txtAntall23, Me.txtAntall24, Me.txtAntall25, Me.txtAntall26, Me.txtAntall27, Me.txtAntall28, Me.txtAntall29, Me.txtAntall30, Me.Label56, Me.Label147, Me.Label148, Me.Label149, Me.Label150, Me.Label151, Me.Label152, Me.Line226, Me.Line227, Me.Line228, Me.Line36, Me.Line230, Me.Label154, Me.Line231, Me.Line232, Me.Label155, Me.Line233, Me.Line234})
        Me.Detail.Height = 21.20833!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Shape37
        '
        Me.Shape37.BackColor = System.Drawing.Color.White
        Me.Shape37.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape37.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape37.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape37.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape37.Border.RightColor = System.Drawing.Color.Black
        Me.Shape37.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape37.Border.TopColor = System.Drawing.Color.Black
        Me.Shape37.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape38.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape38.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape38.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape38.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape38.Border.RightColor = System.Drawing.Color.Black
        Me.Shape38.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape38.Border.TopColor = System.Drawing.Color.Black
        Me.Shape38.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape39.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape39.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape39.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape39.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape39.Border.RightColor = System.Drawing.Color.Black
        Me.Shape39.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape39.Border.TopColor = System.Drawing.Color.Black
        Me.Shape39.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape40.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape40.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape40.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape40.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape40.Border.RightColor = System.Drawing.Color.Black
        Me.Shape40.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape40.Border.TopColor = System.Drawing.Color.Black
        Me.Shape40.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape40.Height = 0.1770833!
        Me.Shape40.Left = 6.385417!
        Me.Shape40.Name = "Shape40"
        Me.Shape40.RoundingRadius = 9.999999!
        Me.Shape40.Top = 2.838889!
        Me.Shape40.Width = 0.1770833!
        '
        'Image33
        '
        Me.Image33.Border.BottomColor = System.Drawing.Color.Black
        Me.Image33.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image33.Border.LeftColor = System.Drawing.Color.Black
        Me.Image33.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image33.Border.RightColor = System.Drawing.Color.Black
        Me.Image33.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image33.Border.TopColor = System.Drawing.Color.Black
        Me.Image33.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image33.Height = 0.1388889!
        Me.Image33.HyperLink = Nothing
        Me.Image33.Image = CType(resources.GetObject("Image33.Image"), System.Drawing.Image)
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
        Me.Image34.Border.BottomColor = System.Drawing.Color.Black
        Me.Image34.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image34.Border.LeftColor = System.Drawing.Color.Black
        Me.Image34.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image34.Border.RightColor = System.Drawing.Color.Black
        Me.Image34.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image34.Border.TopColor = System.Drawing.Color.Black
        Me.Image34.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image34.Height = 0.1388889!
        Me.Image34.HyperLink = Nothing
        Me.Image34.Image = CType(resources.GetObject("Image34.Image"), System.Drawing.Image)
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
        Me.Image35.Border.BottomColor = System.Drawing.Color.Black
        Me.Image35.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image35.Border.LeftColor = System.Drawing.Color.Black
        Me.Image35.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image35.Border.RightColor = System.Drawing.Color.Black
        Me.Image35.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image35.Border.TopColor = System.Drawing.Color.Black
        Me.Image35.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image35.Height = 0.1388889!
        Me.Image35.HyperLink = Nothing
        Me.Image35.Image = CType(resources.GetObject("Image35.Image"), System.Drawing.Image)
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
        Me.Image36.Border.BottomColor = System.Drawing.Color.Black
        Me.Image36.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image36.Border.LeftColor = System.Drawing.Color.Black
        Me.Image36.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image36.Border.RightColor = System.Drawing.Color.Black
        Me.Image36.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image36.Border.TopColor = System.Drawing.Color.Black
        Me.Image36.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image36.Height = 0.1388889!
        Me.Image36.HyperLink = Nothing
        Me.Image36.Image = CType(resources.GetObject("Image36.Image"), System.Drawing.Image)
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
        Me.Shape31.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape31.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape31.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape31.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape31.Border.RightColor = System.Drawing.Color.Black
        Me.Shape31.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape31.Border.TopColor = System.Drawing.Color.Black
        Me.Shape31.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape32.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape32.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape32.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape32.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape32.Border.RightColor = System.Drawing.Color.Black
        Me.Shape32.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape32.Border.TopColor = System.Drawing.Color.Black
        Me.Shape32.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape32.Height = 0.1770833!
        Me.Shape32.Left = 2.96875!
        Me.Shape32.Name = "Shape32"
        Me.Shape32.RoundingRadius = 9.999999!
        Me.Shape32.Top = 9.078472!
        Me.Shape32.Width = 0.1770833!
        '
        'Image27
        '
        Me.Image27.Border.BottomColor = System.Drawing.Color.Black
        Me.Image27.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image27.Border.LeftColor = System.Drawing.Color.Black
        Me.Image27.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image27.Border.RightColor = System.Drawing.Color.Black
        Me.Image27.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image27.Border.TopColor = System.Drawing.Color.Black
        Me.Image27.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image27.Height = 0.1388889!
        Me.Image27.HyperLink = Nothing
        Me.Image27.Image = CType(resources.GetObject("Image27.Image"), System.Drawing.Image)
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
        Me.Image28.Border.BottomColor = System.Drawing.Color.Black
        Me.Image28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image28.Border.LeftColor = System.Drawing.Color.Black
        Me.Image28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image28.Border.RightColor = System.Drawing.Color.Black
        Me.Image28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image28.Border.TopColor = System.Drawing.Color.Black
        Me.Image28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image28.Height = 0.1388889!
        Me.Image28.HyperLink = Nothing
        Me.Image28.Image = CType(resources.GetObject("Image28.Image"), System.Drawing.Image)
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
        Me.ToothLabel.Border.BottomColor = System.Drawing.Color.Black
        Me.ToothLabel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.ToothLabel.Border.LeftColor = System.Drawing.Color.Black
        Me.ToothLabel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.ToothLabel.Border.RightColor = System.Drawing.Color.Black
        Me.ToothLabel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.ToothLabel.Border.TopColor = System.Drawing.Color.Black
        Me.ToothLabel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.ToothLabel.Height = 0.2708333!
        Me.ToothLabel.HyperLink = Nothing
        Me.ToothLabel.Left = 1.375!
        Me.ToothLabel.Name = "ToothLabel"
        Me.ToothLabel.Style = "text-align: center; font-weight: bold; font-size: 8.5pt; vertical-align: middle;" & _
    " "
        Me.ToothLabel.Text = "Tann/flater"
        Me.ToothLabel.Top = 10.625!
        Me.ToothLabel.Width = 0.75!
        '
        'Label140
        '
        Me.Label140.Border.BottomColor = System.Drawing.Color.Black
        Me.Label140.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label140.Border.LeftColor = System.Drawing.Color.Black
        Me.Label140.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label140.Border.RightColor = System.Drawing.Color.Black
        Me.Label140.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label140.Border.TopColor = System.Drawing.Color.Black
        Me.Label140.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label140.Height = 0.15625!
        Me.Label140.HyperLink = Nothing
        Me.Label140.Left = 6.625!
        Me.Label140.Name = "Label140"
        Me.Label140.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.Label140.Text = "Nei"
        Me.Label140.Top = 9.572917!
        Me.Label140.Width = 0.375!
        '
        'Label139
        '
        Me.Label139.Border.BottomColor = System.Drawing.Color.Black
        Me.Label139.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label139.Border.LeftColor = System.Drawing.Color.Black
        Me.Label139.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label139.Border.RightColor = System.Drawing.Color.Black
        Me.Label139.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label139.Border.TopColor = System.Drawing.Color.Black
        Me.Label139.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label139.Height = 0.15625!
        Me.Label139.HyperLink = Nothing
        Me.Label139.Left = 5.979167!
        Me.Label139.Name = "Label139"
        Me.Label139.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.Label139.Text = "Ja"
        Me.Label139.Top = 9.583333!
        Me.Label139.Width = 0.34375!
        '
        'Label132
        '
        Me.Label132.Border.BottomColor = System.Drawing.Color.Black
        Me.Label132.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label132.Border.LeftColor = System.Drawing.Color.Black
        Me.Label132.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label132.Border.RightColor = System.Drawing.Color.Black
        Me.Label132.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label132.Border.TopColor = System.Drawing.Color.Black
        Me.Label132.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label132.Height = 0.15625!
        Me.Label132.HyperLink = Nothing
        Me.Label132.Left = 2.958333!
        Me.Label132.Name = "Label132"
        Me.Label132.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.Label132.Text = "Nei"
        Me.Label132.Top = 8.90625!
        Me.Label132.Width = 0.375!
        '
        'Label131
        '
        Me.Label131.Border.BottomColor = System.Drawing.Color.Black
        Me.Label131.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label131.Border.LeftColor = System.Drawing.Color.Black
        Me.Label131.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label131.Border.RightColor = System.Drawing.Color.Black
        Me.Label131.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label131.Border.TopColor = System.Drawing.Color.Black
        Me.Label131.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label131.Height = 0.15625!
        Me.Label131.HyperLink = Nothing
        Me.Label131.Left = 2.3125!
        Me.Label131.Name = "Label131"
        Me.Label131.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.Label131.Text = "Ja"
        Me.Label131.Top = 8.916667!
        Me.Label131.Width = 0.34375!
        '
        'Label133
        '
        Me.Label133.Border.BottomColor = System.Drawing.Color.Black
        Me.Label133.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label133.Border.LeftColor = System.Drawing.Color.Black
        Me.Label133.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label133.Border.RightColor = System.Drawing.Color.Black
        Me.Label133.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label133.Border.TopColor = System.Drawing.Color.Black
        Me.Label133.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label133.Height = 0.15625!
        Me.Label133.HyperLink = Nothing
        Me.Label133.Left = 2.572917!
        Me.Label133.Name = "Label133"
        Me.Label133.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.Label133.Text = "Ja"
        Me.Label133.Top = 9.583333!
        Me.Label133.Width = 0.34375!
        '
        'Label134
        '
        Me.Label134.Border.BottomColor = System.Drawing.Color.Black
        Me.Label134.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label134.Border.LeftColor = System.Drawing.Color.Black
        Me.Label134.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label134.Border.RightColor = System.Drawing.Color.Black
        Me.Label134.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label134.Border.TopColor = System.Drawing.Color.Black
        Me.Label134.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label134.Height = 0.15625!
        Me.Label134.HyperLink = Nothing
        Me.Label134.Left = 3.21875!
        Me.Label134.Name = "Label134"
        Me.Label134.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.Label134.Text = "Nei"
        Me.Label134.Top = 9.572917!
        Me.Label134.Width = 0.375!
        '
        'Label136
        '
        Me.Label136.Border.BottomColor = System.Drawing.Color.Black
        Me.Label136.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label136.Border.LeftColor = System.Drawing.Color.Black
        Me.Label136.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label136.Border.RightColor = System.Drawing.Color.Black
        Me.Label136.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label136.Border.TopColor = System.Drawing.Color.Black
        Me.Label136.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label136.Height = 0.1736111!
        Me.Label136.HyperLink = Nothing
        Me.Label136.Left = 0.5104167!
        Me.Label136.Name = "Label136"
        Me.Label136.Style = "font-weight: bold; "
        Me.Label136.Text = "6 Direkte oppgjør"
        Me.Label136.Top = 9.371528!
        Me.Label136.Width = 5.072917!
        '
        'Shape33
        '
        Me.Shape33.BackColor = System.Drawing.Color.White
        Me.Shape33.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape33.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape33.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape33.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape33.Border.RightColor = System.Drawing.Color.Black
        Me.Shape33.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape33.Border.TopColor = System.Drawing.Color.Black
        Me.Shape33.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape34.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape34.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape34.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape34.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape34.Border.RightColor = System.Drawing.Color.Black
        Me.Shape34.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape34.Border.TopColor = System.Drawing.Color.Black
        Me.Shape34.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape35.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape35.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape35.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape35.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape35.Border.RightColor = System.Drawing.Color.Black
        Me.Shape35.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape35.Border.TopColor = System.Drawing.Color.Black
        Me.Shape35.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape36.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape36.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape36.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape36.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape36.Border.RightColor = System.Drawing.Color.Black
        Me.Shape36.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape36.Border.TopColor = System.Drawing.Color.Black
        Me.Shape36.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape20.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape20.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape20.Border.RightColor = System.Drawing.Color.Black
        Me.Shape20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape20.Border.TopColor = System.Drawing.Color.Black
        Me.Shape20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape22.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape22.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape22.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape22.Border.RightColor = System.Drawing.Color.Black
        Me.Shape22.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape22.Border.TopColor = System.Drawing.Color.Black
        Me.Shape22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape22.Height = 0.1770833!
        Me.Shape22.Left = 4.416667!
        Me.Shape22.Name = "Shape22"
        Me.Shape22.RoundingRadius = 9.999999!
        Me.Shape22.Top = 6.193056!
        Me.Shape22.Width = 0.1770833!
        '
        'Image15
        '
        Me.Image15.Border.BottomColor = System.Drawing.Color.Black
        Me.Image15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image15.Border.LeftColor = System.Drawing.Color.Black
        Me.Image15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image15.Border.RightColor = System.Drawing.Color.Black
        Me.Image15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image15.Border.TopColor = System.Drawing.Color.Black
        Me.Image15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image15.Height = 0.1388889!
        Me.Image15.HyperLink = Nothing
        Me.Image15.Image = CType(resources.GetObject("Image15.Image"), System.Drawing.Image)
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
        Me.Image19.Border.BottomColor = System.Drawing.Color.Black
        Me.Image19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image19.Border.LeftColor = System.Drawing.Color.Black
        Me.Image19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image19.Border.RightColor = System.Drawing.Color.Black
        Me.Image19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image19.Border.TopColor = System.Drawing.Color.Black
        Me.Image19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image19.Height = 0.1388889!
        Me.Image19.HyperLink = Nothing
        Me.Image19.Image = CType(resources.GetObject("Image19.Image"), System.Drawing.Image)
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
        Me.Shape9.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape9.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape9.Border.RightColor = System.Drawing.Color.Black
        Me.Shape9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape9.Border.TopColor = System.Drawing.Color.Black
        Me.Shape9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape10.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape10.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape10.Border.RightColor = System.Drawing.Color.Black
        Me.Shape10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape10.Border.TopColor = System.Drawing.Color.Black
        Me.Shape10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape17.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape17.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape17.Border.RightColor = System.Drawing.Color.Black
        Me.Shape17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape17.Border.TopColor = System.Drawing.Color.Black
        Me.Shape17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape18.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape18.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape18.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Border.RightColor = System.Drawing.Color.Black
        Me.Shape18.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Border.TopColor = System.Drawing.Color.Black
        Me.Shape18.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape19.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape19.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape19.Border.RightColor = System.Drawing.Color.Black
        Me.Shape19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape19.Border.TopColor = System.Drawing.Color.Black
        Me.Shape19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Shape21.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape21.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape21.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape21.Border.RightColor = System.Drawing.Color.Black
        Me.Shape21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape21.Border.TopColor = System.Drawing.Color.Black
        Me.Shape21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape21.Height = 0.1736111!
    End Sub

End Class
