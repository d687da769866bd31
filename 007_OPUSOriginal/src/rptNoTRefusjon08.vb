Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.Data.SqlClient
Imports OPUS.FMOdontogram
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptNoTRefusjon08

    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " ActiveReports Designer generated code "

    ''' <summary>
    ''' The boxes for rows 16 to 19 come in groups of four: Rate, Text, Refund and OwnRisk. The
    ''' number at the end of each name is the row the box belongs to, so txtRefund17 sits in the
    ''' same row as txtRate17. Keep that suffix in step when adding or renaming a box, because it is
    ''' what ties the boxes of one row together.
    ''' </summary>
    Friend WithEvents txtOwnRisk16 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Each field is Friend, so any code in the same assembly can read or replace the control.
    ''' Because of WithEvents, a handler bound to the field with a Handles clause follows whatever
    ''' control the field currently holds: assigning a new TextBox here moves such handlers to the
    ''' new object and drops them from the old one.
    ''' </summary>
    Friend WithEvents txtRate17 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText17 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund17 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk17 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate18 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText18 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund18 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk18 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate19 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText19 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund19 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk19 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' lblDate and lblID are Label controls, not TextBoxes, even though their names echo the
    ''' txtDate boxes and the ID field. Label.Text is a String, so anything shown in them is shown
    ''' as text.
    ''' </summary>
    Friend WithEvents lblDate As DataDynamics.ActiveReports.Label
    Friend WithEvents lblID As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Line191, Line67 and Line13 are plain drawing controls that carry no data. The numbers in
    ''' their names follow no order on the page, so find a line by its coordinates rather than by
    ''' its name.
    ''' </summary>
    Friend WithEvents Line191 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line67 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line13 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' txtTooth1 to txtTooth30 give the tooth column one box per row, matching the thirty date
    ''' boxes one for one.
    ''' </summary>
    Friend WithEvents txtTooth1 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' txtTooth2 to txtTooth19 continue the tooth column. As in every other column, the digit after
    ''' the name is the row, not a count or a tooth number.
    ''' </summary>
    Friend WithEvents txtTooth2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth6 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth7 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth8 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth9 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth10 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth11 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth12 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth13 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth14 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth15 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth16 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth17 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth18 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth19 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Line179 and Line181 hold no values. Their place in this list says nothing about where they
    ''' print, because the order of field declarations has no effect on layout.
    ''' </summary>
    Friend WithEvents Line179 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line181 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' PageBreak1 is an ActiveReports PageBreak. Controls placed below it in Detail print on the
    ''' following page, so moving it changes which controls land on which page.
    ''' </summary>
    Friend WithEvents PageBreak1 As DataDynamics.ActiveReports.PageBreak
    ''' <summary>
    ''' Line192 to Line194 and the Label fields from Label72 on are declared after PageBreak1, but
    ''' that is only the order of the fields. Whether a control prints before or after the break
    ''' depends on its position in Detail compared with the break's position, not on where it is
    ''' declared.
    ''' </summary>
    Friend WithEvents Line192 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line193 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label72 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line194 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label73 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label74 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label75 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label76 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Shape11 to Shape16 are declared in pairs, and each pair is followed by four labels: Label77
    ''' to 80, then 81 to 84, then 85 to 88. The three groups are declared as identical sets of two
    ''' shapes and four labels.
    ''' </summary>
    Friend WithEvents Shape11 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape12 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label77 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label78 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label79 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label80 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape13 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape14 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label81 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label82 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label83 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label84 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape15 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape16 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label85 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label86 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label87 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label88 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Image3 to Image32 are ActiveReports Picture controls, despite their Image names. A Picture
    ''' shows a graphic and has no text, so these fields never hold a row value or a total.
    ''' </summary>
    Friend WithEvents Image3 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label89 As DataDynamics.ActiveReports.Label
    Friend WithEvents Image4 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image5 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image6 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image7 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image9 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' Line195 opens a run of lines and labels declared among the pictures. As elsewhere, the Line
    ''' fields hold no values.
    ''' </summary>
    Friend WithEvents Line195 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label90 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label93 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label94 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label95 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label96 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label97 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label98 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label100 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label103 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label105 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Image11, Image12, Image13 and Image17 are declared together. Image18, Image20 to Image26 and
    ''' Image29 to Image32 follow among the labels. The numbers are names only and do not set
    ''' drawing order.
    ''' </summary>
    Friend WithEvents Image11 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image12 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image13 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image17 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label107 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label108 As DataDynamics.ActiveReports.Label
    Friend WithEvents Image18 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label109 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label110 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label111 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label112 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label113 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label114 As DataDynamics.ActiveReports.Label
    Friend WithEvents Image20 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image21 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image22 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label115 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label116 As DataDynamics.ActiveReports.Label
    Friend WithEvents Image23 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label117 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label118 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label119 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label120 As DataDynamics.ActiveReports.Label
    Friend WithEvents Image24 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image25 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label121 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label122 As DataDynamics.ActiveReports.Label
    Friend WithEvents Image26 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label123 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label124 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Line196 to Line209 are declared in short runs mixed with Label125 to Label138. None of the
    ''' fields in this stretch is a TextBox, so no row or total box is declared between here and
    ''' Label144.
    ''' </summary>
    Friend WithEvents Line196 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line197 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label125 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line198 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line199 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label126 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line200 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line201 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label128 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label129 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label130 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line202 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line203 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line204 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line205 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line206 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label137 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label138 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line207 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line208 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line209 As DataDynamics.ActiveReports.Line
    Friend WithEvents Image29 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image30 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image31 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Image32 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' Label141 to Label144 come just before txtSumHonorar. Unlike the numbered row boxes, the sum
    ''' box has no row suffix, because there is a single box for it rather than one per row.
    ''' </summary>
    Friend WithEvents Label141 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label142 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label143 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label144 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' txtSumHonorar is a fourth unsuffixed total box, alongside txtSumRefund, txtSumOwnRisk and
    ''' txtSumTotal.
    ''' </summary>
    Friend WithEvents txtSumHonorar As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Label145 and Label146 are the last fields declared before the block for rows 20 to 24
    ''' begins.
    ''' </summary>
    Friend WithEvents Label145 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label146 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Rows 20 to 24 follow the same pattern, with txtDate24 declared first.
    ''' </summary>
    Friend WithEvents txtDate24 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' txtDate20 to txtDate23 follow txtDate24, so finding a row's date box by its position in the
    ''' list gives the wrong box here. Match on the full name instead.
    ''' </summary>
    Friend WithEvents txtDate20 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate21 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate22 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate23 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The Rate, Text, Refund and OwnRisk boxes for rows 20 to 24 are declared row by row in that
    ''' fixed order, four fields per row. This is the same order used for rows 16 to 19 at the top
    ''' of the region.
    ''' </summary>
    Friend WithEvents txtRate20 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText20 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund20 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk20 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate21 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText21 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund21 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk21 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate22 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText22 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund22 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk22 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate23 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText23 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund23 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk23 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate24 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText24 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund24 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk24 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Line210 to Line219 are ten Line fields declared as one block between the row 24 boxes and
    ''' the row 29 date box. Like the other Line fields, they hold no row data.
    ''' </summary>
    Friend WithEvents Line210 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line211 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line212 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line213 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line214 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line215 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line216 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line217 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line218 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line219 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Rows 25 to 29 follow the same pattern, with txtDate29 declared first.
    ''' </summary>
    Friend WithEvents txtDate29 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' A date box is matched to its row by suffix alone. For example, txtDate27 belongs with
    ''' txtRate27, txtText27, txtRefund27, txtOwnRisk27, txtTooth27 and txtAntall27, wherever each
    ''' of them is declared.
    ''' </summary>
    Friend WithEvents txtDate25 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate26 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate27 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate28 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Rows 25 to 29 repeat the four-per-row order of Rate, Text, Refund and OwnRisk, one row after
    ''' another.
    ''' </summary>
    Friend WithEvents txtRate25 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText25 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund25 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk25 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate26 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText26 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund26 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk26 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate27 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText27 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund27 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk27 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate28 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText28 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund28 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk28 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate29 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText29 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund29 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk29 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' txtTooth20 to txtTooth29 extend the tooth column begun at txtTooth1. They are declared here,
    ''' after the boxes for rows 25 to 29, rather than next to txtTooth1 to 19. A change to the
    ''' whole tooth column therefore has to cover both runs plus txtTooth30 further down.
    ''' </summary>
    Friend WithEvents txtTooth20 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth21 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth22 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth23 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth24 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth25 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth26 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth27 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth28 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTooth29 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Row 30 is the last row, and its controls are declared on their own. Nothing follows it in
    ''' the numbering.
    ''' </summary>
    Friend WithEvents txtDate30 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' After its date box, row 30 keeps the same four-box order as the other rows: Rate, Text,
    ''' Refund, OwnRisk.
    ''' </summary>
    Friend WithEvents txtRate30 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText30 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund30 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk30 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Line220 and Line221 are declared between row 30's boxes and its tooth box. They are drawing
    ''' controls only and do not change which row txtTooth30 belongs to.
    ''' </summary>
    Friend WithEvents Line220 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line221 As DataDynamics.ActiveReports.Line
    Friend WithEvents txtTooth30 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' txtAntall1 to txtAntall30 add the count column. Each suffix again names the row it belongs
    ''' to, so all seven columns have exactly thirty boxes.
    ''' </summary>
    Friend WithEvents txtAntall1 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Unlike the date boxes, the count boxes are declared in one unbroken run in row order,
    ''' starting at txtAntall1. Here list position and suffix agree: the twentieth field in the run
    ''' is txtAntall20.
    ''' </summary>
    Friend WithEvents txtAntall2 As DataDynamics.ActiveReports.TextBox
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
    ''' <summary>
    ''' Label56 is declared among Label147 to Label152 even though its number is far lower, which
    ''' shows that label numbers carry no order.
    ''' </summary>
    Friend WithEvents Label56 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label147 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label148 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label149 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label150 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label151 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label152 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Line226 to Line228, Line36 and Line230 are declared in one run. Line36 is out of numeric
    ''' sequence there, so a Line's number says nothing about its place in the declarations or on
    ''' the page.
    ''' </summary>
    Friend WithEvents Line226 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line227 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line228 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line36 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line230 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Label154, like Label155 below it, is declared between two pairs of Line fields.
    ''' </summary>
    Friend WithEvents Label154 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line231 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line232 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label155 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line233 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Line234 is the last control field. The fields after this region are Public and hold plain
    ''' values rather than controls, so they are not declared WithEvents.
    ''' </summary>
    Friend WithEvents Line234 As DataDynamics.ActiveReports.Line

#End Region

#Region "Class Level Declarations"

    ''' <summary>
    ''' Both names are Long here: in VB.NET one As clause types every name in the list, so ID is not
    ''' left as Object. A Long is 64-bit and starts at 0, so an ID that was never assigned reads as
    ''' 0 rather than failing. These are public fields with no checks, so any value a caller assigns
    ''' is kept as is, including zero or negative values.
    ''' </summary>
    Public ID, sID As Long
    ''' <summary>
    ''' CanvasTag starts as Nothing, not as an empty string. Calling a String method on it before it
    ''' is assigned throws NullReferenceException. String.IsNullOrEmpty treats both states alike.
    ''' </summary>
    Public CanvasTag As String
    ''' <summary>
    ''' Hon is a Double and starts at 0.0. Binary floating point holds most decimal fractions
    ''' inexactly: 0.1 + 0.2 gives 0.30000000000000004, so round any amount kept here before
    ''' printing or comparing it.
    ''' </summary>
    Public Hon As Double
#End Region

End Class
