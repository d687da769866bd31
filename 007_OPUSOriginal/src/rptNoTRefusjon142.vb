' Declares the state of a report class that derives from the ActiveReports ActiveReport base and
' is marked as designer-generated. It holds four public value fields that callers can set
' directly, plus the text boxes, labels, lines, shape and pictures that the report lays out. Each
' control field is declared WithEvents, so Handles clauses can bind to it, and Visual Basic
' rebinds those handlers whenever the field is assigned a new control.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptNoTRefusjon142
    Inherits DataDynamics.ActiveReports.ActiveReport


    ''' <summary>
    ''' ID and sID are public Long fields with no validation, and they stay 0 until a caller assigns
    ''' them.
    ''' </summary>
    Public ID As Long
    Public sID As Long
    ''' <summary>
    ''' CanvasTag starts as Nothing rather than an empty string, so code that reads it before
    ''' assignment has to allow for Nothing.
    ''' </summary>
    Public CanvasTag As String
    ''' <summary>
    ''' Hon is a public Double that starts at 0.0 until set.
    ''' </summary>
    Public Hon As Double
    ''' <summary>
    ''' The txtTooth text boxes declared here run from 4 to 16, thirteen in all, while the txtAntall
    ''' boxes below run from 1 to 16.
    ''' </summary>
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
    Friend WithEvents Label128 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label129 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label137 As DataDynamics.ActiveReports.Label
    Friend WithEvents txtSumHonorar As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label145 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label146 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line221 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Sixteen txtAntall text boxes are numbered 1 through 16 with no gaps.
    ''' </summary>
    Friend WithEvents txtAntall1 As DataDynamics.ActiveReports.TextBox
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
    Friend WithEvents Label56 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label154 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label155 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape3 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line188 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' These four Picture controls form two pairs whose names end in Ja and Nei, one pair for
    ''' Deloppgjor and one for DirektOppgjor.
    ''' </summary>
    Friend WithEvents imgDeloppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorJa As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDeloppgjorJa As DataDynamics.ActiveReports.Picture
    Friend WithEvents lblHprNumber As DataDynamics.ActiveReports.Label
End Class
