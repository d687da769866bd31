' Declares the state of an ActiveReports report class that inherits its layout, events and
' rendering from the base ActiveReport. The drawing controls (lines, shapes, labels, pictures and
' text boxes) are public fields. Two ADODB recordsets and a few option fields are also public, so
' a caller can set them on an instance. Running totals and flags are private. Most text boxes come
' in numbered series, one field per cell, so a row is reached by naming each of its suffixed
' fields.
Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Public Class rptFiKelaSV3SHS
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Control fields are reference types, so each holds Nothing until something assigns it; any
    ''' member access before that throws NullReferenceException. Because they are Public, code
    ''' outside the class can read or replace any control directly.
    ''' </summary>
    Public Line152 As DataDynamics.ActiveReports.Line
    Public Shape10 As DataDynamics.ActiveReports.Shape
    Public Shape11 As DataDynamics.ActiveReports.Shape
    Public Shape9 As DataDynamics.ActiveReports.Shape
    Public Line54 As DataDynamics.ActiveReports.Line
    Public Line15 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' The order of field declarations has no effect on where a control is drawn, because position
    ''' is a property of the control object. txtMeasure4 and txtText1 sitting apart from their
    ''' series changes nothing.
    ''' </summary>
    Public txtMeasure4 As DataDynamics.ActiveReports.TextBox
    Public txtText1 As DataDynamics.ActiveReports.TextBox
    Public lblMouthHygienist As DataDynamics.ActiveReports.Label
    Public lblOperationSection As DataDynamics.ActiveReports.Label
    Public lblEntryDate As DataDynamics.ActiveReports.Label
    Public lblOperation As DataDynamics.ActiveReports.Label
    Public Line13 As DataDynamics.ActiveReports.Line
    Public lblKelaCode As DataDynamics.ActiveReports.Label
    Public lblTeethTitle As DataDynamics.ActiveReports.Label
    Public lblCost As DataDynamics.ActiveReports.Label
    Public lblDeviantTime As DataDynamics.ActiveReports.Label
    Public lblDivergent2 As DataDynamics.ActiveReports.Label
    Public lblDivergent3 As DataDynamics.ActiveReports.Label
    Public Line50 As DataDynamics.ActiveReports.Line
    Public Line52 As DataDynamics.ActiveReports.Line
    Public Line55 As DataDynamics.ActiveReports.Line
    Public lblOtherInfo As DataDynamics.ActiveReports.Label
    Public lblSignature As DataDynamics.ActiveReports.Label
    Public lblDentistSignature As DataDynamics.ActiveReports.Label
    Public Line65 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' These Picture fields are typed separately from the Label fields of the same suffix. Nothing
    ''' in the declarations links imgDivergentN to lblDivergentN; only code that uses both ties them
    ''' together.
    ''' </summary>
    Public imgDivergent2 As DataDynamics.ActiveReports.Picture
    Public imgDivergent3 As DataDynamics.ActiveReports.Picture
    Public imgDivergent1 As DataDynamics.ActiveReports.Picture
    Public Line67 As DataDynamics.ActiveReports.Line
    Public lblSignature1 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The date, teeth, text, measure and price boxes form rows by suffix, numbered up to 15. They
    ''' are separate fields, not an array, so code that fills row n must name each field with suffix
    ''' n. Adding a row means declaring new fields and handling them explicitly.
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
    Public txtTeeth1 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure1 As DataDynamics.ActiveReports.TextBox
    Public txtPrice1 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth2 As DataDynamics.ActiveReports.TextBox
    Public txtText2 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure2 As DataDynamics.ActiveReports.TextBox
    Public txtPrice2 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth3 As DataDynamics.ActiveReports.TextBox
    Public txtText3 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure3 As DataDynamics.ActiveReports.TextBox
    Public txtPrice3 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth4 As DataDynamics.ActiveReports.TextBox
    Public txtText4 As DataDynamics.ActiveReports.TextBox
    Public txtPrice4 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth5 As DataDynamics.ActiveReports.TextBox
    Public txtText5 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure5 As DataDynamics.ActiveReports.TextBox
    Public txtPrice5 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth6 As DataDynamics.ActiveReports.TextBox
    Public txtText6 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure6 As DataDynamics.ActiveReports.TextBox
    Public txtPrice6 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth7 As DataDynamics.ActiveReports.TextBox
    Public txtText7 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure7 As DataDynamics.ActiveReports.TextBox
    Public txtPrice7 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth8 As DataDynamics.ActiveReports.TextBox
    Public txtText8 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure8 As DataDynamics.ActiveReports.TextBox
    Public txtPrice8 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth9 As DataDynamics.ActiveReports.TextBox
    Public txtText9 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure9 As DataDynamics.ActiveReports.TextBox
    Public txtPrice9 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth10 As DataDynamics.ActiveReports.TextBox
    Public txtText10 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure10 As DataDynamics.ActiveReports.TextBox
    Public txtPrice10 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth11 As DataDynamics.ActiveReports.TextBox
    Public txtText11 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure11 As DataDynamics.ActiveReports.TextBox
    Public txtPrice11 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth12 As DataDynamics.ActiveReports.TextBox
    Public txtText12 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure12 As DataDynamics.ActiveReports.TextBox
    Public txtPrice12 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth13 As DataDynamics.ActiveReports.TextBox
    Public txtText13 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure13 As DataDynamics.ActiveReports.TextBox
    Public txtPrice13 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth14 As DataDynamics.ActiveReports.TextBox
    Public txtText14 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure14 As DataDynamics.ActiveReports.TextBox
    Public txtPrice14 As DataDynamics.ActiveReports.TextBox
    Public txtTeeth15 As DataDynamics.ActiveReports.TextBox
    Public txtText15 As DataDynamics.ActiveReports.TextBox
    Public txtMeasure15 As DataDynamics.ActiveReports.TextBox
    Public Line80 As DataDynamics.ActiveReports.Line
    Public Line81 As DataDynamics.ActiveReports.Line
    Public Line83 As DataDynamics.ActiveReports.Line
    Public Line85 As DataDynamics.ActiveReports.Line
    Public Line86 As DataDynamics.ActiveReports.Line
    Public Line87 As DataDynamics.ActiveReports.Line
    Public Line88 As DataDynamics.ActiveReports.Line
    Public Line89 As DataDynamics.ActiveReports.Line
    Public Line92 As DataDynamics.ActiveReports.Line
    Public Line93 As DataDynamics.ActiveReports.Line
    Public Line10 As DataDynamics.ActiveReports.Line
    Public Line16 As DataDynamics.ActiveReports.Line
    Public Line98 As DataDynamics.ActiveReports.Line
    Public Line14 As DataDynamics.ActiveReports.Line
    Public txtOtherInformation As DataDynamics.ActiveReports.TextBox
    Public Line35 As DataDynamics.ActiveReports.Line
    Public Line8 As DataDynamics.ActiveReports.Line
    Public txtEmployer As DataDynamics.ActiveReports.TextBox
    Public lblKelaAcceptedForm As DataDynamics.ActiveReports.Label
    Public lblTurnPage As DataDynamics.ActiveReports.Label
    Public txtDentist2 As DataDynamics.ActiveReports.TextBox
    Public lblDivergent1 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The visit boxes form a second series with suffixes 1 to 3, with initial and compensation
    ''' cells alongside date, teeth, text, measure and price. It is separate from the 1 to 15 series
    ''' above, so indexes in one say nothing about the other.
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
    Public Line155 As DataDynamics.ActiveReports.Line
    Public Line156 As DataDynamics.ActiveReports.Line
    Public Line157 As DataDynamics.ActiveReports.Line
    Public Line159 As DataDynamics.ActiveReports.Line
    Public Line160 As DataDynamics.ActiveReports.Line
    Public Line161 As DataDynamics.ActiveReports.Line
    Public Line162 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' This is a public Boolean, so it is False on a new instance unless a caller sets it.
    ''' </summary>
    Public bShowInSwedish As Boolean
    ''' <summary>
    ''' This is a public String that is Nothing until assigned. VB's Len returns 0 for Nothing, but
    ''' instance methods such as .Length or .Trim called on it would throw.
    ''' </summary>
    Public Initials As String
    ''' <summary>
    ''' Both recordsets are public and start as Nothing. Code that reads them must check for
    ''' Nothing, and then for EOF, before touching Fields, or the read will throw.
    ''' </summary>
    Public rsTreatment As ADODB.Recordset
    Public rsVisit As ADODB.Recordset
    ''' <summary>
    ''' Dim at class level makes these fields Private. The three Doubles start at 0.0 on each new
    ''' instance of the report. A running total kept here carries over for as long as the same
    ''' instance is reused, unless code sets it back to zero.
    ''' </summary>
    Dim dblTotalCost As Double
    Dim dblCompAmount As Double
    Dim dblTotalComp As Double
    ''' <summary>
    ''' A Short holds -32768 to 32767. With VB's default integer overflow checking, adding past that
    ''' range throws OverflowException instead of wrapping.
    ''' </summary>
    Dim intNoOfSection2 As Short

    ''' <summary>
    ''' This is a private Boolean, False on a new instance.
    ''' </summary>
    Dim secondPage As Boolean
    ''' <summary>
    ''' Unlike the Dim fields above it, this Short is Public, so callers can set it; it is 0 until
    ''' they do.
    ''' </summary>
    Public intHandleInsurance As Short

End Class
