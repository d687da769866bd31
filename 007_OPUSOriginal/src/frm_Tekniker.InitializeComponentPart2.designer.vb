Partial Friend Class frm_Tekniker
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Tekniker))
        Me._optValg_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optValg.SetIndex(Me._optValg_0, CType(0, Short))
        Me._optValg_0.Location = New System.Drawing.Point(568, 0)
        Me._optValg_0.Name = "_optValg_0"
        Me._optValg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optValg_0.Size = New System.Drawing.Size(81, 17)
        Me._optValg_0.TabIndex = 1
        Me._optValg_0.TabStop = True
        Me._optValg_0.Text = "PG-Ce"
        Me._optValg_0.UseVisualStyleBackColor = False
        Me.txtAvtrykk.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtAvtrykk, True)
        Me.txtAvtrykk.BackColor = System.Drawing.SystemColors.Window
        Me.txtAvtrykk.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtAvtrykk, OPUS.UI.General.FieldType.Selection)
        Me.txtAvtrykk.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAvtrykk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAvtrykk.Location = New System.Drawing.Point(720, 443)
        Me.txtAvtrykk.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me.txtAvtrykk, 0)
        Me.ErrorProvider.SetMinSize(Me.txtAvtrykk, 0)
        Me.txtAvtrykk.Name = "txtAvtrykk"
        Me.txtAvtrykk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAvtrykk.Size = New System.Drawing.Size(25, 20)
        Me.txtAvtrykk.TabIndex = 56
        Me.txtAvtrykk.Text = "0"
        Me.txtKommentar.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtKommentar, True)
        Me.txtKommentar.BackColor = System.Drawing.SystemColors.Window
        Me.txtKommentar.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtKommentar, OPUS.UI.General.FieldType.Selection)
        Me.txtKommentar.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKommentar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKommentar.Location = New System.Drawing.Point(280, 378)
        Me.txtKommentar.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtKommentar, 0)
        Me.ErrorProvider.SetMinSize(Me.txtKommentar, 0)
        Me.txtKommentar.Multiline = True
        Me.txtKommentar.Name = "txtKommentar"
        Me.txtKommentar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKommentar.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtKommentar.Size = New System.Drawing.Size(281, 57)
        Me.txtKommentar.TabIndex = 30
        Me.txtVedlegg.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtVedlegg, True)
        Me.txtVedlegg.BackColor = System.Drawing.SystemColors.Window
        Me.txtVedlegg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtVedlegg, OPUS.UI.General.FieldType.Selection)
        Me.txtVedlegg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVedlegg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVedlegg.Location = New System.Drawing.Point(8, 378)
        Me.txtVedlegg.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtVedlegg, 0)
        Me.ErrorProvider.SetMinSize(Me.txtVedlegg, 0)
        Me.txtVedlegg.Multiline = True
        Me.txtVedlegg.Name = "txtVedlegg"
        Me.txtVedlegg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVedlegg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtVedlegg.Size = New System.Drawing.Size(265, 57)
        Me.txtVedlegg.TabIndex = 28
        Me.txtFarge.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtFarge, True)
        Me.txtFarge.BackColor = System.Drawing.SystemColors.Window
        Me.txtFarge.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtFarge, OPUS.UI.General.FieldType.Selection)
        Me.txtFarge.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFarge.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFarge.Location = New System.Drawing.Point(200, 288)
        Me.txtFarge.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtFarge, 0)
        Me.ErrorProvider.SetMinSize(Me.txtFarge, 0)
        Me.txtFarge.Multiline = True
        Me.txtFarge.Name = "txtFarge"
        Me.txtFarge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFarge.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFarge.Size = New System.Drawing.Size(217, 65)
        Me.txtFarge.TabIndex = 26
        Me.txtArbeid.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtArbeid, True)
        Me.txtArbeid.BackColor = System.Drawing.SystemColors.Window
        Me.txtArbeid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtArbeid, OPUS.UI.General.FieldType.Selection)
        Me.txtArbeid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArbeid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArbeid.Location = New System.Drawing.Point(8, 288)
        Me.txtArbeid.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtArbeid, 0)
        Me.ErrorProvider.SetMinSize(Me.txtArbeid, 0)
        Me.txtArbeid.Multiline = True
        Me.txtArbeid.Name = "txtArbeid"
        Me.txtArbeid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArbeid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtArbeid.Size = New System.Drawing.Size(185, 65)
        Me.txtArbeid.TabIndex = 24
        Me.SSTab.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.SSTab.Controls.Add(Me._SSTab_TabPage0)
        Me.SSTab.Controls.Add(Me._SSTab_TabPage1)
        Me.SSTab.Controls.Add(Me._SSTab_TabPage2)
        Me.SSTab.Controls.Add(Me._SSTab_TabPage3)
        Me.SSTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab.Location = New System.Drawing.Point(24, 560)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 0
        Me.SSTab.Size = New System.Drawing.Size(361, 137)
        Me.SSTab.TabIndex = 108
        Me.SSTab.Visible = False
        Me._SSTab_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab_TabPage0.Name = "_SSTab_TabPage0"
        Me._SSTab_TabPage0.Size = New System.Drawing.Size(353, 111)
        Me._SSTab_TabPage0.TabIndex = 0
        Me._SSTab_TabPage0.Text = "Arbeidets art"
        Me._SSTab_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab_TabPage1.Name = "_SSTab_TabPage1"
        Me._SSTab_TabPage1.Size = New System.Drawing.Size(353, 111)
        Me._SSTab_TabPage1.TabIndex = 1
        Me._SSTab_TabPage1.Text = "Kommentarer"
        Me._SSTab_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab_TabPage2.Name = "_SSTab_TabPage2"
        Me._SSTab_TabPage2.Size = New System.Drawing.Size(353, 111)
        Me._SSTab_TabPage2.TabIndex = 2
        Me._SSTab_TabPage2.Text = "Farge"
        Me._SSTab_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._SSTab_TabPage3.Name = "_SSTab_TabPage3"
        Me._SSTab_TabPage3.Size = New System.Drawing.Size(353, 111)
        Me._SSTab_TabPage3.TabIndex = 3
        Me._SSTab_TabPage3.Text = "Vedlegg"
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.Cursor = System.Windows.Forms.Cursors.Default
        Me.List1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List1.ItemHeight = 14
        Me.List1.Location = New System.Drawing.Point(456, 560)
        Me.List1.Name = "List1"
        Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List1.Size = New System.Drawing.Size(185, 116)
        Me.List1.TabIndex = 107
        Me.List1.Visible = False
        Me.chkBitt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBitt.DockingControl = Nothing
        Me.chkBitt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBitt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBitt.Location = New System.Drawing.Point(576, 380)
        Me.chkBitt.Name = "chkBitt"
        Me.chkBitt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBitt.Size = New System.Drawing.Size(177, 17)
        Me.chkBitt.TabIndex = 49
        Me.chkBitt.Text = "Bittindeks"
        Me.chkBitt.UseVisualStyleBackColor = False
        Me.chkFoto.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFoto.DockingControl = Nothing
        Me.chkFoto.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFoto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFoto.Location = New System.Drawing.Point(576, 396)
        Me.chkFoto.Name = "chkFoto"
        Me.chkFoto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFoto.Size = New System.Drawing.Size(177, 17)
        Me.chkFoto.TabIndex = 50
        Me.chkFoto.Text = "Foto"
        Me.chkFoto.UseVisualStyleBackColor = False
        Me.txtRontgen.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtRontgen, True)
        Me.txtRontgen.BackColor = System.Drawing.SystemColors.Window
        Me.txtRontgen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtRontgen, OPUS.UI.General.FieldType.Selection)
        Me.txtRontgen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRontgen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRontgen.Location = New System.Drawing.Point(720, 426)
        Me.txtRontgen.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me.txtRontgen, 0)
        Me.ErrorProvider.SetMinSize(Me.txtRontgen, 0)
        Me.txtRontgen.Name = "txtRontgen"
        Me.txtRontgen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRontgen.Size = New System.Drawing.Size(25, 20)
        Me.txtRontgen.TabIndex = 55
        Me.txtRontgen.Text = "0"
        Me.txtModeller.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtModeller, True)
        Me.txtModeller.BackColor = System.Drawing.SystemColors.Window
        Me.txtModeller.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtModeller, OPUS.UI.General.FieldType.Selection)
        Me.txtModeller.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModeller.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtModeller.Location = New System.Drawing.Point(720, 410)
        Me.txtModeller.MaxLength = 2
        Me.ErrorProvider.SetMaxSize(Me.txtModeller, 0)
        Me.ErrorProvider.SetMinSize(Me.txtModeller, 0)
        Me.txtModeller.Name = "txtModeller"
        Me.txtModeller.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtModeller.Size = New System.Drawing.Size(25, 20)
        Me.txtModeller.TabIndex = 54
        Me.txtModeller.Text = "0"
        Me.Picture1.BackColor = System.Drawing.Color.White
        Me.Picture1.Controls.Add(Me._Feste_31)
        Me.Picture1.Controls.Add(Me._Tann_31)
        Me.Picture1.Controls.Add(Me._Tann_32)
        Me.Picture1.Controls.Add(Me._Tann_33)
        Me.Picture1.Controls.Add(Me._Tann_34)
        Me.Picture1.Controls.Add(Me._Tann_35)
        Me.Picture1.Controls.Add(Me._Tann_36)
        Me.Picture1.Controls.Add(Me._Tann_37)
        Me.Picture1.Controls.Add(Me._Tann_38)
        Me.Picture1.Controls.Add(Me._Tann_48)
        Me.Picture1.Controls.Add(Me._Tann_47)
        Me.Picture1.Controls.Add(Me._Tann_46)
        Me.Picture1.Controls.Add(Me._Tann_45)
        Me.Picture1.Controls.Add(Me._Tann_44)
        Me.Picture1.Controls.Add(Me._Tann_43)
        Me.Picture1.Controls.Add(Me._Tann_42)
        Me.Picture1.Controls.Add(Me._Tann_41)
        Me.Picture1.Controls.Add(Me._Tann_21)
        Me.Picture1.Controls.Add(Me._Tann_22)
        Me.Picture1.Controls.Add(Me._Tann_23)
        Me.Picture1.Controls.Add(Me._Tann_24)
        Me.Picture1.Controls.Add(Me._Tann_25)
        Me.Picture1.Controls.Add(Me._Tann_26)
        Me.Picture1.Controls.Add(Me._Tann_27)
        Me.Picture1.Controls.Add(Me._Tann_28)
        Me.Picture1.Controls.Add(Me._Tann_18)
        Me.Picture1.Controls.Add(Me._Tann_17)
        Me.Picture1.Controls.Add(Me._Tann_16)
        Me.Picture1.Controls.Add(Me._Tann_15)
        Me.Picture1.Controls.Add(Me._Tann_14)
        Me.Picture1.Controls.Add(Me._Tann_13)
        Me.Picture1.Controls.Add(Me._Tann_12)
        Me.Picture1.Controls.Add(Me._Tann_11)
        Me.Picture1.Controls.Add(Me._lblTann_38)
        Me.Picture1.Controls.Add(Me._lblTann_37)
        Me.Picture1.Controls.Add(Me._lblTann_36)
        Me.Picture1.Controls.Add(Me._lblTann_35)
        Me.Picture1.Controls.Add(Me._lblTann_34)
        Me.Picture1.Controls.Add(Me._lblTann_33)
        Me.Picture1.Controls.Add(Me._lblTann_32)
        Me.Picture1.Controls.Add(Me._lblTann_31)
        Me.Picture1.Controls.Add(Me._lblTann_41)
        Me.Picture1.Controls.Add(Me._lblTann_42)
        Me.Picture1.Controls.Add(Me._lblTann_43)
        Me.Picture1.Controls.Add(Me._lblTann_44)
        Me.Picture1.Controls.Add(Me._lblTann_45)
        Me.Picture1.Controls.Add(Me._lblTann_46)
        Me.Picture1.Controls.Add(Me._lblTann_47)
        Me.Picture1.Controls.Add(Me._lblTann_48)
        Me.Picture1.Controls.Add(Me._lblTann_28)
        Me.Picture1.Controls.Add(Me._lblTann_27)
        Me.Picture1.Controls.Add(Me._lblTann_26)
        Me.Picture1.Controls.Add(Me._lblTann_25)
        Me.Picture1.Controls.Add(Me._lblTann_24)
        Me.Picture1.Controls.Add(Me._lblTann_23)
        Me.Picture1.Controls.Add(Me._lblTann_22)
        Me.Picture1.Controls.Add(Me._lblTann_21)
        Me.Picture1.Controls.Add(Me._lblTann_11)
        Me.Picture1.Controls.Add(Me._lblTann_12)
        Me.Picture1.Controls.Add(Me._lblTann_13)
        Me.Picture1.Controls.Add(Me._lblTann_14)
        Me.Picture1.Controls.Add(Me._lblTann_15)
        Me.Picture1.Controls.Add(Me._lblTann_16)
        Me.Picture1.Controls.Add(Me._lblTann_17)
        Me.Picture1.Controls.Add(Me._lblTann_18)
        Me.Picture1.Controls.Add(Me._Klamme_31)
        Me.Picture1.Controls.Add(Me._Klamme_32)
        Me.Picture1.Controls.Add(Me._Klamme_33)
        Me.Picture1.Controls.Add(Me._Klamme_34)
        Me.Picture1.Controls.Add(Me._Klamme_35)
        Me.Picture1.Controls.Add(Me._Klamme_36)
        Me.Picture1.Controls.Add(Me._Klamme_37)
        Me.Picture1.Controls.Add(Me._Klamme_38)
        Me.Picture1.Controls.Add(Me._Klamme_48)
        Me.Picture1.Controls.Add(Me._Klamme_47)
        Me.Picture1.Controls.Add(Me._Klamme_46)
        Me.Picture1.Controls.Add(Me._Klamme_45)
        Me.Picture1.Controls.Add(Me._Klamme_44)
        Me.Picture1.Controls.Add(Me._Klamme_43)
        Me.Picture1.Controls.Add(Me._Klamme_42)
        Me.Picture1.Controls.Add(Me._Klamme_41)
        Me.Picture1.Controls.Add(Me._Klamme_21)
        Me.Picture1.Controls.Add(Me._Klamme_22)
        Me.Picture1.Controls.Add(Me._Klamme_23)
        Me.Picture1.Controls.Add(Me._Klamme_24)
        Me.Picture1.Controls.Add(Me._Klamme_25)
        Me.Picture1.Controls.Add(Me._Klamme_26)
        Me.Picture1.Controls.Add(Me._Klamme_27)
        Me.Picture1.Controls.Add(Me._Klamme_28)
        Me.Picture1.Controls.Add(Me._Klamme_18)
        Me.Picture1.Controls.Add(Me._Klamme_17)
        Me.Picture1.Controls.Add(Me._Klamme_16)
        Me.Picture1.Controls.Add(Me._Klamme_15)
        Me.Picture1.Controls.Add(Me._Klamme_14)
        Me.Picture1.Controls.Add(Me._Klamme_13)
        Me.Picture1.Controls.Add(Me._Klamme_12)
        Me.Picture1.Controls.Add(Me._Klamme_11)
        Me.Picture1.Controls.Add(Me._Feste_32)
        Me.Picture1.Controls.Add(Me._Feste_33)
        Me.Picture1.Controls.Add(Me._Feste_34)
        Me.Picture1.Controls.Add(Me._Feste_35)
        Me.Picture1.Controls.Add(Me._Feste_36)
        Me.Picture1.Controls.Add(Me._Feste_37)
        Me.Picture1.Controls.Add(Me._Feste_38)
        Me.Picture1.Controls.Add(Me._Feste_48)
        Me.Picture1.Controls.Add(Me._Feste_47)
        Me.Picture1.Controls.Add(Me._Feste_46)
        Me.Picture1.Controls.Add(Me._Feste_45)
        Me.Picture1.Controls.Add(Me._Feste_44)
        Me.Picture1.Controls.Add(Me._Feste_43)
        Me.Picture1.Controls.Add(Me._Feste_42)
        Me.Picture1.Controls.Add(Me._Feste_41)
        Me.Picture1.Controls.Add(Me._Feste_21)
        Me.Picture1.Controls.Add(Me._Feste_22)
        Me.Picture1.Controls.Add(Me._Feste_23)
        Me.Picture1.Controls.Add(Me._Feste_24)
        Me.Picture1.Controls.Add(Me._Feste_25)
        Me.Picture1.Controls.Add(Me._Feste_26)
        Me.Picture1.Controls.Add(Me._Feste_27)
        Me.Picture1.Controls.Add(Me._Feste_28)
        Me.Picture1.Controls.Add(Me._Feste_18)
        Me.Picture1.Controls.Add(Me._Feste_17)
        Me.Picture1.Controls.Add(Me._Feste_16)
        Me.Picture1.Controls.Add(Me._Feste_15)
        Me.Picture1.Controls.Add(Me._Feste_14)
        Me.Picture1.Controls.Add(Me._Feste_13)
        Me.Picture1.Controls.Add(Me._Feste_12)
        Me.Picture1.Controls.Add(Me._Feste_11)
        Me.Picture1.Controls.Add(Me._Impl_31)
        Me.Picture1.Controls.Add(Me._Impl_32)
        Me.Picture1.Controls.Add(Me._Impl_33)
        Me.Picture1.Controls.Add(Me._Impl_34)
        Me.Picture1.Controls.Add(Me._Impl_35)
        Me.Picture1.Controls.Add(Me._Impl_36)
        Me.Picture1.Controls.Add(Me._Impl_37)
        Me.Picture1.Controls.Add(Me._Impl_38)
        Me.Picture1.Controls.Add(Me._Impl_48)
        Me.Picture1.Controls.Add(Me._Impl_47)
        Me.Picture1.Controls.Add(Me._Impl_46)
        Me.Picture1.Controls.Add(Me._Impl_45)
        Me.Picture1.Controls.Add(Me._Impl_44)
        Me.Picture1.Controls.Add(Me._Impl_43)
        Me.Picture1.Controls.Add(Me._Impl_42)
        Me.Picture1.Controls.Add(Me._Impl_41)
        Me.Picture1.Controls.Add(Me._Impl_21)
        Me.Picture1.Controls.Add(Me._Impl_22)
        Me.Picture1.Controls.Add(Me._Impl_23)
        Me.Picture1.Controls.Add(Me._Impl_24)
        Me.Picture1.Controls.Add(Me._Impl_25)
        Me.Picture1.Controls.Add(Me._Impl_26)
        Me.Picture1.Controls.Add(Me._Impl_27)
        Me.Picture1.Controls.Add(Me._Impl_28)
        Me.Picture1.Controls.Add(Me._Impl_18)
        Me.Picture1.Controls.Add(Me._Impl_17)
        Me.Picture1.Controls.Add(Me._Impl_16)
        Me.Picture1.Controls.Add(Me._Impl_15)
        Me.Picture1.Controls.Add(Me._Impl_14)
        Me.Picture1.Controls.Add(Me._Impl_13)
        Me.Picture1.Controls.Add(Me._Impl_12)
        Me.Picture1.Controls.Add(Me._Impl_11)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Location = New System.Drawing.Point(837, 268)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(521, 98)
        Me.Picture1.TabIndex = 0
        Me.Picture1.TabStop = True
        Me._Feste_31.BackColor = System.Drawing.Color.Transparent
        Me._Feste_31.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._Feste_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._Feste_31.Image = CType(resources.GetObject("_Feste_31.Image"), System.Drawing.Image)
        Me.Feste.SetIndex(Me._Feste_31, CType(31, Short))
        Me._Feste_31.Location = New System.Drawing.Point(264, 240)
        Me._Feste_31.Name = "_Feste_31"
        Me._Feste_31.Size = New System.Drawing.Size(32, 32)
        Me._Feste_31.TabIndex = 64
        Me._Feste_31.TabStop = False
        Me._Tann_31.BackColor = System.Drawing.Color.Transparent
        Me._Tann_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_31.Image = CType(resources.GetObject("_Tann_31.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_31, CType(31, Short))
        Me._Tann_31.Location = New System.Drawing.Point(264, 48)
        Me._Tann_31.Name = "_Tann_31"
        Me._Tann_31.Size = New System.Drawing.Size(32, 32)
        Me._Tann_31.TabIndex = 0
        Me._Tann_31.TabStop = False
        Me._Tann_32.BackColor = System.Drawing.Color.Transparent
        Me._Tann_32.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_32.Image = CType(resources.GetObject("_Tann_32.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_32, CType(32, Short))
        Me._Tann_32.Location = New System.Drawing.Point(296, 48)
        Me._Tann_32.Name = "_Tann_32"
        Me._Tann_32.Size = New System.Drawing.Size(32, 32)
        Me._Tann_32.TabIndex = 1
        Me._Tann_32.TabStop = False
        Me._Tann_33.BackColor = System.Drawing.Color.Transparent
        Me._Tann_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_33.Image = CType(resources.GetObject("_Tann_33.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_33, CType(33, Short))
        Me._Tann_33.Location = New System.Drawing.Point(328, 48)
        Me._Tann_33.Name = "_Tann_33"
        Me._Tann_33.Size = New System.Drawing.Size(32, 32)
        Me._Tann_33.TabIndex = 2
        Me._Tann_33.TabStop = False
        Me._Tann_34.BackColor = System.Drawing.Color.Transparent
        Me._Tann_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_34.Image = CType(resources.GetObject("_Tann_34.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_34, CType(34, Short))
        Me._Tann_34.Location = New System.Drawing.Point(360, 48)
        Me._Tann_34.Name = "_Tann_34"
        Me._Tann_34.Size = New System.Drawing.Size(32, 32)
        Me._Tann_34.TabIndex = 3
        Me._Tann_34.TabStop = False
        Me._Tann_35.BackColor = System.Drawing.Color.Transparent
        Me._Tann_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_35.Image = CType(resources.GetObject("_Tann_35.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_35, CType(35, Short))
        Me._Tann_35.Location = New System.Drawing.Point(392, 48)
        Me._Tann_35.Name = "_Tann_35"
        Me._Tann_35.Size = New System.Drawing.Size(32, 32)
        Me._Tann_35.TabIndex = 4
        Me._Tann_35.TabStop = False
        Me._Tann_36.BackColor = System.Drawing.Color.Transparent
        Me._Tann_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_36.Image = CType(resources.GetObject("_Tann_36.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_36, CType(36, Short))
        Me._Tann_36.Location = New System.Drawing.Point(424, 48)
        Me._Tann_36.Name = "_Tann_36"
        Me._Tann_36.Size = New System.Drawing.Size(32, 32)
        Me._Tann_36.TabIndex = 5
        Me._Tann_36.TabStop = False
        Me._Tann_37.BackColor = System.Drawing.Color.Transparent
        Me._Tann_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_37.Image = CType(resources.GetObject("_Tann_37.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_37, CType(37, Short))
        Me._Tann_37.Location = New System.Drawing.Point(456, 48)
        Me._Tann_37.Name = "_Tann_37"
        Me._Tann_37.Size = New System.Drawing.Size(32, 32)
        Me._Tann_37.TabIndex = 6
        Me._Tann_37.TabStop = False
        Me._Tann_38.BackColor = System.Drawing.Color.Transparent
        Me._Tann_38.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_38.Image = CType(resources.GetObject("_Tann_38.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_38, CType(38, Short))
        Me._Tann_38.Location = New System.Drawing.Point(488, 48)
        Me._Tann_38.Name = "_Tann_38"
        Me._Tann_38.Size = New System.Drawing.Size(32, 32)
        Me._Tann_38.TabIndex = 7
        Me._Tann_38.TabStop = False
        Me._Tann_48.BackColor = System.Drawing.Color.Transparent
        Me._Tann_48.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_48.Image = CType(resources.GetObject("_Tann_48.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_48, CType(48, Short))
        Me._Tann_48.Location = New System.Drawing.Point(0, 48)
        Me._Tann_48.Name = "_Tann_48"
        Me._Tann_48.Size = New System.Drawing.Size(32, 32)
        Me._Tann_48.TabIndex = 8
        Me._Tann_48.TabStop = False
        Me._Tann_47.BackColor = System.Drawing.Color.Transparent
        Me._Tann_47.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_47.Image = CType(resources.GetObject("_Tann_47.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_47, CType(47, Short))
        Me._Tann_47.Location = New System.Drawing.Point(32, 48)
        Me._Tann_47.Name = "_Tann_47"
        Me._Tann_47.Size = New System.Drawing.Size(32, 32)
        Me._Tann_47.TabIndex = 9
        Me._Tann_47.TabStop = False
        Me._Tann_46.BackColor = System.Drawing.Color.Transparent
        Me._Tann_46.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_46.Image = CType(resources.GetObject("_Tann_46.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_46, CType(46, Short))
        Me._Tann_46.Location = New System.Drawing.Point(64, 48)
        Me._Tann_46.Name = "_Tann_46"
        Me._Tann_46.Size = New System.Drawing.Size(32, 32)
        Me._Tann_46.TabIndex = 10
        Me._Tann_46.TabStop = False
        Me._Tann_45.BackColor = System.Drawing.Color.Transparent
        Me._Tann_45.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_45.Image = CType(resources.GetObject("_Tann_45.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_45, CType(45, Short))
        Me._Tann_45.Location = New System.Drawing.Point(96, 48)
        Me._Tann_45.Name = "_Tann_45"
        Me._Tann_45.Size = New System.Drawing.Size(32, 32)
        Me._Tann_45.TabIndex = 11
        Me._Tann_45.TabStop = False
        Me._Tann_44.BackColor = System.Drawing.Color.Transparent
        Me._Tann_44.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_44.Image = CType(resources.GetObject("_Tann_44.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_44, CType(44, Short))
        Me._Tann_44.Location = New System.Drawing.Point(128, 48)
        Me._Tann_44.Name = "_Tann_44"
        Me._Tann_44.Size = New System.Drawing.Size(32, 32)
        Me._Tann_44.TabIndex = 12
        Me._Tann_44.TabStop = False
        Me._Tann_43.BackColor = System.Drawing.Color.Transparent
        Me._Tann_43.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_43.Image = CType(resources.GetObject("_Tann_43.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_43, CType(43, Short))
        Me._Tann_43.Location = New System.Drawing.Point(160, 48)
        Me._Tann_43.Name = "_Tann_43"
        Me._Tann_43.Size = New System.Drawing.Size(32, 32)
        Me._Tann_43.TabIndex = 13
        Me._Tann_43.TabStop = False
        Me._Tann_42.BackColor = System.Drawing.Color.Transparent
        Me._Tann_42.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_42.Image = CType(resources.GetObject("_Tann_42.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_42, CType(42, Short))
        Me._Tann_42.Location = New System.Drawing.Point(192, 48)
        Me._Tann_42.Name = "_Tann_42"
        Me._Tann_42.Size = New System.Drawing.Size(32, 32)
        Me._Tann_42.TabIndex = 14
        Me._Tann_42.TabStop = False
        Me._Tann_41.BackColor = System.Drawing.Color.Transparent
        Me._Tann_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_41.Image = CType(resources.GetObject("_Tann_41.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_41, CType(41, Short))
        Me._Tann_41.Location = New System.Drawing.Point(224, 48)
        Me._Tann_41.Name = "_Tann_41"
        Me._Tann_41.Size = New System.Drawing.Size(32, 32)
        Me._Tann_41.TabIndex = 15
        Me._Tann_41.TabStop = False
        Me._Tann_21.BackColor = System.Drawing.Color.Transparent
        Me._Tann_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_21.Image = CType(resources.GetObject("_Tann_21.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_21, CType(21, Short))
        Me._Tann_21.Location = New System.Drawing.Point(264, 16)
        Me._Tann_21.Name = "_Tann_21"
        Me._Tann_21.Size = New System.Drawing.Size(32, 32)
        Me._Tann_21.TabIndex = 16
        Me._Tann_21.TabStop = False
        Me._Tann_22.BackColor = System.Drawing.Color.Transparent
        Me._Tann_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_22.Image = CType(resources.GetObject("_Tann_22.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_22, CType(22, Short))
        Me._Tann_22.Location = New System.Drawing.Point(296, 16)
        Me._Tann_22.Name = "_Tann_22"
        Me._Tann_22.Size = New System.Drawing.Size(32, 32)
        Me._Tann_22.TabIndex = 17
        Me._Tann_22.TabStop = False
        Me._Tann_23.BackColor = System.Drawing.Color.Transparent
        Me._Tann_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_23.Image = CType(resources.GetObject("_Tann_23.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_23, CType(23, Short))
        Me._Tann_23.Location = New System.Drawing.Point(328, 16)
        Me._Tann_23.Name = "_Tann_23"
        Me._Tann_23.Size = New System.Drawing.Size(32, 32)
        Me._Tann_23.TabIndex = 18
        Me._Tann_23.TabStop = False
        Me._Tann_24.BackColor = System.Drawing.Color.Transparent
        Me._Tann_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_24.Image = CType(resources.GetObject("_Tann_24.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_24, CType(24, Short))
        Me._Tann_24.Location = New System.Drawing.Point(360, 16)
        Me._Tann_24.Name = "_Tann_24"
        Me._Tann_24.Size = New System.Drawing.Size(32, 32)
        Me._Tann_24.TabIndex = 19
        Me._Tann_24.TabStop = False
        Me._Tann_25.BackColor = System.Drawing.Color.Transparent
        Me._Tann_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_25.Image = CType(resources.GetObject("_Tann_25.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_25, CType(25, Short))
        Me._Tann_25.Location = New System.Drawing.Point(392, 16)
        Me._Tann_25.Name = "_Tann_25"
        Me._Tann_25.Size = New System.Drawing.Size(32, 32)
        Me._Tann_25.TabIndex = 20
        Me._Tann_25.TabStop = False
        Me._Tann_26.BackColor = System.Drawing.Color.Transparent
        Me._Tann_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_26.Image = CType(resources.GetObject("_Tann_26.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_26, CType(26, Short))
        Me._Tann_26.Location = New System.Drawing.Point(424, 16)
        Me._Tann_26.Name = "_Tann_26"
        Me._Tann_26.Size = New System.Drawing.Size(32, 32)
        Me._Tann_26.TabIndex = 21
        Me._Tann_26.TabStop = False
        Me._Tann_27.BackColor = System.Drawing.Color.Transparent
        Me._Tann_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_27.Image = CType(resources.GetObject("_Tann_27.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_27, CType(27, Short))
        Me._Tann_27.Location = New System.Drawing.Point(456, 16)
        Me._Tann_27.Name = "_Tann_27"
        Me._Tann_27.Size = New System.Drawing.Size(32, 32)
        Me._Tann_27.TabIndex = 22
        Me._Tann_27.TabStop = False
        Me._Tann_28.BackColor = System.Drawing.Color.Transparent
        Me._Tann_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_28.Image = CType(resources.GetObject("_Tann_28.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_28, CType(28, Short))
        Me._Tann_28.Location = New System.Drawing.Point(488, 16)
        Me._Tann_28.Name = "_Tann_28"
        Me._Tann_28.Size = New System.Drawing.Size(32, 32)
        Me._Tann_28.TabIndex = 23
        Me._Tann_28.TabStop = False
        Me._Tann_18.BackColor = System.Drawing.Color.Transparent
        Me._Tann_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_18.Image = CType(resources.GetObject("_Tann_18.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_18, CType(18, Short))
        Me._Tann_18.Location = New System.Drawing.Point(0, 16)
        Me._Tann_18.Name = "_Tann_18"
        Me._Tann_18.Size = New System.Drawing.Size(32, 32)
        Me._Tann_18.TabIndex = 24
        Me._Tann_18.TabStop = False
        Me._Tann_17.BackColor = System.Drawing.Color.Transparent
        Me._Tann_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_17.Image = CType(resources.GetObject("_Tann_17.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_17, CType(17, Short))
        Me._Tann_17.Location = New System.Drawing.Point(32, 16)
        Me._Tann_17.Name = "_Tann_17"
        Me._Tann_17.Size = New System.Drawing.Size(32, 32)
        Me._Tann_17.TabIndex = 25
        Me._Tann_17.TabStop = False
        Me._Tann_16.BackColor = System.Drawing.Color.Transparent
        Me._Tann_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_16.Image = CType(resources.GetObject("_Tann_16.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_16, CType(16, Short))
        Me._Tann_16.Location = New System.Drawing.Point(64, 16)
        Me._Tann_16.Name = "_Tann_16"
        Me._Tann_16.Size = New System.Drawing.Size(32, 32)
        Me._Tann_16.TabIndex = 26
        Me._Tann_16.TabStop = False
        Me._Tann_15.BackColor = System.Drawing.Color.Transparent
        Me._Tann_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_15.Image = CType(resources.GetObject("_Tann_15.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_15, CType(15, Short))
        Me._Tann_15.Location = New System.Drawing.Point(96, 16)
        Me._Tann_15.Name = "_Tann_15"
        Me._Tann_15.Size = New System.Drawing.Size(32, 32)
        Me._Tann_15.TabIndex = 27
        Me._Tann_15.TabStop = False
        Me._Tann_14.BackColor = System.Drawing.Color.Transparent
        Me._Tann_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann_14.Image = CType(resources.GetObject("_Tann_14.Image"), System.Drawing.Image)
        Me.Tann.SetIndex(Me._Tann_14, CType(14, Short))
    End Sub
#End Region
End Class
