Imports ActiveReports.Document
Imports C1.Win.C1TrueDBGrid
Imports Infragistics.Win
Imports Rallavik.BusinessLogic
Imports OPUS.UI.General
Imports ADODB
Imports OPUS.UI.Main

Partial Friend Class frm_Tekniker
    Inherits frmBase
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Tekniker))
        Me.chkPRep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPRep.Location = New System.Drawing.Point(8, 240)
        Me.chkPRep.Name = "chkPRep"
        Me.chkPRep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPRep.Size = New System.Drawing.Size(169, 17)
        Me.chkPRep.TabIndex = 133
        Me.chkPRep.Text = "Rep./utvid"
        Me.chkPRep.UseVisualStyleBackColor = False
        Me.chkPRebas.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPRebas.DockingControl = Nothing
        Me.chkPRebas.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPRebas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPRebas.Location = New System.Drawing.Point(8, 224)
        Me.chkPRebas.Name = "chkPRebas"
        Me.chkPRebas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPRebas.Size = New System.Drawing.Size(169, 17)
        Me.chkPRebas.TabIndex = 132
        Me.chkPRebas.Text = "Rebas"
        Me.chkPRebas.UseVisualStyleBackColor = False
        Me.chkPKlammerF.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPKlammerF.DockingControl = Nothing
        Me.chkPKlammerF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPKlammerF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPKlammerF.Location = New System.Drawing.Point(8, 208)
        Me.chkPKlammerF.Name = "chkPKlammerF"
        Me.chkPKlammerF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPKlammerF.Size = New System.Drawing.Size(169, 17)
        Me.chkPKlammerF.TabIndex = 131
        Me.chkPKlammerF.Text = "Klammer - forgylt"
        Me.chkPKlammerF.UseVisualStyleBackColor = False
        Me.chkPKlammerG.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPKlammerG.DockingControl = Nothing
        Me.chkPKlammerG.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPKlammerG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPKlammerG.Location = New System.Drawing.Point(8, 192)
        Me.chkPKlammerG.Name = "chkPKlammerG"
        Me.chkPKlammerG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPKlammerG.Size = New System.Drawing.Size(169, 17)
        Me.chkPKlammerG.TabIndex = 130
        Me.chkPKlammerG.Text = "Klammer - gull"
        Me.chkPKlammerG.UseVisualStyleBackColor = False
        Me.chkPSpoon.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPSpoon.DockingControl = Nothing
        Me.chkPSpoon.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPSpoon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPSpoon.Location = New System.Drawing.Point(8, 176)
        Me.chkPSpoon.Name = "chkPSpoon"
        Me.chkPSpoon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPSpoon.Size = New System.Drawing.Size(169, 17)
        Me.chkPSpoon.TabIndex = 129
        Me.chkPSpoon.Text = "Spoon"
        Me.chkPSpoon.UseVisualStyleBackColor = False
        Me.chkPTemp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPTemp.DockingControl = Nothing
        Me.chkPTemp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPTemp.Location = New System.Drawing.Point(8, 160)
        Me.chkPTemp.Name = "chkPTemp"
        Me.chkPTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPTemp.Size = New System.Drawing.Size(169, 17)
        Me.chkPTemp.TabIndex = 128
        Me.chkPTemp.Text = "Temp"
        Me.chkPTemp.UseVisualStyleBackColor = False
        Me.chkPWiron.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPWiron.DockingControl = Nothing
        Me.chkPWiron.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPWiron.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPWiron.Location = New System.Drawing.Point(8, 144)
        Me.chkPWiron.Name = "chkPWiron"
        Me.chkPWiron.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPWiron.Size = New System.Drawing.Size(169, 17)
        Me.chkPWiron.TabIndex = 127
        Me.chkPWiron.Text = "Wiron"
        Me.chkPWiron.UseVisualStyleBackColor = False
        Me.chkPImmed.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPImmed.DockingControl = Nothing
        Me.chkPImmed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPImmed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPImmed.Location = New System.Drawing.Point(8, 128)
        Me.chkPImmed.Name = "chkPImmed"
        Me.chkPImmed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPImmed.Size = New System.Drawing.Size(169, 17)
        Me.chkPImmed.TabIndex = 126
        Me.chkPImmed.Text = "Immed kopi"
        Me.chkPImmed.UseVisualStyleBackColor = False
        Me.chkPPOPu.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPPOPu.DockingControl = Nothing
        Me.chkPPOPu.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPPOPu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPPOPu.Location = New System.Drawing.Point(8, 112)
        Me.chkPPOPu.Name = "chkPPOPu"
        Me.chkPPOPu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPPOPu.Size = New System.Drawing.Size(169, 17)
        Me.chkPPOPu.TabIndex = 125
        Me.chkPPOPu.Text = "PO/Pu"
        Me.chkPPOPu.UseVisualStyleBackColor = False
        Me.chkPHOHu.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPHOHu.DockingControl = Nothing
        Me.chkPHOHu.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPHOHu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPHOHu.Location = New System.Drawing.Point(8, 96)
        Me.chkPHOHu.Name = "chkPHOHu"
        Me.chkPHOHu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPHOHu.Size = New System.Drawing.Size(169, 17)
        Me.chkPHOHu.TabIndex = 124
        Me.chkPHOHu.Text = "HO/Hu"
        Me.chkPHOHu.UseVisualStyleBackColor = False
        Me.chkPNyProve.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPNyProve.DockingControl = Nothing
        Me.chkPNyProve.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPNyProve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPNyProve.Location = New System.Drawing.Point(8, 80)
        Me.chkPNyProve.Name = "chkPNyProve"
        Me.chkPNyProve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPNyProve.Size = New System.Drawing.Size(169, 17)
        Me.chkPNyProve.TabIndex = 123
        Me.chkPNyProve.Text = "Ny prøve"
        Me.chkPNyProve.UseVisualStyleBackColor = False
        Me.chkPOppst.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPOppst.DockingControl = Nothing
        Me.chkPOppst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPOppst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPOppst.Location = New System.Drawing.Point(8, 64)
        Me.chkPOppst.Name = "chkPOppst"
        Me.chkPOppst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPOppst.Size = New System.Drawing.Size(169, 17)
        Me.chkPOppst.TabIndex = 122
        Me.chkPOppst.Text = "Oppst."
        Me.chkPOppst.UseVisualStyleBackColor = False
        Me.chkPBitt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPBitt.DockingControl = Nothing
        Me.chkPBitt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPBitt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPBitt.Location = New System.Drawing.Point(8, 48)
        Me.chkPBitt.Name = "chkPBitt"
        Me.chkPBitt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPBitt.Size = New System.Drawing.Size(169, 17)
        Me.chkPBitt.TabIndex = 121
        Me.chkPBitt.Text = "Bitt"
        Me.chkPBitt.UseVisualStyleBackColor = False
        Me.chkPIndSkje.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPIndSkje.DockingControl = Nothing
        Me.chkPIndSkje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPIndSkje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPIndSkje.Location = New System.Drawing.Point(8, 32)
        Me.chkPIndSkje.Name = "chkPIndSkje"
        Me.chkPIndSkje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPIndSkje.Size = New System.Drawing.Size(169, 17)
        Me.chkPIndSkje.TabIndex = 120
        Me.chkPIndSkje.Text = "Ind. skje"
        Me.chkPIndSkje.UseVisualStyleBackColor = False
        Me.chkPMod.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPMod.DockingControl = Nothing
        Me.chkPMod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPMod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPMod.Location = New System.Drawing.Point(8, 16)
        Me.chkPMod.Name = "chkPMod"
        Me.chkPMod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPMod.Size = New System.Drawing.Size(169, 17)
        Me.chkPMod.TabIndex = 119
        Me.chkPMod.Text = "Mod"
        Me.chkPMod.UseVisualStyleBackColor = False
        Me.cmdOppsett.BackColor = System.Drawing.Color.Transparent
        Me.cmdOppsett.DockingControl = Nothing
        Me.cmdOppsett.Image = Global.OPUS.Original.My.Resources.Resources.Settings
        Me.cmdOppsett.Location = New System.Drawing.Point(472, 475)
        Me.cmdOppsett.Name = "cmdOppsett"
        Me.cmdOppsett.Size = New System.Drawing.Size(32, 32)
        Me.cmdOppsett.TabIndex = 61
        Me.cmdOppsett.UseVisualStyleBackColor = False
        Me.Label15.BorderColor = System.Drawing.Color.Black
        Me.Label15.BorderWidth = 1
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(456, 272)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(32, 17)
        Me.Label15.TabIndex = 116
        Me.Label15.Text = "2"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label5.BorderColor = System.Drawing.Color.Black
        Me.Label5.BorderWidth = 1
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(424, 272)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(32, 17)
        Me.Label5.TabIndex = 115
        Me.Label5.Text = "1"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label4.BorderColor = System.Drawing.Color.Black
        Me.Label4.BorderWidth = 1
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(496, 272)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(32, 17)
        Me.Label4.TabIndex = 114
        Me.Label4.Text = "5"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label12.BorderColor = System.Drawing.Color.Black
        Me.Label12.BorderWidth = 1
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(528, 272)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(32, 17)
        Me.Label12.TabIndex = 113
        Me.Label12.Text = "6"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label6.BorderColor = System.Drawing.Color.Black
        Me.Label6.BorderWidth = 1
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(424, 356)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(32, 17)
        Me.Label6.TabIndex = 112
        Me.Label6.Text = "3"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label7.BorderColor = System.Drawing.Color.Black
        Me.Label7.BorderWidth = 1
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(456, 356)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(32, 17)
        Me.Label7.TabIndex = 111
        Me.Label7.Text = "4"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label13.BorderColor = System.Drawing.Color.Black
        Me.Label13.BorderWidth = 1
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(496, 356)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(32, 17)
        Me.Label13.TabIndex = 110
        Me.Label13.Text = "7"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label14.BorderColor = System.Drawing.Color.Black
        Me.Label14.BorderWidth = 1
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(528, 356)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(32, 17)
        Me.Label14.TabIndex = 109
        Me.Label14.Text = "8"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._Tann2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann2_3.Image = CType(resources.GetObject("_Tann2_3.Image"), System.Drawing.Image)
        Me.Tann2.SetIndex(Me._Tann2_3, CType(3, Short))
        Me._Tann2_3.Location = New System.Drawing.Point(456, 320)
        Me._Tann2_3.Name = "_Tann2_3"
        Me._Tann2_3.Size = New System.Drawing.Size(32, 32)
        Me._Tann2_3.TabIndex = 156
        Me._Tann2_3.TabStop = False
        Me._Tann2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann2_2.Image = CType(resources.GetObject("_Tann2_2.Image"), System.Drawing.Image)
        Me.Tann2.SetIndex(Me._Tann2_2, CType(2, Short))
        Me._Tann2_2.Location = New System.Drawing.Point(424, 320)
        Me._Tann2_2.Name = "_Tann2_2"
        Me._Tann2_2.Size = New System.Drawing.Size(32, 32)
        Me._Tann2_2.TabIndex = 157
        Me._Tann2_2.TabStop = False
        Me._Tann2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann2_1.Image = CType(resources.GetObject("_Tann2_1.Image"), System.Drawing.Image)
        Me.Tann2.SetIndex(Me._Tann2_1, CType(1, Short))
        Me._Tann2_1.Location = New System.Drawing.Point(456, 288)
        Me._Tann2_1.Name = "_Tann2_1"
        Me._Tann2_1.Size = New System.Drawing.Size(32, 32)
        Me._Tann2_1.TabIndex = 158
        Me._Tann2_1.TabStop = False
        Me._Tann2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann2_0.Image = CType(resources.GetObject("_Tann2_0.Image"), System.Drawing.Image)
        Me.Tann2.SetIndex(Me._Tann2_0, CType(0, Short))
        Me._Tann2_0.Location = New System.Drawing.Point(424, 288)
        Me._Tann2_0.Name = "_Tann2_0"
        Me._Tann2_0.Size = New System.Drawing.Size(32, 32)
        Me._Tann2_0.TabIndex = 159
        Me._Tann2_0.TabStop = False
        Me._Tann1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann1_3.Image = CType(resources.GetObject("_Tann1_3.Image"), System.Drawing.Image)
        Me.Tann1.SetIndex(Me._Tann1_3, CType(3, Short))
        Me._Tann1_3.Location = New System.Drawing.Point(528, 320)
        Me._Tann1_3.Name = "_Tann1_3"
        Me._Tann1_3.Size = New System.Drawing.Size(32, 32)
        Me._Tann1_3.TabIndex = 160
        Me._Tann1_3.TabStop = False
        Me._Tann1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann1_2.Image = CType(resources.GetObject("_Tann1_2.Image"), System.Drawing.Image)
        Me.Tann1.SetIndex(Me._Tann1_2, CType(2, Short))
        Me._Tann1_2.Location = New System.Drawing.Point(496, 320)
        Me._Tann1_2.Name = "_Tann1_2"
        Me._Tann1_2.Size = New System.Drawing.Size(32, 32)
        Me._Tann1_2.TabIndex = 161
        Me._Tann1_2.TabStop = False
        Me._Tann1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann1_1.Image = CType(resources.GetObject("_Tann1_1.Image"), System.Drawing.Image)
        Me.Tann1.SetIndex(Me._Tann1_1, CType(1, Short))
        Me._Tann1_1.Location = New System.Drawing.Point(528, 288)
        Me._Tann1_1.Name = "_Tann1_1"
        Me._Tann1_1.Size = New System.Drawing.Size(32, 32)
        Me._Tann1_1.TabIndex = 162
        Me._Tann1_1.TabStop = False
        Me._Tann1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Tann1_0.Image = CType(resources.GetObject("_Tann1_0.Image"), System.Drawing.Image)
        Me.Tann1.SetIndex(Me._Tann1_0, CType(0, Short))
        Me._Tann1_0.Location = New System.Drawing.Point(496, 288)
        Me._Tann1_0.Name = "_Tann1_0"
        Me._Tann1_0.Size = New System.Drawing.Size(32, 32)
        Me._Tann1_0.TabIndex = 163
        Me._Tann1_0.TabStop = False
        Me._cmdTekster_0.BackColor = System.Drawing.Color.Transparent
        Me._cmdTekster_0.DockingControl = Nothing
        Me.cmdTekster.SetIndex(Me._cmdTekster_0, CType(0, Short))
        Me._cmdTekster_0.Location = New System.Drawing.Point(8, 269)
        Me._cmdTekster_0.Name = "_cmdTekster_0"
        Me._cmdTekster_0.Size = New System.Drawing.Size(89, 20)
        Me._cmdTekster_0.TabIndex = 23
        Me._cmdTekster_0.UseVisualStyleBackColor = False
        Me._cmdTekster_1.BackColor = System.Drawing.Color.Transparent
        Me._cmdTekster_1.DockingControl = Nothing
        Me.cmdTekster.SetIndex(Me._cmdTekster_1, CType(1, Short))
        Me._cmdTekster_1.Location = New System.Drawing.Point(280, 359)
        Me._cmdTekster_1.Name = "_cmdTekster_1"
        Me._cmdTekster_1.Size = New System.Drawing.Size(89, 20)
        Me._cmdTekster_1.TabIndex = 29
        Me._cmdTekster_1.UseVisualStyleBackColor = False
        Me._cmdTekster_2.BackColor = System.Drawing.Color.Transparent
        Me._cmdTekster_2.DockingControl = Nothing
        Me.cmdTekster.SetIndex(Me._cmdTekster_2, CType(2, Short))
        Me._cmdTekster_2.Location = New System.Drawing.Point(200, 269)
        Me._cmdTekster_2.Name = "_cmdTekster_2"
        Me._cmdTekster_2.Size = New System.Drawing.Size(89, 20)
        Me._cmdTekster_2.TabIndex = 25
        Me._cmdTekster_2.UseVisualStyleBackColor = False
        Me._cmdTekster_3.BackColor = System.Drawing.Color.Transparent
        Me._cmdTekster_3.DockingControl = Nothing
        Me.cmdTekster.SetIndex(Me._cmdTekster_3, CType(3, Short))
        Me._cmdTekster_3.Location = New System.Drawing.Point(8, 359)
        Me._cmdTekster_3.Name = "_cmdTekster_3"
        Me._cmdTekster_3.Size = New System.Drawing.Size(89, 20)
        Me._cmdTekster_3.TabIndex = 27
        Me._cmdTekster_3.UseVisualStyleBackColor = False
        Me.Label11.BorderColor = System.Drawing.Color.Black
        Me.Label11.BorderWidth = 1
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(594, 428)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(120, 17)
        Me.Label11.TabIndex = 52
        Me.Label11.Text = "Ant. røntgenbilder"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.BorderColor = System.Drawing.Color.Black
        Me.Label9.BorderWidth = 1
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(594, 445)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(120, 17)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "Ant. avtrykk"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.BorderColor = System.Drawing.Color.Black
        Me.Label8.BorderWidth = 1
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(594, 412)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(120, 17)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "Ant. modeller"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.BorderColor = System.Drawing.Color.Black
        Me.Label10.BorderWidth = 1
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 444)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(73, 17)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Sendes til"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkFerdig.DockingControl = Nothing
        Me.chkFerdig.Location = New System.Drawing.Point(256, 475)
        Me.chkFerdig.Name = "chkFerdig"
        Me.chkFerdig.Size = New System.Drawing.Size(201, 25)
        Me.chkFerdig.TabIndex = 60
        Me.chkFerdig.UseVisualStyleBackColor = False
        Me.chkFerdig.Visible = False
        Me._cmdTann_0.BackColor = System.Drawing.Color.Transparent
        Me._cmdTann_0.DockingControl = Nothing
        Me.cmdTann.SetIndex(Me._cmdTann_0, CType(0, Short))
        Me._cmdTann_0.Location = New System.Drawing.Point(817, 372)
        Me._cmdTann_0.Name = "_cmdTann_0"
        Me._cmdTann_0.Size = New System.Drawing.Size(107, 31)
        Me._cmdTann_0.TabIndex = 4
        Me._cmdTann_0.UseVisualStyleBackColor = False
        Me._cmdTann_1.BackColor = System.Drawing.Color.Transparent
        Me._cmdTann_1.DockingControl = Nothing
        Me.cmdTann.SetIndex(Me._cmdTann_1, CType(1, Short))
        Me._cmdTann_1.Location = New System.Drawing.Point(929, 372)
        Me._cmdTann_1.Name = "_cmdTann_1"
        Me._cmdTann_1.Size = New System.Drawing.Size(107, 31)
        Me._cmdTann_1.TabIndex = 5
        Me._cmdTann_1.UseVisualStyleBackColor = False
        Me._cmdTann_2.BackColor = System.Drawing.Color.Transparent
        Me._cmdTann_2.DockingControl = Nothing
        Me.cmdTann.SetIndex(Me._cmdTann_2, CType(2, Short))
        Me._cmdTann_2.Location = New System.Drawing.Point(1041, 372)
        Me._cmdTann_2.Name = "_cmdTann_2"
        Me._cmdTann_2.Size = New System.Drawing.Size(107, 31)
        Me._cmdTann_2.TabIndex = 6
        Me._cmdTann_2.UseVisualStyleBackColor = False
        Me._cmdTann_3.BackColor = System.Drawing.Color.Transparent
        Me._cmdTann_3.DockingControl = Nothing
        Me.cmdTann.SetIndex(Me._cmdTann_3, CType(3, Short))
        Me._cmdTann_3.Location = New System.Drawing.Point(1153, 372)
        Me._cmdTann_3.Name = "_cmdTann_3"
        Me._cmdTann_3.Size = New System.Drawing.Size(107, 31)
        Me._cmdTann_3.TabIndex = 7
        Me._cmdTann_3.UseVisualStyleBackColor = False
        Me._cmdTann_4.BackColor = System.Drawing.Color.Transparent
        Me._cmdTann_4.DockingControl = Nothing
        Me.cmdTann.SetIndex(Me._cmdTann_4, CType(4, Short))
        Me._cmdTann_4.Location = New System.Drawing.Point(1265, 372)
        Me._cmdTann_4.Name = "_cmdTann_4"
        Me._cmdTann_4.Size = New System.Drawing.Size(107, 31)
        Me._cmdTann_4.TabIndex = 8
        Me._cmdTann_4.UseVisualStyleBackColor = False
        Me._cmdTann_5.BackColor = System.Drawing.Color.Transparent
        Me._cmdTann_5.DockingControl = Nothing
        Me.cmdTann.SetIndex(Me._cmdTann_5, CType(5, Short))
        Me._cmdTann_5.Location = New System.Drawing.Point(817, 404)
        Me._cmdTann_5.Name = "_cmdTann_5"
        Me._cmdTann_5.Size = New System.Drawing.Size(107, 31)
        Me._cmdTann_5.TabIndex = 9
        Me._cmdTann_5.UseVisualStyleBackColor = False
        Me._cmdTann_6.BackColor = System.Drawing.Color.Transparent
        Me._cmdTann_6.DockingControl = Nothing
        Me.cmdTann.SetIndex(Me._cmdTann_6, CType(6, Short))
        Me._cmdTann_6.Location = New System.Drawing.Point(929, 404)
        Me._cmdTann_6.Name = "_cmdTann_6"
        Me._cmdTann_6.Size = New System.Drawing.Size(107, 31)
        Me._cmdTann_6.TabIndex = 10
        Me._cmdTann_6.UseVisualStyleBackColor = False
        Me._cmdTann_7.BackColor = System.Drawing.Color.Transparent
        Me._cmdTann_7.DockingControl = Nothing
        Me.cmdTann.SetIndex(Me._cmdTann_7, CType(7, Short))
        Me._cmdTann_7.Location = New System.Drawing.Point(1041, 404)
        Me._cmdTann_7.Name = "_cmdTann_7"
        Me._cmdTann_7.Size = New System.Drawing.Size(107, 31)
        Me._cmdTann_7.TabIndex = 11
        Me._cmdTann_7.UseVisualStyleBackColor = False
        Me._cmdTann_8.BackColor = System.Drawing.Color.Transparent
        Me._cmdTann_8.DockingControl = Nothing
        Me.cmdTann.SetIndex(Me._cmdTann_8, CType(8, Short))
        Me._cmdTann_8.Location = New System.Drawing.Point(1153, 404)
        Me._cmdTann_8.Name = "_cmdTann_8"
        Me._cmdTann_8.Size = New System.Drawing.Size(107, 31)
        Me._cmdTann_8.TabIndex = 12
        Me._cmdTann_8.UseVisualStyleBackColor = False
        Me._cmdTann_9.BackColor = System.Drawing.Color.Transparent
        Me._cmdTann_9.DockingControl = Nothing
        Me.cmdTann.SetIndex(Me._cmdTann_9, CType(9, Short))
        Me._cmdTann_9.Location = New System.Drawing.Point(1265, 404)
        Me._cmdTann_9.Name = "_cmdTann_9"
        Me._cmdTann_9.Size = New System.Drawing.Size(107, 31)
        Me._cmdTann_9.TabIndex = 13
        Me._cmdTann_9.UseVisualStyleBackColor = False
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Feste.png")
        Me.ImageList1.Images.SetKeyName(1, "Klammer.png")
        Me.ImageList1.Images.SetKeyName(2, "Skrue.png")
        Me.ImageList1.Images.SetKeyName(3, "Feste-Klammer.png")
        Me.ImageList1.Images.SetKeyName(4, "Feste-Skrue.png")
        Me.ImageList1.Images.SetKeyName(5, "Feste-Skrue-Klammer.png")
        Me.ImageList1.Images.SetKeyName(6, "Skrue-Klammer.png")
        Me.ImageList1.Images.SetKeyName(7, "Tann.png")
        Me.ctl_Tenner.Enabled = True
        Me.ctl_Tenner.Location = New System.Drawing.Point(5, 1)
        Me.ctl_Tenner.Name = "ctl_Tenner"
        Me.ctl_Tenner.OcxState = CType(resources.GetObject("ctl_Tenner.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ctl_Tenner.Size = New System.Drawing.Size(565, 176)
        Me.ctl_Tenner.TabIndex = 164
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(761, 509)
        Me.Controls.Add(Me._optValg_0)
        Me.Controls.Add(Me._optValg_1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.chkDesinfisert)
        Me.Controls.Add(Me._optValg_2)
        Me.Controls.Add(Me.txtAvtrykk)
        Me.Controls.Add(Me.txtKommentar)
        Me.Controls.Add(Me.txtVedlegg)
        Me.Controls.Add(Me.txtFarge)
        Me.Controls.Add(Me.txtArbeid)
        Me.Controls.Add(Me.txtRontgen)
        Me.Controls.Add(Me.txtModeller)
        Me.Controls.Add(Me.txtTil)
        Me.Controls.Add(Me.SSTab)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.chkBitt)
        Me.Controls.Add(Me.chkFoto)
        Me.Controls.Add(Me.cmdFinn)
        Me.Controls.Add(Me.cmdEksport)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.frmImplantat)
        Me.Controls.Add(Me.frmPGCe)
        Me.Controls.Add(Me.frmProtese)
        Me.Controls.Add(Me.cmdOppsett)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label12)
    End Sub

End Class
