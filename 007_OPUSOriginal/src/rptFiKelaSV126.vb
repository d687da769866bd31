' Declares a report class built on the ActiveReports ActiveReport base that holds public
' references to its layout controls and a few state fields. Most controls are Line and Shape
' elements that draw the form's frame, along with a few Picture elements. TextBox fields fall into
' seven families numbered 1 to 16 (date, initial, teeth, text, measure, price, compensation), plus
' single fields such as name, address, birth date and employer. Three ADODB recordsets, a language
' flag, an initials string and an insurance value are public, so they can be set from outside,
' while the running totals, a section counter and a page flag are private. No field has an
' initializer, so every value starts at its type's default until code assigns it.
Partial Public Class rptFiKelaSV126
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Shape, Line and Picture fields are graphic elements with no data of their own, so changing
    ''' them affects only appearance; renaming any of them also requires renaming every reference to
    ''' it, because the references are by field name.
    ''' </summary>
    Public Shape2 As DataDynamics.ActiveReports.Shape
    Public Shape6 As DataDynamics.ActiveReports.Shape
    Public Line49 As DataDynamics.ActiveReports.Line
    Public Line47 As DataDynamics.ActiveReports.Line
    Public Line152 As DataDynamics.ActiveReports.Line
    Public Shape10 As DataDynamics.ActiveReports.Shape
    Public Shape11 As DataDynamics.ActiveReports.Shape
    Public Shape9 As DataDynamics.ActiveReports.Shape
    Public imgFrontveteran As DataDynamics.ActiveReports.Picture
    Public Line54 As DataDynamics.ActiveReports.Line
    Public Line15 As DataDynamics.ActiveReports.Line
    Public imgTreatment3 As DataDynamics.ActiveReports.Picture
    Public Shape3 As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' txtMeasure4 is declared here, apart from the rest of its family, and txtText1 just below is
    ''' too; declaration order has no effect because no field has an initializer, so both still
    ''' belong to the numbered sets that follow.
    ''' </summary>
    Public txtMeasure4 As DataDynamics.ActiveReports.TextBox
    Public txtText1 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Unlike the neighbouring fields, txtName is a Label rather than a TextBox, so any code that
    ''' treats the txt fields uniformly as TextBox must handle this one separately.
    ''' </summary>
    Public txtName As DataDynamics.ActiveReports.Label
    Public Line11 As DataDynamics.ActiveReports.Line
    Public Line12 As DataDynamics.ActiveReports.Line
    Public Line13 As DataDynamics.ActiveReports.Line
    Public Line50 As DataDynamics.ActiveReports.Line
    Public Line52 As DataDynamics.ActiveReports.Line
    Public Line55 As DataDynamics.ActiveReports.Line
    Public LineThick2 As DataDynamics.ActiveReports.Line
    Public Line65 As DataDynamics.ActiveReports.Line
    Public imgTreatment4 As DataDynamics.ActiveReports.Picture
    Public txtPersNumber As DataDynamics.ActiveReports.TextBox
    Public Line67 As DataDynamics.ActiveReports.Line
    Public LineThick4 As DataDynamics.ActiveReports.Line
    Public LineThick1 As DataDynamics.ActiveReports.Line
    Public LineThick3 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' The sixteen date fields are declared out of order, with txtDate14 between 7 and 8, so they
    ''' should be located by their suffix, not their position in this list.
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
    ''' Each index n from 1 to 16 has one field in each family: Initial, Teeth, Text, Measure, Price
    ''' and Compensation, along with txtDate n. For example, set 4 is txtDate4, txtInitial4,
    ''' txtTeeth4, txtText4, txtMeasure4 (declared near the top), txtPrice4 and txtCompensation4, so
    ''' code that fills set n by name must reach all seven.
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
    ''' These Line fields are further drawing elements, like those above; none holds data, and their
    ''' numbers have gaps (82, 95–97 and others do not appear), so the numbers do not index
    ''' anything.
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
    Public Line35 As DataDynamics.ActiveReports.Line
    Public Line8 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' The fields from txtEmployer through txtCity are single text fields, not numbered sets, so
    ''' each one is filled individually rather than by index.
    ''' </summary>
    Public txtEmployer As DataDynamics.ActiveReports.TextBox
    Public Shape19 As DataDynamics.ActiveReports.Shape
    Public Shape18 As DataDynamics.ActiveReports.Shape
    Public txtPatName As DataDynamics.ActiveReports.TextBox
    Public txtBirthDate As DataDynamics.ActiveReports.TextBox
    Public txtMunicipality As DataDynamics.ActiveReports.TextBox
    Public txtAddress As DataDynamics.ActiveReports.TextBox
    Public txtTel As DataDynamics.ActiveReports.TextBox
    Public txtZipCode As DataDynamics.ActiveReports.TextBox
    Public txtCity As DataDynamics.ActiveReports.TextBox
    Public Line119 As DataDynamics.ActiveReports.Line
    Public Line120 As DataDynamics.ActiveReports.Line
    Public Line125 As DataDynamics.ActiveReports.Line
    Public Line126 As DataDynamics.ActiveReports.Line
    Public Line127 As DataDynamics.ActiveReports.Line
    Public Line128 As DataDynamics.ActiveReports.Line
    Public Line129 As DataDynamics.ActiveReports.Line
    Public Line131 As DataDynamics.ActiveReports.Line
    Public Line132 As DataDynamics.ActiveReports.Line
    Public Line133 As DataDynamics.ActiveReports.Line
    Public Line134 As DataDynamics.ActiveReports.Line
    Public Line135 As DataDynamics.ActiveReports.Line
    Public Line137 As DataDynamics.ActiveReports.Line
    Public Line138 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Shape24 and the Lines around it are further drawing elements mixed in with the two text
    ''' fields txtDentist2 and txtDateCity1.
    ''' </summary>
    Public Shape24 As DataDynamics.ActiveReports.Shape
    Public Line147 As DataDynamics.ActiveReports.Line
    Public Line153 As DataDynamics.ActiveReports.Line
    Public txtDentist2 As DataDynamics.ActiveReports.TextBox
    Public txtDateCity1 As DataDynamics.ActiveReports.TextBox
    Public Line155 As DataDynamics.ActiveReports.Line
    Public Line156 As DataDynamics.ActiveReports.Line
    Public Line157 As DataDynamics.ActiveReports.Line
    Public Line159 As DataDynamics.ActiveReports.Line
    Public Line160 As DataDynamics.ActiveReports.Line
    Public Line161 As DataDynamics.ActiveReports.Line
    Public Line162 As DataDynamics.ActiveReports.Line
    Public Line163 As DataDynamics.ActiveReports.Line

    ''' <summary>
    ''' A Boolean field that defaults to False, so any logic that depends on it takes the False
    ''' branch unless the field is set to True before that logic runs.
    ''' </summary>
    Public bShowInSwedish As Boolean
    ''' <summary>
    ''' A String field that defaults to Nothing, not to any string value, so calling methods on it
    ''' before assignment raises a NullReferenceException.
    ''' </summary>
    Public Initials As String
    ''' <summary>
    ''' The three recordsets are Nothing until assigned; reading fields or moving through them
    ''' before they are set and open fails, and because they are public, the class itself never
    ''' controls when that happens.
    ''' </summary>
    Public rsTreatment As ADODB.Recordset
    Public rsVisit As ADODB.Recordset
    Public rsXRay As ADODB.Recordset

    ''' <summary>
    ''' Running amounts held as Double start at 0.0 and, being instance fields, keep their values
    ''' for the life of the report object; reusing one instance without resetting them carries
    ''' earlier sums forward.
    ''' </summary>
    Private dblTotalCost As Double
    Private dblCompAmount As Double
    Private dblTotalComp As Double
    ''' <summary>
    ''' A Short counter starts at 0 and can hold only values from -32768 to 32767; exceeding that
    ''' range while counting raises an OverflowException, since VB checks integer overflow by
    ''' default.
    ''' </summary>
    Private intNoOfSection2 As Short
    ''' <summary>
    ''' Defaults to False, so a single page is assumed until code sets the flag.
    ''' </summary>
    Private secondPage As Boolean       'To check if there is second page
    ''' <summary>
    ''' A public Short that defaults to 0; any code branching on it sees 0 until a caller assigns
    ''' another value.
    ''' </summary>
    Public intHandleInsurance As Short

End Class
