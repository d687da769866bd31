' Declares the controls of an ActiveReports report layout as fields of a class derived from
' ActiveReport, with one section field, Detail. The controls fall into groups. There are labels
' for names, addresses and identifiers, and date parts spread across labels suffixed 1 and 2.
' There are two pairs of Yes/No pictures, and fourteen numbered rows of date, rate, time and fee
' text boxes with sum boxes near them. Lines and shapes are drawn among them. Every control field
' starts as Nothing and all but Detail are public, so code outside the class can reach each
' control directly by name. The constructor body does nothing but call InitializeComponent.
Partial Public Class rptNoTRegningOrto07
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Detail is the only field declared WithEvents and the only one that is Friend instead of
    ''' Public. Code inside the assembly can attach handlers to its events with a Handles clause,
    ''' and code in other assemblies cannot see it at all. Reassigning this field moves any
    ''' Handles-attached handlers to the new object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    ''' <summary>
    ''' Each control field from here on is public and explicitly initialized to Nothing. Visual
    ''' Basic runs field initializers before the constructor body, so every field is Nothing when
    ''' InitializeComponent is entered. Reading a property through a field that still holds Nothing
    ''' raises a NullReferenceException.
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
    ''' imgPartialClaimYes and imgPartialClaimNo, declared three lines apart, are two independent
    ''' Picture controls rather than one control with two states. Code that reflects a single choice
    ''' has to set both, because nothing in this class ties their visibility or content together.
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
    ''' The previous-invoice year and month each occupy two separate labels, declared here with
    ''' suffix 2 before suffix 1. The suffix in the name, not the declaration order, identifies each
    ''' label. This class performs no splitting, padding or formatting of a value across the pair.
    ''' </summary>
    Public lblPrevInvoiceYear2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevInvoiceYear1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevInvoiceMonth2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevInvoiceMonth1 As DataDynamics.ActiveReports.Label = Nothing
    Public Line238 As DataDynamics.ActiveReports.Line = Nothing
    Public Line239 As DataDynamics.ActiveReports.Line = Nothing
    Public Line240 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape16 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' lblPrevInvoiceAmount is a Label, not a TextBox, so it holds only the text some caller
    ''' assigns to it.
    ''' </summary>
    Public lblPrevInvoiceAmount As DataDynamics.ActiveReports.Label = Nothing
    Public lblID As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' txtTime3 belongs to row 3 of the fourteen numbered rows but is declared apart from the rest
    ''' of that row, as are txtTime4 a few lines down and txtDate14 among the lower dates. Fields
    ''' are reached by name, so this scattering changes no behaviour. Anyone scanning this list for
    ''' a row's boxes must search by suffix rather than by position.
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
    ''' txtPercentCoverage and txtSumFee are text boxes like the row boxes below. No shown member
    ''' computes a sum or a percentage, so what they display depends entirely on whatever code sets
    ''' or binds them.
    ''' </summary>
    Public txtPercentCoverage As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSumFee As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtDate1 to txtDate14, txtRate1 to txtRate14, txtTime1 to txtTime14 and txtFee1 to txtFee14
    ''' form fourteen rows of four boxes each. No field exists with suffix 0 or 15. Any code that
    ''' maps an entry index to these names therefore has only 1 to 14 as valid indices. For example,
    ''' a fifteenth entry has no row to land in.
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
    ''' From here the rate, time and fee boxes are declared row by row from 1 to 14. The exceptions
    ''' are the time boxes of rows 3 and 4, which were declared earlier. Each row's fee box is a
    ''' separate control from its rate and time boxes, and no shown code derives one from the
    ''' others.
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
    ''' Line controls in this run carry only numeric suffixes that do not match the row numbers of
    ''' the text boxes. Their position in the layout cannot be read from the name.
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
    ''' <summary>
    ''' txtSumTotal is a second sum box alongside txtSumFee. Both are independent controls, so
    ''' keeping them consistent is up to the code that fills them.
    ''' </summary>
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
    ''' lblRemarkText is a Label, so any text placed in it is set directly rather than formatted by
    ''' this class.
    ''' </summary>
    Public lblRemarkText As DataDynamics.ActiveReports.Label = Nothing
    Public Label75 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape21 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape19 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' The approval date uses three pairs of labels for year, month and day, each suffixed 2 then
    ''' 1. This matches the pattern of the previous-invoice labels, which have only year and month.
    ''' The class imposes no relation between these six labels and any date value.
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
    ''' imgApprovalYes pairs with imgApprovalNo eight lines below, forming the second Yes/No pair of
    ''' independent Picture controls. As with the partial-claim pair, any code showing one state has
    ''' to set both fields.
    ''' </summary>
    Public imgApprovalYes As DataDynamics.ActiveReports.Picture = Nothing
    Public Line173 As DataDynamics.ActiveReports.Line = Nothing
    Public Line174 As DataDynamics.ActiveReports.Line = Nothing
    Public Label51 As DataDynamics.ActiveReports.Label = Nothing
    Public Line175 As DataDynamics.ActiveReports.Line = Nothing
    Public Label76 As DataDynamics.ActiveReports.Label = Nothing
    Public Label77 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape9 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' imgApprovalNo is the counterpart of imgApprovalYes. Neither field refers to the other, so
    ''' hiding one does not show the other.
    ''' </summary>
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
    ''' lblCoverage is a Label, while txtPercentCoverage is a TextBox. They are distinct controls,
    ''' and writing to one leaves the other unchanged.
    ''' </summary>
    Public lblCoverage As DataDynamics.ActiveReports.Label = Nothing
    Public lblDentistPostalOffice As DataDynamics.ActiveReports.Label = Nothing
    Public Line37 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' ID is a plain string field with no initializer, so it is Nothing until assigned, and readers
    ''' must allow for that. As a field rather than a property, assigning it changes no control.
    ''' lblID in particular keeps whatever text it already had.
    ''' </summary>
    Public ID As String

    ''' <summary>
    ''' The constructor body only calls InitializeComponent. Field initializers have already run at
    ''' that point, so every control field above is Nothing when that call begins. Any access to a
    ''' control must wait until construction has returned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
