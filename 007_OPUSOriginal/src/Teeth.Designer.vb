<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Teeth
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            UserControl_Terminate()
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents picTeethDeep As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Teeth))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picTeethDeep = New System.Windows.Forms.PictureBox()
        Me.picTeethMark = New System.Windows.Forms.PictureBox()
        Me.picTeethDeep2 = New System.Windows.Forms.PictureBox()
        Me.picTeethMark2 = New System.Windows.Forms.PictureBox()
        CType(Me.picTeethDeep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTeethMark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTeethDeep2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTeethMark2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picTeethDeep
        '
        Me.picTeethDeep.BackColor = System.Drawing.Color.White
        Me.picTeethDeep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTeethDeep.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTeethDeep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picTeethDeep.Image = CType(resources.GetObject("picTeethDeep.Image"), System.Drawing.Image)
        Me.picTeethDeep.Location = New System.Drawing.Point(0, 0)
        Me.picTeethDeep.Name = "picTeethDeep"
        Me.picTeethDeep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTeethDeep.Size = New System.Drawing.Size(616, 197)
        Me.picTeethDeep.TabIndex = 0
        Me.picTeethDeep.TabStop = False
        Me.picTeethDeep.Visible = False
        '
        'picTeethMark
        '
        Me.picTeethMark.BackColor = System.Drawing.Color.White
        Me.picTeethMark.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTeethMark.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTeethMark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picTeethMark.Image = CType(resources.GetObject("picTeethMark.Image"), System.Drawing.Image)
        Me.picTeethMark.Location = New System.Drawing.Point(0, 0)
        Me.picTeethMark.Name = "picTeethMark"
        Me.picTeethMark.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTeethMark.Size = New System.Drawing.Size(348, 116)
        Me.picTeethMark.TabIndex = 1
        Me.picTeethMark.TabStop = False
        Me.picTeethMark.Visible = False
        '
        'picTeethDeep2
        '
        Me.picTeethDeep2.BackColor = System.Drawing.Color.White
        Me.picTeethDeep2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTeethDeep2.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTeethDeep2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picTeethDeep2.Image = CType(resources.GetObject("picTeethDeep2.Image"), System.Drawing.Image)
        Me.picTeethDeep2.Location = New System.Drawing.Point(1, 1)
        Me.picTeethDeep2.Name = "picTeethDeep2"
        Me.picTeethDeep2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTeethDeep2.Size = New System.Drawing.Size(616, 197)
        Me.picTeethDeep2.TabIndex = 2
        Me.picTeethDeep2.TabStop = False
        Me.picTeethDeep2.Visible = False
        '
        'picTeethMark2
        '
        Me.picTeethMark2.BackColor = System.Drawing.Color.White
        Me.picTeethMark2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTeethMark2.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTeethMark2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picTeethMark2.Image = CType(resources.GetObject("picTeethMark2.Image"), System.Drawing.Image)
        Me.picTeethMark2.Location = New System.Drawing.Point(0, 1)
        Me.picTeethMark2.Name = "picTeethMark2"
        Me.picTeethMark2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTeethMark2.Size = New System.Drawing.Size(348, 116)
        Me.picTeethMark2.TabIndex = 3
        Me.picTeethMark2.TabStop = False
        Me.picTeethMark2.Visible = False
        '
        'Teeth
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.picTeethMark)
        Me.Controls.Add(Me.picTeethDeep)
        Me.Controls.Add(Me.picTeethDeep2)
        Me.Controls.Add(Me.picTeethMark2)
        Me.Name = "Teeth"
        Me.Size = New System.Drawing.Size(618, 205)
        CType(Me.picTeethDeep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTeethMark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTeethDeep2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTeethMark2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picTeethMark As System.Windows.Forms.PictureBox
    Friend WithEvents picTeethDeep2 As System.Windows.Forms.PictureBox
    Friend WithEvents picTeethMark2 As System.Windows.Forms.PictureBox
End Class
