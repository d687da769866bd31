' Declares an ActiveReports report class: the Detail section with its lines, shapes, pictures,
' labels and text boxes, plus state fields for a language flag, initials, two ADODB recordsets,
' Double amounts, a Short counter, page and insurance values, and a few private strings and a
' date. Every control field starts as Nothing, and the constructor calls the base constructor,
' then InitializeComponent, then hides one picture, so any code that uses the controls depends on
' that sequence having run. Public fields can be set on an instance from outside the class.
' Private fields are read and written only by members of this class.
#Region "     Imports"

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Export.Pdf
Imports DataDynamics.ActiveReports.Toc
Imports DataDynamics.ActiveReports.TextFormat

#End Region

#Region "Fixar-rapporten för KELA-blanketterna SV3SHS och SV4SHR"

Partial Public Class rptFiKelaSV3SHS_1015

    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Declared WithEvents so methods of this class can attach to the section's events with a
    ''' Handles clause; assigning a different Detail object to this field moves those handlers to
    ''' the new object.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    ''' <summary>
    ''' Control fields are Nothing until assigned, so reading any of their members before then
    ''' raises a NullReferenceException.
    ''' </summary>
    Public Line152 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape10 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape11 As DataDynamics.ActiveReports.Shape = Nothing
    Public Shape9 As DataDynamics.ActiveReports.Shape = Nothing
    Public Line54 As DataDynamics.ActiveReports.Line = Nothing
    Public Line15 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Field order carries no meaning for the numbered rows: txtMeasure4 and txtText1 sit here,
    ''' away from the other fields with the numbers 4 and 1, so find a row's boxes by name rather
    ''' than by position when editing it.
    ''' </summary>
    Public txtMeasure4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblMouthHygienist As DataDynamics.ActiveReports.Label = Nothing
    Public lblEntryDate As DataDynamics.ActiveReports.Label = Nothing
    Public lblOperation As DataDynamics.ActiveReports.Label = Nothing
    Public Line13 As DataDynamics.ActiveReports.Line = Nothing
    Public lblKelaCode As DataDynamics.ActiveReports.Label = Nothing
    Public lblTeethTitle As DataDynamics.ActiveReports.Label = Nothing
    Public lblCost As DataDynamics.ActiveReports.Label = Nothing
    Public lblDivergent2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblDivergent3 As DataDynamics.ActiveReports.Label = Nothing
    Public Line50 As DataDynamics.ActiveReports.Line = Nothing
    Public Line52 As DataDynamics.ActiveReports.Line = Nothing
    Public Line55 As DataDynamics.ActiveReports.Line = Nothing
    Public lblOtherInfo As DataDynamics.ActiveReports.Label = Nothing
    Public lblSignature As DataDynamics.ActiveReports.Label = Nothing
    Public lblDentistSignature As DataDynamics.ActiveReports.Label = Nothing
    Public Line65 As DataDynamics.ActiveReports.Line = Nothing
    Public imgDivergent2 As DataDynamics.ActiveReports.Picture = Nothing
    Public imgDivergent3 As DataDynamics.ActiveReports.Picture = Nothing
    Public imgDivergent1 As DataDynamics.ActiveReports.Picture = Nothing
    Public Line67 As DataDynamics.ActiveReports.Line = Nothing
    Public lblSignature1 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The txtDate fields are not declared in numeric order (txtDate14 comes before txtDate8), so
    ''' search for them by name.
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
    Public txtDate15 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Fields sharing a number, such as txtTeeth2, txtText2, txtMeasure2 and txtPrice2, are
    ''' declared together; keeping that grouping when adding or removing a number keeps the Teeth,
    ''' Text, Measure and Price sets easy to match.
    ''' </summary>
    Public txtTeeth1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice8 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice9 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice10 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice11 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice12 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice13 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrice14 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTeeth15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtText15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtMeasure15 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line80 As DataDynamics.ActiveReports.Line = Nothing
    Public Line81 As DataDynamics.ActiveReports.Line = Nothing
    Public Line83 As DataDynamics.ActiveReports.Line = Nothing
    Public Line85 As DataDynamics.ActiveReports.Line = Nothing
    Public Line86 As DataDynamics.ActiveReports.Line = Nothing
    Public Line87 As DataDynamics.ActiveReports.Line = Nothing
    Public Line88 As DataDynamics.ActiveReports.Line = Nothing
    Public Line89 As DataDynamics.ActiveReports.Line = Nothing
    Public Line92 As DataDynamics.ActiveReports.Line = Nothing
    Public Line93 As DataDynamics.ActiveReports.Line = Nothing
    Public Line10 As DataDynamics.ActiveReports.Line = Nothing
    Public Line16 As DataDynamics.ActiveReports.Line = Nothing
    Public Line98 As DataDynamics.ActiveReports.Line = Nothing
    Public Line14 As DataDynamics.ActiveReports.Line = Nothing
    Public txtOtherInformation As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtEmployer As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblKelaAcceptedForm As DataDynamics.ActiveReports.Label = Nothing
    Public lblPageNumber As DataDynamics.ActiveReports.Label = Nothing
    Public txtDentist2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblDivergent1 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The Visit fields form a separate numbered set, 1 to 3, with Date, Teeth, Text, Measure and
    ''' Price boxes, plus Compensation boxes for numbers 1 and 2.
    ''' </summary>
    Public txtVisitDate1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitDate2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitDate3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitTeeth1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitText1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitMeasure1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitPrice1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitCompensation1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitTeeth2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitText2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitMeasure2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitPrice2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitCompensation2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitTeeth3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitText3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitMeasure3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtVisitPrice3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line155 As DataDynamics.ActiveReports.Line = Nothing
    Public Line156 As DataDynamics.ActiveReports.Line = Nothing
    Public Line157 As DataDynamics.ActiveReports.Line = Nothing
    Public Line160 As DataDynamics.ActiveReports.Line = Nothing
    Public Line161 As DataDynamics.ActiveReports.Line = Nothing
    Public Line162 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' These fields have no initializer, which in Visual Basic leaves them Nothing, exactly like
    ''' the explicit = Nothing above. Friend limits picKELA, picFPA and ShapePersNo to code in the
    ''' same assembly, while WithEvents lets Handles clauses bind to their events.
    ''' </summary>
    Friend WithEvents picKELA As DataDynamics.ActiveReports.Picture
    Friend WithEvents picFPA As DataDynamics.ActiveReports.Picture
    Public WithEvents lblPatientName As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Declared as a Label, unlike txtPersNumber below, so only Label members are available through
    ''' this field.
    ''' </summary>
    Public WithEvents txtName As DataDynamics.ActiveReports.Label
    Public WithEvents lblPersonalNumber As DataDynamics.ActiveReports.Label
    Public WithEvents txtPersNumber As DataDynamics.ActiveReports.TextBox
    Friend WithEvents ShapePersNo As DataDynamics.ActiveReports.Shape

    ''' <summary>
    ''' A public Boolean without an initializer, so it is False until code outside the class sets
    ''' it.
    ''' </summary>
    Public bShowInSwedish As Boolean
    ''' <summary>
    ''' Nothing until assigned; code that reads it has to allow for Nothing.
    ''' </summary>
    Public Initials As String
    ''' <summary>
    ''' Public so code outside the class can assign them; the code shown here does not create, open
    ''' or close either recordset.
    ''' </summary>
    Public rsTreatment As ADODB.Recordset
    Public rsVisit As ADODB.Recordset
    ''' <summary>
    ''' These private Double fields start at 0 for each new instance, since the constructor leaves
    ''' them at their defaults.
    ''' </summary>
    Private dblTotalCost As Double
    Private dblCompAmount As Double
    Private dblTotalComp As Double
    ''' <summary>
    ''' A Short holds -32768 to 32767; this field and secondPage start at 0 and False for each new
    ''' instance.
    ''' </summary>
    Private intNoOfSection2 As Short
    Private secondPage As Boolean
    ''' <summary>
    ''' A public Short that starts at 0 until code outside the class sets it.
    ''' </summary>
    Public intHandleInsurance As Short

    ''' <summary>
    ''' Private backing fields that start as Nothing, so only members of this class can read or set
    ''' them.
    ''' </summary>
    Private _TelePhoneNumber As String
    Private _DateCity1 As String

    ''' <summary>
    ''' Holds a reference of type Sv127Report and stays Nothing until it is assigned.
    ''' </summary>
    Private reportSV127 As Sv127Report

    ''' <summary>
    ''' Date is a value type, so this field is never Nothing; unassigned, it holds
    ''' DateTime.MinValue, and comparing it with Nothing in Visual Basic compares it with that
    ''' default.
    ''' </summary>
    Private _CreatedDate As Date

    ''' <summary>
    ''' Creates a report instance by running the base ActiveReport constructor, then
    ''' InitializeComponent, then hiding one picture.
    ''' </summary>
    Public Sub New()
        ' MyBase.New must be the first statement in a Visual Basic constructor, so base setup
        ' completes before any field or control of this class is touched.
        MyBase.New()

        InitializeComponent()
        ' Setting Visible here, after InitializeComponent, hides the picture from the start for
        ' every new instance; moving this line above InitializeComponent would act on the field
        ' before that call has run and before any value it assigns.
        Me.imgFrontVeteran.Visible = False
    End Sub

End Class
#End Region
