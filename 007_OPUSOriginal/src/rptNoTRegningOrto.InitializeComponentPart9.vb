Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptNoTRegningOrto
    Inherits DataDynamics.ActiveReports.ActiveReport
    Private Sub InitializeComponentPart9()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRegningOrto))
        Me.Label89.Width = 2.067361!
        Me.Line178.Border.BottomColor = System.Drawing.Color.Black
        Me.Line178.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line178.Border.LeftColor = System.Drawing.Color.Black
        Me.Line178.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line178.Border.RightColor = System.Drawing.Color.Black
        Me.Line178.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line178.Border.TopColor = System.Drawing.Color.Black
        Me.Line178.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line178.Height = 0.0!
        Me.Line178.Left = 0.2458333!
        Me.Line178.LineWeight = 1.0!
        Me.Line178.Name = "Line178"
        Me.Line178.Top = 10.53125!
        Me.Line178.Width = 6.988194!
        Me.Line178.X1 = 0.2458333!
        Me.Line178.X2 = 7.234028!
        Me.Line178.Y1 = 10.53125!
        Me.Line178.Y2 = 10.53125!
        '
        'Label90
        '
        Me.Label90.Border.BottomColor = System.Drawing.Color.Black
        Me.Label90.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label90.Border.LeftColor = System.Drawing.Color.Black
        Me.Label90.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label90.Border.RightColor = System.Drawing.Color.Black
        Me.Label90.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label90.Border.TopColor = System.Drawing.Color.Black
        Me.Label90.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label90.Height = 0.1965278!
        Me.Label90.HyperLink = Nothing
        Me.Label90.Left = 0.2458333!
        Me.Label90.Name = "Label90"
        Me.Label90.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.Label90.Text = "4 Oppgjør"
        Me.Label90.Top = 4.035417!
        Me.Label90.Width = 6.938889!
        '
        'Line211
        '
        Me.Line211.Border.BottomColor = System.Drawing.Color.Black
        Me.Line211.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line211.Border.LeftColor = System.Drawing.Color.Black
        Me.Line211.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line211.Border.RightColor = System.Drawing.Color.Black
        Me.Line211.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line211.Border.TopColor = System.Drawing.Color.Black
        Me.Line211.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line211.Height = 0.6895828!
        Me.Line211.Left = 0.2458333!
        Me.Line211.LineWeight = 1.0!
        Me.Line211.Name = "Line211"
        Me.Line211.Top = 4.231945!
        Me.Line211.Width = 0.0!
        Me.Line211.X1 = 0.2458333!
        Me.Line211.X2 = 0.2458333!
        Me.Line211.Y1 = 4.231945!
        Me.Line211.Y2 = 4.921528!
        '
        'Line212
        '
        Me.Line212.Border.BottomColor = System.Drawing.Color.Black
        Me.Line212.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line212.Border.LeftColor = System.Drawing.Color.Black
        Me.Line212.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line212.Border.RightColor = System.Drawing.Color.Black
        Me.Line212.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line212.Border.TopColor = System.Drawing.Color.Black
        Me.Line212.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line212.Height = 0.6895828!
        Me.Line212.Left = 7.234028!
        Me.Line212.LineWeight = 1.0!
        Me.Line212.Name = "Line212"
        Me.Line212.Top = 4.231945!
        Me.Line212.Width = 0.0!
        Me.Line212.X1 = 7.234028!
        Me.Line212.X2 = 7.234028!
        Me.Line212.Y1 = 4.231945!
        Me.Line212.Y2 = 4.921528!
        '
        'Line213
        '
        Me.Line213.Border.BottomColor = System.Drawing.Color.Black
        Me.Line213.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line213.Border.LeftColor = System.Drawing.Color.Black
        Me.Line213.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line213.Border.RightColor = System.Drawing.Color.Black
        Me.Line213.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line213.Border.TopColor = System.Drawing.Color.Black
        Me.Line213.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line213.Height = 0.0!
        Me.Line213.Left = 0.2458333!
        Me.Line213.LineWeight = 1.0!
        Me.Line213.Name = "Line213"
        Me.Line213.Top = 4.921528!
        Me.Line213.Width = 6.988194!
        Me.Line213.X1 = 0.2458333!
        Me.Line213.X2 = 7.234028!
        Me.Line213.Y1 = 4.921528!
        Me.Line213.Y2 = 4.921528!
        '
        'Line13
        '
        Me.Line13.Border.BottomColor = System.Drawing.Color.Black
        Me.Line13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line13.Border.LeftColor = System.Drawing.Color.Black
        Me.Line13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line13.Border.RightColor = System.Drawing.Color.Black
        Me.Line13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line13.Border.TopColor = System.Drawing.Color.Black
        Me.Line13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line13.Height = 3.002083!
        Me.Line13.Left = 0.8368056!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 5.610417!
        Me.Line13.Width = 0.0!
        Me.Line13.X1 = 0.8368056!
        Me.Line13.X2 = 0.8368056!
        Me.Line13.Y1 = 5.610417!
        Me.Line13.Y2 = 8.6125!
        '
        'Label92
        '
        Me.Label92.Border.BottomColor = System.Drawing.Color.Black
        Me.Label92.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label92.Border.LeftColor = System.Drawing.Color.Black
        Me.Label92.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label92.Border.RightColor = System.Drawing.Color.Black
        Me.Label92.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label92.Border.TopColor = System.Drawing.Color.Black
        Me.Label92.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label92.Height = 0.2951389!
        Me.Label92.HyperLink = Nothing
        Me.Label92.Left = 4.183333!
        Me.Label92.Name = "Label92"
        Me.Label92.Style = "font-size: 8pt; "
        Me.Label92.Text = "Dekningsgrad etter Takster for honorarberegning og oppgjør m.v.:"
        Me.Label92.Top = 3.100694!
        Me.Label92.Width = 1.771528!
        '
        'Line171
        '
        Me.Line171.Border.BottomColor = System.Drawing.Color.Black
        Me.Line171.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line171.Border.LeftColor = System.Drawing.Color.Black
        Me.Line171.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line171.Border.RightColor = System.Drawing.Color.Black
        Me.Line171.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line171.Border.TopColor = System.Drawing.Color.Black
        Me.Line171.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line171.Height = 0.0!
        Me.Line171.Left = 0.2458333!
        Me.Line171.LineWeight = 1.0!
        Me.Line171.Name = "Line171"
        Me.Line171.Top = 3.051389!
        Me.Line171.Width = 6.988194!
        Me.Line171.X1 = 0.2458333!
        Me.Line171.X2 = 7.234028!
        Me.Line171.Y1 = 3.051389!
        Me.Line171.Y2 = 3.051389!
        '
        'Label93
        '
        Me.Label93.Border.BottomColor = System.Drawing.Color.Black
        Me.Label93.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label93.Border.LeftColor = System.Drawing.Color.Black
        Me.Label93.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label93.Border.RightColor = System.Drawing.Color.Black
        Me.Label93.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label93.Border.TopColor = System.Drawing.Color.Black
        Me.Label93.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label93.Height = 0.1965278!
        Me.Label93.HyperLink = Nothing
        Me.Label93.Left = 4.183333!
        Me.Label93.Name = "Label93"
        Me.Label93.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label93.Text = "Anbefalt trygderefusjon inntil"
        Me.Label93.Top = 3.395833!
        Me.Label93.Width = 1.574306!
        '
        'Label94
        '
        Me.Label94.Border.BottomColor = System.Drawing.Color.Black
        Me.Label94.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label94.Border.LeftColor = System.Drawing.Color.Black
        Me.Label94.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label94.Border.RightColor = System.Drawing.Color.Black
        Me.Label94.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label94.Border.TopColor = System.Drawing.Color.Black
        Me.Label94.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label94.Height = 0.1972222!
        Me.Label94.HyperLink = Nothing
        Me.Label94.Left = 4.183333!
        Me.Label94.Name = "Label94"
        Me.Label94.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label94.Text = "Anbefalt trygderefusjon inntil"
        Me.Label94.Top = 3.641667!
        Me.Label94.Width = 1.574306!
        '
        'Label95
        '
        Me.Label95.Border.BottomColor = System.Drawing.Color.Black
        Me.Label95.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label95.Border.LeftColor = System.Drawing.Color.Black
        Me.Label95.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label95.Border.RightColor = System.Drawing.Color.Black
        Me.Label95.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label95.Border.TopColor = System.Drawing.Color.Black
        Me.Label95.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label95.Height = 0.1965278!
        Me.Label95.HyperLink = Nothing
        Me.Label95.Left = 5.954861!
        Me.Label95.Name = "Label95"
        Me.Label95.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label95.Text = "kr"
        Me.Label95.Top = 3.395833!
        Me.Label95.Width = 0.1965278!
        '
        'Label96
        '
        Me.Label96.Border.BottomColor = System.Drawing.Color.Black
        Me.Label96.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label96.Border.LeftColor = System.Drawing.Color.Black
        Me.Label96.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label96.Border.RightColor = System.Drawing.Color.Black
        Me.Label96.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label96.Border.TopColor = System.Drawing.Color.Black
        Me.Label96.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label96.Height = 0.1972222!
        Me.Label96.HyperLink = Nothing
        Me.Label96.Left = 5.954861!
        Me.Label96.Name = "Label96"
        Me.Label96.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label96.Text = "kr"
        Me.Label96.Top = 3.641667!
        Me.Label96.Width = 0.1965278!
        '
        'Label97
        '
        Me.Label97.Border.BottomColor = System.Drawing.Color.Black
        Me.Label97.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label97.Border.LeftColor = System.Drawing.Color.Black
        Me.Label97.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label97.Border.RightColor = System.Drawing.Color.Black
        Me.Label97.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label97.Border.TopColor = System.Drawing.Color.Black
        Me.Label97.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label97.Height = 0.1972222!
        Me.Label97.HyperLink = Nothing
        Me.Label97.Left = 6.742361!
        Me.Label97.Name = "Label97"
        Me.Label97.Style = "text-align: center; font-size: 8pt; vertical-align: middle; "
        Me.Label97.Text = "%"
        Me.Label97.Top = 3.149306!
        Me.Label97.Width = 0.1965278!
        '
        'lblCoverage
        '
        Me.lblCoverage.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCoverage.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCoverage.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCoverage.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCoverage.Border.RightColor = System.Drawing.Color.Black
        Me.lblCoverage.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCoverage.Border.TopColor = System.Drawing.Color.Black
        Me.lblCoverage.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCoverage.Height = 0.1972222!
        Me.lblCoverage.HyperLink = Nothing
        Me.lblCoverage.Left = 6.151389!
        Me.lblCoverage.Name = "lblCoverage"
        Me.lblCoverage.Style = "ddo-char-set: 0; text-align: right; vertical-align: middle; "
        Me.lblCoverage.Text = Nothing
        Me.lblCoverage.Top = 3.149306!
        Me.lblCoverage.Width = 0.5909723!
        '
        'lblApprovalRefund
        '
        Me.lblApprovalRefund.Border.BottomColor = System.Drawing.Color.Black
        Me.lblApprovalRefund.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalRefund.Border.LeftColor = System.Drawing.Color.Black
        Me.lblApprovalRefund.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalRefund.Border.RightColor = System.Drawing.Color.Black
        Me.lblApprovalRefund.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalRefund.Border.TopColor = System.Drawing.Color.Black
        Me.lblApprovalRefund.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalRefund.Height = 0.1965278!
        Me.lblApprovalRefund.HyperLink = Nothing
        Me.lblApprovalRefund.Left = 6.151389!
        Me.lblApprovalRefund.Name = "lblApprovalRefund"
        Me.lblApprovalRefund.Style = "ddo-char-set: 0; text-align: right; vertical-align: middle; "
        Me.lblApprovalRefund.Text = Nothing
        Me.lblApprovalRefund.Top = 3.395833!
        Me.lblApprovalRefund.Width = 0.7875!
        '
        'lblAdditionalApprovalRefund
        '
        Me.lblAdditionalApprovalRefund.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAdditionalApprovalRefund.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAdditionalApprovalRefund.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAdditionalApprovalRefund.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAdditionalApprovalRefund.Border.RightColor = System.Drawing.Color.Black
        Me.lblAdditionalApprovalRefund.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAdditionalApprovalRefund.Border.TopColor = System.Drawing.Color.Black
        Me.lblAdditionalApprovalRefund.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAdditionalApprovalRefund.Height = 0.1972222!
        Me.lblAdditionalApprovalRefund.HyperLink = Nothing
        Me.lblAdditionalApprovalRefund.Left = 6.151389!
        Me.lblAdditionalApprovalRefund.Name = "lblAdditionalApprovalRefund"
        Me.lblAdditionalApprovalRefund.Style = "ddo-char-set: 0; text-align: right; vertical-align: middle; "
        Me.lblAdditionalApprovalRefund.Text = Nothing
        Me.lblAdditionalApprovalRefund.Top = 3.641667!
        Me.lblAdditionalApprovalRefund.Width = 0.7875!
        '
        'Shape10
        '
        Me.Shape10.BackColor = System.Drawing.Color.White
        Me.Shape10.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape10.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape10.Border.RightColor = System.Drawing.Color.Black
        Me.Shape10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape10.Border.TopColor = System.Drawing.Color.Black
        Me.Shape10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape10.Height = 0.1479167!
        Me.Shape10.Left = 3.690972!
        Me.Shape10.Name = "Shape10"
        Me.Shape10.RoundingRadius = 10.0!
        Me.Shape10.Top = 4.379861!
        Me.Shape10.Width = 0.1965278!
        '
        'Shape11
        '
        Me.Shape11.BackColor = System.Drawing.Color.White
        Me.Shape11.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape11.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape11.Border.RightColor = System.Drawing.Color.Black
        Me.Shape11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape11.Border.TopColor = System.Drawing.Color.Black
        Me.Shape11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape11.Height = 0.1479167!
        Me.Shape11.Left = 3.297222!
        Me.Shape11.Name = "Shape11"
        Me.Shape11.RoundingRadius = 10.0!
        Me.Shape11.Top = 4.379861!
        Me.Shape11.Width = 0.1965278!
        '
        'Label100
        '
        Me.Label100.Border.BottomColor = System.Drawing.Color.Black
        Me.Label100.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label100.Border.LeftColor = System.Drawing.Color.Black
        Me.Label100.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label100.Border.RightColor = System.Drawing.Color.Black
        Me.Label100.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label100.Border.TopColor = System.Drawing.Color.Black
        Me.Label100.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label100.Height = 0.1479167!
        Me.Label100.HyperLink = Nothing
        Me.Label100.Left = 0.2951389!
        Me.Label100.Name = "Label100"
        Me.Label100.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label100.Text = "Er oppgjøret et deloppgjør?"
        Me.Label100.Top = 4.379861!
        Me.Label100.Width = 1.96875!
        '
        'imgPartialClaimYes
        '
        Me.imgPartialClaimYes.Border.BottomColor = System.Drawing.Color.Black
        Me.imgPartialClaimYes.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgPartialClaimYes.Border.LeftColor = System.Drawing.Color.Black
        Me.imgPartialClaimYes.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgPartialClaimYes.Border.RightColor = System.Drawing.Color.Black
        Me.imgPartialClaimYes.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgPartialClaimYes.Border.TopColor = System.Drawing.Color.Black
        Me.imgPartialClaimYes.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgPartialClaimYes.Height = 0.1479167!
        Me.imgPartialClaimYes.HyperLink = Nothing
        Me.imgPartialClaimYes.Image = CType(resources.GetObject("imgPartialClaimYes.Image"), System.Drawing.Image)
        Me.imgPartialClaimYes.ImageData = CType(resources.GetObject("imgPartialClaimYes.ImageData"), System.IO.Stream)
        Me.imgPartialClaimYes.Left = 3.297222!
        Me.imgPartialClaimYes.LineColor = System.Drawing.Color.Black
        Me.imgPartialClaimYes.LineWeight = 1.0!
        Me.imgPartialClaimYes.Name = "imgPartialClaimYes"
        Me.imgPartialClaimYes.Top = 4.379861!
        Me.imgPartialClaimYes.Visible = False
        Me.imgPartialClaimYes.Width = 0.1965278!
        '
        'Label101
        '
        Me.Label101.Border.BottomColor = System.Drawing.Color.Black
        Me.Label101.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label101.Border.LeftColor = System.Drawing.Color.Black
        Me.Label101.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label101.Border.RightColor = System.Drawing.Color.Black
        Me.Label101.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label101.Border.TopColor = System.Drawing.Color.Black
        Me.Label101.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label101.Height = 0.1479167!
        Me.Label101.HyperLink = Nothing
        Me.Label101.Left = 3.297222!
        Me.Label101.Name = "Label101"
        Me.Label101.Style = "font-size: 8pt; "
        Me.Label101.Text = "Ja"
        Me.Label101.Top = 4.231945!
        Me.Label101.Width = 0.1965278!
        '
        'Label102
        '
        Me.Label102.Border.BottomColor = System.Drawing.Color.Black
        Me.Label102.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label102.Border.LeftColor = System.Drawing.Color.Black
        Me.Label102.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label102.Border.RightColor = System.Drawing.Color.Black
        Me.Label102.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label102.Border.TopColor = System.Drawing.Color.Black
        Me.Label102.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label102.Height = 0.1479167!
        Me.Label102.HyperLink = Nothing
        Me.Label102.Left = 3.690972!
        Me.Label102.Name = "Label102"
        Me.Label102.Style = "font-size: 8pt; "
        Me.Label102.Text = "Nei"
        Me.Label102.Top = 4.231945!
        Me.Label102.Width = 0.2458333!
        '
        'imgPartialClaimNo
        '
        Me.imgPartialClaimNo.Border.BottomColor = System.Drawing.Color.Black
        Me.imgPartialClaimNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgPartialClaimNo.Border.LeftColor = System.Drawing.Color.Black
        Me.imgPartialClaimNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgPartialClaimNo.Border.RightColor = System.Drawing.Color.Black
        Me.imgPartialClaimNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgPartialClaimNo.Border.TopColor = System.Drawing.Color.Black
        Me.imgPartialClaimNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgPartialClaimNo.Height = 0.1479167!
        Me.imgPartialClaimNo.HyperLink = Nothing
        Me.imgPartialClaimNo.Image = CType(resources.GetObject("imgPartialClaimNo.Image"), System.Drawing.Image)
        Me.imgPartialClaimNo.ImageData = CType(resources.GetObject("imgPartialClaimNo.ImageData"), System.IO.Stream)
        Me.imgPartialClaimNo.Left = 3.690972!
        Me.imgPartialClaimNo.LineColor = System.Drawing.Color.Black
        Me.imgPartialClaimNo.LineWeight = 1.0!
        Me.imgPartialClaimNo.Name = "imgPartialClaimNo"
        Me.imgPartialClaimNo.Top = 4.379861!
        Me.imgPartialClaimNo.Visible = False
        Me.imgPartialClaimNo.Width = 0.1965278!
        '
        'Line214
        '
        Me.Line214.Border.BottomColor = System.Drawing.Color.Black
        Me.Line214.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line214.Border.LeftColor = System.Drawing.Color.Black
        Me.Line214.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line214.Border.RightColor = System.Drawing.Color.Black
        Me.Line214.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line214.Border.TopColor = System.Drawing.Color.Black
        Me.Line214.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line214.Height = 0.0!
        Me.Line214.Left = 0.2458333!
        Me.Line214.LineWeight = 1.0!
        Me.Line214.Name = "Line214"
        Me.Line214.Top = 4.231945!
        Me.Line214.Width = 6.988194!
        Me.Line214.X1 = 0.2458333!
        Me.Line214.X2 = 7.234028!
        Me.Line214.Y1 = 4.231945!
        Me.Line214.Y2 = 4.231945!
        '
        'Label103
        '
        Me.Label103.Border.BottomColor = System.Drawing.Color.Black
        Me.Label103.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label103.Border.LeftColor = System.Drawing.Color.Black
        Me.Label103.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label103.Border.RightColor = System.Drawing.Color.Black
        Me.Label103.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label103.Border.TopColor = System.Drawing.Color.Black
        Me.Label103.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label103.Height = 0.1972222!
        Me.Label103.HyperLink = Nothing
        Me.Label103.Left = 0.2951389!
        Me.Label103.Name = "Label103"
        Me.Label103.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label103.Text = "Tidligere fakturert til oppgjørskontoret/trygdekontoret"
        Me.Label103.Top = 4.625694!
        Me.Label103.Width = 2.657639!
        '
        'Label104
        '
        Me.Label104.Border.BottomColor = System.Drawing.Color.Black
        Me.Label104.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label104.Border.LeftColor = System.Drawing.Color.Black
        Me.Label104.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label104.Border.RightColor = System.Drawing.Color.Black
        Me.Label104.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label104.Border.TopColor = System.Drawing.Color.Black
        Me.Label104.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label104.Height = 0.1972222!
        Me.Label104.HyperLink = Nothing
        Me.Label104.Left = 3.100694!
        Me.Label104.Name = "Label104"
        Me.Label104.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label104.Text = "kr"
        Me.Label104.Top = 4.625694!
        Me.Label104.Width = 0.1965278!
        '
        'Line36
        '
        Me.Line36.Border.BottomColor = System.Drawing.Color.Black
        Me.Line36.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line36.Border.LeftColor = System.Drawing.Color.Black
        Me.Line36.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line36.Border.RightColor = System.Drawing.Color.Black
        Me.Line36.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line36.Border.TopColor = System.Drawing.Color.Black
        Me.Line36.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line36.Height = 0.0!
        Me.Line36.Left = 0.2458333!
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.Top = 9.350695!
        Me.Line36.Width = 6.988194!
        Me.Line36.X1 = 0.2458333!
        Me.Line36.X2 = 7.234028!
        Me.Line36.Y1 = 9.350695!
        Me.Line36.Y2 = 9.350695!
        '
        'Label106
        '
        Me.Label106.Border.BottomColor = System.Drawing.Color.Black
        Me.Label106.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label106.Border.LeftColor = System.Drawing.Color.Black
        Me.Label106.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label106.Border.RightColor = System.Drawing.Color.Black
        Me.Label106.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label106.Border.TopColor = System.Drawing.Color.Black
        Me.Label106.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label106.Height = 0.1972222!
        Me.Label106.HyperLink = Nothing
        Me.Label106.Left = 4.724306!
        Me.Label106.Name = "Label106"
        Me.Label106.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label106.Text = "Oppgjøret er deloppgjør nr."
        Me.Label106.Top = 4.379861!
        Me.Label106.Width = 1.427083!
        '
        'lblPartialClaimNumber
        '
        Me.lblPartialClaimNumber.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPartialClaimNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPartialClaimNumber.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPartialClaimNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPartialClaimNumber.Border.RightColor = System.Drawing.Color.Black
        Me.lblPartialClaimNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPartialClaimNumber.Border.TopColor = System.Drawing.Color.Black
        Me.lblPartialClaimNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPartialClaimNumber.Height = 0.1972222!
        Me.lblPartialClaimNumber.HyperLink = Nothing
        Me.lblPartialClaimNumber.Left = 6.200695!
        Me.lblPartialClaimNumber.Name = "lblPartialClaimNumber"
        Me.lblPartialClaimNumber.Style = "ddo-char-set: 0; text-align: right; vertical-align: middle; "
        Me.lblPartialClaimNumber.Text = Nothing
        Me.lblPartialClaimNumber.Top = 4.379861!
        Me.lblPartialClaimNumber.Width = 0.7875!
        '
        'Label108
        '
        Me.Label108.Border.BottomColor = System.Drawing.Color.Black
        Me.Label108.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label108.Border.LeftColor = System.Drawing.Color.Black
        Me.Label108.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label108.Border.RightColor = System.Drawing.Color.Black
        Me.Label108.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label108.Border.TopColor = System.Drawing.Color.Black
        Me.Label108.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label108.Height = 0.2958333!
        Me.Label108.HyperLink = Nothing
        Me.Label108.Left = 4.724306!
        Me.Label108.Name = "Label108"
        Me.Label108.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label108.Text = "Måned og år for fakturering av forrige deloppgjør"
        Me.Label108.Top = 4.625694!
        Me.Label108.Width = 1.427083!
        '
        'lblPrevInvoiceYear2
        '
        Me.lblPrevInvoiceYear2.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear2.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear2.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear2.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear2.Height = 0.1972222!
        Me.lblPrevInvoiceYear2.HyperLink = Nothing
        Me.lblPrevInvoiceYear2.Left = 6.791667!
        Me.lblPrevInvoiceYear2.Name = "lblPrevInvoiceYear2"
        Me.lblPrevInvoiceYear2.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblPrevInvoiceYear2.Text = Nothing
        Me.lblPrevInvoiceYear2.Top = 4.625694!
        Me.lblPrevInvoiceYear2.Width = 0.1965278!
        '
        'lblPrevInvoiceYear1
        '
        Me.lblPrevInvoiceYear1.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear1.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear1.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear1.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceYear1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceYear1.Height = 0.1972222!
        Me.lblPrevInvoiceYear1.HyperLink = Nothing
        Me.lblPrevInvoiceYear1.Left = 6.594444!
        Me.lblPrevInvoiceYear1.Name = "lblPrevInvoiceYear1"
        Me.lblPrevInvoiceYear1.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblPrevInvoiceYear1.Text = Nothing
        Me.lblPrevInvoiceYear1.Top = 4.625694!
        Me.lblPrevInvoiceYear1.Width = 0.1972222!
        '
        'lblPrevInvoiceMonth2
        '
        Me.lblPrevInvoiceMonth2.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth2.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth2.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth2.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth2.Height = 0.1972222!
        Me.lblPrevInvoiceMonth2.HyperLink = Nothing
        Me.lblPrevInvoiceMonth2.Left = 6.397917!
        Me.lblPrevInvoiceMonth2.Name = "lblPrevInvoiceMonth2"
        Me.lblPrevInvoiceMonth2.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblPrevInvoiceMonth2.Text = Nothing
        Me.lblPrevInvoiceMonth2.Top = 4.625694!
        Me.lblPrevInvoiceMonth2.Width = 0.1965278!
        '
        'lblPrevInvoiceMonth1
        '
        Me.lblPrevInvoiceMonth1.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth1.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth1.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth1.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrevInvoiceMonth1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevInvoiceMonth1.Height = 0.1972222!
        Me.lblPrevInvoiceMonth1.HyperLink = Nothing
        Me.lblPrevInvoiceMonth1.Left = 6.200695!
        Me.lblPrevInvoiceMonth1.Name = "lblPrevInvoiceMonth1"
        Me.lblPrevInvoiceMonth1.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblPrevInvoiceMonth1.Text = Nothing
        Me.lblPrevInvoiceMonth1.Top = 4.625694!
        Me.lblPrevInvoiceMonth1.Width = 0.1972222!
        '
        'Line238
        '
        Me.Line238.Border.BottomColor = System.Drawing.Color.Black
        Me.Line238.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line238.Border.LeftColor = System.Drawing.Color.Black
        Me.Line238.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line238.Border.RightColor = System.Drawing.Color.Black
        Me.Line238.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line238.Border.TopColor = System.Drawing.Color.Black
        Me.Line238.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line238.Height = 0.1972232!
        Me.Line238.Left = 6.397917!
        Me.Line238.LineWeight = 1.0!
        Me.Line238.Name = "Line238"
        Me.Line238.Top = 4.625694!
        Me.Line238.Width = 0.0!
        Me.Line238.X1 = 6.397917!
        Me.Line238.X2 = 6.397917!
        Me.Line238.Y1 = 4.625694!
        Me.Line238.Y2 = 4.822917!
        '
        'Line239
        '
        Me.Line239.Border.BottomColor = System.Drawing.Color.Black
        Me.Line239.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line239.Border.LeftColor = System.Drawing.Color.Black
        Me.Line239.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line239.Border.RightColor = System.Drawing.Color.Black
        Me.Line239.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line239.Border.TopColor = System.Drawing.Color.Black
        Me.Line239.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line239.Height = 0.1972232!
        Me.Line239.Left = 6.594444!
        Me.Line239.LineWeight = 1.0!
        Me.Line239.Name = "Line239"
        Me.Line239.Top = 4.625694!
        Me.Line239.Width = 0.0!
        Me.Line239.X1 = 6.594444!
        Me.Line239.X2 = 6.594444!
        Me.Line239.Y1 = 4.625694!
        Me.Line239.Y2 = 4.822917!
        '
        'Line240
        '
        Me.Line240.Border.BottomColor = System.Drawing.Color.Black
        Me.Line240.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line240.Border.LeftColor = System.Drawing.Color.Black
        Me.Line240.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line240.Border.RightColor = System.Drawing.Color.Black
        Me.Line240.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line240.Border.TopColor = System.Drawing.Color.Black
        Me.Line240.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line240.Height = 0.1972232!
        Me.Line240.Left = 6.791667!
        Me.Line240.LineWeight = 1.0!
        Me.Line240.Name = "Line240"
        Me.Line240.Top = 4.625694!
        Me.Line240.Width = 0.0!
        Me.Line240.X1 = 6.791667!
        Me.Line240.X2 = 6.791667!
        Me.Line240.Y1 = 4.625694!
        Me.Line240.Y2 = 4.822917!
        '
        'Shape12
        '
        Me.Shape12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Shape12.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape12.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape12.Border.RightColor = System.Drawing.Color.Black
        Me.Shape12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape12.Border.TopColor = System.Drawing.Color.Black
        Me.Shape12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    End Sub

End Class
