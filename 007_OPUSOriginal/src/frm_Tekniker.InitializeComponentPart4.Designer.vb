Partial Class frm_Tekniker
	Inherits OPUS.UI.General.frmBase
	
	Private Sub InitializeComponentPart4()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Tekniker))
		Me._Klamme_24.Location = New System.Drawing.Point(360, 120)
		Me._Klamme_24.Name = "_Klamme_24"
		Me._Klamme_24.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_24.TabIndex = 51
		Me._Klamme_24.TabStop = False
		Me._Klamme_25.BackColor = System.Drawing.Color.Transparent
		Me._Klamme_25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Klamme_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._Klamme_25.Image = CType(resources.GetObject("_Klamme_25.Image"),System.Drawing.Image)
		Me.Klamme.SetIndex(Me._Klamme_25, CType(25,Short))
		Me._Klamme_25.Location = New System.Drawing.Point(392, 120)
		Me._Klamme_25.Name = "_Klamme_25"
		Me._Klamme_25.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_25.TabIndex = 52
		Me._Klamme_25.TabStop = False
		Me._Klamme_26.BackColor = System.Drawing.Color.Transparent
		Me._Klamme_26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Klamme_26.Cursor = System.Windows.Forms.Cursors.Default
		Me._Klamme_26.Image = CType(resources.GetObject("_Klamme_26.Image"),System.Drawing.Image)
		Me.Klamme.SetIndex(Me._Klamme_26, CType(26,Short))
		Me._Klamme_26.Location = New System.Drawing.Point(424, 120)
		Me._Klamme_26.Name = "_Klamme_26"
		Me._Klamme_26.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_26.TabIndex = 53
		Me._Klamme_26.TabStop = False
		Me._Klamme_27.BackColor = System.Drawing.Color.Transparent
		Me._Klamme_27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Klamme_27.Cursor = System.Windows.Forms.Cursors.Default
		Me._Klamme_27.Image = CType(resources.GetObject("_Klamme_27.Image"),System.Drawing.Image)
		Me.Klamme.SetIndex(Me._Klamme_27, CType(27,Short))
		Me._Klamme_27.Location = New System.Drawing.Point(456, 120)
		Me._Klamme_27.Name = "_Klamme_27"
		Me._Klamme_27.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_27.TabIndex = 54
		Me._Klamme_27.TabStop = False
		Me._Klamme_28.BackColor = System.Drawing.Color.Transparent
		Me._Klamme_28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Klamme_28.Cursor = System.Windows.Forms.Cursors.Default
		Me._Klamme_28.Image = CType(resources.GetObject("_Klamme_28.Image"),System.Drawing.Image)
		Me.Klamme.SetIndex(Me._Klamme_28, CType(28,Short))
		Me._Klamme_28.Location = New System.Drawing.Point(488, 120)
		Me._Klamme_28.Name = "_Klamme_28"
		Me._Klamme_28.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_28.TabIndex = 55
		Me._Klamme_28.TabStop = False
		Me._Klamme_18.BackColor = System.Drawing.Color.Transparent
		Me._Klamme_18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Klamme_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._Klamme_18.Image = CType(resources.GetObject("_Klamme_18.Image"),System.Drawing.Image)
		Me.Klamme.SetIndex(Me._Klamme_18, CType(18,Short))
		Me._Klamme_18.Location = New System.Drawing.Point(0, 120)
		Me._Klamme_18.Name = "_Klamme_18"
		Me._Klamme_18.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_18.TabIndex = 56
		Me._Klamme_18.TabStop = False
		Me._Klamme_17.BackColor = System.Drawing.Color.Transparent
		Me._Klamme_17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Klamme_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._Klamme_17.Image = CType(resources.GetObject("_Klamme_17.Image"),System.Drawing.Image)
		Me.Klamme.SetIndex(Me._Klamme_17, CType(17,Short))
		Me._Klamme_17.Location = New System.Drawing.Point(32, 120)
		Me._Klamme_17.Name = "_Klamme_17"
		Me._Klamme_17.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_17.TabIndex = 57
		Me._Klamme_17.TabStop = False
		Me._Klamme_16.BackColor = System.Drawing.Color.Transparent
		Me._Klamme_16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Klamme_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._Klamme_16.Image = CType(resources.GetObject("_Klamme_16.Image"),System.Drawing.Image)
		Me.Klamme.SetIndex(Me._Klamme_16, CType(16,Short))
		Me._Klamme_16.Location = New System.Drawing.Point(64, 120)
		Me._Klamme_16.Name = "_Klamme_16"
		Me._Klamme_16.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_16.TabIndex = 58
		Me._Klamme_16.TabStop = False
		Me._Klamme_15.BackColor = System.Drawing.Color.Transparent
		Me._Klamme_15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Klamme_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._Klamme_15.Image = CType(resources.GetObject("_Klamme_15.Image"),System.Drawing.Image)
		Me.Klamme.SetIndex(Me._Klamme_15, CType(15,Short))
		Me._Klamme_15.Location = New System.Drawing.Point(96, 120)
		Me._Klamme_15.Name = "_Klamme_15"
		Me._Klamme_15.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_15.TabIndex = 59
		Me._Klamme_15.TabStop = False
		Me._Klamme_14.BackColor = System.Drawing.Color.Transparent
		Me._Klamme_14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Klamme_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._Klamme_14.Image = CType(resources.GetObject("_Klamme_14.Image"),System.Drawing.Image)
		Me.Klamme.SetIndex(Me._Klamme_14, CType(14,Short))
		Me._Klamme_14.Location = New System.Drawing.Point(128, 120)
		Me._Klamme_14.Name = "_Klamme_14"
		Me._Klamme_14.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_14.TabIndex = 60
		Me._Klamme_14.TabStop = False
		Me._Klamme_13.BackColor = System.Drawing.Color.Transparent
		Me._Klamme_13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Klamme_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._Klamme_13.Image = CType(resources.GetObject("_Klamme_13.Image"),System.Drawing.Image)
		Me.Klamme.SetIndex(Me._Klamme_13, CType(13,Short))
		Me._Klamme_13.Location = New System.Drawing.Point(160, 120)
		Me._Klamme_13.Name = "_Klamme_13"
		Me._Klamme_13.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_13.TabIndex = 61
		Me._Klamme_13.TabStop = False
		Me._Klamme_12.BackColor = System.Drawing.Color.Transparent
		Me._Klamme_12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Klamme_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._Klamme_12.Image = CType(resources.GetObject("_Klamme_12.Image"),System.Drawing.Image)
		Me.Klamme.SetIndex(Me._Klamme_12, CType(12,Short))
		Me._Klamme_12.Location = New System.Drawing.Point(192, 120)
		Me._Klamme_12.Name = "_Klamme_12"
		Me._Klamme_12.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_12.TabIndex = 62
		Me._Klamme_12.TabStop = False
		Me._Klamme_11.BackColor = System.Drawing.Color.Transparent
		Me._Klamme_11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Klamme_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._Klamme_11.Image = CType(resources.GetObject("_Klamme_11.Image"),System.Drawing.Image)
		Me.Klamme.SetIndex(Me._Klamme_11, CType(11,Short))
		Me._Klamme_11.Location = New System.Drawing.Point(224, 120)
		Me._Klamme_11.Name = "_Klamme_11"
		Me._Klamme_11.Size = New System.Drawing.Size(32, 32)
		Me._Klamme_11.TabIndex = 63
		Me._Klamme_11.TabStop = False
		Me._Feste_32.BackColor = System.Drawing.Color.Transparent
		Me._Feste_32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_32.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_32.Image = CType(resources.GetObject("_Feste_32.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_32, CType(32,Short))
		Me._Feste_32.Location = New System.Drawing.Point(296, 240)
		Me._Feste_32.Name = "_Feste_32"
		Me._Feste_32.Size = New System.Drawing.Size(32, 32)
		Me._Feste_32.TabIndex = 65
		Me._Feste_32.TabStop = False
		Me._Feste_33.BackColor = System.Drawing.Color.Transparent
		Me._Feste_33.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_33.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_33.Image = CType(resources.GetObject("_Feste_33.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_33, CType(33,Short))
		Me._Feste_33.Location = New System.Drawing.Point(328, 240)
		Me._Feste_33.Name = "_Feste_33"
		Me._Feste_33.Size = New System.Drawing.Size(32, 32)
		Me._Feste_33.TabIndex = 66
		Me._Feste_33.TabStop = False
		Me._Feste_34.BackColor = System.Drawing.Color.Transparent
		Me._Feste_34.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_34.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_34.Image = CType(resources.GetObject("_Feste_34.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_34, CType(34,Short))
		Me._Feste_34.Location = New System.Drawing.Point(360, 240)
		Me._Feste_34.Name = "_Feste_34"
		Me._Feste_34.Size = New System.Drawing.Size(32, 32)
		Me._Feste_34.TabIndex = 67
		Me._Feste_34.TabStop = False
		Me._Feste_35.BackColor = System.Drawing.Color.Transparent
		Me._Feste_35.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_35.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_35.Image = CType(resources.GetObject("_Feste_35.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_35, CType(35,Short))
		Me._Feste_35.Location = New System.Drawing.Point(392, 240)
		Me._Feste_35.Name = "_Feste_35"
		Me._Feste_35.Size = New System.Drawing.Size(32, 32)
		Me._Feste_35.TabIndex = 68
		Me._Feste_35.TabStop = False
		Me._Feste_36.BackColor = System.Drawing.Color.Transparent
		Me._Feste_36.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_36.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_36.Image = CType(resources.GetObject("_Feste_36.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_36, CType(36,Short))
		Me._Feste_36.Location = New System.Drawing.Point(424, 240)
		Me._Feste_36.Name = "_Feste_36"
		Me._Feste_36.Size = New System.Drawing.Size(32, 32)
		Me._Feste_36.TabIndex = 69
		Me._Feste_36.TabStop = False
		Me._Feste_37.BackColor = System.Drawing.Color.Transparent
		Me._Feste_37.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_37.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_37.Image = CType(resources.GetObject("_Feste_37.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_37, CType(37,Short))
		Me._Feste_37.Location = New System.Drawing.Point(456, 240)
		Me._Feste_37.Name = "_Feste_37"
		Me._Feste_37.Size = New System.Drawing.Size(32, 32)
		Me._Feste_37.TabIndex = 70
		Me._Feste_37.TabStop = False
		Me._Feste_38.BackColor = System.Drawing.Color.Transparent
		Me._Feste_38.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_38.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_38.Image = CType(resources.GetObject("_Feste_38.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_38, CType(38,Short))
		Me._Feste_38.Location = New System.Drawing.Point(488, 240)
		Me._Feste_38.Name = "_Feste_38"
		Me._Feste_38.Size = New System.Drawing.Size(32, 32)
		Me._Feste_38.TabIndex = 71
		Me._Feste_38.TabStop = False
		Me._Feste_48.BackColor = System.Drawing.Color.Transparent
		Me._Feste_48.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_48.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_48.Image = CType(resources.GetObject("_Feste_48.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_48, CType(48,Short))
		Me._Feste_48.Location = New System.Drawing.Point(0, 240)
		Me._Feste_48.Name = "_Feste_48"
		Me._Feste_48.Size = New System.Drawing.Size(32, 32)
		Me._Feste_48.TabIndex = 72
		Me._Feste_48.TabStop = False
		Me._Feste_47.BackColor = System.Drawing.Color.Transparent
		Me._Feste_47.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_47.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_47.Image = CType(resources.GetObject("_Feste_47.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_47, CType(47,Short))
		Me._Feste_47.Location = New System.Drawing.Point(32, 240)
		Me._Feste_47.Name = "_Feste_47"
		Me._Feste_47.Size = New System.Drawing.Size(32, 32)
		Me._Feste_47.TabIndex = 73
		Me._Feste_47.TabStop = False
		Me._Feste_46.BackColor = System.Drawing.Color.Transparent
		Me._Feste_46.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_46.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_46.Image = CType(resources.GetObject("_Feste_46.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_46, CType(46,Short))
		Me._Feste_46.Location = New System.Drawing.Point(64, 240)
		Me._Feste_46.Name = "_Feste_46"
		Me._Feste_46.Size = New System.Drawing.Size(32, 32)
		Me._Feste_46.TabIndex = 74
		Me._Feste_46.TabStop = False
		Me._Feste_45.BackColor = System.Drawing.Color.Transparent
		Me._Feste_45.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_45.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_45.Image = CType(resources.GetObject("_Feste_45.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_45, CType(45,Short))
		Me._Feste_45.Location = New System.Drawing.Point(96, 240)
		Me._Feste_45.Name = "_Feste_45"
		Me._Feste_45.Size = New System.Drawing.Size(32, 32)
		Me._Feste_45.TabIndex = 75
		Me._Feste_45.TabStop = False
		Me._Feste_44.BackColor = System.Drawing.Color.Transparent
		Me._Feste_44.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_44.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_44.Image = CType(resources.GetObject("_Feste_44.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_44, CType(44,Short))
		Me._Feste_44.Location = New System.Drawing.Point(128, 240)
		Me._Feste_44.Name = "_Feste_44"
		Me._Feste_44.Size = New System.Drawing.Size(32, 32)
		Me._Feste_44.TabIndex = 76
		Me._Feste_44.TabStop = False
		Me._Feste_43.BackColor = System.Drawing.Color.Transparent
		Me._Feste_43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_43.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_43.Image = CType(resources.GetObject("_Feste_43.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_43, CType(43,Short))
		Me._Feste_43.Location = New System.Drawing.Point(160, 240)
		Me._Feste_43.Name = "_Feste_43"
		Me._Feste_43.Size = New System.Drawing.Size(32, 32)
		Me._Feste_43.TabIndex = 77
		Me._Feste_43.TabStop = False
		Me._Feste_42.BackColor = System.Drawing.Color.Transparent
		Me._Feste_42.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_42.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_42.Image = CType(resources.GetObject("_Feste_42.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_42, CType(42,Short))
		Me._Feste_42.Location = New System.Drawing.Point(192, 240)
		Me._Feste_42.Name = "_Feste_42"
		Me._Feste_42.Size = New System.Drawing.Size(32, 32)
		Me._Feste_42.TabIndex = 78
		Me._Feste_42.TabStop = False
		Me._Feste_41.BackColor = System.Drawing.Color.Transparent
		Me._Feste_41.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_41.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_41.Image = CType(resources.GetObject("_Feste_41.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_41, CType(41,Short))
		Me._Feste_41.Location = New System.Drawing.Point(224, 240)
		Me._Feste_41.Name = "_Feste_41"
		Me._Feste_41.Size = New System.Drawing.Size(32, 32)
		Me._Feste_41.TabIndex = 79
		Me._Feste_41.TabStop = False
		Me._Feste_21.BackColor = System.Drawing.Color.Transparent
		Me._Feste_21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_21.Image = CType(resources.GetObject("_Feste_21.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_21, CType(21,Short))
		Me._Feste_21.Location = New System.Drawing.Point(264, 200)
		Me._Feste_21.Name = "_Feste_21"
		Me._Feste_21.Size = New System.Drawing.Size(32, 32)
		Me._Feste_21.TabIndex = 80
		Me._Feste_21.TabStop = False
		Me._Feste_22.BackColor = System.Drawing.Color.Transparent
		Me._Feste_22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_22.Image = CType(resources.GetObject("_Feste_22.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_22, CType(22,Short))
		Me._Feste_22.Location = New System.Drawing.Point(296, 200)
		Me._Feste_22.Name = "_Feste_22"
		Me._Feste_22.Size = New System.Drawing.Size(32, 32)
		Me._Feste_22.TabIndex = 81
		Me._Feste_22.TabStop = False
		Me._Feste_23.BackColor = System.Drawing.Color.Transparent
		Me._Feste_23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_23.Image = CType(resources.GetObject("_Feste_23.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_23, CType(23,Short))
		Me._Feste_23.Location = New System.Drawing.Point(328, 200)
		Me._Feste_23.Name = "_Feste_23"
		Me._Feste_23.Size = New System.Drawing.Size(32, 32)
		Me._Feste_23.TabIndex = 82
		Me._Feste_23.TabStop = False
		Me._Feste_24.BackColor = System.Drawing.Color.Transparent
		Me._Feste_24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_24.Image = CType(resources.GetObject("_Feste_24.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_24, CType(24,Short))
		Me._Feste_24.Location = New System.Drawing.Point(360, 200)
		Me._Feste_24.Name = "_Feste_24"
		Me._Feste_24.Size = New System.Drawing.Size(32, 32)
		Me._Feste_24.TabIndex = 83
		Me._Feste_24.TabStop = False
		Me._Feste_25.BackColor = System.Drawing.Color.Transparent
		Me._Feste_25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_25.Image = CType(resources.GetObject("_Feste_25.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_25, CType(25,Short))
		Me._Feste_25.Location = New System.Drawing.Point(392, 200)
		Me._Feste_25.Name = "_Feste_25"
		Me._Feste_25.Size = New System.Drawing.Size(32, 32)
		Me._Feste_25.TabIndex = 84
		Me._Feste_25.TabStop = False
		Me._Feste_26.BackColor = System.Drawing.Color.Transparent
		Me._Feste_26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_26.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_26.Image = CType(resources.GetObject("_Feste_26.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_26, CType(26,Short))
		Me._Feste_26.Location = New System.Drawing.Point(424, 200)
		Me._Feste_26.Name = "_Feste_26"
		Me._Feste_26.Size = New System.Drawing.Size(32, 32)
		Me._Feste_26.TabIndex = 85
		Me._Feste_26.TabStop = False
		Me._Feste_27.BackColor = System.Drawing.Color.Transparent
		Me._Feste_27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_27.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_27.Image = CType(resources.GetObject("_Feste_27.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_27, CType(27,Short))
		Me._Feste_27.Location = New System.Drawing.Point(456, 200)
		Me._Feste_27.Name = "_Feste_27"
		Me._Feste_27.Size = New System.Drawing.Size(32, 32)
		Me._Feste_27.TabIndex = 86
		Me._Feste_27.TabStop = False
		Me._Feste_28.BackColor = System.Drawing.Color.Transparent
		Me._Feste_28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_28.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_28.Image = CType(resources.GetObject("_Feste_28.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_28, CType(28,Short))
		Me._Feste_28.Location = New System.Drawing.Point(488, 200)
		Me._Feste_28.Name = "_Feste_28"
		Me._Feste_28.Size = New System.Drawing.Size(32, 32)
		Me._Feste_28.TabIndex = 87
		Me._Feste_28.TabStop = False
		Me._Feste_18.BackColor = System.Drawing.Color.Transparent
		Me._Feste_18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_18.Image = CType(resources.GetObject("_Feste_18.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_18, CType(18,Short))
		Me._Feste_18.Location = New System.Drawing.Point(0, 200)
		Me._Feste_18.Name = "_Feste_18"
		Me._Feste_18.Size = New System.Drawing.Size(32, 32)
		Me._Feste_18.TabIndex = 88
		Me._Feste_18.TabStop = False
		Me._Feste_17.BackColor = System.Drawing.Color.Transparent
		Me._Feste_17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_17.Image = CType(resources.GetObject("_Feste_17.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_17, CType(17,Short))
		Me._Feste_17.Location = New System.Drawing.Point(32, 200)
		Me._Feste_17.Name = "_Feste_17"
		Me._Feste_17.Size = New System.Drawing.Size(32, 32)
		Me._Feste_17.TabIndex = 89
		Me._Feste_17.TabStop = False
		Me._Feste_16.BackColor = System.Drawing.Color.Transparent
		Me._Feste_16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_16.Image = CType(resources.GetObject("_Feste_16.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_16, CType(16,Short))
		Me._Feste_16.Location = New System.Drawing.Point(64, 200)
		Me._Feste_16.Name = "_Feste_16"
		Me._Feste_16.Size = New System.Drawing.Size(32, 32)
		Me._Feste_16.TabIndex = 90
		Me._Feste_16.TabStop = False
		Me._Feste_15.BackColor = System.Drawing.Color.Transparent
		Me._Feste_15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_15.Image = CType(resources.GetObject("_Feste_15.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_15, CType(15,Short))
		Me._Feste_15.Location = New System.Drawing.Point(96, 200)
		Me._Feste_15.Name = "_Feste_15"
		Me._Feste_15.Size = New System.Drawing.Size(32, 32)
		Me._Feste_15.TabIndex = 91
		Me._Feste_15.TabStop = False
		Me._Feste_14.BackColor = System.Drawing.Color.Transparent
		Me._Feste_14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_14.Image = CType(resources.GetObject("_Feste_14.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_14, CType(14,Short))
		Me._Feste_14.Location = New System.Drawing.Point(128, 200)
		Me._Feste_14.Name = "_Feste_14"
		Me._Feste_14.Size = New System.Drawing.Size(32, 32)
		Me._Feste_14.TabIndex = 92
		Me._Feste_14.TabStop = False
		Me._Feste_13.BackColor = System.Drawing.Color.Transparent
		Me._Feste_13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_13.Image = CType(resources.GetObject("_Feste_13.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_13, CType(13,Short))
		Me._Feste_13.Location = New System.Drawing.Point(160, 200)
		Me._Feste_13.Name = "_Feste_13"
		Me._Feste_13.Size = New System.Drawing.Size(32, 32)
		Me._Feste_13.TabIndex = 93
		Me._Feste_13.TabStop = False
		Me._Feste_12.BackColor = System.Drawing.Color.Transparent
		Me._Feste_12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_12.Image = CType(resources.GetObject("_Feste_12.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_12, CType(12,Short))
		Me._Feste_12.Location = New System.Drawing.Point(192, 200)
		Me._Feste_12.Name = "_Feste_12"
		Me._Feste_12.Size = New System.Drawing.Size(32, 32)
		Me._Feste_12.TabIndex = 94
		Me._Feste_12.TabStop = False
		Me._Feste_11.BackColor = System.Drawing.Color.Transparent
		Me._Feste_11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Feste_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._Feste_11.Image = CType(resources.GetObject("_Feste_11.Image"),System.Drawing.Image)
		Me.Feste.SetIndex(Me._Feste_11, CType(11,Short))
		Me._Feste_11.Location = New System.Drawing.Point(224, 200)
		Me._Feste_11.Name = "_Feste_11"
		Me._Feste_11.Size = New System.Drawing.Size(32, 32)
		Me._Feste_11.TabIndex = 95
		Me._Feste_11.TabStop = False
		Me._Impl_31.BackColor = System.Drawing.Color.Transparent
		Me._Impl_31.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_31.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_31.Image = CType(resources.GetObject("_Impl_31.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_31, CType(31,Short))
		Me._Impl_31.Location = New System.Drawing.Point(264, 320)
		Me._Impl_31.Name = "_Impl_31"
		Me._Impl_31.Size = New System.Drawing.Size(32, 32)
		Me._Impl_31.TabIndex = 96
		Me._Impl_31.TabStop = False
		Me._Impl_32.BackColor = System.Drawing.Color.Transparent
		Me._Impl_32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_32.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_32.Image = CType(resources.GetObject("_Impl_32.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_32, CType(32,Short))
		Me._Impl_32.Location = New System.Drawing.Point(296, 320)
		Me._Impl_32.Name = "_Impl_32"
		Me._Impl_32.Size = New System.Drawing.Size(32, 32)
		Me._Impl_32.TabIndex = 97
		Me._Impl_32.TabStop = False
		Me._Impl_33.BackColor = System.Drawing.Color.Transparent
		Me._Impl_33.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_33.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_33.Image = CType(resources.GetObject("_Impl_33.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_33, CType(33,Short))
		Me._Impl_33.Location = New System.Drawing.Point(328, 320)
		Me._Impl_33.Name = "_Impl_33"
		Me._Impl_33.Size = New System.Drawing.Size(32, 32)
		Me._Impl_33.TabIndex = 98
		Me._Impl_33.TabStop = False
		Me._Impl_34.BackColor = System.Drawing.Color.Transparent
		Me._Impl_34.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_34.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_34.Image = CType(resources.GetObject("_Impl_34.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_34, CType(34,Short))
		Me._Impl_34.Location = New System.Drawing.Point(360, 320)
		Me._Impl_34.Name = "_Impl_34"
		Me._Impl_34.Size = New System.Drawing.Size(32, 32)
		Me._Impl_34.TabIndex = 99
		Me._Impl_34.TabStop = False
		Me._Impl_35.BackColor = System.Drawing.Color.Transparent
		Me._Impl_35.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_35.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_35.Image = CType(resources.GetObject("_Impl_35.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_35, CType(35,Short))
		Me._Impl_35.Location = New System.Drawing.Point(392, 320)
		Me._Impl_35.Name = "_Impl_35"
		Me._Impl_35.Size = New System.Drawing.Size(32, 32)
		Me._Impl_35.TabIndex = 100
		Me._Impl_35.TabStop = False
		Me._Impl_36.BackColor = System.Drawing.Color.Transparent
		Me._Impl_36.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_36.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_36.Image = CType(resources.GetObject("_Impl_36.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_36, CType(36,Short))
		Me._Impl_36.Location = New System.Drawing.Point(424, 320)
		Me._Impl_36.Name = "_Impl_36"
		Me._Impl_36.Size = New System.Drawing.Size(32, 32)
		Me._Impl_36.TabIndex = 101
		Me._Impl_36.TabStop = False
		Me._Impl_37.BackColor = System.Drawing.Color.Transparent
		Me._Impl_37.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_37.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_37.Image = CType(resources.GetObject("_Impl_37.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_37, CType(37,Short))
		Me._Impl_37.Location = New System.Drawing.Point(456, 320)
		Me._Impl_37.Name = "_Impl_37"
		Me._Impl_37.Size = New System.Drawing.Size(32, 32)
		Me._Impl_37.TabIndex = 102
		Me._Impl_37.TabStop = False
		Me._Impl_38.BackColor = System.Drawing.Color.Transparent
		Me._Impl_38.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_38.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_38.Image = CType(resources.GetObject("_Impl_38.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_38, CType(38,Short))
		Me._Impl_38.Location = New System.Drawing.Point(488, 320)
		Me._Impl_38.Name = "_Impl_38"
		Me._Impl_38.Size = New System.Drawing.Size(32, 32)
		Me._Impl_38.TabIndex = 103
		Me._Impl_38.TabStop = False
		Me._Impl_48.BackColor = System.Drawing.Color.Transparent
		Me._Impl_48.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_48.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_48.Image = CType(resources.GetObject("_Impl_48.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_48, CType(48,Short))
		Me._Impl_48.Location = New System.Drawing.Point(0, 320)
		Me._Impl_48.Name = "_Impl_48"
		Me._Impl_48.Size = New System.Drawing.Size(32, 32)
		Me._Impl_48.TabIndex = 104
		Me._Impl_48.TabStop = False
		Me._Impl_47.BackColor = System.Drawing.Color.Transparent
		Me._Impl_47.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_47.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_47.Image = CType(resources.GetObject("_Impl_47.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_47, CType(47,Short))
		Me._Impl_47.Location = New System.Drawing.Point(32, 320)
		Me._Impl_47.Name = "_Impl_47"
		Me._Impl_47.Size = New System.Drawing.Size(32, 32)
		Me._Impl_47.TabIndex = 105
		Me._Impl_47.TabStop = False
		Me._Impl_46.BackColor = System.Drawing.Color.Transparent
		Me._Impl_46.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_46.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_46.Image = CType(resources.GetObject("_Impl_46.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_46, CType(46,Short))
		Me._Impl_46.Location = New System.Drawing.Point(64, 320)
		Me._Impl_46.Name = "_Impl_46"
		Me._Impl_46.Size = New System.Drawing.Size(32, 32)
		Me._Impl_46.TabIndex = 106
		Me._Impl_46.TabStop = False
		Me._Impl_45.BackColor = System.Drawing.Color.Transparent
		Me._Impl_45.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_45.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_45.Image = CType(resources.GetObject("_Impl_45.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_45, CType(45,Short))
		Me._Impl_45.Location = New System.Drawing.Point(96, 320)
		Me._Impl_45.Name = "_Impl_45"
		Me._Impl_45.Size = New System.Drawing.Size(32, 32)
		Me._Impl_45.TabIndex = 107
		Me._Impl_45.TabStop = False
		Me._Impl_44.BackColor = System.Drawing.Color.Transparent
		Me._Impl_44.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_44.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_44.Image = CType(resources.GetObject("_Impl_44.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_44, CType(44,Short))
		Me._Impl_44.Location = New System.Drawing.Point(128, 320)
		Me._Impl_44.Name = "_Impl_44"
		Me._Impl_44.Size = New System.Drawing.Size(32, 32)
		Me._Impl_44.TabIndex = 108
		Me._Impl_44.TabStop = False
		Me._Impl_43.BackColor = System.Drawing.Color.Transparent
		Me._Impl_43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_43.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_43.Image = CType(resources.GetObject("_Impl_43.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_43, CType(43,Short))
		Me._Impl_43.Location = New System.Drawing.Point(160, 320)
		Me._Impl_43.Name = "_Impl_43"
		Me._Impl_43.Size = New System.Drawing.Size(32, 32)
		Me._Impl_43.TabIndex = 109
		Me._Impl_43.TabStop = False
		Me._Impl_42.BackColor = System.Drawing.Color.Transparent
		Me._Impl_42.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_42.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_42.Image = CType(resources.GetObject("_Impl_42.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_42, CType(42,Short))
		Me._Impl_42.Location = New System.Drawing.Point(192, 320)
		Me._Impl_42.Name = "_Impl_42"
		Me._Impl_42.Size = New System.Drawing.Size(32, 32)
		Me._Impl_42.TabIndex = 110
		Me._Impl_42.TabStop = False
		Me._Impl_41.BackColor = System.Drawing.Color.Transparent
		Me._Impl_41.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_41.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_41.Image = CType(resources.GetObject("_Impl_41.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_41, CType(41,Short))
		Me._Impl_41.Location = New System.Drawing.Point(224, 320)
		Me._Impl_41.Name = "_Impl_41"
		Me._Impl_41.Size = New System.Drawing.Size(32, 32)
		Me._Impl_41.TabIndex = 111
		Me._Impl_41.TabStop = False
		Me._Impl_21.BackColor = System.Drawing.Color.Transparent
		Me._Impl_21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_21.Image = CType(resources.GetObject("_Impl_21.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_21, CType(21,Short))
		Me._Impl_21.Location = New System.Drawing.Point(264, 280)
		Me._Impl_21.Name = "_Impl_21"
		Me._Impl_21.Size = New System.Drawing.Size(32, 32)
		Me._Impl_21.TabIndex = 112
		Me._Impl_21.TabStop = False
		Me._Impl_22.BackColor = System.Drawing.Color.Transparent
		Me._Impl_22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_22.Image = CType(resources.GetObject("_Impl_22.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_22, CType(22,Short))
		Me._Impl_22.Location = New System.Drawing.Point(296, 280)
		Me._Impl_22.Name = "_Impl_22"
		Me._Impl_22.Size = New System.Drawing.Size(32, 32)
		Me._Impl_22.TabIndex = 113
		Me._Impl_22.TabStop = False
		Me._Impl_23.BackColor = System.Drawing.Color.Transparent
		Me._Impl_23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_23.Image = CType(resources.GetObject("_Impl_23.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_23, CType(23,Short))
		Me._Impl_23.Location = New System.Drawing.Point(328, 280)
		Me._Impl_23.Name = "_Impl_23"
		Me._Impl_23.Size = New System.Drawing.Size(32, 32)
		Me._Impl_23.TabIndex = 114
		Me._Impl_23.TabStop = False
		Me._Impl_24.BackColor = System.Drawing.Color.Transparent
		Me._Impl_24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_24.Image = CType(resources.GetObject("_Impl_24.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_24, CType(24,Short))
		Me._Impl_24.Location = New System.Drawing.Point(360, 280)
		Me._Impl_24.Name = "_Impl_24"
		Me._Impl_24.Size = New System.Drawing.Size(32, 32)
		Me._Impl_24.TabIndex = 115
		Me._Impl_24.TabStop = False
		Me._Impl_25.BackColor = System.Drawing.Color.Transparent
		Me._Impl_25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me._Impl_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._Impl_25.Image = CType(resources.GetObject("_Impl_25.Image"),System.Drawing.Image)
		Me.Impl.SetIndex(Me._Impl_25, CType(25,Short))
		Me._Impl_25.Location = New System.Drawing.Point(392, 280)
		Me._Impl_25.Name = "_Impl_25"
		Me._Impl_25.Size = New System.Drawing.Size(32, 32)
	End Sub
End Class
