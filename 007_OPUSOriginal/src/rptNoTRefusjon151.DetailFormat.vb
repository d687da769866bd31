' Runs as each detail section is formatted and adds a bookmark only when BNum(ID) is nonzero.
Imports VB = Microsoft.VisualBasic
Partial Public Class rptNoTRefusjon151
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If BNum(ID) <> 0 Then
            ' The backslash places this entry one level below the detail's Tag in the bookmark
            ' tree.
            Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)
        End If
    End Sub
End Class
