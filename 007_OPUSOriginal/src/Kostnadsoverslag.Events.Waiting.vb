' Left out: Kostnadsoverslag's handler written for the shared EVENTS list (issue 14) that waits for Kostnadsoverslag_Reload
' (Kostnadsoverslag.Waiting.vb: ShowData/FillGrid stand nowhere). Hent tekster fetches the estimate's texts (notes,
' header, print text) and rows again, as the form's reload does.
Partial Friend Class Kostnadsoverslag

    Private Sub cmdGetTexts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetTexts.Click
        Kostnadsoverslag_Reload()
    End Sub

End Class
