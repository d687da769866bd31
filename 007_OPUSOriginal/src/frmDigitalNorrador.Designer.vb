Partial Class frmDigitalNorrador
    Inherits OPUS.UI.General.frmBase
    Friend WithEvents _chkSystem_13 As UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_14 As UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_20 As UI.General.OpusCheckBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage19 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage20 As System.Windows.Forms.TabPage
    Friend WithEvents _optMode_0 As UI.General.OpusRadioButton
    Friend WithEvents _optMode_1 As UI.General.OpusRadioButton
    Friend WithEvents TabPage21 As System.Windows.Forms.TabPage
    Friend WithEvents _chkSystem_21 As UI.General.OpusCheckBox
    Friend WithEvents _chkSystem_22 As UI.General.OpusCheckBox
    Friend WithEvents TabPage22 As System.Windows.Forms.TabPage
End Class
