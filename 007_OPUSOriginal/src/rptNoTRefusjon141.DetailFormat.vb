' Adds a bookmark each time the detail section formats, when BNum accepts ID, naming it from the
' section's Tag, CanvasTag and ID.
Partial Public Class rptNoTRefusjon141
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Set by the caller before rendering; read at each Format.
    ''' </summary>
    Public ID As Long
    Public CanvasTag As String
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Friend WithEvents imgTanntap As DataDynamics.ActiveReports.Picture
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If BNum(ID) Then
            ' For example, Tag "A", CanvasTag "B" and ID 7 give "A\B - ID 7".
            Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)
        End If
    End Sub

End Class
