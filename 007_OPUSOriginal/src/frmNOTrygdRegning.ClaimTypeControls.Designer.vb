Partial Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

    Public WithEvents chkNyPasient As OPUS.UI.General.OpusCheckBox
    Public WithEvents cmdGetICD10 As OPUS.UI.General.OpusButton
    Public WithEvents txtICD10 As OPUS.UI.General.OpusTextBox
    Public WithEvents txtDiagnose As OPUS.UI.General.OpusTextBox
    Public WithEvents txtEgenandelTK As OPUS.UI.General.OpusTextBox
    Public WithEvents cmdGetEgenandelTK As OPUS.UI.General.OpusButton
    Public WithEvents lblForrigeTannlege As OPUS.UI.General.OpusLabel
    Public WithEvents lblICD10 As OPUS.UI.General.OpusLabel
    Public WithEvents lblTidlKommune As OPUS.UI.General.OpusLabel
    Public WithEvents Line4 As OPUS.UI.General.OpusLabel
    Public WithEvents Line12 As OPUS.UI.General.OpusLabel
    Public WithEvents lblDiagnose As OPUS.UI.General.OpusLabel
    Public WithEvents lblEgenandelTK As OPUS.UI.General.OpusLabel
    Public WithEvents Line15 As OPUS.UI.General.OpusLabel
    Public WithEvents _chkFrikort_10 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _optType_13 As OPUS.UI.General.OpusRadioButton
    Public WithEvents lstDekningsgrad As OPUS.UI.General.OpusListBox
    Public WithEvents _optType_2 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_3 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_4 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_5 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_6 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_8 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_7 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _chkFrikort_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _optType_9 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_1 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_11 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_12 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _chkFrikort_11 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _chkFrikort_12 As OPUS.UI.General.OpusCheckBox
    Public WithEvents _optType_10 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_15 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _optType_14 As OPUS.UI.General.OpusRadioButton
    Public WithEvents _chkFrikort_9 As OPUS.UI.General.OpusCheckBox
    Public WithEvents lblDekningsgrad As OPUS.UI.General.OpusLabel
    Public WithEvents Line13 As OPUS.UI.General.OpusLabel
    Public WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents chkFrikort As Compatibility.VB6.CheckBoxArray
    Public WithEvents optType As Compatibility.VB6.RadioButtonArray
    Public WithEvents txtRules As OPUS.UI.General.OpusTextBox
End Class
