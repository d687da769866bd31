Partial Public Class rptNoTRefusjon08
    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        '
        'txtRefund7
        '
        Me.txtRefund7.Name = "txtRefund7"
        Me.txtRefund7.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund7.Text = Nothing
        Me.txtRefund7.Top = 12.23958!
        Me.txtRefund7.Width = 1.0625!
        '
        'txtOwnRisk7
        '
        Me.txtOwnRisk7.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk7.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk7.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk7.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk7.CanGrow = False
        Me.txtOwnRisk7.Height = 0.1770833!
        Me.txtOwnRisk7.Left = 5.979167!
        Me.txtOwnRisk7.Name = "txtOwnRisk7"
        Me.txtOwnRisk7.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk7.Text = Nothing
        Me.txtOwnRisk7.Top = 12.22917!
        Me.txtOwnRisk7.Width = 1.0625!
        '
        'txtRate8
        '
        Me.txtRate8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRate8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRate8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate8.Border.RightColor = System.Drawing.Color.Black
        Me.txtRate8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate8.Border.TopColor = System.Drawing.Color.Black
        Me.txtRate8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate8.CanGrow = False
        Me.txtRate8.Height = 0.1770833!
        Me.txtRate8.Left = 3.614583!
        Me.txtRate8.Name = "txtRate8"
        Me.txtRate8.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate8.Text = Nothing
        Me.txtRate8.Top = 12.45833!
        Me.txtRate8.Width = 1.0625!
        '
        'txtText8
        '
        Me.txtText8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText8.Border.RightColor = System.Drawing.Color.Black
        Me.txtText8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText8.Border.TopColor = System.Drawing.Color.Black
        Me.txtText8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText8.CanGrow = False
        Me.txtText8.Height = 0.1770833!
        Me.txtText8.Left = 2.135417!
        Me.txtText8.Name = "txtText8"
        Me.txtText8.Style = "font-size: 9pt; "
        Me.txtText8.Text = Nothing
        Me.txtText8.Top = 12.45833!
        Me.txtText8.Width = 0.6875!
        '
        'txtRefund8
        '
        Me.txtRefund8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund8.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund8.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund8.CanGrow = False
        Me.txtRefund8.Height = 0.1736111!
        Me.txtRefund8.Left = 4.840278!
        Me.txtRefund8.Name = "txtRefund8"
        Me.txtRefund8.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund8.Text = Nothing
        Me.txtRefund8.Top = 12.46181!
        Me.txtRefund8.Width = 1.0625!
        '
        'txtOwnRisk8
        '
        Me.txtOwnRisk8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk8.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk8.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk8.CanGrow = False
        Me.txtOwnRisk8.Height = 0.1770833!
        Me.txtOwnRisk8.Left = 5.979167!
        Me.txtOwnRisk8.Name = "txtOwnRisk8"
        Me.txtOwnRisk8.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk8.Text = Nothing
        Me.txtOwnRisk8.Top = 12.44792!
        Me.txtOwnRisk8.Width = 1.0625!
        '
        'txtRate9
        '
        Me.txtRate9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRate9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRate9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate9.Border.RightColor = System.Drawing.Color.Black
        Me.txtRate9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate9.Border.TopColor = System.Drawing.Color.Black
        Me.txtRate9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate9.CanGrow = False
        Me.txtRate9.Height = 0.1770833!
        Me.txtRate9.Left = 3.614583!
        Me.txtRate9.Name = "txtRate9"
        Me.txtRate9.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate9.Text = Nothing
        Me.txtRate9.Top = 12.6875!
        Me.txtRate9.Width = 1.0625!
        '
        'txtText9
        '
        Me.txtText9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText9.Border.RightColor = System.Drawing.Color.Black
        Me.txtText9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText9.Border.TopColor = System.Drawing.Color.Black
        Me.txtText9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText9.CanGrow = False
        Me.txtText9.Height = 0.1666667!
        Me.txtText9.Left = 2.135417!
        Me.txtText9.Name = "txtText9"
        Me.txtText9.Style = "font-size: 9pt; "
        Me.txtText9.Text = Nothing
        Me.txtText9.Top = 12.6875!
        Me.txtText9.Width = 0.6875!
        '
        'txtRefund9
        '
        Me.txtRefund9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund9.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund9.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund9.CanGrow = False
        Me.txtRefund9.Height = 0.1736111!
        Me.txtRefund9.Left = 4.840278!
        Me.txtRefund9.Name = "txtRefund9"
        Me.txtRefund9.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund9.Text = Nothing
        Me.txtRefund9.Top = 12.68403!
        Me.txtRefund9.Width = 1.0625!
        '
        'txtOwnRisk9
        '
        Me.txtOwnRisk9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk9.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk9.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk9.CanGrow = False
        Me.txtOwnRisk9.Height = 0.1770833!
        Me.txtOwnRisk9.Left = 5.979167!
        Me.txtOwnRisk9.Name = "txtOwnRisk9"
        Me.txtOwnRisk9.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk9.Text = Nothing
        Me.txtOwnRisk9.Top = 12.67708!
        Me.txtOwnRisk9.Width = 1.0625!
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
        Me.txtRate10.Height = 0.1770833!
        Me.txtRate10.Left = 3.614583!
        Me.txtRate10.Name = "txtRate10"
        Me.txtRate10.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate10.Text = Nothing
        Me.txtRate10.Top = 12.90625!
        Me.txtRate10.Width = 1.0625!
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
        Me.txtText10.Height = 0.1770833!
        Me.txtText10.Left = 2.135417!
        Me.txtText10.Name = "txtText10"
        Me.txtText10.Style = "font-size: 9pt; "
        Me.txtText10.Text = Nothing
        Me.txtText10.Top = 12.90625!
        Me.txtText10.Width = 0.6875!
        '
        'txtRefund10
        '
        Me.txtRefund10.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund10.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund10.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund10.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund10.CanGrow = False
        Me.txtRefund10.Height = 0.1736111!
        Me.txtRefund10.Left = 4.840278!
        Me.txtRefund10.Name = "txtRefund10"
        Me.txtRefund10.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund10.Text = Nothing
        Me.txtRefund10.Top = 12.90625!
        Me.txtRefund10.Width = 1.0625!
        '
        'txtOwnRisk10
        '
        Me.txtOwnRisk10.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk10.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk10.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk10.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk10.CanGrow = False
        Me.txtOwnRisk10.Height = 0.1770833!
        Me.txtOwnRisk10.Left = 5.979167!
        Me.txtOwnRisk10.Name = "txtOwnRisk10"
        Me.txtOwnRisk10.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk10.Text = Nothing
        Me.txtOwnRisk10.Top = 12.89583!
        Me.txtOwnRisk10.Width = 1.0625!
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
        Me.txtRate11.Height = 0.1770833!
        Me.txtRate11.Left = 3.614583!
        Me.txtRate11.Name = "txtRate11"
        Me.txtRate11.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate11.Text = Nothing
        Me.txtRate11.Top = 13.125!
        Me.txtRate11.Width = 1.0625!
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
        Me.txtText11.Height = 0.1770833!
        Me.txtText11.Left = 2.135417!
        Me.txtText11.Name = "txtText11"
        Me.txtText11.Style = "font-size: 9pt; "
        Me.txtText11.Text = Nothing
        Me.txtText11.Top = 13.125!
        Me.txtText11.Width = 0.6875!
        '
        'txtRefund11
        '
        Me.txtRefund11.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund11.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund11.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund11.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund11.CanGrow = False
        Me.txtRefund11.Height = 0.1736111!
        Me.txtRefund11.Left = 4.840278!
        Me.txtRefund11.Name = "txtRefund11"
        Me.txtRefund11.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund11.Text = Nothing
        Me.txtRefund11.Top = 13.12847!
        Me.txtRefund11.Width = 1.0625!
        '
        'txtOwnRisk11
        '
        Me.txtOwnRisk11.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk11.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk11.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk11.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk11.CanGrow = False
        Me.txtOwnRisk11.Height = 0.1770833!
        Me.txtOwnRisk11.Left = 5.979167!
        Me.txtOwnRisk11.Name = "txtOwnRisk11"
        Me.txtOwnRisk11.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk11.Text = Nothing
        Me.txtOwnRisk11.Top = 13.11458!
        Me.txtOwnRisk11.Width = 1.0625!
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
        Me.txtRate12.Height = 0.1770833!
        Me.txtRate12.Left = 3.614583!
        Me.txtRate12.Name = "txtRate12"
        Me.txtRate12.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate12.Text = Nothing
        Me.txtRate12.Top = 13.35417!
        Me.txtRate12.Width = 1.0625!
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
        Me.txtText12.Height = 0.1666667!
        Me.txtText12.Left = 2.135417!
        Me.txtText12.Name = "txtText12"
        Me.txtText12.Style = "font-size: 9pt; "
        Me.txtText12.Text = Nothing
        Me.txtText12.Top = 13.35417!
        Me.txtText12.Width = 0.6875!
        '
        'txtRefund12
        '
        Me.txtRefund12.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund12.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund12.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund12.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund12.CanGrow = False
        Me.txtRefund12.Height = 0.1736111!
        Me.txtRefund12.Left = 4.840278!
        Me.txtRefund12.Name = "txtRefund12"
        Me.txtRefund12.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund12.Text = Nothing
        Me.txtRefund12.Top = 13.35069!
        Me.txtRefund12.Width = 1.0625!
        '
        'txtOwnRisk12
        '
        Me.txtOwnRisk12.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk12.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk12.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk12.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk12.CanGrow = False
        Me.txtOwnRisk12.Height = 0.1770833!
        Me.txtOwnRisk12.Left = 5.979167!
        Me.txtOwnRisk12.Name = "txtOwnRisk12"
        Me.txtOwnRisk12.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk12.Text = Nothing
        Me.txtOwnRisk12.Top = 13.34375!
        Me.txtOwnRisk12.Width = 1.0625!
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
        Me.txtRate13.Height = 0.1770833!
        Me.txtRate13.Left = 3.614583!
        Me.txtRate13.Name = "txtRate13"
        Me.txtRate13.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate13.Text = Nothing
        Me.txtRate13.Top = 13.57292!
        Me.txtRate13.Width = 1.0625!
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
        Me.txtText13.Height = 0.1770833!
        Me.txtText13.Left = 2.135417!
        Me.txtText13.Name = "txtText13"
        Me.txtText13.Style = "font-size: 9pt; "
        Me.txtText13.Text = Nothing
        Me.txtText13.Top = 13.57292!
        Me.txtText13.Width = 0.6875!
        '
        'txtRefund13
        '
        Me.txtRefund13.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund13.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund13.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund13.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund13.CanGrow = False
        Me.txtRefund13.Height = 0.1736111!
        Me.txtRefund13.Left = 4.840278!
        Me.txtRefund13.Name = "txtRefund13"
        Me.txtRefund13.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund13.Text = Nothing
        Me.txtRefund13.Top = 13.57292!
        Me.txtRefund13.Width = 1.0625!
        '
        'txtOwnRisk13
        '
        Me.txtOwnRisk13.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk13.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk13.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk13.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk13.CanGrow = False
        Me.txtOwnRisk13.Height = 0.1770833!
        Me.txtOwnRisk13.Left = 5.979167!
        Me.txtOwnRisk13.Name = "txtOwnRisk13"
        Me.txtOwnRisk13.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk13.Text = Nothing
        Me.txtOwnRisk13.Top = 13.5625!
        Me.txtOwnRisk13.Width = 1.0625!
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
        Me.txtRate14.Height = 0.1770833!
        Me.txtRate14.Left = 3.614583!
        Me.txtRate14.Name = "txtRate14"
        Me.txtRate14.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate14.Text = Nothing
        Me.txtRate14.Top = 13.79167!
        Me.txtRate14.Width = 1.0625!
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
        Me.txtText14.Height = 0.1770833!
        Me.txtText14.Left = 2.135417!
        Me.txtText14.Name = "txtText14"
        Me.txtText14.Style = "font-size: 9pt; "
        Me.txtText14.Text = Nothing
        Me.txtText14.Top = 13.79167!
        Me.txtText14.Width = 0.6875!
        '
        'txtRefund14
        '
        Me.txtRefund14.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund14.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund14.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund14.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund14.CanGrow = False
        Me.txtRefund14.Height = 0.1736111!
        Me.txtRefund14.Left = 4.840278!
        Me.txtRefund14.Name = "txtRefund14"
        Me.txtRefund14.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund14.Text = Nothing
        Me.txtRefund14.Top = 13.79514!
        Me.txtRefund14.Width = 1.0625!
        '
        'txtOwnRisk14
        '
        Me.txtOwnRisk14.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk14.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk14.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk14.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk14.CanGrow = False
        Me.txtOwnRisk14.Height = 0.1770833!
        Me.txtOwnRisk14.Left = 5.979167!
        Me.txtOwnRisk14.Name = "txtOwnRisk14"
        Me.txtOwnRisk14.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk14.Text = Nothing
        Me.txtOwnRisk14.Top = 13.78125!
        Me.txtOwnRisk14.Width = 1.0625!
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
        Me.Line80.Height = 0!
        Me.Line80.Left = 0.53125!
        Me.Line80.LineWeight = 1.0!
        Me.Line80.Name = "Line80"
        Me.Line80.Top = 11.09722!
        Me.Line80.Width = 6.645833!
        Me.Line80.X1 = 0.53125!
        Me.Line80.X2 = 7.177083!
        Me.Line80.Y1 = 11.09722!
        Me.Line80.Y2 = 11.09722!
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
        Me.Line81.Height = 0!
        Me.Line81.Left = 0.53125!
        Me.Line81.LineWeight = 1.0!
        Me.Line81.Name = "Line81"
        Me.Line81.Top = 11.31944!
        Me.Line81.Width = 6.645833!
        Me.Line81.X1 = 0.53125!
        Me.Line81.X2 = 7.177083!
        Me.Line81.Y1 = 11.31944!
        Me.Line81.Y2 = 11.31944!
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
        Me.Line83.Height = 0!
        Me.Line83.Left = 0.53125!
        Me.Line83.LineWeight = 1.0!
        Me.Line83.Name = "Line83"
        Me.Line83.Top = 11.54167!
        Me.Line83.Width = 6.645833!
        Me.Line83.X1 = 0.53125!
        Me.Line83.X2 = 7.177083!
        Me.Line83.Y1 = 11.54167!
        Me.Line83.Y2 = 11.54167!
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
        Me.Line84.Height = 0!
        Me.Line84.Left = 0.53125!
        Me.Line84.LineWeight = 1.0!
        Me.Line84.Name = "Line84"
        Me.Line84.Top = 11.98611!
        Me.Line84.Width = 6.645833!
        Me.Line84.X1 = 0.53125!
        Me.Line84.X2 = 7.177083!
        Me.Line84.Y1 = 11.98611!
        Me.Line84.Y2 = 11.98611!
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
        Me.Line85.Height = 0!
        Me.Line85.Left = 0.53125!
        Me.Line85.LineWeight = 1.0!
        Me.Line85.Name = "Line85"
        Me.Line85.Top = 12.20833!
        Me.Line85.Width = 6.645833!
        Me.Line85.X1 = 0.53125!
        Me.Line85.X2 = 7.177083!
        Me.Line85.Y1 = 12.20833!
        Me.Line85.Y2 = 12.20833!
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
        Me.Line86.Height = 0!
        Me.Line86.Left = 0.53125!
        Me.Line86.LineWeight = 1.0!
        Me.Line86.Name = "Line86"
        Me.Line86.Top = 12.43056!
        Me.Line86.Width = 6.645833!
        Me.Line86.X1 = 0.53125!
        Me.Line86.X2 = 7.177083!
        Me.Line86.Y1 = 12.43056!
        Me.Line86.Y2 = 12.43056!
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
        Me.Line87.Height = 0!
        Me.Line87.Left = 0.53125!
        Me.Line87.LineWeight = 1.0!
        Me.Line87.Name = "Line87"
        Me.Line87.Top = 12.65278!
        Me.Line87.Width = 6.645833!
        Me.Line87.X1 = 0.53125!
        Me.Line87.X2 = 7.177083!
        Me.Line87.Y1 = 12.65278!
        Me.Line87.Y2 = 12.65278!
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
        Me.Line88.Height = 0!
        Me.Line88.Left = 0.53125!
        Me.Line88.LineWeight = 1.0!
        Me.Line88.Name = "Line88"
        Me.Line88.Top = 12.875!
        Me.Line88.Width = 6.645833!
        Me.Line88.X1 = 0.53125!
        Me.Line88.X2 = 7.177083!
        Me.Line88.Y1 = 12.875!
        Me.Line88.Y2 = 12.875!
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
        Me.Line89.Height = 0!
        Me.Line89.Left = 0.53125!
        Me.Line89.LineWeight = 1.0!
        Me.Line89.Name = "Line89"
        Me.Line89.Top = 13.09722!
        Me.Line89.Width = 6.645833!
        Me.Line89.X1 = 0.53125!
        Me.Line89.X2 = 7.177083!
        Me.Line89.Y1 = 13.09722!
        Me.Line89.Y2 = 13.09722!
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
        Me.Line90.Height = 0!
        Me.Line90.Left = 0.53125!
        Me.Line90.LineWeight = 1.0!
        Me.Line90.Name = "Line90"
        Me.Line90.Top = 13.31944!
        Me.Line90.Width = 6.645833!
        Me.Line90.X1 = 0.53125!
        Me.Line90.X2 = 7.177083!
        Me.Line90.Y1 = 13.31944!
        Me.Line90.Y2 = 13.31944!
        '
        'Line91
        '
        Me.Line91.Border.BottomColor = System.Drawing.Color.Black
        Me.Line91.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None

    End Sub

End Class
