Partial Class frmTilknytt
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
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
	Public WithEvents txtSearchText As OPUS.UI.General.OpusTextBox
	Public WithEvents pbClose As OPUS.UI.General.OpusButton
	Public WithEvents lst As OPUS.UI.General.OpusListBox
	Public WithEvents pbEdit As OPUS.UI.General.OpusButton
	Public WithEvents pbNew As OPUS.UI.General.OpusButton
	Public WithEvents pbDelete As OPUS.UI.General.OpusButton
	Public WithEvents pbTilknytt As OPUS.UI.General.OpusButton
	Public WithEvents lblSearch As OPUS.UI.General.OpusLabel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTilknytt))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSearchText = New OPUS.UI.General.OpusTextBox()
        Me.pbClose = New OPUS.UI.General.OpusButton()
        Me.lst = New OPUS.UI.General.OpusListBox()
        Me.pbEdit = New OPUS.UI.General.OpusButton()
        Me.pbNew = New OPUS.UI.General.OpusButton()
        Me.pbDelete = New OPUS.UI.General.OpusButton()
        Me.pbTilknytt = New OPUS.UI.General.OpusButton()
        Me.lblSearch = New OPUS.UI.General.OpusLabel()
        Me.SuspendLayout()
        '
        'txtSearchText
        '
        Me.txtSearchText.AcceptsReturn = True
        Me.txtSearchText.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearchText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearchText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearchText.Location = New System.Drawing.Point(5, 27)
        Me.txtSearchText.MaxLength = 0
        Me.txtSearchText.Name = "txtSearchText"
        Me.txtSearchText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearchText.Size = New System.Drawing.Size(455, 25)
        Me.txtSearchText.TabIndex = 0
        '
        'pbClose
        '
        Me.pbClose.BackColor = System.Drawing.Color.Transparent
        Me.pbClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.pbClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbClose.Location = New System.Drawing.Point(379, 216)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbClose.Size = New System.Drawing.Size(75, 23)
        Me.pbClose.TabIndex = 6
        Me.pbClose.Text = "&Avbryt"
        Me.pbClose.UseVisualStyleBackColor = False
        '
        'lst
        '
        Me.lst.BackColor = System.Drawing.Color.White
        Me.lst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst.ItemHeight = 14
        Me.lst.Location = New System.Drawing.Point(5, 58)
        Me.lst.Name = "lst"
        Me.lst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst.Size = New System.Drawing.Size(455, 144)
        Me.lst.Sorted = True
        Me.lst.TabIndex = 5
        '
        'pbEdit
        '
        Me.pbEdit.BackColor = System.Drawing.Color.Transparent
        Me.pbEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbEdit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbEdit.Location = New System.Drawing.Point(93, 216)
        Me.pbEdit.Name = "pbEdit"
        Me.pbEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbEdit.Size = New System.Drawing.Size(75, 23)
        Me.pbEdit.TabIndex = 4
        Me.pbEdit.Text = "&Endre"
        Me.pbEdit.UseVisualStyleBackColor = False
        '
        'pbNew
        '
        Me.pbNew.BackColor = System.Drawing.Color.Transparent
        Me.pbNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbNew.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbNew.Location = New System.Drawing.Point(12, 216)
        Me.pbNew.Name = "pbNew"
        Me.pbNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbNew.Size = New System.Drawing.Size(75, 23)
        Me.pbNew.TabIndex = 3
        Me.pbNew.Text = "&Ny"
        Me.pbNew.UseVisualStyleBackColor = False
        '
        'pbDelete
        '
        Me.pbDelete.BackColor = System.Drawing.Color.Transparent
        Me.pbDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbDelete.Location = New System.Drawing.Point(174, 216)
        Me.pbDelete.Name = "pbDelete"
        Me.pbDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbDelete.Size = New System.Drawing.Size(75, 23)
        Me.pbDelete.TabIndex = 2
        Me.pbDelete.Text = "&Slett"
        Me.pbDelete.UseVisualStyleBackColor = False
        '
        'pbTilknytt
        '
        Me.pbTilknytt.BackColor = System.Drawing.Color.Transparent
        Me.pbTilknytt.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbTilknytt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbTilknytt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbTilknytt.Location = New System.Drawing.Point(298, 216)
        Me.pbTilknytt.Name = "pbTilknytt"
        Me.pbTilknytt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbTilknytt.Size = New System.Drawing.Size(75, 23)
        Me.pbTilknytt.TabIndex = 1
        Me.pbTilknytt.Text = "&OK"
        Me.pbTilknytt.UseVisualStyleBackColor = False
        '
        'lblSearch
        '
        Me.lblSearch.BackColor = System.Drawing.Color.Transparent
        Me.lblSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearch.Location = New System.Drawing.Point(8, 9)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearch.Size = New System.Drawing.Size(281, 17)
        Me.lblSearch.TabIndex = 7
        Me.lblSearch.Text = "Search"
        '
        'frmTilknytt
        '
        Me.AcceptButton = Me.pbTilknytt
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.pbClose
        Me.ClientSize = New System.Drawing.Size(466, 251)
        Me.Controls.Add(Me.txtSearchText)
        Me.Controls.Add(Me.pbClose)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.pbEdit)
        Me.Controls.Add(Me.pbNew)
        Me.Controls.Add(Me.pbDelete)
        Me.Controls.Add(Me.pbTilknytt)
        Me.Controls.Add(Me.lblSearch)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(253, 278)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTilknytt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tilknytt"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
