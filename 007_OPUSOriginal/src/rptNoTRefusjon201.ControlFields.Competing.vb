' Declares the controls of an ActiveReports report class as fields: pictures, labels, lines,
' shapes, rich text boxes, text boxes, and the detail, page header and page footer sections. Every
' field is declared WithEvents, so a method in the class with a Handles clause on one of them is
' wired when the field is assigned and unwired when it is replaced or set to Nothing. Access level
' decides who can reach a control: Friend fields can be read and set from anywhere in the
' assembly, Private ones only inside the class, and the Detail section is Public.
Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptNoTRefusjon201
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Picture fields stay Nothing until assigned, so code that sets an image or changes visibility
    ''' on one before the controls are created raises a NullReferenceException.
    ''' </summary>
    Friend WithEvents ImagePerdoA As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageAnomali As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImagePerdoB As DataDynamics.ActiveReports.Picture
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
    Friend WithEvents Line226 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line227 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line228 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Detail is the only Public field, so code outside the assembly can reach this section, for
    ''' example to handle its Format event.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    Friend WithEvents imgXray As DataDynamics.ActiveReports.Picture
    Friend WithEvents Picture1 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' These controls are Private, so unlike the Friend fields they can be changed only from inside
    ''' the class.
    ''' </summary>
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents Label12 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape2 As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' RichTextBox controls render formatted text, unlike the plain Label fields around them.
    ''' </summary>
    Private WithEvents RichTextBox1 As DataDynamics.ActiveReports.RichTextBox
    Private WithEvents RichTextBox2 As DataDynamics.ActiveReports.RichTextBox
    Private WithEvents RichTextBox3 As DataDynamics.ActiveReports.RichTextBox
    Private WithEvents RichTextBox4 As DataDynamics.ActiveReports.RichTextBox
    Private WithEvents Label11 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape6 As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' The page header and footer print once per page, while the Detail section repeats for each
    ''' data record.
    ''' </summary>
    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    Private WithEvents Label13 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' These TextBox fields are Friend, so code in the assembly can set their Text directly; an
    ''' ActiveReports TextBox can also take its value from a bound data field.
    ''' </summary>
    Friend WithEvents txtListedSmtCode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtVedtaktsDatoNav As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTeethNav As DataDynamics.ActiveReports.TextBox
    Friend WithEvents imgTadlegeErklaringYrkesskade As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape43 As DataDynamics.ActiveReports.Shape
    Friend WithEvents ImageTUF As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageBittAnomaliExam As DataDynamics.ActiveReports.Picture
    Private WithEvents Shape44 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Friend WithEvents imgTanntap As DataDynamics.ActiveReports.Picture
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
End Class
End Namespace
