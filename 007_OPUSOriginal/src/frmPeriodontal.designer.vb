Partial Class frmPeriodontal
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuToolsShowButtonPress As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewParodNotes As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewShowOneJaw As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripParod As System.Windows.Forms.ToolStrip
    Friend WithEvents toolStripParod2 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSaveClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsDeleted As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBarchart As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsLinechart As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsNumberschart As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsVisualteeth As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsToothHistory As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsToothDeep As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsNotes As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsExtIntoral As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsShowonejaw As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslblScaleStart As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsScaleStart As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsShowDifference As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsShowRed As System.Windows.Forms.ToolStripButton
    Public WithEvents lblDate4 As System.Windows.Forms.Label
    Public WithEvents lblDate3 As System.Windows.Forms.Label
    Public WithEvents lblDate2 As System.Windows.Forms.Label
    Public WithEvents lblDate1 As System.Windows.Forms.Label
    Public WithEvents lblTooth As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents VScroll1 As System.Windows.Forms.VScrollBar
    Public WithEvents TDBNumbersChart2 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents TDBNumbersChart As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents cmdPrevious As System.Windows.Forms.Button
    Public WithEvents cmdNext As System.Windows.Forms.Button
    Public WithEvents ImageList2 As System.Windows.Forms.ImageList
    Public WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
