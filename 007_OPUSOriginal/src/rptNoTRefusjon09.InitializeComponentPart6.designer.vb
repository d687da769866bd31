Partial Public Class rptNoTRefusjon09

    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon09))
        '
        'txtOwnRisk25
        '
        Me.txtOwnRisk25.Name = "txtOwnRisk25"
        Me.txtOwnRisk25.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk25.Text = Nothing
        Me.txtOwnRisk25.Top = 16.23958!
        Me.txtOwnRisk25.Width = 1.0625!
        '
        'txtRate26
        '
        Me.txtRate26.CanGrow = False
        Me.txtRate26.Height = 0.1770833!
        Me.txtRate26.Left = 3.614583!
        Me.txtRate26.Name = "txtRate26"
        Me.txtRate26.Style = "font-size: 9pt; text-align: right"
        Me.txtRate26.Text = Nothing
        Me.txtRate26.Top = 16.47917!
        Me.txtRate26.Width = 1.0625!
        '
        'txtText26
        '
        Me.txtText26.CanGrow = False
        Me.txtText26.Height = 0.1770833!
        Me.txtText26.Left = 2.135417!
        Me.txtText26.Name = "txtText26"
        Me.txtText26.Style = "font-size: 9pt"
        Me.txtText26.Text = Nothing
        Me.txtText26.Top = 16.47917!
        Me.txtText26.Width = 0.6875!
        '
        'txtRefund26
        '
        Me.txtRefund26.CanGrow = False
        Me.txtRefund26.Height = 0.1770833!
        Me.txtRefund26.Left = 4.84375!
        Me.txtRefund26.Name = "txtRefund26"
        Me.txtRefund26.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund26.Text = Nothing
        Me.txtRefund26.Top = 16.47917!
        Me.txtRefund26.Width = 1.0625!
        '
        'txtOwnRisk26
        '
        Me.txtOwnRisk26.CanGrow = False
        Me.txtOwnRisk26.Height = 0.1770833!
        Me.txtOwnRisk26.Left = 5.979167!
        Me.txtOwnRisk26.Name = "txtOwnRisk26"
        Me.txtOwnRisk26.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk26.Text = Nothing
        Me.txtOwnRisk26.Top = 16.46875!
        Me.txtOwnRisk26.Width = 1.0625!
        '
        'txtRate27
        '
        Me.txtRate27.CanGrow = False
        Me.txtRate27.Height = 0.1666667!
        Me.txtRate27.Left = 3.614583!
        Me.txtRate27.Name = "txtRate27"
        Me.txtRate27.Style = "font-size: 9pt; text-align: right"
        Me.txtRate27.Text = Nothing
        Me.txtRate27.Top = 16.70833!
        Me.txtRate27.Width = 1.0625!
        '
        'txtText27
        '
        Me.txtText27.CanGrow = False
        Me.txtText27.Height = 0.1666667!
        Me.txtText27.Left = 2.135417!
        Me.txtText27.Name = "txtText27"
        Me.txtText27.Style = "font-size: 9pt"
        Me.txtText27.Text = Nothing
        Me.txtText27.Top = 16.70833!
        Me.txtText27.Width = 0.6875!
        '
        'txtRefund27
        '
        Me.txtRefund27.CanGrow = False
        Me.txtRefund27.Height = 0.1666667!
        Me.txtRefund27.Left = 4.84375!
        Me.txtRefund27.Name = "txtRefund27"
        Me.txtRefund27.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund27.Text = Nothing
        Me.txtRefund27.Top = 16.70833!
        Me.txtRefund27.Width = 1.0625!
        '
        'txtOwnRisk27
        '
        Me.txtOwnRisk27.CanGrow = False
        Me.txtOwnRisk27.Height = 0.1666667!
        Me.txtOwnRisk27.Left = 5.979167!
        Me.txtOwnRisk27.Name = "txtOwnRisk27"
        Me.txtOwnRisk27.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk27.Text = Nothing
        Me.txtOwnRisk27.Top = 16.69792!
        Me.txtOwnRisk27.Width = 1.0625!
        '
        'txtRate28
        '
        Me.txtRate28.CanGrow = False
        Me.txtRate28.Height = 0.1770833!
        Me.txtRate28.Left = 3.614583!
        Me.txtRate28.Name = "txtRate28"
        Me.txtRate28.Style = "font-size: 9pt; text-align: right"
        Me.txtRate28.Text = Nothing
        Me.txtRate28.Top = 16.92708!
        Me.txtRate28.Width = 1.0625!
        '
        'txtText28
        '
        Me.txtText28.CanGrow = False
        Me.txtText28.Height = 0.1770833!
        Me.txtText28.Left = 2.135417!
        Me.txtText28.Name = "txtText28"
        Me.txtText28.Style = "font-size: 9pt"
        Me.txtText28.Text = Nothing
        Me.txtText28.Top = 16.92708!
        Me.txtText28.Width = 0.6875!
        '
        'txtRefund28
        '
        Me.txtRefund28.CanGrow = False
        Me.txtRefund28.Height = 0.1770833!
        Me.txtRefund28.Left = 4.84375!
        Me.txtRefund28.Name = "txtRefund28"
        Me.txtRefund28.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund28.Text = Nothing
        Me.txtRefund28.Top = 16.92708!
        Me.txtRefund28.Width = 1.0625!
        '
        'txtOwnRisk28
        '
        Me.txtOwnRisk28.CanGrow = False
        Me.txtOwnRisk28.Height = 0.1770833!
        Me.txtOwnRisk28.Left = 5.979167!
        Me.txtOwnRisk28.Name = "txtOwnRisk28"
        Me.txtOwnRisk28.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk28.Text = Nothing
        Me.txtOwnRisk28.Top = 16.91667!
        Me.txtOwnRisk28.Width = 1.0625!
        '
        'txtRate29
        '
        Me.txtRate29.CanGrow = False
        Me.txtRate29.Height = 0.1770833!
        Me.txtRate29.Left = 3.614583!
        Me.txtRate29.Name = "txtRate29"
        Me.txtRate29.Style = "font-size: 9pt; text-align: right"
        Me.txtRate29.Text = Nothing
        Me.txtRate29.Top = 17.14583!
        Me.txtRate29.Width = 1.0625!
        '
        'txtText29
        '
        Me.txtText29.CanGrow = False
        Me.txtText29.Height = 0.1770833!
        Me.txtText29.Left = 2.135417!
        Me.txtText29.Name = "txtText29"
        Me.txtText29.Style = "font-size: 9pt"
        Me.txtText29.Text = Nothing
        Me.txtText29.Top = 17.14583!
        Me.txtText29.Width = 0.6875!
        '
        'txtRefund29
        '
        Me.txtRefund29.CanGrow = False
        Me.txtRefund29.Height = 0.1770833!
        Me.txtRefund29.Left = 4.84375!
        Me.txtRefund29.Name = "txtRefund29"
        Me.txtRefund29.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund29.Text = Nothing
        Me.txtRefund29.Top = 17.14583!
        Me.txtRefund29.Width = 1.0625!
        '
        'txtOwnRisk29
        '
        Me.txtOwnRisk29.CanGrow = False
        Me.txtOwnRisk29.Height = 0.1770833!
        Me.txtOwnRisk29.Left = 5.979167!
        Me.txtOwnRisk29.Name = "txtOwnRisk29"
        Me.txtOwnRisk29.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk29.Text = Nothing
        Me.txtOwnRisk29.Top = 17.14583!
        Me.txtOwnRisk29.Width = 1.0625!
        '
        'txtTooth20
        '
        Me.txtTooth20.CanGrow = False
        Me.txtTooth20.Height = 0.1770833!
        Me.txtTooth20.Left = 1.388889!
        Me.txtTooth20.Name = "txtTooth20"
        Me.txtTooth20.Style = "font-size: 9pt"
        Me.txtTooth20.Text = Nothing
        Me.txtTooth20.Top = 15.13542!
        Me.txtTooth20.Width = 0.6944444!
        '
        'txtTooth21
        '
        Me.txtTooth21.CanGrow = False
        Me.txtTooth21.Height = 0.1770833!
        Me.txtTooth21.Left = 1.388889!
        Me.txtTooth21.Name = "txtTooth21"
        Me.txtTooth21.Style = "font-size: 9pt"
        Me.txtTooth21.Text = Nothing
        Me.txtTooth21.Top = 15.35417!
        Me.txtTooth21.Width = 0.6944444!
        '
        'txtTooth22
        '
        Me.txtTooth22.CanGrow = False
        Me.txtTooth22.Height = 0.1666667!
        Me.txtTooth22.Left = 1.388889!
        Me.txtTooth22.Name = "txtTooth22"
        Me.txtTooth22.Style = "font-size: 9pt"
        Me.txtTooth22.Text = Nothing
        Me.txtTooth22.Top = 15.58333!
        Me.txtTooth22.Width = 0.6944444!
        '
        'txtTooth23
        '
        Me.txtTooth23.CanGrow = False
        Me.txtTooth23.Height = 0.1770833!
        Me.txtTooth23.Left = 1.388889!
        Me.txtTooth23.Name = "txtTooth23"
        Me.txtTooth23.Style = "font-size: 9pt"
        Me.txtTooth23.Text = Nothing
        Me.txtTooth23.Top = 15.80208!
        Me.txtTooth23.Width = 0.6944444!
        '
        'txtTooth24
        '
        Me.txtTooth24.CanGrow = False
        Me.txtTooth24.Height = 0.1770833!
        Me.txtTooth24.Left = 1.388889!
        Me.txtTooth24.Name = "txtTooth24"
        Me.txtTooth24.Style = "font-size: 9pt"
        Me.txtTooth24.Text = Nothing
        Me.txtTooth24.Top = 16.02083!
        Me.txtTooth24.Width = 0.6944444!
        '
        'txtTooth25
        '
        Me.txtTooth25.CanGrow = False
        Me.txtTooth25.Height = 0.1666667!
        Me.txtTooth25.Left = 1.388889!
        Me.txtTooth25.Name = "txtTooth25"
        Me.txtTooth25.Style = "font-size: 9pt"
        Me.txtTooth25.Text = Nothing
        Me.txtTooth25.Top = 16.25!
        Me.txtTooth25.Width = 0.6944444!
        '
        'txtTooth26
        '
        Me.txtTooth26.CanGrow = False
        Me.txtTooth26.Height = 0.1770833!
        Me.txtTooth26.Left = 1.388889!
        Me.txtTooth26.Name = "txtTooth26"
        Me.txtTooth26.Style = "font-size: 9pt"
        Me.txtTooth26.Text = Nothing
        Me.txtTooth26.Top = 16.47917!
        Me.txtTooth26.Width = 0.6944444!
        '
        'txtTooth27
        '
        Me.txtTooth27.CanGrow = False
        Me.txtTooth27.Height = 0.1666667!
        Me.txtTooth27.Left = 1.388889!
        Me.txtTooth27.Name = "txtTooth27"
        Me.txtTooth27.Style = "font-size: 9pt"
        Me.txtTooth27.Text = Nothing
        Me.txtTooth27.Top = 16.70833!
        Me.txtTooth27.Width = 0.6944444!
        '
        'txtTooth28
        '
        Me.txtTooth28.CanGrow = False
        Me.txtTooth28.Height = 0.1770833!
        Me.txtTooth28.Left = 1.388889!
        Me.txtTooth28.Name = "txtTooth28"
        Me.txtTooth28.Style = "font-size: 9pt"
        Me.txtTooth28.Text = Nothing
        Me.txtTooth28.Top = 16.92708!
        Me.txtTooth28.Width = 0.6944444!
        '
        'txtTooth29
        '
        Me.txtTooth29.CanGrow = False
        Me.txtTooth29.Height = 0.1770833!
        Me.txtTooth29.Left = 1.388889!
        Me.txtTooth29.Name = "txtTooth29"
        Me.txtTooth29.Style = "font-size: 9pt"
        Me.txtTooth29.Text = Nothing
        Me.txtTooth29.Top = 17.14583!
        Me.txtTooth29.Width = 0.6944444!
        '
        'txtDate30
        '
        Me.txtDate30.CanGrow = False
        Me.txtDate30.Height = 0.1736111!
        Me.txtDate30.Left = 0.5555556!
        Me.txtDate30.Name = "txtDate30"
        Me.txtDate30.Style = "font-size: 9pt"
        Me.txtDate30.Text = Nothing
        Me.txtDate30.Top = 17.36458!
        Me.txtDate30.Width = 0.7638889!
        '
        'txtRate30
        '
        Me.txtRate30.CanGrow = False
        Me.txtRate30.Height = 0.1736111!
        Me.txtRate30.Left = 3.614583!
        Me.txtRate30.Name = "txtRate30"
        Me.txtRate30.Style = "font-size: 9pt; text-align: right"
        Me.txtRate30.Text = Nothing
        Me.txtRate30.Top = 17.36458!
        Me.txtRate30.Width = 1.0625!
        '
        'txtText30
        '
        Me.txtText30.CanGrow = False
        Me.txtText30.Height = 0.1736111!
        Me.txtText30.Left = 2.135417!
        Me.txtText30.Name = "txtText30"
        Me.txtText30.Style = "font-size: 9pt"
        Me.txtText30.Text = Nothing
        Me.txtText30.Top = 17.36458!
        Me.txtText30.Width = 0.6875!
        '
        'txtRefund30
        '
        Me.txtRefund30.CanGrow = False
        Me.txtRefund30.Height = 0.1770833!
        Me.txtRefund30.Left = 4.84375!
        Me.txtRefund30.Name = "txtRefund30"
        Me.txtRefund30.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund30.Text = Nothing
        Me.txtRefund30.Top = 17.36458!
        Me.txtRefund30.Width = 1.0625!
        '
        'txtOwnRisk30
        '
        Me.txtOwnRisk30.CanGrow = False
        Me.txtOwnRisk30.Height = 0.1736111!
        Me.txtOwnRisk30.Left = 5.982639!
        Me.txtOwnRisk30.Name = "txtOwnRisk30"
        Me.txtOwnRisk30.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk30.Text = Nothing
        Me.txtOwnRisk30.Top = 17.35417!
        Me.txtOwnRisk30.Width = 1.0625!
        '
        'Line220
        '
        Me.Line220.Height = 0!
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
        Me.Line221.Height = 0!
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
        Me.txtTooth30.CanGrow = False
        Me.txtTooth30.Height = 0.1736111!
        Me.txtTooth30.Left = 1.388889!
        Me.txtTooth30.Name = "txtTooth30"
        Me.txtTooth30.Style = "font-size: 9pt"
        Me.txtTooth30.Text = Nothing
        Me.txtTooth30.Top = 17.36458!
        Me.txtTooth30.Width = 0.6944444!
        '
        'txtAntall1
        '
        Me.txtAntall1.CanGrow = False
        Me.txtAntall1.Height = 0.1770833!
        Me.txtAntall1.Left = 2.916667!
        Me.txtAntall1.Name = "txtAntall1"
        Me.txtAntall1.Style = "font-size: 9pt"
        Me.txtAntall1.Text = Nothing
        Me.txtAntall1.Top = 10.89583!
        Me.txtAntall1.Width = 0.625!
        '
        'txtAntall2
        '
        Me.txtAntall2.CanGrow = False
        Me.txtAntall2.Height = 0.1736111!
        Me.txtAntall2.Left = 2.920139!
        Me.txtAntall2.Name = "txtAntall2"
        Me.txtAntall2.Style = "font-size: 9pt"
        Me.txtAntall2.Text = Nothing
        Me.txtAntall2.Top = 11.11806!
        Me.txtAntall2.Width = 0.625!
        '
        'txtAntall3
        '
        Me.txtAntall3.CanGrow = False
        Me.txtAntall3.Height = 0.1736111!
        Me.txtAntall3.Left = 2.920139!
        Me.txtAntall3.Name = "txtAntall3"
        Me.txtAntall3.Style = "font-size: 9pt"
        Me.txtAntall3.Text = Nothing
        Me.txtAntall3.Top = 11.34028!
        Me.txtAntall3.Width = 0.625!
        '
        'txtAntall4
        '
        Me.txtAntall4.CanGrow = False
        Me.txtAntall4.Height = 0.1736111!
        Me.txtAntall4.Left = 2.920139!
        Me.txtAntall4.Name = "txtAntall4"
        Me.txtAntall4.Style = "font-size: 9pt"
        Me.txtAntall4.Text = Nothing
        Me.txtAntall4.Top = 11.5625!
        Me.txtAntall4.Width = 0.625!
        '
        'txtAntall5
        '
        Me.txtAntall5.CanGrow = False
        Me.txtAntall5.Height = 0.1736111!
        Me.txtAntall5.Left = 2.920139!
        Me.txtAntall5.Name = "txtAntall5"
        Me.txtAntall5.Style = "font-size: 9pt"
        Me.txtAntall5.Text = Nothing
        Me.txtAntall5.Top = 11.78472!
        Me.txtAntall5.Width = 0.625!
        '
        'txtAntall6
        '
        Me.txtAntall6.CanGrow = False
        Me.txtAntall6.Height = 0.1736111!
        Me.txtAntall6.Left = 2.920139!
        Me.txtAntall6.Name = "txtAntall6"
        Me.txtAntall6.Style = "font-size: 9pt"
        Me.txtAntall6.Text = Nothing
        Me.txtAntall6.Top = 12.00694!
        Me.txtAntall6.Width = 0.625!
        '
        'txtAntall7
        '
        Me.txtAntall7.CanGrow = False
        Me.txtAntall7.Height = 0.1736111!
        Me.txtAntall7.Left = 2.920139!
        Me.txtAntall7.Name = "txtAntall7"
        Me.txtAntall7.Style = "font-size: 9pt"
        Me.txtAntall7.Text = Nothing
        Me.txtAntall7.Top = 12.22917!
        Me.txtAntall7.Width = 0.625!
        '
        'txtAntall8
        '
        Me.txtAntall8.CanGrow = False
        Me.txtAntall8.Height = 0.1736111!
        Me.txtAntall8.Left = 2.920139!
        Me.txtAntall8.Name = "txtAntall8"
        Me.txtAntall8.Style = "font-size: 9pt"
        Me.txtAntall8.Text = Nothing
        Me.txtAntall8.Top = 12.45139!
        Me.txtAntall8.Width = 0.625!
        '
        'txtAntall9
        '
        Me.txtAntall9.CanGrow = False
        Me.txtAntall9.Height = 0.1736111!
        Me.txtAntall9.Left = 2.920139!
        Me.txtAntall9.Name = "txtAntall9"
        Me.txtAntall9.Style = "font-size: 9pt"
        Me.txtAntall9.Text = Nothing
        Me.txtAntall9.Top = 12.67361!
        Me.txtAntall9.Width = 0.625!
        '
        'txtAntall10
        '
        Me.txtAntall10.CanGrow = False
        Me.txtAntall10.Height = 0.1736111!
        Me.txtAntall10.Left = 2.920139!
        Me.txtAntall10.Name = "txtAntall10"
        Me.txtAntall10.Style = "font-size: 9pt"
        Me.txtAntall10.Text = Nothing
        Me.txtAntall10.Top = 12.89583!
        Me.txtAntall10.Width = 0.625!
        '
        'txtAntall11
        '
        Me.txtAntall11.CanGrow = False
        Me.txtAntall11.Height = 0.1736111!
        Me.txtAntall11.Left = 2.920139!
        Me.txtAntall11.Name = "txtAntall11"
        Me.txtAntall11.Style = "font-size: 9pt"
        Me.txtAntall11.Text = Nothing
        Me.txtAntall11.Top = 13.11806!
        Me.txtAntall11.Width = 0.625!
        '
        'txtAntall12
        '
        Me.txtAntall12.CanGrow = False
        Me.txtAntall12.Height = 0.1736111!
        Me.txtAntall12.Left = 2.920139!
        Me.txtAntall12.Name = "txtAntall12"
        Me.txtAntall12.Style = "font-size: 9pt"
        Me.txtAntall12.Text = Nothing
        Me.txtAntall12.Top = 13.34028!
        Me.txtAntall12.Width = 0.625!
        '
        'txtAntall13
        '
        Me.txtAntall13.CanGrow = False
        Me.txtAntall13.Height = 0.1736111!
        Me.txtAntall13.Left = 2.920139!
        Me.txtAntall13.Name = "txtAntall13"
        Me.txtAntall13.Style = "font-size: 9pt"
        Me.txtAntall13.Text = Nothing
        Me.txtAntall13.Top = 13.5625!
        Me.txtAntall13.Width = 0.625!
        '
        'txtAntall14
        '
        Me.txtAntall14.CanGrow = False
        Me.txtAntall14.Height = 0.1736111!
        Me.txtAntall14.Left = 2.920139!
        Me.txtAntall14.Name = "txtAntall14"
        Me.txtAntall14.Style = "font-size: 9pt"
        Me.txtAntall14.Text = Nothing
        Me.txtAntall14.Top = 13.78472!
        Me.txtAntall14.Width = 0.625!
        '
        'txtAntall15
        '
        Me.txtAntall15.CanGrow = False
        Me.txtAntall15.Height = 0.1736111!
        Me.txtAntall15.Left = 2.920139!
        Me.txtAntall15.Name = "txtAntall15"
        Me.txtAntall15.Style = "font-size: 9pt"
        Me.txtAntall15.Text = Nothing
        Me.txtAntall15.Top = 14.00694!
        Me.txtAntall15.Width = 0.625!
        '
        'txtAntall16
        '
        Me.txtAntall16.CanGrow = False
        Me.txtAntall16.Height = 0.1736111!
        Me.txtAntall16.Left = 2.920139!
        Me.txtAntall16.Name = "txtAntall16"
        Me.txtAntall16.Style = "font-size: 9pt"
        Me.txtAntall16.Text = Nothing
        Me.txtAntall16.Top = 14.24306!
        Me.txtAntall16.Width = 0.625!
        '
        'txtAntall17
        '
        Me.txtAntall17.CanGrow = False
        Me.txtAntall17.Height = 0.1736111!
        Me.txtAntall17.Left = 2.920139!
        Me.txtAntall17.Name = "txtAntall17"
        Me.txtAntall17.Style = "font-size: 9pt"
        Me.txtAntall17.Text = Nothing
        Me.txtAntall17.Top = 14.46528!
        Me.txtAntall17.Width = 0.625!
        '
        'txtAntall18
        '
        Me.txtAntall18.CanGrow = False
        Me.txtAntall18.Height = 0.1736111!
        Me.txtAntall18.Left = 2.920139!
        Me.txtAntall18.Name = "txtAntall18"
        Me.txtAntall18.Style = "font-size: 9pt"
        Me.txtAntall18.Text = Nothing
        Me.txtAntall18.Top = 14.6875!
        Me.txtAntall18.Width = 0.625!
        '
        'txtAntall19
        '
        Me.txtAntall19.CanGrow = False
        Me.txtAntall19.Height = 0.1736111!
        Me.txtAntall19.Left = 2.920139!
        Me.txtAntall19.Name = "txtAntall19"
        Me.txtAntall19.Style = "font-size: 9pt"
        Me.txtAntall19.Text = Nothing
        Me.txtAntall19.Top = 14.90972!
        Me.txtAntall19.Width = 0.625!
        '
        'txtAntall20
        '
        Me.txtAntall20.CanGrow = False
        Me.txtAntall20.Height = 0.1770833!
        Me.txtAntall20.Left = 2.916667!
        Me.txtAntall20.Name = "txtAntall20"
        Me.txtAntall20.Style = "font-size: 9pt"
        Me.txtAntall20.Text = Nothing
        Me.txtAntall20.Top = 15.125!
        Me.txtAntall20.Width = 0.625!
        '
        'txtAntall21
        '
        Me.txtAntall21.CanGrow = False
        Me.txtAntall21.Height = 0.1770833!
        Me.txtAntall21.Left = 2.916667!
        Me.txtAntall21.Name = "txtAntall21"
        Me.txtAntall21.Style = "font-size: 9pt"
        Me.txtAntall21.Text = Nothing
        Me.txtAntall21.Top = 15.34375!
        Me.txtAntall21.Width = 0.625!
        '
        'txtAntall22
        '
        Me.txtAntall22.CanGrow = False
        Me.txtAntall22.Height = 0.1666667!
        Me.txtAntall22.Left = 2.916667!
        Me.txtAntall22.Name = "txtAntall22"
        Me.txtAntall22.Style = "font-size: 9pt"
        Me.txtAntall22.Text = Nothing
        Me.txtAntall22.Top = 15.57292!
        Me.txtAntall22.Width = 0.625!
        '
        'txtAntall23
        '
        Me.txtAntall23.CanGrow = False
        Me.txtAntall23.Height = 0.1770833!
        Me.txtAntall23.Left = 2.916667!
        Me.txtAntall23.Name = "txtAntall23"
        Me.txtAntall23.Style = "font-size: 9pt"
        Me.txtAntall23.Text = Nothing
        Me.txtAntall23.Top = 15.79167!
        Me.txtAntall23.Width = 0.625!
        '
        'txtAntall24
        '
        Me.txtAntall24.CanGrow = False
        Me.txtAntall24.Height = 0.1770833!
        Me.txtAntall24.Left = 2.916667!
        Me.txtAntall24.Name = "txtAntall24"
        Me.txtAntall24.Style = "font-size: 9pt"
        Me.txtAntall24.Text = Nothing
        Me.txtAntall24.Top = 16.01042!
        Me.txtAntall24.Width = 0.625!
        '
        'txtAntall25
        '
        Me.txtAntall25.CanGrow = False
        Me.txtAntall25.Height = 0.1666667!
        Me.txtAntall25.Left = 2.916667!
        Me.txtAntall25.Name = "txtAntall25"
        Me.txtAntall25.Style = "font-size: 9pt"
        Me.txtAntall25.Text = Nothing
        Me.txtAntall25.Top = 16.23958!
        Me.txtAntall25.Width = 0.625!
        '
        'txtAntall26
        '
        Me.txtAntall26.CanGrow = False
        Me.txtAntall26.Height = 0.1770833!
        Me.txtAntall26.Left = 2.916667!
        Me.txtAntall26.Name = "txtAntall26"
        Me.txtAntall26.Style = "font-size: 9pt"
        Me.txtAntall26.Text = Nothing
        Me.txtAntall26.Top = 16.46875!
        Me.txtAntall26.Width = 0.625!
        '
        'txtAntall27
        '
        Me.txtAntall27.CanGrow = False
        Me.txtAntall27.Height = 0.1666667!
        Me.txtAntall27.Left = 2.916667!
        Me.txtAntall27.Name = "txtAntall27"
        Me.txtAntall27.Style = "font-size: 9pt"
        Me.txtAntall27.Text = Nothing
        Me.txtAntall27.Top = 16.69792!
        Me.txtAntall27.Width = 0.625!
        '
        'txtAntall28
        '
        Me.txtAntall28.CanGrow = False
        Me.txtAntall28.Height = 0.1770833!
        Me.txtAntall28.Left = 2.916667!
        Me.txtAntall28.Name = "txtAntall28"
        Me.txtAntall28.Style = "font-size: 9pt"
        Me.txtAntall28.Text = Nothing
        Me.txtAntall28.Top = 16.91667!
        Me.txtAntall28.Width = 0.625!
        '
        'txtAntall29
        '
        Me.txtAntall29.CanGrow = False
        Me.txtAntall29.Height = 0.1770833!
        Me.txtAntall29.Left = 2.916667!
        Me.txtAntall29.Name = "txtAntall29"
        Me.txtAntall29.Style = "font-size: 9pt"
        Me.txtAntall29.Text = Nothing
        Me.txtAntall29.Top = 17.13542!
        Me.txtAntall29.Width = 0.625!
        '
        'txtAntall30
        '
        Me.txtAntall30.CanGrow = False
        Me.txtAntall30.Height = 0.1770833!
        Me.txtAntall30.Left = 2.916667!
        Me.txtAntall30.Name = "txtAntall30"
        Me.txtAntall30.Style = "font-size: 9pt"
        Me.txtAntall30.Text = Nothing
        Me.txtAntall30.Top = 17.35417!
        Me.txtAntall30.Width = 0.625!
        '
        'Label56
        '
        Me.Label56.Height = 0.125!
        Me.Label56.HyperLink = Nothing
        Me.Label56.Left = 2.34375!
        Me.Label56.Name = "Label56"
        Me.Label56.Style = "font-size: 7pt; vertical-align: bottom"
        Me.Label56.Text = "Del II"
        Me.Label56.Top = 17.8125!
        Me.Label56.Width = 1.15625!
        '
        'Label147
        '
        Me.Label147.Height = 0.15625!
        Me.Label147.HyperLink = Nothing
        Me.Label147.Left = 2.520833!
        Me.Label147.Name = "Label147"
        Me.Label147.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label147.Text = "Nei"
        Me.Label147.Top = 2.677083!
        Me.Label147.Width = 0.375!
        '
        'Label148
        '
        Me.Label148.Height = 0.15625!
        Me.Label148.HyperLink = Nothing
        Me.Label148.Left = 1.875!
        Me.Label148.Name = "Label148"
        Me.Label148.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label148.Text = "Ja"
        Me.Label148.Top = 2.677083!
        Me.Label148.Width = 0.34375!
        '
        'Label149
        '
        Me.Label149.Height = 0.3020833!
        Me.Label149.HyperLink = Nothing
        Me.Label149.Left = 0.5625!
        Me.Label149.Name = "Label149"
        Me.Label149.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label149.Text = "Ved bittanomalier, søskenmoderasjon?"
        Me.Label149.Top = 2.6875!
        Me.Label149.Width = 1.21875!
        '
        'Label150
        '
        Me.Label150.Height = 0.15625!
        Me.Label150.HyperLink = Nothing
        Me.Label150.Left = 6.385417!
        Me.Label150.Name = "Label150"
        Me.Label150.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label150.Text = "Nei"
        Me.Label150.Top = 2.6875!
        Me.Label150.Width = 0.375!
        '
        'Label151
        '
        Me.Label151.Height = 0.15625!
        Me.Label151.HyperLink = Nothing
        Me.Label151.Left = 5.739583!
        Me.Label151.Name = "Label151"
        Me.Label151.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label151.Text = "Ja"
        Me.Label151.Top = 2.6875!
        Me.Label151.Width = 0.34375!
        '
        'Label152
        '
        Me.Label152.Height = 0.3149606!
        Me.Label152.HyperLink = Nothing
        Me.Label152.Left = 3.188977!
        Me.Label152.Name = "Label152"
        Me.Label152.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label152.Text = "Rettigheter i Den offentlige tannhelsetjenesten til denne behandlingen?"
        Me.Label152.Top = 2.716536!
        Me.Label152.Width = 2.401575!
        '
        'Line226
        '
        Me.Line226.Height = 0.333333!
        Me.Line226.Left = 3.052083!
        Me.Line226.LineWeight = 1.0!
        Me.Line226.Name = "Line226"
        Me.Line226.Top = 2.666667!
        Me.Line226.Width = 0!
        Me.Line226.X1 = 3.052083!
        Me.Line226.X2 = 3.052083!
        Me.Line226.Y1 = 2.666667!
        Me.Line226.Y2 = 3.0!
        '
        'Line227
        '
        Me.Line227.Height = 0!
        Me.Line227.Left = 0.5416667!
        Me.Line227.LineWeight = 1.0!
        Me.Line227.Name = "Line227"
        Me.Line227.Top = 3.0!
        Me.Line227.Width = 6.802083!
        Me.Line227.X1 = 0.5416667!
        Me.Line227.X2 = 7.34375!
        Me.Line227.Y1 = 3.0!
        Me.Line227.Y2 = 3.0!
        '
        'Line228
        '
        Me.Line228.Height = 0.5!
        Me.Line228.Left = 5.729167!
        Me.Line228.LineWeight = 1.0!
        Me.Line228.Name = "Line228"
        Me.Line228.Top = 3.0!
        Me.Line228.Width = 0!
        Me.Line228.X1 = 5.729167!
        Me.Line228.X2 = 5.729167!
        Me.Line228.Y1 = 3.0!
        Me.Line228.Y2 = 3.5!
        '
        'Line36
        '
        Me.Line36.Height = 0!
        Me.Line36.Left = 0.53125!
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.Top = 17.79167!
        Me.Line36.Width = 6.645833!
        Me.Line36.X1 = 0.53125!
        Me.Line36.X2 = 7.177083!
        Me.Line36.Y1 = 17.79167!
        Me.Line36.Y2 = 17.79167!
        '
        'Line230
        '
        Me.Line230.Height = 0!
        Me.Line230.Left = 0.53125!
        Me.Line230.LineWeight = 1.0!
        Me.Line230.Name = "Line230"
        Me.Line230.Top = 18.05208!
        Me.Line230.Width = 6.645833!
        Me.Line230.X1 = 0.53125!
        Me.Line230.X2 = 7.177083!
        Me.Line230.Y1 = 18.05208!
        Me.Line230.Y2 = 18.05208!
        '
        'Label154
        '
        Me.Label154.Height = 0.1736111!
        Me.Label154.HyperLink = Nothing
        Me.Label154.Left = 0.5511811!
        Me.Label154.Name = "Label154"
        Me.Label154.Style = "font-weight: bold"
        Me.Label154.Text = "8 Merknader"
        Me.Label154.Top = 18.34646!
        Me.Label154.Width = 5.072917!
        '
        'Line231
        '
        Me.Line231.Height = 0!
        Me.Line231.Left = 0.511811!
        Me.Line231.LineWeight = 1.0!
        Me.Line231.Name = "Line231"
        Me.Line231.Top = 18.54331!
        Me.Line231.Width = 6.614173!
        Me.Line231.X1 = 0.511811!
        Me.Line231.X2 = 7.125984!
        Me.Line231.Y1 = 18.54331!
        Me.Line231.Y2 = 18.54331!
        '
        'Line232
        '
        Me.Line232.Height = 0.6299191!
        Me.Line232.Left = 0.511811!
        Me.Line232.LineWeight = 1.0!
        Me.Line232.Name = "Line232"
        Me.Line232.Top = 18.54331!
        Me.Line232.Width = 0!
        Me.Line232.X1 = 0.511811!
        Me.Line232.X2 = 0.511811!
        Me.Line232.Y1 = 18.54331!
        Me.Line232.Y2 = 19.17323!
        '
        'Line233
        '
        Me.Line233.Height = 0!
        Me.Line233.Left = 0.511811!
        Me.Line233.LineWeight = 1.0!
        Me.Line233.Name = "Line233"
        Me.Line233.Top = 19.17323!
        Me.Line233.Width = 6.614173!
        Me.Line233.X1 = 0.511811!
        Me.Line233.X2 = 7.125984!
        Me.Line233.Y1 = 19.17323!
        Me.Line233.Y2 = 19.17323!
        '
        'Line234
        '
        Me.Line234.Height = 0.6692905!
        Me.Line234.Left = 7.125984!
        Me.Line234.LineWeight = 1.0!
        Me.Line234.Name = "Line234"
        Me.Line234.Top = 18.54331!
        Me.Line234.Width = 0!
        Me.Line234.X1 = 7.125984!
        Me.Line234.X2 = 7.125984!
        Me.Line234.Y1 = 18.54331!
        Me.Line234.Y2 = 19.2126!
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.White
        Me.Shape1.Height = 0.1770833!
        Me.Shape1.Left = 5.354331!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 7.086615!
        Me.Shape1.Width = 0.1770833!
        '
        'Label1
        '
        Me.Label1.Height = 0.1574801!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 5.590551!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label1.Text = "Røntgen rekvirert av lege"
        Me.Label1.Top = 7.086615!
        Me.Label1.Width = 1.653544!
        '
        'Shape2
        '
        Me.Shape2.BackColor = System.Drawing.Color.White
        Me.Shape2.Height = 0.1770833!
        Me.Shape2.Left = 5.354331!
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        Me.Shape2.Top = 6.811024!
        Me.Shape2.Width = 0.1770833!
        '
        'Label2
        '
        Me.Label2.Height = 0.1574803!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 5.590551!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label2.Text = "Tannlegeerklæring ved yrkesskade"
        Me.Label2.Top = 6.850394!
        Me.Label2.Width = 1.771654!
        '
        'Image37
        '
        Me.Image37.Height = 0.1388889!
        Me.Image37.HyperLink = Nothing
        Me.Image37.ImageData = CType(resources.GetObject("Image37.ImageData"), System.IO.Stream)
        Me.Image37.Left = 5.354331!
        Me.Image37.LineColor = System.Drawing.Color.Black
        Me.Image37.LineWeight = 1.0!
        Me.Image37.Name = "Image37"
        Me.Image37.Top = 6.850394!
        Me.Image37.Visible = False
        Me.Image37.Width = 0.1388889!
        '
        'Image38
        '
        Me.Image38.Height = 0.1388889!
        Me.Image38.HyperLink = Nothing
        Me.Image38.ImageData = CType(resources.GetObject("Image38.ImageData"), System.IO.Stream)
        Me.Image38.Left = 5.354331!
        Me.Image38.LineColor = System.Drawing.Color.Black
        Me.Image38.LineWeight = 1.0!
        Me.Image38.Name = "Image38"
        Me.Image38.Top = 7.086615!
        Me.Image38.Visible = False
        Me.Image38.Width = 0.1388889!
        '
        'Label3
        '
        Me.Label3.Height = 0.1736111!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.5511811!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-weight: bold"
        Me.Label3.Text = "9 Pasientens underskrift"
        Me.Label3.Top = 19.25197!
        Me.Label3.Width = 5.072917!
        '
        'Line1
        '
        Me.Line1.Height = 0.3543301!
        Me.Line1.Left = 2.283465!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 19.44882!
        Me.Line1.Width = 0!
        Me.Line1.X1 = 2.283465!
        Me.Line1.X2 = 2.283465!
        Me.Line1.Y1 = 19.44882!
        Me.Line1.Y2 = 19.80315!
        '
        'Picture1
        '
        Me.Picture1.Height = 0.375!
        Me.Picture1.ImageData = CType(resources.GetObject("Picture1.ImageData"), System.IO.Stream)
        Me.Picture1.Left = 0.5625!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.Picture1.Top = 0.0!
        Me.Picture1.Width = 1.3125!
        '
        'rptNoTRefusjon09
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.3472222!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.40625!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold" & _
                    "; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bo" & _
                    "ld; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold" & _
                    "; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label155, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToothLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label140, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label139, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label132, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label131, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label133, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label134, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label136, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCopyI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCopyII, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistPostOffice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIssuedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EntryDateTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpecialistInitialsLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OperationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KelaCodeTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompensationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDelI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDelII, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumRefund, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumOwnRisk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
