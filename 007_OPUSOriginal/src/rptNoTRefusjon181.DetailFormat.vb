' Adds a report bookmark as each detail section is formatted, but only when BNum(ID) is not zero.
' The bookmark text is built from the detail's tag, CanvasTag and ID.
Partial Public Class rptNoTRefusjon181
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If BNum(ID) <> 0 Then
            ' The backslash puts the detail tag ahead of the canvas tag and ID in the bookmark
            ' text.
            Me.Detail.AddBookmark(Me.Detail.Tag & "\" & CanvasTag & " - ID " & ID)
        End If
    End Sub

End Class
