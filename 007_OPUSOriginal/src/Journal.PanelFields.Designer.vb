Partial Class Journal
    Inherits OPUS.UI.General.frmBase


    Friend WithEvents _cmdStart_8 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_6 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_10 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_11 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_9 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_3 As OPUS.UI.General.OpusButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents cmdFinn As OPUS.UI.General.OpusButton
    Friend WithEvents cmdStart As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents DV As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelOrto As System.Windows.Forms.Panel
    Friend WithEvents PanelStatus As System.Windows.Forms.Panel
    Friend WithEvents PanelImaging As System.Windows.Forms.Panel
    Friend WithEvents grpDimaxis As System.Windows.Forms.GroupBox
    Friend WithEvents tcImages As System.Windows.Forms.TabControl
    Friend WithEvents tabDate As System.Windows.Forms.TabPage
    Friend WithEvents tvImgByDate As System.Windows.Forms.TreeView
    Friend WithEvents tabType As System.Windows.Forms.TabPage
    Friend WithEvents tvImgByType As System.Windows.Forms.TreeView
    Friend WithEvents tabTeeth As System.Windows.Forms.TabPage
    Friend WithEvents tvImgByTooth As System.Windows.Forms.TreeView
    Friend WithEvents BitmapViewer0 As ctlCdrPreview
    Friend WithEvents BitmapViewer1 As ctlDxPreview
    Friend WithEvents BitmapViewer2 As ctlDxPreview
    Friend WithEvents btnSplitterHor As System.Windows.Forms.Button
    Friend WithEvents btnSplitterVer As System.Windows.Forms.Button
    Friend WithEvents btnViewer As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnSplitterNone As System.Windows.Forms.Button
    Friend WithEvents cmdKjEndreBilde As System.Windows.Forms.Button
    Friend WithEvents mnuXray As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDentool As System.Windows.Forms.ContextMenu
    Friend WithEvents SaveDialogExportFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuSendFileToKELA As MenuItem
    Friend WithEvents mnuImplant As MenuItem
    Friend WithEvents mnuReport As ContextMenu
    Friend WithEvents mnuAdverseReport As MenuItem
End Class
