Partial Class frm_TraumeU
	Inherits OPUS.UI.General.frmBase

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart11()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_TraumeU))
		Me._lblUndersok_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUndersok_0.Size = New System.Drawing.Size(105, 17)
		Me._lblUndersok_0.TabIndex = 325
		Me._lblUndersok_0.Text = "Undersøkelsesdato"
		Me._lblFarge_0.BorderColor = System.Drawing.Color.Black
		Me._lblFarge_0.BorderWidth = 1
		Me._lblFarge_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFarge_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFarge_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFarge.SetIndex(Me._lblFarge_0, CType(0, Short))
		Me._lblFarge_0.Location = New System.Drawing.Point(2, 131)
		Me._lblFarge_0.Name = "_lblFarge_0"
		Me._lblFarge_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFarge_0.Size = New System.Drawing.Size(105, 19)
		Me._lblFarge_0.TabIndex = 324
		Me._lblFarge_0.Text = "Farge"
		Me._lblPerkusjon_0.BorderColor = System.Drawing.Color.Black
		Me._lblPerkusjon_0.BorderWidth = 1
		Me._lblPerkusjon_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPerkusjon_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblPerkusjon_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPerkusjon.SetIndex(Me._lblPerkusjon_0, CType(0, Short))
		Me._lblPerkusjon_0.Location = New System.Drawing.Point(2, 107)
		Me._lblPerkusjon_0.Name = "_lblPerkusjon_0"
		Me._lblPerkusjon_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPerkusjon_0.Size = New System.Drawing.Size(105, 19)
		Me._lblPerkusjon_0.TabIndex = 323
		Me._lblPerkusjon_0.Text = "Perkusjonsømhet"
		Me._lblSublukasjon_0.BorderColor = System.Drawing.Color.Black
		Me._lblSublukasjon_0.BorderWidth = 1
		Me._lblSublukasjon_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSublukasjon_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblSublukasjon_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSublukasjon.SetIndex(Me._lblSublukasjon_0, CType(0, Short))
		Me._lblSublukasjon_0.Location = New System.Drawing.Point(2, 83)
		Me._lblSublukasjon_0.Name = "_lblSublukasjon_0"
		Me._lblSublukasjon_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSublukasjon_0.Size = New System.Drawing.Size(105, 19)
		Me._lblSublukasjon_0.TabIndex = 322
		Me._lblSublukasjon_0.Text = "Mobilitet"
		Me._lblLukasjon_0.BorderColor = System.Drawing.Color.Black
		Me._lblLukasjon_0.BorderWidth = 1
		Me._lblLukasjon_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLukasjon_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblLukasjon_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLukasjon.SetIndex(Me._lblLukasjon_0, CType(0, Short))
		Me._lblLukasjon_0.Location = New System.Drawing.Point(2, 59)
		Me._lblLukasjon_0.Name = "_lblLukasjon_0"
		Me._lblLukasjon_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLukasjon_0.Size = New System.Drawing.Size(105, 19)
		Me._lblLukasjon_0.TabIndex = 321
		Me._lblLukasjon_0.Text = "Stillingsforandring"
		Me._lblTann_0.BorderColor = System.Drawing.Color.Black
		Me._lblTann_0.BorderWidth = 1
		Me._lblTann_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTann_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTann_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTann.SetIndex(Me._lblTann_0, CType(0, Short))
		Me._lblTann_0.Location = New System.Drawing.Point(2, 35)
		Me._lblTann_0.Name = "_lblTann_0"
		Me._lblTann_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTann_0.Size = New System.Drawing.Size(105, 19)
		Me._lblTann_0.TabIndex = 320
		Me._lblTann_0.Text = "Tenner"
		Me._lblSensibilitet_0.BorderColor = System.Drawing.Color.Black
		Me._lblSensibilitet_0.BorderWidth = 1
		Me._lblSensibilitet_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSensibilitet_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblSensibilitet_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensibilitet.SetIndex(Me._lblSensibilitet_0, CType(0, Short))
		Me._lblSensibilitet_0.Location = New System.Drawing.Point(2, 155)
		Me._lblSensibilitet_0.Name = "_lblSensibilitet_0"
		Me._lblSensibilitet_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSensibilitet_0.Size = New System.Drawing.Size(105, 19)
		Me._lblSensibilitet_0.TabIndex = 319
		Me._lblSensibilitet_0.Text = "Sensibilitet"
		Me.SideScroll.LargeChange = 1
		Me.SideScroll.Location = New System.Drawing.Point(531, 464)
		Me.SideScroll.Maximum = 2
		Me.SideScroll.Minimum = 1
		Me.SideScroll.Name = "SideScroll"
		Me.SideScroll.Size = New System.Drawing.Size(77, 23)
		Me.SideScroll.TabIndex = 341
		Me.SideScroll.Value = 1
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdClose
		Me.ClientSize = New System.Drawing.Size(720, 527)
		Me.Controls.Add(Me.SideScroll)
		Me.Controls.Add(Me._txtRontgen_5)
		Me.Controls.Add(Me._txtRontgen_7)
		Me.Controls.Add(Me._txtRontgen_6)
		Me.Controls.Add(Me._txtRontgen_4)
		Me.Controls.Add(Me._txtRontgen_3)
		Me.Controls.Add(Me._txtRontgen_2)
		Me.Controls.Add(Me._txtRontgen_1)
		Me.Controls.Add(Me._txtRontgen_0)
		Me.Controls.Add(Me._Frame_3)
		Me.Controls.Add(Me._Frame_2)
		Me.Controls.Add(Me._Frame_1)
		Me.Controls.Add(Me._Frame_0)
		Me.Controls.Add(Me.cmdPrint)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me._Frame_7)
		Me.Controls.Add(Me._Frame_6)
		Me.Controls.Add(Me._Frame_5)
		Me.Controls.Add(Me._Frame_4)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.lblSideNr)
		Me.Controls.Add(Me._lblRontgen_1)
		Me.Controls.Add(Me._lblUndersok_1)
		Me.Controls.Add(Me._lblFarge_1)
		Me.Controls.Add(Me._lblPerkusjon_1)
		Me.Controls.Add(Me._lblSublukasjon_1)
		Me.Controls.Add(Me._lblLukasjon_1)
		Me.Controls.Add(Me._lblTann_1)
		Me.Controls.Add(Me._lblSensibilitet_1)
		Me.Controls.Add(Me._lblRontgen_0)
		Me.Controls.Add(Me._lblUndersok_0)
		Me.Controls.Add(Me._lblFarge_0)
		Me.Controls.Add(Me._lblPerkusjon_0)
		Me.Controls.Add(Me._lblSublukasjon_0)
		Me.Controls.Add(Me._lblLukasjon_0)
		Me.Controls.Add(Me._lblTann_0)
		Me.Controls.Add(Me._lblSensibilitet_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(85, 34)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frm_TraumeU"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Traumekontroll"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me._Frame_7.ResumeLayout(False)
		Me._Frame_7.PerformLayout()
		Me._Frame_6.ResumeLayout(False)
		Me._Frame_6.PerformLayout()
		Me._Frame_5.ResumeLayout(False)
		Me._Frame_5.PerformLayout()
		Me._Frame_4.ResumeLayout(False)
		Me._Frame_4.PerformLayout()
		Me._Frame_3.ResumeLayout(False)
		Me._Frame_3.PerformLayout()
		Me._Frame_2.ResumeLayout(False)
		Me._Frame_2.PerformLayout()
		Me._Frame_1.ResumeLayout(False)
		Me._Frame_1.PerformLayout()
		Me._Frame_0.ResumeLayout(False)
		Me._Frame_0.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		CType(Me.Farge, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Frame, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Lukasjon, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Perkusjon, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Sensibilitet, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Sublukasjon, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Tann, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFarge, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblLukasjon, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblPerkusjon, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblRontgen, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblSensibilitet, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblSublukasjon, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblTann, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblUndersok, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtRontgen, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
