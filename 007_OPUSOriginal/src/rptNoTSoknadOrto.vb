''' <summary>
''' Single-section report on A4 paper (8.27 x 11.69 in). Control positions are stored in the
''' resource file and read in InitializeComponent, so moving a control means editing it there or in
''' the designer, not in this code. Sizes and line coordinates are in inches.
''' </summary>
Public Class rptNoTSoknadOrto
	
	Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        ' The base report must be constructed first, because InitializeComponent adds the Detail
        ' section to the base class's Sections.
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Bound to ReportStart through Handles, but its body is empty, so nothing changes when the
    ''' report starts; everything printed comes from InitializeComponent or from fields the caller
    ''' sets beforehand.
    ''' </summary>
    Private Sub rptNoTSoknadOrto_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    End Sub

	#Region "ActiveReports Designer generated code"
    ''' <summary>
    ''' Detail is 22.74 in tall with KeepTogether set, so the form runs over about two A4 pages. The
    ''' horizontal layout fits one page width: 0.347 left margin + 7.729 print width + 0.003 right
    ''' margin = 8.080 in, under the 8.27 in paper width.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public Label163 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Gray (224,224,224) band with no text. Its 6.988 in width equals the frame span 7.234 −
    ''' 0.246, so it runs edge to edge inside the bordered boxes.
    ''' </summary>
    Public Label155 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Label154 and Shape25 are both 0.394 x 0.197 in. Label146, Label151, Label153 and Shapes 22
    ''' to 24 have the same size.
    ''' </summary>
    Public Label154 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape25 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' Its 3.543 in width equals the right half of the frame, 7.234 − 3.691. Label148 and Label135
    ''' share that width.
    ''' </summary>
    Public Label156 As DataDynamics.ActiveReports.Label = Nothing
    Public Label145 As DataDynamics.ActiveReports.Label = Nothing
    Public Label149 As DataDynamics.ActiveReports.Label = Nothing
    Public Label137 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' White box 0.176 x 0.147 in. Shape19 is the same size, and Shapes 26 to 29 differ only in
    ''' height, at 0.148 in.
    ''' </summary>
    Public Shape18 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape19 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' Set to 9 pt with Text left as Nothing. It has the same 0.295 in height as lblAttachments.
    ''' </summary>
    Public Label148 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The caller fills these lbl fields after construction. InitializeComponent sets their Text to
    ''' Nothing, so any field left unset prints blank.
    ''' </summary>
    Public lblAttachments As DataDynamics.ActiveReports.Label = Nothing
    Public Label144 As DataDynamics.ActiveReports.Label = Nothing
    Public lblID1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label135 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Its 3.444 in width matches the left half of the frame, 3.691 − 0.246 = 3.445.
    ''' </summary>
    Public Label43 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The ID number is printed at 11.5 pt in a box 1.53 in wide, so a longer value may not fit.
    ''' </summary>
    Public lblSSN As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' At 0.344 x 0.394 in, this "1" label is exactly the size of Shape1, which draws a 2-pt
    ''' outline.
    ''' </summary>
    Public Label44 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Same 2.559 in width as lblDentist.
    ''' </summary>
    Public Label23 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' InitializeComponent sets this to Visible = False, so as the layout stands it adds no extra
    ''' break.
    ''' </summary>
    Public PageBreak1 As DataDynamics.ActiveReports.PageBreak = Nothing
    Public Label29 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Printed at 11.5 pt in a box 1.722 in wide, the same width as its caption Label34.
    ''' </summary>
    Public lblCounty As DataDynamics.ActiveReports.Label = Nothing
    Public lblName As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' First frame: Line66 forms the top at y 1.181 and Line159 the bottom at 2.139, with 2-pt
    ''' sides Line155 at x 0.246 and Line156 at x 7.234. Line145 splits it at x 3.691, Line2 at y
    ''' 1.5 and Line158 at 1.819 add rows, and Line160 at x 1.870 divides the lowest left cell.
    ''' </summary>
    Public Line145 As DataDynamics.ActiveReports.Line = Nothing
    Public Line155 As DataDynamics.ActiveReports.Line = Nothing
    Public Label28 As DataDynamics.ActiveReports.Label = Nothing
    Public Label32 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAddress As DataDynamics.ActiveReports.Label = Nothing
    Public Label34 As DataDynamics.ActiveReports.Label = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public Line66 As DataDynamics.ActiveReports.Line = Nothing
    Public Label19 As DataDynamics.ActiveReports.Label = Nothing
    Public Label20 As DataDynamics.ActiveReports.Label = Nothing
    Public Label37 As DataDynamics.ActiveReports.Label = Nothing
    Public Label38 As DataDynamics.ActiveReports.Label = Nothing
    Public Label39 As DataDynamics.ActiveReports.Label = Nothing
    Public Label40 As DataDynamics.ActiveReports.Label = Nothing
    Public Label41 As DataDynamics.ActiveReports.Label = Nothing
    Public Label42 As DataDynamics.ActiveReports.Label = Nothing
    Public Label31 As DataDynamics.ActiveReports.Label = Nothing
    Public Line160 As DataDynamics.ActiveReports.Line = Nothing
    Public lblDentistDate As DataDynamics.ActiveReports.Label = Nothing
    Public lblDentist As DataDynamics.ActiveReports.Label = Nothing
    Public Shape1 As DataDynamics.ActiveReports.Shape = Nothing
    Public Line158 As DataDynamics.ActiveReports.Line = Nothing
    Public Line161 As DataDynamics.ActiveReports.Line = Nothing
    Public Line162 As DataDynamics.ActiveReports.Line = Nothing
    Public Label136 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Top of the second frame at y 2.411. Line161 and Line162 run down to 8.907, where Line248
    ''' closes the frame; no inner rules are drawn in it.
    ''' </summary>
    Public Line163 As DataDynamics.ActiveReports.Line = Nothing
    Public Label143 As DataDynamics.ActiveReports.Label = Nothing
    Public Label139 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The caption text is joined with &amp; _ continuations into one string. At 8 pt it must wrap
    ''' within 5.708 x 0.295 in.
    ''' </summary>
    Public Label141 As DataDynamics.ActiveReports.Label = Nothing
    Public Label142 As DataDynamics.ActiveReports.Label = Nothing
    Public Label112 As DataDynamics.ActiveReports.Label = Nothing
    Public Label113 As DataDynamics.ActiveReports.Label = Nothing
    Public Label114 As DataDynamics.ActiveReports.Label = Nothing
    Public Label146 As DataDynamics.ActiveReports.Label = Nothing
    Public Line191 As DataDynamics.ActiveReports.Line = Nothing
    Public Line193 As DataDynamics.ActiveReports.Line = Nothing
    Public Label119 As DataDynamics.ActiveReports.Label = Nothing
    Public Line211 As DataDynamics.ActiveReports.Line = Nothing
    Public Line221 As DataDynamics.ActiveReports.Line = Nothing
    Public Line222 As DataDynamics.ActiveReports.Line = Nothing
    Public Line223 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Third frame, from y 9.203 (Line224) to 9.793 (Line223). Line245 at x 1.476 and Line225 at y
    ''' 9.498 divide it, and Line246 at x 3.691 splits only the lower row to the right of 1.476.
    ''' </summary>
    Public Line224 As DataDynamics.ActiveReports.Line = Nothing
    Public Label147 As DataDynamics.ActiveReports.Label = Nothing
    Public Line246 As DataDynamics.ActiveReports.Line = Nothing
    Public Line225 As DataDynamics.ActiveReports.Line = Nothing
    Public Line245 As DataDynamics.ActiveReports.Line = Nothing
    Public Label76 As DataDynamics.ActiveReports.Label = Nothing
    Public Label77 As DataDynamics.ActiveReports.Label = Nothing
    Public Line247 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape22 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label151 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape23 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label152 As DataDynamics.ActiveReports.Label = Nothing
    Public Label153 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape24 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label157 As DataDynamics.ActiveReports.Label = Nothing
    Public Label108 As DataDynamics.ActiveReports.Label = Nothing
    Public Line192 As DataDynamics.ActiveReports.Line = Nothing
    Public Label158 As DataDynamics.ActiveReports.Label = Nothing
    Public Line212 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape26 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape27 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label159 As DataDynamics.ActiveReports.Label = Nothing
    Public Label160 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape28 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape29 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label162 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Fourth frame, from y 10.089 down to Line191 at 11.122. Line212 at x 3.691 halves it, Line211
    ''' at y 10.431 spans the full width, and Line247 at y 10.775 rules only the right half.
    ''' </summary>
    Public Line210 As DataDynamics.ActiveReports.Line = Nothing
    Public Line248 As DataDynamics.ActiveReports.Line = Nothing
    Public Line159 As DataDynamics.ActiveReports.Line = Nothing
    Public Line156 As DataDynamics.ActiveReports.Line = Nothing
	'NOTE: The following procedure is required by the ActiveReports Designer
	'It can be modified using the ActiveReports Designer.
	'Do not modify it using the code editor.
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTSoknadOrto))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Label163 = New DataDynamics.ActiveReports.Label
        Me.Label155 = New DataDynamics.ActiveReports.Label
        Me.Label154 = New DataDynamics.ActiveReports.Label
        Me.Shape25 = New DataDynamics.ActiveReports.Shape
        Me.Label156 = New DataDynamics.ActiveReports.Label
        Me.Label145 = New DataDynamics.ActiveReports.Label
        Me.Label149 = New DataDynamics.ActiveReports.Label
        Me.Label137 = New DataDynamics.ActiveReports.Label
        Me.Shape18 = New DataDynamics.ActiveReports.Shape
        Me.Shape19 = New DataDynamics.ActiveReports.Shape
        Me.Label148 = New DataDynamics.ActiveReports.Label
        Me.lblAttachments = New DataDynamics.ActiveReports.Label
        Me.Label144 = New DataDynamics.ActiveReports.Label
        Me.lblID1 = New DataDynamics.ActiveReports.Label
        Me.Label135 = New DataDynamics.ActiveReports.Label
        Me.Label43 = New DataDynamics.ActiveReports.Label
        Me.lblSSN = New DataDynamics.ActiveReports.Label
        Me.Label44 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.PageBreak1 = New DataDynamics.ActiveReports.PageBreak
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.lblCounty = New DataDynamics.ActiveReports.Label
        Me.lblName = New DataDynamics.ActiveReports.Label
        Me.Line145 = New DataDynamics.ActiveReports.Line
        Me.Line155 = New DataDynamics.ActiveReports.Line
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.lblAddress = New DataDynamics.ActiveReports.Label
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line66 = New DataDynamics.ActiveReports.Line
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label37 = New DataDynamics.ActiveReports.Label
        Me.Label38 = New DataDynamics.ActiveReports.Label
        Me.Label39 = New DataDynamics.ActiveReports.Label
        Me.Label40 = New DataDynamics.ActiveReports.Label
        Me.Label41 = New DataDynamics.ActiveReports.Label
        Me.Label42 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.Line160 = New DataDynamics.ActiveReports.Line
        Me.lblDentistDate = New DataDynamics.ActiveReports.Label
        Me.lblDentist = New DataDynamics.ActiveReports.Label
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.Line158 = New DataDynamics.ActiveReports.Line
        Me.Line161 = New DataDynamics.ActiveReports.Line
        Me.Line162 = New DataDynamics.ActiveReports.Line
        Me.Label136 = New DataDynamics.ActiveReports.Label
        Me.Line163 = New DataDynamics.ActiveReports.Line
        Me.Label143 = New DataDynamics.ActiveReports.Label
        Me.Label139 = New DataDynamics.ActiveReports.Label
        Me.Label141 = New DataDynamics.ActiveReports.Label
        Me.Label142 = New DataDynamics.ActiveReports.Label
        Me.Label112 = New DataDynamics.ActiveReports.Label
        Me.Label113 = New DataDynamics.ActiveReports.Label
        Me.Label114 = New DataDynamics.ActiveReports.Label
        Me.Label146 = New DataDynamics.ActiveReports.Label
        Me.Line191 = New DataDynamics.ActiveReports.Line
        Me.Line193 = New DataDynamics.ActiveReports.Line
        Me.Label119 = New DataDynamics.ActiveReports.Label
        Me.Line211 = New DataDynamics.ActiveReports.Line
        Me.Line221 = New DataDynamics.ActiveReports.Line
        Me.Line222 = New DataDynamics.ActiveReports.Line
        Me.Line223 = New DataDynamics.ActiveReports.Line
        Me.Line224 = New DataDynamics.ActiveReports.Line
        Me.Label147 = New DataDynamics.ActiveReports.Label
        Me.Line246 = New DataDynamics.ActiveReports.Line
        Me.Line225 = New DataDynamics.ActiveReports.Line
        Me.Line245 = New DataDynamics.ActiveReports.Line
        Me.Label76 = New DataDynamics.ActiveReports.Label
        Me.Label77 = New DataDynamics.ActiveReports.Label
        Me.Line247 = New DataDynamics.ActiveReports.Line
        Me.Shape22 = New DataDynamics.ActiveReports.Shape
        Me.Label151 = New DataDynamics.ActiveReports.Label
        Me.Shape23 = New DataDynamics.ActiveReports.Shape
        Me.Label152 = New DataDynamics.ActiveReports.Label
        Me.Label153 = New DataDynamics.ActiveReports.Label
        Me.Shape24 = New DataDynamics.ActiveReports.Shape
        Me.Label157 = New DataDynamics.ActiveReports.Label
        Me.Label108 = New DataDynamics.ActiveReports.Label
        Me.Line192 = New DataDynamics.ActiveReports.Line
        Me.Label158 = New DataDynamics.ActiveReports.Label
        Me.Line212 = New DataDynamics.ActiveReports.Line
        Me.Shape26 = New DataDynamics.ActiveReports.Shape
        Me.Shape27 = New DataDynamics.ActiveReports.Shape
        Me.Label159 = New DataDynamics.ActiveReports.Label
        Me.Label160 = New DataDynamics.ActiveReports.Label
        Me.Shape28 = New DataDynamics.ActiveReports.Shape
        Me.Shape29 = New DataDynamics.ActiveReports.Shape
        Me.Label162 = New DataDynamics.ActiveReports.Label
        Me.Line210 = New DataDynamics.ActiveReports.Line
        Me.Line248 = New DataDynamics.ActiveReports.Line
        Me.Line159 = New DataDynamics.ActiveReports.Line
        Me.Line156 = New DataDynamics.ActiveReports.Line
        CType(Me.Label163, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label155, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label154, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label156, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label145, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label137, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label148, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAttachments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label144, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label135, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label136, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label143, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label139, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label141, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label142, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label112, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label113, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label114, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label146, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label119, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label147, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label152, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label153, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label157, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label108, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label158, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label159, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label160, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label162, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label163, Me.Label155, Me.Label154, Me.Shape25, Me.Label156, Me.Label145, Me.Label149, Me.Label137, Me.Shape18, Me.Shape19, Me.Label148, Me.lblAttachments, Me.Label144, Me.lblID1, Me.Label135, Me.Label43, Me.lblSSN, Me.Label44, Me.Label23, Me.PageBreak1, Me.Label29, Me.lblCounty, Me.lblName, Me.Line145, Me.Line155, Me.Label28, Me.Label32, Me.lblAddress, Me.Label34, Me.Line2, Me.Line66, Me.Label19, Me.Label20, Me.Label37, Me.Label38, Me.Label39, Me.Label40, Me.Label41, Me.Label42, Me.Label31, Me.Line160, Me.lblDentistDate, Me.lblDentist, Me.Shape1, Me.Line158, Me.Line161, Me.Line162, Me.Label136, Me.Line163, Me.Label143, Me.Label139, Me.Label141, Me.Label142, Me.Label112, Me.Label113, Me.Label114, Me.Label146, Me.Line191, Me.Line193, Me.Label119, Me.Line211, Me.Line221, Me.Line222, Me.Line223, Me.Line224, Me.Label147, Me.Line246, Me.Line225, Me.Line245, Me.Label76, Me.Label77, Me.Line247, Me.Shape22, Me.Label151, Me.Shape23, Me.Label152, Me.Label153, Me.Shape24, Me.Label157, Me.Label108, Me.Line192, Me.Label158, Me.Line212, Me.Shape26, Me.Shape27, Me.Label159, Me.Label160, Me.Shape28, Me.Shape29, Me.Label162, Me.Line210, Me.Line248, Me.Line159, Me.Line156})
        Me.Detail.Height = 22.73958!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Label163
        '
        Me.Label163.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label163.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label163.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label163.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label163.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label163.HyperLink = Nothing
        Me.Label163.Location = CType(resources.GetObject("Label163.Location"), System.Drawing.PointF)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.SizeF(1.575!, 0.1472222!)
        Me.Label163.Text = "Dato, stempel og underskrift:"
        '
        'Label155
        '
        Me.Label155.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label155.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label155.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label155.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label155.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label155.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label155.HyperLink = Nothing
        Me.Label155.Location = CType(resources.GetObject("Label155.Location"), System.Drawing.PointF)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.SizeF(6.988194!, 0.3444445!)
        Me.Label155.Text = Nothing
        '
        'Label154
        '
        Me.Label154.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label154.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label154.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label154.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label154.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label154.HyperLink = Nothing
        Me.Label154.Location = CType(resources.GetObject("Label154.Location"), System.Drawing.PointF)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.SizeF(0.39375!, 0.1972222!)
        Me.Label154.Text = Nothing
        '
        'Shape25
        '
        Me.Shape25.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape25.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape25.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape25.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape25.Location = CType(resources.GetObject("Shape25.Location"), System.Drawing.PointF)
        Me.Shape25.Name = "Shape25"
        Me.Shape25.Size = New System.Drawing.SizeF(0.39375!, 0.1972222!)
        '
        'Label156
        '
        Me.Label156.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label156.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label156.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label156.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label156.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label156.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label156.HyperLink = Nothing
        Me.Label156.Location = CType(resources.GetObject("Label156.Location"), System.Drawing.PointF)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.SizeF(3.543056!, 0.3444445!)
        Me.Label156.Text = Nothing
        '
        'Label145
        '
        Me.Label145.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label145.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label145.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label145.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label145.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label145.HyperLink = Nothing
        Me.Label145.Location = CType(resources.GetObject("Label145.Location"), System.Drawing.PointF)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.SizeF(0.7381945!, 0.1479167!)
        Me.Label145.Text = "Takst/bidrag:"
        '
        'Label149
        '
        Me.Label149.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label149.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label149.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label149.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label149.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label149.HyperLink = Nothing
        Me.Label149.Location = CType(resources.GetObject("Label149.Location"), System.Drawing.PointF)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.SizeF(1.575!, 0.1472222!)
        Me.Label149.Text = "Dato, stempel og underskrift:"
        '
        'Label137
        '
        Me.Label137.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label137.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label137.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label137.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label137.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label137.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label137.HyperLink = Nothing
        Me.Label137.Location = CType(resources.GetObject("Label137.Location"), System.Drawing.PointF)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.SizeF(1.230556!, 0.5902778!)
        Me.Label137.Text = Nothing
        '
        'Shape18
        '
        Me.Shape18.BackColor = System.Drawing.Color.White
        Me.Shape18.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Location = CType(resources.GetObject("Shape18.Location"), System.Drawing.PointF)
        Me.Shape18.Name = "Shape18"
        Me.Shape18.Size = New System.Drawing.SizeF(0.1756945!, 0.1472222!)
        '
        'Shape19
        '
        Me.Shape19.BackColor = System.Drawing.Color.White
        Me.Shape19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape19.Location = CType(resources.GetObject("Shape19.Location"), System.Drawing.PointF)
        Me.Shape19.Name = "Shape19"
        Me.Shape19.Size = New System.Drawing.SizeF(0.1756945!, 0.1472222!)
        '
        'Label148
        '
        Me.Label148.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label148.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label148.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label148.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label148.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label148.HyperLink = Nothing
        Me.Label148.Location = CType(resources.GetObject("Label148.Location"), System.Drawing.PointF)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.SizeF(3.543056!, 0.2951389!)
        Me.Label148.Text = Nothing
        '
        'lblAttachments
        '
        Me.lblAttachments.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAttachments.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAttachments.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAttachments.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAttachments.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttachments.HyperLink = Nothing
        Me.lblAttachments.Location = CType(resources.GetObject("lblAttachments.Location"), System.Drawing.PointF)
        Me.lblAttachments.Name = "lblAttachments"
        Me.lblAttachments.Size = New System.Drawing.SizeF(2.214583!, 0.2951389!)
        Me.lblAttachments.Text = Nothing
        '
        'Label144
        '
        Me.Label144.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label144.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label144.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label144.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label144.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label144.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label144.HyperLink = Nothing
        Me.Label144.Location = CType(resources.GetObject("Label144.Location"), System.Drawing.PointF)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.SizeF(5.757639!, 0.2951389!)
        Me.Label144.Text = Nothing
        '
        'lblID1
        '
        Me.lblID1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblID1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblID1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblID1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblID1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblID1.HyperLink = Nothing
        Me.lblID1.Location = CType(resources.GetObject("lblID1.Location"), System.Drawing.PointF)
        Me.lblID1.Name = "lblID1"
        Me.lblID1.Size = New System.Drawing.SizeF(1.13125!, 0.1472222!)
        Me.lblID1.Text = Nothing
        '
        'Label135
        '
        Me.Label135.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label135.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label135.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label135.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label135.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label135.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label135.HyperLink = Nothing
        Me.Label135.Location = CType(resources.GetObject("Label135.Location"), System.Drawing.PointF)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.SizeF(3.543056!, 0.3194444!)
        Me.Label135.Text = Nothing
        '
        'Label43
        '
        Me.Label43.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label43.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label43.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label43.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label43.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.HyperLink = Nothing
        Me.Label43.Location = CType(resources.GetObject("Label43.Location"), System.Drawing.PointF)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.SizeF(3.444444!, 0.3444445!)
        Me.Label43.Text = "Pasienten henvises for kjeveortopedisk undersøkelse/ behandling"
        '
        'lblSSN
        '
        Me.lblSSN.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Font = New System.Drawing.Font("Arial", 11.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSSN.HyperLink = Nothing
        Me.lblSSN.Location = CType(resources.GetObject("lblSSN.Location"), System.Drawing.PointF)
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Size = New System.Drawing.SizeF(1.525694!, 0.1736111!)
        Me.lblSSN.Text = Nothing
        '
        'Label44
        '
        Me.Label44.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label44.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label44.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label44.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label44.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label44.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.HyperLink = Nothing
        Me.Label44.Location = CType(resources.GetObject("Label44.Location"), System.Drawing.PointF)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.SizeF(0.3444445!, 0.39375!)
        Me.Label44.Text = "1"
        Me.Label44.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'Label23
        '
        Me.Label23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.HyperLink = Nothing
        Me.Label23.Location = CType(resources.GetObject("Label23.Location"), System.Drawing.PointF)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.SizeF(2.559028!, 0.1472222!)
        Me.Label23.Text = "Dato, tannlegens stempel og underskrift"
        '
        'PageBreak1
        '
        Me.PageBreak1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PageBreak1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PageBreak1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PageBreak1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PageBreak1.Location = CType(resources.GetObject("PageBreak1.Location"), System.Drawing.PointF)
        Me.PageBreak1.Name = "PageBreak1"
        Me.PageBreak1.Size = New System.Drawing.SizeF(10.0!, 0.05555556!)
        Me.PageBreak1.Visible = False
        '
        'Label29
        '
        Me.Label29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label29.HyperLink = Nothing
        Me.Label29.Location = CType(resources.GetObject("Label29.Location"), System.Drawing.PointF)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.SizeF(1.525694!, 0.1472222!)
        Me.Label29.Text = "Pasientens etternavn, fornavn"
        '
        'lblCounty
        '
        Me.lblCounty.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCounty.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCounty.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCounty.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCounty.Font = New System.Drawing.Font("Arial", 11.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCounty.HyperLink = Nothing
        Me.lblCounty.Location = CType(resources.GetObject("lblCounty.Location"), System.Drawing.PointF)
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.Size = New System.Drawing.SizeF(1.722222!, 0.1736111!)
        Me.lblCounty.Text = Nothing
        '
        'lblName
        '
        Me.lblName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Font = New System.Drawing.Font("Arial", 11.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.HyperLink = Nothing
        Me.lblName.Location = CType(resources.GetObject("lblName.Location"), System.Drawing.PointF)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.SizeF(3.346528!, 0.1736111!)
        Me.lblName.Text = Nothing
        '
        'Line145
        '
        Me.Line145.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line145.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line145.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line145.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line145.LineWeight = 1.0!
        Me.Line145.Name = "Line145"
        Me.Line145.X1 = 3.690972!
        Me.Line145.X2 = 3.690972!
        Me.Line145.Y1 = 1.180556!
        Me.Line145.Y2 = 2.138889!
        '
        'Line155
        '
        Me.Line155.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line155.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line155.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line155.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line155.LineWeight = 2.0!
        Me.Line155.Name = "Line155"
        Me.Line155.X1 = 0.2458333!
        Me.Line155.X2 = 0.2458333!
        Me.Line155.Y1 = 1.180556!
        Me.Line155.Y2 = 2.138889!
        '
        'Label28
        '
        Me.Label28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.HyperLink = Nothing
        Me.Label28.Location = CType(resources.GetObject("Label28.Location"), System.Drawing.PointF)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.SizeF(2.3625!, 0.1972222!)
        Me.Label28.Text = "1 FOR HENVISENDE TANNLEGE"
        '
        'Label32
        '
        Me.Label32.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label32.HyperLink = Nothing
        Me.Label32.Location = CType(resources.GetObject("Label32.Location"), System.Drawing.PointF)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.SizeF(1.525694!, 0.1472222!)
        Me.Label32.Text = "Adresse"
        '
        'lblAddress
        '
        Me.lblAddress.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 11.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.HyperLink = Nothing
        Me.lblAddress.Location = CType(resources.GetObject("lblAddress.Location"), System.Drawing.PointF)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.SizeF(3.346528!, 0.1736111!)
        Me.lblAddress.Text = Nothing
        '
        'Label34
        '
        Me.Label34.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label34.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label34.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label34.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label34.HyperLink = Nothing
        Me.Label34.Location = CType(resources.GetObject("Label34.Location"), System.Drawing.PointF)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.SizeF(1.722222!, 0.1479167!)
        Me.Label34.Text = "Bokommune"
        '
        'Line2
        '
        Me.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.2458333!
        Me.Line2.X2 = 7.234028!
        Me.Line2.Y1 = 1.5!
        Me.Line2.Y2 = 1.5!
        '
        'Line66
        '
        Me.Line66.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line66.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line66.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line66.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line66.LineWeight = 2.0!
        Me.Line66.Name = "Line66"
        Me.Line66.X1 = 0.2458333!
        Me.Line66.X2 = 7.234028!
        Me.Line66.Y1 = 1.180556!
        Me.Line66.Y2 = 1.180556!
        '
        'Label19
        '
        Me.Label19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.HyperLink = Nothing
        Me.Label19.Location = CType(resources.GetObject("Label19.Location"), System.Drawing.PointF)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.SizeF(2.165278!, 0.2951389!)
        Me.Label19.Text = "FOLKETRYGDEN"
        '
        'Label20
        '
        Me.Label20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.HyperLink = Nothing
        Me.Label20.Location = CType(resources.GetObject("Label20.Location"), System.Drawing.PointF)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.SizeF(3.9375!, 0.1965278!)
        Me.Label20.Text = "DEKNING AV UTGIFTER TIL TANNREGULERING"
        '
        'Label37
        '
        Me.Label37.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label37.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label37.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label37.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.HyperLink = Nothing
        Me.Label37.Location = CType(resources.GetObject("Label37.Location"), System.Drawing.PointF)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.SizeF(1.279861!, 0.1479167!)
        Me.Label37.Text = "Henvisende tannlege"
        '
        'Label38
        '
        Me.Label38.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label38.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label38.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label38.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label38.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.HyperLink = Nothing
        Me.Label38.Location = CType(resources.GetObject("Label38.Location"), System.Drawing.PointF)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.SizeF(2.608333!, 0.1479167!)
        Me.Label38.Text = "sender blankettsettet til pasienten/vergen"
        '
        'Label39
        '
        Me.Label39.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label39.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label39.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label39.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.HyperLink = Nothing
        Me.Label39.Location = CType(resources.GetObject("Label39.Location"), System.Drawing.PointF)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.SizeF(1.279861!, 0.1472222!)
        Me.Label39.Text = "Rådgivende tannlege"
        '
        'Label40
        '
        Me.Label40.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label40.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label40.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label40.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.HyperLink = Nothing
        Me.Label40.Location = CType(resources.GetObject("Label40.Location"), System.Drawing.PointF)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.SizeF(2.608333!, 0.1472222!)
        Me.Label40.Text = "beholder blad 4"
        '
        'Label41
        '
        Me.Label41.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label41.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label41.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label41.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label41.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.HyperLink = Nothing
        Me.Label41.Location = CType(resources.GetObject("Label41.Location"), System.Drawing.PointF)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.SizeF(0.9354166!, 0.1479167!)
        Me.Label41.Text = "NAV lokalt"
        '
        'Label42
        '
        Me.Label42.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label42.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label42.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label42.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.HyperLink = Nothing
        Me.Label42.Location = CType(resources.GetObject("Label42.Location"), System.Drawing.PointF)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.SizeF(2.952778!, 0.1479167!)
        Me.Label42.Text = "sender blad 2 til pasienten og blad 3 til kjeveortopeden"
        '
        'Label31
        '
        Me.Label31.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label31.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label31.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label31.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label31.HyperLink = Nothing
        Me.Label31.Location = CType(resources.GetObject("Label31.Location"), System.Drawing.PointF)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.SizeF(1.525694!, 0.1479167!)
        Me.Label31.Text = "Fødeslsnummer"
        '
        'Line160
        '
        Me.Line160.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line160.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line160.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line160.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line160.LineWeight = 1.0!
        Me.Line160.Name = "Line160"
        Me.Line160.X1 = 1.870139!
        Me.Line160.X2 = 1.870139!
        Me.Line160.Y1 = 1.819444!
        Me.Line160.Y2 = 2.138889!
        '
        'lblDentistDate
        '
        Me.lblDentistDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistDate.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDentistDate.HyperLink = Nothing
        Me.lblDentistDate.Location = CType(resources.GetObject("lblDentistDate.Location"), System.Drawing.PointF)
        Me.lblDentistDate.Name = "lblDentistDate"
        Me.lblDentistDate.Size = New System.Drawing.SizeF(0.8368056!, 0.1479167!)
        Me.lblDentistDate.Text = Nothing
        '
        'lblDentist
        '
        Me.lblDentist.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentist.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentist.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentist.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentist.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDentist.HyperLink = Nothing
        Me.lblDentist.Location = CType(resources.GetObject("lblDentist.Location"), System.Drawing.PointF)
        Me.lblDentist.Name = "lblDentist"
        Me.lblDentist.Size = New System.Drawing.SizeF(2.559028!, 0.1479167!)
        Me.lblDentist.Text = Nothing
        '
        'Shape1
        '
        Me.Shape1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape1.LineWeight = 2.0!
        Me.Shape1.Location = CType(resources.GetObject("Shape1.Location"), System.Drawing.PointF)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Size = New System.Drawing.SizeF(0.3444445!, 0.39375!)
        '
        'Line158
        '
        Me.Line158.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line158.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line158.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line158.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line158.LineWeight = 1.0!
        Me.Line158.Name = "Line158"
        Me.Line158.X1 = 0.2458333!
        Me.Line158.X2 = 3.690972!
        Me.Line158.Y1 = 1.819444!
        Me.Line158.Y2 = 1.819444!
        '
        'Line161
        '
        Me.Line161.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line161.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line161.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line161.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line161.LineWeight = 2.0!
        Me.Line161.Name = "Line161"
        Me.Line161.X1 = 0.2458333!
        Me.Line161.X2 = 0.2458333!
        Me.Line161.Y1 = 2.411111!
        Me.Line161.Y2 = 8.906944!
        '
        'Line162
        '
        Me.Line162.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line162.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line162.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line162.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line162.LineWeight = 2.0!
        Me.Line162.Name = "Line162"
        Me.Line162.X1 = 7.234028!
        Me.Line162.X2 = 7.234028!
        Me.Line162.Y1 = 2.411111!
        Me.Line162.Y2 = 8.906944!
        '
        'Label136
        '
        Me.Label136.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label136.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label136.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label136.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label136.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label136.HyperLink = Nothing
        Me.Label136.Location = CType(resources.GetObject("Label136.Location"), System.Drawing.PointF)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.SizeF(2.3625!, 0.1965278!)
        Me.Label136.Text = "2 FOR KJEVEORTOPEDEN"
        '
        'Line163
        '
        Me.Line163.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line163.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line163.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line163.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line163.LineWeight = 2.0!
        Me.Line163.Name = "Line163"
        Me.Line163.X1 = 0.2458333!
        Me.Line163.X2 = 7.234028!
        Me.Line163.Y1 = 2.411111!
        Me.Line163.Y2 = 2.411111!
        '
        'Label143
        '
        Me.Label143.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label143.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label143.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label143.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label143.Font = New System.Drawing.Font("Arial Narrow", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label143.HyperLink = Nothing
        Me.Label143.Location = CType(resources.GetObject("Label143.Location"), System.Drawing.PointF)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.SizeF(1.18125!, 0.39375!)
        Me.Label143.Text = "Har pasienten søsken   som har gjennomgått/gjen- nomgår tannregulering?"
        '
        'Label139
        '
        Me.Label139.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label139.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label139.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label139.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label139.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label139.HyperLink = Nothing
        Me.Label139.Location = CType(resources.GetObject("Label139.Location"), System.Drawing.PointF)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.SizeF(0.1479167!, 0.1479167!)
        Me.Label139.Text = "%"
        '
        'Label141
        '
        Me.Label141.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label141.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label141.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label141.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label141.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label141.HyperLink = Nothing
        Me.Label141.Location = CType(resources.GetObject("Label141.Location"), System.Drawing.PointF)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.SizeF(0.39375!, 0.1472222!)
        Me.Label141.Text = "Avslag"
        '
        'Label142
        '
        Me.Label142.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label142.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label142.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label142.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label142.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label142.HyperLink = Nothing
        Me.Label142.Location = CType(resources.GetObject("Label142.Location"), System.Drawing.PointF)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.SizeF(5.708333!, 0.2951389!)
        Me.Label142.Text = "Jeg søker om dekning av utgifter til tannregulering (kjeveortopedisk behandling)," & _
        " og ber om at beløpet overføres til min konto desom kjeveortopeden ikke har dir" & _
        "ekte oppgjør med trygden:"
        '
        'Label112
        '
        Me.Label112.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label112.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label112.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label112.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label112.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label112.HyperLink = Nothing
        Me.Label112.Location = CType(resources.GetObject("Label112.Location"), System.Drawing.PointF)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.SizeF(2.3625!, 0.1965278!)
        Me.Label112.Text = "3 FOR PASIENTEN"
        '
        'Label113
        '
        Me.Label113.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label113.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label113.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label113.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label113.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label113.HyperLink = Nothing
        Me.Label113.Location = CType(resources.GetObject("Label113.Location"), System.Drawing.PointF)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.SizeF(6.938889!, 0.1972222!)
        Me.Label113.Text = "4 FOR NAV LOKALT (Rådgivende tanlege kan gi særlige merknader på baksiden)"
        '
        'Label114
        '
        Me.Label114.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label114.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label114.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label114.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label114.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label114.HyperLink = Nothing
        Me.Label114.Location = CType(resources.GetObject("Label114.Location"), System.Drawing.PointF)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.SizeF(3.198611!, 0.1472222!)
        Me.Label114.Text = "NAV 05-06.10 Bokmål Fastsatt 09.2002 Endret 06.2003"
        '
        'Label146
        '
        Me.Label146.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label146.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label146.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label146.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label146.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label146.HyperLink = Nothing
        Me.Label146.Location = CType(resources.GetObject("Label146.Location"), System.Drawing.PointF)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.SizeF(0.39375!, 0.1972222!)
        Me.Label146.Text = Nothing
        '
        'Line191
        '
        Me.Line191.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line191.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line191.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line191.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line191.LineWeight = 2.0!
        Me.Line191.Name = "Line191"
        Me.Line191.X1 = 0.2458333!
        Me.Line191.X2 = 7.234028!
        Me.Line191.Y1 = 11.12222!
        Me.Line191.Y2 = 11.12222!
        '
        'Line193
        '
        Me.Line193.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line193.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line193.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line193.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line193.LineWeight = 2.0!
        Me.Line193.Name = "Line193"
        Me.Line193.X1 = 7.234028!
        Me.Line193.X2 = 7.234028!
        Me.Line193.Y1 = 10.08889!
        Me.Line193.Y2 = 11.12222!
        '
        'Label119
        '
        Me.Label119.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label119.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label119.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label119.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label119.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.HyperLink = Nothing
        Me.Label119.Location = CType(resources.GetObject("Label119.Location"), System.Drawing.PointF)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.SizeF(0.8368056!, 0.1479167!)
        Me.Label119.Text = "Konto"
        '
        'Line211
        '
        Me.Line211.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line211.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line211.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line211.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line211.LineWeight = 1.0!
        Me.Line211.Name = "Line211"
        Me.Line211.X1 = 0.2458333!
        Me.Line211.X2 = 7.234028!
        Me.Line211.Y1 = 10.43056!
        Me.Line211.Y2 = 10.43056!
        '
        'Line221
        '
        Me.Line221.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line221.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line221.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line221.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line221.LineWeight = 2.0!
        Me.Line221.Name = "Line221"
        Me.Line221.X1 = 0.2458333!
        Me.Line221.X2 = 0.2458333!
        Me.Line221.Y1 = 9.202778!
        Me.Line221.Y2 = 9.793056!
        '
        'Line222
        '
        Me.Line222.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line222.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line222.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line222.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line222.LineWeight = 2.0!
        Me.Line222.Name = "Line222"
        Me.Line222.X1 = 7.234028!
        Me.Line222.X2 = 7.234028!
        Me.Line222.Y1 = 9.202778!
        Me.Line222.Y2 = 9.793056!
        '
        'Line223
        '
        Me.Line223.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line223.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line223.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line223.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line223.LineWeight = 2.0!
        Me.Line223.Name = "Line223"
        Me.Line223.X1 = 0.2458333!
        Me.Line223.X2 = 7.234028!
        Me.Line223.Y1 = 9.793056!
        Me.Line223.Y2 = 9.793056!
        '
        'Line224
        '
        Me.Line224.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line224.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line224.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line224.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line224.LineWeight = 2.0!
        Me.Line224.Name = "Line224"
        Me.Line224.X1 = 0.2458333!
        Me.Line224.X2 = 7.234028!
        Me.Line224.Y1 = 9.202778!
        Me.Line224.Y2 = 9.202778!
        '
        'Label147
        '
        Me.Label147.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label147.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label147.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label147.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label147.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label147.HyperLink = Nothing
        Me.Label147.Location = CType(resources.GetObject("Label147.Location"), System.Drawing.PointF)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.SizeF(2.509722!, 0.1479167!)
        Me.Label147.Text = "Dato og pasientens/vergens  underskrift"
        '
        'Line246
        '
        Me.Line246.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line246.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line246.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line246.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line246.LineWeight = 1.0!
        Me.Line246.Name = "Line246"
        Me.Line246.X1 = 3.690972!
        Me.Line246.X2 = 3.690972!
        Me.Line246.Y1 = 9.497916!
        Me.Line246.Y2 = 9.793056!
        '
        'Line225
        '
        Me.Line225.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line225.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line225.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line225.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line225.LineWeight = 1.0!
        Me.Line225.Name = "Line225"
        Me.Line225.X1 = 1.476389!
        Me.Line225.X2 = 7.234028!
        Me.Line225.Y1 = 9.497916!
        Me.Line225.Y2 = 9.497916!
        '
        'Line245
        '
        Me.Line245.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line245.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line245.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line245.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line245.LineWeight = 1.0!
        Me.Line245.Name = "Line245"
        Me.Line245.X1 = 1.476389!
        Me.Line245.X2 = 1.476389!
        Me.Line245.Y1 = 9.202778!
        Me.Line245.Y2 = 9.793056!
        '
        'Label76
        '
        Me.Label76.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label76.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label76.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label76.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label76.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label76.HyperLink = Nothing
        Me.Label76.Location = CType(resources.GetObject("Label76.Location"), System.Drawing.PointF)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.SizeF(0.1965278!, 0.1472222!)
        Me.Label76.Text = "Ja"
        '
        'Label77
        '
        Me.Label77.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label77.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label77.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label77.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label77.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label77.HyperLink = Nothing
        Me.Label77.Location = CType(resources.GetObject("Label77.Location"), System.Drawing.PointF)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.SizeF(0.2458333!, 0.1472222!)
        Me.Label77.Text = "Nei"
        '
        'Line247
        '
        Me.Line247.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line247.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line247.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line247.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line247.LineWeight = 1.0!
        Me.Line247.Name = "Line247"
        Me.Line247.X1 = 3.690972!
        Me.Line247.X2 = 7.234028!
        Me.Line247.Y1 = 10.775!
        Me.Line247.Y2 = 10.775!
        '
        'Shape22
        '
        Me.Shape22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape22.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape22.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape22.Location = CType(resources.GetObject("Shape22.Location"), System.Drawing.PointF)
        Me.Shape22.Name = "Shape22"
        Me.Shape22.Size = New System.Drawing.SizeF(0.39375!, 0.1972222!)
        '
        'Label151
        '
        Me.Label151.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label151.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label151.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label151.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label151.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label151.HyperLink = Nothing
        Me.Label151.Location = CType(resources.GetObject("Label151.Location"), System.Drawing.PointF)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.SizeF(0.39375!, 0.1972222!)
        Me.Label151.Text = Nothing
        '
        'Shape23
        '
        Me.Shape23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape23.Location = CType(resources.GetObject("Shape23.Location"), System.Drawing.PointF)
        Me.Shape23.Name = "Shape23"
        Me.Shape23.Size = New System.Drawing.SizeF(0.39375!, 0.1972222!)
        '
        'Label152
        '
        Me.Label152.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label152.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label152.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label152.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label152.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label152.HyperLink = Nothing
        Me.Label152.Location = CType(resources.GetObject("Label152.Location"), System.Drawing.PointF)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.SizeF(0.7381945!, 0.1479167!)
        Me.Label152.Text = "Takst/bidrag:"
        '
        'Label153
        '
        Me.Label153.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label153.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label153.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label153.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label153.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label153.HyperLink = Nothing
        Me.Label153.Location = CType(resources.GetObject("Label153.Location"), System.Drawing.PointF)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.SizeF(0.39375!, 0.1972222!)
        Me.Label153.Text = Nothing
        '
        'Shape24
        '
        Me.Shape24.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape24.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape24.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape24.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape24.Location = CType(resources.GetObject("Shape24.Location"), System.Drawing.PointF)
        Me.Shape24.Name = "Shape24"
        Me.Shape24.Size = New System.Drawing.SizeF(0.39375!, 0.1972222!)
        '
        'Label157
        '
        Me.Label157.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label157.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label157.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label157.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label157.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label157.HyperLink = Nothing
        Me.Label157.Location = CType(resources.GetObject("Label157.Location"), System.Drawing.PointF)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.SizeF(0.1472222!, 0.1479167!)
        Me.Label157.Text = "%"
        '
        'Label108
        '
        Me.Label108.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label108.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label108.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label108.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label108.HyperLink = Nothing
        Me.Label108.Location = CType(resources.GetObject("Label108.Location"), System.Drawing.PointF)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.SizeF(1.820833!, 0.1472222!)
        Me.Label108.Text = "Rådgivende tannleges innstilling:"
        '
        'Line192
        '
        Me.Line192.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line192.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line192.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line192.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line192.LineWeight = 2.0!
        Me.Line192.Name = "Line192"
        Me.Line192.X1 = 0.2458333!
        Me.Line192.X2 = 0.2458333!
        Me.Line192.Y1 = 10.08889!
        Me.Line192.Y2 = 11.12222!
        '
        'Label158
        '
        Me.Label158.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label158.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label158.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label158.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label158.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label158.HyperLink = Nothing
        Me.Label158.Location = CType(resources.GetObject("Label158.Location"), System.Drawing.PointF)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.SizeF(1.427083!, 0.1472222!)
        Me.Label158.Text = "NAV lokalts vedtak:"
        '
        'Line212
        '
        Me.Line212.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line212.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line212.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line212.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line212.LineWeight = 1.0!
        Me.Line212.Name = "Line212"
        Me.Line212.X1 = 3.690972!
        Me.Line212.X2 = 3.690972!
        Me.Line212.Y1 = 10.08889!
        Me.Line212.Y2 = 11.12222!
        '
        'Shape26
        '
        Me.Shape26.BackColor = System.Drawing.Color.White
        Me.Shape26.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape26.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape26.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape26.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape26.Location = CType(resources.GetObject("Shape26.Location"), System.Drawing.PointF)
        Me.Shape26.Name = "Shape26"
        Me.Shape26.Size = New System.Drawing.SizeF(0.1756945!, 0.1479167!)
        '
        'Shape27
        '
        Me.Shape27.BackColor = System.Drawing.Color.White
        Me.Shape27.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape27.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape27.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape27.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape27.Location = CType(resources.GetObject("Shape27.Location"), System.Drawing.PointF)
        Me.Shape27.Name = "Shape27"
        Me.Shape27.Size = New System.Drawing.SizeF(0.1756945!, 0.1479167!)
        '
        'Label159
        '
        Me.Label159.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label159.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label159.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label159.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label159.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label159.HyperLink = Nothing
        Me.Label159.Location = CType(resources.GetObject("Label159.Location"), System.Drawing.PointF)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.SizeF(2.214583!, 0.1479167!)
        Me.Label159.Text = "Pasienten fyller vilkår for søskenmoderasjon"
        '
        'Label160
        '
        Me.Label160.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label160.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label160.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label160.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label160.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label160.HyperLink = Nothing
        Me.Label160.Location = CType(resources.GetObject("Label160.Location"), System.Drawing.PointF)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.SizeF(0.7868056!, 0.1479167!)
        Me.Label160.Text = "Ref % vurdert"
        '
        'Shape28
        '
        Me.Shape28.BackColor = System.Drawing.Color.White
        Me.Shape28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape28.Location = CType(resources.GetObject("Shape28.Location"), System.Drawing.PointF)
        Me.Shape28.Name = "Shape28"
        Me.Shape28.Size = New System.Drawing.SizeF(0.1756945!, 0.1479167!)
        '
        'Shape29
        '
        Me.Shape29.BackColor = System.Drawing.Color.White
        Me.Shape29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape29.Location = CType(resources.GetObject("Shape29.Location"), System.Drawing.PointF)
        Me.Shape29.Name = "Shape29"
        Me.Shape29.Size = New System.Drawing.SizeF(0.1756945!, 0.1479167!)
        '
        'Label162
        '
        Me.Label162.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label162.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label162.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label162.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label162.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label162.HyperLink = Nothing
        Me.Label162.Location = CType(resources.GetObject("Label162.Location"), System.Drawing.PointF)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.SizeF(0.39375!, 0.1472222!)
        Me.Label162.Text = "Avslag"
        '
        'Line210
        '
        Me.Line210.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line210.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line210.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line210.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line210.LineWeight = 2.0!
        Me.Line210.Name = "Line210"
        Me.Line210.X1 = 0.2458333!
        Me.Line210.X2 = 7.234028!
        Me.Line210.Y1 = 10.08889!
        Me.Line210.Y2 = 10.08889!
        '
        'Line248
        '
        Me.Line248.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line248.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line248.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line248.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line248.LineWeight = 2.0!
        Me.Line248.Name = "Line248"
        Me.Line248.X1 = 0.2458333!
        Me.Line248.X2 = 7.234028!
        Me.Line248.Y1 = 8.906944!
        Me.Line248.Y2 = 8.906944!
        '
        'Line159
        '
        Me.Line159.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line159.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line159.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line159.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line159.LineWeight = 2.0!
        Me.Line159.Name = "Line159"
        Me.Line159.X1 = 0.2458333!
        Me.Line159.X2 = 7.234028!
        Me.Line159.Y1 = 2.138889!
        Me.Line159.Y2 = 2.138889!
        '
        'Line156
        '
        Me.Line156.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line156.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line156.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line156.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line156.LineWeight = 2.0!
        Me.Line156.Name = "Line156"
        Me.Line156.X1 = 7.234028!
        Me.Line156.X2 = 7.234028!
        Me.Line156.Y1 = 1.180556!
        Me.Line156.Y2 = 2.138889!
        '
        'rptNoTSoknadOrto
        '
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.3472222!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.01388889!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.729167!
        Me.Sections.Add(Me.Detail)
        CType(Me.Label163, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label155, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label154, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label156, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label145, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label137, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label148, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAttachments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label144, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label135, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label136, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label143, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label139, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label141, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label142, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label112, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label113, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label114, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label146, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label119, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label147, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label152, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label153, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label157, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label108, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label158, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label159, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label160, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label162, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub

#End Region

End Class
