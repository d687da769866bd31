' Adds a bookmark for each detail record as its section is formatted, labelled from the section
' tag, canvas tag and record ID.
Imports DataDynamics.ActiveReports

Partial Public Class rptNoTRefusjon191
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape3 As DataDynamics.ActiveReports.Shape

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Records whose ID gives zero through BNum get no bookmark.
        If BNum(Me.ID) <> 0 Then
            ' With tag "A", canvas tag "B" and ID 7, the text is "A\B - ID 7".
            Me.Detail.AddBookmark(CStr(Me.Detail.Tag & "\" & Me.CanvasTag & " - ID " & Me.ID))
        End If
    End Sub
End Class
