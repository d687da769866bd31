<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExaminationRptFI
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpBoxTop = New OPUS.UI.General.OpusGroupBox
        Me.btnCancel = New OPUS.UI.General.OpusButton
        Me.btnOK = New OPUS.UI.General.OpusButton
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.grpBoxReportInfo = New OPUS.UI.General.OpusGroupBox
        Me.lblPhone = New OPUS.UI.General.OpusLabel
        Me.dtpOrdinationDate = New OPUS.UI.General.OpusDateTimePicker
        Me.lblOrdinationDate = New OPUS.UI.General.OpusLabel
        Me.lblUSdate = New OPUS.UI.General.OpusLabel
        Me.txtCity = New OPUS.UI.General.OpusTextBox
        Me.txtPhone = New OPUS.UI.General.OpusTextBox
        Me.txtName = New OPUS.UI.General.OpusTextBox
        Me.lblCity = New OPUS.UI.General.OpusLabel
        Me.lblName = New OPUS.UI.General.OpusLabel
        Me.txtSFnr = New OPUS.UI.General.OpusTextBox
        Me.lblSFnr = New OPUS.UI.General.OpusLabel
        Me.dtpUSdate = New OPUS.UI.General.OpusDateTimePicker
        Me.flowLayoutExamReport = New System.Windows.Forms.FlowLayoutPanel
        Me.chkFrontVeteran = New OPUS.UI.General.OpusCheckBox
        Me.chkTreatmentOfGum = New OPUS.UI.General.OpusCheckBox
        Me.chkAdditionalInfoAttached = New OPUS.UI.General.OpusCheckBox
        Me.chkExaminationAtHome = New OPUS.UI.General.OpusCheckBox
        Me.grpBoxReasonForVisit = New OPUS.UI.General.OpusGroupBox
        Me.btnFetchTextReason = New OPUS.UI.General.OpusButton
        Me.txtReasonForVisit = New OPUS.UI.General.OpusTextBox
        Me.grpBoxObserveExamination = New OPUS.UI.General.OpusGroupBox
        Me.btnFetchTextObserverExamination = New OPUS.UI.General.OpusButton
        Me.txtObserverExamination = New OPUS.UI.General.OpusTextBox
        Me.grpBoxSuggestedExamination = New OPUS.UI.General.OpusGroupBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.radioBtnVisits1To3 = New OPUS.UI.General.OpusRadioButton
        Me.radioBtnVisits4To6 = New OPUS.UI.General.OpusRadioButton
        Me.radioBtnVisits7To9 = New OPUS.UI.General.OpusRadioButton
        Me.radioBtnVisits10To12 = New OPUS.UI.General.OpusRadioButton
        Me.radioBtnVisits13To15 = New OPUS.UI.General.OpusRadioButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxTop.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.grpBoxReportInfo.SuspendLayout()
        Me.flowLayoutExamReport.SuspendLayout()
        Me.grpBoxReasonForVisit.SuspendLayout()
        Me.grpBoxObserveExamination.SuspendLayout()
        Me.grpBoxSuggestedExamination.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBoxTop
        '
        Me.grpBoxTop.Controls.Add(Me.btnCancel)
        Me.grpBoxTop.Controls.Add(Me.btnOK)
        Me.grpBoxTop.Controls.Add(Me.FlowLayoutPanel2)
        Me.grpBoxTop.Location = New System.Drawing.Point(1, 1)
        Me.grpBoxTop.Name = "grpBoxTop"
        Me.grpBoxTop.Size = New System.Drawing.Size(788, 548)
        Me.grpBoxTop.TabIndex = 2
        Me.grpBoxTop.TabStop = False
        Me.grpBoxTop.Text = "Examination report for hygienist"
        '
        'btnCancel
        '
        Me.btnCancel.DockingControl = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(698, 514)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.DockingControl = Nothing
        Me.btnOK.Location = New System.Drawing.Point(617, 514)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.grpBoxReportInfo)
        Me.FlowLayoutPanel2.Controls.Add(Me.grpBoxReasonForVisit)
        Me.FlowLayoutPanel2.Controls.Add(Me.grpBoxObserveExamination)
        Me.FlowLayoutPanel2.Controls.Add(Me.grpBoxSuggestedExamination)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(6, 11)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(776, 497)
        Me.FlowLayoutPanel2.TabIndex = 9
        '
        'grpBoxReportInfo
        '
        Me.grpBoxReportInfo.Controls.Add(Me.lblPhone)
        Me.grpBoxReportInfo.Controls.Add(Me.dtpOrdinationDate)
        Me.grpBoxReportInfo.Controls.Add(Me.lblOrdinationDate)
        Me.grpBoxReportInfo.Controls.Add(Me.lblUSdate)
        Me.grpBoxReportInfo.Controls.Add(Me.txtCity)
        Me.grpBoxReportInfo.Controls.Add(Me.txtPhone)
        Me.grpBoxReportInfo.Controls.Add(Me.txtName)
        Me.grpBoxReportInfo.Controls.Add(Me.lblCity)
        Me.grpBoxReportInfo.Controls.Add(Me.lblName)
        Me.grpBoxReportInfo.Controls.Add(Me.txtSFnr)
        Me.grpBoxReportInfo.Controls.Add(Me.lblSFnr)
        Me.grpBoxReportInfo.Controls.Add(Me.dtpUSdate)
        Me.grpBoxReportInfo.Controls.Add(Me.flowLayoutExamReport)
        Me.grpBoxReportInfo.Location = New System.Drawing.Point(3, 3)
        Me.grpBoxReportInfo.Name = "grpBoxReportInfo"
        Me.grpBoxReportInfo.Size = New System.Drawing.Size(770, 156)
        Me.grpBoxReportInfo.TabIndex = 13
        Me.grpBoxReportInfo.TabStop = False
        Me.grpBoxReportInfo.Text = "Report information"
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.BorderColor = System.Drawing.Color.Black
        Me.lblPhone.BorderWidth = 1
        Me.lblPhone.Location = New System.Drawing.Point(391, 107)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(38, 13)
        Me.lblPhone.TabIndex = 12
        Me.lblPhone.Text = "Phone"
        '
        'dtpOrdinationDate
        '
        Me.dtpOrdinationDate.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpOrdinationDate.Location = New System.Drawing.Point(275, 124)
        Me.dtpOrdinationDate.Name = "dtpOrdinationDate"
        Me.dtpOrdinationDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpOrdinationDate.TabIndex = 11
        '
        'lblOrdinationDate
        '
        Me.lblOrdinationDate.AutoSize = True
        Me.lblOrdinationDate.BorderColor = System.Drawing.Color.Black
        Me.lblOrdinationDate.BorderWidth = 1
        Me.lblOrdinationDate.Location = New System.Drawing.Point(275, 107)
        Me.lblOrdinationDate.Name = "lblOrdinationDate"
        Me.lblOrdinationDate.Size = New System.Drawing.Size(76, 13)
        Me.lblOrdinationDate.TabIndex = 10
        Me.lblOrdinationDate.Text = "Ordinationdate"
        '
        'lblUSdate
        '
        Me.lblUSdate.AutoSize = True
        Me.lblUSdate.BorderColor = System.Drawing.Color.Black
        Me.lblUSdate.BorderWidth = 1
        Me.lblUSdate.Location = New System.Drawing.Point(275, 15)
        Me.lblUSdate.Name = "lblUSdate"
        Me.lblUSdate.Size = New System.Drawing.Size(107, 13)
        Me.lblUSdate.TabIndex = 9
        Me.lblUSdate.Text = "Undersökningsdatum"
        '
        'txtCity
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtCity, True)
        Me.ErrorProvider.SetFieldType(Me.txtCity, OPUS.UI.General.FieldType.STRING)
        Me.txtCity.Location = New System.Drawing.Point(394, 34)
        Me.txtCity.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.txtCity, 0)
        Me.ErrorProvider.SetMinSize(Me.txtCity, 0)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(289, 20)
        Me.txtCity.TabIndex = 8
        '
        'txtPhone
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtPhone, True)
        Me.ErrorProvider.SetFieldType(Me.txtPhone, OPUS.UI.General.FieldType.STRING)
        Me.txtPhone.Location = New System.Drawing.Point(394, 124)
        Me.txtPhone.MaxLength = 30
        Me.ErrorProvider.SetMaxSize(Me.txtPhone, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPhone, 0)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(289, 20)
        Me.txtPhone.TabIndex = 8
        '
        'txtName
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtName, True)
        Me.ErrorProvider.SetFieldType(Me.txtName, OPUS.UI.General.FieldType.STRING)
        Me.txtName.Location = New System.Drawing.Point(394, 80)
        Me.txtName.MaxLength = 100
        Me.ErrorProvider.SetMaxSize(Me.txtName, 0)
        Me.ErrorProvider.SetMinSize(Me.txtName, 0)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(289, 20)
        Me.txtName.TabIndex = 8
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.BorderColor = System.Drawing.Color.Black
        Me.lblCity.BorderWidth = 1
        Me.lblCity.Location = New System.Drawing.Point(391, 15)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(21, 13)
        Me.lblCity.TabIndex = 7
        Me.lblCity.Text = "Ort"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BorderColor = System.Drawing.Color.Black
        Me.lblName.BorderWidth = 1
        Me.lblName.Location = New System.Drawing.Point(391, 57)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(35, 13)
        Me.lblName.TabIndex = 7
        Me.lblName.Text = "Namn"
        '
        'txtSFnr
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtSFnr, True)
        Me.ErrorProvider.SetFieldType(Me.txtSFnr, OPUS.UI.General.FieldType.STRING)
        Me.txtSFnr.Location = New System.Drawing.Point(275, 80)
        Me.txtSFnr.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtSFnr, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSFnr, 0)
        Me.txtSFnr.Name = "txtSFnr"
        Me.txtSFnr.Size = New System.Drawing.Size(100, 20)
        Me.txtSFnr.TabIndex = 6
        '
        'lblSFnr
        '
        Me.lblSFnr.AutoSize = True
        Me.lblSFnr.BorderColor = System.Drawing.Color.Black
        Me.lblSFnr.BorderWidth = 1
        Me.lblSFnr.Location = New System.Drawing.Point(275, 57)
        Me.lblSFnr.Name = "lblSFnr"
        Me.lblSFnr.Size = New System.Drawing.Size(60, 13)
        Me.lblSFnr.TabIndex = 5
        Me.lblSFnr.Text = "SF nummer"
        '
        'dtpUSdate
        '
        Me.dtpUSdate.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtpUSdate.Location = New System.Drawing.Point(275, 34)
        Me.dtpUSdate.Name = "dtpUSdate"
        Me.dtpUSdate.Size = New System.Drawing.Size(100, 20)
        Me.dtpUSdate.TabIndex = 3
        '
        'flowLayoutExamReport
        '
        Me.flowLayoutExamReport.Controls.Add(Me.chkFrontVeteran)
        Me.flowLayoutExamReport.Controls.Add(Me.chkTreatmentOfGum)
        Me.flowLayoutExamReport.Controls.Add(Me.chkAdditionalInfoAttached)
        Me.flowLayoutExamReport.Controls.Add(Me.chkExaminationAtHome)
        Me.flowLayoutExamReport.Location = New System.Drawing.Point(6, 19)
        Me.flowLayoutExamReport.Name = "flowLayoutExamReport"
        Me.flowLayoutExamReport.Size = New System.Drawing.Size(251, 96)
        Me.flowLayoutExamReport.TabIndex = 2
        '
        'chkFrontVeteran
        '
        Me.chkFrontVeteran.DockingControl = Nothing
        Me.chkFrontVeteran.Location = New System.Drawing.Point(3, 3)
        Me.chkFrontVeteran.Name = "chkFrontVeteran"
        Me.chkFrontVeteran.Size = New System.Drawing.Size(239, 17)
        Me.chkFrontVeteran.TabIndex = 0
        Me.chkFrontVeteran.Text = "Front Veteran / Mine Eraser"
        Me.chkFrontVeteran.UseVisualStyleBackColor = True
        '
        'chkTreatmentOfGum
        '
        Me.chkTreatmentOfGum.DockingControl = Nothing
        Me.chkTreatmentOfGum.Location = New System.Drawing.Point(3, 26)
        Me.chkTreatmentOfGum.Name = "chkTreatmentOfGum"
        Me.chkTreatmentOfGum.Size = New System.Drawing.Size(239, 17)
        Me.chkTreatmentOfGum.TabIndex = 1
        Me.chkTreatmentOfGum.Text = "Treatment of gum"
        Me.chkTreatmentOfGum.UseVisualStyleBackColor = True
        '
        'chkAdditionalInfoAttached
        '
        Me.chkAdditionalInfoAttached.DockingControl = Nothing
        Me.chkAdditionalInfoAttached.Location = New System.Drawing.Point(3, 49)
        Me.chkAdditionalInfoAttached.Name = "chkAdditionalInfoAttached"
        Me.chkAdditionalInfoAttached.Size = New System.Drawing.Size(239, 17)
        Me.chkAdditionalInfoAttached.TabIndex = 2
        Me.chkAdditionalInfoAttached.Text = "Additional info attached"
        Me.chkAdditionalInfoAttached.UseVisualStyleBackColor = True
        '
        'chkExaminationAtHome
        '
        Me.chkExaminationAtHome.DockingControl = Nothing
        Me.chkExaminationAtHome.Location = New System.Drawing.Point(3, 72)
        Me.chkExaminationAtHome.Name = "chkExaminationAtHome"
        Me.chkExaminationAtHome.Size = New System.Drawing.Size(239, 17)
        Me.chkExaminationAtHome.TabIndex = 3
        Me.chkExaminationAtHome.Text = "Examination at home"
        Me.chkExaminationAtHome.UseVisualStyleBackColor = True
        '
        'grpBoxReasonForVisit
        '
        Me.grpBoxReasonForVisit.Controls.Add(Me.btnFetchTextReason)
        Me.grpBoxReasonForVisit.Controls.Add(Me.txtReasonForVisit)
        Me.grpBoxReasonForVisit.Location = New System.Drawing.Point(3, 165)
        Me.grpBoxReasonForVisit.Name = "grpBoxReasonForVisit"
        Me.grpBoxReasonForVisit.Size = New System.Drawing.Size(770, 130)
        Me.grpBoxReasonForVisit.TabIndex = 14
        Me.grpBoxReasonForVisit.TabStop = False
        Me.grpBoxReasonForVisit.Text = "Reason for visit"
        '
        'btnFetchTextReason
        '
        Me.btnFetchTextReason.DockingControl = Nothing
        Me.btnFetchTextReason.Location = New System.Drawing.Point(689, 19)
        Me.btnFetchTextReason.Name = "btnFetchTextReason"
        Me.btnFetchTextReason.Size = New System.Drawing.Size(75, 25)
        Me.btnFetchTextReason.TabIndex = 5
        Me.btnFetchTextReason.Text = "Fetch Text"
        Me.btnFetchTextReason.UseVisualStyleBackColor = True
        '
        'txtReasonForVisit
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtReasonForVisit, True)
        Me.ErrorProvider.SetFieldType(Me.txtReasonForVisit, OPUS.UI.General.FieldType.STRING)
        Me.txtReasonForVisit.Location = New System.Drawing.Point(6, 19)
        Me.txtReasonForVisit.MaxLength = 4000
        Me.ErrorProvider.SetMaxSize(Me.txtReasonForVisit, 0)
        Me.ErrorProvider.SetMinSize(Me.txtReasonForVisit, 0)
        Me.txtReasonForVisit.Multiline = True
        Me.txtReasonForVisit.Name = "txtReasonForVisit"
        Me.txtReasonForVisit.Size = New System.Drawing.Size(677, 105)
        Me.txtReasonForVisit.TabIndex = 4
        '
        'grpBoxObserveExamination
        '
        Me.grpBoxObserveExamination.Controls.Add(Me.btnFetchTextObserverExamination)
        Me.grpBoxObserveExamination.Controls.Add(Me.txtObserverExamination)
        Me.grpBoxObserveExamination.Location = New System.Drawing.Point(3, 301)
        Me.grpBoxObserveExamination.Name = "grpBoxObserveExamination"
        Me.grpBoxObserveExamination.Size = New System.Drawing.Size(770, 130)
        Me.grpBoxObserveExamination.TabIndex = 15
        Me.grpBoxObserveExamination.TabStop = False
        Me.grpBoxObserveExamination.Text = "Observer examination"
        '
        'btnFetchTextObserverExamination
        '
        Me.btnFetchTextObserverExamination.DockingControl = Nothing
        Me.btnFetchTextObserverExamination.Location = New System.Drawing.Point(689, 19)
        Me.btnFetchTextObserverExamination.Name = "btnFetchTextObserverExamination"
        Me.btnFetchTextObserverExamination.Size = New System.Drawing.Size(75, 25)
        Me.btnFetchTextObserverExamination.TabIndex = 7
        Me.btnFetchTextObserverExamination.Text = "Fetch Text"
        Me.btnFetchTextObserverExamination.UseVisualStyleBackColor = True
        '
        'txtObserverExamination
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtObserverExamination, True)
        Me.ErrorProvider.SetFieldType(Me.txtObserverExamination, OPUS.UI.General.FieldType.STRING)
        Me.txtObserverExamination.Location = New System.Drawing.Point(6, 19)
        Me.txtObserverExamination.MaxLength = 4000
        Me.ErrorProvider.SetMaxSize(Me.txtObserverExamination, 0)
        Me.ErrorProvider.SetMinSize(Me.txtObserverExamination, 0)
        Me.txtObserverExamination.Multiline = True
        Me.txtObserverExamination.Name = "txtObserverExamination"
        Me.txtObserverExamination.Size = New System.Drawing.Size(677, 105)
        Me.txtObserverExamination.TabIndex = 6
        '
        'grpBoxSuggestedExamination
        '
        Me.grpBoxSuggestedExamination.Controls.Add(Me.FlowLayoutPanel1)
        Me.grpBoxSuggestedExamination.Location = New System.Drawing.Point(3, 437)
        Me.grpBoxSuggestedExamination.Name = "grpBoxSuggestedExamination"
        Me.grpBoxSuggestedExamination.Size = New System.Drawing.Size(770, 53)
        Me.grpBoxSuggestedExamination.TabIndex = 16
        Me.grpBoxSuggestedExamination.TabStop = False
        Me.grpBoxSuggestedExamination.Text = "Suggested examination"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.radioBtnVisits1To3)
        Me.FlowLayoutPanel1.Controls.Add(Me.radioBtnVisits4To6)
        Me.FlowLayoutPanel1.Controls.Add(Me.radioBtnVisits7To9)
        Me.FlowLayoutPanel1.Controls.Add(Me.radioBtnVisits10To12)
        Me.FlowLayoutPanel1.Controls.Add(Me.radioBtnVisits13To15)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(6, 19)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(758, 33)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'radioBtnVisits1To3
        '
        Me.radioBtnVisits1To3.AutoSize = True
        Me.radioBtnVisits1To3.Location = New System.Drawing.Point(3, 3)
        Me.radioBtnVisits1To3.Name = "radioBtnVisits1To3"
        Me.radioBtnVisits1To3.Size = New System.Drawing.Size(72, 17)
        Me.radioBtnVisits1To3.TabIndex = 0
        Me.radioBtnVisits1To3.TabStop = True
        Me.radioBtnVisits1To3.Text = "1 - 3 visits"
        Me.radioBtnVisits1To3.UseVisualStyleBackColor = True
        '
        'radioBtnVisits4To6
        '
        Me.radioBtnVisits4To6.AutoSize = True
        Me.radioBtnVisits4To6.Location = New System.Drawing.Point(81, 3)
        Me.radioBtnVisits4To6.Name = "radioBtnVisits4To6"
        Me.radioBtnVisits4To6.Size = New System.Drawing.Size(72, 17)
        Me.radioBtnVisits4To6.TabIndex = 1
        Me.radioBtnVisits4To6.TabStop = True
        Me.radioBtnVisits4To6.Text = "4 - 6 visits"
        Me.radioBtnVisits4To6.UseVisualStyleBackColor = True
        '
        'radioBtnVisits7To9
        '
        Me.radioBtnVisits7To9.AutoSize = True
        Me.radioBtnVisits7To9.Location = New System.Drawing.Point(159, 3)
        Me.radioBtnVisits7To9.Name = "radioBtnVisits7To9"
        Me.radioBtnVisits7To9.Size = New System.Drawing.Size(72, 17)
        Me.radioBtnVisits7To9.TabIndex = 2
        Me.radioBtnVisits7To9.TabStop = True
        Me.radioBtnVisits7To9.Text = "7 - 9 visits"
        Me.radioBtnVisits7To9.UseVisualStyleBackColor = True
        '
        'radioBtnVisits10To12
        '
        Me.radioBtnVisits10To12.AutoSize = True
        Me.radioBtnVisits10To12.Location = New System.Drawing.Point(237, 3)
        Me.radioBtnVisits10To12.Name = "radioBtnVisits10To12"
        Me.radioBtnVisits10To12.Size = New System.Drawing.Size(84, 17)
        Me.radioBtnVisits10To12.TabIndex = 3
        Me.radioBtnVisits10To12.TabStop = True
        Me.radioBtnVisits10To12.Text = "10 - 12 visits"
        Me.radioBtnVisits10To12.UseVisualStyleBackColor = True
        '
        'radioBtnVisits13To15
        '
        Me.radioBtnVisits13To15.AutoSize = True
        Me.radioBtnVisits13To15.Location = New System.Drawing.Point(327, 3)
        Me.radioBtnVisits13To15.Name = "radioBtnVisits13To15"
        Me.radioBtnVisits13To15.Size = New System.Drawing.Size(81, 17)
        Me.radioBtnVisits13To15.TabIndex = 4
        Me.radioBtnVisits13To15.TabStop = True
        Me.radioBtnVisits13To15.Text = "13 -15 visits"
        Me.radioBtnVisits13To15.UseVisualStyleBackColor = True
        '
        'frmExaminationRptFI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 552)
        Me.Controls.Add(Me.grpBoxTop)
        Me.Name = "frmExaminationRptFI"
        Me.Text = "frmExaminationRptFI"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxTop.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.grpBoxReportInfo.ResumeLayout(False)
        Me.grpBoxReportInfo.PerformLayout()
        Me.flowLayoutExamReport.ResumeLayout(False)
        Me.grpBoxReasonForVisit.ResumeLayout(False)
        Me.grpBoxReasonForVisit.PerformLayout()
        Me.grpBoxObserveExamination.ResumeLayout(False)
        Me.grpBoxObserveExamination.PerformLayout()
        Me.grpBoxSuggestedExamination.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBoxTop As OPUS.UI.General.OpusGroupBox
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grpBoxReportInfo As OPUS.UI.General.OpusGroupBox
    Friend WithEvents flowLayoutExamReport As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkFrontVeteran As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkTreatmentOfGum As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkAdditionalInfoAttached As OPUS.UI.General.OpusCheckBox
    Friend WithEvents chkExaminationAtHome As OPUS.UI.General.OpusCheckBox
    Friend WithEvents grpBoxReasonForVisit As OPUS.UI.General.OpusGroupBox
    Friend WithEvents txtReasonForVisit As OPUS.UI.General.OpusTextBox
    Friend WithEvents grpBoxObserveExamination As OPUS.UI.General.OpusGroupBox
    Friend WithEvents txtObserverExamination As OPUS.UI.General.OpusTextBox
    Friend WithEvents grpBoxSuggestedExamination As OPUS.UI.General.OpusGroupBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnFetchTextReason As OPUS.UI.General.OpusButton
    Friend WithEvents btnFetchTextObserverExamination As OPUS.UI.General.OpusButton
    Friend WithEvents radioBtnVisits1To3 As OPUS.UI.General.OpusRadioButton
    Friend WithEvents radioBtnVisits4To6 As OPUS.UI.General.OpusRadioButton
    Friend WithEvents radioBtnVisits7To9 As OPUS.UI.General.OpusRadioButton
    Friend WithEvents radioBtnVisits10To12 As OPUS.UI.General.OpusRadioButton
    Friend WithEvents radioBtnVisits13To15 As OPUS.UI.General.OpusRadioButton
    Friend WithEvents btnOK As OPUS.UI.General.OpusButton
    Friend WithEvents btnCancel As OPUS.UI.General.OpusButton
    Friend WithEvents dtpUSdate As OPUS.UI.General.OpusDateTimePicker
    Friend WithEvents txtSFnr As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblSFnr As OPUS.UI.General.OpusLabel
    Friend WithEvents lblUSdate As OPUS.UI.General.OpusLabel
    Friend WithEvents txtName As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblName As OPUS.UI.General.OpusLabel
    Friend WithEvents txtCity As OPUS.UI.General.OpusTextBox
    Friend WithEvents lblCity As OPUS.UI.General.OpusLabel
    Friend WithEvents lblPhone As OPUS.UI.General.OpusLabel
    Friend WithEvents dtpOrdinationDate As OPUS.UI.General.OpusDateTimePicker
    Friend WithEvents lblOrdinationDate As OPUS.UI.General.OpusLabel
    Friend WithEvents txtPhone As OPUS.UI.General.OpusTextBox
End Class
