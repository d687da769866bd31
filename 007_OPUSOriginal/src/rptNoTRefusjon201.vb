' Declares the layout objects of an ActiveReports report, namely pictures, labels, lines, shapes,
' rich text boxes, text boxes and the page header, detail and page footer sections, plus four
' public value fields. The class inherits ActiveReport, so the report engine renders the sections
' that hold these controls. Each control field is Friend and WithEvents, so code in the same
' assembly can reach it and attach handlers with Handles clauses. The four public fields carry no
' logic here and keep their defaults until something assigns them.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptNoTRefusjon201
    Inherits DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' Picture controls show images in the report. Because they are WithEvents, reassigning one of
    ''' these fields moves any Handles-bound handlers to the new object.
    ''' </summary>
    Friend WithEvents ImagePerdoA As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageAnomali As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImagePerdoB As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' Label controls hold static text set at design time or in code. Unlike TextBox, ActiveReports
    ''' labels are not bound to data fields.
    ''' </summary>
    Friend WithEvents Label90 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label93 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label94 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label95 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label96 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label97 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label98 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label100 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label103 As DataDynamics.ActiveReports.Label
    Friend WithEvents Image11 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image13 As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageAttrition As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label107 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label108 As DataDynamics.ActiveReports.Label
    Friend WithEvents Image18 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label109 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label110 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label113 As DataDynamics.ActiveReports.Label
    Friend WithEvents ImageHypoSaliv As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageAllergi As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageYrkesskade As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label115 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label116 As DataDynamics.ActiveReports.Label
    Friend WithEvents imgKrigsPension As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageOlyckeOmfattande As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageTannskadeTrauma As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label121 As DataDynamics.ActiveReports.Label
    Friend WithEvents ImageEgenOmsorg As DataDynamics.ActiveReports.Picture
    Friend WithEvents lblTannlegeHpr As DataDynamics.ActiveReports.Label
    Friend WithEvents Label125 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label147 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label148 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label149 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label150 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label151 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label152 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Line controls draw rules on the report. In ActiveReports their endpoints are given in
    ''' inches.
    ''' </summary>
    Friend WithEvents Line226 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line227 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line228 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' In ActiveReports the Detail section repeats once for each record in the data source.
    ''' Controls placed in it render per record, not per page.
    ''' </summary>
    Friend WithEvents Detail As DataDynamics.ActiveReports.Detail
    ''' <summary>
    ''' Shape controls draw rectangles or ellipses, often as frames around grouped controls. Their
    ''' placement and z-order set what they cover.
    ''' </summary>
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    Friend WithEvents imgXray As DataDynamics.ActiveReports.Picture
    Friend WithEvents Picture1 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label7 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label8 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label2 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label12 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape2 As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' RichTextBox controls render formatted text. Content set as RTF keeps its fonts and styles,
    ''' where a Label would show only plain text.
    ''' </summary>
    Friend WithEvents RichTextBox1 As DataDynamics.ActiveReports.RichTextBox
    Friend WithEvents RichTextBox2 As DataDynamics.ActiveReports.RichTextBox
    Friend WithEvents RichTextBox3 As DataDynamics.ActiveReports.RichTextBox
    Friend WithEvents RichTextBox4 As DataDynamics.ActiveReports.RichTextBox
    Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape6 As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' PageHeader and PageFooter print on every page. Controls in them are not repeated per record
    ''' the way Detail controls are.
    ''' </summary>
    Friend WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Friend WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents Label13 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' TextBox controls can be bound to a data source column through their DataField property, or
    ''' filled with text in code, unlike the Label fields above.
    ''' </summary>
    Friend WithEvents txtListedSmtCode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtVedtaktsDatoNav As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTeethNav As DataDynamics.ActiveReports.TextBox
    Friend WithEvents imgTadlegeErklaringYrkesskade As DataDynamics.ActiveReports.Picture
    Friend WithEvents Shape43 As DataDynamics.ActiveReports.Shape
    Friend WithEvents ImageTUF As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageBittAnomaliExam As DataDynamics.ActiveReports.Picture
    Friend WithEvents Shape44 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label18 As DataDynamics.ActiveReports.Label
    Friend WithEvents imgTanntap As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label19 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label21 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label22 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape3 As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' Public fields are visible outside the assembly, unlike the Friend controls. They start at
    ''' the language defaults until assigned: 0 for the two Long fields, Nothing for the String and
    ''' 0.0 for the Double.
    ''' </summary>
    Public ID As Long
    Public sID As Long
    Public CanvasTag As String
    Public Hon As Double
End Class
