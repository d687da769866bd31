Partial Public Class rptNoTRefusjon08
    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Me.txtDate1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate1.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate1.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate1.CanGrow = false
        Me.txtDate1.Height = 0.1770833!
        Me.txtDate1.Left = 0.5555556!
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.Style = "font-size: 9pt; "
        Me.txtDate1.Text = Nothing
        Me.txtDate1.Top = 10.90625!
        Me.txtDate1.Width = 0.7638889!
        '
        'txtDate2
        '
        Me.txtDate2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate2.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate2.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate2.CanGrow = false
        Me.txtDate2.Height = 0.1770833!
        Me.txtDate2.Left = 0.5555556!
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.Style = "font-size: 9pt; "
        Me.txtDate2.Text = Nothing
        Me.txtDate2.Top = 11.125!
        Me.txtDate2.Width = 0.7638889!
        '
        'txtDate3
        '
        Me.txtDate3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate3.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate3.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate3.CanGrow = false
        Me.txtDate3.Height = 0.1770833!
        Me.txtDate3.Left = 0.5555556!
        Me.txtDate3.Name = "txtDate3"
        Me.txtDate3.Style = "font-size: 9pt; "
        Me.txtDate3.Text = Nothing
        Me.txtDate3.Top = 11.35417!
        Me.txtDate3.Width = 0.7638889!
        '
        'txtDate4
        '
        Me.txtDate4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate4.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate4.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate4.CanGrow = false
        Me.txtDate4.Height = 0.1770833!
        Me.txtDate4.Left = 0.5555556!
        Me.txtDate4.Name = "txtDate4"
        Me.txtDate4.Style = "font-size: 9pt; "
        Me.txtDate4.Text = Nothing
        Me.txtDate4.Top = 11.57292!
        Me.txtDate4.Width = 0.7638889!
        '
        'txtDate5
        '
        Me.txtDate5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate5.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate5.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate5.CanGrow = false
        Me.txtDate5.Height = 0.1770833!
        Me.txtDate5.Left = 0.5555556!
        Me.txtDate5.Name = "txtDate5"
        Me.txtDate5.Style = "font-size: 9pt; "
        Me.txtDate5.Text = Nothing
        Me.txtDate5.Top = 11.79167!
        Me.txtDate5.Width = 0.7638889!
        '
        'txtDate6
        '
        Me.txtDate6.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate6.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate6.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate6.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate6.CanGrow = false
        Me.txtDate6.Height = 0.1770833!
        Me.txtDate6.Left = 0.5555556!
        Me.txtDate6.Name = "txtDate6"
        Me.txtDate6.Style = "font-size: 9pt; "
        Me.txtDate6.Text = Nothing
        Me.txtDate6.Top = 12.02083!
        Me.txtDate6.Width = 0.7638889!
        '
        'txtDate7
        '
        Me.txtDate7.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate7.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate7.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate7.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate7.CanGrow = false
        Me.txtDate7.Height = 0.1770833!
        Me.txtDate7.Left = 0.5555556!
        Me.txtDate7.Name = "txtDate7"
        Me.txtDate7.Style = "font-size: 9pt; "
        Me.txtDate7.Text = Nothing
        Me.txtDate7.Top = 12.23958!
        Me.txtDate7.Width = 0.7638889!
        '
        'txtDate14
        '
        Me.txtDate14.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate14.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate14.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate14.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate14.CanGrow = false
        Me.txtDate14.Height = 0.1770833!
        Me.txtDate14.Left = 0.5555556!
        Me.txtDate14.Name = "txtDate14"
        Me.txtDate14.Style = "font-size: 9pt; "
        Me.txtDate14.Text = Nothing
        Me.txtDate14.Top = 13.79167!
        Me.txtDate14.Width = 0.7638889!
        '
        'txtDate8
        '
        Me.txtDate8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate8.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate8.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate8.CanGrow = false
        Me.txtDate8.Height = 0.1770833!
        Me.txtDate8.Left = 0.5555556!
        Me.txtDate8.Name = "txtDate8"
        Me.txtDate8.Style = "font-size: 9pt; "
        Me.txtDate8.Text = Nothing
        Me.txtDate8.Top = 12.45833!
        Me.txtDate8.Width = 0.7638889!
        '
        'txtDate9
        '
        Me.txtDate9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate9.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate9.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate9.CanGrow = false
        Me.txtDate9.Height = 0.1770833!
        Me.txtDate9.Left = 0.5555556!
        Me.txtDate9.Name = "txtDate9"
        Me.txtDate9.Style = "font-size: 9pt; "
        Me.txtDate9.Text = Nothing
        Me.txtDate9.Top = 12.6875!
        Me.txtDate9.Width = 0.7638889!
        '
        'txtDate10
        '
        Me.txtDate10.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate10.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate10.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate10.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate10.CanGrow = false
        Me.txtDate10.Height = 0.1770833!
        Me.txtDate10.Left = 0.5555556!
        Me.txtDate10.Name = "txtDate10"
        Me.txtDate10.Style = "font-size: 9pt; "
        Me.txtDate10.Text = Nothing
        Me.txtDate10.Top = 12.90625!
        Me.txtDate10.Width = 0.7638889!
        '
        'txtDate11
        '
        Me.txtDate11.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate11.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate11.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate11.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate11.CanGrow = false
        Me.txtDate11.Height = 0.1770833!
        Me.txtDate11.Left = 0.5555556!
        Me.txtDate11.Name = "txtDate11"
        Me.txtDate11.Style = "font-size: 9pt; "
        Me.txtDate11.Text = Nothing
        Me.txtDate11.Top = 13.125!
        Me.txtDate11.Width = 0.7638889!
        '
        'txtDate12
        '
        Me.txtDate12.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate12.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate12.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate12.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate12.CanGrow = false
        Me.txtDate12.Height = 0.1770833!
        Me.txtDate12.Left = 0.5555556!
        Me.txtDate12.Name = "txtDate12"
        Me.txtDate12.Style = "font-size: 9pt; "
        Me.txtDate12.Text = Nothing
        Me.txtDate12.Top = 13.35417!
        Me.txtDate12.Width = 0.7638889!
        '
        'txtDate13
        '
        Me.txtDate13.Border.BottomColor = System.Drawing.Color.Black
        Me.txtDate13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate13.Border.LeftColor = System.Drawing.Color.Black
        Me.txtDate13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate13.Border.RightColor = System.Drawing.Color.Black
        Me.txtDate13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate13.Border.TopColor = System.Drawing.Color.Black
        Me.txtDate13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDate13.CanGrow = false
        Me.txtDate13.Height = 0.1770833!
        Me.txtDate13.Left = 0.5555556!
        Me.txtDate13.Name = "txtDate13"
        Me.txtDate13.Style = "font-size: 9pt; "
        Me.txtDate13.Text = Nothing
        Me.txtDate13.Top = 13.57292!
        Me.txtDate13.Width = 0.7638889!
        '
        'txtRate1
        '
        Me.txtRate1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRate1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRate1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate1.Border.RightColor = System.Drawing.Color.Black
        Me.txtRate1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate1.Border.TopColor = System.Drawing.Color.Black
        Me.txtRate1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate1.CanGrow = false
        Me.txtRate1.Height = 0.1770833!
        Me.txtRate1.Left = 3.614583!
        Me.txtRate1.Name = "txtRate1"
        Me.txtRate1.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate1.Text = Nothing
        Me.txtRate1.Top = 10.90625!
        Me.txtRate1.Width = 1.0625!
        '
        'txtRefund1
        '
        Me.txtRefund1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund1.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund1.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund1.CanGrow = false
        Me.txtRefund1.Height = 0.1736111!
        Me.txtRefund1.Left = 4.840278!
        Me.txtRefund1.Name = "txtRefund1"
        Me.txtRefund1.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund1.Text = Nothing
        Me.txtRefund1.Top = 10.90625!
        Me.txtRefund1.Width = 1.0625!
        '
        'txtOwnRisk1
        '
        Me.txtOwnRisk1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk1.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk1.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk1.CanGrow = false
        Me.txtOwnRisk1.Height = 0.1770833!
        Me.txtOwnRisk1.Left = 5.979167!
        Me.txtOwnRisk1.Name = "txtOwnRisk1"
        Me.txtOwnRisk1.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk1.Text = Nothing
        Me.txtOwnRisk1.Top = 10.89583!
        Me.txtOwnRisk1.Width = 1.0625!
        '
        'txtRate2
        '
        Me.txtRate2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRate2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRate2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate2.Border.RightColor = System.Drawing.Color.Black
        Me.txtRate2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate2.Border.TopColor = System.Drawing.Color.Black
        Me.txtRate2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate2.CanGrow = false
        Me.txtRate2.Height = 0.1770833!
        Me.txtRate2.Left = 3.614583!
        Me.txtRate2.Name = "txtRate2"
        Me.txtRate2.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate2.Text = Nothing
        Me.txtRate2.Top = 11.125!
        Me.txtRate2.Width = 1.0625!
        '
        'txtText2
        '
        Me.txtText2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText2.Border.RightColor = System.Drawing.Color.Black
        Me.txtText2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText2.Border.TopColor = System.Drawing.Color.Black
        Me.txtText2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText2.CanGrow = false
        Me.txtText2.Height = 0.1770833!
        Me.txtText2.Left = 2.135417!
        Me.txtText2.Name = "txtText2"
        Me.txtText2.Style = "font-size: 9pt; "
        Me.txtText2.Text = Nothing
        Me.txtText2.Top = 11.125!
        Me.txtText2.Width = 0.6875!
        '
        'txtRefund2
        '
        Me.txtRefund2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund2.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund2.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund2.CanGrow = false
        Me.txtRefund2.Height = 0.1736111!
        Me.txtRefund2.Left = 4.840278!
        Me.txtRefund2.Name = "txtRefund2"
        Me.txtRefund2.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund2.Text = Nothing
        Me.txtRefund2.Top = 11.12847!
        Me.txtRefund2.Width = 1.0625!
        '
        'txtOwnRisk2
        '
        Me.txtOwnRisk2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk2.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk2.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk2.CanGrow = false
        Me.txtOwnRisk2.Height = 0.1770833!
        Me.txtOwnRisk2.Left = 5.979167!
        Me.txtOwnRisk2.Name = "txtOwnRisk2"
        Me.txtOwnRisk2.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk2.Text = Nothing
        Me.txtOwnRisk2.Top = 11.11458!
        Me.txtOwnRisk2.Width = 1.0625!
        '
        'txtRate3
        '
        Me.txtRate3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRate3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRate3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate3.Border.RightColor = System.Drawing.Color.Black
        Me.txtRate3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate3.Border.TopColor = System.Drawing.Color.Black
        Me.txtRate3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate3.CanGrow = false
        Me.txtRate3.Height = 0.1770833!
        Me.txtRate3.Left = 3.614583!
        Me.txtRate3.Name = "txtRate3"
        Me.txtRate3.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate3.Text = Nothing
        Me.txtRate3.Top = 11.35417!
        Me.txtRate3.Width = 1.0625!
        '
        'txtText3
        '
        Me.txtText3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText3.Border.RightColor = System.Drawing.Color.Black
        Me.txtText3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText3.Border.TopColor = System.Drawing.Color.Black
        Me.txtText3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText3.CanGrow = false
        Me.txtText3.Height = 0.1666667!
        Me.txtText3.Left = 2.135417!
        Me.txtText3.Name = "txtText3"
        Me.txtText3.Style = "font-size: 9pt; "
        Me.txtText3.Text = Nothing
        Me.txtText3.Top = 11.35417!
        Me.txtText3.Width = 0.6875!
        '
        'txtRefund3
        '
        Me.txtRefund3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund3.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund3.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund3.CanGrow = false
        Me.txtRefund3.Height = 0.1736111!
        Me.txtRefund3.Left = 4.840278!
        Me.txtRefund3.Name = "txtRefund3"
        Me.txtRefund3.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund3.Text = Nothing
        Me.txtRefund3.Top = 11.35069!
        Me.txtRefund3.Width = 1.0625!
        '
        'txtOwnRisk3
        '
        Me.txtOwnRisk3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk3.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk3.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk3.CanGrow = false
        Me.txtOwnRisk3.Height = 0.1770833!
        Me.txtOwnRisk3.Left = 5.979167!
        Me.txtOwnRisk3.Name = "txtOwnRisk3"
        Me.txtOwnRisk3.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk3.Text = Nothing
        Me.txtOwnRisk3.Top = 11.34375!
        Me.txtOwnRisk3.Width = 1.0625!
        '
        'txtRate4
        '
        Me.txtRate4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRate4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRate4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate4.Border.RightColor = System.Drawing.Color.Black
        Me.txtRate4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate4.Border.TopColor = System.Drawing.Color.Black
        Me.txtRate4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate4.CanGrow = false
        Me.txtRate4.Height = 0.1770833!
        Me.txtRate4.Left = 3.614583!
        Me.txtRate4.Name = "txtRate4"
        Me.txtRate4.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate4.Text = Nothing
        Me.txtRate4.Top = 11.57292!
        Me.txtRate4.Width = 1.0625!
        '
        'txtText4
        '
        Me.txtText4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText4.Border.RightColor = System.Drawing.Color.Black
        Me.txtText4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText4.Border.TopColor = System.Drawing.Color.Black
        Me.txtText4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText4.CanGrow = false
        Me.txtText4.Height = 0.1770833!
        Me.txtText4.Left = 2.135417!
        Me.txtText4.Name = "txtText4"
        Me.txtText4.Style = "font-size: 9pt; "
        Me.txtText4.Text = Nothing
        Me.txtText4.Top = 11.57292!
        Me.txtText4.Width = 0.6875!
        '
        'txtRefund4
        '
        Me.txtRefund4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund4.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund4.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund4.CanGrow = false
        Me.txtRefund4.Height = 0.1736111!
        Me.txtRefund4.Left = 4.840278!
        Me.txtRefund4.Name = "txtRefund4"
        Me.txtRefund4.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund4.Text = Nothing
        Me.txtRefund4.Top = 11.57292!
        Me.txtRefund4.Width = 1.0625!
        '
        'txtOwnRisk4
        '
        Me.txtOwnRisk4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk4.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk4.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk4.CanGrow = false
        Me.txtOwnRisk4.Height = 0.1770833!
        Me.txtOwnRisk4.Left = 5.979167!
        Me.txtOwnRisk4.Name = "txtOwnRisk4"
        Me.txtOwnRisk4.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk4.Text = Nothing
        Me.txtOwnRisk4.Top = 11.5625!
        Me.txtOwnRisk4.Width = 1.0625!
        '
        'txtRate5
        '
        Me.txtRate5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRate5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRate5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate5.Border.RightColor = System.Drawing.Color.Black
        Me.txtRate5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate5.Border.TopColor = System.Drawing.Color.Black
        Me.txtRate5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate5.CanGrow = false
        Me.txtRate5.Height = 0.1770833!
        Me.txtRate5.Left = 3.614583!
        Me.txtRate5.Name = "txtRate5"
        Me.txtRate5.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate5.Text = Nothing
        Me.txtRate5.Top = 11.79167!
        Me.txtRate5.Width = 1.0625!
        '
        'txtText5
        '
        Me.txtText5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText5.Border.RightColor = System.Drawing.Color.Black
        Me.txtText5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText5.Border.TopColor = System.Drawing.Color.Black
        Me.txtText5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText5.CanGrow = false
        Me.txtText5.Height = 0.1770833!
        Me.txtText5.Left = 2.135417!
        Me.txtText5.Name = "txtText5"
        Me.txtText5.Style = "font-size: 9pt; "
        Me.txtText5.Text = Nothing
        Me.txtText5.Top = 11.79167!
        Me.txtText5.Width = 0.6875!
        '
        'txtRefund5
        '
        Me.txtRefund5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund5.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund5.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund5.CanGrow = false
        Me.txtRefund5.Height = 0.1736111!
        Me.txtRefund5.Left = 4.840278!
        Me.txtRefund5.Name = "txtRefund5"
        Me.txtRefund5.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund5.Text = Nothing
        Me.txtRefund5.Top = 11.79514!
        Me.txtRefund5.Width = 1.0625!
        '
        'txtOwnRisk5
        '
        Me.txtOwnRisk5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk5.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk5.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk5.CanGrow = false
        Me.txtOwnRisk5.Height = 0.1770833!
        Me.txtOwnRisk5.Left = 5.979167!
        Me.txtOwnRisk5.Name = "txtOwnRisk5"
        Me.txtOwnRisk5.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk5.Text = Nothing
        Me.txtOwnRisk5.Top = 11.78125!
        Me.txtOwnRisk5.Width = 1.0625!
        '
        'txtRate6
        '
        Me.txtRate6.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRate6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate6.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRate6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate6.Border.RightColor = System.Drawing.Color.Black
        Me.txtRate6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate6.Border.TopColor = System.Drawing.Color.Black
        Me.txtRate6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate6.CanGrow = false
        Me.txtRate6.Height = 0.1770833!
        Me.txtRate6.Left = 3.614583!
        Me.txtRate6.Name = "txtRate6"
        Me.txtRate6.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate6.Text = Nothing
        Me.txtRate6.Top = 12.02083!
        Me.txtRate6.Width = 1.0625!
        '
        'txtText6
        '
        Me.txtText6.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText6.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText6.Border.RightColor = System.Drawing.Color.Black
        Me.txtText6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText6.Border.TopColor = System.Drawing.Color.Black
        Me.txtText6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText6.CanGrow = false
        Me.txtText6.Height = 0.1666667!
        Me.txtText6.Left = 2.135417!
        Me.txtText6.Name = "txtText6"
        Me.txtText6.Style = "font-size: 9pt; "
        Me.txtText6.Text = Nothing
        Me.txtText6.Top = 12.02083!
        Me.txtText6.Width = 0.6875!
        '
        'txtRefund6
        '
        Me.txtRefund6.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund6.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund6.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund6.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund6.CanGrow = false
        Me.txtRefund6.Height = 0.1736111!
        Me.txtRefund6.Left = 4.840278!
        Me.txtRefund6.Name = "txtRefund6"
        Me.txtRefund6.Style = "text-align: right; font-size: 9pt; "
        Me.txtRefund6.Text = Nothing
        Me.txtRefund6.Top = 12.01736!
        Me.txtRefund6.Width = 1.0625!
        '
        'txtOwnRisk6
        '
        Me.txtOwnRisk6.Border.BottomColor = System.Drawing.Color.Black
        Me.txtOwnRisk6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk6.Border.LeftColor = System.Drawing.Color.Black
        Me.txtOwnRisk6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk6.Border.RightColor = System.Drawing.Color.Black
        Me.txtOwnRisk6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk6.Border.TopColor = System.Drawing.Color.Black
        Me.txtOwnRisk6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOwnRisk6.CanGrow = false
        Me.txtOwnRisk6.Height = 0.1770833!
        Me.txtOwnRisk6.Left = 5.979167!
        Me.txtOwnRisk6.Name = "txtOwnRisk6"
        Me.txtOwnRisk6.Style = "text-align: right; font-size: 9pt; "
        Me.txtOwnRisk6.Text = Nothing
        Me.txtOwnRisk6.Top = 12.01042!
        Me.txtOwnRisk6.Width = 1.0625!
        '
        'txtRate7
        '
        Me.txtRate7.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRate7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate7.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRate7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate7.Border.RightColor = System.Drawing.Color.Black
        Me.txtRate7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate7.Border.TopColor = System.Drawing.Color.Black
        Me.txtRate7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRate7.CanGrow = false
        Me.txtRate7.Height = 0.1770833!
        Me.txtRate7.Left = 3.614583!
        Me.txtRate7.Name = "txtRate7"
        Me.txtRate7.Style = "text-align: right; font-size: 9pt; "
        Me.txtRate7.Text = Nothing
        Me.txtRate7.Top = 12.23958!
        Me.txtRate7.Width = 1.0625!
        '
        'txtText7
        '
        Me.txtText7.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText7.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText7.Border.RightColor = System.Drawing.Color.Black
        Me.txtText7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText7.Border.TopColor = System.Drawing.Color.Black
        Me.txtText7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText7.CanGrow = false
        Me.txtText7.Height = 0.1770833!
        Me.txtText7.Left = 2.135417!
        Me.txtText7.Name = "txtText7"
        Me.txtText7.Style = "font-size: 9pt; "
        Me.txtText7.Text = Nothing
        Me.txtText7.Top = 12.23958!
        Me.txtText7.Width = 0.6875!
        '
        'txtRefund7
        '
        Me.txtRefund7.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRefund7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund7.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRefund7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund7.Border.RightColor = System.Drawing.Color.Black
        Me.txtRefund7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund7.Border.TopColor = System.Drawing.Color.Black
        Me.txtRefund7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRefund7.CanGrow = false
        Me.txtRefund7.Height = 0.1736111!
        Me.txtRefund7.Left = 4.840278!
    End Sub

End Class
