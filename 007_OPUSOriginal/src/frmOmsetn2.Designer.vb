<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOmsetn2
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _cboDato_1 As System.Windows.Forms.DateTimePicker
    Public WithEvents EgetOpt As System.Windows.Forms.RadioButton
    Public WithEvents FellesOpt As System.Windows.Forms.RadioButton
    Public WithEvents KlinikkOpt As System.Windows.Forms.RadioButton
    Public WithEvents chkVisNavn As System.Windows.Forms.CheckBox
    Public WithEvents chkVisDag As System.Windows.Forms.CheckBox
    Public WithEvents chkTOM As System.Windows.Forms.CheckBox
    Public WithEvents cboKlinikk As System.Windows.Forms.ComboBox
    Public WithEvents chkEjRefDato As System.Windows.Forms.CheckBox
    Public WithEvents _cboDato_0 As System.Windows.Forms.DateTimePicker
    Public WithEvents _lbl_1 As System.Windows.Forms.Label
    Public WithEvents lblKlinikk As System.Windows.Forms.Label
    Public WithEvents BottomPanel As System.Windows.Forms.Panel
    Public WithEvents cboDato As DateTimePicker
    '------NOTE: The following procedure is required by the Windows Form Designer
    '------It can be modified using the Windows Form Designer.
    '------Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim _ugOverview_DisplayLayout_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim _ugOverview_DisplayLayout_GroupByBox_Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim _ugOverview_DisplayLayout_GroupByBox_BandLabelAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim _ugOverview_DisplayLayout_GroupByBox_PromptAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim _ugOverview_DisplayLayout_Override_ActiveCellAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim _ugOverview_DisplayLayout_Override_ActiveRowAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim _ugOverview_DisplayLayout_Override_CardAreaAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim _ugOverview_DisplayLayout_Override_CellAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim _ugOverview_DisplayLayout_Override_GroupByRowAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim TextAppearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim _ugOverview_DisplayLayout_Override_RowAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim _ugOverview_DisplayLayout_Override_TemplateAddRowAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOmsetn2))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me._cboDato_1 = New System.Windows.Forms.DateTimePicker()
        Me.EgetOpt = New System.Windows.Forms.RadioButton()
        Me.FellesOpt = New System.Windows.Forms.RadioButton()
        Me.KlinikkOpt = New System.Windows.Forms.RadioButton()
        Me.chkVisNavn = New System.Windows.Forms.CheckBox()
        Me.chkVisDag = New System.Windows.Forms.CheckBox()
        Me.chkTOM = New System.Windows.Forms.CheckBox()
        Me.cboKlinikk = New System.Windows.Forms.ComboBox()
        Me.chkEjRefDato = New System.Windows.Forms.CheckBox()
        Me._cboDato_0 = New System.Windows.Forms.DateTimePicker()
        Me._lbl_1 = New System.Windows.Forms.Label()
        Me.lblKlinikk = New System.Windows.Forms.Label()
        Me.cboDato = New System.Windows.Forms.DateTimePicker()
        Me.VelgPB = New OPUS.UI.General.OpusButton()
        Me.LukkPB = New OPUS.UI.General.OpusButton()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.btnPrint = New OPUS.UI.General.OpusButton()
        Me.btnExcel = New OPUS.UI.General.OpusButton()
        Me.ugOverview = New Infragistics.Win.UltraWinGrid.UltraGrid()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BottomPanel.SuspendLayout()
        CType(Me.ugOverview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BottomPanel
        '
        Me.BottomPanel.BackColor = System.Drawing.SystemColors.Control
        Me.BottomPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BottomPanel.Controls.Add(Me._cboDato_1)
        Me.BottomPanel.Controls.Add(Me.EgetOpt)
        Me.BottomPanel.Controls.Add(Me.FellesOpt)
        Me.BottomPanel.Controls.Add(Me.KlinikkOpt)
        Me.BottomPanel.Controls.Add(Me.chkVisNavn)
        Me.BottomPanel.Controls.Add(Me.chkVisDag)
        Me.BottomPanel.Controls.Add(Me.chkTOM)
        Me.BottomPanel.Controls.Add(Me.cboKlinikk)
        Me.BottomPanel.Controls.Add(Me.chkEjRefDato)
        Me.BottomPanel.Controls.Add(Me._cboDato_0)
        Me.BottomPanel.Controls.Add(Me._lbl_1)
        Me.BottomPanel.Controls.Add(Me.lblKlinikk)
        Me.BottomPanel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BottomPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BottomPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BottomPanel.Size = New System.Drawing.Size(760, 80)
        Me.BottomPanel.TabIndex = 5
        Me.BottomPanel.TabStop = True
        '
        '_cboDato_1
        '
        Me._cboDato_1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me._cboDato_1.Location = New System.Drawing.Point(260, 3)
        Me._cboDato_1.Name = "_cboDato_1"
        Me._cboDato_1.Size = New System.Drawing.Size(103, 20)
        Me._cboDato_1.TabIndex = 1
        '
        'EgetOpt
        '
        Me.EgetOpt.BackColor = System.Drawing.SystemColors.Control
        Me.EgetOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.EgetOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EgetOpt.Location = New System.Drawing.Point(372, 4)
        Me.EgetOpt.Name = "EgetOpt"
        Me.EgetOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EgetOpt.Size = New System.Drawing.Size(139, 23)
        Me.EgetOpt.TabIndex = 2
        Me.EgetOpt.TabStop = True
        Me.EgetOpt.Text = "Pr. behandler"
        Me.EgetOpt.UseVisualStyleBackColor = False
        '
        'FellesOpt
        '
        Me.FellesOpt.BackColor = System.Drawing.SystemColors.Control
        Me.FellesOpt.Checked = True
        Me.FellesOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.FellesOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FellesOpt.Location = New System.Drawing.Point(372, 25)
        Me.FellesOpt.Name = "FellesOpt"
        Me.FellesOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FellesOpt.Size = New System.Drawing.Size(139, 19)
        Me.FellesOpt.TabIndex = 3
        Me.FellesOpt.TabStop = True
        Me.FellesOpt.Text = "Pr. firma"
        Me.FellesOpt.UseVisualStyleBackColor = False
        '
        'KlinikkOpt
        '
        Me.KlinikkOpt.BackColor = System.Drawing.SystemColors.Control
        Me.KlinikkOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.KlinikkOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KlinikkOpt.Location = New System.Drawing.Point(372, 41)
        Me.KlinikkOpt.Name = "KlinikkOpt"
        Me.KlinikkOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.KlinikkOpt.Size = New System.Drawing.Size(139, 23)
        Me.KlinikkOpt.TabIndex = 4
        Me.KlinikkOpt.TabStop = True
        Me.KlinikkOpt.Text = "Tot.klinikk"
        Me.KlinikkOpt.UseVisualStyleBackColor = False
        '
        'chkVisNavn
        '
        Me.chkVisNavn.BackColor = System.Drawing.SystemColors.Control
        Me.chkVisNavn.Checked = True
        Me.chkVisNavn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVisNavn.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVisNavn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVisNavn.Location = New System.Drawing.Point(517, 25)
        Me.chkVisNavn.Name = "chkVisNavn"
        Me.chkVisNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVisNavn.Size = New System.Drawing.Size(222, 19)
        Me.chkVisNavn.TabIndex = 7
        Me.chkVisNavn.Text = "Vis navn"
        Me.chkVisNavn.UseVisualStyleBackColor = False
        '
        'chkVisDag
        '
        Me.chkVisDag.BackColor = System.Drawing.SystemColors.Control
        Me.chkVisDag.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVisDag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVisDag.Location = New System.Drawing.Point(517, 40)
        Me.chkVisDag.Name = "chkVisDag"
        Me.chkVisDag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVisDag.Size = New System.Drawing.Size(222, 27)
        Me.chkVisDag.TabIndex = 8
        Me.chkVisDag.Text = "Vis dag-summer"
        Me.chkVisDag.UseVisualStyleBackColor = False
        '
        'chkTOM
        '
        Me.chkTOM.BackColor = System.Drawing.SystemColors.Control
        Me.chkTOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTOM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTOM.Location = New System.Drawing.Point(197, 5)
        Me.chkTOM.Name = "chkTOM"
        Me.chkTOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTOM.Size = New System.Drawing.Size(57, 19)
        Me.chkTOM.TabIndex = 12
        Me.chkTOM.Text = "t.o.m.:"
        Me.chkTOM.UseVisualStyleBackColor = False
        '
        'cboKlinikk
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboKlinikk, True)
        Me.cboKlinikk.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlinikk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlinikk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboKlinikk, OPUS.UI.General.FieldType.NamedList)
        Me.cboKlinikk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinikk.Location = New System.Drawing.Point(76, 37)
        Me.ErrorProvider.SetMaxSize(Me.cboKlinikk, 0)
        Me.ErrorProvider.SetMinSize(Me.cboKlinikk, 0)
        Me.cboKlinikk.Name = "cboKlinikk"
        Me.cboKlinikk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlinikk.Size = New System.Drawing.Size(287, 21)
        Me.cboKlinikk.TabIndex = 11
        '
        'chkEjRefDato
        '
        Me.chkEjRefDato.BackColor = System.Drawing.SystemColors.Control
        Me.chkEjRefDato.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEjRefDato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEjRefDato.Location = New System.Drawing.Point(517, 4)
        Me.chkEjRefDato.Name = "chkEjRefDato"
        Me.chkEjRefDato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEjRefDato.Size = New System.Drawing.Size(222, 20)
        Me.chkEjRefDato.TabIndex = 6
        Me.chkEjRefDato.Text = "Vis innbet. på føringsdato"
        Me.chkEjRefDato.UseVisualStyleBackColor = False
        '
        '_cboDato_0
        '
        Me._cboDato_0.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me._cboDato_0.Location = New System.Drawing.Point(76, 3)
        Me._cboDato_0.Name = "_cboDato_0"
        Me._cboDato_0.Size = New System.Drawing.Size(103, 20)
        Me._cboDato_0.TabIndex = 0
        '
        '_lbl_1
        '
        Me._lbl_1.AutoSize = True
        Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._lbl_1.Location = New System.Drawing.Point(3, 7)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(33, 13)
        Me._lbl_1.TabIndex = 14
        Me._lbl_1.Text = "Dato:"
        '
        'lblKlinikk
        '
        Me.lblKlinikk.BackColor = System.Drawing.SystemColors.Control
        Me.lblKlinikk.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKlinikk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKlinikk.Location = New System.Drawing.Point(3, 40)
        Me.lblKlinikk.Name = "lblKlinikk"
        Me.lblKlinikk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKlinikk.Size = New System.Drawing.Size(176, 18)
        Me.lblKlinikk.TabIndex = 13
        Me.lblKlinikk.Text = "Klinikk/Beh."
        '
        'cboDato
        '
        Me.cboDato.Location = New System.Drawing.Point(0, 0)
        Me.cboDato.Name = "cboDato"
        Me.cboDato.Size = New System.Drawing.Size(200, 20)
        Me.cboDato.TabIndex = 0
        '
        'VelgPB
        '
        Me.VelgPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VelgPB.BackColor = System.Drawing.Color.Transparent
        Me.VelgPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.VelgPB.DockingControl = Nothing
        Me.VelgPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.VelgPB.Location = New System.Drawing.Point(614, 406)
        Me.VelgPB.Name = "VelgPB"
        Me.VelgPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VelgPB.Size = New System.Drawing.Size(65, 25)
        Me.VelgPB.TabIndex = 16
        Me.VelgPB.Text = "Velg på ny"
        Me.VelgPB.UseVisualStyleBackColor = False
        '
        'LukkPB
        '
        Me.LukkPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LukkPB.BackColor = System.Drawing.Color.Transparent
        Me.LukkPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.LukkPB.DockingControl = Nothing
        Me.LukkPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LukkPB.Location = New System.Drawing.Point(685, 406)
        Me.LukkPB.Name = "LukkPB"
        Me.LukkPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LukkPB.Size = New System.Drawing.Size(63, 25)
        Me.LukkPB.TabIndex = 17
        Me.LukkPB.Text = "&Lukk"
        Me.LukkPB.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(7, 406)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(230, 25)
        Me.ProgressBar.TabIndex = 18
        Me.ProgressBar.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.DockingControl = Nothing
        Me.btnPrint.Enabled = False
        Me.btnPrint.Image = Global.OPUS.Original.My.Resources.Resources.Print
        Me.btnPrint.Location = New System.Drawing.Point(581, 406)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(27, 25)
        Me.btnPrint.TabIndex = 20
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnExcel
        '
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcel.BackColor = System.Drawing.Color.Transparent
        Me.btnExcel.DockingControl = Nothing
        Me.btnExcel.Enabled = False
        Me.btnExcel.Image = Global.OPUS.Original.My.Resources.Resources.Excel
        Me.btnExcel.Location = New System.Drawing.Point(548, 406)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(27, 25)
        Me.btnExcel.TabIndex = 21
        Me.btnExcel.UseVisualStyleBackColor = False
        '
        'ugOverview
        '
        Me.ugOverview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        _ugOverview_DisplayLayout_Appearance.BackColor = System.Drawing.SystemColors.Window
        _ugOverview_DisplayLayout_Appearance.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.ugOverview.DisplayLayout.Appearance = _ugOverview_DisplayLayout_Appearance
        Me.ugOverview.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugOverview.DisplayLayout.BorderStyleCaption = Infragistics.Win.UIElementBorderStyle.None
        Me.ugOverview.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[True]
        _ugOverview_DisplayLayout_GroupByBox_Appearance.BackColor = System.Drawing.SystemColors.ActiveBorder
        _ugOverview_DisplayLayout_GroupByBox_Appearance.BackColor2 = System.Drawing.SystemColors.ControlDark
        _ugOverview_DisplayLayout_GroupByBox_Appearance.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        _ugOverview_DisplayLayout_GroupByBox_Appearance.BorderColor = System.Drawing.SystemColors.Window
        Me.ugOverview.DisplayLayout.GroupByBox.Appearance = _ugOverview_DisplayLayout_GroupByBox_Appearance
        _ugOverview_DisplayLayout_GroupByBox_BandLabelAppearance.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugOverview.DisplayLayout.GroupByBox.BandLabelAppearance = _ugOverview_DisplayLayout_GroupByBox_BandLabelAppearance
        Me.ugOverview.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugOverview.DisplayLayout.GroupByBox.Hidden = True
        _ugOverview_DisplayLayout_GroupByBox_PromptAppearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        _ugOverview_DisplayLayout_GroupByBox_PromptAppearance.BackColor2 = System.Drawing.SystemColors.Control
        _ugOverview_DisplayLayout_GroupByBox_PromptAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        _ugOverview_DisplayLayout_GroupByBox_PromptAppearance.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugOverview.DisplayLayout.GroupByBox.PromptAppearance = _ugOverview_DisplayLayout_GroupByBox_PromptAppearance
        Me.ugOverview.DisplayLayout.MaxColScrollRegions = 1
        Me.ugOverview.DisplayLayout.MaxRowScrollRegions = 1
        _ugOverview_DisplayLayout_Override_ActiveCellAppearance.BackColor = System.Drawing.SystemColors.Window
        _ugOverview_DisplayLayout_Override_ActiveCellAppearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugOverview.DisplayLayout.Override.ActiveCellAppearance = _ugOverview_DisplayLayout_Override_ActiveCellAppearance
        _ugOverview_DisplayLayout_Override_ActiveRowAppearance.BackColor = System.Drawing.SystemColors.Highlight
        _ugOverview_DisplayLayout_Override_ActiveRowAppearance.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.ugOverview.DisplayLayout.Override.ActiveRowAppearance = _ugOverview_DisplayLayout_Override_ActiveRowAppearance
        Me.ugOverview.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.ugOverview.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        _ugOverview_DisplayLayout_Override_CardAreaAppearance.BackColor = System.Drawing.SystemColors.Window
        Me.ugOverview.DisplayLayout.Override.CardAreaAppearance = _ugOverview_DisplayLayout_Override_CardAreaAppearance
        _ugOverview_DisplayLayout_Override_CellAppearance.BorderColor = System.Drawing.Color.Silver
        _ugOverview_DisplayLayout_Override_CellAppearance.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.ugOverview.DisplayLayout.Override.CellAppearance = _ugOverview_DisplayLayout_Override_CellAppearance
        Me.ugOverview.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.ugOverview.DisplayLayout.Override.CellPadding = 0
        _ugOverview_DisplayLayout_Override_GroupByRowAppearance.BackColor = System.Drawing.SystemColors.Control
        _ugOverview_DisplayLayout_Override_GroupByRowAppearance.BackColor2 = System.Drawing.SystemColors.ControlDark
        _ugOverview_DisplayLayout_Override_GroupByRowAppearance.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        _ugOverview_DisplayLayout_Override_GroupByRowAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        _ugOverview_DisplayLayout_Override_GroupByRowAppearance.BorderColor = System.Drawing.SystemColors.Window
        Me.ugOverview.DisplayLayout.Override.GroupByRowAppearance = _ugOverview_DisplayLayout_Override_GroupByRowAppearance
        TextAppearance4.TextHAlignAsString = "Left"
        Me.ugOverview.DisplayLayout.Override.HeaderAppearance = TextAppearance4
        Me.ugOverview.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.ugOverview.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        _ugOverview_DisplayLayout_Override_RowAppearance.BackColor = System.Drawing.SystemColors.Window
        _ugOverview_DisplayLayout_Override_RowAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ugOverview.DisplayLayout.Override.RowAppearance = _ugOverview_DisplayLayout_Override_RowAppearance
        Me.ugOverview.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        _ugOverview_DisplayLayout_Override_TemplateAddRowAppearance.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugOverview.DisplayLayout.Override.TemplateAddRowAppearance = _ugOverview_DisplayLayout_Override_TemplateAddRowAppearance
        Me.ugOverview.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugOverview.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugOverview.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.ugOverview.Location = New System.Drawing.Point(7, 86)
        Me.ugOverview.Name = "ugOverview"
        Me.ugOverview.Size = New System.Drawing.Size(741, 314)
        Me.ugOverview.TabIndex = 22
        Me.ugOverview.Text = "Overview Main"
        '
        'frmOmsetn2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(760, 443)
        Me.Controls.Add(Me.ugOverview)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.VelgPB)
        Me.Controls.Add(Me.LukkPB)
        Me.Controls.Add(Me.BottomPanel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(11, 30)
        Me.Name = "frmOmsetn2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Innbetalingsoversikt"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        CType(Me.ugOverview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents VelgPB As UI.General.OpusButton
    Public WithEvents LukkPB As UI.General.OpusButton
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents btnPrint As UI.General.OpusButton
    Friend WithEvents btnExcel As UI.General.OpusButton
    Friend WithEvents ugOverview As Infragistics.Win.UltraWinGrid.UltraGrid
#End Region
End Class
