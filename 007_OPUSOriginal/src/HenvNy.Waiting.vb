' Left out: cmdPrint_Click, moved unchanged out of HenvNy.3.vb, waits for PrintHenvisning (the referral's printout), which
' stands nowhere: no report of the referral stands in any file (s8; the recipient searches came back to HenvNy.4.vb).
Partial Friend Class HenvNy

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Try
            ' Only a saved referral can be printed; printing closes the dialog with OK.
            If _ID <> 0 Then
                PrintHenvisning(_ID)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "HenvNy, cmdPrint_Click")
            Err.Clear()
        End Try
    End Sub

End Class
