Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPeriodontal))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.lblDate4 = New System.Windows.Forms.Label
        Me.lblDate3 = New System.Windows.Forms.Label
        Me.lblDate2 = New System.Windows.Forms.Label
        Me.lblDate1 = New System.Windows.Forms.Label
        Me.lblTooth = New System.Windows.Forms.Label
        Me.mnuParod = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileLogout = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileCloseWindows = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsAutomaticHalf = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsShowButtonPress = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewParodNotes = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewShowOneJaw = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripParod = New System.Windows.Forms.ToolStrip
        Me.tsClose = New System.Windows.Forms.ToolStripButton
        Me.tsSaveClose = New System.Windows.Forms.ToolStripButton
        Me.tsSave = New System.Windows.Forms.ToolStripButton
        Me.tsCopy = New System.Windows.Forms.ToolStripButton
        Me.tsPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsDeleted = New System.Windows.Forms.ToolStripButton
        Me.tsBarchart = New System.Windows.Forms.ToolStripButton
        Me.tsLinechart = New System.Windows.Forms.ToolStripButton
        Me.tsNumberschart = New System.Windows.Forms.ToolStripButton
        Me.tsVisualteeth = New System.Windows.Forms.ToolStripButton
        Me.tsToothHistory = New System.Windows.Forms.ToolStripButton
        Me.tsToothDeep = New System.Windows.Forms.ToolStripButton
        Me.tsNotes = New System.Windows.Forms.ToolStripButton
        Me.tsExtIntoral = New System.Windows.Forms.ToolStripButton
        Me.tsShowonejaw = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tslblScaleStart = New System.Windows.Forms.ToolStripLabel
        Me.tsScaleStart = New System.Windows.Forms.ToolStripComboBox
        Me.tsShowDifference = New System.Windows.Forms.ToolStripButton
        Me.tsShowRed = New System.Windows.Forms.ToolStripButton
        Me.toolStripParod2 = New System.Windows.Forms.ToolStrip
        Me.ts0 = New System.Windows.Forms.ToolStripButton
        Me.ts1 = New System.Windows.Forms.ToolStripButton
        Me.ts2 = New System.Windows.Forms.ToolStripButton
        Me.ts3 = New System.Windows.Forms.ToolStripButton
        Me.ts4 = New System.Windows.Forms.ToolStripButton
        Me.ts5 = New System.Windows.Forms.ToolStripButton
        Me.ts6 = New System.Windows.Forms.ToolStripButton
        Me.ts7 = New System.Windows.Forms.ToolStripButton
        Me.ts8 = New System.Windows.Forms.ToolStripButton
        Me.ts9 = New System.Windows.Forms.ToolStripButton
        Me.ts10 = New System.Windows.Forms.ToolStripButton
        Me.ts11 = New System.Windows.Forms.ToolStripButton
        Me.ts12 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsBlood = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsToothName = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsProvider = New System.Windows.Forms.ToolStripLabel
        Me.VScroll1 = New System.Windows.Forms.VScrollBar
        Me.TDBNumbersChart2 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.TDBNumbersChart = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.cmdPrevious = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtSpeech = New System.Windows.Forms.TextBox
        Me.TabStrip1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabStrip2 = New System.Windows.Forms.TabControl
        Me.Tab2Page1 = New System.Windows.Forms.TabPage
        Me.Tab2Page2 = New System.Windows.Forms.TabPage
        Me.Tab2Page3 = New System.Windows.Forms.TabPage
        Me.Tab2Page4 = New System.Windows.Forms.TabPage
        Me.Tab2Page5 = New System.Windows.Forms.TabPage
        Me.Tab2Page6 = New System.Windows.Forms.TabPage
        Me.Tab2Page7 = New System.Windows.Forms.TabPage
        Me.Tab2Page8 = New System.Windows.Forms.TabPage
        Me.Tab2Page9 = New System.Windows.Forms.TabPage
        Me.rtb = New System.Windows.Forms.RichTextBox
        Me.cmdGetText = New System.Windows.Forms.Button
        Me.Teeth1 = New OPUS.Original.Teeth
        Me._ChartJaw_0 = New OPUS.Original.Parod.ChartControl
        Me._ChartJaw_1 = New OPUS.Original.Parod.ChartControl
        Me.VisualTeeth1 = New OPUS.Original.VisualTeeth
        Me.ParodGraph1 = New OPUS.Original.ParodGraph
        Me.Button1 = New System.Windows.Forms.Button
        Me.Frame1.SuspendLayout()
        Me.mnuParod.SuspendLayout()
        Me.toolStripParod.SuspendLayout()
        Me.toolStripParod2.SuspendLayout()
        CType(Me.TDBNumbersChart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDBNumbersChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabStrip1.SuspendLayout()
        Me.TabStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.lblDate4)
        Me.Frame1.Controls.Add(Me.lblDate3)
        Me.Frame1.Controls.Add(Me.lblDate2)
        Me.Frame1.Controls.Add(Me.lblDate1)
        Me.Frame1.Controls.Add(Me.lblTooth)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(192, 136)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(161, 161)
        Me.Frame1.TabIndex = 11
        Me.Frame1.TabStop = False
        Me.Frame1.Visible = False
        '
        'lblDate4
        '
        Me.lblDate4.BackColor = System.Drawing.SystemColors.Control
        Me.lblDate4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate4.Location = New System.Drawing.Point(72, 96)
        Me.lblDate4.Name = "lblDate4"
        Me.lblDate4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate4.Size = New System.Drawing.Size(65, 25)
        Me.lblDate4.TabIndex = 16
        Me.lblDate4.Text = "lblDate4"
        Me.lblDate4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDate3
        '
        Me.lblDate3.BackColor = System.Drawing.SystemColors.Control
        Me.lblDate3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate3.Location = New System.Drawing.Point(8, 96)
        Me.lblDate3.Name = "lblDate3"
        Me.lblDate3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate3.Size = New System.Drawing.Size(41, 25)
        Me.lblDate3.TabIndex = 15
        Me.lblDate3.Text = "lblDate3"
        '
        'lblDate2
        '
        Me.lblDate2.BackColor = System.Drawing.SystemColors.Control
        Me.lblDate2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate2.Location = New System.Drawing.Point(88, 40)
        Me.lblDate2.Name = "lblDate2"
        Me.lblDate2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate2.Size = New System.Drawing.Size(65, 25)
        Me.lblDate2.TabIndex = 14
        Me.lblDate2.Text = "lblDate2"
        Me.lblDate2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDate1
        '
        Me.lblDate1.BackColor = System.Drawing.SystemColors.Control
        Me.lblDate1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate1.Location = New System.Drawing.Point(8, 72)
        Me.lblDate1.Name = "lblDate1"
        Me.lblDate1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate1.Size = New System.Drawing.Size(41, 25)
        Me.lblDate1.TabIndex = 13
        Me.lblDate1.Text = "lblDate1"
        '
        'lblTooth
        '
        Me.lblTooth.BackColor = System.Drawing.SystemColors.Control
        Me.lblTooth.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTooth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTooth.Location = New System.Drawing.Point(32, 16)
        Me.lblTooth.Name = "lblTooth"
        Me.lblTooth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTooth.Size = New System.Drawing.Size(89, 25)
        Me.lblTooth.TabIndex = 12
        Me.lblTooth.Text = "lblTooth"
        Me.lblTooth.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'mnuParod
        '
        Me.mnuParod.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTools, Me.mnuView})
        Me.mnuParod.Location = New System.Drawing.Point(0, 0)
        Me.mnuParod.Name = "mnuParod"
        Me.mnuParod.Size = New System.Drawing.Size(1008, 24)
        Me.mnuParod.TabIndex = 0
        Me.mnuParod.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileSave, Me.mnuFileCopy, Me.mnuFilePrint, Me.mnuFileSeparator1, Me.mnuFileClose, Me.mnuFileLogout, Me.mnuFileCloseWindows})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "File"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.Size = New System.Drawing.Size(155, 22)
        Me.mnuFileSave.Text = "Save"
        '
        'mnuFileCopy
        '
        Me.mnuFileCopy.Name = "mnuFileCopy"
        Me.mnuFileCopy.Size = New System.Drawing.Size(155, 22)
        Me.mnuFileCopy.Text = "Copy"
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.Size = New System.Drawing.Size(155, 22)
        Me.mnuFilePrint.Text = "Print"
        '
        'mnuFileSeparator1
        '
        Me.mnuFileSeparator1.Name = "mnuFileSeparator1"
        Me.mnuFileSeparator1.Size = New System.Drawing.Size(152, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(155, 22)
        Me.mnuFileClose.Text = "Close"
        '
        'mnuFileLogout
        '
        Me.mnuFileLogout.Name = "mnuFileLogout"
        Me.mnuFileLogout.Size = New System.Drawing.Size(155, 22)
        Me.mnuFileLogout.Text = "Log out"
        '
        'mnuFileCloseWindows
        '
        Me.mnuFileCloseWindows.Name = "mnuFileCloseWindows"
        Me.mnuFileCloseWindows.Size = New System.Drawing.Size(155, 22)
        Me.mnuFileCloseWindows.Text = "Close Windows"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsOptions, Me.mnuToolsAutomaticHalf, Me.mnuToolsShowButtonPress})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(48, 20)
        Me.mnuTools.Text = "Tools"
        '
        'mnuToolsOptions
        '
        Me.mnuToolsOptions.Name = "mnuToolsOptions"
        Me.mnuToolsOptions.Size = New System.Drawing.Size(172, 22)
        Me.mnuToolsOptions.Text = "Options"
        '
        'mnuToolsAutomaticHalf
        '
        Me.mnuToolsAutomaticHalf.Name = "mnuToolsAutomaticHalf"
        Me.mnuToolsAutomaticHalf.Size = New System.Drawing.Size(172, 22)
        Me.mnuToolsAutomaticHalf.Text = "Automatic Half"
        '
        'mnuToolsShowButtonPress
        '
        Me.mnuToolsShowButtonPress.Name = "mnuToolsShowButtonPress"
        Me.mnuToolsShowButtonPress.Size = New System.Drawing.Size(172, 22)
        Me.mnuToolsShowButtonPress.Text = "Show Button Press"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewParodNotes, Me.mnuViewShowOneJaw})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "View"
        '
        'mnuViewParodNotes
        '
        Me.mnuViewParodNotes.Name = "mnuViewParodNotes"
        Me.mnuViewParodNotes.Size = New System.Drawing.Size(150, 22)
        Me.mnuViewParodNotes.Text = "Notes"
        '
        'mnuViewShowOneJaw
        '
        Me.mnuViewShowOneJaw.Name = "mnuViewShowOneJaw"
        Me.mnuViewShowOneJaw.Size = New System.Drawing.Size(150, 22)
        Me.mnuViewShowOneJaw.Text = "Show One Jaw"
        '
        'toolStripParod
        '
        Me.toolStripParod.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripParod.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsClose, Me.tsSaveClose, Me.tsSave, Me.tsCopy, Me.tsPrint, Me.ToolStripSeparator2, Me.tsDeleted, Me.tsBarchart, Me.tsLinechart, Me.tsNumberschart, Me.tsVisualteeth, Me.tsToothHistory, Me.tsToothDeep, Me.tsNotes, Me.tsExtIntoral, Me.tsShowonejaw, Me.ToolStripSeparator3, Me.tslblScaleStart, Me.tsScaleStart, Me.tsShowDifference, Me.tsShowRed})
        Me.toolStripParod.Location = New System.Drawing.Point(0, 24)
        Me.toolStripParod.Name = "toolStripParod"
        Me.toolStripParod.Size = New System.Drawing.Size(1008, 25)
        Me.toolStripParod.TabIndex = 1
        '
        'tsClose
        '
        Me.tsClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsClose.Image = CType(resources.GetObject("tsClose.Image"), System.Drawing.Image)
        Me.tsClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsClose.Name = "tsClose"
        Me.tsClose.Size = New System.Drawing.Size(23, 22)
        Me.tsClose.Text = "ToolStripButton1"
        '
        'tsSaveClose
        '
        Me.tsSaveClose.Image = CType(resources.GetObject("tsSaveClose.Image"), System.Drawing.Image)
        Me.tsSaveClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSaveClose.Name = "tsSaveClose"
        Me.tsSaveClose.Size = New System.Drawing.Size(104, 22)
        Me.tsSaveClose.Text = "Save and close"
        '
        'tsSave
        '
        Me.tsSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSave.Image = CType(resources.GetObject("tsSave.Image"), System.Drawing.Image)
        Me.tsSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSave.Name = "tsSave"
        Me.tsSave.Size = New System.Drawing.Size(23, 22)
        '
        'tsCopy
        '
        Me.tsCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsCopy.Image = CType(resources.GetObject("tsCopy.Image"), System.Drawing.Image)
        Me.tsCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsCopy.Name = "tsCopy"
        Me.tsCopy.Size = New System.Drawing.Size(23, 22)
        Me.tsCopy.Text = "ToolStripButton1"
        '
        'tsPrint
        '
        Me.tsPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPrint.Image = CType(resources.GetObject("tsPrint.Image"), System.Drawing.Image)
        Me.tsPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPrint.Name = "tsPrint"
        Me.tsPrint.Size = New System.Drawing.Size(23, 22)
        Me.tsPrint.Text = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsDeleted
        '
        Me.tsDeleted.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsDeleted.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsDeleted.Name = "tsDeleted"
        Me.tsDeleted.Size = New System.Drawing.Size(51, 22)
        Me.tsDeleted.Text = "Deleted"
        '
        'tsBarchart
        '
        Me.tsBarchart.AutoSize = False
        Me.tsBarchart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBarchart.Image = My.Resources.Resources.showGraphicalParodButton
        Me.tsBarchart.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsBarchart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBarchart.Name = "tsBarchart"
        Me.tsBarchart.Size = New System.Drawing.Size(23, 22)
        Me.tsBarchart.Text = "ToolStripButton1"
        '
        'tsLinechart
        '
        Me.tsLinechart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsLinechart.Image = CType(resources.GetObject("tsLinechart.Image"), System.Drawing.Image)
        Me.tsLinechart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsLinechart.Name = "tsLinechart"
        Me.tsLinechart.Size = New System.Drawing.Size(23, 22)
        Me.tsLinechart.Text = "ToolStripButton1"
        '
        'tsNumberschart
        '
        Me.tsNumberschart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsNumberschart.Image = CType(resources.GetObject("tsNumberschart.Image"), System.Drawing.Image)
        Me.tsNumberschart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsNumberschart.Name = "tsNumberschart"
        Me.tsNumberschart.Size = New System.Drawing.Size(23, 22)
        Me.tsNumberschart.Text = "ToolStripButton1"
        '
        'tsVisualteeth
        '
        Me.tsVisualteeth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsVisualteeth.Image = CType(resources.GetObject("tsVisualteeth.Image"), System.Drawing.Image)
        Me.tsVisualteeth.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsVisualteeth.Name = "tsVisualteeth"
        Me.tsVisualteeth.Size = New System.Drawing.Size(23, 22)
        Me.tsVisualteeth.Text = "ToolStripButton1"
        '
        'tsToothHistory
        '
        Me.tsToothHistory.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsToothHistory.Image = CType(resources.GetObject("tsToothHistory.Image"), System.Drawing.Image)
        Me.tsToothHistory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsToothHistory.Name = "tsToothHistory"
        Me.tsToothHistory.Size = New System.Drawing.Size(79, 22)
        Me.tsToothHistory.Text = "Toothhistory"
        '
        'tsToothDeep
        '
        Me.tsToothDeep.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsToothDeep.Image = CType(resources.GetObject("tsToothDeep.Image"), System.Drawing.Image)
        Me.tsToothDeep.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsToothDeep.Name = "tsToothDeep"
        Me.tsToothDeep.Size = New System.Drawing.Size(23, 22)
        Me.tsToothDeep.Text = "ToolStripButton1"
        '
        'tsNotes
        '
        Me.tsNotes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsNotes.Image = CType(resources.GetObject("tsNotes.Image"), System.Drawing.Image)
        Me.tsNotes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsNotes.Name = "tsNotes"
        Me.tsNotes.Size = New System.Drawing.Size(23, 22)
        Me.tsNotes.Text = "ToolStripButton1"
        '
        'tsExtIntoral
        '
        Me.tsExtIntoral.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExtIntoral.Image = CType(resources.GetObject("tsExtIntoral.Image"), System.Drawing.Image)
        Me.tsExtIntoral.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExtIntoral.Name = "tsExtIntoral"
        Me.tsExtIntoral.Size = New System.Drawing.Size(23, 22)
        Me.tsExtIntoral.Text = "ToolStripButton1"
        '
        'tsShowonejaw
        '
        Me.tsShowonejaw.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsShowonejaw.Image = CType(resources.GetObject("tsShowonejaw.Image"), System.Drawing.Image)
        Me.tsShowonejaw.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsShowonejaw.Name = "tsShowonejaw"
        Me.tsShowonejaw.Size = New System.Drawing.Size(23, 22)
        Me.tsShowonejaw.Text = "ToolStripButton1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tslblScaleStart
        '
        Me.tslblScaleStart.Name = "tslblScaleStart"
        Me.tslblScaleStart.Size = New System.Drawing.Size(68, 22)
        Me.tslblScaleStart.Text = "Show from:"
        Me.tslblScaleStart.Visible = False
        '
        'tsScaleStart
        '
        Me.tsScaleStart.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11"})
        Me.tsScaleStart.Name = "tsScaleStart"
        Me.tsScaleStart.Size = New System.Drawing.Size(121, 25)
        Me.tsScaleStart.Visible = False
        '
        'tsShowDifference
        '
        Me.tsShowDifference.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsShowDifference.Image = CType(resources.GetObject("tsShowDifference.Image"), System.Drawing.Image)
        Me.tsShowDifference.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsShowDifference.Name = "tsShowDifference"
        Me.tsShowDifference.Size = New System.Drawing.Size(23, 22)
        Me.tsShowDifference.Text = "ToolStripButton1"
        '
        'tsShowRed
        '
        Me.tsShowRed.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsShowRed.Image = CType(resources.GetObject("tsShowRed.Image"), System.Drawing.Image)
        Me.tsShowRed.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsShowRed.Name = "tsShowRed"
        Me.tsShowRed.Size = New System.Drawing.Size(23, 22)
        Me.tsShowRed.Text = "ToolStripButton1"
        Me.tsShowRed.Visible = False
        '
        'toolStripParod2
        '
        Me.toolStripParod2.Dock = System.Windows.Forms.DockStyle.None
        Me.toolStripParod2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripParod2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ts0, Me.ts1, Me.ts2, Me.ts3, Me.ts4, Me.ts5, Me.ts6, Me.ts7, Me.ts8, Me.ts9, Me.ts10, Me.ts11, Me.ts12, Me.ToolStripSeparator1, Me.tsBlood, Me.ToolStripSeparator4, Me.tsToothName, Me.ToolStripSeparator5, Me.tsProvider})
        Me.toolStripParod2.Location = New System.Drawing.Point(0, 48)
        Me.toolStripParod2.Name = "toolStripParod2"
        Me.toolStripParod2.Size = New System.Drawing.Size(490, 25)
        Me.toolStripParod2.TabIndex = 2
        '
        'ts0
        '
        Me.ts0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts0.Image = CType(resources.GetObject("ts0.Image"), System.Drawing.Image)
        Me.ts0.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts0.Name = "ts0"
        Me.ts0.Size = New System.Drawing.Size(23, 22)
        Me.ts0.Text = "ToolStripButton1"
        '
        'ts1
        '
        Me.ts1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts1.Image = CType(resources.GetObject("ts1.Image"), System.Drawing.Image)
        Me.ts1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts1.Name = "ts1"
        Me.ts1.Size = New System.Drawing.Size(23, 22)
        Me.ts1.Text = "ToolStripButton1"
        '
        'ts2
        '
        Me.ts2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts2.Image = CType(resources.GetObject("ts2.Image"), System.Drawing.Image)
        Me.ts2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts2.Name = "ts2"
        Me.ts2.Size = New System.Drawing.Size(23, 22)
        Me.ts2.Text = "ToolStripButton1"
        '
        'ts3
        '
        Me.ts3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts3.Image = CType(resources.GetObject("ts3.Image"), System.Drawing.Image)
        Me.ts3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts3.Name = "ts3"
        Me.ts3.Size = New System.Drawing.Size(23, 22)
        Me.ts3.Text = "ToolStripButton1"
        '
        'ts4
        '
        Me.ts4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts4.Image = CType(resources.GetObject("ts4.Image"), System.Drawing.Image)
        Me.ts4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts4.Name = "ts4"
        Me.ts4.Size = New System.Drawing.Size(23, 22)
        Me.ts4.Text = "ToolStripButton1"
        '
        'ts5
        '
        Me.ts5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts5.Image = CType(resources.GetObject("ts5.Image"), System.Drawing.Image)
        Me.ts5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts5.Name = "ts5"
        Me.ts5.Size = New System.Drawing.Size(23, 22)
        Me.ts5.Text = "ToolStripButton1"
        '
        'ts6
        '
        Me.ts6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts6.Image = CType(resources.GetObject("ts6.Image"), System.Drawing.Image)
        Me.ts6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts6.Name = "ts6"
        Me.ts6.Size = New System.Drawing.Size(23, 22)
        Me.ts6.Text = "ToolStripButton1"
        '
        'ts7
        '
        Me.ts7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts7.Image = CType(resources.GetObject("ts7.Image"), System.Drawing.Image)
        Me.ts7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts7.Name = "ts7"
        Me.ts7.Size = New System.Drawing.Size(23, 22)
        Me.ts7.Text = "ToolStripButton1"
        '
        'ts8
        '
        Me.ts8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts8.Image = CType(resources.GetObject("ts8.Image"), System.Drawing.Image)
        Me.ts8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts8.Name = "ts8"
        Me.ts8.Size = New System.Drawing.Size(23, 22)
        Me.ts8.Text = "ToolStripButton1"
        '
        'ts9
        '
        Me.ts9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts9.Image = CType(resources.GetObject("ts9.Image"), System.Drawing.Image)
        Me.ts9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts9.Name = "ts9"
        Me.ts9.Size = New System.Drawing.Size(23, 22)
        Me.ts9.Text = "ToolStripButton1"
        '
        'ts10
        '
        Me.ts10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts10.Image = CType(resources.GetObject("ts10.Image"), System.Drawing.Image)
        Me.ts10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts10.Name = "ts10"
        Me.ts10.Size = New System.Drawing.Size(23, 22)
        Me.ts10.Text = "ToolStripButton1"
        '
        'ts11
        '
        Me.ts11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts11.Image = CType(resources.GetObject("ts11.Image"), System.Drawing.Image)
        Me.ts11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts11.Name = "ts11"
        Me.ts11.Size = New System.Drawing.Size(23, 22)
        Me.ts11.Text = "ToolStripButton1"
        '
        'ts12
        '
        Me.ts12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ts12.Image = CType(resources.GetObject("ts12.Image"), System.Drawing.Image)
        Me.ts12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts12.Name = "ts12"
        Me.ts12.Size = New System.Drawing.Size(23, 22)
        Me.ts12.Text = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsBlood
        '
        Me.tsBlood.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBlood.Image = CType(resources.GetObject("tsBlood.Image"), System.Drawing.Image)
        Me.tsBlood.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBlood.Name = "tsBlood"
        Me.tsBlood.Size = New System.Drawing.Size(23, 22)
        Me.tsBlood.Text = "ToolStripButton1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsToothName
        '
        Me.tsToothName.Name = "tsToothName"
        Me.tsToothName.Size = New System.Drawing.Size(96, 22)
        Me.tsToothName.Text = "No tooth chosen"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tsProvider
        '
        Me.tsProvider.Name = "tsProvider"
        Me.tsProvider.Size = New System.Drawing.Size(51, 22)
        Me.tsProvider.Text = "Provider"
        '
        'VScroll1
        '
        Me.VScroll1.Cursor = System.Windows.Forms.Cursors.Default
        Me.VScroll1.LargeChange = 1
        Me.VScroll1.Location = New System.Drawing.Point(672, 120)
        Me.VScroll1.Maximum = 1
        Me.VScroll1.Name = "VScroll1"
        Me.VScroll1.Size = New System.Drawing.Size(17, 334)
        Me.VScroll1.TabIndex = 10
        Me.VScroll1.Visible = False
        '
        'TDBNumbersChart2
        '
        Me.TDBNumbersChart2.GroupByCaption = "Drag a column header here to group by that column"
        '
        '
        '
        Me.TDBNumbersChart2.Images.Add(CType(resources.GetObject("TDBNumbersChart2.Images"), System.Drawing.Image))
        Me.TDBNumbersChart2.Location = New System.Drawing.Point(368, 272)
        Me.TDBNumbersChart2.Name = "TDBNumbersChart2"
        '
        '
        '
        Me.TDBNumbersChart2.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBNumbersChart2.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBNumbersChart2.PreviewInfo.ZoomFactor = 75
        '
        '
        '
        Me.TDBNumbersChart2.PrintInfo.PageSettings = CType(resources.GetObject("TDBNumbersChart2.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBNumbersChart2.Size = New System.Drawing.Size(298, 38)
        Me.TDBNumbersChart2.TabIndex = 8
        Me.TDBNumbersChart2.Visible = False
        Me.TDBNumbersChart2.PropBag = resources.GetString("TDBNumbersChart2.PropBag")
        '
        'TDBNumbersChart
        '
        Me.TDBNumbersChart.FetchRowStyles = True
        Me.TDBNumbersChart.GroupByCaption = "Drag a column header here to group by that column"
        '
        '
        '
        Me.TDBNumbersChart.Images.Add(CType(resources.GetObject("TDBNumbersChart.Images"), System.Drawing.Image))
        Me.TDBNumbersChart.Location = New System.Drawing.Point(368, 224)
        Me.TDBNumbersChart.Name = "TDBNumbersChart"
        '
        '
        '
        Me.TDBNumbersChart.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBNumbersChart.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBNumbersChart.PreviewInfo.ZoomFactor = 75
        '
        '
        '
        Me.TDBNumbersChart.PrintInfo.PageSettings = CType(resources.GetObject("TDBNumbersChart.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBNumbersChart.Size = New System.Drawing.Size(298, 38)
        Me.TDBNumbersChart.TabIndex = 9
        Me.TDBNumbersChart.Visible = False
        Me.TDBNumbersChart.PropBag = resources.GetString("TDBNumbersChart.PropBag")
        '
        'cmdPrevious
        '
        Me.cmdPrevious.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrevious.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrevious.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrevious.Image = CType(resources.GetObject("cmdPrevious.Image"), System.Drawing.Image)
        Me.cmdPrevious.Location = New System.Drawing.Point(456, 112)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrevious.Size = New System.Drawing.Size(34, 100)
        Me.cmdPrevious.TabIndex = 4
        Me.cmdPrevious.TabStop = False
        Me.cmdPrevious.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrevious.UseVisualStyleBackColor = False
        Me.cmdPrevious.Visible = False
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNext.Image = CType(resources.GetObject("cmdNext.Image"), System.Drawing.Image)
        Me.cmdNext.Location = New System.Drawing.Point(536, 120)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNext.Size = New System.Drawing.Size(34, 100)
        Me.cmdNext.TabIndex = 3
        Me.cmdNext.TabStop = False
        Me.cmdNext.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNext.UseVisualStyleBackColor = False
        Me.cmdNext.Visible = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'txtSpeech
        '
        Me.txtSpeech.AcceptsReturn = True
        Me.txtSpeech.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpeech.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpeech.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpeech.Location = New System.Drawing.Point(384, 145)
        Me.txtSpeech.MaxLength = 0
        Me.txtSpeech.Multiline = True
        Me.txtSpeech.Name = "txtSpeech"
        Me.txtSpeech.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpeech.Size = New System.Drawing.Size(153, 25)
        Me.txtSpeech.TabIndex = 21
        Me.txtSpeech.Visible = False
        '
        'TabStrip1
        '
        Me.TabStrip1.Controls.Add(Me.TabPage1)
        Me.TabStrip1.Location = New System.Drawing.Point(8, 96)
        Me.TabStrip1.Name = "TabStrip1"
        Me.TabStrip1.SelectedIndex = 0
        Me.TabStrip1.Size = New System.Drawing.Size(649, 401)
        Me.TabStrip1.TabIndex = 2
        Me.TabStrip1.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(641, 375)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabStrip2
        '
        Me.TabStrip2.Controls.Add(Me.Tab2Page1)
        Me.TabStrip2.Controls.Add(Me.Tab2Page2)
        Me.TabStrip2.Controls.Add(Me.Tab2Page3)
        Me.TabStrip2.Controls.Add(Me.Tab2Page4)
        Me.TabStrip2.Controls.Add(Me.Tab2Page5)
        Me.TabStrip2.Controls.Add(Me.Tab2Page6)
        Me.TabStrip2.Controls.Add(Me.Tab2Page7)
        Me.TabStrip2.Controls.Add(Me.Tab2Page8)
        Me.TabStrip2.Controls.Add(Me.Tab2Page9)
        Me.TabStrip2.Location = New System.Drawing.Point(280, 328)
        Me.TabStrip2.Name = "TabStrip2"
        Me.TabStrip2.SelectedIndex = 0
        Me.TabStrip2.Size = New System.Drawing.Size(321, 145)
        Me.TabStrip2.TabIndex = 17
        Me.TabStrip2.Visible = False
        '
        'Tab2Page1
        '
        Me.Tab2Page1.Location = New System.Drawing.Point(4, 22)
        Me.Tab2Page1.Name = "Tab2Page1"
        Me.Tab2Page1.Size = New System.Drawing.Size(313, 119)
        Me.Tab2Page1.TabIndex = 0
        Me.Tab2Page1.Text = "Tab2Page1"
        Me.Tab2Page1.UseVisualStyleBackColor = True
        '
        'Tab2Page2
        '
        Me.Tab2Page2.Location = New System.Drawing.Point(4, 22)
        Me.Tab2Page2.Name = "Tab2Page2"
        Me.Tab2Page2.Size = New System.Drawing.Size(313, 119)
        Me.Tab2Page2.TabIndex = 0
        Me.Tab2Page2.Text = "Tab2Page2"
        Me.Tab2Page2.UseVisualStyleBackColor = True
        '
        'Tab2Page3
        '
        Me.Tab2Page3.Location = New System.Drawing.Point(4, 22)
        Me.Tab2Page3.Name = "Tab2Page3"
        Me.Tab2Page3.Size = New System.Drawing.Size(313, 119)
        Me.Tab2Page3.TabIndex = 0
        Me.Tab2Page3.Text = "Tab2Page3"
        Me.Tab2Page3.UseVisualStyleBackColor = True
        '
        'Tab2Page4
        '
        Me.Tab2Page4.Location = New System.Drawing.Point(4, 22)
        Me.Tab2Page4.Name = "Tab2Page4"
        Me.Tab2Page4.Size = New System.Drawing.Size(313, 119)
        Me.Tab2Page4.TabIndex = 0
        Me.Tab2Page4.Text = "Tab2Page4"
        Me.Tab2Page4.UseVisualStyleBackColor = True
        '
        'Tab2Page5
        '
        Me.Tab2Page5.Location = New System.Drawing.Point(4, 22)
        Me.Tab2Page5.Name = "Tab2Page5"
        Me.Tab2Page5.Size = New System.Drawing.Size(313, 119)
        Me.Tab2Page5.TabIndex = 0
        Me.Tab2Page5.Text = "Tab2Page5"
        Me.Tab2Page5.UseVisualStyleBackColor = True
        '
        'Tab2Page6
        '
        Me.Tab2Page6.Location = New System.Drawing.Point(4, 22)
        Me.Tab2Page6.Name = "Tab2Page6"
        Me.Tab2Page6.Size = New System.Drawing.Size(313, 119)
        Me.Tab2Page6.TabIndex = 0
        Me.Tab2Page6.Text = "Tab2Page6"
        Me.Tab2Page6.UseVisualStyleBackColor = True
        '
        'Tab2Page7
        '
        Me.Tab2Page7.Location = New System.Drawing.Point(4, 22)
        Me.Tab2Page7.Name = "Tab2Page7"
        Me.Tab2Page7.Size = New System.Drawing.Size(313, 119)
        Me.Tab2Page7.TabIndex = 0
        Me.Tab2Page7.Text = "Tab2Page7"
        Me.Tab2Page7.UseVisualStyleBackColor = True
        '
        'Tab2Page8
        '
        Me.Tab2Page8.Location = New System.Drawing.Point(4, 22)
        Me.Tab2Page8.Name = "Tab2Page8"
        Me.Tab2Page8.Size = New System.Drawing.Size(313, 119)
        Me.Tab2Page8.TabIndex = 0
        Me.Tab2Page8.Text = "Tab2Page8"
        Me.Tab2Page8.UseVisualStyleBackColor = True
        '
        'Tab2Page9
        '
        Me.Tab2Page9.Location = New System.Drawing.Point(4, 22)
        Me.Tab2Page9.Name = "Tab2Page9"
        Me.Tab2Page9.Size = New System.Drawing.Size(313, 119)
        Me.Tab2Page9.TabIndex = 0
        Me.Tab2Page9.Text = "Tab2Page9"
        Me.Tab2Page9.UseVisualStyleBackColor = True
        '
        'rtb
        '
        Me.rtb.Location = New System.Drawing.Point(320, 368)
        Me.rtb.Name = "rtb"
        Me.rtb.Size = New System.Drawing.Size(256, 31)
        Me.rtb.TabIndex = 7
        Me.rtb.TabStop = False
        Me.rtb.Text = ""
        Me.rtb.Visible = False
        '
        'cmdGetText
        '
        Me.cmdGetText.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetText.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetText.Location = New System.Drawing.Point(352, 416)
        Me.cmdGetText.Name = "cmdGetText"
        Me.cmdGetText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetText.Size = New System.Drawing.Size(167, 21)
        Me.cmdGetText.TabIndex = 6
        Me.cmdGetText.TabStop = False
        Me.cmdGetText.Text = "Get Predefined Texts"
        Me.cmdGetText.UseVisualStyleBackColor = False
        Me.cmdGetText.Visible = False
        '
        'Teeth1
        '
        Me.Teeth1.BackColor = System.Drawing.Color.White
        Me.Teeth1.Location = New System.Drawing.Point(40, 240)
        Me.Teeth1.Name = "Teeth1"
        Me.Teeth1.Size = New System.Drawing.Size(129, 65)
        Me.Teeth1.TabIndex = 18
        Me.Teeth1.Visible = False
        '
        '_ChartJaw_0
        '
        Me._ChartJaw_0.Location = New System.Drawing.Point(32, 328)
        Me._ChartJaw_0.Name = "_ChartJaw_0"
        Me._ChartJaw_0.Size = New System.Drawing.Size(201, 65)
        Me._ChartJaw_0.TabIndex = 19
        Me._ChartJaw_0.Visible = False
        '
        '_ChartJaw_1
        '
        Me._ChartJaw_1.Location = New System.Drawing.Point(32, 400)
        Me._ChartJaw_1.Name = "_ChartJaw_1"
        Me._ChartJaw_1.Size = New System.Drawing.Size(201, 57)
        Me._ChartJaw_1.TabIndex = 1
        Me._ChartJaw_1.Visible = False
        '
        'VisualTeeth1
        '
        Me.VisualTeeth1.Approx = Nothing
        Me.VisualTeeth1.BackColor = System.Drawing.Color.White
        Me.VisualTeeth1.BuccLing = Nothing
        Me.VisualTeeth1.GI = Nothing
        Me.VisualTeeth1.Inv = Nothing
        Me.VisualTeeth1.Location = New System.Drawing.Point(176, 272)
        Me.VisualTeeth1.Mob = Nothing
        Me.VisualTeeth1.Name = "VisualTeeth1"
        Me.VisualTeeth1.PLI = Nothing
        Me.VisualTeeth1.Size = New System.Drawing.Size(193, 129)
        Me.VisualTeeth1.TabIndex = 20
        Me.VisualTeeth1.Visible = False
        '
        'ParodGraph1
        '
        Me.ParodGraph1.BarChartBackColour = Nothing
        Me.ParodGraph1.BarChartBackColourCells = Nothing
        Me.ParodGraph1.BarChartTextColour = Nothing
        Me.ParodGraph1.Bleeding = Nothing
        Me.ParodGraph1.BleedingVisual = False
        Me.ParodGraph1.BPLIGI = False
        Me.ParodGraph1.GI = Nothing
        Me.ParodGraph1.HalfSize = False
        Me.ParodGraph1.Inv = Nothing
        Me.ParodGraph1.InvolmAdvanced = False
        Me.ParodGraph1.Location = New System.Drawing.Point(40, 136)
        Me.ParodGraph1.Mob = Nothing
        Me.ParodGraph1.Name = "ParodGraph1"
        Me.ParodGraph1.NumbersChartBackColour = Nothing
        Me.ParodGraph1.NumbersChartBackColourCells = Nothing
        Me.ParodGraph1.NumbersChartTextColour = Nothing
        Me.ParodGraph1.PileGettingWorseColour = Nothing
        Me.ParodGraph1.PileImprovementColour = Nothing
        Me.ParodGraph1.Plaque = Nothing
        Me.ParodGraph1.PLI = Nothing
        Me.ParodGraph1.Ret = Nothing
        Me.ParodGraph1.RowBleeding = False
        Me.ParodGraph1.RowInv = False
        Me.ParodGraph1.RowMob = False
        Me.ParodGraph1.RowPlaque = False
        Me.ParodGraph1.RowRet = False
        Me.ParodGraph1.RowSubCalculus = False
        Me.ParodGraph1.RowSuppuration = False
        Me.ParodGraph1.RowSupraCalculus = False
        Me.ParodGraph1.ScaleStart = 0
        Me.ParodGraph1.ShowFurc1525 = False
        Me.ParodGraph1.ShowPocketAs = OPUS.Original.ParodGraph.EnumShowPocketAsType.opRegular
        Me.ParodGraph1.ShowValue = False
        Me.ParodGraph1.Size = New System.Drawing.Size(233, 137)
        Me.ParodGraph1.SubCalculus = Nothing
        Me.ParodGraph1.Suppuration = Nothing
        Me.ParodGraph1.SupraCalculus = Nothing
        Me.ParodGraph1.SurfaceBuccal = Nothing
        Me.ParodGraph1.SurfaceDistal = Nothing
        Me.ParodGraph1.SurfaceDistoBuccal = Nothing
        Me.ParodGraph1.SurfaceDistoLingual = Nothing
        Me.ParodGraph1.SurfaceDistoPalatinal = Nothing
        Me.ParodGraph1.SurfaceLingual = Nothing
        Me.ParodGraph1.SurfaceMesial = Nothing
        Me.ParodGraph1.SurfaceMesioBuccal = Nothing
        Me.ParodGraph1.SurfaceMesioLingual = Nothing
        Me.ParodGraph1.SurfaceMesioPalatinal = Nothing
        Me.ParodGraph1.SurfacePalatinal = Nothing
        Me.ParodGraph1.TabIndex = 0
        Me.ParodGraph1.ToothHistoryBackColour = Nothing
        Me.ParodGraph1.ToothHistoryBackColourCells = Nothing
        Me.ParodGraph1.ToothHistoryTextColour = Nothing
        Me.ParodGraph1.TypeOfBarChartDesgin = OPUS.Original.ParodGraph.EnumTypeOfBarChartDesgin.opRegularDesign
        Me.ParodGraph1.TypeOfRegistration = OPUS.Original.ParodGraph.EnumTypeOfPerioRegistration.op6Point
        Me.ParodGraph1.UpperJaw = True
        Me.ParodGraph1.Visible = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(620, 530)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(81, 27)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'frmPeriodontal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.toolStripParod)
        Me.Controls.Add(Me.toolStripParod2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.VScroll1)
        Me.Controls.Add(Me.TDBNumbersChart2)
        Me.Controls.Add(Me.TDBNumbersChart)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.ParodGraph1)
        Me.Controls.Add(Me.VisualTeeth1)
        Me.Controls.Add(Me._ChartJaw_1)
        Me.Controls.Add(Me._ChartJaw_0)
        Me.Controls.Add(Me.Teeth1)
        Me.Controls.Add(Me.cmdGetText)
        Me.Controls.Add(Me.rtb)
        Me.Controls.Add(Me.TabStrip2)
        Me.Controls.Add(Me.TabStrip1)
        Me.Controls.Add(Me.txtSpeech)
        Me.Controls.Add(Me.mnuParod)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(11, 30)
        Me.MainMenuStrip = Me.mnuParod
        Me.MinimumSize = New System.Drawing.Size(1024, 768)
        Me.Name = "frmPeriodontal"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parod"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Frame1.ResumeLayout(False)
        Me.mnuParod.ResumeLayout(False)
        Me.mnuParod.PerformLayout()
        Me.toolStripParod.ResumeLayout(False)
        Me.toolStripParod.PerformLayout()
        Me.toolStripParod2.ResumeLayout(False)
        Me.toolStripParod2.PerformLayout()
        CType(Me.TDBNumbersChart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDBNumbersChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabStrip1.ResumeLayout(False)
        Me.TabStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
