' Declares the section and control fields of an ActiveReports report, and adds a navigation
' bookmark for the current record each time the detail section is formatted, if mod_Tekniker.BNum
' accepts ID. The fields are declared WithEvents so that handlers such as Detail_Format can bind
' to their events.
Imports VB = Microsoft.VisualBasic
Partial Public Class rptNoTRefusjon202
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' WithEvents is required here because the Handles clause on Detail_Format wires itself to this
    ''' field's Format event.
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

    ''' <summary>
    ''' Runs once for each detail record as it is laid out, so every bookmark points at that
    ''' record's place in the output.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If mod_Tekniker.BNum(ID) Then
            ' The backslash splits the text into two bookmark levels, with Detail.Tag as the
            ' parent and CanvasTag plus ID as the child; tag A, CanvasTag B and ID 7 give "A\B -
            ' ID 7".
            Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)
        End If
    End Sub

End Class
