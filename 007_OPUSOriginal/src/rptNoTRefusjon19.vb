' Declares the controls of an ActiveReports report layout and adds a bookmark while the detail
' section is formatted, but only when BNum gives a nonzero value for ID. The controls are held in
' WithEvents fields, which lets a handler such as Detail_Format attach to the Detail section's
' Format event through a Handles clause.
Imports Opus.DataAdapter
Partial Public Class rptNoTRefusjon19

    Inherits DataDynamics.ActiveReports.ActiveReport


    ''' <summary>
    ''' Detail is public while the other controls are private, and its WithEvents declaration is
    ''' what allows Detail_Format below to subscribe to its Format event.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Dim WithEvents Label6 As DataDynamics.ActiveReports.Label
    Dim WithEvents Label7 As DataDynamics.ActiveReports.Label
    Dim WithEvents Label8 As DataDynamics.ActiveReports.Label
    Dim WithEvents Label10 As DataDynamics.ActiveReports.Label
    Dim WithEvents Label2 As DataDynamics.ActiveReports.Label
    Dim WithEvents Label9 As DataDynamics.ActiveReports.Label
    Dim WithEvents Label12 As DataDynamics.ActiveReports.Label
    Dim WithEvents Shape2 As DataDynamics.ActiveReports.Shape
    Dim WithEvents RichTextBox1 As DataDynamics.ActiveReports.RichTextBox
    Dim WithEvents RichTextBox2 As DataDynamics.ActiveReports.RichTextBox
    Dim WithEvents RichTextBox3 As DataDynamics.ActiveReports.RichTextBox
    Dim WithEvents RichTextBox4 As DataDynamics.ActiveReports.RichTextBox
    Dim WithEvents Label11 As DataDynamics.ActiveReports.Label
    Dim WithEvents Shape6 As DataDynamics.ActiveReports.Shape
    Dim WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Dim WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    Dim WithEvents Label13 As DataDynamics.ActiveReports.Label
    Dim WithEvents Label14 As DataDynamics.ActiveReports.Label
    Dim WithEvents Shape7 As DataDynamics.ActiveReports.Shape
    Dim WithEvents Line3 As DataDynamics.ActiveReports.Line
    Dim WithEvents Line4 As DataDynamics.ActiveReports.Line
    Dim WithEvents Label15 As DataDynamics.ActiveReports.Label
    Dim WithEvents Shape17 As DataDynamics.ActiveReports.Shape
    Dim WithEvents Shape35 As DataDynamics.ActiveReports.Shape
    Dim WithEvents Shape8 As DataDynamics.ActiveReports.Shape
    Dim WithEvents Label16 As DataDynamics.ActiveReports.Label
    Dim WithEvents Label17 As DataDynamics.ActiveReports.Label
    Dim WithEvents Shape36 As DataDynamics.ActiveReports.Shape
    Dim WithEvents Shape45 As DataDynamics.ActiveReports.Shape
    Dim WithEvents Shape42 As DataDynamics.ActiveReports.Shape
    Dim WithEvents Shape41 As DataDynamics.ActiveReports.Shape
    Dim WithEvents Shape43 As DataDynamics.ActiveReports.Shape
    Dim WithEvents Shape44 As DataDynamics.ActiveReports.Shape
    Dim WithEvents Label18 As DataDynamics.ActiveReports.Label
    Dim WithEvents Line1 As DataDynamics.ActiveReports.Line
    Dim WithEvents Label19 As DataDynamics.ActiveReports.Label
    Dim WithEvents Label21 As DataDynamics.ActiveReports.Label
    Dim WithEvents Label22 As DataDynamics.ActiveReports.Label


    ''' <summary>
    ''' Runs each time the Detail section is formatted, so a bookmark may be added on every
    ''' formatting pass of the section, not once per report.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' When BNum(ID) is zero, no bookmark is added and that section gets no entry in the
        ' report's bookmark list.
        If (BNum(ID) <> 0) Then
            ' The text is Detail.Tag, a backslash, CanvasTag, then " - ID " and ID, so Tag "A",
            ' CanvasTag "B" and ID 7 give "A\B - ID 7". ActiveReports treats the backslash as a
            ' separator between nested bookmark levels.
            Detail.AddBookmark(CType(Detail.Tag & "\" & CanvasTag & " - ID " & ID, String))
        End If
    End Sub
End Class
