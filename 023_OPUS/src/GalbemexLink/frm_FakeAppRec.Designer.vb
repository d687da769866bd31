Namespace GalbemexLink
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_FakeAppRec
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
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtGuid = New System.Windows.Forms.TextBox()
        Me.txtFaktNr = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdApprecDelete = New OPUS.UI.General.OpusButton()
        Me.cmdApprecSett = New OPUS.UI.General.OpusButton()
        Me.opt_Avvist = New System.Windows.Forms.RadioButton()
        Me.opt_Feil = New System.Windows.Forms.RadioButton()
        Me.opt_OK = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.Location = New System.Drawing.Point(197, 128)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtGuid)
        Me.GroupBox1.Controls.Add(Me.txtFaktNr)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmdApprecDelete)
        Me.GroupBox1.Controls.Add(Me.cmdApprecSett)
        Me.GroupBox1.Controls.Add(Me.opt_Avvist)
        Me.GroupBox1.Controls.Add(Me.opt_Feil)
        Me.GroupBox1.Controls.Add(Me.opt_OK)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(282, 122)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Lag/endre APPREC"
        '
        'txtGuid
        '
        Me.txtGuid.Location = New System.Drawing.Point(73, 42)
        Me.txtGuid.Name = "txtGuid"
        Me.txtGuid.ReadOnly = True
        Me.txtGuid.Size = New System.Drawing.Size(203, 20)
        Me.txtGuid.TabIndex = 14
        '
        'txtFaktNr
        '
        Me.txtFaktNr.Location = New System.Drawing.Point(73, 16)
        Me.txtFaktNr.Name = "txtFaktNr"
        Me.txtFaktNr.ReadOnly = True
        Me.txtFaktNr.Size = New System.Drawing.Size(100, 20)
        Me.txtFaktNr.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "GUID"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Fakt. nr."
        '
        'cmdApprecDelete
        '
        Me.cmdApprecDelete.DockingControl = Nothing
        Me.cmdApprecDelete.Location = New System.Drawing.Point(57, 94)
        Me.cmdApprecDelete.Name = "cmdApprecDelete"
        Me.cmdApprecDelete.Size = New System.Drawing.Size(44, 23)
        Me.cmdApprecDelete.TabIndex = 11
        Me.cmdApprecDelete.Text = "Slett"
        Me.cmdApprecDelete.UseVisualStyleBackColor = True
        '
        'cmdApprecSett
        '
        Me.cmdApprecSett.DockingControl = Nothing
        Me.cmdApprecSett.Location = New System.Drawing.Point(7, 94)
        Me.cmdApprecSett.Name = "cmdApprecSett"
        Me.cmdApprecSett.Size = New System.Drawing.Size(44, 23)
        Me.cmdApprecSett.TabIndex = 8
        Me.cmdApprecSett.Text = "Utfør"
        Me.cmdApprecSett.UseVisualStyleBackColor = True
        '
        'opt_Avvist
        '
        Me.opt_Avvist.AutoSize = True
        Me.opt_Avvist.Location = New System.Drawing.Point(53, 71)
        Me.opt_Avvist.Name = "opt_Avvist"
        Me.opt_Avvist.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.opt_Avvist.Size = New System.Drawing.Size(54, 17)
        Me.opt_Avvist.TabIndex = 10
        Me.opt_Avvist.TabStop = True
        Me.opt_Avvist.Text = "Avvist"
        Me.opt_Avvist.UseVisualStyleBackColor = True
        '
        'opt_Feil
        '
        Me.opt_Feil.AutoSize = True
        Me.opt_Feil.Location = New System.Drawing.Point(113, 71)
        Me.opt_Feil.Name = "opt_Feil"
        Me.opt_Feil.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.opt_Feil.Size = New System.Drawing.Size(41, 17)
        Me.opt_Feil.TabIndex = 9
        Me.opt_Feil.TabStop = True
        Me.opt_Feil.Text = "Feil"
        Me.opt_Feil.UseVisualStyleBackColor = True
        '
        'opt_OK
        '
        Me.opt_OK.AutoSize = True
        Me.opt_OK.Location = New System.Drawing.Point(7, 71)
        Me.opt_OK.Name = "opt_OK"
        Me.opt_OK.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.opt_OK.Size = New System.Drawing.Size(40, 17)
        Me.opt_OK.TabIndex = 8
        Me.opt_OK.TabStop = True
        Me.opt_OK.Text = "OK"
        Me.opt_OK.UseVisualStyleBackColor = True
        '
        'frm_FakeAppRec
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 158)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frm_FakeAppRec"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Applikasjonssvar"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOK As OPUS.UI.General.OpusButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents opt_Avvist As System.Windows.Forms.RadioButton
    Friend WithEvents opt_Feil As System.Windows.Forms.RadioButton
    Friend WithEvents opt_OK As System.Windows.Forms.RadioButton
    Friend WithEvents cmdApprecDelete As OPUS.UI.General.OpusButton
    Friend WithEvents cmdApprecSett As OPUS.UI.General.OpusButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGuid As System.Windows.Forms.TextBox
    Friend WithEvents txtFaktNr As System.Windows.Forms.TextBox
End Class
End Namespace
