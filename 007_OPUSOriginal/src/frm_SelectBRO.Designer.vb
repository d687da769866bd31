<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SelectBRO
    Inherits OPUS.UI.General.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblKriterier = New OPUS.UI.General.OpusLabel
        Me.lstList = New OPUS.UI.General.OpusListBox
        Me.cmdGet = New OPUS.UI.General.OpusButton
        Me.Avbryt = New OPUS.UI.General.OpusButton
        Me.txtName = New OPUS.UI.General.OpusTextBox
        Me.lbName = New OPUS.UI.General.OpusLabel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblKriterier
        '
        Me.lblKriterier.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKriterier.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKriterier.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKriterier.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKriterier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKriterier.Location = New System.Drawing.Point(0, 0)
        Me.lblKriterier.Name = "lblKriterier"
        Me.lblKriterier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKriterier.Size = New System.Drawing.Size(332, 19)
        Me.lblKriterier.TabIndex = 0
        Me.lblKriterier.Text = "Velg søkekriterier (du kan søke på hele eller deler av Navn)"
        Me.lblKriterier.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lstList
        '
        Me.lstList.BackColor = System.Drawing.SystemColors.Window
        Me.lstList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstList.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstList.ItemHeight = 14
        Me.lstList.Location = New System.Drawing.Point(5, 57)
        Me.lstList.Name = "lstList"
        Me.lstList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstList.Size = New System.Drawing.Size(323, 144)
        Me.lstList.TabIndex = 5
        '
        'cmdGet
        '
        Me.cmdGet.BackColor = System.Drawing.Color.Transparent
        Me.cmdGet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGet.DockingControl = Nothing
        Me.cmdGet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGet.Location = New System.Drawing.Point(164, 221)
        Me.cmdGet.Name = "cmdGet"
        Me.cmdGet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGet.Size = New System.Drawing.Size(75, 23)
        Me.cmdGet.TabIndex = 6
        Me.cmdGet.Text = "&Hent"
        Me.cmdGet.UseVisualStyleBackColor = False
        '
        'Avbryt
        '
        Me.Avbryt.BackColor = System.Drawing.Color.Transparent
        Me.Avbryt.Cursor = System.Windows.Forms.Cursors.Default
        Me.Avbryt.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Avbryt.DockingControl = Nothing
        Me.Avbryt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Avbryt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Avbryt.Location = New System.Drawing.Point(245, 221)
        Me.Avbryt.Name = "Avbryt"
        Me.Avbryt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Avbryt.Size = New System.Drawing.Size(75, 23)
        Me.Avbryt.TabIndex = 7
        Me.Avbryt.Text = "&Lukk"
        Me.Avbryt.UseVisualStyleBackColor = False
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtName, True)
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtName, OPUS.UI.General.FieldType.[String])
        Me.txtName.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.Location = New System.Drawing.Point(5, 33)
        Me.txtName.MaxLength = 30
        Me.ErrorProvider.SetMaxSize(Me.txtName, 0)
        Me.ErrorProvider.SetMinSize(Me.txtName, 0)
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(323, 20)
        Me.txtName.TabIndex = 4
        '
        'lbName
        '
        Me.lbName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbName.Location = New System.Drawing.Point(5, 17)
        Me.lbName.Name = "lbName"
        Me.lbName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbName.Size = New System.Drawing.Size(323, 17)
        Me.lbName.TabIndex = 3
        Me.lbName.Text = "Navn"
        Me.lbName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frm_SelectBRO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(332, 249)
        Me.Controls.Add(Me.lstList)
        Me.Controls.Add(Me.cmdGet)
        Me.Controls.Add(Me.Avbryt)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lbName)
        Me.Controls.Add(Me.lblKriterier)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frm_SelectBRO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm_SelectBRO"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblKriterier As OPUS.UI.General.OpusLabel
    Public WithEvents lstList As OPUS.UI.General.OpusListBox
    Public WithEvents cmdGet As OPUS.UI.General.OpusButton
    Public WithEvents Avbryt As OPUS.UI.General.OpusButton
    Public WithEvents txtName As OPUS.UI.General.OpusTextBox
    Public WithEvents lbName As OPUS.UI.General.OpusLabel
End Class
