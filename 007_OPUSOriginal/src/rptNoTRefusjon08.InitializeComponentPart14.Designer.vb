Partial Public Class rptNoTRefusjon08
    Inherits DataDynamics.ActiveReports.ActiveReport

	'NOTE: The following procedure is required by the ActiveReports Designer
	'It can be modified using the ActiveReports Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart14()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon08))
		Me.txtAntall15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall15.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall15.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall15.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall15.CanGrow = False
		Me.txtAntall15.Height = 0.1736111!
		Me.txtAntall15.Left = 2.920139!
		Me.txtAntall15.Name = "txtAntall15"
		Me.txtAntall15.Style = "font-size: 9pt; "
		Me.txtAntall15.Text = Nothing
		Me.txtAntall15.Top = 14.00694!
		Me.txtAntall15.Width = 0.625!
		Me.txtAntall16.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall16.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall16.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall16.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall16.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall16.CanGrow = False
		Me.txtAntall16.Height = 0.1736111!
		Me.txtAntall16.Left = 2.920139!
		Me.txtAntall16.Name = "txtAntall16"
		Me.txtAntall16.Style = "font-size: 9pt; "
		Me.txtAntall16.Text = Nothing
		Me.txtAntall16.Top = 14.24306!
		Me.txtAntall16.Width = 0.625!
		Me.txtAntall17.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall17.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall17.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall17.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall17.CanGrow = False
		Me.txtAntall17.Height = 0.1736111!
		Me.txtAntall17.Left = 2.920139!
		Me.txtAntall17.Name = "txtAntall17"
		Me.txtAntall17.Style = "font-size: 9pt; "
		Me.txtAntall17.Text = Nothing
		Me.txtAntall17.Top = 14.46528!
		Me.txtAntall17.Width = 0.625!
		Me.txtAntall18.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall18.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall18.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall18.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall18.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall18.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall18.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall18.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall18.CanGrow = False
		Me.txtAntall18.Height = 0.1736111!
		Me.txtAntall18.Left = 2.920139!
		Me.txtAntall18.Name = "txtAntall18"
		Me.txtAntall18.Style = "font-size: 9pt; "
		Me.txtAntall18.Text = Nothing
		Me.txtAntall18.Top = 14.6875!
		Me.txtAntall18.Width = 0.625!
		Me.txtAntall19.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall19.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall19.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall19.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall19.CanGrow = False
		Me.txtAntall19.Height = 0.1736111!
		Me.txtAntall19.Left = 2.920139!
		Me.txtAntall19.Name = "txtAntall19"
		Me.txtAntall19.Style = "font-size: 9pt; "
		Me.txtAntall19.Text = Nothing
		Me.txtAntall19.Top = 14.90972!
		Me.txtAntall19.Width = 0.625!
		Me.txtAntall20.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall20.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall20.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall20.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall20.CanGrow = False
		Me.txtAntall20.Height = 0.1770833!
		Me.txtAntall20.Left = 2.916667!
		Me.txtAntall20.Name = "txtAntall20"
		Me.txtAntall20.Style = "font-size: 9pt; "
		Me.txtAntall20.Text = Nothing
		Me.txtAntall20.Top = 15.125!
		Me.txtAntall20.Width = 0.625!
		Me.txtAntall21.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall21.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall21.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall21.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall21.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall21.CanGrow = False
		Me.txtAntall21.Height = 0.1770833!
		Me.txtAntall21.Left = 2.916667!
		Me.txtAntall21.Name = "txtAntall21"
		Me.txtAntall21.Style = "font-size: 9pt; "
		Me.txtAntall21.Text = Nothing
		Me.txtAntall21.Top = 15.34375!
		Me.txtAntall21.Width = 0.625!
		Me.txtAntall22.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall22.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall22.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall22.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall22.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall22.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall22.CanGrow = False
		Me.txtAntall22.Height = 0.1666667!
		Me.txtAntall22.Left = 2.916667!
		Me.txtAntall22.Name = "txtAntall22"
		Me.txtAntall22.Style = "font-size: 9pt; "
		Me.txtAntall22.Text = Nothing
		Me.txtAntall22.Top = 15.57292!
		Me.txtAntall22.Width = 0.625!
		Me.txtAntall23.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall23.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall23.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall23.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall23.CanGrow = False
		Me.txtAntall23.Height = 0.1770833!
		Me.txtAntall23.Left = 2.916667!
		Me.txtAntall23.Name = "txtAntall23"
		Me.txtAntall23.Style = "font-size: 9pt; "
		Me.txtAntall23.Text = Nothing
		Me.txtAntall23.Top = 15.79167!
		Me.txtAntall23.Width = 0.625!
		Me.txtAntall24.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall24.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall24.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall24.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall24.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall24.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall24.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall24.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall24.CanGrow = False
		Me.txtAntall24.Height = 0.1770833!
		Me.txtAntall24.Left = 2.916667!
		Me.txtAntall24.Name = "txtAntall24"
		Me.txtAntall24.Style = "font-size: 9pt; "
		Me.txtAntall24.Text = Nothing
		Me.txtAntall24.Top = 16.01042!
		Me.txtAntall24.Width = 0.625!
		Me.txtAntall25.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall25.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall25.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall25.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall25.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall25.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall25.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall25.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall25.CanGrow = False
		Me.txtAntall25.Height = 0.1666667!
		Me.txtAntall25.Left = 2.916667!
		Me.txtAntall25.Name = "txtAntall25"
		Me.txtAntall25.Style = "font-size: 9pt; "
		Me.txtAntall25.Text = Nothing
		Me.txtAntall25.Top = 16.23958!
		Me.txtAntall25.Width = 0.625!
		Me.txtAntall26.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall26.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall26.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall26.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall26.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall26.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall26.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall26.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall26.CanGrow = False
		Me.txtAntall26.Height = 0.1770833!
		Me.txtAntall26.Left = 2.916667!
		Me.txtAntall26.Name = "txtAntall26"
		Me.txtAntall26.Style = "font-size: 9pt; "
		Me.txtAntall26.Text = Nothing
		Me.txtAntall26.Top = 16.46875!
		Me.txtAntall26.Width = 0.625!
		Me.txtAntall27.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall27.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall27.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall27.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall27.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall27.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall27.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall27.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall27.CanGrow = False
		Me.txtAntall27.Height = 0.1666667!
		Me.txtAntall27.Left = 2.916667!
		Me.txtAntall27.Name = "txtAntall27"
		Me.txtAntall27.Style = "font-size: 9pt; "
		Me.txtAntall27.Text = Nothing
		Me.txtAntall27.Top = 16.69792!
		Me.txtAntall27.Width = 0.625!
		Me.txtAntall28.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall28.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall28.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall28.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall28.CanGrow = False
		Me.txtAntall28.Height = 0.1770833!
		Me.txtAntall28.Left = 2.916667!
		Me.txtAntall28.Name = "txtAntall28"
		Me.txtAntall28.Style = "font-size: 9pt; "
		Me.txtAntall28.Text = Nothing
		Me.txtAntall28.Top = 16.91667!
		Me.txtAntall28.Width = 0.625!
		Me.txtAntall29.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall29.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall29.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall29.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall29.CanGrow = False
		Me.txtAntall29.Height = 0.1770833!
		Me.txtAntall29.Left = 2.916667!
		Me.txtAntall29.Name = "txtAntall29"
		Me.txtAntall29.Style = "font-size: 9pt; "
		Me.txtAntall29.Text = Nothing
		Me.txtAntall29.Top = 17.13542!
		Me.txtAntall29.Width = 0.625!
		Me.txtAntall30.Border.BottomColor = System.Drawing.Color.Black
		Me.txtAntall30.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall30.Border.LeftColor = System.Drawing.Color.Black
		Me.txtAntall30.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall30.Border.RightColor = System.Drawing.Color.Black
		Me.txtAntall30.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall30.Border.TopColor = System.Drawing.Color.Black
		Me.txtAntall30.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtAntall30.CanGrow = False
		Me.txtAntall30.Height = 0.1770833!
		Me.txtAntall30.Left = 2.916667!
		Me.txtAntall30.Name = "txtAntall30"
		Me.txtAntall30.Style = "font-size: 9pt; "
		Me.txtAntall30.Text = Nothing
		Me.txtAntall30.Top = 17.35417!
		Me.txtAntall30.Width = 0.625!
		Me.Label56.Border.BottomColor = System.Drawing.Color.Black
		Me.Label56.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label56.Border.LeftColor = System.Drawing.Color.Black
		Me.Label56.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label56.Border.RightColor = System.Drawing.Color.Black
		Me.Label56.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label56.Border.TopColor = System.Drawing.Color.Black
		Me.Label56.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label56.Height = 0.125!
		Me.Label56.HyperLink = Nothing
		Me.Label56.Left = 2.34375!
		Me.Label56.Name = "Label56"
		Me.Label56.Style = "font-size: 7pt; vertical-align: bottom; "
		Me.Label56.Text = "Del II"
		Me.Label56.Top = 17.8125!
		Me.Label56.Width = 1.15625!
		Me.Label147.Border.BottomColor = System.Drawing.Color.Black
		Me.Label147.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label147.Border.LeftColor = System.Drawing.Color.Black
		Me.Label147.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label147.Border.RightColor = System.Drawing.Color.Black
		Me.Label147.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label147.Border.TopColor = System.Drawing.Color.Black
		Me.Label147.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label147.Height = 0.15625!
		Me.Label147.HyperLink = Nothing
		Me.Label147.Left = 2.520833!
		Me.Label147.Name = "Label147"
		Me.Label147.Style = "ddo-char-set: 1; font-size: 8pt; "
		Me.Label147.Text = "Nei"
		Me.Label147.Top = 2.677083!
		Me.Label147.Width = 0.375!
		Me.Label148.Border.BottomColor = System.Drawing.Color.Black
		Me.Label148.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label148.Border.LeftColor = System.Drawing.Color.Black
		Me.Label148.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label148.Border.RightColor = System.Drawing.Color.Black
		Me.Label148.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label148.Border.TopColor = System.Drawing.Color.Black
		Me.Label148.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label148.Height = 0.15625!
		Me.Label148.HyperLink = Nothing
		Me.Label148.Left = 1.875!
		Me.Label148.Name = "Label148"
		Me.Label148.Style = "ddo-char-set: 1; font-size: 8pt; "
		Me.Label148.Text = "Ja"
		Me.Label148.Top = 2.677083!
		Me.Label148.Width = 0.34375!
		Me.Label149.Border.BottomColor = System.Drawing.Color.Black
		Me.Label149.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label149.Border.LeftColor = System.Drawing.Color.Black
		Me.Label149.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label149.Border.RightColor = System.Drawing.Color.Black
		Me.Label149.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label149.Border.TopColor = System.Drawing.Color.Black
		Me.Label149.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label149.Height = 0.3020833!
		Me.Label149.HyperLink = Nothing
		Me.Label149.Left = 0.5625!
		Me.Label149.Name = "Label149"
		Me.Label149.Style = "ddo-char-set: 1; font-size: 8pt; "
		Me.Label149.Text = "Ved bittanomalier, søskenmoderasjon?"
		Me.Label149.Top = 2.6875!
		Me.Label149.Width = 1.21875!
		Me.Label150.Border.BottomColor = System.Drawing.Color.Black
		Me.Label150.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label150.Border.LeftColor = System.Drawing.Color.Black
		Me.Label150.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label150.Border.RightColor = System.Drawing.Color.Black
		Me.Label150.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label150.Border.TopColor = System.Drawing.Color.Black
		Me.Label150.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label150.Height = 0.15625!
		Me.Label150.HyperLink = Nothing
		Me.Label150.Left = 6.385417!
		Me.Label150.Name = "Label150"
		Me.Label150.Style = "ddo-char-set: 1; font-size: 8pt; "
		Me.Label150.Text = "Nei"
		Me.Label150.Top = 2.6875!
		Me.Label150.Width = 0.375!
		Me.Label151.Border.BottomColor = System.Drawing.Color.Black
		Me.Label151.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label151.Border.LeftColor = System.Drawing.Color.Black
		Me.Label151.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label151.Border.RightColor = System.Drawing.Color.Black
		Me.Label151.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label151.Border.TopColor = System.Drawing.Color.Black
		Me.Label151.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label151.Height = 0.15625!
		Me.Label151.HyperLink = Nothing
		Me.Label151.Left = 5.739583!
		Me.Label151.Name = "Label151"
		Me.Label151.Style = "ddo-char-set: 1; font-size: 8pt; "
		Me.Label151.Text = "Ja"
		Me.Label151.Top = 2.6875!
		Me.Label151.Width = 0.34375!
		Me.Label152.Border.BottomColor = System.Drawing.Color.Black
		Me.Label152.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label152.Border.LeftColor = System.Drawing.Color.Black
		Me.Label152.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label152.Border.RightColor = System.Drawing.Color.Black
		Me.Label152.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label152.Border.TopColor = System.Drawing.Color.Black
		Me.Label152.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label152.Height = 0.1770833!
		Me.Label152.HyperLink = Nothing
		Me.Label152.Left = 3.177083!
		Me.Label152.Name = "Label152"
		Me.Label152.Style = "ddo-char-set: 1; font-size: 8pt; "
		Me.Label152.Text = "Rettigheter i Den offentlige tannhelsetjenesten?"
		Me.Label152.Top = 2.854167!
		Me.Label152.Width = 2.427083!
		Me.Line226.Border.BottomColor = System.Drawing.Color.Black
		Me.Line226.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line226.Border.LeftColor = System.Drawing.Color.Black
		Me.Line226.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line226.Border.RightColor = System.Drawing.Color.Black
		Me.Line226.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line226.Border.TopColor = System.Drawing.Color.Black
		Me.Line226.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line226.Height = 0.333333!
		Me.Line226.Left = 3.052083!
		Me.Line226.LineWeight = 1.0!
		Me.Line226.Name = "Line226"
		Me.Line226.Top = 2.666667!
		Me.Line226.Width = 0.0!
		Me.Line226.X1 = 3.052083!
		Me.Line226.X2 = 3.052083!
		Me.Line226.Y1 = 2.666667!
		Me.Line226.Y2 = 3.0!
		Me.Line227.Border.BottomColor = System.Drawing.Color.Black
		Me.Line227.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line227.Border.LeftColor = System.Drawing.Color.Black
		Me.Line227.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line227.Border.RightColor = System.Drawing.Color.Black
		Me.Line227.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line227.Border.TopColor = System.Drawing.Color.Black
		Me.Line227.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line227.Height = 0.0!
		Me.Line227.Left = 0.5416667!
		Me.Line227.LineWeight = 1.0!
		Me.Line227.Name = "Line227"
		Me.Line227.Top = 3.0!
		Me.Line227.Width = 6.802083!
		Me.Line227.X1 = 0.5416667!
		Me.Line227.X2 = 7.34375!
		Me.Line227.Y1 = 3.0!
		Me.Line227.Y2 = 3.0!
		Me.Line228.Border.BottomColor = System.Drawing.Color.Black
		Me.Line228.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line228.Border.LeftColor = System.Drawing.Color.Black
		Me.Line228.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line228.Border.RightColor = System.Drawing.Color.Black
		Me.Line228.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line228.Border.TopColor = System.Drawing.Color.Black
		Me.Line228.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line228.Height = 0.322917!
		Me.Line228.Left = 5.729167!
		Me.Line228.LineWeight = 1.0!
		Me.Line228.Name = "Line228"
		Me.Line228.Top = 3.0!
		Me.Line228.Width = 0.0!
		Me.Line228.X1 = 5.729167!
		Me.Line228.X2 = 5.729167!
		Me.Line228.Y1 = 3.0!
		Me.Line228.Y2 = 3.322917!
		Me.Line36.Border.BottomColor = System.Drawing.Color.Black
		Me.Line36.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line36.Border.LeftColor = System.Drawing.Color.Black
		Me.Line36.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line36.Border.RightColor = System.Drawing.Color.Black
		Me.Line36.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line36.Border.TopColor = System.Drawing.Color.Black
		Me.Line36.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line36.Height = 0.0!
		Me.Line36.Left = 0.53125!
		Me.Line36.LineWeight = 1.0!
		Me.Line36.Name = "Line36"
		Me.Line36.Top = 17.79167!
		Me.Line36.Width = 6.645833!
		Me.Line36.X1 = 0.53125!
		Me.Line36.X2 = 7.177083!
		Me.Line36.Y1 = 17.79167!
		Me.Line36.Y2 = 17.79167!
		Me.Line230.Border.BottomColor = System.Drawing.Color.Black
		Me.Line230.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line230.Border.LeftColor = System.Drawing.Color.Black
		Me.Line230.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line230.Border.RightColor = System.Drawing.Color.Black
		Me.Line230.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line230.Border.TopColor = System.Drawing.Color.Black
		Me.Line230.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line230.Height = 0.0!
		Me.Line230.Left = 0.53125!
		Me.Line230.LineWeight = 1.0!
		Me.Line230.Name = "Line230"
		Me.Line230.Top = 18.05208!
		Me.Line230.Width = 6.645833!
		Me.Line230.X1 = 0.53125!
		Me.Line230.X2 = 7.177083!
		Me.Line230.Y1 = 18.05208!
		Me.Line230.Y2 = 18.05208!
		Me.Label154.Border.BottomColor = System.Drawing.Color.Black
		Me.Label154.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label154.Border.LeftColor = System.Drawing.Color.Black
		Me.Label154.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label154.Border.RightColor = System.Drawing.Color.Black
		Me.Label154.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label154.Border.TopColor = System.Drawing.Color.Black
		Me.Label154.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label154.Height = 0.1736111!
		Me.Label154.HyperLink = Nothing
		Me.Label154.Left = 0.5173611!
		Me.Label154.Name = "Label154"
		Me.Label154.Style = "font-weight: bold; "
		Me.Label154.Text = "8 Merknader"
		Me.Label154.Top = 18.59722!
		Me.Label154.Width = 5.072917!
		Me.Line231.Border.BottomColor = System.Drawing.Color.Black
		Me.Line231.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line231.Border.LeftColor = System.Drawing.Color.Black
		Me.Line231.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line231.Border.RightColor = System.Drawing.Color.Black
		Me.Line231.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line231.Border.TopColor = System.Drawing.Color.Black
		Me.Line231.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line231.Height = 0.0!
		Me.Line231.Left = 0.5104167!
		Me.Line231.LineWeight = 1.0!
		Me.Line231.Name = "Line231"
		Me.Line231.Top = 18.78472!
		Me.Line231.Width = 6.604167!
		Me.Line231.X1 = 0.5104167!
		Me.Line231.X2 = 7.114583!
		Me.Line231.Y1 = 18.78472!
		Me.Line231.Y2 = 18.78472!
		Me.Line232.Border.BottomColor = System.Drawing.Color.Black
		Me.Line232.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line232.Border.LeftColor = System.Drawing.Color.Black
		Me.Line232.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line232.Border.RightColor = System.Drawing.Color.Black
		Me.Line232.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line232.Border.TopColor = System.Drawing.Color.Black
		Me.Line232.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line232.Height = 0.8402805!
		Me.Line232.Left = 0.5104167!
		Me.Line232.LineWeight = 1.0!
		Me.Line232.Name = "Line232"
		Me.Line232.Top = 18.78472!
		Me.Line232.Width = 0.0!
		Me.Line232.X1 = 0.5104167!
		Me.Line232.X2 = 0.5104167!
		Me.Line232.Y1 = 18.78472!
		Me.Line232.Y2 = 19.625!
		Me.Label155.Border.BottomColor = System.Drawing.Color.Black
		Me.Label155.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label155.Border.LeftColor = System.Drawing.Color.Black
		Me.Label155.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label155.Border.RightColor = System.Drawing.Color.Black
		Me.Label155.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label155.Border.TopColor = System.Drawing.Color.Black
		Me.Label155.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label155.Height = 0.7604167!
		Me.Label155.HyperLink = Nothing
		Me.Label155.Left = 0.5416667!
		Me.Label155.Name = "Label155"
		Me.Label155.Style = "text-align: right; font-size: 8.5pt; "
		Me.Label155.Text = Nothing
		Me.Label155.Top = 18.79167!
		Me.Label155.Width = 6.479167!
		Me.Line233.Border.BottomColor = System.Drawing.Color.Black
		Me.Line233.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line233.Border.LeftColor = System.Drawing.Color.Black
		Me.Line233.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line233.Border.RightColor = System.Drawing.Color.Black
		Me.Line233.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line233.Border.TopColor = System.Drawing.Color.Black
		Me.Line233.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line233.Height = 0.0!
		Me.Line233.Left = 0.5104167!
		Me.Line233.LineWeight = 1.0!
		Me.Line233.Name = "Line233"
		Me.Line233.Top = 19.625!
		Me.Line233.Width = 6.614583!
		Me.Line233.X1 = 0.5104167!
		Me.Line233.X2 = 7.125!
		Me.Line233.Y1 = 19.625!
		Me.Line233.Y2 = 19.625!
		Me.Line234.Border.BottomColor = System.Drawing.Color.Black
		Me.Line234.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line234.Border.LeftColor = System.Drawing.Color.Black
		Me.Line234.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line234.Border.RightColor = System.Drawing.Color.Black
		Me.Line234.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line234.Border.TopColor = System.Drawing.Color.Black
		Me.Line234.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line234.Height = 0.8402805!
		Me.Line234.Left = 7.114583!
		Me.Line234.LineWeight = 1.0!
		Me.Line234.Name = "Line234"
		Me.Line234.Top = 18.78472!
		Me.Line234.Width = 0.0!
		Me.Line234.X1 = 7.114583!
		Me.Line234.X2 = 7.114583!
		Me.Line234.Y1 = 18.78472!
		Me.Line234.Y2 = 19.625!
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
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; " & _
						"font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight" & _
						": bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; " & _
						"font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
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
	End Sub
	
End Class
