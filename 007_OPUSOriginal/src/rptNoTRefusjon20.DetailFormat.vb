' Defines a DataDynamics ActiveReports report: fields for its detail, page header and page footer
' sections and their labels, shapes, lines and rich text boxes, plus a handler that bookmarks
' detail records. Each time the detail section is formatted, the handler checks BNum(ID) and, when
' it is nonzero, adds a bookmark built from the section's Tag, CanvasTag and ID.
Partial Public Class rptNoTRefusjon20
    Inherits DataDynamics.ActiveReports.ActiveReport


#Region "ActiveReport Designer generated code"


    ''' <summary>
    ''' Declared WithEvents so the Handles clause on Detail_Format can attach to its Format event,
    ''' and Public unlike the other section and control fields.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents Label12 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape2 As DataDynamics.ActiveReports.Shape
    Private WithEvents RichTextBox1 As DataDynamics.ActiveReports.RichTextBox
    Private WithEvents RichTextBox2 As DataDynamics.ActiveReports.RichTextBox
    Private WithEvents RichTextBox3 As DataDynamics.ActiveReports.RichTextBox
    Private WithEvents RichTextBox4 As DataDynamics.ActiveReports.RichTextBox
    Private WithEvents Label11 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape6 As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' The page header and footer sections are only declared here; no handler in this file reacts
    ''' to their events.
    ''' </summary>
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
    Private WithEvents Shape43 As DataDynamics.ActiveReports.Shape
    Private WithEvents Shape44 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label
#End Region

    ''' <summary>
    ''' ActiveReports raises Format for the detail section before rendering each record, so this
    ''' runs once per detail record.
    ''' </summary>
    Private Sub Detail_Format(sender As Object, e As System.EventArgs) Handles Detail.Format
        ' Records where BNum(ID) is zero get no bookmark.
        If BNum(ID) <> 0 Then
            ' The backslash separates levels in the ActiveReports bookmark tree; with Tag "A",
            ' CanvasTag "B" and ID 5 the entry is "A\B - ID 5", nested under "A".
            Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)
        End If
    End Sub


End Class
