Option Strict Off
Option Explicit On
Namespace OPUS.Kassa
Partial Class frmRegistrera
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Public WithEvents cmdAvbryt As OPUS.UI.General.OpusButton
	Public WithEvents cmdSave As OPUS.UI.General.OpusButton
	Public WithEvents cmdStäng As OPUS.UI.General.OpusButton
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label15 As System.Windows.Forms.Label
	Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents lblAnsvarInköp As System.Windows.Forms.Label
	Public WithEvents lblKonto As System.Windows.Forms.Label
	Public WithEvents lblNameInköp As System.Windows.Forms.Label
	Public WithEvents txtMomsInköp As System.Windows.Forms.TextBox
	Public WithEvents txtAprisInköp As System.Windows.Forms.TextBox
	Public WithEvents txtInköp As System.Windows.Forms.TextBox
	Public WithEvents txtAnsvarInköp As System.Windows.Forms.TextBox
	Public WithEvents optCashkortInköp As System.Windows.Forms.RadioButton
	Public WithEvents optBetalkortInköp As System.Windows.Forms.RadioButton
	Public WithEvents optKontantInköp As System.Windows.Forms.RadioButton
	Public WithEvents fraBetalsättInköp As System.Windows.Forms.GroupBox
	Public WithEvents txtNamnInköp As System.Windows.Forms.TextBox
	Public WithEvents _SSTabRegistrera_Purchase As System.Windows.Forms.TabPage
	Public WithEvents txtTextInt As System.Windows.Forms.TextBox
	Public WithEvents _optBetalInt_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optBetalInt_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optBetalInt_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optBetalInt_0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents txtBeloppInt As System.Windows.Forms.TextBox
	Public WithEvents txtNamnInt As System.Windows.Forms.TextBox
	Public WithEvents txtAnsvarInt As System.Windows.Forms.TextBox
	Public WithEvents lblTextInt As System.Windows.Forms.Label
	Public WithEvents Label25 As System.Windows.Forms.Label
	Public WithEvents Label24 As System.Windows.Forms.Label
	Public WithEvents Label23 As System.Windows.Forms.Label
	Public WithEvents lblNameInt As System.Windows.Forms.Label
	Public WithEvents lblAnsvarInt As System.Windows.Forms.Label
	Public WithEvents _SSTabRegistrera_DepositWithdrawal As System.Windows.Forms.TabPage
	Public WithEvents lblAnsvarKost As System.Windows.Forms.Label
	Public WithEvents lblNameKost As System.Windows.Forms.Label
	Public WithEvents Label27 As System.Windows.Forms.Label
	Public WithEvents Label29 As System.Windows.Forms.Label
	Public WithEvents lblTextKost As System.Windows.Forms.Label
	Public WithEvents txtAnsvarKost As System.Windows.Forms.TextBox
	Public WithEvents txtNamnKost As System.Windows.Forms.TextBox
	Public WithEvents txtBeloppKost As System.Windows.Forms.TextBox
	Public WithEvents txtTextKost As System.Windows.Forms.TextBox
	Public WithEvents _SSTabRegistrera_StartingAmount As System.Windows.Forms.TabPage
	Public WithEvents SSTabRegistrera As OPUS.UI.General.OpusTabControl
	Public WithEvents optBetalInt As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optBetalKost As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optBetalOvriga As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
#End Region 
End Class
End Namespace
