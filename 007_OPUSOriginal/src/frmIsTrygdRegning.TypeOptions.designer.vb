Partial Class frmIsTrygdRegning
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	Public WithEvents _optType_10 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optTypeOrtho_1 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optTypeOrtho_2 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optTypeOrtho_3 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optTypeOrtho_4 As OPUS.UI.General.OpusRadioButton
    Public WithEvents Line13 As OPUS.UI.General.OpusLabel
    Public WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents optType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optTypeOrtho As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
#End Region 
End Class
