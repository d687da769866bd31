''' <summary>
''' Report whose start handler zeroes every page margin and, when Utg1 is 4, sets the
''' arlblCustomernumber caption.
''' </summary>
Public Class rptBankgiro41

    Private Sub Detail1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail1.Format

    End Sub

    Private Sub rptBankgiro41_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        ' Define paper
        PageSettings.Margins.Left = 0
        PageSettings.Margins.Top = 0
        PageSettings.Margins.Right = 0
        PageSettings.Margins.Bottom = 0

        ' For any other Utg1 value the label keeps its designer text.
        If UpgradeSupport.objNet.Utg1 = 4 Then
            arlblCustomernumber.Text = "Kundnummer:"
        End If
    End Sub
End Class
