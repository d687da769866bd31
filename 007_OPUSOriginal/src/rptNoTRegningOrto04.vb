' Defines a report layout on the ActiveReports engine whose visual elements are all held as public
' fields: a Detail section (with WithEvents) plus labels, text boxes, lines, shapes and pictures.
' Every control field starts as Nothing and only refers to a real control once something assigns
' it, which the constructor leaves to InitializeComponent after the ActiveReport base is built.
' Because every field is Public, any code holding an instance can set control text or state
' directly before the report runs. The class itself reads no data and computes no values, so
' whatever fills these controls lives with the caller. The only non-control state is the ID
' string, which stays Nothing until assigned.
Partial Public Class rptNoTRegningOrto04

    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Declared WithEvents so that handlers written with a Handles clause against Detail are wired
    ''' and unwired automatically whenever this field is reassigned. Setting it back to Nothing
    ''' silently detaches those handlers, so code that replaces the section should expect its events
    ''' to stop firing.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    ''' <summary>
    ''' Each explicit "= Nothing" initializer runs after MyBase.New and before the rest of the
    ''' constructor body. That order means these resets happen before InitializeComponent, so they
    ''' cannot overwrite the controls it assigns. Moving the assignments to after the constructor
    ''' would undo that.
    ''' </summary>
    Public lblPrevCounty As DataDynamics.ActiveReports.Label = Nothing
    Public Label91 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape18 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape17 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label74 As DataDynamics.ActiveReports.Label = Nothing
    Public Label71 As DataDynamics.ActiveReports.Label = Nothing
    Public Label31 As DataDynamics.ActiveReports.Label = Nothing
    Public Label29 As DataDynamics.ActiveReports.Label = Nothing
    Public lblDentistTel As DataDynamics.ActiveReports.Label = Nothing
    Public lblCounty As DataDynamics.ActiveReports.Label = Nothing
    Public lblSSN As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevDentistName As DataDynamics.ActiveReports.Label = Nothing
    Public lblName As DataDynamics.ActiveReports.Label = Nothing
    Public Label17 As DataDynamics.ActiveReports.Label = Nothing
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
    Public Line177 As DataDynamics.ActiveReports.Line = Nothing
    Public Label57 As DataDynamics.ActiveReports.Label = Nothing
    Public Line179 As DataDynamics.ActiveReports.Line = Nothing
    Public Line180 As DataDynamics.ActiveReports.Line = Nothing
    Public Line181 As DataDynamics.ActiveReports.Line = Nothing
    Public Label70 As DataDynamics.ActiveReports.Label = Nothing
    Public Line166 As DataDynamics.ActiveReports.Line = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public Line158 As DataDynamics.ActiveReports.Line = Nothing
    Public Line66 As DataDynamics.ActiveReports.Line = Nothing
    Public Line185 As DataDynamics.ActiveReports.Line = Nothing
    Public lblDate As DataDynamics.ActiveReports.Label = Nothing
    Public Label72 As DataDynamics.ActiveReports.Label = Nothing
    Public Line210 As DataDynamics.ActiveReports.Line = Nothing
    Public Label89 As DataDynamics.ActiveReports.Label = Nothing
    Public Line178 As DataDynamics.ActiveReports.Line = Nothing
    Public Label90 As DataDynamics.ActiveReports.Label = Nothing
    Public Line211 As DataDynamics.ActiveReports.Line = Nothing
    Public Line212 As DataDynamics.ActiveReports.Line = Nothing
    Public Line213 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape10 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape11 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label100 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' imgPartialClaimYes and imgPartialClaimNo are two independent Picture fields with no shared
    ''' state in this class. Nothing here keeps them mutually exclusive, so any caller that shows
    ''' one must handle the other itself.
    ''' </summary>
    Public imgPartialClaimYes As DataDynamics.ActiveReports.Picture = Nothing
    Public Label101 As DataDynamics.ActiveReports.Label = Nothing
    Public Label102 As DataDynamics.ActiveReports.Label = Nothing
    Public imgPartialClaimNo As DataDynamics.ActiveReports.Picture = Nothing
    Public Line214 As DataDynamics.ActiveReports.Line = Nothing
    Public Label103 As DataDynamics.ActiveReports.Label = Nothing
    Public Label104 As DataDynamics.ActiveReports.Label = Nothing
    Public Label106 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPartialClaimNumber As DataDynamics.ActiveReports.Label = Nothing
    Public Label108 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The four lblPrevInvoice Year and Month labels are separate controls rather than one
    ''' formatted value. Each must be written on its own, and nothing in this class checks that they
    ''' stay consistent with each other or with lblPrevInvoiceAmount.
    ''' </summary>
    Public lblPrevInvoiceYear2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevInvoiceYear1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevInvoiceMonth2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevInvoiceMonth1 As DataDynamics.ActiveReports.Label = Nothing
    Public Line238 As DataDynamics.ActiveReports.Line = Nothing
    Public Line239 As DataDynamics.ActiveReports.Line = Nothing
    Public Line240 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape16 As DataDynamics.ActiveReports.Shape = Nothing
    Public lblPrevInvoiceAmount As DataDynamics.ActiveReports.Label = Nothing
    Public lblID As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' txtTime3 sits here, away from the other txtTime fields, and txtTime4 follows further down.
    ''' Field declaration order has no effect on layout or on how the controls are looked up, so
    ''' code reaching them by name still finds all fourteen txtTime fields.
    ''' </summary>
    Public txtTime3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label117 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape8 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape7 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape6 As DataDynamics.ActiveReports.Shape = Nothing
    Public EntryDateTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public TextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public FeeTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public Label54 As DataDynamics.ActiveReports.Label = Nothing
    Public txtTime4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line50 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' txtPercentCoverage, txtSumFee and the later txtSumTotal are plain text boxes. No arithmetic
    ''' ties them to the txtFee rows in this class, so any total shown is whatever the caller or
    ''' bound data puts there.
    ''' </summary>
    Public txtPercentCoverage As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSumFee As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtDate1 to txtDate14 are declared out of numeric order, with 14 placed between 7 and 8, but
    ''' all fourteen are present. The rows are separate fields, not an array, so code that walks the
    ''' rows must name each field or resolve it by its control name; a loop index cannot reach them.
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
    ''' Each row uses a matching triplet of txtRate, txtTime and txtFee with the same suffix, for
    ''' suffixes 1 through 14. Adding a fifteenth row therefore means declaring three fields here
    ''' and the matching txtDate field, and placing each control in the layout.
    ''' </summary>
    Public txtRate1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The Line and Shape fields below are purely drawing elements. They carry no data, and
    ''' changing them affects only the printed appearance.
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
    Public Line10 As DataDynamics.ActiveReports.Line = Nothing
    Public Line98 As DataDynamics.ActiveReports.Line = Nothing
    Public txtSumTotal As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label60 As DataDynamics.ActiveReports.Label = Nothing
    Public Label61 As DataDynamics.ActiveReports.Label = Nothing
    Public Label62 As DataDynamics.ActiveReports.Label = Nothing
    Public Label63 As DataDynamics.ActiveReports.Label = Nothing
    Public Label86 As DataDynamics.ActiveReports.Label = Nothing
    Public Line186 As DataDynamics.ActiveReports.Line = Nothing
    Public Label87 As DataDynamics.ActiveReports.Label = Nothing
    Public Line35 As DataDynamics.ActiveReports.Line = Nothing
    Public Label88 As DataDynamics.ActiveReports.Label = Nothing
    Public Line209 As DataDynamics.ActiveReports.Line = Nothing
    Public Line13 As DataDynamics.ActiveReports.Line = Nothing
    Public Line36 As DataDynamics.ActiveReports.Line = Nothing
    Public Line183 As DataDynamics.ActiveReports.Line = Nothing
    Public Line242 As DataDynamics.ActiveReports.Line = Nothing
    Public Line182 As DataDynamics.ActiveReports.Line = Nothing
    Public Line15 As DataDynamics.ActiveReports.Line = Nothing
    Public Line243 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' lblRemarkText is a single Label, so a long remark depends entirely on how the label's layout
    ''' handles overflow. This class neither truncates nor wraps text.
    ''' </summary>
    Public lblRemarkText As DataDynamics.ActiveReports.Label = Nothing
    Public Label75 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape21 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape19 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' The six lblApproval Day, Month and Year labels come in 1 and 2 pairs, each a separate
    ''' control. As with the invoice labels above, filling them is the caller's job and nothing here
    ''' validates the parts as a date.
    ''' </summary>
    Public lblApprovalYear2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblApprovalYear1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblApprovalMonth2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblApprovalMonth1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblApprovalDay2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblApprovalDay1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label48 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape3 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' imgApprovalYes and the later imgApprovalNo are independent pictures, like the partial-claim
    ''' pair, and neither hides the other automatically.
    ''' </summary>
    Public imgApprovalYes As DataDynamics.ActiveReports.Picture = Nothing
    Public Line173 As DataDynamics.ActiveReports.Line = Nothing
    Public Line174 As DataDynamics.ActiveReports.Line = Nothing
    Public Label51 As DataDynamics.ActiveReports.Label = Nothing
    Public Line175 As DataDynamics.ActiveReports.Line = Nothing
    Public Label76 As DataDynamics.ActiveReports.Label = Nothing
    Public Label77 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape9 As DataDynamics.ActiveReports.Shape = Nothing
    Public imgApprovalNo As DataDynamics.ActiveReports.Picture = Nothing
    Public Label78 As DataDynamics.ActiveReports.Label = Nothing
    Public Line195 As DataDynamics.ActiveReports.Line = Nothing
    Public Line196 As DataDynamics.ActiveReports.Line = Nothing
    Public Line197 As DataDynamics.ActiveReports.Line = Nothing
    Public Line198 As DataDynamics.ActiveReports.Line = Nothing
    Public Line199 As DataDynamics.ActiveReports.Line = Nothing
    Public Label92 As DataDynamics.ActiveReports.Label = Nothing
    Public Line171 As DataDynamics.ActiveReports.Line = Nothing
    Public Label97 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblCoverage is a Label, whereas txtPercentCoverage above is a TextBox. Code that sets the
    ''' coverage shown must pick the right one, because they are distinct controls with no link
    ''' between them.
    ''' </summary>
    Public lblCoverage As DataDynamics.ActiveReports.Label = Nothing
    Public lblDentistPostalOffice As DataDynamics.ActiveReports.Label = Nothing
    Public Line37 As DataDynamics.ActiveReports.Line = Nothing

    ''' <summary>
    ''' Creating the report this way leaves every control field Nothing until InitializeComponent
    ''' has run. Code that touches a control field must therefore run after construction completes.
    ''' </summary>
    Public Sub New()
        ' In Visual Basic the base constructor call has to be the first statement. It therefore
        ' runs before the field initializers and before InitializeComponent, so the ActiveReport
        ' base is fully set up before any control is created or attached.
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' ID has no initializer, so it holds Nothing until a caller assigns it. Nothing in this class
    ''' reads it, and any consumer has to handle the Nothing case, for example before comparing or
    ''' concatenating it.
    ''' </summary>
    Public ID As String
End Class
