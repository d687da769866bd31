<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptIsSlysavottordTR
    Inherits DataDynamics.ActiveReports.ActiveReport

    'Required by the Active Reports Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptIsSlysavottordTR))
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.Picture1 = New DataDynamics.ActiveReports.Picture
        Me.Shape2 = New DataDynamics.ActiveReports.Shape
        Me.Shape4 = New DataDynamics.ActiveReports.Shape
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.Shape3 = New DataDynamics.ActiveReports.Shape
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.artxt_4a = New DataDynamics.ActiveReports.TextBox
        Me.artxt_3a = New DataDynamics.ActiveReports.TextBox
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.artxt_1b = New DataDynamics.ActiveReports.TextBox
        Me.artxt_2c = New DataDynamics.ActiveReports.TextBox
        Me.artxt_3b = New DataDynamics.ActiveReports.TextBox
        Me.Shape5 = New DataDynamics.ActiveReports.Shape
        Me.artxt_1a = New DataDynamics.ActiveReports.TextBox
        Me.Line19 = New DataDynamics.ActiveReports.Line
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.artxt_2b = New DataDynamics.ActiveReports.TextBox
        Me.artxt_2a = New DataDynamics.ActiveReports.TextBox
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.archk_5c = New DataDynamics.ActiveReports.CheckBox
        Me.archk_5d = New DataDynamics.ActiveReports.CheckBox
        Me.archk_5e = New DataDynamics.ActiveReports.CheckBox
        Me.archk_5f = New DataDynamics.ActiveReports.CheckBox
        Me.archk_5g = New DataDynamics.ActiveReports.CheckBox
        Me.archk_5a = New DataDynamics.ActiveReports.CheckBox
        Me.archk_5b = New DataDynamics.ActiveReports.CheckBox
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Line17 = New DataDynamics.ActiveReports.Line
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.Line20 = New DataDynamics.ActiveReports.Line
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.artxt_4b = New DataDynamics.ActiveReports.TextBox
        Me.artxt_6 = New DataDynamics.ActiveReports.TextBox
        Me.artxt_7 = New DataDynamics.ActiveReports.TextBox
        Me.artxt_8 = New DataDynamics.ActiveReports.TextBox
        Me.artxt_9 = New DataDynamics.ActiveReports.TextBox
        Me.artxt_10 = New DataDynamics.ActiveReports.TextBox
        Me.artxt_11 = New DataDynamics.ActiveReports.TextBox
        Me.artxt_12 = New DataDynamics.ActiveReports.TextBox
        Me.artxt_13 = New DataDynamics.ActiveReports.TextBox
        Me.artxt_14 = New DataDynamics.ActiveReports.TextBox
        Me.artxt_15 = New DataDynamics.ActiveReports.TextBox
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.Label1 = New DataDynamics.ActiveReports.Label
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_4a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_3a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_1b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_2c, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_3b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_1a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_2b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_2a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.archk_5c, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.archk_5d, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.archk_5e, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.archk_5f, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.archk_5g, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.archk_5a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.archk_5b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_4b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxt_15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Picture1, Me.Shape2, Me.Shape4, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Line1, Me.Label31, Me.Label32})
        Me.PageHeader1.Height = 0.8976378!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'Picture1
        '
        Me.Picture1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.ImageData = CType(resources.GetObject("Picture1.ImageData"), System.IO.Stream)
        Me.Picture1.LineWeight = 0.0!
        Me.Picture1.Location = CType(resources.GetObject("Picture1.Location"), System.Drawing.PointF)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.SizeF(0.5433071!, 0.5120571!)
        '
        'Shape2
        '
        Me.Shape2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape2.Location = CType(resources.GetObject("Shape2.Location"), System.Drawing.PointF)
        Me.Shape2.Name = "Shape2"
        Me.Shape2.Size = New System.Drawing.SizeF(0.6354167!, 0.5625!)
        Me.Shape2.Style = DataDynamics.ActiveReports.ShapeType.RoundRect
        '
        'Shape4
        '
        Me.Shape4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape4.Location = CType(resources.GetObject("Shape4.Location"), System.Drawing.PointF)
        Me.Shape4.Name = "Shape4"
        Me.Shape4.Size = New System.Drawing.SizeF(6.633859!, 0.6979167!)
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.SizeF(2.65625!, 0.2708333!)
        Me.Label2.Text = "Slysavottorð tannlæknis"
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.SizeF(1.114583!, 0.1979167!)
        Me.Label3.Text = "Áverkavottorð"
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
        Me.Label4.Size = New System.Drawing.SizeF(2.229167!, 0.1979167!)
        Me.Label4.Text = "TRYGGINGASTOFNUN RÍKISINS"
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.HyperLink = Nothing
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.SizeF(1.03125!, 0.1458333!)
        Me.Label5.Text = "Laugavegi 114"
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.HyperLink = Nothing
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.SizeF(1.052083!, 0.1456693!)
        Me.Label6.Text = "Sími 560 4460"
        '
        'Line1
        '
        Me.Line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 4.614583!
        Me.Line1.X2 = 6.833333!
        Me.Line1.Y1 = 0.3645833!
        Me.Line1.Y2 = 0.3661416!
        '
        'Label31
        '
        Me.Label31.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label31.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label31.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label31.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label31.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label31.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.HyperLink = Nothing
        Me.Label31.Location = CType(resources.GetObject("Label31.Location"), System.Drawing.PointF)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.SizeF(1.0!, 0.1456693!)
        Me.Label31.Text = "150 Reykjavík"
        '
        'Label32
        '
        Me.Label32.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label32.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.HyperLink = Nothing
        Me.Label32.Location = CType(resources.GetObject("Label32.Location"), System.Drawing.PointF)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.SizeF(1.0!, 0.1456693!)
        Me.Label32.Text = "www.tr.is"
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape3, Me.Shape1, Me.artxt_4a, Me.artxt_3a, Me.Label11, Me.artxt_1b, Me.artxt_2c, Me.artxt_3b, Me.Shape5, Me.artxt_1a, Me.Line19, Me.TextBox1, Me.artxt_2b, Me.artxt_2a, Me.Label26, Me.Label27, Me.Label28, Me.Label20, Me.Label21, Me.Label18, Me.Label17, Me.Label14, Me.Label13, Me.Label10, Me.Line5, Me.Line6, Me.Line7, Me.Label7, Me.Label8, Me.Label9, Me.Label12, Me.Label15, Me.Line8, Me.archk_5c, Me.archk_5d, Me.archk_5e, Me.archk_5f, Me.archk_5g, Me.archk_5a, Me.archk_5b, Me.Label16, Me.Line9, Me.Line10, Me.Line12, Me.Label19, Me.Line13, Me.Line14, Me.Line15, Me.Label22, Me.Line16, Me.Label23, Me.Line17, Me.Label24, Me.Label25, Me.Line18, Me.Line20, Me.Label29, Me.Label30, Me.artxt_4b, Me.artxt_6, Me.artxt_7, Me.artxt_8, Me.artxt_9, Me.artxt_10, Me.artxt_11, Me.artxt_12, Me.artxt_13, Me.artxt_14, Me.artxt_15, Me.Line2, Me.Line3, Me.Line4, Me.Line11})
        Me.Detail1.Height = 8.25!
        Me.Detail1.Name = "Detail1"
        '
        'Shape3
        '
        Me.Shape3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape3.Location = CType(resources.GetObject("Shape3.Location"), System.Drawing.PointF)
        Me.Shape3.Name = "Shape3"
        Me.Shape3.Size = New System.Drawing.SizeF(6.633859!, 1.0!)
        '
        'Shape1
        '
        Me.Shape1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape1.Location = CType(resources.GetObject("Shape1.Location"), System.Drawing.PointF)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Size = New System.Drawing.SizeF(6.633859!, 1.166667!)
        '
        'artxt_4a
        '
        Me.artxt_4a.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_4a.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_4a.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_4a.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_4a.CanGrow = False
        Me.artxt_4a.DistinctField = Nothing
        Me.artxt_4a.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_4a.Location = CType(resources.GetObject("artxt_4a.Location"), System.Drawing.PointF)
        Me.artxt_4a.Name = "artxt_4a"
        Me.artxt_4a.OutputFormat = Nothing
        Me.artxt_4a.Size = New System.Drawing.SizeF(3.260417!, 0.1653543!)
        Me.artxt_4a.Text = Nothing
        '
        'artxt_3a
        '
        Me.artxt_3a.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_3a.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_3a.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_3a.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_3a.CanGrow = False
        Me.artxt_3a.DistinctField = Nothing
        Me.artxt_3a.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_3a.Location = CType(resources.GetObject("artxt_3a.Location"), System.Drawing.PointF)
        Me.artxt_3a.Name = "artxt_3a"
        Me.artxt_3a.OutputFormat = Nothing
        Me.artxt_3a.Size = New System.Drawing.SizeF(3.760417!, 0.1653543!)
        Me.artxt_3a.Text = Nothing
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.HyperLink = Nothing
        Me.Label11.Location = CType(resources.GetObject("Label11.Location"), System.Drawing.PointF)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.SizeF(0.46875!, 0.1458333!)
        Me.Label11.Text = "Póstnr."
        '
        'artxt_1b
        '
        Me.artxt_1b.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_1b.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_1b.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_1b.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_1b.CanGrow = False
        Me.artxt_1b.DistinctField = Nothing
        Me.artxt_1b.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_1b.Location = CType(resources.GetObject("artxt_1b.Location"), System.Drawing.PointF)
        Me.artxt_1b.Name = "artxt_1b"
        Me.artxt_1b.OutputFormat = Nothing
        Me.artxt_1b.Size = New System.Drawing.SizeF(2.364583!, 0.1653543!)
        Me.artxt_1b.Text = Nothing
        '
        'artxt_2c
        '
        Me.artxt_2c.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_2c.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_2c.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_2c.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_2c.CanGrow = False
        Me.artxt_2c.DistinctField = Nothing
        Me.artxt_2c.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_2c.Location = CType(resources.GetObject("artxt_2c.Location"), System.Drawing.PointF)
        Me.artxt_2c.Name = "artxt_2c"
        Me.artxt_2c.OutputFormat = Nothing
        Me.artxt_2c.Size = New System.Drawing.SizeF(2.395833!, 0.1653543!)
        Me.artxt_2c.Text = Nothing
        '
        'artxt_3b
        '
        Me.artxt_3b.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_3b.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_3b.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_3b.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_3b.DistinctField = Nothing
        Me.artxt_3b.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_3b.Location = CType(resources.GetObject("artxt_3b.Location"), System.Drawing.PointF)
        Me.artxt_3b.Name = "artxt_3b"
        Me.artxt_3b.OutputFormat = Nothing
        Me.artxt_3b.Size = New System.Drawing.SizeF(2.375!, 0.1653543!)
        Me.artxt_3b.Text = Nothing
        '
        'Shape5
        '
        Me.Shape5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape5.Location = CType(resources.GetObject("Shape5.Location"), System.Drawing.PointF)
        Me.Shape5.Name = "Shape5"
        Me.Shape5.Size = New System.Drawing.SizeF(6.635417!, 4.90625!)
        '
        'artxt_1a
        '
        Me.artxt_1a.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_1a.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_1a.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_1a.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_1a.CanGrow = False
        Me.artxt_1a.DistinctField = Nothing
        Me.artxt_1a.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_1a.Location = CType(resources.GetObject("artxt_1a.Location"), System.Drawing.PointF)
        Me.artxt_1a.Name = "artxt_1a"
        Me.artxt_1a.OutputFormat = Nothing
        Me.artxt_1a.Size = New System.Drawing.SizeF(3.90625!, 0.1666667!)
        Me.artxt_1a.Text = Nothing
        '
        'Line19
        '
        Me.Line19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.X1 = 0.3958333!
        Me.Line19.X2 = 7.020833!
        Me.Line19.Y1 = 7.1875!
        Me.Line19.Y2 = 7.1875!
        '
        'TextBox1
        '
        Me.TextBox1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox1.DistinctField = Nothing
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = CType(resources.GetObject("TextBox1.Location"), System.Drawing.PointF)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.OutputFormat = Nothing
        Me.TextBox1.Size = New System.Drawing.SizeF(3.53125!, 0.1979167!)
        Me.TextBox1.Text = Nothing
        '
        'artxt_2b
        '
        Me.artxt_2b.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_2b.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_2b.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_2b.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_2b.CanGrow = False
        Me.artxt_2b.DistinctField = Nothing
        Me.artxt_2b.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_2b.Location = CType(resources.GetObject("artxt_2b.Location"), System.Drawing.PointF)
        Me.artxt_2b.Name = "artxt_2b"
        Me.artxt_2b.OutputFormat = Nothing
        Me.artxt_2b.Size = New System.Drawing.SizeF(0.5520833!, 0.1653543!)
        Me.artxt_2b.Text = Nothing
        '
        'artxt_2a
        '
        Me.artxt_2a.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_2a.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_2a.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_2a.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_2a.CanGrow = False
        Me.artxt_2a.DistinctField = Nothing
        Me.artxt_2a.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_2a.Location = CType(resources.GetObject("artxt_2a.Location"), System.Drawing.PointF)
        Me.artxt_2a.Name = "artxt_2a"
        Me.artxt_2a.OutputFormat = Nothing
        Me.artxt_2a.Size = New System.Drawing.SizeF(1.71875!, 0.1666667!)
        Me.artxt_2a.Text = Nothing
        '
        'Label26
        '
        Me.Label26.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label26.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label26.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label26.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.HyperLink = Nothing
        Me.Label26.Location = CType(resources.GetObject("Label26.Location"), System.Drawing.PointF)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.SizeF(1.0!, 0.1458333!)
        Me.Label26.Text = "15. Læknisnúmer"
        '
        'Label27
        '
        Me.Label27.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label27.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label27.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label27.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.HyperLink = Nothing
        Me.Label27.Location = CType(resources.GetObject("Label27.Location"), System.Drawing.PointF)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.SizeF(1.3125!, 0.1354167!)
        Me.Label27.Text = "16. Stimpill tannlæknis"
        '
        'Label28
        '
        Me.Label28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.HyperLink = Nothing
        Me.Label28.Location = CType(resources.GetObject("Label28.Location"), System.Drawing.PointF)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.SizeF(1.0!, 0.1458333!)
        Me.Label28.Text = "17. Dagsetning"
        '
        'Label20
        '
        Me.Label20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.HyperLink = Nothing
        Me.Label20.Location = CType(resources.GetObject("Label20.Location"), System.Drawing.PointF)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.SizeF(2.833333!, 0.1666667!)
        Me.Label20.Text = "9. Hvaða skaði var þá greindur á tönnum og munnholi?"
        '
        'Label21
        '
        Me.Label21.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.HyperLink = Nothing
        Me.Label21.Location = CType(resources.GetObject("Label21.Location"), System.Drawing.PointF)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.SizeF(1.90625!, 0.1458333!)
        Me.Label21.Text = "10. Hvaða meðferð fór þá fram?"
        '
        'Label18
        '
        Me.Label18.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label18.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label18.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label18.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.HyperLink = Nothing
        Me.Label18.Location = CType(resources.GetObject("Label18.Location"), System.Drawing.PointF)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.SizeF(3.145833!, 0.1458333!)
        Me.Label18.Text = "7. Hvenær sá tannlæknir hinn slasaða fyrst af þessu tilefni?"
        '
        'Label17
        '
        Me.Label17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.HyperLink = Nothing
        Me.Label17.Location = CType(resources.GetObject("Label17.Location"), System.Drawing.PointF)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.SizeF(1.614583!, 0.1354167!)
        Me.Label17.Text = "6. Hvenær varð slysið?"
        '
        'Label14
        '
        Me.Label14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.HyperLink = Nothing
        Me.Label14.Location = CType(resources.GetObject("Label14.Location"), System.Drawing.PointF)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.SizeF(0.4375!, 0.15625!)
        Me.Label14.Text = "Staður"
        '
        'Label13
        '
        Me.Label13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.HyperLink = Nothing
        Me.Label13.Location = CType(resources.GetObject("Label13.Location"), System.Drawing.PointF)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.SizeF(0.5208333!, 0.1458333!)
        Me.Label13.Text = "Kennitala"
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.HyperLink = Nothing
        Me.Label10.Location = CType(resources.GetObject("Label10.Location"), System.Drawing.PointF)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.SizeF(1.489583!, 0.15625!)
        Me.Label10.Text = "4. Heimasími/GSM/vinnusími"
        '
        'Line5
        '
        Me.Line5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.X1 = 4.527559!
        Me.Line5.X2 = 4.527559!
        Me.Line5.Y1 = 0.05208333!
        Me.Line5.Y2 = 0.9166667!
        '
        'Line6
        '
        Me.Line6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.X1 = 3.917323!
        Me.Line6.X2 = 3.916667!
        Me.Line6.Y1 = 0.625!
        Me.Line6.Y2 = 0.3333333!
        '
        'Line7
        '
        Me.Line7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.X1 = 3.917323!
        Me.Line7.X2 = 3.917323!
        Me.Line7.Y1 = 1.197916!
        Me.Line7.Y2 = 0.9166667!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.HyperLink = Nothing
        Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.PointF)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.SizeF(0.5104167!, 0.1458333!)
        Me.Label7.Text = "1. Nafn"
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.HyperLink = Nothing
        Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.PointF)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.SizeF(0.90625!, 0.1770833!)
        Me.Label8.Text = "2. Heimilisfang"
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.HyperLink = Nothing
        Me.Label9.Location = CType(resources.GetObject("Label9.Location"), System.Drawing.PointF)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.SizeF(3.041667!, 0.1458333!)
        Me.Label9.Text = "3. Nafn foreldris eða forráðamanns ef hinn slasaði er barn"
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.HyperLink = Nothing
        Me.Label12.Location = CType(resources.GetObject("Label12.Location"), System.Drawing.PointF)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.SizeF(0.5!, 0.15625!)
        Me.Label12.Text = "Netfang"
        '
        'Label15
        '
        Me.Label15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.HyperLink = Nothing
        Me.Label15.Location = CType(resources.GetObject("Label15.Location"), System.Drawing.PointF)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.SizeF(0.5520833!, 0.125!)
        Me.Label15.Text = "Kennitala"
        '
        'Line8
        '
        Me.Line8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.X1 = 0.3937008!
        Me.Line8.X2 = 7.03125!
        Me.Line8.Y1 = 1.96875!
        Me.Line8.Y2 = 1.96875!
        '
        'archk_5c
        '
        Me.archk_5c.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5c.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5c.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5c.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5c.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.archk_5c.Location = CType(resources.GetObject("archk_5c.Location"), System.Drawing.PointF)
        Me.archk_5c.Name = "archk_5c"
        Me.archk_5c.Size = New System.Drawing.SizeF(1.5!, 0.1458333!)
        Me.archk_5c.Text = "Við björgunarstörf"
        '
        'archk_5d
        '
        Me.archk_5d.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5d.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5d.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5d.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5d.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.archk_5d.Location = CType(resources.GetObject("archk_5d.Location"), System.Drawing.PointF)
        Me.archk_5d.Name = "archk_5d"
        Me.archk_5d.Size = New System.Drawing.SizeF(1.0!, 0.15625!)
        Me.archk_5d.Text = "Í frítíma"
        '
        'archk_5e
        '
        Me.archk_5e.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5e.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5e.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5e.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5e.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.archk_5e.Location = CType(resources.GetObject("archk_5e.Location"), System.Drawing.PointF)
        Me.archk_5e.Name = "archk_5e"
        Me.archk_5e.Size = New System.Drawing.SizeF(1.0!, 0.1456693!)
        Me.archk_5e.Text = "Við iðnnám"
        '
        'archk_5f
        '
        Me.archk_5f.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5f.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5f.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5f.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5f.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.archk_5f.Location = CType(resources.GetObject("archk_5f.Location"), System.Drawing.PointF)
        Me.archk_5f.Name = "archk_5f"
        Me.archk_5f.Size = New System.Drawing.SizeF(1.0!, 0.1456693!)
        Me.archk_5f.Text = "Í vinnutíma"
        '
        'archk_5g
        '
        Me.archk_5g.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5g.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5g.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5g.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5g.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.archk_5g.Location = CType(resources.GetObject("archk_5g.Location"), System.Drawing.PointF)
        Me.archk_5g.Name = "archk_5g"
        Me.archk_5g.Size = New System.Drawing.SizeF(1.0!, 0.1456693!)
        Me.archk_5g.Text = "Annað:"
        '
        'archk_5a
        '
        Me.archk_5a.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5a.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5a.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5a.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5a.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.archk_5a.Location = CType(resources.GetObject("archk_5a.Location"), System.Drawing.PointF)
        Me.archk_5a.Name = "archk_5a"
        Me.archk_5a.Size = New System.Drawing.SizeF(1.0!, 0.1456693!)
        Me.archk_5a.Text = "Í íþróttum"
        '
        'archk_5b
        '
        Me.archk_5b.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5b.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5b.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5b.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.archk_5b.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.archk_5b.Location = CType(resources.GetObject("archk_5b.Location"), System.Drawing.PointF)
        Me.archk_5b.Name = "archk_5b"
        Me.archk_5b.Size = New System.Drawing.SizeF(1.0!, 0.1456693!)
        Me.archk_5b.Text = "Við heimilisstörf"
        '
        'Label16
        '
        Me.Label16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label16.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.HyperLink = Nothing
        Me.Label16.Location = CType(resources.GetObject("Label16.Location"), System.Drawing.PointF)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.SizeF(2.166667!, 0.1458333!)
        Me.Label16.Text = "5. Við hvaða kringumstæður varð slysið?"
        '
        'Line9
        '
        Me.Line9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.X1 = 3.270833!
        Me.Line9.X2 = 3.270833!
        Me.Line9.Y1 = 2.25!
        Me.Line9.Y2 = 1.416667!
        '
        'Line10
        '
        Me.Line10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.X1 = 4.958333!
        Me.Line10.X2 = 4.958333!
        Me.Line10.Y1 = 1.416667!
        Me.Line10.Y2 = 1.96875!
        '
        'Line12
        '
        Me.Line12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.X1 = 0.3937008!
        Me.Line12.X2 = 7.020833!
        Me.Line12.Y1 = 3.052083!
        Me.Line12.Y2 = 3.052083!
        '
        'Label19
        '
        Me.Label19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.HyperLink = Nothing
        Me.Label19.Location = CType(resources.GetObject("Label19.Location"), System.Drawing.PointF)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.SizeF(3.895833!, 0.1666667!)
        Me.Label19.Text = "8. Lýsing á tildrögum eða orsök slyssins, m.a.hvað hinn slasaði hafðist að:"
        '
        'Line13
        '
        Me.Line13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.X1 = 0.40625!
        Me.Line13.X2 = 7.020833!
        Me.Line13.Y1 = 3.604167!
        Me.Line13.Y2 = 3.604167!
        '
        'Line14
        '
        Me.Line14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.X1 = 0.40625!
        Me.Line14.X2 = 7.020833!
        Me.Line14.Y1 = 4.114583!
        Me.Line14.Y2 = 4.115732!
        '
        'Line15
        '
        Me.Line15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.X1 = 0.3958333!
        Me.Line15.X2 = 7.03125!
        Me.Line15.Y1 = 4.697917!
        Me.Line15.Y2 = 4.69726!
        '
        'Label22
        '
        Me.Label22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label22.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label22.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.HyperLink = Nothing
        Me.Label22.Location = CType(resources.GetObject("Label22.Location"), System.Drawing.PointF)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.SizeF(2.1875!, 0.1458333!)
        Me.Label22.Text = "11. Hvaða frekari meðferð er fyrirhuguð?"
        '
        'Line16
        '
        Me.Line16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line16.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.X1 = 0.3976378!
        Me.Line16.X2 = 7.03125!
        Me.Line16.Y1 = 5.34375!
        Me.Line16.Y2 = 5.343832!
        '
        'Label23
        '
        Me.Label23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.HyperLink = Nothing
        Me.Label23.Location = CType(resources.GetObject("Label23.Location"), System.Drawing.PointF)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.SizeF(6.427083!, 0.1458333!)
        Me.Label23.Text = "12. Hvert var almennt ástand tanna fyrir slysið? Lýsið almennu ástandi tanna og á" & _
            "standi þeirra tanna  sem sköðuðust."
        '
        'Line17
        '
        Me.Line17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line17.LineWeight = 1.0!
        Me.Line17.Name = "Line17"
        Me.Line17.X1 = 0.3976378!
        Me.Line17.X2 = 7.020833!
        Me.Line17.Y1 = 5.979167!
        Me.Line17.Y2 = 5.980315!
        '
        'Label24
        '
        Me.Label24.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label24.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label24.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label24.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.HyperLink = Nothing
        Me.Label24.Location = CType(resources.GetObject("Label24.Location"), System.Drawing.PointF)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.SizeF(5.697917!, 0.1458333!)
        Me.Label24.Text = "13. Hvenær fóru viðgerðir eða önnur vinna fram í tönnum fyrir slysið, s.s. rótfyll" & _
            "ing, krónur, partar eða gómar?"
        '
        'Label25
        '
        Me.Label25.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label25.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label25.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label25.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.HyperLink = Nothing
        Me.Label25.Location = CType(resources.GetObject("Label25.Location"), System.Drawing.PointF)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.SizeF(2.96875!, 0.1354167!)
        Me.Label25.Text = "14. Hvaða tannlæknir vann viðgerðir tanna fyrir slysið?"
        '
        'Line18
        '
        Me.Line18.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line18.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line18.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line18.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line18.LineWeight = 1.0!
        Me.Line18.Name = "Line18"
        Me.Line18.X1 = 0.3958333!
        Me.Line18.X2 = 4.229167!
        Me.Line18.Y1 = 6.854167!
        Me.Line18.Y2 = 6.854167!
        '
        'Line20
        '
        Me.Line20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line20.LineWeight = 1.0!
        Me.Line20.Name = "Line20"
        Me.Line20.X1 = 4.228346!
        Me.Line20.X2 = 4.229167!
        Me.Line20.Y1 = 6.5!
        Me.Line20.Y2 = 7.177083!
        '
        'Label29
        '
        Me.Label29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.HyperLink = Nothing
        Me.Label29.Location = CType(resources.GetObject("Label29.Location"), System.Drawing.PointF)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.SizeF(1.375!, 0.1458333!)
        Me.Label29.Text = "18. Undirskrift tannlæknis"
        '
        'Label30
        '
        Me.Label30.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label30.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label30.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label30.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label30.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.HyperLink = Nothing
        Me.Label30.Location = CType(resources.GetObject("Label30.Location"), System.Drawing.PointF)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.SizeF(1.052083!, 0.1666667!)
        Me.Label30.Text = "Sjálfvirk  útfylling:"
        '
        'artxt_4b
        '
        Me.artxt_4b.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_4b.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_4b.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_4b.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_4b.CanGrow = False
        Me.artxt_4b.DistinctField = Nothing
        Me.artxt_4b.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_4b.Location = CType(resources.GetObject("artxt_4b.Location"), System.Drawing.PointF)
        Me.artxt_4b.Name = "artxt_4b"
        Me.artxt_4b.OutputFormat = Nothing
        Me.artxt_4b.Size = New System.Drawing.SizeF(2.96875!, 0.1653543!)
        Me.artxt_4b.Text = Nothing
        '
        'artxt_6
        '
        Me.artxt_6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_6.CanGrow = False
        Me.artxt_6.DistinctField = Nothing
        Me.artxt_6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_6.Location = CType(resources.GetObject("artxt_6.Location"), System.Drawing.PointF)
        Me.artxt_6.Name = "artxt_6"
        Me.artxt_6.OutputFormat = Nothing
        Me.artxt_6.Size = New System.Drawing.SizeF(2.614583!, 0.1653543!)
        Me.artxt_6.Text = Nothing
        '
        'artxt_7
        '
        Me.artxt_7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_7.CanGrow = False
        Me.artxt_7.DistinctField = Nothing
        Me.artxt_7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_7.Location = CType(resources.GetObject("artxt_7.Location"), System.Drawing.PointF)
        Me.artxt_7.Name = "artxt_7"
        Me.artxt_7.OutputFormat = Nothing
        Me.artxt_7.Size = New System.Drawing.SizeF(3.53125!, 0.1653543!)
        Me.artxt_7.Text = Nothing
        '
        'artxt_8
        '
        Me.artxt_8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_8.CanGrow = False
        Me.artxt_8.DistinctField = Nothing
        Me.artxt_8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_8.Location = CType(resources.GetObject("artxt_8.Location"), System.Drawing.PointF)
        Me.artxt_8.Name = "artxt_8"
        Me.artxt_8.OutputFormat = Nothing
        Me.artxt_8.Size = New System.Drawing.SizeF(6.416667!, 0.6041667!)
        Me.artxt_8.Text = Nothing
        '
        'artxt_9
        '
        Me.artxt_9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_9.CanGrow = False
        Me.artxt_9.DistinctField = Nothing
        Me.artxt_9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_9.Location = CType(resources.GetObject("artxt_9.Location"), System.Drawing.PointF)
        Me.artxt_9.Name = "artxt_9"
        Me.artxt_9.OutputFormat = Nothing
        Me.artxt_9.Size = New System.Drawing.SizeF(6.416667!, 0.3333333!)
        Me.artxt_9.Text = Nothing
        '
        'artxt_10
        '
        Me.artxt_10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_10.CanGrow = False
        Me.artxt_10.DistinctField = Nothing
        Me.artxt_10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_10.Location = CType(resources.GetObject("artxt_10.Location"), System.Drawing.PointF)
        Me.artxt_10.Name = "artxt_10"
        Me.artxt_10.OutputFormat = Nothing
        Me.artxt_10.Size = New System.Drawing.SizeF(6.333333!, 0.3020833!)
        Me.artxt_10.Text = Nothing
        '
        'artxt_11
        '
        Me.artxt_11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_11.CanGrow = False
        Me.artxt_11.DistinctField = Nothing
        Me.artxt_11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_11.Location = CType(resources.GetObject("artxt_11.Location"), System.Drawing.PointF)
        Me.artxt_11.Name = "artxt_11"
        Me.artxt_11.OutputFormat = Nothing
        Me.artxt_11.Size = New System.Drawing.SizeF(6.333333!, 0.40625!)
        Me.artxt_11.Text = Nothing
        '
        'artxt_12
        '
        Me.artxt_12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_12.CanGrow = False
        Me.artxt_12.DistinctField = Nothing
        Me.artxt_12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_12.Location = CType(resources.GetObject("artxt_12.Location"), System.Drawing.PointF)
        Me.artxt_12.Name = "artxt_12"
        Me.artxt_12.OutputFormat = Nothing
        Me.artxt_12.Size = New System.Drawing.SizeF(6.333333!, 0.46875!)
        Me.artxt_12.Text = Nothing
        '
        'artxt_13
        '
        Me.artxt_13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_13.CanGrow = False
        Me.artxt_13.DistinctField = Nothing
        Me.artxt_13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_13.Location = CType(resources.GetObject("artxt_13.Location"), System.Drawing.PointF)
        Me.artxt_13.Name = "artxt_13"
        Me.artxt_13.OutputFormat = Nothing
        Me.artxt_13.Size = New System.Drawing.SizeF(6.34375!, 0.4375!)
        Me.artxt_13.Text = Nothing
        '
        'artxt_14
        '
        Me.artxt_14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_14.CanGrow = False
        Me.artxt_14.DistinctField = Nothing
        Me.artxt_14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_14.Location = CType(resources.GetObject("artxt_14.Location"), System.Drawing.PointF)
        Me.artxt_14.Name = "artxt_14"
        Me.artxt_14.OutputFormat = Nothing
        Me.artxt_14.Size = New System.Drawing.SizeF(6.322917!, 0.1979167!)
        Me.artxt_14.Text = Nothing
        '
        'artxt_15
        '
        Me.artxt_15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxt_15.CanGrow = False
        Me.artxt_15.DistinctField = Nothing
        Me.artxt_15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxt_15.Location = CType(resources.GetObject("artxt_15.Location"), System.Drawing.PointF)
        Me.artxt_15.Name = "artxt_15"
        Me.artxt_15.OutputFormat = Nothing
        Me.artxt_15.Size = New System.Drawing.SizeF(3.520833!, 0.1979167!)
        Me.artxt_15.Text = Nothing
        '
        'Line2
        '
        Me.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.3976378!
        Me.Line2.X2 = 7.020833!
        Me.Line2.Y1 = 0.3385827!
        Me.Line2.Y2 = 0.3385827!
        '
        'Line3
        '
        Me.Line3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.3976378!
        Me.Line3.X2 = 7.020833!
        Me.Line3.Y1 = 0.6299213!
        Me.Line3.Y2 = 0.6299213!
        '
        'Line4
        '
        Me.Line4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 0.3937008!
        Me.Line4.X2 = 7.019685!
        Me.Line4.Y1 = 0.9133858!
        Me.Line4.Y2 = 0.9133858!
        '
        'Line11
        '
        Me.Line11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line11.LineWeight = 1.0!
        Me.Line11.Name = "Line11"
        Me.Line11.X1 = 0.3958333!
        Me.Line11.X2 = 7.019685!
        Me.Line11.Y1 = 2.259842!
        Me.Line11.Y2 = 2.259842!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1})
        Me.PageFooter1.Height = 0.2604167!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
        Me.Label1.Text = "Síða 1 af 1"
        '
        'rptIsSlysavottordTR
        '
        Me.PageSettings.Margins.Bottom = 0.3937007!
        Me.PageSettings.Margins.Left = 0.3937007!
        Me.PageSettings.Margins.Right = 0.1968504!
        Me.PageSettings.Margins.Top = 0.9251968!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.510417!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_4a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_3a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_1b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_2c, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_3b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_1a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_2b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_2a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.archk_5c, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.archk_5d, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.archk_5e, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.archk_5f, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.archk_5g, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.archk_5a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.archk_5b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_4b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxt_15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape5 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape4 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape3 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label2 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label6 As DataDynamics.ActiveReports.Label
    Friend WithEvents Picture1 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line6 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line7 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label7 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label8 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label12 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label13 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label14 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label15 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line8 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label16 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line9 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line10 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label17 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label18 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label19 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line13 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label20 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label21 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line15 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label22 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line16 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label23 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line17 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label24 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label25 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line18 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line19 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label26 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label27 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label28 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line20 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label29 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label30 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label31 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label32 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape2 As DataDynamics.ActiveReports.Shape
    Public WithEvents artxt_1a As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_2a As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_1b As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_2b As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_2c As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_4a As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_3a As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_4b As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_3b As DataDynamics.ActiveReports.TextBox
    Public WithEvents archk_5e As DataDynamics.ActiveReports.CheckBox
    Public WithEvents archk_5f As DataDynamics.ActiveReports.CheckBox
    Public WithEvents archk_5g As DataDynamics.ActiveReports.CheckBox
    Public WithEvents archk_5a As DataDynamics.ActiveReports.CheckBox
    Public WithEvents archk_5b As DataDynamics.ActiveReports.CheckBox
    Public WithEvents archk_5c As DataDynamics.ActiveReports.CheckBox
    Public WithEvents archk_5d As DataDynamics.ActiveReports.CheckBox
    Public WithEvents artxt_6 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_7 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_8 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_9 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_10 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_11 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_12 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_13 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_14 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxt_15 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
End Class
