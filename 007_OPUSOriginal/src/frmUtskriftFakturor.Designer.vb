<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUtskriftFakturor
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents cmdPrintList As OPUS.UI.General.OpusButton
    Public WithEvents _optShow_0 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optShow_1 As OPUS.UI.General.OpusRadioButton
    Public WithEvents fraShow As OPUS.UI.General.OpusGroupBox
    Public WithEvents chkSSN As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkHideExportedInvoices As OPUS.UI.General.OpusCheckBox
    Public WithEvents txtSumRemain As OPUS.UI.General.OpusTextBox
    Public WithEvents txtSumAmount As OPUS.UI.General.OpusTextBox
    Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Public WithEvents DV As System.Windows.Forms.DataGridView
    Friend WithEvents mnuGrid As OPUS.UI.General.OpusContextMenu
    Friend WithEvents mnuSelectPatient As OPUS.UI.General.OpusMenuItem
    Friend WithEvents mnuChangeDueDate As OPUS.UI.General.OpusMenuItem
    Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
    Public WithEvents cmdChoose As OPUS.UI.General.OpusButton
    Public WithEvents cboYear As OPUS.UI.General.OpusComboBox
    Public WithEvents _optDueDate_0 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optDueDate_1 As OPUS.UI.General.OpusRadioButton
    Public WithEvents cboDate1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboDate2 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents lblDate2 As OPUS.UI.General.OpusLabel
    Public WithEvents lblDate1 As OPUS.UI.General.OpusLabel
    Public WithEvents fraDate As OPUS.UI.General.OpusGroupBox
    Public WithEvents optNotPayed As OPUS.UI.General.OpusRadioButton
    Public WithEvents optPayed As OPUS.UI.General.OpusRadioButton
    Public WithEvents cboInvoice As OPUS.UI.General.OpusComboBox
    Public WithEvents fraType As OPUS.UI.General.OpusGroupBox
    Public WithEvents lblSumRemain As OPUS.UI.General.OpusLabel
    Public WithEvents lblSumAmount As OPUS.UI.General.OpusLabel
    Public WithEvents optDueDate As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optShow As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUtskriftFakturor))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdPrintList = New OPUS.UI.General.OpusButton()
        Me.fraShow = New OPUS.UI.General.OpusGroupBox()
        Me._optShow_0 = New OPUS.UI.General.OpusRadioButton()
        Me._optShow_1 = New OPUS.UI.General.OpusRadioButton()
        Me.chkSSN = New OPUS.UI.General.OpusCheckBox()
        Me.chkHideExportedInvoices = New OPUS.UI.General.OpusCheckBox()
        Me.txtSumRemain = New OPUS.UI.General.OpusTextBox()
        Me.txtSumAmount = New OPUS.UI.General.OpusTextBox()
        Me.cmdCancel = New OPUS.UI.General.OpusButton()
        Me.DV = New System.Windows.Forms.DataGridView()
        Me.cmdPrint = New OPUS.UI.General.OpusButton()
        Me.cmdChoose = New OPUS.UI.General.OpusButton()
        Me.fraDate = New OPUS.UI.General.OpusGroupBox()
        Me.cboYear = New OPUS.UI.General.OpusComboBox()
        Me._optDueDate_0 = New OPUS.UI.General.OpusRadioButton()
        Me._optDueDate_1 = New OPUS.UI.General.OpusRadioButton()
        Me.cboDate1 = New OPUS.UI.General.OpusDateTimePicker()
        Me.cboDate2 = New OPUS.UI.General.OpusDateTimePicker()
        Me.lblDate2 = New OPUS.UI.General.OpusLabel()
        Me.lblDate1 = New OPUS.UI.General.OpusLabel()
        Me.fraType = New OPUS.UI.General.OpusGroupBox()
        Me.optNotPayed = New OPUS.UI.General.OpusRadioButton()
        Me.optPayed = New OPUS.UI.General.OpusRadioButton()
        Me.cboInvoice = New OPUS.UI.General.OpusComboBox()
        Me.lblSumRemain = New OPUS.UI.General.OpusLabel()
        Me.lblSumAmount = New OPUS.UI.General.OpusLabel()
        Me.optDueDate = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optShow = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.cmdInvoiceExport = New OPUS.UI.General.OpusButton()
        Me.mnuGrid = New OPUS.UI.General.OpusContextMenu()
        Me.mnuSelectPatient = New OPUS.UI.General.OpusMenuItem()
        Me.mnuChangeDueDate = New OPUS.UI.General.OpusMenuItem()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraShow.SuspendLayout()
        CType(Me.DV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraDate.SuspendLayout()
        Me.fraType.SuspendLayout()
        CType(Me.optDueDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optShow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdPrintList
        '
        Me.cmdPrintList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrintList.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrintList.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintList.DockingControl = Nothing
        Me.cmdPrintList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrintList.Location = New System.Drawing.Point(600, 392)
        Me.cmdPrintList.Name = "cmdPrintList"
        Me.cmdPrintList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintList.Size = New System.Drawing.Size(99, 25)
        Me.cmdPrintList.TabIndex = 24
        Me.cmdPrintList.Text = "&Skriv ut listen"
        Me.cmdPrintList.UseVisualStyleBackColor = False
        '
        'fraShow
        '
        Me.fraShow.Controls.Add(Me._optShow_0)
        Me.fraShow.Controls.Add(Me._optShow_1)
        Me.fraShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraShow.Location = New System.Drawing.Point(8, 8)
        Me.fraShow.Name = "fraShow"
        Me.fraShow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraShow.Size = New System.Drawing.Size(129, 81)
        Me.fraShow.TabIndex = 15
        Me.fraShow.TabStop = False
        Me.fraShow.Text = "Visa"
        '
        '_optShow_0
        '
        Me._optShow_0.BackColor = System.Drawing.Color.Transparent
        Me._optShow_0.Checked = True
        Me._optShow_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optShow_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optShow.SetIndex(Me._optShow_0, CType(0, Short))
        Me._optShow_0.Location = New System.Drawing.Point(8, 19)
        Me._optShow_0.Name = "_optShow_0"
        Me._optShow_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optShow_0.Size = New System.Drawing.Size(113, 17)
        Me._optShow_0.TabIndex = 17
        Me._optShow_0.TabStop = True
        Me._optShow_0.Text = "Per faktura"
        Me._optShow_0.UseVisualStyleBackColor = False
        '
        '_optShow_1
        '
        Me._optShow_1.BackColor = System.Drawing.Color.Transparent
        Me._optShow_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optShow_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optShow.SetIndex(Me._optShow_1, CType(1, Short))
        Me._optShow_1.Location = New System.Drawing.Point(8, 34)
        Me._optShow_1.Name = "_optShow_1"
        Me._optShow_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optShow_1.Size = New System.Drawing.Size(113, 32)
        Me._optShow_1.TabIndex = 16
        Me._optShow_1.TabStop = True
        Me._optShow_1.Text = "Summerat per månad (obetalda)"
        Me._optShow_1.UseVisualStyleBackColor = False
        '
        'chkSSN
        '
        Me.chkSSN.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSSN.DockingControl = Nothing
        Me.chkSSN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSSN.Location = New System.Drawing.Point(8, 340)
        Me.chkSSN.Name = "chkSSN"
        Me.chkSSN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSSN.Size = New System.Drawing.Size(117, 16)
        Me.chkSSN.TabIndex = 14
        Me.chkSSN.Text = "Pers nr på faktura"
        Me.chkSSN.Visible = False
        '
        'chkHideExportedInvoices
        '
        Me.chkHideExportedInvoices.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkHideExportedInvoices.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHideExportedInvoices.DockingControl = Nothing
        Me.chkHideExportedInvoices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHideExportedInvoices.Location = New System.Drawing.Point(8, 400)
        Me.chkHideExportedInvoices.Name = "chkHideExportedInvoices"
        Me.chkHideExportedInvoices.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHideExportedInvoices.Size = New System.Drawing.Size(240, 20)
        Me.chkHideExportedInvoices.TabIndex = 26
        Me.chkHideExportedInvoices.Text = "Hide exported invoices"
        Me.chkHideExportedInvoices.Visible = False
        '
        'txtSumRemain
        '
        Me.txtSumRemain.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSumRemain, True)
        Me.txtSumRemain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumRemain.BackColor = System.Drawing.SystemColors.Window
        Me.txtSumRemain.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSumRemain, OPUS.UI.General.FieldType.ftCharacter)
        Me.txtSumRemain.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSumRemain.Location = New System.Drawing.Point(712, 360)
        Me.txtSumRemain.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtSumRemain, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSumRemain, 0)
        Me.txtSumRemain.Name = "txtSumRemain"
        Me.txtSumRemain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSumRemain.Size = New System.Drawing.Size(84, 20)
        Me.txtSumRemain.TabIndex = 13
        Me.txtSumRemain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSumAmount
        '
        Me.txtSumAmount.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSumAmount, True)
        Me.txtSumAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSumAmount.BackColor = System.Drawing.SystemColors.Window
        Me.txtSumAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSumAmount, OPUS.UI.General.FieldType.ftCharacter)
        Me.txtSumAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSumAmount.Location = New System.Drawing.Point(712, 336)
        Me.txtSumAmount.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtSumAmount, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSumAmount, 0)
        Me.txtSumAmount.Name = "txtSumAmount"
        Me.txtSumAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSumAmount.Size = New System.Drawing.Size(84, 20)
        Me.txtSumAmount.TabIndex = 11
        Me.txtSumAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(704, 392)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "&Lukk"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'DV
        '
        Me.DV.AllowUserToAddRows = False
        Me.DV.AllowUserToDeleteRows = False
        Me.DV.AllowUserToResizeRows = False
        Me.DV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DV.ColumnHeadersHeight = 22
        Me.DV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DV.Location = New System.Drawing.Point(5, 104)
        Me.DV.Name = "DV"
        Me.DV.ReadOnly = True
        Me.DV.RowHeadersWidth = 18
        Me.DV.RowTemplate.Height = 18
        Me.DV.RowTemplate.ReadOnly = True
        Me.DV.Size = New System.Drawing.Size(794, 225)
        Me.DV.TabIndex = 5
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(432, 392)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(163, 25)
        Me.cmdPrint.TabIndex = 7
        Me.cmdPrint.Text = "Skriv ut valgte linjer"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdChoose
        '
        Me.cmdChoose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChoose.BackColor = System.Drawing.Color.Transparent
        Me.cmdChoose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChoose.DockingControl = Nothing
        Me.cmdChoose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChoose.Location = New System.Drawing.Point(344, 392)
        Me.cmdChoose.Name = "cmdChoose"
        Me.cmdChoose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChoose.Size = New System.Drawing.Size(84, 25)
        Me.cmdChoose.TabIndex = 6
        Me.cmdChoose.Text = "&Hent utvalg"
        Me.cmdChoose.UseVisualStyleBackColor = False
        '
        'fraDate
        '
        Me.fraDate.Controls.Add(Me.cboYear)
        Me.fraDate.Controls.Add(Me._optDueDate_0)
        Me.fraDate.Controls.Add(Me._optDueDate_1)
        Me.fraDate.Controls.Add(Me.cboDate1)
        Me.fraDate.Controls.Add(Me.cboDate2)
        Me.fraDate.Controls.Add(Me.lblDate2)
        Me.fraDate.Controls.Add(Me.lblDate1)
        Me.fraDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDate.Location = New System.Drawing.Point(328, 8)
        Me.fraDate.Name = "fraDate"
        Me.fraDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDate.Size = New System.Drawing.Size(257, 81)
        Me.fraDate.TabIndex = 1
        Me.fraDate.TabStop = False
        Me.fraDate.Text = "Forfallsdato"
        '
        'cboYear
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboYear, True)
        Me.cboYear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboYear.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.cboYear, OPUS.UI.General.FieldType.ftCharacter)
        Me.cboYear.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboYear.IntegralHeight = False
        Me.cboYear.Location = New System.Drawing.Point(135, 56)
        Me.ErrorProvider.SetMaxSize(Me.cboYear, 0)
        Me.ErrorProvider.SetMinSize(Me.cboYear, 0)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboYear.Size = New System.Drawing.Size(57, 21)
        Me.cboYear.TabIndex = 23
        Me.cboYear.Text = "Combo1"
        '
        '_optDueDate_0
        '
        Me._optDueDate_0.BackColor = System.Drawing.Color.Transparent
        Me._optDueDate_0.Checked = True
        Me._optDueDate_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDueDate_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDueDate.SetIndex(Me._optDueDate_0, CType(0, Short))
        Me._optDueDate_0.Location = New System.Drawing.Point(8, 16)
        Me._optDueDate_0.Name = "_optDueDate_0"
        Me._optDueDate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDueDate_0.Size = New System.Drawing.Size(68, 16)
        Me._optDueDate_0.TabIndex = 22
        Me._optDueDate_0.TabStop = True
        Me._optDueDate_0.Text = "Period"
        Me._optDueDate_0.UseVisualStyleBackColor = False
        '
        '_optDueDate_1
        '
        Me._optDueDate_1.BackColor = System.Drawing.Color.Transparent
        Me._optDueDate_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDueDate_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDueDate.SetIndex(Me._optDueDate_1, CType(1, Short))
        Me._optDueDate_1.Location = New System.Drawing.Point(8, 56)
        Me._optDueDate_1.Name = "_optDueDate_1"
        Me._optDueDate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDueDate_1.Size = New System.Drawing.Size(60, 16)
        Me._optDueDate_1.TabIndex = 21
        Me._optDueDate_1.TabStop = True
        Me._optDueDate_1.Text = "År"
        Me._optDueDate_1.UseVisualStyleBackColor = False
        '
        'cboDate1
        '
        Me.cboDate1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDate1.Location = New System.Drawing.Point(135, 10)
        Me.cboDate1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDate1.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.cboDate1.Name = "cboDate1"
        Me.cboDate1.Size = New System.Drawing.Size(85, 20)
        Me.cboDate1.TabIndex = 2
        '
        'cboDate2
        '
        Me.cboDate2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDate2.Location = New System.Drawing.Point(135, 32)
        Me.cboDate2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDate2.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.cboDate2.Name = "cboDate2"
        Me.cboDate2.Size = New System.Drawing.Size(85, 20)
        Me.cboDate2.TabIndex = 2
        '
        'lblDate2
        '
        Me.lblDate2.BorderColor = System.Drawing.Color.Black
        Me.lblDate2.BorderWidth = 1
        Me.lblDate2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate2.Location = New System.Drawing.Point(80, 35)
        Me.lblDate2.Name = "lblDate2"
        Me.lblDate2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate2.Size = New System.Drawing.Size(57, 17)
        Me.lblDate2.TabIndex = 5
        Me.lblDate2.Text = "T o m:"
        '
        'lblDate1
        '
        Me.lblDate1.BorderColor = System.Drawing.Color.Black
        Me.lblDate1.BorderWidth = 1
        Me.lblDate1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate1.Location = New System.Drawing.Point(80, 16)
        Me.lblDate1.Name = "lblDate1"
        Me.lblDate1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate1.Size = New System.Drawing.Size(49, 17)
        Me.lblDate1.TabIndex = 4
        Me.lblDate1.Text = "Fr o m:"
        '
        'fraType
        '
        Me.fraType.Controls.Add(Me.optNotPayed)
        Me.fraType.Controls.Add(Me.optPayed)
        Me.fraType.Controls.Add(Me.cboInvoice)
        Me.fraType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraType.Location = New System.Drawing.Point(144, 8)
        Me.fraType.Name = "fraType"
        Me.fraType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraType.Size = New System.Drawing.Size(177, 81)
        Me.fraType.TabIndex = 0
        Me.fraType.TabStop = False
        Me.fraType.Text = "Faktura"
        '
        'optNotPayed
        '
        Me.optNotPayed.BackColor = System.Drawing.Color.Transparent
        Me.optNotPayed.Checked = True
        Me.optNotPayed.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNotPayed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNotPayed.Location = New System.Drawing.Point(8, 16)
        Me.optNotPayed.Name = "optNotPayed"
        Me.optNotPayed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNotPayed.Size = New System.Drawing.Size(100, 16)
        Me.optNotPayed.TabIndex = 20
        Me.optNotPayed.TabStop = True
        Me.optNotPayed.Text = "Ubetalte"
        Me.optNotPayed.UseVisualStyleBackColor = False
        '
        'optPayed
        '
        Me.optPayed.BackColor = System.Drawing.Color.Transparent
        Me.optPayed.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPayed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPayed.Location = New System.Drawing.Point(8, 32)
        Me.optPayed.Name = "optPayed"
        Me.optPayed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPayed.Size = New System.Drawing.Size(100, 16)
        Me.optPayed.TabIndex = 19
        Me.optPayed.TabStop = True
        Me.optPayed.Text = "Betalte"
        Me.optPayed.UseVisualStyleBackColor = False
        '
        'cboInvoice
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboInvoice, True)
        Me.cboInvoice.BackColor = System.Drawing.SystemColors.Window
        Me.cboInvoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboInvoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboInvoice, OPUS.UI.General.FieldType.ftCharacter)
        Me.cboInvoice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboInvoice.IntegralHeight = False
        Me.cboInvoice.Location = New System.Drawing.Point(8, 48)
        Me.ErrorProvider.SetMaxSize(Me.cboInvoice, 0)
        Me.ErrorProvider.SetMinSize(Me.cboInvoice, 0)
        Me.cboInvoice.Name = "cboInvoice"
        Me.cboInvoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboInvoice.Size = New System.Drawing.Size(161, 21)
        Me.cboInvoice.TabIndex = 18
        '
        'lblSumRemain
        '
        Me.lblSumRemain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSumRemain.BorderColor = System.Drawing.Color.Black
        Me.lblSumRemain.BorderWidth = 1
        Me.lblSumRemain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSumRemain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSumRemain.Location = New System.Drawing.Point(592, 360)
        Me.lblSumRemain.Name = "lblSumRemain"
        Me.lblSumRemain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSumRemain.Size = New System.Drawing.Size(117, 17)
        Me.lblSumRemain.TabIndex = 12
        Me.lblSumRemain.Text = "Sum restbeløp:"
        '
        'lblSumAmount
        '
        Me.lblSumAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSumAmount.BorderColor = System.Drawing.Color.Black
        Me.lblSumAmount.BorderWidth = 1
        Me.lblSumAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSumAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSumAmount.Location = New System.Drawing.Point(592, 336)
        Me.lblSumAmount.Name = "lblSumAmount"
        Me.lblSumAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSumAmount.Size = New System.Drawing.Size(117, 17)
        Me.lblSumAmount.TabIndex = 10
        Me.lblSumAmount.Text = "Sum fakturabeløp:"
        '
        'cmdInvoiceExport
        '
        Me.cmdInvoiceExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInvoiceExport.BackColor = System.Drawing.Color.Transparent
        Me.cmdInvoiceExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInvoiceExport.DockingControl = Nothing
        Me.cmdInvoiceExport.Enabled = False
        Me.cmdInvoiceExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInvoiceExport.Location = New System.Drawing.Point(234, 392)
        Me.cmdInvoiceExport.Name = "cmdInvoiceExport"
        Me.cmdInvoiceExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInvoiceExport.Size = New System.Drawing.Size(104, 25)
        Me.cmdInvoiceExport.TabIndex = 25
        Me.cmdInvoiceExport.Text = "Invoice export"
        Me.cmdInvoiceExport.UseVisualStyleBackColor = False
        Me.cmdInvoiceExport.Visible = False
        '
        'mnuGrid
        '
        Me.mnuGrid.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSelectPatient, Me.mnuChangeDueDate})
        '
        'mnuSelectPatient
        '
        Me.mnuSelectPatient.Index = 0
        Me.mnuSelectPatient.ItemData = 0
        Me.mnuSelectPatient.Parent = Nothing
        Me.mnuSelectPatient.Text = "Select patient"
        '
        'mnuChangeDueDate
        '
        Me.mnuChangeDueDate.Index = 1
        Me.mnuChangeDueDate.ItemData = 0
        Me.mnuChangeDueDate.Parent = Nothing
        Me.mnuChangeDueDate.Text = "Change due date"
        '
        'frmUtskriftFakturor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(804, 420)
        Me.Controls.Add(Me.cmdInvoiceExport)
        Me.Controls.Add(Me.cmdPrintList)
        Me.Controls.Add(Me.fraShow)
        Me.Controls.Add(Me.chkSSN)
        Me.Controls.Add(Me.chkHideExportedInvoices)
        Me.Controls.Add(Me.txtSumRemain)
        Me.Controls.Add(Me.txtSumAmount)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.DV)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdChoose)
        Me.Controls.Add(Me.fraDate)
        Me.Controls.Add(Me.fraType)
        Me.Controls.Add(Me.lblSumRemain)
        Me.Controls.Add(Me.lblSumAmount)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmUtskriftFakturor"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Utskrift fakturaer"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraShow.ResumeLayout(False)
        CType(Me.DV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraDate.ResumeLayout(False)
        Me.fraType.ResumeLayout(False)
        CType(Me.optDueDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optShow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdInvoiceExport As OPUS.UI.General.OpusButton
End Class
