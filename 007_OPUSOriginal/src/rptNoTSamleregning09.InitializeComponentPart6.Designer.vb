Partial Public Class rptNoTSamleregning09
    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponentPart6()
        Me.lblCorr18.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr18.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr18.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr18.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr18.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr18.Height = 0.2604167!
        Me.lblCorr18.HyperLink = Nothing
        Me.lblCorr18.Left = 3.895833!
        Me.lblCorr18.Name = "lblCorr18"
        Me.lblCorr18.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr18.Text = Nothing
        Me.lblCorr18.Top = 7.21875!
        Me.lblCorr18.Width = 0.90625!
        '
        'Label201
        '
        Me.Label201.Border.BottomColor = System.Drawing.Color.Black
        Me.Label201.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label201.Border.LeftColor = System.Drawing.Color.Black
        Me.Label201.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label201.Border.RightColor = System.Drawing.Color.Black
        Me.Label201.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label201.Border.TopColor = System.Drawing.Color.Black
        Me.Label201.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label201.Height = 0.2777778!
        Me.Label201.HyperLink = Nothing
        Me.Label201.Left = 0.3958333!
        Me.Label201.Name = "Label201"
        Me.Label201.Style = "font-size: 8.5pt; vertical-align: middle; "
        Me.Label201.Text = "Allergiske reaksjoner mot tann- restaureringsmateriale"
        Me.Label201.Top = 7.1875!
        Me.Label201.Width = 1.770833!
        '
        'lblAmount18
        '
        Me.lblAmount18.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount18.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount18.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount18.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount18.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount18.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount18.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount18.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount18.Height = 0.2604167!
        Me.lblAmount18.HyperLink = Nothing
        Me.lblAmount18.Left = 2.361111!
        Me.lblAmount18.Name = "lblAmount18"
        Me.lblAmount18.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount18.Text = Nothing
        Me.lblAmount18.Top = 7.21875!
        Me.lblAmount18.Width = 1.388889!
        '
        'Line334
        '
        Me.Line334.Border.BottomColor = System.Drawing.Color.Black
        Me.Line334.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line334.Border.LeftColor = System.Drawing.Color.Black
        Me.Line334.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line334.Border.RightColor = System.Drawing.Color.Black
        Me.Line334.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line334.Border.TopColor = System.Drawing.Color.Black
        Me.Line334.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line334.Height = 0!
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
        Me.Line335.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line335.Border.LeftColor = System.Drawing.Color.Black
        Me.Line335.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line335.Border.RightColor = System.Drawing.Color.Black
        Me.Line335.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line335.Border.TopColor = System.Drawing.Color.Black
        Me.Line335.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line335.Height = 0!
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
        Me.lblCorr19.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr19.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr19.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr19.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr19.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr19.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr19.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Label203.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label203.Border.LeftColor = System.Drawing.Color.Black
        Me.Label203.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label203.Border.RightColor = System.Drawing.Color.Black
        Me.Label203.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label203.Border.TopColor = System.Drawing.Color.Black
        Me.Label203.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.lblAmount19.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount19.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount19.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount19.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount19.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount19.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount19.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Line336.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line336.Border.LeftColor = System.Drawing.Color.Black
        Me.Line336.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line336.Border.RightColor = System.Drawing.Color.Black
        Me.Line336.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line336.Border.TopColor = System.Drawing.Color.Black
        Me.Line336.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line336.Height = 0!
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
        Me.Line337.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line337.Border.LeftColor = System.Drawing.Color.Black
        Me.Line337.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line337.Border.RightColor = System.Drawing.Color.Black
        Me.Line337.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line337.Border.TopColor = System.Drawing.Color.Black
        Me.Line337.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line337.Height = 0!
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
        Me.lblCorr20.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr20.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr20.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr20.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr20.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr20.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr20.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.lblAmount20.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount20.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount20.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount20.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount20.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount20.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount20.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Label208.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label208.Border.LeftColor = System.Drawing.Color.Black
        Me.Label208.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label208.Border.RightColor = System.Drawing.Color.Black
        Me.Label208.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label208.Border.TopColor = System.Drawing.Color.Black
        Me.Label208.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Label209.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label209.Border.LeftColor = System.Drawing.Color.Black
        Me.Label209.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label209.Border.RightColor = System.Drawing.Color.Black
        Me.Label209.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label209.Border.TopColor = System.Drawing.Color.Black
        Me.Label209.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Label210.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label210.Border.LeftColor = System.Drawing.Color.Black
        Me.Label210.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label210.Border.RightColor = System.Drawing.Color.Black
        Me.Label210.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label210.Border.TopColor = System.Drawing.Color.Black
        Me.Label210.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.lblCorr21.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr21.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr21.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr21.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr21.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr21.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr21.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.lblAmount21.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount21.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount21.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount21.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount21.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount21.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount21.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Line338.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line338.Border.LeftColor = System.Drawing.Color.Black
        Me.Line338.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line338.Border.RightColor = System.Drawing.Color.Black
        Me.Line338.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line338.Border.TopColor = System.Drawing.Color.Black
        Me.Line338.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line338.Height = 0!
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
        Me.Line339.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line339.Border.LeftColor = System.Drawing.Color.Black
        Me.Line339.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line339.Border.RightColor = System.Drawing.Color.Black
        Me.Line339.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line339.Border.TopColor = System.Drawing.Color.Black
        Me.Line339.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line339.Height = 0!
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
        Me.Line340.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line340.Border.LeftColor = System.Drawing.Color.Black
        Me.Line340.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line340.Border.RightColor = System.Drawing.Color.Black
        Me.Line340.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line340.Border.TopColor = System.Drawing.Color.Black
        Me.Line340.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line340.Height = 0!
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
        Me.Line341.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line341.Border.LeftColor = System.Drawing.Color.Black
        Me.Line341.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line341.Border.RightColor = System.Drawing.Color.Black
        Me.Line341.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line341.Border.TopColor = System.Drawing.Color.Black
        Me.Line341.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line341.Height = 0!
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
        Me.lblCorr22.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr22.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr22.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr22.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr22.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr22.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr22.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.Label214.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label214.Border.LeftColor = System.Drawing.Color.Black
        Me.Label214.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label214.Border.RightColor = System.Drawing.Color.Black
        Me.Label214.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label214.Border.TopColor = System.Drawing.Color.Black
        Me.Label214.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.lblAmount22.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount22.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount22.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount22.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount22.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount22.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount22.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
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
        Me.lblCorr23.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr23.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr23.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr23.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr23.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr23.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr23.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr23.Height = 0.2604167!
        Me.lblCorr23.HyperLink = Nothing
        Me.lblCorr23.Left = 3.897638!
        Me.lblCorr23.Name = "lblCorr23"
        Me.lblCorr23.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr23.Text = Nothing
        Me.lblCorr23.Top = 9.173228!
        Me.lblCorr23.Width = 0.9055555!
        '
        'Line342
        '
        Me.Line342.Border.BottomColor = System.Drawing.Color.Black
        Me.Line342.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line342.Border.LeftColor = System.Drawing.Color.Black
        Me.Line342.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line342.Border.RightColor = System.Drawing.Color.Black
        Me.Line342.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line342.Border.TopColor = System.Drawing.Color.Black
        Me.Line342.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line342.Height = 0!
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
        Me.Line343.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line343.Border.LeftColor = System.Drawing.Color.Black
        Me.Line343.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line343.Border.RightColor = System.Drawing.Color.Black
        Me.Line343.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line343.Border.TopColor = System.Drawing.Color.Black
        Me.Line343.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line343.Height = 0!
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
        Me.Line344.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line344.Border.LeftColor = System.Drawing.Color.Black
        Me.Line344.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line344.Border.RightColor = System.Drawing.Color.Black
        Me.Line344.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line344.Border.TopColor = System.Drawing.Color.Black
        Me.Line344.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line344.Height = 0.5305548!
        Me.Line344.Left = 0.5381944!
        Me.Line344.LineWeight = 1.0!
        Me.Line344.Name = "Line344"
        Me.Line344.Top = 4.279167!
        Me.Line344.Width = 0!
        Me.Line344.X1 = 0.5381944!
        Me.Line344.X2 = 0.5381944!
        Me.Line344.Y1 = 4.279167!
        Me.Line344.Y2 = 4.809722!
        '
        'Line345
        '
        Me.Line345.Border.BottomColor = System.Drawing.Color.Black
        Me.Line345.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line345.Border.LeftColor = System.Drawing.Color.Black
        Me.Line345.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line345.Border.RightColor = System.Drawing.Color.Black
        Me.Line345.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line345.Border.TopColor = System.Drawing.Color.Black
        Me.Line345.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line345.Height = 1.591667!
        Me.Line345.Left = 0.5381944!
        Me.Line345.LineWeight = 1.0!
        Me.Line345.Name = "Line345"
        Me.Line345.Top = 5.075!
        Me.Line345.Width = 0!
        Me.Line345.X1 = 0.5381944!
        Me.Line345.X2 = 0.5381944!
        Me.Line345.Y1 = 5.075!
        Me.Line345.Y2 = 6.666667!
        '
        'Line346
        '
        Me.Line346.Border.BottomColor = System.Drawing.Color.Black
        Me.Line346.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line346.Border.LeftColor = System.Drawing.Color.Black
        Me.Line346.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line346.Border.RightColor = System.Drawing.Color.Black
        Me.Line346.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line346.Border.TopColor = System.Drawing.Color.Black
        Me.Line346.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line346.Height = 0.5305552!
        Me.Line346.Left = 0.5381944!
        Me.Line346.LineWeight = 1.0!
        Me.Line346.Name = "Line346"
        Me.Line346.Top = 7.727778!
        Me.Line346.Width = 0!
        Me.Line346.X1 = 0.5381944!
        Me.Line346.X2 = 0.5381944!
        Me.Line346.Y1 = 7.727778!
        Me.Line346.Y2 = 8.258333!
        '
        'Line1
        '
        Me.Line1.Border.BottomColor = System.Drawing.Color.Black
        Me.Line1.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.LeftColor = System.Drawing.Color.Black
        Me.Line1.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.RightColor = System.Drawing.Color.Black
        Me.Line1.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.TopColor = System.Drawing.Color.Black
        Me.Line1.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Height = 0!
        Me.Line1.Left = 0.3543307!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 9.133859!
        Me.Line1.Width = 3.425197!
        Me.Line1.X1 = 0.3543307!
        Me.Line1.X2 = 3.779528!
        Me.Line1.Y1 = 9.133859!
        Me.Line1.Y2 = 9.133859!
        '
        'Line3
        '
        Me.Line3.Border.BottomColor = System.Drawing.Color.Black
        Me.Line3.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.LeftColor = System.Drawing.Color.Black
        Me.Line3.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.RightColor = System.Drawing.Color.Black
        Me.Line3.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.TopColor = System.Drawing.Color.Black
        Me.Line3.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Height = 0!
        Me.Line3.Left = 0.3543307!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 8.858268!
        Me.Line3.Width = 3.425197!
        Me.Line3.X1 = 0.3543307!
        Me.Line3.X2 = 3.779528!
        Me.Line3.Y1 = 8.858268!
        Me.Line3.Y2 = 8.858268!
        '
        'Label1
        '
        Me.Label1.Border.BottomColor = System.Drawing.Color.Black
        Me.Label1.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftColor = System.Drawing.Color.Black
        Me.Label1.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightColor = System.Drawing.Color.Black
        Me.Label1.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopColor = System.Drawing.Color.Black
        Me.Label1.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Height = 0.2604167!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.3937008!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.5pt; vertical-align: middle; "
        Me.Label1.Text = "Tannlegeerklæring ved yrkesskade"
        Me.Label1.Top = 8.582677!
        Me.Label1.Width = 1.771528!
        '
        'lblAmount24
        '
        Me.lblAmount24.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount24.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount24.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount24.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount24.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount24.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount24.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount24.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount24.Height = 0.2604167!
        Me.lblAmount24.HyperLink = Nothing
        Me.lblAmount24.Left = 2.362205!
        Me.lblAmount24.Name = "lblAmount24"
        Me.lblAmount24.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount24.Text = Nothing
        Me.lblAmount24.Top = 8.582677!
        Me.lblAmount24.Width = 1.388889!
        '
        'Label3
        '
        Me.Label3.Border.BottomColor = System.Drawing.Color.Black
        Me.Label3.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.LeftColor = System.Drawing.Color.Black
        Me.Label3.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.RightColor = System.Drawing.Color.Black
        Me.Label3.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.TopColor = System.Drawing.Color.Black
        Me.Label3.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Height = 0.2604167!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.3937008!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.5pt; vertical-align: middle; "
        Me.Label3.Text = "Røntgen rekvirert av lege"
        Me.Label3.Top = 8.897638!
        Me.Label3.Width = 1.771528!
        '
        'lblAmount25
        '
        Me.lblAmount25.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount25.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount25.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount25.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount25.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount25.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount25.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount25.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount25.Height = 0.2604167!
        Me.lblAmount25.HyperLink = Nothing
        Me.lblAmount25.Left = 2.362205!
        Me.lblAmount25.Name = "lblAmount25"
        Me.lblAmount25.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount25.Text = Nothing
        Me.lblAmount25.Top = 8.897638!
        Me.lblAmount25.Width = 1.388889!
        '
        'Line4
        '
        Me.Line4.Border.BottomColor = System.Drawing.Color.Black
        Me.Line4.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.LeftColor = System.Drawing.Color.Black
        Me.Line4.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.RightColor = System.Drawing.Color.Black
        Me.Line4.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.TopColor = System.Drawing.Color.Black
        Me.Line4.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Height = 0!
        Me.Line4.Left = 3.858268!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 9.133859!
        Me.Line4.Width = 3.543307!
        Me.Line4.X1 = 3.858268!
        Me.Line4.X2 = 7.401575!
        Me.Line4.Y1 = 9.133859!
        Me.Line4.Y2 = 9.133859!
        '
        'Line5
        '
        Me.Line5.Border.BottomColor = System.Drawing.Color.Black
        Me.Line5.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.LeftColor = System.Drawing.Color.Black
        Me.Line5.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.RightColor = System.Drawing.Color.Black
        Me.Line5.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.TopColor = System.Drawing.Color.Black
        Me.Line5.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Height = 0.0041008!
        Me.Line5.Left = 3.854167!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 8.854167!
        Me.Line5.Width = 3.547408!
        Me.Line5.X1 = 3.854167!
        Me.Line5.X2 = 7.401575!
        Me.Line5.Y1 = 8.854167!
        Me.Line5.Y2 = 8.858268!
        '
        'lblCorr24
        '
        Me.lblCorr24.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr24.Border.BottomStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr24.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr24.Border.LeftStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr24.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr24.Border.RightStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr24.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr24.Border.TopStyle = Global.DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr24.Height = 0.2604167!
        Me.lblCorr24.HyperLink = Nothing
        Me.lblCorr24.Left = 3.897638!
        Me.lblCorr24.Name = "lblCorr24"
        Me.lblCorr24.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
    End Sub
End Class
