Option Strict Off
Option Explicit On
' For frmJrLinje's Icelandic branch (LoadForm, SettIsPriser) and JOURNAL1.ShowFordelningText.
Partial Module modIslandsk

    ' The refund percent of an Icelandic orthodontic refund class (SettIsPriser's coverage 1, ShowFordelningText's
    ' distribution 1), beside SetRefundRateIs for the patient classes. No other code gives a rate for these classes: each
    ' is the class's record setting (group 5000, RecordSettings.ISOrthoRefundRate*, as Journal reads it);
    ' EALM (no refund) and a class without a setting give 0.
    Public Function SetRefundRateOrthoIs(ByVal RefClass As OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs) As Integer
        Dim setting As OPUS.Main.RecordSettings
        Select Case RefClass
            Case OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs.ORTO11 : setting = OPUS.Main.RecordSettings.ISOrthoRefundRateORTO11
            Case OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs.ORTO101 : setting = OPUS.Main.RecordSettings.ISOrthoRefundRateORTO101
            Case OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs.ORTO102 : setting = OPUS.Main.RecordSettings.ISOrthoRefundRateORTO102
            Case OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs.ORTO103 : setting = OPUS.Main.RecordSettings.ISOrthoRefundRateORTO103
            Case Else : Return 0
        End Select
        Dim group As OPUS.General.GroupSetting = New OPUS.Global.OpusSetting(False).GetSettingGroup(5000)
        If Not group.ContainsKey(CInt(setting)) Then Return 0
        Return group(CInt(setting)).ValueToInt32()
    End Function

    ' The Icelandic coverages of a line (LoadForm's cboDekningIs): general dental care (0) and orthodontics (1), the two
    ' treatment types, each shown by IsTreatmentTypeText and kept as its value (as FillcboIsRef fills the classes).
    Public Sub FillcboIsDekning(ByRef cbo As System.Windows.Forms.ComboBox)
        cbo.Items.Clear()
        For Each t As OPUS.BusinessLogic.Enums.Iceland.OpusIsTreatmentType In [Enum].GetValues(GetType(OPUS.BusinessLogic.Enums.Iceland.OpusIsTreatmentType))
            cbo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(IsTreatmentTypeText(t), t))
        Next
        If cbo.Items.Count > 0 Then cbo.SelectedIndex = 0
    End Sub

End Module
