<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class tmpForm
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(tmpForm))
        Me.optType08 = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Frame3 = New OPUS.UI.General.OpusGroupBox
        Me._optType_15 = New OPUS.UI.General.OpusRadioButton
        Me._optType_14 = New OPUS.UI.General.OpusRadioButton
        Me._optType_1 = New OPUS.UI.General.OpusRadioButton
        Me.Line13 = New OPUS.UI.General.OpusLabel
        Me._chkFrikort_10 = New OPUS.UI.General.OpusCheckBox
        Me._optType_13 = New OPUS.UI.General.OpusRadioButton
        Me.lstDekningsgrad = New OPUS.UI.General.OpusListBox
        Me._optType_2 = New OPUS.UI.General.OpusRadioButton
        Me._optType_3 = New OPUS.UI.General.OpusRadioButton
        Me._optType_4 = New OPUS.UI.General.OpusRadioButton
        Me._optType_5 = New OPUS.UI.General.OpusRadioButton
        Me._optType_6 = New OPUS.UI.General.OpusRadioButton
        Me._optType_8 = New OPUS.UI.General.OpusRadioButton
        Me._optType_7 = New OPUS.UI.General.OpusRadioButton
        Me._chkFrikort_1 = New OPUS.UI.General.OpusCheckBox
        Me._optType_9 = New OPUS.UI.General.OpusRadioButton
        Me._optType_11 = New OPUS.UI.General.OpusRadioButton
        Me._optType_12 = New OPUS.UI.General.OpusRadioButton
        Me._chkFrikort_11 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort_12 = New OPUS.UI.General.OpusCheckBox
        Me._optType_10 = New OPUS.UI.General.OpusRadioButton
        Me._chkFrikort_9 = New OPUS.UI.General.OpusCheckBox
        Me.lblDekningsgrad = New OPUS.UI.General.OpusLabel
        Me.Frame1 = New OPUS.UI.General.OpusGroupBox
        Me.lstDekningsgrad08F = New OPUS.UI.General.OpusListBox
        Me.lstDekningsgrad08 = New OPUS.UI.General.OpusListBox
        Me._chkFrikort08_24 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_22 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_21 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_20 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_19 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_18 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_16 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_9 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_11 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_12 = New OPUS.UI.General.OpusCheckBox
        Me._optType08_16 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_24 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_23 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_22 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_5 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_4 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_21 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_20 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_19 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_7 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_18 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_9 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_11 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_12 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_14 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_15 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_17 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_3 = New OPUS.UI.General.OpusRadioButton
        Me.chkFrikort = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkFrikort08 = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.OpusGroupBox1 = New OPUS.UI.General.OpusGroupBox
        Me.C1TrueDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optType08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame3.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.chkFrikort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFrikort08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1TrueDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me._optType_15)
        Me.Frame3.Controls.Add(Me._optType_14)
        Me.Frame3.Controls.Add(Me._optType_1)
        Me.Frame3.Controls.Add(Me.Line13)
        Me.Frame3.Controls.Add(Me._chkFrikort_10)
        Me.Frame3.Controls.Add(Me._optType_13)
        Me.Frame3.Controls.Add(Me.lstDekningsgrad)
        Me.Frame3.Controls.Add(Me._optType_2)
        Me.Frame3.Controls.Add(Me._optType_3)
        Me.Frame3.Controls.Add(Me._optType_4)
        Me.Frame3.Controls.Add(Me._optType_5)
        Me.Frame3.Controls.Add(Me._optType_6)
        Me.Frame3.Controls.Add(Me._optType_8)
        Me.Frame3.Controls.Add(Me._optType_7)
        Me.Frame3.Controls.Add(Me._chkFrikort_1)
        Me.Frame3.Controls.Add(Me._optType_9)
        Me.Frame3.Controls.Add(Me._optType_11)
        Me.Frame3.Controls.Add(Me._optType_12)
        Me.Frame3.Controls.Add(Me._chkFrikort_11)
        Me.Frame3.Controls.Add(Me._chkFrikort_12)
        Me.Frame3.Controls.Add(Me._optType_10)
        Me.Frame3.Controls.Add(Me._chkFrikort_9)
        Me.Frame3.Controls.Add(Me.lblDekningsgrad)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(12, 12)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(332, 293)
        Me.Frame3.TabIndex = 53
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Type"
        '
        '_optType_15
        '
        Me._optType_15.BackColor = System.Drawing.Color.Transparent
        Me._optType_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_15.Enabled = False
        Me._optType_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_15.Location = New System.Drawing.Point(5, 158)
        Me._optType_15.Name = "_optType_15"
        Me._optType_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_15.Size = New System.Drawing.Size(158, 17)
        Me._optType_15.TabIndex = 90
        Me._optType_15.TabStop = True
        Me._optType_15.Text = "Kreft i munnhulen"
        Me._optType_15.UseVisualStyleBackColor = False
        '
        '_optType_14
        '
        Me._optType_14.BackColor = System.Drawing.Color.Transparent
        Me._optType_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_14.Enabled = False
        Me._optType_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_14.Location = New System.Drawing.Point(5, 142)
        Me._optType_14.Name = "_optType_14"
        Me._optType_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_14.Size = New System.Drawing.Size(175, 17)
        Me._optType_14.TabIndex = 89
        Me._optType_14.TabStop = True
        Me._optType_14.Text = "Infeksjonsforebyggende beh."
        Me._optType_14.UseVisualStyleBackColor = False
        '
        '_optType_1
        '
        Me._optType_1.BackColor = System.Drawing.Color.Transparent
        Me._optType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_1.Enabled = False
        Me._optType_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_1.Location = New System.Drawing.Point(5, 14)
        Me._optType_1.Name = "_optType_1"
        Me._optType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_1.Size = New System.Drawing.Size(105, 17)
        Me._optType_1.TabIndex = 78
        Me._optType_1.TabStop = True
        Me._optType_1.Text = "Egenandelstak 2"
        Me._optType_1.UseVisualStyleBackColor = False
        '
        'Line13
        '
        Me.Line13.Location = New System.Drawing.Point(123, 199)
        Me.Line13.Name = "Line13"
        Me.Line13.Size = New System.Drawing.Size(8, 1)
        Me.Line13.TabIndex = 108
        Me.Line13.Visible = False
        '
        '_chkFrikort_10
        '
        Me._chkFrikort_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort_10.DockingControl = Nothing
        Me._chkFrikort_10.Enabled = False
        Me._chkFrikort_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort_10.Location = New System.Drawing.Point(150, 79)
        Me._chkFrikort_10.Name = "_chkFrikort_10"
        Me._chkFrikort_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort_10.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort_10.TabIndex = 85
        Me._chkFrikort_10.Text = "Frikort"
        Me._chkFrikort_10.UseVisualStyleBackColor = False
        Me._chkFrikort_10.Visible = False
        '
        '_optType_13
        '
        Me._optType_13.BackColor = System.Drawing.Color.Transparent
        Me._optType_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_13.Enabled = False
        Me._optType_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_13.Location = New System.Drawing.Point(5, 110)
        Me._optType_13.Name = "_optType_13"
        Me._optType_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_13.Size = New System.Drawing.Size(124, 17)
        Me._optType_13.TabIndex = 87
        Me._optType_13.TabStop = True
        Me._optType_13.Text = "Ubet. stønad § 5-6"
        Me._optType_13.UseVisualStyleBackColor = False
        '
        'lstDekningsgrad
        '
        Me.lstDekningsgrad.BackColor = System.Drawing.SystemColors.Window
        Me.lstDekningsgrad.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDekningsgrad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDekningsgrad.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDekningsgrad.ItemHeight = 14
        Me.lstDekningsgrad.Location = New System.Drawing.Point(131, 206)
        Me.lstDekningsgrad.Name = "lstDekningsgrad"
        Me.lstDekningsgrad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDekningsgrad.Size = New System.Drawing.Size(68, 46)
        Me.lstDekningsgrad.TabIndex = 93
        '
        '_optType_2
        '
        Me._optType_2.BackColor = System.Drawing.Color.Transparent
        Me._optType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_2.Enabled = False
        Me._optType_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_2.Location = New System.Drawing.Point(5, 94)
        Me._optType_2.Name = "_optType_2"
        Me._optType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_2.Size = New System.Drawing.Size(113, 17)
        Me._optType_2.TabIndex = 86
        Me._optType_2.TabStop = True
        Me._optType_2.Text = "Stønad § 5-6"
        Me._optType_2.UseVisualStyleBackColor = False
        '
        '_optType_3
        '
        Me._optType_3.BackColor = System.Drawing.Color.Transparent
        Me._optType_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_3.Enabled = False
        Me._optType_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_3.Location = New System.Drawing.Point(5, 126)
        Me._optType_3.Name = "_optType_3"
        Me._optType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_3.Size = New System.Drawing.Size(158, 17)
        Me._optType_3.TabIndex = 88
        Me._optType_3.TabStop = True
        Me._optType_3.Text = "Sjelden medisinsk tilstand"
        Me._optType_3.UseVisualStyleBackColor = False
        '
        '_optType_4
        '
        Me._optType_4.BackColor = System.Drawing.Color.Transparent
        Me._optType_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_4.Enabled = False
        Me._optType_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_4.Location = New System.Drawing.Point(5, 206)
        Me._optType_4.Name = "_optType_4"
        Me._optType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_4.Size = New System.Drawing.Size(145, 17)
        Me._optType_4.TabIndex = 94
        Me._optType_4.TabStop = True
        Me._optType_4.Text = "Yrkesskade"
        Me._optType_4.UseVisualStyleBackColor = False
        '
        '_optType_5
        '
        Me._optType_5.BackColor = System.Drawing.Color.Transparent
        Me._optType_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_5.Enabled = False
        Me._optType_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_5.Location = New System.Drawing.Point(5, 222)
        Me._optType_5.Name = "_optType_5"
        Me._optType_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_5.Size = New System.Drawing.Size(145, 17)
        Me._optType_5.TabIndex = 94
        Me._optType_5.TabStop = True
        Me._optType_5.Text = "Krigspensjonering"
        Me._optType_5.UseVisualStyleBackColor = False
        '
        '_optType_6
        '
        Me._optType_6.BackColor = System.Drawing.Color.Transparent
        Me._optType_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_6.Enabled = False
        Me._optType_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_6.Location = New System.Drawing.Point(5, 174)
        Me._optType_6.Name = "_optType_6"
        Me._optType_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_6.Size = New System.Drawing.Size(145, 17)
        Me._optType_6.TabIndex = 91
        Me._optType_6.TabStop = True
        Me._optType_6.Text = "Kir. implantatbehandling"
        Me._optType_6.UseVisualStyleBackColor = False
        '
        '_optType_8
        '
        Me._optType_8.BackColor = System.Drawing.Color.Transparent
        Me._optType_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_8.Enabled = False
        Me._optType_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_8.Location = New System.Drawing.Point(5, 238)
        Me._optType_8.Name = "_optType_8"
        Me._optType_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_8.Size = New System.Drawing.Size(145, 17)
        Me._optType_8.TabIndex = 95
        Me._optType_8.TabStop = True
        Me._optType_8.Text = "Bidrag §5-22"
        Me._optType_8.UseVisualStyleBackColor = False
        '
        '_optType_7
        '
        Me._optType_7.BackColor = System.Drawing.Color.Transparent
        Me._optType_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_7.Enabled = False
        Me._optType_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_7.Location = New System.Drawing.Point(5, 190)
        Me._optType_7.Name = "_optType_7"
        Me._optType_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_7.Size = New System.Drawing.Size(118, 17)
        Me._optType_7.TabIndex = 92
        Me._optType_7.TabStop = True
        Me._optType_7.Text = "Kjeveortopedi §5-6"
        Me._optType_7.UseVisualStyleBackColor = False
        '
        '_chkFrikort_1
        '
        Me._chkFrikort_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort_1.DockingControl = Nothing
        Me._chkFrikort_1.Enabled = False
        Me._chkFrikort_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort_1.Location = New System.Drawing.Point(150, 15)
        Me._chkFrikort_1.Name = "_chkFrikort_1"
        Me._chkFrikort_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort_1.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort_1.TabIndex = 79
        Me._chkFrikort_1.Text = "Frikort"
        Me._chkFrikort_1.UseVisualStyleBackColor = False
        Me._chkFrikort_1.Visible = False
        '
        '_optType_9
        '
        Me._optType_9.BackColor = System.Drawing.Color.Transparent
        Me._optType_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_9.Enabled = False
        Me._optType_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_9.Location = New System.Drawing.Point(5, 62)
        Me._optType_9.Name = "_optType_9"
        Me._optType_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_9.Size = New System.Drawing.Size(145, 17)
        Me._optType_9.TabIndex = 96
        Me._optType_9.TabStop = True
        Me._optType_9.Text = "Periorehab."
        Me._optType_9.UseVisualStyleBackColor = False
        '
        '_optType_11
        '
        Me._optType_11.BackColor = System.Drawing.Color.Transparent
        Me._optType_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_11.Enabled = False
        Me._optType_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_11.Location = New System.Drawing.Point(5, 30)
        Me._optType_11.Name = "_optType_11"
        Me._optType_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_11.Size = New System.Drawing.Size(145, 17)
        Me._optType_11.TabIndex = 80
        Me._optType_11.TabStop = True
        Me._optType_11.Text = "Egenandelstak 2 - perio"
        Me._optType_11.UseVisualStyleBackColor = False
        '
        '_optType_12
        '
        Me._optType_12.BackColor = System.Drawing.Color.Transparent
        Me._optType_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_12.Enabled = False
        Me._optType_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_12.Location = New System.Drawing.Point(5, 46)
        Me._optType_12.Name = "_optType_12"
        Me._optType_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_12.Size = New System.Drawing.Size(145, 17)
        Me._optType_12.TabIndex = 82
        Me._optType_12.TabStop = True
        Me._optType_12.Text = "Egenandelstak 2 - kirurgi"
        Me._optType_12.UseVisualStyleBackColor = False
        '
        '_chkFrikort_11
        '
        Me._chkFrikort_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort_11.DockingControl = Nothing
        Me._chkFrikort_11.Enabled = False
        Me._chkFrikort_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort_11.Location = New System.Drawing.Point(150, 31)
        Me._chkFrikort_11.Name = "_chkFrikort_11"
        Me._chkFrikort_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort_11.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort_11.TabIndex = 81
        Me._chkFrikort_11.Text = "Frikort"
        Me._chkFrikort_11.UseVisualStyleBackColor = False
        Me._chkFrikort_11.Visible = False
        '
        '_chkFrikort_12
        '
        Me._chkFrikort_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort_12.DockingControl = Nothing
        Me._chkFrikort_12.Enabled = False
        Me._chkFrikort_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort_12.Location = New System.Drawing.Point(150, 47)
        Me._chkFrikort_12.Name = "_chkFrikort_12"
        Me._chkFrikort_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort_12.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort_12.TabIndex = 95
        Me._chkFrikort_12.Text = "Frikort"
        Me._chkFrikort_12.UseVisualStyleBackColor = False
        Me._chkFrikort_12.Visible = False
        '
        '_optType_10
        '
        Me._optType_10.BackColor = System.Drawing.Color.Transparent
        Me._optType_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_10.Enabled = False
        Me._optType_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_10.Location = New System.Drawing.Point(5, 78)
        Me._optType_10.Name = "_optType_10"
        Me._optType_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_10.Size = New System.Drawing.Size(158, 17)
        Me._optType_10.TabIndex = 84
        Me._optType_10.TabStop = True
        Me._optType_10.Text = "Periorehab. inkl. implantat"
        Me._optType_10.UseVisualStyleBackColor = False
        '
        '_chkFrikort_9
        '
        Me._chkFrikort_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort_9.DockingControl = Nothing
        Me._chkFrikort_9.Enabled = False
        Me._chkFrikort_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort_9.Location = New System.Drawing.Point(150, 63)
        Me._chkFrikort_9.Name = "_chkFrikort_9"
        Me._chkFrikort_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort_9.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort_9.TabIndex = 83
        Me._chkFrikort_9.Text = "Frikort"
        Me._chkFrikort_9.UseVisualStyleBackColor = False
        Me._chkFrikort_9.Visible = False
        '
        'lblDekningsgrad
        '
        Me.lblDekningsgrad.AutoSize = True
        Me.lblDekningsgrad.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDekningsgrad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDekningsgrad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDekningsgrad.Location = New System.Drawing.Point(135, 192)
        Me.lblDekningsgrad.Name = "lblDekningsgrad"
        Me.lblDekningsgrad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDekningsgrad.Size = New System.Drawing.Size(45, 14)
        Me.lblDekningsgrad.TabIndex = 97
        Me.lblDekningsgrad.Text = "Dekning"
        Me.lblDekningsgrad.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblDekningsgrad.Visible = False
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.lstDekningsgrad08F)
        Me.Frame1.Controls.Add(Me.lstDekningsgrad08)
        Me.Frame1.Controls.Add(Me._chkFrikort08_24)
        Me.Frame1.Controls.Add(Me._chkFrikort08_22)
        Me.Frame1.Controls.Add(Me._chkFrikort08_21)
        Me.Frame1.Controls.Add(Me._chkFrikort08_20)
        Me.Frame1.Controls.Add(Me._chkFrikort08_19)
        Me.Frame1.Controls.Add(Me._chkFrikort08_18)
        Me.Frame1.Controls.Add(Me._chkFrikort08_16)
        Me.Frame1.Controls.Add(Me._chkFrikort08_9)
        Me.Frame1.Controls.Add(Me._chkFrikort08_11)
        Me.Frame1.Controls.Add(Me._chkFrikort08_12)
        Me.Frame1.Controls.Add(Me._optType08_16)
        Me.Frame1.Controls.Add(Me._optType08_24)
        Me.Frame1.Controls.Add(Me._optType08_23)
        Me.Frame1.Controls.Add(Me._optType08_22)
        Me.Frame1.Controls.Add(Me._optType08_5)
        Me.Frame1.Controls.Add(Me._optType08_4)
        Me.Frame1.Controls.Add(Me._optType08_21)
        Me.Frame1.Controls.Add(Me._optType08_20)
        Me.Frame1.Controls.Add(Me._optType08_19)
        Me.Frame1.Controls.Add(Me._optType08_7)
        Me.Frame1.Controls.Add(Me._optType08_18)
        Me.Frame1.Controls.Add(Me._optType08_9)
        Me.Frame1.Controls.Add(Me._optType08_11)
        Me.Frame1.Controls.Add(Me._optType08_12)
        Me.Frame1.Controls.Add(Me._optType08_14)
        Me.Frame1.Controls.Add(Me._optType08_15)
        Me.Frame1.Controls.Add(Me._optType08_17)
        Me.Frame1.Controls.Add(Me._optType08_3)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(350, 12)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(319, 293)
        Me.Frame1.TabIndex = 54
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Type"
        '
        'lstDekningsgrad08F
        '
        Me.lstDekningsgrad08F.BackColor = System.Drawing.SystemColors.Window
        Me.lstDekningsgrad08F.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDekningsgrad08F.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDekningsgrad08F.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDekningsgrad08F.ItemHeight = 14
        Me.lstDekningsgrad08F.Location = New System.Drawing.Point(185, 135)
        Me.lstDekningsgrad08F.Name = "lstDekningsgrad08F"
        Me.lstDekningsgrad08F.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDekningsgrad08F.Size = New System.Drawing.Size(68, 46)
        Me.lstDekningsgrad08F.TabIndex = 108
        '
        'lstDekningsgrad08
        '
        Me.lstDekningsgrad08.BackColor = System.Drawing.SystemColors.Window
        Me.lstDekningsgrad08.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDekningsgrad08.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDekningsgrad08.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDekningsgrad08.ItemHeight = 14
        Me.lstDekningsgrad08.Location = New System.Drawing.Point(125, 150)
        Me.lstDekningsgrad08.Name = "lstDekningsgrad08"
        Me.lstDekningsgrad08.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDekningsgrad08.Size = New System.Drawing.Size(68, 46)
        Me.lstDekningsgrad08.TabIndex = 107
        '
        '_chkFrikort08_24
        '
        Me._chkFrikort08_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort08_24.DockingControl = Nothing
        Me._chkFrikort08_24.Enabled = False
        Me._chkFrikort08_24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort08_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort08_24.Location = New System.Drawing.Point(260, 270)
        Me._chkFrikort08_24.Name = "_chkFrikort08_24"
        Me._chkFrikort08_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort08_24.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort08_24.TabIndex = 106
        Me._chkFrikort08_24.Text = "Frikort"
        Me._chkFrikort08_24.UseVisualStyleBackColor = False
        Me._chkFrikort08_24.Visible = False
        '
        '_chkFrikort08_22
        '
        Me._chkFrikort08_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort08_22.DockingControl = Nothing
        Me._chkFrikort08_22.Enabled = False
        Me._chkFrikort08_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort08_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort08_22.Location = New System.Drawing.Point(260, 240)
        Me._chkFrikort08_22.Name = "_chkFrikort08_22"
        Me._chkFrikort08_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort08_22.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort08_22.TabIndex = 105
        Me._chkFrikort08_22.Text = "Frikort"
        Me._chkFrikort08_22.UseVisualStyleBackColor = False
        Me._chkFrikort08_22.Visible = False
        '
        '_chkFrikort08_21
        '
        Me._chkFrikort08_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort08_21.DockingControl = Nothing
        Me._chkFrikort08_21.Enabled = False
        Me._chkFrikort08_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort08_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort08_21.Location = New System.Drawing.Point(260, 195)
        Me._chkFrikort08_21.Name = "_chkFrikort08_21"
        Me._chkFrikort08_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort08_21.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort08_21.TabIndex = 104
        Me._chkFrikort08_21.Text = "Frikort"
        Me._chkFrikort08_21.UseVisualStyleBackColor = False
        Me._chkFrikort08_21.Visible = False
        '
        '_chkFrikort08_20
        '
        Me._chkFrikort08_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort08_20.DockingControl = Nothing
        Me._chkFrikort08_20.Enabled = False
        Me._chkFrikort08_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort08_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort08_20.Location = New System.Drawing.Point(260, 180)
        Me._chkFrikort08_20.Name = "_chkFrikort08_20"
        Me._chkFrikort08_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort08_20.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort08_20.TabIndex = 103
        Me._chkFrikort08_20.Text = "Frikort"
        Me._chkFrikort08_20.UseVisualStyleBackColor = False
        Me._chkFrikort08_20.Visible = False
        '
        '_chkFrikort08_19
        '
        Me._chkFrikort08_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort08_19.DockingControl = Nothing
        Me._chkFrikort08_19.Enabled = False
        Me._chkFrikort08_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort08_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort08_19.Location = New System.Drawing.Point(260, 165)
        Me._chkFrikort08_19.Name = "_chkFrikort08_19"
        Me._chkFrikort08_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort08_19.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort08_19.TabIndex = 102
        Me._chkFrikort08_19.Text = "Frikort"
        Me._chkFrikort08_19.UseVisualStyleBackColor = False
        Me._chkFrikort08_19.Visible = False
        '
        '_chkFrikort08_18
        '
        Me._chkFrikort08_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort08_18.DockingControl = Nothing
        Me._chkFrikort08_18.Enabled = False
        Me._chkFrikort08_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort08_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort08_18.Location = New System.Drawing.Point(260, 135)
        Me._chkFrikort08_18.Name = "_chkFrikort08_18"
        Me._chkFrikort08_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort08_18.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort08_18.TabIndex = 101
        Me._chkFrikort08_18.Text = "Frikort"
        Me._chkFrikort08_18.UseVisualStyleBackColor = False
        Me._chkFrikort08_18.Visible = False
        '
        '_chkFrikort08_16
        '
        Me._chkFrikort08_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort08_16.DockingControl = Nothing
        Me._chkFrikort08_16.Enabled = False
        Me._chkFrikort08_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort08_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort08_16.Location = New System.Drawing.Point(260, 120)
        Me._chkFrikort08_16.Name = "_chkFrikort08_16"
        Me._chkFrikort08_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort08_16.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort08_16.TabIndex = 100
        Me._chkFrikort08_16.Text = "Frikort"
        Me._chkFrikort08_16.UseVisualStyleBackColor = False
        Me._chkFrikort08_16.Visible = False
        '
        '_chkFrikort08_9
        '
        Me._chkFrikort08_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort08_9.DockingControl = Nothing
        Me._chkFrikort08_9.Enabled = False
        Me._chkFrikort08_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort08_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort08_9.Location = New System.Drawing.Point(260, 105)
        Me._chkFrikort08_9.Name = "_chkFrikort08_9"
        Me._chkFrikort08_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort08_9.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort08_9.TabIndex = 99
        Me._chkFrikort08_9.Text = "Frikort"
        Me._chkFrikort08_9.UseVisualStyleBackColor = False
        Me._chkFrikort08_9.Visible = False
        '
        '_chkFrikort08_11
        '
        Me._chkFrikort08_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort08_11.DockingControl = Nothing
        Me._chkFrikort08_11.Enabled = False
        Me._chkFrikort08_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort08_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort08_11.Location = New System.Drawing.Point(260, 90)
        Me._chkFrikort08_11.Name = "_chkFrikort08_11"
        Me._chkFrikort08_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort08_11.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort08_11.TabIndex = 98
        Me._chkFrikort08_11.Text = "Frikort"
        Me._chkFrikort08_11.UseVisualStyleBackColor = False
        Me._chkFrikort08_11.Visible = False
        '
        '_chkFrikort08_12
        '
        Me._chkFrikort08_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkFrikort08_12.DockingControl = Nothing
        Me._chkFrikort08_12.Enabled = False
        Me._chkFrikort08_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkFrikort08_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkFrikort08_12.Location = New System.Drawing.Point(260, 75)
        Me._chkFrikort08_12.Name = "_chkFrikort08_12"
        Me._chkFrikort08_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkFrikort08_12.Size = New System.Drawing.Size(56, 17)
        Me._chkFrikort08_12.TabIndex = 97
        Me._chkFrikort08_12.Text = "Frikort"
        Me._chkFrikort08_12.UseVisualStyleBackColor = False
        Me._chkFrikort08_12.Visible = False
        '
        '_optType08_16
        '
        Me._optType08_16.BackColor = System.Drawing.Color.Transparent
        Me._optType08_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_16.Enabled = False
        Me._optType08_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_16.Location = New System.Drawing.Point(6, 120)
        Me._optType08_16.Name = "_optType08_16"
        Me._optType08_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_16.Size = New System.Drawing.Size(230, 17)
        Me._optType08_16.TabIndex = 96
        Me._optType08_16.TabStop = True
        Me._optType08_16.Text = "Tannutviklingsforstyrrelser"
        Me._optType08_16.UseVisualStyleBackColor = False
        '
        '_optType08_24
        '
        Me._optType08_24.BackColor = System.Drawing.Color.Transparent
        Me._optType08_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_24.Enabled = False
        Me._optType08_24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_24.Location = New System.Drawing.Point(6, 270)
        Me._optType08_24.Name = "_optType08_24"
        Me._optType08_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_24.Size = New System.Drawing.Size(230, 17)
        Me._optType08_24.TabIndex = 95
        Me._optType08_24.TabStop = True
        Me._optType08_24.Text = "Manglende evne til egenomsorg ved sykd."
        Me._optType08_24.UseVisualStyleBackColor = False
        '
        '_optType08_23
        '
        Me._optType08_23.BackColor = System.Drawing.Color.Transparent
        Me._optType08_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_23.Enabled = False
        Me._optType08_23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_23.Location = New System.Drawing.Point(6, 255)
        Me._optType08_23.Name = "_optType08_23"
        Me._optType08_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_23.Size = New System.Drawing.Size(230, 17)
        Me._optType08_23.TabIndex = 94
        Me._optType08_23.TabStop = True
        Me._optType08_23.Text = "Traumatiske tannskader ved fallskader"
        Me._optType08_23.UseVisualStyleBackColor = False
        '
        '_optType08_22
        '
        Me._optType08_22.BackColor = System.Drawing.Color.Transparent
        Me._optType08_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_22.Enabled = False
        Me._optType08_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_22.Location = New System.Drawing.Point(6, 240)
        Me._optType08_22.Name = "_optType08_22"
        Me._optType08_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_22.Size = New System.Drawing.Size(230, 17)
        Me._optType08_22.TabIndex = 93
        Me._optType08_22.TabStop = True
        Me._optType08_22.Text = "Omfattende tannskade ved ulykke"
        Me._optType08_22.UseVisualStyleBackColor = False
        '
        '_optType08_5
        '
        Me._optType08_5.BackColor = System.Drawing.Color.Transparent
        Me._optType08_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_5.Enabled = False
        Me._optType08_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_5.Location = New System.Drawing.Point(6, 225)
        Me._optType08_5.Name = "_optType08_5"
        Me._optType08_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_5.Size = New System.Drawing.Size(230, 17)
        Me._optType08_5.TabIndex = 92
        Me._optType08_5.TabStop = True
        Me._optType08_5.Text = "Krigspensjon"
        Me._optType08_5.UseVisualStyleBackColor = False
        '
        '_optType08_4
        '
        Me._optType08_4.BackColor = System.Drawing.Color.Transparent
        Me._optType08_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_4.Enabled = False
        Me._optType08_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_4.Location = New System.Drawing.Point(6, 210)
        Me._optType08_4.Name = "_optType08_4"
        Me._optType08_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_4.Size = New System.Drawing.Size(230, 17)
        Me._optType08_4.TabIndex = 91
        Me._optType08_4.TabStop = True
        Me._optType08_4.Text = "Yrkesskade"
        Me._optType08_4.UseVisualStyleBackColor = False
        '
        '_optType08_21
        '
        Me._optType08_21.BackColor = System.Drawing.Color.Transparent
        Me._optType08_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_21.Enabled = False
        Me._optType08_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_21.Location = New System.Drawing.Point(6, 195)
        Me._optType08_21.Name = "_optType08_21"
        Me._optType08_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_21.Size = New System.Drawing.Size(230, 17)
        Me._optType08_21.TabIndex = 90
        Me._optType08_21.TabStop = True
        Me._optType08_21.Text = "Allergiske reaksjoner"
        Me._optType08_21.UseVisualStyleBackColor = False
        '
        '_optType08_20
        '
        Me._optType08_20.BackColor = System.Drawing.Color.Transparent
        Me._optType08_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_20.Enabled = False
        Me._optType08_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_20.Location = New System.Drawing.Point(6, 180)
        Me._optType08_20.Name = "_optType08_20"
        Me._optType08_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_20.Size = New System.Drawing.Size(230, 17)
        Me._optType08_20.TabIndex = 89
        Me._optType08_20.TabStop = True
        Me._optType08_20.Text = "Hyposalivasjon"
        Me._optType08_20.UseVisualStyleBackColor = False
        '
        '_optType08_19
        '
        Me._optType08_19.BackColor = System.Drawing.Color.Transparent
        Me._optType08_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_19.Enabled = False
        Me._optType08_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_19.Location = New System.Drawing.Point(6, 165)
        Me._optType08_19.Name = "_optType08_19"
        Me._optType08_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_19.Size = New System.Drawing.Size(230, 17)
        Me._optType08_19.TabIndex = 88
        Me._optType08_19.TabStop = True
        Me._optType08_19.Text = "Attrisjon/erosjon"
        Me._optType08_19.UseVisualStyleBackColor = False
        '
        '_optType08_7
        '
        Me._optType08_7.BackColor = System.Drawing.Color.Transparent
        Me._optType08_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_7.Enabled = False
        Me._optType08_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_7.Location = New System.Drawing.Point(6, 150)
        Me._optType08_7.Name = "_optType08_7"
        Me._optType08_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_7.Size = New System.Drawing.Size(230, 17)
        Me._optType08_7.TabIndex = 87
        Me._optType08_7.TabStop = True
        Me._optType08_7.Text = "Bittanomalier"
        Me._optType08_7.UseVisualStyleBackColor = False
        '
        '_optType08_18
        '
        Me._optType08_18.BackColor = System.Drawing.Color.Transparent
        Me._optType08_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_18.Enabled = False
        Me._optType08_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_18.Location = New System.Drawing.Point(6, 135)
        Me._optType08_18.Name = "_optType08_18"
        Me._optType08_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_18.Size = New System.Drawing.Size(230, 17)
        Me._optType08_18.TabIndex = 86
        Me._optType08_18.TabStop = True
        Me._optType08_18.Text = "Bittanomalier - Forundersøkelse"
        Me._optType08_18.UseVisualStyleBackColor = False
        '
        '_optType08_9
        '
        Me._optType08_9.BackColor = System.Drawing.Color.Transparent
        Me._optType08_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_9.Enabled = False
        Me._optType08_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_9.Location = New System.Drawing.Point(6, 105)
        Me._optType08_9.Name = "_optType08_9"
        Me._optType08_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_9.Size = New System.Drawing.Size(230, 17)
        Me._optType08_9.TabIndex = 85
        Me._optType08_9.TabStop = True
        Me._optType08_9.Text = "Rehabilitering ved tanntap"
        Me._optType08_9.UseVisualStyleBackColor = False
        '
        '_optType08_11
        '
        Me._optType08_11.BackColor = System.Drawing.Color.Transparent
        Me._optType08_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_11.Enabled = False
        Me._optType08_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_11.Location = New System.Drawing.Point(6, 90)
        Me._optType08_11.Name = "_optType08_11"
        Me._optType08_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_11.Size = New System.Drawing.Size(230, 17)
        Me._optType08_11.TabIndex = 84
        Me._optType08_11.TabStop = True
        Me._optType08_11.Text = "Systematisk beh. av perio, peri-implantitt"
        Me._optType08_11.UseVisualStyleBackColor = False
        '
        '_optType08_12
        '
        Me._optType08_12.BackColor = System.Drawing.Color.Transparent
        Me._optType08_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_12.Enabled = False
        Me._optType08_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_12.Location = New System.Drawing.Point(6, 75)
        Me._optType08_12.Name = "_optType08_12"
        Me._optType08_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_12.Size = New System.Drawing.Size(230, 17)
        Me._optType08_12.TabIndex = 83
        Me._optType08_12.TabStop = True
        Me._optType08_12.Text = "Sykd. og anomalier i munn, kjeve"
        Me._optType08_12.UseVisualStyleBackColor = False
        '
        '_optType08_14
        '
        Me._optType08_14.BackColor = System.Drawing.Color.Transparent
        Me._optType08_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_14.Enabled = False
        Me._optType08_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_14.Location = New System.Drawing.Point(6, 60)
        Me._optType08_14.Name = "_optType08_14"
        Me._optType08_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_14.Size = New System.Drawing.Size(230, 17)
        Me._optType08_14.TabIndex = 82
        Me._optType08_14.TabStop = True
        Me._optType08_14.Text = "Infeksjonsforebyggende beh."
        Me._optType08_14.UseVisualStyleBackColor = False
        '
        '_optType08_15
        '
        Me._optType08_15.BackColor = System.Drawing.Color.Transparent
        Me._optType08_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_15.Enabled = False
        Me._optType08_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_15.Location = New System.Drawing.Point(6, 45)
        Me._optType08_15.Name = "_optType08_15"
        Me._optType08_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_15.Size = New System.Drawing.Size(230, 17)
        Me._optType08_15.TabIndex = 81
        Me._optType08_15.TabStop = True
        Me._optType08_15.Text = "Kreft i munnhulen m.m"
        Me._optType08_15.UseVisualStyleBackColor = False
        '
        '_optType08_17
        '
        Me._optType08_17.BackColor = System.Drawing.Color.Transparent
        Me._optType08_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_17.Enabled = False
        Me._optType08_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_17.Location = New System.Drawing.Point(6, 30)
        Me._optType08_17.Name = "_optType08_17"
        Me._optType08_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_17.Size = New System.Drawing.Size(230, 17)
        Me._optType08_17.TabIndex = 80
        Me._optType08_17.TabStop = True
        Me._optType08_17.Text = "Leppe-kjeve-ganespalte"
        Me._optType08_17.UseVisualStyleBackColor = False
        '
        '_optType08_3
        '
        Me._optType08_3.BackColor = System.Drawing.Color.Transparent
        Me._optType08_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType08_3.Enabled = False
        Me._optType08_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType08_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType08_3.Location = New System.Drawing.Point(6, 15)
        Me._optType08_3.Name = "_optType08_3"
        Me._optType08_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType08_3.Size = New System.Drawing.Size(230, 17)
        Me._optType08_3.TabIndex = 79
        Me._optType08_3.TabStop = True
        Me._optType08_3.Text = "Sjelden med. tilstand"
        Me._optType08_3.UseVisualStyleBackColor = False
        '
        'OpusGroupBox1
        '
        Me.OpusGroupBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpusGroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpusGroupBox1.Location = New System.Drawing.Point(675, 6)
        Me.OpusGroupBox1.Name = "OpusGroupBox1"
        Me.OpusGroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusGroupBox1.Size = New System.Drawing.Size(332, 53)
        Me.OpusGroupBox1.TabIndex = 55
        Me.OpusGroupBox1.TabStop = False
        Me.OpusGroupBox1.Text = "Type"
        '
        'C1TrueDBGrid1
        '
        Me.C1TrueDBGrid1.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1TrueDBGrid1.Images.Add(CType(resources.GetObject("C1TrueDBGrid1.Images"), System.Drawing.Image))
        Me.C1TrueDBGrid1.Location = New System.Drawing.Point(122, 333)
        Me.C1TrueDBGrid1.Name = "C1TrueDBGrid1"
        Me.C1TrueDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1TrueDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1TrueDBGrid1.PreviewInfo.ZoomFactor = 75
        Me.C1TrueDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("C1TrueDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1TrueDBGrid1.Size = New System.Drawing.Size(277, 164)
        Me.C1TrueDBGrid1.TabIndex = 56
        Me.C1TrueDBGrid1.Text = "C1TrueDBGrid1"
        Me.C1TrueDBGrid1.PropBag = resources.GetString("C1TrueDBGrid1.PropBag")
        '
        'tmpForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1161, 528)
        Me.Controls.Add(Me.C1TrueDBGrid1)
        Me.Controls.Add(Me.OpusGroupBox1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame3)
        Me.Name = "tmpForm"
        Me.Text = "tmpForm"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optType08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        CType(Me.chkFrikort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFrikort08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1TrueDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents optType08 As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents Frame3 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _optType_15 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_14 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_1 As OPUS.UI.General.OpusRadioButton
    Public WithEvents Line13 As OPUS.UI.General.OpusLabel
    Public WithEvents _chkFrikort_10 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _optType_13 As OPUS.UI.General.OpusRadioButton
    Public WithEvents lstDekningsgrad As OPUS.UI.General.OpusListBox
    Public WithEvents _optType_2 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_3 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_4 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_5 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_6 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_8 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_7 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _chkFrikort_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _optType_9 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_11 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_12 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _chkFrikort_11 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkFrikort_12 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _optType_10 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _chkFrikort_9 As OPUS.UI.General.OpusCheckBox
    Public WithEvents lblDekningsgrad As OPUS.UI.General.OpusLabel
    Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _optType08_3 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_16 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_24 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_23 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_22 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_5 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_4 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_21 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_20 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_19 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_7 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_18 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_9 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_11 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_12 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_14 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_15 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType08_17 As OPUS.UI.General.OpusRadioButton
    Public WithEvents lstDekningsgrad08F As OPUS.UI.General.OpusListBox
    Public WithEvents lstDekningsgrad08 As OPUS.UI.General.OpusListBox
    Public WithEvents _chkFrikort08_24 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkFrikort08_22 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkFrikort08_21 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkFrikort08_20 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkFrikort08_19 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkFrikort08_18 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkFrikort08_16 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkFrikort08_9 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkFrikort08_11 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkFrikort08_12 As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkFrikort As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkFrikort08 As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents OpusGroupBox1 As OPUS.UI.General.OpusGroupBox
    Friend WithEvents C1TrueDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
End Class
