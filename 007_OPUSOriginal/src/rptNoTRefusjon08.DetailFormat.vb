' Adds a bookmark for each detail section as it is formatted, so the report's bookmark list can
' locate individual entries.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Partial Public Class rptNoTRefusjon08
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents Detail As DataDynamics.ActiveReports.Detail

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Bookmark text joins the detail Tag and CanvasTag with a backslash, which nests it under
        ' a parent level.
        If BNum(ID) Then Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)
    End Sub
End Class
