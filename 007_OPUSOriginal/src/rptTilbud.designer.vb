Partial Public Class rptTilbud
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.

    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public txtText As DataDynamics.ActiveReports.RichTextBox
    Public Logo As DataDynamics.ActiveReports.Picture
    Public C1 As DataDynamics.ActiveReports.Label
    Public C2 As DataDynamics.ActiveReports.Label
    Public C3 As DataDynamics.ActiveReports.Label
    Public C4 As DataDynamics.ActiveReports.Label
    Public C5 As DataDynamics.ActiveReports.Label
    Public C6 As DataDynamics.ActiveReports.Label
    Public PNavn As DataDynamics.ActiveReports.Label
    Public PAdr1 As DataDynamics.ActiveReports.Label
    Public PAdr2 As DataDynamics.ActiveReports.Label
    Public PPost As DataDynamics.ActiveReports.Label
    Public PSted As DataDynamics.ActiveReports.Label
    Public lblPrintOutCaption As DataDynamics.ActiveReports.Label
    Public lblPrintOut As DataDynamics.ActiveReports.Label
    Public Label1 As DataDynamics.ActiveReports.Label
    Public lblHeader As DataDynamics.ActiveReports.Label
    Public lblProvider As DataDynamics.ActiveReports.Label

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptTilbud))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtText = New DataDynamics.ActiveReports.RichTextBox
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.C1 = New DataDynamics.ActiveReports.Label
        Me.C2 = New DataDynamics.ActiveReports.Label
        Me.C3 = New DataDynamics.ActiveReports.Label
        Me.C4 = New DataDynamics.ActiveReports.Label
        Me.C5 = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.PNavn = New DataDynamics.ActiveReports.Label
        Me.PAdr1 = New DataDynamics.ActiveReports.Label
        Me.PAdr2 = New DataDynamics.ActiveReports.Label
        Me.PPost = New DataDynamics.ActiveReports.Label
        Me.PSted = New DataDynamics.ActiveReports.Label
        Me.lblPrintOutCaption = New DataDynamics.ActiveReports.Label
        Me.lblPrintOut = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.lblProvider = New DataDynamics.ActiveReports.Label
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PSted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintOutCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtText, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.lblPrintOutCaption, Me.lblPrintOut, Me.Label1, Me.lblHeader, Me.lblProvider})
        Me.Detail.Height = 6.770833!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'txtText
        '
        Me.txtText.AutoReplaceFields = True
        Me.txtText.BackColor = System.Drawing.Color.Transparent
        Me.txtText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtText.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtText.ForeColor = System.Drawing.Color.Black
        Me.txtText.Location = CType(resources.GetObject("txtText.Location"), System.Drawing.PointF)
        Me.txtText.Name = "txtText"
        Me.txtText.RTF = resources.GetString("txtText.RTF")
        Me.txtText.SelectedText = ""
        Me.txtText.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtText.SelectionBullet = False
        Me.txtText.SelectionCharOffset = 0.0!
        Me.txtText.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtText.SelectionFont = New System.Drawing.Font("Arial", 10.0!)
        Me.txtText.SelectionHangingIndent = 0.0!
        Me.txtText.SelectionIndent = 0.0!
        Me.txtText.SelectionLength = 0
        Me.txtText.SelectionRightIndent = 0.0!
        Me.txtText.SelectionStart = 0
        Me.txtText.Size = New System.Drawing.SizeF(5.757639!, 2.608333!)
        '
        'Logo
        '
        Me.Logo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.HyperLink = Nothing
        Me.Logo.Image = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Location = CType(resources.GetObject("Logo.Location"), System.Drawing.PointF)
        Me.Logo.Name = "Logo"
        Me.Logo.Size = New System.Drawing.SizeF(0.7381945!, 0.9347222!)
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        '
        'C1
        '
        Me.C1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1.HyperLink = Nothing
        Me.C1.Location = CType(resources.GetObject("C1.Location"), System.Drawing.PointF)
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.SizeF(3.9375!, 0.1965278!)
        Me.C1.Text = Nothing
        '
        'C2
        '
        Me.C2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C2.HyperLink = Nothing
        Me.C2.Location = CType(resources.GetObject("C2.Location"), System.Drawing.PointF)
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.SizeF(2.608333!, 0.1972222!)
        Me.C2.Text = Nothing
        '
        'C3
        '
        Me.C3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C3.HyperLink = Nothing
        Me.C3.Location = CType(resources.GetObject("C3.Location"), System.Drawing.PointF)
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.SizeF(2.608333!, 0.1965278!)
        Me.C3.Text = Nothing
        '
        'C4
        '
        Me.C4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C4.HyperLink = Nothing
        Me.C4.Location = CType(resources.GetObject("C4.Location"), System.Drawing.PointF)
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.SizeF(2.608333!, 0.1972222!)
        Me.C4.Text = Nothing
        '
        'C5
        '
        Me.C5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C5.HyperLink = Nothing
        Me.C5.Location = CType(resources.GetObject("C5.Location"), System.Drawing.PointF)
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.SizeF(2.608333!, 0.1965278!)
        Me.C5.Text = Nothing
        '
        'C6
        '
        Me.C6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C6.HyperLink = Nothing
        Me.C6.Location = CType(resources.GetObject("C6.Location"), System.Drawing.PointF)
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.SizeF(2.608333!, 0.1972222!)
        Me.C6.Text = Nothing
        '
        'PNavn
        '
        Me.PNavn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PNavn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PNavn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PNavn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PNavn.DataField = "=FirstName + "" "" + LastName"
        Me.PNavn.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PNavn.HyperLink = Nothing
        Me.PNavn.Location = CType(resources.GetObject("PNavn.Location"), System.Drawing.PointF)
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Size = New System.Drawing.SizeF(2.706944!, 0.1771654!)
        Me.PNavn.Text = Nothing
        '
        'PAdr1
        '
        Me.PAdr1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr1.DataField = "Address1"
        Me.PAdr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAdr1.HyperLink = Nothing
        Me.PAdr1.Location = CType(resources.GetObject("PAdr1.Location"), System.Drawing.PointF)
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Size = New System.Drawing.SizeF(2.706944!, 0.1771654!)
        Me.PAdr1.Text = Nothing
        '
        'PAdr2
        '
        Me.PAdr2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr2.DataField = "Address2"
        Me.PAdr2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAdr2.HyperLink = Nothing
        Me.PAdr2.Location = CType(resources.GetObject("PAdr2.Location"), System.Drawing.PointF)
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Size = New System.Drawing.SizeF(2.706944!, 0.1771654!)
        Me.PAdr2.Text = Nothing
        '
        'PPost
        '
        Me.PPost.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PPost.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PPost.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PPost.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PPost.DataField = "PostalCode"
        Me.PPost.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPost.HyperLink = Nothing
        Me.PPost.Location = CType(resources.GetObject("PPost.Location"), System.Drawing.PointF)
        Me.PPost.Name = "PPost"
        Me.PPost.Size = New System.Drawing.SizeF(0.5902778!, 0.1771654!)
        Me.PPost.Text = Nothing
        '
        'PSted
        '
        Me.PSted.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PSted.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PSted.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PSted.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PSted.DataField = "City"
        Me.PSted.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PSted.HyperLink = Nothing
        Me.PSted.Location = CType(resources.GetObject("PSted.Location"), System.Drawing.PointF)
        Me.PSted.Name = "PSted"
        Me.PSted.Size = New System.Drawing.SizeF(2.116667!, 0.1771654!)
        Me.PSted.Text = Nothing
        '
        'lblPrintOutCaption
        '
        Me.lblPrintOutCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOutCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOutCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOutCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOutCaption.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintOutCaption.HyperLink = Nothing
        Me.lblPrintOutCaption.Location = CType(resources.GetObject("lblPrintOutCaption.Location"), System.Drawing.PointF)
        Me.lblPrintOutCaption.Name = "lblPrintOutCaption"
        Me.lblPrintOutCaption.Size = New System.Drawing.SizeF(0.9840278!, 0.1479167!)
        Me.lblPrintOutCaption.Text = "Dato:"
        '
        'lblPrintOut
        '
        Me.lblPrintOut.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOut.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOut.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOut.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOut.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintOut.HyperLink = Nothing
        Me.lblPrintOut.Location = CType(resources.GetObject("lblPrintOut.Location"), System.Drawing.PointF)
        Me.lblPrintOut.Name = "lblPrintOut"
        Me.lblPrintOut.Size = New System.Drawing.SizeF(1.377778!, 0.1479167!)
        Me.lblPrintOut.Text = Nothing
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(2.115972!, 0.1965278!)
        Me.Label1.Text = "Vennlig hilsen"
        '
        'lblHeader
        '
        Me.lblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.SizeF(3.395833!, 0.1972222!)
        Me.lblHeader.Text = Nothing
        '
        'lblProvider
        '
        Me.lblProvider.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblProvider.HyperLink = Nothing
        Me.lblProvider.Location = CType(resources.GetObject("lblProvider.Location"), System.Drawing.PointF)
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Size = New System.Drawing.SizeF(3.395833!, 0.1965278!)
        Me.lblProvider.Text = Nothing
        '
        'rptTilbud
        '
        Me.PageSettings.Margins.Bottom = 0.006944444!
        Me.PageSettings.Margins.Left = 0.4861111!
        Me.PageSettings.Margins.Right = 0.4861111!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 6.291667!
        Me.Sections.Add(Me.Detail)
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PSted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintOutCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProvider, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
