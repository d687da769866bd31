<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_EndreMatrKobling
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.grdTTekst = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.fraIsTrygdRef = New System.Windows.Forms.GroupBox
        Me.cmdRemoveMaterialRow = New OPUS.UI.General.OpusButton()
        Me.cmdAddMaterialRow = New OPUS.UI.General.OpusButton()
        Me.tTekst = New System.Windows.Forms.TextBox
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.cmdCancel = New OPUS.UI.General.OpusButton()
        CType(Me.grdTTekst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraIsTrygdRef.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdTTekst
        '
        Me.grdTTekst.DisplayLayout.AddNewBox.Prompt = "More materials"
        Me.grdTTekst.DisplayLayout.AddNewBox.Style = Infragistics.Win.UltraWinGrid.AddNewBoxStyle.Compact
        Appearance28.BackColor = System.Drawing.SystemColors.Window
        Appearance28.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdTTekst.DisplayLayout.Appearance = Appearance28
        Me.grdTTekst.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.grdTTekst.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdTTekst.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance12.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance12.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance12.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance12.BorderColor = System.Drawing.SystemColors.Window
        Me.grdTTekst.DisplayLayout.GroupByBox.Appearance = Appearance12
        Appearance9.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdTTekst.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance9
        Me.grdTTekst.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdTTekst.DisplayLayout.GroupByBox.Hidden = True
        Appearance8.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance8.BackColor2 = System.Drawing.SystemColors.Control
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance8.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdTTekst.DisplayLayout.GroupByBox.PromptAppearance = Appearance8
        Me.grdTTekst.DisplayLayout.MaxColScrollRegions = 1
        Me.grdTTekst.DisplayLayout.MaxRowScrollRegions = 1
        Appearance4.BackColor = System.Drawing.SystemColors.Window
        Appearance4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdTTekst.DisplayLayout.Override.ActiveCellAppearance = Appearance4
        Appearance11.BackColor = System.Drawing.SystemColors.Highlight
        Appearance11.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdTTekst.DisplayLayout.Override.ActiveRowAppearance = Appearance11
        Me.grdTTekst.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTTekst.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdTTekst.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance23.BackColor = System.Drawing.SystemColors.Window
        Me.grdTTekst.DisplayLayout.Override.CardAreaAppearance = Appearance23
        Appearance26.BorderColor = System.Drawing.Color.Silver
        Appearance26.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdTTekst.DisplayLayout.Override.CellAppearance = Appearance26
        Me.grdTTekst.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdTTekst.DisplayLayout.Override.CellPadding = 0
        Appearance18.BackColor = System.Drawing.SystemColors.Control
        Appearance18.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance18.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance18.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance18.BorderColor = System.Drawing.SystemColors.Window
        Me.grdTTekst.DisplayLayout.Override.GroupByRowAppearance = Appearance18
        Appearance20.TextHAlignAsString = "Left"
        Me.grdTTekst.DisplayLayout.Override.HeaderAppearance = Appearance20
        Me.grdTTekst.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdTTekst.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance6.BackColor = System.Drawing.SystemColors.Window
        Appearance6.BorderColor = System.Drawing.Color.Silver
        Me.grdTTekst.DisplayLayout.Override.RowAppearance = Appearance6
        Me.grdTTekst.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdTTekst.DisplayLayout.Override.TemplateAddRowAppearance = Appearance5
        Me.grdTTekst.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdTTekst.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdTTekst.Location = New System.Drawing.Point(6, 19)
        Me.grdTTekst.Name = "grdTTekst"
        Me.grdTTekst.Size = New System.Drawing.Size(493, 102)
        Me.grdTTekst.TabIndex = 2
        Me.grdTTekst.Text = "UltraGrid1"
        Me.grdTTekst.UseAppStyling = False
        '
        'fraIsTrygdRef
        '
        Me.fraIsTrygdRef.BackColor = System.Drawing.Color.Transparent
        Me.fraIsTrygdRef.Controls.Add(Me.cmdRemoveMaterialRow)
        Me.fraIsTrygdRef.Controls.Add(Me.cmdAddMaterialRow)
        Me.fraIsTrygdRef.Controls.Add(Me.grdTTekst)
        Me.fraIsTrygdRef.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraIsTrygdRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraIsTrygdRef.Location = New System.Drawing.Point(12, 12)
        Me.fraIsTrygdRef.Name = "fraIsTrygdRef"
        Me.fraIsTrygdRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraIsTrygdRef.Size = New System.Drawing.Size(505, 158)
        Me.fraIsTrygdRef.TabIndex = 170
        Me.fraIsTrygdRef.TabStop = False
        '
        'cmdRemoveMaterialRow
        '
        Me.cmdRemoveMaterialRow.DockingControl = Nothing
        Me.cmdRemoveMaterialRow.Location = New System.Drawing.Point(443, 127)
        Me.cmdRemoveMaterialRow.Name = "cmdRemoveMaterialRow"
        Me.cmdRemoveMaterialRow.Size = New System.Drawing.Size(25, 23)
        Me.cmdRemoveMaterialRow.TabIndex = 166
        Me.cmdRemoveMaterialRow.Text = "-"
        Me.cmdRemoveMaterialRow.UseVisualStyleBackColor = True
        '
        'cmdAddMaterialRow
        '
        Me.cmdAddMaterialRow.DockingControl = Nothing
        Me.cmdAddMaterialRow.Location = New System.Drawing.Point(474, 127)
        Me.cmdAddMaterialRow.Name = "cmdAddMaterialRow"
        Me.cmdAddMaterialRow.Size = New System.Drawing.Size(25, 23)
        Me.cmdAddMaterialRow.TabIndex = 165
        Me.cmdAddMaterialRow.Text = "+"
        Me.cmdAddMaterialRow.UseVisualStyleBackColor = True
        '
        'tTekst
        '
        Me.tTekst.BackColor = System.Drawing.SystemColors.Window
        Me.tTekst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tTekst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tTekst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tTekst.Location = New System.Drawing.Point(27, 228)
        Me.tTekst.MaxLength = 0
        Me.tTekst.Multiline = True
        Me.tTekst.Name = "tTekst"
        Me.tTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tTekst.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tTekst.Size = New System.Drawing.Size(479, 98)
        Me.tTekst.TabIndex = 172
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(359, 176)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 23)
        Me.cmdOK.TabIndex = 25
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(438, 176)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 23)
        Me.cmdCancel.TabIndex = 26
        Me.cmdCancel.Text = "&Avbryt"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'frm_EndreMatrKobling
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(532, 209)
        Me.Controls.Add(Me.tTekst)
        Me.Controls.Add(Me.fraIsTrygdRef)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_EndreMatrKobling"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Endre materialkobling"
        CType(Me.grdTTekst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraIsTrygdRef.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents grdTTekst As Infragistics.Win.UltraWinGrid.UltraGrid
    Public WithEvents cmdOK As OPUS.UI.General.OpusButton
	Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
    Public WithEvents fraIsTrygdRef As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRemoveMaterialRow As OPUS.UI.General.OpusButton
    Friend WithEvents cmdAddMaterialRow As OPUS.UI.General.OpusButton
    Public WithEvents tTekst As System.Windows.Forms.TextBox
#End Region 
End Class
