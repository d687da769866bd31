<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmEndreJrTn
	Inherits OPUS.UI.General.frmBase

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    Public WithEvents cboJaw As OPUS.UI.General.OpusComboBox
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents lblJaw As OPUS.UI.General.OpusLabel
    Friend WithEvents rb31 As System.Windows.Forms.RadioButton
    Friend WithEvents rb32 As System.Windows.Forms.RadioButton
    Friend WithEvents rb33 As System.Windows.Forms.RadioButton
    Friend WithEvents rb34 As System.Windows.Forms.RadioButton
    Friend WithEvents rb35 As System.Windows.Forms.RadioButton
    Friend WithEvents rb36 As System.Windows.Forms.RadioButton
    Friend WithEvents rb37 As System.Windows.Forms.RadioButton
    Friend WithEvents rb38 As System.Windows.Forms.RadioButton
    Friend WithEvents rb48 As System.Windows.Forms.RadioButton
    Friend WithEvents rb47 As System.Windows.Forms.RadioButton
    Friend WithEvents rb46 As System.Windows.Forms.RadioButton
    Friend WithEvents rb45 As System.Windows.Forms.RadioButton
    Friend WithEvents rb44 As System.Windows.Forms.RadioButton
    Friend WithEvents rb43 As System.Windows.Forms.RadioButton
    Friend WithEvents rb42 As System.Windows.Forms.RadioButton
    Friend WithEvents rb41 As System.Windows.Forms.RadioButton
    Friend WithEvents rb21 As System.Windows.Forms.RadioButton
    Friend WithEvents rb22 As System.Windows.Forms.RadioButton
    Friend WithEvents rb23 As System.Windows.Forms.RadioButton
    Friend WithEvents rb24 As System.Windows.Forms.RadioButton
    Friend WithEvents rb25 As System.Windows.Forms.RadioButton
    Friend WithEvents rb26 As System.Windows.Forms.RadioButton
    Friend WithEvents rb27 As System.Windows.Forms.RadioButton
    Friend WithEvents rb28 As System.Windows.Forms.RadioButton
    Friend WithEvents rb18 As System.Windows.Forms.RadioButton
    Friend WithEvents rb17 As System.Windows.Forms.RadioButton
    Friend WithEvents rb16 As System.Windows.Forms.RadioButton
    Friend WithEvents rb15 As System.Windows.Forms.RadioButton
    Friend WithEvents rb14 As System.Windows.Forms.RadioButton
    Friend WithEvents rb13 As System.Windows.Forms.RadioButton
    Friend WithEvents rb12 As System.Windows.Forms.RadioButton
    Friend WithEvents rb11 As System.Windows.Forms.RadioButton
    Friend WithEvents cboToothPosition As OPUS.UI.General.OpusComboBox
    Friend WithEvents lblToothPosition As OPUS.UI.General.OpusLabel
    Public WithEvents rb As Global.Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
<System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEndreJrTn))
        Me.cboJaw = New OPUS.UI.General.OpusComboBox()
        Me.AvbrytPB = New OPUS.UI.General.OpusButton()
        Me.OKPB = New OPUS.UI.General.OpusButton()
        Me.lblJaw = New OPUS.UI.General.OpusLabel()
        Me.rb31 = New System.Windows.Forms.RadioButton()
        Me.rb32 = New System.Windows.Forms.RadioButton()
        Me.rb33 = New System.Windows.Forms.RadioButton()
        Me.rb34 = New System.Windows.Forms.RadioButton()
        Me.rb35 = New System.Windows.Forms.RadioButton()
        Me.rb36 = New System.Windows.Forms.RadioButton()
        Me.rb37 = New System.Windows.Forms.RadioButton()
        Me.rb38 = New System.Windows.Forms.RadioButton()
        Me.rb48 = New System.Windows.Forms.RadioButton()
        Me.rb47 = New System.Windows.Forms.RadioButton()
        Me.rb46 = New System.Windows.Forms.RadioButton()
        Me.rb45 = New System.Windows.Forms.RadioButton()
        Me.rb44 = New System.Windows.Forms.RadioButton()
        Me.rb43 = New System.Windows.Forms.RadioButton()
        Me.rb42 = New System.Windows.Forms.RadioButton()
        Me.rb41 = New System.Windows.Forms.RadioButton()
        Me.rb21 = New System.Windows.Forms.RadioButton()
        Me.rb22 = New System.Windows.Forms.RadioButton()
        Me.rb23 = New System.Windows.Forms.RadioButton()
        Me.rb24 = New System.Windows.Forms.RadioButton()
        Me.rb25 = New System.Windows.Forms.RadioButton()
        Me.rb26 = New System.Windows.Forms.RadioButton()
        Me.rb27 = New System.Windows.Forms.RadioButton()
        Me.rb28 = New System.Windows.Forms.RadioButton()
        Me.rb18 = New System.Windows.Forms.RadioButton()
        Me.rb17 = New System.Windows.Forms.RadioButton()
        Me.rb16 = New System.Windows.Forms.RadioButton()
        Me.rb15 = New System.Windows.Forms.RadioButton()
        Me.rb14 = New System.Windows.Forms.RadioButton()
        Me.rb13 = New System.Windows.Forms.RadioButton()
        Me.rb12 = New System.Windows.Forms.RadioButton()
        Me.rb11 = New System.Windows.Forms.RadioButton()
        Me.rb = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.cboToothPosition = New OPUS.UI.General.OpusComboBox()
        Me.lblToothPosition = New OPUS.UI.General.OpusLabel()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ErrorProvider
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboJaw, True)
        '
        'cboJaw
        '
        Me.cboJaw.BackColor = System.Drawing.SystemColors.Window
        Me.cboJaw.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboJaw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJaw.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.cboJaw, OPUS.UI.General.FieldType.String)
        Me.cboJaw.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboJaw.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboJaw.IntegralHeight = False
        Me.cboJaw.Location = New System.Drawing.Point(70, 75)
        Me.ErrorProvider.SetMaxSize(Me.cboJaw, 0)
        Me.ErrorProvider.SetMinSize(Me.cboJaw, 0)
        Me.cboJaw.Name = "cboJaw"
        Me.cboJaw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboJaw.Size = New System.Drawing.Size(84, 22)
        Me.cboJaw.TabIndex = 69
        Me.cboJaw.Visible = False
        '
        'AvbrytPB
        '
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.DockingControl = Nothing
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(357, 74)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 1
        Me.AvbrytPB.Text = "&Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'OKPB
        '
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(275, 74)
        Me.OKPB.Name = "OKPB"
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 0
        Me.OKPB.Text = "&OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'lblJaw
        '
        Me.lblJaw.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJaw.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJaw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblJaw.Location = New System.Drawing.Point(12, 74)
        Me.lblJaw.Name = "lblJaw"
        Me.lblJaw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblJaw.Size = New System.Drawing.Size(123, 24)
        Me.lblJaw.TabIndex = 36
        Me.lblJaw.Text = "Käke"
        Me.lblJaw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblJaw.Visible = False
        '
        'rb31
        '
        Me.rb31.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb31.BackColor = System.Drawing.Color.Transparent
        Me.rb31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb31.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb31, CType(31, Short))
        Me.rb31.Location = New System.Drawing.Point(223, 42)
        Me.rb31.Name = "rb31"
        Me.rb31.Size = New System.Drawing.Size(27, 27)
        Me.rb31.TabIndex = 60
        Me.rb31.TabStop = True
        Me.rb31.Tag = "31"
        Me.rb31.Text = "3"
        Me.rb31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb31.UseVisualStyleBackColor = False
        '
        'rb32
        '
        Me.rb32.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb32.BackColor = System.Drawing.Color.Transparent
        Me.rb32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb32.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb32, CType(32, Short))
        Me.rb32.Location = New System.Drawing.Point(249, 42)
        Me.rb32.Name = "rb32"
        Me.rb32.Size = New System.Drawing.Size(27, 27)
        Me.rb32.TabIndex = 59
        Me.rb32.TabStop = True
        Me.rb32.Tag = "32"
        Me.rb32.Text = "3"
        Me.rb32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb32.UseVisualStyleBackColor = False
        '
        'rb33
        '
        Me.rb33.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb33.BackColor = System.Drawing.Color.Transparent
        Me.rb33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb33.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb33, CType(33, Short))
        Me.rb33.Location = New System.Drawing.Point(275, 42)
        Me.rb33.Name = "rb33"
        Me.rb33.Size = New System.Drawing.Size(27, 27)
        Me.rb33.TabIndex = 58
        Me.rb33.TabStop = True
        Me.rb33.Tag = "33"
        Me.rb33.Text = "3"
        Me.rb33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb33.UseVisualStyleBackColor = False
        '
        'rb34
        '
        Me.rb34.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb34.BackColor = System.Drawing.Color.Transparent
        Me.rb34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb34.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb34, CType(34, Short))
        Me.rb34.Location = New System.Drawing.Point(301, 42)
        Me.rb34.Name = "rb34"
        Me.rb34.Size = New System.Drawing.Size(27, 27)
        Me.rb34.TabIndex = 57
        Me.rb34.TabStop = True
        Me.rb34.Tag = "34"
        Me.rb34.Text = "3"
        Me.rb34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb34.UseVisualStyleBackColor = False
        '
        'rb35
        '
        Me.rb35.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb35.BackColor = System.Drawing.Color.Transparent
        Me.rb35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb35.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb35, CType(35, Short))
        Me.rb35.Location = New System.Drawing.Point(327, 42)
        Me.rb35.Name = "rb35"
        Me.rb35.Size = New System.Drawing.Size(27, 27)
        Me.rb35.TabIndex = 56
        Me.rb35.TabStop = True
        Me.rb35.Tag = "35"
        Me.rb35.Text = "3"
        Me.rb35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb35.UseVisualStyleBackColor = False
        '
        'rb36
        '
        Me.rb36.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb36.BackColor = System.Drawing.Color.Transparent
        Me.rb36.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb36.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb36, CType(36, Short))
        Me.rb36.Location = New System.Drawing.Point(353, 42)
        Me.rb36.Name = "rb36"
        Me.rb36.Size = New System.Drawing.Size(27, 27)
        Me.rb36.TabIndex = 55
        Me.rb36.TabStop = True
        Me.rb36.Tag = "36"
        Me.rb36.Text = "3"
        Me.rb36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb36.UseVisualStyleBackColor = False
        '
        'rb37
        '
        Me.rb37.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb37.BackColor = System.Drawing.Color.Transparent
        Me.rb37.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb37.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb37, CType(37, Short))
        Me.rb37.Location = New System.Drawing.Point(379, 42)
        Me.rb37.Name = "rb37"
        Me.rb37.Size = New System.Drawing.Size(27, 27)
        Me.rb37.TabIndex = 54
        Me.rb37.TabStop = True
        Me.rb37.Tag = "37"
        Me.rb37.Text = "3"
        Me.rb37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb37.UseVisualStyleBackColor = False
        '
        'rb38
        '
        Me.rb38.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb38.BackColor = System.Drawing.Color.Transparent
        Me.rb38.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb38.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb38, CType(38, Short))
        Me.rb38.Location = New System.Drawing.Point(405, 42)
        Me.rb38.Name = "rb38"
        Me.rb38.Size = New System.Drawing.Size(27, 27)
        Me.rb38.TabIndex = 53
        Me.rb38.TabStop = True
        Me.rb38.Tag = "38"
        Me.rb38.Text = "3"
        Me.rb38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb38.UseVisualStyleBackColor = False
        '
        'rb48
        '
        Me.rb48.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb48.BackColor = System.Drawing.Color.Transparent
        Me.rb48.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb48.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb48, CType(48, Short))
        Me.rb48.Location = New System.Drawing.Point(12, 42)
        Me.rb48.Name = "rb48"
        Me.rb48.Size = New System.Drawing.Size(27, 27)
        Me.rb48.TabIndex = 68
        Me.rb48.TabStop = True
        Me.rb48.Tag = "48"
        Me.rb48.Text = "4"
        Me.rb48.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb48.UseVisualStyleBackColor = False
        '
        'rb47
        '
        Me.rb47.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb47.BackColor = System.Drawing.Color.Transparent
        Me.rb47.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb47.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb47, CType(47, Short))
        Me.rb47.Location = New System.Drawing.Point(38, 42)
        Me.rb47.Name = "rb47"
        Me.rb47.Size = New System.Drawing.Size(27, 27)
        Me.rb47.TabIndex = 67
        Me.rb47.TabStop = True
        Me.rb47.Tag = "47"
        Me.rb47.Text = "4"
        Me.rb47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb47.UseVisualStyleBackColor = False
        '
        'rb46
        '
        Me.rb46.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb46.BackColor = System.Drawing.Color.Transparent
        Me.rb46.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb46.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb46, CType(46, Short))
        Me.rb46.Location = New System.Drawing.Point(64, 42)
        Me.rb46.Name = "rb46"
        Me.rb46.Size = New System.Drawing.Size(27, 27)
        Me.rb46.TabIndex = 66
        Me.rb46.TabStop = True
        Me.rb46.Tag = "46"
        Me.rb46.Text = "4"
        Me.rb46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb46.UseVisualStyleBackColor = False
        '
        'rb45
        '
        Me.rb45.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb45.BackColor = System.Drawing.Color.Transparent
        Me.rb45.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb45.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb45, CType(45, Short))
        Me.rb45.Location = New System.Drawing.Point(90, 42)
        Me.rb45.Name = "rb45"
        Me.rb45.Size = New System.Drawing.Size(27, 27)
        Me.rb45.TabIndex = 65
        Me.rb45.TabStop = True
        Me.rb45.Tag = "45"
        Me.rb45.Text = "4"
        Me.rb45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb45.UseVisualStyleBackColor = False
        '
        'rb44
        '
        Me.rb44.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb44.BackColor = System.Drawing.Color.Transparent
        Me.rb44.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb44.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb44, CType(44, Short))
        Me.rb44.Location = New System.Drawing.Point(116, 42)
        Me.rb44.Name = "rb44"
        Me.rb44.Size = New System.Drawing.Size(27, 27)
        Me.rb44.TabIndex = 64
        Me.rb44.TabStop = True
        Me.rb44.Tag = "44"
        Me.rb44.Text = "4"
        Me.rb44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb44.UseVisualStyleBackColor = False
        '
        'rb43
        '
        Me.rb43.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb43.BackColor = System.Drawing.Color.Transparent
        Me.rb43.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb43.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb43, CType(43, Short))
        Me.rb43.Location = New System.Drawing.Point(142, 42)
        Me.rb43.Name = "rb43"
        Me.rb43.Size = New System.Drawing.Size(27, 27)
        Me.rb43.TabIndex = 63
        Me.rb43.TabStop = True
        Me.rb43.Tag = "43"
        Me.rb43.Text = "4"
        Me.rb43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb43.UseVisualStyleBackColor = False
        '
        'rb42
        '
        Me.rb42.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb42.BackColor = System.Drawing.Color.Transparent
        Me.rb42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb42.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb42, CType(42, Short))
        Me.rb42.Location = New System.Drawing.Point(168, 42)
        Me.rb42.Name = "rb42"
        Me.rb42.Size = New System.Drawing.Size(27, 27)
        Me.rb42.TabIndex = 62
        Me.rb42.TabStop = True
        Me.rb42.Tag = "42"
        Me.rb42.Text = "4"
        Me.rb42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb42.UseVisualStyleBackColor = False
        '
        'rb41
        '
        Me.rb41.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb41.BackColor = System.Drawing.Color.Transparent
        Me.rb41.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb41.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb41, CType(41, Short))
        Me.rb41.Location = New System.Drawing.Point(194, 42)
        Me.rb41.Name = "rb41"
        Me.rb41.Size = New System.Drawing.Size(27, 27)
        Me.rb41.TabIndex = 61
        Me.rb41.TabStop = True
        Me.rb41.Tag = "41"
        Me.rb41.Text = "4"
        Me.rb41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb41.UseVisualStyleBackColor = False
        '
        'rb21
        '
        Me.rb21.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb21.BackColor = System.Drawing.Color.Transparent
        Me.rb21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb21.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb21, CType(21, Short))
        Me.rb21.Location = New System.Drawing.Point(223, 13)
        Me.rb21.Name = "rb21"
        Me.rb21.Size = New System.Drawing.Size(27, 27)
        Me.rb21.TabIndex = 45
        Me.rb21.TabStop = True
        Me.rb21.Tag = "21"
        Me.rb21.Text = "2"
        Me.rb21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb21.UseVisualStyleBackColor = False
        '
        'rb22
        '
        Me.rb22.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb22.BackColor = System.Drawing.Color.Transparent
        Me.rb22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb22.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb22, CType(22, Short))
        Me.rb22.Location = New System.Drawing.Point(249, 13)
        Me.rb22.Name = "rb22"
        Me.rb22.Size = New System.Drawing.Size(27, 27)
        Me.rb22.TabIndex = 46
        Me.rb22.TabStop = True
        Me.rb22.Tag = "22"
        Me.rb22.Text = "2"
        Me.rb22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb22.UseVisualStyleBackColor = False
        '
        'rb23
        '
        Me.rb23.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb23.BackColor = System.Drawing.Color.Transparent
        Me.rb23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb23.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb23, CType(23, Short))
        Me.rb23.Location = New System.Drawing.Point(275, 13)
        Me.rb23.Name = "rb23"
        Me.rb23.Size = New System.Drawing.Size(27, 27)
        Me.rb23.TabIndex = 47
        Me.rb23.TabStop = True
        Me.rb23.Tag = "23"
        Me.rb23.Text = "2"
        Me.rb23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb23.UseVisualStyleBackColor = False
        '
        'rb24
        '
        Me.rb24.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb24.BackColor = System.Drawing.Color.Transparent
        Me.rb24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb24.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb24, CType(24, Short))
        Me.rb24.Location = New System.Drawing.Point(301, 13)
        Me.rb24.Name = "rb24"
        Me.rb24.Size = New System.Drawing.Size(27, 27)
        Me.rb24.TabIndex = 48
        Me.rb24.TabStop = True
        Me.rb24.Tag = "24"
        Me.rb24.Text = "2"
        Me.rb24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb24.UseVisualStyleBackColor = False
        '
        'rb25
        '
        Me.rb25.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb25.BackColor = System.Drawing.Color.Transparent
        Me.rb25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb25.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb25, CType(25, Short))
        Me.rb25.Location = New System.Drawing.Point(327, 13)
        Me.rb25.Name = "rb25"
        Me.rb25.Size = New System.Drawing.Size(27, 27)
        Me.rb25.TabIndex = 49
        Me.rb25.TabStop = True
        Me.rb25.Tag = "25"
        Me.rb25.Text = "2"
        Me.rb25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb25.UseVisualStyleBackColor = False
        '
        'rb26
        '
        Me.rb26.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb26.BackColor = System.Drawing.Color.Transparent
        Me.rb26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb26.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb26, CType(26, Short))
        Me.rb26.Location = New System.Drawing.Point(353, 13)
        Me.rb26.Name = "rb26"
        Me.rb26.Size = New System.Drawing.Size(27, 27)
        Me.rb26.TabIndex = 50
        Me.rb26.TabStop = True
        Me.rb26.Tag = "26"
        Me.rb26.Text = "2"
        Me.rb26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb26.UseVisualStyleBackColor = False
        '
        'rb27
        '
        Me.rb27.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb27.BackColor = System.Drawing.Color.Transparent
        Me.rb27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb27.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb27, CType(27, Short))
        Me.rb27.Location = New System.Drawing.Point(379, 13)
        Me.rb27.Name = "rb27"
        Me.rb27.Size = New System.Drawing.Size(27, 27)
        Me.rb27.TabIndex = 51
        Me.rb27.TabStop = True
        Me.rb27.Tag = "27"
        Me.rb27.Text = "2"
        Me.rb27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb27.UseVisualStyleBackColor = False
        '
        'rb28
        '
        Me.rb28.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb28.BackColor = System.Drawing.Color.Transparent
        Me.rb28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb28.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb28, CType(28, Short))
        Me.rb28.Location = New System.Drawing.Point(405, 13)
        Me.rb28.Name = "rb28"
        Me.rb28.Size = New System.Drawing.Size(27, 27)
        Me.rb28.TabIndex = 52
        Me.rb28.TabStop = True
        Me.rb28.Tag = "28"
        Me.rb28.Text = "2"
        Me.rb28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb28.UseVisualStyleBackColor = False
        '
        'rb18
        '
        Me.rb18.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb18.BackColor = System.Drawing.Color.Transparent
        Me.rb18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb18.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb18, CType(18, Short))
        Me.rb18.Location = New System.Drawing.Point(12, 13)
        Me.rb18.Name = "rb18"
        Me.rb18.Size = New System.Drawing.Size(27, 27)
        Me.rb18.TabIndex = 37
        Me.rb18.TabStop = True
        Me.rb18.Tag = "18"
        Me.rb18.Text = "1"
        Me.rb18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb18.UseVisualStyleBackColor = False
        '
        'rb17
        '
        Me.rb17.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb17.BackColor = System.Drawing.Color.Transparent
        Me.rb17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb17.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb17, CType(17, Short))
        Me.rb17.Location = New System.Drawing.Point(38, 13)
        Me.rb17.Name = "rb17"
        Me.rb17.Size = New System.Drawing.Size(27, 27)
        Me.rb17.TabIndex = 38
        Me.rb17.TabStop = True
        Me.rb17.Tag = "17"
        Me.rb17.Text = "1"
        Me.rb17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb17.UseVisualStyleBackColor = False
        '
        'rb16
        '
        Me.rb16.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb16.BackColor = System.Drawing.Color.Transparent
        Me.rb16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb16.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb16, CType(16, Short))
        Me.rb16.Location = New System.Drawing.Point(64, 13)
        Me.rb16.Name = "rb16"
        Me.rb16.Size = New System.Drawing.Size(27, 27)
        Me.rb16.TabIndex = 39
        Me.rb16.TabStop = True
        Me.rb16.Tag = "16"
        Me.rb16.Text = "1"
        Me.rb16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb16.UseVisualStyleBackColor = False
        '
        'rb15
        '
        Me.rb15.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb15.BackColor = System.Drawing.Color.Transparent
        Me.rb15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb15.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb15, CType(15, Short))
        Me.rb15.Location = New System.Drawing.Point(90, 13)
        Me.rb15.Name = "rb15"
        Me.rb15.Size = New System.Drawing.Size(27, 27)
        Me.rb15.TabIndex = 40
        Me.rb15.TabStop = True
        Me.rb15.Tag = "15"
        Me.rb15.Text = "1"
        Me.rb15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb15.UseVisualStyleBackColor = False
        '
        'rb14
        '
        Me.rb14.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb14.BackColor = System.Drawing.Color.Transparent
        Me.rb14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb14.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb14, CType(14, Short))
        Me.rb14.Location = New System.Drawing.Point(116, 13)
        Me.rb14.Name = "rb14"
        Me.rb14.Size = New System.Drawing.Size(27, 27)
        Me.rb14.TabIndex = 41
        Me.rb14.TabStop = True
        Me.rb14.Tag = "14"
        Me.rb14.Text = "1"
        Me.rb14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb14.UseVisualStyleBackColor = False
        '
        'rb13
        '
        Me.rb13.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb13.BackColor = System.Drawing.Color.Transparent
        Me.rb13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb13.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb13, CType(13, Short))
        Me.rb13.Location = New System.Drawing.Point(142, 13)
        Me.rb13.Name = "rb13"
        Me.rb13.Size = New System.Drawing.Size(27, 27)
        Me.rb13.TabIndex = 42
        Me.rb13.TabStop = True
        Me.rb13.Tag = "13"
        Me.rb13.Text = "1"
        Me.rb13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb13.UseVisualStyleBackColor = False
        '
        'rb12
        '
        Me.rb12.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb12.BackColor = System.Drawing.Color.Transparent
        Me.rb12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb12.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb12, CType(12, Short))
        Me.rb12.Location = New System.Drawing.Point(168, 13)
        Me.rb12.Name = "rb12"
        Me.rb12.Size = New System.Drawing.Size(27, 27)
        Me.rb12.TabIndex = 43
        Me.rb12.TabStop = True
        Me.rb12.Tag = "12"
        Me.rb12.Text = "1"
        Me.rb12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb12.UseVisualStyleBackColor = False
        '
        'rb11
        '
        Me.rb11.Appearance = System.Windows.Forms.Appearance.Button
        Me.rb11.BackColor = System.Drawing.Color.Transparent
        Me.rb11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rb11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb11.ForeColor = System.Drawing.Color.Black
        Me.rb.SetIndex(Me.rb11, CType(11, Short))
        Me.rb11.Location = New System.Drawing.Point(194, 13)
        Me.rb11.Name = "rb11"
        Me.rb11.Size = New System.Drawing.Size(27, 27)
        Me.rb11.TabIndex = 44
        Me.rb11.TabStop = True
        Me.rb11.Tag = "11"
        Me.rb11.Text = "1"
        Me.rb11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rb11.UseVisualStyleBackColor = False
        '
        'cboToothPosition
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboToothPosition, True)
        Me.ErrorProvider.SetFieldType(Me.cboToothPosition, OPUS.UI.General.FieldType.String)
        Me.cboToothPosition.FormattingEnabled = True
        Me.cboToothPosition.IntegralHeight = False
        Me.cboToothPosition.Location = New System.Drawing.Point(70, 110)
        Me.ErrorProvider.SetMaxSize(Me.cboToothPosition, 0)
        Me.ErrorProvider.SetMinSize(Me.cboToothPosition, 0)
        Me.cboToothPosition.Name = "cboToothPosition"
        Me.cboToothPosition.Size = New System.Drawing.Size(84, 22)
        Me.cboToothPosition.TabIndex = 70
        Me.cboToothPosition.Visible = False
        '
        'lblToothPosition
        '
        Me.lblToothPosition.AutoSize = True
        Me.lblToothPosition.Location = New System.Drawing.Point(12, 111)
        Me.lblToothPosition.Name = "lblToothPosition"
        Me.lblToothPosition.Size = New System.Drawing.Size(52, 14)
        Me.lblToothPosition.TabIndex = 71
        Me.lblToothPosition.Text = "Tandpos:"
        Me.lblToothPosition.Visible = False
        '
        'frmEndreJrTn
        '
        Me.AcceptButton = Me.OKPB
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(442, 106)
        Me.Controls.Add(Me.lblToothPosition)
        Me.Controls.Add(Me.cboToothPosition)
        Me.Controls.Add(Me.rb31)
        Me.Controls.Add(Me.rb32)
        Me.Controls.Add(Me.rb33)
        Me.Controls.Add(Me.rb34)
        Me.Controls.Add(Me.rb35)
        Me.Controls.Add(Me.rb36)
        Me.Controls.Add(Me.rb37)
        Me.Controls.Add(Me.rb38)
        Me.Controls.Add(Me.rb48)
        Me.Controls.Add(Me.rb47)
        Me.Controls.Add(Me.rb46)
        Me.Controls.Add(Me.rb45)
        Me.Controls.Add(Me.rb44)
        Me.Controls.Add(Me.rb43)
        Me.Controls.Add(Me.rb42)
        Me.Controls.Add(Me.rb41)
        Me.Controls.Add(Me.rb21)
        Me.Controls.Add(Me.rb22)
        Me.Controls.Add(Me.rb23)
        Me.Controls.Add(Me.rb24)
        Me.Controls.Add(Me.rb25)
        Me.Controls.Add(Me.rb26)
        Me.Controls.Add(Me.rb27)
        Me.Controls.Add(Me.rb28)
        Me.Controls.Add(Me.rb18)
        Me.Controls.Add(Me.rb17)
        Me.Controls.Add(Me.rb16)
        Me.Controls.Add(Me.rb15)
        Me.Controls.Add(Me.rb14)
        Me.Controls.Add(Me.rb13)
        Me.Controls.Add(Me.rb12)
        Me.Controls.Add(Me.rb11)
        Me.Controls.Add(Me.cboJaw)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.lblJaw)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(226, 607)
        Me.Name = "frmEndreJrTn"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Endre tann for journallinje"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
