Imports System.Math
Imports Rallavik.BusinessLogic
Imports OPUS.UI.GeneralProperties
Imports OPUS.UI.GeneralFunctions
Imports OpusGlobal
Imports Rallavik.AutoReader

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptNoTRefusjon09
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' From here to Picture1, every field is a Friend WithEvents control. Friend lets other code in
    ''' the same assembly read and set these controls. WithEvents keeps any method with a Handles
    ''' clause on a field bound to whichever control the field holds, so assigning a new control
    ''' moves those handlers to it. Each field is Nothing until a control is assigned, and touching
    ''' a member before then throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents Line89 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line90 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line91 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line92 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line10 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line16 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line98 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line37 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label17 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' lblTitle1 and the later lblTitle2 are separate Label instances. Setting Text on one leaves
    ''' the other unchanged, so a title split across both must be filled in both places.
    ''' </summary>
    Friend WithEvents lblTitle1 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line145 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label19 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label20 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label23 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line155 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line156 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label28 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label32 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' lblAddress, lblDentistName, lblDentistAddress and lblIssueDate are Labels rather than
    ''' TextBoxes. What they show is the string put in Text, so a date or address must already be
    ''' formatted as text by the caller.
    ''' </summary>
    Friend WithEvents lblAddress As DataDynamics.ActiveReports.Label
    Friend WithEvents Label34 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblDentistName As DataDynamics.ActiveReports.Label
    Friend WithEvents Line163 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblDentistAddress As DataDynamics.ActiveReports.Label
    Friend WithEvents lblIssueDate As DataDynamics.ActiveReports.Label
    Friend WithEvents Line173 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line174 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label51 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label52 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label53 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line175 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line171 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line176 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label55 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label57 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' txtSumTotal is a TextBox, so it can carry a DataField binding and an OutputFormat. Neither
    ''' is fixed by this declaration, so how the total is filled and formatted depends on the
    ''' control's settings or on code that sets its Text.
    ''' </summary>
    Friend WithEvents txtSumTotal As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line178 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line180 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label58 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label59 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line182 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line183 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label60 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label61 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label62 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label63 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label64 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label65 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblTitle2 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line184 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' lblICD10 and lblDiagnosis are plain Labels with no data binding of their own. Each shows
    ''' only what is written to its Text, and it stays as it is until that happens.
    ''' </summary>
    Friend WithEvents lblICD10 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label67 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblDiagnosis As DataDynamics.ActiveReports.Label
    Friend WithEvents Label69 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label70 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line158 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line66 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line185 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line35 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line186 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line187 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line188 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line189 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line190 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Rows 15 to 19 are declared with txtDate19 first. Their layout comes from their properties,
    ''' not from this order.
    ''' </summary>
    Friend WithEvents txtDate19 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The date boxes cover rows 15 to 19, but the other row boxes do not. Only rows 15 and 16 have
    ''' txtRate, txtText and txtRefund boxes, and only row 15 has a txtOwnRisk box. Code that fills
    ''' rows by number must handle rows 17 to 19 having just a date box.
    ''' </summary>
    Friend WithEvents txtDate15 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate16 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate17 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate18 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The row 15 and 16 value boxes are TextBoxes, each filled through its Text or a DataField.
    ''' Setting one row's box has no effect on the matching box of the other row.
    ''' </summary>
    Friend WithEvents txtRate15 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText15 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund15 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk15 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate16 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText16 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund16 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The txtAntall boxes are numbered 3 to 30 without gaps, 28 fields in all. A loop that finds
    ''' them by building the name from an index covers exactly that range. Their numbering is
    ''' independent of the 15 to 19 numbering of the date and rate boxes.
    ''' </summary>
    Friend WithEvents txtAntall3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall6 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall7 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall8 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall9 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall10 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall11 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall12 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall13 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall14 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall15 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall16 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall17 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall18 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall19 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall20 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall21 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall22 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall23 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall24 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall25 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall26 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall27 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall28 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall29 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAntall30 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label56 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label147 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label148 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label149 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label150 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label151 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label152 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line226 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line227 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line228 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line36 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line230 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label154 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line231 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line232 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label155 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line233 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line234 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' A Shape holds no text, value or image of its own. Whatever appears in or beside Shape1,
    ''' Shape2 and Shape3 comes from the labels and pictures declared with them. Changing a shape's
    ''' size or position does not move those controls.
    ''' </summary>
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Image38, Image37 and Picture1 are all Picture controls, whatever their names suggest. The
    ''' bitmap each shows is held in its Image property, not in the field itself, so replacing the
    ''' image means setting that property.
    ''' </summary>
    Friend WithEvents Image38 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Shape2 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label2 As DataDynamics.ActiveReports.Label
    Friend WithEvents Image37 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape3 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents Picture1 As DataDynamics.ActiveReports.Picture

#Region "Variables"

    ''' <summary>
    ''' ID and sID are separate Long fields. Setting one leaves the other at its own value, so code
    ''' that expects them to agree must set both. As public fields rather than properties, assigning
    ''' them runs no code, so nothing in this class reacts when a caller changes them.
    ''' </summary>
    Public ID As Long
    ''' <summary>
    ''' As a Long field, sID holds a 64-bit integer and starts at 0 until a caller assigns it.
    ''' </summary>
    Public sID As Long

    ''' <summary>
    ''' CanvasTag starts as Nothing, not as an empty string. Code that reads it before it is
    ''' assigned must allow for Nothing.
    ''' </summary>
    Public CanvasTag As String
    ''' <summary>
    ''' Hon is a Double, so arithmetic on it is binary floating point. For example, 0.1 + 0.2 gives
    ''' 0.30000000000000004 rather than 0.3, and results formatted for print depend on the rounding
    ''' used.
    ''' </summary>
    Public Hon As Double
#End Region

End Class
