Partial Class frm_Tekniker
    Inherits OPUS.UI.General.frmBase

    Public WithEvents chkIKonus As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkISement As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkIAvtagbar As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkIBro As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkISingle As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkIGull As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkITitan As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkITemp As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkIEnTanns As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkIAcryl As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkIPors As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkIDist As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkIFix As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkIImpl As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkIStent As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkIMod As OPUS.UI.General.OpusCheckBox
    Public WithEvents frmImplantat As OPUS.UI.General.OpusGroupBox
    Public WithEvents txtMetallkantB As OPUS.UI.General.OpusTextBox
    Public WithEvents txtMetallkantL As OPUS.UI.General.OpusTextBox
    Public WithEvents chkOcclusaltFarge As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkOcclusaltKjerne As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkSkulderporselen As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkPorselenNed As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkMetallkantL As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkMetallkantB As OPUS.UI.General.OpusCheckBox
    Public WithEvents Label18 As OPUS.UI.General.OpusLabel
    Public WithEvents Label19 As OPUS.UI.General.OpusLabel
    Public WithEvents chkPorselenB As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkAndre As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkFasetter As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkProcera As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkInnlegg As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkHelceram As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkMorrison As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkBro As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkPGKrone As OPUS.UI.General.OpusCheckBox
    Public WithEvents chkZirkoniumKrone As OPUS.UI.General.OpusCheckBox
    Public WithEvents frmPGCe As OPUS.UI.General.OpusGroupBox
    Public WithEvents chkPMyk As OPUS.UI.General.OpusCheckBox
End Class
