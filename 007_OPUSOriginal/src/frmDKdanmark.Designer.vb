Partial Class frmDKdanmark
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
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
    Public WithEvents cmdSelect As OPUS.UI.General.OpusButton
	Public WithEvents cmdClose As OPUS.UI.General.OpusButton
    Public WithEvents cmdTransfer As OPUS.UI.General.OpusButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Public WithEvents cboDato As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cmdDelete As OPUS.UI.General.OpusButton
    Public WithEvents txtFileNumber As OPUS.UI.General.OpusTextBox
    Public WithEvents txtTotalAmount As OPUS.UI.General.OpusTextBox
    Public WithEvents txtRecords As OPUS.UI.General.OpusTextBox
    Public WithEvents txtEnddate As OPUS.UI.General.OpusTextBox
    Public WithEvents txtStartDate As OPUS.UI.General.OpusTextBox
    Public WithEvents cboTranfered As OPUS.UI.General.OpusComboBox
    Public WithEvents lblAmount As OPUS.UI.General.OpusLabel
    Public WithEvents lblRecords As OPUS.UI.General.OpusLabel
    Public WithEvents lblEnddate As OPUS.UI.General.OpusLabel
    Public WithEvents lblStartDate As OPUS.UI.General.OpusLabel
    Public WithEvents lblPakkenummer As OPUS.UI.General.OpusLabel
    Public WithEvents fraTransfered As OPUS.UI.General.OpusGroupBox
    Public WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents _optShow_0 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optShow_1 As OPUS.UI.General.OpusRadioButton
    Public WithEvents cmdChange As OPUS.UI.General.OpusButton
    Public WithEvents cboDato0 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents cboDato1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents lblLastNo As OPUS.UI.General.OpusLabel
    Public WithEvents lblLastNoData As OPUS.UI.General.OpusLabel
    Public WithEvents fraDKdanmark As OPUS.UI.General.OpusGroupBox
    Public WithEvents optShow As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDKdanmark))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSelect = New OPUS.UI.General.OpusButton
        Me.cmdClose = New OPUS.UI.General.OpusButton
        Me.cmdTransfer = New OPUS.UI.General.OpusButton
        Me.fraTransfered = New OPUS.UI.General.OpusGroupBox
        Me.cmdDelete = New OPUS.UI.General.OpusButton
        Me.txtFileNumber = New OPUS.UI.General.OpusTextBox
        Me.txtTotalAmount = New OPUS.UI.General.OpusTextBox
        Me.txtRecords = New OPUS.UI.General.OpusTextBox
        Me.txtEnddate = New OPUS.UI.General.OpusTextBox
        Me.txtStartDate = New OPUS.UI.General.OpusTextBox
        Me.cboTranfered = New OPUS.UI.General.OpusComboBox
        Me.lblAmount = New OPUS.UI.General.OpusLabel
        Me.lblRecords = New OPUS.UI.General.OpusLabel
        Me.lblEnddate = New OPUS.UI.General.OpusLabel
        Me.lblStartDate = New OPUS.UI.General.OpusLabel
        Me.lblPakkenummer = New OPUS.UI.General.OpusLabel
        Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.fraDKdanmark = New OPUS.UI.General.OpusGroupBox
        Me._optShow_0 = New OPUS.UI.General.OpusRadioButton
        Me._optShow_1 = New OPUS.UI.General.OpusRadioButton
        Me.cmdChange = New OPUS.UI.General.OpusButton
        Me.cboDato0 = New OPUS.UI.General.OpusDateTimePicker
        Me.cboDato1 = New OPUS.UI.General.OpusDateTimePicker
        Me.lblLastNo = New OPUS.UI.General.OpusLabel
        Me.lblLastNoData = New OPUS.UI.General.OpusLabel
        Me.optShow = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraTransfered.SuspendLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraDKdanmark.SuspendLayout()
        CType(Me.optShow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSelect
        '
        Me.cmdSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelect.BackColor = System.Drawing.Color.Transparent
        Me.cmdSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelect.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdSelect, CType(0, OPUS.Main.Entity))
        Me.cmdSelect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelect.Location = New System.Drawing.Point(508, 395)
        Me.cmdSelect.Name = "cmdSelect"
        Me.PermissionProvider.SetPermission(Me.cmdSelect, CType(0, OPUS.Main.Permission))
        Me.cmdSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelect.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelect.TabIndex = 15
        Me.cmdSelect.Text = "&Velg"
        Me.cmdSelect.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdClose, CType(0, OPUS.Main.Entity))
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(588, 395)
        Me.cmdClose.Name = "cmdClose"
        Me.PermissionProvider.SetPermission(Me.cmdClose, CType(0, OPUS.Main.Permission))
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdTransfer
        '
        Me.cmdTransfer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTransfer.BackColor = System.Drawing.Color.Transparent
        Me.cmdTransfer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTransfer.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdTransfer, CType(0, OPUS.Main.Entity))
        Me.cmdTransfer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTransfer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTransfer.Location = New System.Drawing.Point(4, 395)
        Me.cmdTransfer.Name = "cmdTransfer"
        Me.PermissionProvider.SetPermission(Me.cmdTransfer, CType(0, OPUS.Main.Permission))
        Me.cmdTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTransfer.Size = New System.Drawing.Size(75, 23)
        Me.cmdTransfer.TabIndex = 13
        Me.cmdTransfer.Text = "Overfør"
        Me.cmdTransfer.UseVisualStyleBackColor = False
        '
        'fraTransfered
        '
        Me.fraTransfered.Controls.Add(Me.cmdDelete)
        Me.fraTransfered.Controls.Add(Me.txtFileNumber)
        Me.fraTransfered.Controls.Add(Me.txtTotalAmount)
        Me.fraTransfered.Controls.Add(Me.txtRecords)
        Me.fraTransfered.Controls.Add(Me.txtEnddate)
        Me.fraTransfered.Controls.Add(Me.txtStartDate)
        Me.fraTransfered.Controls.Add(Me.cboTranfered)
        Me.fraTransfered.Controls.Add(Me.lblAmount)
        Me.fraTransfered.Controls.Add(Me.lblRecords)
        Me.fraTransfered.Controls.Add(Me.lblEnddate)
        Me.fraTransfered.Controls.Add(Me.lblStartDate)
        Me.fraTransfered.Controls.Add(Me.lblPakkenummer)
        Me.fraTransfered.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraTransfered.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTransfered.Location = New System.Drawing.Point(360, 4)
        Me.fraTransfered.Name = "fraTransfered"
        Me.fraTransfered.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTransfered.Size = New System.Drawing.Size(305, 89)
        Me.fraTransfered.TabIndex = 2
        Me.fraTransfered.TabStop = False
        Me.fraTransfered.Text = "Overførte"
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdDelete, CType(0, OPUS.Main.Entity))
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(12, 61)
        Me.cmdDelete.Name = "cmdDelete"
        Me.PermissionProvider.SetPermission(Me.cmdDelete, CType(0, OPUS.Main.Permission))
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 17
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = False
        Me.cmdDelete.Visible = False
        '
        'txtFileNumber
        '
        Me.txtFileNumber.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtFileNumber, True)
        Me.txtFileNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtFileNumber, OPUS.UI.General.FieldType.Str)
        Me.txtFileNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileNumber.Location = New System.Drawing.Point(96, 63)
        Me.txtFileNumber.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtFileNumber, 0)
        Me.ErrorProvider.SetMinSize(Me.txtFileNumber, 0)
        Me.txtFileNumber.Name = "txtFileNumber"
        Me.txtFileNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileNumber.Size = New System.Drawing.Size(45, 20)
        Me.txtFileNumber.TabIndex = 16
        Me.txtFileNumber.Visible = False
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtTotalAmount, True)
        Me.txtTotalAmount.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtTotalAmount, OPUS.UI.General.FieldType.Str)
        Me.txtTotalAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalAmount.Location = New System.Drawing.Point(232, 63)
        Me.txtTotalAmount.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtTotalAmount, 0)
        Me.ErrorProvider.SetMinSize(Me.txtTotalAmount, 0)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.ReadOnly = True
        Me.txtTotalAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalAmount.Size = New System.Drawing.Size(65, 20)
        Me.txtTotalAmount.TabIndex = 7
        '
        'txtRecords
        '
        Me.txtRecords.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtRecords, True)
        Me.txtRecords.BackColor = System.Drawing.SystemColors.Control
        Me.txtRecords.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtRecords, OPUS.UI.General.FieldType.Str)
        Me.txtRecords.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecords.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRecords.Location = New System.Drawing.Point(164, 63)
        Me.txtRecords.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtRecords, 0)
        Me.ErrorProvider.SetMinSize(Me.txtRecords, 0)
        Me.txtRecords.Name = "txtRecords"
        Me.txtRecords.ReadOnly = True
        Me.txtRecords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRecords.Size = New System.Drawing.Size(65, 20)
        Me.txtRecords.TabIndex = 6
        '
        'txtEnddate
        '
        Me.txtEnddate.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtEnddate, True)
        Me.txtEnddate.BackColor = System.Drawing.SystemColors.Control
        Me.txtEnddate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtEnddate, OPUS.UI.General.FieldType.Str)
        Me.txtEnddate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnddate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEnddate.Location = New System.Drawing.Point(232, 28)
        Me.txtEnddate.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtEnddate, 0)
        Me.ErrorProvider.SetMinSize(Me.txtEnddate, 0)
        Me.txtEnddate.Name = "txtEnddate"
        Me.txtEnddate.ReadOnly = True
        Me.txtEnddate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEnddate.Size = New System.Drawing.Size(65, 20)
        Me.txtEnddate.TabIndex = 5
        '
        'txtStartDate
        '
        Me.txtStartDate.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtStartDate, True)
        Me.txtStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.txtStartDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtStartDate, OPUS.UI.General.FieldType.Str)
        Me.txtStartDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStartDate.Location = New System.Drawing.Point(164, 28)
        Me.txtStartDate.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtStartDate, 0)
        Me.ErrorProvider.SetMinSize(Me.txtStartDate, 0)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.ReadOnly = True
        Me.txtStartDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStartDate.Size = New System.Drawing.Size(65, 20)
        Me.txtStartDate.TabIndex = 4
        '
        'cboTranfered
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboTranfered, True)
        Me.cboTranfered.BackColor = System.Drawing.SystemColors.Window
        Me.cboTranfered.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.cboTranfered, OPUS.UI.General.FieldType.Str)
        Me.cboTranfered.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTranfered.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTranfered.Location = New System.Drawing.Point(8, 28)
        Me.ErrorProvider.SetMaxSize(Me.cboTranfered, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTranfered, 0)
        Me.cboTranfered.Name = "cboTranfered"
        Me.cboTranfered.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTranfered.Size = New System.Drawing.Size(149, 22)
        Me.cboTranfered.TabIndex = 3
        '
        'lblAmount
        '
        Me.lblAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAmount.Location = New System.Drawing.Point(232, 51)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmount.Size = New System.Drawing.Size(65, 13)
        Me.lblAmount.TabIndex = 12
        Me.lblAmount.Text = "Totalbeløb"
        '
        'lblRecords
        '
        Me.lblRecords.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecords.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecords.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecords.Location = New System.Drawing.Point(164, 51)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecords.Size = New System.Drawing.Size(65, 13)
        Me.lblRecords.TabIndex = 11
        Me.lblRecords.Text = "Antal poster"
        '
        'lblEnddate
        '
        Me.lblEnddate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEnddate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnddate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEnddate.Location = New System.Drawing.Point(232, 16)
        Me.lblEnddate.Name = "lblEnddate"
        Me.lblEnddate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnddate.Size = New System.Drawing.Size(57, 13)
        Me.lblEnddate.TabIndex = 10
        Me.lblEnddate.Text = "Til"
        '
        'lblStartDate
        '
        Me.lblStartDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStartDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartDate.Location = New System.Drawing.Point(164, 16)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStartDate.Size = New System.Drawing.Size(65, 13)
        Me.lblStartDate.TabIndex = 9
        Me.lblStartDate.Text = "Fra"
        '
        'lblPakkenummer
        '
        Me.lblPakkenummer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPakkenummer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPakkenummer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPakkenummer.Location = New System.Drawing.Point(8, 16)
        Me.lblPakkenummer.Name = "lblPakkenummer"
        Me.lblPakkenummer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPakkenummer.Size = New System.Drawing.Size(129, 13)
        Me.lblPakkenummer.TabIndex = 8
        Me.lblPakkenummer.Text = "Pakkenummer/Dato"
        '
        'TDBGrid
        '
        Me.TDBGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
        Me.TDBGrid.Location = New System.Drawing.Point(4, 96)
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid.PreviewInfo.ZoomFactor = 75
        Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid.Size = New System.Drawing.Size(661, 293)
        Me.TDBGrid.TabIndex = 1
        Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
        '
        'fraDKdanmark
        '
        Me.fraDKdanmark.Controls.Add(Me._optShow_0)
        Me.fraDKdanmark.Controls.Add(Me._optShow_1)
        Me.fraDKdanmark.Controls.Add(Me.cmdChange)
        Me.fraDKdanmark.Controls.Add(Me.cboDato0)
        Me.fraDKdanmark.Controls.Add(Me.cboDato1)
        Me.fraDKdanmark.Controls.Add(Me.lblLastNo)
        Me.fraDKdanmark.Controls.Add(Me.lblLastNoData)
        Me.fraDKdanmark.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDKdanmark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDKdanmark.Location = New System.Drawing.Point(4, 4)
        Me.fraDKdanmark.Name = "fraDKdanmark"
        Me.fraDKdanmark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDKdanmark.Size = New System.Drawing.Size(353, 89)
        Me.fraDKdanmark.TabIndex = 0
        Me.fraDKdanmark.TabStop = False
        Me.fraDKdanmark.Text = "Udvalg"
        '
        '_optShow_0
        '
        Me._optShow_0.BackColor = System.Drawing.Color.Transparent
        Me._optShow_0.Checked = True
        Me._optShow_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optShow_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optShow_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optShow.SetIndex(Me._optShow_0, CType(0, Short))
        Me._optShow_0.Location = New System.Drawing.Point(8, 20)
        Me._optShow_0.Name = "_optShow_0"
        Me._optShow_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optShow_0.Size = New System.Drawing.Size(129, 17)
        Me._optShow_0.TabIndex = 20
        Me._optShow_0.TabStop = True
        Me._optShow_0.Text = "Vis ikke overførte "
        Me._optShow_0.UseVisualStyleBackColor = False
        '
        '_optShow_1
        '
        Me._optShow_1.BackColor = System.Drawing.Color.Transparent
        Me._optShow_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optShow_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optShow_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optShow.SetIndex(Me._optShow_1, CType(1, Short))
        Me._optShow_1.Location = New System.Drawing.Point(8, 38)
        Me._optShow_1.Name = "_optShow_1"
        Me._optShow_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optShow_1.Size = New System.Drawing.Size(121, 17)
        Me._optShow_1.TabIndex = 19
        Me._optShow_1.TabStop = True
        Me._optShow_1.Text = "Vis overførte "
        Me._optShow_1.UseVisualStyleBackColor = False
        '
        'cmdChange
        '
        Me.cmdChange.BackColor = System.Drawing.Color.Transparent
        Me.cmdChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChange.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdChange, CType(0, OPUS.Main.Entity))
        Me.cmdChange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChange.Location = New System.Drawing.Point(212, 62)
        Me.cmdChange.Name = "cmdChange"
        Me.PermissionProvider.SetPermission(Me.cmdChange, CType(0, OPUS.Main.Permission))
        Me.cmdChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChange.Size = New System.Drawing.Size(129, 23)
        Me.cmdChange.TabIndex = 18
        Me.cmdChange.Text = "Ændre pakkenummer"
        Me.cmdChange.UseVisualStyleBackColor = False
        '
        'cboDato0
        '
        Me.cboDato0.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato0.Location = New System.Drawing.Point(144, 38)
        Me.cboDato0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato0.Name = "cboDato0"
        Me.cboDato0.ShowUpDown = False
        Me.cboDato0.Size = New System.Drawing.Size(88, 20)
        Me.cboDato0.TabIndex = 21
        '
        'cboDato1
        '
        Me.cboDato1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato1.Location = New System.Drawing.Point(244, 38)
        Me.cboDato1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato1.Name = "cboDato1"
        Me.cboDato1.ShowUpDown = False
        Me.cboDato1.Size = New System.Drawing.Size(88, 20)
        Me.cboDato1.TabIndex = 22
        '
        'lblLastNo
        '
        Me.lblLastNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLastNo.Location = New System.Drawing.Point(12, 63)
        Me.lblLastNo.Name = "lblLastNo"
        Me.lblLastNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastNo.Size = New System.Drawing.Size(129, 21)
        Me.lblLastNo.TabIndex = 24
        Me.lblLastNo.Text = "Senaste pakkenummer:"
        '
        'lblLastNoData
        '
        Me.lblLastNoData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastNoData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastNoData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastNoData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLastNoData.Location = New System.Drawing.Point(144, 63)
        Me.lblLastNoData.Name = "lblLastNoData"
        Me.lblLastNoData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastNoData.Size = New System.Drawing.Size(65, 21)
        Me.lblLastNoData.TabIndex = 23
        Me.lblLastNoData.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmDKdanmark
        '
        Me.AcceptButton = Me.cmdSelect
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(669, 423)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdTransfer)
        Me.Controls.Add(Me.fraTransfered)
        Me.Controls.Add(Me.TDBGrid)
        Me.Controls.Add(Me.fraDKdanmark)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmDKdanmark"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = """danmark"""
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraTransfered.ResumeLayout(False)
        Me.fraTransfered.PerformLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraDKdanmark.ResumeLayout(False)
        CType(Me.optShow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
