' Removes all page margins when the report starts and may change one caption based on a shared
' setting.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Public Class rptBankgiro45
    Private Sub rptBankgiro45_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        PageSettings.Margins.Left = 0
        PageSettings.Margins.Top = 0
        PageSettings.Margins.Right = 0
        PageSettings.Margins.Bottom = 0
        ' Any Utg1 value other than 4 keeps the caption set in the designer.
        If UpgradeSupport.objNet.Utg1 = 4 Then arlblPatientId.Text = "Kundnummer:"
    End Sub

End Class
