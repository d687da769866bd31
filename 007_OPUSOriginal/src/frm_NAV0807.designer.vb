Partial Friend Class frm_NAV0807
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdOK As OPUS.UI.General.OpusButton
	Public WithEvents cmdClose As OPUS.UI.General.OpusButton
	Public WithEvents Field_3_1_1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_3_1_2 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Label26 As OPUS.UI.General.OpusLabel
	Public WithEvents Label25 As OPUS.UI.General.OpusLabel
	Public WithEvents Label24 As OPUS.UI.General.OpusLabel
	Public WithEvents Label23 As OPUS.UI.General.OpusLabel
	Public WithEvents Label22 As OPUS.UI.General.OpusLabel
	Public WithEvents Frame3 As OPUS.UI.General.OpusGroupBox
	Public WithEvents Field_2_9 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_2_6_1 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_2_5 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_2_4 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_2_3_2 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_2_3_1 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_2_2 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_2_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_2_6_2 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_2_7 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_2_8_1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_2_8_2 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Label20 As OPUS.UI.General.OpusLabel
	Public WithEvents Label19 As OPUS.UI.General.OpusLabel
	Public WithEvents Label18 As OPUS.UI.General.OpusLabel
	Public WithEvents Label17 As OPUS.UI.General.OpusLabel
	Public WithEvents Label16 As OPUS.UI.General.OpusLabel
	Public WithEvents Label15 As OPUS.UI.General.OpusLabel
	Public WithEvents Label13 As OPUS.UI.General.OpusLabel
	Public WithEvents Label12 As OPUS.UI.General.OpusLabel
	Public WithEvents Label11 As OPUS.UI.General.OpusLabel
	Public WithEvents Label10 As OPUS.UI.General.OpusLabel
	Public WithEvents Label14 As OPUS.UI.General.OpusLabel
	Public WithEvents Label21 As OPUS.UI.General.OpusLabel
	Public WithEvents Frame2 As OPUS.UI.General.OpusGroupBox
	Public WithEvents Field_1_9 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_1_8 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_1_7 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_1_6 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_1_5_2 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_1_5_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_1_4 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_1_3 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_1_2 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_1_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_0_3 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_0_2 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_0_1 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Label9 As OPUS.UI.General.OpusLabel
	Public WithEvents Label8 As OPUS.UI.General.OpusLabel
	Public WithEvents Label7 As OPUS.UI.General.OpusLabel
	Public WithEvents Label6 As OPUS.UI.General.OpusLabel
	Public WithEvents Label5 As OPUS.UI.General.OpusLabel
	Public WithEvents Label4 As OPUS.UI.General.OpusLabel
	Public WithEvents Label3 As OPUS.UI.General.OpusLabel
	Public WithEvents Label2 As OPUS.UI.General.OpusLabel
	Public WithEvents Label1 As OPUS.UI.General.OpusLabel
	Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
	Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents Field_7_2 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Label40 As OPUS.UI.General.OpusLabel
	Public WithEvents Frame7 As OPUS.UI.General.OpusGroupBox
	Public WithEvents Field_4_5 As OPUS.UI.General.OpusCheckBox
	Public WithEvents Field_4_4_1 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_4_1b_3 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_4_1a_3 As OPUS.UI.General.OpusTextBox
	Public WithEvents Field_4_1a_1 As OPUS.UI.General.OpusDateTimePicker
	Public WithEvents Field_4_1a_2 As OPUS.UI.General.OpusDateTimePicker
#End Region 

	Dim bLoading As Boolean = False 
End Class
