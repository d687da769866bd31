Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptNoTRefusjon201
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public ID As Long
    Public CanvasTag As String

    Private WithEvents Label22 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape3 As DataDynamics.ActiveReports.Shape

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If BNum(ID) Then
            ' The backslash nests the bookmark under the section tag, e.g. "Tag\Canvas - ID 42"
            ' for ID 42.
            Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)
        End If
    End Sub
End Class
End Namespace
