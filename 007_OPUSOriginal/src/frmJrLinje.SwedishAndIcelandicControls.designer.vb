Partial Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    Friend WithEvents PanelPriceType As System.Windows.Forms.Panel
    Friend WithEvents grpTVRSweden As System.Windows.Forms.GroupBox
    Public WithEvents chk65 As System.Windows.Forms.CheckBox
    Public WithEvents chkAb As System.Windows.Forms.CheckBox
    Public WithEvents chkPar9 As System.Windows.Forms.CheckBox
    Public WithEvents chkBarn As System.Windows.Forms.CheckBox
    Public WithEvents chkFK100 As System.Windows.Forms.CheckBox
    Public WithEvents chkPasient100 As System.Windows.Forms.CheckBox
    Public WithEvents chkGaranti As System.Windows.Forms.CheckBox
    Friend WithEvents grdTTekst As Infragistics.Win.UltraWinGrid.UltraGrid
    Public WithEvents lblInternalCode As System.Windows.Forms.Label
    Public WithEvents txtPriceCode As System.Windows.Forms.TextBox
    Public WithEvents lblInsuranceCode As System.Windows.Forms.Label
    Public WithEvents lblPriceCode As System.Windows.Forms.Label
    Friend WithEvents colText As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblTreatmentlist As System.Windows.Forms.Label
    Friend WithEvents cmdAddMaterialRow As OPUS.UI.General.OpusButton
    Friend WithEvents cmdRemoveMaterialRow As OPUS.UI.General.OpusButton
    Public WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Texta As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents fraIsTrygdRef As System.Windows.Forms.GroupBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents chkDirekteIs As System.Windows.Forms.CheckBox
    Public WithEvents cboRefIs As System.Windows.Forms.ComboBox
    Public WithEvents chkTilleggSpesialistIs As System.Windows.Forms.CheckBox
    Public WithEvents cboDekningIs As System.Windows.Forms.ComboBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents lblRefTakstVerdiIs As System.Windows.Forms.Label
    Public WithEvents lblRefTakstTekstIs As System.Windows.Forms.Label
    Public WithEvents lblHonIs As System.Windows.Forms.Label
End Class
