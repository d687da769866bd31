Partial Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    Public WithEvents _Prognose_1 As System.Windows.Forms.RadioButton
    Public WithEvents _Prognose_0 As System.Windows.Forms.RadioButton
    Public WithEvents lLengde As System.Windows.Forms.Label
    Public WithEvents lReamer As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents frameEndo As System.Windows.Forms.GroupBox
    Public WithEvents _KodeOpt_0 As System.Windows.Forms.RadioButton
    Public WithEvents _KodeOpt_1 As System.Windows.Forms.RadioButton
    Public WithEvents _KodeOpt_2 As System.Windows.Forms.RadioButton
    Public WithEvents _KodeOpt_3 As System.Windows.Forms.RadioButton
    Public WithEvents _KodeOpt_4 As System.Windows.Forms.RadioButton
    Public WithEvents _KodeOpt_5 As System.Windows.Forms.RadioButton
    Public WithEvents _KodeOpt_6 As System.Windows.Forms.RadioButton
    Public WithEvents _KodeOpt_7 As System.Windows.Forms.RadioButton
    Public WithEvents frame As System.Windows.Forms.GroupBox
    Public WithEvents cboDebitering As System.Windows.Forms.ComboBox
    Public WithEvents _optFiKela_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optFiKela_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optFiKela_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optFiKela_3 As System.Windows.Forms.RadioButton
    Public WithEvents fraFiKela As System.Windows.Forms.GroupBox
    Public WithEvents _optDKdanmark_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optDKdanmark_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optDKdanmark_3 As System.Windows.Forms.RadioButton
    Public WithEvents _optDKdanmark_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraDKdanmark As System.Windows.Forms.GroupBox
    Public WithEvents _optDKSS_4 As System.Windows.Forms.RadioButton
    Public WithEvents _optDKSS_3 As System.Windows.Forms.RadioButton
    Public WithEvents _optDKSS_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optDKSS_1 As System.Windows.Forms.RadioButton
    Public WithEvents chkDKPat100 As System.Windows.Forms.CheckBox
    Public WithEvents fraDKFordeling As System.Windows.Forms.GroupBox
    Public WithEvents fraNoRefTakst As System.Windows.Forms.GroupBox
    Public WithEvents lblJaw As System.Windows.Forms.Label
    Public WithEvents lTakst As System.Windows.Forms.Label
    Public WithEvents optDKSS As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
End Class
