Partial Public Class rptNoTSamleregning09
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
 Private Sub InitializeComponentPart5()
        Me.lblAmount11.Top = 5.364583!
        Me.lblAmount11.Width = 1.388889!
        '
        'lblAmount12
        '
        Me.lblAmount12.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount12.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount12.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount12.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount12.Height = 0.2604167!
        Me.lblAmount12.HyperLink = Nothing
        Me.lblAmount12.Left = 2.361111!
        Me.lblAmount12.Name = "lblAmount12"
        Me.lblAmount12.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount12.Text = Nothing
        Me.lblAmount12.Top = 5.625!
        Me.lblAmount12.Width = 1.388889!
        '
        'lblAmount14
        '
        Me.lblAmount14.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount14.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount14.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount14.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount14.Height = 0.2604167!
        Me.lblAmount14.HyperLink = Nothing
        Me.lblAmount14.Left = 2.361111!
        Me.lblAmount14.Name = "lblAmount14"
        Me.lblAmount14.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount14.Text = Nothing
        Me.lblAmount14.Top = 6.15625!
        Me.lblAmount14.Width = 1.388889!
        '
        'lblAmount15
        '
        Me.lblAmount15.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount15.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount15.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount15.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount15.Height = 0.2755908!
        Me.lblAmount15.HyperLink = Nothing
        Me.lblAmount15.Left = 2.362205!
        Me.lblAmount15.Name = "lblAmount15"
        Me.lblAmount15.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount15.Text = Nothing
        Me.lblAmount15.Top = 6.417323!
        Me.lblAmount15.Width = 1.377953!
        '
        'lblAmount16
        '
        Me.lblAmount16.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount16.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount16.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount16.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount16.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount16.Height = 0.2604167!
        Me.lblAmount16.HyperLink = Nothing
        Me.lblAmount16.Left = 2.361111!
        Me.lblAmount16.Name = "lblAmount16"
        Me.lblAmount16.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount16.Text = Nothing
        Me.lblAmount16.Top = 6.6875!
        Me.lblAmount16.Width = 1.388889!
        '
        'lblAmount17
        '
        Me.lblAmount17.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAmount17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount17.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAmount17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount17.Border.RightColor = System.Drawing.Color.Black
        Me.lblAmount17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount17.Border.TopColor = System.Drawing.Color.Black
        Me.lblAmount17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmount17.Height = 0.2604167!
        Me.lblAmount17.HyperLink = Nothing
        Me.lblAmount17.Left = 2.361111!
        Me.lblAmount17.Name = "lblAmount17"
        Me.lblAmount17.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblAmount17.Text = Nothing
        Me.lblAmount17.Top = 6.947917!
        Me.lblAmount17.Width = 1.388889!
        '
        'lblID
        '
        Me.lblID.Border.BottomColor = System.Drawing.Color.Black
        Me.lblID.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblID.Border.LeftColor = System.Drawing.Color.Black
        Me.lblID.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblID.Border.RightColor = System.Drawing.Color.Black
        Me.lblID.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblID.Border.TopColor = System.Drawing.Color.Black
        Me.lblID.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblID.Height = 0.1569444!
        Me.lblID.HyperLink = Nothing
        Me.lblID.Left = 6.122222!
        Me.lblID.Name = "lblID"
        Me.lblID.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; "
        Me.lblID.Text = Nothing
        Me.lblID.Top = 10.76806!
        Me.lblID.Width = 1.141667!
        '
        'Label152
        '
        Me.Label152.Border.BottomColor = System.Drawing.Color.Black
        Me.Label152.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label152.Border.LeftColor = System.Drawing.Color.Black
        Me.Label152.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label152.Border.RightColor = System.Drawing.Color.Black
        Me.Label152.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label152.Border.TopColor = System.Drawing.Color.Black
        Me.Label152.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label152.Height = 0.2166667!
        Me.Label152.HyperLink = Nothing
        Me.Label152.Left = 2.361111!
        Me.Label152.Name = "Label152"
        Me.Label152.Style = "text-align: center; font-weight: bold; font-size: 11.5pt; vertical-align: middle" & _
            "; "
        Me.Label152.Text = "BELØP"
        Me.Label152.Top = 2.519444!
        Me.Label152.Width = 1.388889!
        '
        'Line269
        '
        Me.Line269.Border.BottomColor = System.Drawing.Color.Black
        Me.Line269.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line269.Border.LeftColor = System.Drawing.Color.Black
        Me.Line269.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line269.Border.RightColor = System.Drawing.Color.Black
        Me.Line269.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line269.Border.TopColor = System.Drawing.Color.Black
        Me.Line269.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line269.Height = 0!
        Me.Line269.Left = 0.3541667!
        Me.Line269.LineWeight = 1.0!
        Me.Line269.Name = "Line269"
        Me.Line269.Top = 2.952778!
        Me.Line269.Width = 3.425694!
        Me.Line269.X1 = 0.3541667!
        Me.Line269.X2 = 3.779861!
        Me.Line269.Y1 = 2.952778!
        Me.Line269.Y2 = 2.952778!
        '
        'Line268
        '
        Me.Line268.Border.BottomColor = System.Drawing.Color.Black
        Me.Line268.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line268.Border.LeftColor = System.Drawing.Color.Black
        Me.Line268.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line268.Border.RightColor = System.Drawing.Color.Black
        Me.Line268.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line268.Border.TopColor = System.Drawing.Color.Black
        Me.Line268.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line268.Height = 0!
        Me.Line268.Left = 0.3541667!
        Me.Line268.LineWeight = 2.0!
        Me.Line268.Name = "Line268"
        Me.Line268.Top = 2.519444!
        Me.Line268.Width = 3.425694!
        Me.Line268.X1 = 0.3541667!
        Me.Line268.X2 = 3.779861!
        Me.Line268.Y1 = 2.519444!
        Me.Line268.Y2 = 2.519444!
        '
        'Line311
        '
        Me.Line311.Border.BottomColor = System.Drawing.Color.Black
        Me.Line311.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line311.Border.LeftColor = System.Drawing.Color.Black
        Me.Line311.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line311.Border.RightColor = System.Drawing.Color.Black
        Me.Line311.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line311.Border.TopColor = System.Drawing.Color.Black
        Me.Line311.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line311.Height = 0!
        Me.Line311.Left = 0.3543307!
        Me.Line311.LineWeight = 1.0!
        Me.Line311.Name = "Line311"
        Me.Line311.Top = 9.448819!
        Me.Line311.Width = 3.425197!
        Me.Line311.X1 = 0.3543307!
        Me.Line311.X2 = 3.779528!
        Me.Line311.Y1 = 9.448819!
        Me.Line311.Y2 = 9.448819!
        '
        'Line310
        '
        Me.Line310.Border.BottomColor = System.Drawing.Color.Black
        Me.Line310.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line310.Border.LeftColor = System.Drawing.Color.Black
        Me.Line310.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line310.Border.RightColor = System.Drawing.Color.Black
        Me.Line310.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line310.Border.TopColor = System.Drawing.Color.Black
        Me.Line310.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line310.Height = 0!
        Me.Line310.Left = 0.3541667!
        Me.Line310.LineWeight = 1.0!
        Me.Line310.Name = "Line310"
        Me.Line310.Top = 7.197222!
        Me.Line310.Width = 3.425694!
        Me.Line310.X1 = 0.3541667!
        Me.Line310.X2 = 3.779861!
        Me.Line310.Y1 = 7.197222!
        Me.Line310.Y2 = 7.197222!
        '
        'Line328
        '
        Me.Line328.Border.BottomColor = System.Drawing.Color.Black
        Me.Line328.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line328.Border.LeftColor = System.Drawing.Color.Black
        Me.Line328.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line328.Border.RightColor = System.Drawing.Color.Black
        Me.Line328.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line328.Border.TopColor = System.Drawing.Color.Black
        Me.Line328.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line328.Height = 0!
        Me.Line328.Left = 3.858333!
        Me.Line328.LineWeight = 1.0!
        Me.Line328.Name = "Line328"
        Me.Line328.Top = 6.666667!
        Me.Line328.Width = 3.543056!
        Me.Line328.X1 = 3.858333!
        Me.Line328.X2 = 7.401389!
        Me.Line328.Y1 = 6.666667!
        Me.Line328.Y2 = 6.666667!
        '
        'Line264
        '
        Me.Line264.Border.BottomColor = System.Drawing.Color.Black
        Me.Line264.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line264.Border.LeftColor = System.Drawing.Color.Black
        Me.Line264.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line264.Border.RightColor = System.Drawing.Color.Black
        Me.Line264.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line264.Border.TopColor = System.Drawing.Color.Black
        Me.Line264.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line264.Height = 8.188889!
        Me.Line264.Left = 2.361111!
        Me.Line264.LineWeight = 1.0!
        Me.Line264.Name = "Line264"
        Me.Line264.Top = 1.811111!
        Me.Line264.Width = 0.001094103!
        Me.Line264.X1 = 2.361111!
        Me.Line264.X2 = 2.362205!
        Me.Line264.Y1 = 1.811111!
        Me.Line264.Y2 = 10.0!
        '
        'Label195
        '
        Me.Label195.Angle = 900
        Me.Label195.Border.BottomColor = System.Drawing.Color.Black
        Me.Label195.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label195.Border.LeftColor = System.Drawing.Color.Black
        Me.Label195.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label195.Border.RightColor = System.Drawing.Color.Black
        Me.Label195.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label195.Border.TopColor = System.Drawing.Color.Black
        Me.Label195.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label195.Height = 0.5208333!
        Me.Label195.HyperLink = Nothing
        Me.Label195.Left = 0.3743055!
        Me.Label195.Name = "Label195"
        Me.Label195.Style = "font-size: 7pt; vertical-align: middle; "
        Me.Label195.Text = "Periodontitt"
        Me.Label195.Top = 4.291667!
        Me.Label195.Width = 0.2159722!
        '
        'Label197
        '
        Me.Label197.Border.BottomColor = System.Drawing.Color.Black
        Me.Label197.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label197.Border.LeftColor = System.Drawing.Color.Black
        Me.Label197.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label197.Border.RightColor = System.Drawing.Color.Black
        Me.Label197.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label197.Border.TopColor = System.Drawing.Color.Black
        Me.Label197.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label197.Height = 0.2604167!
        Me.Label197.HyperLink = Nothing
        Me.Label197.Left = 0.5555556!
        Me.Label197.Name = "Label197"
        Me.Label197.Style = "font-size: 8.5pt; vertical-align: middle; "
        Me.Label197.Text = "Rehabilitering ved tanntap"
        Me.Label197.Top = 4.565972!
        Me.Label197.Width = 1.495833!
        '
        'Line308
        '
        Me.Line308.Border.BottomColor = System.Drawing.Color.Black
        Me.Line308.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line308.Border.LeftColor = System.Drawing.Color.Black
        Me.Line308.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line308.Border.RightColor = System.Drawing.Color.Black
        Me.Line308.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line308.Border.TopColor = System.Drawing.Color.Black
        Me.Line308.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line308.Height = 0!
        Me.Line308.Left = 0.5381944!
        Me.Line308.LineWeight = 1.0!
        Me.Line308.Name = "Line308"
        Me.Line308.Top = 6.136111!
        Me.Line308.Width = 3.241667!
        Me.Line308.X1 = 0.5381944!
        Me.Line308.X2 = 3.779861!
        Me.Line308.Y1 = 6.136111!
        Me.Line308.Y2 = 6.136111!
        '
        'Line297
        '
        Me.Line297.Border.BottomColor = System.Drawing.Color.Black
        Me.Line297.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line297.Border.LeftColor = System.Drawing.Color.Black
        Me.Line297.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line297.Border.RightColor = System.Drawing.Color.Black
        Me.Line297.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line297.Border.TopColor = System.Drawing.Color.Black
        Me.Line297.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line297.Height = 0!
        Me.Line297.Left = 0.3541667!
        Me.Line297.LineWeight = 1.0!
        Me.Line297.Name = "Line297"
        Me.Line297.Top = 3.218055!
        Me.Line297.Width = 3.425694!
        Me.Line297.X1 = 0.3541667!
        Me.Line297.X2 = 3.779861!
        Me.Line297.Y1 = 3.218055!
        Me.Line297.Y2 = 3.218055!
        '
        'Line299
        '
        Me.Line299.Border.BottomColor = System.Drawing.Color.Black
        Me.Line299.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line299.Border.LeftColor = System.Drawing.Color.Black
        Me.Line299.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line299.Border.RightColor = System.Drawing.Color.Black
        Me.Line299.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line299.Border.TopColor = System.Drawing.Color.Black
        Me.Line299.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line299.Height = 0!
        Me.Line299.Left = 0.3541667!
        Me.Line299.LineWeight = 1.0!
        Me.Line299.Name = "Line299"
        Me.Line299.Top = 3.75!
        Me.Line299.Width = 3.425694!
        Me.Line299.X1 = 0.3541667!
        Me.Line299.X2 = 3.779861!
        Me.Line299.Y1 = 3.75!
        Me.Line299.Y2 = 3.75!
        '
        'Line300
        '
        Me.Line300.Border.BottomColor = System.Drawing.Color.Black
        Me.Line300.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line300.Border.LeftColor = System.Drawing.Color.Black
        Me.Line300.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line300.Border.RightColor = System.Drawing.Color.Black
        Me.Line300.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line300.Border.TopColor = System.Drawing.Color.Black
        Me.Line300.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line300.Height = 0!
        Me.Line300.Left = 0.3541667!
        Me.Line300.LineWeight = 1.0!
        Me.Line300.Name = "Line300"
        Me.Line300.Top = 4.013889!
        Me.Line300.Width = 3.425694!
        Me.Line300.X1 = 0.3541667!
        Me.Line300.X2 = 3.779861!
        Me.Line300.Y1 = 4.013889!
        Me.Line300.Y2 = 4.013889!
        '
        'Line301
        '
        Me.Line301.Border.BottomColor = System.Drawing.Color.Black
        Me.Line301.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line301.Border.LeftColor = System.Drawing.Color.Black
        Me.Line301.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line301.Border.RightColor = System.Drawing.Color.Black
        Me.Line301.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line301.Border.TopColor = System.Drawing.Color.Black
        Me.Line301.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line301.Height = 0!
        Me.Line301.Left = 0.3541667!
        Me.Line301.LineWeight = 1.0!
        Me.Line301.Name = "Line301"
        Me.Line301.Top = 4.279167!
        Me.Line301.Width = 3.425694!
        Me.Line301.X1 = 0.3541667!
        Me.Line301.X2 = 3.779861!
        Me.Line301.Y1 = 4.279167!
        Me.Line301.Y2 = 4.279167!
        '
        'Line302
        '
        Me.Line302.Border.BottomColor = System.Drawing.Color.Black
        Me.Line302.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line302.Border.LeftColor = System.Drawing.Color.Black
        Me.Line302.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line302.Border.RightColor = System.Drawing.Color.Black
        Me.Line302.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line302.Border.TopColor = System.Drawing.Color.Black
        Me.Line302.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line302.Height = 0!
        Me.Line302.Left = 0.3541667!
        Me.Line302.LineWeight = 1.0!
        Me.Line302.Name = "Line302"
        Me.Line302.Top = 4.809722!
        Me.Line302.Width = 3.425694!
        Me.Line302.X1 = 0.3541667!
        Me.Line302.X2 = 3.779861!
        Me.Line302.Y1 = 4.809722!
        Me.Line302.Y2 = 4.809722!
        '
        'Line303
        '
        Me.Line303.Border.BottomColor = System.Drawing.Color.Black
        Me.Line303.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line303.Border.LeftColor = System.Drawing.Color.Black
        Me.Line303.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line303.Border.RightColor = System.Drawing.Color.Black
        Me.Line303.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line303.Border.TopColor = System.Drawing.Color.Black
        Me.Line303.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line303.Height = 0!
        Me.Line303.Left = 0.5381944!
        Me.Line303.LineWeight = 1.0!
        Me.Line303.Name = "Line303"
        Me.Line303.Top = 4.548611!
        Me.Line303.Width = 3.221528!
        Me.Line303.X1 = 0.5381944!
        Me.Line303.X2 = 3.759722!
        Me.Line303.Y1 = 4.548611!
        Me.Line303.Y2 = 4.548611!
        '
        'Line304
        '
        Me.Line304.Border.BottomColor = System.Drawing.Color.Black
        Me.Line304.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line304.Border.LeftColor = System.Drawing.Color.Black
        Me.Line304.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line304.Border.RightColor = System.Drawing.Color.Black
        Me.Line304.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line304.Border.TopColor = System.Drawing.Color.Black
        Me.Line304.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line304.Height = 0!
        Me.Line304.Left = 0.3541667!
        Me.Line304.LineWeight = 1.0!
        Me.Line304.Name = "Line304"
        Me.Line304.Top = 5.075!
        Me.Line304.Width = 3.425694!
        Me.Line304.X1 = 0.3541667!
        Me.Line304.X2 = 3.779861!
        Me.Line304.Y1 = 5.075!
        Me.Line304.Y2 = 5.075!
        '
        'Line305
        '
        Me.Line305.Border.BottomColor = System.Drawing.Color.Black
        Me.Line305.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line305.Border.LeftColor = System.Drawing.Color.Black
        Me.Line305.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line305.Border.RightColor = System.Drawing.Color.Black
        Me.Line305.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line305.Border.TopColor = System.Drawing.Color.Black
        Me.Line305.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line305.Height = 0!
        Me.Line305.Left = 0.5381944!
        Me.Line305.LineWeight = 1.0!
        Me.Line305.Name = "Line305"
        Me.Line305.Top = 5.340278!
        Me.Line305.Width = 3.241667!
        Me.Line305.X1 = 0.5381944!
        Me.Line305.X2 = 3.779861!
        Me.Line305.Y1 = 5.340278!
        Me.Line305.Y2 = 5.340278!
        '
        'Line306
        '
        Me.Line306.Border.BottomColor = System.Drawing.Color.Black
        Me.Line306.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line306.Border.LeftColor = System.Drawing.Color.Black
        Me.Line306.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line306.Border.RightColor = System.Drawing.Color.Black
        Me.Line306.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line306.Border.TopColor = System.Drawing.Color.Black
        Me.Line306.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line306.Height = 0!
        Me.Line306.Left = 0.5381944!
        Me.Line306.LineWeight = 1.0!
        Me.Line306.Name = "Line306"
        Me.Line306.Top = 5.605556!
        Me.Line306.Width = 3.241667!
        Me.Line306.X1 = 0.5381944!
        Me.Line306.X2 = 3.779861!
        Me.Line306.Y1 = 5.605556!
        Me.Line306.Y2 = 5.605556!
        '
        'Line307
        '
        Me.Line307.Border.BottomColor = System.Drawing.Color.Black
        Me.Line307.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line307.Border.LeftColor = System.Drawing.Color.Black
        Me.Line307.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line307.Border.RightColor = System.Drawing.Color.Black
        Me.Line307.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line307.Border.TopColor = System.Drawing.Color.Black
        Me.Line307.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line307.Height = 0!
        Me.Line307.Left = 0.5381944!
        Me.Line307.LineWeight = 1.0!
        Me.Line307.Name = "Line307"
        Me.Line307.Top = 5.870833!
        Me.Line307.Width = 3.241667!
        Me.Line307.X1 = 0.5381944!
        Me.Line307.X2 = 3.779861!
        Me.Line307.Y1 = 5.870833!
        Me.Line307.Y2 = 5.870833!
        '
        'Line309
        '
        Me.Line309.Border.BottomColor = System.Drawing.Color.Black
        Me.Line309.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line309.Border.LeftColor = System.Drawing.Color.Black
        Me.Line309.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line309.Border.RightColor = System.Drawing.Color.Black
        Me.Line309.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line309.Border.TopColor = System.Drawing.Color.Black
        Me.Line309.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line309.Height = 0!
        Me.Line309.Left = 0.5381944!
        Me.Line309.LineWeight = 1.0!
        Me.Line309.Name = "Line309"
        Me.Line309.Top = 6.401389!
        Me.Line309.Width = 3.241667!
        Me.Line309.X1 = 0.5381944!
        Me.Line309.X2 = 3.779861!
        Me.Line309.Y1 = 6.401389!
        Me.Line309.Y2 = 6.401389!
        '
        'Line329
        '
        Me.Line329.Border.BottomColor = System.Drawing.Color.Black
        Me.Line329.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line329.Border.LeftColor = System.Drawing.Color.Black
        Me.Line329.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line329.Border.RightColor = System.Drawing.Color.Black
        Me.Line329.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line329.Border.TopColor = System.Drawing.Color.Black
        Me.Line329.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line329.Height = 0!
        Me.Line329.Left = 0.3541667!
        Me.Line329.LineWeight = 1.0!
        Me.Line329.Name = "Line329"
        Me.Line329.Top = 6.666667!
        Me.Line329.Width = 3.425694!
        Me.Line329.X1 = 0.3541667!
        Me.Line329.X2 = 3.779861!
        Me.Line329.Y1 = 6.666667!
        Me.Line329.Y2 = 6.666667!
        '
        'Line330
        '
        Me.Line330.Border.BottomColor = System.Drawing.Color.Black
        Me.Line330.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line330.Border.LeftColor = System.Drawing.Color.Black
        Me.Line330.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line330.Border.RightColor = System.Drawing.Color.Black
        Me.Line330.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line330.Border.TopColor = System.Drawing.Color.Black
        Me.Line330.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line330.Height = 0!
        Me.Line330.Left = 0.3541667!
        Me.Line330.LineWeight = 1.0!
        Me.Line330.Name = "Line330"
        Me.Line330.Top = 6.944445!
        Me.Line330.Width = 3.425694!
        Me.Line330.X1 = 0.3541667!
        Me.Line330.X2 = 3.779861!
        Me.Line330.Y1 = 6.944445!
        Me.Line330.Y2 = 6.944445!
        '
        'Line298
        '
        Me.Line298.Border.BottomColor = System.Drawing.Color.Black
        Me.Line298.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line298.Border.LeftColor = System.Drawing.Color.Black
        Me.Line298.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line298.Border.RightColor = System.Drawing.Color.Black
        Me.Line298.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line298.Border.TopColor = System.Drawing.Color.Black
        Me.Line298.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line298.Height = 0!
        Me.Line298.Left = 0.3541667!
        Me.Line298.LineWeight = 1.0!
        Me.Line298.Name = "Line298"
        Me.Line298.Top = 3.483333!
        Me.Line298.Width = 3.425694!
        Me.Line298.X1 = 0.3541667!
        Me.Line298.X2 = 3.779861!
        Me.Line298.Y1 = 3.483333!
        Me.Line298.Y2 = 3.483333!
        '
        'Line296
        '
        Me.Line296.Border.BottomColor = System.Drawing.Color.Black
        Me.Line296.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line296.Border.LeftColor = System.Drawing.Color.Black
        Me.Line296.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line296.Border.RightColor = System.Drawing.Color.Black
        Me.Line296.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line296.Border.TopColor = System.Drawing.Color.Black
        Me.Line296.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line296.Height = 0!
        Me.Line296.Left = 0.3543307!
        Me.Line296.LineWeight = 2.0!
        Me.Line296.Name = "Line296"
        Me.Line296.Top = 10.03937!
        Me.Line296.Width = 3.425197!
        Me.Line296.X1 = 0.3543307!
        Me.Line296.X2 = 3.779528!
        Me.Line296.Y1 = 10.03937!
        Me.Line296.Y2 = 10.03937!
        '
        'Line331
        '
        Me.Line331.Border.BottomColor = System.Drawing.Color.Black
        Me.Line331.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line331.Border.LeftColor = System.Drawing.Color.Black
        Me.Line331.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line331.Border.RightColor = System.Drawing.Color.Black
        Me.Line331.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line331.Border.TopColor = System.Drawing.Color.Black
        Me.Line331.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line331.Height = 0!
        Me.Line331.Left = 3.858333!
        Me.Line331.LineWeight = 1.0!
        Me.Line331.Name = "Line331"
        Me.Line331.Top = 6.944445!
        Me.Line331.Width = 3.543056!
        Me.Line331.X1 = 3.858333!
        Me.Line331.X2 = 7.401389!
        Me.Line331.Y1 = 6.944445!
        Me.Line331.Y2 = 6.944445!
        '
        'lblDentistName
        '
        Me.lblDentistName.Border.BottomColor = System.Drawing.Color.Black
        Me.lblDentistName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistName.Border.LeftColor = System.Drawing.Color.Black
        Me.lblDentistName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistName.Border.RightColor = System.Drawing.Color.Black
        Me.lblDentistName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistName.Border.TopColor = System.Drawing.Color.Black
        Me.lblDentistName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistName.Height = 0.2756944!
        Me.lblDentistName.HyperLink = Nothing
        Me.lblDentistName.Left = 1.377778!
        Me.lblDentistName.Name = "lblDentistName"
        Me.lblDentistName.Style = "font-size: 8.5pt; "
        Me.lblDentistName.Text = Nothing
        Me.lblDentistName.Top = 10.47222!
        Me.lblDentistName.Visible = False
        Me.lblDentistName.Width = 2.3625!
        '
        'lblHPRdata
        '
        Me.lblHPRdata.Border.BottomColor = System.Drawing.Color.Black
        Me.lblHPRdata.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHPRdata.Border.LeftColor = System.Drawing.Color.Black
        Me.lblHPRdata.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHPRdata.Border.RightColor = System.Drawing.Color.Black
        Me.lblHPRdata.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHPRdata.Border.TopColor = System.Drawing.Color.Black
        Me.lblHPRdata.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHPRdata.Height = 0.1965278!
        Me.lblHPRdata.HyperLink = Nothing
        Me.lblHPRdata.Left = 2.361111!
        Me.lblHPRdata.Name = "lblHPRdata"
        Me.lblHPRdata.Style = "font-size: 11.5pt; "
        Me.lblHPRdata.Text = Nothing
        Me.lblHPRdata.Top = 1.96875!
        Me.lblHPRdata.Width = 1.388889!
        '
        'lblHPR
        '
        Me.lblHPR.Border.BottomColor = System.Drawing.Color.Black
        Me.lblHPR.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHPR.Border.LeftColor = System.Drawing.Color.Black
        Me.lblHPR.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHPR.Border.RightColor = System.Drawing.Color.Black
        Me.lblHPR.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHPR.Border.TopColor = System.Drawing.Color.Black
        Me.lblHPR.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHPR.Height = 0.1576389!
        Me.lblHPR.HyperLink = Nothing
        Me.lblHPR.Left = 2.361111!
        Me.lblHPR.Name = "lblHPR"
        Me.lblHPR.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.lblHPR.Text = "HPR-nummer"
        Me.lblHPR.Top = 1.811111!
        Me.lblHPR.Width = 1.388889!
        '
        'Label198
        '
        Me.Label198.Border.BottomColor = System.Drawing.Color.Black
        Me.Label198.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label198.Border.LeftColor = System.Drawing.Color.Black
        Me.Label198.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label198.Border.RightColor = System.Drawing.Color.Black
        Me.Label198.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label198.Border.TopColor = System.Drawing.Color.Black
        Me.Label198.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label198.Height = 0.2604167!
        Me.Label198.HyperLink = Nothing
        Me.Label198.Left = 0.3958333!
        Me.Label198.Name = "Label198"
        Me.Label198.Style = "font-size: 8.5pt; vertical-align: middle; "
        Me.Label198.Text = "Leppe-kjeve-ganespalte"
        Me.Label198.Top = 3.239583!
        Me.Label198.Width = 1.8125!
        '
        'Label199
        '
        Me.Label199.Angle = 900
        Me.Label199.Border.BottomColor = System.Drawing.Color.Black
        Me.Label199.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label199.Border.LeftColor = System.Drawing.Color.Black
        Me.Label199.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label199.Border.RightColor = System.Drawing.Color.Black
        Me.Label199.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label199.Border.TopColor = System.Drawing.Color.Black
        Me.Label199.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label199.Height = 1.397917!
        Me.Label199.HyperLink = Nothing
        Me.Label199.Left = 0.3743055!
        Me.Label199.Name = "Label199"
        Me.Label199.Style = "font-size: 7pt; vertical-align: middle; "
        Me.Label199.Text = "Bittanomalier"
        Me.Label199.Top = 5.118055!
        Me.Label199.Width = 0.2159722!
        '
        'Line332
        '
        Me.Line332.Border.BottomColor = System.Drawing.Color.Black
        Me.Line332.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line332.Border.LeftColor = System.Drawing.Color.Black
        Me.Line332.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line332.Border.RightColor = System.Drawing.Color.Black
        Me.Line332.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line332.Border.TopColor = System.Drawing.Color.Black
        Me.Line332.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line332.Height = 0!
        Me.Line332.Left = 3.858333!
        Me.Line332.LineWeight = 1.0!
        Me.Line332.Name = "Line332"
        Me.Line332.Top = 7.4625!
        Me.Line332.Width = 3.543056!
        Me.Line332.X1 = 3.858333!
        Me.Line332.X2 = 7.401389!
        Me.Line332.Y1 = 7.4625!
        Me.Line332.Y2 = 7.4625!
        '
        'Line333
        '
        Me.Line333.Border.BottomColor = System.Drawing.Color.Black
        Me.Line333.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line333.Border.LeftColor = System.Drawing.Color.Black
        Me.Line333.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line333.Border.RightColor = System.Drawing.Color.Black
        Me.Line333.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line333.Border.TopColor = System.Drawing.Color.Black
        Me.Line333.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line333.Height = 0!
        Me.Line333.Left = 0.3541667!
        Me.Line333.LineWeight = 1.0!
        Me.Line333.Name = "Line333"
        Me.Line333.Top = 7.4625!
        Me.Line333.Width = 3.425694!
        Me.Line333.X1 = 0.3541667!
        Me.Line333.X2 = 3.779861!
        Me.Line333.Y1 = 7.4625!
        Me.Line333.Y2 = 7.4625!
        '
        'lblCorr18
        '
        Me.lblCorr18.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr18.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr18.Border.LeftColor = System.Drawing.Color.Black

    End Sub

End Class
