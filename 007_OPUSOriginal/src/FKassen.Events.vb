' FKassen's VisibleChanged handler (shared EVENTS list). LoadForm sets bUnload when there is nothing to draw (a direct
' print of an existing invoice, a journal total that cannot be built, an error) and CancelLoad when no patient is
' chosen; the form cannot close while it loads, so it closes when it is shown, as frmSERequest does with its CancelLoad.
Partial Friend Class FKassen

    Private Sub FKassen_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible And (bUnload Or CancelLoad) Then
            Me.Close()
        End If
    End Sub

End Class
