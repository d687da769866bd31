' Reseptutskrift's handlers that no piece holds (shared EVENTS list, issue 14), written from their names and the form's
' code. The medicament scroll bar picks which of the two prescriptions the shared fields show (SetValues reads its value).
' Norway's add button does what NewNormal does for Norway: the prescription dialog, and on OK the new prescription goes
' into the current list and the data is fetched again. The two list handlers wait in Reseptutskrift.Events.Waiting.vb.
Partial Friend Class Reseptutskrift

    Private Sub scrollMedicament_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles scrollMedicament.Scroll
        SetValues()
    End Sub

    Private Sub cmdNorwayAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNorwayAdd.Click
        Try
            If OkToLeave(True) Then
                Dim R2 As New Resept2
                If R2.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    AddNewPrescriptionToCurrentList(R2.ID)
                    HentData()
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "Reseptutskrift.cmdNorwayAdd_Click")
        End Try
    End Sub

End Class
