Option Strict Off
Option Explicit On
' Left out: frmAbonn's print handler written for the shared EVENTS list (issue 14); it waits for modAReports.PrintAb
' (modAReports.Forms.vb: POST.FinnPoststed and PrintReport are left out). The button on the search tab prints the
' agreement of the chosen row, the one on the patient tab the agreement shown there.
Partial Friend Class frmAbonn

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Dim id As Integer
        If cmdPrint.GetIndex(eventSender) = 0 Then id = SelectedAbID() Else id = lAbIDTab
        If id > 0 Then modAReports.PrintAb(id)
    End Sub

End Class
