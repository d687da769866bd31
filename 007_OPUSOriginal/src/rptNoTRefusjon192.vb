' Declares, as fields, the controls of a DataDynamics ActiveReports report layout, along with four
' plain public values. The controls are numbered txtTooth and txtAntall text boxes, labels, lines,
' a shape and four picture boxes. Each control is declared Friend WithEvents, so other code in the
' same assembly can reach it, and handlers with Handles clauses can bind to its events. The
' DesignerGenerated attribute marks this Partial class as maintained by the visual designer, and
' other Partial declarations of the class merge with it into one type.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptNoTRefusjon192
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' These text boxes share index numbers with the txtAntall series below. That series runs from
    ''' 1 to 16, but this one starts at 4. Any code that pairs the two series by number has to allow
    ''' for that offset.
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
    ''' WithEvents means that assigning a different control instance to one of these fields moves
    ''' any Handles-bound event handlers to the new instance.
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
    ''' These four Picture controls form two pairs, and the names within each pair differ only in
    ''' their Ja or Nei suffix.
    ''' </summary>
    Friend WithEvents imgDeloppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorJa As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDeloppgjorJa As DataDynamics.ActiveReports.Picture
    Friend WithEvents lblHprNumber As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' ID, sID, CanvasTag and Hon are ordinary public fields, not controls, and take no WithEvents.
    ''' They start at 0, 0, Nothing and 0.0 respectively until a caller assigns them.
    ''' </summary>
    Public ID As Long
    Public sID As Long
    Public CanvasTag As String
    Public Hon As Double
End Class
