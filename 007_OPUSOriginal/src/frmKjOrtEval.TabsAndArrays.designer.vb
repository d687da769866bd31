Partial Class frmKjOrtEval
    Inherits OPUS.UI.General.frmBase

    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents TekstInnhold As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents TekstRamme As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
    Public WithEvents cboGruppeSvar As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents cboGruppeValg As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
End Class
