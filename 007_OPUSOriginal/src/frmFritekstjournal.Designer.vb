<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFritekstjournal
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
    Public WithEvents pbLeggTil As OPUS.UI.General.OpusButton
    Public WithEvents txtNy As OPUS.UI.General.OpusTextBox
    Public WithEvents Command1 As OPUS.UI.General.OpusButton
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents MemoT As OPUS.UI.General.OpusTextBox
    Public WithEvents lblUtgått As OPUS.UI.General.OpusLabel
    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFritekstjournal))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdPrint = New OPUS.UI.General.OpusButton
        Me.pbLeggTil = New OPUS.UI.General.OpusButton
        Me.txtNy = New OPUS.UI.General.OpusTextBox
        Me.Command1 = New OPUS.UI.General.OpusButton
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.MemoT = New OPUS.UI.General.OpusTextBox
        Me.lblUtgått = New OPUS.UI.General.OpusLabel
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me.Label1 = New OPUS.UI.General.OpusLabel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdPrint, CType(0, OPUS.Main.Entity))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.HasAccess = True
        Me.cmdPrint.Location = New System.Drawing.Point(388, 413)
        Me.cmdPrint.Name = "cmdPrint"
        Me.PermissionProvider.SetPermission(Me.cmdPrint, CType(0, OPUS.Main.Permission))
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 2
        Me.cmdPrint.Text = "&Skriv ut"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'pbLeggTil
        '
        Me.pbLeggTil.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbLeggTil.BackColor = System.Drawing.Color.Transparent
        Me.pbLeggTil.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbLeggTil.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.pbLeggTil, CType(0, OPUS.Main.Entity))
        Me.pbLeggTil.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbLeggTil.HasAccess = True
        Me.pbLeggTil.Location = New System.Drawing.Point(10, 413)
        Me.pbLeggTil.Name = "pbLeggTil"
        Me.PermissionProvider.SetPermission(Me.pbLeggTil, CType(0, OPUS.Main.Permission))
        Me.pbLeggTil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbLeggTil.Size = New System.Drawing.Size(75, 23)
        Me.pbLeggTil.TabIndex = 1
        Me.pbLeggTil.Text = "&Legg til"
        Me.pbLeggTil.UseVisualStyleBackColor = False
        '
        'txtNy
        '
        Me.txtNy.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtNy, True)
        Me.txtNy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNy.BackColor = System.Drawing.SystemColors.Window
        Me.txtNy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtNy, OPUS.UI.General.FieldType.TextBox)
        Me.txtNy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNy.Location = New System.Drawing.Point(10, 275)
        Me.txtNy.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtNy, 0)
        Me.ErrorProvider.SetMinSize(Me.txtNy, 0)
        Me.txtNy.Multiline = True
        Me.txtNy.Name = "txtNy"
        Me.txtNy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNy.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNy.Size = New System.Drawing.Size(613, 127)
        Me.txtNy.TabIndex = 0
        '
        'Command1
        '
        Me.Command1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Command1.BackColor = System.Drawing.Color.Transparent
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Command1.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.Command1, CType(0, OPUS.Main.Entity))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.HasAccess = True
        Me.Command1.Location = New System.Drawing.Point(548, 413)
        Me.Command1.Name = "Command1"
        Me.PermissionProvider.SetPermission(Me.Command1, CType(0, OPUS.Main.Permission))
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(75, 23)
        Me.Command1.TabIndex = 4
        Me.Command1.Text = "&Avbryt"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'OKPB
        '
        Me.OKPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.OKPB, CType(0, OPUS.Main.Entity))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.HasAccess = True
        Me.OKPB.Location = New System.Drawing.Point(468, 413)
        Me.OKPB.Name = "OKPB"
        Me.PermissionProvider.SetPermission(Me.OKPB, CType(0, OPUS.Main.Permission))
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 3
        Me.OKPB.Text = "&OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'MemoT
        '
        Me.MemoT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.MemoT, True)
        Me.MemoT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MemoT.BackColor = System.Drawing.SystemColors.Window
        Me.MemoT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.MemoT, OPUS.UI.General.FieldType.TextBox)
        Me.MemoT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MemoT.Location = New System.Drawing.Point(10, 20)
        Me.MemoT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.MemoT, 0)
        Me.ErrorProvider.SetMinSize(Me.MemoT, 0)
        Me.MemoT.Multiline = True
        Me.MemoT.Name = "MemoT"
        Me.MemoT.ReadOnly = True
        Me.MemoT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MemoT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MemoT.Size = New System.Drawing.Size(613, 236)
        Me.MemoT.TabIndex = 5
        Me.MemoT.TabStop = False
        '
        'lblUtgått
        '
        Me.lblUtgått.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUtgått.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUtgått.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUtgått.Location = New System.Drawing.Point(84, 415)
        Me.lblUtgått.Name = "lblUtgått"
        Me.lblUtgått.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUtgått.Size = New System.Drawing.Size(133, 18)
        Me.lblUtgått.TabIndex = 8
        Me.lblUtgått.Text = "Funktionen har utgått"
        Me.lblUtgått.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUtgått.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(14, 259)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Ny tekst/tillegg"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(14, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Eksisterende tekst"
        '
        'frmFritekstjournal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Command1
        Me.ClientSize = New System.Drawing.Size(632, 446)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.pbLeggTil)
        Me.Controls.Add(Me.txtNy)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.MemoT)
        Me.Controls.Add(Me.lblUtgått)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(101, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFritekstjournal"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Fritekstjournal"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
