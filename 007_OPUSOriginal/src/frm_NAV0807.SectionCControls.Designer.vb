Partial Friend Class frm_NAV0807
    Inherits OPUS.UI.General.frmBase

    Public WithEvents Label49 As OPUS.UI.General.OpusLabel
    Public WithEvents Label48 As OPUS.UI.General.OpusLabel
    Public WithEvents Label47 As OPUS.UI.General.OpusLabel
    Public WithEvents Label46 As OPUS.UI.General.OpusLabel
    Public WithEvents Label45 As OPUS.UI.General.OpusLabel
    Public WithEvents Label44 As OPUS.UI.General.OpusLabel
    Public WithEvents Label43 As OPUS.UI.General.OpusLabel
    Public WithEvents Label42 As OPUS.UI.General.OpusLabel
    Public WithEvents Label41 As OPUS.UI.General.OpusLabel
    Public WithEvents Frame8 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents Field_C_12 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_C_11 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_C_9 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_C_8 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_C_7 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_C_6 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_C_5 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_C_4 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_C_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_C_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_C_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_C_10 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents Label75 As OPUS.UI.General.OpusLabel
    Public WithEvents Label74 As OPUS.UI.General.OpusLabel
    Public WithEvents Label73 As OPUS.UI.General.OpusLabel
    Public WithEvents Label72 As OPUS.UI.General.OpusLabel
    Public WithEvents Label71 As OPUS.UI.General.OpusLabel
    Public WithEvents Label70 As OPUS.UI.General.OpusLabel
    Public WithEvents Label69 As OPUS.UI.General.OpusLabel
    Public WithEvents Label68 As OPUS.UI.General.OpusLabel
    Public WithEvents Label67 As OPUS.UI.General.OpusLabel
    Public WithEvents Label66 As OPUS.UI.General.OpusLabel
    Public WithEvents Label65 As OPUS.UI.General.OpusLabel
    Public WithEvents Label64 As OPUS.UI.General.OpusLabel
    Public WithEvents Frame9 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As OPUS.UI.General.OpusTabControl
End Class
