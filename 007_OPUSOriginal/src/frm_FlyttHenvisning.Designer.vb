Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Class frm_FlyttHenvisning
#Region "Windows Form Designer generated code "
	Public Sub New()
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
	Public WithEvents cmdClose As OPUS.UI.General.OpusButton
	Public WithEvents cmdMove As OPUS.UI.General.OpusButton
	Public WithEvents lblTekst2 As OPUS.UI.General.OpusLabel
	Public WithEvents lblTekst1 As OPUS.UI.General.OpusLabel
	Public WithEvents lblDato2 As OPUS.UI.General.OpusLabel
	Public WithEvents Label4 As OPUS.UI.General.OpusLabel
	Public WithEvents lblDato1 As OPUS.UI.General.OpusLabel
	Public WithEvents Label3 As OPUS.UI.General.OpusLabel
	Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_FlyttHenvisning))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClose = New OPUS.UI.General.OpusButton()
        Me.cmdMove = New OPUS.UI.General.OpusButton()
        Me.Frame1 = New OPUS.UI.General.OpusGroupBox()
        Me.lblTekst2 = New OPUS.UI.General.OpusLabel()
        Me.lblTekst1 = New OPUS.UI.General.OpusLabel()
        Me.lblDato2 = New OPUS.UI.General.OpusLabel()
        Me.Label4 = New OPUS.UI.General.OpusLabel()
        Me.lblDato1 = New OPUS.UI.General.OpusLabel()
        Me.Label3 = New OPUS.UI.General.OpusLabel()
        Me.Label1 = New OPUS.UI.General.OpusLabel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(525, 214)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "&Lukk"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdMove
        '
        Me.cmdMove.BackColor = System.Drawing.Color.Transparent
        Me.cmdMove.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMove.DockingControl = Nothing
        Me.cmdMove.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMove.Location = New System.Drawing.Point(525, 174)
        Me.cmdMove.Name = "cmdMove"
        Me.cmdMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMove.Size = New System.Drawing.Size(75, 23)
        Me.cmdMove.TabIndex = 2
        Me.cmdMove.Text = "&Flytt"
        Me.cmdMove.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.lblTekst2)
        Me.Frame1.Controls.Add(Me.lblTekst1)
        Me.Frame1.Controls.Add(Me.lblDato2)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.lblDato1)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 153)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(513, 89)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        '
        'lblTekst2
        '
        Me.lblTekst2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTekst2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTekst2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTekst2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTekst2.Location = New System.Drawing.Point(128, 64)
        Me.lblTekst2.Name = "lblTekst2"
        Me.lblTekst2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTekst2.Size = New System.Drawing.Size(377, 17)
        Me.lblTekst2.TabIndex = 8
        '
        'lblTekst1
        '
        Me.lblTekst1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTekst1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTekst1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTekst1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTekst1.Location = New System.Drawing.Point(128, 24)
        Me.lblTekst1.Name = "lblTekst1"
        Me.lblTekst1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTekst1.Size = New System.Drawing.Size(377, 17)
        Me.lblTekst1.TabIndex = 7
        '
        'lblDato2
        '
        Me.lblDato2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDato2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDato2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDato2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDato2.Location = New System.Drawing.Point(8, 64)
        Me.lblDato2.Name = "lblDato2"
        Me.lblDato2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDato2.Size = New System.Drawing.Size(114, 17)
        Me.lblDato2.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(265, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Henvisningen settes foran denne Journal linjen"
        '
        'lblDato1
        '
        Me.lblDato1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDato1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDato1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDato1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDato1.Location = New System.Drawing.Point(8, 24)
        Me.lblDato1.Name = "lblDato1"
        Me.lblDato1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDato1.Size = New System.Drawing.Size(114, 17)
        Me.lblDato1.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(217, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Henvisning som flyttes"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(513, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "VELG JOURNALLINJE SOM HENVISNINGEN SKAL SETTES FORAN"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(8, 24)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(589, 123)
        Me.DataGridView1.TabIndex = 4
        '
        'frm_FlyttHenvisning
        '
        Me.AcceptButton = Me.cmdClose
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(609, 249)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdMove)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_FlyttHenvisning"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Flytting av Henvisning i Journal"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
End Namespace
