Partial Class frmSERequest
    Inherits OPUS.UI.General.frmBase

    Private Sub InitializeComponentPart10()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSERequest))
        Me._lblSum_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSum_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblSum_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSum.SetIndex(Me._lblSum_0, CType(0, Short))
        Me._lblSum_0.Location = New System.Drawing.Point(346, 337)
        Me._lblSum_0.Name = "_lblSum_0"
        Me._lblSum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSum_0.Size = New System.Drawing.Size(161, 17)
        Me._lblSum_0.TabIndex = 226
        Me._lblSum_0.Text = "Summa"
        Me._lblSum_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._cmdSave_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._cmdSave_4.BackColor = System.Drawing.Color.Transparent
        Me._cmdSave_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSave_4.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me._cmdSave_4, CType(0, OPUS.Main.Entity))
        Me._cmdSave_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSave_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.SetIndex(Me._cmdSave_4, CType(4, Short))
        Me._cmdSave_4.Location = New System.Drawing.Point(184, 516)
        Me._cmdSave_4.Name = "_cmdSave_4"
        Me.PermissionProvider.SetPermission(Me._cmdSave_4, CType(0, OPUS.Main.Permission))
        Me._cmdSave_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSave_4.Size = New System.Drawing.Size(121, 25)
        Me._cmdSave_4.TabIndex = 304
        Me._cmdSave_4.Text = "Skicka till C-takt Link"
        Me._cmdSave_4.UseVisualStyleBackColor = False
        Me._cmdSave_4.Visible = False
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage4)
        Me.SSTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(200, 20)
        Me.SSTab1.Location = New System.Drawing.Point(0, 0)
        Me.SSTab1.Multiline = True
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(617, 512)
        Me.SSTab1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.SSTab1.TabIndex = 0
        Me.SSTab1.TabStop = False
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage0.Controls.Add(Me.fraIntention)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraInfo)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraProvider)
        Me._SSTab1_TabPage0.Controls.Add(Me.fraPatient)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 44)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(609, 464)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Allmänna uppgifter"
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me._fraToothScheme_1)
        Me._SSTab1_TabPage1.Controls.Add(Me.txtAnamnes)
        Me._SSTab1_TabPage1.Controls.Add(Me._fraToothScheme_0)
        Me._SSTab1_TabPage1.Controls.Add(Me.lblAnames)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 44)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(609, 464)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Tanduppgifter"
        Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me.frmTimeEstimation)
        Me._SSTab1_TabPage2.Controls.Add(Me.List1)
        Me._SSTab1_TabPage2.Controls.Add(Me._fraTreat1_1)
        Me._SSTab1_TabPage2.Controls.Add(Me._fraTreat1_0)
        Me._SSTab1_TabPage2.Controls.Add(Me.Label2)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 44)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(609, 464)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "Planerade behandlingsåtgärder"
        Me._SSTab1_TabPage2.UseVisualStyleBackColor = True
        '
        '_SSTab1_TabPage3
        '
        Me._SSTab1_TabPage3.Controls.Add(Me.txtNotes)
        Me._SSTab1_TabPage3.Controls.Add(Me.TDBGrid1)
        Me._SSTab1_TabPage3.Controls.Add(Me.lblNotes)
        Me._SSTab1_TabPage3.Controls.Add(Me._lblSum_5)
        Me._SSTab1_TabPage3.Controls.Add(Me._lblSum_4)
        Me._SSTab1_TabPage3.Controls.Add(Me._lblSum_3)
        Me._SSTab1_TabPage3.Controls.Add(Me._lblSum_2)
        Me._SSTab1_TabPage3.Controls.Add(Me._lblSum_1)
        Me._SSTab1_TabPage3.Controls.Add(Me._lblSum_0)
        Me._SSTab1_TabPage3.Location = New System.Drawing.Point(4, 44)
        Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
        Me._SSTab1_TabPage3.Size = New System.Drawing.Size(609, 464)
        Me._SSTab1_TabPage3.TabIndex = 3
        Me._SSTab1_TabPage3.Text = "Kostnadsberäkning"
        Me._SSTab1_TabPage3.UseVisualStyleBackColor = True
        '
        '_SSTab1_TabPage4
        '
        Me._SSTab1_TabPage4.Controls.Add(Me.TDBGrid2)
        Me._SSTab1_TabPage4.Location = New System.Drawing.Point(4, 44)
        Me._SSTab1_TabPage4.Name = "_SSTab1_TabPage4"
        Me._SSTab1_TabPage4.Size = New System.Drawing.Size(609, 464)
        Me._SSTab1_TabPage4.TabIndex = 4
        Me._SSTab1_TabPage4.Text = "Översikt"
        Me._SSTab1_TabPage4.UseVisualStyleBackColor = True
        '
        'TDBGrid2
        '
        Me.TDBGrid2.ExtendRightColumn = True
        Me.TDBGrid2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TDBGrid2.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid2.Images.Add(CType(resources.GetObject("TDBGrid2.Images"), System.Drawing.Image))
        Me.TDBGrid2.Location = New System.Drawing.Point(16, 10)
        Me.TDBGrid2.Name = "TDBGrid2"
        Me.TDBGrid2.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid2.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid2.PreviewInfo.ZoomFactor = 75.0R
        Me.TDBGrid2.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid2.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid2.RecordSelectors = False
        Me.TDBGrid2.Size = New System.Drawing.Size(577, 444)
        Me.TDBGrid2.TabIndex = 226
        Me.TDBGrid2.PropBag = resources.GetString("TDBGrid2.PropBag")
        '
        'frmSERequest
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdAvbryt
        Me.ClientSize = New System.Drawing.Size(626, 546)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me._cmdSave_2)
        Me.Controls.Add(Me._cmdSave_5)
        Me.Controls.Add(Me._cmdSave_3)
        Me.Controls.Add(Me._cmdSave_1)
        Me.Controls.Add(Me.chkPrint)
        Me.Controls.Add(Me.cmdAvbryt)
        Me.Controls.Add(Me._cmdSave_0)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me._cmdSave_4)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSERequest"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BEGÄRAN - förhandsprövning"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraIntention.ResumeLayout(False)
        Me.fraInfo.ResumeLayout(False)
        Me.fraInfo.PerformLayout()
        Me.fraProvider.ResumeLayout(False)
        Me.fraPatient.ResumeLayout(False)
        Me._fraToothScheme_1.ResumeLayout(False)
        Me._fraToothScheme_1.PerformLayout()
        Me._fraToothScheme_0.ResumeLayout(False)
        Me._fraToothScheme_0.PerformLayout()
        Me.frmTimeEstimation.ResumeLayout(False)
        Me.frmTimeEstimation.PerformLayout()
        Me._fraTreat1_1.ResumeLayout(False)
        Me._fraTreat1_1.PerformLayout()
        Me._fraTreat1_0.ResumeLayout(False)
        Me._fraTreat1_0.PerformLayout()
        CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage1.PerformLayout()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me._SSTab1_TabPage3.ResumeLayout(False)
        Me._SSTab1_TabPage3.PerformLayout()
        Me._SSTab1_TabPage4.ResumeLayout(False)
        CType(Me.TDBGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIntention, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fraToothScheme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fraTreat1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblApikal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCaries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPeriodontics, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTooth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblToothPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtApikal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCaries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
