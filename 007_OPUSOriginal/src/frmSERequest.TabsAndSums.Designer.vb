Partial Class frmSERequest
    Inherits OPUS.UI.General.frmBase

    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
    Public WithEvents txtNotes As OPUS.UI.General.OpusTextBox
    Public WithEvents lblNotes As OPUS.UI.General.OpusLabel
    Public WithEvents _lblSum_5 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblSum_4 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblSum_3 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblSum_2 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblSum_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblSum_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _cmdSave_4 As OPUS.UI.General.OpusButton
    Public WithEvents SSTab1 As OPUS.UI.General.OpusTabControl
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents TDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents chkInfo As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkIntention As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents cmdSave As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents fraToothScheme As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
    Public WithEvents fraTreat1 As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
    Public WithEvents lblApikal As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblCaries As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblNo As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblPeriodontics As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblPrev As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblSum As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblTooth As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblToothPlan As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents txtApikal As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtCaries As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtNo As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtPerio As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtPlan As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtPrev As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents TDBGrid2 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
End Class
