' Declares the controls of a designer-generated report class that inherits ActiveReports'
' ActiveReport: labels, lines, shapes, pictures and text boxes, plus four public fields that other
' code can read or set.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptNoTRefusjon15
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Friend makes each control visible across the assembly, and WithEvents lets event handlers
    ''' bind to it through Handles clauses.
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
    ''' These four pictures form two Ja/Nei pairs, each picture a separate field.
    ''' </summary>
    Friend WithEvents imgDeloppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorJa As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDeloppgjorJa As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' The three text boxes are the only TextBox controls declared here, next to Label controls
    ''' that hold static text.
    ''' </summary>
    Friend WithEvents txtListedSmtCode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtVedtaktsDatoNav As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTeethNav As DataDynamics.ActiveReports.TextBox
    Friend WithEvents imgTadlegeErklaringYrkesskade As DataDynamics.ActiveReports.Picture
    Friend WithEvents lblHprNumber As DataDynamics.ActiveReports.Label
    Friend WithEvents ImageTUF As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageBittAnomaliExam As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgTanntap As DataDynamics.ActiveReports.Picture

    ''' <summary>
    ''' These fields have no initializers, so ID, sID and Hon start at 0 and CanvasTag starts as
    ''' Nothing until something assigns them.
    ''' </summary>
    Public ID As Long
    Public sID As Long
    Public CanvasTag As String
    Public Hon As Double
End Class
