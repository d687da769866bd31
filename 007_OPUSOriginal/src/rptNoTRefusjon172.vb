' Defines a report whose detail section can add a bookmark each time it is formatted, built from
' the section's tag, CanvasTag and ID. Of the designer-declared controls, only the Detail field is
' wired to code here.
Partial Public Class rptNoTRefusjon172
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "ActiveReports Designer generated code"
    ''' <summary>
    ''' WithEvents lets the Handles clause on Detail_Format subscribe to this section's Format
    ''' event; without it that handler would not compile.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    Private WithEvents Label13 As DataDynamics.ActiveReports.Label
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape7 As DataDynamics.ActiveReports.Shape
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents Label15 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape17 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape35 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape8 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label16 As DataDynamics.ActiveReports.Label
    Private WithEvents Label17 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape36 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape45 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape42 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape41 As DataDynamics.ActiveReports.Shape
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
#End Region

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' A bookmark is added only when BNum(ID) returns True; otherwise the section formats
        ' without one.
        If BNum(ID) Then
            ' The text is the section tag, a backslash, CanvasTag, then " - ID " and ID, so tag A,
            ' CanvasTag B and ID 7 give "A\B - ID 7".
            Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)
        End If
    End Sub

End Class
