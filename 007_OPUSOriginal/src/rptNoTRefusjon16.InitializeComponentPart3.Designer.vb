Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptNoTRefusjon16
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon16))
        '
        'txtOwnRisk6
        '
        Me.txtOwnRisk6.Left = 5.958009!
        Me.txtOwnRisk6.Name = "txtOwnRisk6"
        Me.txtOwnRisk6.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk6.Text = Nothing
        Me.txtOwnRisk6.Top = 13.49078!
        Me.txtOwnRisk6.Width = 1.0625!
        '
        'txtRate7
        '
        Me.txtRate7.CanGrow = False
        Me.txtRate7.Height = 0.1770833!
        Me.txtRate7.Left = 3.593426!
        Me.txtRate7.Name = "txtRate7"
        Me.txtRate7.Style = "font-size: 9pt; text-align: right"
        Me.txtRate7.Text = Nothing
        Me.txtRate7.Top = 13.71993!
        Me.txtRate7.Width = 1.0625!
        '
        'txtText7
        '
        Me.txtText7.CanGrow = False
        Me.txtText7.Height = 0.1770833!
        Me.txtText7.Left = 2.114259!
        Me.txtText7.Name = "txtText7"
        Me.txtText7.Style = "font-size: 9pt"
        Me.txtText7.Text = Nothing
        Me.txtText7.Top = 13.71993!
        Me.txtText7.Width = 0.6875!
        '
        'txtRefund7
        '
        Me.txtRefund7.CanGrow = False
        Me.txtRefund7.Height = 0.1736111!
        Me.txtRefund7.Left = 4.819122!
        Me.txtRefund7.Name = "txtRefund7"
        Me.txtRefund7.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund7.Text = Nothing
        Me.txtRefund7.Top = 13.71993!
        Me.txtRefund7.Width = 1.0625!
        '
        'txtOwnRisk7
        '
        Me.txtOwnRisk7.CanGrow = False
        Me.txtOwnRisk7.Height = 0.1770833!
        Me.txtOwnRisk7.Left = 5.958009!
        Me.txtOwnRisk7.Name = "txtOwnRisk7"
        Me.txtOwnRisk7.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk7.Text = Nothing
        Me.txtOwnRisk7.Top = 13.70953!
        Me.txtOwnRisk7.Width = 1.0625!
        '
        'txtRate8
        '
        Me.txtRate8.CanGrow = False
        Me.txtRate8.Height = 0.1770833!
        Me.txtRate8.Left = 3.593426!
        Me.txtRate8.Name = "txtRate8"
        Me.txtRate8.Style = "font-size: 9pt; text-align: right"
        Me.txtRate8.Text = Nothing
        Me.txtRate8.Top = 13.93868!
        Me.txtRate8.Width = 1.0625!
        '
        'txtText8
        '
        Me.txtText8.CanGrow = False
        Me.txtText8.Height = 0.1770833!
        Me.txtText8.Left = 2.114259!
        Me.txtText8.Name = "txtText8"
        Me.txtText8.Style = "font-size: 9pt"
        Me.txtText8.Text = Nothing
        Me.txtText8.Top = 13.93868!
        Me.txtText8.Width = 0.6875!
        '
        'txtRefund8
        '
        Me.txtRefund8.CanGrow = False
        Me.txtRefund8.Height = 0.1736111!
        Me.txtRefund8.Left = 4.819122!
        Me.txtRefund8.Name = "txtRefund8"
        Me.txtRefund8.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund8.Text = Nothing
        Me.txtRefund8.Top = 13.94216!
        Me.txtRefund8.Width = 1.0625!
        '
        'txtOwnRisk8
        '
        Me.txtOwnRisk8.CanGrow = False
        Me.txtOwnRisk8.Height = 0.1770833!
        Me.txtOwnRisk8.Left = 5.958009!
        Me.txtOwnRisk8.Name = "txtOwnRisk8"
        Me.txtOwnRisk8.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk8.Text = Nothing
        Me.txtOwnRisk8.Top = 13.92828!
        Me.txtOwnRisk8.Width = 1.0625!
        '
        'txtRate9
        '
        Me.txtRate9.CanGrow = False
        Me.txtRate9.Height = 0.1770833!
        Me.txtRate9.Left = 3.593426!
        Me.txtRate9.Name = "txtRate9"
        Me.txtRate9.Style = "font-size: 9pt; text-align: right"
        Me.txtRate9.Text = Nothing
        Me.txtRate9.Top = 14.16785!
        Me.txtRate9.Width = 1.0625!
        '
        'txtText9
        '
        Me.txtText9.CanGrow = False
        Me.txtText9.Height = 0.1666667!
        Me.txtText9.Left = 2.114259!
        Me.txtText9.Name = "txtText9"
        Me.txtText9.Style = "font-size: 9pt"
        Me.txtText9.Text = Nothing
        Me.txtText9.Top = 14.16785!
        Me.txtText9.Width = 0.6875!
        '
        'txtRefund9
        '
        Me.txtRefund9.CanGrow = False
        Me.txtRefund9.Height = 0.1736111!
        Me.txtRefund9.Left = 4.819122!
        Me.txtRefund9.Name = "txtRefund9"
        Me.txtRefund9.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund9.Text = Nothing
        Me.txtRefund9.Top = 14.16438!
        Me.txtRefund9.Width = 1.0625!
        '
        'txtOwnRisk9
        '
        Me.txtOwnRisk9.CanGrow = False
        Me.txtOwnRisk9.Height = 0.1770833!
        Me.txtOwnRisk9.Left = 5.958009!
        Me.txtOwnRisk9.Name = "txtOwnRisk9"
        Me.txtOwnRisk9.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk9.Text = Nothing
        Me.txtOwnRisk9.Top = 14.15743!
        Me.txtOwnRisk9.Width = 1.0625!
        '
        'txtRate10
        '
        Me.txtRate10.CanGrow = False
        Me.txtRate10.Height = 0.1770833!
        Me.txtRate10.Left = 3.593426!
        Me.txtRate10.Name = "txtRate10"
        Me.txtRate10.Style = "font-size: 9pt; text-align: right"
        Me.txtRate10.Text = Nothing
        Me.txtRate10.Top = 14.3866!
        Me.txtRate10.Width = 1.0625!
        '
        'txtText10
        '
        Me.txtText10.CanGrow = False
        Me.txtText10.Height = 0.1770833!
        Me.txtText10.Left = 2.114259!
        Me.txtText10.Name = "txtText10"
        Me.txtText10.Style = "font-size: 9pt"
        Me.txtText10.Text = Nothing
        Me.txtText10.Top = 14.3866!
        Me.txtText10.Width = 0.6875!
        '
        'txtRefund10
        '
        Me.txtRefund10.CanGrow = False
        Me.txtRefund10.Height = 0.1736111!
        Me.txtRefund10.Left = 4.819122!
        Me.txtRefund10.Name = "txtRefund10"
        Me.txtRefund10.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund10.Text = Nothing
        Me.txtRefund10.Top = 14.3866!
        Me.txtRefund10.Width = 1.0625!
        '
        'txtOwnRisk10
        '
        Me.txtOwnRisk10.CanGrow = False
        Me.txtOwnRisk10.Height = 0.1770833!
        Me.txtOwnRisk10.Left = 5.958009!
        Me.txtOwnRisk10.Name = "txtOwnRisk10"
        Me.txtOwnRisk10.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk10.Text = Nothing
        Me.txtOwnRisk10.Top = 14.37618!
        Me.txtOwnRisk10.Width = 1.0625!
        '
        'txtRate11
        '
        Me.txtRate11.CanGrow = False
        Me.txtRate11.Height = 0.1770833!
        Me.txtRate11.Left = 3.593426!
        Me.txtRate11.Name = "txtRate11"
        Me.txtRate11.Style = "font-size: 9pt; text-align: right"
        Me.txtRate11.Text = Nothing
        Me.txtRate11.Top = 14.60535!
        Me.txtRate11.Width = 1.0625!
        '
        'txtText11
        '
        Me.txtText11.CanGrow = False
        Me.txtText11.Height = 0.1770833!
        Me.txtText11.Left = 2.114259!
        Me.txtText11.Name = "txtText11"
        Me.txtText11.Style = "font-size: 9pt"
        Me.txtText11.Text = Nothing
        Me.txtText11.Top = 14.60535!
        Me.txtText11.Width = 0.6875!
        '
        'txtRefund11
        '
        Me.txtRefund11.CanGrow = False
        Me.txtRefund11.Height = 0.1736111!
        Me.txtRefund11.Left = 4.819122!
        Me.txtRefund11.Name = "txtRefund11"
        Me.txtRefund11.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund11.Text = Nothing
        Me.txtRefund11.Top = 14.60882!
        Me.txtRefund11.Width = 1.0625!
        '
        'txtOwnRisk11
        '
        Me.txtOwnRisk11.CanGrow = False
        Me.txtOwnRisk11.Height = 0.1770833!
        Me.txtOwnRisk11.Left = 5.958009!
        Me.txtOwnRisk11.Name = "txtOwnRisk11"
        Me.txtOwnRisk11.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk11.Text = Nothing
        Me.txtOwnRisk11.Top = 14.59493!
        Me.txtOwnRisk11.Width = 1.0625!
        '
        'txtRate12
        '
        Me.txtRate12.CanGrow = False
        Me.txtRate12.Height = 0.1770833!
        Me.txtRate12.Left = 3.593426!
        Me.txtRate12.Name = "txtRate12"
        Me.txtRate12.Style = "font-size: 9pt; text-align: right"
        Me.txtRate12.Text = Nothing
        Me.txtRate12.Top = 14.83453!
        Me.txtRate12.Width = 1.0625!
        '
        'txtText12
        '
        Me.txtText12.CanGrow = False
        Me.txtText12.Height = 0.1666667!
        Me.txtText12.Left = 2.114259!
        Me.txtText12.Name = "txtText12"
        Me.txtText12.Style = "font-size: 9pt"
        Me.txtText12.Text = Nothing
        Me.txtText12.Top = 14.83453!
        Me.txtText12.Width = 0.6875!
        '
        'txtRefund12
        '
        Me.txtRefund12.CanGrow = False
        Me.txtRefund12.Height = 0.1736111!
        Me.txtRefund12.Left = 4.819122!
        Me.txtRefund12.Name = "txtRefund12"
        Me.txtRefund12.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund12.Text = Nothing
        Me.txtRefund12.Top = 14.83105!
        Me.txtRefund12.Width = 1.0625!
        '
        'txtOwnRisk12
        '
        Me.txtOwnRisk12.CanGrow = False
        Me.txtOwnRisk12.Height = 0.1770833!
        Me.txtOwnRisk12.Left = 5.958009!
        Me.txtOwnRisk12.Name = "txtOwnRisk12"
        Me.txtOwnRisk12.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk12.Text = Nothing
        Me.txtOwnRisk12.Top = 14.8241!
        Me.txtOwnRisk12.Width = 1.0625!
        '
        'txtRate13
        '
        Me.txtRate13.CanGrow = False
        Me.txtRate13.Height = 0.1770833!
        Me.txtRate13.Left = 3.593426!
        Me.txtRate13.Name = "txtRate13"
        Me.txtRate13.Style = "font-size: 9pt; text-align: right"
        Me.txtRate13.Text = Nothing
        Me.txtRate13.Top = 15.05328!
        Me.txtRate13.Width = 1.0625!
        '
        'txtText13
        '
        Me.txtText13.CanGrow = False
        Me.txtText13.Height = 0.1770833!
        Me.txtText13.Left = 2.114259!
        Me.txtText13.Name = "txtText13"
        Me.txtText13.Style = "font-size: 9pt"
        Me.txtText13.Text = Nothing
        Me.txtText13.Top = 15.05328!
        Me.txtText13.Width = 0.6875!
        '
        'txtRefund13
        '
        Me.txtRefund13.CanGrow = False
        Me.txtRefund13.Height = 0.1736111!
        Me.txtRefund13.Left = 4.819122!
        Me.txtRefund13.Name = "txtRefund13"
        Me.txtRefund13.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund13.Text = Nothing
        Me.txtRefund13.Top = 15.05328!
        Me.txtRefund13.Width = 1.0625!
        '
        'txtOwnRisk13
        '
        Me.txtOwnRisk13.CanGrow = False
        Me.txtOwnRisk13.Height = 0.1770833!
        Me.txtOwnRisk13.Left = 5.958009!
        Me.txtOwnRisk13.Name = "txtOwnRisk13"
        Me.txtOwnRisk13.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk13.Text = Nothing
        Me.txtOwnRisk13.Top = 15.04285!
        Me.txtOwnRisk13.Width = 1.0625!
        '
        'txtRate14
        '
        Me.txtRate14.CanGrow = False
        Me.txtRate14.Height = 0.1770833!
        Me.txtRate14.Left = 3.593426!
        Me.txtRate14.Name = "txtRate14"
        Me.txtRate14.Style = "font-size: 9pt; text-align: right"
        Me.txtRate14.Text = Nothing
        Me.txtRate14.Top = 15.27203!
        Me.txtRate14.Width = 1.0625!
        '
        'txtText14
        '
        Me.txtText14.CanGrow = False
        Me.txtText14.Height = 0.1770833!
        Me.txtText14.Left = 2.114259!
        Me.txtText14.Name = "txtText14"
        Me.txtText14.Style = "font-size: 9pt"
        Me.txtText14.Text = Nothing
        Me.txtText14.Top = 15.27203!
        Me.txtText14.Width = 0.6875!
        '
        'txtRefund14
        '
        Me.txtRefund14.CanGrow = False
        Me.txtRefund14.Height = 0.1736111!
        Me.txtRefund14.Left = 4.819122!
        Me.txtRefund14.Name = "txtRefund14"
        Me.txtRefund14.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund14.Text = Nothing
        Me.txtRefund14.Top = 15.27549!
        Me.txtRefund14.Width = 1.0625!
        '
        'txtOwnRisk14
        '
        Me.txtOwnRisk14.CanGrow = False
        Me.txtOwnRisk14.Height = 0.1770833!
        Me.txtOwnRisk14.Left = 5.958009!
        Me.txtOwnRisk14.Name = "txtOwnRisk14"
        Me.txtOwnRisk14.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk14.Text = Nothing
        Me.txtOwnRisk14.Top = 15.2616!
        Me.txtOwnRisk14.Width = 1.0625!
        '
        'Line80
        '
        Me.Line80.Height = 0!
        Me.Line80.Left = 0.510093!
        Me.Line80.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line80.LineWeight = 1.0!
        Me.Line80.Name = "Line80"
        Me.Line80.Top = 12.57757!
        Me.Line80.Width = 6.694631!
        Me.Line80.X1 = 0.510093!
        Me.Line80.X2 = 7.204724!
        Me.Line80.Y1 = 12.57757!
        Me.Line80.Y2 = 12.57757!
        '
        'Line81
        '
        Me.Line81.Height = 0!
        Me.Line81.Left = 0.510093!
        Me.Line81.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line81.LineWeight = 1.0!
        Me.Line81.Name = "Line81"
        Me.Line81.Top = 12.7998!
        Me.Line81.Width = 6.694631!
        Me.Line81.X1 = 0.510093!
        Me.Line81.X2 = 7.204724!
        Me.Line81.Y1 = 12.7998!
        Me.Line81.Y2 = 12.7998!
        '
        'Line83
        '
        Me.Line83.Height = 0!
        Me.Line83.Left = 0.510093!
        Me.Line83.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line83.LineWeight = 1.0!
        Me.Line83.Name = "Line83"
        Me.Line83.Top = 13.02203!
        Me.Line83.Width = 6.694631!
        Me.Line83.X1 = 0.510093!
        Me.Line83.X2 = 7.204724!
        Me.Line83.Y1 = 13.02203!
        Me.Line83.Y2 = 13.02203!
        '
        'Line84
        '
        Me.Line84.Height = 0!
        Me.Line84.Left = 0.510093!
        Me.Line84.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line84.LineWeight = 1.0!
        Me.Line84.Name = "Line84"
        Me.Line84.Top = 13.46646!
        Me.Line84.Width = 6.694631!
        Me.Line84.X1 = 0.510093!
        Me.Line84.X2 = 7.204724!
        Me.Line84.Y1 = 13.46646!
        Me.Line84.Y2 = 13.46646!
        '
        'Line85
        '
        Me.Line85.Height = 0!
        Me.Line85.Left = 0.510093!
        Me.Line85.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line85.LineWeight = 1.0!
        Me.Line85.Name = "Line85"
        Me.Line85.Top = 13.68868!
        Me.Line85.Width = 6.694631!
        Me.Line85.X1 = 0.510093!
        Me.Line85.X2 = 7.204724!
        Me.Line85.Y1 = 13.68868!
        Me.Line85.Y2 = 13.68868!
        '
        'Line86
        '
        Me.Line86.Height = 0!
        Me.Line86.Left = 0.510093!
        Me.Line86.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line86.LineWeight = 1.0!
        Me.Line86.Name = "Line86"
        Me.Line86.Top = 13.91091!
        Me.Line86.Width = 6.694631!
        Me.Line86.X1 = 0.510093!
        Me.Line86.X2 = 7.204724!
        Me.Line86.Y1 = 13.91091!
        Me.Line86.Y2 = 13.91091!
        '
        'Line87
        '
        Me.Line87.Height = 0!
        Me.Line87.Left = 0.510093!
        Me.Line87.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line87.LineWeight = 1.0!
        Me.Line87.Name = "Line87"
        Me.Line87.Top = 14.13313!
        Me.Line87.Width = 6.694631!
        Me.Line87.X1 = 0.510093!
        Me.Line87.X2 = 7.204724!
        Me.Line87.Y1 = 14.13313!
        Me.Line87.Y2 = 14.13313!
        '
        'Line88
        '
        Me.Line88.Height = 0!
        Me.Line88.Left = 0.510093!
        Me.Line88.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line88.LineWeight = 1.0!
        Me.Line88.Name = "Line88"
        Me.Line88.Top = 14.35535!
        Me.Line88.Width = 6.694631!
        Me.Line88.X1 = 0.510093!
        Me.Line88.X2 = 7.204724!
        Me.Line88.Y1 = 14.35535!
        Me.Line88.Y2 = 14.35535!
        '
        'Line89
        '
        Me.Line89.Height = 0!
        Me.Line89.Left = 0.510093!
        Me.Line89.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line89.LineWeight = 1.0!
        Me.Line89.Name = "Line89"
        Me.Line89.Top = 14.57757!
        Me.Line89.Width = 6.694631!
        Me.Line89.X1 = 0.510093!
        Me.Line89.X2 = 7.204724!
        Me.Line89.Y1 = 14.57757!
        Me.Line89.Y2 = 14.57757!
        '
        'Line90
        '
        Me.Line90.Height = 0!
        Me.Line90.Left = 0.510093!
        Me.Line90.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line90.LineWeight = 1.0!
        Me.Line90.Name = "Line90"
        Me.Line90.Top = 14.7998!
        Me.Line90.Width = 6.694631!
        Me.Line90.X1 = 0.510093!
        Me.Line90.X2 = 7.204724!
        Me.Line90.Y1 = 14.7998!
        Me.Line90.Y2 = 14.7998!
        '
        'Line91
        '
        Me.Line91.Height = 0!
        Me.Line91.Left = 0.510093!
        Me.Line91.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line91.LineWeight = 1.0!
        Me.Line91.Name = "Line91"
        Me.Line91.Top = 15.02203!
        Me.Line91.Width = 6.694631!
        Me.Line91.X1 = 0.510093!
        Me.Line91.X2 = 7.204724!
        Me.Line91.Y1 = 15.02203!
        Me.Line91.Y2 = 15.02203!
        '
        'Line92
        '
        Me.Line92.Height = 0!
        Me.Line92.Left = 0.510093!
        Me.Line92.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line92.LineWeight = 1.0!
        Me.Line92.Name = "Line92"
        Me.Line92.Top = 15.24424!
        Me.Line92.Width = 6.694631!
        Me.Line92.X1 = 0.510093!
        Me.Line92.X2 = 7.204724!
        Me.Line92.Y1 = 15.24424!
        Me.Line92.Y2 = 15.24424!
        '
        'Line16
        '
        Me.Line16.Height = 3.93506!
        Me.Line16.Left = 2.867731!
        Me.Line16.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 11.96535!
        Me.Line16.Width = 0!
        Me.Line16.X1 = 2.867731!
        Me.Line16.X2 = 2.867731!
        Me.Line16.Y1 = 11.96535!
        Me.Line16.Y2 = 15.90041!
        '
        'Line98
        '
        Me.Line98.Height = 0!
        Me.Line98.Left = 0.510093!
        Me.Line98.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line98.LineWeight = 1.0!
        Me.Line98.Name = "Line98"
        Me.Line98.Top = 13.24424!
        Me.Line98.Width = 6.694631!
        Me.Line98.X1 = 0.510093!
        Me.Line98.X2 = 7.204724!
        Me.Line98.Y1 = 13.24424!
        Me.Line98.Y2 = 13.24424!
        '
        'Line14
        '
        Me.Line14.Height = 4.407491!
        Me.Line14.Left = 4.787872!
        Me.Line14.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 11.96535!
        Me.Line14.Width = 0!
        Me.Line14.X1 = 4.787872!
        Me.Line14.X2 = 4.787872!
        Me.Line14.Y1 = 11.96535!
        Me.Line14.Y2 = 16.37284!
        '
        'lblTitle1
        '
        Me.lblTitle1.Height = 0.975!
        Me.lblTitle1.HyperLink = Nothing
        Me.lblTitle1.Left = 0.522!
        Me.lblTitle1.Name = "lblTitle1"
        Me.lblTitle1.Style = "font-family: Small Fonts; font-size: 8.25pt"
        Me.lblTitle1.Text = resources.GetString("lblTitle1.Text")
        Me.lblTitle1.Top = 1.035!
        Me.lblTitle1.Width = 3.227!
        '
        'Line145
        '
        Me.Line145.Height = 1.019143!
        Me.Line145.Left = 5.271!
        Me.Line145.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line145.LineWeight = 1.0!
        Me.Line145.Name = "Line145"
        Me.Line145.Top = 2.272!
        Me.Line145.Width = 0!
        Me.Line145.X1 = 5.271!
        Me.Line145.X2 = 5.271!
        Me.Line145.Y1 = 2.272!
        Me.Line145.Y2 = 3.291143!
        '
        'Label20
        '
        Me.Label20.Height = 0.6620001!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 3.844!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-size: 18pt; font-weight: bold"
        Me.Label20.Text = "Skjema for tannbehandling § 5-6 og 5-6a"
        Me.Label20.Top = 0.125!
        Me.Label20.Width = 3.372!
        '
        'Label23
        '
        Me.Label23.Height = 0.3563964!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 3.347327!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-size: 8.5pt"
        Me.Label23.Text = "Dato, behandlerens underskrift og stempel (navn," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "adresse og" & _
            " telefonnummer)"
        Me.Label23.Top = 20.19518!
        Me.Label23.Width = 3.829839!
        '
        'Line155
        '
        Me.Line155.Height = 2.243553!
        Me.Line155.Left = 0.5104168!
        Me.Line155.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line155.LineWeight = 1.0!
        Me.Line155.Name = "Line155"
        Me.Line155.Top = 2.272195!
        Me.Line155.Width = 0!
        Me.Line155.X1 = 0.5104168!
        Me.Line155.X2 = 0.5104168!
        Me.Line155.Y1 = 2.272195!
        Me.Line155.Y2 = 4.515748!
        '
        'Line156
        '
        Me.Line156.Height = 2.243553!
        Me.Line156.Left = 7.203!
        Me.Line156.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line156.LineWeight = 1.0!
        Me.Line156.Name = "Line156"
        Me.Line156.Top = 2.272195!
        Me.Line156.Width = 0!
        Me.Line156.X1 = 7.203!
        Me.Line156.X2 = 7.203!
        Me.Line156.Y1 = 2.272195!
        Me.Line156.Y2 = 4.515748!
        '
        'Label28
        '
        Me.Label28.Height = 0.1736111!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 0.5416668!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = "font-weight: bold"
        Me.Label28.Text = "1 Personopplysninger om pasienten"
        Me.Label28.Top = 2.084695!
        Me.Label28.Width = 3.218334!
        '
        'Label32
        '
        Me.Label32.Height = 0.1908956!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 0.5728347!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label32.Text = "Adresse, postnummer og sted"
        Me.Label32.Top = 2.779528!
        Me.Label32.Width = 1.78125!
        '
        'lblAddress
        '
        Me.lblAddress.Height = 0.1736111!
        Me.lblAddress.HyperLink = Nothing
        Me.lblAddress.Left = 0.5728347!
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Style = "font-size: 11.5pt"
        Me.lblAddress.Text = Nothing
        Me.lblAddress.Top = 3.0!
        Me.lblAddress.Width = 4.625166!
        '
        'Label34
        '
        Me.Label34.Height = 0.1908956!
        Me.Label34.HyperLink = Nothing
        Me.Label34.Left = 5.334!
        Me.Label34.Name = "Label34"
        Me.Label34.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label34.Text = "Kontonummer"
        Me.Label34.Top = 2.78!
        Me.Label34.Width = 1.114583!
        '
        'lblDentistName
        '
        Me.lblDentistName.Height = 0.1479167!
        Me.lblDentistName.HyperLink = Nothing
        Me.lblDentistName.Left = 3.347244!
        Me.lblDentistName.Name = "lblDentistName"
        Me.lblDentistName.Style = "font-size: 8.5pt"
        Me.lblDentistName.Text = Nothing
        Me.lblDentistName.Top = 20.73465!
        Me.lblDentistName.Width = 2.625!
        '
        'lblDentistAddress
        '
        Me.lblDentistAddress.Height = 0.1479167!
        Me.lblDentistAddress.HyperLink = Nothing
        Me.lblDentistAddress.Left = 3.344095!
        Me.lblDentistAddress.Name = "lblDentistAddress"
        Me.lblDentistAddress.Style = "font-size: 8.5pt"
        Me.lblDentistAddress.Text = Nothing
        Me.lblDentistAddress.Top = 20.89055!
        Me.lblDentistAddress.Width = 3.552083!
        '
        'lblIssueDate
        '
        Me.lblIssueDate.Height = 0.3150522!
        Me.lblIssueDate.HyperLink = Nothing
        Me.lblIssueDate.Left = 0.5728425!
        Me.lblIssueDate.Name = "lblIssueDate"
        Me.lblIssueDate.Style = "font-size: 11.5pt"
        Me.lblIssueDate.Text = Nothing
        Me.lblIssueDate.Top = 5.175984!
        Me.lblIssueDate.Width = 1.65625!
        '
        'Line173
        '
        Me.Line173.Height = 0.5763869!
        Me.Line173.Left = 0.4998425!
        Me.Line173.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line173.LineWeight = 1.0!
        Me.Line173.Name = "Line173"
        Me.Line173.Top = 4.966733!
        Me.Line173.Width = 0!
        Me.Line173.X1 = 0.4998425!
        Me.Line173.X2 = 0.4998425!
        Me.Line173.Y1 = 4.966733!
        Me.Line173.Y2 = 5.54312!
        '
        'Line174
        '
        Me.Line174.Height = 0.5763888!
        Me.Line174.Left = 7.202756!
        Me.Line174.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line174.LineWeight = 1.0!
        Me.Line174.Name = "Line174"
        Me.Line174.Top = 4.967717!
        Me.Line174.Width = 0!
        Me.Line174.X1 = 7.202756!
        Me.Line174.X2 = 7.202756!
        Me.Line174.Y1 = 4.967717!
        Me.Line174.Y2 = 5.544106!
        '
        'Label51
        '
        Me.Label51.Height = 0.1736111!
        Me.Label51.HyperLink = Nothing
        Me.Label51.Left = 0.5003937!
        Me.Label51.Name = "Label51"
        Me.Label51.Style = "font-weight: bold"
        Me.Label51.Text = "2. Egenandelstak 2 "
        Me.Label51.Top = 4.566929!
        Me.Label51.Width = 1.37475!
        '
        'Label52
        '
        Me.Label52.Height = 0.2092515!
        Me.Label52.HyperLink = Nothing
        Me.Label52.Left = 0.5728425!
        Me.Label52.Name = "Label52"
        Me.Label52.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label52.Text = "Utstedt dato"
        Me.Label52.Top = 4.966733!
        Me.Label52.Width = 1.510417!
        '
        'Label53
        '
        Me.Label53.Height = 0.2083643!
        Me.Label53.HyperLink = Nothing
        Me.Label53.Left = 2.291175!
        Me.Label53.Name = "Label53"
        Me.Label53.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label53.Text = "Utstedt av"
        Me.Label53.Top = 4.96762!
        Me.Label53.Width = 3.333333!
        '
        'Line171
        '
        Me.Line171.Height = 0!
        Me.Line171.Left = 0.5102594!
        Me.Line171.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line171.LineWeight = 1.0!
        Me.Line171.Name = "Line171"
        Me.Line171.Top = 4.967732!
        Me.Line171.Width = 6.692584!
        Me.Line171.X1 = 0.5102594!
        Me.Line171.X2 = 7.202843!
        Me.Line171.Y1 = 4.967732!
        Me.Line171.Y2 = 4.967732!
        '
        'Line176
        '
        Me.Line176.Height = 0.5763893!
        Me.Line176.Left = 2.254175!
        Me.Line176.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line176.LineWeight = 1.0!
        Me.Line176.Name = "Line176"
        Me.Line176.Top = 4.96762!
        Me.Line176.Width = 0!
        Me.Line176.X1 = 2.254175!
        Me.Line176.X2 = 2.254175!
        Me.Line176.Y1 = 4.96762!
        Me.Line176.Y2 = 5.544009!
        '
        'Label55
        '
        Me.Label55.Height = 0.1661434!
        Me.Label55.HyperLink = Nothing
        Me.Label55.Left = 1.336614!
        Me.Label55.Name = "Label55"
        Me.Label55.Style = "font-size: 9pt; font-weight: bold; text-align: right; vertical-align: bottom"
        Me.Label55.Text = "Del I (kvittering for refusjon)"
        Me.Label55.Top = 15.95945!
        Me.Label55.Width = 1.725197!
        '
        'Label57
        '
        Me.Label57.Height = 0.2023625!
        Me.Label57.HyperLink = Nothing
        Me.Label57.Left = 0.538189!
        Me.Label57.Name = "Label57"
        Me.Label57.Style = "font-size: 11pt; font-weight: bold; ddo-char-set: 1"
        Me.Label57.Text = "10 Behandlerens underskrift"
        Me.Label57.Top = 19.95984!
        Me.Label57.Width = 5.072917!
        '
        'txtSumTotal
        '
        Me.txtSumTotal.CanGrow = False
        Me.txtSumTotal.Height = 0.1736111!
        Me.txtSumTotal.Left = 6.250236!
        Me.txtSumTotal.Name = "txtSumTotal"
        Me.txtSumTotal.Style = "font-weight: bold; text-align: right; vertical-align: bottom"
        Me.txtSumTotal.Text = Nothing
        Me.txtSumTotal.Top = 16.49726!
        Me.txtSumTotal.Width = 0.7916667!
        '
        'Label59
        '
        Me.Label59.Height = 0.3185189!
        Me.Label59.HyperLink = Nothing
        Me.Label59.Left = 2.46559!
        Me.Label59.Name = "Label59"
        Me.Label59.Style = "font-size: 9pt; vertical-align: middle; ddo-char-set: 1"
        Me.Label59.Text = "                  Sum krav til HELFO (refusjon + egenandel)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Utfylles bar" & _
            "e når pasienten har frikort egenandelstak 2"
        Me.Label59.Top = 16.37284!
        Me.Label59.Width = 3.098425!
        '
        'Line182
        '
        Me.Line182.Height = 4.725989!
        Me.Line182.Left = 0.510093!
        Me.Line182.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line182.LineWeight = 1.0!
        Me.Line182.Name = "Line182"
        Me.Line182.Top = 11.96535!
        Me.Line182.Width = 0!
        Me.Line182.X1 = 0.510093!
        Me.Line182.X2 = 0.510093!
        Me.Line182.Y1 = 11.96535!
        Me.Line182.Y2 = 16.69134!
        '
        'Label60
        '
        Me.Label60.Height = 0.1770833!
        Me.Label60.HyperLink = Nothing
        Me.Label60.Left = 4.819134!
        Me.Label60.Name = "Label60"
        Me.Label60.Style = "font-size: 9pt; font-weight: bold; vertical-align: bottom"
        Me.Label60.Text = "Kr"
        Me.Label60.Top = 16.16497!
        Me.Label60.Width = 0.21875!
        '
        'Label61
        '
        Me.Label61.Height = 0.1736111!
        Me.Label61.HyperLink = Nothing
        Me.Label61.Left = 5.955099!
        Me.Label61.Name = "Label61"
        Me.Label61.Style = "font-size: 9pt; font-weight: bold; vertical-align: bottom"
        Me.Label61.Text = "Kr"
        Me.Label61.Top = 16.16851!
        Me.Label61.Width = 0.21875!
        '
        'Label63
        '
        Me.Label63.Height = 0.1736111!
        Me.Label63.HyperLink = Nothing
        Me.Label63.Left = 4.819134!
        Me.Label63.Name = "Label63"
        Me.Label63.Style = "font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label63.Text = "Sum refusjon"
        Me.Label63.Top = 15.93151!
        Me.Label63.Width = 1.031398!
        '
        'Label64
        '
        Me.Label64.Height = 0.1736111!
        Me.Label64.HyperLink = Nothing
        Me.Label64.Left = 5.95811!
        Me.Label64.Name = "Label64"
        Me.Label64.Style = "font-size: 9pt; font-weight: bold; text-align: center; vertical-align: middle"
        Me.Label64.Text = "Sum egenandel"
        Me.Label64.Top = 15.93151!
        Me.Label64.Width = 1.0625!
        '
        'Label65
        '
        Me.Label65.Height = 0.1736111!
        Me.Label65.HyperLink = Nothing
        Me.Label65.Left = 5.558897!
        Me.Label65.Name = "Label65"
        Me.Label65.Style = "font-family: Wingdings 3; font-size: 16pt; text-align: center; vertical-align: mi" & _
            "ddle; ddo-char-set: 2"
        Me.Label65.Text = "g"
        Me.Label65.Top = 16.5075!
        Me.Label65.Width = 0.3229167!
        '
        'lblTitle2
        '
        Me.lblTitle2.Height = 1.248!
        Me.lblTitle2.HyperLink = Nothing
        Me.lblTitle2.Left = 3.844!
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Style = "font-family: Small Fonts; font-size: 8.25pt"
        Me.lblTitle2.Text = resources.GetString("lblTitle2.Text")
        Me.lblTitle2.Top = 0.952!
        Me.lblTitle2.Width = 3.189!
        '
        'Line184
        '
        Me.Line184.Height = 0!
        Me.Line184.Left = 0.5104168!
        Me.Line184.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line184.LineWeight = 1.0!
        Me.Line184.Name = "Line184"
        Me.Line184.Top = 4.515748!
        Me.Line184.Width = 6.692583!
        Me.Line184.X1 = 0.5104168!
        Me.Line184.X2 = 7.203!
        Me.Line184.Y1 = 4.515748!
        Me.Line184.Y2 = 4.515748!
        '
        'lblICD10
        '
        Me.lblICD10.Height = 0.1736111!
        Me.lblICD10.HyperLink = Nothing
        Me.lblICD10.Left = 5.75!
        Me.lblICD10.Name = "lblICD10"
        Me.lblICD10.Style = "font-size: 11.5pt"
        Me.lblICD10.Text = Nothing
        Me.lblICD10.Top = 4.284646!
        Me.lblICD10.Width = 1.395833!
        '
        'Label67
        '
        Me.Label67.Height = 0.1696854!
        Me.Label67.HyperLink = Nothing
        Me.Label67.Left = 0.534252!
        Me.Label67.Name = "Label67"
        Me.Label67.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label67.Text = "Diagnose som utløser stønadsrett"
        Me.Label67.Top = 4.022835!
        Me.Label67.Width = 2.364567!
        '
        'lblDiagnosis
        '
        Me.lblDiagnosis.Height = 0.2606225!
        Me.lblDiagnosis.HyperLink = Nothing
        Me.lblDiagnosis.Left = 0.534252!
        Me.lblDiagnosis.Name = "lblDiagnosis"
        Me.lblDiagnosis.Style = "font-size: 11.25pt"
        Me.lblDiagnosis.Text = Nothing
        Me.lblDiagnosis.Top = 4.244489!
        Me.lblDiagnosis.Width = 5.072834!
        '
        'Label69
        '
        Me.Label69.Height = 0.1696854!
        Me.Label69.HyperLink = Nothing
        Me.Label69.Left = 5.75!
        Me.Label69.Name = "Label69"
        Me.Label69.Style = "font-size: 9pt; ddo-char-set: 1"
        Me.Label69.Text = "ICD-10"
        Me.Label69.Top = 4.022835!
        Me.Label69.Width = 1.114583!
        '
        'Line2
        '
        Me.Line2.Height = 0!
        Me.Line2.Left = 0.5104168!
        Me.Line2.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 2.758711!
        Me.Line2.Width = 6.692583!
        Me.Line2.X1 = 0.5104168!
        Me.Line2.X2 = 7.203!
        Me.Line2.Y1 = 2.758711!
        Me.Line2.Y2 = 2.758711!
        '
        'Line158
        '
        Me.Line158.Height = 0!
        Me.Line158.Left = 0.5104168!
        Me.Line158.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line158.LineWeight = 1.0!
        Me.Line158.Name = "Line158"
        Me.Line158.Top = 3.293077!
        Me.Line158.Width = 6.692583!
        Me.Line158.X1 = 0.5104168!
        Me.Line158.X2 = 7.203!
        Me.Line158.Y1 = 3.293077!
        Me.Line158.Y2 = 3.293077!
        '
        'Line66
        '
        Me.Line66.Height = 0!
        Me.Line66.Left = 0.5104168!
        Me.Line66.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line66.LineWeight = 1.0!
        Me.Line66.Name = "Line66"
        Me.Line66.Top = 2.272195!
        Me.Line66.Width = 6.692583!
        Me.Line66.X1 = 0.5104168!
        Me.Line66.X2 = 7.203!
        Me.Line66.Y1 = 2.272195!
        Me.Line66.Y2 = 2.272195!
        '
        'Line185
        '
        Me.Line185.Height = 1.023621!
        Me.Line185.Left = 3.307087!
        Me.Line185.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line185.LineWeight = 1.0!
        Me.Line185.Name = "Line185"
        Me.Line185.Top = 20.18268!
        Me.Line185.Width = 0!
        Me.Line185.X1 = 3.307087!
        Me.Line185.X2 = 3.307087!
        Me.Line185.Y1 = 20.18268!
        Me.Line185.Y2 = 21.2063!
        '
        'Line186
        '
        Me.Line186.Height = 0!
        Me.Line186.Left = 0.510093!
        Me.Line186.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line186.LineWeight = 1.0!
        Me.Line186.Name = "Line186"
        Me.Line186.Top = 15.46646!
        Me.Line186.Width = 6.694631!
        Me.Line186.X1 = 0.510093!
        Me.Line186.X2 = 7.204724!
        Me.Line186.Y1 = 15.46646!
        Me.Line186.Y2 = 15.46646!
        '
        'Line187
        '
        Me.Line187.Height = 0!
        Me.Line187.Left = 0.510093!
        Me.Line187.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line187.LineWeight = 1.0!
        Me.Line187.Name = "Line187"
        Me.Line187.Top = 15.68868!
        Me.Line187.Width = 6.694631!
        Me.Line187.X1 = 0.510093!
        Me.Line187.X2 = 7.204724!
        Me.Line187.Y1 = 15.68868!
        Me.Line187.Y2 = 15.68868!
        '
        'txtDate15
        '
        Me.txtDate15.CanGrow = False
        Me.txtDate15.Height = 0.1770833!
        Me.txtDate15.Left = 0.5343987!
        Me.txtDate15.Name = "txtDate15"
        Me.txtDate15.Style = "font-size: 9pt"
        Me.txtDate15.Text = Nothing
        Me.txtDate15.Top = 15.50119!
        Me.txtDate15.Width = 0.7638889!
        '
        'txtDate16
        '
        Me.txtDate16.CanGrow = False
        Me.txtDate16.Height = 0.1770833!
        Me.txtDate16.Left = 0.5343987!
        Me.txtDate16.Name = "txtDate16"
        Me.txtDate16.Style = "font-size: 9pt"
        Me.txtDate16.Text = Nothing
        Me.txtDate16.Top = 15.73035!
        Me.txtDate16.Width = 0.7638889!
        '
        'txtRate15
        '
        Me.txtRate15.CanGrow = False
        Me.txtRate15.Height = 0.1770833!
        Me.txtRate15.Left = 3.593426!
        Me.txtRate15.Name = "txtRate15"
        Me.txtRate15.Style = "font-size: 9pt; text-align: right"
        Me.txtRate15.Text = Nothing
        Me.txtRate15.Top = 15.50119!
        Me.txtRate15.Width = 1.0625!
        '
        'txtText15
        '
        Me.txtText15.CanGrow = False
        Me.txtText15.Height = 0.1666667!
        Me.txtText15.Left = 2.114259!
        Me.txtText15.Name = "txtText15"
        Me.txtText15.Style = "font-size: 9pt"
        Me.txtText15.Text = Nothing
        Me.txtText15.Top = 15.50119!
        Me.txtText15.Width = 0.6875!
        '
        'txtRefund15
        '
        Me.txtRefund15.CanGrow = False
        Me.txtRefund15.Height = 0.1736111!
        Me.txtRefund15.Left = 4.819122!
        Me.txtRefund15.Name = "txtRefund15"
        Me.txtRefund15.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund15.Text = Nothing
        Me.txtRefund15.Top = 15.49771!
        Me.txtRefund15.Width = 1.0625!
        '
        'txtOwnRisk15
        '
        Me.txtOwnRisk15.CanGrow = False
        Me.txtOwnRisk15.Height = 0.1770833!
        Me.txtOwnRisk15.Left = 5.958009!
        Me.txtOwnRisk15.Name = "txtOwnRisk15"
        Me.txtOwnRisk15.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk15.Text = Nothing
        Me.txtOwnRisk15.Top = 15.49078!
        Me.txtOwnRisk15.Width = 1.0625!
        '
        'txtRate16
        '
        Me.txtRate16.CanGrow = False
        Me.txtRate16.Height = 0.1770833!
        Me.txtRate16.Left = 3.593426!
        Me.txtRate16.Name = "txtRate16"
        Me.txtRate16.Style = "font-size: 9pt; text-align: right"
        Me.txtRate16.Text = Nothing
        Me.txtRate16.Top = 15.73035!
        Me.txtRate16.Width = 1.0625!
        '
        'txtText16
        '
        Me.txtText16.CanGrow = False
        Me.txtText16.Height = 0.1770833!
        Me.txtText16.Left = 2.114259!
        Me.txtText16.Name = "txtText16"
        Me.txtText16.Style = "font-size: 9pt"
        Me.txtText16.Text = Nothing
        Me.txtText16.Top = 15.73035!
        Me.txtText16.Width = 0.6875!
        '
        'txtRefund16
        '
        Me.txtRefund16.CanGrow = False
        Me.txtRefund16.Height = 0.1736111!
        Me.txtRefund16.Left = 4.819134!
        Me.txtRefund16.Name = "txtRefund16"
        Me.txtRefund16.Style = "font-size: 9pt; text-align: right"
        Me.txtRefund16.Text = Nothing
        Me.txtRefund16.Top = 15.72326!
        Me.txtRefund16.Width = 1.0625!
        '
        'txtOwnRisk16
        '
        Me.txtOwnRisk16.CanGrow = False
        Me.txtOwnRisk16.Height = 0.1770833!
        Me.txtOwnRisk16.Left = 5.958009!
        Me.txtOwnRisk16.Name = "txtOwnRisk16"
        Me.txtOwnRisk16.Style = "font-size: 9pt; text-align: right"
        Me.txtOwnRisk16.Text = Nothing
        Me.txtOwnRisk16.Top = 15.71993!
        Me.txtOwnRisk16.Width = 1.0625!
        '
        'lblDate
        '
        Me.lblDate.Height = 0.1479167!
        Me.lblDate.HyperLink = Nothing
        Me.lblDate.Left = 3.347244!
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Style = "font-size: 8.5pt; text-align: right"
        Me.lblDate.Text = Nothing
        Me.lblDate.Top = 20.59685!
        Me.lblDate.Width = 0.7708333!
        '
        'Line191
        '
        Me.Line191.Height = 3.93506!
        Me.Line191.Left = 2.10037!
        Me.Line191.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line191.LineWeight = 1.0!
        Me.Line191.Name = "Line191"
        Me.Line191.Top = 11.96535!
        Me.Line191.Width = 0!
        Me.Line191.X1 = 2.10037!
        Me.Line191.X2 = 2.10037!
        Me.Line191.Y1 = 11.96535!
        Me.Line191.Y2 = 15.90041!
        '
        'Line67
        '
        Me.Line67.Height = 0!
        Me.Line67.Left = 0.510259!
        Me.Line67.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line67.LineWeight = 1.0!
        Me.Line67.Name = "Line67"
        Me.Line67.Top = 11.96535!
        Me.Line67.Width = 6.694465!
        Me.Line67.X1 = 0.510259!
        Me.Line67.X2 = 7.204724!
        Me.Line67.Y1 = 11.96535!
        Me.Line67.Y2 = 11.96535!
        '
        'Line13
        '
        Me.Line13.Height = 3.93506!
        Me.Line13.Left = 1.35037!
        Me.Line13.LineColor = System.Drawing.SystemColors.HotTrack
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 11.96535!
        Me.Line13.Width = 0!
        Me.Line13.X1 = 1.35037!
        Me.Line13.X2 = 1.35037!
        Me.Line13.Y1 = 11.96535!
        Me.Line13.Y2 = 15.90041!
        Me.txtTooth1.CanGrow = False
    End Sub

End Class
End Namespace
