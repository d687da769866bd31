Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class InngGiro2
    Inherits OPUS.UI.General.frmBase

    Public WithEvents DenneBehOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents AlleBehOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents cboClinic As OPUS.UI.General.OpusComboBox
    Public WithEvents HentetPasOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents BetAvtPB As OPUS.UI.General.OpusButton
    Friend WithEvents tabPaymentStatus As OPUS.UI.General.OpusTabControlTransparent
    Friend WithEvents DV As System.Windows.Forms.DataGridView
    Friend WithEvents rdioBtnActiveOrganisation As OPUS.UI.General.OpusRadioButton

    Dim GiroRs As ADODB.Recordset
    Dim Loaded As Boolean
    Dim DataLoaded As Boolean
    Dim iNumberOfDays As Integer





End Class
