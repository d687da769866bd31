Partial Public Class rptNoTRegningOrto07
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRegningOrto07))
        Me.Label75.HyperLink = Nothing
        Me.Label75.Left = 0.25!
        Me.Label75.Name = "Label75"
        Me.Label75.Style = "background-color: #E0E0E0; font-size: 8pt; "
        Me.Label75.Text = Nothing
        Me.Label75.Top = 3.09375!
        Me.Label75.Width = 7.0!
        '
        'Shape21
        '
        Me.Shape21.BackColor = System.Drawing.Color.White
        Me.Shape21.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape21.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape21.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape21.Border.RightColor = System.Drawing.Color.Black
        Me.Shape21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape21.Border.TopColor = System.Drawing.Color.Black
        Me.Shape21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape21.Height = 0.1972222!
        Me.Shape21.Left = 6.25!
        Me.Shape21.Name = "Shape21"
        Me.Shape21.RoundingRadius = 10.0!
        Me.Shape21.Top = 3.21875!
        Me.Shape21.Width = 0.5909723!
        '
        'Shape19
        '
        Me.Shape19.BackColor = System.Drawing.Color.White
        Me.Shape19.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape19.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape19.Border.RightColor = System.Drawing.Color.Black
        Me.Shape19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape19.Border.TopColor = System.Drawing.Color.Black
        Me.Shape19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape19.Height = 0.1965278!
        Me.Shape19.Left = 2.708333!
        Me.Shape19.Name = "Shape19"
        Me.Shape19.RoundingRadius = 10.0!
        Me.Shape19.Top = 3.46875!
        Me.Shape19.Width = 1.180556!
        '
        'lblApprovalYear2
        '
        Me.lblApprovalYear2.Border.BottomColor = System.Drawing.Color.Black
        Me.lblApprovalYear2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalYear2.Border.LeftColor = System.Drawing.Color.Black
        Me.lblApprovalYear2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalYear2.Border.RightColor = System.Drawing.Color.Black
        Me.lblApprovalYear2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalYear2.Border.TopColor = System.Drawing.Color.Black
        Me.lblApprovalYear2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalYear2.Height = 0.1965278!
        Me.lblApprovalYear2.HyperLink = Nothing
        Me.lblApprovalYear2.Left = 3.6875!
        Me.lblApprovalYear2.Name = "lblApprovalYear2"
        Me.lblApprovalYear2.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblApprovalYear2.Text = Nothing
        Me.lblApprovalYear2.Top = 3.46875!
        Me.lblApprovalYear2.Width = 0.1965278!
        '
        'lblApprovalYear1
        '
        Me.lblApprovalYear1.Border.BottomColor = System.Drawing.Color.Black
        Me.lblApprovalYear1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalYear1.Border.LeftColor = System.Drawing.Color.Black
        Me.lblApprovalYear1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalYear1.Border.RightColor = System.Drawing.Color.Black
        Me.lblApprovalYear1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalYear1.Border.TopColor = System.Drawing.Color.Black
        Me.lblApprovalYear1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalYear1.Height = 0.1965278!
        Me.lblApprovalYear1.HyperLink = Nothing
        Me.lblApprovalYear1.Left = 3.489583!
        Me.lblApprovalYear1.Name = "lblApprovalYear1"
        Me.lblApprovalYear1.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblApprovalYear1.Text = Nothing
        Me.lblApprovalYear1.Top = 3.46875!
        Me.lblApprovalYear1.Width = 0.1972222!
        '
        'lblApprovalMonth2
        '
        Me.lblApprovalMonth2.Border.BottomColor = System.Drawing.Color.Black
        Me.lblApprovalMonth2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalMonth2.Border.LeftColor = System.Drawing.Color.Black
        Me.lblApprovalMonth2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalMonth2.Border.RightColor = System.Drawing.Color.Black
        Me.lblApprovalMonth2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalMonth2.Border.TopColor = System.Drawing.Color.Black
        Me.lblApprovalMonth2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalMonth2.Height = 0.1965278!
        Me.lblApprovalMonth2.HyperLink = Nothing
        Me.lblApprovalMonth2.Left = 3.302083!
        Me.lblApprovalMonth2.Name = "lblApprovalMonth2"
        Me.lblApprovalMonth2.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblApprovalMonth2.Text = Nothing
        Me.lblApprovalMonth2.Top = 3.46875!
        Me.lblApprovalMonth2.Width = 0.1965278!
        '
        'lblApprovalMonth1
        '
        Me.lblApprovalMonth1.Border.BottomColor = System.Drawing.Color.Black
        Me.lblApprovalMonth1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalMonth1.Border.LeftColor = System.Drawing.Color.Black
        Me.lblApprovalMonth1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalMonth1.Border.RightColor = System.Drawing.Color.Black
        Me.lblApprovalMonth1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalMonth1.Border.TopColor = System.Drawing.Color.Black
        Me.lblApprovalMonth1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalMonth1.Height = 0.1965278!
        Me.lblApprovalMonth1.HyperLink = Nothing
        Me.lblApprovalMonth1.Left = 3.104167!
        Me.lblApprovalMonth1.Name = "lblApprovalMonth1"
        Me.lblApprovalMonth1.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblApprovalMonth1.Text = Nothing
        Me.lblApprovalMonth1.Top = 3.46875!
        Me.lblApprovalMonth1.Width = 0.1965278!
        '
        'lblApprovalDay2
        '
        Me.lblApprovalDay2.Border.BottomColor = System.Drawing.Color.Black
        Me.lblApprovalDay2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalDay2.Border.LeftColor = System.Drawing.Color.Black
        Me.lblApprovalDay2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalDay2.Border.RightColor = System.Drawing.Color.Black
        Me.lblApprovalDay2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalDay2.Border.TopColor = System.Drawing.Color.Black
        Me.lblApprovalDay2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalDay2.Height = 0.1965278!
        Me.lblApprovalDay2.HyperLink = Nothing
        Me.lblApprovalDay2.Left = 2.90625!
        Me.lblApprovalDay2.Name = "lblApprovalDay2"
        Me.lblApprovalDay2.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblApprovalDay2.Text = Nothing
        Me.lblApprovalDay2.Top = 3.46875!
        Me.lblApprovalDay2.Width = 0.1972222!
        '
        'lblApprovalDay1
        '
        Me.lblApprovalDay1.Border.BottomColor = System.Drawing.Color.Black
        Me.lblApprovalDay1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalDay1.Border.LeftColor = System.Drawing.Color.Black
        Me.lblApprovalDay1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalDay1.Border.RightColor = System.Drawing.Color.Black
        Me.lblApprovalDay1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalDay1.Border.TopColor = System.Drawing.Color.Black
        Me.lblApprovalDay1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblApprovalDay1.Height = 0.1965278!
        Me.lblApprovalDay1.HyperLink = Nothing
        Me.lblApprovalDay1.Left = 2.708333!
        Me.lblApprovalDay1.Name = "lblApprovalDay1"
        Me.lblApprovalDay1.Style = "ddo-char-set: 0; text-align: center; vertical-align: middle; "
        Me.lblApprovalDay1.Text = Nothing
        Me.lblApprovalDay1.Top = 3.46875!
        Me.lblApprovalDay1.Width = 0.1965278!
        '
        'Shape3
        '
        Me.Shape3.BackColor = System.Drawing.Color.White
        Me.Shape3.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape3.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape3.Border.RightColor = System.Drawing.Color.Black
        Me.Shape3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape3.Border.TopColor = System.Drawing.Color.Black
        Me.Shape3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape3.Height = 0.1479167!
        Me.Shape3.Left = 2.71875!
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RoundingRadius = 10.0!
        Me.Shape3.Top = 3.260417!
        Me.Shape3.Width = 0.1965278!
        '
        'imgApprovalYes
        '
        Me.imgApprovalYes.Border.BottomColor = System.Drawing.Color.Black
        Me.imgApprovalYes.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgApprovalYes.Border.LeftColor = System.Drawing.Color.Black
        Me.imgApprovalYes.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgApprovalYes.Border.RightColor = System.Drawing.Color.Black
        Me.imgApprovalYes.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgApprovalYes.Border.TopColor = System.Drawing.Color.Black
        Me.imgApprovalYes.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgApprovalYes.Height = 0.1479167!
        Me.imgApprovalYes.HyperLink = Nothing
        Me.imgApprovalYes.Image = CType(resources.GetObject("imgApprovalYes.Image"), System.Drawing.Image)
        Me.imgApprovalYes.ImageData = CType(resources.GetObject("imgApprovalYes.ImageData"), System.IO.Stream)
        Me.imgApprovalYes.Left = 2.71875!
        Me.imgApprovalYes.LineColor = System.Drawing.Color.Black
        Me.imgApprovalYes.LineWeight = 1.0!
        Me.imgApprovalYes.Name = "imgApprovalYes"
        Me.imgApprovalYes.Top = 3.260417!
        Me.imgApprovalYes.Visible = False
        Me.imgApprovalYes.Width = 0.1965278!
        '
        'Line173
        '
        Me.Line173.Border.BottomColor = System.Drawing.Color.Black
        Me.Line173.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line173.Border.LeftColor = System.Drawing.Color.Black
        Me.Line173.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line173.Border.RightColor = System.Drawing.Color.Black
        Me.Line173.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line173.Border.TopColor = System.Drawing.Color.Black
        Me.Line173.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line173.Height = 0.75!
        Me.Line173.Left = 0.25!
        Me.Line173.LineWeight = 1.0!
        Me.Line173.Name = "Line173"
        Me.Line173.Top = 3.09375!
        Me.Line173.Width = 0.0!
        Me.Line173.X1 = 0.25!
        Me.Line173.X2 = 0.25!
        Me.Line173.Y1 = 3.09375!
        Me.Line173.Y2 = 3.84375!
        '
        'Line174
        '
        Me.Line174.Border.BottomColor = System.Drawing.Color.Black
        Me.Line174.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line174.Border.LeftColor = System.Drawing.Color.Black
        Me.Line174.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line174.Border.RightColor = System.Drawing.Color.Black
        Me.Line174.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line174.Border.TopColor = System.Drawing.Color.Black
        Me.Line174.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line174.Height = 0.75!
        Me.Line174.Left = 7.25!
        Me.Line174.LineWeight = 1.0!
        Me.Line174.Name = "Line174"
        Me.Line174.Top = 3.09375!
        Me.Line174.Width = 0.0!
        Me.Line174.X1 = 7.25!
        Me.Line174.X2 = 7.25!
        Me.Line174.Y1 = 3.09375!
        Me.Line174.Y2 = 3.84375!
        '
        'Label51
        '
        Me.Label51.Border.BottomColor = System.Drawing.Color.Black
        Me.Label51.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label51.Border.LeftColor = System.Drawing.Color.Black
        Me.Label51.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label51.Border.RightColor = System.Drawing.Color.Black
        Me.Label51.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label51.Border.TopColor = System.Drawing.Color.Black
        Me.Label51.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label51.Height = 0.1875!
        Me.Label51.HyperLink = Nothing
        Me.Label51.Left = 0.25!
        Me.Label51.Name = "Label51"
        Me.Label51.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.Label51.Text = "3 Forhåndstilsagn"
        Me.Label51.Top = 2.90625!
        Me.Label51.Width = 6.9375!
        '
        'Line175
        '
        Me.Line175.Border.BottomColor = System.Drawing.Color.Black
        Me.Line175.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line175.Border.LeftColor = System.Drawing.Color.Black
        Me.Line175.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line175.Border.RightColor = System.Drawing.Color.Black
        Me.Line175.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line175.Border.TopColor = System.Drawing.Color.Black
        Me.Line175.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line175.Height = 0.0!
        Me.Line175.Left = 0.25!
        Me.Line175.LineWeight = 1.0!
        Me.Line175.Name = "Line175"
        Me.Line175.Top = 3.84375!
        Me.Line175.Width = 7.0!
        Me.Line175.X1 = 0.25!
        Me.Line175.X2 = 7.25!
        Me.Line175.Y1 = 3.84375!
        Me.Line175.Y2 = 3.84375!
        '
        'Label76
        '
        Me.Label76.Border.BottomColor = System.Drawing.Color.Black
        Me.Label76.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label76.Border.LeftColor = System.Drawing.Color.Black
        Me.Label76.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label76.Border.RightColor = System.Drawing.Color.Black
        Me.Label76.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label76.Border.TopColor = System.Drawing.Color.Black
        Me.Label76.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label76.Height = 0.1472222!
        Me.Label76.HyperLink = Nothing
        Me.Label76.Left = 2.75!
        Me.Label76.Name = "Label76"
        Me.Label76.Style = "font-size: 8pt; "
        Me.Label76.Text = "Ja"
        Me.Label76.Top = 3.114583!
        Me.Label76.Width = 0.1965278!
        '
        'Label77
        '
        Me.Label77.Border.BottomColor = System.Drawing.Color.Black
        Me.Label77.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label77.Border.LeftColor = System.Drawing.Color.Black
        Me.Label77.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label77.Border.RightColor = System.Drawing.Color.Black
        Me.Label77.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label77.Border.TopColor = System.Drawing.Color.Black
        Me.Label77.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label77.Height = 0.125!
        Me.Label77.HyperLink = Nothing
        Me.Label77.Left = 3.125!
        Me.Label77.Name = "Label77"
        Me.Label77.Style = "font-size: 8pt; "
        Me.Label77.Text = "Ikke aktuell"
        Me.Label77.Top = 3.114583!
        Me.Label77.Width = 0.625!
        '
        'Shape9
        '
        Me.Shape9.BackColor = System.Drawing.Color.White
        Me.Shape9.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape9.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape9.Border.RightColor = System.Drawing.Color.Black
        Me.Shape9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape9.Border.TopColor = System.Drawing.Color.Black
        Me.Shape9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape9.Height = 0.1479167!
        Me.Shape9.Left = 3.114583!
        Me.Shape9.Name = "Shape9"
        Me.Shape9.RoundingRadius = 10.0!
        Me.Shape9.Top = 3.260417!
        Me.Shape9.Width = 0.1965278!
        '
        'imgApprovalNo
        '
        Me.imgApprovalNo.Border.BottomColor = System.Drawing.Color.Black
        Me.imgApprovalNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgApprovalNo.Border.LeftColor = System.Drawing.Color.Black
        Me.imgApprovalNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgApprovalNo.Border.RightColor = System.Drawing.Color.Black
        Me.imgApprovalNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgApprovalNo.Border.TopColor = System.Drawing.Color.Black
        Me.imgApprovalNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgApprovalNo.Height = 0.1479167!
        Me.imgApprovalNo.HyperLink = Nothing
        Me.imgApprovalNo.Image = CType(resources.GetObject("imgApprovalNo.Image"), System.Drawing.Image)
        Me.imgApprovalNo.ImageData = CType(resources.GetObject("imgApprovalNo.ImageData"), System.IO.Stream)
        Me.imgApprovalNo.Left = 3.114583!
        Me.imgApprovalNo.LineColor = System.Drawing.Color.Black
        Me.imgApprovalNo.LineWeight = 1.0!
        Me.imgApprovalNo.Name = "imgApprovalNo"
        Me.imgApprovalNo.Top = 3.260417!
        Me.imgApprovalNo.Visible = False
        Me.imgApprovalNo.Width = 0.1965278!
        '
        'Label78
        '
        Me.Label78.Border.BottomColor = System.Drawing.Color.Black
        Me.Label78.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label78.Border.LeftColor = System.Drawing.Color.Black
        Me.Label78.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label78.Border.RightColor = System.Drawing.Color.Black
        Me.Label78.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label78.Border.TopColor = System.Drawing.Color.Black
        Me.Label78.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label78.Height = 0.1965278!
        Me.Label78.HyperLink = Nothing
        Me.Label78.Left = 0.2916667!
        Me.Label78.Name = "Label78"
        Me.Label78.Style = "font-size: 8pt; vertical-align: middle; "
        Me.Label78.Text = "Hvis ja - dato for vedtaket"
        Me.Label78.Top = 3.46875!
        Me.Label78.Width = 1.96875!
        '
        'Line195
        '
        Me.Line195.Border.BottomColor = System.Drawing.Color.Black
        Me.Line195.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line195.Border.LeftColor = System.Drawing.Color.Black
        Me.Line195.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line195.Border.RightColor = System.Drawing.Color.Black
        Me.Line195.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line195.Border.TopColor = System.Drawing.Color.Black
        Me.Line195.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line195.Height = 0.196527!
        Me.Line195.Left = 2.903472!
        Me.Line195.LineWeight = 1.0!
        Me.Line195.Name = "Line195"
        Me.Line195.Top = 3.46875!
        Me.Line195.Width = 0.0!
        Me.Line195.X1 = 2.903472!
        Me.Line195.X2 = 2.903472!
        Me.Line195.Y1 = 3.46875!
        Me.Line195.Y2 = 3.665277!
        '
        'Line196
        '
        Me.Line196.Border.BottomColor = System.Drawing.Color.Black
        Me.Line196.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line196.Border.LeftColor = System.Drawing.Color.Black
        Me.Line196.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line196.Border.RightColor = System.Drawing.Color.Black
        Me.Line196.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line196.Border.TopColor = System.Drawing.Color.Black
        Me.Line196.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line196.Height = 0.196527!
        Me.Line196.Left = 3.100694!
        Me.Line196.LineWeight = 1.0!
        Me.Line196.Name = "Line196"
        Me.Line196.Top = 3.46875!
        Me.Line196.Width = 0.0!
        Me.Line196.X1 = 3.100694!
        Me.Line196.X2 = 3.100694!
        Me.Line196.Y1 = 3.46875!
        Me.Line196.Y2 = 3.665277!
        '
        'Line197
        '
        Me.Line197.Border.BottomColor = System.Drawing.Color.Black
        Me.Line197.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line197.Border.LeftColor = System.Drawing.Color.Black
        Me.Line197.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line197.Border.RightColor = System.Drawing.Color.Black
        Me.Line197.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line197.Border.TopColor = System.Drawing.Color.Black
        Me.Line197.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line197.Height = 0.196527!
        Me.Line197.Left = 3.297222!
        Me.Line197.LineWeight = 1.0!
        Me.Line197.Name = "Line197"
        Me.Line197.Top = 3.46875!
        Me.Line197.Width = 0.0!
        Me.Line197.X1 = 3.297222!
        Me.Line197.X2 = 3.297222!
        Me.Line197.Y1 = 3.46875!
        Me.Line197.Y2 = 3.665277!
        '
        'Line198
        '
        Me.Line198.Border.BottomColor = System.Drawing.Color.Black
        Me.Line198.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line198.Border.LeftColor = System.Drawing.Color.Black
        Me.Line198.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line198.Border.RightColor = System.Drawing.Color.Black
        Me.Line198.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line198.Border.TopColor = System.Drawing.Color.Black
        Me.Line198.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line198.Height = 0.196527!
        Me.Line198.Left = 3.49375!
        Me.Line198.LineWeight = 1.0!
        Me.Line198.Name = "Line198"
        Me.Line198.Top = 3.46875!
        Me.Line198.Width = 0.0!
        Me.Line198.X1 = 3.49375!
        Me.Line198.X2 = 3.49375!
        Me.Line198.Y1 = 3.46875!
        Me.Line198.Y2 = 3.665277!
        '
        'Line199
        '
        Me.Line199.Border.BottomColor = System.Drawing.Color.Black
        Me.Line199.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line199.Border.LeftColor = System.Drawing.Color.Black
        Me.Line199.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line199.Border.RightColor = System.Drawing.Color.Black
        Me.Line199.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line199.Border.TopColor = System.Drawing.Color.Black
        Me.Line199.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line199.Height = 0.196527!
        Me.Line199.Left = 3.690972!
        Me.Line199.LineWeight = 1.0!
        Me.Line199.Name = "Line199"
        Me.Line199.Top = 3.46875!
        Me.Line199.Width = 0.0!
        Me.Line199.X1 = 3.690972!
        Me.Line199.X2 = 3.690972!
        Me.Line199.Y1 = 3.46875!
        Me.Line199.Y2 = 3.665277!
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
        Me.Label92.Left = 4.1875!
        Me.Label92.Name = "Label92"
        Me.Label92.Style = "font-size: 8pt; "
        Me.Label92.Text = "Dekningsgrad etter taktstene i «Regler for honorarberegning og oppgjør m.v.»:"
        Me.Label92.Top = 3.125!
        Me.Label92.Width = 1.968242!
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
        Me.Line171.Height = 0.002639055!
        Me.Line171.Left = 0.2458333!
        Me.Line171.LineWeight = 1.0!
        Me.Line171.Name = "Line171"
        Me.Line171.Top = 3.08!
        Me.Line171.Width = 7.004167!
        Me.Line171.X1 = 0.2458333!
        Me.Line171.X2 = 7.25!
        Me.Line171.Y1 = 3.082639!
        Me.Line171.Y2 = 3.08!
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
        Me.Label97.Left = 6.84375!
        Me.Label97.Name = "Label97"
        Me.Label97.Style = "text-align: center; font-size: 8pt; vertical-align: middle; "
        Me.Label97.Text = "%"
        Me.Label97.Top = 3.21875!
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
        Me.lblCoverage.Left = 6.25!
        Me.lblCoverage.Name = "lblCoverage"
        Me.lblCoverage.Style = "ddo-char-set: 0; text-align: right; vertical-align: middle; "
        Me.lblCoverage.Text = Nothing
        Me.lblCoverage.Top = 3.21875!
        Me.lblCoverage.Width = 0.5909723!
        '
        'lblDentistPostalOffice
        '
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
        Me.lblDentistPostalOffice.Left = 0.2829724!
        Me.lblDentistPostalOffice.Name = "lblDentistPostalOffice"
        Me.lblDentistPostalOffice.Style = "ddo-char-set: 0; font-size: 8.5pt; "
        Me.lblDentistPostalOffice.Text = Nothing
    End Sub

End Class
