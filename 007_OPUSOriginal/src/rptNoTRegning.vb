' Declares the printable layout of an ActiveReports report as public control fields and builds it
' when a new instance is constructed. Every control field is declared with an initial value of
' Nothing, and the constructor runs the base ActiveReport constructor before calling
' InitializeComponent. The controls form families: nine per-row groups of text boxes numbered 1
' through 14, year, month and day labels in suffix pairs, yes and no pictures, and a set of
' numbered pictures. ID is the one plain data member, a string separate from every control. Option
' Strict Off lets this file use late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On
Imports OPUS.UI.General

Partial Public Class rptNoTRegning
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' WithEvents lets methods of this class attach to the section's events with Handles clauses.
    ''' Assigning another Detail object to the field moves those handlers to the new object, and
    ''' while the field is Nothing no handler is attached to anything.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
#Region "Designer Controls"
    ''' <summary>
    ''' These two labels are counterparts of lblDentistName and lblCounty further down. Each is its
    ''' own control, so writing text to one set leaves the other set unchanged.
    ''' </summary>
    Public lblPrevDentistName As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevCounty As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The number in names such as Label91, Label128 or Shape25 follows no order in this list, as
    ''' the gaps and mixed order show. Renaming one means changing every reference to it by name.
    ''' </summary>
    Public Label91 As DataDynamics.ActiveReports.Label = Nothing
    Public Label128 As DataDynamics.ActiveReports.Label = Nothing
    Public Label75 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Shapes carry no data of their own. The numbers 21 to 30 are declared out of sequence, so the
    ''' order here says nothing about where each one sits on the page.
    ''' </summary>
    Public Shape25 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape26 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape27 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape28 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape29 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape30 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape22 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape21 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' This is the first of nine per-row families: tooth, price, count, minutes, date, rate, text,
    ''' time and fee. Each family has exactly one box for every suffix from 1 through 14, so adding
    ''' or dropping a row means adding or removing one field in each of the nine.
    ''' </summary>
    Public txtTooth1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTooth14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label121 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Price boxes share their suffixes with the tooth and count boxes. A row reads consistently
    ''' only when the same suffix is used in every family, for example txtTooth5, txtCount5 and
    ''' txtPrice5 together.
    ''' </summary>
    Public txtPrice1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Count boxes 1 to 14 hold whatever text is written to them. No field here checks or converts
    ''' that text, so any parsing of a count happens wherever the value is produced.
    ''' </summary>
    Public txtCount1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtCount14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The minutes family is declared in the order 3, 4, 1, 2, then 5 through 14. Declaration order
    ''' has no effect on the layout or on lookup by name, so only the suffix ties a box to its row.
    ''' </summary>
    Public txtMinutes3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMinutes14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtTime3 is declared here, and txtTime4 sits next to txtText1, away from the other time
    ''' boxes. All fourteen time boxes still exist, which matters when you scan this list for a
    ''' particular one.
    ''' </summary>
    Public txtTime3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label118 As DataDynamics.ActiveReports.Label = Nothing
    Public Label119 As DataDynamics.ActiveReports.Label = Nothing
    Public Label120 As DataDynamics.ActiveReports.Label = Nothing
    Public Label117 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape19 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape20 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' The approval date is split across six labels, two each for year, month and day, with
    ''' suffixes 2 and 1. Whatever fills them has to break a date into these pieces and write all
    ''' six.
    ''' </summary>
    Public lblApprovalYear2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblApprovalYear1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblApprovalMonth2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblApprovalMonth1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblApprovalDay2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblApprovalDay1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label74 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape8 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape7 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label71 As DataDynamics.ActiveReports.Label = Nothing
    Public Label31 As DataDynamics.ActiveReports.Label = Nothing
    Public Label29 As DataDynamics.ActiveReports.Label = Nothing
    Public Label48 As DataDynamics.ActiveReports.Label = Nothing
    Public lblDentistTel As DataDynamics.ActiveReports.Label = Nothing
    Public lblCounty As DataDynamics.ActiveReports.Label = Nothing
    Public lblSSN As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' These four labels use a TextLabel suffix instead of the lbl prefix used elsewhere. The
    ''' naming style does not change anything: all of them are Label controls, the same as the
    ''' lbl-prefixed ones.
    ''' </summary>
    Public EntryDateTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public TextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public KelaCodeTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public FeeTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public Shape3 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label54 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' This is paired with imgApprovalNo further down. They are separate Picture controls, and
    ''' nothing here links them, so showing one does not hide the other.
    ''' </summary>
    Public imgApprovalYes As DataDynamics.ActiveReports.Picture = Nothing
    Public txtTime4 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Text box 1 of its row family. The other text boxes start at txtText2, interleaved with the
    ''' rate, time and fee boxes of the same row.
    ''' </summary>
    Public txtText1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblName As DataDynamics.ActiveReports.Label = Nothing
    Public Line50 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' txtSumLab and txtSumTotal are the only two sum boxes, and no binding here ties them to the
    ''' row boxes. A printed total is whatever value is written into them, not a figure these fields
    ''' compute.
    ''' </summary>
    Public txtSumLab As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Date boxes are declared as 1 to 7, then 14, then 8 to 13. All fourteen are present, and the
    ''' out-of-order entry for 14 is easy to miss when adding or removing rows.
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
    ''' From here on, rows 1 to 14 are declared row by row as rate, text, time and fee. Rows 1, 3
    ''' and 4 differ because their text or time boxes are declared elsewhere in the list.
    ''' </summary>
    Public txtRate1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtRate14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTime14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtFee14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Line fields are drawing elements only and hold no data. Their numbers do not match the row
    ''' suffixes used by the text boxes.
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
    Public Line16 As DataDynamics.ActiveReports.Line = Nothing
    Public Line98 As DataDynamics.ActiveReports.Line = Nothing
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
    Public Line173 As DataDynamics.ActiveReports.Line = Nothing
    Public Line174 As DataDynamics.ActiveReports.Line = Nothing
    Public Label51 As DataDynamics.ActiveReports.Label = Nothing
    Public Line175 As DataDynamics.ActiveReports.Line = Nothing
    Public Line177 As DataDynamics.ActiveReports.Line = Nothing
    Public Label57 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' txtSumTotal is a text box like the row boxes, so it holds a string. Any arithmetic behind
    ''' its value is done before the value is assigned.
    ''' </summary>
    Public txtSumTotal As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line179 As DataDynamics.ActiveReports.Line = Nothing
    Public Line180 As DataDynamics.ActiveReports.Line = Nothing
    Public Line181 As DataDynamics.ActiveReports.Line = Nothing
    Public Label62 As DataDynamics.ActiveReports.Label = Nothing
    Public Label63 As DataDynamics.ActiveReports.Label = Nothing
    Public Label70 As DataDynamics.ActiveReports.Label = Nothing
    Public Line166 As DataDynamics.ActiveReports.Line = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public Line158 As DataDynamics.ActiveReports.Line = Nothing
    Public Line66 As DataDynamics.ActiveReports.Line = Nothing
    Public Line185 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' lblDate and lblDatePas, further down, are two separate labels. Filling one leaves the
    ''' other's text as it was.
    ''' </summary>
    Public lblDate As DataDynamics.ActiveReports.Label = Nothing
    Public Label72 As DataDynamics.ActiveReports.Label = Nothing
    Public Label76 As DataDynamics.ActiveReports.Label = Nothing
    Public Label77 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape9 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' This is the counterpart of imgApprovalYes. Because the two pictures are independent, making
    ''' them mutually exclusive depends entirely on the code that shows or hides them.
    ''' </summary>
    Public imgApprovalNo As DataDynamics.ActiveReports.Picture = Nothing
    Public Label78 As DataDynamics.ActiveReports.Label = Nothing
    Public Label79 As DataDynamics.ActiveReports.Label = Nothing
    Public Line195 As DataDynamics.ActiveReports.Line = Nothing
    Public Line196 As DataDynamics.ActiveReports.Line = Nothing
    Public Line197 As DataDynamics.ActiveReports.Line = Nothing
    Public Line198 As DataDynamics.ActiveReports.Line = Nothing
    Public Line199 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' A second set of six date labels, in the same 2 and 1 suffix pattern as the approval date
    ''' labels. It is filled separately from those, so one date can be printed without the other.
    ''' </summary>
    Public lblAdditionalApprovalYear2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAdditionalApprovalYear1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAdditionalApprovalMonth2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAdditionalApprovalMonth1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAdditionalApprovalDay2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAdditionalApprovalDay1 As DataDynamics.ActiveReports.Label = Nothing
    Public Line204 As DataDynamics.ActiveReports.Line = Nothing
    Public Line205 As DataDynamics.ActiveReports.Line = Nothing
    Public Line206 As DataDynamics.ActiveReports.Line = Nothing
    Public Line207 As DataDynamics.ActiveReports.Line = Nothing
    Public Line208 As DataDynamics.ActiveReports.Line = Nothing
    Public Line37 As DataDynamics.ActiveReports.Line = Nothing
    Public Label87 As DataDynamics.ActiveReports.Label = Nothing
    Public Line35 As DataDynamics.ActiveReports.Line = Nothing
    Public Line210 As DataDynamics.ActiveReports.Line = Nothing
    Public Label89 As DataDynamics.ActiveReports.Label = Nothing
    Public Line178 As DataDynamics.ActiveReports.Line = Nothing
    Public Label90 As DataDynamics.ActiveReports.Label = Nothing
    Public Line211 As DataDynamics.ActiveReports.Line = Nothing
    Public Line212 As DataDynamics.ActiveReports.Line = Nothing
    Public Line213 As DataDynamics.ActiveReports.Line = Nothing
    Public Line13 As DataDynamics.ActiveReports.Line = Nothing
    Public Line171 As DataDynamics.ActiveReports.Line = Nothing
    Public Line214 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape12 As DataDynamics.ActiveReports.Shape = Nothing
    Public Line183 As DataDynamics.ActiveReports.Line = Nothing
    Public Line67 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape13 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' Three separate pictures cover the no-assistant, one-assistant and additional-assistant
    ''' choices. Nothing here makes them exclusive; that depends only on whatever sets their
    ''' visibility.
    ''' </summary>
    Public imgNoAssistant As DataDynamics.ActiveReports.Picture = Nothing
    Public Shape14 As DataDynamics.ActiveReports.Shape = Nothing
    Public imgOneAssistant As DataDynamics.ActiveReports.Picture = Nothing
    Public Shape15 As DataDynamics.ActiveReports.Shape = Nothing
    Public imgAdditionalAssistant As DataDynamics.ActiveReports.Picture = Nothing
    Public Label113 As DataDynamics.ActiveReports.Label = Nothing
    Public Line242 As DataDynamics.ActiveReports.Line = Nothing
    Public Line182 As DataDynamics.ActiveReports.Line = Nothing
    Public Label114 As DataDynamics.ActiveReports.Label = Nothing
    Public Label115 As DataDynamics.ActiveReports.Label = Nothing
    Public Label116 As DataDynamics.ActiveReports.Label = Nothing
    Public Line15 As DataDynamics.ActiveReports.Line = Nothing
    Public Line243 As DataDynamics.ActiveReports.Line = Nothing
    Public Line244 As DataDynamics.ActiveReports.Line = Nothing
    Public Line246 As DataDynamics.ActiveReports.Line = Nothing
    Public Line245 As DataDynamics.ActiveReports.Line = Nothing
    Public Line12 As DataDynamics.ActiveReports.Line = Nothing
    Public Label122 As DataDynamics.ActiveReports.Label = Nothing
    Public Label123 As DataDynamics.ActiveReports.Label = Nothing
    Public Label124 As DataDynamics.ActiveReports.Label = Nothing
    Public Label125 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' This label is separate from the partial-claim yes and no pictures declared further down.
    ''' Writing a number here does not change those pictures.
    ''' </summary>
    Public lblPartialClaimNumber As DataDynamics.ActiveReports.Label = Nothing
    Public Label127 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Unlike the approval dates, this earlier-invoice date has only year and month label pairs and
    ''' no day labels. Only four pieces of a date can be printed here.
    ''' </summary>
    Public lblPrevInvoiceYear2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevInvoiceYear1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevInvoiceMonth2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPrevInvoiceMonth1 As DataDynamics.ActiveReports.Label = Nothing
    Public Line247 As DataDynamics.ActiveReports.Line = Nothing
    Public Line248 As DataDynamics.ActiveReports.Line = Nothing
    Public Line249 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape23 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape24 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' These six pictures are numbered from 0 to 5, while every row family starts at 1. Code that
    ''' picks one of them by suffix has to use the range 0 to 5.
    ''' </summary>
    Public imgType0 As DataDynamics.ActiveReports.Picture = Nothing
    Public imgType1 As DataDynamics.ActiveReports.Picture = Nothing
    Public imgType2 As DataDynamics.ActiveReports.Picture = Nothing
    Public imgType3 As DataDynamics.ActiveReports.Picture = Nothing
    Public imgType4 As DataDynamics.ActiveReports.Picture = Nothing
    Public imgType5 As DataDynamics.ActiveReports.Picture = Nothing
    ''' <summary>
    ''' Six independent labels, each a separate control, with no grouping between them here. Any one
    ''' of them can be filled or left empty without affecting the others.
    ''' </summary>
    Public lblSMT As DataDynamics.ActiveReports.Label = Nothing
    Public lblOccupationalInjuryYes As DataDynamics.ActiveReports.Label = Nothing
    Public lblParagraph56 As DataDynamics.ActiveReports.Label = Nothing
    Public lblWarPension As DataDynamics.ActiveReports.Label = Nothing
    Public lblImplant As DataDynamics.ActiveReports.Label = Nothing
    Public lblParagraph522 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' This is the yes and no picture pair for the partial-claim choice. As with the approval pair,
    ''' only outside code keeps the two consistent with each other.
    ''' </summary>
    Public imgPartialClaimYes As DataDynamics.ActiveReports.Picture = Nothing
    Public imgPartialClaimNo As DataDynamics.ActiveReports.Picture = Nothing
    Public Line186 As DataDynamics.ActiveReports.Line = Nothing
    Public Label129 As DataDynamics.ActiveReports.Label = Nothing
    Public Label130 As DataDynamics.ActiveReports.Label = Nothing
    Public Label131 As DataDynamics.ActiveReports.Label = Nothing
    Public Label132 As DataDynamics.ActiveReports.Label = Nothing
    Public Label133 As DataDynamics.ActiveReports.Label = Nothing
    Public Label134 As DataDynamics.ActiveReports.Label = Nothing
    Public Label135 As DataDynamics.ActiveReports.Label = Nothing
    Public Label136 As DataDynamics.ActiveReports.Label = Nothing
    Public Label138 As DataDynamics.ActiveReports.Label = Nothing
    Public Label141 As DataDynamics.ActiveReports.Label = Nothing
    Public Line250 As DataDynamics.ActiveReports.Line = Nothing
    Public Line251 As DataDynamics.ActiveReports.Line = Nothing
    Public Line252 As DataDynamics.ActiveReports.Line = Nothing
    Public Line253 As DataDynamics.ActiveReports.Line = Nothing
    Public lblDatePas As DataDynamics.ActiveReports.Label = Nothing
    Public Line254 As DataDynamics.ActiveReports.Line = Nothing
    Public Label143 As DataDynamics.ActiveReports.Label = Nothing
    Public Line255 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' lblID is a label control and a separate member from the ID string field below. Assigning ID
    ''' does not change this label's text by itself.
    ''' </summary>
    Public lblID As DataDynamics.ActiveReports.Label = Nothing
    Public Line170 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' This is the last of the designer controls. Like every field in this region, it stays Nothing
    ''' until something assigns it a control instance.
    ''' </summary>
    Public lblDentistPostOffice As DataDynamics.ActiveReports.Label = Nothing
#End Region

    ''' <summary>
    ''' ID is a public string with no initializer, so it is Nothing on a new report until a caller
    ''' assigns it. Code that reads ID must handle Nothing as well as actual text.
    ''' </summary>
    Public ID As String

    ''' <summary>
    ''' The parameterless constructor lets the report be created with New rptNoTRegning(). It builds
    ''' the base report first and then the layout.
    ''' </summary>
    Public Sub New()
        ' In VB, field initializers run right after MyBase.New. Any control a base constructor
        ' stored in these fields would therefore be reset to Nothing, which is why the fields can
        ' be relied on only once InitializeComponent, called after both steps, has run.
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
