<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPerioPriority
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents cmdDown As System.Windows.Forms.Button
    Public WithEvents cmdUp As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents lstItems As System.Windows.Forms.ListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPerioPriority))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lstItems = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        Me.Text = "Priority"
        Me.ClientSize = New System.Drawing.Size(274, 175)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Icon = CType(resources.GetObject("frmPerioPriority.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmPerioPriority"
        Me.cmdDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDown.Size = New System.Drawing.Size(22, 22)
        Me.cmdDown.Location = New System.Drawing.Point(177, 108)
        Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
        Me.cmdDown.TabIndex = 4
        Me.cmdDown.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdDown, "Priority order down")
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDown.CausesValidation = True
        Me.cmdDown.Enabled = True
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDown.Name = "cmdDown"
        Me.cmdUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdUp.Size = New System.Drawing.Size(22, 22)
        Me.cmdUp.Location = New System.Drawing.Point(177, 60)
        Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
        Me.cmdUp.TabIndex = 3
        Me.cmdUp.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdUp, "Priority order up")
        Me.cmdUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUp.CausesValidation = True
        Me.cmdUp.Enabled = True
        Me.cmdUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUp.Name = "cmdUp"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.Size = New System.Drawing.Size(67, 24)
        Me.cmdCancel.Location = New System.Drawing.Point(204, 33)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.CausesValidation = True
        Me.cmdCancel.Enabled = True
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.TabStop = True
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOK.Text = "&OK"
        Me.AcceptButton = Me.cmdOK
        Me.cmdOK.Size = New System.Drawing.Size(67, 24)
        Me.cmdOK.Location = New System.Drawing.Point(204, 6)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.CausesValidation = True
        Me.cmdOK.Enabled = True
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.TabStop = True
        Me.cmdOK.Name = "cmdOK"
        Me.lstItems.Size = New System.Drawing.Size(169, 163)
        Me.lstItems.Location = New System.Drawing.Point(3, 8)
        Me.lstItems.Items.AddRange(New Object() {"lstItems"})
        Me.lstItems.TabIndex = 0
        Me.lstItems.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lstItems.BackColor = System.Drawing.SystemColors.Window
        Me.lstItems.CausesValidation = True
        Me.lstItems.Enabled = True
        Me.lstItems.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstItems.IntegralHeight = True
        Me.lstItems.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstItems.SelectionMode = System.Windows.Forms.SelectionMode.One
        Me.lstItems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstItems.Sorted = False
        Me.lstItems.TabStop = True
        Me.lstItems.Visible = True
        Me.lstItems.MultiColumn = False
        Me.lstItems.Name = "lstItems"
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lstItems)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
