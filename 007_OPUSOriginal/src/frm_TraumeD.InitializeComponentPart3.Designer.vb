Partial Friend Class frm_TraumeD
    Inherits OPUS.UI.General.frmBase

    'Merk: Den følgende prosedyren er nødvendig for Windows Form Designer
    'Den kan endres på følgende måte med Windows Form Designer.  
    'Ikke gjør endringer ved bruk av kodeeditoren. 
    Private Sub InitializeComponentPart3()
        Me.Frame5.Location = New System.Drawing.Point(8, 184)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(265, 65)
        Me.Frame5.TabIndex = 14
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Førstehjelp utført hos"
        Me.FTekst.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.FTekst, True)
        Me.FTekst.BackColor = System.Drawing.SystemColors.Window
        Me.FTekst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.FTekst, OPUS.UI.General.FieldType.Tekst)
        Me.FTekst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FTekst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FTekst.Location = New System.Drawing.Point(16, 224)
        Me.FTekst.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.FTekst, 0)
        Me.ErrorProvider.SetMinSize(Me.FTekst, 0)
        Me.FTekst.Multiline = True
        Me.FTekst.Name = "FTekst"
        Me.FTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FTekst.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FTekst.Size = New System.Drawing.Size(249, 19)
        Me.FTekst.TabIndex = 7
        Me.FDato.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.FDato.Location = New System.Drawing.Point(56, 16)
        Me.FDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.FDato.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.FDato.Name = "FDato"
        Me.FDato.Size = New System.Drawing.Size(88, 20)
        Me.FDato.TabIndex = 6
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(6, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(49, 17)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Dato"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Frame7.Controls.Add(Me.Label14)
        Me.Frame7.Controls.Add(Me.Label13)
        Me.Frame7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame7.Location = New System.Drawing.Point(8, 248)
        Me.Frame7.Name = "Frame7"
        Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame7.Size = New System.Drawing.Size(266, 97)
        Me.Frame7.TabIndex = 18
        Me.Frame7.TabStop = False
        Me.Frame7.Text = "Ved eksartikulasjon"
        Me.ETekst2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.ETekst2, True)
        Me.ETekst2.BackColor = System.Drawing.SystemColors.Window
        Me.ETekst2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.ETekst2, OPUS.UI.General.FieldType.Tekst)
        Me.ETekst2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ETekst2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ETekst2.Location = New System.Drawing.Point(17, 320)
        Me.ETekst2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.ETekst2, 0)
        Me.ErrorProvider.SetMinSize(Me.ETekst2, 0)
        Me.ETekst2.Multiline = True
        Me.ETekst2.Name = "ETekst2"
        Me.ETekst2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ETekst2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ETekst2.Size = New System.Drawing.Size(248, 19)
        Me.ETekst2.TabIndex = 9
        Me.ETekst1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.ETekst1, True)
        Me.ETekst1.BackColor = System.Drawing.SystemColors.Window
        Me.ETekst1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.ETekst1, OPUS.UI.General.FieldType.Tekst)
        Me.ETekst1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ETekst1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ETekst1.Location = New System.Drawing.Point(17, 280)
        Me.ETekst1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.ETekst1, 0)
        Me.ErrorProvider.SetMinSize(Me.ETekst1, 0)
        Me.ETekst1.Multiline = True
        Me.ETekst1.Name = "ETekst1"
        Me.ETekst1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ETekst1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ETekst1.Size = New System.Drawing.Size(248, 19)
        Me.ETekst1.TabIndex = 8
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 56)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(241, 17)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "Oppbevaringsmåte"
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(241, 17)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "Ekstra-alveolær periode"
        Me.Frame12.Controls.Add(Me._cmddTekst_5)
        Me.Frame12.Controls.Add(Me._cmddTekst_4)
        Me.Frame12.Controls.Add(Me._cmddTekst_3)
        Me.Frame12.Controls.Add(Me._cmddTekst_2)
        Me.Frame12.Controls.Add(Me._cmddTekst_1)
        Me.Frame12.Controls.Add(Me._cmddTekst_0)
        Me.Frame12.Controls.Add(Me._dTann_5)
        Me.Frame12.Controls.Add(Me._dTann_4)
        Me.Frame12.Controls.Add(Me._dTann_3)
        Me.Frame12.Controls.Add(Me._dTann_2)
        Me.Frame12.Controls.Add(Me._dTann_1)
        Me.Frame12.Controls.Add(Me._dTann_0)
        Me.Frame12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame12.Location = New System.Drawing.Point(8, 344)
        Me.Frame12.Name = "Frame12"
        Me.Frame12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame12.Size = New System.Drawing.Size(266, 185)
        Me.Frame12.TabIndex = 84
        Me.Frame12.TabStop = False
        Me.Frame12.Text = "Diagnose"
        Me._dTekst_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dTekst_1, True)
        Me._dTekst_1.BackColor = System.Drawing.SystemColors.Window
        Me._dTekst_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dTekst_1, OPUS.UI.General.FieldType.Tekst)
        Me._dTekst_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dTekst_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dTekst.SetIndex(Me._dTekst_1, CType(1, Short))
        Me._dTekst_1.Location = New System.Drawing.Point(36, 387)
        Me._dTekst_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._dTekst_1, 0)
        Me.ErrorProvider.SetMinSize(Me._dTekst_1, 0)
        Me._dTekst_1.Multiline = True
        Me._dTekst_1.Name = "_dTekst_1"
        Me._dTekst_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dTekst_1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._dTekst_1.Size = New System.Drawing.Size(209, 27)
        Me._dTekst_1.TabIndex = 58
        Me._dTekst_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dTekst_2, True)
        Me._dTekst_2.BackColor = System.Drawing.SystemColors.Window
        Me._dTekst_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dTekst_2, OPUS.UI.General.FieldType.Tekst)
        Me._dTekst_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dTekst_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dTekst.SetIndex(Me._dTekst_2, CType(2, Short))
        Me._dTekst_2.Location = New System.Drawing.Point(36, 414)
        Me._dTekst_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._dTekst_2, 0)
        Me.ErrorProvider.SetMinSize(Me._dTekst_2, 0)
        Me._dTekst_2.Multiline = True
        Me._dTekst_2.Name = "_dTekst_2"
        Me._dTekst_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dTekst_2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._dTekst_2.Size = New System.Drawing.Size(209, 27)
        Me._dTekst_2.TabIndex = 61
        Me._dTekst_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dTekst_3, True)
        Me._dTekst_3.BackColor = System.Drawing.SystemColors.Window
        Me._dTekst_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dTekst_3, OPUS.UI.General.FieldType.Tekst)
        Me._dTekst_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dTekst_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dTekst.SetIndex(Me._dTekst_3, CType(3, Short))
        Me._dTekst_3.Location = New System.Drawing.Point(36, 441)
        Me._dTekst_3.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._dTekst_3, 0)
        Me.ErrorProvider.SetMinSize(Me._dTekst_3, 0)
        Me._dTekst_3.Multiline = True
        Me._dTekst_3.Name = "_dTekst_3"
        Me._dTekst_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dTekst_3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._dTekst_3.Size = New System.Drawing.Size(209, 27)
        Me._dTekst_3.TabIndex = 64
        Me._dTekst_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dTekst_4, True)
        Me._dTekst_4.BackColor = System.Drawing.SystemColors.Window
        Me._dTekst_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dTekst_4, OPUS.UI.General.FieldType.Tekst)
        Me._dTekst_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dTekst_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dTekst.SetIndex(Me._dTekst_4, CType(4, Short))
        Me._dTekst_4.Location = New System.Drawing.Point(36, 468)
        Me._dTekst_4.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._dTekst_4, 0)
        Me.ErrorProvider.SetMinSize(Me._dTekst_4, 0)
        Me._dTekst_4.Multiline = True
        Me._dTekst_4.Name = "_dTekst_4"
        Me._dTekst_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dTekst_4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._dTekst_4.Size = New System.Drawing.Size(209, 27)
        Me._dTekst_4.TabIndex = 67
        Me._dTekst_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dTekst_5, True)
        Me._dTekst_5.BackColor = System.Drawing.SystemColors.Window
        Me._dTekst_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dTekst_5, OPUS.UI.General.FieldType.Tekst)
        Me._dTekst_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dTekst_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dTekst.SetIndex(Me._dTekst_5, CType(5, Short))
        Me._dTekst_5.Location = New System.Drawing.Point(36, 495)
        Me._dTekst_5.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._dTekst_5, 0)
        Me.ErrorProvider.SetMinSize(Me._dTekst_5, 0)
        Me._dTekst_5.Multiline = True
        Me._dTekst_5.Name = "_dTekst_5"
        Me._dTekst_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dTekst_5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._dTekst_5.Size = New System.Drawing.Size(209, 26)
        Me._dTekst_5.TabIndex = 70
        Me._dTekst_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dTekst_0, True)
        Me._dTekst_0.BackColor = System.Drawing.SystemColors.Window
        Me._dTekst_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dTekst_0, OPUS.UI.General.FieldType.Tekst)
        Me._dTekst_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dTekst_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dTekst.SetIndex(Me._dTekst_0, CType(0, Short))
        Me._dTekst_0.Location = New System.Drawing.Point(36, 360)
        Me._dTekst_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._dTekst_0, 0)
        Me.ErrorProvider.SetMinSize(Me._dTekst_0, 0)
        Me._dTekst_0.Multiline = True
        Me._dTekst_0.Name = "_dTekst_0"
        Me._dTekst_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dTekst_0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._dTekst_0.Size = New System.Drawing.Size(209, 27)
        Me._dTekst_0.TabIndex = 55
        Me._cmddTekst_5.BackColor = System.Drawing.Color.Transparent
        Me._cmddTekst_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmddTekst_5.DockingControl = Nothing
        Me._cmddTekst_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmddTekst_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmddTekst_5.Location = New System.Drawing.Point(236, 153)
        Me._cmddTekst_5.Name = "_cmddTekst_5"
        Me._cmddTekst_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmddTekst_5.Size = New System.Drawing.Size(24, 23)
        Me._cmddTekst_5.TabIndex = 71
        Me._cmddTekst_5.TabStop = False
        Me._cmddTekst_5.Text = "..."
        Me._cmddTekst_5.UseVisualStyleBackColor = False
        Me._cmddTekst_4.BackColor = System.Drawing.Color.Transparent
        Me._cmddTekst_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmddTekst_4.DockingControl = Nothing
        Me._cmddTekst_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmddTekst_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmddTekst_4.Location = New System.Drawing.Point(236, 126)
        Me._cmddTekst_4.Name = "_cmddTekst_4"
        Me._cmddTekst_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmddTekst_4.Size = New System.Drawing.Size(24, 23)
        Me._cmddTekst_4.TabIndex = 68
        Me._cmddTekst_4.TabStop = False
        Me._cmddTekst_4.Text = "..."
        Me._cmddTekst_4.UseVisualStyleBackColor = False
        Me._cmddTekst_3.BackColor = System.Drawing.Color.Transparent
        Me._cmddTekst_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmddTekst_3.DockingControl = Nothing
        Me._cmddTekst_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmddTekst_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmddTekst_3.Location = New System.Drawing.Point(236, 99)
        Me._cmddTekst_3.Name = "_cmddTekst_3"
        Me._cmddTekst_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmddTekst_3.Size = New System.Drawing.Size(24, 23)
        Me._cmddTekst_3.TabIndex = 65
        Me._cmddTekst_3.TabStop = False
        Me._cmddTekst_3.Text = "..."
        Me._cmddTekst_3.UseVisualStyleBackColor = False
        Me._cmddTekst_2.BackColor = System.Drawing.Color.Transparent
        Me._cmddTekst_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmddTekst_2.DockingControl = Nothing
        Me._cmddTekst_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmddTekst_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmddTekst_2.Location = New System.Drawing.Point(236, 72)
        Me._cmddTekst_2.Name = "_cmddTekst_2"
        Me._cmddTekst_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmddTekst_2.Size = New System.Drawing.Size(24, 23)
        Me._cmddTekst_2.TabIndex = 62
        Me._cmddTekst_2.TabStop = False
        Me._cmddTekst_2.Text = "..."
        Me._cmddTekst_2.UseVisualStyleBackColor = False
        Me._cmddTekst_1.BackColor = System.Drawing.Color.Transparent
        Me._cmddTekst_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmddTekst_1.DockingControl = Nothing
        Me._cmddTekst_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmddTekst_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmddTekst_1.Location = New System.Drawing.Point(236, 44)
        Me._cmddTekst_1.Name = "_cmddTekst_1"
        Me._cmddTekst_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmddTekst_1.Size = New System.Drawing.Size(24, 23)
        Me._cmddTekst_1.TabIndex = 59
        Me._cmddTekst_1.TabStop = False
        Me._cmddTekst_1.Text = "..."
        Me._cmddTekst_1.UseVisualStyleBackColor = False
        Me._cmddTekst_0.BackColor = System.Drawing.Color.Transparent
        Me._cmddTekst_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmddTekst_0.DockingControl = Nothing
        Me._cmddTekst_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmddTekst_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmddTekst_0.Location = New System.Drawing.Point(236, 18)
        Me._cmddTekst_0.Name = "_cmddTekst_0"
        Me._cmddTekst_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmddTekst_0.Size = New System.Drawing.Size(24, 23)
        Me._cmddTekst_0.TabIndex = 56
        Me._cmddTekst_0.TabStop = False
        Me._cmddTekst_0.Text = "..."
        Me._cmddTekst_0.UseVisualStyleBackColor = False
        Me._dTann_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dTann_5, True)
        Me._dTann_5.BackColor = System.Drawing.SystemColors.Window
        Me._dTann_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dTann_5, OPUS.UI.General.FieldType.Tekst)
        Me._dTann_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dTann_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dTann.SetIndex(Me._dTann_5, CType(5, Short))
        Me._dTann_5.Location = New System.Drawing.Point(8, 151)
        Me._dTann_5.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._dTann_5, 0)
        Me.ErrorProvider.SetMinSize(Me._dTann_5, 0)
        Me._dTann_5.Name = "_dTann_5"
        Me._dTann_5.ReadOnly = True
        Me._dTann_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dTann_5.Size = New System.Drawing.Size(20, 20)
        Me._dTann_5.TabIndex = 69
        Me._dTann_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dTann_4, True)
        Me._dTann_4.BackColor = System.Drawing.SystemColors.Window
        Me._dTann_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dTann_4, OPUS.UI.General.FieldType.Tekst)
        Me._dTann_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dTann_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dTann.SetIndex(Me._dTann_4, CType(4, Short))
        Me._dTann_4.Location = New System.Drawing.Point(8, 124)
        Me._dTann_4.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._dTann_4, 0)
        Me.ErrorProvider.SetMinSize(Me._dTann_4, 0)
        Me._dTann_4.Name = "_dTann_4"
        Me._dTann_4.ReadOnly = True
        Me._dTann_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dTann_4.Size = New System.Drawing.Size(20, 20)
        Me._dTann_4.TabIndex = 66
        Me._dTann_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dTann_3, True)
        Me._dTann_3.BackColor = System.Drawing.SystemColors.Window
        Me._dTann_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dTann_3, OPUS.UI.General.FieldType.Tekst)
        Me._dTann_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dTann_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dTann.SetIndex(Me._dTann_3, CType(3, Short))
        Me._dTann_3.Location = New System.Drawing.Point(8, 97)
        Me._dTann_3.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._dTann_3, 0)
        Me.ErrorProvider.SetMinSize(Me._dTann_3, 0)
        Me._dTann_3.Name = "_dTann_3"
        Me._dTann_3.ReadOnly = True
        Me._dTann_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dTann_3.Size = New System.Drawing.Size(20, 20)
        Me._dTann_3.TabIndex = 63
        Me._dTann_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dTann_2, True)
        Me._dTann_2.BackColor = System.Drawing.SystemColors.Window
        Me._dTann_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dTann_2, OPUS.UI.General.FieldType.Tekst)
        Me._dTann_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dTann_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dTann.SetIndex(Me._dTann_2, CType(2, Short))
        Me._dTann_2.Location = New System.Drawing.Point(8, 70)
        Me._dTann_2.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._dTann_2, 0)
        Me.ErrorProvider.SetMinSize(Me._dTann_2, 0)
        Me._dTann_2.Name = "_dTann_2"
        Me._dTann_2.ReadOnly = True
        Me._dTann_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dTann_2.Size = New System.Drawing.Size(20, 20)
        Me._dTann_2.TabIndex = 60
        Me._dTann_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dTann_1, True)
        Me._dTann_1.BackColor = System.Drawing.SystemColors.Window
        Me._dTann_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dTann_1, OPUS.UI.General.FieldType.Tekst)
        Me._dTann_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dTann_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dTann.SetIndex(Me._dTann_1, CType(1, Short))
        Me._dTann_1.Location = New System.Drawing.Point(8, 43)
        Me._dTann_1.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._dTann_1, 0)
        Me.ErrorProvider.SetMinSize(Me._dTann_1, 0)
        Me._dTann_1.Name = "_dTann_1"
        Me._dTann_1.ReadOnly = True
        Me._dTann_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dTann_1.Size = New System.Drawing.Size(20, 20)
        Me._dTann_1.TabIndex = 57
        Me._dTann_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._dTann_0, True)
        Me._dTann_0.BackColor = System.Drawing.SystemColors.Window
        Me._dTann_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._dTann_0, OPUS.UI.General.FieldType.Tekst)
        Me._dTann_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._dTann_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dTann.SetIndex(Me._dTann_0, CType(0, Short))
        Me._dTann_0.Location = New System.Drawing.Point(8, 16)
        Me._dTann_0.MaxLength = 3
        Me.ErrorProvider.SetMaxSize(Me._dTann_0, 0)
        Me.ErrorProvider.SetMinSize(Me._dTann_0, 0)
        Me._dTann_0.Name = "_dTann_0"
        Me._dTann_0.ReadOnly = True
        Me._dTann_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._dTann_0.Size = New System.Drawing.Size(20, 20)
        Me._dTann_0.TabIndex = 54
        Me.Frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.Location = New System.Drawing.Point(280, 64)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(193, 121)
        Me.Frame4.TabIndex = 25
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Ekstra-/intraorale bløtvevsskader"
        Me.Skader.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Skader, True)
        Me.Skader.BackColor = System.Drawing.SystemColors.Window
        Me.Skader.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Skader, OPUS.UI.General.FieldType.Tekst)
        Me.Skader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Skader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Skader.Location = New System.Drawing.Point(288, 82)
        Me.Skader.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Skader, 0)
        Me.ErrorProvider.SetMinSize(Me.Skader, 0)
        Me.Skader.Multiline = True
        Me.Skader.Name = "Skader"
        Me.Skader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Skader.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Skader.Size = New System.Drawing.Size(177, 97)
        Me.Skader.TabIndex = 11
        Me.Frame6.Controls.Add(Me.Label15)
        Me.Frame6.Controls.Add(Me.Label10)
        Me.Frame6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame6.Location = New System.Drawing.Point(280, 184)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame6.Size = New System.Drawing.Size(193, 129)
        Me.Frame6.TabIndex = 27
        Me.Frame6.TabStop = False
        Me.Oklusjon.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Oklusjon, True)
        Me.Oklusjon.BackColor = System.Drawing.SystemColors.Window
        Me.Oklusjon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Oklusjon, OPUS.UI.General.FieldType.Tekst)
        Me.Oklusjon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Oklusjon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Oklusjon.Location = New System.Drawing.Point(288, 208)
        Me.Oklusjon.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Oklusjon, 0)
        Me.ErrorProvider.SetMinSize(Me.Oklusjon, 0)
        Me.Oklusjon.Multiline = True
        Me.Oklusjon.Name = "Oklusjon"
        Me.Oklusjon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Oklusjon.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Oklusjon.Size = New System.Drawing.Size(177, 59)
        Me.Oklusjon.TabIndex = 12
        Me.BehKjOrt.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.BehKjOrt, True)
        Me.BehKjOrt.BackColor = System.Drawing.SystemColors.Window
        Me.BehKjOrt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.BehKjOrt, OPUS.UI.General.FieldType.Tekst)
        Me.BehKjOrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BehKjOrt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BehKjOrt.Location = New System.Drawing.Point(288, 288)
        Me.BehKjOrt.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.BehKjOrt, 0)
        Me.ErrorProvider.SetMinSize(Me.BehKjOrt, 0)
        Me.BehKjOrt.Multiline = True
        Me.BehKjOrt.Name = "BehKjOrt"
        Me.BehKjOrt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BehKjOrt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BehKjOrt.Size = New System.Drawing.Size(177, 19)
        Me.BehKjOrt.TabIndex = 13
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(8, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(180, 17)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Bittavvik"
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(180, 17)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Behandlende kjeveortoped"
        Me.Frame8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame8.Location = New System.Drawing.Point(280, 312)
        Me.Frame8.Name = "Frame8"
        Me.Frame8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame8.Size = New System.Drawing.Size(193, 65)
        Me.Frame8.TabIndex = 32
        Me.Frame8.TabStop = False
        Me.Frame8.Text = "Spesielle opplysninger"
        Me.Spesielle.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.Spesielle, True)
        Me.Spesielle.BackColor = System.Drawing.SystemColors.Window
        Me.Spesielle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.Spesielle, OPUS.UI.General.FieldType.Tekst)
        Me.Spesielle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Spesielle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Spesielle.Location = New System.Drawing.Point(288, 329)
        Me.Spesielle.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.Spesielle, 0)
        Me.ErrorProvider.SetMinSize(Me.Spesielle, 0)
        Me.Spesielle.Multiline = True
        Me.Spesielle.Name = "Spesielle"
        Me.Spesielle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Spesielle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Spesielle.Size = New System.Drawing.Size(177, 41)
        Me.Spesielle.TabIndex = 14
        Me.Frame14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame14.Location = New System.Drawing.Point(280, 376)
        Me.Frame14.Name = "Frame14"
        Me.Frame14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame14.Size = New System.Drawing.Size(193, 153)
        Me.Frame14.TabIndex = 34
        Me.Frame14.TabStop = False
        Me.Frame14.Text = "Behandlingsplan"
        Me.BehPlan.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.BehPlan, True)
        Me.BehPlan.BackColor = System.Drawing.SystemColors.Window
        Me.BehPlan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.BehPlan, OPUS.UI.General.FieldType.Tekst)
        Me.BehPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BehPlan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BehPlan.Location = New System.Drawing.Point(288, 393)
        Me.BehPlan.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.BehPlan, 0)
        Me.ErrorProvider.SetMinSize(Me.BehPlan, 0)
        Me.BehPlan.Multiline = True
        Me.BehPlan.Name = "BehPlan"
        Me.BehPlan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BehPlan.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BehPlan.Size = New System.Drawing.Size(177, 129)
        Me.BehPlan.TabIndex = 72
        Me.Frame13.Controls.Add(Me._cboP_11)
        Me.Frame13.Controls.Add(Me._cboP_10)
        Me.Frame13.Controls.Add(Me._cboP_9)
        Me.Frame13.Controls.Add(Me._cboP_8)
        Me.Frame13.Controls.Add(Me._cboP_7)
        Me.Frame13.Controls.Add(Me._cboP_6)
        Me.Frame13.Controls.Add(Me._cboP_5)
        Me.Frame13.Controls.Add(Me._cboP_4)
        Me.Frame13.Controls.Add(Me._cboP_3)
        Me.Frame13.Controls.Add(Me._cboP_2)
        Me.Frame13.Controls.Add(Me._cboP_1)
        Me.Frame13.Controls.Add(Me._cboP_0)
        Me.Frame13.Controls.Add(Me._pTann_0)
        Me.Frame13.Controls.Add(Me._pTann_1)
        Me.Frame13.Controls.Add(Me._pTann_2)
        Me.Frame13.Controls.Add(Me._pTann_3)
        Me.Frame13.Controls.Add(Me._pTann_4)
        Me.Frame13.Controls.Add(Me._pTann_5)
        Me.Frame13.Controls.Add(Me.Label6)
        Me.Frame13.Controls.Add(Me.Label5)
        Me.Frame13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame13.Location = New System.Drawing.Point(480, 336)
        Me.Frame13.Name = "Frame13"
        Me.Frame13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame13.Size = New System.Drawing.Size(241, 169)
        Me.Frame13.TabIndex = 91
        Me.Frame13.TabStop = False
        Me.Frame13.Text = "Prognose"
        Me.ErrorProvider.SetAllowEmpty(Me._cboP_11, True)
        Me._cboP_11.BackColor = System.Drawing.SystemColors.Window
        Me._cboP_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboP_11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboP_11, OPUS.UI.General.FieldType.Tekst)
        Me._cboP_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboP_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboP.SetIndex(Me._cboP_11, CType(11, Short))
        Me._cboP_11.IntegralHeight = False
        Me._cboP_11.Location = New System.Drawing.Point(136, 137)
        Me.ErrorProvider.SetMaxSize(Me._cboP_11, 0)
        Me.ErrorProvider.SetMinSize(Me._cboP_11, 0)
        Me._cboP_11.Name = "_cboP_11"
        Me._cboP_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboP_11.Size = New System.Drawing.Size(97, 21)
        Me._cboP_11.TabIndex = 90
        Me.ErrorProvider.SetAllowEmpty(Me._cboP_10, True)
        Me._cboP_10.BackColor = System.Drawing.SystemColors.Window
        Me._cboP_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboP_10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboP_10, OPUS.UI.General.FieldType.Tekst)
        Me._cboP_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub


End Class
