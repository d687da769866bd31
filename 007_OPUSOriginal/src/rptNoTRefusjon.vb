' Declares, as public fields, the controls of a DataDynamics ActiveReports report (labels, text
' boxes, lines, shapes and pictures), plus one string field, and gives the report a constructor
' that runs the base ActiveReport constructor and then InitializeComponent. The text boxes form 19
' numbered rows, each with its own date, rate, text, time, refund and own-risk box, followed by
' three sum boxes. Every field starts as Nothing and this class assigns none of them, so any code
' that reads or writes a control must do so only after construction has completed. Because the
' fields are public, callers set control properties directly, with no property or method of this
' class in between.
Imports OPUS.OpusModules
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.ComponentModel

Partial Public Class rptNoTRefusjon
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Declared WithEvents so handlers can attach to this section's events through a Handles
    ''' clause; under VB rules, assigning a different Detail object to this field moves those
    ''' handlers to the new object, and while the field is Nothing no such handler can fire.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    ''' <summary>
    ''' Labels with descriptive lbl names, such as the dentist's post office, telephone and address
    ''' or the patient's name and SSN, are public, so code holding the report can set their text
    ''' directly. Like every field here they are Nothing until assigned, and touching a member of
    ''' one while it is Nothing throws a NullReferenceException.
    ''' </summary>
    Public lblDentistPostOffice As DataDynamics.ActiveReports.Label = Nothing
    Public Shape8 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape7 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape6 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' Numbered names such as Label71, Shape8 or Line12 carry no order in the code: the numbers are
    ''' not contiguous, and field declaration order has no effect on how the class behaves.
    ''' </summary>
    Public Label71 As DataDynamics.ActiveReports.Label = Nothing
    Public Label31 As DataDynamics.ActiveReports.Label = Nothing
    Public Label29 As DataDynamics.ActiveReports.Label = Nothing
    Public Label48 As DataDynamics.ActiveReports.Label = Nothing
    Public lblDentistTel As DataDynamics.ActiveReports.Label = Nothing
    Public lblCounty As DataDynamics.ActiveReports.Label = Nothing
    Public lblSSN As DataDynamics.ActiveReports.Label = Nothing
    Public lblIssuedBy As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevDentistName As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Unlike the numbered text boxes below, these six labels are not indexed by row; the report
    ''' has exactly one of each.
    ''' </summary>
    Public EntryDateTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public SpecialistInitialsLabel As DataDynamics.ActiveReports.Label = Nothing
    Public OperationTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public KelaCodeTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public CostTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public CompensationTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public Shape3 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label54 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' A Picture control rather than a text box, so what it shows comes from an image and not from
    ''' assigned text.
    ''' </summary>
    Public imgNewPatCheck As DataDynamics.ActiveReports.Picture = Nothing
    ''' <summary>
    ''' txtTime4 is declared here, apart from the rest of row 4, yet it belongs to the same Time
    ''' column as txtTime1 to txtTime19, so any change to the row layout must include this field
    ''' too.
    ''' </summary>
    Public txtTime4 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtText1 likewise sits apart from the other row-1 boxes; row 1 is made up of this field,
    ''' txtDate1, and txtRate1 to txtOwnRisk1.
    ''' </summary>
    Public txtText1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblName As DataDynamics.ActiveReports.Label = Nothing
    Public Line12 As DataDynamics.ActiveReports.Line = Nothing
    Public Line13 As DataDynamics.ActiveReports.Line = Nothing
    Public lblDelI As DataDynamics.ActiveReports.Label = Nothing
    Public lblDelII As DataDynamics.ActiveReports.Label = Nothing
    Public Line50 As DataDynamics.ActiveReports.Line = Nothing
    Public Line67 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Two of the three sum boxes; the third, txtSumTotal, is declared further down. This class
    ''' does no arithmetic, so their text is exactly what other code assigns.
    ''' </summary>
    Public txtSumRefund As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSumOwnRisk As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Date boxes for rows 1 to 14. txtDate14 sits between txtDate7 and txtDate8, and rows 15 to 19
    ''' come much later, so declaration order is not row order. Adding row 20 would mean adding six
    ''' fields (date, rate, text, time, refund and own risk) to keep the pattern.
    ''' </summary>
    Public txtDate1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate13 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Row 1's remaining boxes for rate, time, refund and own risk. From row 2 on, each row's rate,
    ''' text, time, refund and own-risk boxes are declared together as a block of five; row 4's
    ''' block has four because its time box is declared earlier.
    ''' </summary>
    Public txtRate1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk1 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The five-field block repeats through row 14 here and again for rows 15 to 19 later, so each
    ''' index from 1 to 19 has exactly one box in each of the six columns.
    ''' </summary>
    Public txtRate2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Line fields, numbered out of sequence (Line80 to Line93, then Line10, Line98, Line37,
    ''' Line14), are drawn rules and hold no text or data.
    ''' </summary>
    Public Line80 As DataDynamics.ActiveReports.Line = Nothing
    Public Line81 As DataDynamics.ActiveReports.Line = Nothing
    Public Line83 As DataDynamics.ActiveReports.Line = Nothing
    Public Line84 As DataDynamics.ActiveReports.Line = Nothing
    Public Line85 As DataDynamics.ActiveReports.Line = Nothing
    Public Line86 As DataDynamics.ActiveReports.Line = Nothing
    Public Line87 As DataDynamics.ActiveReports.Line = Nothing
    Public Line88 As DataDynamics.ActiveReports.Line = Nothing
    Public Line89 As DataDynamics.ActiveReports.Line = Nothing
    Public Line90 As DataDynamics.ActiveReports.Line = Nothing
    Public Line91 As DataDynamics.ActiveReports.Line = Nothing
    Public Line92 As DataDynamics.ActiveReports.Line = Nothing
    Public Line93 As DataDynamics.ActiveReports.Line = Nothing
    Public Line10 As DataDynamics.ActiveReports.Line = Nothing
    Public Line98 As DataDynamics.ActiveReports.Line = Nothing
    Public Line37 As DataDynamics.ActiveReports.Line = Nothing
    Public Line14 As DataDynamics.ActiveReports.Line = Nothing
    Public Label17 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' One of two title labels; lblTitle2 is declared later, next to lblICD10 and lblDiagnosis.
    ''' </summary>
    Public lblTitle1 As DataDynamics.ActiveReports.Label = Nothing
    Public Line145 As DataDynamics.ActiveReports.Line = Nothing
    Public Label19 As DataDynamics.ActiveReports.Label = Nothing
    Public Label20 As DataDynamics.ActiveReports.Label = Nothing
    Public Label23 As DataDynamics.ActiveReports.Label = Nothing
    Public Line155 As DataDynamics.ActiveReports.Line = Nothing
    Public Line156 As DataDynamics.ActiveReports.Line = Nothing
    Public Label28 As DataDynamics.ActiveReports.Label = Nothing
    Public Label32 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAddress As DataDynamics.ActiveReports.Label = Nothing
    Public Label34 As DataDynamics.ActiveReports.Label = Nothing
    Public lblDentistName As DataDynamics.ActiveReports.Label = Nothing
    Public Line163 As DataDynamics.ActiveReports.Line = Nothing
    Public lblDentistAddress As DataDynamics.ActiveReports.Label = Nothing
    Public Line168 As DataDynamics.ActiveReports.Line = Nothing
    Public Line169 As DataDynamics.ActiveReports.Line = Nothing
    Public Label47 As DataDynamics.ActiveReports.Label = Nothing
    Public Label49 As DataDynamics.ActiveReports.Label = Nothing
    Public Line170 As DataDynamics.ActiveReports.Line = Nothing
    Public lblIssueDate As DataDynamics.ActiveReports.Label = Nothing
    Public Line173 As DataDynamics.ActiveReports.Line = Nothing
    Public Line174 As DataDynamics.ActiveReports.Line = Nothing
    Public Label51 As DataDynamics.ActiveReports.Label = Nothing
    Public Label52 As DataDynamics.ActiveReports.Label = Nothing
    Public Label53 As DataDynamics.ActiveReports.Label = Nothing
    Public Line175 As DataDynamics.ActiveReports.Line = Nothing
    Public Line171 As DataDynamics.ActiveReports.Line = Nothing
    Public Line176 As DataDynamics.ActiveReports.Line = Nothing
    Public Line177 As DataDynamics.ActiveReports.Line = Nothing
    Public Label55 As DataDynamics.ActiveReports.Label = Nothing
    Public Label56 As DataDynamics.ActiveReports.Label = Nothing
    Public Label57 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Third sum box, declared apart from txtSumRefund and txtSumOwnRisk; like them, it holds only
    ''' text that other code assigns.
    ''' </summary>
    Public txtSumTotal As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line178 As DataDynamics.ActiveReports.Line = Nothing
    Public Line179 As DataDynamics.ActiveReports.Line = Nothing
    Public Line180 As DataDynamics.ActiveReports.Line = Nothing
    Public Line181 As DataDynamics.ActiveReports.Line = Nothing
    Public Label58 As DataDynamics.ActiveReports.Label = Nothing
    Public Label59 As DataDynamics.ActiveReports.Label = Nothing
    Public Line182 As DataDynamics.ActiveReports.Line = Nothing
    Public Line183 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape4 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' imgCopyI and imgCopyII are Picture controls, each declared right after its own shape (Shape4
    ''' and Shape5).
    ''' </summary>
    Public imgCopyI As DataDynamics.ActiveReports.Picture = Nothing
    Public Shape5 As DataDynamics.ActiveReports.Shape = Nothing
    Public imgCopyII As DataDynamics.ActiveReports.Picture = Nothing
    Public Label60 As DataDynamics.ActiveReports.Label = Nothing
    Public Label61 As DataDynamics.ActiveReports.Label = Nothing
    Public Label62 As DataDynamics.ActiveReports.Label = Nothing
    Public Label63 As DataDynamics.ActiveReports.Label = Nothing
    Public Label64 As DataDynamics.ActiveReports.Label = Nothing
    Public Label65 As DataDynamics.ActiveReports.Label = Nothing
    Public lblTitle2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblICD10 As DataDynamics.ActiveReports.Label = Nothing
    Public Label67 As DataDynamics.ActiveReports.Label = Nothing
    Public lblDiagnosis As DataDynamics.ActiveReports.Label = Nothing
    Public Label69 As DataDynamics.ActiveReports.Label = Nothing
    Public Label70 As DataDynamics.ActiveReports.Label = Nothing
    Public Line166 As DataDynamics.ActiveReports.Line = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public Line158 As DataDynamics.ActiveReports.Line = Nothing
    Public Line66 As DataDynamics.ActiveReports.Line = Nothing
    Public Line36 As DataDynamics.ActiveReports.Line = Nothing
    Public Line185 As DataDynamics.ActiveReports.Line = Nothing
    Public Line35 As DataDynamics.ActiveReports.Line = Nothing
    Public Line186 As DataDynamics.ActiveReports.Line = Nothing
    Public Line187 As DataDynamics.ActiveReports.Line = Nothing
    Public Line188 As DataDynamics.ActiveReports.Line = Nothing
    Public Line189 As DataDynamics.ActiveReports.Line = Nothing
    Public Line190 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Date boxes for rows 15 to 19, with txtDate19 declared first. Fields are reached by name, so
    ''' this order does not change which row a box belongs to.
    ''' </summary>
    Public txtDate19 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate16 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate17 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtDate18 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Rows 15 to 19 follow the same five-field block used for rows 2 to 14, each block giving the
    ''' rate, text, time, refund and own-risk boxes of one row.
    ''' </summary>
    Public txtRate15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate16 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText16 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime16 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund16 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk16 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate17 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText17 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime17 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund17 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk17 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate18 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText18 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime18 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund18 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk18 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate19 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText19 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime19 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRefund19 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtOwnRisk19 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' lblDate and lblID are single labels, not per-row boxes; lblID is separate from the ID string
    ''' field below, which is not a control.
    ''' </summary>
    Public lblDate As DataDynamics.ActiveReports.Label = Nothing
    Public lblID As DataDynamics.ActiveReports.Label = Nothing
    Public Line184 As DataDynamics.ActiveReports.Line = Nothing
    Public Line15 As DataDynamics.ActiveReports.Line = Nothing
    Public Line16 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' A plain public String with no initializer, so it is Nothing until some code assigns it.
    ''' Unlike the fields above, it is not a report control and has no place on the page.
    ''' </summary>
    Public ID As String
#Region " ActiveReports Designer generated code "
    ''' <summary>
    ''' Creating the report takes no arguments, and the constructor's only work is base construction
    ''' followed by InitializeComponent. Any settings a caller wants, including ID and control text,
    ''' must therefore be applied after New returns.
    ''' </summary>
    Public Sub New()
        ' MyBase.New comes first so the ActiveReport base is fully built before
        ' InitializeComponent runs against it; VB also requires an explicit MyBase.New call to be
        ' the constructor's first statement.
        MyBase.New()
        '
        ' Required by the ActiveReports Designer
        '
        InitializeComponent()
    End Sub
#End Region

End Class
