' Competing copies of frmPeriodontal declarations: each declaration here stands again in the file its comment names, and
' that copy builds. These copies stay out of the build (a second copy would not compile).

Partial Friend Class frmPeriodontal
    ' The same constant (&HC000 = 49152) builds in frmPeriodontal.vb
    Const constStrImpColour As Integer = &HC000&
End Class

Partial Friend Class frmPeriodontal
    ' The same constant (49152) builds in frmPeriodontal.vb
	Private Const constStrImpColour As Integer = 49152
End Class

Partial Friend Class frmPeriodontal
    ' The same field builds in frmPeriodontal.ChartEvents.vb (WithEvents, for its PerioCol handlers)
    Private Property PerioCol As OPUS.Original.BPerios
End Class

Partial Friend Class frmPeriodontal
    ' The same field builds in frmPeriodontal.ChartEvents.vb
	Private WithEvents PerioCol As BPerios
End Class

Partial Friend Class frmPeriodontal
    ' These fields build in frmPeriodontal.vb/.ChartEvents.vb/.ShowData.vb/.designer.vb and the other root pieces
	Dim bIsFinishLoading As Boolean
	Private varPerioIDDateArray(,) As Object
	Private PreviousTab As System.Windows.Forms.TabPage

	Friend WithEvents tsScaleStart As System.Windows.Forms.ToolStripComboBox
	Public WithEvents txtSpeech As System.Windows.Forms.TextBox
	Public WithEvents TabStrip1 As System.Windows.Forms.TabControl
	Public WithEvents TabStrip2 As System.Windows.Forms.TabControl
	Public WithEvents rtb As System.Windows.Forms.RichTextBox
	Public WithEvents cmdGetText As System.Windows.Forms.Button
	Public WithEvents ParodGraph1 As ParodGraph
	Friend WithEvents ts7 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ts8 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ts9 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ts10 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ts11 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ts12 As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsBlood As System.Windows.Forms.ToolStripButton
	Friend WithEvents tsProvider As System.Windows.Forms.ToolStripLabel
End Class
