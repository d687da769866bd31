' Declares the controls of an ActiveReports report layout as Friend WithEvents fields, plus four
' public value fields that callers can set before the report runs. Drawing and paging come from
' the inherited ActiveReport class. The fields here only hold references to text boxes, labels,
' lines, shapes and pictures, and each stays Nothing until some code creates and assigns it.
' Because the fields are declared WithEvents, methods of this class can handle control events
' through Handles clauses. Because they are Friend, other code in the same assembly can fill the
' boxes or switch the pictures directly.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptNoTRefusjon16
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' These two date boxes stand apart from the numbered rate rows below, and their numbers do not
    ''' match those rows.
    ''' </summary>
    Friend WithEvents txtDate12 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDate13 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Row 1 has only rate, refund and own-risk boxes. Rows 2 to 14 each add a text box, so code
    ''' that fills rows by number must treat row 1 as a special case.
    ''' </summary>
    Friend WithEvents txtRate1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate6 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText6 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund6 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk6 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate7 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText7 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund7 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk7 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate8 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText8 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund8 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk8 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate9 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText9 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund9 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk9 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate10 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText10 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund10 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk10 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate11 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText11 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund11 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk11 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate12 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText12 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund12 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk12 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate13 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText13 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund13 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk13 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRate14 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtText14 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRefund14 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtOwnRisk14 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Line controls only draw rules on the page and have no value to fill in. Their numbers are
    ''' not in order, so code that looks them up by name cannot count through them.
    ''' </summary>
    Friend WithEvents Line80 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line81 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line83 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line84 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line85 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line86 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line87 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line88 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line89 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line90 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line91 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line92 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line10 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line16 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line98 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Labels show fixed text unless code assigns a new Text. lblTitle1 is the only one here with a
    ''' descriptive name.
    ''' </summary>
    Friend WithEvents lblTitle1 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label151 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label152 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line226 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line227 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line228 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label154 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label155 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Shapes draw boxes or outlines around parts of the layout and, like the lines, carry no data.
    ''' </summary>
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Picture controls show whatever image is assigned to them. Their visibility can be switched
    ''' at run time to mark a choice on the printed page.
    ''' </summary>
    Friend WithEvents imgXray As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Shape3 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents Picture1 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Line188 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' These four pictures form two pairs that differ only in the ending Nei or Ja. Which member of
    ''' each pair appears depends entirely on the code that sets their Visible or Image.
    ''' </summary>
    Friend WithEvents imgDeloppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorNei As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDirektOppgjorJa As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgDeloppgjorJa As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' These three are text boxes, so code sets their Text to print values rather than choosing an
    ''' image.
    ''' </summary>
    Friend WithEvents txtListedSmtCode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtVedtaktsDatoNav As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTeethNav As DataDynamics.ActiveReports.TextBox
    Friend WithEvents imgTadlegeErklaringYrkesskade As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' This is a Label rather than a TextBox, so any value for it is written straight into its Text
    ''' property.
    ''' </summary>
    Friend WithEvents lblHprNumber As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' These pictures stand alone rather than in pairs, so each one is shown or hidden on its own.
    ''' </summary>
    Friend WithEvents ImageTUF As DataDynamics.ActiveReports.Picture
    Friend WithEvents ImageBittAnomaliExam As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgTanntap As DataDynamics.ActiveReports.Picture

    Public ID As Long
    ''' <summary>
    ''' This is a public Long that stays 0 until a caller assigns it. As a plain field rather than a
    ''' property, any code holding the report can change it at any time without a check.
    ''' </summary>
    Public sID As Long
    ''' <summary>
    ''' This field is Nothing until it is assigned, so code that reads it must allow for that before
    ''' calling string methods on it.
    ''' </summary>
    Public CanvasTag As String
    ''' <summary>
    ''' This is a Double that starts at 0. Because it is binary floating point, an amount printed
    ''' from it may need rounding to show exact decimals.
    ''' </summary>
    Public Hon As Double

End Class
