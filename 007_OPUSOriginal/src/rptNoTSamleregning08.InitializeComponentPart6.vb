Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptNoTSamleregning08
    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTSamleregning08))
        Me.Line334.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line334.Border.TopColor = System.Drawing.Color.Black
        Me.Line334.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line334.Height = 0.0!
        Me.Line334.Left = 3.858333!
        Me.Line334.LineWeight = 1.0!
        Me.Line334.Name = "Line334"
        Me.Line334.Top = 2.716667!
        Me.Line334.Width = 3.543056!
        Me.Line334.X1 = 3.858333!
        Me.Line334.X2 = 7.401389!
        Me.Line334.Y1 = 2.716667!
        Me.Line334.Y2 = 2.716667!
        '
        'Line335
        '
        Me.Line335.Border.BottomColor = System.Drawing.Color.Black
        Me.Line335.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line335.Border.LeftColor = System.Drawing.Color.Black
        Me.Line335.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line335.Border.RightColor = System.Drawing.Color.Black
        Me.Line335.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line335.Border.TopColor = System.Drawing.Color.Black
        Me.Line335.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line335.Height = 0.0!
        Me.Line335.Left = 0.3541667!
        Me.Line335.LineWeight = 1.0!
        Me.Line335.Name = "Line335"
        Me.Line335.Top = 2.716667!
        Me.Line335.Width = 3.425694!
        Me.Line335.X1 = 0.3541667!
        Me.Line335.X2 = 3.779861!
        Me.Line335.Y1 = 2.716667!
        Me.Line335.Y2 = 2.716667!
        '
        'lblCorr19
        '
        Me.lblCorr19.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr19.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr19.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr19.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr19.Height = 0.2604167!
        Me.lblCorr19.HyperLink = Nothing
        Me.lblCorr19.Left = 3.897917!
        Me.lblCorr19.Name = "lblCorr19"
        Me.lblCorr19.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr19.Text = Nothing
        Me.lblCorr19.Top = 7.483333!
        Me.lblCorr19.Width = 0.9055555!
        '
        'Label203
        '
        Me.Label203.Border.BottomColor = System.Drawing.Color.Black
        Me.Label203.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label203.Border.LeftColor = System.Drawing.Color.Black
        Me.Label203.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label203.Border.RightColor = System.Drawing.Color.Black
        Me.Label203.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label203.Border.TopColor = System.Drawing.Color.Black
        Me.Label203.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label203.Height = 0.2604167!
        Me.Label203.HyperLink = Nothing
        Me.Label203.Left = 0.39375!
        Me.Label203.Name = "Label203"
        Me.Label203.Style = "font-size: 8.5pt; vertical-align: middle; "
        Me.Label203.Text = "Yrkesskade"
        Me.Label203.Top = 7.491667!
        Me.Label203.Width = 1.771528!
        '
        'lblAmount19
        '
        Me.lblAmount19.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount19.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount19.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount19.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount19.Height = 0.2604167!
        Me.lblAmount19.HyperLink = Nothing
        Me.lblAmount19.Left = 2.361111!
        Me.lblAmount19.Name = "lblAmount19"
        Me.lblAmount19.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount19.Text = Nothing
        Me.lblAmount19.Top = 7.483333!
        Me.lblAmount19.Width = 1.388889!
        '
        'Line336
        '
        Me.Line336.Border.BottomColor = System.Drawing.Color.Black
        Me.Line336.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line336.Border.LeftColor = System.Drawing.Color.Black
        Me.Line336.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line336.Border.RightColor = System.Drawing.Color.Black
        Me.Line336.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line336.Border.TopColor = System.Drawing.Color.Black
        Me.Line336.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line336.Height = 0.0!
        Me.Line336.Left = 3.858333!
        Me.Line336.LineWeight = 1.0!
        Me.Line336.Name = "Line336"
        Me.Line336.Top = 7.727778!
        Me.Line336.Width = 3.543056!
        Me.Line336.X1 = 3.858333!
        Me.Line336.X2 = 7.401389!
        Me.Line336.Y1 = 7.727778!
        Me.Line336.Y2 = 7.727778!
        '
        'Line337
        '
        Me.Line337.Border.BottomColor = System.Drawing.Color.Black
        Me.Line337.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line337.Border.LeftColor = System.Drawing.Color.Black
        Me.Line337.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line337.Border.RightColor = System.Drawing.Color.Black
        Me.Line337.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line337.Border.TopColor = System.Drawing.Color.Black
        Me.Line337.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line337.Height = 0.0!
        Me.Line337.Left = 0.3541667!
        Me.Line337.LineWeight = 1.0!
        Me.Line337.Name = "Line337"
        Me.Line337.Top = 7.727778!
        Me.Line337.Width = 3.425694!
        Me.Line337.X1 = 0.3541667!
        Me.Line337.X2 = 3.779861!
        Me.Line337.Y1 = 7.727778!
        Me.Line337.Y2 = 7.727778!
        '
        'lblCorr20
        '
        Me.lblCorr20.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr20.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr20.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr20.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr20.Height = 0.2604167!
        Me.lblCorr20.HyperLink = Nothing
        Me.lblCorr20.Left = 3.897917!
        Me.lblCorr20.Name = "lblCorr20"
        Me.lblCorr20.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr20.Text = Nothing
        Me.lblCorr20.Top = 7.748611!
        Me.lblCorr20.Width = 0.9055555!
        '
        'lblAmount20
        '
        Me.lblAmount20.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount20.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount20.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount20.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount20.Height = 0.2604167!
        Me.lblAmount20.HyperLink = Nothing
        Me.lblAmount20.Left = 2.361111!
        Me.lblAmount20.Name = "lblAmount20"
        Me.lblAmount20.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount20.Text = Nothing
        Me.lblAmount20.Top = 7.748611!
        Me.lblAmount20.Width = 1.388889!
        '
        'Label208
        '
        Me.Label208.Border.BottomColor = System.Drawing.Color.Black
        Me.Label208.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label208.Border.LeftColor = System.Drawing.Color.Black
        Me.Label208.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label208.Border.RightColor = System.Drawing.Color.Black
        Me.Label208.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label208.Border.TopColor = System.Drawing.Color.Black
        Me.Label208.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label208.Height = 0.2777778!
        Me.Label208.HyperLink = Nothing
        Me.Label208.Left = 0.5555556!
        Me.Label208.Name = "Label208"
        Me.Label208.Style = "font-size: 8.5pt; vertical-align: middle; "
        Me.Label208.Text = "Omfattende tannskade ved ulykke"
        Me.Label208.Top = 7.725695!
        Me.Label208.Width = 1.397222!
        '
        'Label209
        '
        Me.Label209.Angle = 900
        Me.Label209.Border.BottomColor = System.Drawing.Color.Black
        Me.Label209.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label209.Border.LeftColor = System.Drawing.Color.Black
        Me.Label209.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label209.Border.RightColor = System.Drawing.Color.Black
        Me.Label209.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label209.Border.TopColor = System.Drawing.Color.Black
        Me.Label209.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label209.Height = 0.5902778!
        Me.Label209.HyperLink = Nothing
        Me.Label209.Left = 0.3743055!
        Me.Label209.Name = "Label209"
        Me.Label209.Style = "font-size: 7pt; vertical-align: middle; "
        Me.Label209.Text = "Tannskade"
        Me.Label209.Top = 7.708333!
        Me.Label209.Width = 0.2159722!
        '
        'Label210
        '
        Me.Label210.Border.BottomColor = System.Drawing.Color.Black
        Me.Label210.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label210.Border.LeftColor = System.Drawing.Color.Black
        Me.Label210.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label210.Border.RightColor = System.Drawing.Color.Black
        Me.Label210.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label210.Border.TopColor = System.Drawing.Color.Black
        Me.Label210.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label210.Height = 0.2777778!
        Me.Label210.HyperLink = Nothing
        Me.Label210.Left = 0.5555556!
        Me.Label210.Name = "Label210"
        Me.Label210.Style = "font-size: 8.5pt; vertical-align: middle; "
        Me.Label210.Text = "Traumatiske tannskader ved fallskader som følge av sykdom"
        Me.Label210.Top = 7.986111!
        Me.Label210.Width = 1.693056!
        '
        'lblCorr21
        '
        Me.lblCorr21.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr21.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr21.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr21.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr21.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr21.Height = 0.2604167!
        Me.lblCorr21.HyperLink = Nothing
        Me.lblCorr21.Left = 3.895833!
        Me.lblCorr21.Name = "lblCorr21"
        Me.lblCorr21.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr21.Text = Nothing
        Me.lblCorr21.Top = 8.010417!
        Me.lblCorr21.Width = 0.90625!
        '
        'lblAmount21
        '
        Me.lblAmount21.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount21.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount21.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount21.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount21.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount21.Height = 0.2604167!
        Me.lblAmount21.HyperLink = Nothing
        Me.lblAmount21.Left = 2.361111!
        Me.lblAmount21.Name = "lblAmount21"
        Me.lblAmount21.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount21.Text = Nothing
        Me.lblAmount21.Top = 8.010417!
        Me.lblAmount21.Width = 1.388889!
        '
        'Line338
        '
        Me.Line338.Border.BottomColor = System.Drawing.Color.Black
        Me.Line338.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line338.Border.LeftColor = System.Drawing.Color.Black
        Me.Line338.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line338.Border.RightColor = System.Drawing.Color.Black
        Me.Line338.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line338.Border.TopColor = System.Drawing.Color.Black
        Me.Line338.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line338.Height = 0.0!
        Me.Line338.Left = 3.858333!
        Me.Line338.LineWeight = 1.0!
        Me.Line338.Name = "Line338"
        Me.Line338.Top = 7.993055!
        Me.Line338.Width = 3.543056!
        Me.Line338.X1 = 3.858333!
        Me.Line338.X2 = 7.401389!
        Me.Line338.Y1 = 7.993055!
        Me.Line338.Y2 = 7.993055!
        '
        'Line339
        '
        Me.Line339.Border.BottomColor = System.Drawing.Color.Black
        Me.Line339.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line339.Border.LeftColor = System.Drawing.Color.Black
        Me.Line339.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line339.Border.RightColor = System.Drawing.Color.Black
        Me.Line339.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line339.Border.TopColor = System.Drawing.Color.Black
        Me.Line339.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line339.Height = 0.0!
        Me.Line339.Left = 3.858333!
        Me.Line339.LineWeight = 1.0!
        Me.Line339.Name = "Line339"
        Me.Line339.Top = 8.258333!
        Me.Line339.Width = 3.543056!
        Me.Line339.X1 = 3.858333!
        Me.Line339.X2 = 7.401389!
        Me.Line339.Y1 = 8.258333!
        Me.Line339.Y2 = 8.258333!
        '
        'Line340
        '
        Me.Line340.Border.BottomColor = System.Drawing.Color.Black
        Me.Line340.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line340.Border.LeftColor = System.Drawing.Color.Black
        Me.Line340.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line340.Border.RightColor = System.Drawing.Color.Black
        Me.Line340.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line340.Border.TopColor = System.Drawing.Color.Black
        Me.Line340.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line340.Height = 0.0!
        Me.Line340.Left = 0.3541667!
        Me.Line340.LineWeight = 1.0!
        Me.Line340.Name = "Line340"
        Me.Line340.Top = 8.258333!
        Me.Line340.Width = 3.425694!
        Me.Line340.X1 = 0.3541667!
        Me.Line340.X2 = 3.779861!
        Me.Line340.Y1 = 8.258333!
        Me.Line340.Y2 = 8.258333!
        '
        'Line341
        '
        Me.Line341.Border.BottomColor = System.Drawing.Color.Black
        Me.Line341.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line341.Border.LeftColor = System.Drawing.Color.Black
        Me.Line341.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line341.Border.RightColor = System.Drawing.Color.Black
        Me.Line341.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line341.Border.TopColor = System.Drawing.Color.Black
        Me.Line341.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line341.Height = 0.0!
        Me.Line341.Left = 0.5381944!
        Me.Line341.LineWeight = 1.0!
        Me.Line341.Name = "Line341"
        Me.Line341.Top = 7.993055!
        Me.Line341.Width = 3.221528!
        Me.Line341.X1 = 0.5381944!
        Me.Line341.X2 = 3.759722!
        Me.Line341.Y1 = 7.993055!
        Me.Line341.Y2 = 7.993055!
        '
        'lblCorr22
        '
        Me.lblCorr22.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr22.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr22.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr22.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr22.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr22.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr22.Height = 0.2604167!
        Me.lblCorr22.HyperLink = Nothing
        Me.lblCorr22.Left = 3.897917!
        Me.lblCorr22.Name = "lblCorr22"
        Me.lblCorr22.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr22.Text = Nothing
        Me.lblCorr22.Top = 8.279166!
        Me.lblCorr22.Width = 0.9055555!
        '
        'Label214
        '
        Me.Label214.Border.BottomColor = System.Drawing.Color.Black
        Me.Label214.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label214.Border.LeftColor = System.Drawing.Color.Black
        Me.Label214.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label214.Border.RightColor = System.Drawing.Color.Black
        Me.Label214.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label214.Border.TopColor = System.Drawing.Color.Black
        Me.Label214.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label214.Height = 0.2777778!
        Me.Label214.HyperLink = Nothing
        Me.Label214.Left = 0.39375!
        Me.Label214.Name = "Label214"
        Me.Label214.Style = "font-size: 8.5pt; vertical-align: middle; "
        Me.Label214.Text = "Manglende evne til egenomsorg ved varig sykdom"
        Me.Label214.Top = 8.263889!
        Me.Label214.Width = 1.771528!
        '
        'lblAmount22
        '
        Me.lblAmount22.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount22.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount22.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount22.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount22.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount22.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount22.Height = 0.2604167!
        Me.lblAmount22.HyperLink = Nothing
        Me.lblAmount22.Left = 2.361111!
        Me.lblAmount22.Name = "lblAmount22"
        Me.lblAmount22.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount22.Text = Nothing
        Me.lblAmount22.Top = 8.279166!
        Me.lblAmount22.Width = 1.388889!
        '
        'lblCorr23
        '
        Me.lblCorr23.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr23.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr23.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr23.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr23.Height = 0.2604167!
        Me.lblCorr23.HyperLink = Nothing
        Me.lblCorr23.Left = 3.897917!
        Me.lblCorr23.Name = "lblCorr23"
        Me.lblCorr23.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr23.Text = Nothing
        Me.lblCorr23.Top = 8.544444!
        Me.lblCorr23.Width = 0.9055555!
        '
        'Label217
        '
        Me.Label217.Border.BottomColor = System.Drawing.Color.Black
        Me.Label217.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label217.Border.LeftColor = System.Drawing.Color.Black
        Me.Label217.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label217.Border.RightColor = System.Drawing.Color.Black
        Me.Label217.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label217.Border.TopColor = System.Drawing.Color.Black
        Me.Label217.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label217.Height = 0.2604167!
        Me.Label217.HyperLink = Nothing
        Me.Label217.Left = 0.39375!
        Me.Label217.Name = "Label217"
        Me.Label217.Style = "font-size: 8.5pt; vertical-align: middle; "
        Me.Label217.Text = "Krigspensjon"
        Me.Label217.Top = 8.555555!
        Me.Label217.Width = 1.771528!
        '
        'lblAmount23
        '
        Me.lblAmount23.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount23.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount23.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount23.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount23.Height = 0.2604167!
        Me.lblAmount23.HyperLink = Nothing
        Me.lblAmount23.Left = 2.361111!
        Me.lblAmount23.Name = "lblAmount23"
        Me.lblAmount23.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount23.Text = Nothing
        Me.lblAmount23.Top = 8.544444!
        Me.lblAmount23.Width = 1.388889!
        '
        'Line342
        '
        Me.Line342.Border.BottomColor = System.Drawing.Color.Black
        Me.Line342.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line342.Border.LeftColor = System.Drawing.Color.Black
        Me.Line342.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line342.Border.RightColor = System.Drawing.Color.Black
        Me.Line342.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line342.Border.TopColor = System.Drawing.Color.Black
        Me.Line342.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line342.Height = 0.0!
        Me.Line342.Left = 3.858333!
        Me.Line342.LineWeight = 1.0!
        Me.Line342.Name = "Line342"
        Me.Line342.Top = 8.541667!
        Me.Line342.Width = 3.543056!
        Me.Line342.X1 = 3.858333!
        Me.Line342.X2 = 7.401389!
        Me.Line342.Y1 = 8.541667!
        Me.Line342.Y2 = 8.541667!
        '
        'Line343
        '
        Me.Line343.Border.BottomColor = System.Drawing.Color.Black
        Me.Line343.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line343.Border.LeftColor = System.Drawing.Color.Black
        Me.Line343.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line343.Border.RightColor = System.Drawing.Color.Black
        Me.Line343.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line343.Border.TopColor = System.Drawing.Color.Black
        Me.Line343.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line343.Height = 0.0!
        Me.Line343.Left = 0.3541667!
        Me.Line343.LineWeight = 1.0!
        Me.Line343.Name = "Line343"
        Me.Line343.Top = 8.541667!
        Me.Line343.Width = 3.425694!
        Me.Line343.X1 = 0.3541667!
        Me.Line343.X2 = 3.779861!
        Me.Line343.Y1 = 8.541667!
        Me.Line343.Y2 = 8.541667!
        '
        'Line344
        '
        Me.Line344.Border.BottomColor = System.Drawing.Color.Black
        Me.Line344.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line344.Border.LeftColor = System.Drawing.Color.Black
        Me.Line344.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line344.Border.RightColor = System.Drawing.Color.Black
        Me.Line344.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line344.Border.TopColor = System.Drawing.Color.Black
        Me.Line344.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line344.Height = 0.5305548!
        Me.Line344.Left = 0.5381944!
        Me.Line344.LineWeight = 1.0!
        Me.Line344.Name = "Line344"
        Me.Line344.Top = 4.279167!
        Me.Line344.Width = 0.0!
        Me.Line344.X1 = 0.5381944!
        Me.Line344.X2 = 0.5381944!
        Me.Line344.Y1 = 4.279167!
        Me.Line344.Y2 = 4.809722!
        '
        'Line345
        '
        Me.Line345.Border.BottomColor = System.Drawing.Color.Black
        Me.Line345.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line345.Border.LeftColor = System.Drawing.Color.Black
        Me.Line345.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line345.Border.RightColor = System.Drawing.Color.Black
        Me.Line345.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line345.Border.TopColor = System.Drawing.Color.Black
        Me.Line345.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line345.Height = 1.591667!
        Me.Line345.Left = 0.5381944!
        Me.Line345.LineWeight = 1.0!
        Me.Line345.Name = "Line345"
        Me.Line345.Top = 5.075!
        Me.Line345.Width = 0.0!
        Me.Line345.X1 = 0.5381944!
        Me.Line345.X2 = 0.5381944!
        Me.Line345.Y1 = 5.075!
        Me.Line345.Y2 = 6.666667!
        '
        'Line346
        '
        Me.Line346.Border.BottomColor = System.Drawing.Color.Black
        Me.Line346.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line346.Border.LeftColor = System.Drawing.Color.Black
        Me.Line346.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line346.Border.RightColor = System.Drawing.Color.Black
        Me.Line346.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line346.Border.TopColor = System.Drawing.Color.Black
        Me.Line346.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line346.Height = 0.5305552!
        Me.Line346.Left = 0.5381944!
        Me.Line346.LineWeight = 1.0!
        Me.Line346.Name = "Line346"
        Me.Line346.Top = 7.727778!
        Me.Line346.Width = 0.0!
        Me.Line346.X1 = 0.5381944!
        Me.Line346.X2 = 0.5381944!
        Me.Line346.Y1 = 7.727778!
        Me.Line346.Y2 = 8.258333!
        '
        'rptNoTSamleregning08
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.3472222!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 7.5!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
        CType(Me.lblCorr13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSumAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label194, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label173, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label169, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label170, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label168, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label167, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderRemarks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label160, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderSignatureDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label162, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRejectedCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label129, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label144, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label145, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderPostCodeOffice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label147, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAttachmentCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label150, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label153, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label154, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRejectedAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label156, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label157, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label158, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label164, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label166, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderAccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderTaxMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label174, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label175, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label177, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label178, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label179, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label180, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label181, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label182, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label183, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label184, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label185, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label187, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label188, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label190, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label152, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label195, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label197, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHPRdata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHPR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label198, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label199, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label201, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label203, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label208, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label209, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label210, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label214, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label217, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
