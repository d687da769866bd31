Partial Class frmSnomedToothHealthStatus
    Inherits OPUS.UI.General.frmBase


    Friend WithEvents _lbl_1 As OPUS.UI.General.OpusLabel
    Friend WithEvents lblKjonn As OPUS.UI.General.OpusLabel
    Friend WithEvents chkUS As OPUS.UI.General.OpusCheckBox
    Friend WithEvents VelgPB As OPUS.UI.General.OpusButton
    Friend WithEvents SavePB As OPUS.UI.General.OpusButton
    Friend WithEvents FraFilPB As OPUS.UI.General.OpusButton
    Friend WithEvents BlankPB As OPUS.UI.General.OpusButton
    Friend WithEvents LukkPB As OPUS.UI.General.OpusButton
    Friend WithEvents cmdExcel As OPUS.UI.General.OpusButton
    Friend WithEvents SkrivPB As OPUS.UI.General.OpusButton
End Class
