Partial Class frmAbonn
	Inherits OPUS.UI.General.frmBase
	Public WithEvents lWorker As OPUS.UI.General.OpusLabel
	Public WithEvents frAb As OPUS.UI.General.OpusPanel
	Public WithEvents _SSTab_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents SSTab As OPUS.UI.General.OpusTabControl
	Public WithEvents _img_0 As OPUS.UI.General.OpusButton
	Public WithEvents _cmdPrint_0 As OPUS.UI.General.OpusButton
	Public WithEvents _img_1 As OPUS.UI.General.OpusButton
	Public WithEvents _cmdPrint_1 As OPUS.UI.General.OpusButton
	Public WithEvents TDBGridPas As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	Public WithEvents TDBGridJr As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	Public WithEvents img As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents cboContractRisk As OPUS.UI.General.OpusComboBox
	Public WithEvents chkContractRisk As OPUS.UI.General.OpusCheckBox
	Public WithEvents cmdPrint As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
End Class
