Partial Public Class rptNoTSoknadYrkesskade
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponentPart8()
        Me.txtTime7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime7.Border.RightColor = System.Drawing.Color.Black
        Me.txtTime7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime7.Border.TopColor = System.Drawing.Color.Black
        Me.txtTime7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime7.CanGrow = False
        Me.txtTime7.Height = 0.2465278!
        Me.txtTime7.Left = 3.002313!
        Me.txtTime7.Name = "txtTime7"
        Me.txtTime7.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTime7.Text = Nothing
        Me.txtTime7.Top = 27.16524!
        Me.txtTime7.Width = 0.8854167!
        '
        'txtTime8
        '
        Me.txtTime8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTime8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTime8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime8.Border.RightColor = System.Drawing.Color.Black
        Me.txtTime8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime8.Border.TopColor = System.Drawing.Color.Black
        Me.txtTime8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime8.CanGrow = False
        Me.txtTime8.Height = 0.2458333!
        Me.txtTime8.Left = 3.002313!
        Me.txtTime8.Name = "txtTime8"
        Me.txtTime8.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTime8.Text = Nothing
        Me.txtTime8.Top = 27.41176!
        Me.txtTime8.Width = 0.8854167!
        '
        'txtTime9
        '
        Me.txtTime9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTime9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTime9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime9.Border.RightColor = System.Drawing.Color.Black
        Me.txtTime9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime9.Border.TopColor = System.Drawing.Color.Black
        Me.txtTime9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTime9.CanGrow = False
        Me.txtTime9.Height = 0.2458333!
        Me.txtTime9.Left = 3.002313!
        Me.txtTime9.Name = "txtTime9"
        Me.txtTime9.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTime9.Text = Nothing
        Me.txtTime9.Top = 27.6576!
        Me.txtTime9.Width = 0.8854167!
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
        Me.txtTime10.Height = 0.2465278!
        Me.txtTime10.Left = 3.002313!
        Me.txtTime10.Name = "txtTime10"
        Me.txtTime10.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTime10.Text = Nothing
        Me.txtTime10.Top = 27.90343!
        Me.txtTime10.Width = 0.8854167!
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
        Me.txtTime11.Height = 0.2458333!
        Me.txtTime11.Left = 3.002313!
        Me.txtTime11.Name = "txtTime11"
        Me.txtTime11.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTime11.Text = Nothing
        Me.txtTime11.Top = 28.14996!
        Me.txtTime11.Width = 0.8854167!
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
        Me.txtTime12.Height = 0.2458333!
        Me.txtTime12.Left = 3.002313!
        Me.txtTime12.Name = "txtTime12"
        Me.txtTime12.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTime12.Text = Nothing
        Me.txtTime12.Top = 28.39579!
        Me.txtTime12.Width = 0.8854167!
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
        Me.txtTime13.Height = 0.2465278!
        Me.txtTime13.Left = 3.002313!
        Me.txtTime13.Name = "txtTime13"
        Me.txtTime13.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTime13.Text = Nothing
        Me.txtTime13.Top = 28.64163!
        Me.txtTime13.Width = 0.8854167!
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
        Me.txtTime14.Height = 0.2458333!
        Me.txtTime14.Left = 3.002313!
        Me.txtTime14.Name = "txtTime14"
        Me.txtTime14.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTime14.Text = Nothing
        Me.txtTime14.Top = 28.88815!
        Me.txtTime14.Width = 0.8854167!
        '
        'txtSumHon
        '
        Me.txtSumHon.Border.BottomColor = System.Drawing.Color.Black
        Me.txtSumHon.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumHon.Border.LeftColor = System.Drawing.Color.Black
        Me.txtSumHon.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumHon.Border.RightColor = System.Drawing.Color.Black
        Me.txtSumHon.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumHon.Border.TopColor = System.Drawing.Color.Black
        Me.txtSumHon.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumHon.CanGrow = False
        Me.txtSumHon.Height = 0.2458333!
        Me.txtSumHon.Left = 5.46273!
        Me.txtSumHon.Name = "txtSumHon"
        Me.txtSumHon.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; vertical-align: middle; "
        Me.txtSumHon.Text = Nothing
        Me.txtSumHon.Top = 29.13399!
        Me.txtSumHon.Width = 1.722222!
        '
        'txtSumTotal
        '
        Me.txtSumTotal.Border.BottomColor = System.Drawing.Color.Black
        Me.txtSumTotal.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumTotal.Border.LeftColor = System.Drawing.Color.Black
        Me.txtSumTotal.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumTotal.Border.RightColor = System.Drawing.Color.Black
        Me.txtSumTotal.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumTotal.Border.TopColor = System.Drawing.Color.Black
        Me.txtSumTotal.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumTotal.CanGrow = False
        Me.txtSumTotal.Height = 0.2458333!
        Me.txtSumTotal.Left = 5.46273!
        Me.txtSumTotal.Name = "txtSumTotal"
        Me.txtSumTotal.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; vertical-align: middle; "
        Me.txtSumTotal.Text = Nothing
        Me.txtSumTotal.Top = 29.62635!
        Me.txtSumTotal.Width = 1.722222!
        '
        'txtSumLab
        '
        Me.txtSumLab.Border.BottomColor = System.Drawing.Color.Black
        Me.txtSumLab.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumLab.Border.LeftColor = System.Drawing.Color.Black
        Me.txtSumLab.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumLab.Border.RightColor = System.Drawing.Color.Black
        Me.txtSumLab.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumLab.Border.TopColor = System.Drawing.Color.Black
        Me.txtSumLab.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumLab.CanGrow = False
        Me.txtSumLab.Height = 0.2465278!
        Me.txtSumLab.Left = 5.46273!
        Me.txtSumLab.Name = "txtSumLab"
        Me.txtSumLab.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; vertical-align: middle; "
        Me.txtSumLab.Text = Nothing
        Me.txtSumLab.Top = 29.37982!
        Me.txtSumLab.Width = 1.722222!
        '
        'txtTooth1
        '
        Me.txtTooth1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth1.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth1.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth1.CanGrow = False
        Me.txtTooth1.Height = 0.2458333!
        Me.txtTooth1.Left = 0.246063!
        Me.txtTooth1.Name = "txtTooth1"
        Me.txtTooth1.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth1.Text = Nothing
        Me.txtTooth1.Top = 25.68954!
        Me.txtTooth1.Width = 0.3444445!
        '
        'txtTooth2
        '
        Me.txtTooth2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth2.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth2.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth2.CanGrow = False
        Me.txtTooth2.Height = 0.2458333!
        Me.txtTooth2.Left = 0.246063!
        Me.txtTooth2.Name = "txtTooth2"
        Me.txtTooth2.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth2.Text = Nothing
        Me.txtTooth2.Top = 25.93538!
        Me.txtTooth2.Width = 0.3444445!
        '
        'txtTooth3
        '
        Me.txtTooth3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth3.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth3.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth3.CanGrow = False
        Me.txtTooth3.Height = 0.2458333!
        Me.txtTooth3.Left = 0.246063!
        Me.txtTooth3.Name = "txtTooth3"
        Me.txtTooth3.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth3.Text = Nothing
        Me.txtTooth3.Top = 26.18121!
        Me.txtTooth3.Width = 0.3444445!
        '
        'txtTooth4
        '
        Me.txtTooth4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth4.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth4.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth4.CanGrow = False
        Me.txtTooth4.Height = 0.2458333!
        Me.txtTooth4.Left = 0.246063!
        Me.txtTooth4.Name = "txtTooth4"
        Me.txtTooth4.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth4.Text = Nothing
        Me.txtTooth4.Top = 26.42774!
        Me.txtTooth4.Width = 0.3444445!
        '
        'txtTooth5
        '
        Me.txtTooth5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth5.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth5.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth5.CanGrow = False
        Me.txtTooth5.Height = 0.2458333!
        Me.txtTooth5.Left = 0.246063!
        Me.txtTooth5.Name = "txtTooth5"
        Me.txtTooth5.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth5.Text = Nothing
        Me.txtTooth5.Top = 26.67357!
        Me.txtTooth5.Width = 0.3444445!
        '
        'txtTooth6
        '
        Me.txtTooth6.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth6.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth6.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth6.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth6.CanGrow = False
        Me.txtTooth6.Height = 0.2458333!
        Me.txtTooth6.Left = 0.246063!
        Me.txtTooth6.Name = "txtTooth6"
        Me.txtTooth6.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth6.Text = Nothing
        Me.txtTooth6.Top = 26.9194!
        Me.txtTooth6.Width = 0.3444445!
        '
        'txtTooth7
        '
        Me.txtTooth7.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth7.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth7.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth7.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth7.CanGrow = False
        Me.txtTooth7.Height = 0.2458333!
        Me.txtTooth7.Left = 0.246063!
        Me.txtTooth7.Name = "txtTooth7"
        Me.txtTooth7.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth7.Text = Nothing
        Me.txtTooth7.Top = 27.16524!
        Me.txtTooth7.Width = 0.3444445!
        '
        'txtTooth8
        '
        Me.txtTooth8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth8.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth8.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth8.CanGrow = False
        Me.txtTooth8.Height = 0.2458333!
        Me.txtTooth8.Left = 0.246063!
        Me.txtTooth8.Name = "txtTooth8"
        Me.txtTooth8.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth8.Text = Nothing
        Me.txtTooth8.Top = 27.41176!
        Me.txtTooth8.Width = 0.3444445!
        '
        'txtTooth9
        '
        Me.txtTooth9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth9.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth9.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth9.CanGrow = False
        Me.txtTooth9.Height = 0.2458333!
        Me.txtTooth9.Left = 0.246063!
        Me.txtTooth9.Name = "txtTooth9"
        Me.txtTooth9.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth9.Text = Nothing
        Me.txtTooth9.Top = 27.6576!
        Me.txtTooth9.Width = 0.3444445!
        '
        'txtTooth10
        '
        Me.txtTooth10.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth10.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth10.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth10.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth10.CanGrow = False
        Me.txtTooth10.Height = 0.2458333!
        Me.txtTooth10.Left = 0.246063!
        Me.txtTooth10.Name = "txtTooth10"
        Me.txtTooth10.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth10.Text = Nothing
        Me.txtTooth10.Top = 27.90343!
        Me.txtTooth10.Width = 0.3444445!
        '
        'txtTooth11
        '
        Me.txtTooth11.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth11.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth11.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth11.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth11.CanGrow = False
        Me.txtTooth11.Height = 0.2458333!
        Me.txtTooth11.Left = 0.246063!
        Me.txtTooth11.Name = "txtTooth11"
        Me.txtTooth11.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth11.Text = Nothing
        Me.txtTooth11.Top = 28.14996!
        Me.txtTooth11.Width = 0.3444445!
        '
        'txtTooth12
        '
        Me.txtTooth12.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth12.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth12.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth12.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth12.CanGrow = False
        Me.txtTooth12.Height = 0.2458333!
        Me.txtTooth12.Left = 0.246063!
        Me.txtTooth12.Name = "txtTooth12"
        Me.txtTooth12.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth12.Text = Nothing
        Me.txtTooth12.Top = 28.39579!
        Me.txtTooth12.Width = 0.3444445!
        '
        'txtTooth13
        '
        Me.txtTooth13.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth13.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth13.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth13.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth13.CanGrow = False
        Me.txtTooth13.Height = 0.2458333!
        Me.txtTooth13.Left = 0.246063!
        Me.txtTooth13.Name = "txtTooth13"
        Me.txtTooth13.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth13.Text = Nothing
        Me.txtTooth13.Top = 28.64163!
        Me.txtTooth13.Width = 0.3444445!
        '
        'txtTooth14
        '
        Me.txtTooth14.Border.BottomColor = System.Drawing.Color.Black
        Me.txtTooth14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth14.Border.LeftColor = System.Drawing.Color.Black
        Me.txtTooth14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth14.Border.RightColor = System.Drawing.Color.Black
        Me.txtTooth14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth14.Border.TopColor = System.Drawing.Color.Black
        Me.txtTooth14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTooth14.CanGrow = False
        Me.txtTooth14.Height = 0.2458333!
        Me.txtTooth14.Left = 0.246063!
        Me.txtTooth14.Name = "txtTooth14"
        Me.txtTooth14.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtTooth14.Text = Nothing
        Me.txtTooth14.Top = 28.88815!
        Me.txtTooth14.Width = 0.3444445!
        '
        'txtText1
        '
        Me.txtText1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText1.Border.RightColor = System.Drawing.Color.Black
        Me.txtText1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText1.Border.TopColor = System.Drawing.Color.Black
        Me.txtText1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText1.CanGrow = False
        Me.txtText1.Height = 0.2458333!
        Me.txtText1.Left = 0.6891185!
        Me.txtText1.MultiLine = False
        Me.txtText1.Name = "txtText1"
        Me.txtText1.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText1.Text = Nothing
        Me.txtText1.Top = 25.68954!
        Me.txtText1.Width = 2.313195!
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
        Me.txtText2.CanGrow = False
        Me.txtText2.Height = 0.2458333!
        Me.txtText2.Left = 0.6891185!
        Me.txtText2.MultiLine = False
        Me.txtText2.Name = "txtText2"
        Me.txtText2.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText2.Text = Nothing
        Me.txtText2.Top = 25.93538!
        Me.txtText2.Width = 2.313195!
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
        Me.txtText3.CanGrow = False
        Me.txtText3.Height = 0.2465278!
        Me.txtText3.Left = 0.6891185!
        Me.txtText3.MultiLine = False
        Me.txtText3.Name = "txtText3"
        Me.txtText3.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText3.Text = Nothing
        Me.txtText3.Top = 26.18121!
        Me.txtText3.Width = 2.313195!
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
        Me.txtText4.CanGrow = False
        Me.txtText4.Height = 0.2458333!
        Me.txtText4.Left = 0.6891185!
        Me.txtText4.MultiLine = False
        Me.txtText4.Name = "txtText4"
        Me.txtText4.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText4.Text = Nothing
        Me.txtText4.Top = 26.42774!
        Me.txtText4.Width = 2.313195!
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
        Me.txtText5.CanGrow = False
        Me.txtText5.Height = 0.2458333!
        Me.txtText5.Left = 0.6891185!
        Me.txtText5.MultiLine = False
        Me.txtText5.Name = "txtText5"
        Me.txtText5.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText5.Text = Nothing
        Me.txtText5.Top = 26.67357!
        Me.txtText5.Width = 2.313195!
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
        Me.txtText6.CanGrow = False
        Me.txtText6.Height = 0.2458333!
        Me.txtText6.Left = 0.6891185!
        Me.txtText6.MultiLine = False
        Me.txtText6.Name = "txtText6"
        Me.txtText6.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText6.Text = Nothing
        Me.txtText6.Top = 26.9194!
        Me.txtText6.Width = 2.313195!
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
        Me.txtText7.CanGrow = False
        Me.txtText7.Height = 0.2465278!
        Me.txtText7.Left = 0.6891185!
        Me.txtText7.MultiLine = False
        Me.txtText7.Name = "txtText7"
        Me.txtText7.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText7.Text = Nothing
        Me.txtText7.Top = 27.16524!
        Me.txtText7.Width = 2.313195!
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
        Me.txtText8.Height = 0.2458333!
        Me.txtText8.Left = 0.6891185!
        Me.txtText8.MultiLine = False
        Me.txtText8.Name = "txtText8"
        Me.txtText8.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText8.Text = Nothing
        Me.txtText8.Top = 27.41176!
        Me.txtText8.Width = 2.313195!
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
        Me.txtText9.Height = 0.2458333!
        Me.txtText9.Left = 0.6891185!
        Me.txtText9.MultiLine = False
        Me.txtText9.Name = "txtText9"
        Me.txtText9.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText9.Text = Nothing
        Me.txtText9.Top = 27.6576!
        Me.txtText9.Width = 2.313195!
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
        Me.txtText10.Height = 0.2465278!
        Me.txtText10.Left = 0.6891185!
        Me.txtText10.MultiLine = False
        Me.txtText10.Name = "txtText10"
        Me.txtText10.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText10.Text = Nothing
        Me.txtText10.Top = 27.90343!
        Me.txtText10.Width = 2.313195!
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
        Me.txtText11.Height = 0.2458333!
        Me.txtText11.Left = 0.6891185!
        Me.txtText11.MultiLine = False
        Me.txtText11.Name = "txtText11"
        Me.txtText11.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText11.Text = Nothing
        Me.txtText11.Top = 28.14996!
        Me.txtText11.Width = 2.313195!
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
        Me.txtText12.Height = 0.2458333!
        Me.txtText12.Left = 0.6891185!
        Me.txtText12.MultiLine = False
        Me.txtText12.Name = "txtText12"
        Me.txtText12.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText12.Text = Nothing
        Me.txtText12.Top = 28.39579!
        Me.txtText12.Width = 2.313195!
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
        Me.txtText13.Height = 0.2465278!
        Me.txtText13.Left = 0.6891185!
        Me.txtText13.MultiLine = False
        Me.txtText13.Name = "txtText13"
        Me.txtText13.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtText13.Text = Nothing
        Me.txtText13.Top = 28.64163!
        Me.txtText13.Width = 2.313195!
        '
        'txtText14
        '
        Me.txtText14.Border.BottomColor = System.Drawing.Color.Black
        Me.txtText14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText14.Border.LeftColor = System.Drawing.Color.Black
        Me.txtText14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText14.Border.RightColor = System.Drawing.Color.Black
    End Sub
End Class
