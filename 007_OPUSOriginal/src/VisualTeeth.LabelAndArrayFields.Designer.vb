Partial Public Class VisualTeeth
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents _lblGlattfl_1 As System.Windows.Forms.Label
    Friend WithEvents lblGI As System.Windows.Forms.Label
    Friend WithEvents _lblMob_0 As System.Windows.Forms.Label
    Friend WithEvents _lblMob_1 As System.Windows.Forms.Label
    Friend WithEvents _lblInv_0 As System.Windows.Forms.Label
    Friend WithEvents _lblInv_1 As System.Windows.Forms.Label
    Friend WithEvents _TnL_16 As System.Windows.Forms.Label
    Friend WithEvents picVisualTeeth As System.Windows.Forms.PictureBox
    Friend WithEvents TnL As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents lblApprox As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents lblGlattfl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents lblInv As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents lblMob As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents tGI As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents tInv As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents tK1 As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents tK2 As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents tK3 As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents tK4 As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents tMob As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents tPLI As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray

End Class
