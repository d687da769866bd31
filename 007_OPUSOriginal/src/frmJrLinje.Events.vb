' Handlers of frmJrLinje's events that no piece holds (shared EVENTS list), written from their names (s4-forms2).
Partial Public Class frmJrLinje

    ' Avbryt (cancel) leaves the line editor without saving, as the cancel button of frmEndreJrBel does.
    Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
        Me.Close()
    End Sub

End Class
