Namespace OPUS.Kassa
Partial Friend Class frmAvstämning
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    Public WithEvents txtIngåendeSaldo As System.Windows.Forms.TextBox
    Public WithEvents txtInbetOpus As System.Windows.Forms.TextBox
    Public WithEvents txtInbetEko As System.Windows.Forms.TextBox
    Public WithEvents txtUtbetEko As System.Windows.Forms.TextBox
    Public WithEvents txtBehållning As System.Windows.Forms.TextBox
    Public WithEvents txtInbetCentralt As System.Windows.Forms.TextBox
	Public WithEvents txtUtgåendeSaldo As System.Windows.Forms.TextBox
	Public WithEvents txtDifferens As System.Windows.Forms.TextBox
	Public WithEvents txtAvstDatum As System.Windows.Forms.TextBox
	Public WithEvents txtUtfortAv As System.Windows.Forms.TextBox
	Public WithEvents txtKortOpus As System.Windows.Forms.TextBox
	Public WithEvents txtOpptaltKasse As System.Windows.Forms.TextBox
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents lblDatum As System.Windows.Forms.Label
    Public WithEvents lblCostCenter As System.Windows.Forms.Label
#End Region
End Class
End Namespace
