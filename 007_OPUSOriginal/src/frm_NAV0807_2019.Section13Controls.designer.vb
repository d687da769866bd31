Partial Class frm_NAV0807_2019
    Inherits OPUS.UI.General.frmBase

    Public WithEvents label_13_5 As OPUS.UI.General.OpusLabel
    Public WithEvents label_13_3_b As OPUS.UI.General.OpusLabel
    Public WithEvents label_13_3 As OPUS.UI.General.OpusLabel
    Public WithEvents label_13_2 As OPUS.UI.General.OpusLabel
    Public WithEvents label_13_1_8 As OPUS.UI.General.OpusLabel
    Public WithEvents label_13_1 As OPUS.UI.General.OpusLabel
    Public WithEvents group_13 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As OPUS.UI.General.OpusTabControl
End Class
