' Declares the members of a report class derived from ActiveReports' ActiveReport. These are the
' section, shape, line, label, picture, text box and barcode controls that form its layout, the
' ADODB recordsets and public flags that outside code can assign directly, and private numeric,
' flag and string fields. The constructor runs the ActiveReport base constructor first and then
' InitializeComponent. Every control field stays Nothing until something assigns it, and in this
' constructor that can first happen inside InitializeComponent. The Imports above apply only to
' this file, so other parts of the partial class need their own, and System.Math lets members such
' as Round or Abs be called unqualified here.
#Region "Imports"

Imports System.Data.SqlClient
Imports OPUS.UI
Imports OPUS.BusinessLogic
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports
Imports System.Math

#End Region

Partial Public Class rptFiKelaSV126_1015

  Inherits DataDynamics.ActiveReports.ActiveReport

#Region "Fields"

  ''' <summary>
  ''' Declared WithEvents so that methods of this class can attach to the section's events through
  ''' Handles clauses. Assigning a new section to the field moves those handlers to it, and while
  ''' the field is Nothing no handler fires.
  ''' </summary>
  Public WithEvents Detail As DataDynamics.ActiveReports.Detail
  Public Shape2 As DataDynamics.ActiveReports.Shape

  Public Shape6 As DataDynamics.ActiveReports.Shape
  Public Line49 As DataDynamics.ActiveReports.Line
  Public Line47 As DataDynamics.ActiveReports.Line
  Public Line152 As DataDynamics.ActiveReports.Line
  Public Shape10 As DataDynamics.ActiveReports.Shape
  Public Shape11 As DataDynamics.ActiveReports.Shape
  Public Shape9 As DataDynamics.ActiveReports.Shape
  ''' <summary>
  ''' Spelled with a lowercase "s", unlike the other US fields. Visual Basic identifiers are
  ''' case-insensitive, so code that writes txtTextUS1 still refers to this field.
  ''' </summary>
  Public txtTextUs1 As DataDynamics.ActiveReports.TextBox
  Public imgFrontveteran As DataDynamics.ActiveReports.Picture
  Public Line54 As DataDynamics.ActiveReports.Line
  Public Line15 As DataDynamics.ActiveReports.Line
  Public imgTreatment3 As DataDynamics.ActiveReports.Picture
  Public Shape3 As DataDynamics.ActiveReports.Shape
  ''' <summary>
  ''' Declared apart from the numbered row block further down. Counting this line, each of
  ''' txtMeasure1 through txtMeasure16 is declared exactly once, and the same holds for txtText1 on
  ''' the next line.
  ''' </summary>
  Public txtMeasure4 As DataDynamics.ActiveReports.TextBox
  Public txtText1 As DataDynamics.ActiveReports.TextBox
  Public lblNamePat As DataDynamics.ActiveReports.Label
  Public Label24 As DataDynamics.ActiveReports.Label
  Public txtName As DataDynamics.ActiveReports.Label
  Public DayOfBirthTextLabel As DataDynamics.ActiveReports.Label
  ''' <summary>
  ''' lblTreatment1 and lblTreatment2 have no imgTreatment1 or imgTreatment2 beside them; the only
  ''' treatment picture fields declared are imgTreatment3 and imgTreatment4.
  ''' </summary>
  Public lblTreatment1 As DataDynamics.ActiveReports.Label
  Public FrontveteranTextLabel As DataDynamics.ActiveReports.Label
  Public lblTreatment2 As DataDynamics.ActiveReports.Label
  Public OperationSectionTextLabel As DataDynamics.ActiveReports.Label
  Public EntryDateTextLabel As DataDynamics.ActiveReports.Label
  Public Line11 As DataDynamics.ActiveReports.Line
  Public Line12 As DataDynamics.ActiveReports.Line
  Public SpecialistInitialsLabel As DataDynamics.ActiveReports.Label
  Public OperationTextLabel As DataDynamics.ActiveReports.Label
  Public Line13 As DataDynamics.ActiveReports.Line
  Public KelaCodeTextLabel As DataDynamics.ActiveReports.Label
  Public TeethTitleTextLabel As DataDynamics.ActiveReports.Label
  Public CostTextLabel As DataDynamics.ActiveReports.Label
  Public CompensationTextLabel As DataDynamics.ActiveReports.Label
  Public DeviantTimeTextLabel As DataDynamics.ActiveReports.Label
  Public lblDivergent2 As DataDynamics.ActiveReports.Label
  Public lblDivergent3 As DataDynamics.ActiveReports.Label
  Public ExaminationTextLabel As DataDynamics.ActiveReports.Label
  Public lblItsAbout1 As DataDynamics.ActiveReports.Label
  Public ExaminationDayTitleLabel As DataDynamics.ActiveReports.Label
  Public lblUS As DataDynamics.ActiveReports.Label
  Public ExaminationKelacodeLabel As DataDynamics.ActiveReports.Label
  Public Line50 As DataDynamics.ActiveReports.Line
  Public Line52 As DataDynamics.ActiveReports.Line
  Public Line55 As DataDynamics.ActiveReports.Line
  Public OtherPaymentsLabel As DataDynamics.ActiveReports.Label
  Public OtherPlaceTextLabel As DataDynamics.ActiveReports.Label
  Public SignatureTextLabel As DataDynamics.ActiveReports.Label
  Public LineThick2 As DataDynamics.ActiveReports.Line
  Public DentistSignatureTextLabel As DataDynamics.ActiveReports.Label
  Public Line65 As DataDynamics.ActiveReports.Line
  Public imgTreatment4 As DataDynamics.ActiveReports.Picture
  Public imgDivergent2 As DataDynamics.ActiveReports.Picture
  Public imgDivergent3 As DataDynamics.ActiveReports.Picture
  ''' <summary>
  ''' The pictures imgDivergent1 to imgDivergent3 share their suffixes with the labels
  ''' lblDivergent1, lblDivergent2 and lblDivergent3. lblDivergent1 is declared much further down,
  ''' but declaration order has no effect on which control a name refers to.
  ''' </summary>
  Public imgDivergent1 As DataDynamics.ActiveReports.Picture
  Public imgItsAbout1 As DataDynamics.ActiveReports.Picture
  ''' <summary>
  ''' The US fields come in pairs with suffixes 1 and 2 (date, ordered date, text, measure and
  ''' cost), while the compensation box below is single.
  ''' </summary>
  Public txtDateUS1 As DataDynamics.ActiveReports.TextBox
  Public txtPersNumber As DataDynamics.ActiveReports.TextBox
  Public Line67 As DataDynamics.ActiveReports.Line
  Public LineThick4 As DataDynamics.ActiveReports.Line
  Public LineThick1 As DataDynamics.ActiveReports.Line
  Public LineThick3 As DataDynamics.ActiveReports.Line
  Public TotalCostLabel As DataDynamics.ActiveReports.Label
  Public Signature1Label As DataDynamics.ActiveReports.Label
  Public RefundTotalLabel As DataDynamics.ActiveReports.Label
  Public PatientPartLabel As DataDynamics.ActiveReports.Label
  Public txtDateUS2 As DataDynamics.ActiveReports.TextBox
  Public txtTextUs2 As DataDynamics.ActiveReports.TextBox
  Public txtMeasureUS1 As DataDynamics.ActiveReports.TextBox
  Public txtMeasureUS2 As DataDynamics.ActiveReports.TextBox
  Public txtUSCost1 As DataDynamics.ActiveReports.TextBox
  Public txtUSCost2 As DataDynamics.ActiveReports.TextBox
  ''' <summary>
  ''' Only one compensation box exists for the two US rows, although cost has both txtUSCost1 and
  ''' txtUSCost2.
  ''' </summary>
  Public txtUSCompensation As DataDynamics.ActiveReports.TextBox
  Public txtSumCost As DataDynamics.ActiveReports.TextBox
  Public txtSumCompensation As DataDynamics.ActiveReports.TextBox
  Public txtExcess As DataDynamics.ActiveReports.TextBox
  ''' <summary>
  ''' The date column runs from txtDate1 to txtDate16, with txtDate14 declared between 7 and 8, so
  ''' each of the sixteen suffixes is still present once.
  ''' </summary>
  Public txtDate1 As DataDynamics.ActiveReports.TextBox
  Public txtDate2 As DataDynamics.ActiveReports.TextBox
  Public txtDate3 As DataDynamics.ActiveReports.TextBox
  Public txtDate4 As DataDynamics.ActiveReports.TextBox
  Public txtDate5 As DataDynamics.ActiveReports.TextBox
  Public txtDate6 As DataDynamics.ActiveReports.TextBox
  Public txtDate7 As DataDynamics.ActiveReports.TextBox
  Public txtDate14 As DataDynamics.ActiveReports.TextBox
  Public txtDate8 As DataDynamics.ActiveReports.TextBox
  Public txtDate9 As DataDynamics.ActiveReports.TextBox
  Public txtDate10 As DataDynamics.ActiveReports.TextBox
  Public txtDate11 As DataDynamics.ActiveReports.TextBox
  Public txtDate12 As DataDynamics.ActiveReports.TextBox
  Public txtDate13 As DataDynamics.ActiveReports.TextBox
  Public txtDate15 As DataDynamics.ActiveReports.TextBox
  Public txtDate16 As DataDynamics.ActiveReports.TextBox
  ''' <summary>
  ''' Sixteen numbered rows follow, each with Initial, Teeth, Text, Measure, Price and Compensation
  ''' boxes. Row 1's text box and row 4's measure box are declared above, so this block omits them.
  ''' </summary>
  Public txtInitial1 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth1 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure1 As DataDynamics.ActiveReports.TextBox
  Public txtPrice1 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation1 As DataDynamics.ActiveReports.TextBox
  Public txtInitial2 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth2 As DataDynamics.ActiveReports.TextBox
  Public txtText2 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure2 As DataDynamics.ActiveReports.TextBox
  Public txtPrice2 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation2 As DataDynamics.ActiveReports.TextBox
  Public txtInitial3 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth3 As DataDynamics.ActiveReports.TextBox
  Public txtText3 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure3 As DataDynamics.ActiveReports.TextBox
  Public txtPrice3 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation3 As DataDynamics.ActiveReports.TextBox
  Public txtInitial4 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth4 As DataDynamics.ActiveReports.TextBox
  Public txtText4 As DataDynamics.ActiveReports.TextBox
  Public txtPrice4 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation4 As DataDynamics.ActiveReports.TextBox
  Public txtInitial5 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth5 As DataDynamics.ActiveReports.TextBox
  Public txtText5 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure5 As DataDynamics.ActiveReports.TextBox
  Public txtPrice5 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation5 As DataDynamics.ActiveReports.TextBox
  Public txtInitial6 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth6 As DataDynamics.ActiveReports.TextBox
  Public txtText6 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure6 As DataDynamics.ActiveReports.TextBox
  Public txtPrice6 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation6 As DataDynamics.ActiveReports.TextBox
  Public txtInitial7 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth7 As DataDynamics.ActiveReports.TextBox
  Public txtText7 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure7 As DataDynamics.ActiveReports.TextBox
  Public txtPrice7 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation7 As DataDynamics.ActiveReports.TextBox
  Public txtInitial8 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth8 As DataDynamics.ActiveReports.TextBox
  Public txtText8 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure8 As DataDynamics.ActiveReports.TextBox
  Public txtPrice8 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation8 As DataDynamics.ActiveReports.TextBox
  Public txtInitial9 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth9 As DataDynamics.ActiveReports.TextBox
  Public txtText9 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure9 As DataDynamics.ActiveReports.TextBox
  Public txtPrice9 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation9 As DataDynamics.ActiveReports.TextBox
  Public txtInitial10 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth10 As DataDynamics.ActiveReports.TextBox
  Public txtText10 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure10 As DataDynamics.ActiveReports.TextBox
  Public txtPrice10 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation10 As DataDynamics.ActiveReports.TextBox
  Public txtInitial11 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth11 As DataDynamics.ActiveReports.TextBox
  Public txtText11 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure11 As DataDynamics.ActiveReports.TextBox
  Public txtPrice11 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation11 As DataDynamics.ActiveReports.TextBox
  Public txtInitial12 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth12 As DataDynamics.ActiveReports.TextBox
  Public txtText12 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure12 As DataDynamics.ActiveReports.TextBox
  Public txtPrice12 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation12 As DataDynamics.ActiveReports.TextBox
  Public txtInitial13 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth13 As DataDynamics.ActiveReports.TextBox
  Public txtText13 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure13 As DataDynamics.ActiveReports.TextBox
  Public txtPrice13 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation13 As DataDynamics.ActiveReports.TextBox
  Public txtInitial14 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth14 As DataDynamics.ActiveReports.TextBox
  Public txtText14 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure14 As DataDynamics.ActiveReports.TextBox
  Public txtPrice14 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation14 As DataDynamics.ActiveReports.TextBox
  Public txtInitial15 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth15 As DataDynamics.ActiveReports.TextBox
  Public txtText15 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure15 As DataDynamics.ActiveReports.TextBox
  Public txtPrice15 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation15 As DataDynamics.ActiveReports.TextBox
  Public txtInitial16 As DataDynamics.ActiveReports.TextBox
  Public txtTeeth16 As DataDynamics.ActiveReports.TextBox
  Public txtText16 As DataDynamics.ActiveReports.TextBox
  Public txtMeasure16 As DataDynamics.ActiveReports.TextBox
  Public txtPrice16 As DataDynamics.ActiveReports.TextBox
  Public txtCompensation16 As DataDynamics.ActiveReports.TextBox
  ''' <summary>
  ''' These Line fields and the other Line fields without WithEvents cannot be named in a Handles
  ''' clause; only Line44, Line66 and Line2 below can.
  ''' </summary>
  Public Line80 As DataDynamics.ActiveReports.Line
  Public Line81 As DataDynamics.ActiveReports.Line
  Public Line83 As DataDynamics.ActiveReports.Line
  Public Line84 As DataDynamics.ActiveReports.Line
  Public Line85 As DataDynamics.ActiveReports.Line
  Public Line86 As DataDynamics.ActiveReports.Line
  Public Line87 As DataDynamics.ActiveReports.Line
  Public Line88 As DataDynamics.ActiveReports.Line
  Public Line89 As DataDynamics.ActiveReports.Line
  Public Line90 As DataDynamics.ActiveReports.Line
  Public Line91 As DataDynamics.ActiveReports.Line
  Public Line92 As DataDynamics.ActiveReports.Line
  Public Line93 As DataDynamics.ActiveReports.Line
  Public Line94 As DataDynamics.ActiveReports.Line
  Public Line10 As DataDynamics.ActiveReports.Line
  Public Line16 As DataDynamics.ActiveReports.Line
  Public Line98 As DataDynamics.ActiveReports.Line
  Public Line7 As DataDynamics.ActiveReports.Line
  Public Line14 As DataDynamics.ActiveReports.Line
  Public Line73 As DataDynamics.ActiveReports.Line
  Public Line45 As DataDynamics.ActiveReports.Line
  Public Line48 As DataDynamics.ActiveReports.Line
  Public txtUSOtherPlace As DataDynamics.ActiveReports.TextBox
  Public txtOtherInformation As DataDynamics.ActiveReports.TextBox
  Public Line35 As DataDynamics.ActiveReports.Line
  Public Line8 As DataDynamics.ActiveReports.Line
  Public txtEmployer As DataDynamics.ActiveReports.TextBox
  Public Label15 As DataDynamics.ActiveReports.Label
  Public Label17 As DataDynamics.ActiveReports.Label
  Public lblTitle1 As DataDynamics.ActiveReports.Label
  Public Shape24 As DataDynamics.ActiveReports.Shape
  Public Label20 As DataDynamics.ActiveReports.Label
  Public Label21 As DataDynamics.ActiveReports.Label
  Public LabelPageNumber As DataDynamics.ActiveReports.Label
  Public lblTreatment As DataDynamics.ActiveReports.Label
  Public lblDiagnose As DataDynamics.ActiveReports.Label
  Public lblCompUS As DataDynamics.ActiveReports.Label
  Public Line153 As DataDynamics.ActiveReports.Line
  Public lblOrd As DataDynamics.ActiveReports.Label
  Public txtDateOrdUS1 As DataDynamics.ActiveReports.TextBox
  Public txtDateOrdUS2 As DataDynamics.ActiveReports.TextBox
  Public txtDentist2 As DataDynamics.ActiveReports.TextBox
  Public lblDivergent1 As DataDynamics.ActiveReports.Label
  ''' <summary>
  ''' Three visit rows, each with date, initial, teeth, text, measure, price and compensation boxes,
  ''' kept separate from the sixteen numbered rows above.
  ''' </summary>
  Public txtVisitDate1 As DataDynamics.ActiveReports.TextBox
  Public txtVisitDate2 As DataDynamics.ActiveReports.TextBox
  Public txtVisitDate3 As DataDynamics.ActiveReports.TextBox
  Public txtVisitInitial1 As DataDynamics.ActiveReports.TextBox
  Public txtVisitTeeth1 As DataDynamics.ActiveReports.TextBox
  Public txtVisitText1 As DataDynamics.ActiveReports.TextBox
  Public txtVisitMeasure1 As DataDynamics.ActiveReports.TextBox
  Public txtVisitPrice1 As DataDynamics.ActiveReports.TextBox
  Public txtVisitCompensation1 As DataDynamics.ActiveReports.TextBox
  Public txtVisitInitial2 As DataDynamics.ActiveReports.TextBox
  Public txtVisitTeeth2 As DataDynamics.ActiveReports.TextBox
  Public txtVisitText2 As DataDynamics.ActiveReports.TextBox
  Public txtVisitMeasure2 As DataDynamics.ActiveReports.TextBox
  Public txtVisitPrice2 As DataDynamics.ActiveReports.TextBox
  Public txtVisitCompensation2 As DataDynamics.ActiveReports.TextBox
  Public txtVisitInitial3 As DataDynamics.ActiveReports.TextBox
  Public txtVisitTeeth3 As DataDynamics.ActiveReports.TextBox
  Public txtVisitText3 As DataDynamics.ActiveReports.TextBox
  Public txtVisitMeasure3 As DataDynamics.ActiveReports.TextBox
  Public txtVisitPrice3 As DataDynamics.ActiveReports.TextBox
  Public txtVisitCompensation3 As DataDynamics.ActiveReports.TextBox
  Public Line155 As DataDynamics.ActiveReports.Line
  Public Line156 As DataDynamics.ActiveReports.Line
  Public Line157 As DataDynamics.ActiveReports.Line
  Public Line159 As DataDynamics.ActiveReports.Line
  Public Line160 As DataDynamics.ActiveReports.Line
  Public Line161 As DataDynamics.ActiveReports.Line
  Public Line162 As DataDynamics.ActiveReports.Line
  Public Line163 As DataDynamics.ActiveReports.Line
  ''' <summary>
  ''' Private WithEvents, so these two barcodes are reachable from every part of this partial class
  ''' but not from outside it. Handlers bound through Handles run only while the field holds a
  ''' control.
  ''' </summary>
  Private WithEvents Barcode1 As DataDynamics.ActiveReports.Barcode
  Private WithEvents Barcode2 As DataDynamics.ActiveReports.Barcode
  ''' <summary>
  ''' Unlike the other Line fields, these three are WithEvents, so their events can be handled
  ''' through Handles clauses in this class.
  ''' </summary>
  Public WithEvents Line44 As DataDynamics.ActiveReports.Line
  Public WithEvents Line66 As DataDynamics.ActiveReports.Line
  Public WithEvents Line2 As DataDynamics.ActiveReports.Line

  Public lblCost As DataDynamics.ActiveReports.Label

  ''' <summary>
  ''' Left at the Boolean default of False until code outside or inside the class sets it.
  ''' </summary>
  Public bShowInSwedish As Boolean

  ''' <summary>
  ''' Starts as Nothing rather than as a string instance. The Visual Basic = operator treats Nothing
  ''' as equal to an empty string, but calling an instance method such as Trim on it before
  ''' assignment throws NullReferenceException.
  ''' </summary>
  Public Initials As String

  ''' <summary>
  ''' The three recordsets are public fields and each is Nothing until assigned. Declaring them
  ''' creates no recordset and opens no connection, so any code that reads one must first check that
  ''' it has been set.
  ''' </summary>
  Public rsTreatment As ADODB.Recordset
  Public rsVisit As ADODB.Recordset
  Public rsXRay As ADODB.Recordset
  ''' <summary>
  ''' Dim at class level makes these fields private to the class. The Doubles start at 0 and are
  ''' binary floating point, so sums of decimal amounts can carry tiny errors; for example 0.1 + 0.2
  ''' gives 0.30000000000000004.
  ''' </summary>
  Dim dblTotalCost As Double
  Dim dblCompAmount As Double
  Dim dblTotalComp As Double
  ''' <summary>
  ''' Short holds -32768 to 32767, and with Visual Basic's default integer overflow checks,
  ''' arithmetic beyond that range throws OverflowException. It starts at 0, and secondPage below
  ''' starts at False.
  ''' </summary>
  Dim intNoOfSection2 As Short
  Dim secondPage As Boolean

  ''' <summary>
  ''' Public Short that starts at 0. Because it is a plain field, callers can write any value in
  ''' range with no check on the way in.
  ''' </summary>
  Public intHandleInsurance As Short

  ''' <summary>
  ''' Private strings that start as Nothing; only members of this class can read or change them.
  ''' </summary>
  Private _TelePhoneNumber As String
  Private _DateCity1 As String

  ''' <summary>
  ''' Private reference that stays Nothing until assigned; this declaration creates no Sv127Report
  ''' instance.
  ''' </summary>
  Private reportSV127 As Sv127Report
  ''' <summary>
  ''' DateTime is a value type, so this field starts at DateTime.MinValue rather than Nothing, and
  ''' comparing against DateTime.MinValue distinguishes an unset value.
  ''' </summary>
  Private _CreatedDate As DateTime

#End Region

  ''' <summary>
  ''' MyBase.New must be the first statement of a Visual Basic constructor, so the ActiveReport base
  ''' is fully built before InitializeComponent runs. Any field that InitializeComponent does not
  ''' assign keeps its default of Nothing, 0 or False.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

End Class
