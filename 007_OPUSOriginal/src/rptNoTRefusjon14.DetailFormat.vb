' Declares the section and control fields for a report's detail, page header and page footer
' layout, and handles the detail section's Format event. Each time the detail section is
' formatted, the handler may add a navigation bookmark built from the section's Tag, CanvasTag and
' ID, so that record can appear in the rendered document's bookmark list.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Partial Public Class rptNoTRefusjon14
	Inherits DataDynamics.ActiveReports.ActiveReport

	''' <summary>
	''' Declared WithEvents so the Handles clause below can attach Detail_Format to it; it is the
	''' only field here whose events are handled, and the only Public one.
	''' </summary>
	Public WithEvents Detail As DataDynamics.ActiveReports.Detail
	''' <summary>
	''' The labels, shapes, lines and rich text boxes from here on are layout controls, and no code
	''' in this file reads or changes them.
	''' </summary>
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
	''' ActiveReports raises Format for each detail record before laying that section out.
	''' </summary>
	Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
		' A bookmark is added only when BNum(ID) is nonzero. The backslash splits the text into
		' two bookmark levels: with Tag "Report", CanvasTag "Page1" and ID 5, the entry is
		' "Report\Page1 - ID 5", nested under "Report".
		If BNum(ID) <> 0 Then Detail.AddBookmark(Detail.Tag & "\" & CanvasTag & " - ID " & ID)

	End Sub

End Class
