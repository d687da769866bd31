Partial Public Class rptNoTRegningOrto
    Inherits DataDynamics.ActiveReports.ActiveReport

	Private Sub InitializeComponentPart6()
		Me.txtFee9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee9.Border.RightColor = System.Drawing.Color.Black
		Me.txtFee9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee9.Border.TopColor = System.Drawing.Color.Black
		Me.txtFee9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee9.CanGrow = False
		Me.txtFee9.Height = 0.1979167!
		Me.txtFee9.Left = 6.59375!
		Me.txtFee9.Name = "txtFee9"
		Me.txtFee9.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtFee9.Text = Nothing
		Me.txtFee9.Top = 7.427083!
		Me.txtFee9.Width = 0.59375!
		'
		'txtRate10
		'
		Me.txtRate10.Border.BottomColor = System.Drawing.Color.Black
		Me.txtRate10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate10.Border.LeftColor = System.Drawing.Color.Black
		Me.txtRate10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate10.Border.RightColor = System.Drawing.Color.Black
		Me.txtRate10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate10.Border.TopColor = System.Drawing.Color.Black
		Me.txtRate10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate10.CanGrow = False
		Me.txtRate10.Height = 0.1979167!
		Me.txtRate10.Left = 2.708333!
		Me.txtRate10.Name = "txtRate10"
		Me.txtRate10.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtRate10.Text = Nothing
		Me.txtRate10.Top = 7.625!
		Me.txtRate10.Width = 0.5416667!
		'
		'txtText10
		'
		Me.txtText10.Border.BottomColor = System.Drawing.Color.Black
		Me.txtText10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText10.Border.LeftColor = System.Drawing.Color.Black
		Me.txtText10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText10.Border.RightColor = System.Drawing.Color.Black
		Me.txtText10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText10.Border.TopColor = System.Drawing.Color.Black
		Me.txtText10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText10.CanGrow = False
		Me.txtText10.Height = 0.1979167!
		Me.txtText10.Left = 0.8854167!
		Me.txtText10.MultiLine = False
		Me.txtText10.Name = "txtText10"
		Me.txtText10.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
		Me.txtText10.Text = Nothing
		Me.txtText10.Top = 7.625!
		Me.txtText10.Width = 1.822917!
		'
		'txtTime10
		'
		Me.txtTime10.Border.BottomColor = System.Drawing.Color.Black
		Me.txtTime10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime10.Border.LeftColor = System.Drawing.Color.Black
		Me.txtTime10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime10.Border.RightColor = System.Drawing.Color.Black
		Me.txtTime10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime10.Border.TopColor = System.Drawing.Color.Black
		Me.txtTime10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime10.CanGrow = False
		Me.txtTime10.Height = 0.1979167!
		Me.txtTime10.Left = 3.302083!
		Me.txtTime10.Name = "txtTime10"
		Me.txtTime10.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtTime10.Text = Nothing
		Me.txtTime10.Top = 7.625!
		Me.txtTime10.Width = 0.5416667!
		'
		'txtLab10
		'
		Me.txtLab10.Border.BottomColor = System.Drawing.Color.Black
		Me.txtLab10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab10.Border.LeftColor = System.Drawing.Color.Black
		Me.txtLab10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab10.Border.RightColor = System.Drawing.Color.Black
		Me.txtLab10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab10.Border.TopColor = System.Drawing.Color.Black
		Me.txtLab10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab10.CanGrow = False
		Me.txtLab10.Height = 0.1979167!
		Me.txtLab10.Left = 6.0!
		Me.txtLab10.Name = "txtLab10"
		Me.txtLab10.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtLab10.Text = Nothing
		Me.txtLab10.Top = 7.625!
		Me.txtLab10.Width = 0.5416667!
		'
		'txtFee10
		'
		Me.txtFee10.Border.BottomColor = System.Drawing.Color.Black
		Me.txtFee10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee10.Border.LeftColor = System.Drawing.Color.Black
		Me.txtFee10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee10.Border.RightColor = System.Drawing.Color.Black
		Me.txtFee10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee10.Border.TopColor = System.Drawing.Color.Black
		Me.txtFee10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee10.CanGrow = False
		Me.txtFee10.Height = 0.1979167!
		Me.txtFee10.Left = 6.59375!
		Me.txtFee10.Name = "txtFee10"
		Me.txtFee10.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtFee10.Text = Nothing
		Me.txtFee10.Top = 7.625!
		Me.txtFee10.Width = 0.59375!
		'
		'txtRate11
		'
		Me.txtRate11.Border.BottomColor = System.Drawing.Color.Black
		Me.txtRate11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate11.Border.LeftColor = System.Drawing.Color.Black
		Me.txtRate11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate11.Border.RightColor = System.Drawing.Color.Black
		Me.txtRate11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate11.Border.TopColor = System.Drawing.Color.Black
		Me.txtRate11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate11.CanGrow = False
		Me.txtRate11.Height = 0.1979167!
		Me.txtRate11.Left = 2.708333!
		Me.txtRate11.Name = "txtRate11"
		Me.txtRate11.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtRate11.Text = Nothing
		Me.txtRate11.Top = 7.822917!
		Me.txtRate11.Width = 0.5416667!
		'
		'txtText11
		'
		Me.txtText11.Border.BottomColor = System.Drawing.Color.Black
		Me.txtText11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText11.Border.LeftColor = System.Drawing.Color.Black
		Me.txtText11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText11.Border.RightColor = System.Drawing.Color.Black
		Me.txtText11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText11.Border.TopColor = System.Drawing.Color.Black
		Me.txtText11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText11.CanGrow = False
		Me.txtText11.Height = 0.1979167!
		Me.txtText11.Left = 0.8854167!
		Me.txtText11.MultiLine = False
		Me.txtText11.Name = "txtText11"
		Me.txtText11.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
		Me.txtText11.Text = Nothing
		Me.txtText11.Top = 7.822917!
		Me.txtText11.Width = 1.822917!
		'
		'txtTime11
		'
		Me.txtTime11.Border.BottomColor = System.Drawing.Color.Black
		Me.txtTime11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime11.Border.LeftColor = System.Drawing.Color.Black
		Me.txtTime11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime11.Border.RightColor = System.Drawing.Color.Black
		Me.txtTime11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime11.Border.TopColor = System.Drawing.Color.Black
		Me.txtTime11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime11.CanGrow = False
		Me.txtTime11.Height = 0.1979167!
		Me.txtTime11.Left = 3.302083!
		Me.txtTime11.Name = "txtTime11"
		Me.txtTime11.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtTime11.Text = Nothing
		Me.txtTime11.Top = 7.822917!
		Me.txtTime11.Width = 0.5416667!
		'
		'txtLab11
		'
		Me.txtLab11.Border.BottomColor = System.Drawing.Color.Black
		Me.txtLab11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab11.Border.LeftColor = System.Drawing.Color.Black
		Me.txtLab11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab11.Border.RightColor = System.Drawing.Color.Black
		Me.txtLab11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab11.Border.TopColor = System.Drawing.Color.Black
		Me.txtLab11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab11.CanGrow = False
		Me.txtLab11.Height = 0.1979167!
		Me.txtLab11.Left = 6.0!
		Me.txtLab11.Name = "txtLab11"
		Me.txtLab11.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtLab11.Text = Nothing
		Me.txtLab11.Top = 7.822917!
		Me.txtLab11.Width = 0.5416667!
		'
		'txtFee11
		'
		Me.txtFee11.Border.BottomColor = System.Drawing.Color.Black
		Me.txtFee11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee11.Border.LeftColor = System.Drawing.Color.Black
		Me.txtFee11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee11.Border.RightColor = System.Drawing.Color.Black
		Me.txtFee11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee11.Border.TopColor = System.Drawing.Color.Black
		Me.txtFee11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee11.CanGrow = False
		Me.txtFee11.Height = 0.1979167!
		Me.txtFee11.Left = 6.59375!
		Me.txtFee11.Name = "txtFee11"
		Me.txtFee11.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtFee11.Text = Nothing
		Me.txtFee11.Top = 7.822917!
		Me.txtFee11.Width = 0.59375!
		'
		'txtRate12
		'
		Me.txtRate12.Border.BottomColor = System.Drawing.Color.Black
		Me.txtRate12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate12.Border.LeftColor = System.Drawing.Color.Black
		Me.txtRate12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate12.Border.RightColor = System.Drawing.Color.Black
		Me.txtRate12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate12.Border.TopColor = System.Drawing.Color.Black
		Me.txtRate12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate12.CanGrow = False
		Me.txtRate12.Height = 0.1979167!
		Me.txtRate12.Left = 2.708333!
		Me.txtRate12.Name = "txtRate12"
		Me.txtRate12.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtRate12.Text = Nothing
		Me.txtRate12.Top = 8.020833!
		Me.txtRate12.Width = 0.5416667!
		'
		'txtText12
		'
		Me.txtText12.Border.BottomColor = System.Drawing.Color.Black
		Me.txtText12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText12.Border.LeftColor = System.Drawing.Color.Black
		Me.txtText12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText12.Border.RightColor = System.Drawing.Color.Black
		Me.txtText12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText12.Border.TopColor = System.Drawing.Color.Black
		Me.txtText12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText12.CanGrow = False
		Me.txtText12.Height = 0.1979167!
		Me.txtText12.Left = 0.8854167!
		Me.txtText12.MultiLine = False
		Me.txtText12.Name = "txtText12"
		Me.txtText12.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
		Me.txtText12.Text = Nothing
		Me.txtText12.Top = 8.020833!
		Me.txtText12.Width = 1.822917!
		'
		'txtTime12
		'
		Me.txtTime12.Border.BottomColor = System.Drawing.Color.Black
		Me.txtTime12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime12.Border.LeftColor = System.Drawing.Color.Black
		Me.txtTime12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime12.Border.RightColor = System.Drawing.Color.Black
		Me.txtTime12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime12.Border.TopColor = System.Drawing.Color.Black
		Me.txtTime12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime12.CanGrow = False
		Me.txtTime12.Height = 0.1979167!
		Me.txtTime12.Left = 3.302083!
		Me.txtTime12.Name = "txtTime12"
		Me.txtTime12.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtTime12.Text = Nothing
		Me.txtTime12.Top = 8.020833!
		Me.txtTime12.Width = 0.5416667!
		'
		'txtLab12
		'
		Me.txtLab12.Border.BottomColor = System.Drawing.Color.Black
		Me.txtLab12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab12.Border.LeftColor = System.Drawing.Color.Black
		Me.txtLab12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab12.Border.RightColor = System.Drawing.Color.Black
		Me.txtLab12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab12.Border.TopColor = System.Drawing.Color.Black
		Me.txtLab12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab12.CanGrow = False
		Me.txtLab12.Height = 0.1979167!
		Me.txtLab12.Left = 6.0!
		Me.txtLab12.Name = "txtLab12"
		Me.txtLab12.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtLab12.Text = Nothing
		Me.txtLab12.Top = 8.020833!
		Me.txtLab12.Width = 0.5416667!
		'
		'txtFee12
		'
		Me.txtFee12.Border.BottomColor = System.Drawing.Color.Black
		Me.txtFee12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee12.Border.LeftColor = System.Drawing.Color.Black
		Me.txtFee12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee12.Border.RightColor = System.Drawing.Color.Black
		Me.txtFee12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee12.Border.TopColor = System.Drawing.Color.Black
		Me.txtFee12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee12.CanGrow = False
		Me.txtFee12.Height = 0.1979167!
		Me.txtFee12.Left = 6.59375!
		Me.txtFee12.Name = "txtFee12"
		Me.txtFee12.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtFee12.Text = Nothing
		Me.txtFee12.Top = 8.020833!
		Me.txtFee12.Width = 0.59375!
		'
		'txtRate13
		'
		Me.txtRate13.Border.BottomColor = System.Drawing.Color.Black
		Me.txtRate13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate13.Border.LeftColor = System.Drawing.Color.Black
		Me.txtRate13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate13.Border.RightColor = System.Drawing.Color.Black
		Me.txtRate13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate13.Border.TopColor = System.Drawing.Color.Black
		Me.txtRate13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate13.CanGrow = False
		Me.txtRate13.Height = 0.1979167!
		Me.txtRate13.Left = 2.708333!
		Me.txtRate13.Name = "txtRate13"
		Me.txtRate13.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtRate13.Text = Nothing
		Me.txtRate13.Top = 8.21875!
		Me.txtRate13.Width = 0.5416667!
		'
		'txtText13
		'
		Me.txtText13.Border.BottomColor = System.Drawing.Color.Black
		Me.txtText13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText13.Border.LeftColor = System.Drawing.Color.Black
		Me.txtText13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText13.Border.RightColor = System.Drawing.Color.Black
		Me.txtText13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText13.Border.TopColor = System.Drawing.Color.Black
		Me.txtText13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText13.CanGrow = False
		Me.txtText13.Height = 0.1979167!
		Me.txtText13.Left = 0.8854167!
		Me.txtText13.MultiLine = False
		Me.txtText13.Name = "txtText13"
		Me.txtText13.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
		Me.txtText13.Text = Nothing
		Me.txtText13.Top = 8.21875!
		Me.txtText13.Width = 1.822917!
		'
		'txtTime13
		'
		Me.txtTime13.Border.BottomColor = System.Drawing.Color.Black
		Me.txtTime13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime13.Border.LeftColor = System.Drawing.Color.Black
		Me.txtTime13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime13.Border.RightColor = System.Drawing.Color.Black
		Me.txtTime13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime13.Border.TopColor = System.Drawing.Color.Black
		Me.txtTime13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime13.CanGrow = False
		Me.txtTime13.Height = 0.1979167!
		Me.txtTime13.Left = 3.302083!
		Me.txtTime13.Name = "txtTime13"
		Me.txtTime13.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtTime13.Text = Nothing
		Me.txtTime13.Top = 8.21875!
		Me.txtTime13.Width = 0.5416667!
		'
		'txtLab13
		'
		Me.txtLab13.Border.BottomColor = System.Drawing.Color.Black
		Me.txtLab13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab13.Border.LeftColor = System.Drawing.Color.Black
		Me.txtLab13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab13.Border.RightColor = System.Drawing.Color.Black
		Me.txtLab13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab13.Border.TopColor = System.Drawing.Color.Black
		Me.txtLab13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab13.CanGrow = False
		Me.txtLab13.Height = 0.1979167!
		Me.txtLab13.Left = 6.0!
		Me.txtLab13.Name = "txtLab13"
		Me.txtLab13.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtLab13.Text = Nothing
		Me.txtLab13.Top = 8.21875!
		Me.txtLab13.Width = 0.5416667!
		'
		'txtFee13
		'
		Me.txtFee13.Border.BottomColor = System.Drawing.Color.Black
		Me.txtFee13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee13.Border.LeftColor = System.Drawing.Color.Black
		Me.txtFee13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee13.Border.RightColor = System.Drawing.Color.Black
		Me.txtFee13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee13.Border.TopColor = System.Drawing.Color.Black
		Me.txtFee13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee13.CanGrow = False
		Me.txtFee13.Height = 0.1979167!
		Me.txtFee13.Left = 6.59375!
		Me.txtFee13.Name = "txtFee13"
		Me.txtFee13.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtFee13.Text = Nothing
		Me.txtFee13.Top = 8.21875!
		Me.txtFee13.Width = 0.59375!
		'
		'txtRate14
		'
		Me.txtRate14.Border.BottomColor = System.Drawing.Color.Black
		Me.txtRate14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate14.Border.LeftColor = System.Drawing.Color.Black
		Me.txtRate14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate14.Border.RightColor = System.Drawing.Color.Black
		Me.txtRate14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate14.Border.TopColor = System.Drawing.Color.Black
		Me.txtRate14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtRate14.CanGrow = False
		Me.txtRate14.Height = 0.1979167!
		Me.txtRate14.Left = 2.708333!
		Me.txtRate14.Name = "txtRate14"
		Me.txtRate14.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtRate14.Text = Nothing
		Me.txtRate14.Top = 8.416667!
		Me.txtRate14.Width = 0.5416667!
		'
		'txtText14
		'
		Me.txtText14.Border.BottomColor = System.Drawing.Color.Black
		Me.txtText14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText14.Border.LeftColor = System.Drawing.Color.Black
		Me.txtText14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText14.Border.RightColor = System.Drawing.Color.Black
		Me.txtText14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText14.Border.TopColor = System.Drawing.Color.Black
		Me.txtText14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtText14.CanGrow = False
		Me.txtText14.Height = 0.1979167!
		Me.txtText14.Left = 0.8854167!
		Me.txtText14.MultiLine = False
		Me.txtText14.Name = "txtText14"
		Me.txtText14.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
		Me.txtText14.Text = Nothing
		Me.txtText14.Top = 8.416667!
		Me.txtText14.Width = 1.822917!
		'
		'txtTime14
		'
		Me.txtTime14.Border.BottomColor = System.Drawing.Color.Black
		Me.txtTime14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime14.Border.LeftColor = System.Drawing.Color.Black
		Me.txtTime14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime14.Border.RightColor = System.Drawing.Color.Black
		Me.txtTime14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime14.Border.TopColor = System.Drawing.Color.Black
		Me.txtTime14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtTime14.CanGrow = False
		Me.txtTime14.Height = 0.1979167!
		Me.txtTime14.Left = 3.302083!
		Me.txtTime14.Name = "txtTime14"
		Me.txtTime14.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtTime14.Text = Nothing
		Me.txtTime14.Top = 8.416667!
		Me.txtTime14.Width = 0.5416667!
		'
		'txtLab14
		'
		Me.txtLab14.Border.BottomColor = System.Drawing.Color.Black
		Me.txtLab14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab14.Border.LeftColor = System.Drawing.Color.Black
		Me.txtLab14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab14.Border.RightColor = System.Drawing.Color.Black
		Me.txtLab14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab14.Border.TopColor = System.Drawing.Color.Black
		Me.txtLab14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLab14.CanGrow = False
		Me.txtLab14.Height = 0.1979167!
		Me.txtLab14.Left = 6.0!
		Me.txtLab14.Name = "txtLab14"
		Me.txtLab14.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtLab14.Text = Nothing
		Me.txtLab14.Top = 8.416667!
		Me.txtLab14.Width = 0.5416667!
		'
		'txtFee14
		'
		Me.txtFee14.Border.BottomColor = System.Drawing.Color.Black
		Me.txtFee14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee14.Border.LeftColor = System.Drawing.Color.Black
		Me.txtFee14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee14.Border.RightColor = System.Drawing.Color.Black
		Me.txtFee14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee14.Border.TopColor = System.Drawing.Color.Black
		Me.txtFee14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtFee14.CanGrow = False
		Me.txtFee14.Height = 0.1979167!
		Me.txtFee14.Left = 6.59375!
		Me.txtFee14.Name = "txtFee14"
		Me.txtFee14.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
		Me.txtFee14.Text = Nothing
		Me.txtFee14.Top = 8.416667!
		Me.txtFee14.Width = 0.59375!
		'
		'Line80
		'
		Me.Line80.Border.BottomColor = System.Drawing.Color.Black
		Me.Line80.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line80.Border.LeftColor = System.Drawing.Color.Black
		Me.Line80.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line80.Border.RightColor = System.Drawing.Color.Black
		Me.Line80.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line80.Border.TopColor = System.Drawing.Color.Black
		Me.Line80.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line80.Height = 0.0!
		Me.Line80.Left = 0.2458333!
		Me.Line80.LineWeight = 1.0!
		Me.Line80.Name = "Line80"
		Me.Line80.Top = 6.053472!
		Me.Line80.Width = 6.988194!
		Me.Line80.X1 = 0.2458333!
		Me.Line80.X2 = 7.234028!
		Me.Line80.Y1 = 6.053472!
		Me.Line80.Y2 = 6.053472!
		'
		'Line81
		'
		Me.Line81.Border.BottomColor = System.Drawing.Color.Black
		Me.Line81.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line81.Border.LeftColor = System.Drawing.Color.Black
		Me.Line81.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line81.Border.RightColor = System.Drawing.Color.Black
		Me.Line81.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line81.Border.TopColor = System.Drawing.Color.Black
		Me.Line81.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line81.Height = 0.0!
		Me.Line81.Left = 0.2458333!
		Me.Line81.LineWeight = 1.0!
		Me.Line81.Name = "Line81"
		Me.Line81.Top = 6.25!
		Me.Line81.Width = 6.988194!
		Me.Line81.X1 = 0.2458333!
		Me.Line81.X2 = 7.234028!
		Me.Line81.Y1 = 6.25!
		Me.Line81.Y2 = 6.25!
		'
		'Line83
		'
		Me.Line83.Border.BottomColor = System.Drawing.Color.Black
		Me.Line83.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line83.Border.LeftColor = System.Drawing.Color.Black
		Me.Line83.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line83.Border.RightColor = System.Drawing.Color.Black
		Me.Line83.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line83.Border.TopColor = System.Drawing.Color.Black
		Me.Line83.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line83.Height = 0.0!
		Me.Line83.Left = 0.2458333!
		Me.Line83.LineWeight = 1.0!
		Me.Line83.Name = "Line83"
		Me.Line83.Top = 6.446528!
		Me.Line83.Width = 6.988194!
		Me.Line83.X1 = 0.2458333!
		Me.Line83.X2 = 7.234028!
		Me.Line83.Y1 = 6.446528!
		Me.Line83.Y2 = 6.446528!
		'
		'Line84
		'
		Me.Line84.Border.BottomColor = System.Drawing.Color.Black
		Me.Line84.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line84.Border.LeftColor = System.Drawing.Color.Black
		Me.Line84.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line84.Border.RightColor = System.Drawing.Color.Black
		Me.Line84.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line84.Border.TopColor = System.Drawing.Color.Black
		Me.Line84.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line84.Height = 0.0!
		Me.Line84.Left = 0.2458333!
		Me.Line84.LineWeight = 1.0!
		Me.Line84.Name = "Line84"
		Me.Line84.Top = 6.840278!
		Me.Line84.Width = 6.988194!
		Me.Line84.X1 = 0.2458333!
		Me.Line84.X2 = 7.234028!
		Me.Line84.Y1 = 6.840278!
		Me.Line84.Y2 = 6.840278!
		'
		'Line85
		'
		Me.Line85.Border.BottomColor = System.Drawing.Color.Black
		Me.Line85.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line85.Border.LeftColor = System.Drawing.Color.Black
		Me.Line85.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line85.Border.RightColor = System.Drawing.Color.Black
		Me.Line85.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line85.Border.TopColor = System.Drawing.Color.Black
		Me.Line85.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line85.Height = 0.0!
		Me.Line85.Left = 0.2458333!
		Me.Line85.LineWeight = 1.0!
		Me.Line85.Name = "Line85"
		Me.Line85.Top = 7.0375!
		Me.Line85.Width = 6.988194!
		Me.Line85.X1 = 0.2458333!
		Me.Line85.X2 = 7.234028!
		Me.Line85.Y1 = 7.0375!
		Me.Line85.Y2 = 7.0375!
		'
		'Line86
		'
		Me.Line86.Border.BottomColor = System.Drawing.Color.Black
		Me.Line86.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line86.Border.LeftColor = System.Drawing.Color.Black
		Me.Line86.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line86.Border.RightColor = System.Drawing.Color.Black
		Me.Line86.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line86.Border.TopColor = System.Drawing.Color.Black
		Me.Line86.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line86.Height = 0.0!
		Me.Line86.Left = 0.2458333!
		Me.Line86.LineWeight = 1.0!
		Me.Line86.Name = "Line86"
		Me.Line86.Top = 7.234028!
		Me.Line86.Width = 6.988194!
		Me.Line86.X1 = 0.2458333!
		Me.Line86.X2 = 7.234028!
		Me.Line86.Y1 = 7.234028!
		Me.Line86.Y2 = 7.234028!
		'
		'Line87
		'
		Me.Line87.Border.BottomColor = System.Drawing.Color.Black
		Me.Line87.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line87.Border.LeftColor = System.Drawing.Color.Black
		Me.Line87.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line87.Border.RightColor = System.Drawing.Color.Black
		Me.Line87.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line87.Border.TopColor = System.Drawing.Color.Black
		Me.Line87.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line87.Height = 0.0!
		Me.Line87.Left = 0.2458333!
		Me.Line87.LineWeight = 1.0!
		Me.Line87.Name = "Line87"
		Me.Line87.Top = 7.43125!
		Me.Line87.Width = 6.988194!
		Me.Line87.X1 = 0.2458333!
		Me.Line87.X2 = 7.234028!
		Me.Line87.Y1 = 7.43125!
		Me.Line87.Y2 = 7.43125!
		'
		'Line88
		'
		Me.Line88.Border.BottomColor = System.Drawing.Color.Black
		Me.Line88.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line88.Border.LeftColor = System.Drawing.Color.Black
		Me.Line88.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line88.Border.RightColor = System.Drawing.Color.Black
		Me.Line88.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line88.Border.TopColor = System.Drawing.Color.Black
		Me.Line88.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line88.Height = 0.0!
		Me.Line88.Left = 0.2458333!
		Me.Line88.LineWeight = 1.0!
		Me.Line88.Name = "Line88"
		Me.Line88.Top = 7.627778!
		Me.Line88.Width = 6.988194!
		Me.Line88.X1 = 0.2458333!
		Me.Line88.X2 = 7.234028!
		Me.Line88.Y1 = 7.627778!
		Me.Line88.Y2 = 7.627778!
		'
		'Line89
		'
		Me.Line89.Border.BottomColor = System.Drawing.Color.Black
		Me.Line89.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line89.Border.LeftColor = System.Drawing.Color.Black
		Me.Line89.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line89.Border.RightColor = System.Drawing.Color.Black
		Me.Line89.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line89.Border.TopColor = System.Drawing.Color.Black
		Me.Line89.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line89.Height = 0.0!
		Me.Line89.Left = 0.2458333!
		Me.Line89.LineWeight = 1.0!
		Me.Line89.Name = "Line89"
		Me.Line89.Top = 7.825!
		Me.Line89.Width = 6.988194!
		Me.Line89.X1 = 0.2458333!
		Me.Line89.X2 = 7.234028!
		Me.Line89.Y1 = 7.825!
		Me.Line89.Y2 = 7.825!
		'
		'Line90
		'
		Me.Line90.Border.BottomColor = System.Drawing.Color.Black
		Me.Line90.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line90.Border.LeftColor = System.Drawing.Color.Black
		Me.Line90.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line90.Border.RightColor = System.Drawing.Color.Black
		Me.Line90.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line90.Border.TopColor = System.Drawing.Color.Black
		Me.Line90.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line90.Height = 0.0!
		Me.Line90.Left = 0.2458333!
		Me.Line90.LineWeight = 1.0!
		Me.Line90.Name = "Line90"
		Me.Line90.Top = 8.021528!
		Me.Line90.Width = 6.988194!
		Me.Line90.X1 = 0.2458333!
		Me.Line90.X2 = 7.234028!
		Me.Line90.Y1 = 8.021528!
		Me.Line90.Y2 = 8.021528!
		'
		'Line91
		'
		Me.Line91.Border.BottomColor = System.Drawing.Color.Black
		Me.Line91.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line91.Border.LeftColor = System.Drawing.Color.Black
		Me.Line91.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line91.Border.RightColor = System.Drawing.Color.Black
		Me.Line91.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line91.Border.TopColor = System.Drawing.Color.Black
		Me.Line91.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line91.Height = 0.0!
		Me.Line91.Left = 0.2458333!
		Me.Line91.LineWeight = 1.0!
		Me.Line91.Name = "Line91"
		Me.Line91.Top = 8.21875!
		Me.Line91.Width = 6.988194!
		Me.Line91.X1 = 0.2458333!
		Me.Line91.X2 = 7.234028!
		Me.Line91.Y1 = 8.21875!
		Me.Line91.Y2 = 8.21875!
		'
		'Line92
		'
		Me.Line92.Border.BottomColor = System.Drawing.Color.Black
		Me.Line92.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line92.Border.LeftColor = System.Drawing.Color.Black
		Me.Line92.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line92.Border.RightColor = System.Drawing.Color.Black
		Me.Line92.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line92.Border.TopColor = System.Drawing.Color.Black
		Me.Line92.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line92.Height = 0.0!
		Me.Line92.Left = 0.2458333!
		Me.Line92.LineWeight = 1.0!
		Me.Line92.Name = "Line92"
		Me.Line92.Top = 8.415277!
		Me.Line92.Width = 6.988194!
		Me.Line92.X1 = 0.2458333!
		Me.Line92.X2 = 7.234028!
		Me.Line92.Y1 = 8.415277!
		Me.Line92.Y2 = 8.415277!
		'
		'Line10
		'
		Me.Line10.Border.BottomColor = System.Drawing.Color.Black
		Me.Line10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line10.Border.LeftColor = System.Drawing.Color.Black
		Me.Line10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line10.Border.RightColor = System.Drawing.Color.Black
		Me.Line10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line10.Border.TopColor = System.Drawing.Color.Black
		Me.Line10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line10.Height = 0.0!
		Me.Line10.Left = 0.2458333!
		Me.Line10.LineWeight = 1.0!
		Me.Line10.Name = "Line10"
		Me.Line10.Top = 5.85625!
		Me.Line10.Width = 6.988194!
		Me.Line10.X1 = 0.2458333!
		Me.Line10.X2 = 7.234028!
		Me.Line10.Y1 = 5.85625!
		Me.Line10.Y2 = 5.85625!
		'
		'Line16
		'
		Me.Line16.Border.BottomColor = System.Drawing.Color.Black
	End Sub
End Class
