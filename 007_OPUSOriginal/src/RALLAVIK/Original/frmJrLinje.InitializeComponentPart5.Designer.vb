Imports OPUS.Original
Namespace Global.RALLAVIK.Original
Partial Class frmJrLinje
    Inherits RALLAVIK.UI.General.frmBase

    Private Sub InitializeComponentPart5()
        Me.grpExaminationPurpose.Controls.Add(Me.TableLayoutPanel2)
        Me.grpExaminationPurpose.Location = New System.Drawing.Point(672, 246)
        Me.grpExaminationPurpose.Name = "grpExaminationPurpose"
        Me.grpExaminationPurpose.Size = New System.Drawing.Size(326, 56)
        Me.grpExaminationPurpose.TabIndex = 177
        Me.grpExaminationPurpose.TabStop = False
        Me.grpExaminationPurpose.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.lblExaminationPurpose, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rbDiseaseYes, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.rbDiseaseNo, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(320, 37)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblExaminationPurpose
        '
        Me.lblExaminationPurpose.AutoSize = True
        Me.lblExaminationPurpose.BorderColor = System.Drawing.Color.Black
        Me.lblExaminationPurpose.BorderWidth = 1
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblExaminationPurpose, 2)
        Me.lblExaminationPurpose.Location = New System.Drawing.Point(3, 0)
        Me.lblExaminationPurpose.Name = "lblExaminationPurpose"
        Me.lblExaminationPurpose.Size = New System.Drawing.Size(279, 14)
        Me.lblExaminationPurpose.TabIndex = 0
        Me.lblExaminationPurpose.Text = "The purpose of the examination is to diagnose a disease"
        '
        'rbDiseaseYes
        '
        Me.rbDiseaseYes.AutoSize = True
        Me.rbDiseaseYes.Location = New System.Drawing.Point(3, 17)
        Me.rbDiseaseYes.Name = "rbDiseaseYes"
        Me.rbDiseaseYes.Size = New System.Drawing.Size(44, 18)
        Me.rbDiseaseYes.TabIndex = 1
        Me.rbDiseaseYes.TabStop = True
        Me.rbDiseaseYes.Text = "Yes"
        Me.rbDiseaseYes.UseVisualStyleBackColor = True
        '
        'rbDiseaseNo
        '
        Me.rbDiseaseNo.AutoSize = True
        Me.rbDiseaseNo.Location = New System.Drawing.Point(53, 17)
        Me.rbDiseaseNo.Name = "rbDiseaseNo"
        Me.rbDiseaseNo.Size = New System.Drawing.Size(38, 18)
        Me.rbDiseaseNo.TabIndex = 2
        Me.rbDiseaseNo.TabStop = True
        Me.rbDiseaseNo.Text = "No"
        Me.rbDiseaseNo.UseVisualStyleBackColor = True
        '
        'grpSv3Finland
        '
        Me.grpSv3Finland.Controls.Add(Me.txtSv3Connection)
        Me.grpSv3Finland.Controls.Add(Me.btnSv3Connect)
        Me.grpSv3Finland.Location = New System.Drawing.Point(672, 310)
        Me.grpSv3Finland.Name = "grpSv3Finland"
        Me.grpSv3Finland.Size = New System.Drawing.Size(326, 66)
        Me.grpSv3Finland.TabIndex = 178
        Me.grpSv3Finland.TabStop = False
        Me.grpSv3Finland.Visible = False
        '
        'txtSv3Connection
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtSv3Connection, True)
        Me.ErrorProvider.SetFieldType(Me.txtSv3Connection, RALLAVIK.UI.General.FieldType.MiscText)
        Me.txtSv3Connection.Location = New System.Drawing.Point(9, 37)
        Me.ErrorProvider.SetMaxSize(Me.txtSv3Connection, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSv3Connection, 0)
        Me.txtSv3Connection.Name = "txtSv3Connection"
        Me.txtSv3Connection.ReadOnly = True
        Me.txtSv3Connection.Size = New System.Drawing.Size(308, 20)
        Me.txtSv3Connection.TabIndex = 1
        '
        'btnSv3Connect
        '
        Me.btnSv3Connect.DockingControl = Nothing
        Me.btnSv3Connect.Location = New System.Drawing.Point(9, 9)
        Me.btnSv3Connect.Name = "btnSv3Connect"
        Me.btnSv3Connect.Size = New System.Drawing.Size(308, 23)
        Me.btnSv3Connect.TabIndex = 0
        Me.btnSv3Connect.Text = "Connect to SV 3 treatment"
        Me.btnSv3Connect.UseVisualStyleBackColor = True
        '
        'optTVR2008Compensation67
        '
        Me.optTVR2008Compensation67.AutoSize = True
        Me.optTVR2008Compensation67.Location = New System.Drawing.Point(148, 10)
        Me.optTVR2008Compensation67.Name = "optTVR2008Compensation67"
        Me.optTVR2008Compensation67.Size = New System.Drawing.Size(32, 18)
        Me.optTVR2008Compensation67.TabIndex = 17
        Me.optTVR2008Compensation67.Text = "S"
        Me.optTVR2008Compensation67.UseVisualStyleBackColor = True
        '
        'frmJrLinje
        '
        Me.AcceptButton = Me.OKPB
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1002, 568)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpSv3Finland)
        Me.Controls.Add(Me.frameExaminationInterval)
        Me.Controls.Add(Me.grpExaminationPurpose)
        Me.Controls.Add(Me.grpSfNumber)
        Me.Controls.Add(Me.cbUseHighRefPrice)
        Me.Controls.Add(Me.chkJournalFinished)
        Me.Controls.Add(Me.cmdAddFile)
        Me.Controls.Add(Me.btnReportDeflection)
        Me.Controls.Add(Me.chkCreateTVR2008)
        Me.Controls.Add(Me.lblTreatmentDate)
        Me.Controls.Add(Me.HonFrame)
        Me.Controls.Add(Me.txtTerapi)
        Me.Controls.Add(Me.tTekst)
        Me.Controls.Add(Me.frameEndo)
        Me.Controls.Add(Me.fraNoTrygdRef)
        Me.Controls.Add(Me.lblCoverageLock)
        Me.Controls.Add(Me.btnEeaFillInPersonalia)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.cmdRemoveMaterialRow)
        Me.Controls.Add(Me.cmdAddMaterialRow)
        Me.Controls.Add(Me.grdTTekst)
        Me.Controls.Add(Me.lblInsurancelist)
        Me.Controls.Add(Me.lblPricelist)
        Me.Controls.Add(Me.lblTreatmentlist)
        Me.Controls.Add(Me.cboInsurancelist)
        Me.Controls.Add(Me.cboPricelist)
        Me.Controls.Add(Me.cboTreatmentlist)
        Me.Controls.Add(Me.fraFiKela)
        Me.Controls.Add(Me.fraDKdanmark)
        Me.Controls.Add(Me.grpTVRSweden)
        Me.Controls.Add(Me.frameText)
        Me.Controls.Add(Me.frameTerapi)
        Me.Controls.Add(Me.dtpBehDato)
        Me.Controls.Add(Me._chk_3)
        Me.Controls.Add(Me.txtUtskTekst)
        Me.Controls.Add(Me.cboBehTime)
        Me.Controls.Add(Me.cmdFinnBehTid)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.fraPrescrDate)
        Me.Controls.Add(Me.cboJaw)
        Me.Controls.Add(Me.chkAmountOnlyOnce)
        Me.Controls.Add(Me._chk_2)
        Me.Controls.Add(Me.chkTVR99)
        Me.Controls.Add(Me.chk99)
        Me.Controls.Add(Me.cboTn)
        Me.Controls.Add(Me.pbTimetakster)
        Me.Controls.Add(Me.pbForhåndslagre)
        Me.Controls.Add(Me.pbVisForhåndslagring)
        Me.Controls.Add(Me._chk_1)
        Me.Controls.Add(Me.pbRegbilde)
        Me.Controls.Add(Me.fraOpeningHours)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.DebiteringsFrame)
        Me.Controls.Add(Me.fraDKFordeling)
        Me.Controls.Add(Me.fraNoRefTakst)
        Me.Controls.Add(Me._chk_0)
        Me.Controls.Add(Me.lblJaw)
        Me.Controls.Add(Me.lTn)
        Me.Controls.Add(Me.TakstVerdiL)
        Me.Controls.Add(Me.lTakst)
        Me.Controls.Add(Me.framePreDef)
        Me.Controls.Add(Me.fraIsTrygdRef)
        Me.Controls.Add(Me.grpSeTVR2008)
        Me.Controls.Add(Me.frame)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmJrLinje"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ny journalregistrering"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.framePreDef.ResumeLayout(False)
        Me.framePreDef.PerformLayout()
        CType(Me.dgvTreatments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraNoTrygdRef.ResumeLayout(False)
        Me.fraNoTrygdRef.PerformLayout()
        Me.fraPrescrDate.ResumeLayout(False)
        Me.HonFrame.ResumeLayout(False)
        Me.HonFrame.PerformLayout()
        Me.PanelPriceType.ResumeLayout(False)
        Me.frameEndo.ResumeLayout(False)
        Me.frameEndo.PerformLayout()
        Me.frame.ResumeLayout(False)
        Me.DebiteringsFrame.ResumeLayout(False)
        Me.fraFiKela.ResumeLayout(False)
        Me.fraOpeningHours.ResumeLayout(False)
        Me.fraDKdanmark.ResumeLayout(False)
        Me.fraDKFordeling.ResumeLayout(False)
        CType(Me.KodeOpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Prognose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optDKSS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optDKdanmark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optFiKela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTTekst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTVRSweden.ResumeLayout(False)
        Me.frameText.ResumeLayout(False)
        Me.fraIsTrygdRef.ResumeLayout(False)
        Me.fraIsTrygdRef.PerformLayout()
        Me.grpSeTVR2008.ResumeLayout(False)
        Me.grpTVR2008Treatment.ResumeLayout(False)
        Me.grpTVR2008Treatment.PerformLayout()
        Me.grpTVR2008Select.ResumeLayout(False)
        Me.grpTVR2008Select.PerformLayout()
        Me.grpSfNumber.ResumeLayout(False)
        Me.grpSfNumber.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.frameExaminationInterval.ResumeLayout(False)
        Me.grpExaminationPurpose.ResumeLayout(False)
        Me.grpExaminationPurpose.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.grpSv3Finland.ResumeLayout(False)
        Me.grpSv3Finland.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
