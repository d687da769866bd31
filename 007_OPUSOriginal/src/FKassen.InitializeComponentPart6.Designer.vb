Partial Class FKassen
    Inherits OPUS.UI.General.frmBase

    Private Sub InitializeComponentPart6()
        Me._Text28_0.TabIndex = 80
        Me._Text28_0.Text = "Text28"
        ' 
        '__SSTab1_0_TabPage2
        ' 
        Me.__SSTab1_0_TabPage2.Controls.Add(Me._Frame3_0)
        Me.__SSTab1_0_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.__SSTab1_0_TabPage2.Name = "__SSTab1_0_TabPage2"
        Me.__SSTab1_0_TabPage2.Size = New System.Drawing.Size(683, 407)
        Me.__SSTab1_0_TabPage2.TabIndex = 2
        Me.__SSTab1_0_TabPage2.Text = "Fördelning"
        ' 
        '_Frame3_0
        ' 
        Me._Frame3_0.Controls.Add(Me.Frame10)
        Me._Frame3_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._Frame3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame3_0.Location = New System.Drawing.Point(8, 5)
        Me._Frame3_0.Name = "_Frame3_0"
        Me._Frame3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame3_0.Size = New System.Drawing.Size(673, 385)
        Me._Frame3_0.TabIndex = 60
        Me._Frame3_0.TabStop = False
        ' 
        'Frame10
        ' 
        Me.Frame10.Controls.Add(Me._t_Total_3)
        Me.Frame10.Controls.Add(Me._p_Total_7)
        Me.Frame10.Controls.Add(Me._p_Total_6)
        Me.Frame10.Controls.Add(Me._t_Total_2)
        Me.Frame10.Controls.Add(Me._p_Total_5)
        Me.Frame10.Controls.Add(Me._p_Total_4)
        Me.Frame10.Controls.Add(Me._p_Total_3)
        Me.Frame10.Controls.Add(Me._t_Total_1)
        Me.Frame10.Controls.Add(Me._p_Total_2)
        Me.Frame10.Controls.Add(Me._p_Total_1)
        Me.Frame10.Controls.Add(Me._p_Total_0)
        Me.Frame10.Controls.Add(Me._t_Total_0)
        Me.Frame10.Controls.Add(Me.Label33)
        Me.Frame10.Controls.Add(Me.Label32)
        Me.Frame10.Controls.Add(Me.Label30)
        Me.Frame10.Controls.Add(Me.Label29)
        Me.Frame10.Controls.Add(Me.Label28)
        Me.Frame10.Controls.Add(Me.Label27)
        Me.Frame10.Controls.Add(Me.Label26)
        Me.Frame10.Controls.Add(Me.Label25)
        Me.Frame10.Controls.Add(Me.Label24)
        Me.Frame10.Controls.Add(Me.Label23)
        Me.Frame10.Controls.Add(Me.Label22)
        Me.Frame10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me.Frame10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame10.Location = New System.Drawing.Point(8, 8)
        Me.Frame10.Name = "Frame10"
        Me.Frame10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame10.Size = New System.Drawing.Size(302, 369)
        Me.Frame10.TabIndex = 97
        Me.Frame10.TabStop = False
        Me.Frame10.Text = "Fördelning"
        ' 
        '_t_Total_3
        ' 
        Me._t_Total_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._t_Total_3, True)
        Me._t_Total_3.BackColor = System.Drawing.SystemColors.Window
        Me._t_Total_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._t_Total_3, OPUS.UI.General.FieldType.FDecimal)
        Me._t_Total_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._t_Total_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t_Total.SetIndex(Me._t_Total_3, CType(3, System.Int16))
        Me._t_Total_3.Location = New System.Drawing.Point(224, 336)
        Me._t_Total_3.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._t_Total_3, 0)
        Me.ErrorProvider.SetMinSize(Me._t_Total_3, 0)
        Me._t_Total_3.Name = "_t_Total_3"
        Me._t_Total_3.ReadOnly = True
        Me._t_Total_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._t_Total_3.Size = New System.Drawing.Size(65, 20)
        Me._t_Total_3.TabIndex = 55
        Me._t_Total_3.Text = "0"
        Me._t_Total_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        '_p_Total_7
        ' 
        Me._p_Total_7.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._p_Total_7, True)
        Me._p_Total_7.BackColor = System.Drawing.SystemColors.Window
        Me._p_Total_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._p_Total_7, OPUS.UI.General.FieldType.FDecimal)
        Me._p_Total_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._p_Total_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.p_Total.SetIndex(Me._p_Total_7, CType(7, System.Int16))
        Me._p_Total_7.Location = New System.Drawing.Point(152, 304)
        Me._p_Total_7.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._p_Total_7, 0)
        Me.ErrorProvider.SetMinSize(Me._p_Total_7, 0)
        Me._p_Total_7.Name = "_p_Total_7"
        Me._p_Total_7.ReadOnly = True
        Me._p_Total_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._p_Total_7.Size = New System.Drawing.Size(65, 20)
        Me._p_Total_7.TabIndex = 54
        Me._p_Total_7.Text = "0"
        Me._p_Total_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        '_p_Total_6
        ' 
        Me._p_Total_6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._p_Total_6, True)
        Me._p_Total_6.BackColor = System.Drawing.SystemColors.Window
        Me._p_Total_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._p_Total_6, OPUS.UI.General.FieldType.FDecimal)
        Me._p_Total_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._p_Total_6.ForeColor = System.Drawing.Color.Red
        Me.p_Total.SetIndex(Me._p_Total_6, CType(6, System.Int16))
        Me._p_Total_6.Location = New System.Drawing.Point(152, 272)
        Me._p_Total_6.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._p_Total_6, 0)
        Me.ErrorProvider.SetMinSize(Me._p_Total_6, 0)
        Me._p_Total_6.Name = "_p_Total_6"
        Me._p_Total_6.ReadOnly = True
        Me._p_Total_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._p_Total_6.Size = New System.Drawing.Size(65, 20)
        Me._p_Total_6.TabIndex = 53
        Me._p_Total_6.Text = "0"
        Me._p_Total_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        '_t_Total_2
        ' 
        Me._t_Total_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._t_Total_2, True)
        Me._t_Total_2.BackColor = System.Drawing.SystemColors.Window
        Me._t_Total_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._t_Total_2, OPUS.UI.General.FieldType.FDecimal)
        Me._t_Total_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._t_Total_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t_Total.SetIndex(Me._t_Total_2, CType(2, System.Int16))
        Me._t_Total_2.Location = New System.Drawing.Point(224, 240)
        Me._t_Total_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._t_Total_2, 0)
        Me.ErrorProvider.SetMinSize(Me._t_Total_2, 0)
        Me._t_Total_2.Name = "_t_Total_2"
        Me._t_Total_2.ReadOnly = True
        Me._t_Total_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._t_Total_2.Size = New System.Drawing.Size(65, 20)
        Me._t_Total_2.TabIndex = 52
        Me._t_Total_2.Text = "0"
        Me._t_Total_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        '_p_Total_5
        ' 
        Me._p_Total_5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._p_Total_5, True)
        Me._p_Total_5.BackColor = System.Drawing.SystemColors.Window
        Me._p_Total_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._p_Total_5, OPUS.UI.General.FieldType.FDecimal)
        Me._p_Total_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._p_Total_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.p_Total.SetIndex(Me._p_Total_5, CType(5, System.Int16))
        Me._p_Total_5.Location = New System.Drawing.Point(152, 240)
        Me._p_Total_5.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._p_Total_5, 0)
        Me.ErrorProvider.SetMinSize(Me._p_Total_5, 0)
        Me._p_Total_5.Name = "_p_Total_5"
        Me._p_Total_5.ReadOnly = True
        Me._p_Total_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._p_Total_5.Size = New System.Drawing.Size(65, 20)
        Me._p_Total_5.TabIndex = 51
        Me._p_Total_5.Text = "0"
        Me._p_Total_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        '_p_Total_4
        ' 
        Me._p_Total_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._p_Total_4, True)
        Me._p_Total_4.BackColor = System.Drawing.SystemColors.Window
        Me._p_Total_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._p_Total_4, OPUS.UI.General.FieldType.FDecimal)
        Me._p_Total_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._p_Total_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.p_Total.SetIndex(Me._p_Total_4, CType(4, System.Int16))
        Me._p_Total_4.Location = New System.Drawing.Point(152, 200)
        Me._p_Total_4.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._p_Total_4, 0)
        Me.ErrorProvider.SetMinSize(Me._p_Total_4, 0)
        Me._p_Total_4.Name = "_p_Total_4"
        Me._p_Total_4.ReadOnly = True
        Me._p_Total_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._p_Total_4.Size = New System.Drawing.Size(65, 20)
        Me._p_Total_4.TabIndex = 50
        Me._p_Total_4.Text = "0"
        Me._p_Total_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        '_p_Total_3
        ' 
        Me._p_Total_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._p_Total_3, True)
        Me._p_Total_3.BackColor = System.Drawing.SystemColors.Window
        Me._p_Total_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._p_Total_3, OPUS.UI.General.FieldType.FDecimal)
        Me._p_Total_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._p_Total_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.p_Total.SetIndex(Me._p_Total_3, CType(3, System.Int16))
        Me._p_Total_3.Location = New System.Drawing.Point(152, 160)
        Me._p_Total_3.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._p_Total_3, 0)
        Me.ErrorProvider.SetMinSize(Me._p_Total_3, 0)
        Me._p_Total_3.Name = "_p_Total_3"
        Me._p_Total_3.ReadOnly = True
        Me._p_Total_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._p_Total_3.Size = New System.Drawing.Size(65, 20)
        Me._p_Total_3.TabIndex = 49
        Me._p_Total_3.Text = "0"
        Me._p_Total_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        '_t_Total_1
        ' 
        Me._t_Total_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._t_Total_1, True)
        Me._t_Total_1.BackColor = System.Drawing.SystemColors.Window
        Me._t_Total_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._t_Total_1, OPUS.UI.General.FieldType.FDecimal)
        Me._t_Total_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._t_Total_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t_Total.SetIndex(Me._t_Total_1, CType(1, System.Int16))
        Me._t_Total_1.Location = New System.Drawing.Point(224, 120)
        Me._t_Total_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._t_Total_1, 0)
        Me.ErrorProvider.SetMinSize(Me._t_Total_1, 0)
        Me._t_Total_1.Name = "_t_Total_1"
        Me._t_Total_1.ReadOnly = True
        Me._t_Total_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._t_Total_1.Size = New System.Drawing.Size(65, 20)
        Me._t_Total_1.TabIndex = 48
        Me._t_Total_1.Text = "0"
        Me._t_Total_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        '_p_Total_2
        ' 
        Me._p_Total_2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._p_Total_2, True)
        Me._p_Total_2.BackColor = System.Drawing.SystemColors.Window
        Me._p_Total_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._p_Total_2, OPUS.UI.General.FieldType.FDecimal)
        Me._p_Total_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._p_Total_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.p_Total.SetIndex(Me._p_Total_2, CType(2, System.Int16))
        Me._p_Total_2.Location = New System.Drawing.Point(152, 120)
        Me._p_Total_2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._p_Total_2, 0)
        Me.ErrorProvider.SetMinSize(Me._p_Total_2, 0)
        Me._p_Total_2.Name = "_p_Total_2"
        Me._p_Total_2.ReadOnly = True
        Me._p_Total_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._p_Total_2.Size = New System.Drawing.Size(65, 20)
        Me._p_Total_2.TabIndex = 47
        Me._p_Total_2.Text = "0"
        Me._p_Total_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        '_p_Total_1
        ' 
        Me._p_Total_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._p_Total_1, True)
        Me._p_Total_1.BackColor = System.Drawing.SystemColors.Window
        Me._p_Total_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._p_Total_1, OPUS.UI.General.FieldType.FDecimal)
        Me._p_Total_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._p_Total_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.p_Total.SetIndex(Me._p_Total_1, CType(1, System.Int16))
        Me._p_Total_1.Location = New System.Drawing.Point(152, 72)
        Me._p_Total_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._p_Total_1, 0)
        Me.ErrorProvider.SetMinSize(Me._p_Total_1, 0)
        Me._p_Total_1.Name = "_p_Total_1"
        Me._p_Total_1.ReadOnly = True
        Me._p_Total_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._p_Total_1.Size = New System.Drawing.Size(65, 20)
        Me._p_Total_1.TabIndex = 45
        Me._p_Total_1.Text = "0"
        Me._p_Total_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        '_p_Total_0
        ' 
        Me._p_Total_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._p_Total_0, True)
        Me._p_Total_0.BackColor = System.Drawing.SystemColors.Window
        Me._p_Total_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._p_Total_0, OPUS.UI.General.FieldType.FDecimal)
        Me._p_Total_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._p_Total_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.p_Total.SetIndex(Me._p_Total_0, CType(0, System.Int16))
        Me._p_Total_0.Location = New System.Drawing.Point(152, 32)
        Me._p_Total_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._p_Total_0, 0)
        Me.ErrorProvider.SetMinSize(Me._p_Total_0, 0)
        Me._p_Total_0.Name = "_p_Total_0"
        Me._p_Total_0.ReadOnly = True
        Me._p_Total_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._p_Total_0.Size = New System.Drawing.Size(65, 20)
        Me._p_Total_0.TabIndex = 44
        Me._p_Total_0.Text = "0"
        Me._p_Total_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        '_t_Total_0
        ' 
        Me._t_Total_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._t_Total_0, True)
        Me._t_Total_0.BackColor = System.Drawing.SystemColors.Window
        Me._t_Total_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._t_Total_0, OPUS.UI.General.FieldType.FDecimal)
        Me._t_Total_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._t_Total_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t_Total.SetIndex(Me._t_Total_0, CType(0, System.Int16))
        Me._t_Total_0.Location = New System.Drawing.Point(224, 72)
        Me._t_Total_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._t_Total_0, 0)
        Me.ErrorProvider.SetMinSize(Me._t_Total_0, 0)
        Me._t_Total_0.Name = "_t_Total_0"
        Me._t_Total_0.ReadOnly = True
        Me._t_Total_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._t_Total_0.Size = New System.Drawing.Size(65, 20)
        Me._t_Total_0.TabIndex = 46
        Me._t_Total_0.Text = "0"
        Me._t_Total_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        'Label33
        ' 
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(8, 328)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(137, 33)
        Me.Label33.TabIndex = 108
        Me.Label33.Text = "Tandläkarens fordran på försäkringskassan, kr"
        ' 
        'Label32
        ' 
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(8, 304)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(137, 17)
        Me.Label32.TabIndex = 107
        Me.Label32.Text = "Återstående patientavg. kr"
        ' 
        'Label30
        ' 
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(8, 272)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(105, 17)
        Me.Label30.TabIndex = 106
        Me.Label30.Text = "Delbetalning, kr"
        ' 
        'Label29
        ' 
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(8, 240)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(121, 17)
        Me.Label29.TabIndex = 105
        Me.Label29.Text = "Slutsumma, kr"
        ' 
        'Label28
        ' 
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(8, 200)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(137, 25)
        Me.Label28.TabIndex = 104
        Me.Label28.Text = "Övriga kostnader endligt spec. kr"
        ' 
        'Label27
        ' 
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(8, 152)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(140, 25)
        Me.Label27.TabIndex = 103
        Me.Label27.Text = "Merkostnad/gjutmetall/ädel- metall från ruta (A), kr"
        ' 
        'Label26
        ' 
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(8, 112)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(145, 33)
        Me.Label26.TabIndex = 102
        Me.Label26.Text = "Belopp över 13500 (30% pat.avg., 70% tandvårdsers)"
        ' 
        'Label25
        ' 
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(8, 64)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(137, 41)
        Me.Label25.TabIndex = 101
        Me.Label25.Text = "Belopp över 1300 t.o.m. 13500 (65% pat.avg., 35% tandvårdsers)"
        ' 
        'Label24
        ' 
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(224, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(75, 17)
        Me.Label24.TabIndex = 100
        Me.Label24.Text = "Tandvårdsers"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        ' 
        'Label23
        ' 
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(152, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(65, 17)
        Me.Label23.TabIndex = 99
        Me.Label23.Text = "Patientavg."
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        ' 
        'Label22
        ' 
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 32)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(121, 17)
        Me.Label22.TabIndex = 98
        Me.Label22.Text = "Belopp t.o.m. 1300 kr"
        ' 
        '__SSTab1_0_TabPage3
        ' 
        Me.__SSTab1_0_TabPage3.Controls.Add(Me._Frame11_0)
        Me.__SSTab1_0_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.__SSTab1_0_TabPage3.Name = "__SSTab1_0_TabPage3"
        Me.__SSTab1_0_TabPage3.Size = New System.Drawing.Size(683, 407)
        Me.__SSTab1_0_TabPage3.TabIndex = 3
        Me.__SSTab1_0_TabPage3.Text = "Ôversikt"
        ' 
        '_Frame11_0
        ' 
        Me._Frame11_0.Controls.Add(Me._lblDelBetSum_0)
        Me._Frame11_0.Controls.Add(Me._Label37_0)
        Me._Frame11_0.Controls.Add(Me._Label36_0)
        Me._Frame11_0.Controls.Add(Me._lblBelopSum_0)
        Me._Frame11_0.Controls.Add(Me._lblArvodeSum_0)
        Me._Frame11_0.Controls.Add(Me._lblArvode_0)
        Me._Frame11_0.Controls.Add(Me._lblFKarvodeSum_0)
        Me._Frame11_0.Controls.Add(Me._lblFKArvode_0)
        Me._Frame11_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._Frame11_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame11_0.Location = New System.Drawing.Point(8, 5)
        Me._Frame11_0.Name = "_Frame11_0"
        Me._Frame11_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame11_0.Size = New System.Drawing.Size(673, 385)
        Me._Frame11_0.TabIndex = 116
        Me._Frame11_0.TabStop = False
        ' 
        '_lblDelBetSum_0
        ' 
        Me._lblDelBetSum_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblDelBetSum_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDelBetSum_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._lblDelBetSum_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDelBetSum.SetIndex(Me._lblDelBetSum_0, CType(0, System.Int16))
        Me._lblDelBetSum_0.Location = New System.Drawing.Point(442, 360)
        Me._lblDelBetSum_0.Name = "_lblDelBetSum_0"
        Me._lblDelBetSum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDelBetSum_0.Size = New System.Drawing.Size(65, 19)
        Me._lblDelBetSum_0.TabIndex = 127
        Me._lblDelBetSum_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblDelBetSum_0.Visible = False
        ' 
        '_Label37_0
        ' 
        Me._Label37_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Label37_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label37_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._Label37_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label37_0.Location = New System.Drawing.Point(384, 360)
        Me._Label37_0.Name = "_Label37_0"
        Me._Label37_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label37_0.Size = New System.Drawing.Size(57, 17)
        Me._Label37_0.TabIndex = 126
        Me._Label37_0.Text = "Delbet.:"
        Me._Label37_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._Label37_0.Visible = False
        ' 
        '_Label36_0
        ' 
        Me._Label36_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Label36_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label36_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._Label36_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label36_0.Location = New System.Drawing.Point(384, 336)
        Me._Label36_0.Name = "_Label36_0"
        Me._Label36_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label36_0.Size = New System.Drawing.Size(57, 17)
        Me._Label36_0.TabIndex = 123
        Me._Label36_0.Text = "Pat.avg:"
        Me._Label36_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._Label36_0.Visible = False
        ' 
        '_lblBelopSum_0
        ' 
        Me._lblBelopSum_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblBelopSum_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBelopSum_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._lblBelopSum_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBelopSum.SetIndex(Me._lblBelopSum_0, CType(0, System.Int16))
        Me._lblBelopSum_0.Location = New System.Drawing.Point(442, 336)
        Me._lblBelopSum_0.Name = "_lblBelopSum_0"
        Me._lblBelopSum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBelopSum_0.Size = New System.Drawing.Size(65, 19)
        Me._lblBelopSum_0.TabIndex = 122
        Me._lblBelopSum_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblBelopSum_0.Visible = False
        ' 
        '_lblArvodeSum_0
        ' 
        Me._lblArvodeSum_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblArvodeSum_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblArvodeSum_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._lblArvodeSum_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArvodeSum.SetIndex(Me._lblArvodeSum_0, CType(0, System.Int16))
        Me._lblArvodeSum_0.Location = New System.Drawing.Point(568, 336)
        Me._lblArvodeSum_0.Name = "_lblArvodeSum_0"
        Me._lblArvodeSum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblArvodeSum_0.Size = New System.Drawing.Size(65, 19)
        Me._lblArvodeSum_0.TabIndex = 121
        Me._lblArvodeSum_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblArvodeSum_0.Visible = False
        ' 
        '_lblArvode_0
        ' 
        Me._lblArvode_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblArvode_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblArvode_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Me._lblArvode_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArvode.SetIndex(Me._lblArvode_0, CType(0, System.Int16))
        Me._lblArvode_0.Location = New System.Drawing.Point(512, 336)
        Me._lblArvode_0.Name = "_lblArvode_0"
        Me._lblArvode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblArvode_0.Size = New System.Drawing.Size(57, 17)
        Me._lblArvode_0.TabIndex = 120
        Me._lblArvode_0.Text = "Arvode:"
        Me._lblArvode_0.TextAlign = System.Drawing.ContentAlignment.TopRight
    End Sub

End Class
