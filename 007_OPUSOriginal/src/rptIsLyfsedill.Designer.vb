'''<summary>
'''Summary description for rptIsLyfsedill.
'''</summary>
Partial Public Class rptIsLyfsedill
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents artxtName As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtBirthdate As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtMedicine1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtValidDate As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtFormOfMedicine1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtStrength1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtQuantity1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtInstructions1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtDateOfIssue As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtMedicine2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtFormOfMedicine2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtStrength2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtQuantity2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtInstructions2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtServeoptions1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtServeoptions2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtServeoptions3 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtServeroptions4 As DataDynamics.ActiveReports.TextBox
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptIsLyfsedill))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.artxtName = New DataDynamics.ActiveReports.TextBox
        Me.artxtBirthdate = New DataDynamics.ActiveReports.TextBox
        Me.artxtMedicine1 = New DataDynamics.ActiveReports.TextBox
        Me.artxtValidDate = New DataDynamics.ActiveReports.TextBox
        Me.artxtFormOfMedicine1 = New DataDynamics.ActiveReports.TextBox
        Me.artxtStrength1 = New DataDynamics.ActiveReports.TextBox
        Me.artxtQuantity1 = New DataDynamics.ActiveReports.TextBox
        Me.artxtInstructions1 = New DataDynamics.ActiveReports.TextBox
        Me.artxtDateOfIssue = New DataDynamics.ActiveReports.TextBox
        Me.artxtMedicine2 = New DataDynamics.ActiveReports.TextBox
        Me.artxtFormOfMedicine2 = New DataDynamics.ActiveReports.TextBox
        Me.artxtStrength2 = New DataDynamics.ActiveReports.TextBox
        Me.artxtQuantity2 = New DataDynamics.ActiveReports.TextBox
        Me.artxtInstructions2 = New DataDynamics.ActiveReports.TextBox
        Me.artxtServeoptions1 = New DataDynamics.ActiveReports.TextBox
        Me.artxtServeoptions2 = New DataDynamics.ActiveReports.TextBox
        Me.artxtServeoptions3 = New DataDynamics.ActiveReports.TextBox
        Me.artxtServeroptions4 = New DataDynamics.ActiveReports.TextBox
        CType(Me.artxtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtBirthdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtMedicine1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtValidDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtFormOfMedicine1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtStrength1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtInstructions1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtDateOfIssue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtMedicine2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtFormOfMedicine2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtStrength2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtQuantity2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtInstructions2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtServeoptions1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtServeoptions2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtServeoptions3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtServeroptions4, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.artxtName, Me.artxtBirthdate, Me.artxtMedicine1, Me.artxtValidDate, Me.artxtFormOfMedicine1, Me.artxtStrength1, Me.artxtQuantity1, Me.artxtInstructions1, Me.artxtDateOfIssue, Me.artxtMedicine2, Me.artxtFormOfMedicine2, Me.artxtStrength2, Me.artxtQuantity2, Me.artxtInstructions2, Me.artxtServeoptions1, Me.artxtServeoptions2, Me.artxtServeoptions3, Me.artxtServeroptions4})
        Me.Detail.Height = 6.1875!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'artxtName
        '
        Me.artxtName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtName.CanGrow = False
        Me.artxtName.DistinctField = Nothing
        Me.artxtName.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtName.Location = CType(resources.GetObject("artxtName.Location"), System.Drawing.PointF)
        Me.artxtName.MultiLine = False
        Me.artxtName.Name = "artxtName"
        Me.artxtName.OutputFormat = Nothing
        Me.artxtName.Size = New System.Drawing.SizeF(4.947917!, 0.1979167!)
        Me.artxtName.Text = Nothing
        '
        'artxtBirthdate
        '
        Me.artxtBirthdate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtBirthdate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtBirthdate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtBirthdate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtBirthdate.CanGrow = False
        Me.artxtBirthdate.DistinctField = Nothing
        Me.artxtBirthdate.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtBirthdate.Location = CType(resources.GetObject("artxtBirthdate.Location"), System.Drawing.PointF)
        Me.artxtBirthdate.MultiLine = False
        Me.artxtBirthdate.Name = "artxtBirthdate"
        Me.artxtBirthdate.OutputFormat = Nothing
        Me.artxtBirthdate.Size = New System.Drawing.SizeF(3.739584!, 0.1979167!)
        Me.artxtBirthdate.Text = Nothing
        '
        'artxtMedicine1
        '
        Me.artxtMedicine1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtMedicine1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtMedicine1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtMedicine1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtMedicine1.CanGrow = False
        Me.artxtMedicine1.DistinctField = Nothing
        Me.artxtMedicine1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtMedicine1.Location = CType(resources.GetObject("artxtMedicine1.Location"), System.Drawing.PointF)
        Me.artxtMedicine1.MultiLine = False
        Me.artxtMedicine1.Name = "artxtMedicine1"
        Me.artxtMedicine1.OutputFormat = Nothing
        Me.artxtMedicine1.Size = New System.Drawing.SizeF(4.458333!, 0.1979167!)
        Me.artxtMedicine1.Text = Nothing
        '
        'artxtValidDate
        '
        Me.artxtValidDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtValidDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtValidDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtValidDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtValidDate.CanGrow = False
        Me.artxtValidDate.DistinctField = Nothing
        Me.artxtValidDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxtValidDate.Location = CType(resources.GetObject("artxtValidDate.Location"), System.Drawing.PointF)
        Me.artxtValidDate.MultiLine = False
        Me.artxtValidDate.Name = "artxtValidDate"
        Me.artxtValidDate.OutputFormat = Nothing
        Me.artxtValidDate.Size = New System.Drawing.SizeF(0.8645833!, 0.1979167!)
        Me.artxtValidDate.Text = Nothing
        '
        'artxtFormOfMedicine1
        '
        Me.artxtFormOfMedicine1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtFormOfMedicine1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtFormOfMedicine1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtFormOfMedicine1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtFormOfMedicine1.CanGrow = False
        Me.artxtFormOfMedicine1.DistinctField = Nothing
        Me.artxtFormOfMedicine1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtFormOfMedicine1.Location = CType(resources.GetObject("artxtFormOfMedicine1.Location"), System.Drawing.PointF)
        Me.artxtFormOfMedicine1.MultiLine = False
        Me.artxtFormOfMedicine1.Name = "artxtFormOfMedicine1"
        Me.artxtFormOfMedicine1.OutputFormat = Nothing
        Me.artxtFormOfMedicine1.Size = New System.Drawing.SizeF(2.114583!, 0.1979167!)
        Me.artxtFormOfMedicine1.Text = Nothing
        '
        'artxtStrength1
        '
        Me.artxtStrength1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtStrength1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtStrength1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtStrength1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtStrength1.CanGrow = False
        Me.artxtStrength1.DistinctField = Nothing
        Me.artxtStrength1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtStrength1.Location = CType(resources.GetObject("artxtStrength1.Location"), System.Drawing.PointF)
        Me.artxtStrength1.MultiLine = False
        Me.artxtStrength1.Name = "artxtStrength1"
        Me.artxtStrength1.OutputFormat = Nothing
        Me.artxtStrength1.Size = New System.Drawing.SizeF(1.447917!, 0.1979167!)
        Me.artxtStrength1.Text = Nothing
        '
        'artxtQuantity1
        '
        Me.artxtQuantity1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtQuantity1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtQuantity1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtQuantity1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtQuantity1.CanGrow = False
        Me.artxtQuantity1.DistinctField = Nothing
        Me.artxtQuantity1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtQuantity1.Location = CType(resources.GetObject("artxtQuantity1.Location"), System.Drawing.PointF)
        Me.artxtQuantity1.MultiLine = False
        Me.artxtQuantity1.Name = "artxtQuantity1"
        Me.artxtQuantity1.OutputFormat = Nothing
        Me.artxtQuantity1.Size = New System.Drawing.SizeF(1.708334!, 0.1979167!)
        Me.artxtQuantity1.Text = Nothing
        '
        'artxtInstructions1
        '
        Me.artxtInstructions1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInstructions1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInstructions1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInstructions1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInstructions1.CanGrow = False
        Me.artxtInstructions1.DistinctField = Nothing
        Me.artxtInstructions1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtInstructions1.Location = CType(resources.GetObject("artxtInstructions1.Location"), System.Drawing.PointF)
        Me.artxtInstructions1.Name = "artxtInstructions1"
        Me.artxtInstructions1.OutputFormat = Nothing
        Me.artxtInstructions1.Size = New System.Drawing.SizeF(5.354167!, 1.322917!)
        Me.artxtInstructions1.Text = Nothing
        '
        'artxtDateOfIssue
        '
        Me.artxtDateOfIssue.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtDateOfIssue.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtDateOfIssue.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtDateOfIssue.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtDateOfIssue.DistinctField = Nothing
        Me.artxtDateOfIssue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxtDateOfIssue.Location = CType(resources.GetObject("artxtDateOfIssue.Location"), System.Drawing.PointF)
        Me.artxtDateOfIssue.MultiLine = False
        Me.artxtDateOfIssue.Name = "artxtDateOfIssue"
        Me.artxtDateOfIssue.OutputFormat = Nothing
        Me.artxtDateOfIssue.Size = New System.Drawing.SizeF(1.760417!, 0.1979167!)
        Me.artxtDateOfIssue.Text = Nothing
        '
        'artxtMedicine2
        '
        Me.artxtMedicine2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtMedicine2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtMedicine2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtMedicine2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtMedicine2.CanGrow = False
        Me.artxtMedicine2.DistinctField = Nothing
        Me.artxtMedicine2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtMedicine2.Location = CType(resources.GetObject("artxtMedicine2.Location"), System.Drawing.PointF)
        Me.artxtMedicine2.MultiLine = False
        Me.artxtMedicine2.Name = "artxtMedicine2"
        Me.artxtMedicine2.OutputFormat = Nothing
        Me.artxtMedicine2.Size = New System.Drawing.SizeF(3.65625!, 0.1979167!)
        Me.artxtMedicine2.Text = Nothing
        '
        'artxtFormOfMedicine2
        '
        Me.artxtFormOfMedicine2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtFormOfMedicine2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtFormOfMedicine2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtFormOfMedicine2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtFormOfMedicine2.CanGrow = False
        Me.artxtFormOfMedicine2.DistinctField = Nothing
        Me.artxtFormOfMedicine2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtFormOfMedicine2.Location = CType(resources.GetObject("artxtFormOfMedicine2.Location"), System.Drawing.PointF)
        Me.artxtFormOfMedicine2.MultiLine = False
        Me.artxtFormOfMedicine2.Name = "artxtFormOfMedicine2"
        Me.artxtFormOfMedicine2.OutputFormat = Nothing
        Me.artxtFormOfMedicine2.Size = New System.Drawing.SizeF(2.145834!, 0.1979167!)
        Me.artxtFormOfMedicine2.Text = Nothing
        '
        'artxtStrength2
        '
        Me.artxtStrength2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtStrength2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtStrength2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtStrength2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtStrength2.CanGrow = False
        Me.artxtStrength2.DistinctField = Nothing
        Me.artxtStrength2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtStrength2.Location = CType(resources.GetObject("artxtStrength2.Location"), System.Drawing.PointF)
        Me.artxtStrength2.MultiLine = False
        Me.artxtStrength2.Name = "artxtStrength2"
        Me.artxtStrength2.OutputFormat = Nothing
        Me.artxtStrength2.Size = New System.Drawing.SizeF(1.479166!, 0.1979167!)
        Me.artxtStrength2.Text = Nothing
        '
        'artxtQuantity2
        '
        Me.artxtQuantity2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtQuantity2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtQuantity2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtQuantity2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtQuantity2.CanGrow = False
        Me.artxtQuantity2.DistinctField = Nothing
        Me.artxtQuantity2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtQuantity2.Location = CType(resources.GetObject("artxtQuantity2.Location"), System.Drawing.PointF)
        Me.artxtQuantity2.MultiLine = False
        Me.artxtQuantity2.Name = "artxtQuantity2"
        Me.artxtQuantity2.OutputFormat = Nothing
        Me.artxtQuantity2.Size = New System.Drawing.SizeF(1.739583!, 0.1979167!)
        Me.artxtQuantity2.Text = Nothing
        '
        'artxtInstructions2
        '
        Me.artxtInstructions2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInstructions2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInstructions2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInstructions2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInstructions2.CanGrow = False
        Me.artxtInstructions2.DistinctField = Nothing
        Me.artxtInstructions2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtInstructions2.Location = CType(resources.GetObject("artxtInstructions2.Location"), System.Drawing.PointF)
        Me.artxtInstructions2.Name = "artxtInstructions2"
        Me.artxtInstructions2.OutputFormat = Nothing
        Me.artxtInstructions2.Size = New System.Drawing.SizeF(5.208333!, 1.322835!)
        Me.artxtInstructions2.Text = Nothing
        '
        'artxtServeoptions1
        '
        Me.artxtServeoptions1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.artxtServeoptions1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeoptions1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeoptions1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeoptions1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeoptions1.CanGrow = False
        Me.artxtServeoptions1.DistinctField = Nothing
        Me.artxtServeoptions1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxtServeoptions1.Location = CType(resources.GetObject("artxtServeoptions1.Location"), System.Drawing.PointF)
        Me.artxtServeoptions1.MultiLine = False
        Me.artxtServeoptions1.Name = "artxtServeoptions1"
        Me.artxtServeoptions1.OutputFormat = Nothing
        Me.artxtServeoptions1.Size = New System.Drawing.SizeF(0.25!, 0.1979167!)
        Me.artxtServeoptions1.Text = "X"
        '
        'artxtServeoptions2
        '
        Me.artxtServeoptions2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeoptions2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeoptions2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeoptions2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeoptions2.CanGrow = False
        Me.artxtServeoptions2.DistinctField = Nothing
        Me.artxtServeoptions2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxtServeoptions2.Location = CType(resources.GetObject("artxtServeoptions2.Location"), System.Drawing.PointF)
        Me.artxtServeoptions2.MultiLine = False
        Me.artxtServeoptions2.Name = "artxtServeoptions2"
        Me.artxtServeoptions2.OutputFormat = Nothing
        Me.artxtServeoptions2.Size = New System.Drawing.SizeF(0.6458333!, 0.1979167!)
        '
        'artxtServeoptions3
        '
        Me.artxtServeoptions3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeoptions3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeoptions3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeoptions3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeoptions3.CanGrow = False
        Me.artxtServeoptions3.DistinctField = Nothing
        Me.artxtServeoptions3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxtServeoptions3.Location = CType(resources.GetObject("artxtServeoptions3.Location"), System.Drawing.PointF)
        Me.artxtServeoptions3.MultiLine = False
        Me.artxtServeoptions3.Name = "artxtServeoptions3"
        Me.artxtServeoptions3.OutputFormat = Nothing
        Me.artxtServeoptions3.Size = New System.Drawing.SizeF(0.90625!, 0.1979167!)
        '
        'artxtServeroptions4
        '
        Me.artxtServeroptions4.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.artxtServeroptions4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeroptions4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeroptions4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeroptions4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtServeroptions4.CanGrow = False
        Me.artxtServeroptions4.CountNullValues = True
        Me.artxtServeroptions4.DistinctField = Nothing
        Me.artxtServeroptions4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxtServeroptions4.Location = CType(resources.GetObject("artxtServeroptions4.Location"), System.Drawing.PointF)
        Me.artxtServeroptions4.MultiLine = False
        Me.artxtServeroptions4.Name = "artxtServeroptions4"
        Me.artxtServeroptions4.OutputFormat = Nothing
        Me.artxtServeroptions4.Size = New System.Drawing.SizeF(0.25!, 0.1979167!)
        Me.artxtServeroptions4.Text = "X"
        '
        'rptIsLyfsedill
        '
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2362205!
        Me.PageSettings.Margins.Left = 0.2362205!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.8267716!
        Me.PageSettings.PaperHeight = 8.25!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.Custom
        Me.PageSettings.PaperName = "Custom paper"
        Me.PageSettings.PaperWidth = 5.822835!
        Me.PrintWidth = 5.635417!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; f" & _
                    "ont-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.artxtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtBirthdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtMedicine1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtValidDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtFormOfMedicine1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtStrength1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtInstructions1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtDateOfIssue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtMedicine2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtFormOfMedicine2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtStrength2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtQuantity2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtInstructions2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtServeoptions1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtServeoptions2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtServeoptions3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtServeroptions4, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
