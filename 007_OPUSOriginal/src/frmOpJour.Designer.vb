Partial Class frmOpJour
#Region "Windows Form Designer generated code "
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpJour))
		Me.chkNotAllowPassThrough = New OPUS.UI.General.OpusCheckBox
		Me.chkAlertRev = New OPUS.UI.General.OpusCheckBox
		Me.chkAlertHelse = New OPUS.UI.General.OpusCheckBox
		Me.chkAlertDiagnose = New OPUS.UI.General.OpusCheckBox
		Me.chkSpesialist = New OPUS.UI.General.OpusCheckBox
		Me.chkGradKaries = New OPUS.UI.General.OpusCheckBox
		Me.chkTraumeType = New OPUS.UI.General.OpusCheckBox
		Me.chkICD10Diag = New OPUS.UI.General.OpusCheckBox
		Me.chkHygiene = New OPUS.UI.General.OpusCheckBox
		Me.chkAuto0 = New OPUS.UI.General.OpusCheckBox
		Me.chkAuto1 = New OPUS.UI.General.OpusCheckBox
		Me.chkAuto2 = New OPUS.UI.General.OpusCheckBox
		Me.chkAuto3 = New OPUS.UI.General.OpusCheckBox
		Me.OKPB = New OPUS.UI.General.OpusButton
		Me.AvbrytPB = New OPUS.UI.General.OpusButton
		Me.chkWarningActiveProvider = New OPUS.UI.General.OpusCheckBox
		Me.chkNewGraphics = New OPUS.UI.General.OpusCheckBox
		Me.chkExtraSurfaces = New OPUS.UI.General.OpusCheckBox
		Me.chkPerio = New OPUS.UI.General.OpusCheckBox
		Me.chkAutoUpdateFromSIO = New OPUS.UI.General.OpusCheckBox
		Me.chkCompareWithSIOAndSuggest = New OPUS.UI.General.OpusCheckBox
		Me.chkCreateTooths = New OPUS.UI.General.OpusCheckBox
		Me.chkAutoInStatus = New OPUS.UI.General.OpusCheckBox
		Me.chkNewCalculation = New OPUS.UI.General.OpusCheckBox
		Me.chkSoskenMod = New OPUS.UI.General.OpusCheckBox
		Me.chkPopupRememberNotesOnAllPatients = New OPUS.UI.General.OpusCheckBox
		Me.lblXrayWeeks = New System.Windows.Forms.Label
		Me.txtXrayWeeks = New System.Windows.Forms.TextBox
		Me.chkXrayWarning = New OPUS.UI.General.OpusCheckBox
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'chkNotAllowPassThrough
		'
		Me.chkNotAllowPassThrough.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNotAllowPassThrough.DockingControl = Nothing
		Me.chkNotAllowPassThrough.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNotAllowPassThrough.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkNotAllowPassThrough.Location = New System.Drawing.Point(8, 168)
		Me.chkNotAllowPassThrough.Name = "chkNotAllowPassThrough"
		Me.chkNotAllowPassThrough.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNotAllowPassThrough.Size = New System.Drawing.Size(366, 18)
		Me.chkNotAllowPassThrough.TabIndex = 10
		Me.chkNotAllowPassThrough.Text = "Tillåt ej att gå förbi varning om att åtgärd ej får utföras"
		Me.chkNotAllowPassThrough.UseVisualStyleBackColor = True
		Me.chkNotAllowPassThrough.Visible = False
		'
		'chkAlertRev
		'
		Me.chkAlertRev.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAlertRev.DockingControl = Nothing
		Me.chkAlertRev.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAlertRev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAlertRev.Location = New System.Drawing.Point(8, 72)
		Me.chkAlertRev.Name = "chkAlertRev"
		Me.chkAlertRev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAlertRev.Size = New System.Drawing.Size(366, 18)
		Me.chkAlertRev.TabIndex = 4
		Me.chkAlertRev.Text = "Varning att revisionstid inte uppdaterats"
		Me.chkAlertRev.UseVisualStyleBackColor = True
		'
		'chkAlertHelse
		'
		Me.chkAlertHelse.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAlertHelse.DockingControl = Nothing
		Me.chkAlertHelse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAlertHelse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAlertHelse.Location = New System.Drawing.Point(8, 55)
		Me.chkAlertHelse.Name = "chkAlertHelse"
		Me.chkAlertHelse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAlertHelse.Size = New System.Drawing.Size(366, 18)
		Me.chkAlertHelse.TabIndex = 3
		Me.chkAlertHelse.Text = "Advarsel dersom helse ikke er registrert"
		Me.chkAlertHelse.UseVisualStyleBackColor = True
		'
		'chkAlertDiagnose
		'
		Me.chkAlertDiagnose.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAlertDiagnose.DockingControl = Nothing
		Me.chkAlertDiagnose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAlertDiagnose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAlertDiagnose.Location = New System.Drawing.Point(8, 38)
		Me.chkAlertDiagnose.Name = "chkAlertDiagnose"
		Me.chkAlertDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAlertDiagnose.Size = New System.Drawing.Size(366, 18)
		Me.chkAlertDiagnose.TabIndex = 2
		Me.chkAlertDiagnose.Text = "Advarsel dersom diagnose ikke er registrert"
		Me.chkAlertDiagnose.UseVisualStyleBackColor = True
		'
		'chkSpesialist
		'
		Me.chkSpesialist.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSpesialist.DockingControl = Nothing
		Me.chkSpesialist.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSpesialist.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSpesialist.Location = New System.Drawing.Point(8, 7)
		Me.chkSpesialist.Name = "chkSpesialist"
		Me.chkSpesialist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSpesialist.Size = New System.Drawing.Size(366, 18)
		Me.chkSpesialist.TabIndex = 0
		Me.chkSpesialist.Text = "Vis knapper for funn og terapi"
		Me.chkSpesialist.UseVisualStyleBackColor = True
		'
		'chkGradKaries
		'
		Me.chkGradKaries.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGradKaries.DockingControl = Nothing
		Me.chkGradKaries.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkGradKaries.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkGradKaries.Location = New System.Drawing.Point(8, 24)
		Me.chkGradKaries.Name = "chkGradKaries"
		Me.chkGradKaries.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGradKaries.Size = New System.Drawing.Size(366, 18)
		Me.chkGradKaries.TabIndex = 1
		Me.chkGradKaries.Text = "Bruk graderte alternativer for karies"
		Me.chkGradKaries.UseVisualStyleBackColor = True
		'
		'chkTraumeType
		'
		Me.chkTraumeType.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTraumeType.DockingControl = Nothing
		Me.chkTraumeType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTraumeType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTraumeType.Location = New System.Drawing.Point(8, 88)
		Me.chkTraumeType.Name = "chkTraumeType"
		Me.chkTraumeType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTraumeType.Size = New System.Drawing.Size(366, 18)
		Me.chkTraumeType.TabIndex = 5
		Me.chkTraumeType.Text = "Utvidet traume registrering"
		Me.chkTraumeType.UseVisualStyleBackColor = True
		'
		'chkICD10Diag
		'
		Me.chkICD10Diag.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkICD10Diag.DockingControl = Nothing
		Me.chkICD10Diag.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkICD10Diag.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkICD10Diag.Location = New System.Drawing.Point(8, 104)
		Me.chkICD10Diag.Name = "chkICD10Diag"
		Me.chkICD10Diag.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkICD10Diag.Size = New System.Drawing.Size(366, 18)
		Me.chkICD10Diag.TabIndex = 6
		Me.chkICD10Diag.Text = "ICD10-diagnoser"
		Me.chkICD10Diag.UseVisualStyleBackColor = True
		'
		'chkHygiene
		'
		Me.chkHygiene.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHygiene.DockingControl = Nothing
		Me.chkHygiene.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkHygiene.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHygiene.Location = New System.Drawing.Point(8, 331)
		Me.chkHygiene.Name = "chkHygiene"
		Me.chkHygiene.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHygiene.Size = New System.Drawing.Size(289, 18)
		Me.chkHygiene.TabIndex = 0
		Me.chkHygiene.Text = "Automatisk Hygiene ved lukking av Journal"
		Me.chkHygiene.UseVisualStyleBackColor = False
		Me.chkHygiene.Visible = False
		'
		'chkAuto0
		'
		Me.chkAuto0.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAuto0.DockingControl = Nothing
		Me.chkAuto0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAuto0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAuto0.Location = New System.Drawing.Point(8, 395)
		Me.chkAuto0.Name = "chkAuto0"
		Me.chkAuto0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAuto0.Size = New System.Drawing.Size(241, 18)
		Me.chkAuto0.TabIndex = 6
		Me.chkAuto0.Text = "Tillat 'Auto' ved ikke tann -registreringer"
		Me.chkAuto0.UseVisualStyleBackColor = False
		Me.chkAuto0.Visible = False
		'
		'chkAuto1
		'
		Me.chkAuto1.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAuto1.DockingControl = Nothing
		Me.chkAuto1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAuto1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAuto1.Location = New System.Drawing.Point(8, 379)
		Me.chkAuto1.Name = "chkAuto1"
		Me.chkAuto1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAuto1.Size = New System.Drawing.Size(241, 18)
		Me.chkAuto1.TabIndex = 5
		Me.chkAuto1.Text = "Tillat 'Auto' ved tann/ikke tann -registreringer"
		Me.chkAuto1.UseVisualStyleBackColor = False
		Me.chkAuto1.Visible = False
		'
		'chkAuto2
		'
		Me.chkAuto2.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAuto2.DockingControl = Nothing
		Me.chkAuto2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAuto2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAuto2.Location = New System.Drawing.Point(8, 363)
		Me.chkAuto2.Name = "chkAuto2"
		Me.chkAuto2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAuto2.Size = New System.Drawing.Size(221, 18)
		Me.chkAuto2.TabIndex = 4
		Me.chkAuto2.Text = "Tillat 'Auto' ved heltanns-registreringer"
		Me.chkAuto2.UseVisualStyleBackColor = False
		Me.chkAuto2.Visible = False
		'
		'chkAuto3
		'
		Me.chkAuto3.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAuto3.DockingControl = Nothing
		Me.chkAuto3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAuto3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAuto3.Location = New System.Drawing.Point(8, 347)
		Me.chkAuto3.Name = "chkAuto3"
		Me.chkAuto3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAuto3.Size = New System.Drawing.Size(219, 18)
		Me.chkAuto3.TabIndex = 3
		Me.chkAuto3.Text = "Tillat 'Auto' ved flateregistreringer"
		Me.chkAuto3.UseVisualStyleBackColor = False
		Me.chkAuto3.Visible = False
		'
		'OKPB
		'
		Me.OKPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.OKPB.BackColor = System.Drawing.Color.Transparent
		Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.OKPB.DockingControl = Nothing
		Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OKPB.Location = New System.Drawing.Point(221, 346)
		Me.OKPB.Name = "OKPB"
		Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OKPB.Size = New System.Drawing.Size(75, 23)
		Me.OKPB.TabIndex = 14
		Me.OKPB.Text = "OK"
		Me.OKPB.UseVisualStyleBackColor = False
		'
		'AvbrytPB
		'
		Me.AvbrytPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
		Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.AvbrytPB.DockingControl = Nothing
		Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AvbrytPB.Location = New System.Drawing.Point(302, 346)
		Me.AvbrytPB.Name = "AvbrytPB"
		Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
		Me.AvbrytPB.TabIndex = 15
		Me.AvbrytPB.Text = "Avbryt"
		Me.AvbrytPB.UseVisualStyleBackColor = False
		'
		'chkWarningActiveProvider
		'
		Me.chkWarningActiveProvider.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkWarningActiveProvider.DockingControl = Nothing
		Me.chkWarningActiveProvider.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkWarningActiveProvider.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkWarningActiveProvider.Location = New System.Drawing.Point(8, 120)
		Me.chkWarningActiveProvider.Name = "chkWarningActiveProvider"
		Me.chkWarningActiveProvider.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkWarningActiveProvider.Size = New System.Drawing.Size(369, 18)
		Me.chkWarningActiveProvider.TabIndex = 7
		Me.chkWarningActiveProvider.Text = "Varning om att patient ej tillhör aktiv behandlare"
		Me.chkWarningActiveProvider.UseVisualStyleBackColor = True
		'
		'chkNewGraphics
		'
		Me.chkNewGraphics.DockingControl = Nothing
		Me.chkNewGraphics.Location = New System.Drawing.Point(8, 184)
		Me.chkNewGraphics.Name = "chkNewGraphics"
		Me.chkNewGraphics.Size = New System.Drawing.Size(366, 18)
		Me.chkNewGraphics.TabIndex = 11
		Me.chkNewGraphics.Text = "Ny grafikk"
		Me.chkNewGraphics.UseVisualStyleBackColor = True
		'
		'chkExtraSurfaces
		'
		Me.chkExtraSurfaces.DockingControl = Nothing
		Me.chkExtraSurfaces.Location = New System.Drawing.Point(28, 200)
		Me.chkExtraSurfaces.Name = "chkExtraSurfaces"
		Me.chkExtraSurfaces.Size = New System.Drawing.Size(346, 18)
		Me.chkExtraSurfaces.TabIndex = 12
		Me.chkExtraSurfaces.Text = "8 flaters registrering på molarer(Krever restart av journalbildet)"
		Me.chkExtraSurfaces.UseVisualStyleBackColor = True
		'
		'chkPerio
		'
		Me.chkPerio.DockingControl = Nothing
		Me.chkPerio.Location = New System.Drawing.Point(28, 216)
		Me.chkPerio.Name = "chkPerio"
		Me.chkPerio.Size = New System.Drawing.Size(346, 18)
		Me.chkPerio.TabIndex = 13
		Me.chkPerio.Text = "Vis perio"
		Me.chkPerio.UseVisualStyleBackColor = True
		'
		'chkAutoUpdateFromSIO
		'
		Me.chkAutoUpdateFromSIO.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAutoUpdateFromSIO.DockingControl = Nothing
		Me.chkAutoUpdateFromSIO.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAutoUpdateFromSIO.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAutoUpdateFromSIO.Location = New System.Drawing.Point(8, 136)
		Me.chkAutoUpdateFromSIO.Name = "chkAutoUpdateFromSIO"
		Me.chkAutoUpdateFromSIO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAutoUpdateFromSIO.Size = New System.Drawing.Size(369, 18)
		Me.chkAutoUpdateFromSIO.TabIndex = 8
		Me.chkAutoUpdateFromSIO.Text = "Get latest information from SIO when changing patient"
		Me.chkAutoUpdateFromSIO.UseVisualStyleBackColor = True
		Me.chkAutoUpdateFromSIO.Visible = False
		'
		'chkCompareWithSIOAndSuggest
		'
		Me.chkCompareWithSIOAndSuggest.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCompareWithSIOAndSuggest.DockingControl = Nothing
		Me.chkCompareWithSIOAndSuggest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCompareWithSIOAndSuggest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCompareWithSIOAndSuggest.Location = New System.Drawing.Point(8, 152)
		Me.chkCompareWithSIOAndSuggest.Name = "chkCompareWithSIOAndSuggest"
		Me.chkCompareWithSIOAndSuggest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCompareWithSIOAndSuggest.Size = New System.Drawing.Size(369, 18)
		Me.chkCompareWithSIOAndSuggest.TabIndex = 9
		Me.chkCompareWithSIOAndSuggest.Text = "Compare SIO's information with Record and suggest measures"
		Me.chkCompareWithSIOAndSuggest.UseVisualStyleBackColor = True
		'
		'chkCreateTooths
		'
		Me.chkCreateTooths.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCreateTooths.DockingControl = Nothing
		Me.chkCreateTooths.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCreateTooths.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCreateTooths.Location = New System.Drawing.Point(8, 248)
		Me.chkCreateTooths.Name = "chkCreateTooths"
		Me.chkCreateTooths.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCreateTooths.Size = New System.Drawing.Size(366, 18)
		Me.chkCreateTooths.TabIndex = 16
		Me.chkCreateTooths.Text = "Opprett tenner automatisk"
		Me.chkCreateTooths.UseVisualStyleBackColor = True
		'
		'chkAutoInStatus
		'
		Me.chkAutoInStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAutoInStatus.DockingControl = Nothing
		Me.chkAutoInStatus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAutoInStatus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAutoInStatus.Location = New System.Drawing.Point(8, 264)
		Me.chkAutoInStatus.Name = "chkAutoInStatus"
		Me.chkAutoInStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAutoInStatus.Size = New System.Drawing.Size(366, 18)
		Me.chkAutoInStatus.TabIndex = 17
		Me.chkAutoInStatus.Text = "AutoInStatus"
		Me.chkAutoInStatus.UseVisualStyleBackColor = True
		'
		'chkNewCalculation
		'
		Me.chkNewCalculation.DockingControl = Nothing
		Me.chkNewCalculation.Location = New System.Drawing.Point(28, 231)
		Me.chkNewCalculation.Name = "chkNewCalculation"
		Me.chkNewCalculation.Size = New System.Drawing.Size(346, 18)
		Me.chkNewCalculation.TabIndex = 18
		Me.chkNewCalculation.Text = "Ny optimerad grafik (beta)"
		Me.chkNewCalculation.UseVisualStyleBackColor = True
		Me.chkNewCalculation.Visible = False
		'
		'chkSoskenMod
		'
		Me.chkSoskenMod.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSoskenMod.DockingControl = Nothing
		Me.chkSoskenMod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSoskenMod.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSoskenMod.Location = New System.Drawing.Point(8, 280)
		Me.chkSoskenMod.Name = "chkSoskenMod"
		Me.chkSoskenMod.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSoskenMod.Size = New System.Drawing.Size(366, 18)
		Me.chkSoskenMod.TabIndex = 19
		Me.chkSoskenMod.Text = "Søskenmoderasjon"
		Me.chkSoskenMod.UseVisualStyleBackColor = True
		'
		'chkPopupRememberNotesOnAllPatients
		'
		Me.chkPopupRememberNotesOnAllPatients.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPopupRememberNotesOnAllPatients.DockingControl = Nothing
		Me.chkPopupRememberNotesOnAllPatients.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPopupRememberNotesOnAllPatients.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPopupRememberNotesOnAllPatients.Location = New System.Drawing.Point(8, 296)
		Me.chkPopupRememberNotesOnAllPatients.Name = "chkPopupRememberNotesOnAllPatients"
		Me.chkPopupRememberNotesOnAllPatients.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPopupRememberNotesOnAllPatients.Size = New System.Drawing.Size(207, 18)
		Me.chkPopupRememberNotesOnAllPatients.TabIndex = 20
		Me.chkPopupRememberNotesOnAllPatients.Text = "Varsel om notat på alle pasienter"
		Me.chkPopupRememberNotesOnAllPatients.UseVisualStyleBackColor = True
		'
		'lblXrayWeeks
		'
		Me.lblXrayWeeks.AutoSize = True
		Me.lblXrayWeeks.BackColor = System.Drawing.Color.Transparent
		Me.lblXrayWeeks.Location = New System.Drawing.Point(324, 314)
		Me.lblXrayWeeks.Name = "lblXrayWeeks"
		Me.lblXrayWeeks.Size = New System.Drawing.Size(40, 14)
		Me.lblXrayWeeks.TabIndex = 26
		Me.lblXrayWeeks.Text = "weeks"
		'
		'txtXrayWeeks
		'
		Me.ErrorProvider.SetAllowEmpty(Me.txtXrayWeeks, True)
		Me.ErrorProvider.SetFieldType(Me.txtXrayWeeks, OPUS.UI.General.FieldType.NumericExLeadingZero)
		Me.txtXrayWeeks.Location = New System.Drawing.Point(285, 311)
		Me.ErrorProvider.SetMaxSize(Me.txtXrayWeeks, 0)
		Me.ErrorProvider.SetMinSize(Me.txtXrayWeeks, 0)
		Me.txtXrayWeeks.Name = "txtXrayWeeks"
		Me.txtXrayWeeks.Size = New System.Drawing.Size(35, 20)
		Me.txtXrayWeeks.TabIndex = 25
		'
		'chkXrayWarning
		'
		Me.chkXrayWarning.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkXrayWarning.DockingControl = Nothing
		Me.chkXrayWarning.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkXrayWarning.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkXrayWarning.Location = New System.Drawing.Point(8, 313)
		Me.chkXrayWarning.Name = "chkXrayWarning"
		Me.chkXrayWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkXrayWarning.Size = New System.Drawing.Size(271, 18)
		Me.chkXrayWarning.TabIndex = 24
		Me.chkXrayWarning.Text = "Warning if X ray has not been updated in"
		Me.chkXrayWarning.UseVisualStyleBackColor = True
		'
		'frmOpJour
		'
		Me.AcceptButton = Me.OKPB
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.AvbrytPB
		Me.ClientSize = New System.Drawing.Size(386, 383)
		Me.Controls.Add(Me.lblXrayWeeks)
		Me.Controls.Add(Me.txtXrayWeeks)
		Me.Controls.Add(Me.chkXrayWarning)
		Me.Controls.Add(Me.chkPopupRememberNotesOnAllPatients)
		Me.Controls.Add(Me.chkSoskenMod)
		Me.Controls.Add(Me.chkNewCalculation)
		Me.Controls.Add(Me.chkAutoInStatus)
		Me.Controls.Add(Me.chkCreateTooths)
		Me.Controls.Add(Me.chkCompareWithSIOAndSuggest)
		Me.Controls.Add(Me.chkAutoUpdateFromSIO)
		Me.Controls.Add(Me.chkPerio)
		Me.Controls.Add(Me.chkExtraSurfaces)
		Me.Controls.Add(Me.chkNewGraphics)
		Me.Controls.Add(Me.chkWarningActiveProvider)
		Me.Controls.Add(Me.chkNotAllowPassThrough)
		Me.Controls.Add(Me.chkAlertRev)
		Me.Controls.Add(Me.chkAlertHelse)
		Me.Controls.Add(Me.chkAlertDiagnose)
		Me.Controls.Add(Me.chkSpesialist)
		Me.Controls.Add(Me.chkGradKaries)
		Me.Controls.Add(Me.chkTraumeType)
		Me.Controls.Add(Me.chkICD10Diag)
		Me.Controls.Add(Me.chkHygiene)
		Me.Controls.Add(Me.chkAuto0)
		Me.Controls.Add(Me.chkAuto1)
		Me.Controls.Add(Me.chkAuto2)
		Me.Controls.Add(Me.chkAuto3)
		Me.Controls.Add(Me.OKPB)
		Me.Controls.Add(Me.AvbrytPB)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(76, 101)
		Me.MinimumSize = New System.Drawing.Size(394, 310)
		Me.Name = "frmOpJour"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Alternativer for Journal"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Private WithEvents chkNotAllowPassThrough As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkAlertRev As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkAlertHelse As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkAlertDiagnose As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkSpesialist As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkGradKaries As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkTraumeType As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkICD10Diag As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkHygiene As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkAuto0 As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkAuto1 As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkAuto2 As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkAuto3 As OPUS.UI.General.OpusCheckBox
	Private WithEvents OKPB As OPUS.UI.General.OpusButton
	Private WithEvents AvbrytPB As OPUS.UI.General.OpusButton
	Private WithEvents chkWarningActiveProvider As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkNewGraphics As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkExtraSurfaces As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkPerio As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkAutoUpdateFromSIO As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkCompareWithSIOAndSuggest As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkCreateTooths As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkAutoInStatus As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkNewCalculation As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkSoskenMod As OPUS.UI.General.OpusCheckBox
	Private WithEvents chkPopupRememberNotesOnAllPatients As OPUS.UI.General.OpusCheckBox
	Friend WithEvents lblXrayWeeks As System.Windows.Forms.Label
	Friend WithEvents txtXrayWeeks As System.Windows.Forms.TextBox
	Private WithEvents chkXrayWarning As OPUS.UI.General.OpusCheckBox
#End Region 
End Class
