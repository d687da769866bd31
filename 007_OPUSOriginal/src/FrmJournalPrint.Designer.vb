<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJournalPrint
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
	End Sub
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
	Public WithEvents cmdOK As OPUS.UI.General.OpusButton
	Public WithEvents cmdClose As OPUS.UI.General.OpusButton
	Public WithEvents txtAntall As OPUS.UI.General.OpusTextBox
	Public WithEvents lblNoOf As OPUS.UI.General.OpusLabel
    Friend WithEvents grpBestallare As OPUS.UI.General.OpusGroupBox
    Public WithEvents optOther As OPUS.UI.General.OpusRadioButton
    Public WithEvents txtOther As OPUS.UI.General.OpusTextBox
    Public WithEvents optFK As OPUS.UI.General.OpusRadioButton
    Public WithEvents optFK_ESB As OPUS.UI.General.OpusRadioButton
    Public WithEvents lblClaimId As OPUS.UI.General.OpusLabel
	Public WithEvents txtClaimId As OPUS.UI.General.OpusTextBox
    Public WithEvents optPatient As OPUS.UI.General.OpusRadioButton
	'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJournalPrint))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New OPUS.UI.General.OpusButton
        Me.cmdClose = New OPUS.UI.General.OpusButton
        Me.txtAntall = New OPUS.UI.General.OpusTextBox
        Me.lblNoOf = New OPUS.UI.General.OpusLabel
        Me.grpBestallare = New OPUS.UI.General.OpusGroupBox
        Me.optFK_ESB = New OPUS.UI.General.OpusRadioButton
        Me.optOther = New OPUS.UI.General.OpusRadioButton
        Me.txtOther = New OPUS.UI.General.OpusTextBox
        Me.optFK = New OPUS.UI.General.OpusRadioButton
        Me.optPatient = New OPUS.UI.General.OpusRadioButton
        Me.txtClaimId = New OPUS.UI.General.OpusTextBox
        Me.lblClaimId = New OPUS.UI.General.OpusLabel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBestallare.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(271, 148)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(358, 148)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 25)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "&Lukk"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'txtAntall
        '
        Me.txtAntall.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtAntall, True)
        Me.txtAntall.BackColor = System.Drawing.SystemColors.Window
        Me.txtAntall.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtAntall, OPUS.UI.General.FieldType.TextString)
        Me.txtAntall.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAntall.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAntall.Location = New System.Drawing.Point(100, 126)
        Me.txtAntall.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtAntall, 0)
        Me.ErrorProvider.SetMinSize(Me.txtAntall, 0)
        Me.txtAntall.Name = "txtAntall"
        Me.txtAntall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAntall.Size = New System.Drawing.Size(33, 20)
        Me.txtAntall.TabIndex = 3
        Me.txtAntall.Text = "1"
        '
        'lblNoOf
        '
        Me.lblNoOf.BorderColor = System.Drawing.Color.Black
        Me.lblNoOf.BorderWidth = 1
        Me.lblNoOf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoOf.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoOf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNoOf.Location = New System.Drawing.Point(18, 129)
        Me.lblNoOf.Name = "lblNoOf"
        Me.lblNoOf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoOf.Size = New System.Drawing.Size(81, 17)
        Me.lblNoOf.TabIndex = 2
        Me.lblNoOf.Text = "Antall kopier"
        '
        'grpBestallare
        '
        Me.grpBestallare.Controls.Add(Me.lblClaimId)
        Me.grpBestallare.Controls.Add(Me.txtClaimId)
        Me.grpBestallare.Controls.Add(Me.optFK_ESB)
        Me.grpBestallare.Controls.Add(Me.optOther)
        Me.grpBestallare.Controls.Add(Me.optFK)
        Me.grpBestallare.Controls.Add(Me.optPatient)
        Me.grpBestallare.Location = New System.Drawing.Point(12, 8)
        Me.grpBestallare.Name = "grpBestallare"
        Me.grpBestallare.Size = New System.Drawing.Size(427, 112)
        Me.grpBestallare.TabIndex = 7
        Me.grpBestallare.TabStop = False
        Me.grpBestallare.Text = "Beställare av utskrift"
        '
        'optFK_ESB
        '
        Me.optFK_ESB.BackColor = System.Drawing.Color.Transparent
        Me.optFK_ESB.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFK_ESB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFK_ESB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFK_ESB.Location = New System.Drawing.Point(9, 65)
        Me.optFK_ESB.Name = "optFK_ESB"
        Me.optFK_ESB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFK_ESB.Size = New System.Drawing.Size(263, 17)
        Me.optFK_ESB.TabIndex = 9
        Me.optFK_ESB.TabStop = True
        Me.optFK_ESB.Text = "Elektronisk efterhandskontroll Försäkringskassan"
        Me.optFK_ESB.UseVisualStyleBackColor = False
        '
        'optOther
        '
        Me.optOther.BackColor = System.Drawing.Color.Transparent
        Me.optOther.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOther.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOther.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOther.Location = New System.Drawing.Point(9, 88)
        Me.optOther.Name = "optOther"
        Me.optOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOther.Size = New System.Drawing.Size(121, 17)
        Me.optOther.TabIndex = 7
        Me.optOther.TabStop = True
        Me.optOther.Text = "Övrigt"
        Me.optOther.UseVisualStyleBackColor = False
        '
        'txtOther
        '
        Me.txtOther.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtOther, True)
        Me.txtOther.BackColor = System.Drawing.SystemColors.Window
        Me.txtOther.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtOther, OPUS.UI.General.FieldType.TextString)
        Me.txtOther.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOther.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOther.Location = New System.Drawing.Point(100, 94)
        Me.txtOther.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtOther, 0)
        Me.ErrorProvider.SetMinSize(Me.txtOther, 0)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOther.Size = New System.Drawing.Size(333, 20)
        Me.txtOther.TabIndex = 8
        '
        'optFK
        '
        Me.optFK.BackColor = System.Drawing.Color.Transparent
        Me.optFK.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFK.Location = New System.Drawing.Point(9, 42)
        Me.optFK.Name = "optFK"
        Me.optFK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFK.Size = New System.Drawing.Size(121, 17)
        Me.optFK.TabIndex = 6
        Me.optFK.TabStop = True
        Me.optFK.Text = "Försäkringskassan"
        Me.optFK.UseVisualStyleBackColor = False
        '
        'optPatient
        '
        Me.optPatient.BackColor = System.Drawing.Color.Transparent
        Me.optPatient.Checked = True
        Me.optPatient.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPatient.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPatient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPatient.Location = New System.Drawing.Point(9, 19)
        Me.optPatient.Name = "optPatient"
        Me.optPatient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPatient.Size = New System.Drawing.Size(121, 17)
        Me.optPatient.TabIndex = 5
        Me.optPatient.TabStop = True
        Me.optPatient.Text = "Patient"
        Me.optPatient.UseVisualStyleBackColor = False
        '
        'txtClaimId
        '
        Me.txtClaimId.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtClaimId, True)
        Me.txtClaimId.BackColor = System.Drawing.SystemColors.Window
        Me.txtClaimId.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtClaimId, OPUS.UI.General.FieldType.TextString)
        Me.txtClaimId.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClaimId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtClaimId.Location = New System.Drawing.Point(340, 62)
        Me.txtClaimId.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtClaimId, 0)
        Me.ErrorProvider.SetMinSize(Me.txtClaimId, 0)
        Me.txtClaimId.Name = "txtClaimId"
        Me.txtClaimId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtClaimId.Size = New System.Drawing.Size(81, 20)
        Me.txtClaimId.TabIndex = 9
        '
        'lblClaimId
        '
        Me.lblClaimId.BorderColor = System.Drawing.Color.Black
        Me.lblClaimId.BorderWidth = 1
        Me.lblClaimId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClaimId.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClaimId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClaimId.Location = New System.Drawing.Point(280, 66)
        Me.lblClaimId.Name = "lblClaimId"
        Me.lblClaimId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblClaimId.Size = New System.Drawing.Size(60, 17)
        Me.lblClaimId.TabIndex = 9
        Me.lblClaimId.Text = "Ärende id"
        '
        'frmJournalPrint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(451, 185)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.txtOther)
        Me.Controls.Add(Me.txtAntall)
        Me.Controls.Add(Me.lblNoOf)
        Me.Controls.Add(Me.grpBestallare)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmJournalPrint"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Journalutskrift"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBestallare.ResumeLayout(False)
        Me.grpBestallare.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
