' Competing copies of frm_KjeveOrt members: fields declared a second time (each stands in the root pieces frm_KjeveOrt.vb,
' .Designer.vb and its other designer pieces, and that copy builds). These copies stay out of the build (a second copy would not compile).

Partial Friend Class frm_KjeveOrt

    Public WithEvents cmdSave2 As UI.General.OpusButton
    Public WithEvents cmdNew As UI.General.OpusButton
    Public WithEvents cmdSave As UI.General.OpusButton
    Public WithEvents cmdClose As UI.General.OpusButton
    Public WithEvents cmdPrintKasus As UI.General.OpusButton
    Public WithEvents cmdOverfor2 As UI.General.OpusButton
    Public WithEvents cmdKasus_TLTekster As UI.General.OpusButton
    Public WithEvents cmdKasus_TilbakemeldF As UI.General.OpusButton
    Public WithEvents cmdKasus_Tilbakemeld As UI.General.OpusButton
    Public WithEvents cmdKasus_Tekster As UI.General.OpusButton
    Public WithEvents cmdOverfor As UI.General.OpusButton
    Public WithEvents cmdKasus_Standard As UI.General.OpusButton
    Public WithEvents cmdKasus_Analyse As UI.General.OpusButton
    Public WithEvents cmdKlinisk1_HentTekst As UI.General.OpusButton
    Public WithEvents cmdKlinisk_Tekster As UI.General.OpusButton
    Public WithEvents cmdModell_HentKlinisk As UI.General.OpusButton
    Public WithEvents cmdModell_Tekster As UI.General.OpusButton
    Public WithEvents cmdRontgen_Tekster As UI.General.OpusButton
    Friend WithEvents _ssTab_TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents txtErrorMessage As UI.General.OpusTextBox
    Friend WithEvents txtPatientFound As UI.General.OpusTextBox

    Private fcHelper As FacadHelper
    Private _facadLoaded As Boolean

End Class
