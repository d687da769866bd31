Partial Class frmSERequest
    Inherits OPUS.UI.General.frmBase

    Public WithEvents _lblTooth_4 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_3 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_2 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_1 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblTooth_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblPeriodontics_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblCaries_0 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblPrev_0 As OPUS.UI.General.OpusLabel
    Public WithEvents lblToothCaption As OPUS.UI.General.OpusLabel
    Public WithEvents _fraToothScheme_0 As OPUS.UI.General.OpusPanel
    Public WithEvents lblAnames As OPUS.UI.General.OpusLabel
    Public WithEvents txt81 As OPUS.UI.General.OpusTextBox
    Public WithEvents txtDentalTechnic As OPUS.UI.General.OpusTextBox
    Public WithEvents lbl81 As OPUS.UI.General.OpusLabel
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    Public WithEvents frmTimeEstimation As OPUS.UI.General.OpusGroupBox
    Public WithEvents List1 As OPUS.UI.General.OpusListBox
    Public WithEvents txtTreatLJ As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_31 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_30 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_29 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_28 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_27 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_26 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_25 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_24 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_23 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_22 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_21 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_20 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_19 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_18 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_17 As OPUS.UI.General.OpusTextBox
    Public WithEvents _txtPlan_16 As OPUS.UI.General.OpusTextBox
    Public WithEvents lblTreatLJ As OPUS.UI.General.OpusLabel
    Public WithEvents _lblToothPlan_31 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblToothPlan_30 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblToothPlan_29 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblToothPlan_28 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblToothPlan_27 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblToothPlan_26 As OPUS.UI.General.OpusLabel
    Public WithEvents _lblToothPlan_25 As OPUS.UI.General.OpusLabel
End Class
