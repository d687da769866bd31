' Declares the controls of an ActiveReports report derived from ActiveReport: labels, lines,
' shapes, pictures and text boxes held as Friend WithEvents fields, plus four public fields a
' caller can set before running it. The DesignerGenerated attribute marks the class as maintained
' by the report designer, so control fields are normally added or removed through the designer
' rather than by hand.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptNoTRefusjon13
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' WithEvents lets the class attach handlers to these controls' events with Handles clauses,
    ''' and Friend keeps the controls visible only inside the assembly.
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
    ''' <summary>
    ''' These public fields have no initializer, so ID and sID start at 0, CanvasTag at Nothing and
    ''' Hon at 0.0 until a caller sets them.
    ''' </summary>
    Public ID As Long
    Public sID As Long
    Public CanvasTag As String
    Public Hon As Double
    Friend WithEvents imgUS75år As DataDynamics.ActiveReports.Picture
End Class
