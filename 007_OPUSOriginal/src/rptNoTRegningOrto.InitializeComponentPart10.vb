Partial Public Class rptNoTRegningOrto

	Inherits DataDynamics.ActiveReports.ActiveReport


	Private Sub InitializeComponentPart10()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRegningOrto))
		Me.Shape12.Height = 0.39375!
		Me.Shape12.Left = 0.2458333!
		Me.Shape12.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
		Me.Shape12.Name = "Shape12"
		Me.Shape12.RoundingRadius = 10!
		Me.Shape12.Top = 5.216667!
		Me.Shape12.Width = 6.988194!
		Me.Line183.Border.BottomColor = System.Drawing.Color.Black
		Me.Line183.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line183.Border.LeftColor = System.Drawing.Color.Black
		Me.Line183.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line183.Border.RightColor = System.Drawing.Color.Black
		Me.Line183.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line183.Border.TopColor = System.Drawing.Color.Black
		Me.Line183.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line183.Height = 4.773611!
		Me.Line183.Left = 7.234028!
		Me.Line183.LineWeight = 1.0!
		Me.Line183.Name = "Line183"
		Me.Line183.Top = 5.216667!
		Me.Line183.Width = 0!
		Me.Line183.X1 = 7.234028!
		Me.Line183.X2 = 7.234028!
		Me.Line183.Y1 = 5.216667!
		Me.Line183.Y2 = 9.990278!
		Me.Line67.Border.BottomColor = System.Drawing.Color.Black
		Me.Line67.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line67.Border.LeftColor = System.Drawing.Color.Black
		Me.Line67.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line67.Border.RightColor = System.Drawing.Color.Black
		Me.Line67.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line67.Border.TopColor = System.Drawing.Color.Black
		Me.Line67.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line67.Height = 0!
		Me.Line67.Left = 0.2458333!
		Me.Line67.LineWeight = 1.0!
		Me.Line67.Name = "Line67"
		Me.Line67.Top = 5.610417!
		Me.Line67.Width = 6.988194!
		Me.Line67.X1 = 0.2458333!
		Me.Line67.X2 = 7.234028!
		Me.Line67.Y1 = 5.610417!
		Me.Line67.Y2 = 5.610417!
		Me.Shape13.BackColor = System.Drawing.Color.White
		Me.Shape13.Border.BottomColor = System.Drawing.Color.Black
		Me.Shape13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape13.Border.LeftColor = System.Drawing.Color.Black
		Me.Shape13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape13.Border.RightColor = System.Drawing.Color.Black
		Me.Shape13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape13.Border.TopColor = System.Drawing.Color.Black
		Me.Shape13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape13.Height = 0.1479167!
		Me.Shape13.Left = 1.624306!
		Me.Shape13.Name = "Shape13"
		Me.Shape13.RoundingRadius = 10!
		Me.Shape13.Top = 5.363889!
		Me.Shape13.Width = 0.1965278!
		Me.imgNoAssistant.Border.BottomColor = System.Drawing.Color.Black
		Me.imgNoAssistant.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.imgNoAssistant.Border.LeftColor = System.Drawing.Color.Black
		Me.imgNoAssistant.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.imgNoAssistant.Border.RightColor = System.Drawing.Color.Black
		Me.imgNoAssistant.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.imgNoAssistant.Border.TopColor = System.Drawing.Color.Black
		Me.imgNoAssistant.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.imgNoAssistant.Height = 0.1479167!
		Me.imgNoAssistant.HyperLink = Nothing
		Me.imgNoAssistant.Image = CType(resources.GetObject("imgNoAssistant.Image"), System.Drawing.Image)
		Me.imgNoAssistant.ImageData = CType(resources.GetObject("imgNoAssistant.ImageData"), System.IO.Stream)
		Me.imgNoAssistant.Left = 1.624306!
		Me.imgNoAssistant.LineColor = System.Drawing.Color.Black
		Me.imgNoAssistant.LineWeight = 1.0!
		Me.imgNoAssistant.Name = "imgNoAssistant"
		Me.imgNoAssistant.Top = 5.363889!
		Me.imgNoAssistant.Visible = False
		Me.imgNoAssistant.Width = 0.1965278!
		Me.Shape14.BackColor = System.Drawing.Color.White
		Me.Shape14.Border.BottomColor = System.Drawing.Color.Black
		Me.Shape14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape14.Border.LeftColor = System.Drawing.Color.Black
		Me.Shape14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape14.Border.RightColor = System.Drawing.Color.Black
		Me.Shape14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape14.Border.TopColor = System.Drawing.Color.Black
		Me.Shape14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape14.Height = 0.1479167!
		Me.Shape14.Left = 3.690972!
		Me.Shape14.Name = "Shape14"
		Me.Shape14.RoundingRadius = 10!
		Me.Shape14.Top = 5.363889!
		Me.Shape14.Width = 0.1965278!
		Me.imgOneAssistant.Border.BottomColor = System.Drawing.Color.Black
		Me.imgOneAssistant.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.imgOneAssistant.Border.LeftColor = System.Drawing.Color.Black
		Me.imgOneAssistant.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.imgOneAssistant.Border.RightColor = System.Drawing.Color.Black
		Me.imgOneAssistant.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.imgOneAssistant.Border.TopColor = System.Drawing.Color.Black
		Me.imgOneAssistant.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.imgOneAssistant.Height = 0.1479167!
		Me.imgOneAssistant.HyperLink = Nothing
		Me.imgOneAssistant.Image = CType(resources.GetObject("imgOneAssistant.Image"), System.Drawing.Image)
		Me.imgOneAssistant.ImageData = CType(resources.GetObject("imgOneAssistant.ImageData"), System.IO.Stream)
		Me.imgOneAssistant.Left = 3.690972!
		Me.imgOneAssistant.LineColor = System.Drawing.Color.Black
		Me.imgOneAssistant.LineWeight = 1.0!
		Me.imgOneAssistant.Name = "imgOneAssistant"
		Me.imgOneAssistant.Top = 5.363889!
		Me.imgOneAssistant.Visible = False
		Me.imgOneAssistant.Width = 0.1965278!
		Me.Shape15.BackColor = System.Drawing.Color.White
		Me.Shape15.Border.BottomColor = System.Drawing.Color.Black
		Me.Shape15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape15.Border.LeftColor = System.Drawing.Color.Black
		Me.Shape15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape15.Border.RightColor = System.Drawing.Color.Black
		Me.Shape15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape15.Border.TopColor = System.Drawing.Color.Black
		Me.Shape15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape15.Height = 0.1479167!
		Me.Shape15.Left = 5.511806!
		Me.Shape15.Name = "Shape15"
		Me.Shape15.RoundingRadius = 10!
		Me.Shape15.Top = 5.363889!
		Me.Shape15.Width = 0.1965278!
		Me.imgAdditionalAssistant.Border.BottomColor = System.Drawing.Color.Black
		Me.imgAdditionalAssistant.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.imgAdditionalAssistant.Border.LeftColor = System.Drawing.Color.Black
		Me.imgAdditionalAssistant.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.imgAdditionalAssistant.Border.RightColor = System.Drawing.Color.Black
		Me.imgAdditionalAssistant.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.imgAdditionalAssistant.Border.TopColor = System.Drawing.Color.Black
		Me.imgAdditionalAssistant.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.imgAdditionalAssistant.Height = 0.1479167!
		Me.imgAdditionalAssistant.HyperLink = Nothing
		Me.imgAdditionalAssistant.Image = CType(resources.GetObject("imgAdditionalAssistant.Image"), System.Drawing.Image)
		Me.imgAdditionalAssistant.ImageData = CType(resources.GetObject("imgAdditionalAssistant.ImageData"), System.IO.Stream)
		Me.imgAdditionalAssistant.Left = 5.511806!
		Me.imgAdditionalAssistant.LineColor = System.Drawing.Color.Black
		Me.imgAdditionalAssistant.LineWeight = 1.0!
		Me.imgAdditionalAssistant.Name = "imgAdditionalAssistant"
		Me.imgAdditionalAssistant.Top = 5.363889!
		Me.imgAdditionalAssistant.Visible = False
		Me.imgAdditionalAssistant.Width = 0.1965278!
		Me.Label113.Border.BottomColor = System.Drawing.Color.Black
		Me.Label113.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label113.Border.LeftColor = System.Drawing.Color.Black
		Me.Label113.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label113.Border.RightColor = System.Drawing.Color.Black
		Me.Label113.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label113.Border.TopColor = System.Drawing.Color.Black
		Me.Label113.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label113.Height = 0.1472222!
		Me.Label113.HyperLink = Nothing
		Me.Label113.Left = 0.2951389!
		Me.Label113.Name = "Label113"
		Me.Label113.Style = "font-size: 8pt; vertical-align: middle; "
		Me.Label113.Text = "Grunnlag for timehonorar"
		Me.Label113.Top = 5.216667!
		Me.Label113.Width = 1.476389!
		Me.Line242.Border.BottomColor = System.Drawing.Color.Black
		Me.Line242.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line242.Border.LeftColor = System.Drawing.Color.Black
		Me.Line242.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line242.Border.RightColor = System.Drawing.Color.Black
		Me.Line242.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line242.Border.TopColor = System.Drawing.Color.Black
		Me.Line242.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line242.Height = 0!
		Me.Line242.Left = 0.2458333!
		Me.Line242.LineWeight = 1.0!
		Me.Line242.Name = "Line242"
		Me.Line242.Top = 5.216667!
		Me.Line242.Width = 6.988194!
		Me.Line242.X1 = 0.2458333!
		Me.Line242.X2 = 7.234028!
		Me.Line242.Y1 = 5.216667!
		Me.Line242.Y2 = 5.216667!
		Me.Line182.Border.BottomColor = System.Drawing.Color.Black
		Me.Line182.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line182.Border.LeftColor = System.Drawing.Color.Black
		Me.Line182.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line182.Border.RightColor = System.Drawing.Color.Black
		Me.Line182.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line182.Border.TopColor = System.Drawing.Color.Black
		Me.Line182.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line182.Height = 4.773611!
		Me.Line182.Left = 0.2458333!
		Me.Line182.LineWeight = 1.0!
		Me.Line182.Name = "Line182"
		Me.Line182.Top = 5.216667!
		Me.Line182.Width = 0!
		Me.Line182.X1 = 0.2458333!
		Me.Line182.X2 = 0.2458333!
		Me.Line182.Y1 = 5.216667!
		Me.Line182.Y2 = 9.990278!
		Me.Label114.Border.BottomColor = System.Drawing.Color.Black
		Me.Label114.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label114.Border.LeftColor = System.Drawing.Color.Black
		Me.Label114.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label114.Border.RightColor = System.Drawing.Color.Black
		Me.Label114.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label114.Border.TopColor = System.Drawing.Color.Black
		Me.Label114.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label114.Height = 0.1479167!
		Me.Label114.HyperLink = Nothing
		Me.Label114.Left = 1.820833!
		Me.Label114.Name = "Label114"
		Me.Label114.Style = "font-size: 8pt; vertical-align: middle; "
		Me.Label114.Text = "Tannhelsesekretær ikke inkludert"
		Me.Label114.Top = 5.363889!
		Me.Label114.Width = 1.722222!
		Me.Label115.Border.BottomColor = System.Drawing.Color.Black
		Me.Label115.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label115.Border.LeftColor = System.Drawing.Color.Black
		Me.Label115.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label115.Border.RightColor = System.Drawing.Color.Black
		Me.Label115.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label115.Border.TopColor = System.Drawing.Color.Black
		Me.Label115.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label115.Height = 0.1479167!
		Me.Label115.HyperLink = Nothing
		Me.Label115.Left = 3.8875!
		Me.Label115.Name = "Label115"
		Me.Label115.Style = "font-size: 8pt; vertical-align: middle; "
		Me.Label115.Text = "Tannhelsesekretær inkludert"
		Me.Label115.Top = 5.363889!
		Me.Label115.Width = 1.476389!
		Me.Label116.Border.BottomColor = System.Drawing.Color.Black
		Me.Label116.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label116.Border.LeftColor = System.Drawing.Color.Black
		Me.Label116.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label116.Border.RightColor = System.Drawing.Color.Black
		Me.Label116.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label116.Border.TopColor = System.Drawing.Color.Black
		Me.Label116.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label116.Height = 0.1479167!
		Me.Label116.HyperLink = Nothing
		Me.Label116.Left = 5.708333!
		Me.Label116.Name = "Label116"
		Me.Label116.Style = "font-size: 8pt; vertical-align: middle; "
		Me.Label116.Text = "Én ekstra tannhelsesekretær"
		Me.Label116.Top = 5.363889!
		Me.Label116.Width = 1.476389!
		Me.Shape16.BackColor = System.Drawing.Color.White
		Me.Shape16.Border.BottomColor = System.Drawing.Color.Black
		Me.Shape16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape16.Border.LeftColor = System.Drawing.Color.Black
		Me.Shape16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape16.Border.RightColor = System.Drawing.Color.Black
		Me.Shape16.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape16.Border.TopColor = System.Drawing.Color.Black
		Me.Shape16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Shape16.Height = 0.1972222!
		Me.Shape16.Left = 3.297222!
		Me.Shape16.Name = "Shape16"
		Me.Shape16.RoundingRadius = 10!
		Me.Shape16.Top = 4.625694!
		Me.Shape16.Width = 0.7875!
		Me.lblPrevInvoiceAmount.Border.BottomColor = System.Drawing.Color.Black
		Me.lblPrevInvoiceAmount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblPrevInvoiceAmount.Border.LeftColor = System.Drawing.Color.Black
		Me.lblPrevInvoiceAmount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblPrevInvoiceAmount.Border.RightColor = System.Drawing.Color.Black
		Me.lblPrevInvoiceAmount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblPrevInvoiceAmount.Border.TopColor = System.Drawing.Color.Black
		Me.lblPrevInvoiceAmount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblPrevInvoiceAmount.Height = 0.1972222!
		Me.lblPrevInvoiceAmount.HyperLink = Nothing
		Me.lblPrevInvoiceAmount.Left = 3.297222!
		Me.lblPrevInvoiceAmount.Name = "lblPrevInvoiceAmount"
		Me.lblPrevInvoiceAmount.Style = "ddo-char-set: 0; text-align: right; vertical-align: middle; "
		Me.lblPrevInvoiceAmount.Text = Nothing
		Me.lblPrevInvoiceAmount.Top = 4.625694!
		Me.lblPrevInvoiceAmount.Width = 0.7875!
		Me.Line15.Border.BottomColor = System.Drawing.Color.Black
		Me.Line15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line15.Border.LeftColor = System.Drawing.Color.Black
		Me.Line15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line15.Border.RightColor = System.Drawing.Color.Black
		Me.Line15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line15.Border.TopColor = System.Drawing.Color.Black
		Me.Line15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line15.Height = 3.740278!
		Me.Line15.Left = 6.594444!
		Me.Line15.LineWeight = 1.0!
		Me.Line15.Name = "Line15"
		Me.Line15.Top = 5.610417!
		Me.Line15.Width = 0!
		Me.Line15.X1 = 6.594444!
		Me.Line15.X2 = 6.594444!
		Me.Line15.Y1 = 5.610417!
		Me.Line15.Y2 = 9.350695!
		Me.Line243.Border.BottomColor = System.Drawing.Color.Black
		Me.Line243.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line243.Border.LeftColor = System.Drawing.Color.Black
		Me.Line243.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line243.Border.RightColor = System.Drawing.Color.Black
		Me.Line243.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line243.Border.TopColor = System.Drawing.Color.Black
		Me.Line243.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line243.Height = 3.002083!
		Me.Line243.Left = 2.706944!
		Me.Line243.LineWeight = 1.0!
		Me.Line243.Name = "Line243"
		Me.Line243.Top = 5.610417!
		Me.Line243.Width = 0!
		Me.Line243.X1 = 2.706944!
		Me.Line243.X2 = 2.706944!
		Me.Line243.Y1 = 5.610417!
		Me.Line243.Y2 = 8.6125!
		Me.Line244.Border.BottomColor = System.Drawing.Color.Black
		Me.Line244.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line244.Border.LeftColor = System.Drawing.Color.Black
		Me.Line244.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line244.Border.RightColor = System.Drawing.Color.Black
		Me.Line244.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line244.Border.TopColor = System.Drawing.Color.Black
		Me.Line244.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line244.Height = 3.002083!
		Me.Line244.Left = 5.413195!
		Me.Line244.LineWeight = 1.0!
		Me.Line244.Name = "Line244"
		Me.Line244.Top = 5.610417!
		Me.Line244.Width = 0!
		Me.Line244.X1 = 5.413195!
		Me.Line244.X2 = 5.413195!
		Me.Line244.Y1 = 5.610417!
		Me.Line244.Y2 = 8.6125!
		Me.Line246.Border.BottomColor = System.Drawing.Color.Black
		Me.Line246.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line246.Border.LeftColor = System.Drawing.Color.Black
		Me.Line246.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line246.Border.RightColor = System.Drawing.Color.Black
		Me.Line246.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line246.Border.TopColor = System.Drawing.Color.Black
		Me.Line246.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line246.Height = 3.247917!
		Me.Line246.Left = 4.478472!
		Me.Line246.LineWeight = 1.0!
		Me.Line246.Name = "Line246"
		Me.Line246.Top = 5.610417!
		Me.Line246.Width = 0!
		Me.Line246.X1 = 4.478472!
		Me.Line246.X2 = 4.478472!
		Me.Line246.Y1 = 5.610417!
		Me.Line246.Y2 = 8.858334!
		Me.lblRemarkText.Border.BottomColor = System.Drawing.Color.Black
		Me.lblRemarkText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblRemarkText.Border.LeftColor = System.Drawing.Color.Black
		Me.lblRemarkText.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblRemarkText.Border.RightColor = System.Drawing.Color.Black
		Me.lblRemarkText.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblRemarkText.Border.TopColor = System.Drawing.Color.Black
		Me.lblRemarkText.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblRemarkText.Height = 0.5909723!
		Me.lblRemarkText.HyperLink = Nothing
		Me.lblRemarkText.Left = 0.9840278!
		Me.lblRemarkText.Name = "lblRemarkText"
		Me.lblRemarkText.Style = "ddo-char-set: 0; font-size: 9pt; "
		Me.lblRemarkText.Text = Nothing
		Me.lblRemarkText.Top = 9.399305!
		Me.lblRemarkText.Width = 6.25!
		Me.Line245.Border.BottomColor = System.Drawing.Color.Black
		Me.Line245.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line245.Border.LeftColor = System.Drawing.Color.Black
		Me.Line245.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line245.Border.RightColor = System.Drawing.Color.Black
		Me.Line245.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line245.Border.TopColor = System.Drawing.Color.Black
		Me.Line245.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line245.Height = 3.002083!
		Me.Line245.Left = 5.06875!
		Me.Line245.LineWeight = 1.0!
		Me.Line245.Name = "Line245"
		Me.Line245.Top = 5.610417!
		Me.Line245.Width = 0!
		Me.Line245.X1 = 5.06875!
		Me.Line245.X2 = 5.06875!
		Me.Line245.Y1 = 5.610417!
		Me.Line245.Y2 = 8.6125!
		Me.Line12.Border.BottomColor = System.Drawing.Color.Black
		Me.Line12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line12.Border.LeftColor = System.Drawing.Color.Black
		Me.Line12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line12.Border.RightColor = System.Drawing.Color.Black
		Me.Line12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line12.Border.TopColor = System.Drawing.Color.Black
		Me.Line12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line12.Height = 3.247917!
		Me.Line12.Left = 3.8875!
		Me.Line12.LineWeight = 1.0!
		Me.Line12.Name = "Line12"
		Me.Line12.Top = 5.610417!
		Me.Line12.Width = 0!
		Me.Line12.X1 = 3.8875!
		Me.Line12.X2 = 3.8875!
		Me.Line12.Y1 = 5.610417!
		Me.Line12.Y2 = 8.858334!
		Me.lblID.Border.BottomColor = System.Drawing.Color.Black
		Me.lblID.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblID.Border.LeftColor = System.Drawing.Color.Black
		Me.lblID.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblID.Border.RightColor = System.Drawing.Color.Black
		Me.lblID.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblID.Border.TopColor = System.Drawing.Color.Black
		Me.lblID.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblID.Height = 0.1770833!
		Me.lblID.HyperLink = Nothing
		Me.lblID.Left = 6.053472!
		Me.lblID.Name = "lblID"
		Me.lblID.Style = "text-align: right; font-size: 8pt; "
		Me.lblID.Text = Nothing
		Me.lblID.Top = 11.04167!
		Me.lblID.Width = 1.13125!
		Me.lblDentistPostalOffice.Border.BottomColor = System.Drawing.Color.Black
		Me.lblDentistPostalOffice.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblDentistPostalOffice.Border.LeftColor = System.Drawing.Color.Black
		Me.lblDentistPostalOffice.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblDentistPostalOffice.Border.RightColor = System.Drawing.Color.Black
		Me.lblDentistPostalOffice.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblDentistPostalOffice.Border.TopColor = System.Drawing.Color.Black
		Me.lblDentistPostalOffice.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.lblDentistPostalOffice.Height = 0.1479167!
		Me.lblDentistPostalOffice.HyperLink = Nothing
		Me.lblDentistPostalOffice.Left = 0.2952756!
		Me.lblDentistPostalOffice.Name = "lblDentistPostalOffice"
		Me.lblDentistPostalOffice.Style = "ddo-char-set: 0; font-size: 8.5pt; "
		Me.lblDentistPostalOffice.Text = Nothing
		Me.lblDentistPostalOffice.Top = 10.67913!
		Me.lblDentistPostalOffice.Width = 2.263779!
		Me.MasterReport = False
		Me.PageSettings.Margins.Bottom = 0.003472222!
		Me.PageSettings.Margins.Left = 0.3472222!
		Me.PageSettings.Margins.Right = 0.003472222!
		Me.PageSettings.Margins.Top = 0.01388889!
		Me.PageSettings.PaperHeight = 11.69!
		Me.PageSettings.PaperWidth = 8.27!
		Me.PrintWidth = 7.34375!
		Me.Sections.Add(Me.Detail)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" & _
						"-size: 10pt; color: Black; ", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "He" & _
						"ading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
		CType(Me.txtSumMinutes, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice13, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPrice14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial13, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMaterial14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount13, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCount14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes13, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtMinutes14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtTime3, System.ComponentModel.ISupportInitialize).EndInit()
	End Sub

End Class
