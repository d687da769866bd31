' On each Detail.Format event, adds a bookmark for the current detail row when BNum(Me.ID) is
' nonzero.
Partial Public Class rptNoTRefusjon09
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents Detail As DataDynamics.ActiveReports.Detail

    '*****************************************************************
    ' Name:
    '   Detail_Format
    '******************************************************************
    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format

        If BNum(Me.ID) <> 0 Then
            ' The backslash nests the bookmark under the section's Tag, giving entries such as
            ' Tag\CanvasTag - ID 5.
            Me.Detail.AddBookmark(Me.Detail.Tag & "\" & CanvasTag & " - ID " & Me.ID)
        End If

    End Sub

End Class
