<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_KjOrtTekster
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_KjOrtTekster))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.cmdCancel = New OPUS.UI.General.OpusButton()
        Me.lblTreatmentlist = New System.Windows.Forms.Label()
        Me.cboTreatmentlist = New OPUS.UI.General.OpusComboBox()
        Me.dgvChooseText = New OPUS.UI.General.OpusDataGridView()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvChooseText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(582, 214)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(669, 214)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Avbryt"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblTreatmentlist
        '
        Me.lblTreatmentlist.BackColor = System.Drawing.Color.Transparent
        Me.lblTreatmentlist.Location = New System.Drawing.Point(8, 16)
        Me.lblTreatmentlist.Name = "lblTreatmentlist"
        Me.lblTreatmentlist.Size = New System.Drawing.Size(94, 14)
        Me.lblTreatmentlist.TabIndex = 162
        Me.lblTreatmentlist.Text = "Treatmentlist"
        Me.lblTreatmentlist.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTreatmentlist
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboTreatmentlist, True)
        Me.ErrorProvider.SetFieldType(Me.cboTreatmentlist, OPUS.UI.General.FieldType.Control)
        Me.cboTreatmentlist.FormattingEnabled = True
        Me.cboTreatmentlist.IntegralHeight = False
        Me.cboTreatmentlist.Location = New System.Drawing.Point(104, 12)
        Me.ErrorProvider.SetMaxSize(Me.cboTreatmentlist, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTreatmentlist, 0)
        Me.cboTreatmentlist.Name = "cboTreatmentlist"
        Me.cboTreatmentlist.Size = New System.Drawing.Size(181, 22)
        Me.cboTreatmentlist.TabIndex = 161
        '
        'dgvChooseText
        '
        Me.dgvChooseText.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChooseText.Location = New System.Drawing.Point(12, 40)
        Me.dgvChooseText.Name = "dgvChooseText"
        Me.dgvChooseText.Size = New System.Drawing.Size(738, 168)
        Me.dgvChooseText.TabIndex = 163
        '
        'frm_KjOrtTekster
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(762, 242)
        Me.Controls.Add(Me.dgvChooseText)
        Me.Controls.Add(Me.lblTreatmentlist)
        Me.Controls.Add(Me.cboTreatmentlist)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_KjOrtTekster"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Velg tekster"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvChooseText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents cmdOK As OPUS.UI.General.OpusButton
    Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Friend WithEvents lblTreatmentlist As System.Windows.Forms.Label
    Friend WithEvents cboTreatmentlist As OPUS.UI.General.OpusComboBox
    Friend WithEvents dgvChooseText As UI.General.OpusDataGridView
#End Region 
End Class
