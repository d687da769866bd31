' Written with frm_ApplikasjonsLogg: the receipt list, its print button and the close button, laid out as frmViewHuman's.
Namespace GalbemexLink
Partial Class frm_ApplikasjonsLogg
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub InitializeComponent()
        Me.DV = New System.Windows.Forms.DataGridView()
        Me.cmdPrint = New OPUS.UI.General.OpusButton()
        Me.btnOK = New OPUS.UI.General.OpusButton()
        CType(Me.DV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.DV.AllowUserToAddRows = False
        Me.DV.AllowUserToDeleteRows = False
        Me.DV.AllowUserToOrderColumns = True
        Me.DV.ReadOnly = True
        Me.DV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DV.Location = New System.Drawing.Point(5, 5)
        Me.DV.Name = "DV"
        Me.DV.Size = New System.Drawing.Size(746, 353)
        Me.DV.TabIndex = 0
        Me.cmdPrint.Location = New System.Drawing.Point(588, 364)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 1
        Me.cmdPrint.Text = "cmdPrint"
        Me.btnOK.Location = New System.Drawing.Point(669, 364)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "btnOK"
        Me.ClientSize = New System.Drawing.Size(756, 392)
        Me.Controls.Add(Me.DV)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "frm_ApplikasjonsLogg"
        Me.Text = "frm_ApplikasjonsLogg"
        CType(Me.DV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents DV As System.Windows.Forms.DataGridView
    Friend WithEvents cmdPrint As OPUS.UI.General.OpusButton
    Friend WithEvents btnOK As OPUS.UI.General.OpusButton
End Class
End Namespace
