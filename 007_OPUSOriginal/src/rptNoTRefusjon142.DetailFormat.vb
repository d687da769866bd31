' Report whose detail section, each time it is formatted, adds a bookmark for the current ID when
' BNum accepts that ID, building the bookmark text from the section's Tag, CanvasTag and ID.
Partial Public Class rptNoTRefusjon142
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " ActiveReports Designer generated code "
    ''' <summary>
    ''' Declared WithEvents so that Detail_Format can hook its Format event through the Handles
    ''' clause.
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

    ''' <summary>
    ''' Runs each time the detail section is formatted, so a bookmark may be added on each pass.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
        If BNum(ID) Then
            ' The backslash nests the entry under the Tag text in the bookmark tree; for example,
            ' Tag "A", CanvasTag "B" and ID 5 give "A\B - ID 5".
            Me.Detail.AddBookmark(Me.Detail.Tag & "\" & CanvasTag & " - ID " & ID)
        End If
    End Sub
End Class
