Partial Class frmSplitAmount
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _opt_3 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _opt_1 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _opt_0 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _opt_2 As OPUS.UI.General.OpusRadioButton
    Public WithEvents cboDate1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents lblDate As OPUS.UI.General.OpusLabel
    Public WithEvents Frame2 As OPUS.UI.General.OpusGroupBox
    Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Public WithEvents cmdPay As OPUS.UI.General.OpusButton
    Public WithEvents txtAdmPercentage As OPUS.UI.General.OpusTextBox
    Public WithEvents txtPresentSum As OPUS.UI.General.OpusTextBox
    Public WithEvents lblIncrease As OPUS.UI.General.OpusLabel
    Public WithEvents lblTotalAmount As OPUS.UI.General.OpusLabel
    Public WithEvents lblTotal As OPUS.UI.General.OpusLabel
    Public WithEvents lblRemainAmount As OPUS.UI.General.OpusLabel
    Public WithEvents lblRemain As OPUS.UI.General.OpusLabel
    Public WithEvents lblTotalCompensation As OPUS.UI.General.OpusLabel
    Public WithEvents lblTotalCompensationAmount As OPUS.UI.General.OpusLabel
    Public WithEvents lblContribution As OPUS.UI.General.OpusLabel
    Public WithEvents lblReduction As OPUS.UI.General.OpusLabel
    Public WithEvents lblRemainder As OPUS.UI.General.OpusLabel
    Public WithEvents lblRemainderAmount As OPUS.UI.General.OpusLabel
    Public WithEvents lblCompensationAmount As OPUS.UI.General.OpusLabel
    Public WithEvents lblSum As OPUS.UI.General.OpusLabel
    Public WithEvents lblAdmPercentage As OPUS.UI.General.OpusLabel
    Public WithEvents lblPresentSum As OPUS.UI.General.OpusLabel
    Public WithEvents lblInvoice As OPUS.UI.General.OpusLabel
    Public WithEvents TDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents opt As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplitAmount))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New OPUS.UI.General.OpusGroupBox
        Me._opt_3 = New OPUS.UI.General.OpusRadioButton
        Me._opt_1 = New OPUS.UI.General.OpusRadioButton
        Me._opt_0 = New OPUS.UI.General.OpusRadioButton
        Me._opt_2 = New OPUS.UI.General.OpusRadioButton
        Me.cboDate1 = New OPUS.UI.General.OpusDateTimePicker
        Me.lblDate = New OPUS.UI.General.OpusLabel
        Me.cmdCancel = New OPUS.UI.General.OpusButton
        Me.cmdPay = New OPUS.UI.General.OpusButton
        Me.txtAdmPercentage = New OPUS.UI.General.OpusTextBox
        Me.txtPresentSum = New OPUS.UI.General.OpusTextBox
        Me.lblIncrease = New OPUS.UI.General.OpusLabel
        Me.lblTotalAmount = New OPUS.UI.General.OpusLabel
        Me.lblTotal = New OPUS.UI.General.OpusLabel
        Me.lblRemainAmount = New OPUS.UI.General.OpusLabel
        Me.lblRemain = New OPUS.UI.General.OpusLabel
        Me.lblTotalCompensation = New OPUS.UI.General.OpusLabel
        Me.lblTotalCompensationAmount = New OPUS.UI.General.OpusLabel
        Me.lblContribution = New OPUS.UI.General.OpusLabel
        Me.lblReduction = New OPUS.UI.General.OpusLabel
        Me.lblRemainder = New OPUS.UI.General.OpusLabel
        Me.lblRemainderAmount = New OPUS.UI.General.OpusLabel
        Me.lblCompensationAmount = New OPUS.UI.General.OpusLabel
        Me.lblSum = New OPUS.UI.General.OpusLabel
        Me.lblAdmPercentage = New OPUS.UI.General.OpusLabel
        Me.lblPresentSum = New OPUS.UI.General.OpusLabel
        Me.lblInvoice = New OPUS.UI.General.OpusLabel
        Me.TDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.opt = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me._opt_3)
        Me.Frame2.Controls.Add(Me._opt_1)
        Me.Frame2.Controls.Add(Me._opt_0)
        Me.Frame2.Controls.Add(Me._opt_2)
        Me.Frame2.Controls.Add(Me.cboDate1)
        Me.Frame2.Controls.Add(Me.lblDate)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 21)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(244, 76)
        Me.Frame2.TabIndex = 16
        Me.Frame2.TabStop = False
        '
        '_opt_3
        '
        Me._opt_3.BackColor = System.Drawing.Color.Transparent
        Me._opt_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._opt_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._opt_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt.SetIndex(Me._opt_3, CType(3, Short))
        Me._opt_3.Location = New System.Drawing.Point(128, 53)
        Me._opt_3.Name = "_opt_3"
        Me._opt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opt_3.Size = New System.Drawing.Size(97, 20)
        Me._opt_3.TabIndex = 26
        Me._opt_3.TabStop = True
        Me._opt_3.Text = "Kort"
        Me._opt_3.UseVisualStyleBackColor = False
        '
        '_opt_1
        '
        Me._opt_1.BackColor = System.Drawing.Color.Transparent
        Me._opt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._opt_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._opt_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt.SetIndex(Me._opt_1, CType(1, Short))
        Me._opt_1.Location = New System.Drawing.Point(16, 53)
        Me._opt_1.Name = "_opt_1"
        Me._opt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opt_1.Size = New System.Drawing.Size(97, 20)
        Me._opt_1.TabIndex = 25
        Me._opt_1.TabStop = True
        Me._opt_1.Text = "Postgiro"
        Me._opt_1.UseVisualStyleBackColor = False
        '
        '_opt_0
        '
        Me._opt_0.BackColor = System.Drawing.Color.Transparent
        Me._opt_0.Checked = True
        Me._opt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._opt_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._opt_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt.SetIndex(Me._opt_0, CType(0, Short))
        Me._opt_0.Location = New System.Drawing.Point(16, 34)
        Me._opt_0.Name = "_opt_0"
        Me._opt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opt_0.Size = New System.Drawing.Size(97, 20)
        Me._opt_0.TabIndex = 19
        Me._opt_0.TabStop = True
        Me._opt_0.Text = "Bankgiro"
        Me._opt_0.UseVisualStyleBackColor = False
        '
        '_opt_2
        '
        Me._opt_2.BackColor = System.Drawing.Color.Transparent
        Me._opt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._opt_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._opt_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt.SetIndex(Me._opt_2, CType(2, Short))
        Me._opt_2.Location = New System.Drawing.Point(128, 34)
        Me._opt_2.Name = "_opt_2"
        Me._opt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opt_2.Size = New System.Drawing.Size(97, 20)
        Me._opt_2.TabIndex = 18
        Me._opt_2.TabStop = True
        Me._opt_2.Text = "Kontant"
        Me._opt_2.UseVisualStyleBackColor = False
        '
        'cboDate1
        '
        Me.cboDate1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDate1.Location = New System.Drawing.Point(124, 11)
        Me.cboDate1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDate1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDate1.Name = "cboDate1"
        Me.cboDate1.ShowUpDown = False
        Me.cboDate1.Size = New System.Drawing.Size(88, 20)
        Me.cboDate1.TabIndex = 17
        '
        'lblDate
        '
        Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate.Location = New System.Drawing.Point(13, 14)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate.Size = New System.Drawing.Size(105, 17)
        Me.lblDate.TabIndex = 24
        Me.lblDate.Text = "Date of payment:"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdCancel, CType(0, OPUS.Main.Entity))
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(531, 384)
        Me.cmdCancel.Name = "cmdCancel"
        Me.PermissionProvider.SetPermission(Me.cmdCancel, CType(0, OPUS.Main.Permission))
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdPay
        '
        Me.cmdPay.BackColor = System.Drawing.Color.Transparent
        Me.cmdPay.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPay.DockingControl = Nothing
        Me.cmdPay.Enabled = False
        Me.PermissionProvider.SetEntity(Me.cmdPay, CType(0, OPUS.Main.Entity))
        Me.cmdPay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPay.Location = New System.Drawing.Point(448, 384)
        Me.cmdPay.Name = "cmdPay"
        Me.PermissionProvider.SetPermission(Me.cmdPay, CType(0, OPUS.Main.Permission))
        Me.cmdPay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPay.Size = New System.Drawing.Size(75, 23)
        Me.cmdPay.TabIndex = 2
        Me.cmdPay.Text = "&Pay"
        Me.cmdPay.UseVisualStyleBackColor = False
        '
        'txtAdmPercentage
        '
        Me.txtAdmPercentage.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtAdmPercentage, True)
        Me.txtAdmPercentage.BackColor = System.Drawing.SystemColors.Window
        Me.txtAdmPercentage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtAdmPercentage, OPUS.UI.General.FieldType.Numeric)
        Me.txtAdmPercentage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdmPercentage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAdmPercentage.Location = New System.Drawing.Point(376, 56)
        Me.txtAdmPercentage.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtAdmPercentage, 0)
        Me.ErrorProvider.SetMinSize(Me.txtAdmPercentage, 0)
        Me.txtAdmPercentage.Name = "txtAdmPercentage"
        Me.txtAdmPercentage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdmPercentage.Size = New System.Drawing.Size(34, 20)
        Me.txtAdmPercentage.TabIndex = 1
        Me.txtAdmPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPresentSum
        '
        Me.txtPresentSum.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtPresentSum, True)
        Me.txtPresentSum.BackColor = System.Drawing.SystemColors.Window
        Me.txtPresentSum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtPresentSum, OPUS.UI.General.FieldType.Numeric)
        Me.txtPresentSum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPresentSum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPresentSum.Location = New System.Drawing.Point(376, 34)
        Me.txtPresentSum.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtPresentSum, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPresentSum, 0)
        Me.txtPresentSum.Name = "txtPresentSum"
        Me.txtPresentSum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPresentSum.Size = New System.Drawing.Size(121, 20)
        Me.txtPresentSum.TabIndex = 0
        Me.txtPresentSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIncrease
        '
        Me.lblIncrease.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIncrease.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIncrease.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncrease.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIncrease.Location = New System.Drawing.Point(446, 296)
        Me.lblIncrease.Name = "lblIncrease"
        Me.lblIncrease.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIncrease.Size = New System.Drawing.Size(82, 17)
        Me.lblIncrease.TabIndex = 27
        Me.lblIncrease.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalAmount
        '
        Me.lblTotalAmount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalAmount.Location = New System.Drawing.Point(528, 363)
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalAmount.Size = New System.Drawing.Size(82, 17)
        Me.lblTotalAmount.TabIndex = 23
        Me.lblTotalAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotal
        '
        Me.lblTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotal.Location = New System.Drawing.Point(359, 364)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotal.Size = New System.Drawing.Size(169, 17)
        Me.lblTotal.TabIndex = 22
        Me.lblTotal.Text = "Total:"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRemainAmount
        '
        Me.lblRemainAmount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRemainAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRemainAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemainAmount.Location = New System.Drawing.Point(528, 341)
        Me.lblRemainAmount.Name = "lblRemainAmount"
        Me.lblRemainAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemainAmount.Size = New System.Drawing.Size(82, 17)
        Me.lblRemainAmount.TabIndex = 21
        Me.lblRemainAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRemain
        '
        Me.lblRemain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRemain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemain.Location = New System.Drawing.Point(359, 342)
        Me.lblRemain.Name = "lblRemain"
        Me.lblRemain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemain.Size = New System.Drawing.Size(169, 17)
        Me.lblRemain.TabIndex = 20
        Me.lblRemain.Text = "Additional costs:"
        Me.lblRemain.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalCompensation
        '
        Me.lblTotalCompensation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalCompensation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCompensation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalCompensation.Location = New System.Drawing.Point(359, 319)
        Me.lblTotalCompensation.Name = "lblTotalCompensation"
        Me.lblTotalCompensation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalCompensation.Size = New System.Drawing.Size(169, 17)
        Me.lblTotalCompensation.TabIndex = 14
        Me.lblTotalCompensation.Text = "Amount to divide:"
        Me.lblTotalCompensation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalCompensationAmount
        '
        Me.lblTotalCompensationAmount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalCompensationAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalCompensationAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCompensationAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalCompensationAmount.Location = New System.Drawing.Point(528, 318)
        Me.lblTotalCompensationAmount.Name = "lblTotalCompensationAmount"
        Me.lblTotalCompensationAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalCompensationAmount.Size = New System.Drawing.Size(82, 17)
        Me.lblTotalCompensationAmount.TabIndex = 13
        Me.lblTotalCompensationAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblContribution
        '
        Me.lblContribution.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContribution.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContribution.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContribution.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContribution.Location = New System.Drawing.Point(528, 296)
        Me.lblContribution.Name = "lblContribution"
        Me.lblContribution.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContribution.Size = New System.Drawing.Size(82, 17)
        Me.lblContribution.TabIndex = 12
        Me.lblContribution.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblReduction
        '
        Me.lblReduction.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReduction.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReduction.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReduction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReduction.Location = New System.Drawing.Point(366, 296)
        Me.lblReduction.Name = "lblReduction"
        Me.lblReduction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReduction.Size = New System.Drawing.Size(82, 17)
        Me.lblReduction.TabIndex = 11
        Me.lblReduction.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRemainder
        '
        Me.lblRemainder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRemainder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemainder.Location = New System.Drawing.Point(271, 81)
        Me.lblRemainder.Name = "lblRemainder"
        Me.lblRemainder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemainder.Size = New System.Drawing.Size(105, 17)
        Me.lblRemainder.TabIndex = 10
        Me.lblRemainder.Text = "Remainder to divide:"
        '
        'lblRemainderAmount
        '
        Me.lblRemainderAmount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRemainderAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRemainderAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainderAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRemainderAmount.Location = New System.Drawing.Point(376, 80)
        Me.lblRemainderAmount.Name = "lblRemainderAmount"
        Me.lblRemainderAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemainderAmount.Size = New System.Drawing.Size(121, 17)
        Me.lblRemainderAmount.TabIndex = 9
        Me.lblRemainderAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCompensationAmount
        '
        Me.lblCompensationAmount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCompensationAmount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompensationAmount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompensationAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompensationAmount.Location = New System.Drawing.Point(284, 296)
        Me.lblCompensationAmount.Name = "lblCompensationAmount"
        Me.lblCompensationAmount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCompensationAmount.Size = New System.Drawing.Size(82, 17)
        Me.lblCompensationAmount.TabIndex = 8
        Me.lblCompensationAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSum
        '
        Me.lblSum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSum.Location = New System.Drawing.Point(144, 297)
        Me.lblSum.Name = "lblSum"
        Me.lblSum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSum.Size = New System.Drawing.Size(137, 17)
        Me.lblSum.TabIndex = 7
        Me.lblSum.Text = "Sum:"
        Me.lblSum.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAdmPercentage
        '
        Me.lblAdmPercentage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdmPercentage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdmPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdmPercentage.Location = New System.Drawing.Point(264, 59)
        Me.lblAdmPercentage.Name = "lblAdmPercentage"
        Me.lblAdmPercentage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdmPercentage.Size = New System.Drawing.Size(112, 17)
        Me.lblAdmPercentage.TabIndex = 6
        Me.lblAdmPercentage.Text = "Adm contribution: (%)"
        '
        'lblPresentSum
        '
        Me.lblPresentSum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPresentSum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPresentSum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPresentSum.Location = New System.Drawing.Point(271, 37)
        Me.lblPresentSum.Name = "lblPresentSum"
        Me.lblPresentSum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPresentSum.Size = New System.Drawing.Size(105, 17)
        Me.lblPresentSum.TabIndex = 4
        Me.lblPresentSum.Text = "Pay:"
        '
        'lblInvoice
        '
        Me.lblInvoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInvoice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvoice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInvoice.Location = New System.Drawing.Point(8, 2)
        Me.lblInvoice.Name = "lblInvoice"
        Me.lblInvoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInvoice.Size = New System.Drawing.Size(455, 19)
        Me.lblInvoice.TabIndex = 3
        Me.lblInvoice.Text = "Invoice nr.... kr"
        '
        'TDBGrid1
        '
        Me.TDBGrid1.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid1.Images.Add(CType(resources.GetObject("TDBGrid1.Images"), System.Drawing.Image))
        Me.TDBGrid1.Location = New System.Drawing.Point(8, 104)
        Me.TDBGrid1.Name = "TDBGrid1"
        Me.TDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid1.PreviewInfo.ZoomFactor = 75
        Me.TDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid1.RecordSelectors = False
        Me.TDBGrid1.Size = New System.Drawing.Size(600, 185)
        Me.TDBGrid1.TabIndex = 5
        Me.TDBGrid1.PropBag = resources.GetString("TDBGrid1.PropBag")
        '
        'frmSplitAmount
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(615, 414)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdPay)
        Me.Controls.Add(Me.TDBGrid1)
        Me.Controls.Add(Me.txtAdmPercentage)
        Me.Controls.Add(Me.txtPresentSum)
        Me.Controls.Add(Me.lblIncrease)
        Me.Controls.Add(Me.lblTotalAmount)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lblRemainAmount)
        Me.Controls.Add(Me.lblRemain)
        Me.Controls.Add(Me.lblTotalCompensation)
        Me.Controls.Add(Me.lblTotalCompensationAmount)
        Me.Controls.Add(Me.lblContribution)
        Me.Controls.Add(Me.lblReduction)
        Me.Controls.Add(Me.lblRemainder)
        Me.Controls.Add(Me.lblRemainderAmount)
        Me.Controls.Add(Me.lblCompensationAmount)
        Me.Controls.Add(Me.lblSum)
        Me.Controls.Add(Me.lblAdmPercentage)
        Me.Controls.Add(Me.lblPresentSum)
        Me.Controls.Add(Me.lblInvoice)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmSplitAmount"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Indbetaling - Den offentlige sygesikring"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
