' Declares the controls of an ActiveReports report and four public fields that calling code can
' fill before the report runs. Every control is a Friend WithEvents field, so handlers inside the
' class can attach to it with Handles clauses, and other code in the same assembly can set its
' text or visibility directly. No layout, data binding or event logic is set up in this part of
' the class.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptNoTRefusjon152
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' The tooth boxes run from 4 through 16 and have no members numbered 1 to 3, so any code that
    ''' builds a control name from an index must stay within that range.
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
    ''' The Antall boxes run from 1 through 16, so their numbers overlap the tooth series only from
    ''' 4 upward.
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
    ''' These four pictures form Ja/Nei pairs for Deloppgjor and DirektOppgjor, and nothing here
    ''' keeps the two members of a pair consistent with each other.
    ''' </summary>
    Friend WithEvents imgDeloppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorJa As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDeloppgjorJa As DataDynamics.ActiveReports.Picture
    Friend WithEvents lblHprNumber As DataDynamics.ActiveReports.Label

    ''' <summary>
    ''' ID, sID, CanvasTag and Hon are plain public fields with no validation, so they keep their
    ''' defaults until a caller assigns them: zero for the numbers and Nothing for CanvasTag.
    ''' </summary>
    Public ID As Long
    Public sID As Long
    Public CanvasTag As String
    Public Hon As Double
End Class
