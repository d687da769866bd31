' Declares a report class built on the ActiveReports ActiveReport base, with four public fields
' that callers can set before running the report, and the labels, lines, shapes, text boxes and
' pictures placed on its layout. The WithEvents fields let handlers bind to control events through
' Handles clauses.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptNoTRefusjon18
    Inherits DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' These public fields do no validation; ID and sID are 64-bit Long values that stay zero until
    ''' assigned.
    ''' </summary>
    Public ID As Long
    Public sID As Long
    ''' <summary>
    ''' CanvasTag stays Nothing until a caller assigns it.
    ''' </summary>
    Public CanvasTag As String
    ''' <summary>
    ''' Hon is a Double, so fractional values are stored in binary floating point and may carry
    ''' rounding error.
    ''' </summary>
    Public Hon As Double
#Region " Designer "
    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly.
    ''' </summary>
    Friend WithEvents Label151 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label152 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line226 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line227 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line228 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label154 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label155 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    Friend WithEvents imgXray As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape3 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents Picture1 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Line188 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' These four pictures form two Ja and Nei pairs, and each is a separate control that can be
    ''' shown or hidden on its own.
    ''' </summary>
    Friend WithEvents imgDeloppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorJa As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDeloppgjorJa As DataDynamics.ActiveReports.Picture
    Friend WithEvents txtListedSmtCode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtVedtaktsDatoNav As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTeethNav As DataDynamics.ActiveReports.TextBox
    Friend WithEvents imgTadlegeErklaringYrkesskade As DataDynamics.ActiveReports.Picture
    Friend WithEvents lblHprNumber As DataDynamics.ActiveReports.Label
    Friend WithEvents ImageTUF As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageBittAnomaliExam As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgTanntap As DataDynamics.ActiveReports.Picture
#End Region


End Class
