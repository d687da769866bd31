Option Strict Off
Option Explicit On
' Written from their callers (s8): frmJrLinje's Icelandic branch (LoadForm, SettIsPriser) and JOURNAL1.ShowFordelningText.
Partial Module modIslandsk

    ' The refund percent of an Icelandic orthodontic refund class (SettIsPriser's coverage 1, ShowFordelningText's
    ' distribution 1), beside SetRefundRateIs for the patient classes. No rate for these classes stands in any file, so
    ' each is read from its own record setting (9000/48-51, RecordSettings.IsOrthoRefundRate*); an unset one, and EALM (no
    ' refund class), give no refund.
    Public Function SetRefundRateOrthoIs(ByVal RefClass As OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs) As Integer
        Dim key As OPUS.Main.RecordSettings
        Select Case RefClass
            Case OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs.ORTO11 : key = OPUS.Main.RecordSettings.IsOrthoRefundRateORTO11
            Case OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs.ORTO101 : key = OPUS.Main.RecordSettings.IsOrthoRefundRateORTO101
            Case OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs.ORTO102 : key = OPUS.Main.RecordSettings.IsOrthoRefundRateORTO102
            Case OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs.ORTO103 : key = OPUS.Main.RecordSettings.IsOrthoRefundRateORTO103
            Case Else : Return 0
        End Select
        Return CInt(Val(CStr(New OPUS.Global.OpusSetting(False).GetSetting(9000, CByte(key), OPUS.Main.SettingType.Global_))))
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
