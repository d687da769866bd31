Partial Friend Class frmDigitalNorrador

    ' The form's designer, which its constructor (frmDigitalNorrador.Constructor.vb) calls, for the fields
    ' (frmDigitalNorrador.vb, .PatientIdFields.vb, .Constructor.vb, .Designer.vb) and the handlers. The systems' check boxes and tab pages carry
    ' the names of modDigitalNorrador.XRayLinkName (1 to 28 and 31; 29 and 30 are excluded systems with neither); the
    ' tab strip only chooses the system, and the one settings frame below it shows the chosen system's fields (UpdateTab).
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.chkSystem = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.optPasID = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optMode = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.fraSelect = New OPUS.UI.General.OpusGroupBox()
        Me.fraDefault = New OPUS.UI.General.OpusGroupBox()
        Me.cboDefault = New OPUS.UI.General.OpusComboBox()
        Me.TabStrip = New OPUS.UI.General.OpusTabControl()
        Me.fraSettings = New OPUS.UI.General.OpusGroupBox()
        Me.lbl = New OPUS.UI.General.OpusLabel()
        Me.lCmd = New OPUS.UI.General.OpusLabel()
        Me.tCmd = New OPUS.UI.General.OpusTextBox()
        Me.cmdAppPath = New OPUS.UI.General.OpusButton()
        Me.lStation = New OPUS.UI.General.OpusLabel()
        Me.tStation = New OPUS.UI.General.OpusTextBox()
        Me.lIpAddress = New OPUS.UI.General.OpusLabel()
        Me.tIpAddress = New OPUS.UI.General.OpusTextBox()
        Me.cmdIpAddress = New OPUS.UI.General.OpusButton()
        Me.lDB = New OPUS.UI.General.OpusLabel()
        Me.tDB = New OPUS.UI.General.OpusTextBox()
        Me.cmdDbPath = New OPUS.UI.General.OpusButton()
        Me.lFormat = New OPUS.UI.General.OpusLabel()
        Me.cboFormat = New OPUS.UI.General.OpusComboBox()
        Me.frmPasID = New OPUS.UI.General.OpusGroupBox()
        Me._optPasID_0 = New OPUS.UI.General.OpusRadioButton()
        Me._optPasID_1 = New OPUS.UI.General.OpusRadioButton()
        Me.fraMode = New OPUS.UI.General.OpusGroupBox()
        Me._optMode_0 = New OPUS.UI.General.OpusRadioButton()
        Me._optMode_1 = New OPUS.UI.General.OpusRadioButton()
        Me.chkPreview = New OPUS.UI.General.OpusCheckBox()
        Me.linePreview1 = New OPUS.UI.General.OpusLabel()
        Me.linePreview2 = New OPUS.UI.General.OpusLabel()
        Me.chkCentury = New OPUS.UI.General.OpusCheckBox()
        Me.chkHyphen = New OPUS.UI.General.OpusCheckBox()
        Me.chkLogin = New OPUS.UI.General.OpusCheckBox()
        Me.tCustomLinkName = New OPUS.UI.General.OpusTextBox()
        Me.chkManualStart = New OPUS.UI.General.OpusCheckBox()
        Me.lblDefaultFilePathNewPC = New OPUS.UI.General.OpusLabel()
        Me.txtDefaultFilePathNewPC = New OPUS.UI.General.OpusTextBox()
        Me.cmdDefaultFilePathNewPC = New OPUS.UI.General.OpusButton()
        Me.cmdCopyFrom = New OPUS.UI.General.OpusButton()
        Me.cmdCopyTo = New OPUS.UI.General.OpusButton()
        Me.OKPB = New OPUS.UI.General.OpusButton()
        Me.AvbrytPB = New OPUS.UI.General.OpusButton()
        Me._chkSystem_1 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me._chkSystem_2 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me._chkSystem_3 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me._chkSystem_4 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me._chkSystem_5 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me._chkSystem_6 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me._chkSystem_7 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me._chkSystem_8 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me._chkSystem_9 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me._chkSystem_10 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me._chkSystem_11 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me._chkSystem_12 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me._chkSystem_13 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me._chkSystem_14 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me._chkSystem_15 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me._chkSystem_16 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me._chkSystem_17 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me._chkSystem_18 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me._chkSystem_19 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage19 = New System.Windows.Forms.TabPage()
        Me._chkSystem_20 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage20 = New System.Windows.Forms.TabPage()
        Me._chkSystem_21 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage21 = New System.Windows.Forms.TabPage()
        Me._chkSystem_22 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage22 = New System.Windows.Forms.TabPage()
        Me._chkSystem_23 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage23 = New System.Windows.Forms.TabPage()
        Me._chkSystem_24 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage24 = New System.Windows.Forms.TabPage()
        Me._chkSystem_25 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage25 = New System.Windows.Forms.TabPage()
        Me._chkSystem_26 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage26 = New System.Windows.Forms.TabPage()
        Me._chkSystem_27 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage27 = New System.Windows.Forms.TabPage()
        Me._chkSystem_28 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage28 = New System.Windows.Forms.TabPage()
        Me._chkSystem_31 = New OPUS.UI.General.OpusCheckBox()
        Me.TabPage31 = New System.Windows.Forms.TabPage()
        CType(Me.chkSystem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optPasID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optMode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSelect.SuspendLayout()
        Me.fraDefault.SuspendLayout()
        Me.TabStrip.SuspendLayout()
        Me.fraSettings.SuspendLayout()
        Me.frmPasID.SuspendLayout()
        Me.fraMode.SuspendLayout()
        Me.SuspendLayout()
        'the systems' check boxes (chkSystem) and tab pages
        Me._chkSystem_1.Name = "_chkSystem_1"
        Me._chkSystem_1.Location = New System.Drawing.Point(10, 18)
        Me._chkSystem_1.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_1.Text = "Carestream"
        Me.chkSystem.SetIndex(Me._chkSystem_1, CType(1, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Carestream"
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage1)
        Me._chkSystem_2.Name = "_chkSystem_2"
        Me._chkSystem_2.Location = New System.Drawing.Point(168, 18)
        Me._chkSystem_2.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_2.Text = "Digora"
        Me.chkSystem.SetIndex(Me._chkSystem_2, CType(2, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Digora"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage2)
        Me._chkSystem_3.Name = "_chkSystem_3"
        Me._chkSystem_3.Location = New System.Drawing.Point(326, 18)
        Me._chkSystem_3.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_3.Text = "Schick"
        Me.chkSystem.SetIndex(Me._chkSystem_3, CType(3, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_3)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Schick"
        Me.TabPage3.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage3)
        Me._chkSystem_4.Name = "_chkSystem_4"
        Me._chkSystem_4.Location = New System.Drawing.Point(484, 18)
        Me._chkSystem_4.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_4.Text = "Sidexis"
        Me.chkSystem.SetIndex(Me._chkSystem_4, CType(4, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Sidexis"
        Me.TabPage4.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage4)
        Me._chkSystem_5.Name = "_chkSystem_5"
        Me._chkSystem_5.Location = New System.Drawing.Point(10, 36)
        Me._chkSystem_5.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_5.Text = "Digident"
        Me.chkSystem.SetIndex(Me._chkSystem_5, CType(5, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_5)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "Digident"
        Me.TabPage5.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage5)
        Me._chkSystem_6.Name = "_chkSystem_6"
        Me._chkSystem_6.Location = New System.Drawing.Point(168, 36)
        Me._chkSystem_6.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_6.Text = "Gendex"
        Me.chkSystem.SetIndex(Me._chkSystem_6, CType(6, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_6)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Text = "Gendex"
        Me.TabPage6.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage6)
        Me._chkSystem_7.Name = "_chkSystem_7"
        Me._chkSystem_7.Location = New System.Drawing.Point(326, 36)
        Me._chkSystem_7.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_7.Text = "Vipersoft"
        Me.chkSystem.SetIndex(Me._chkSystem_7, CType(7, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_7)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Text = "Vipersoft"
        Me.TabPage7.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage7)
        Me._chkSystem_8.Name = "_chkSystem_8"
        Me._chkSystem_8.Location = New System.Drawing.Point(484, 36)
        Me._chkSystem_8.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_8.Text = "DentalEye"
        Me.chkSystem.SetIndex(Me._chkSystem_8, CType(8, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_8)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Text = "DentalEye"
        Me.TabPage8.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage8)
        Me._chkSystem_9.Name = "_chkSystem_9"
        Me._chkSystem_9.Location = New System.Drawing.Point(10, 54)
        Me._chkSystem_9.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_9.Text = "DentalVision"
        Me.chkSystem.SetIndex(Me._chkSystem_9, CType(9, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_9)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Text = "DentalVision"
        Me.TabPage9.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage9)
        Me._chkSystem_10.Name = "_chkSystem_10"
        Me._chkSystem_10.Location = New System.Drawing.Point(168, 54)
        Me._chkSystem_10.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_10.Text = "Romexis/Dimaxis"
        Me.chkSystem.SetIndex(Me._chkSystem_10, CType(10, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_10)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Text = "Romexis/Dimaxis"
        Me.TabPage10.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage10)
        Me._chkSystem_11.Name = "_chkSystem_11"
        Me._chkSystem_11.Location = New System.Drawing.Point(326, 54)
        Me._chkSystem_11.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_11.Text = "XVAssistant"
        Me.chkSystem.SetIndex(Me._chkSystem_11, CType(11, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_11)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Text = "XVAssistant"
        Me.TabPage11.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage11)
        Me._chkSystem_12.Name = "_chkSystem_12"
        Me._chkSystem_12.Location = New System.Drawing.Point(484, 54)
        Me._chkSystem_12.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_12.Text = "DBSWin"
        Me.chkSystem.SetIndex(Me._chkSystem_12, CType(12, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_12)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Text = "DBSWin"
        Me.TabPage12.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage12)
        Me._chkSystem_13.Name = "_chkSystem_13"
        Me._chkSystem_13.Location = New System.Drawing.Point(10, 72)
        Me._chkSystem_13.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_13.Text = "CliniView"
        Me.chkSystem.SetIndex(Me._chkSystem_13, CType(13, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_13)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Text = "CliniView"
        Me.TabPage13.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage13)
        Me._chkSystem_14.Name = "_chkSystem_14"
        Me._chkSystem_14.Location = New System.Drawing.Point(168, 72)
        Me._chkSystem_14.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_14.Text = "CygnusMedia"
        Me.chkSystem.SetIndex(Me._chkSystem_14, CType(14, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_14)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Text = "CygnusMedia"
        Me.TabPage14.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage14)
        Me._chkSystem_15.Name = "_chkSystem_15"
        Me._chkSystem_15.Location = New System.Drawing.Point(326, 72)
        Me._chkSystem_15.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_15.Text = "Onyx"
        Me.chkSystem.SetIndex(Me._chkSystem_15, CType(15, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_15)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Text = "Onyx"
        Me.TabPage15.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage15)
        Me._chkSystem_16.Name = "_chkSystem_16"
        Me._chkSystem_16.Location = New System.Drawing.Point(484, 72)
        Me._chkSystem_16.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_16.Text = "Custom"
        Me.chkSystem.SetIndex(Me._chkSystem_16, CType(16, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_16)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Text = "Custom"
        Me.TabPage16.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage16)
        Me._chkSystem_17.Name = "_chkSystem_17"
        Me._chkSystem_17.Location = New System.Drawing.Point(10, 90)
        Me._chkSystem_17.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_17.Text = "ImageBank"
        Me.chkSystem.SetIndex(Me._chkSystem_17, CType(17, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_17)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Text = "ImageBank"
        Me.TabPage17.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage17)
        Me._chkSystem_18.Name = "_chkSystem_18"
        Me._chkSystem_18.Location = New System.Drawing.Point(168, 90)
        Me._chkSystem_18.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_18.Text = "AnthosImage"
        Me.chkSystem.SetIndex(Me._chkSystem_18, CType(18, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_18)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Text = "AnthosImage"
        Me.TabPage18.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage18)
        Me._chkSystem_19.Name = "_chkSystem_19"
        Me._chkSystem_19.Location = New System.Drawing.Point(326, 90)
        Me._chkSystem_19.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_19.Text = "Facad"
        Me.chkSystem.SetIndex(Me._chkSystem_19, CType(19, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_19)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Text = "Facad"
        Me.TabPage19.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage19)
        Me._chkSystem_20.Name = "_chkSystem_20"
        Me._chkSystem_20.Location = New System.Drawing.Point(484, 90)
        Me._chkSystem_20.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_20.Text = "QuickVision"
        Me.chkSystem.SetIndex(Me._chkSystem_20, CType(20, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_20)
        Me.TabPage20.Name = "TabPage20"
        Me.TabPage20.Text = "QuickVision"
        Me.TabPage20.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage20)
        Me._chkSystem_21.Name = "_chkSystem_21"
        Me._chkSystem_21.Location = New System.Drawing.Point(10, 108)
        Me._chkSystem_21.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_21.Text = "Sopro"
        Me.chkSystem.SetIndex(Me._chkSystem_21, CType(21, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_21)
        Me.TabPage21.Name = "TabPage21"
        Me.TabPage21.Text = "Sopro"
        Me.TabPage21.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage21)
        Me._chkSystem_22.Name = "_chkSystem_22"
        Me._chkSystem_22.Location = New System.Drawing.Point(168, 108)
        Me._chkSystem_22.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_22.Text = "Dexis"
        Me.chkSystem.SetIndex(Me._chkSystem_22, CType(22, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_22)
        Me.TabPage22.Name = "TabPage22"
        Me.TabPage22.Text = "Dexis"
        Me.TabPage22.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage22)
        Me._chkSystem_23.Name = "_chkSystem_23"
        Me._chkSystem_23.Location = New System.Drawing.Point(326, 108)
        Me._chkSystem_23.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_23.Text = "Mediadent"
        Me.chkSystem.SetIndex(Me._chkSystem_23, CType(23, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_23)
        Me.TabPage23.Name = "TabPage23"
        Me.TabPage23.Text = "Mediadent"
        Me.TabPage23.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage23)
        Me._chkSystem_24.Name = "_chkSystem_24"
        Me._chkSystem_24.Location = New System.Drawing.Point(484, 108)
        Me._chkSystem_24.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_24.Text = "OrthoAnalyzer"
        Me.chkSystem.SetIndex(Me._chkSystem_24, CType(24, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_24)
        Me.TabPage24.Name = "TabPage24"
        Me.TabPage24.Text = "OrthoAnalyzer"
        Me.TabPage24.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage24)
        Me._chkSystem_25.Name = "_chkSystem_25"
        Me._chkSystem_25.Location = New System.Drawing.Point(10, 126)
        Me._chkSystem_25.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_25.Text = "RayMage"
        Me.chkSystem.SetIndex(Me._chkSystem_25, CType(25, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_25)
        Me.TabPage25.Name = "TabPage25"
        Me.TabPage25.Text = "RayMage"
        Me.TabPage25.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage25)
        Me._chkSystem_26.Name = "_chkSystem_26"
        Me._chkSystem_26.Location = New System.Drawing.Point(168, 126)
        Me._chkSystem_26.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_26.Text = "Trios"
        Me.chkSystem.SetIndex(Me._chkSystem_26, CType(26, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_26)
        Me.TabPage26.Name = "TabPage26"
        Me.TabPage26.Text = "Trios"
        Me.TabPage26.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage26)
        Me._chkSystem_27.Name = "_chkSystem_27"
        Me._chkSystem_27.Location = New System.Drawing.Point(326, 126)
        Me._chkSystem_27.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_27.Text = "DentalStudio"
        Me.chkSystem.SetIndex(Me._chkSystem_27, CType(27, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_27)
        Me.TabPage27.Name = "TabPage27"
        Me.TabPage27.Text = "DentalStudio"
        Me.TabPage27.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage27)
        Me._chkSystem_28.Name = "_chkSystem_28"
        Me._chkSystem_28.Location = New System.Drawing.Point(484, 126)
        Me._chkSystem_28.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_28.Text = "DtxStudioClinic"
        Me.chkSystem.SetIndex(Me._chkSystem_28, CType(28, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_28)
        Me.TabPage28.Name = "TabPage28"
        Me.TabPage28.Text = "DtxStudioClinic"
        Me.TabPage28.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage28)
        Me._chkSystem_31.Name = "_chkSystem_31"
        Me._chkSystem_31.Location = New System.Drawing.Point(10, 144)
        Me._chkSystem_31.Size = New System.Drawing.Size(150, 18)
        Me._chkSystem_31.Text = "Sectra"
        Me.chkSystem.SetIndex(Me._chkSystem_31, CType(31, Short))
        Me.fraSelect.Controls.Add(Me._chkSystem_31)
        Me.TabPage31.Name = "TabPage31"
        Me.TabPage31.Text = "Sectra"
        Me.TabPage31.UseVisualStyleBackColor = True
        Me.TabStrip.Controls.Add(Me.TabPage31)
        Me.fraSelect.Name = "fraSelect"
        Me.fraSelect.Location = New System.Drawing.Point(8, 8)
        Me.fraSelect.Size = New System.Drawing.Size(644, 166)
        Me.fraSelect.Text = ""
        Me.fraDefault.Name = "fraDefault"
        Me.fraDefault.Location = New System.Drawing.Point(8, 178)
        Me.fraDefault.Size = New System.Drawing.Size(320, 48)
        Me.fraDefault.Text = ""
        Me.cboDefault.Name = "cboDefault"
        Me.cboDefault.Location = New System.Drawing.Point(10, 18)
        Me.cboDefault.Size = New System.Drawing.Size(300, 21)
        Me.cboDefault.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fraDefault.Controls.Add(Me.cboDefault)
        Me.TabStrip.Name = "TabStrip"
        Me.TabStrip.Location = New System.Drawing.Point(8, 232)
        Me.TabStrip.Size = New System.Drawing.Size(644, 92)
        Me.TabStrip.Multiline = True
        Me.TabStrip.SelectedIndex = 0
        Me.fraSettings.Name = "fraSettings"
        Me.fraSettings.Location = New System.Drawing.Point(8, 328)
        Me.fraSettings.Size = New System.Drawing.Size(644, 320)
        Me.fraSettings.Text = ""
        Me.lbl.Name = "lbl"
        Me.lbl.Location = New System.Drawing.Point(10, 16)
        Me.lbl.Size = New System.Drawing.Size(620, 18)
        Me.lbl.Text = ""
        Me.fraSettings.Controls.Add(Me.lbl)
        Me.lCmd.Name = "lCmd"
        Me.lCmd.Location = New System.Drawing.Point(10, 40)
        Me.lCmd.Size = New System.Drawing.Size(108, 18)
        Me.lCmd.Text = ""
        Me.fraSettings.Controls.Add(Me.lCmd)
        Me.tCmd.Name = "tCmd"
        Me.tCmd.Location = New System.Drawing.Point(120, 36)
        Me.tCmd.Size = New System.Drawing.Size(340, 20)
        Me.fraSettings.Controls.Add(Me.tCmd)
        Me.cmdAppPath.Name = "cmdAppPath"
        Me.cmdAppPath.Location = New System.Drawing.Point(471, 35)
        Me.cmdAppPath.Size = New System.Drawing.Size(26, 22)
        Me.cmdAppPath.Text = "..."
        Me.fraSettings.Controls.Add(Me.cmdAppPath)
        Me.lStation.Name = "lStation"
        Me.lStation.Location = New System.Drawing.Point(10, 66)
        Me.lStation.Size = New System.Drawing.Size(108, 18)
        Me.lStation.Text = ""
        Me.fraSettings.Controls.Add(Me.lStation)
        Me.tStation.Name = "tStation"
        Me.tStation.Location = New System.Drawing.Point(120, 62)
        Me.tStation.Size = New System.Drawing.Size(129, 20)
        Me.fraSettings.Controls.Add(Me.tStation)
        Me.lIpAddress.Name = "lIpAddress"
        Me.lIpAddress.Location = New System.Drawing.Point(260, 110)
        Me.lIpAddress.Size = New System.Drawing.Size(40, 18)
        Me.lIpAddress.Text = ""
        Me.fraSettings.Controls.Add(Me.lIpAddress)
        Me.tIpAddress.Name = "tIpAddress"
        Me.tIpAddress.Location = New System.Drawing.Point(300, 106)
        Me.tIpAddress.Size = New System.Drawing.Size(129, 20)
        Me.fraSettings.Controls.Add(Me.tIpAddress)
        Me.cmdIpAddress.Name = "cmdIpAddress"
        Me.cmdIpAddress.Location = New System.Drawing.Point(471, 106)
        Me.cmdIpAddress.Size = New System.Drawing.Size(26, 22)
        Me.cmdIpAddress.Text = "..."
        Me.fraSettings.Controls.Add(Me.cmdIpAddress)
        Me.lDB.Name = "lDB"
        Me.lDB.Location = New System.Drawing.Point(10, 89)
        Me.lDB.Size = New System.Drawing.Size(108, 18)
        Me.lDB.Text = ""
        Me.fraSettings.Controls.Add(Me.lDB)
        Me.tDB.Name = "tDB"
        Me.tDB.Location = New System.Drawing.Point(120, 85)
        Me.tDB.Size = New System.Drawing.Size(340, 20)
        Me.fraSettings.Controls.Add(Me.tDB)
        Me.cmdDbPath.Name = "cmdDbPath"
        Me.cmdDbPath.Location = New System.Drawing.Point(471, 84)
        Me.cmdDbPath.Size = New System.Drawing.Size(26, 22)
        Me.cmdDbPath.Text = "..."
        Me.fraSettings.Controls.Add(Me.cmdDbPath)
        Me.lFormat.Name = "lFormat"
        Me.lFormat.Location = New System.Drawing.Point(10, 110)
        Me.lFormat.Size = New System.Drawing.Size(108, 18)
        Me.lFormat.Text = ""
        Me.fraSettings.Controls.Add(Me.lFormat)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Location = New System.Drawing.Point(120, 106)
        Me.cboFormat.Size = New System.Drawing.Size(129, 21)
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fraSettings.Controls.Add(Me.cboFormat)
        Me.frmPasID.Name = "frmPasID"
        Me.frmPasID.Location = New System.Drawing.Point(10, 134)
        Me.frmPasID.Size = New System.Drawing.Size(300, 64)
        Me.frmPasID.Text = ""
        Me.fraSettings.Controls.Add(Me.frmPasID)
        Me.fraMode.Name = "fraMode"
        Me.fraMode.Location = New System.Drawing.Point(320, 134)
        Me.fraMode.Size = New System.Drawing.Size(300, 64)
        Me.fraMode.Text = ""
        Me.fraSettings.Controls.Add(Me.fraMode)
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.Location = New System.Drawing.Point(27, 204)
        Me.chkPreview.Size = New System.Drawing.Size(300, 18)
        Me.chkPreview.Text = ""
        Me.fraSettings.Controls.Add(Me.chkPreview)
        Me.linePreview1.Name = "linePreview1"
        Me.linePreview1.Location = New System.Drawing.Point(10, 226)
        Me.linePreview1.Size = New System.Drawing.Size(620, 1)
        Me.linePreview1.Text = ""
        Me.linePreview1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fraSettings.Controls.Add(Me.linePreview1)
        Me.linePreview2.Name = "linePreview2"
        Me.linePreview2.Location = New System.Drawing.Point(10, 227)
        Me.linePreview2.Size = New System.Drawing.Size(620, 1)
        Me.linePreview2.Text = ""
        Me.linePreview2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fraSettings.Controls.Add(Me.linePreview2)
        Me.chkCentury.Name = "chkCentury"
        Me.chkCentury.Location = New System.Drawing.Point(10, 232)
        Me.chkCentury.Size = New System.Drawing.Size(180, 18)
        Me.chkCentury.Text = ""
        Me.fraSettings.Controls.Add(Me.chkCentury)
        Me.chkHyphen.Name = "chkHyphen"
        Me.chkHyphen.Location = New System.Drawing.Point(200, 232)
        Me.chkHyphen.Size = New System.Drawing.Size(180, 18)
        Me.chkHyphen.Text = ""
        Me.fraSettings.Controls.Add(Me.chkHyphen)
        Me.chkLogin.Name = "chkLogin"
        Me.chkLogin.Location = New System.Drawing.Point(10, 252)
        Me.chkLogin.Size = New System.Drawing.Size(180, 18)
        Me.chkLogin.Text = ""
        Me.fraSettings.Controls.Add(Me.chkLogin)
        Me.tCustomLinkName.Name = "tCustomLinkName"
        Me.tCustomLinkName.Location = New System.Drawing.Point(200, 250)
        Me.tCustomLinkName.Size = New System.Drawing.Size(260, 20)
        Me.fraSettings.Controls.Add(Me.tCustomLinkName)
        Me.lblDefaultFilePathNewPC.Name = "lblDefaultFilePathNewPC"
        Me.lblDefaultFilePathNewPC.Location = New System.Drawing.Point(10, 274)
        Me.lblDefaultFilePathNewPC.Size = New System.Drawing.Size(180, 18)
        Me.lblDefaultFilePathNewPC.Text = ""
        Me.fraSettings.Controls.Add(Me.lblDefaultFilePathNewPC)
        Me.txtDefaultFilePathNewPC.Name = "txtDefaultFilePathNewPC"
        Me.txtDefaultFilePathNewPC.Location = New System.Drawing.Point(200, 272)
        Me.txtDefaultFilePathNewPC.Size = New System.Drawing.Size(260, 20)
        Me.fraSettings.Controls.Add(Me.txtDefaultFilePathNewPC)
        Me.cmdDefaultFilePathNewPC.Name = "cmdDefaultFilePathNewPC"
        Me.cmdDefaultFilePathNewPC.Location = New System.Drawing.Point(471, 271)
        Me.cmdDefaultFilePathNewPC.Size = New System.Drawing.Size(26, 22)
        Me.cmdDefaultFilePathNewPC.Text = "..."
        Me.fraSettings.Controls.Add(Me.cmdDefaultFilePathNewPC)
        Me.chkManualStart.Name = "chkManualStart"
        Me.chkManualStart.Location = New System.Drawing.Point(10, 294)
        Me.chkManualStart.Size = New System.Drawing.Size(300, 18)
        Me.chkManualStart.Text = ""
        Me.fraSettings.Controls.Add(Me.chkManualStart)
        Me._optPasID_0.Name = "_optPasID_0"
        Me._optPasID_0.Location = New System.Drawing.Point(10, 18)
        Me._optPasID_0.Size = New System.Drawing.Size(280, 18)
        Me._optPasID_0.Text = ""
        Me.optPasID.SetIndex(Me._optPasID_0, CType(0, Short))
        Me.frmPasID.Controls.Add(Me._optPasID_0)
        Me._optPasID_1.Name = "_optPasID_1"
        Me._optPasID_1.Location = New System.Drawing.Point(10, 38)
        Me._optPasID_1.Size = New System.Drawing.Size(280, 18)
        Me._optPasID_1.Text = ""
        Me.optPasID.SetIndex(Me._optPasID_1, CType(1, Short))
        Me.frmPasID.Controls.Add(Me._optPasID_1)
        Me._optMode_0.Name = "_optMode_0"
        Me._optMode_0.Location = New System.Drawing.Point(10, 18)
        Me._optMode_0.Size = New System.Drawing.Size(280, 18)
        Me._optMode_0.Text = ""
        Me.optMode.SetIndex(Me._optMode_0, CType(0, Short))
        Me.fraMode.Controls.Add(Me._optMode_0)
        Me._optMode_1.Name = "_optMode_1"
        Me._optMode_1.Location = New System.Drawing.Point(10, 38)
        Me._optMode_1.Size = New System.Drawing.Size(280, 18)
        Me._optMode_1.Text = ""
        Me.optMode.SetIndex(Me._optMode_1, CType(1, Short))
        Me.fraMode.Controls.Add(Me._optMode_1)
        Me.cmdCopyFrom.Name = "cmdCopyFrom"
        Me.cmdCopyFrom.Location = New System.Drawing.Point(8, 656)
        Me.cmdCopyFrom.Size = New System.Drawing.Size(110, 25)
        Me.cmdCopyFrom.Text = ""
        Me.cmdCopyTo.Name = "cmdCopyTo"
        Me.cmdCopyTo.Location = New System.Drawing.Point(124, 656)
        Me.cmdCopyTo.Size = New System.Drawing.Size(110, 25)
        Me.cmdCopyTo.Text = ""
        Me.OKPB.Name = "OKPB"
        Me.OKPB.Location = New System.Drawing.Point(480, 656)
        Me.OKPB.Size = New System.Drawing.Size(82, 25)
        Me.OKPB.Text = ""
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.Location = New System.Drawing.Point(570, 656)
        Me.AvbrytPB.Size = New System.Drawing.Size(82, 25)
        Me.AvbrytPB.Text = ""
        Me.AcceptButton = Me.OKPB
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(660, 690)
        Me.Controls.Add(Me.fraSelect)
        Me.Controls.Add(Me.fraDefault)
        Me.Controls.Add(Me.TabStrip)
        Me.Controls.Add(Me.fraSettings)
        Me.Controls.Add(Me.cmdCopyFrom)
        Me.Controls.Add(Me.cmdCopyTo)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.AvbrytPB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDigitalNorrador"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.chkSystem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optPasID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optMode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMode.ResumeLayout(False)
        Me.frmPasID.ResumeLayout(False)
        Me.fraSettings.ResumeLayout(False)
        Me.TabStrip.ResumeLayout(False)
        Me.fraDefault.ResumeLayout(False)
        Me.fraSelect.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
