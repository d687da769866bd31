Partial Public Class VisualTeeth
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        '
        '_tK4_26
        '
        Me._tK4_26.Name = "_tK4_26"
        '
        '_tK3_26
        '
        Me._tK3_26.AutoSize = False
        Me._tK3_26.BackColor = System.Drawing.Color.Cyan
        Me._tK3_26.Size = New System.Drawing.Size(8, 13)
        Me._tK3_26.Location = New System.Drawing.Point(580, 73)
        Me._tK3_26.ReadOnly = True
        Me._tK3_26.MaxLength = 1
        Me._tK3_26.TabIndex = 93
        Me._tK3_26.AcceptsReturn = True
        Me._tK3_26.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_26.CausesValidation = True
        Me._tK3_26.Enabled = True
        Me._tK3_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_26.HideSelection = True
        Me._tK3_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_26.MultiLine = False
        Me._tK3_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_26.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_26.TabStop = True
        Me._tK3_26.Visible = True
        Me._tK3_26.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_26.Name = "_tK3_26"
        '
        '_tK1_27
        '
        Me._tK1_27.AutoSize = False
        Me._tK1_27.BackColor = System.Drawing.Color.Cyan
        Me._tK1_27.Size = New System.Drawing.Size(8, 13)
        Me._tK1_27.Location = New System.Drawing.Point(603, 61)
        Me._tK1_27.ReadOnly = True
        Me._tK1_27.MaxLength = 1
        Me._tK1_27.TabIndex = 92
        Me._tK1_27.AcceptsReturn = True
        Me._tK1_27.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_27.CausesValidation = True
        Me._tK1_27.Enabled = True
        Me._tK1_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_27.HideSelection = True
        Me._tK1_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_27.MultiLine = False
        Me._tK1_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_27.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_27.TabStop = True
        Me._tK1_27.Visible = True
        Me._tK1_27.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_27.Name = "_tK1_27"
        '
        '_tK2_27
        '
        Me._tK2_27.AutoSize = False
        Me._tK2_27.BackColor = System.Drawing.Color.Cyan
        Me._tK2_27.Size = New System.Drawing.Size(8, 13)
        Me._tK2_27.Location = New System.Drawing.Point(592, 73)
        Me._tK2_27.ReadOnly = True
        Me._tK2_27.MaxLength = 1
        Me._tK2_27.TabIndex = 91
        Me._tK2_27.AcceptsReturn = True
        Me._tK2_27.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_27.CausesValidation = True
        Me._tK2_27.Enabled = True
        Me._tK2_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_27.HideSelection = True
        Me._tK2_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_27.MultiLine = False
        Me._tK2_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_27.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_27.TabStop = True
        Me._tK2_27.Visible = True
        Me._tK2_27.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_27.Name = "_tK2_27"
        '
        '_tK4_27
        '
        Me._tK4_27.AutoSize = False
        Me._tK4_27.BackColor = System.Drawing.Color.Cyan
        Me._tK4_27.Size = New System.Drawing.Size(8, 13)
        Me._tK4_27.Location = New System.Drawing.Point(603, 85)
        Me._tK4_27.ReadOnly = True
        Me._tK4_27.MaxLength = 1
        Me._tK4_27.TabIndex = 90
        Me._tK4_27.AcceptsReturn = True
        Me._tK4_27.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_27.CausesValidation = True
        Me._tK4_27.Enabled = True
        Me._tK4_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_27.HideSelection = True
        Me._tK4_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_27.MultiLine = False
        Me._tK4_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_27.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_27.TabStop = True
        Me._tK4_27.Visible = True
        Me._tK4_27.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_27.Name = "_tK4_27"
        '
        '_tK3_27
        '
        Me._tK3_27.AutoSize = False
        Me._tK3_27.BackColor = System.Drawing.Color.Cyan
        Me._tK3_27.Size = New System.Drawing.Size(8, 13)
        Me._tK3_27.Location = New System.Drawing.Point(614, 73)
        Me._tK3_27.ReadOnly = True
        Me._tK3_27.MaxLength = 1
        Me._tK3_27.TabIndex = 89
        Me._tK3_27.AcceptsReturn = True
        Me._tK3_27.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_27.CausesValidation = True
        Me._tK3_27.Enabled = True
        Me._tK3_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_27.HideSelection = True
        Me._tK3_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_27.MultiLine = False
        Me._tK3_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_27.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_27.TabStop = True
        Me._tK3_27.Visible = True
        Me._tK3_27.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_27.Name = "_tK3_27"
        '
        '_tK1_28
        '
        Me._tK1_28.AutoSize = False
        Me._tK1_28.BackColor = System.Drawing.Color.Cyan
        Me._tK1_28.Size = New System.Drawing.Size(8, 13)
        Me._tK1_28.Location = New System.Drawing.Point(639, 61)
        Me._tK1_28.ReadOnly = True
        Me._tK1_28.MaxLength = 1
        Me._tK1_28.TabIndex = 88
        Me._tK1_28.AcceptsReturn = True
        Me._tK1_28.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_28.CausesValidation = True
        Me._tK1_28.Enabled = True
        Me._tK1_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_28.HideSelection = True
        Me._tK1_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_28.MultiLine = False
        Me._tK1_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_28.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_28.TabStop = True
        Me._tK1_28.Visible = True
        Me._tK1_28.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_28.Name = "_tK1_28"
        '
        '_tK2_28
        '
        Me._tK2_28.AutoSize = False
        Me._tK2_28.BackColor = System.Drawing.Color.Cyan
        Me._tK2_28.Size = New System.Drawing.Size(8, 13)
        Me._tK2_28.Location = New System.Drawing.Point(626, 73)
        Me._tK2_28.ReadOnly = True
        Me._tK2_28.MaxLength = 1
        Me._tK2_28.TabIndex = 87
        Me._tK2_28.AcceptsReturn = True
        Me._tK2_28.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_28.CausesValidation = True
        Me._tK2_28.Enabled = True
        Me._tK2_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_28.HideSelection = True
        Me._tK2_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_28.MultiLine = False
        Me._tK2_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_28.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_28.TabStop = True
        Me._tK2_28.Visible = True
        Me._tK2_28.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_28.Name = "_tK2_28"
        '
        '_tK4_28
        '
        Me._tK4_28.AutoSize = False
        Me._tK4_28.BackColor = System.Drawing.Color.Cyan
        Me._tK4_28.Size = New System.Drawing.Size(8, 13)
        Me._tK4_28.Location = New System.Drawing.Point(639, 85)
        Me._tK4_28.ReadOnly = True
        Me._tK4_28.MaxLength = 1
        Me._tK4_28.TabIndex = 86
        Me._tK4_28.AcceptsReturn = True
        Me._tK4_28.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_28.CausesValidation = True
        Me._tK4_28.Enabled = True
        Me._tK4_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_28.HideSelection = True
        Me._tK4_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_28.MultiLine = False
        Me._tK4_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_28.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_28.TabStop = True
        Me._tK4_28.Visible = True
        Me._tK4_28.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_28.Name = "_tK4_28"
        '
        '_tK3_28
        '
        Me._tK3_28.AutoSize = False
        Me._tK3_28.BackColor = System.Drawing.Color.Cyan
        Me._tK3_28.Size = New System.Drawing.Size(8, 13)
        Me._tK3_28.Location = New System.Drawing.Point(650, 73)
        Me._tK3_28.ReadOnly = True
        Me._tK3_28.MaxLength = 1
        Me._tK3_28.TabIndex = 85
        Me._tK3_28.AcceptsReturn = True
        Me._tK3_28.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_28.CausesValidation = True
        Me._tK3_28.Enabled = True
        Me._tK3_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_28.HideSelection = True
        Me._tK3_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_28.MultiLine = False
        Me._tK3_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_28.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_28.TabStop = True
        Me._tK3_28.Visible = True
        Me._tK3_28.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_28.Name = "_tK3_28"
        '
        '_tK1_48
        '
        Me._tK1_48.AutoSize = False
        Me._tK1_48.BackColor = System.Drawing.Color.Cyan
        Me._tK1_48.Size = New System.Drawing.Size(8, 13)
        Me._tK1_48.Location = New System.Drawing.Point(113, 101)
        Me._tK1_48.ReadOnly = True
        Me._tK1_48.MaxLength = 1
        Me._tK1_48.TabIndex = 84
        Me._tK1_48.AcceptsReturn = True
        Me._tK1_48.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_48.CausesValidation = True
        Me._tK1_48.Enabled = True
        Me._tK1_48.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_48.HideSelection = True
        Me._tK1_48.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_48.MultiLine = False
        Me._tK1_48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_48.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_48.TabStop = True
        Me._tK1_48.Visible = True
        Me._tK1_48.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_48.Name = "_tK1_48"
        '
        '_tK2_48
        '
        Me._tK2_48.AutoSize = False
        Me._tK2_48.BackColor = System.Drawing.Color.Cyan
        Me._tK2_48.Size = New System.Drawing.Size(8, 13)
        Me._tK2_48.Location = New System.Drawing.Point(102, 113)
        Me._tK2_48.ReadOnly = True
        Me._tK2_48.MaxLength = 1
        Me._tK2_48.TabIndex = 83
        Me._tK2_48.AcceptsReturn = True
        Me._tK2_48.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_48.CausesValidation = True
        Me._tK2_48.Enabled = True
        Me._tK2_48.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_48.HideSelection = True
        Me._tK2_48.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_48.MultiLine = False
        Me._tK2_48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_48.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_48.TabStop = True
        Me._tK2_48.Visible = True
        Me._tK2_48.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_48.Name = "_tK2_48"
        '
        '_tK4_48
        '
        Me._tK4_48.AutoSize = False
        Me._tK4_48.BackColor = System.Drawing.Color.Cyan
        Me._tK4_48.Size = New System.Drawing.Size(8, 13)
        Me._tK4_48.Location = New System.Drawing.Point(113, 125)
        Me._tK4_48.ReadOnly = True
        Me._tK4_48.MaxLength = 1
        Me._tK4_48.TabIndex = 82
        Me._tK4_48.AcceptsReturn = True
        Me._tK4_48.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_48.CausesValidation = True
        Me._tK4_48.Enabled = True
        Me._tK4_48.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_48.HideSelection = True
        Me._tK4_48.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_48.MultiLine = False
        Me._tK4_48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_48.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_48.TabStop = True
        Me._tK4_48.Visible = True
        Me._tK4_48.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_48.Name = "_tK4_48"
        '
        '_tK3_48
        '
        Me._tK3_48.AutoSize = False
        Me._tK3_48.BackColor = System.Drawing.Color.Cyan
        Me._tK3_48.Size = New System.Drawing.Size(8, 13)
        Me._tK3_48.Location = New System.Drawing.Point(124, 113)
        Me._tK3_48.ReadOnly = True
        Me._tK3_48.MaxLength = 1
        Me._tK3_48.TabIndex = 81
        Me._tK3_48.AcceptsReturn = True
        Me._tK3_48.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_48.CausesValidation = True
        Me._tK3_48.Enabled = True
        Me._tK3_48.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_48.HideSelection = True
        Me._tK3_48.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_48.MultiLine = False
        Me._tK3_48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_48.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_48.TabStop = True
        Me._tK3_48.Visible = True
        Me._tK3_48.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_48.Name = "_tK3_48"
        '
        '_tK1_47
        '
        Me._tK1_47.AutoSize = False
        Me._tK1_47.BackColor = System.Drawing.Color.Cyan
        Me._tK1_47.Size = New System.Drawing.Size(8, 13)
        Me._tK1_47.Location = New System.Drawing.Point(149, 101)
        Me._tK1_47.ReadOnly = True
        Me._tK1_47.MaxLength = 1
        Me._tK1_47.TabIndex = 80
        Me._tK1_47.AcceptsReturn = True
        Me._tK1_47.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_47.CausesValidation = True
        Me._tK1_47.Enabled = True
        Me._tK1_47.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_47.HideSelection = True
        Me._tK1_47.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_47.MultiLine = False
        Me._tK1_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_47.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_47.TabStop = True
        Me._tK1_47.Visible = True
        Me._tK1_47.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_47.Name = "_tK1_47"
        '
        '_tK2_47
        '
        Me._tK2_47.AutoSize = False
        Me._tK2_47.BackColor = System.Drawing.Color.Cyan
        Me._tK2_47.Size = New System.Drawing.Size(8, 13)
        Me._tK2_47.Location = New System.Drawing.Point(136, 112)
        Me._tK2_47.ReadOnly = True
        Me._tK2_47.MaxLength = 1
        Me._tK2_47.TabIndex = 79
        Me._tK2_47.AcceptsReturn = True
        Me._tK2_47.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_47.CausesValidation = True
        Me._tK2_47.Enabled = True
        Me._tK2_47.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_47.HideSelection = True
        Me._tK2_47.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_47.MultiLine = False
        Me._tK2_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_47.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_47.TabStop = True
        Me._tK2_47.Visible = True
        Me._tK2_47.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_47.Name = "_tK2_47"
        '
        '_tK4_47
        '
        Me._tK4_47.AutoSize = False
        Me._tK4_47.BackColor = System.Drawing.Color.Cyan
        Me._tK4_47.Size = New System.Drawing.Size(8, 13)
        Me._tK4_47.Location = New System.Drawing.Point(149, 125)
        Me._tK4_47.ReadOnly = True
        Me._tK4_47.MaxLength = 1
        Me._tK4_47.TabIndex = 78
        Me._tK4_47.AcceptsReturn = True
        Me._tK4_47.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_47.CausesValidation = True
        Me._tK4_47.Enabled = True
        Me._tK4_47.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_47.HideSelection = True
        Me._tK4_47.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_47.MultiLine = False
        Me._tK4_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_47.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_47.TabStop = True
        Me._tK4_47.Visible = True
        Me._tK4_47.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_47.Name = "_tK4_47"
        '
        '_tK3_47
        '
        Me._tK3_47.AutoSize = False
        Me._tK3_47.BackColor = System.Drawing.Color.Cyan
        Me._tK3_47.Size = New System.Drawing.Size(8, 13)
        Me._tK3_47.Location = New System.Drawing.Point(160, 113)
        Me._tK3_47.ReadOnly = True
        Me._tK3_47.MaxLength = 1
        Me._tK3_47.TabIndex = 77
        Me._tK3_47.AcceptsReturn = True
        Me._tK3_47.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_47.CausesValidation = True
        Me._tK3_47.Enabled = True
        Me._tK3_47.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_47.HideSelection = True
        Me._tK3_47.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_47.MultiLine = False
        Me._tK3_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_47.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_47.TabStop = True
        Me._tK3_47.Visible = True
        Me._tK3_47.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_47.Name = "_tK3_47"
        '
        '_tK1_46
        '
        Me._tK1_46.AutoSize = False
        Me._tK1_46.BackColor = System.Drawing.Color.Cyan
        Me._tK1_46.Size = New System.Drawing.Size(8, 13)
        Me._tK1_46.Location = New System.Drawing.Point(183, 101)
        Me._tK1_46.ReadOnly = True
        Me._tK1_46.MaxLength = 1
        Me._tK1_46.TabIndex = 76
        Me._tK1_46.AcceptsReturn = True
        Me._tK1_46.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_46.CausesValidation = True
        Me._tK1_46.Enabled = True
        Me._tK1_46.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_46.HideSelection = True
        Me._tK1_46.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_46.MultiLine = False
        Me._tK1_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_46.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_46.TabStop = True
        Me._tK1_46.Visible = True
        Me._tK1_46.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_46.Name = "_tK1_46"
        '
        '_tK2_46
        '
        Me._tK2_46.AutoSize = False
        Me._tK2_46.BackColor = System.Drawing.Color.Cyan
        Me._tK2_46.Size = New System.Drawing.Size(8, 13)
        Me._tK2_46.Location = New System.Drawing.Point(172, 113)
        Me._tK2_46.ReadOnly = True
        Me._tK2_46.MaxLength = 1
        Me._tK2_46.TabIndex = 75
        Me._tK2_46.AcceptsReturn = True
        Me._tK2_46.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_46.CausesValidation = True
        Me._tK2_46.Enabled = True
        Me._tK2_46.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_46.HideSelection = True
        Me._tK2_46.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_46.MultiLine = False
        Me._tK2_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_46.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_46.TabStop = True
        Me._tK2_46.Visible = True
        Me._tK2_46.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_46.Name = "_tK2_46"
        '
        '_tK4_46
        '
        Me._tK4_46.AutoSize = False
        Me._tK4_46.BackColor = System.Drawing.Color.Cyan
        Me._tK4_46.Size = New System.Drawing.Size(8, 13)
        Me._tK4_46.Location = New System.Drawing.Point(184, 125)
        Me._tK4_46.ReadOnly = True
        Me._tK4_46.MaxLength = 1
        Me._tK4_46.TabIndex = 74
        Me._tK4_46.AcceptsReturn = True
        Me._tK4_46.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_46.CausesValidation = True
        Me._tK4_46.Enabled = True
        Me._tK4_46.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_46.HideSelection = True
        Me._tK4_46.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_46.MultiLine = False
        Me._tK4_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_46.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_46.TabStop = True
        Me._tK4_46.Visible = True
        Me._tK4_46.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_46.Name = "_tK4_46"
        '
        '_tK3_46
        '
        Me._tK3_46.AutoSize = False
        Me._tK3_46.BackColor = System.Drawing.Color.Cyan
        Me._tK3_46.Size = New System.Drawing.Size(8, 13)
        Me._tK3_46.Location = New System.Drawing.Point(194, 113)
        Me._tK3_46.ReadOnly = True
        Me._tK3_46.MaxLength = 1
        Me._tK3_46.TabIndex = 73
        Me._tK3_46.AcceptsReturn = True
        Me._tK3_46.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_46.CausesValidation = True
        Me._tK3_46.Enabled = True
        Me._tK3_46.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_46.HideSelection = True
        Me._tK3_46.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_46.MultiLine = False
        Me._tK3_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_46.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_46.TabStop = True
        Me._tK3_46.Visible = True
        Me._tK3_46.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_46.Name = "_tK3_46"
        '
        '_tK1_45
        '
        Me._tK1_45.AutoSize = False
        Me._tK1_45.BackColor = System.Drawing.Color.Cyan
        Me._tK1_45.Size = New System.Drawing.Size(8, 13)
        Me._tK1_45.Location = New System.Drawing.Point(219, 101)
        Me._tK1_45.ReadOnly = True
        Me._tK1_45.MaxLength = 1
        Me._tK1_45.TabIndex = 72
        Me._tK1_45.AcceptsReturn = True
        Me._tK1_45.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_45.CausesValidation = True
        Me._tK1_45.Enabled = True
        Me._tK1_45.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_45.HideSelection = True
        Me._tK1_45.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_45.MultiLine = False
        Me._tK1_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_45.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_45.TabStop = True
        Me._tK1_45.Visible = True
        Me._tK1_45.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_45.Name = "_tK1_45"
        '
        '_tK2_45
        '
        Me._tK2_45.AutoSize = False
        Me._tK2_45.BackColor = System.Drawing.Color.Cyan
        Me._tK2_45.Size = New System.Drawing.Size(8, 13)
        Me._tK2_45.Location = New System.Drawing.Point(206, 113)
        Me._tK2_45.ReadOnly = True
        Me._tK2_45.MaxLength = 1
        Me._tK2_45.TabIndex = 71
        Me._tK2_45.AcceptsReturn = True
        Me._tK2_45.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_45.CausesValidation = True
        Me._tK2_45.Enabled = True
        Me._tK2_45.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_45.HideSelection = True
        Me._tK2_45.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_45.MultiLine = False
        Me._tK2_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_45.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_45.TabStop = True
        Me._tK2_45.Visible = True
        Me._tK2_45.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_45.Name = "_tK2_45"
        '
        '_tK4_45
        '
        Me._tK4_45.AutoSize = False
        Me._tK4_45.BackColor = System.Drawing.Color.Cyan
        Me._tK4_45.Size = New System.Drawing.Size(8, 13)
        Me._tK4_45.Location = New System.Drawing.Point(219, 125)
        Me._tK4_45.ReadOnly = True
        Me._tK4_45.MaxLength = 1
        Me._tK4_45.TabIndex = 70
        Me._tK4_45.AcceptsReturn = True
        Me._tK4_45.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_45.CausesValidation = True
        Me._tK4_45.Enabled = True
        Me._tK4_45.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_45.HideSelection = True
        Me._tK4_45.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_45.MultiLine = False
        Me._tK4_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_45.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_45.TabStop = True
        Me._tK4_45.Visible = True
        Me._tK4_45.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_45.Name = "_tK4_45"
        '
        '_tK3_45
        '
        Me._tK3_45.AutoSize = False
        Me._tK3_45.BackColor = System.Drawing.Color.Cyan
        Me._tK3_45.Size = New System.Drawing.Size(8, 13)
        Me._tK3_45.Location = New System.Drawing.Point(230, 113)
        Me._tK3_45.ReadOnly = True
        Me._tK3_45.MaxLength = 1
        Me._tK3_45.TabIndex = 69
        Me._tK3_45.AcceptsReturn = True
        Me._tK3_45.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_45.CausesValidation = True
        Me._tK3_45.Enabled = True
        Me._tK3_45.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_45.HideSelection = True
        Me._tK3_45.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_45.MultiLine = False
        Me._tK3_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_45.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_45.TabStop = True
        Me._tK3_45.Visible = True
        Me._tK3_45.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_45.Name = "_tK3_45"
        '
        '_tK1_44
        '
        Me._tK1_44.AutoSize = False
        Me._tK1_44.BackColor = System.Drawing.Color.Cyan
        Me._tK1_44.Size = New System.Drawing.Size(8, 13)
        Me._tK1_44.Location = New System.Drawing.Point(253, 101)
        Me._tK1_44.ReadOnly = True
        Me._tK1_44.MaxLength = 1
        Me._tK1_44.TabIndex = 68
        Me._tK1_44.AcceptsReturn = True
        Me._tK1_44.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_44.CausesValidation = True
        Me._tK1_44.Enabled = True
        Me._tK1_44.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_44.HideSelection = True
        Me._tK1_44.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_44.MultiLine = False
        Me._tK1_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_44.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_44.TabStop = True
        Me._tK1_44.Visible = True
        Me._tK1_44.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_44.Name = "_tK1_44"
        '
        '_tK2_44
        '
        Me._tK2_44.AutoSize = False
        Me._tK2_44.BackColor = System.Drawing.Color.Cyan
        Me._tK2_44.Size = New System.Drawing.Size(8, 13)
        Me._tK2_44.Location = New System.Drawing.Point(242, 113)
        Me._tK2_44.ReadOnly = True
        Me._tK2_44.MaxLength = 1
        Me._tK2_44.TabIndex = 67
        Me._tK2_44.AcceptsReturn = True
        Me._tK2_44.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_44.CausesValidation = True
        Me._tK2_44.Enabled = True
        Me._tK2_44.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_44.HideSelection = True
        Me._tK2_44.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_44.MultiLine = False
        Me._tK2_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_44.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_44.TabStop = True
        Me._tK2_44.Visible = True
        Me._tK2_44.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_44.Name = "_tK2_44"
        '
        '_tK4_44
        '
        Me._tK4_44.AutoSize = False
        Me._tK4_44.BackColor = System.Drawing.Color.Cyan
        Me._tK4_44.Size = New System.Drawing.Size(8, 13)
        Me._tK4_44.Location = New System.Drawing.Point(253, 125)
        Me._tK4_44.ReadOnly = True
        Me._tK4_44.MaxLength = 1
        Me._tK4_44.TabIndex = 66
        Me._tK4_44.AcceptsReturn = True
        Me._tK4_44.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_44.CausesValidation = True
        Me._tK4_44.Enabled = True
        Me._tK4_44.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_44.HideSelection = True
        Me._tK4_44.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_44.MultiLine = False
        Me._tK4_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_44.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_44.TabStop = True
        Me._tK4_44.Visible = True
        Me._tK4_44.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_44.Name = "_tK4_44"
        '
        '_tK3_44
        '
        Me._tK3_44.AutoSize = False
        Me._tK3_44.BackColor = System.Drawing.Color.Cyan
        Me._tK3_44.Size = New System.Drawing.Size(8, 13)
        Me._tK3_44.Location = New System.Drawing.Point(264, 113)
        Me._tK3_44.ReadOnly = True
        Me._tK3_44.MaxLength = 1
        Me._tK3_44.TabIndex = 65
        Me._tK3_44.AcceptsReturn = True
        Me._tK3_44.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_44.CausesValidation = True
        Me._tK3_44.Enabled = True
        Me._tK3_44.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_44.HideSelection = True
        Me._tK3_44.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_44.MultiLine = False
        Me._tK3_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_44.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_44.TabStop = True
        Me._tK3_44.Visible = True
        Me._tK3_44.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_44.Name = "_tK3_44"
        '
        '_tK1_43
        '
        Me._tK1_43.AutoSize = False
        Me._tK1_43.BackColor = System.Drawing.Color.Cyan
        Me._tK1_43.Size = New System.Drawing.Size(8, 13)
        Me._tK1_43.Location = New System.Drawing.Point(288, 101)
        Me._tK1_43.ReadOnly = True
        Me._tK1_43.MaxLength = 1
        Me._tK1_43.TabIndex = 64
        Me._tK1_43.AcceptsReturn = True
        Me._tK1_43.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_43.CausesValidation = True
        Me._tK1_43.Enabled = True
        Me._tK1_43.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_43.HideSelection = True
        Me._tK1_43.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_43.MultiLine = False
        Me._tK1_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_43.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_43.TabStop = True
        Me._tK1_43.Visible = True
        Me._tK1_43.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_43.Name = "_tK1_43"
        '
        '_tK2_43
        '
        Me._tK2_43.AutoSize = False
        Me._tK2_43.BackColor = System.Drawing.Color.Cyan
        Me._tK2_43.Size = New System.Drawing.Size(8, 13)
        Me._tK2_43.Location = New System.Drawing.Point(276, 113)
        Me._tK2_43.ReadOnly = True
        Me._tK2_43.MaxLength = 1
        Me._tK2_43.TabIndex = 63
        Me._tK2_43.AcceptsReturn = True
        Me._tK2_43.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_43.CausesValidation = True
        Me._tK2_43.Enabled = True
        Me._tK2_43.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_43.HideSelection = True
        Me._tK2_43.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_43.MultiLine = False
        Me._tK2_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_43.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_43.TabStop = True
        Me._tK2_43.Visible = True
        Me._tK2_43.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_43.Name = "_tK2_43"
        '
        '_tK4_43
        '
        Me._tK4_43.AutoSize = False
        Me._tK4_43.BackColor = System.Drawing.Color.Cyan
        Me._tK4_43.Size = New System.Drawing.Size(8, 13)
        Me._tK4_43.Location = New System.Drawing.Point(288, 125)
        Me._tK4_43.ReadOnly = True
        Me._tK4_43.MaxLength = 1
        Me._tK4_43.TabIndex = 62
        Me._tK4_43.AcceptsReturn = True
        Me._tK4_43.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_43.CausesValidation = True
        Me._tK4_43.Enabled = True
        Me._tK4_43.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_43.HideSelection = True
        Me._tK4_43.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_43.MultiLine = False
        Me._tK4_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_43.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_43.TabStop = True
        Me._tK4_43.Visible = True
        Me._tK4_43.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_43.Name = "_tK4_43"
        '
        '_tK3_43
        '
        Me._tK3_43.AutoSize = False
        Me._tK3_43.BackColor = System.Drawing.Color.Cyan
        Me._tK3_43.Size = New System.Drawing.Size(8, 13)
        Me._tK3_43.Location = New System.Drawing.Point(300, 113)
        Me._tK3_43.ReadOnly = True
        Me._tK3_43.MaxLength = 1
        Me._tK3_43.TabIndex = 61
        Me._tK3_43.AcceptsReturn = True
        Me._tK3_43.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_43.CausesValidation = True
        Me._tK3_43.Enabled = True
        Me._tK3_43.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_43.HideSelection = True
        Me._tK3_43.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_43.MultiLine = False
        Me._tK3_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_43.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_43.TabStop = True
        Me._tK3_43.Visible = True
        Me._tK3_43.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_43.Name = "_tK3_43"
        '
        '_tK1_42
        '
        Me._tK1_42.AutoSize = False
        Me._tK1_42.BackColor = System.Drawing.Color.Cyan
        Me._tK1_42.Size = New System.Drawing.Size(8, 13)
        Me._tK1_42.Location = New System.Drawing.Point(323, 101)
        Me._tK1_42.ReadOnly = True
        Me._tK1_42.MaxLength = 1
        Me._tK1_42.TabIndex = 60
        Me._tK1_42.AcceptsReturn = True
        Me._tK1_42.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_42.CausesValidation = True
        Me._tK1_42.Enabled = True
        Me._tK1_42.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_42.HideSelection = True
        Me._tK1_42.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_42.MultiLine = False
        Me._tK1_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_42.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_42.TabStop = True
        Me._tK1_42.Visible = True
        Me._tK1_42.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_42.Name = "_tK1_42"
        '
        '_tK2_42
        '
        Me._tK2_42.AutoSize = False
        Me._tK2_42.BackColor = System.Drawing.Color.Cyan
        Me._tK2_42.Size = New System.Drawing.Size(8, 13)
        Me._tK2_42.Location = New System.Drawing.Point(312, 113)
        Me._tK2_42.ReadOnly = True
        Me._tK2_42.MaxLength = 1
        Me._tK2_42.TabIndex = 59
        Me._tK2_42.AcceptsReturn = True
        Me._tK2_42.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_42.CausesValidation = True
        Me._tK2_42.Enabled = True
        Me._tK2_42.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_42.HideSelection = True
        Me._tK2_42.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_42.MultiLine = False
        Me._tK2_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_42.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_42.TabStop = True
        Me._tK2_42.Visible = True
        Me._tK2_42.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_42.Name = "_tK2_42"
        '
        '_tK4_42
        '
        Me._tK4_42.AutoSize = False
        Me._tK4_42.BackColor = System.Drawing.Color.Cyan
        Me._tK4_42.Size = New System.Drawing.Size(8, 13)
        Me._tK4_42.Location = New System.Drawing.Point(323, 125)
        Me._tK4_42.ReadOnly = True
        Me._tK4_42.MaxLength = 1
        Me._tK4_42.TabIndex = 58
        Me._tK4_42.AcceptsReturn = True
        Me._tK4_42.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_42.CausesValidation = True
        Me._tK4_42.Enabled = True
        Me._tK4_42.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_42.HideSelection = True
        Me._tK4_42.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_42.MultiLine = False
        Me._tK4_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_42.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_42.TabStop = True
        Me._tK4_42.Visible = True
        Me._tK4_42.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_42.Name = "_tK4_42"
        '
        '_tK3_42
        '
        Me._tK3_42.AutoSize = False
        Me._tK3_42.BackColor = System.Drawing.Color.Cyan
        Me._tK3_42.Size = New System.Drawing.Size(8, 13)
        Me._tK3_42.Location = New System.Drawing.Point(334, 113)
        Me._tK3_42.ReadOnly = True
        Me._tK3_42.MaxLength = 1
        Me._tK3_42.TabIndex = 57
        Me._tK3_42.AcceptsReturn = True
        Me._tK3_42.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_42.CausesValidation = True
        Me._tK3_42.Enabled = True
        Me._tK3_42.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_42.HideSelection = True
        Me._tK3_42.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_42.MultiLine = False
        Me._tK3_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_42.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_42.TabStop = True
        Me._tK3_42.Visible = True
        Me._tK3_42.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_42.Name = "_tK3_42"
        '
        '_tK1_41
        '
        Me._tK1_41.AutoSize = False
        Me._tK1_41.BackColor = System.Drawing.Color.Cyan
        Me._tK1_41.Size = New System.Drawing.Size(8, 13)
        Me._tK1_41.Location = New System.Drawing.Point(359, 101)
        Me._tK1_41.ReadOnly = True
        Me._tK1_41.MaxLength = 1
        Me._tK1_41.TabIndex = 56
        Me._tK1_41.AcceptsReturn = True
        Me._tK1_41.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_41.CausesValidation = True
        Me._tK1_41.Enabled = True
        Me._tK1_41.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_41.HideSelection = True
        Me._tK1_41.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_41.MultiLine = False
        Me._tK1_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_41.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_41.TabStop = True
        Me._tK1_41.Visible = True
        Me._tK1_41.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_41.Name = "_tK1_41"
        '
        '_tK2_41
        '
        Me._tK2_41.AutoSize = False
        Me._tK2_41.BackColor = System.Drawing.Color.Cyan
        Me._tK2_41.Size = New System.Drawing.Size(8, 13)
        Me._tK2_41.Location = New System.Drawing.Point(347, 113)
        Me._tK2_41.ReadOnly = True
        Me._tK2_41.MaxLength = 1
        Me._tK2_41.TabIndex = 55
        Me._tK2_41.AcceptsReturn = True
        Me._tK2_41.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_41.CausesValidation = True
        Me._tK2_41.Enabled = True
        Me._tK2_41.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_41.HideSelection = True
        Me._tK2_41.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_41.MultiLine = False
        Me._tK2_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_41.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_41.TabStop = True
        Me._tK2_41.Visible = True
        Me._tK2_41.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_41.Name = "_tK2_41"
        '
        '_tK4_41
        '
        Me._tK4_41.AutoSize = False
        Me._tK4_41.BackColor = System.Drawing.Color.Cyan
        Me._tK4_41.Size = New System.Drawing.Size(8, 13)
        Me._tK4_41.Location = New System.Drawing.Point(359, 125)
        Me._tK4_41.ReadOnly = True
        Me._tK4_41.MaxLength = 1
        Me._tK4_41.TabIndex = 54
        Me._tK4_41.AcceptsReturn = True
        Me._tK4_41.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_41.CausesValidation = True
        Me._tK4_41.Enabled = True
        Me._tK4_41.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_41.HideSelection = True
        Me._tK4_41.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_41.MultiLine = False
        Me._tK4_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_41.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_41.TabStop = True
        Me._tK4_41.Visible = True
        Me._tK4_41.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_41.Name = "_tK4_41"
        '
        '_tK3_41
        '
        Me._tK3_41.AutoSize = False
        Me._tK3_41.BackColor = System.Drawing.Color.Cyan
        Me._tK3_41.Size = New System.Drawing.Size(8, 13)
        Me._tK3_41.Location = New System.Drawing.Point(370, 113)
        Me._tK3_41.ReadOnly = True
        Me._tK3_41.MaxLength = 1
        Me._tK3_41.TabIndex = 53
        Me._tK3_41.AcceptsReturn = True
        Me._tK3_41.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_41.CausesValidation = True
        Me._tK3_41.Enabled = True
        Me._tK3_41.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_41.HideSelection = True
        Me._tK3_41.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_41.MultiLine = False
        Me._tK3_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_41.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_41.TabStop = True
        Me._tK3_41.Visible = True
        Me._tK3_41.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_41.Name = "_tK3_41"
        '
        '_tK1_31
        '
        Me._tK1_31.AutoSize = False
        Me._tK1_31.BackColor = System.Drawing.Color.Cyan
        Me._tK1_31.Size = New System.Drawing.Size(8, 13)
        Me._tK1_31.Location = New System.Drawing.Point(393, 101)
        Me._tK1_31.ReadOnly = True
        Me._tK1_31.MaxLength = 1
        Me._tK1_31.TabIndex = 52
        Me._tK1_31.AcceptsReturn = True
        Me._tK1_31.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_31.CausesValidation = True
        Me._tK1_31.Enabled = True
        Me._tK1_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_31.HideSelection = True
        Me._tK1_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_31.MultiLine = False
        Me._tK1_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_31.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_31.TabStop = True
        Me._tK1_31.Visible = True
        Me._tK1_31.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_31.Name = "_tK1_31"
        '
        '_tK2_31
        '
        Me._tK2_31.AutoSize = False
        Me._tK2_31.BackColor = System.Drawing.Color.Cyan
        Me._tK2_31.Size = New System.Drawing.Size(8, 13)
        Me._tK2_31.Location = New System.Drawing.Point(382, 113)
        Me._tK2_31.ReadOnly = True
        Me._tK2_31.MaxLength = 1
        Me._tK2_31.TabIndex = 51
        Me._tK2_31.AcceptsReturn = True
        Me._tK2_31.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_31.CausesValidation = True
        Me._tK2_31.Enabled = True
        Me._tK2_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_31.HideSelection = True
        Me._tK2_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_31.MultiLine = False
        Me._tK2_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_31.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_31.TabStop = True
        Me._tK2_31.Visible = True
        Me._tK2_31.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_31.Name = "_tK2_31"
        '
        '_tK4_31
        '
        Me._tK4_31.AutoSize = False
        Me._tK4_31.BackColor = System.Drawing.Color.Cyan
        Me._tK4_31.Size = New System.Drawing.Size(8, 13)
        Me._tK4_31.Location = New System.Drawing.Point(393, 125)
        Me._tK4_31.ReadOnly = True
        Me._tK4_31.MaxLength = 1
        Me._tK4_31.TabIndex = 50
        Me._tK4_31.AcceptsReturn = True
        Me._tK4_31.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_31.CausesValidation = True
        Me._tK4_31.Enabled = True
        Me._tK4_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_31.HideSelection = True
        Me._tK4_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_31.MultiLine = False
        Me._tK4_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_31.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_31.TabStop = True
        Me._tK4_31.Visible = True
        Me._tK4_31.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_31.Name = "_tK4_31"
        '
        '_tK3_31
        '
        Me._tK3_31.AutoSize = False
        Me._tK3_31.BackColor = System.Drawing.Color.Cyan
        Me._tK3_31.Size = New System.Drawing.Size(8, 13)
        Me._tK3_31.Location = New System.Drawing.Point(404, 113)
        Me._tK3_31.ReadOnly = True
        Me._tK3_31.MaxLength = 1
        Me._tK3_31.TabIndex = 49
        Me._tK3_31.AcceptsReturn = True
        Me._tK3_31.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_31.CausesValidation = True
        Me._tK3_31.Enabled = True
        Me._tK3_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_31.HideSelection = True
        Me._tK3_31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_31.MultiLine = False
        Me._tK3_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_31.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_31.TabStop = True
        Me._tK3_31.Visible = True
        Me._tK3_31.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_31.Name = "_tK3_31"
        '
        '_tK1_32
        '
        Me._tK1_32.AutoSize = False
        Me._tK1_32.BackColor = System.Drawing.Color.Cyan
        Me._tK1_32.Size = New System.Drawing.Size(8, 13)
        Me._tK1_32.Location = New System.Drawing.Point(429, 101)
        Me._tK1_32.ReadOnly = True
        Me._tK1_32.MaxLength = 1
        Me._tK1_32.TabIndex = 48
        Me._tK1_32.AcceptsReturn = True
        Me._tK1_32.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_32.CausesValidation = True
        Me._tK1_32.Enabled = True
        Me._tK1_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_32.HideSelection = True
        Me._tK1_32.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_32.MultiLine = False
        Me._tK1_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_32.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_32.TabStop = True
        Me._tK1_32.Visible = True
        Me._tK1_32.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_32.Name = "_tK1_32"
        '
        '_tK2_32
        '
        Me._tK2_32.AutoSize = False
        Me._tK2_32.BackColor = System.Drawing.Color.Cyan
        Me._tK2_32.Size = New System.Drawing.Size(8, 13)
        Me._tK2_32.Location = New System.Drawing.Point(416, 113)
        Me._tK2_32.ReadOnly = True
        Me._tK2_32.MaxLength = 1
        Me._tK2_32.TabIndex = 47
        Me._tK2_32.AcceptsReturn = True
        Me._tK2_32.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_32.CausesValidation = True
        Me._tK2_32.Enabled = True
        Me._tK2_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_32.HideSelection = True
        Me._tK2_32.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_32.MultiLine = False
        Me._tK2_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_32.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_32.TabStop = True
        Me._tK2_32.Visible = True
        Me._tK2_32.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_32.Name = "_tK2_32"
        '
        '_tK4_32
        '
        Me._tK4_32.AutoSize = False
        Me._tK4_32.BackColor = System.Drawing.Color.Cyan
        Me._tK4_32.Size = New System.Drawing.Size(8, 13)
        Me._tK4_32.Location = New System.Drawing.Point(429, 125)
        Me._tK4_32.ReadOnly = True
        Me._tK4_32.MaxLength = 1
        Me._tK4_32.TabIndex = 46
        Me._tK4_32.AcceptsReturn = True
        Me._tK4_32.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_32.CausesValidation = True
        Me._tK4_32.Enabled = True
        Me._tK4_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_32.HideSelection = True
        Me._tK4_32.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_32.MultiLine = False
        Me._tK4_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_32.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_32.TabStop = True
        Me._tK4_32.Visible = True
        Me._tK4_32.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_32.Name = "_tK4_32"
        '
        '_tK3_32
        '
        Me._tK3_32.AutoSize = False
        Me._tK3_32.BackColor = System.Drawing.Color.Cyan
        Me._tK3_32.Size = New System.Drawing.Size(8, 13)
        Me._tK3_32.Location = New System.Drawing.Point(440, 113)
        Me._tK3_32.ReadOnly = True
        Me._tK3_32.MaxLength = 1
        Me._tK3_32.TabIndex = 45
        Me._tK3_32.AcceptsReturn = True
        Me._tK3_32.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_32.CausesValidation = True
        Me._tK3_32.Enabled = True
        Me._tK3_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_32.HideSelection = True
        Me._tK3_32.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_32.MultiLine = False
        Me._tK3_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_32.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_32.TabStop = True
        Me._tK3_32.Visible = True
        Me._tK3_32.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_32.Name = "_tK3_32"
        '
        '_tK1_33
        '
        Me._tK1_33.AutoSize = False
        Me._tK1_33.BackColor = System.Drawing.Color.Cyan
        Me._tK1_33.Size = New System.Drawing.Size(8, 13)
        Me._tK1_33.Location = New System.Drawing.Point(464, 101)
        Me._tK1_33.ReadOnly = True
        Me._tK1_33.MaxLength = 1
        Me._tK1_33.TabIndex = 44
        Me._tK1_33.AcceptsReturn = True
        Me._tK1_33.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_33.CausesValidation = True
        Me._tK1_33.Enabled = True
        Me._tK1_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_33.HideSelection = True
        Me._tK1_33.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_33.MultiLine = False
        Me._tK1_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_33.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_33.TabStop = True
        Me._tK1_33.Visible = True
        Me._tK1_33.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_33.Name = "_tK1_33"
        '
        '_tK2_33
        '
        Me._tK2_33.AutoSize = False
        Me._tK2_33.BackColor = System.Drawing.Color.Cyan
        Me._tK2_33.Size = New System.Drawing.Size(8, 13)
        Me._tK2_33.Location = New System.Drawing.Point(452, 113)
        Me._tK2_33.ReadOnly = True
        Me._tK2_33.MaxLength = 1
        Me._tK2_33.TabIndex = 43
        Me._tK2_33.AcceptsReturn = True
        Me._tK2_33.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_33.CausesValidation = True
        Me._tK2_33.Enabled = True
        Me._tK2_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_33.HideSelection = True
        Me._tK2_33.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_33.MultiLine = False
        Me._tK2_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_33.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_33.TabStop = True
        Me._tK2_33.Visible = True
        Me._tK2_33.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_33.Name = "_tK2_33"
        '
        '_tK4_33
        '
        Me._tK4_33.AutoSize = False
        Me._tK4_33.BackColor = System.Drawing.Color.Cyan
        Me._tK4_33.Size = New System.Drawing.Size(8, 13)
        Me._tK4_33.Location = New System.Drawing.Point(463, 125)
        Me._tK4_33.ReadOnly = True
        Me._tK4_33.MaxLength = 1
        Me._tK4_33.TabIndex = 42
        Me._tK4_33.AcceptsReturn = True
        Me._tK4_33.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_33.CausesValidation = True
        Me._tK4_33.Enabled = True
        Me._tK4_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK4_33.HideSelection = True
        Me._tK4_33.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK4_33.MultiLine = False
        Me._tK4_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK4_33.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK4_33.TabStop = True
        Me._tK4_33.Visible = True
        Me._tK4_33.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK4_33.Name = "_tK4_33"
        '
        '_tK3_33
        '
        Me._tK3_33.AutoSize = False
        Me._tK3_33.BackColor = System.Drawing.Color.Cyan
        Me._tK3_33.Size = New System.Drawing.Size(8, 13)
        Me._tK3_33.Location = New System.Drawing.Point(474, 113)
        Me._tK3_33.ReadOnly = True
        Me._tK3_33.MaxLength = 1
        Me._tK3_33.TabIndex = 41
        Me._tK3_33.AcceptsReturn = True
        Me._tK3_33.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK3_33.CausesValidation = True
        Me._tK3_33.Enabled = True
        Me._tK3_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK3_33.HideSelection = True
        Me._tK3_33.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK3_33.MultiLine = False
        Me._tK3_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK3_33.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK3_33.TabStop = True
        Me._tK3_33.Visible = True
        Me._tK3_33.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK3_33.Name = "_tK3_33"
        '
        '_tK1_34
        '
        Me._tK1_34.AutoSize = False
        Me._tK1_34.BackColor = System.Drawing.Color.Cyan
        Me._tK1_34.Size = New System.Drawing.Size(8, 13)
        Me._tK1_34.Location = New System.Drawing.Point(498, 101)
        Me._tK1_34.ReadOnly = True
        Me._tK1_34.MaxLength = 1
        Me._tK1_34.TabIndex = 40
        Me._tK1_34.AcceptsReturn = True
        Me._tK1_34.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK1_34.CausesValidation = True
        Me._tK1_34.Enabled = True
        Me._tK1_34.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK1_34.HideSelection = True
        Me._tK1_34.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK1_34.MultiLine = False
        Me._tK1_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK1_34.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK1_34.TabStop = True
        Me._tK1_34.Visible = True
        Me._tK1_34.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK1_34.Name = "_tK1_34"
        '
        '_tK2_34
        '
        Me._tK2_34.AutoSize = False
        Me._tK2_34.BackColor = System.Drawing.Color.Cyan
        Me._tK2_34.Size = New System.Drawing.Size(8, 13)
        Me._tK2_34.Location = New System.Drawing.Point(486, 113)
        Me._tK2_34.ReadOnly = True
        Me._tK2_34.MaxLength = 1
        Me._tK2_34.TabIndex = 39
        Me._tK2_34.AcceptsReturn = True
        Me._tK2_34.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK2_34.CausesValidation = True
        Me._tK2_34.Enabled = True
        Me._tK2_34.ForeColor = System.Drawing.SystemColors.WindowText
        Me._tK2_34.HideSelection = True
        Me._tK2_34.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._tK2_34.MultiLine = False
        Me._tK2_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tK2_34.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._tK2_34.TabStop = True
        Me._tK2_34.Visible = True
        Me._tK2_34.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._tK2_34.Name = "_tK2_34"
        '
        '_tK4_34
        '
        Me._tK4_34.AutoSize = False
        Me._tK4_34.BackColor = System.Drawing.Color.Cyan
        Me._tK4_34.Size = New System.Drawing.Size(8, 13)
        Me._tK4_34.Location = New System.Drawing.Point(498, 125)
        Me._tK4_34.ReadOnly = True
        Me._tK4_34.MaxLength = 1
        Me._tK4_34.TabIndex = 38
        Me._tK4_34.AcceptsReturn = True
        Me._tK4_34.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me._tK4_34.CausesValidation = True
        Me._tK4_34.Enabled = True
        Me._tK4_34.ForeColor = System.Drawing.SystemColors.WindowText

    End Sub

End Class
