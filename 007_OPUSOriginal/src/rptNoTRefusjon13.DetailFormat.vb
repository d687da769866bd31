' Lays out a report whose page header, detail and page footer sections hold labels, rich text
' boxes, shapes and lines, and makes the detail section add a bookmark to the report's bookmark
' list as it is formatted. The controls are declared WithEvents so that section handlers can be
' bound with Handles clauses, which is how Detail_Format gets attached. The bookmark text combines
' the detail section's Tag with the CanvasTag and ID members used here.
Imports system.Data.SqlClient
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document


Partial Public Class rptNoTRefusjon13
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Detail is the only section declared Public, so code outside this class can reach it, and it
    ''' is WithEvents so that Detail_Format's Handles clause binds to it.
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

    ''' <summary>
    ''' Runs each time ActiveReports formats the detail section, before that section is rendered, so
    ''' a bookmark can be added for each pass.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' A bookmark is added only when BNum(ID) returns True. With Tag "A", CanvasTag "B" and ID
        ' 7, the text is "A\B - ID 7". The backslash makes the entry a child of "A" in the
        ' bookmark tree.
        If BNum(ID) Then Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)

    End Sub


End Class
