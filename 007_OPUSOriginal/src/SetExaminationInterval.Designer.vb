<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetExaminationInterval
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
        Me.frameExaminationInterval = New OPUS.UI.General.OpusGroupBox()
        Me.optExaminationInterval1Year = New OPUS.UI.General.OpusRadioButton()
        Me.optExaminationInterval2Years = New OPUS.UI.General.OpusRadioButton()
        Me.fraJr = New OPUS.UI.General.OpusGroupBox()
        Me.DatoL = New OPUS.UI.General.OpusLabel()
        Me.lblJrTekst = New OPUS.UI.General.OpusLabel()
        Me.labelJournalDate = New OPUS.UI.General.OpusLabel()
        Me.btnOK = New OPUS.UI.General.OpusButton()
        Me.lblMessage = New OPUS.UI.General.OpusLabel()
        Me.frameExaminationInterval.SuspendLayout()
        Me.fraJr.SuspendLayout()
        Me.SuspendLayout()
        '
        'frameExaminationInterval
        '
        Me.frameExaminationInterval.Controls.Add(Me.optExaminationInterval1Year)
        Me.frameExaminationInterval.Controls.Add(Me.optExaminationInterval2Years)
        Me.frameExaminationInterval.Location = New System.Drawing.Point(20, 52)
        Me.frameExaminationInterval.Name = "frameExaminationInterval"
        Me.frameExaminationInterval.Size = New System.Drawing.Size(390, 101)
        Me.frameExaminationInterval.TabIndex = 182
        Me.frameExaminationInterval.TabStop = False
        Me.frameExaminationInterval.Text = "Undersökningsintervall"
        '
        'optExaminationInterval1Year
        '
        Me.optExaminationInterval1Year.Location = New System.Drawing.Point(6, 55)
        Me.optExaminationInterval1Year.Name = "optExaminationInterval1Year"
        Me.optExaminationInterval1Year.Size = New System.Drawing.Size(378, 40)
        Me.optExaminationInterval1Year.TabIndex = 1
        Me.optExaminationInterval1Year.Text = "På grund av hälsotillståndet behov att undersöka munnen och tänderna en gång per " & _
    "kalenderår"
        Me.optExaminationInterval1Year.UseVisualStyleBackColor = True
        '
        'optExaminationInterval2Years
        '
        Me.optExaminationInterval2Years.Location = New System.Drawing.Point(6, 19)
        Me.optExaminationInterval2Years.Name = "optExaminationInterval2Years"
        Me.optExaminationInterval2Years.Size = New System.Drawing.Size(376, 40)
        Me.optExaminationInterval2Years.TabIndex = 0
        Me.optExaminationInterval2Years.Text = "Undersökning av munnen och tänderna en gång vartannat kalenderår"
        Me.optExaminationInterval2Years.UseVisualStyleBackColor = True
        '
        'fraJr
        '
        Me.fraJr.Controls.Add(Me.DatoL)
        Me.fraJr.Controls.Add(Me.lblJrTekst)
        Me.fraJr.Controls.Add(Me.labelJournalDate)
        Me.fraJr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraJr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraJr.Location = New System.Drawing.Point(27, -107)
        Me.fraJr.Name = "fraJr"
        Me.fraJr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraJr.Size = New System.Drawing.Size(387, 65)
        Me.fraJr.TabIndex = 181
        Me.fraJr.TabStop = False
        Me.fraJr.Text = "Journalrow"
        '
        'DatoL
        '
        Me.DatoL.BorderColor = System.Drawing.Color.Black
        Me.DatoL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DatoL.BorderWidth = 1
        Me.DatoL.Cursor = System.Windows.Forms.Cursors.Default
        Me.DatoL.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DatoL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DatoL.Location = New System.Drawing.Point(81, 26)
        Me.DatoL.Name = "DatoL"
        Me.DatoL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DatoL.Size = New System.Drawing.Size(71, 17)
        Me.DatoL.TabIndex = 1
        Me.DatoL.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblJrTekst
        '
        Me.lblJrTekst.BorderColor = System.Drawing.Color.Black
        Me.lblJrTekst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJrTekst.BorderWidth = 1
        Me.lblJrTekst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblJrTekst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJrTekst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblJrTekst.Location = New System.Drawing.Point(8, 45)
        Me.lblJrTekst.Name = "lblJrTekst"
        Me.lblJrTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblJrTekst.Size = New System.Drawing.Size(367, 27)
        Me.lblJrTekst.TabIndex = 2
        '
        'labelJournalDate
        '
        Me.labelJournalDate.BorderColor = System.Drawing.Color.Black
        Me.labelJournalDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.labelJournalDate.BorderWidth = 1
        Me.labelJournalDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelJournalDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelJournalDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelJournalDate.Location = New System.Drawing.Point(8, 26)
        Me.labelJournalDate.Name = "labelJournalDate"
        Me.labelJournalDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelJournalDate.Size = New System.Drawing.Size(109, 17)
        Me.labelJournalDate.TabIndex = 0
        Me.labelJournalDate.Text = "Dato"
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.DockingControl = Nothing
        Me.btnOK.Enabled = False
        Me.btnOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(335, 159)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 179
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'lblMessage
        '
        Me.lblMessage.BorderColor = System.Drawing.Color.Black
        Me.lblMessage.BorderWidth = 1
        Me.lblMessage.Location = New System.Drawing.Point(17, 9)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(385, 40)
        Me.lblMessage.TabIndex = 184
        Me.lblMessage.Text = "Du måste ta ställning till undersökningsintervall för ""xx"" som är registrerad ""xx-" & _
    "xx-xxxx xx:xx:xx"", innan du kan fortsätta"
        '
        'SetExaminationInterval
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(427, 196)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.frameExaminationInterval)
        Me.Controls.Add(Me.fraJr)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetExaminationInterval"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.frameExaminationInterval.ResumeLayout(False)
        Me.fraJr.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents frameExaminationInterval As OPUS.UI.General.OpusGroupBox
    Private WithEvents optExaminationInterval1Year As OPUS.UI.General.OpusRadioButton
    Private WithEvents optExaminationInterval2Years As OPUS.UI.General.OpusRadioButton
    Public WithEvents fraJr As OPUS.UI.General.OpusGroupBox
    Public WithEvents DatoL As OPUS.UI.General.OpusLabel
    Public WithEvents lblJrTekst As OPUS.UI.General.OpusLabel
    Public WithEvents labelJournalDate As OPUS.UI.General.OpusLabel
    Public WithEvents btnOK As OPUS.UI.General.OpusButton
    Friend WithEvents lblMessage As OPUS.UI.General.OpusLabel
End Class
