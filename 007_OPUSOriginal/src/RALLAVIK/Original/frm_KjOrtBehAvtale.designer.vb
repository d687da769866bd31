Imports OPUS.Original
Namespace Global.RALLAVIK.Original
Partial Class frm_KjOrtBehAvtale
    Inherits RALLAVIK.UI.General.frmBase

    Public WithEvents cmdPrintTexts As RALLAVIK.UI.General.RallavikButton
    Public WithEvents Label15 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents TRegning As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label1 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label2 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label3 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label4 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label5 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label6 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label7 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Honorar As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents tHonorar As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents tProsent As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents tAvtBel As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents fraAvtale As RALLAVIK.UI.General.RallavikGroupBox
    Public WithEvents MndForfDatoT As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents AvdrHyppighetT As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents AntAvdragT As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents TermingebyrT As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents RentesatsT As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents Termin1 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents TerminA As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents tRegnDato As RALLAVIK.UI.General.RallavikDateTimePicker
    Public WithEvents cboFDato As RALLAVIK.UI.General.RallavikDateTimePicker
    Public WithEvents Label18 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label9 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label10 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label11 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label12 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label13 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label14 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label16 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Label17 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents fraPlan As RALLAVIK.UI.General.RallavikGroupBox
    Public WithEvents cmdSave As RALLAVIK.UI.General.RallavikButton
    Public WithEvents PrintID As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents cmdOK As RALLAVIK.UI.General.RallavikButton
    Public WithEvents cmdClose As RALLAVIK.UI.General.RallavikButton
    Public WithEvents PasnrL As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents PasnavnL As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents optBeløp As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Friend WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents ds As System.Data.DataSet
    Public WithEvents cmdPrint As RALLAVIK.UI.General.RallavikButton
    Friend WithEvents dgvTermins As RALLAVIK.UI.General.RallavikDataGridView
End Class
End Namespace
