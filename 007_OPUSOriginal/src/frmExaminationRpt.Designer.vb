<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmExaminationRpt
#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExaminationRpt))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SSFrame1 = New OPUS.UI.General.OpusPanel
        Me.fraTherapy = New OPUS.UI.General.OpusGroupBox
        Me.cmdGetOwnTreatment = New OPUS.UI.General.OpusButton
        Me.txtRecommendation = New OPUS.UI.General.OpusTextBox
        Me.lstJournal = New OPUS.UI.General.OpusListBox
        Me.lstJournalValgt = New OPUS.UI.General.OpusListBox
        Me.lblValgtUtført = New OPUS.UI.General.OpusLabel
        Me.lblListUtført = New OPUS.UI.General.OpusLabel
        Me.lblBehandling = New OPUS.UI.General.OpusLabel
        Me.fraAnnet = New OPUS.UI.General.OpusGroupBox
        Me.gbIncreasedRisk = New System.Windows.Forms.GroupBox
        Me.chkRiskPeriodontal = New System.Windows.Forms.CheckBox
        Me.chkRiskErosion = New System.Windows.Forms.CheckBox
        Me.chkRiskCaries = New System.Windows.Forms.CheckBox
        Me.chkRiskMalocclusion = New System.Windows.Forms.CheckBox
        Me.cmdNeste = New OPUS.UI.General.OpusButton
        Me.fraDiagnose = New OPUS.UI.General.OpusGroupBox
        Me.cmdGetDiagnose = New OPUS.UI.General.OpusButton
        Me.txtDiagnose2 = New OPUS.UI.General.OpusTextBox
        Me.lstPlanValgt = New OPUS.UI.General.OpusListBox
        Me.lstPlanlagt = New OPUS.UI.General.OpusListBox
        Me.lblValgtPlanlagt = New OPUS.UI.General.OpusLabel
        Me.lblListPlanlagt = New OPUS.UI.General.OpusLabel
        Me.lblBehPlan = New OPUS.UI.General.OpusLabel
        Me.fraHealth = New OPUS.UI.General.OpusGroupBox
        Me.cmdGetStatus = New OPUS.UI.General.OpusButton
        Me.txtHealthStatus = New OPUS.UI.General.OpusTextBox
        Me.lstDiagnose = New OPUS.UI.General.OpusListBox
        Me.lstDiagValgt = New OPUS.UI.General.OpusListBox
        Me.lblValgtDiagnose = New OPUS.UI.General.OpusLabel
        Me.lblListDiagnose = New OPUS.UI.General.OpusLabel
        Me.pbOK = New OPUS.UI.General.OpusButton
        Me.CancelPB = New OPUS.UI.General.OpusButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSFrame1.SuspendLayout()
        Me.fraTherapy.SuspendLayout()
        Me.fraAnnet.SuspendLayout()
        Me.gbIncreasedRisk.SuspendLayout()
        Me.fraDiagnose.SuspendLayout()
        Me.fraHealth.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSFrame1
        '
        Me.SSFrame1.BackColor = System.Drawing.Color.Transparent
        Me.SSFrame1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SSFrame1.Controls.Add(Me.fraTherapy)
        Me.SSFrame1.Controls.Add(Me.fraAnnet)
        Me.SSFrame1.Controls.Add(Me.cmdNeste)
        Me.SSFrame1.Controls.Add(Me.fraDiagnose)
        Me.SSFrame1.Controls.Add(Me.fraHealth)
        Me.SSFrame1.Controls.Add(Me.pbOK)
        Me.SSFrame1.Controls.Add(Me.CancelPB)
        Me.SSFrame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSFrame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSFrame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SSFrame1.Location = New System.Drawing.Point(0, 0)
        Me.SSFrame1.Name = "SSFrame1"
        Me.SSFrame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SSFrame1.Size = New System.Drawing.Size(717, 545)
        Me.SSFrame1.TabIndex = 16
        Me.SSFrame1.TabStop = True
        '
        'fraTherapy
        '
        Me.fraTherapy.Controls.Add(Me.cmdGetOwnTreatment)
        Me.fraTherapy.Controls.Add(Me.txtRecommendation)
        Me.fraTherapy.Controls.Add(Me.lstJournal)
        Me.fraTherapy.Controls.Add(Me.lstJournalValgt)
        Me.fraTherapy.Controls.Add(Me.lblValgtUtført)
        Me.fraTherapy.Controls.Add(Me.lblListUtført)
        Me.fraTherapy.Controls.Add(Me.lblBehandling)
        Me.fraTherapy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraTherapy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTherapy.Location = New System.Drawing.Point(8, 216)
        Me.fraTherapy.Name = "fraTherapy"
        Me.fraTherapy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTherapy.Size = New System.Drawing.Size(697, 105)
        Me.fraTherapy.TabIndex = 20
        Me.fraTherapy.TabStop = False
        Me.fraTherapy.Text = "Egenvård"
        '
        'cmdGetOwnTreatment
        '
        Me.cmdGetOwnTreatment.DockingControl = Nothing
        Me.cmdGetOwnTreatment.Location = New System.Drawing.Point(614, 79)
        Me.cmdGetOwnTreatment.Name = "cmdGetOwnTreatment"
        Me.cmdGetOwnTreatment.Size = New System.Drawing.Size(75, 23)
        Me.cmdGetOwnTreatment.TabIndex = 28
        Me.cmdGetOwnTreatment.Text = "Hämta text"
        Me.cmdGetOwnTreatment.UseVisualStyleBackColor = True
        Me.cmdGetOwnTreatment.Visible = False
        '
        'txtRecommendation
        '
        Me.txtRecommendation.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtRecommendation, True)
        Me.txtRecommendation.BackColor = System.Drawing.SystemColors.Window
        Me.txtRecommendation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtRecommendation, OPUS.UI.General.FieldType.String_Renamed)
        Me.txtRecommendation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecommendation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRecommendation.Location = New System.Drawing.Point(8, 19)
        Me.txtRecommendation.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtRecommendation, 0)
        Me.ErrorProvider.SetMinSize(Me.txtRecommendation, 0)
        Me.txtRecommendation.Multiline = True
        Me.txtRecommendation.Name = "txtRecommendation"
        Me.txtRecommendation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRecommendation.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecommendation.Size = New System.Drawing.Size(600, 83)
        Me.txtRecommendation.TabIndex = 8
        Me.txtRecommendation.Visible = False
        '
        'lstJournal
        '
        Me.lstJournal.BackColor = System.Drawing.SystemColors.Window
        Me.lstJournal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstJournal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstJournal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstJournal.IntegralHeight = False
        Me.lstJournal.ItemHeight = 14
        Me.lstJournal.Location = New System.Drawing.Point(8, 32)
        Me.lstJournal.Name = "lstJournal"
        Me.lstJournal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstJournal.Size = New System.Drawing.Size(333, 70)
        Me.lstJournal.TabIndex = 6
        '
        'lstJournalValgt
        '
        Me.lstJournalValgt.BackColor = System.Drawing.SystemColors.Window
        Me.lstJournalValgt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstJournalValgt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstJournalValgt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstJournalValgt.IntegralHeight = False
        Me.lstJournalValgt.ItemHeight = 14
        Me.lstJournalValgt.Location = New System.Drawing.Point(352, 32)
        Me.lstJournalValgt.Name = "lstJournalValgt"
        Me.lstJournalValgt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstJournalValgt.Size = New System.Drawing.Size(337, 70)
        Me.lstJournalValgt.TabIndex = 7
        '
        'lblValgtUtført
        '
        Me.lblValgtUtført.AutoSize = True
        Me.lblValgtUtført.BorderColor = System.Drawing.Color.Black
        Me.lblValgtUtført.BorderWidth = 1
        Me.lblValgtUtført.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblValgtUtført.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValgtUtført.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValgtUtført.Location = New System.Drawing.Point(352, 16)
        Me.lblValgtUtført.Name = "lblValgtUtført"
        Me.lblValgtUtført.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblValgtUtført.Size = New System.Drawing.Size(90, 14)
        Me.lblValgtUtført.TabIndex = 23
        Me.lblValgtUtført.Text = "Valda terapirader"
        '
        'lblListUtført
        '
        Me.lblListUtført.AutoSize = True
        Me.lblListUtført.BorderColor = System.Drawing.Color.Black
        Me.lblListUtført.BorderWidth = 1
        Me.lblListUtført.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblListUtført.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListUtført.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblListUtført.Location = New System.Drawing.Point(8, 16)
        Me.lblListUtført.Name = "lblListUtført"
        Me.lblListUtført.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblListUtført.Size = New System.Drawing.Size(62, 14)
        Me.lblListUtført.TabIndex = 22
        Me.lblListUtført.Text = "Terapirader"
        '
        'lblBehandling
        '
        Me.lblBehandling.BorderColor = System.Drawing.Color.Black
        Me.lblBehandling.BorderWidth = 1
        Me.lblBehandling.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBehandling.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBehandling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBehandling.Location = New System.Drawing.Point(352, 16)
        Me.lblBehandling.Name = "lblBehandling"
        Me.lblBehandling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBehandling.Size = New System.Drawing.Size(121, 17)
        Me.lblBehandling.TabIndex = 21
        Me.lblBehandling.Text = "Kirurgi"
        '
        'fraAnnet
        '
        Me.fraAnnet.Controls.Add(Me.gbIncreasedRisk)
        Me.fraAnnet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAnnet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAnnet.Location = New System.Drawing.Point(8, 320)
        Me.fraAnnet.Name = "fraAnnet"
        Me.fraAnnet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAnnet.Size = New System.Drawing.Size(697, 185)
        Me.fraAnnet.TabIndex = 28
        Me.fraAnnet.TabStop = False
        Me.fraAnnet.Visible = False
        '
        'gbIncreasedRisk
        '
        Me.gbIncreasedRisk.Controls.Add(Me.chkRiskPeriodontal)
        Me.gbIncreasedRisk.Controls.Add(Me.chkRiskErosion)
        Me.gbIncreasedRisk.Controls.Add(Me.chkRiskCaries)
        Me.gbIncreasedRisk.Controls.Add(Me.chkRiskMalocclusion)
        Me.gbIncreasedRisk.Location = New System.Drawing.Point(11, 30)
        Me.gbIncreasedRisk.Name = "gbIncreasedRisk"
        Me.gbIncreasedRisk.Size = New System.Drawing.Size(242, 127)
        Me.gbIncreasedRisk.TabIndex = 4
        Me.gbIncreasedRisk.TabStop = False
        Me.gbIncreasedRisk.Text = "Ökad risk förekommer för:"
        '
        'chkRiskPeriodontal
        '
        Me.chkRiskPeriodontal.AutoSize = True
        Me.chkRiskPeriodontal.Location = New System.Drawing.Point(6, 43)
        Me.chkRiskPeriodontal.Name = "chkRiskPeriodontal"
        Me.chkRiskPeriodontal.Size = New System.Drawing.Size(148, 18)
        Me.chkRiskPeriodontal.TabIndex = 1
        Me.chkRiskPeriodontal.Text = "Tandlossning (parodontit)"
        Me.chkRiskPeriodontal.UseVisualStyleBackColor = True
        '
        'chkRiskErosion
        '
        Me.chkRiskErosion.AutoSize = True
        Me.chkRiskErosion.Location = New System.Drawing.Point(6, 91)
        Me.chkRiskErosion.Name = "chkRiskErosion"
        Me.chkRiskErosion.Size = New System.Drawing.Size(125, 18)
        Me.chkRiskErosion.TabIndex = 3
        Me.chkRiskErosion.Text = "Frätskador (erosion)"
        Me.chkRiskErosion.UseVisualStyleBackColor = True
        '
        'chkRiskCaries
        '
        Me.chkRiskCaries.AutoSize = True
        Me.chkRiskCaries.Location = New System.Drawing.Point(6, 19)
        Me.chkRiskCaries.Name = "chkRiskCaries"
        Me.chkRiskCaries.Size = New System.Drawing.Size(57, 18)
        Me.chkRiskCaries.TabIndex = 0
        Me.chkRiskCaries.Text = "Karies"
        Me.chkRiskCaries.UseVisualStyleBackColor = True
        '
        'chkRiskMalocclusion
        '
        Me.chkRiskMalocclusion.AutoSize = True
        Me.chkRiskMalocclusion.Location = New System.Drawing.Point(6, 67)
        Me.chkRiskMalocclusion.Name = "chkRiskMalocclusion"
        Me.chkRiskMalocclusion.Size = New System.Drawing.Size(202, 18)
        Me.chkRiskMalocclusion.TabIndex = 2
        Me.chkRiskMalocclusion.Text = "Problem med bettet (bettdysfunktion)"
        Me.chkRiskMalocclusion.UseVisualStyleBackColor = True
        '
        'cmdNeste
        '
        Me.cmdNeste.BackColor = System.Drawing.Color.Transparent
        Me.cmdNeste.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNeste.DockingControl = Nothing
        Me.cmdNeste.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNeste.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNeste.Location = New System.Drawing.Point(460, 511)
        Me.cmdNeste.Name = "cmdNeste"
        Me.cmdNeste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNeste.Size = New System.Drawing.Size(75, 23)
        Me.cmdNeste.TabIndex = 13
        Me.cmdNeste.TabStop = False
        Me.cmdNeste.Text = "&>>"
        Me.cmdNeste.UseVisualStyleBackColor = False
        '
        'fraDiagnose
        '
        Me.fraDiagnose.Controls.Add(Me.cmdGetDiagnose)
        Me.fraDiagnose.Controls.Add(Me.txtDiagnose2)
        Me.fraDiagnose.Controls.Add(Me.lstPlanValgt)
        Me.fraDiagnose.Controls.Add(Me.lstPlanlagt)
        Me.fraDiagnose.Controls.Add(Me.lblValgtPlanlagt)
        Me.fraDiagnose.Controls.Add(Me.lblListPlanlagt)
        Me.fraDiagnose.Controls.Add(Me.lblBehPlan)
        Me.fraDiagnose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDiagnose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDiagnose.Location = New System.Drawing.Point(8, 110)
        Me.fraDiagnose.Name = "fraDiagnose"
        Me.fraDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDiagnose.Size = New System.Drawing.Size(697, 105)
        Me.fraDiagnose.TabIndex = 24
        Me.fraDiagnose.TabStop = False
        Me.fraDiagnose.Text = "Diagnos"
        '
        'cmdGetDiagnose
        '
        Me.cmdGetDiagnose.DockingControl = Nothing
        Me.cmdGetDiagnose.Location = New System.Drawing.Point(614, 79)
        Me.cmdGetDiagnose.Name = "cmdGetDiagnose"
        Me.cmdGetDiagnose.Size = New System.Drawing.Size(75, 23)
        Me.cmdGetDiagnose.TabIndex = 21
        Me.cmdGetDiagnose.Text = "Hämta text"
        Me.cmdGetDiagnose.UseVisualStyleBackColor = True
        Me.cmdGetDiagnose.Visible = False
        '
        'txtDiagnose2
        '
        Me.txtDiagnose2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDiagnose2, True)
        Me.txtDiagnose2.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiagnose2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDiagnose2, OPUS.UI.General.FieldType.String_Renamed)
        Me.txtDiagnose2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiagnose2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiagnose2.Location = New System.Drawing.Point(8, 19)
        Me.txtDiagnose2.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDiagnose2, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDiagnose2, 0)
        Me.txtDiagnose2.Multiline = True
        Me.txtDiagnose2.Name = "txtDiagnose2"
        Me.txtDiagnose2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiagnose2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDiagnose2.Size = New System.Drawing.Size(600, 83)
        Me.txtDiagnose2.TabIndex = 5
        Me.txtDiagnose2.Visible = False
        '
        'lstPlanValgt
        '
        Me.lstPlanValgt.BackColor = System.Drawing.SystemColors.Window
        Me.lstPlanValgt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPlanValgt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPlanValgt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPlanValgt.IntegralHeight = False
        Me.lstPlanValgt.ItemHeight = 14
        Me.lstPlanValgt.Location = New System.Drawing.Point(352, 32)
        Me.lstPlanValgt.Name = "lstPlanValgt"
        Me.lstPlanValgt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPlanValgt.Size = New System.Drawing.Size(337, 70)
        Me.lstPlanValgt.TabIndex = 4
        '
        'lstPlanlagt
        '
        Me.lstPlanlagt.BackColor = System.Drawing.SystemColors.Window
        Me.lstPlanlagt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPlanlagt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPlanlagt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPlanlagt.IntegralHeight = False
        Me.lstPlanlagt.ItemHeight = 14
        Me.lstPlanlagt.Location = New System.Drawing.Point(8, 32)
        Me.lstPlanlagt.Name = "lstPlanlagt"
        Me.lstPlanlagt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPlanlagt.Size = New System.Drawing.Size(333, 70)
        Me.lstPlanlagt.TabIndex = 3
        '
        'lblValgtPlanlagt
        '
        Me.lblValgtPlanlagt.AutoSize = True
        Me.lblValgtPlanlagt.BorderColor = System.Drawing.Color.Black
        Me.lblValgtPlanlagt.BorderWidth = 1
        Me.lblValgtPlanlagt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblValgtPlanlagt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValgtPlanlagt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValgtPlanlagt.Location = New System.Drawing.Point(352, 16)
        Me.lblValgtPlanlagt.Name = "lblValgtPlanlagt"
        Me.lblValgtPlanlagt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblValgtPlanlagt.Size = New System.Drawing.Size(101, 14)
        Me.lblValgtPlanlagt.TabIndex = 25
        Me.lblValgtPlanlagt.Text = "Valda diagnosrader"
        '
        'lblListPlanlagt
        '
        Me.lblListPlanlagt.AutoSize = True
        Me.lblListPlanlagt.BorderColor = System.Drawing.Color.Black
        Me.lblListPlanlagt.BorderWidth = 1
        Me.lblListPlanlagt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblListPlanlagt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListPlanlagt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblListPlanlagt.Location = New System.Drawing.Point(8, 16)
        Me.lblListPlanlagt.Name = "lblListPlanlagt"
        Me.lblListPlanlagt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblListPlanlagt.Size = New System.Drawing.Size(72, 14)
        Me.lblListPlanlagt.TabIndex = 26
        Me.lblListPlanlagt.Text = "Diagnosrader"
        '
        'lblBehPlan
        '
        Me.lblBehPlan.BorderColor = System.Drawing.Color.Black
        Me.lblBehPlan.BorderWidth = 1
        Me.lblBehPlan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBehPlan.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBehPlan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBehPlan.Location = New System.Drawing.Point(352, 16)
        Me.lblBehPlan.Name = "lblBehPlan"
        Me.lblBehPlan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBehPlan.Size = New System.Drawing.Size(113, 17)
        Me.lblBehPlan.TabIndex = 27
        Me.lblBehPlan.Text = "Valgte planlagtposter"
        '
        'fraHealth
        '
        Me.fraHealth.Controls.Add(Me.cmdGetStatus)
        Me.fraHealth.Controls.Add(Me.txtHealthStatus)
        Me.fraHealth.Controls.Add(Me.lstDiagnose)
        Me.fraHealth.Controls.Add(Me.lstDiagValgt)
        Me.fraHealth.Controls.Add(Me.lblValgtDiagnose)
        Me.fraHealth.Controls.Add(Me.lblListDiagnose)
        Me.fraHealth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraHealth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraHealth.Location = New System.Drawing.Point(8, 5)
        Me.fraHealth.Name = "fraHealth"
        Me.fraHealth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraHealth.Size = New System.Drawing.Size(697, 105)
        Me.fraHealth.TabIndex = 17
        Me.fraHealth.TabStop = False
        Me.fraHealth.Text = "Tandhälsostatus"
        '
        'cmdGetStatus
        '
        Me.cmdGetStatus.DockingControl = Nothing
        Me.cmdGetStatus.Location = New System.Drawing.Point(614, 76)
        Me.cmdGetStatus.Name = "cmdGetStatus"
        Me.cmdGetStatus.Size = New System.Drawing.Size(75, 23)
        Me.cmdGetStatus.TabIndex = 20
        Me.cmdGetStatus.Text = "Hämta text"
        Me.cmdGetStatus.UseVisualStyleBackColor = True
        Me.cmdGetStatus.Visible = False
        '
        'txtHealthStatus
        '
        Me.txtHealthStatus.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtHealthStatus, True)
        Me.txtHealthStatus.BackColor = System.Drawing.SystemColors.Window
        Me.txtHealthStatus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtHealthStatus, OPUS.UI.General.FieldType.String_Renamed)
        Me.txtHealthStatus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHealthStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHealthStatus.Location = New System.Drawing.Point(8, 19)
        Me.txtHealthStatus.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtHealthStatus, 0)
        Me.ErrorProvider.SetMinSize(Me.txtHealthStatus, 0)
        Me.txtHealthStatus.Multiline = True
        Me.txtHealthStatus.Name = "txtHealthStatus"
        Me.txtHealthStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHealthStatus.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHealthStatus.Size = New System.Drawing.Size(600, 83)
        Me.txtHealthStatus.TabIndex = 2
        Me.txtHealthStatus.Visible = False
        '
        'lstDiagnose
        '
        Me.lstDiagnose.BackColor = System.Drawing.SystemColors.Window
        Me.lstDiagnose.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDiagnose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDiagnose.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDiagnose.IntegralHeight = False
        Me.lstDiagnose.ItemHeight = 14
        Me.lstDiagnose.Location = New System.Drawing.Point(8, 32)
        Me.lstDiagnose.Name = "lstDiagnose"
        Me.lstDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDiagnose.Size = New System.Drawing.Size(333, 70)
        Me.lstDiagnose.TabIndex = 0
        '
        'lstDiagValgt
        '
        Me.lstDiagValgt.BackColor = System.Drawing.SystemColors.Window
        Me.lstDiagValgt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDiagValgt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDiagValgt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDiagValgt.IntegralHeight = False
        Me.lstDiagValgt.ItemHeight = 14
        Me.lstDiagValgt.Location = New System.Drawing.Point(352, 32)
        Me.lstDiagValgt.Name = "lstDiagValgt"
        Me.lstDiagValgt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDiagValgt.Size = New System.Drawing.Size(337, 70)
        Me.lstDiagValgt.TabIndex = 1
        '
        'lblValgtDiagnose
        '
        Me.lblValgtDiagnose.AutoSize = True
        Me.lblValgtDiagnose.BorderColor = System.Drawing.Color.Black
        Me.lblValgtDiagnose.BorderWidth = 1
        Me.lblValgtDiagnose.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblValgtDiagnose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValgtDiagnose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValgtDiagnose.Location = New System.Drawing.Point(352, 16)
        Me.lblValgtDiagnose.Name = "lblValgtDiagnose"
        Me.lblValgtDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblValgtDiagnose.Size = New System.Drawing.Size(134, 14)
        Me.lblValgtDiagnose.TabIndex = 19
        Me.lblValgtDiagnose.Text = "Valda undersökningsrader"
        '
        'lblListDiagnose
        '
        Me.lblListDiagnose.AutoSize = True
        Me.lblListDiagnose.BorderColor = System.Drawing.Color.Black
        Me.lblListDiagnose.BorderWidth = 1
        Me.lblListDiagnose.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblListDiagnose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListDiagnose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblListDiagnose.Location = New System.Drawing.Point(8, 16)
        Me.lblListDiagnose.Name = "lblListDiagnose"
        Me.lblListDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblListDiagnose.Size = New System.Drawing.Size(105, 14)
        Me.lblListDiagnose.TabIndex = 18
        Me.lblListDiagnose.Text = "Undersökningsrader"
        '
        'pbOK
        '
        Me.pbOK.BackColor = System.Drawing.Color.Transparent
        Me.pbOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbOK.DockingControl = Nothing
        Me.pbOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbOK.Location = New System.Drawing.Point(541, 511)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbOK.Size = New System.Drawing.Size(75, 23)
        Me.pbOK.TabIndex = 14
        Me.pbOK.TabStop = False
        Me.pbOK.Text = "&OK"
        Me.pbOK.UseVisualStyleBackColor = False
        Me.pbOK.Visible = False
        '
        'CancelPB
        '
        Me.CancelPB.BackColor = System.Drawing.Color.Transparent
        Me.CancelPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelPB.DockingControl = Nothing
        Me.CancelPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelPB.Location = New System.Drawing.Point(622, 511)
        Me.CancelPB.Name = "CancelPB"
        Me.CancelPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelPB.Size = New System.Drawing.Size(75, 23)
        Me.CancelPB.TabIndex = 15
        Me.CancelPB.TabStop = False
        Me.CancelPB.Text = "&Avbryt"
        Me.CancelPB.UseVisualStyleBackColor = False
        '
        'frmExaminationRpt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CancelPB
        Me.ClientSize = New System.Drawing.Size(718, 546)
        Me.Controls.Add(Me.SSFrame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExaminationRpt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Undersökningsprotokoll"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSFrame1.ResumeLayout(False)
        Me.fraTherapy.ResumeLayout(False)
        Me.fraTherapy.PerformLayout()
        Me.fraAnnet.ResumeLayout(False)
        Me.gbIncreasedRisk.ResumeLayout(False)
        Me.gbIncreasedRisk.PerformLayout()
        Me.fraDiagnose.ResumeLayout(False)
        Me.fraDiagnose.PerformLayout()
        Me.fraHealth.ResumeLayout(False)
        Me.fraHealth.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents fraAnnet As OPUS.UI.General.OpusGroupBox
	Public WithEvents cmdNeste As OPUS.UI.General.OpusButton
	Public WithEvents txtDiagnose2 As OPUS.UI.General.OpusTextBox
	Public WithEvents lstPlanValgt As OPUS.UI.General.OpusListBox
	Public WithEvents lstPlanlagt As OPUS.UI.General.OpusListBox
	Public WithEvents lblValgtPlanlagt As OPUS.UI.General.OpusLabel
	Public WithEvents lblListPlanlagt As OPUS.UI.General.OpusLabel
	Public WithEvents lblBehPlan As OPUS.UI.General.OpusLabel
	Public WithEvents fraDiagnose As OPUS.UI.General.OpusGroupBox
	Public WithEvents txtRecommendation As OPUS.UI.General.OpusTextBox
	Public WithEvents lstJournal As OPUS.UI.General.OpusListBox
	Public WithEvents lstJournalValgt As OPUS.UI.General.OpusListBox
	Public WithEvents lblValgtUtført As OPUS.UI.General.OpusLabel
	Public WithEvents lblListUtført As OPUS.UI.General.OpusLabel
	Public WithEvents lblBehandling As OPUS.UI.General.OpusLabel
	Public WithEvents fraTherapy As OPUS.UI.General.OpusGroupBox
	Public WithEvents txtHealthStatus As OPUS.UI.General.OpusTextBox
	Public WithEvents lstDiagnose As OPUS.UI.General.OpusListBox
	Public WithEvents lstDiagValgt As OPUS.UI.General.OpusListBox
	Public WithEvents lblValgtDiagnose As OPUS.UI.General.OpusLabel
	Public WithEvents lblListDiagnose As OPUS.UI.General.OpusLabel
	Public WithEvents fraHealth As OPUS.UI.General.OpusGroupBox
	Public WithEvents pbOK As OPUS.UI.General.OpusButton
	Public WithEvents CancelPB As OPUS.UI.General.OpusButton
    Friend WithEvents gbIncreasedRisk As System.Windows.Forms.GroupBox
    Friend WithEvents chkRiskPeriodontal As System.Windows.Forms.CheckBox
    Friend WithEvents chkRiskErosion As System.Windows.Forms.CheckBox
    Friend WithEvents chkRiskCaries As System.Windows.Forms.CheckBox
    Friend WithEvents chkRiskMalocclusion As System.Windows.Forms.CheckBox
    Friend WithEvents cmdGetOwnTreatment As OPUS.UI.General.OpusButton
    Friend WithEvents cmdGetDiagnose As OPUS.UI.General.OpusButton
    Friend WithEvents cmdGetStatus As OPUS.UI.General.OpusButton
	Public WithEvents SSFrame1 As OPUS.UI.General.OpusPanel
#End Region 
End Class
