' Adds a bookmark for each detail section as it is formatted, made from the section tag, CanvasTag
' and the current ID.
Partial Public Class rptNoTRefusjon171
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' When BNum returns zero for the current ID, no bookmark is added for this record.
        If BNum(ID) = 0 Then Exit Sub
        Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)
    End Sub
End Class
