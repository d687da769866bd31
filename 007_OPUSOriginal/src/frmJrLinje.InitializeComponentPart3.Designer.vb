Partial Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    Private Sub InitializeComponentPart3()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.lKanal1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lKanal1.Visible = False
        Me.tReamer0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tReamer0, True)
        Me.tReamer0.BackColor = System.Drawing.SystemColors.Window
        Me.tReamer0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tReamer0, OPUS.UI.General.FieldType.Text)
        Me.tReamer0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tReamer0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tReamer0.Location = New System.Drawing.Point(31, 38)
        Me.tReamer0.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tReamer0, 0)
        Me.ErrorProvider.SetMinSize(Me.tReamer0, 0)
        Me.tReamer0.Name = "tReamer0"
        Me.tReamer0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tReamer0.Size = New System.Drawing.Size(43, 20)
        Me.tReamer0.TabIndex = 2
        Me.lKanal0.BackColor = System.Drawing.Color.Transparent
        Me.lKanal0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lKanal0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lKanal0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lKanal0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lKanal0.Location = New System.Drawing.Point(1, 38)
        Me.lKanal0.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lKanal0.Name = "lKanal0"
        Me.lKanal0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lKanal0.Size = New System.Drawing.Size(30, 19)
        Me.lKanal0.TabIndex = 57
        Me.lKanal0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.tReamer6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tReamer6, True)
        Me.tReamer6.BackColor = System.Drawing.SystemColors.Window
        Me.tReamer6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tReamer6, OPUS.UI.General.FieldType.Text)
        Me.tReamer6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tReamer6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tReamer6.Location = New System.Drawing.Point(31, 158)
        Me.tReamer6.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tReamer6, 0)
        Me.ErrorProvider.SetMinSize(Me.tReamer6, 0)
        Me.tReamer6.Name = "tReamer6"
        Me.tReamer6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tReamer6.Size = New System.Drawing.Size(43, 20)
        Me.tReamer6.TabIndex = 20
        Me.tReamer6.Visible = False
        Me.tRef6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tRef6, True)
        Me.tRef6.BackColor = System.Drawing.SystemColors.Window
        Me.tRef6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tRef6, OPUS.UI.General.FieldType.Text)
        Me.tRef6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tRef6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tRef6.Location = New System.Drawing.Point(119, 158)
        Me.tRef6.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tRef6, 0)
        Me.ErrorProvider.SetMinSize(Me.tRef6, 0)
        Me.tRef6.Name = "tRef6"
        Me.tRef6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tRef6.Size = New System.Drawing.Size(43, 20)
        Me.tRef6.TabIndex = 22
        Me.tRef6.Visible = False
        Me.tRef5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tRef5, True)
        Me.tRef5.BackColor = System.Drawing.SystemColors.Window
        Me.tRef5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tRef5, OPUS.UI.General.FieldType.Text)
        Me.tRef5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tRef5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tRef5.Location = New System.Drawing.Point(119, 138)
        Me.tRef5.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tRef5, 0)
        Me.ErrorProvider.SetMinSize(Me.tRef5, 0)
        Me.tRef5.Name = "tRef5"
        Me.tRef5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tRef5.Size = New System.Drawing.Size(43, 20)
        Me.tRef5.TabIndex = 19
        Me.tRef5.Visible = False
        Me.tRef4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tRef4, True)
        Me.tRef4.BackColor = System.Drawing.SystemColors.Window
        Me.tRef4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tRef4, OPUS.UI.General.FieldType.Text)
        Me.tRef4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tRef4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tRef4.Location = New System.Drawing.Point(119, 118)
        Me.tRef4.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tRef4, 0)
        Me.ErrorProvider.SetMinSize(Me.tRef4, 0)
        Me.tRef4.Name = "tRef4"
        Me.tRef4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tRef4.Size = New System.Drawing.Size(43, 20)
        Me.tRef4.TabIndex = 16
        Me.tRef4.Visible = False
        Me.tRef3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tRef3, True)
        Me.tRef3.BackColor = System.Drawing.SystemColors.Window
        Me.tRef3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tRef3, OPUS.UI.General.FieldType.Text)
        Me.tRef3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tRef3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tRef3.Location = New System.Drawing.Point(119, 98)
        Me.tRef3.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tRef3, 0)
        Me.ErrorProvider.SetMinSize(Me.tRef3, 0)
        Me.tRef3.Name = "tRef3"
        Me.tRef3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tRef3.Size = New System.Drawing.Size(43, 20)
        Me.tRef3.TabIndex = 13
        Me.tRef3.Visible = False
        Me.tRef2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tRef2, True)
        Me.tRef2.BackColor = System.Drawing.SystemColors.Window
        Me.tRef2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tRef2, OPUS.UI.General.FieldType.Text)
        Me.tRef2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tRef2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tRef2.Location = New System.Drawing.Point(119, 78)
        Me.tRef2.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tRef2, 0)
        Me.ErrorProvider.SetMinSize(Me.tRef2, 0)
        Me.tRef2.Name = "tRef2"
        Me.tRef2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tRef2.Size = New System.Drawing.Size(43, 20)
        Me.tRef2.TabIndex = 10
        Me.tRef2.Visible = False
        Me.tLengde3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tLengde3, True)
        Me.tLengde3.BackColor = System.Drawing.SystemColors.Window
        Me.tLengde3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tLengde3, OPUS.UI.General.FieldType.Text)
        Me.tLengde3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tLengde3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tLengde3.Location = New System.Drawing.Point(75, 98)
        Me.tLengde3.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tLengde3, 0)
        Me.ErrorProvider.SetMinSize(Me.tLengde3, 0)
        Me.tLengde3.Name = "tLengde3"
        Me.tLengde3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tLengde3.Size = New System.Drawing.Size(43, 20)
        Me.tLengde3.TabIndex = 12
        Me.tLengde3.Visible = False
        Me.tRef1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tRef1, True)
        Me.tRef1.BackColor = System.Drawing.SystemColors.Window
        Me.tRef1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tRef1, OPUS.UI.General.FieldType.Text)
        Me.tRef1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tRef1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tRef1.Location = New System.Drawing.Point(119, 58)
        Me.tRef1.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tRef1, 0)
        Me.ErrorProvider.SetMinSize(Me.tRef1, 0)
        Me.tRef1.Name = "tRef1"
        Me.tRef1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tRef1.Size = New System.Drawing.Size(43, 20)
        Me.tRef1.TabIndex = 7
        Me.tRef1.Visible = False
        Me.tRef0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tRef0, True)
        Me.tRef0.BackColor = System.Drawing.SystemColors.Window
        Me.tRef0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tRef0, OPUS.UI.General.FieldType.Text)
        Me.tRef0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tRef0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tRef0.Location = New System.Drawing.Point(119, 38)
        Me.tRef0.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tRef0, 0)
        Me.ErrorProvider.SetMinSize(Me.tRef0, 0)
        Me.tRef0.Name = "tRef0"
        Me.tRef0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tRef0.Size = New System.Drawing.Size(43, 20)
        Me.tRef0.TabIndex = 4
        Me.tLengde2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tLengde2, True)
        Me.tLengde2.BackColor = System.Drawing.SystemColors.Window
        Me.tLengde2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tLengde2, OPUS.UI.General.FieldType.Text)
        Me.tLengde2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tLengde2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tLengde2.Location = New System.Drawing.Point(75, 78)
        Me.tLengde2.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tLengde2, 0)
        Me.ErrorProvider.SetMinSize(Me.tLengde2, 0)
        Me.tLengde2.Name = "tLengde2"
        Me.tLengde2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tLengde2.Size = New System.Drawing.Size(43, 20)
        Me.tLengde2.TabIndex = 9
        Me.tLengde2.Visible = False
        Me.tLengde1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tLengde1, True)
        Me.tLengde1.BackColor = System.Drawing.SystemColors.Window
        Me.tLengde1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tLengde1, OPUS.UI.General.FieldType.Text)
        Me.tLengde1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tLengde1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tLengde1.Location = New System.Drawing.Point(75, 58)
        Me.tLengde1.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tLengde1, 0)
        Me.ErrorProvider.SetMinSize(Me.tLengde1, 0)
        Me.tLengde1.Name = "tLengde1"
        Me.tLengde1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tLengde1.Size = New System.Drawing.Size(43, 20)
        Me.tLengde1.TabIndex = 6
        Me.tLengde1.Visible = False
        Me.tLengde0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tLengde0, True)
        Me.tLengde0.BackColor = System.Drawing.SystemColors.Window
        Me.tLengde0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tLengde0, OPUS.UI.General.FieldType.Text)
        Me.tLengde0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tLengde0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tLengde0.Location = New System.Drawing.Point(75, 38)
        Me.tLengde0.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tLengde0, 0)
        Me.ErrorProvider.SetMinSize(Me.tLengde0, 0)
        Me.tLengde0.Name = "tLengde0"
        Me.tLengde0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tLengde0.Size = New System.Drawing.Size(43, 20)
        Me.tLengde0.TabIndex = 3
        Me._Prognose_1.BackColor = System.Drawing.Color.Transparent
        Me._Prognose_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Prognose_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Prognose_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Prognose.SetIndex(Me._Prognose_1, CType(1, Short))
        Me._Prognose_1.Location = New System.Drawing.Point(8, 204)
        Me._Prognose_1.Name = "_Prognose_1"
        Me._Prognose_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Prognose_1.Size = New System.Drawing.Size(153, 17)
        Me._Prognose_1.TabIndex = 78
        Me._Prognose_1.TabStop = True
        Me._Prognose_1.Text = "Prognose: Usikker"
        Me._Prognose_1.UseVisualStyleBackColor = False
        Me._Prognose_0.BackColor = System.Drawing.Color.Transparent
        Me._Prognose_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Prognose_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Prognose_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Prognose.SetIndex(Me._Prognose_0, CType(0, Short))
        Me._Prognose_0.Location = New System.Drawing.Point(8, 186)
        Me._Prognose_0.Name = "_Prognose_0"
        Me._Prognose_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Prognose_0.Size = New System.Drawing.Size(153, 17)
        Me._Prognose_0.TabIndex = 77
        Me._Prognose_0.TabStop = True
        Me._Prognose_0.Text = "Prognose: God"
        Me._Prognose_0.UseVisualStyleBackColor = False
        Me.lLengde.BackColor = System.Drawing.Color.Transparent
        Me.lLengde.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lLengde.Cursor = System.Windows.Forms.Cursors.Default
        Me.lLengde.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lLengde.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lLengde.Location = New System.Drawing.Point(74, 20)
        Me.lLengde.Name = "lLengde"
        Me.lLengde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lLengde.Size = New System.Drawing.Size(50, 17)
        Me.lLengde.TabIndex = 49
        Me.lLengde.Text = "Lengde"
        Me.lLengde.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lReamer.BackColor = System.Drawing.Color.Transparent
        Me.lReamer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lReamer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lReamer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lReamer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lReamer.Location = New System.Drawing.Point(30, 20)
        Me.lReamer.Name = "lReamer"
        Me.lReamer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lReamer.Size = New System.Drawing.Size(50, 17)
        Me.lReamer.TabIndex = 48
        Me.lReamer.Text = "Reamer"
        Me.lReamer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(119, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(45, 17)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Ref.p."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.tLengde5.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tLengde5, True)
        Me.tLengde5.BackColor = System.Drawing.SystemColors.Window
        Me.tLengde5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tLengde5, OPUS.UI.General.FieldType.Text)
        Me.tLengde5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tLengde5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tLengde5.Location = New System.Drawing.Point(75, 138)
        Me.tLengde5.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tLengde5, 0)
        Me.ErrorProvider.SetMinSize(Me.tLengde5, 0)
        Me.tLengde5.Name = "tLengde5"
        Me.tLengde5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tLengde5.Size = New System.Drawing.Size(43, 20)
        Me.tLengde5.TabIndex = 18
        Me.tLengde5.Visible = False
        Me.tLengde6.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tLengde6, True)
        Me.tLengde6.BackColor = System.Drawing.SystemColors.Window
        Me.tLengde6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tLengde6, OPUS.UI.General.FieldType.Text)
        Me.tLengde6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tLengde6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tLengde6.Location = New System.Drawing.Point(75, 158)
        Me.tLengde6.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tLengde6, 0)
        Me.ErrorProvider.SetMinSize(Me.tLengde6, 0)
        Me.tLengde6.Name = "tLengde6"
        Me.tLengde6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tLengde6.Size = New System.Drawing.Size(43, 20)
        Me.tLengde6.TabIndex = 21
        Me.tLengde6.Visible = False
        Me.tLengde4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tLengde4, True)
        Me.tLengde4.BackColor = System.Drawing.SystemColors.Window
        Me.tLengde4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tLengde4, OPUS.UI.General.FieldType.Text)
        Me.tLengde4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tLengde4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tLengde4.Location = New System.Drawing.Point(75, 118)
        Me.tLengde4.MaxLength = 4
        Me.ErrorProvider.SetMaxSize(Me.tLengde4, 0)
        Me.ErrorProvider.SetMinSize(Me.tLengde4, 0)
        Me.tLengde4.Name = "tLengde4"
        Me.tLengde4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tLengde4.Size = New System.Drawing.Size(43, 20)
        Me.tLengde4.TabIndex = 15
        Me.tLengde4.Visible = False
        Me.lKanal2.BackColor = System.Drawing.Color.Transparent
        Me.lKanal2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lKanal2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lKanal2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lKanal2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lKanal2.Location = New System.Drawing.Point(1, 78)
        Me.lKanal2.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lKanal2.Name = "lKanal2"
        Me.lKanal2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lKanal2.Size = New System.Drawing.Size(30, 19)
        Me.lKanal2.TabIndex = 59
        Me.lKanal2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lKanal2.Visible = False
        Me.lKanal6.BackColor = System.Drawing.Color.Transparent
        Me.lKanal6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lKanal6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lKanal6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lKanal6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lKanal6.Location = New System.Drawing.Point(1, 158)
        Me.lKanal6.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lKanal6.Name = "lKanal6"
        Me.lKanal6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lKanal6.Size = New System.Drawing.Size(30, 19)
        Me.lKanal6.TabIndex = 63
        Me.lKanal6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lKanal6.Visible = False
        Me.frame.BackColor = System.Drawing.Color.Transparent
        Me.frame.Controls.Add(Me.TilleggChk)
        Me.frame.Controls.Add(Me._KodeOpt_0)
        Me.frame.Controls.Add(Me._KodeOpt_1)
        Me.frame.Controls.Add(Me._KodeOpt_2)
        Me.frame.Controls.Add(Me._KodeOpt_3)
        Me.frame.Controls.Add(Me._KodeOpt_4)
        Me.frame.Controls.Add(Me._KodeOpt_5)
        Me.frame.Controls.Add(Me._KodeOpt_6)
        Me.frame.Controls.Add(Me._KodeOpt_7)
        Me.frame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame.Location = New System.Drawing.Point(676, 154)
        Me.frame.Name = "frame"
        Me.frame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame.Size = New System.Drawing.Size(165, 170)
        Me.frame.TabIndex = 63
        Me.frame.TabStop = False
        Me.frame.Text = "Spesifiser årsak"
        Me.frame.Visible = False
        Me.TilleggChk.BackColor = System.Drawing.Color.Transparent
        Me.TilleggChk.Checked = True
        Me.TilleggChk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TilleggChk.Cursor = System.Windows.Forms.Cursors.Default
        Me.TilleggChk.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TilleggChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TilleggChk.Location = New System.Drawing.Point(24, 132)
        Me.TilleggChk.Name = "TilleggChk"
        Me.TilleggChk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TilleggChk.Size = New System.Drawing.Size(136, 33)
        Me.TilleggChk.TabIndex = 72
        Me.TilleggChk.Text = "Sett årsakstekst etter journaltekst"
        Me.TilleggChk.UseVisualStyleBackColor = False
        Me.TilleggChk.Visible = False
        Me._KodeOpt_0.BackColor = System.Drawing.Color.Transparent
        Me._KodeOpt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._KodeOpt_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._KodeOpt_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KodeOpt.SetIndex(Me._KodeOpt_0, CType(0, Short))
        Me._KodeOpt_0.Location = New System.Drawing.Point(8, 12)
        Me._KodeOpt_0.Name = "_KodeOpt_0"
        Me._KodeOpt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._KodeOpt_0.Size = New System.Drawing.Size(153, 17)
        Me._KodeOpt_0.TabIndex = 71
        Me._KodeOpt_0.TabStop = True
        Me._KodeOpt_0.Text = "Option1"
        Me._KodeOpt_0.UseVisualStyleBackColor = False
        Me._KodeOpt_1.BackColor = System.Drawing.Color.Transparent
        Me._KodeOpt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._KodeOpt_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._KodeOpt_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KodeOpt.SetIndex(Me._KodeOpt_1, CType(1, Short))
        Me._KodeOpt_1.Location = New System.Drawing.Point(8, 27)
        Me._KodeOpt_1.Name = "_KodeOpt_1"
        Me._KodeOpt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._KodeOpt_1.Size = New System.Drawing.Size(153, 17)
        Me._KodeOpt_1.TabIndex = 70
        Me._KodeOpt_1.TabStop = True
        Me._KodeOpt_1.Text = "Option1"
        Me._KodeOpt_1.UseVisualStyleBackColor = False
        Me._KodeOpt_2.BackColor = System.Drawing.Color.Transparent
        Me._KodeOpt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._KodeOpt_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._KodeOpt_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KodeOpt.SetIndex(Me._KodeOpt_2, CType(2, Short))
        Me._KodeOpt_2.Location = New System.Drawing.Point(8, 42)
        Me._KodeOpt_2.Name = "_KodeOpt_2"
        Me._KodeOpt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._KodeOpt_2.Size = New System.Drawing.Size(153, 17)
        Me._KodeOpt_2.TabIndex = 69
        Me._KodeOpt_2.TabStop = True
        Me._KodeOpt_2.Text = "Option1"
        Me._KodeOpt_2.UseVisualStyleBackColor = False
        Me._KodeOpt_2.Visible = False
        Me._KodeOpt_3.BackColor = System.Drawing.Color.Transparent
        Me._KodeOpt_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._KodeOpt_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._KodeOpt_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KodeOpt.SetIndex(Me._KodeOpt_3, CType(3, Short))
        Me._KodeOpt_3.Location = New System.Drawing.Point(8, 57)
        Me._KodeOpt_3.Name = "_KodeOpt_3"
        Me._KodeOpt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._KodeOpt_3.Size = New System.Drawing.Size(153, 17)
        Me._KodeOpt_3.TabIndex = 68
        Me._KodeOpt_3.TabStop = True
        Me._KodeOpt_3.Text = "Option1"
        Me._KodeOpt_3.UseVisualStyleBackColor = False
        Me._KodeOpt_3.Visible = False
        Me._KodeOpt_4.BackColor = System.Drawing.Color.Transparent
        Me._KodeOpt_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._KodeOpt_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._KodeOpt_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KodeOpt.SetIndex(Me._KodeOpt_4, CType(4, Short))
        Me._KodeOpt_4.Location = New System.Drawing.Point(8, 72)
        Me._KodeOpt_4.Name = "_KodeOpt_4"
        Me._KodeOpt_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._KodeOpt_4.Size = New System.Drawing.Size(153, 17)
        Me._KodeOpt_4.TabIndex = 67
        Me._KodeOpt_4.TabStop = True
        Me._KodeOpt_4.Text = "Option1"
        Me._KodeOpt_4.UseVisualStyleBackColor = False
        Me._KodeOpt_4.Visible = False
        Me._KodeOpt_5.BackColor = System.Drawing.Color.Transparent
        Me._KodeOpt_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._KodeOpt_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._KodeOpt_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KodeOpt.SetIndex(Me._KodeOpt_5, CType(5, Short))
        Me._KodeOpt_5.Location = New System.Drawing.Point(8, 87)
        Me._KodeOpt_5.Name = "_KodeOpt_5"
        Me._KodeOpt_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._KodeOpt_5.Size = New System.Drawing.Size(153, 17)
        Me._KodeOpt_5.TabIndex = 66
        Me._KodeOpt_5.TabStop = True
        Me._KodeOpt_5.Text = "Option1"
        Me._KodeOpt_5.UseVisualStyleBackColor = False
        Me._KodeOpt_5.Visible = False
        Me._KodeOpt_6.BackColor = System.Drawing.Color.Transparent
        Me._KodeOpt_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._KodeOpt_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._KodeOpt_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KodeOpt.SetIndex(Me._KodeOpt_6, CType(6, Short))
        Me._KodeOpt_6.Location = New System.Drawing.Point(8, 102)
        Me._KodeOpt_6.Name = "_KodeOpt_6"
        Me._KodeOpt_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._KodeOpt_6.Size = New System.Drawing.Size(153, 17)
        Me._KodeOpt_6.TabIndex = 65
        Me._KodeOpt_6.TabStop = True
        Me._KodeOpt_6.Text = "Option1"
        Me._KodeOpt_6.UseVisualStyleBackColor = False
        Me._KodeOpt_6.Visible = False
        Me._KodeOpt_7.BackColor = System.Drawing.Color.Transparent
        Me._KodeOpt_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._KodeOpt_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._KodeOpt_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KodeOpt.SetIndex(Me._KodeOpt_7, CType(7, Short))
        Me._KodeOpt_7.Location = New System.Drawing.Point(8, 117)
        Me._KodeOpt_7.Name = "_KodeOpt_7"
        Me._KodeOpt_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._KodeOpt_7.Size = New System.Drawing.Size(153, 17)
        Me._KodeOpt_7.TabIndex = 64
        Me._KodeOpt_7.TabStop = True
        Me._KodeOpt_7.Text = "Option1"
        Me._KodeOpt_7.UseVisualStyleBackColor = False
        Me._KodeOpt_7.Visible = False
        Me.DebiteringsFrame.BackColor = System.Drawing.Color.Transparent
        Me.DebiteringsFrame.Controls.Add(Me.cboDebitering)
        Me.DebiteringsFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DebiteringsFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DebiteringsFrame.Location = New System.Drawing.Point(499, 300)
        Me.DebiteringsFrame.Name = "DebiteringsFrame"
        Me.DebiteringsFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DebiteringsFrame.Size = New System.Drawing.Size(169, 44)
        Me.DebiteringsFrame.TabIndex = 119
        Me.DebiteringsFrame.TabStop = False
        Me.DebiteringsFrame.Text = "Debiterings kode"
        Me.DebiteringsFrame.Visible = False
        Me.ErrorProvider.SetAllowEmpty(Me.cboDebitering, True)
        Me.cboDebitering.BackColor = System.Drawing.SystemColors.Window
        Me.cboDebitering.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDebitering.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboDebitering, OPUS.UI.General.FieldType.Text)
        Me.cboDebitering.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDebitering.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDebitering.Location = New System.Drawing.Point(8, 16)
        Me.ErrorProvider.SetMaxSize(Me.cboDebitering, 0)
        Me.ErrorProvider.SetMinSize(Me.cboDebitering, 0)
        Me.cboDebitering.Name = "cboDebitering"
        Me.cboDebitering.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDebitering.Size = New System.Drawing.Size(153, 22)
        Me.cboDebitering.TabIndex = 120
        Me.fraFiKela.BackColor = System.Drawing.Color.Transparent
        Me.fraFiKela.Controls.Add(Me.chkFiSpecDisease)
        Me.fraFiKela.Controls.Add(Me._optFiKela_0)
        Me.fraFiKela.Controls.Add(Me._optFiKela_1)
        Me.fraFiKela.Controls.Add(Me._optFiKela_2)
        Me.fraFiKela.Controls.Add(Me._optFiKela_3)
        Me.fraFiKela.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraFiKela.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFiKela.Location = New System.Drawing.Point(499, 154)
        Me.fraFiKela.Name = "fraFiKela"
        Me.fraFiKela.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFiKela.Size = New System.Drawing.Size(169, 105)
        Me.fraFiKela.TabIndex = 111
        Me.fraFiKela.TabStop = False
        Me.fraFiKela.Text = "Patientklass"
        Me.fraFiKela.Visible = False
        Me.chkFiSpecDisease.BackColor = System.Drawing.Color.Transparent
        Me.chkFiSpecDisease.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFiSpecDisease.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFiSpecDisease.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFiSpecDisease.Location = New System.Drawing.Point(8, 84)
        Me.chkFiSpecDisease.Name = "chkFiSpecDisease"
        Me.chkFiSpecDisease.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFiSpecDisease.Size = New System.Drawing.Size(149, 17)
        Me.chkFiSpecDisease.TabIndex = 116
        Me.chkFiSpecDisease.Text = "Specialsjukdom"
        Me.chkFiSpecDisease.UseVisualStyleBackColor = False
        Me._optFiKela_0.BackColor = System.Drawing.Color.Transparent
        Me._optFiKela_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optFiKela_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optFiKela_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFiKela.SetIndex(Me._optFiKela_0, CType(0, Short))
        Me._optFiKela_0.Location = New System.Drawing.Point(8, 16)
        Me._optFiKela_0.Name = "_optFiKela_0"
        Me._optFiKela_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optFiKela_0.Size = New System.Drawing.Size(134, 17)
        Me._optFiKela_0.TabIndex = 115
        Me._optFiKela_0.TabStop = True
        Me._optFiKela_0.Text = "Ej angett"
        Me._optFiKela_0.UseVisualStyleBackColor = False
        Me._optFiKela_1.BackColor = System.Drawing.Color.Transparent
        Me._optFiKela_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optFiKela_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optFiKela_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFiKela.SetIndex(Me._optFiKela_1, CType(1, Short))
        Me._optFiKela_1.Location = New System.Drawing.Point(8, 32)
        Me._optFiKela_1.Name = "_optFiKela_1"
        Me._optFiKela_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optFiKela_1.Size = New System.Drawing.Size(134, 17)
        Me._optFiKela_1.TabIndex = 114
        Me._optFiKela_1.TabStop = True
        Me._optFiKela_1.Text = "Ej sjukförsäkring"
        Me._optFiKela_1.UseVisualStyleBackColor = False
        Me._optFiKela_2.BackColor = System.Drawing.Color.Transparent
        Me._optFiKela_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optFiKela_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optFiKela_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFiKela.SetIndex(Me._optFiKela_2, CType(2, Short))
        Me._optFiKela_2.Location = New System.Drawing.Point(8, 48)
        Me._optFiKela_2.Name = "_optFiKela_2"
        Me._optFiKela_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optFiKela_2.Size = New System.Drawing.Size(134, 17)
        Me._optFiKela_2.TabIndex = 113
        Me._optFiKela_2.TabStop = True
        Me._optFiKela_2.Text = "Sjukförsäkring"
        Me._optFiKela_2.UseVisualStyleBackColor = False
        Me._optFiKela_3.BackColor = System.Drawing.Color.Transparent
        Me._optFiKela_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optFiKela_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optFiKela_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFiKela.SetIndex(Me._optFiKela_3, CType(3, Short))
        Me._optFiKela_3.Location = New System.Drawing.Point(8, 64)
        Me._optFiKela_3.Name = "_optFiKela_3"
        Me._optFiKela_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optFiKela_3.Size = New System.Drawing.Size(157, 17)
        Me._optFiKela_3.TabIndex = 112
        Me._optFiKela_3.TabStop = True
        Me._optFiKela_3.Text = "Frontveteran/minröjare"
        Me._optFiKela_3.UseVisualStyleBackColor = False
        Me.fraOpeningHours.BackColor = System.Drawing.Color.Transparent
        Me.fraOpeningHours.Controls.Add(Me.cboOpeningHours)
        Me.fraOpeningHours.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraOpeningHours.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOpeningHours.Location = New System.Drawing.Point(499, 342)
        Me.fraOpeningHours.Name = "fraOpeningHours"
        Me.fraOpeningHours.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOpeningHours.Size = New System.Drawing.Size(169, 44)
        Me.fraOpeningHours.TabIndex = 127
        Me.fraOpeningHours.TabStop = False
        Me.fraOpeningHours.Text = "Utom ord mottagningstid"
        Me.fraOpeningHours.Visible = False
        Me.ErrorProvider.SetAllowEmpty(Me.cboOpeningHours, True)
        Me.cboOpeningHours.BackColor = System.Drawing.SystemColors.Window
        Me.cboOpeningHours.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboOpeningHours.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboOpeningHours, OPUS.UI.General.FieldType.Text)
        Me.cboOpeningHours.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOpeningHours.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboOpeningHours.Location = New System.Drawing.Point(8, 16)
        Me.ErrorProvider.SetMaxSize(Me.cboOpeningHours, 0)
        Me.ErrorProvider.SetMinSize(Me.cboOpeningHours, 0)
        Me.cboOpeningHours.Name = "cboOpeningHours"
        Me.cboOpeningHours.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboOpeningHours.Size = New System.Drawing.Size(153, 22)
        Me.cboOpeningHours.TabIndex = 128
        Me.fraDKdanmark.BackColor = System.Drawing.Color.Transparent
        Me.fraDKdanmark.Controls.Add(Me._optDKdanmark_1)
        Me.fraDKdanmark.Controls.Add(Me._optDKdanmark_2)
        Me.fraDKdanmark.Controls.Add(Me._optDKdanmark_3)
        Me.fraDKdanmark.Controls.Add(Me._optDKdanmark_0)
        Me.fraDKdanmark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDKdanmark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDKdanmark.Location = New System.Drawing.Point(499, 301)
        Me.fraDKdanmark.Name = "fraDKdanmark"
        Me.fraDKdanmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDKdanmark.Size = New System.Drawing.Size(169, 85)
        Me.fraDKdanmark.TabIndex = 102
        Me.fraDKdanmark.TabStop = False
        Me.fraDKdanmark.Text = """danmark"""
        Me.fraDKdanmark.Visible = False
        Me._optDKdanmark_1.BackColor = System.Drawing.Color.Transparent
        Me._optDKdanmark_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDKdanmark_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDKdanmark_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDKdanmark.SetIndex(Me._optDKdanmark_1, CType(1, Short))
        Me._optDKdanmark_1.Location = New System.Drawing.Point(8, 16)
        Me._optDKdanmark_1.Name = "_optDKdanmark_1"
        Me._optDKdanmark_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDKdanmark_1.Size = New System.Drawing.Size(134, 17)
        Me._optDKdanmark_1.TabIndex = 106
        Me._optDKdanmark_1.TabStop = True
        Me._optDKdanmark_1.Text = "Gruppe 1"
        Me._optDKdanmark_1.UseVisualStyleBackColor = False
        Me._optDKdanmark_2.BackColor = System.Drawing.Color.Transparent
        Me._optDKdanmark_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDKdanmark_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDKdanmark_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDKdanmark.SetIndex(Me._optDKdanmark_2, CType(2, Short))
        Me._optDKdanmark_2.Location = New System.Drawing.Point(8, 32)
        Me._optDKdanmark_2.Name = "_optDKdanmark_2"
        Me._optDKdanmark_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDKdanmark_2.Size = New System.Drawing.Size(134, 17)
        Me._optDKdanmark_2.TabIndex = 105
        Me._optDKdanmark_2.TabStop = True
        Me._optDKdanmark_2.Text = "Gruppe 2"
        Me._optDKdanmark_2.UseVisualStyleBackColor = False
        Me._optDKdanmark_3.BackColor = System.Drawing.Color.Transparent
        Me._optDKdanmark_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDKdanmark_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDKdanmark_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDKdanmark.SetIndex(Me._optDKdanmark_3, CType(3, Short))
        Me._optDKdanmark_3.Location = New System.Drawing.Point(8, 48)
        Me._optDKdanmark_3.Name = "_optDKdanmark_3"
        Me._optDKdanmark_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDKdanmark_3.Size = New System.Drawing.Size(134, 17)
        Me._optDKdanmark_3.TabIndex = 104
        Me._optDKdanmark_3.TabStop = True
        Me._optDKdanmark_3.Text = "Gruppe 5"
        Me._optDKdanmark_3.UseVisualStyleBackColor = False
        Me._optDKdanmark_0.BackColor = System.Drawing.Color.Transparent
        Me._optDKdanmark_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDKdanmark_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDKdanmark_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDKdanmark.SetIndex(Me._optDKdanmark_0, CType(0, Short))
        Me._optDKdanmark_0.Location = New System.Drawing.Point(8, 64)
        Me._optDKdanmark_0.Name = "_optDKdanmark_0"
        Me._optDKdanmark_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDKdanmark_0.Size = New System.Drawing.Size(134, 17)
        Me._optDKdanmark_0.TabIndex = 103
        Me._optDKdanmark_0.TabStop = True
        Me._optDKdanmark_0.Text = "Ingen"
        Me._optDKdanmark_0.UseVisualStyleBackColor = False
        Me.fraDKFordeling.BackColor = System.Drawing.Color.Transparent
        Me.fraDKFordeling.Controls.Add(Me._optDKSS_4)
        Me.fraDKFordeling.Controls.Add(Me._optDKSS_3)
        Me.fraDKFordeling.Controls.Add(Me._optDKSS_2)
        Me.fraDKFordeling.Controls.Add(Me._optDKSS_1)
        Me.fraDKFordeling.Controls.Add(Me.chkDKPat100)
        Me.fraDKFordeling.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDKFordeling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDKFordeling.Location = New System.Drawing.Point(499, 154)
        Me.fraDKFordeling.Name = "fraDKFordeling"
        Me.fraDKFordeling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDKFordeling.Size = New System.Drawing.Size(169, 105)
        Me.fraDKFordeling.TabIndex = 95
        Me.fraDKFordeling.TabStop = False
        Me.fraDKFordeling.Text = "Den offentlige sygesikring"
        Me.fraDKFordeling.Visible = False
        Me._optDKSS_4.BackColor = System.Drawing.Color.Transparent
        Me._optDKSS_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDKSS_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDKSS_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDKSS.SetIndex(Me._optDKSS_4, CType(4, Short))
        Me._optDKSS_4.Location = New System.Drawing.Point(8, 64)
        Me._optDKSS_4.Name = "_optDKSS_4"
        Me._optDKSS_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDKSS_4.Size = New System.Drawing.Size(134, 17)
        Me._optDKSS_4.TabIndex = 100
        Me._optDKSS_4.TabStop = True
        Me._optDKSS_4.Text = "Omsorgstandpleje"
        Me._optDKSS_4.UseVisualStyleBackColor = False
        Me._optDKSS_3.BackColor = System.Drawing.Color.Transparent
        Me._optDKSS_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDKSS_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDKSS_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDKSS.SetIndex(Me._optDKSS_3, CType(3, Short))
        Me._optDKSS_3.Location = New System.Drawing.Point(8, 48)
        Me._optDKSS_3.Name = "_optDKSS_3"
        Me._optDKSS_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDKSS_3.Size = New System.Drawing.Size(134, 17)
        Me._optDKSS_3.TabIndex = 99
        Me._optDKSS_3.TabStop = True
        Me._optDKSS_3.Text = "BUT"
        Me._optDKSS_3.UseVisualStyleBackColor = False
        Me._optDKSS_2.BackColor = System.Drawing.Color.Transparent
        Me._optDKSS_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDKSS_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDKSS_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDKSS.SetIndex(Me._optDKSS_2, CType(2, Short))
        Me._optDKSS_2.Location = New System.Drawing.Point(8, 32)
        Me._optDKSS_2.Name = "_optDKSS_2"
        Me._optDKSS_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDKSS_2.Size = New System.Drawing.Size(134, 17)
        Me._optDKSS_2.TabIndex = 98
        Me._optDKSS_2.TabStop = True
        Me._optDKSS_2.Text = "Sikringsgruppe 2"
        Me._optDKSS_2.UseVisualStyleBackColor = False
        Me._optDKSS_1.BackColor = System.Drawing.Color.Transparent
        Me._optDKSS_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDKSS_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDKSS_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDKSS.SetIndex(Me._optDKSS_1, CType(1, Short))
        Me._optDKSS_1.Location = New System.Drawing.Point(8, 16)
        Me._optDKSS_1.Name = "_optDKSS_1"
        Me._optDKSS_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDKSS_1.Size = New System.Drawing.Size(134, 17)
        Me._optDKSS_1.TabIndex = 97
        Me._optDKSS_1.TabStop = True
        Me._optDKSS_1.Text = "Sikringsgruppe 1"
        Me._optDKSS_1.UseVisualStyleBackColor = False
        Me.chkDKPat100.BackColor = System.Drawing.Color.Transparent
        Me.chkDKPat100.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDKPat100.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDKPat100.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDKPat100.Location = New System.Drawing.Point(8, 84)
        Me.chkDKPat100.Name = "chkDKPat100"
        Me.chkDKPat100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDKPat100.Size = New System.Drawing.Size(149, 17)
        Me.chkDKPat100.TabIndex = 96
        Me.chkDKPat100.Text = "Pasient 100 %"
        Me.chkDKPat100.UseVisualStyleBackColor = False
        Me.fraNoRefTakst.BackColor = System.Drawing.Color.Transparent
        Me.fraNoRefTakst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraNoRefTakst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraNoRefTakst.Location = New System.Drawing.Point(500, 303)
        Me.fraNoRefTakst.Name = "fraNoRefTakst"
        Me.fraNoRefTakst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraNoRefTakst.Size = New System.Drawing.Size(169, 83)
        Me.fraNoRefTakst.TabIndex = 129
        Me.fraNoRefTakst.TabStop = False
        Me.fraNoRefTakst.Text = "Refusjonstakst"
        Me.fraNoRefTakst.Visible = False
        Me._chk_0.BackColor = System.Drawing.Color.Transparent
        Me._chk_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chk_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chk_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk.SetIndex(Me._chk_0, CType(0, Short))
        Me._chk_0.Location = New System.Drawing.Point(675, 416)
        Me._chk_0.Name = "_chk_0"
        Me._chk_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chk_0.Size = New System.Drawing.Size(157, 20)
        Me._chk_0.TabIndex = 27
        Me._chk_0.UseVisualStyleBackColor = False
        Me._chk_0.Visible = False
        Me.lblJaw.BackColor = System.Drawing.Color.Transparent
        Me.lblJaw.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJaw.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJaw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblJaw.Location = New System.Drawing.Point(849, 174)
        Me.lblJaw.Name = "lblJaw"
        Me.lblJaw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblJaw.Size = New System.Drawing.Size(123, 23)
        Me.lblJaw.TabIndex = 122
        Me.lblJaw.Text = "Käke"
        Me.lblJaw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblJaw.Visible = False
        Me.lTn.BackColor = System.Drawing.Color.Transparent
        Me.lTn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lTn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lTn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lTn.Location = New System.Drawing.Point(858, 10)
        Me.lTn.Name = "lTn"
        Me.lTn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lTn.Size = New System.Drawing.Size(125, 20)
        Me.lTn.TabIndex = 74
        Me.lTn.Text = "Tann"
        Me.lTn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lTn.Visible = False
        Me.TakstVerdiL.BackColor = System.Drawing.SystemColors.Control
        Me.TakstVerdiL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TakstVerdiL.Cursor = System.Windows.Forms.Cursors.Default
        Me.TakstVerdiL.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TakstVerdiL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TakstVerdiL.Location = New System.Drawing.Point(748, 9)
        Me.TakstVerdiL.Name = "TakstVerdiL"
        Me.TakstVerdiL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TakstVerdiL.Size = New System.Drawing.Size(84, 21)
        Me.TakstVerdiL.TabIndex = 26
        Me.TakstVerdiL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TakstVerdiL.Visible = False
        Me.lTakst.BackColor = System.Drawing.Color.Transparent
        Me.lTakst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lTakst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lTakst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lTakst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lTakst.Location = New System.Drawing.Point(707, 9)
        Me.lTakst.Name = "lTakst"
        Me.lTakst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lTakst.Size = New System.Drawing.Size(125, 21)
        Me.lTakst.TabIndex = 59
        Me.lTakst.Text = "Takst"
        Me.lTakst.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lTakst.Visible = False
        Me.dtpBehDato.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpBehDato.CustomFormat = ""
        Me.dtpBehDato.Location = New System.Drawing.Point(831, 498)
        Me.dtpBehDato.MaxDate = New Date(2009, 12, 31, 0, 0, 0, 0)
        Me.dtpBehDato.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.dtpBehDato.Name = "dtpBehDato"
        Me.dtpBehDato.Size = New System.Drawing.Size(84, 20)
        Me.dtpBehDato.TabIndex = 152
        Me.dtpBehDato.Value = New Date(2005, 4, 6, 0, 0, 0, 0)
        Me.dtpBehDato.Visible = False
        Me.grdTTekst.DisplayLayout.AddNewBox.Prompt = "More materials"
        Me.grdTTekst.DisplayLayout.AddNewBox.Style = Infragistics.Win.UltraWinGrid.AddNewBoxStyle.Compact
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Appearance7.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdTTekst.DisplayLayout.Appearance = Appearance7
        Me.grdTTekst.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.grdTTekst.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdTTekst.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False
        Appearance8.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance8.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance8.BorderColor = System.Drawing.SystemColors.Window
        Me.grdTTekst.DisplayLayout.GroupByBox.Appearance = Appearance8
        Appearance9.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdTTekst.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance9
        Me.grdTTekst.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
    End Sub
End Class
