Partial Class Journal
    Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
    Friend WithEvents cmdDiag7 As System.Windows.Forms.Button
    Friend WithEvents cmdDiag1 As System.Windows.Forms.Button
    Friend WithEvents PanelUtf As System.Windows.Forms.Panel
    Friend WithEvents cmdUtf31 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf21 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf26 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf30 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf32 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf16 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf27 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf28 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf29 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf17 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf8 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf13 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf15 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf14 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf3 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf2 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf4 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf5 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf9 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf10 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf11 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf12 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf6 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf7 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf1 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf18 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf20 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf23 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf24 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf19 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf22 As System.Windows.Forms.Button
    Friend WithEvents cmdUtf25 As System.Windows.Forms.Button
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents PicDxStart As System.Windows.Forms.Panel
    Friend WithEvents _cmdStart_0 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_70 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_71 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_72 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_73 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_74 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_75 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_2 As OPUS.UI.General.OpusButton
    Friend WithEvents _cmdStart_1 As OPUS.UI.General.OpusButton
#End Region

End Class
