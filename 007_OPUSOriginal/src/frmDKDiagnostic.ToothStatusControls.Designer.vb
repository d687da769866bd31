Partial Class frmDKDiagnostic
    Inherits OPUS.UI.General.frmBase

    Public WithEvents _lblTooth_10 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_9 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_8 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_7 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_6 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_5 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_4 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_3 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_2 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_0 As OPUS.UI.General.OpusLabel
    Public WithEvents fraToothStatus As OPUS.UI.General.OpusPanel
    Public WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As OPUS.UI.General.OpusTabControl
    Public WithEvents _cmdSave_0 As OPUS.UI.General.OpusButton
    Public WithEvents TnL As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents ToothP As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    Public WithEvents chkArea As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkAttitude As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkBidForhold As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkCommunic As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkGenCond As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkHygiene As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkKaries As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkMed As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkMedUse As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkMuscle As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkOdont As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkParod As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkPatolog As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkProtes As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkSoc As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkTreat As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkTreatLevel As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents cmdSave As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents lblTooth As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents txtProtes As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtTooth As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
End Class
