Partial Friend Class frm_NAV0807_2019
    Inherits OPUS.UI.General.frmBase

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        _loading = False
        _opusGlobal = OPUS.[Global].OpusGlobal.Instance()

        'Dette kallet er required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents cmdClose As OPUS.UI.General.OpusButton
    Public WithEvents cmdOK As OPUS.UI.General.OpusButton

    Public WithEvents Field_3_4 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_3_5 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_3_6 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents label_3_6 As OPUS.UI.General.OpusLabel
    Public WithEvents group_3 As OPUS.UI.General.OpusGroupBox
    Public WithEvents Field_1_5 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_1_4 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_2_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_1_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_1_2 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_1_1_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents label_1_5 As OPUS.UI.General.OpusLabel
    Public WithEvents label_1_4 As OPUS.UI.General.OpusLabel
    Public WithEvents label_2_2 As OPUS.UI.General.OpusLabel
    Public WithEvents label_1_3 As OPUS.UI.General.OpusLabel
    Public WithEvents label_1_2 As OPUS.UI.General.OpusLabel
    Public WithEvents label_1_1_1 As OPUS.UI.General.OpusLabel
    Public WithEvents group_1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents group_4 As OPUS.UI.General.OpusGroupBox
    Public WithEvents Field_5_1_1 As OPUS.UI.General.OpusTextBox
    Public WithEvents label_5_1_1 As OPUS.UI.General.OpusLabel
    Public WithEvents group_5 As OPUS.UI.General.OpusGroupBox
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents Field_13_15 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_13_14_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_14_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_12_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_12_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_11 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_10 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_9 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_7_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_7_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_5_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_13_5_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_5_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_4 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_3 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_13_1_8 As OPUS.UI.General.OpusTextBox
    Public WithEvents Field_13_1_7 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_1_6 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_1_5 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_1_4 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_1_3 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_1_2 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_1_1 As OPUS.UI.General.OpusCheckBox
    Public WithEvents Field_13_2 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents Field_13_6 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents Field_13_8_1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents Field_13_8_2 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents Field_13_13_1 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents Field_13_13_2 As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents Label62 As OPUS.UI.General.OpusLabel
    Public WithEvents Label61 As OPUS.UI.General.OpusLabel
    Public WithEvents Label60 As OPUS.UI.General.OpusLabel
    Public WithEvents label_13_14 As OPUS.UI.General.OpusLabel
    Public WithEvents label_13_13 As OPUS.UI.General.OpusLabel
    Public WithEvents Label57 As OPUS.UI.General.OpusLabel
    Public WithEvents Label56 As OPUS.UI.General.OpusLabel
    Public WithEvents label_13_12 As OPUS.UI.General.OpusLabel
    Public WithEvents label_13_8 As OPUS.UI.General.OpusLabel
    Public WithEvents Label53 As OPUS.UI.General.OpusLabel
    Public WithEvents Label52 As OPUS.UI.General.OpusLabel
    Public WithEvents label_13_7 As OPUS.UI.General.OpusLabel
    Public WithEvents label_13_6 As OPUS.UI.General.OpusLabel
    Public WithEvents label_13_5_3 As OPUS.UI.General.OpusLabel
    Public WithEvents Label48 As OPUS.UI.General.OpusLabel
    Public WithEvents Label47 As OPUS.UI.General.OpusLabel
End Class
