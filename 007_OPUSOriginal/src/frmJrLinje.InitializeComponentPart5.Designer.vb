Partial Class frmJrLinje

    ' The last part of the designer, which InitializeComponent calls, after the fields and parts 1-4. It ends the configuration part 4 begins (grpExaminationPurpose), names the controls no part
    ' names, puts the children into their group boxes and the top-level controls on the form, and ends the layout.
    Private Sub InitializeComponentPart5()
        Me.grpExaminationPurpose.Controls.Add(Me.TableLayoutPanel2)
        Me.grpExaminationPurpose.Name = "grpExaminationPurpose"
        Me.grpExaminationPurpose.TabStop = False
        Me.grpExaminationPurpose.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.Controls.Add(Me.lblExaminationPurpose, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rbDiseaseYes, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.rbDiseaseNo, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.lblExaminationPurpose.AutoSize = True
        Me.lblExaminationPurpose.Name = "lblExaminationPurpose"
        Me.rbDiseaseYes.AutoSize = True
        Me.rbDiseaseYes.Name = "rbDiseaseYes"
        Me.rbDiseaseNo.AutoSize = True
        Me.rbDiseaseNo.Name = "rbDiseaseNo"
        '
        'grpSv3Finland
        '
        Me.grpSv3Finland.Controls.Add(Me.txtSv3Connection)
        Me.grpSv3Finland.Controls.Add(Me.btnSv3Connect)
        Me.grpSv3Finland.Name = "grpSv3Finland"
        Me.grpSv3Finland.TabStop = False
        Me.grpSv3Finland.Visible = False
        Me.txtSv3Connection.Name = "txtSv3Connection"
        Me.txtSv3Connection.ReadOnly = True
        Me.btnSv3Connect.Name = "btnSv3Connect"
        Me.optTVR2008Compensation67.Name = "optTVR2008Compensation67"
        '
        'frmJrLinje
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1014, 569)
        Me.Controls.Add(Me.framePreDef)
        Me.Controls.Add(Me._chk_3)
        Me.Controls.Add(Me.cboBehTime)
        Me.Controls.Add(Me.cmdFinnBehTid)
        Me.Controls.Add(Me.fraNoTrygdRef)
        Me.Controls.Add(Me.lblCoverageLock)
        Me.Controls.Add(Me.btnEeaFillInPersonalia)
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
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.HonFrame)
        Me.Controls.Add(Me.lblTreatmentDate)
        Me.Controls.Add(Me.frameTerapi)
        Me.Controls.Add(Me.txtTerapi)
        Me.Controls.Add(Me.frameEndo)
        Me.Controls.Add(Me.frame)
        Me.Controls.Add(Me.DebiteringsFrame)
        Me.Controls.Add(Me.fraFiKela)
        Me.Controls.Add(Me.fraOpeningHours)
        Me.Controls.Add(Me.fraDKdanmark)
        Me.Controls.Add(Me.fraDKFordeling)
        Me.Controls.Add(Me.fraNoRefTakst)
        Me.Controls.Add(Me._chk_0)
        Me.Controls.Add(Me.lblJaw)
        Me.Controls.Add(Me.lTn)
        Me.Controls.Add(Me.TakstVerdiL)
        Me.Controls.Add(Me.lTakst)
        Me.Controls.Add(Me.dtpBehDato)
        Me.Controls.Add(Me.grdTTekst)
        Me.Controls.Add(Me.txtUtskTekst)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.grpTVRSweden)
        Me.Controls.Add(Me.cboTreatmentlist)
        Me.Controls.Add(Me.cboPricelist)
        Me.Controls.Add(Me.cboInsurancelist)
        Me.Controls.Add(Me.lblTreatmentlist)
        Me.Controls.Add(Me.lblPricelist)
        Me.Controls.Add(Me.lblInsurancelist)
        Me.Controls.Add(Me.tTekst)
        Me.Controls.Add(Me.frameText)
        Me.Controls.Add(Me.cmdAddMaterialRow)
        Me.Controls.Add(Me.cmdRemoveMaterialRow)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.fraIsTrygdRef)
        Me.Controls.Add(Me.grpSeTVR2008)
        Me.Controls.Add(Me.chkCreateTVR2008)
        Me.Controls.Add(Me.btnReportDeflection)
        Me.Controls.Add(Me.cmdAddFile)
        Me.Controls.Add(Me.chkJournalFinished)
        Me.Controls.Add(Me.cbUseHighRefPrice)
        Me.Controls.Add(Me.grpSfNumber)
        Me.Controls.Add(Me.lblSFNo)
        Me.Controls.Add(Me.txtSFNo)
        Me.Controls.Add(Me.btnGetDentist)
        Me.Controls.Add(Me.btnGetSpecialist)
        Me.Controls.Add(Me.frameExaminationInterval)
        Me.Controls.Add(Me.grpExaminationPurpose)
        Me.Controls.Add(Me.grpSv3Finland)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmJrLinje"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTreatments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KodeOpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Prognose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optDKSS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optDKdanmark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optFiKela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTTekst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.framePreDef.ResumeLayout(False)
        Me.fraNoTrygdRef.ResumeLayout(False)
        Me.fraPrescrDate.ResumeLayout(False)
        Me.HonFrame.ResumeLayout(False)
        Me.PanelPriceType.ResumeLayout(False)
        Me.frameEndo.ResumeLayout(False)
        Me.frame.ResumeLayout(False)
        Me.DebiteringsFrame.ResumeLayout(False)
        Me.fraFiKela.ResumeLayout(False)
        Me.fraOpeningHours.ResumeLayout(False)
        Me.fraDKdanmark.ResumeLayout(False)
        Me.fraDKFordeling.ResumeLayout(False)
        Me.grpTVRSweden.ResumeLayout(False)
        Me.frameText.ResumeLayout(False)
        Me.fraIsTrygdRef.ResumeLayout(False)
        Me.grpSeTVR2008.ResumeLayout(False)
        Me.grpTVR2008Treatment.ResumeLayout(False)
        Me.grpTVR2008Select.ResumeLayout(False)
        Me.grpSfNumber.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.frameExaminationInterval.ResumeLayout(False)
        Me.grpExaminationPurpose.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.grpSv3Finland.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
