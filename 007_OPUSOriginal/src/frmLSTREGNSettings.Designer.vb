<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLSTREGNSettings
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
        Me.chkIncludeNamesInPrint = New OPUS.UI.General.OpusCheckBox
        Me.chkGrid = New OPUS.UI.General.OpusCheckBox
        Me.btnOK = New OPUS.UI.General.OpusButton
        Me.btnCancel = New OPUS.UI.General.OpusButton
        Me.chkPrintAddress = New OPUS.UI.General.OpusCheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkIncludeNamesInPrint
        '
        Me.chkIncludeNamesInPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIncludeNamesInPrint.DockingControl = Nothing
        Me.chkIncludeNamesInPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncludeNamesInPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIncludeNamesInPrint.Location = New System.Drawing.Point(12, 12)
        Me.chkIncludeNamesInPrint.Name = "chkIncludeNamesInPrint"
        Me.chkIncludeNamesInPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIncludeNamesInPrint.Size = New System.Drawing.Size(286, 21)
        Me.chkIncludeNamesInPrint.TabIndex = 42
        Me.chkIncludeNamesInPrint.Text = "Print names"
        Me.chkIncludeNamesInPrint.UseVisualStyleBackColor = False
        '
        'chkGrid
        '
        Me.chkGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrid.DockingControl = Nothing
        Me.chkGrid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrid.Location = New System.Drawing.Point(12, 66)
        Me.chkGrid.Name = "chkGrid"
        Me.chkGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrid.Size = New System.Drawing.Size(286, 21)
        Me.chkGrid.TabIndex = 41
        Me.chkGrid.Text = "Print with lines"
        Me.chkGrid.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DockingControl = Nothing
        Me.btnOK.Location = New System.Drawing.Point(223, 114)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 43
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DockingControl = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(142, 114)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 44
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkPrintAddress
        '
        Me.chkPrintAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrintAddress.DockingControl = Nothing
        Me.chkPrintAddress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrintAddress.Location = New System.Drawing.Point(12, 39)
        Me.chkPrintAddress.Name = "chkPrintAddress"
        Me.chkPrintAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrintAddress.Size = New System.Drawing.Size(286, 21)
        Me.chkPrintAddress.TabIndex = 45
        Me.chkPrintAddress.Text = "Print addresses"
        Me.chkPrintAddress.UseVisualStyleBackColor = False
        '
        'frmLSTREGNSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(310, 151)
        Me.Controls.Add(Me.chkPrintAddress)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkIncludeNamesInPrint)
        Me.Controls.Add(Me.chkGrid)
        Me.Name = "frmLSTREGNSettings"
        Me.Text = "LSTREGN Settings"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents chkIncludeNamesInPrint As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkGrid As OPUS.UI.General.OpusCheckBox
    Friend WithEvents btnOK As OPUS.UI.General.OpusButton
    Friend WithEvents btnCancel As OPUS.UI.General.OpusButton
    Public WithEvents chkPrintAddress As OPUS.UI.General.OpusCheckBox
End Class
