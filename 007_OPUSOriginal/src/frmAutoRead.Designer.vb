<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoRead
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
    Public WithEvents chkLoss As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkInterestInvoice As OPUS.UI.General.OpusCheckBox
    Public WithEvents txtPath As OPUS.UI.General.OpusTextBox
    Public WithEvents cmdBrowse As OPUS.UI.General.OpusButton
    Public WithEvents cmdOK As OPUS.UI.General.OpusButton
    Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents txtStatus As OPUS.UI.General.OpusTextBox
    Public WithEvents lblPath As OPUS.UI.General.OpusLabel
    Public WithEvents lblStatus As OPUS.UI.General.OpusLabel
    Public WithEvents txtInfoMessages As System.Windows.Forms.RichTextBox
    Public WithEvents lblInfoMessages As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoRead))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.Panel()
        Me.chkLoss = New OPUS.UI.General.OpusCheckBox()
        Me.chkInterestInvoice = New OPUS.UI.General.OpusCheckBox()
        Me.txtPath = New OPUS.UI.General.OpusTextBox()
        Me.cmdBrowse = New OPUS.UI.General.OpusButton()
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.cmdCancel = New OPUS.UI.General.OpusButton()
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.txtStatus = New OPUS.UI.General.OpusTextBox()
        Me.lblStatus = New OPUS.UI.General.OpusLabel()
        Me.lblPath = New OPUS.UI.General.OpusLabel()
        Me.txtInfoMessages = New System.Windows.Forms.RichTextBox()
        Me.lblInfoMessages = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.lblPath)
        Me.Frame1.Controls.Add(Me.lblStatus)
        Me.Frame1.Controls.Add(Me.txtStatus)
        Me.Frame1.Controls.Add(Me.chkLoss)
        Me.Frame1.Controls.Add(Me.chkInterestInvoice)
        Me.Frame1.Controls.Add(Me.txtPath)
        Me.Frame1.Controls.Add(Me.cmdBrowse)
        Me.Frame1.Controls.Add(Me.cmdOK)
        Me.Frame1.Controls.Add(Me.cmdCancel)
        Me.Frame1.Controls.Add(Me.lblInfoMessages)
        Me.Frame1.Controls.Add(Me.txtInfoMessages)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(409, 85)
        Me.Frame1.TabIndex = 1
        Me.Frame1.Text = "Frame1"
        '
        'chkLoss
        '
        Me.chkLoss.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLoss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLoss.Location = New System.Drawing.Point(8, 56)
        Me.chkLoss.Name = "chkLoss"
        Me.chkLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLoss.Size = New System.Drawing.Size(209, 17)
        Me.chkLoss.TabIndex = 4
        Me.chkLoss.Text = "Reminder fees / cents as loss"
        Me.chkLoss.UseVisualStyleBackColor = False
        '
        'chkInterestInvoice
        '
        Me.chkInterestInvoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkInterestInvoice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInterestInvoice.Location = New System.Drawing.Point(8, 40)
        Me.chkInterestInvoice.Name = "chkInterestInvoice"
        Me.chkInterestInvoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInterestInvoice.Size = New System.Drawing.Size(209, 17)
        Me.chkInterestInvoice.TabIndex = 3
        Me.chkInterestInvoice.Text = "Create interest invoice"
        Me.chkInterestInvoice.UseVisualStyleBackColor = False
        '
        'txtPath
        '
        Me.txtPath.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtPath, True)
        Me.txtPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtPath, OPUS.UI.General.FieldType.UndefinedNegativ)
        Me.txtPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPath.Location = New System.Drawing.Point(8, 17)
        Me.txtPath.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtPath, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPath, 0)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPath.Size = New System.Drawing.Size(124, 20)
        Me.txtPath.TabIndex = 0
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.Color.Transparent
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(320, 16)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(85, 22)
        Me.cmdBrowse.TabIndex = 2
        Me.cmdBrowse.Text = "&Choose file"
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(224, 48)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(85, 23)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "&Start"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(320, 48)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(85, 23)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 8)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(401, 23)
        Me.ProgressBar1.TabIndex = 0
        Me.ProgressBar1.Visible = False
        '
        'txtStatus
        '
        Me.txtStatus.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtStatus, True)
        Me.txtStatus.BackColor = System.Drawing.SystemColors.Window
        Me.txtStatus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtStatus, OPUS.UI.General.FieldType.UndefinedNegativ)
        Me.txtStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStatus.Location = New System.Drawing.Point(153, 17)
        Me.txtStatus.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtStatus, 0)
        Me.ErrorProvider.SetMinSize(Me.txtStatus, 0)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatus.Size = New System.Drawing.Size(161, 20)
        Me.txtStatus.TabIndex = 1
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BorderColor = System.Drawing.Color.Black
        Me.lblStatus.BorderWidth = 1
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(150, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblStatus.TabIndex = 174
        Me.lblStatus.Text = "Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblStatus.Visible = False
        '
        'lblPath
        '
        Me.lblPath.AutoSize = True
        Me.lblPath.BorderColor = System.Drawing.Color.Black
        Me.lblPath.BorderWidth = 1
        Me.lblPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPath.Location = New System.Drawing.Point(5, 0)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPath.Size = New System.Drawing.Size(38, 13)
        Me.lblPath.TabIndex = 175
        Me.lblPath.Text = "File nr."
        Me.lblPath.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPath.Visible = False
        '
        'txtInfoMessages
        '
        Me.txtInfoMessages.BackColor = System.Drawing.SystemColors.Window
        Me.txtInfoMessages.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInfoMessages.Location = New System.Drawing.Point(8, 94)
        Me.txtInfoMessages.Name = "txtInfoMessages"
        Me.txtInfoMessages.ReadOnly = True
        Me.txtInfoMessages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInfoMessages.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtInfoMessages.Size = New System.Drawing.Size(398, 104)
        Me.txtInfoMessages.TabIndex = 177
        Me.txtInfoMessages.Visible = False
        '
        'lblInfoMessages
        '
        Me.lblInfoMessages.AutoSize = True
        Me.lblInfoMessages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInfoMessages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoMessages.Location = New System.Drawing.Point(8, 75)
        Me.lblInfoMessages.Name = "lblInfoMessages"
        Me.lblInfoMessages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoMessages.Size = New System.Drawing.Size(79, 13)
        Me.lblInfoMessages.TabIndex = 176
        Me.lblInfoMessages.Text = "Info Messages:"
        Me.lblInfoMessages.Visible = False
        '
        'frmAutoRead
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(419, 86)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(435, 125)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(435, 125)
        Me.Name = "frmAutoRead"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Read file into system"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
