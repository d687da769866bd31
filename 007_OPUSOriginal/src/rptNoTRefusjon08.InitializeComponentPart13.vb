Partial Public Class rptNoTRefusjon08
    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart13()
        Me.txtRate28.Name = "txtRate28"
        Me.txtRate28.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate28.Text = Nothing
        Me.txtRate28.Top = 16.92708!
        Me.txtRate28.Width = 1.0625!
        '
        'txtText28
        '
        Me.txtText28.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText28.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText28.Border.RightColor = System.Drawing.Color.Black
        Me.txtText28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText28.Border.TopColor = System.Drawing.Color.Black
        Me.txtText28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText28.CanGrow = False
        Me.txtText28.Height = 0.1770833!
        Me.txtText28.Left = 2.135417!
        Me.txtText28.Name = "txtText28"
        Me.txtText28.Style = "font-size: 9pt; "
        Me.txtText28.Text = Nothing
        Me.txtText28.Top = 16.92708!
        Me.txtText28.Width = 0.6875!
        '
        'txtRefund28
        '
        Me.txtRefund28.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund28.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund28.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund28.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund28.CanGrow = False
        Me.txtRefund28.Height = 0.1770833!
        Me.txtRefund28.Left = 4.84375!
        Me.txtRefund28.Name = "txtRefund28"
        Me.txtRefund28.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund28.Text = Nothing
        Me.txtRefund28.Top = 16.92708!
        Me.txtRefund28.Width = 1.0625!
        '
        'txtOwnRisk28
        '
        Me.txtOwnRisk28.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk28.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk28.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk28.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk28.CanGrow = False
        Me.txtOwnRisk28.Height = 0.1770833!
        Me.txtOwnRisk28.Left = 5.979167!
        Me.txtOwnRisk28.Name = "txtOwnRisk28"
        Me.txtOwnRisk28.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk28.Text = Nothing
        Me.txtOwnRisk28.Top = 16.91667!
        Me.txtOwnRisk28.Width = 1.0625!
        '
        'txtRate29
        '
        Me.txtRate29.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRate29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate29.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRate29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate29.Border.RightColor = System.Drawing.Color.Black
        Me.txtRate29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate29.Border.TopColor = System.Drawing.Color.Black
        Me.txtRate29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate29.CanGrow = False
        Me.txtRate29.Height = 0.1770833!
        Me.txtRate29.Left = 3.614583!
        Me.txtRate29.Name = "txtRate29"
        Me.txtRate29.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate29.Text = Nothing
        Me.txtRate29.Top = 17.14583!
        Me.txtRate29.Width = 1.0625!
        '
        'txtText29
        '
        Me.txtText29.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText29.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText29.Border.RightColor = System.Drawing.Color.Black
        Me.txtText29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText29.Border.TopColor = System.Drawing.Color.Black
        Me.txtText29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText29.CanGrow = False
        Me.txtText29.Height = 0.1770833!
        Me.txtText29.Left = 2.135417!
        Me.txtText29.Name = "txtText29"
        Me.txtText29.Style = "font-size: 9pt; "
        Me.txtText29.Text = Nothing
        Me.txtText29.Top = 17.14583!
        Me.txtText29.Width = 0.6875!
        '
        'txtRefund29
        '
        Me.txtRefund29.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund29.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund29.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund29.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund29.CanGrow = False
        Me.txtRefund29.Height = 0.1770833!
        Me.txtRefund29.Left = 4.84375!
        Me.txtRefund29.Name = "txtRefund29"
        Me.txtRefund29.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund29.Text = Nothing
        Me.txtRefund29.Top = 17.14583!
        Me.txtRefund29.Width = 1.0625!
        '
        'txtOwnRisk29
        '
        Me.txtOwnRisk29.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk29.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk29.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk29.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk29.CanGrow = False
        Me.txtOwnRisk29.Height = 0.1770833!
        Me.txtOwnRisk29.Left = 5.979167!
        Me.txtOwnRisk29.Name = "txtOwnRisk29"
        Me.txtOwnRisk29.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk29.Text = Nothing
        Me.txtOwnRisk29.Top = 17.14583!
        Me.txtOwnRisk29.Width = 1.0625!
        '
        'txtTooth20
        '
        Me.txtTooth20.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth20.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth20.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth20.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth20.CanGrow = False
        Me.txtTooth20.Height = 0.1770833!
        Me.txtTooth20.Left = 1.388889!
        Me.txtTooth20.Name = "txtTooth20"
        Me.txtTooth20.Style = "font-size: 9pt; "
        Me.txtTooth20.Text = Nothing
        Me.txtTooth20.Top = 15.13542!
        Me.txtTooth20.Width = 0.6944444!
        '
        'txtTooth21
        '
        Me.txtTooth21.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth21.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth21.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth21.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth21.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth21.CanGrow = False
        Me.txtTooth21.Height = 0.1770833!
        Me.txtTooth21.Left = 1.388889!
        Me.txtTooth21.Name = "txtTooth21"
        Me.txtTooth21.Style = "font-size: 9pt; "
        Me.txtTooth21.Text = Nothing
        Me.txtTooth21.Top = 15.35417!
        Me.txtTooth21.Width = 0.6944444!
        '
        'txtTooth22
        '
        Me.txtTooth22.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth22.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth22.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth22.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth22.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth22.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth22.CanGrow = False
        Me.txtTooth22.Height = 0.1666667!
        Me.txtTooth22.Left = 1.388889!
        Me.txtTooth22.Name = "txtTooth22"
        Me.txtTooth22.Style = "font-size: 9pt; "
        Me.txtTooth22.Text = Nothing
        Me.txtTooth22.Top = 15.58333!
        Me.txtTooth22.Width = 0.6944444!
        '
        'txtTooth23
        '
        Me.txtTooth23.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth23.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth23.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth23.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth23.CanGrow = False
        Me.txtTooth23.Height = 0.1770833!
        Me.txtTooth23.Left = 1.388889!
        Me.txtTooth23.Name = "txtTooth23"
        Me.txtTooth23.Style = "font-size: 9pt; "
        Me.txtTooth23.Text = Nothing
        Me.txtTooth23.Top = 15.80208!
        Me.txtTooth23.Width = 0.6944444!
        '
        'txtTooth24
        '
        Me.txtTooth24.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth24.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth24.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth24.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth24.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth24.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth24.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth24.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth24.CanGrow = False
        Me.txtTooth24.Height = 0.1770833!
        Me.txtTooth24.Left = 1.388889!
        Me.txtTooth24.Name = "txtTooth24"
        Me.txtTooth24.Style = "font-size: 9pt; "
        Me.txtTooth24.Text = Nothing
        Me.txtTooth24.Top = 16.02083!
        Me.txtTooth24.Width = 0.6944444!
        '
        'txtTooth25
        '
        Me.txtTooth25.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth25.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth25.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth25.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth25.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth25.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth25.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth25.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth25.CanGrow = False
        Me.txtTooth25.Height = 0.1666667!
        Me.txtTooth25.Left = 1.388889!
        Me.txtTooth25.Name = "txtTooth25"
        Me.txtTooth25.Style = "font-size: 9pt; "
        Me.txtTooth25.Text = Nothing
        Me.txtTooth25.Top = 16.25!
        Me.txtTooth25.Width = 0.6944444!
        '
        'txtTooth26
        '
        Me.txtTooth26.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth26.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth26.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth26.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth26.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth26.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth26.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth26.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth26.CanGrow = False
        Me.txtTooth26.Height = 0.1770833!
        Me.txtTooth26.Left = 1.388889!
        Me.txtTooth26.Name = "txtTooth26"
        Me.txtTooth26.Style = "font-size: 9pt; "
        Me.txtTooth26.Text = Nothing
        Me.txtTooth26.Top = 16.47917!
        Me.txtTooth26.Width = 0.6944444!
        '
        'txtTooth27
        '
        Me.txtTooth27.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth27.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth27.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth27.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth27.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth27.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth27.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth27.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth27.CanGrow = False
        Me.txtTooth27.Height = 0.1666667!
        Me.txtTooth27.Left = 1.388889!
        Me.txtTooth27.Name = "txtTooth27"
        Me.txtTooth27.Style = "font-size: 9pt; "
        Me.txtTooth27.Text = Nothing
        Me.txtTooth27.Top = 16.70833!
        Me.txtTooth27.Width = 0.6944444!
        '
        'txtTooth28
        '
        Me.txtTooth28.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth28.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth28.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth28.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth28.CanGrow = False
        Me.txtTooth28.Height = 0.1770833!
        Me.txtTooth28.Left = 1.388889!
        Me.txtTooth28.Name = "txtTooth28"
        Me.txtTooth28.Style = "font-size: 9pt; "
        Me.txtTooth28.Text = Nothing
        Me.txtTooth28.Top = 16.92708!
        Me.txtTooth28.Width = 0.6944444!
        '
        'txtTooth29
        '
        Me.txtTooth29.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth29.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth29.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth29.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth29.CanGrow = False
        Me.txtTooth29.Height = 0.1770833!
        Me.txtTooth29.Left = 1.388889!
        Me.txtTooth29.Name = "txtTooth29"
        Me.txtTooth29.Style = "font-size: 9pt; "
        Me.txtTooth29.Text = Nothing
        Me.txtTooth29.Top = 17.14583!
        Me.txtTooth29.Width = 0.6944444!
        '
        'txtDate30
        '
        Me.txtDate30.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate30.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate30.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate30.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate30.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate30.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate30.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate30.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate30.CanGrow = False
        Me.txtDate30.Height = 0.1736111!
        Me.txtDate30.Left = 0.5555556!
        Me.txtDate30.Name = "txtDate30"
        Me.txtDate30.Style = "font-size: 9pt; "
        Me.txtDate30.Text = Nothing
        Me.txtDate30.Top = 17.36458!
        Me.txtDate30.Width = 0.7638889!
        '
        'txtRate30
        '
        Me.txtRate30.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRate30.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate30.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRate30.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate30.Border.RightColor = System.Drawing.Color.Black
        Me.txtRate30.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate30.Border.TopColor = System.Drawing.Color.Black
        Me.txtRate30.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate30.CanGrow = False
        Me.txtRate30.Height = 0.1736111!
        Me.txtRate30.Left = 3.614583!
        Me.txtRate30.Name = "txtRate30"
        Me.txtRate30.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate30.Text = Nothing
        Me.txtRate30.Top = 17.36458!
        Me.txtRate30.Width = 1.0625!
        '
        'txtText30
        '
        Me.txtText30.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText30.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText30.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText30.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText30.Border.RightColor = System.Drawing.Color.Black
        Me.txtText30.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText30.Border.TopColor = System.Drawing.Color.Black
        Me.txtText30.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText30.CanGrow = False
        Me.txtText30.Height = 0.1736111!
        Me.txtText30.Left = 2.135417!
        Me.txtText30.Name = "txtText30"
        Me.txtText30.Style = "font-size: 9pt; "
        Me.txtText30.Text = Nothing
        Me.txtText30.Top = 17.36458!
        Me.txtText30.Width = 0.6875!
        '
        'txtRefund30
        '
        Me.txtRefund30.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund30.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund30.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund30.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund30.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund30.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund30.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund30.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund30.CanGrow = False
        Me.txtRefund30.Height = 0.1770833!
        Me.txtRefund30.Left = 4.84375!
        Me.txtRefund30.Name = "txtRefund30"
        Me.txtRefund30.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund30.Text = Nothing
        Me.txtRefund30.Top = 17.36458!
        Me.txtRefund30.Width = 1.0625!
        '
        'txtOwnRisk30
        '
        Me.txtOwnRisk30.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk30.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk30.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk30.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk30.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk30.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk30.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk30.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk30.CanGrow = False
        Me.txtOwnRisk30.Height = 0.1736111!
        Me.txtOwnRisk30.Left = 5.982639!
        Me.txtOwnRisk30.Name = "txtOwnRisk30"
        Me.txtOwnRisk30.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk30.Text = Nothing
        Me.txtOwnRisk30.Top = 17.35417!
        Me.txtOwnRisk30.Width = 1.0625!
        '
        'Line220
        '
        Me.Line220.Border.BottomColor = System.Drawing.Color.Black
        Me.Line220.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line220.Border.LeftColor = System.Drawing.Color.Black
        Me.Line220.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line220.Border.RightColor = System.Drawing.Color.Black
        Me.Line220.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line220.Border.TopColor = System.Drawing.Color.Black
        Me.Line220.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line220.Height = 0.0!
        Me.Line220.Left = 0.53125!
        Me.Line220.LineWeight = 1.0!
        Me.Line220.Name = "Line220"
        Me.Line220.Top = 17.33333!
        Me.Line220.Width = 6.645833!
        Me.Line220.X1 = 0.53125!
        Me.Line220.X2 = 7.177083!
        Me.Line220.Y1 = 17.33333!
        Me.Line220.Y2 = 17.33333!
        '
        'Line221
        '
        Me.Line221.Border.BottomColor = System.Drawing.Color.Black
        Me.Line221.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line221.Border.LeftColor = System.Drawing.Color.Black
        Me.Line221.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line221.Border.RightColor = System.Drawing.Color.Black
        Me.Line221.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line221.Border.TopColor = System.Drawing.Color.Black
        Me.Line221.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line221.Height = 0.0!
        Me.Line221.Left = 0.53125!
        Me.Line221.LineWeight = 1.0!
        Me.Line221.Name = "Line221"
        Me.Line221.Top = 17.55556!
        Me.Line221.Width = 6.645833!
        Me.Line221.X1 = 0.53125!
        Me.Line221.X2 = 7.177083!
        Me.Line221.Y1 = 17.55556!
        Me.Line221.Y2 = 17.55556!
        '
        'txtTooth30
        '
        Me.txtTooth30.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth30.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth30.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth30.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth30.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth30.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth30.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth30.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth30.CanGrow = False
        Me.txtTooth30.Height = 0.1736111!
        Me.txtTooth30.Left = 1.388889!
        Me.txtTooth30.Name = "txtTooth30"
        Me.txtTooth30.Style = "font-size: 9pt; "
        Me.txtTooth30.Text = Nothing
        Me.txtTooth30.Top = 17.36458!
        Me.txtTooth30.Width = 0.6944444!
        '
        'txtAntall1
        '
        Me.txtAntall1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall1.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall1.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall1.CanGrow = False
        Me.txtAntall1.Height = 0.1770833!
        Me.txtAntall1.Left = 2.916667!
        Me.txtAntall1.Name = "txtAntall1"
        Me.txtAntall1.Style = "font-size: 9pt; "
        Me.txtAntall1.Text = Nothing
        Me.txtAntall1.Top = 10.89583!
        Me.txtAntall1.Width = 0.625!
        '
        'txtAntall2
        '
        Me.txtAntall2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall2.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall2.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall2.CanGrow = False
        Me.txtAntall2.Height = 0.1736111!
        Me.txtAntall2.Left = 2.920139!
        Me.txtAntall2.Name = "txtAntall2"
        Me.txtAntall2.Style = "font-size: 9pt; "
        Me.txtAntall2.Text = Nothing
        Me.txtAntall2.Top = 11.11806!
        Me.txtAntall2.Width = 0.625!
        '
        'txtAntall3
        '
        Me.txtAntall3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall3.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall3.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall3.CanGrow = False
        Me.txtAntall3.Height = 0.1736111!
        Me.txtAntall3.Left = 2.920139!
        Me.txtAntall3.Name = "txtAntall3"
        Me.txtAntall3.Style = "font-size: 9pt; "
        Me.txtAntall3.Text = Nothing
        Me.txtAntall3.Top = 11.34028!
        Me.txtAntall3.Width = 0.625!
        '
        'txtAntall4
        '
        Me.txtAntall4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall4.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall4.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall4.CanGrow = False
        Me.txtAntall4.Height = 0.1736111!
        Me.txtAntall4.Left = 2.920139!
        Me.txtAntall4.Name = "txtAntall4"
        Me.txtAntall4.Style = "font-size: 9pt; "
        Me.txtAntall4.Text = Nothing
        Me.txtAntall4.Top = 11.5625!
        Me.txtAntall4.Width = 0.625!
        '
        'txtAntall5
        '
        Me.txtAntall5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall5.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall5.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall5.CanGrow = False
        Me.txtAntall5.Height = 0.1736111!
        Me.txtAntall5.Left = 2.920139!
        Me.txtAntall5.Name = "txtAntall5"
        Me.txtAntall5.Style = "font-size: 9pt; "
        Me.txtAntall5.Text = Nothing
        Me.txtAntall5.Top = 11.78472!
        Me.txtAntall5.Width = 0.625!
        '
        'txtAntall6
        '
        Me.txtAntall6.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall6.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall6.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall6.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall6.CanGrow = False
        Me.txtAntall6.Height = 0.1736111!
        Me.txtAntall6.Left = 2.920139!
        Me.txtAntall6.Name = "txtAntall6"
        Me.txtAntall6.Style = "font-size: 9pt; "
        Me.txtAntall6.Text = Nothing
        Me.txtAntall6.Top = 12.00694!
        Me.txtAntall6.Width = 0.625!
        '
        'txtAntall7
        '
        Me.txtAntall7.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall7.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall7.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall7.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall7.CanGrow = False
        Me.txtAntall7.Height = 0.1736111!
        Me.txtAntall7.Left = 2.920139!
        Me.txtAntall7.Name = "txtAntall7"
        Me.txtAntall7.Style = "font-size: 9pt; "
        Me.txtAntall7.Text = Nothing
        Me.txtAntall7.Top = 12.22917!
        Me.txtAntall7.Width = 0.625!
        '
        'txtAntall8
        '
        Me.txtAntall8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall8.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall8.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall8.CanGrow = False
        Me.txtAntall8.Height = 0.1736111!
        Me.txtAntall8.Left = 2.920139!
        Me.txtAntall8.Name = "txtAntall8"
        Me.txtAntall8.Style = "font-size: 9pt; "
        Me.txtAntall8.Text = Nothing
        Me.txtAntall8.Top = 12.45139!
        Me.txtAntall8.Width = 0.625!
        '
        'txtAntall9
        '
        Me.txtAntall9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall9.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall9.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall9.CanGrow = False
        Me.txtAntall9.Height = 0.1736111!
        Me.txtAntall9.Left = 2.920139!
        Me.txtAntall9.Name = "txtAntall9"
        Me.txtAntall9.Style = "font-size: 9pt; "
        Me.txtAntall9.Text = Nothing
        Me.txtAntall9.Top = 12.67361!
        Me.txtAntall9.Width = 0.625!
        '
        'txtAntall10
        '
        Me.txtAntall10.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall10.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall10.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall10.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall10.CanGrow = False
        Me.txtAntall10.Height = 0.1736111!
        Me.txtAntall10.Left = 2.920139!
        Me.txtAntall10.Name = "txtAntall10"
        Me.txtAntall10.Style = "font-size: 9pt; "
        Me.txtAntall10.Text = Nothing
        Me.txtAntall10.Top = 12.89583!
        Me.txtAntall10.Width = 0.625!
        '
        'txtAntall11
        '
        Me.txtAntall11.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall11.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall11.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall11.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall11.CanGrow = False
        Me.txtAntall11.Height = 0.1736111!
        Me.txtAntall11.Left = 2.920139!
        Me.txtAntall11.Name = "txtAntall11"
        Me.txtAntall11.Style = "font-size: 9pt; "
        Me.txtAntall11.Text = Nothing
        Me.txtAntall11.Top = 13.11806!
        Me.txtAntall11.Width = 0.625!
        '
        'txtAntall12
        '
        Me.txtAntall12.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall12.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall12.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall12.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall12.CanGrow = False
        Me.txtAntall12.Height = 0.1736111!
        Me.txtAntall12.Left = 2.920139!
        Me.txtAntall12.Name = "txtAntall12"
        Me.txtAntall12.Style = "font-size: 9pt; "
        Me.txtAntall12.Text = Nothing
        Me.txtAntall12.Top = 13.34028!
        Me.txtAntall12.Width = 0.625!
        '
        'txtAntall13
        '
        Me.txtAntall13.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall13.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall13.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall13.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall13.CanGrow = False
        Me.txtAntall13.Height = 0.1736111!
        Me.txtAntall13.Left = 2.920139!
        Me.txtAntall13.Name = "txtAntall13"
        Me.txtAntall13.Style = "font-size: 9pt; "
        Me.txtAntall13.Text = Nothing
        Me.txtAntall13.Top = 13.5625!
        Me.txtAntall13.Width = 0.625!
        '
        'txtAntall14
        '
        Me.txtAntall14.Border.BottomColor = System.Drawing.Color.Black
        Me.txtAntall14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall14.Border.LeftColor = System.Drawing.Color.Black
        Me.txtAntall14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall14.Border.RightColor = System.Drawing.Color.Black
        Me.txtAntall14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall14.Border.TopColor = System.Drawing.Color.Black
        Me.txtAntall14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAntall14.CanGrow = False
        Me.txtAntall14.Height = 0.1736111!
        Me.txtAntall14.Left = 2.920139!
        Me.txtAntall14.Name = "txtAntall14"
        Me.txtAntall14.Style = "font-size: 9pt; "
        Me.txtAntall14.Text = Nothing
        Me.txtAntall14.Top = 13.78472!
        Me.txtAntall14.Width = 0.625!
        '
        'txtAntall15
        '
        Me.txtAntall15.Border.BottomColor = System.Drawing.Color.Black
    End Sub

End Class
