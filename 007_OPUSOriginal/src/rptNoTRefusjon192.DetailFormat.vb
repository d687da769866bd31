' Part of an ActiveReports report class. While the detail section formats, it adds a navigation
' bookmark for the current record. It also declares the report's sections and drawing controls as
' WithEvents fields, so that handlers such as Detail_Format can bind to them with Handles.
Partial Public Class rptNoTRefusjon192
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' A bookmark is added only when BNum(ID) is nonzero. The label joins Detail.Tag and
        ' CanvasTag with a backslash, so Tag "A", CanvasTag "B" and ID 5 give "A\B - ID 5".
        If BNum(ID) <> 0 Then Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)
    End Sub

    ''' <summary>
    ''' The Handles Detail.Format clause above needs this field to be declared WithEvents. Unlike
    ''' the other controls, it is Public.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    ''' <summary>
    ''' Nothing in this part reads or changes the labels, shapes and lines declared from here on.
    ''' </summary>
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
End Class
