Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptNoTRegning07
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Every control field is declared WithEvents, and most are Public. If a caller assigns a
    ''' different object to one of them, any Handles clause bound to that field follows the new
    ''' object and stops receiving events from the old one. Until a field is assigned it is Nothing,
    ''' and member access on it throws NullReferenceException.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    ''' <summary>
    ''' lblPrevDentistName and lblPrevCounty are Public, so any assembly can write to them.
    ''' Detail_Format reads neither one, so their text never appears in the bookmark that handler
    ''' builds. Only lblName, txtSumTotal and ID go into it.
    ''' </summary>
    Public WithEvents lblPrevDentistName As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblPrevCounty As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Label91, Label128 and Label75 have only numeric suffixes, and those numbers give no position
    ''' or order. Identify each label by what it is set to, not by its suffix. Do not assume Label91
    ''' belongs with Label90 or Label92.
    ''' </summary>
    Public WithEvents Label91 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label128 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label75 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The shape suffixes run from 25 to 30, then 22 and 21. A shape's place in this list tells
    ''' nothing about which shape it is, so always work with a shape by its full name.
    ''' </summary>
    Public WithEvents Shape25 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Shape26 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Shape27 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Shape28 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Shape29 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Shape30 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Shape22 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Shape21 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' The treatment grid has fourteen rows. Row N is made of nine boxes sharing the suffix N:
    ''' date, tooth, text, count, minutes, time, rate, fee and price, so 14 × 9 = 126 fields. Each
    ''' of those nine columns has every suffix from 1 to 14, and a fifteenth row would need nine new
    ''' fields.
    ''' </summary>
    Public WithEvents txtTooth1 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtTooth1 to txtTooth14 are the tooth column of the grid, declared in suffix order. These
    ''' are separate fields, not an array. Code that fills row N must name txtToothN directly, and a
    ''' loop over rows has to pick each field by name.
    ''' </summary>
    Public WithEvents txtTooth2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTooth3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTooth4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTooth5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTooth6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTooth7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTooth8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTooth9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTooth10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTooth11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTooth12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTooth13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTooth14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Label121 sits between the tooth and price columns but has no row suffix, so it belongs to
    ''' neither column. rptNoTRefusjon201 also declares a Label121. The two are fields of different
    ''' classes, and setting one never changes the other.
    ''' </summary>
    Public WithEvents Label121 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' txtPrice1 to txtPrice14 are the price column, one field per row, declared in suffix order
    ''' from 1 to 14.
    ''' </summary>
    Public WithEvents txtPrice1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtPrice14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtCount1 to txtCount14 are the count column. Like every grid box, each one starts as
    ''' Nothing. Setting txtCount7.Text before that field holds a TextBox throws
    ''' NullReferenceException; the assignment is not silently ignored.
    ''' </summary>
    Public WithEvents txtCount1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtCount14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Declaration order here does not follow row number. Minutes 3 and 4 come before 1 and 2, and
    ''' date 14 sits between dates 7 and 8 further down. Find a row's box by its numeric suffix,
    ''' never by its place in this list.
    ''' </summary>
    Public WithEvents txtMinutes3 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' In the minutes column only rows 3 and 4 are declared ahead of their turn. From txtMinutes5
    ''' onward the suffixes run from 5 to 14 in order.
    ''' </summary>
    Public WithEvents txtMinutes4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtMinutes1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtMinutes2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtMinutes5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtMinutes6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtMinutes7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtMinutes8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtMinutes9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtMinutes10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtMinutes11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtMinutes12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtMinutes13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtMinutes14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtTime3 is declared here, far from the other time boxes. The time column is spread over
    ''' three places: txtTime3 here, txtTime4 just after imgApprovalYes, and txtTime1, txtTime2 and
    ''' txtTime5 to txtTime14 inside the per-row groups further down. Search by full name when
    ''' changing one row's time.
    ''' </summary>
    Public WithEvents txtTime3 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Label118, Label119, Label120 and Label117 are declared out of numeric order, with 117 last.
    ''' The suffixes are only names and imply no sequence.
    ''' </summary>
    Public WithEvents Label118 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label119 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label120 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label117 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Shape19 and Shape20 are Public and WithEvents like every shape here. If code in another
    ''' assembly reassigns one, any Handles clause bound to that field moves to the new object.
    ''' </summary>
    Public WithEvents Shape19 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Shape20 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' The approval date is split over six labels, two each for year, month and day, with suffix 2
    ''' declared before suffix 1. Filling only some of them prints an incomplete date.
    ''' </summary>
    Public WithEvents lblApprovalYear2 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblApprovalYear1 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblApprovalMonth2 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblApprovalMonth1 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblApprovalDay2 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblApprovalDay1 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Label74 and the shapes and labels after it come right after the approval-date labels but are
    ''' not part of that six-label set. Only the lblApproval fields make up the date.
    ''' </summary>
    Public WithEvents Label74 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Shape8 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Shape7 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Label71 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label31 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label29 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label48 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblDentistTel, lblCounty and lblSSN are independent labels. Detail_Format reads none of
    ''' them, so their contents never reach the bookmark text.
    ''' </summary>
    Public WithEvents lblDentistTel As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblCounty As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblSSN As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' These four labels drop the lbl prefix and end in Label instead. Otherwise they follow the
    ''' same rules as the rest: Public, WithEvents and starting as Nothing. Keep their names as they
    ''' are, because code in other assemblies may refer to them.
    ''' </summary>
    Public WithEvents EntryDateTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents TextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents KelaCodeTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents FeeTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Shape3 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Label54 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' This is one of three approval pictures, together with imgApprovalNo and
    ''' imgApprovalNotRelevant. They are independent objects with separate visibility, so showing
    ''' one does not hide the others.
    ''' </summary>
    Public WithEvents imgApprovalYes As DataDynamics.ActiveReports.Picture = Nothing
    ''' <summary>
    ''' txtTime4 is the second of the two time boxes declared outside their row groups. Its partner
    ''' is txtTime3, further up.
    ''' </summary>
    Public WithEvents txtTime4 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtText1 is the first box of the text column. txtText2 to txtText14 are declared inside the
    ''' per-row groups below, each next to its row's rate, time and fee boxes.
    ''' </summary>
    Public WithEvents txtText1 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Detail_Format reads lblName whenever ID is not empty, and its Text becomes the part of the
    ''' bookmark before " , kr ". With Detail.Tag "T", lblName.Text "X", txtSumTotal.Text "250" and
    ''' ID "9", the bookmark reads "T\X , kr 250 - ID 9". If lblName is still Nothing at that point,
    ''' reading .Text throws.
    ''' </summary>
    Public WithEvents lblName As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line50 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' txtSumLab is not part of the bookmark. Detail_Format reads txtSumTotal only, so changing
    ''' what this box shows leaves bookmark text unchanged.
    ''' </summary>
    Public WithEvents txtSumLab As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtDate1 to txtDate14 are the date column. Row N's date is always txtDateN, even though
    ''' txtDate14 is declared between txtDate7 and txtDate8.
    ''' </summary>
    Public WithEvents txtDate1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtDate13 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' From here each row is declared as a group of rate, text, time and fee boxes, but the early
    ''' groups are not complete. Row 1 has no text box here because txtText1 is declared above. Rows
    ''' 3 and 4 have no time box here because txtTime3 and txtTime4 are declared earlier.
    ''' </summary>
    Public WithEvents txtRate1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTime1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtRate2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTime2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtRate3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtRate4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee4 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' From row 5 to row 14 every group is complete, always in the order rate, text, time, fee.
    ''' </summary>
    Public WithEvents txtRate5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTime5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtRate6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTime6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtRate7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTime7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtRate8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTime8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtRate9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTime9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtRate10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTime10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtRate11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTime11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtRate12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTime12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtRate13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTime13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtFee13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtRate14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtText14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents txtTime14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' txtFee14 is the last grid box. Every control declared after it lies outside the fourteen-row
    ''' grid.
    ''' </summary>
    Public WithEvents txtFee14 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The Line fields from Line80 to Line92 skip Line82. Code that builds a name such as "Line"
    ''' &amp; n for each n from 80 to 92 would find no field for 82.
    ''' </summary>
    Public WithEvents Line80 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line81 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line83 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line84 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line85 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line86 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line87 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line88 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line89 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line90 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line91 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line92 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Line10, Line16 and Line98 break the numeric run of the lines around them. As with all
    ''' control suffixes here, the numbers are only names.
    ''' </summary>
    Public WithEvents Line10 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line16 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line98 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Label17 to Label32 and the lines between them are only reachable by name. No shown handler
    ''' reads any of them, so their text has no effect on bookmarks.
    ''' </summary>
    Public WithEvents Label17 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line145 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Label19 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label20 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label23 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line155 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line156 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Label28 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label32 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblAddress, lblDentistName and lblDentistAddress are separate Public labels, and
    ''' Detail_Format uses none of them. Filling the dentist labels does not touch
    ''' lblPrevDentistName, declared at the top.
    ''' </summary>
    Public WithEvents lblAddress As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label34 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblDentistName As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line163 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents lblDentistAddress As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line168 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line169 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Label47 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label49 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line173 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line174 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Label51 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line175 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line177 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Label57 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' txtSumTotal is the second control that Detail_Format reads. Its Text goes after " , kr " in
    ''' the bookmark exactly as displayed, with no reformatting, so the box's number format is also
    ''' the bookmark's format. Like lblName, it must not be Nothing when a detail with a non-empty
    ''' ID is formatted.
    ''' </summary>
    Public WithEvents txtSumTotal As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents Line179 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line180 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line181 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Label62 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label63 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label70 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line166 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line158 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line66 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line185 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' lblDate is a single label, not split into year, month and day pairs like the approval and
    ''' earlier-invoice dates.
    ''' </summary>
    Public WithEvents lblDate As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label72 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label76 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label77 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Shape9 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' imgApprovalNo is declared here, far from imgApprovalYes and imgApprovalNotRelevant. A change
    ''' to the approval pictures must therefore be made at three separate places in this list.
    ''' </summary>
    Public WithEvents imgApprovalNo As DataDynamics.ActiveReports.Picture = Nothing
    Public WithEvents Label78 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label79 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Line195 to Line199 and Line204 to Line208 are two runs of five lines each, placed around the
    ''' additional-approval labels. The labels do not depend on them.
    ''' </summary>
    Public WithEvents Line195 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line196 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line197 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line198 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line199 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' This uses the same six-label layout as the approval date above, again with suffix 2 declared
    ''' first.
    ''' </summary>
    Public WithEvents lblAdditionalApprovalYear2 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The additional-approval labels repeat the approval-date pattern but are separate fields.
    ''' Setting lblApprovalYear1 does not fill lblAdditionalApprovalYear1, so each of the twelve
    ''' date labels must be set on its own.
    ''' </summary>
    Public WithEvents lblAdditionalApprovalYear1 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblAdditionalApprovalMonth2 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblAdditionalApprovalMonth1 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblAdditionalApprovalDay2 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblAdditionalApprovalDay1 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line204 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line205 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line206 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line207 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line208 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line37 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Label87 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line35 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line210 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Label89 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line178 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Label90 and Label113 further down share their names with fields in rptNoTRefusjon201. They
    ''' are separate controls in a separate report class, so editing one has no effect on the other.
    ''' </summary>
    Public WithEvents Label90 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line211 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line212 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line213 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line13 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line171 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line214 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Shape12 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Line183 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line67 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Shape13 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' The three assistant pictures for none, one and additional are also separate objects, and
    ''' each one's visibility is set on its own.
    ''' </summary>
    Public WithEvents imgNoAssistant As DataDynamics.ActiveReports.Picture = Nothing
    ''' <summary>
    ''' Shape14 and Shape15 sit between the assistant pictures but are ordinary shapes, not part of
    ''' that three-picture set.
    ''' </summary>
    Public WithEvents Shape14 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents imgOneAssistant As DataDynamics.ActiveReports.Picture = Nothing
    Public WithEvents Shape15 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents imgAdditionalAssistant As DataDynamics.ActiveReports.Picture = Nothing
    Public WithEvents Label113 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line242 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line182 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Label114 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label115 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label116 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line15 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line243 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line244 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line246 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line245 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line12 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Label122 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label123 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label124 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label125 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblPartialClaimNumber As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label127 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Unlike the two approval dates, the earlier-invoice date has only year and month pairs and no
    ''' day pair.
    ''' </summary>
    Public WithEvents lblPrevInvoiceYear2 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' As with the other split dates, suffix 2 comes before suffix 1 for both the year pair and the
    ''' month pair, making four labels in all.
    ''' </summary>
    Public WithEvents lblPrevInvoiceYear1 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblPrevInvoiceMonth2 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblPrevInvoiceMonth1 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line247 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line248 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line249 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Shape23 and Shape24 sit between the earlier-invoice labels and the type pictures and belong
    ''' to neither group.
    ''' </summary>
    Public WithEvents Shape23 As DataDynamics.ActiveReports.Shape = Nothing
    Public WithEvents Shape24 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' The type pictures are numbered from 0 to 5, six in all, unlike the treatment-row boxes,
    ''' which start at 1.
    ''' </summary>
    Public WithEvents imgType0 As DataDynamics.ActiveReports.Picture = Nothing
    Public WithEvents imgType1 As DataDynamics.ActiveReports.Picture = Nothing
    Public WithEvents imgType2 As DataDynamics.ActiveReports.Picture = Nothing
    Public WithEvents imgType3 As DataDynamics.ActiveReports.Picture = Nothing
    Public WithEvents imgType4 As DataDynamics.ActiveReports.Picture = Nothing
    Public WithEvents imgType5 As DataDynamics.ActiveReports.Picture = Nothing
    ''' <summary>
    ''' lblSMT and the five labels after it are Labels, not Pictures. They show text, unlike the
    ''' approval, assistant, type and partial-claim flags, which are Pictures.
    ''' </summary>
    Public WithEvents lblSMT As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblOccupationalInjuryYes As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblParagraph56 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblWarPension As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblImplant As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblParagraph522 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Partial-claim yes and partial-claim no are two separate pictures, and neither is tied to
    ''' lblPartialClaimNumber.
    ''' </summary>
    Public WithEvents imgPartialClaimYes As DataDynamics.ActiveReports.Picture = Nothing
    Public WithEvents imgPartialClaimNo As DataDynamics.ActiveReports.Picture = Nothing
    Public WithEvents Line186 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' The label suffixes here run from 129 to 136, then 138 and 141. The gaps mean nothing, so do
    ''' not infer a link between any two labels from their numbers.
    ''' </summary>
    Public WithEvents Label129 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label130 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label131 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label132 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label133 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label134 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label135 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label136 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label138 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label141 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line250 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line251 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line252 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Line253 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' lblDatePas is another single date label, separate from lblDate. Detail_Format reads neither
    ''' of them.
    ''' </summary>
    Public WithEvents lblDatePas As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line254 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Label143 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line255 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' lblID is a label and has no link to the ID string field near the end of the class.
    ''' Detail_Format builds the bookmark from the ID field, not from lblID.Text, so putting an ID
    ''' only in this label adds no bookmark.
    ''' </summary>
    Public WithEvents lblID As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line170 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Unlike the fields above, this one and the next four have no "= Nothing" initializer. A
    ''' reference-type field defaults to Nothing anyway, so both forms start out identical.
    ''' </summary>
    Public WithEvents imgApprovalNotRelevant As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' These four are Friend, not Public, so unlike the controls around them they cannot be reached
    ''' from another assembly.
    ''' </summary>
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' rptNoTRefusjon201 declares fields with the same names Shape1, Label1 and Label2, but they
    ''' belong to a different class. Changing these does not affect that report.
    ''' </summary>
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label2 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' lblDentistPostOffice is Public again and has an explicit Nothing initializer. It is declared
    ''' apart from lblDentistName and lblDentistAddress higher up.
    ''' </summary>
    Public WithEvents lblDentistPostOffice As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' This is a plain field, not a property, so assigning it raises no event and runs no check. It
    ''' starts as Nothing, and a read before any assignment gets Nothing rather than an empty
    ''' string.
    ''' </summary>
    Public ID As String

    ''' <summary>
    ''' Field initializers, such as the "= Nothing" on most controls, run after MyBase.New returns
    ''' and before InitializeComponent. So each initialized control field is Nothing when
    ''' InitializeComponent starts. ID has no initializer and is still Nothing when construction
    ''' ends, so Detail_Format adds no bookmark until a caller assigns ID a non-empty string.
    ''' </summary>
    Public Sub New()
        ' VB requires a call to MyBase.New to be the first statement of a constructor, so nothing
        ' may move above it. InitializeComponent therefore runs against a fully constructed base
        ' report.
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
End Namespace
