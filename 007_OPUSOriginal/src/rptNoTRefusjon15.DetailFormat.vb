' Partial class of an ActiveReports report that declares its sections, labels, shapes, rich text
' boxes and lines as WithEvents fields, so that handlers can attach to them with Handles clauses.
' Each time the detail section is formatted, it adds an entry to the report's bookmark list, but
' only when BNum(ID) is true.
Partial Public Class rptNoTRefusjon15
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Detail is the only field the code here uses. It is Public, unlike the controls, so code
    ''' outside this class can also reach the section.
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

    ''' <summary>
    ''' Format fires for each pass of the detail section before it is rendered, so the BNum(ID)
    ''' check and any bookmark apply to that one pass.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If BNum(ID) Then
            ' The & operator turns ID into text, so a Tag of "A", a CanvasTag of "B" and an ID of
            ' 3 give "A\B - ID 3". The backslash puts the entry one level below a parent bookmark
            ' named after the Tag.
            Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)
        End If
    End Sub

End Class
