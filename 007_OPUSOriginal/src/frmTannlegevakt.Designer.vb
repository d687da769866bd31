<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTannlegevakt
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtTotSum As System.Windows.Forms.TextBox
    Public WithEvents _txtText_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtText_3 As System.Windows.Forms.TextBox
    Public WithEvents txtLønn As System.Windows.Forms.TextBox
    Public WithEvents txtProc As System.Windows.Forms.TextBox
    Public WithEvents txtKrone As System.Windows.Forms.TextBox
    Public WithEvents txtGaranti As System.Windows.Forms.TextBox
    Public WithEvents txtSum As System.Windows.Forms.TextBox
    Public WithEvents _txtText_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtText_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtText_0 As System.Windows.Forms.TextBox
    Public WithEvents _lblProc_3 As System.Windows.Forms.Label
    Public WithEvents _lblProc_2 As System.Windows.Forms.Label
    Public WithEvents _lblProc_1 As System.Windows.Forms.Label
    Public WithEvents _lblProc_0 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents _optVakt_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optVakt_2 As System.Windows.Forms.RadioButton
    Public WithEvents _txtTid_0 As System.Windows.Forms.MaskedTextBox
    Public WithEvents _txtTid_1 As System.Windows.Forms.MaskedTextBox
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents VelgPB As System.Windows.Forms.Button
    Public WithEvents AvbrytPB As System.Windows.Forms.Button
    Public WithEvents _pic_11 As System.Windows.Forms.Panel
    Public WithEvents img As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    Public WithEvents lblProc As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents optVakt As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents pic As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
    Public WithEvents txtText As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtTid As Microsoft.VisualBasic.Compatibility.VB6.MaskedTextBoxArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTannlegevakt))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.txtTotSum = New System.Windows.Forms.TextBox
        Me._txtText_4 = New System.Windows.Forms.TextBox
        Me._txtText_3 = New System.Windows.Forms.TextBox
        Me.txtLønn = New System.Windows.Forms.TextBox
        Me.txtProc = New System.Windows.Forms.TextBox
        Me.txtKrone = New System.Windows.Forms.TextBox
        Me.txtGaranti = New System.Windows.Forms.TextBox
        Me.txtSum = New System.Windows.Forms.TextBox
        Me._txtText_2 = New System.Windows.Forms.TextBox
        Me._txtText_1 = New System.Windows.Forms.TextBox
        Me._txtText_0 = New System.Windows.Forms.TextBox
        Me._lblProc_3 = New System.Windows.Forms.Label
        Me._lblProc_2 = New System.Windows.Forms.Label
        Me._lblProc_1 = New System.Windows.Forms.Label
        Me._lblProc_0 = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboDato = New OPUS.UI.General.OpusDateTimePicker
        Me._optVakt_1 = New System.Windows.Forms.RadioButton
        Me._optVakt_2 = New System.Windows.Forms.RadioButton
        Me._txtTid_0 = New System.Windows.Forms.MaskedTextBox
        Me._txtTid_1 = New System.Windows.Forms.MaskedTextBox
        Me._pic_11 = New System.Windows.Forms.Panel
        Me.cmdPrint = New OPUS.UI.General.OpusButton
        Me.cmdExcel = New OPUS.UI.General.OpusButton
        Me.VelgPB = New System.Windows.Forms.Button
        Me.AvbrytPB = New System.Windows.Forms.Button
        Me.img = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.lblProc = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.optVakt = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.pic = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.txtText = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtTid = New Microsoft.VisualBasic.Compatibility.VB6.MaskedTextBoxArray(Me.components)
        Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.Frame1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me._pic_11.SuspendLayout()
        CType(Me.img, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optVakt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txtTotSum)
        Me.Frame1.Controls.Add(Me._txtText_4)
        Me.Frame1.Controls.Add(Me._txtText_3)
        Me.Frame1.Controls.Add(Me.txtLønn)
        Me.Frame1.Controls.Add(Me.txtProc)
        Me.Frame1.Controls.Add(Me.txtKrone)
        Me.Frame1.Controls.Add(Me.txtGaranti)
        Me.Frame1.Controls.Add(Me.txtSum)
        Me.Frame1.Controls.Add(Me._txtText_2)
        Me.Frame1.Controls.Add(Me._txtText_1)
        Me.Frame1.Controls.Add(Me._txtText_0)
        Me.Frame1.Controls.Add(Me._lblProc_3)
        Me.Frame1.Controls.Add(Me._lblProc_2)
        Me.Frame1.Controls.Add(Me._lblProc_1)
        Me.Frame1.Controls.Add(Me._lblProc_0)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(3, 291)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(676, 91)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        '
        'txtTotSum
        '
        Me.txtTotSum.AcceptsReturn = True
        Me.txtTotSum.BackColor = System.Drawing.SystemColors.Window
        Me.txtTotSum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotSum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotSum.Location = New System.Drawing.Point(588, 69)
        Me.txtTotSum.MaxLength = 0
        Me.txtTotSum.Name = "txtTotSum"
        Me.txtTotSum.ReadOnly = True
        Me.txtTotSum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotSum.Size = New System.Drawing.Size(64, 20)
        Me.txtTotSum.TabIndex = 6
        Me.txtTotSum.TabStop = False
        Me.txtTotSum.Text = "0"
        Me.txtTotSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtText_4
        '
        Me._txtText_4.AcceptsReturn = True
        Me._txtText_4.BackColor = System.Drawing.SystemColors.Menu
        Me._txtText_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtText_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtText.SetIndex(Me._txtText_4, CType(4, Short))
        Me._txtText_4.Location = New System.Drawing.Point(486, 12)
        Me._txtText_4.MaxLength = 0
        Me._txtText_4.Name = "_txtText_4"
        Me._txtText_4.ReadOnly = True
        Me._txtText_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtText_4.Size = New System.Drawing.Size(103, 20)
        Me._txtText_4.TabIndex = 25
        Me._txtText_4.TabStop = False
        Me._txtText_4.Text = "Beregnet lønn"
        '
        '_txtText_3
        '
        Me._txtText_3.AcceptsReturn = True
        Me._txtText_3.BackColor = System.Drawing.SystemColors.Menu
        Me._txtText_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtText_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtText.SetIndex(Me._txtText_3, CType(3, Short))
        Me._txtText_3.Location = New System.Drawing.Point(486, 69)
        Me._txtText_3.MaxLength = 0
        Me._txtText_3.Name = "_txtText_3"
        Me._txtText_3.ReadOnly = True
        Me._txtText_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtText_3.Size = New System.Drawing.Size(103, 20)
        Me._txtText_3.TabIndex = 24
        Me._txtText_3.TabStop = False
        Me._txtText_3.Text = "Sum lønn for vakten"
        '
        'txtLønn
        '
        Me.txtLønn.AcceptsReturn = True
        Me.txtLønn.BackColor = System.Drawing.SystemColors.Window
        Me.txtLønn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLønn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLønn.Location = New System.Drawing.Point(588, 12)
        Me.txtLønn.MaxLength = 0
        Me.txtLønn.Name = "txtLønn"
        Me.txtLønn.ReadOnly = True
        Me.txtLønn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLønn.Size = New System.Drawing.Size(64, 20)
        Me.txtLønn.TabIndex = 3
        Me.txtLønn.TabStop = False
        Me.txtLønn.Text = "0"
        Me.txtLønn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtProc
        '
        Me.txtProc.AcceptsReturn = True
        Me.txtProc.BackColor = System.Drawing.SystemColors.Window
        Me.txtProc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProc.Location = New System.Drawing.Point(426, 12)
        Me.txtProc.MaxLength = 0
        Me.txtProc.Name = "txtProc"
        Me.txtProc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProc.Size = New System.Drawing.Size(40, 20)
        Me.txtProc.TabIndex = 2
        Me.txtProc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKrone
        '
        Me.txtKrone.AcceptsReturn = True
        Me.txtKrone.BackColor = System.Drawing.SystemColors.Window
        Me.txtKrone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKrone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKrone.Location = New System.Drawing.Point(588, 50)
        Me.txtKrone.MaxLength = 0
        Me.txtKrone.Name = "txtKrone"
        Me.txtKrone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKrone.Size = New System.Drawing.Size(64, 20)
        Me.txtKrone.TabIndex = 5
        Me.txtKrone.Text = "0"
        Me.txtKrone.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGaranti
        '
        Me.txtGaranti.AcceptsReturn = True
        Me.txtGaranti.BackColor = System.Drawing.SystemColors.Window
        Me.txtGaranti.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGaranti.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGaranti.Location = New System.Drawing.Point(588, 31)
        Me.txtGaranti.MaxLength = 0
        Me.txtGaranti.Name = "txtGaranti"
        Me.txtGaranti.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGaranti.Size = New System.Drawing.Size(64, 20)
        Me.txtGaranti.TabIndex = 4
        Me.txtGaranti.Text = "0"
        Me.txtGaranti.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSum
        '
        Me.txtSum.AcceptsReturn = True
        Me.txtSum.BackColor = System.Drawing.SystemColors.Window
        Me.txtSum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSum.Location = New System.Drawing.Point(360, 12)
        Me.txtSum.MaxLength = 0
        Me.txtSum.Name = "txtSum"
        Me.txtSum.ReadOnly = True
        Me.txtSum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSum.Size = New System.Drawing.Size(64, 20)
        Me.txtSum.TabIndex = 1
        Me.txtSum.TabStop = False
        Me.txtSum.Text = "0"
        Me.txtSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtText_2
        '
        Me._txtText_2.AcceptsReturn = True
        Me._txtText_2.BackColor = System.Drawing.SystemColors.Menu
        Me._txtText_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtText_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtText.SetIndex(Me._txtText_2, CType(2, Short))
        Me._txtText_2.Location = New System.Drawing.Point(486, 50)
        Me._txtText_2.MaxLength = 0
        Me._txtText_2.Name = "_txtText_2"
        Me._txtText_2.ReadOnly = True
        Me._txtText_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtText_2.Size = New System.Drawing.Size(103, 20)
        Me._txtText_2.TabIndex = 17
        Me._txtText_2.TabStop = False
        Me._txtText_2.Text = "Kronetillegg"
        '
        '_txtText_1
        '
        Me._txtText_1.AcceptsReturn = True
        Me._txtText_1.BackColor = System.Drawing.SystemColors.Menu
        Me._txtText_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtText_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtText.SetIndex(Me._txtText_1, CType(1, Short))
        Me._txtText_1.Location = New System.Drawing.Point(486, 31)
        Me._txtText_1.MaxLength = 0
        Me._txtText_1.Name = "_txtText_1"
        Me._txtText_1.ReadOnly = True
        Me._txtText_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtText_1.Size = New System.Drawing.Size(103, 20)
        Me._txtText_1.TabIndex = 16
        Me._txtText_1.TabStop = False
        Me._txtText_1.Text = "Garantilønnstillegg"
        '
        '_txtText_0
        '
        Me._txtText_0.AcceptsReturn = True
        Me._txtText_0.BackColor = System.Drawing.SystemColors.Menu
        Me._txtText_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtText_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtText.SetIndex(Me._txtText_0, CType(0, Short))
        Me._txtText_0.Location = New System.Drawing.Point(258, 12)
        Me._txtText_0.MaxLength = 0
        Me._txtText_0.Name = "_txtText_0"
        Me._txtText_0.ReadOnly = True
        Me._txtText_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtText_0.Size = New System.Drawing.Size(103, 20)
        Me._txtText_0.TabIndex = 0
        Me._txtText_0.TabStop = False
        Me._txtText_0.Text = "Sum vakthonorar"
        '
        '_lblProc_3
        '
        Me._lblProc_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblProc_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblProc_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProc.SetIndex(Me._lblProc_3, CType(3, Short))
        Me._lblProc_3.Location = New System.Drawing.Point(654, 72)
        Me._lblProc_3.Name = "_lblProc_3"
        Me._lblProc_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblProc_3.Size = New System.Drawing.Size(16, 16)
        Me._lblProc_3.TabIndex = 23
        Me._lblProc_3.Text = "="
        '
        '_lblProc_2
        '
        Me._lblProc_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblProc_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblProc_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProc.SetIndex(Me._lblProc_2, CType(2, Short))
        Me._lblProc_2.Location = New System.Drawing.Point(654, 54)
        Me._lblProc_2.Name = "_lblProc_2"
        Me._lblProc_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblProc_2.Size = New System.Drawing.Size(16, 16)
        Me._lblProc_2.TabIndex = 22
        Me._lblProc_2.Text = "+"
        '
        '_lblProc_1
        '
        Me._lblProc_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblProc_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblProc_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProc.SetIndex(Me._lblProc_1, CType(1, Short))
        Me._lblProc_1.Location = New System.Drawing.Point(654, 36)
        Me._lblProc_1.Name = "_lblProc_1"
        Me._lblProc_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblProc_1.Size = New System.Drawing.Size(16, 16)
        Me._lblProc_1.TabIndex = 21
        Me._lblProc_1.Text = "+"
        '
        '_lblProc_0
        '
        Me._lblProc_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblProc_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblProc_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProc.SetIndex(Me._lblProc_0, CType(0, Short))
        Me._lblProc_0.Location = New System.Drawing.Point(471, 15)
        Me._lblProc_0.Name = "_lblProc_0"
        Me._lblProc_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblProc_0.Size = New System.Drawing.Size(16, 16)
        Me._lblProc_0.TabIndex = 19
        Me._lblProc_0.Text = "%"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.Label1)
        Me.Frame3.Controls.Add(Me.cboDato)
        Me.Frame3.Controls.Add(Me._optVakt_1)
        Me.Frame3.Controls.Add(Me._optVakt_2)
        Me.Frame3.Controls.Add(Me._txtTid_0)
        Me.Frame3.Controls.Add(Me._txtTid_1)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(3, 0)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(673, 41)
        Me.Frame3.TabIndex = 0
        Me.Frame3.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(165, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(10, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "-"
        '
        'cboDato
        '
        Me.cboDato.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato.Location = New System.Drawing.Point(9, 14)
        Me.cboDato.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.cboDato.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.cboDato.Name = "cboDato"
        Me.cboDato.Size = New System.Drawing.Size(95, 20)
        Me.cboDato.TabIndex = 0
        '
        '_optVakt_1
        '
        Me._optVakt_1.BackColor = System.Drawing.SystemColors.Control
        Me._optVakt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optVakt_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVakt.SetIndex(Me._optVakt_1, CType(1, Short))
        Me._optVakt_1.Location = New System.Drawing.Point(236, 14)
        Me._optVakt_1.Name = "_optVakt_1"
        Me._optVakt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optVakt_1.Size = New System.Drawing.Size(100, 21)
        Me._optVakt_1.TabIndex = 3
        Me._optVakt_1.TabStop = True
        Me._optVakt_1.Text = "Tannlegevakt 1"
        Me._optVakt_1.UseVisualStyleBackColor = False
        '
        '_optVakt_2
        '
        Me._optVakt_2.BackColor = System.Drawing.SystemColors.Control
        Me._optVakt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optVakt_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVakt.SetIndex(Me._optVakt_2, CType(2, Short))
        Me._optVakt_2.Location = New System.Drawing.Point(342, 14)
        Me._optVakt_2.Name = "_optVakt_2"
        Me._optVakt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optVakt_2.Size = New System.Drawing.Size(115, 21)
        Me._optVakt_2.TabIndex = 4
        Me._optVakt_2.TabStop = True
        Me._optVakt_2.Text = "Tannlegevakt 2"
        Me._optVakt_2.UseVisualStyleBackColor = False
        '
        '_txtTid_0
        '
        Me._txtTid_0.AllowPromptAsInput = False
        Me.txtTid.SetIndex(Me._txtTid_0, CType(0, Short))
        Me._txtTid_0.Location = New System.Drawing.Point(123, 15)
        Me._txtTid_0.Mask = "##:##"
        Me._txtTid_0.Name = "_txtTid_0"
        Me._txtTid_0.Size = New System.Drawing.Size(37, 20)
        Me._txtTid_0.TabIndex = 1
        '
        '_txtTid_1
        '
        Me._txtTid_1.AllowPromptAsInput = False
        Me.txtTid.SetIndex(Me._txtTid_1, CType(1, Short))
        Me._txtTid_1.Location = New System.Drawing.Point(180, 15)
        Me._txtTid_1.Mask = "##:##"
        Me._txtTid_1.Name = "_txtTid_1"
        Me._txtTid_1.Size = New System.Drawing.Size(37, 20)
        Me._txtTid_1.TabIndex = 2
        '
        '_pic_11
        '
        Me._pic_11.BackColor = System.Drawing.SystemColors.Control
        Me._pic_11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._pic_11.Controls.Add(Me.cmdPrint)
        Me._pic_11.Controls.Add(Me.cmdExcel)
        Me._pic_11.Controls.Add(Me.VelgPB)
        Me._pic_11.Controls.Add(Me.AvbrytPB)
        Me._pic_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._pic_11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._pic_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pic.SetIndex(Me._pic_11, CType(11, Short))
        Me._pic_11.Location = New System.Drawing.Point(0, 388)
        Me._pic_11.Name = "_pic_11"
        Me._pic_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pic_11.Size = New System.Drawing.Size(680, 33)
        Me._pic_11.TabIndex = 0
        Me._pic_11.TabStop = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Image = My.Resources.Resources.Print
        Me.cmdPrint.Location = New System.Drawing.Point(484, 2)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(23, 23)
        Me.cmdPrint.TabIndex = 26
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdExcel
        '
        Me.cmdExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExcel.BackColor = System.Drawing.Color.Transparent
        Me.cmdExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcel.DockingControl = Nothing
        Me.cmdExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcel.Image = My.Resources.Resources.Excel
        Me.cmdExcel.Location = New System.Drawing.Point(455, 2)
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcel.Size = New System.Drawing.Size(23, 23)
        Me.cmdExcel.TabIndex = 27
        Me.cmdExcel.UseVisualStyleBackColor = False
        '
        'VelgPB
        '
        Me.VelgPB.BackColor = System.Drawing.SystemColors.Control
        Me.VelgPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.VelgPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.VelgPB.Location = New System.Drawing.Point(513, 2)
        Me.VelgPB.Name = "VelgPB"
        Me.VelgPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VelgPB.Size = New System.Drawing.Size(65, 24)
        Me.VelgPB.TabIndex = 9
        Me.VelgPB.Text = "&Velg"
        Me.VelgPB.UseVisualStyleBackColor = False
        '
        'AvbrytPB
        '
        Me.AvbrytPB.BackColor = System.Drawing.SystemColors.Control
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(591, 2)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(65, 24)
        Me.AvbrytPB.TabIndex = 10
        Me.AvbrytPB.Text = "&Lukk"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'TDBGrid
        '
        Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
        Me.TDBGrid.Location = New System.Drawing.Point(3, 41)
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid.PreviewInfo.ZoomFactor = 75
        Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid.Size = New System.Drawing.Size(673, 244)
        Me.TDBGrid.TabIndex = 1
        Me.TDBGrid.Text = "C1TrueDBGrid1"
        Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
        '
        'frmTannlegevakt
        '
        Me.AcceptButton = Me.VelgPB
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(680, 421)
        Me.Controls.Add(Me.TDBGrid)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me._pic_11)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmTannlegevakt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Rapport tannlegevakt"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me._pic_11.ResumeLayout(False)
        CType(Me.img, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optVakt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboDato As OPUS.UI.General.OpusDateTimePicker
    Friend WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
    Public WithEvents cmdExcel As OPUS.UI.General.OpusButton
#End Region 
End Class
