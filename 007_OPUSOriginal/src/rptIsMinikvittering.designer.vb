Partial Public Class rptIsMinikvittering
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public Label12 As DataDynamics.ActiveReports.Label = Nothing
    Public Logo As DataDynamics.ActiveReports.Picture = Nothing
    Public Label4 As DataDynamics.ActiveReports.Label = Nothing
    Public Label3 As DataDynamics.ActiveReports.Label = Nothing
    Public Dato As DataDynamics.ActiveReports.TextBox = Nothing
    Public C1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label1 As DataDynamics.ActiveReports.Label = Nothing
    Public KvittoNr As DataDynamics.ActiveReports.TextBox = Nothing
    Public fldKortInfo As DataDynamics.ActiveReports.TextBox = Nothing
    Public P1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public lKopia As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line7 As DataDynamics.ActiveReports.Line = Nothing
    Public dArvode As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line3 As DataDynamics.ActiveReports.Line = Nothing
    Public lblTannbehandling As DataDynamics.ActiveReports.Label = Nothing
    Public lblPatAvg As DataDynamics.ActiveReports.Label = Nothing
    Public Label17 As DataDynamics.ActiveReports.Label = Nothing
    Public Line4 As DataDynamics.ActiveReports.Line = Nothing
    Public Line5 As DataDynamics.ActiveReports.Line = Nothing

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptMinikvittering))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.dArvode = New DataDynamics.ActiveReports.TextBox
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.lblTannbehandling = New DataDynamics.ActiveReports.Label
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Dato = New DataDynamics.ActiveReports.TextBox
        Me.C1 = New DataDynamics.ActiveReports.TextBox
        Me.C2 = New DataDynamics.ActiveReports.TextBox
        Me.C3 = New DataDynamics.ActiveReports.TextBox
        Me.C4 = New DataDynamics.ActiveReports.TextBox
        Me.C5 = New DataDynamics.ActiveReports.TextBox
        Me.C6 = New DataDynamics.ActiveReports.TextBox
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.KvittoNr = New DataDynamics.ActiveReports.TextBox
        Me.fldKortInfo = New DataDynamics.ActiveReports.TextBox
        Me.P1 = New DataDynamics.ActiveReports.TextBox
        Me.P2 = New DataDynamics.ActiveReports.TextBox
        Me.P3 = New DataDynamics.ActiveReports.TextBox
        Me.P4 = New DataDynamics.ActiveReports.TextBox
        Me.C7 = New DataDynamics.ActiveReports.TextBox
        Me.lKopia = New DataDynamics.ActiveReports.TextBox
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.lblPatAvg = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        CType(Me.dArvode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTannbehandling, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KvittoNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fldKortInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lKopia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.CanShrink = True
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.dArvode, Me.Line3, Me.lblTannbehandling})
        Me.Detail.Height = 0.1979167!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'dArvode
        '
        Me.dArvode.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.dArvode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.dArvode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.dArvode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.dArvode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.dArvode.DistinctField = Nothing
        Me.dArvode.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.dArvode.Location = CType(resources.GetObject("dArvode.Location"), System.Drawing.PointF)
        Me.dArvode.Name = "dArvode"
        Me.dArvode.OutputFormat = Nothing
        Me.dArvode.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
        Me.dArvode.Text = Nothing
        Me.dArvode.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'Line3
        '
        Me.Line3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.0!
        Me.Line3.X2 = 3.002083!
        Me.Line3.Y1 = 0.1979167!
        Me.Line3.Y2 = 0.1979167!
        '
        'lblTannbehandling
        '
        Me.lblTannbehandling.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTannbehandling.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTannbehandling.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTannbehandling.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTannbehandling.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTannbehandling.HyperLink = Nothing
        Me.lblTannbehandling.Location = CType(resources.GetObject("lblTannbehandling.Location"), System.Drawing.PointF)
        Me.lblTannbehandling.Name = "lblTannbehandling"
        Me.lblTannbehandling.Size = New System.Drawing.SizeF(1.870139!, 0.1965278!)
        Me.lblTannbehandling.Text = Nothing
        Me.lblTannbehandling.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'PageHeader
        '
        Me.PageHeader.CanShrink = True
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label12, Me.Logo, Me.Label4, Me.Label3, Me.Dato, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.Label1, Me.KvittoNr, Me.fldKortInfo, Me.P1, Me.P2, Me.P3, Me.P4, Me.C7, Me.lKopia, Me.Line7})
        Me.PageHeader.Height = 5.177083!
        Me.PageHeader.Name = "PageHeader"
        '
        'Label12
        '
        Me.Label12.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Label12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label12.HyperLink = Nothing
        Me.Label12.Location = CType(resources.GetObject("Label12.Location"), System.Drawing.PointF)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.SizeF(0.6888889!, 0.1972222!)
        Me.Label12.Text = "Beløp"
        Me.Label12.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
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
        Me.Logo.Size = New System.Drawing.SizeF(0.6888889!, 0.8854167!)
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.SizeF(0.9347222!, 0.1653543!)
        Me.Label4.Text = "Kontant/Kort"
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.SizeF(0.9347222!, 0.1479167!)
        Me.Label3.Text = "Dato:"
        '
        'Dato
        '
        Me.Dato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Dato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Dato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Dato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Dato.DistinctField = Nothing
        Me.Dato.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dato.Location = CType(resources.GetObject("Dato.Location"), System.Drawing.PointF)
        Me.Dato.Name = "Dato"
        Me.Dato.OutputFormat = Nothing
        Me.Dato.Size = New System.Drawing.SizeF(0.9347222!, 0.1479167!)
        Me.Dato.Text = Nothing
        '
        'C1
        '
        Me.C1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.DistinctField = Nothing
        Me.C1.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1.Location = CType(resources.GetObject("C1.Location"), System.Drawing.PointF)
        Me.C1.MultiLine = False
        Me.C1.Name = "C1"
        Me.C1.OutputFormat = Nothing
        Me.C1.Size = New System.Drawing.SizeF(1.772222!, 0.1965278!)
        Me.C1.Text = Nothing
        '
        'C2
        '
        Me.C2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.DistinctField = Nothing
        Me.C2.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C2.Location = CType(resources.GetObject("C2.Location"), System.Drawing.PointF)
        Me.C2.MultiLine = False
        Me.C2.Name = "C2"
        Me.C2.OutputFormat = Nothing
        Me.C2.Size = New System.Drawing.SizeF(1.772222!, 0.1972222!)
        Me.C2.Text = Nothing
        '
        'C3
        '
        Me.C3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.DistinctField = Nothing
        Me.C3.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C3.Location = CType(resources.GetObject("C3.Location"), System.Drawing.PointF)
        Me.C3.MultiLine = False
        Me.C3.Name = "C3"
        Me.C3.OutputFormat = Nothing
        Me.C3.Size = New System.Drawing.SizeF(1.772222!, 0.1965278!)
        Me.C3.Text = Nothing
        '
        'C4
        '
        Me.C4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.DistinctField = Nothing
        Me.C4.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C4.Location = CType(resources.GetObject("C4.Location"), System.Drawing.PointF)
        Me.C4.MultiLine = False
        Me.C4.Name = "C4"
        Me.C4.OutputFormat = Nothing
        Me.C4.Size = New System.Drawing.SizeF(1.772222!, 0.1972222!)
        Me.C4.Text = Nothing
        '
        'C5
        '
        Me.C5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.DistinctField = Nothing
        Me.C5.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C5.Location = CType(resources.GetObject("C5.Location"), System.Drawing.PointF)
        Me.C5.MultiLine = False
        Me.C5.Name = "C5"
        Me.C5.OutputFormat = Nothing
        Me.C5.Size = New System.Drawing.SizeF(1.772222!, 0.1965278!)
        Me.C5.Text = Nothing
        '
        'C6
        '
        Me.C6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.DistinctField = Nothing
        Me.C6.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C6.Location = CType(resources.GetObject("C6.Location"), System.Drawing.PointF)
        Me.C6.MultiLine = False
        Me.C6.Name = "C6"
        Me.C6.OutputFormat = Nothing
        Me.C6.Size = New System.Drawing.SizeF(1.772222!, 0.1972222!)
        Me.C6.Text = Nothing
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(0.9527559!, 0.1653543!)
        Me.Label1.Text = "Kvitteringsnr:"
        '
        'KvittoNr
        '
        Me.KvittoNr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.KvittoNr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.KvittoNr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.KvittoNr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.KvittoNr.DistinctField = Nothing
        Me.KvittoNr.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KvittoNr.Location = CType(resources.GetObject("KvittoNr.Location"), System.Drawing.PointF)
        Me.KvittoNr.Name = "KvittoNr"
        Me.KvittoNr.OutputFormat = Nothing
        Me.KvittoNr.Size = New System.Drawing.SizeF(0.5909723!, 0.1653543!)
        Me.KvittoNr.Text = Nothing
        '
        'fldKortInfo
        '
        Me.fldKortInfo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldKortInfo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldKortInfo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldKortInfo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldKortInfo.CanShrink = True
        Me.fldKortInfo.DistinctField = Nothing
        Me.fldKortInfo.Font = New System.Drawing.Font("Courier New", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fldKortInfo.Location = CType(resources.GetObject("fldKortInfo.Location"), System.Drawing.PointF)
        Me.fldKortInfo.Name = "fldKortInfo"
        Me.fldKortInfo.OutputFormat = Nothing
        Me.fldKortInfo.Size = New System.Drawing.SizeF(2.657639!, 2.165278!)
        Me.fldKortInfo.Text = Nothing
        '
        'P1
        '
        Me.P1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P1.DistinctField = Nothing
        Me.P1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P1.Location = CType(resources.GetObject("P1.Location"), System.Drawing.PointF)
        Me.P1.Name = "P1"
        Me.P1.OutputFormat = Nothing
        Me.P1.Size = New System.Drawing.SizeF(2.608333!, 0.1965278!)
        Me.P1.Text = Nothing
        '
        'P2
        '
        Me.P2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P2.DistinctField = Nothing
        Me.P2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P2.Location = CType(resources.GetObject("P2.Location"), System.Drawing.PointF)
        Me.P2.Name = "P2"
        Me.P2.OutputFormat = Nothing
        Me.P2.Size = New System.Drawing.SizeF(2.608333!, 0.1972222!)
        Me.P2.Text = Nothing
        '
        'P3
        '
        Me.P3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P3.DistinctField = Nothing
        Me.P3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P3.Location = CType(resources.GetObject("P3.Location"), System.Drawing.PointF)
        Me.P3.Name = "P3"
        Me.P3.OutputFormat = Nothing
        Me.P3.Size = New System.Drawing.SizeF(2.608333!, 0.1965278!)
        Me.P3.Text = Nothing
        '
        'P4
        '
        Me.P4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P4.DistinctField = Nothing
        Me.P4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P4.Location = CType(resources.GetObject("P4.Location"), System.Drawing.PointF)
        Me.P4.Name = "P4"
        Me.P4.OutputFormat = Nothing
        Me.P4.Size = New System.Drawing.SizeF(2.608333!, 0.1972222!)
        Me.P4.Text = Nothing
        '
        'C7
        '
        Me.C7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.DistinctField = Nothing
        Me.C7.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C7.Location = CType(resources.GetObject("C7.Location"), System.Drawing.PointF)
        Me.C7.MultiLine = False
        Me.C7.Name = "C7"
        Me.C7.OutputFormat = Nothing
        Me.C7.Size = New System.Drawing.SizeF(1.772222!, 0.1965278!)
        Me.C7.Text = Nothing
        '
        'lKopia
        '
        Me.lKopia.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lKopia.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lKopia.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lKopia.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lKopia.DistinctField = Nothing
        Me.lKopia.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lKopia.Location = CType(resources.GetObject("lKopia.Location"), System.Drawing.PointF)
        Me.lKopia.Name = "lKopia"
        Me.lKopia.OutputFormat = Nothing
        Me.lKopia.Size = New System.Drawing.SizeF(0.5909723!, 0.1479167!)
        Me.lKopia.Text = "KOPI"
        Me.lKopia.Visible = False
        '
        'Line7
        '
        Me.Line7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.X1 = 0.0!
        Me.Line7.X2 = 2.804861!
        Me.Line7.Y1 = 5.167361!
        Me.Line7.Y2 = 5.167361!
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.Visible = False
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPatAvg, Me.Label17, Me.Line4, Me.Line5})
        Me.GroupFooter1.Height = 0.28125!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lblPatAvg
        '
        Me.lblPatAvg.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.lblPatAvg.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatAvg.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatAvg.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatAvg.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatAvg.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatAvg.HyperLink = Nothing
        Me.lblPatAvg.Location = CType(resources.GetObject("lblPatAvg.Location"), System.Drawing.PointF)
        Me.lblPatAvg.Name = "lblPatAvg"
        Me.lblPatAvg.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
        Me.lblPatAvg.Text = Nothing
        Me.lblPatAvg.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'Label17
        '
        Me.Label17.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.HyperLink = Nothing
        Me.Label17.Location = CType(resources.GetObject("Label17.Location"), System.Drawing.PointF)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.SizeF(1.230556!, 0.1965278!)
        Me.Label17.Text = "Total:"
        Me.Label17.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'Line4
        '
        Me.Line4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 0.0!
        Me.Line4.X2 = 2.732284!
        Me.Line4.Y1 = 0.25625!
        Me.Line4.Y2 = 0.25625!
        '
        'Line5
        '
        Me.Line5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.X1 = 0.0!
        Me.Line5.X2 = 2.732284!
        Me.Line5.Y1 = 0.0!
        Me.Line5.Y2 = 0.0!
        '
        'rptIsMinikvittering
        '
        Me.PageSettings.Margins.Bottom = 0.2083333!
        Me.PageSettings.Margins.Left = 0.03472222!
        Me.PageSettings.Margins.Right = 0.03472222!
        Me.PageSettings.Margins.Top = 0.03472222!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 2.73622!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.dArvode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTannbehandling, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KvittoNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fldKortInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lKopia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
