Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Class FKassen
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	Private Sub InitializeComponentPart7()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FKassen))
		Dim dataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim dataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim dataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Me._lblArvode_0.Visible = False
		Me._lblFKarvodeSum_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblFKarvodeSum_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFKarvodeSum_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFKarvodeSum_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFKarvodeSum.SetIndex(Me._lblFKarvodeSum_0, CType(0, Short))
		Me._lblFKarvodeSum_0.Location = New System.Drawing.Point(570, 360)
		Me._lblFKarvodeSum_0.Name = "_lblFKarvodeSum_0"
		Me._lblFKarvodeSum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFKarvodeSum_0.Size = New System.Drawing.Size(65, 19)
		Me._lblFKarvodeSum_0.TabIndex = 119
		Me._lblFKarvodeSum_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblFKarvodeSum_0.Visible = False
		Me._lblFKArvode_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblFKArvode_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFKArvode_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFKArvode_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFKArvode.SetIndex(Me._lblFKArvode_0, CType(0, Short))
		Me._lblFKArvode_0.Location = New System.Drawing.Point(512, 360)
		Me._lblFKArvode_0.Name = "_lblFKArvode_0"
		Me._lblFKArvode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFKArvode_0.Size = New System.Drawing.Size(57, 17)
		Me._lblFKArvode_0.TabIndex = 118
		Me._lblFKArvode_0.Text = "Tdv.ers:"
		Me._lblFKArvode_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblFKArvode_0.Visible = False
		Me.colBUCDatum.FillWeight = 60.0!
		Me.colBUCDatum.HeaderText = "B/U/C datum"
		Me.colBUCDatum.Name = "colBUCDatum"
		Me.colBUCDatum.ReadOnly = True
		Me.colBUCDatum.Width = 70
		Me.colAtgnr.FillWeight = 30.0!
		Me.colAtgnr.HeaderText = "Åtg. nr"
		Me.colAtgnr.Name = "colAtgnr"
		Me.colAtgnr.ReadOnly = True
		Me.colAtgnr.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.colAtgnr.Width = 30
		Me.colBeskrivning.FillWeight = 400.0!
		Me.colBeskrivning.HeaderText = "Beskrivning"
		Me.colBeskrivning.Name = "colBeskrivning"
		Me.colBeskrivning.ReadOnly = True
		Me.colBeskrivning.Width = 400
		Me.colTand.FillWeight = 50.0!
		Me.colTand.HeaderText = "Tandnr/ käke"
		Me.colTand.Name = "colTand"
		Me.colTand.ReadOnly = True
		Me.colTand.Width = 50
		Me.colTD.FillWeight = 30.0!
		Me.colTD.HeaderText = "T/D"
		Me.colTD.Name = "colTD"
		Me.colTD.ReadOnly = True
		Me.colTD.Width = 30
		Me.colMinuter.FillWeight = 50.0!
		Me.colMinuter.HeaderText = "Minuter/ antal"
		Me.colMinuter.Name = "colMinuter"
		Me.colMinuter.ReadOnly = True
		Me.colMinuter.Width = 50
		dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		Me.colArvode.DefaultCellStyle = dataGridViewCellStyle4
		Me.colArvode.FillWeight = 60.0!
		Me.colArvode.HeaderText = "Arvode"
		Me.colArvode.Name = "colArvode"
		Me.colArvode.ReadOnly = True
		Me.colArvode.Width = 60
		dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		Me.colBas.DefaultCellStyle = dataGridViewCellStyle5
		Me.colBas.FillWeight = 80.0!
		Me.colBas.HeaderText = "TVE Bastandvård"
		Me.colBas.Name = "colBas"
		Me.colBas.ReadOnly = True
		Me.colBas.Width = 80
		dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		Me.colProt.DefaultCellStyle = dataGridViewCellStyle1
		Me.colProt.FillWeight = 80.0!
		Me.colProt.HeaderText = "TVE Prot./Tandr"
		Me.colProt.Name = "colProt"
		Me.colProt.ReadOnly = True
		Me.colProt.Width = 80
		Me.colDatum2.FillWeight = 60.0!
		Me.colDatum2.HeaderText = "Datum"
		Me.colDatum2.Name = "colDatum2"
		Me.colDatum2.ReadOnly = True
		Me.colDatum2.Width = 70
		Me.colBeskrivning2.FillWeight = 455.0!
		Me.colBeskrivning2.HeaderText = "Beskrivning"
		Me.colBeskrivning2.Name = "colBeskrivning2"
		Me.colBeskrivning2.ReadOnly = True
		Me.colBeskrivning2.Width = 455
		Me.colArvode2.FillWeight = 60.0!
		Me.colArvode2.HeaderText = "Arvode"
		Me.colArvode2.Name = "colArvode2"
		Me.colArvode2.ReadOnly = True
		Me.colArvode2.Width = 60
		Me.colID2.FillWeight = 40.0!
		Me.colID2.HeaderText = "ID"
		Me.colID2.Name = "colID2"
		Me.colID2.ReadOnly = True
		Me.colID2.Width = 40
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(698, 508)
		Me.Controls.Add(Me.chkUtskrift)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdDebiter)
		Me.Controls.Add(Me.Frame12)
		Me.Controls.Add(Me.Frame13)
		Me.Controls.Add(Me.SSTab)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(16, 35)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FKassen"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Debitering Försäkringskassan - TVR"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame12.ResumeLayout(False)
		Me.Frame13.ResumeLayout(False)
		Me.SSTab.ResumeLayout(False)
		Me.__SSTab1_1_TabPage0.ResumeLayout(False)
		Me._Frame1_1.ResumeLayout(False)
		Me._Frame4_1.ResumeLayout(False)
		Me._Frame4_1.PerformLayout()
		Me._Frame6_1.ResumeLayout(False)
		Me._Frame6_1.PerformLayout()
		Me._Frame5_1.ResumeLayout(False)
		Me._Frame5_1.PerformLayout()
		Me.__SSTab1_1_TabPage1.ResumeLayout(False)
		Me._Frame2_1.ResumeLayout(False)
		Me._Frame8_1.ResumeLayout(False)
		Me._Frame8_1.PerformLayout()
		Me._Frame9_1.ResumeLayout(False)
		Me._Frame9_1.PerformLayout()
		Me._Frame7_1.ResumeLayout(False)
		CType(Me.ddDBGrid99, System.ComponentModel.ISupportInitialize).EndInit()
		Me.__SSTab1_1_TabPage2.ResumeLayout(False)
		Me._Frame11_1.ResumeLayout(False)
		CType(Me.newDBGrid99, System.ComponentModel.ISupportInitialize).EndInit()
		Me._Frame1_0.ResumeLayout(False)
		Me._Frame5_0.ResumeLayout(False)
		Me._Frame5_0.PerformLayout()
		Me._Frame6_0.ResumeLayout(False)
		Me._Frame6_0.PerformLayout()
		Me._Frame4_0.ResumeLayout(False)
		Me._Frame4_0.PerformLayout()
		Me.__SSTab1_0_TabPage1.ResumeLayout(False)
		Me._Frame2_0.ResumeLayout(False)
		Me._Frame9_0.ResumeLayout(False)
		Me._Frame9_0.PerformLayout()
		Me._Frame8_0.ResumeLayout(False)
		Me._Frame8_0.PerformLayout()
		Me.__SSTab1_0_TabPage2.ResumeLayout(False)
		Me._Frame3_0.ResumeLayout(False)
		Me.Frame10.ResumeLayout(False)
		Me.Frame10.PerformLayout()
		Me.__SSTab1_0_TabPage3.ResumeLayout(False)
		Me._Frame11_0.ResumeLayout(False)
		CType(Me.All_Sum, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.All_belop, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.All_mnd, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Behl_Start, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Behl_Stopp, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.FK1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.FK2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.F_Provad, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Line1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Line2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.P, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text28, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkEUESS, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkForProv, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkGeneral, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkKonvPas, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkPar9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkRem, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dAnt_Summa, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dAnt_Total, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dAntall, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dAntall_Belop, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dOpplysninger, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAb, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblArvode, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblArvodeSum, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblBelopSum, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblDelBetSum, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFKArvode, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFKarvodeSum, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optTVRType, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pAdr1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pAdr2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pFKLand, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pNavn, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pPersonnr, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pPost, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pRem_text, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pSted, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.p_Total, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tAdr1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tAdr2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tNavn, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tPost, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tSkattOrg, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tSted, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.t_Total, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tchkSkattOrg, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tchkSpesialist, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtAb, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
End Namespace
