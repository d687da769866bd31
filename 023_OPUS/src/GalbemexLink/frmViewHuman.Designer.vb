Imports OPUS
Namespace GalbemexLink
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewHuman
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewHuman))
        Me.DV = New System.Windows.Forms.DataGridView()
        Me.btnOK = New OPUS.UI.General.OpusButton()
        Me.cmdPrint = New OPUS.UI.General.OpusButton()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Feil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Oppgjorsnr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pasnr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pasnavn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RallavikGroupBox2 = New OPUS.UI.General.OpusGroupBox()
        Me.RallavikLabel6 = New OPUS.UI.General.OpusLabel()
        Me.txtID = New OPUS.UI.General.OpusTextBox()
        Me.RallavikLabel5 = New OPUS.UI.General.OpusLabel()
        Me.txtDato = New OPUS.UI.General.OpusTextBox()
        Me.RallavikLabel3 = New OPUS.UI.General.OpusLabel()
        Me.txtStatus = New OPUS.UI.General.OpusTextBox()
        Me.txtType = New OPUS.UI.General.OpusTextBox()
        Me.RallavikLabel4 = New OPUS.UI.General.OpusLabel()
        Me.RallavikGroupBox1 = New OPUS.UI.General.OpusGroupBox()
        Me.RallavikLabel2 = New OPUS.UI.General.OpusLabel()
        Me.txtOrgNr = New OPUS.UI.General.OpusTextBox()
        Me.txtNavn = New OPUS.UI.General.OpusTextBox()
        Me.RallavikLabel1 = New OPUS.UI.General.OpusLabel()
        CType(Me.DV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RallavikGroupBox2.SuspendLayout()
        Me.RallavikGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DV
        '
        Me.DV.AllowUserToAddRows = False
        Me.DV.AllowUserToDeleteRows = False
        Me.DV.AllowUserToOrderColumns = True
        Me.DV.AllowUserToResizeRows = False
        Me.DV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Feil, Me.Oppgjorsnr, Me.Pasnr, Me.Pasnavn})
        Me.DV.Location = New System.Drawing.Point(5, 139)
        Me.DV.Name = "DV"
        Me.DV.Size = New System.Drawing.Size(746, 219)
        Me.DV.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.DockingControl = Nothing
        Me.btnOK.Location = New System.Drawing.Point(669, 364)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.Color.Navy
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.Location = New System.Drawing.Point(628, 364)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(23, 23)
        Me.cmdPrint.TabIndex = 73
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "ID"
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        Me.DataGridViewTextBoxColumn1.Width = 43
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Feil"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Feil"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Oppgjorsnr"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Oppgjørsnr."
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 86
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Pasnr"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Pas. nr."
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 68
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Pasnavn"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Pas. navn"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 80
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.Visible = False
        Me.ID.Width = 43
        '
        'Feil
        '
        Me.Feil.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Feil.DataPropertyName = "Feil"
        Me.Feil.HeaderText = "Feil"
        Me.Feil.Name = "Feil"
        '
        'Oppgjorsnr
        '
        Me.Oppgjorsnr.DataPropertyName = "Oppgjorsnr"
        Me.Oppgjorsnr.HeaderText = "Oppgjørsnr."
        Me.Oppgjorsnr.Name = "Oppgjorsnr"
        Me.Oppgjorsnr.Width = 86
        '
        'Pasnr
        '
        Me.Pasnr.DataPropertyName = "Pasnr"
        Me.Pasnr.HeaderText = "Pas. nr."
        Me.Pasnr.Name = "Pasnr"
        Me.Pasnr.Width = 68
        '
        'Pasnavn
        '
        Me.Pasnavn.DataPropertyName = "Pasnavn"
        Me.Pasnavn.HeaderText = "Pas. navn"
        Me.Pasnavn.Name = "Pasnavn"
        Me.Pasnavn.Width = 80
        '
        'RallavikGroupBox2
        '
        Me.RallavikGroupBox2.Controls.Add(Me.RallavikLabel6)
        Me.RallavikGroupBox2.Controls.Add(Me.txtID)
        Me.RallavikGroupBox2.Controls.Add(Me.RallavikLabel5)
        Me.RallavikGroupBox2.Controls.Add(Me.txtDato)
        Me.RallavikGroupBox2.Controls.Add(Me.RallavikLabel3)
        Me.RallavikGroupBox2.Controls.Add(Me.txtStatus)
        Me.RallavikGroupBox2.Controls.Add(Me.txtType)
        Me.RallavikGroupBox2.Controls.Add(Me.RallavikLabel4)
        Me.RallavikGroupBox2.Location = New System.Drawing.Point(381, 5)
        Me.RallavikGroupBox2.Name = "RallavikGroupBox2"
        Me.RallavikGroupBox2.Size = New System.Drawing.Size(370, 123)
        Me.RallavikGroupBox2.TabIndex = 1
        Me.RallavikGroupBox2.TabStop = False
        Me.RallavikGroupBox2.Text = "Meldingstype"
        '
        'RallavikLabel6
        '
        Me.RallavikLabel6.AutoSize = True
        Me.RallavikLabel6.BorderColor = System.Drawing.Color.Black
        Me.RallavikLabel6.BorderWidth = 1
        Me.RallavikLabel6.Location = New System.Drawing.Point(6, 94)
        Me.RallavikLabel6.Name = "RallavikLabel6"
        Me.RallavikLabel6.Size = New System.Drawing.Size(18, 13)
        Me.RallavikLabel6.TabIndex = 7
        Me.RallavikLabel6.Text = "ID"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(71, 94)
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(293, 20)
        Me.txtID.TabIndex = 6
        '
        'RallavikLabel5
        '
        Me.RallavikLabel5.AutoSize = True
        Me.RallavikLabel5.BorderColor = System.Drawing.Color.Black
        Me.RallavikLabel5.BorderWidth = 1
        Me.RallavikLabel5.Location = New System.Drawing.Point(6, 68)
        Me.RallavikLabel5.Name = "RallavikLabel5"
        Me.RallavikLabel5.Size = New System.Drawing.Size(30, 13)
        Me.RallavikLabel5.TabIndex = 5
        Me.RallavikLabel5.Text = "Dato"
        '
        'txtDato
        '
        Me.txtDato.Location = New System.Drawing.Point(71, 68)
        Me.txtDato.Name = "txtDato"
        Me.txtDato.ReadOnly = True
        Me.txtDato.Size = New System.Drawing.Size(293, 20)
        Me.txtDato.TabIndex = 4
        '
        'RallavikLabel3
        '
        Me.RallavikLabel3.AutoSize = True
        Me.RallavikLabel3.BorderColor = System.Drawing.Color.Black
        Me.RallavikLabel3.BorderWidth = 1
        Me.RallavikLabel3.Location = New System.Drawing.Point(6, 42)
        Me.RallavikLabel3.Name = "RallavikLabel3"
        Me.RallavikLabel3.Size = New System.Drawing.Size(37, 13)
        Me.RallavikLabel3.TabIndex = 3
        Me.RallavikLabel3.Text = "Status"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(71, 42)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(293, 20)
        Me.txtStatus.TabIndex = 2
        '
        'txtType
        '
        Me.txtType.Location = New System.Drawing.Point(71, 16)
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(293, 20)
        Me.txtType.TabIndex = 1
        '
        'RallavikLabel4
        '
        Me.RallavikLabel4.AutoSize = True
        Me.RallavikLabel4.BorderColor = System.Drawing.Color.Black
        Me.RallavikLabel4.BorderWidth = 1
        Me.RallavikLabel4.Location = New System.Drawing.Point(6, 16)
        Me.RallavikLabel4.Name = "RallavikLabel4"
        Me.RallavikLabel4.Size = New System.Drawing.Size(31, 13)
        Me.RallavikLabel4.TabIndex = 0
        Me.RallavikLabel4.Text = "Type"
        '
        'RallavikGroupBox1
        '
        Me.RallavikGroupBox1.Controls.Add(Me.RallavikLabel2)
        Me.RallavikGroupBox1.Controls.Add(Me.txtOrgNr)
        Me.RallavikGroupBox1.Controls.Add(Me.txtNavn)
        Me.RallavikGroupBox1.Controls.Add(Me.RallavikLabel1)
        Me.RallavikGroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.RallavikGroupBox1.Name = "RallavikGroupBox1"
        Me.RallavikGroupBox1.Size = New System.Drawing.Size(370, 71)
        Me.RallavikGroupBox1.TabIndex = 0
        Me.RallavikGroupBox1.TabStop = False
        Me.RallavikGroupBox1.Text = "Avsender"
        '
        'RallavikLabel2
        '
        Me.RallavikLabel2.AutoSize = True
        Me.RallavikLabel2.BorderColor = System.Drawing.Color.Black
        Me.RallavikLabel2.BorderWidth = 1
        Me.RallavikLabel2.Location = New System.Drawing.Point(6, 42)
        Me.RallavikLabel2.Name = "RallavikLabel2"
        Me.RallavikLabel2.Size = New System.Drawing.Size(42, 13)
        Me.RallavikLabel2.TabIndex = 3
        Me.RallavikLabel2.Text = "Org. nr."
        '
        'txtOrgNr
        '
        Me.txtOrgNr.Location = New System.Drawing.Point(71, 42)
        Me.txtOrgNr.Name = "txtOrgNr"
        Me.txtOrgNr.ReadOnly = True
        Me.txtOrgNr.Size = New System.Drawing.Size(293, 20)
        Me.txtOrgNr.TabIndex = 2
        '
        'txtNavn
        '
        Me.txtNavn.Location = New System.Drawing.Point(71, 16)
        Me.txtNavn.Name = "txtNavn"
        Me.txtNavn.ReadOnly = True
        Me.txtNavn.Size = New System.Drawing.Size(293, 20)
        Me.txtNavn.TabIndex = 1
        '
        'RallavikLabel1
        '
        Me.RallavikLabel1.AutoSize = True
        Me.RallavikLabel1.BorderColor = System.Drawing.Color.Black
        Me.RallavikLabel1.BorderWidth = 1
        Me.RallavikLabel1.Location = New System.Drawing.Point(6, 16)
        Me.RallavikLabel1.Name = "RallavikLabel1"
        Me.RallavikLabel1.Size = New System.Drawing.Size(33, 13)
        Me.RallavikLabel1.TabIndex = 0
        Me.RallavikLabel1.Text = "Navn"
        '
        'frmViewHuman
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(756, 395)
        Me.Controls.Add(Me.DV)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.RallavikGroupBox2)
        Me.Controls.Add(Me.RallavikGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmViewHuman"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Applikasjonssvar"
        CType(Me.DV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RallavikGroupBox2.ResumeLayout(False)
        Me.RallavikGroupBox2.PerformLayout()
        Me.RallavikGroupBox1.ResumeLayout(False)
        Me.RallavikGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RallavikGroupBox1 As OPUS.UI.General.OpusGroupBox
    Friend WithEvents txtNavn As OPUS.UI.General.OpusTextBox
    Friend WithEvents RallavikLabel1 As OPUS.UI.General.OpusLabel
    Friend WithEvents RallavikLabel2 As OPUS.UI.General.OpusLabel
    Friend WithEvents txtOrgNr As OPUS.UI.General.OpusTextBox
    Friend WithEvents RallavikGroupBox2 As OPUS.UI.General.OpusGroupBox
    Friend WithEvents RallavikLabel3 As OPUS.UI.General.OpusLabel
    Friend WithEvents txtStatus As OPUS.UI.General.OpusTextBox
    Friend WithEvents txtType As OPUS.UI.General.OpusTextBox
    Friend WithEvents RallavikLabel4 As OPUS.UI.General.OpusLabel
    Friend WithEvents RallavikLabel6 As OPUS.UI.General.OpusLabel
    Friend WithEvents txtID As OPUS.UI.General.OpusTextBox
    Friend WithEvents RallavikLabel5 As OPUS.UI.General.OpusLabel
    Friend WithEvents txtDato As OPUS.UI.General.OpusTextBox
    Friend WithEvents DV As System.Windows.Forms.DataGridView
    Friend WithEvents btnOK As OPUS.UI.General.OpusButton
    Protected Friend WithEvents cmdPrint As OPUS.UI.General.OpusButton
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Feil As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Oppgjorsnr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pasnr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pasnavn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
