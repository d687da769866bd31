<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IcelandChangeReimbursementForm
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public WithEvents fraJr As OPUS.UI.General.OpusGroupBox
    Public WithEvents lblRegisteredDate As OPUS.UI.General.OpusLabel
    Public WithEvents lblJournalRowText As OPUS.UI.General.OpusLabel
    Public WithEvents labelJournalDate As OPUS.UI.General.OpusLabel
    Public WithEvents groupBoxAmount As OPUS.UI.General.OpusGroupBox
    Public WithEvents lstHon As System.Windows.Forms.ListBox
    Public WithEvents lblTimetakst As OPUS.UI.General.OpusLabel
    Friend WithEvents PanelPriceType As System.Windows.Forms.Panel
    Public WithEvents optPriceType0 As System.Windows.Forms.RadioButton
    Public WithEvents optPriceType1 As System.Windows.Forms.RadioButton
    Public WithEvents lblPriceType1 As System.Windows.Forms.Label
    Public WithEvents optPriceType2 As System.Windows.Forms.RadioButton
    Public WithEvents lblPriceType2 As System.Windows.Forms.Label
    Public WithEvents optPriceType3 As System.Windows.Forms.RadioButton
    Public WithEvents lblPriceType3 As System.Windows.Forms.Label
    Public WithEvents optPriceType4 As System.Windows.Forms.RadioButton
    Public WithEvents lblPriceType4 As System.Windows.Forms.Label
    Public WithEvents lblSjukraAmount As System.Windows.Forms.Label
    Public WithEvents txtSjukraCompensationAmount As System.Windows.Forms.TextBox
    Public WithEvents lblAmount As System.Windows.Forms.Label
    Public WithEvents txtAmount As System.Windows.Forms.TextBox
    Public WithEvents lblInsuranceCode As System.Windows.Forms.Label
    Public WithEvents txtInsuranceCode As System.Windows.Forms.TextBox
    Public WithEvents fraPrescrDate As System.Windows.Forms.GroupBox
    Public WithEvents cboPrescrDate As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fraJr = New OPUS.UI.General.OpusGroupBox()
        Me.lblRegisteredDate = New OPUS.UI.General.OpusLabel()
        Me.lblJournalRowText = New OPUS.UI.General.OpusLabel()
        Me.labelJournalDate = New OPUS.UI.General.OpusLabel()
        Me.groupBoxAmount = New OPUS.UI.General.OpusGroupBox()
        Me.txtInsuranceCode = New System.Windows.Forms.TextBox()
        Me.lstHon = New System.Windows.Forms.ListBox()
        Me.lblTimetakst = New OPUS.UI.General.OpusLabel()
        Me.PanelPriceType = New System.Windows.Forms.Panel()
        Me.optPriceType0 = New System.Windows.Forms.RadioButton()
        Me.optPriceType1 = New System.Windows.Forms.RadioButton()
        Me.lblPriceType1 = New System.Windows.Forms.Label()
        Me.optPriceType2 = New System.Windows.Forms.RadioButton()
        Me.lblPriceType2 = New System.Windows.Forms.Label()
        Me.optPriceType3 = New System.Windows.Forms.RadioButton()
        Me.lblPriceType3 = New System.Windows.Forms.Label()
        Me.optPriceType4 = New System.Windows.Forms.RadioButton()
        Me.lblPriceType4 = New System.Windows.Forms.Label()
        Me.lblSjukraAmount = New System.Windows.Forms.Label()
        Me.txtSjukraCompensationAmount = New System.Windows.Forms.TextBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.lblInsuranceCode = New System.Windows.Forms.Label()
        Me.cboPrescrDate = New OPUS.UI.General.OpusDateTimePicker()
        Me.fraPrescrDate = New System.Windows.Forms.GroupBox()
        Me.OKPB = New OPUS.UI.General.OpusButton()
        Me.AvbrytPB = New OPUS.UI.General.OpusButton()
        Me.groupboxReimbursement = New OPUS.UI.General.OpusGroupBox()
        Me.lblCompensationRate = New OPUS.UI.General.OpusLabel()
        Me.txtCompensationRate = New OPUS.UI.General.OpusTextBox()
        Me.lblPatientClass = New OPUS.UI.General.OpusLabel()
        Me.cboPatientClass = New OPUS.UI.General.OpusComboBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraJr.SuspendLayout()
        Me.groupBoxAmount.SuspendLayout()
        Me.PanelPriceType.SuspendLayout()
        Me.fraPrescrDate.SuspendLayout()
        Me.groupboxReimbursement.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraJr
        '
        Me.fraJr.Controls.Add(Me.lblRegisteredDate)
        Me.fraJr.Controls.Add(Me.lblJournalRowText)
        Me.fraJr.Controls.Add(Me.labelJournalDate)
        Me.fraJr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraJr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraJr.Location = New System.Drawing.Point(8, 4)
        Me.fraJr.Name = "fraJr"
        Me.fraJr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraJr.Size = New System.Drawing.Size(387, 65)
        Me.fraJr.TabIndex = 52
        Me.fraJr.TabStop = False
        Me.fraJr.Text = "Journalrow"
        '
        'lblRegisteredDate
        '
        Me.lblRegisteredDate.BorderColor = System.Drawing.Color.Black
        Me.lblRegisteredDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRegisteredDate.BorderWidth = 1
        Me.lblRegisteredDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRegisteredDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegisteredDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRegisteredDate.Location = New System.Drawing.Point(99, 14)
        Me.lblRegisteredDate.Name = "lblRegisteredDate"
        Me.lblRegisteredDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRegisteredDate.Size = New System.Drawing.Size(92, 17)
        Me.lblRegisteredDate.TabIndex = 1
        Me.lblRegisteredDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblJournalRowText
        '
        Me.lblJournalRowText.BorderColor = System.Drawing.Color.Black
        Me.lblJournalRowText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJournalRowText.BorderWidth = 1
        Me.lblJournalRowText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJournalRowText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJournalRowText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblJournalRowText.Location = New System.Drawing.Point(8, 34)
        Me.lblJournalRowText.Name = "lblJournalRowText"
        Me.lblJournalRowText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblJournalRowText.Size = New System.Drawing.Size(367, 27)
        Me.lblJournalRowText.TabIndex = 2
        '
        'labelJournalDate
        '
        Me.labelJournalDate.AutoSize = True
        Me.labelJournalDate.BorderColor = System.Drawing.Color.Black
        Me.labelJournalDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.labelJournalDate.BorderWidth = 1
        Me.labelJournalDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelJournalDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelJournalDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelJournalDate.Location = New System.Drawing.Point(8, 15)
        Me.labelJournalDate.Name = "labelJournalDate"
        Me.labelJournalDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelJournalDate.Size = New System.Drawing.Size(85, 16)
        Me.labelJournalDate.TabIndex = 0
        Me.labelJournalDate.Text = "Registered date"
        '
        'groupBoxAmount
        '
        Me.groupBoxAmount.Controls.Add(Me.txtInsuranceCode)
        Me.groupBoxAmount.Controls.Add(Me.lstHon)
        Me.groupBoxAmount.Controls.Add(Me.lblTimetakst)
        Me.groupBoxAmount.Controls.Add(Me.PanelPriceType)
        Me.groupBoxAmount.Controls.Add(Me.lblSjukraAmount)
        Me.groupBoxAmount.Controls.Add(Me.txtSjukraCompensationAmount)
        Me.groupBoxAmount.Controls.Add(Me.lblAmount)
        Me.groupBoxAmount.Controls.Add(Me.txtAmount)
        Me.groupBoxAmount.Controls.Add(Me.lblInsuranceCode)
        Me.groupBoxAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBoxAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.groupBoxAmount.Location = New System.Drawing.Point(182, 75)
        Me.groupBoxAmount.Name = "groupBoxAmount"
        Me.groupBoxAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.groupBoxAmount.Size = New System.Drawing.Size(213, 204)
        Me.groupBoxAmount.TabIndex = 43
        Me.groupBoxAmount.TabStop = False
        Me.groupBoxAmount.Text = "Journalbelopp"
        '
        'txtInsuranceCode
        '
        Me.txtInsuranceCode.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtInsuranceCode, True)
        Me.txtInsuranceCode.BackColor = System.Drawing.SystemColors.Control
        Me.txtInsuranceCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtInsuranceCode, OPUS.UI.General.FieldType.IntegerNumber)
        Me.txtInsuranceCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInsuranceCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInsuranceCode.Location = New System.Drawing.Point(10, 170)
        Me.txtInsuranceCode.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtInsuranceCode, 0)
        Me.ErrorProvider.SetMinSize(Me.txtInsuranceCode, 0)
        Me.txtInsuranceCode.Name = "txtInsuranceCode"
        Me.txtInsuranceCode.ReadOnly = True
        Me.txtInsuranceCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInsuranceCode.Size = New System.Drawing.Size(46, 20)
        Me.txtInsuranceCode.TabIndex = 152
        Me.txtInsuranceCode.TabStop = False
        Me.txtInsuranceCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lstHon
        '
        Me.lstHon.BackColor = System.Drawing.SystemColors.Window
        Me.lstHon.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstHon.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstHon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstHon.ItemHeight = 14
        Me.lstHon.Location = New System.Drawing.Point(8, 15)
        Me.lstHon.Name = "lstHon"
        Me.lstHon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstHon.Size = New System.Drawing.Size(57, 18)
        Me.lstHon.TabIndex = 38
        Me.lstHon.Visible = False
        '
        'lblTimetakst
        '
        Me.lblTimetakst.AutoSize = True
        Me.lblTimetakst.BorderColor = System.Drawing.Color.Black
        Me.lblTimetakst.BorderWidth = 1
        Me.lblTimetakst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimetakst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimetakst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTimetakst.Location = New System.Drawing.Point(76, 20)
        Me.lblTimetakst.Name = "lblTimetakst"
        Me.lblTimetakst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimetakst.Size = New System.Drawing.Size(52, 14)
        Me.lblTimetakst.TabIndex = 46
        Me.lblTimetakst.Text = "Timetakst"
        Me.lblTimetakst.Visible = False
        '
        'PanelPriceType
        '
        Me.PanelPriceType.Controls.Add(Me.optPriceType0)
        Me.PanelPriceType.Controls.Add(Me.optPriceType1)
        Me.PanelPriceType.Controls.Add(Me.lblPriceType1)
        Me.PanelPriceType.Controls.Add(Me.optPriceType2)
        Me.PanelPriceType.Controls.Add(Me.lblPriceType2)
        Me.PanelPriceType.Controls.Add(Me.optPriceType3)
        Me.PanelPriceType.Controls.Add(Me.lblPriceType3)
        Me.PanelPriceType.Controls.Add(Me.optPriceType4)
        Me.PanelPriceType.Controls.Add(Me.lblPriceType4)
        Me.PanelPriceType.Location = New System.Drawing.Point(8, 40)
        Me.PanelPriceType.Name = "PanelPriceType"
        Me.PanelPriceType.Size = New System.Drawing.Size(130, 97)
        Me.PanelPriceType.TabIndex = 150
        '
        'optPriceType0
        '
        Me.optPriceType0.BackColor = System.Drawing.Color.Transparent
        Me.optPriceType0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPriceType0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPriceType0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPriceType0.Location = New System.Drawing.Point(2, 3)
        Me.optPriceType0.Name = "optPriceType0"
        Me.optPriceType0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPriceType0.Size = New System.Drawing.Size(65, 18)
        Me.optPriceType0.TabIndex = 29
        Me.optPriceType0.TabStop = True
        Me.optPriceType0.Tag = "0"
        Me.optPriceType0.Text = "Timedeb."
        Me.optPriceType0.UseVisualStyleBackColor = False
        '
        'optPriceType1
        '
        Me.optPriceType1.BackColor = System.Drawing.Color.Transparent
        Me.optPriceType1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPriceType1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPriceType1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPriceType1.Location = New System.Drawing.Point(2, 21)
        Me.optPriceType1.Name = "optPriceType1"
        Me.optPriceType1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPriceType1.Size = New System.Drawing.Size(65, 18)
        Me.optPriceType1.TabIndex = 30
        Me.optPriceType1.TabStop = True
        Me.optPriceType1.Tag = ""
        Me.optPriceType1.Text = "High"
        Me.optPriceType1.UseVisualStyleBackColor = False
        '
        'lblPriceType1
        '
        Me.lblPriceType1.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceType1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceType1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceType1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType1.Location = New System.Drawing.Point(67, 22)
        Me.lblPriceType1.Name = "lblPriceType1"
        Me.lblPriceType1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceType1.Size = New System.Drawing.Size(53, 15)
        Me.lblPriceType1.TabIndex = 34
        Me.lblPriceType1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'optPriceType2
        '
        Me.optPriceType2.BackColor = System.Drawing.Color.Transparent
        Me.optPriceType2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPriceType2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPriceType2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPriceType2.Location = New System.Drawing.Point(2, 39)
        Me.optPriceType2.Name = "optPriceType2"
        Me.optPriceType2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPriceType2.Size = New System.Drawing.Size(65, 18)
        Me.optPriceType2.TabIndex = 31
        Me.optPriceType2.TabStop = True
        Me.optPriceType2.Tag = ""
        Me.optPriceType2.Text = "Middle"
        Me.optPriceType2.UseVisualStyleBackColor = False
        '
        'lblPriceType2
        '
        Me.lblPriceType2.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceType2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceType2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceType2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType2.Location = New System.Drawing.Point(67, 40)
        Me.lblPriceType2.Name = "lblPriceType2"
        Me.lblPriceType2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceType2.Size = New System.Drawing.Size(53, 15)
        Me.lblPriceType2.TabIndex = 35
        Me.lblPriceType2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'optPriceType3
        '
        Me.optPriceType3.BackColor = System.Drawing.Color.Transparent
        Me.optPriceType3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPriceType3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPriceType3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPriceType3.Location = New System.Drawing.Point(2, 57)
        Me.optPriceType3.Name = "optPriceType3"
        Me.optPriceType3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPriceType3.Size = New System.Drawing.Size(65, 18)
        Me.optPriceType3.TabIndex = 32
        Me.optPriceType3.TabStop = True
        Me.optPriceType3.Tag = ""
        Me.optPriceType3.Text = "Low"
        Me.optPriceType3.UseVisualStyleBackColor = False
        '
        'lblPriceType3
        '
        Me.lblPriceType3.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceType3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceType3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceType3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType3.Location = New System.Drawing.Point(67, 58)
        Me.lblPriceType3.Name = "lblPriceType3"
        Me.lblPriceType3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceType3.Size = New System.Drawing.Size(53, 15)
        Me.lblPriceType3.TabIndex = 36
        Me.lblPriceType3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'optPriceType4
        '
        Me.optPriceType4.BackColor = System.Drawing.Color.Transparent
        Me.optPriceType4.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPriceType4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPriceType4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPriceType4.Location = New System.Drawing.Point(2, 75)
        Me.optPriceType4.Name = "optPriceType4"
        Me.optPriceType4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPriceType4.Size = New System.Drawing.Size(62, 18)
        Me.optPriceType4.TabIndex = 33
        Me.optPriceType4.TabStop = True
        Me.optPriceType4.Tag = ""
        Me.optPriceType4.Text = "Own"
        Me.optPriceType4.UseVisualStyleBackColor = False
        '
        'lblPriceType4
        '
        Me.lblPriceType4.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceType4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceType4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceType4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType4.Location = New System.Drawing.Point(67, 76)
        Me.lblPriceType4.Name = "lblPriceType4"
        Me.lblPriceType4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceType4.Size = New System.Drawing.Size(53, 15)
        Me.lblPriceType4.TabIndex = 37
        Me.lblPriceType4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSjukraAmount
        '
        Me.lblSjukraAmount.AutoSize = True
        Me.lblSjukraAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblSjukraAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSjukraAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSjukraAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSjukraAmount.Location = New System.Drawing.Point(70, 150)
        Me.lblSjukraAmount.Name = "lblSjukraAmount"
        Me.lblSjukraAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSjukraAmount.Size = New System.Drawing.Size(37, 14)
        Me.lblSjukraAmount.TabIndex = 110
        Me.lblSjukraAmount.Text = "Sjukra"
        '
        'txtSjukraCompensationAmount
        '
        Me.txtSjukraCompensationAmount.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSjukraCompensationAmount, True)
        Me.txtSjukraCompensationAmount.BackColor = System.Drawing.SystemColors.Control
        Me.txtSjukraCompensationAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSjukraCompensationAmount, OPUS.UI.General.FieldType.IntegerNumber)
        Me.txtSjukraCompensationAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSjukraCompensationAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSjukraCompensationAmount.Location = New System.Drawing.Point(70, 170)
        Me.txtSjukraCompensationAmount.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtSjukraCompensationAmount, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSjukraCompensationAmount, 0)
        Me.txtSjukraCompensationAmount.Name = "txtSjukraCompensationAmount"
        Me.txtSjukraCompensationAmount.ReadOnly = True
        Me.txtSjukraCompensationAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSjukraCompensationAmount.Size = New System.Drawing.Size(57, 20)
        Me.txtSjukraCompensationAmount.TabIndex = 108
        Me.txtSjukraCompensationAmount.TabStop = False
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAmount.Location = New System.Drawing.Point(137, 150)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmount.Size = New System.Drawing.Size(44, 14)
        Me.lblAmount.TabIndex = 41
        Me.lblAmount.Text = "Amount"
        '
        'txtAmount
        '
        Me.txtAmount.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtAmount, True)
        Me.txtAmount.BackColor = System.Drawing.SystemColors.Window
        Me.txtAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtAmount, OPUS.UI.General.FieldType.IntegerNumber)
        Me.txtAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAmount.Location = New System.Drawing.Point(140, 170)
        Me.txtAmount.MaxLength = 9
        Me.ErrorProvider.SetMaxSize(Me.txtAmount, 0)
        Me.ErrorProvider.SetMinSize(Me.txtAmount, 0)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAmount.Size = New System.Drawing.Size(57, 20)
        Me.txtAmount.TabIndex = 75
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblInsuranceCode
        '
        Me.lblInsuranceCode.BackColor = System.Drawing.Color.Transparent
        Me.lblInsuranceCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInsuranceCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInsuranceCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInsuranceCode.Location = New System.Drawing.Point(7, 150)
        Me.lblInsuranceCode.Name = "lblInsuranceCode"
        Me.lblInsuranceCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInsuranceCode.Size = New System.Drawing.Size(49, 14)
        Me.lblInsuranceCode.TabIndex = 155
        Me.lblInsuranceCode.Text = "Insurance code"
        '
        'cboPrescrDate
        '
        Me.cboPrescrDate.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboPrescrDate.Location = New System.Drawing.Point(8, 16)
        Me.cboPrescrDate.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboPrescrDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboPrescrDate.Name = "cboPrescrDate"
        Me.cboPrescrDate.Size = New System.Drawing.Size(153, 20)
        Me.cboPrescrDate.TabIndex = 126
        '
        'fraPrescrDate
        '
        Me.fraPrescrDate.BackColor = System.Drawing.Color.Transparent
        Me.fraPrescrDate.Controls.Add(Me.cboPrescrDate)
        Me.fraPrescrDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPrescrDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPrescrDate.Location = New System.Drawing.Point(499, 295)
        Me.fraPrescrDate.Name = "fraPrescrDate"
        Me.fraPrescrDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPrescrDate.Size = New System.Drawing.Size(169, 37)
        Me.fraPrescrDate.TabIndex = 125
        Me.fraPrescrDate.TabStop = False
        Me.fraPrescrDate.Text = "Date of prescription"
        Me.fraPrescrDate.Visible = False
        '
        'OKPB
        '
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKPB.DockingControl = Nothing
        Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(232, 289)
        Me.OKPB.Name = "OKPB"
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 34
        Me.OKPB.Text = "&OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'AvbrytPB
        '
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.DockingControl = Nothing
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(313, 289)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 35
        Me.AvbrytPB.Text = "&Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'groupboxReimbursement
        '
        Me.groupboxReimbursement.Controls.Add(Me.lblCompensationRate)
        Me.groupboxReimbursement.Controls.Add(Me.txtCompensationRate)
        Me.groupboxReimbursement.Controls.Add(Me.lblPatientClass)
        Me.groupboxReimbursement.Controls.Add(Me.cboPatientClass)
        Me.groupboxReimbursement.Location = New System.Drawing.Point(6, 76)
        Me.groupboxReimbursement.Name = "groupboxReimbursement"
        Me.groupboxReimbursement.Size = New System.Drawing.Size(170, 203)
        Me.groupboxReimbursement.TabIndex = 176
        Me.groupboxReimbursement.TabStop = False
        Me.groupboxReimbursement.Text = "OpusGroupBox1"
        '
        'lblCompensationRate
        '
        Me.lblCompensationRate.AutoSize = True
        Me.lblCompensationRate.BorderColor = System.Drawing.Color.Black
        Me.lblCompensationRate.BorderWidth = 1
        Me.lblCompensationRate.Location = New System.Drawing.Point(6, 58)
        Me.lblCompensationRate.Name = "lblCompensationRate"
        Me.lblCompensationRate.Size = New System.Drawing.Size(133, 14)
        Me.lblCompensationRate.TabIndex = 3
        Me.lblCompensationRate.Text = "Compensation percentage"
        '
        'txtCompensationRate
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtCompensationRate, True)
        Me.ErrorProvider.SetFieldType(Me.txtCompensationRate, OPUS.UI.General.FieldType.IntegerNumber)
        Me.txtCompensationRate.Location = New System.Drawing.Point(9, 75)
        Me.ErrorProvider.SetMaxSize(Me.txtCompensationRate, 0)
        Me.ErrorProvider.SetMinSize(Me.txtCompensationRate, 0)
        Me.txtCompensationRate.Name = "txtCompensationRate"
        Me.txtCompensationRate.Size = New System.Drawing.Size(100, 20)
        Me.txtCompensationRate.TabIndex = 2
        '
        'lblPatientClass
        '
        Me.lblPatientClass.AutoSize = True
        Me.lblPatientClass.BorderColor = System.Drawing.Color.Black
        Me.lblPatientClass.BorderWidth = 1
        Me.lblPatientClass.Location = New System.Drawing.Point(6, 16)
        Me.lblPatientClass.Name = "lblPatientClass"
        Me.lblPatientClass.Size = New System.Drawing.Size(68, 14)
        Me.lblPatientClass.TabIndex = 1
        Me.lblPatientClass.Text = "Patient class"
        '
        'cboPatientClass
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboPatientClass, True)
        Me.cboPatientClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboPatientClass, OPUS.UI.General.FieldType.IntegerNumber)
        Me.cboPatientClass.FormattingEnabled = True
        Me.cboPatientClass.IntegralHeight = False
        Me.cboPatientClass.Location = New System.Drawing.Point(8, 33)
        Me.ErrorProvider.SetMaxSize(Me.cboPatientClass, 0)
        Me.ErrorProvider.SetMinSize(Me.cboPatientClass, 0)
        Me.cboPatientClass.Name = "cboPatientClass"
        Me.cboPatientClass.Size = New System.Drawing.Size(156, 22)
        Me.cboPatientClass.TabIndex = 0
        '
        'IcelandChangeReimbursementForm
        '
        Me.AcceptButton = Me.OKPB
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(404, 319)
        Me.Controls.Add(Me.groupboxReimbursement)
        Me.Controls.Add(Me.groupBoxAmount)
        Me.Controls.Add(Me.fraPrescrDate)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.fraJr)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IcelandChangeReimbursementForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change reimbursement type"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraJr.ResumeLayout(False)
        Me.fraJr.PerformLayout()
        Me.groupBoxAmount.ResumeLayout(False)
        Me.groupBoxAmount.PerformLayout()
        Me.PanelPriceType.ResumeLayout(False)
        Me.fraPrescrDate.ResumeLayout(False)
        Me.groupboxReimbursement.ResumeLayout(False)
        Me.groupboxReimbursement.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents groupboxReimbursement As OPUS.UI.General.OpusGroupBox
    Friend WithEvents lblPatientClass As OPUS.UI.General.OpusLabel
    Friend WithEvents cboPatientClass As OPUS.UI.General.OpusComboBox
    Friend WithEvents lblCompensationRate As OPUS.UI.General.OpusLabel
    Friend WithEvents txtCompensationRate As OPUS.UI.General.OpusTextBox
End Class
