Partial Class frmEndreJrTxt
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
	Public WithEvents txtUtskTekst As OPUS.UI.General.OpusTextBox
	Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
	Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents tTekst As OPUS.UI.General.OpusTextBox
	Public WithEvents lblUtskTekst As OPUS.UI.General.OpusLabel
	Public WithEvents chkJournalFinishedToday As OPUS.UI.General.OpusCheckBox
	Public WithEvents lblChangeReason As OPUS.UI.General.OpusLabel
	Public WithEvents txtChangeReason As OPUS.UI.General.OpusTextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblChangeReason = New OPUS.UI.General.OpusLabel
        Me.txtChangeReason = New OPUS.UI.General.OpusTextBox
        Me.lblChangeReason.AutoSize = True
        Me.lblChangeReason.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeReason.ForeColor = System.Drawing.Color.Red
        Me.lblChangeReason.Location = New System.Drawing.Point(4, 320)
        Me.lblChangeReason.Name = "lblChangeReason"
        Me.lblChangeReason.Text = My.Resources.ProjectResources.JournalChangeReason & " *"
        Me.txtChangeReason.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtChangeReason, True)
        Me.txtChangeReason.BackColor = System.Drawing.SystemColors.Window
        Me.txtChangeReason.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtChangeReason, OPUS.UI.General.FieldType.None)
        Me.ErrorProvider.SetMaxSize(Me.txtChangeReason, 0)
        Me.ErrorProvider.SetMinSize(Me.txtChangeReason, 0)
        Me.txtChangeReason.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChangeReason.Location = New System.Drawing.Point(4, 336)
        Me.txtChangeReason.MaxLength = 100
        Me.txtChangeReason.Multiline = True
        Me.txtChangeReason.Name = "txtChangeReason"
        Me.txtChangeReason.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChangeReason.Size = New System.Drawing.Size(537, 228)
        Me.txtChangeReason.TabIndex = 6
        Me.txtChangeReason.Visible = False
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEndreJrTxt))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtUtskTekst = New OPUS.UI.General.OpusTextBox
        Me.AvbrytPB = New OPUS.UI.General.OpusButton
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.tTekst = New OPUS.UI.General.OpusTextBox
        Me.lblUtskTekst = New OPUS.UI.General.OpusLabel
        Me.chkJournalFinishedToday = New OPUS.UI.General.OpusCheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtUtskTekst
        '
        Me.txtUtskTekst.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtUtskTekst, True)
        Me.txtUtskTekst.BackColor = System.Drawing.SystemColors.Window
        Me.txtUtskTekst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtUtskTekst, OPUS.UI.General.FieldType.Text)
        Me.txtUtskTekst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUtskTekst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUtskTekst.Location = New System.Drawing.Point(4, 249)
        Me.txtUtskTekst.MaxLength = 80
        Me.ErrorProvider.SetMaxSize(Me.txtUtskTekst, 0)
        Me.ErrorProvider.SetMinSize(Me.txtUtskTekst, 0)
        Me.txtUtskTekst.Multiline = True
        Me.txtUtskTekst.Name = "txtUtskTekst"
        Me.txtUtskTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUtskTekst.Size = New System.Drawing.Size(537, 19)
        Me.txtUtskTekst.TabIndex = 3
        '
        'AvbrytPB
        '
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.AvbrytPB, OPUS.Main.Entity.None)
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(458, 282)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.PermissionProvider.SetPermission(Me.AvbrytPB, OPUS.Main.Permission.None)
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 2
        Me.AvbrytPB.Text = "&Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'OKPB
        '
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.OKPB, OPUS.Main.Entity.None)
        Me.OKPB.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(377, 282)
        Me.OKPB.Name = "OKPB"
        Me.PermissionProvider.SetPermission(Me.OKPB, OPUS.Main.Permission.None)
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 1
        Me.OKPB.Text = "&OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'tTekst
        '
        Me.tTekst.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.tTekst, True)
        Me.tTekst.BackColor = System.Drawing.SystemColors.Window
        Me.tTekst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.tTekst, OPUS.UI.General.FieldType.Text)
        Me.tTekst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tTekst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tTekst.Location = New System.Drawing.Point(4, 4)
        Me.tTekst.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.tTekst, 0)
        Me.ErrorProvider.SetMinSize(Me.tTekst, 0)
        Me.tTekst.Multiline = True
        Me.tTekst.Name = "tTekst"
        Me.tTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tTekst.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tTekst.Size = New System.Drawing.Size(537, 228)
        Me.tTekst.TabIndex = 0
        '
        'lblUtskTekst
        '
        Me.lblUtskTekst.AutoSize = True
        Me.lblUtskTekst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUtskTekst.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUtskTekst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUtskTekst.Location = New System.Drawing.Point(4, 235)
        Me.lblUtskTekst.Name = "lblUtskTekst"
        Me.lblUtskTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUtskTekst.Size = New System.Drawing.Size(70, 14)
        Me.lblUtskTekst.TabIndex = 4
        Me.lblUtskTekst.Text = "Utskriftstekst"
        '
        'chkJournalFinishedToday
        '
        Me.chkJournalFinishedToday.BackColor = System.Drawing.Color.Transparent
        Me.chkJournalFinishedToday.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkJournalFinishedToday.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJournalFinishedToday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkJournalFinishedToday.Location = New System.Drawing.Point(200, 286)
        Me.chkJournalFinishedToday.Name = "chkFinishedJournalToday"
        Me.chkJournalFinishedToday.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkJournalFinishedToday.Size = New System.Drawing.Size(159, 18)
        Me.chkJournalFinishedToday.TabIndex = 5
        Me.chkJournalFinishedToday.Text = My.Resources.ProjectResources.JournalFinishedToday
        Me.chkJournalFinishedToday.UseVisualStyleBackColor = False
        '
        'frmEndreJrTxt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(545, 317)
        Me.Controls.Add(Me.txtUtskTekst)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.tTekst)
        Me.Controls.Add(Me.lblUtskTekst)
        Me.Controls.Add(Me.chkJournalFinishedToday)
        Me.Controls.Add(Me.lblChangeReason)
        Me.Controls.Add(Me.txtChangeReason)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(180, 585)
        Me.Name = "frmEndreJrTxt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Endre journaltekst"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
	End Sub
#End Region 
End Class
