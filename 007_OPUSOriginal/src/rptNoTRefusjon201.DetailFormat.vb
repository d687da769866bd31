' Whenever the detail section formats and BNum(ID) is true, adds a report bookmark labelled from
' Detail.Tag, CanvasTag and ID.
Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptNoTRefusjon201
    Inherits DataDynamics.ActiveReports.ActiveReport



    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If BNum(ID) Then
            ' The backslash nests this entry under the Detail.Tag bookmark.
            Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)
        End If
    End Sub
End Class
End Namespace
