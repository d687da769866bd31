Imports Infragistics.Win.UltraWinGrid
Imports System.ComponentModel

Partial Public Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    Private Sub InitializeComponentPart4()

        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance

        Me.grdTTekst.DisplayLayout.GroupByBox.Hidden = True
        Appearance1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance1.BackColor2 = System.Drawing.SystemColors.Control
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance1.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdTTekst.DisplayLayout.GroupByBox.PromptAppearance = Appearance1
        Me.grdTTekst.DisplayLayout.MaxColScrollRegions = 1
        Me.grdTTekst.DisplayLayout.MaxRowScrollRegions = 1
        Appearance2.BackColor = System.Drawing.SystemColors.Window
        Appearance2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdTTekst.DisplayLayout.Override.ActiveCellAppearance = Appearance2
        Appearance3.BackColor = System.Drawing.SystemColors.Highlight
        Appearance3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdTTekst.DisplayLayout.Override.ActiveRowAppearance = Appearance3
        Me.grdTTekst.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTTekst.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdTTekst.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance4.BackColor = System.Drawing.SystemColors.Window
        Me.grdTTekst.DisplayLayout.Override.CardAreaAppearance = Appearance4
        Appearance5.BorderColor = System.Drawing.Color.Silver
        Appearance5.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdTTekst.DisplayLayout.Override.CellAppearance = Appearance5
        Me.grdTTekst.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdTTekst.DisplayLayout.Override.CellPadding = 0
        Appearance6.BackColor = System.Drawing.SystemColors.Control
        Appearance6.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance6.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance6.BorderColor = System.Drawing.SystemColors.Window
        Me.grdTTekst.DisplayLayout.Override.GroupByRowAppearance = Appearance6
        Appearance7.TextHAlignAsString = "Left"
        Me.grdTTekst.DisplayLayout.Override.HeaderAppearance = Appearance7
        Me.grdTTekst.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdTTekst.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance8.BackColor = System.Drawing.SystemColors.Window
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Me.grdTTekst.DisplayLayout.Override.RowAppearance = Appearance8
        Me.grdTTekst.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance9.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdTTekst.DisplayLayout.Override.TemplateAddRowAppearance = Appearance9
        Me.grdTTekst.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdTTekst.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdTTekst.Location = New System.Drawing.Point(498, 46)
        Me.grdTTekst.Name = "grdTTekst"
        Me.grdTTekst.Size = New System.Drawing.Size(502, 102)
        Me.grdTTekst.TabIndex = 1
        Me.grdTTekst.Text = "UltraGrid1"
        Me.grdTTekst.Visible = False
        '
        'txtUtskTekst
        '
        Me.txtUtskTekst.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtUtskTekst, True)
        Me.txtUtskTekst.BackColor = System.Drawing.SystemColors.Window
        Me.txtUtskTekst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtUtskTekst, OPUS.UI.General.FieldType.Operational)
        Me.txtUtskTekst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUtskTekst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUtskTekst.Location = New System.Drawing.Point(8, 134)
        Me.txtUtskTekst.MaxLength = 80
        Me.ErrorProvider.SetMaxSize(Me.txtUtskTekst, 0)
        Me.ErrorProvider.SetMinSize(Me.txtUtskTekst, 0)
        Me.txtUtskTekst.Name = "txtUtskTekst"
        Me.txtUtskTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUtskTekst.Size = New System.Drawing.Size(478, 20)
        Me.txtUtskTekst.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(10, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 97
        Me.Label3.Text = "Utskriftstekst"
        '
        'grpTVRSweden
        '
        Me.grpTVRSweden.BackColor = System.Drawing.Color.Transparent
        Me.grpTVRSweden.Controls.Add(Me.chk65)
        Me.grpTVRSweden.Controls.Add(Me.chkAb)
        Me.grpTVRSweden.Controls.Add(Me.chkPar9)
        Me.grpTVRSweden.Controls.Add(Me.chkBarn)
        Me.grpTVRSweden.Controls.Add(Me.chkFK100)
        Me.grpTVRSweden.Controls.Add(Me.chkPasient100)
        Me.grpTVRSweden.Controls.Add(Me.chkGaranti)
        Me.grpTVRSweden.Location = New System.Drawing.Point(499, 154)
        Me.grpTVRSweden.Name = "grpTVRSweden"
        Me.grpTVRSweden.Size = New System.Drawing.Size(169, 135)
        Me.grpTVRSweden.TabIndex = 151
        Me.grpTVRSweden.TabStop = False
        Me.grpTVRSweden.Visible = False
        '
        'chk65
        '
        Me.chk65.BackColor = System.Drawing.Color.Transparent
        Me.chk65.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk65.Enabled = False
        Me.chk65.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk65.Location = New System.Drawing.Point(6, 112)
        Me.chk65.Name = "chk65"
        Me.chk65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk65.Size = New System.Drawing.Size(161, 18)
        Me.chk65.TabIndex = 128
        Me.chk65.Text = "65+"
        Me.chk65.UseVisualStyleBackColor = False
        '
        'chkAb
        '
        Me.chkAb.BackColor = System.Drawing.Color.Transparent
        Me.chkAb.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAb.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAb.Location = New System.Drawing.Point(6, 95)
        Me.chkAb.Name = "chkAb"
        Me.chkAb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAb.Size = New System.Drawing.Size(161, 18)
        Me.chkAb.TabIndex = 127
        Me.chkAb.Text = "Abonnemang"
        Me.chkAb.UseVisualStyleBackColor = False
        '
        'chkPar9
        '
        Me.chkPar9.BackColor = System.Drawing.Color.Transparent
        Me.chkPar9.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPar9.Enabled = False
        Me.chkPar9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPar9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPar9.Location = New System.Drawing.Point(6, 79)
        Me.chkPar9.Name = "chkPar9"
        Me.chkPar9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPar9.Size = New System.Drawing.Size(161, 18)
        Me.chkPar9.TabIndex = 126
        Me.chkPar9.Text = "Förhöjd ersättning"
        Me.chkPar9.UseVisualStyleBackColor = False
        '
        'chkBarn
        '
        Me.chkBarn.BackColor = System.Drawing.Color.Transparent
        Me.chkBarn.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBarn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBarn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBarn.Location = New System.Drawing.Point(6, 63)
        Me.chkBarn.Name = "chkBarn"
        Me.chkBarn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBarn.Size = New System.Drawing.Size(161, 18)
        Me.chkBarn.TabIndex = 125
        Me.chkBarn.Text = "Barntandvård"
        Me.chkBarn.UseVisualStyleBackColor = False
        '
        'chkFK100
        '
        Me.chkFK100.BackColor = System.Drawing.Color.Transparent
        Me.chkFK100.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFK100.Enabled = False
        Me.chkFK100.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFK100.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFK100.Location = New System.Drawing.Point(6, 47)
        Me.chkFK100.Name = "chkFK100"
        Me.chkFK100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFK100.Size = New System.Drawing.Size(161, 18)
        Me.chkFK100.TabIndex = 124
        Me.chkFK100.Text = "FK 100%"
        Me.chkFK100.UseVisualStyleBackColor = False
        '
        'chkPasient100
        '
        Me.chkPasient100.BackColor = System.Drawing.Color.Transparent
        Me.chkPasient100.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPasient100.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPasient100.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPasient100.Location = New System.Drawing.Point(6, 31)
        Me.chkPasient100.Name = "chkPasient100"
        Me.chkPasient100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPasient100.Size = New System.Drawing.Size(161, 18)
        Me.chkPasient100.TabIndex = 123
        Me.chkPasient100.Text = "Patient 100%"
        Me.chkPasient100.UseVisualStyleBackColor = False
        '
        'chkGaranti
        '
        Me.chkGaranti.BackColor = System.Drawing.Color.Transparent
        Me.chkGaranti.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGaranti.Enabled = False
        Me.chkGaranti.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGaranti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGaranti.Location = New System.Drawing.Point(6, 15)
        Me.chkGaranti.Name = "chkGaranti"
        Me.chkGaranti.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGaranti.Size = New System.Drawing.Size(161, 18)
        Me.chkGaranti.TabIndex = 122
        Me.chkGaranti.Text = "Garanti"
        Me.chkGaranti.UseVisualStyleBackColor = False
        '
        'cboTreatmentlist
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboTreatmentlist, True)
        Me.cboTreatmentlist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboTreatmentlist, OPUS.UI.General.FieldType.Operational)
        Me.cboTreatmentlist.FormattingEnabled = True
        Me.cboTreatmentlist.IntegralHeight = False
        Me.cboTreatmentlist.Location = New System.Drawing.Point(93, 9)
        Me.ErrorProvider.SetMaxSize(Me.cboTreatmentlist, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTreatmentlist, 0)
        Me.cboTreatmentlist.Name = "cboTreatmentlist"
        Me.cboTreatmentlist.Size = New System.Drawing.Size(130, 22)
        Me.cboTreatmentlist.TabIndex = 157
        '
        'cboPricelist
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboPricelist, True)
        Me.cboPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboPricelist, OPUS.UI.General.FieldType.Operational)
        Me.cboPricelist.FormattingEnabled = True
        Me.cboPricelist.IntegralHeight = False
        Me.cboPricelist.Location = New System.Drawing.Point(305, 9)
        Me.ErrorProvider.SetMaxSize(Me.cboPricelist, 0)
        Me.ErrorProvider.SetMinSize(Me.cboPricelist, 0)
        Me.cboPricelist.Name = "cboPricelist"
        Me.cboPricelist.Size = New System.Drawing.Size(130, 22)
        Me.cboPricelist.TabIndex = 158
        '
        'cboInsurancelist
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboInsurancelist, True)
        Me.cboInsurancelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboInsurancelist, OPUS.UI.General.FieldType.Operational)
        Me.cboInsurancelist.FormattingEnabled = True
        Me.cboInsurancelist.IntegralHeight = False
        Me.cboInsurancelist.Location = New System.Drawing.Point(565, 9)
        Me.ErrorProvider.SetMaxSize(Me.cboInsurancelist, 0)
        Me.ErrorProvider.SetMinSize(Me.cboInsurancelist, 0)
        Me.cboInsurancelist.Name = "cboInsurancelist"
        Me.cboInsurancelist.Size = New System.Drawing.Size(130, 22)
        Me.cboInsurancelist.TabIndex = 159
        '
        'lblTreatmentlist
        '
        Me.lblTreatmentlist.BackColor = System.Drawing.Color.Transparent
        Me.lblTreatmentlist.Location = New System.Drawing.Point(-3, 13)
        Me.lblTreatmentlist.Name = "lblTreatmentlist"
        Me.lblTreatmentlist.Size = New System.Drawing.Size(94, 14)
        Me.lblTreatmentlist.TabIndex = 160
        Me.lblTreatmentlist.Text = "Treatmentlist"
        Me.lblTreatmentlist.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPricelist
        '
        Me.lblPricelist.BackColor = System.Drawing.Color.Transparent
        Me.lblPricelist.Location = New System.Drawing.Point(225, 13)
        Me.lblPricelist.Name = "lblPricelist"
        Me.lblPricelist.Size = New System.Drawing.Size(77, 14)
        Me.lblPricelist.TabIndex = 161
        Me.lblPricelist.Text = "Pricelist"
        Me.lblPricelist.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInsurancelist
        '
        Me.lblInsurancelist.BackColor = System.Drawing.Color.Transparent
        Me.lblInsurancelist.Location = New System.Drawing.Point(438, 13)
        Me.lblInsurancelist.Name = "lblInsurancelist"
        Me.lblInsurancelist.Size = New System.Drawing.Size(125, 14)
        Me.lblInsurancelist.TabIndex = 162
        Me.lblInsurancelist.Text = "Insurancelist"
        Me.lblInsurancelist.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tTekst
        '
        Me.ErrorProvider.SetAllowEmpty(Me.tTekst, True)
        Me.tTekst.BackColor = System.Drawing.SystemColors.Window
        Me.tTekst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tTekst, OPUS.UI.General.FieldType.Operational)
        Me.tTekst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tTekst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tTekst.Location = New System.Drawing.Point(9, 52)
        Me.tTekst.MaxLength = 4900
        Me.ErrorProvider.SetMaxSize(Me.tTekst, 0)
        Me.ErrorProvider.SetMinSize(Me.tTekst, 0)
        Me.tTekst.Multiline = True
        Me.tTekst.Name = "tTekst"
        Me.tTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tTekst.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tTekst.Size = New System.Drawing.Size(449, 64)
        Me.tTekst.TabIndex = 0
        '
        'frameText
        '
        Me.frameText.BackColor = System.Drawing.Color.Transparent
        Me.frameText.Controls.Add(Me.Button1)
        Me.frameText.Location = New System.Drawing.Point(3, 37)
        Me.frameText.Name = "frameText"
        Me.frameText.Size = New System.Drawing.Size(490, 82)
        Me.frameText.TabIndex = 0
        Me.frameText.TabStop = False
        Me.frameText.Text = "Tekst"
        '
        'Button1
        '
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1.DockingControl = Nothing
        Me.Button1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Button1.Image = My.Resources.Resources.expandCollapseWhite
        Me.Button1.Location = New System.Drawing.Point(458, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(28, 64)
        Me.Button1.TabIndex = 175
        Me.toolTip.SetToolTip(Me.Button1, ProjectResources.frm_JRLinje_ExpandCollapseToolTipText)
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmdAddMaterialRow
        '
        Me.cmdAddMaterialRow.DockingControl = Nothing
        Me.cmdAddMaterialRow.Location = New System.Drawing.Point(975, 151)
        Me.cmdAddMaterialRow.Name = "cmdAddMaterialRow"
        Me.cmdAddMaterialRow.Size = New System.Drawing.Size(25, 23)
        Me.cmdAddMaterialRow.TabIndex = 163
        Me.cmdAddMaterialRow.Text = "+"
        Me.cmdAddMaterialRow.UseVisualStyleBackColor = True
        Me.cmdAddMaterialRow.Visible = False
        '
        'cmdRemoveMaterialRow
        '
        Me.cmdRemoveMaterialRow.DockingControl = Nothing
        Me.cmdRemoveMaterialRow.Location = New System.Drawing.Point(949, 151)
        Me.cmdRemoveMaterialRow.Name = "cmdRemoveMaterialRow"
        Me.cmdRemoveMaterialRow.Size = New System.Drawing.Size(25, 23)
        Me.cmdRemoveMaterialRow.TabIndex = 164
        Me.cmdRemoveMaterialRow.Text = "-"
        Me.cmdRemoveMaterialRow.UseVisualStyleBackColor = True
        Me.cmdRemoveMaterialRow.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox1.Location = New System.Drawing.Point(849, 416)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox1.Size = New System.Drawing.Size(157, 20)
        Me.CheckBox1.TabIndex = 165
        Me.CheckBox1.UseVisualStyleBackColor = False
        Me.CheckBox1.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox2.Location = New System.Drawing.Point(849, 438)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox2.Size = New System.Drawing.Size(157, 20)
        Me.CheckBox2.TabIndex = 166
        Me.CheckBox2.UseVisualStyleBackColor = False
        Me.CheckBox2.Visible = False
        '
        'fraIsTrygdRef
        '
        Me.fraIsTrygdRef.BackColor = System.Drawing.Color.Transparent
        Me.fraIsTrygdRef.Controls.Add(Me.lblRefIs)
        Me.fraIsTrygdRef.Controls.Add(Me.lblRefTekstIs)
        Me.fraIsTrygdRef.Controls.Add(Me.lblHonIs)
        Me.fraIsTrygdRef.Controls.Add(Me.lblHonTekstIs)
        Me.fraIsTrygdRef.Controls.Add(Me.lblRefTakstTekstIs)
        Me.fraIsTrygdRef.Controls.Add(Me.lblRefTakstVerdiIs)
        Me.fraIsTrygdRef.Controls.Add(Me.chkDirekteIs)
        Me.fraIsTrygdRef.Controls.Add(Me.cboRefIs)
        Me.fraIsTrygdRef.Controls.Add(Me.chkTilleggSpesialistIs)
        Me.fraIsTrygdRef.Controls.Add(Me.cboDekningIs)
        Me.fraIsTrygdRef.Controls.Add(Me.Label11)
        Me.fraIsTrygdRef.Controls.Add(Me.Label25)
        Me.fraIsTrygdRef.Controls.Add(Me.Label6)
        Me.fraIsTrygdRef.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraIsTrygdRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraIsTrygdRef.Location = New System.Drawing.Point(499, 154)
        Me.fraIsTrygdRef.Name = "fraIsTrygdRef"
        Me.fraIsTrygdRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraIsTrygdRef.Size = New System.Drawing.Size(169, 232)
        Me.fraIsTrygdRef.TabIndex = 169
        Me.fraIsTrygdRef.TabStop = False
        Me.fraIsTrygdRef.Text = "Almannatrygging"
        Me.fraIsTrygdRef.Visible = False
        '
        'lblRefIs
        '
        Me.lblRefIs.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefIs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRefIs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefIs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefIs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefIs.Location = New System.Drawing.Point(8, 206)
        Me.lblRefIs.Name = "lblRefIs"
        Me.lblRefIs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefIs.Size = New System.Drawing.Size(47, 17)
        Me.lblRefIs.TabIndex = 162
        Me.lblRefIs.Text = "0"
        Me.lblRefIs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRefTekstIs
        '
        Me.lblRefTekstIs.AutoSize = True
        Me.lblRefTekstIs.BackColor = System.Drawing.Color.Transparent
        Me.lblRefTekstIs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefTekstIs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefTekstIs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefTekstIs.Location = New System.Drawing.Point(9, 192)
        Me.lblRefTekstIs.Name = "lblRefTekstIs"
        Me.lblRefTekstIs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefTekstIs.Size = New System.Drawing.Size(44, 14)
        Me.lblRefTekstIs.TabIndex = 163
        Me.lblRefTekstIs.Text = "E.gr. TR"
        '
        'lblHonIs
        '
        Me.lblHonIs.BackColor = System.Drawing.SystemColors.Control
        Me.lblHonIs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHonIs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHonIs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHonIs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHonIs.Location = New System.Drawing.Point(8, 174)
        Me.lblHonIs.Name = "lblHonIs"
        Me.lblHonIs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHonIs.Size = New System.Drawing.Size(47, 17)
        Me.lblHonIs.TabIndex = 160
        Me.lblHonIs.Text = "0"
        Me.lblHonIs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHonTekstIs
        '
        Me.lblHonTekstIs.AutoSize = True
        Me.lblHonTekstIs.BackColor = System.Drawing.Color.Transparent
        Me.lblHonTekstIs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHonTekstIs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHonTekstIs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHonTekstIs.Location = New System.Drawing.Point(9, 160)
        Me.lblHonTekstIs.Name = "lblHonTekstIs"
        Me.lblHonTekstIs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHonTekstIs.Size = New System.Drawing.Size(30, 14)
        Me.lblHonTekstIs.TabIndex = 161
        Me.lblHonTekstIs.Text = "Verð"
        '
        'lblRefTakstTekstIs
        '
        Me.lblRefTakstTekstIs.BackColor = System.Drawing.SystemColors.Window
        Me.lblRefTakstTekstIs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRefTakstTekstIs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefTakstTekstIs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefTakstTekstIs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefTakstTekstIs.Location = New System.Drawing.Point(8, 125)
        Me.lblRefTakstTekstIs.Name = "lblRefTakstTekstIs"
        Me.lblRefTakstTekstIs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefTakstTekstIs.Size = New System.Drawing.Size(153, 34)
        Me.lblRefTakstTekstIs.TabIndex = 159
        '
        'lblRefTakstVerdiIs
        '
        Me.lblRefTakstVerdiIs.BackColor = System.Drawing.SystemColors.Window
        Me.lblRefTakstVerdiIs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRefTakstVerdiIs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefTakstVerdiIs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefTakstVerdiIs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefTakstVerdiIs.Location = New System.Drawing.Point(8, 107)
        Me.lblRefTakstVerdiIs.Name = "lblRefTakstVerdiIs"
        Me.lblRefTakstVerdiIs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefTakstVerdiIs.Size = New System.Drawing.Size(153, 17)
        Me.lblRefTakstVerdiIs.TabIndex = 158
        '
        'chkDirekteIs
        '
        Me.chkDirekteIs.BackColor = System.Drawing.Color.Transparent
        Me.chkDirekteIs.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDirekteIs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDirekteIs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDirekteIs.Location = New System.Drawing.Point(61, 207)
        Me.chkDirekteIs.Name = "chkDirekteIs"
        Me.chkDirekteIs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDirekteIs.Size = New System.Drawing.Size(99, 17)
        Me.chkDirekteIs.TabIndex = 134
        Me.chkDirekteIs.Text = "Beint uppgjör"
        Me.chkDirekteIs.UseVisualStyleBackColor = False
        '
        'cboRefIs
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboRefIs, True)
        Me.cboRefIs.BackColor = System.Drawing.SystemColors.Window
        Me.cboRefIs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRefIs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboRefIs, OPUS.UI.General.FieldType.Operational)
        Me.cboRefIs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRefIs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRefIs.Location = New System.Drawing.Point(8, 71)
        Me.ErrorProvider.SetMaxSize(Me.cboRefIs, 0)
        Me.ErrorProvider.SetMinSize(Me.cboRefIs, 0)
        Me.cboRefIs.Name = "cboRefIs"
        Me.cboRefIs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRefIs.Size = New System.Drawing.Size(153, 22)
        Me.cboRefIs.TabIndex = 133
        '
        'chkTilleggSpesialistIs
        '
        Me.chkTilleggSpesialistIs.BackColor = System.Drawing.Color.Transparent
        Me.chkTilleggSpesialistIs.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTilleggSpesialistIs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTilleggSpesialistIs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTilleggSpesialistIs.Location = New System.Drawing.Point(61, 175)
        Me.chkTilleggSpesialistIs.Name = "chkTilleggSpesialistIs"
        Me.chkTilleggSpesialistIs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTilleggSpesialistIs.Size = New System.Drawing.Size(99, 17)
        Me.chkTilleggSpesialistIs.TabIndex = 140
        Me.chkTilleggSpesialistIs.Text = "Sérfræðingur"
        Me.chkTilleggSpesialistIs.UseVisualStyleBackColor = False
        '
        'cboDekningIs
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboDekningIs, True)
        Me.cboDekningIs.BackColor = System.Drawing.SystemColors.Window
        Me.cboDekningIs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDekningIs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboDekningIs, OPUS.UI.General.FieldType.Operational)
        Me.cboDekningIs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDekningIs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDekningIs.Location = New System.Drawing.Point(8, 35)
        Me.ErrorProvider.SetMaxSize(Me.cboDekningIs, 0)
        Me.ErrorProvider.SetMinSize(Me.cboDekningIs, 0)
        Me.cboDekningIs.Name = "cboDekningIs"
        Me.cboDekningIs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDekningIs.Size = New System.Drawing.Size(153, 22)
        Me.cboDekningIs.TabIndex = 130
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(9, 57)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(73, 14)
        Me.Label11.TabIndex = 148
        Me.Label11.Text = "Endurgreiðsla"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(9, 93)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(31, 14)
        Me.Label25.TabIndex = 146
        Me.Label25.Text = "Gjald"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(9, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(52, 14)
        Me.Label6.TabIndex = 156
        Me.Label6.Text = "Gjaldskrá"
        '
        'grpSeTVR2008
        '
        Me.grpSeTVR2008.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpSeTVR2008.BackColor = System.Drawing.Color.Transparent
        Me.grpSeTVR2008.Controls.Add(Me.grpTVR2008Treatment)
        Me.grpSeTVR2008.Controls.Add(Me.grpTVR2008Select)
        Me.grpSeTVR2008.Location = New System.Drawing.Point(499, 154)
        Me.grpSeTVR2008.Name = "grpSeTVR2008"
        Me.grpSeTVR2008.Size = New System.Drawing.Size(201, 235)
        Me.grpSeTVR2008.TabIndex = 1
        Me.grpSeTVR2008.TabStop = False
        Me.grpSeTVR2008.Visible = False
        '
        'grpTVR2008Treatment
        '
        Me.grpTVR2008Treatment.Controls.Add(Me.txtReferencePrice)
        Me.grpTVR2008Treatment.Controls.Add(Me.lblReferencePrice)
        Me.grpTVR2008Treatment.Controls.Add(Me.cmdInfo)
        Me.grpTVR2008Treatment.Controls.Add(Me.cmdToothPosition)
        Me.grpTVR2008Treatment.Controls.Add(Me.cboDiagnose)
        Me.grpTVR2008Treatment.Controls.Add(Me.lblDiagnose)
        Me.grpTVR2008Treatment.Controls.Add(Me.cboTreatment)
        Me.grpTVR2008Treatment.Controls.Add(Me.lblTreatment)
        Me.grpTVR2008Treatment.Controls.Add(Me.cboAlternateTreatment)
        Me.grpTVR2008Treatment.Controls.Add(Me.lblAlternateTreatment)
        Me.grpTVR2008Treatment.Location = New System.Drawing.Point(9, 40)
        Me.grpTVR2008Treatment.Name = "grpTVR2008Treatment"
        Me.grpTVR2008Treatment.Size = New System.Drawing.Size(151, 200)
        Me.grpTVR2008Treatment.TabIndex = 13
        Me.grpTVR2008Treatment.TabStop = False
        '
        'txtReferencePrice
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtReferencePrice, True)
        Me.ErrorProvider.SetFieldType(Me.txtReferencePrice, OPUS.UI.General.FieldType.Operational)
        Me.txtReferencePrice.Location = New System.Drawing.Point(72, 173)
        Me.ErrorProvider.SetMaxSize(Me.txtReferencePrice, 0)
        Me.ErrorProvider.SetMinSize(Me.txtReferencePrice, 0)
        Me.txtReferencePrice.Name = "txtReferencePrice"
        Me.txtReferencePrice.ReadOnly = True
        Me.txtReferencePrice.Size = New System.Drawing.Size(73, 20)
        Me.txtReferencePrice.TabIndex = 10
        '
        'lblReferencePrice
        '
        Me.lblReferencePrice.Location = New System.Drawing.Point(6, 176)
        Me.lblReferencePrice.Name = "lblReferencePrice"
        Me.lblReferencePrice.Size = New System.Drawing.Size(134, 18)
        Me.lblReferencePrice.TabIndex = 8
        Me.lblReferencePrice.Text = "Referenspris"
        '
        'cmdInfo
        '
        Me.cmdInfo.Image = ProjectResources.TLV_Logo
        Me.cmdInfo.Location = New System.Drawing.Point(72, 83)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(73, 23)
        Me.cmdInfo.TabIndex = 6
        Me.cmdInfo.UseVisualStyleBackColor = True
        '
        'cmdToothPosition
        '
        Me.cmdToothPosition.Location = New System.Drawing.Point(40, 145)
        Me.cmdToothPosition.Name = "cmdToothPosition"
        Me.cmdToothPosition.Size = New System.Drawing.Size(105, 23)
        Me.cmdToothPosition.TabIndex = 6
        Me.cmdToothPosition.Text = "Ändra tandposition"
        Me.cmdToothPosition.UseVisualStyleBackColor = True
        '
        'cboDiagnose
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboDiagnose, True)
        Me.cboDiagnose.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiagnose.DropDownWidth = 490
        Me.ErrorProvider.SetFieldType(Me.cboDiagnose, OPUS.UI.General.FieldType.Operational)
        Me.cboDiagnose.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.cboDiagnose.FormattingEnabled = True
        Me.cboDiagnose.IntegralHeight = False
        Me.cboDiagnose.Location = New System.Drawing.Point(5, 58)
        Me.ErrorProvider.SetMaxSize(Me.cboDiagnose, 0)
        Me.ErrorProvider.SetMinSize(Me.cboDiagnose, 0)
        Me.cboDiagnose.Name = "cboDiagnose"
        Me.cboDiagnose.Size = New System.Drawing.Size(140, 22)
        Me.cboDiagnose.TabIndex = 5
        '
        'lblDiagnose
        '
        Me.lblDiagnose.Location = New System.Drawing.Point(6, 43)
        Me.lblDiagnose.Name = "lblDiagnose"
        Me.lblDiagnose.Size = New System.Drawing.Size(134, 18)
        Me.lblDiagnose.TabIndex = 4
        Me.lblDiagnose.Text = "Tillstånd"
        '
        'cboTreatment
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboTreatment, True)
        Me.cboTreatment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTreatment.DropDownWidth = 490
        Me.ErrorProvider.SetFieldType(Me.cboTreatment, OPUS.UI.General.FieldType.Operational)
        Me.cboTreatment.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.cboTreatment.FormattingEnabled = True
        Me.cboTreatment.IntegralHeight = False
        Me.cboTreatment.Location = New System.Drawing.Point(5, 20)
        Me.ErrorProvider.SetMaxSize(Me.cboTreatment, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTreatment, 0)
        Me.cboTreatment.Name = "cboTreatment"
        Me.cboTreatment.Size = New System.Drawing.Size(140, 22)
        Me.cboTreatment.TabIndex = 3
        '
        'lblTreatment
        '
        Me.lblTreatment.Location = New System.Drawing.Point(6, 7)
        Me.lblTreatment.Name = "lblTreatment"
        Me.lblTreatment.Size = New System.Drawing.Size(139, 18)
        Me.lblTreatment.TabIndex = 2
        Me.lblTreatment.Text = "Åtgärd"
        '
        'cboAlternateTreatment
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboAlternateTreatment, True)
        Me.cboAlternateTreatment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlternateTreatment.DropDownWidth = 490
        Me.cboAlternateTreatment.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.cboAlternateTreatment, OPUS.UI.General.FieldType.Operational)
        Me.cboAlternateTreatment.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.cboAlternateTreatment.FormattingEnabled = True
        Me.cboAlternateTreatment.IntegralHeight = False
        Me.cboAlternateTreatment.Location = New System.Drawing.Point(5, 120)
        Me.ErrorProvider.SetMaxSize(Me.cboAlternateTreatment, 0)
        Me.ErrorProvider.SetMinSize(Me.cboAlternateTreatment, 0)
        Me.cboAlternateTreatment.Name = "cboAlternateTreatment"
        Me.cboAlternateTreatment.Size = New System.Drawing.Size(140, 22)
        Me.cboAlternateTreatment.TabIndex = 5
        '
        'lblAlternateTreatment
        '
        Me.lblAlternateTreatment.Enabled = False
        Me.lblAlternateTreatment.Location = New System.Drawing.Point(6, 105)
        Me.lblAlternateTreatment.Name = "lblAlternateTreatment"
        Me.lblAlternateTreatment.Size = New System.Drawing.Size(134, 18)
        Me.lblAlternateTreatment.TabIndex = 4
        Me.lblAlternateTreatment.Text = "Alternativ åtgärd"
        '
        'grpTVR2008Select
        '
        Me.grpTVR2008Select.Controls.Add(Me.optTVR2008Compensation67)
        Me.grpTVR2008Select.Controls.Add(Me.optTVR2008)
        Me.grpTVR2008Select.Controls.Add(Me.optTVR2008Child)
        Me.grpTVR2008Select.Controls.Add(Me.optTVR2008Subscription)
        Me.grpTVR2008Select.Controls.Add(Me.optTVR2008Patient)
        Me.grpTVR2008Select.Location = New System.Drawing.Point(9, 8)
        Me.grpTVR2008Select.Name = "grpTVR2008Select"
        Me.grpTVR2008Select.Size = New System.Drawing.Size(183, 30)
        Me.grpTVR2008Select.TabIndex = 12
        Me.grpTVR2008Select.TabStop = False
        '
        'optTVR2008
        '
        Me.optTVR2008.AutoSize = True
        Me.optTVR2008.Checked = True
        Me.optTVR2008.Location = New System.Drawing.Point(5, 10)
        Me.optTVR2008.Name = "optTVR2008"
        Me.optTVR2008.Size = New System.Drawing.Size(32, 18)
        Me.optTVR2008.TabIndex = 16
        Me.optTVR2008.TabStop = True
        Me.optTVR2008.Text = "N"
        Me.optTVR2008.UseVisualStyleBackColor = True
        '
        'optTVR2008Child
        '
        Me.optTVR2008Child.AutoSize = True
        Me.optTVR2008Child.Location = New System.Drawing.Point(41, 10)
        Me.optTVR2008Child.Name = "optTVR2008Child"
        Me.optTVR2008Child.Size = New System.Drawing.Size(32, 18)
        Me.optTVR2008Child.TabIndex = 15
        Me.optTVR2008Child.Text = "B"
        Me.optTVR2008Child.UseVisualStyleBackColor = True
        '
        'optTVR2008Subscription
        '
        Me.optTVR2008Subscription.AutoSize = True
        Me.optTVR2008Subscription.Location = New System.Drawing.Point(113, 10)
        Me.optTVR2008Subscription.Name = "optTVR2008Subscription"
        Me.optTVR2008Subscription.Size = New System.Drawing.Size(33, 18)
        Me.optTVR2008Subscription.TabIndex = 15
        Me.optTVR2008Subscription.Text = "A"
        Me.optTVR2008Subscription.UseVisualStyleBackColor = True
        '
        'optTVR2008Patient
        '
        Me.optTVR2008Patient.AutoSize = True
        Me.optTVR2008Patient.Location = New System.Drawing.Point(77, 10)
        Me.optTVR2008Patient.Name = "optTVR2008Patient"
        Me.optTVR2008Patient.Size = New System.Drawing.Size(31, 18)
        Me.optTVR2008Patient.TabIndex = 14
        Me.optTVR2008Patient.Text = "P"
        Me.optTVR2008Patient.UseVisualStyleBackColor = True
        '
        'chkCreateTVR2008
        '
        Me.chkCreateTVR2008.BackColor = System.Drawing.Color.Transparent
        Me.chkCreateTVR2008.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCreateTVR2008.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCreateTVR2008.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCreateTVR2008.Location = New System.Drawing.Point(202, 517)
        Me.chkCreateTVR2008.Name = "chkCreateTVR2008"
        Me.chkCreateTVR2008.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCreateTVR2008.Size = New System.Drawing.Size(200, 21)
        Me.chkCreateTVR2008.TabIndex = 171
        Me.chkCreateTVR2008.Text = "Korrigera ersättningsbegäran"
        Me.chkCreateTVR2008.UseVisualStyleBackColor = False
        Me.chkCreateTVR2008.Visible = False
        '
        'btnReportDeflection
        '
        Me.btnReportDeflection.DockingControl = Nothing
        Me.btnReportDeflection.Location = New System.Drawing.Point(533, 537)
        Me.btnReportDeflection.Name = "btnReportDeflection"
        Me.btnReportDeflection.Size = New System.Drawing.Size(127, 24)
        Me.btnReportDeflection.TabIndex = 172
        Me.btnReportDeflection.Text = "Rapportera avvikelse"
        Me.btnReportDeflection.UseVisualStyleBackColor = True
        Me.btnReportDeflection.Visible = False
        '
        'cmdAddFile
        '
        Me.cmdAddFile.BackColor = System.Drawing.Color.Transparent
        Me.cmdAddFile.DockingControl = Nothing
        Me.cmdAddFile.Location = New System.Drawing.Point(761, 538)
        Me.cmdAddFile.Name = "cmdAddFile"
        Me.cmdAddFile.Size = New System.Drawing.Size(75, 23)
        Me.cmdAddFile.TabIndex = 173
        Me.cmdAddFile.Text = "Lägg till fil"
        Me.cmdAddFile.UseVisualStyleBackColor = True
        Me.cmdAddFile.Visible = False
        '
        'chkJournalFinished
        '
        Me.chkJournalFinished.AutoSize = True
        Me.chkJournalFinished.BackColor = System.Drawing.Color.Transparent
        Me.chkJournalFinished.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkJournalFinished.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJournalFinished.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkJournalFinished.Location = New System.Drawing.Point(675, 505)
        Me.chkJournalFinished.Name = "chkJournalFinished"
        Me.chkJournalFinished.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkJournalFinished.Size = New System.Drawing.Size(15, 14)
        Me.chkJournalFinished.TabIndex = 174
        Me.chkJournalFinished.UseVisualStyleBackColor = False
        '
        'cbUseHighRefPrice
        '
        Me.cbUseHighRefPrice.AutoSize = True
        Me.cbUseHighRefPrice.DockingControl = Nothing
        Me.cbUseHighRefPrice.Location = New System.Drawing.Point(675, 392)
        Me.cbUseHighRefPrice.Name = "cbUseHighRefPrice"
        Me.cbUseHighRefPrice.Size = New System.Drawing.Size(219, 18)
        Me.cbUseHighRefPrice.TabIndex = 175
        Me.cbUseHighRefPrice.Text = "Använd högre refpris, patient remitterad"
        Me.cbUseHighRefPrice.UseVisualStyleBackColor = True
        Me.cbUseHighRefPrice.Visible = False
        '
        'grpSfNumber
        '
        Me.grpSfNumber.AutoSize = True
        Me.grpSfNumber.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpSfNumber.Controls.Add(Me.TableLayoutPanel1)
        Me.grpSfNumber.Location = New System.Drawing.Point(672, 154)
        Me.grpSfNumber.Name = "grpSfNumber"
        Me.grpSfNumber.Size = New System.Drawing.Size(326, 89)
        Me.grpSfNumber.TabIndex = 176
        Me.grpSfNumber.TabStop = False
        Me.grpSfNumber.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblSFNo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSFNo, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGetDentist, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGetSpecialist, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(320, 70)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblSFNo
        '
        Me.lblSFNo.AutoSize = True
        Me.lblSFNo.BorderColor = System.Drawing.Color.Black
        Me.lblSFNo.BorderWidth = 1
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblSFNo, 2)
        Me.lblSFNo.Location = New System.Drawing.Point(3, 0)
        Me.lblSFNo.Name = "lblSFNo"
        Me.lblSFNo.Size = New System.Drawing.Size(201, 14)
        Me.lblSFNo.TabIndex = 0
        Me.lblSFNo.Text = "Issuing doctor SF-number for remittance"
        '
        'txtSFNo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtSFNo, True)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtSFNo, 2)
        Me.txtSFNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrorProvider.SetFieldType(Me.txtSFNo, OPUS.UI.General.FieldType.Operational)
        Me.txtSFNo.Location = New System.Drawing.Point(3, 17)
        Me.txtSFNo.MaxLength = 6
        Me.ErrorProvider.SetMaxSize(Me.txtSFNo, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSFNo, 0)
        Me.txtSFNo.Name = "txtSFNo"
        Me.txtSFNo.Size = New System.Drawing.Size(314, 20)
        Me.txtSFNo.TabIndex = 1
        '
        'btnGetDentist
        '
        Me.btnGetDentist.AutoSize = True
        Me.btnGetDentist.DockingControl = Nothing
        Me.btnGetDentist.Location = New System.Drawing.Point(3, 43)
        Me.btnGetDentist.Name = "btnGetDentist"
        Me.btnGetDentist.Size = New System.Drawing.Size(148, 24)
        Me.btnGetDentist.TabIndex = 2
        Me.btnGetDentist.Text = "Retrieve dentist SF Number"
        Me.btnGetDentist.UseVisualStyleBackColor = True
        '
        'btnGetSpecialist
        '
        Me.btnGetSpecialist.AutoSize = True
        Me.btnGetSpecialist.DockingControl = Nothing
        Me.btnGetSpecialist.Location = New System.Drawing.Point(157, 43)
        Me.btnGetSpecialist.Name = "btnGetSpecialist"
        Me.btnGetSpecialist.Size = New System.Drawing.Size(160, 24)
        Me.btnGetSpecialist.TabIndex = 3
        Me.btnGetSpecialist.Text = "Retrieve specialist SF number"
        Me.btnGetSpecialist.UseVisualStyleBackColor = True
        '
        'frameExaminationInterval
        '
        Me.frameExaminationInterval.Controls.Add(Me.optExaminationInterval1Year)
        Me.frameExaminationInterval.Controls.Add(Me.optExaminationInterval2Years)
        Me.frameExaminationInterval.Location = New System.Drawing.Point(674, 154)
        Me.frameExaminationInterval.Name = "frameExaminationInterval"
        Me.frameExaminationInterval.Size = New System.Drawing.Size(307, 118)
        Me.frameExaminationInterval.TabIndex = 177
        Me.frameExaminationInterval.TabStop = False
        Me.frameExaminationInterval.Text = "Undersökningsintervall"
        '
        'optExaminationInterval1Year
        '
        Me.optExaminationInterval1Year.Location = New System.Drawing.Point(6, 54)
        Me.optExaminationInterval1Year.Name = "optExaminationInterval1Year"
        Me.optExaminationInterval1Year.Size = New System.Drawing.Size(290, 40)
        Me.optExaminationInterval1Year.TabIndex = 1
        Me.optExaminationInterval1Year.TabStop = True
        Me.optExaminationInterval1Year.Text = "På grund av hälsotillståndet behov att undersöka munnen och tänderna en gång per " &
    "kalenderår"
        Me.optExaminationInterval1Year.UseVisualStyleBackColor = True
        '
        'optExaminationInterval2Years
        '
        Me.optExaminationInterval2Years.Location = New System.Drawing.Point(8, 15)
        Me.optExaminationInterval2Years.Name = "optExaminationInterval2Years"
        Me.optExaminationInterval2Years.Size = New System.Drawing.Size(290, 40)
        Me.optExaminationInterval2Years.TabIndex = 0
        Me.optExaminationInterval2Years.TabStop = True
        Me.optExaminationInterval2Years.Text = "Undersökning av munnen och tänderna en gång vartannat kalenderår"
        Me.optExaminationInterval2Years.UseVisualStyleBackColor = True
        '
        'grpExaminationPurpose
        '
        Me.grpExaminationPurpose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    End Sub

End Class
