' Defines a printable certificate form as an ActiveReports report, with its fields, labels, lines
' and shapes held as public fields so calling code can fill them or change them before the report
' runs. The Detail section holds text boxes for personal and employment details. Dates are split
' into separate day, month and year boxes. Groups of small text boxes stand beside shapes and yes
' or no labels, so that individual choices can be marked. The constructor builds the controls
' first and then overrides the page margins. A public flag lets the caller choose Swedish output
' before the report is rendered.
#Region "Imports"

Imports OPUS.UI.Main
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document


#End Region

Partial Public Class rptFDoctorCertificate
    Inherits DataDynamics.ActiveReports.ActiveReport

	''' <summary>
	''' Detail is declared WithEvents so that event handlers for this section can be attached with
	''' Handles clauses; the other controls are plain fields because no events of theirs are
	''' handled.
	''' </summary>
	Public WithEvents Detail As DataDynamics.ActiveReports.Detail
	''' <summary>
	''' The numbered shapes are drawn outlines; the text boxes declared near them are the marks
	''' placed inside those outlines.
	''' </summary>
	Public Shape15 As DataDynamics.ActiveReports.Shape
	Public Shape14 As DataDynamics.ActiveReports.Shape
	Public Shape13 As DataDynamics.ActiveReports.Shape
	Public Shape12 As DataDynamics.ActiveReports.Shape
	Public Shape25 As DataDynamics.ActiveReports.Shape
	''' <summary>
	''' Four rehab outcome boxes (recommended, referred, investigation, no need) go with the four
	''' rehab labels declared further down, so one mark per outcome can be set.
	''' </summary>
	Public txtRehabRecommended As DataDynamics.ActiveReports.TextBox
	Public txtRehabReferred As DataDynamics.ActiveReports.TextBox
	Public Shape23 As DataDynamics.ActiveReports.Shape
	Public txtRehabInvestigation As DataDynamics.ActiveReports.TextBox
	Public txtRehabNoNeed As DataDynamics.ActiveReports.TextBox
	Public Shape24 As DataDynamics.ActiveReports.Shape
	''' <summary>
	''' Companion choices come as yes and no boxes for two legs, named Turn and Return, matching the
	''' Yes and No labels.
	''' </summary>
	Public txtCompanionTurnNo As DataDynamics.ActiveReports.TextBox
	Public txtCompanionReturnNo As DataDynamics.ActiveReports.TextBox
	Public txtCompanionTurnYes As DataDynamics.ActiveReports.TextBox
	Public Shape21 As DataDynamics.ActiveReports.Shape
	Public txtConcern1 As DataDynamics.ActiveReports.TextBox
	Public Shape18 As DataDynamics.ActiveReports.Shape
	''' <summary>
	''' Vehicle boxes come in Turn and Return pairs for each of the four kinds (Taxi, General,
	''' Ambulance, Other), so a mark can be set for each leg independently.
	''' </summary>
	Public txtVehicleAmbulanceReturn As DataDynamics.ActiveReports.TextBox
	Public txtVehicleOtherReturn As DataDynamics.ActiveReports.TextBox
	Public txtVehicleGeneralReturn As DataDynamics.ActiveReports.TextBox
	Public txtVehicleTaxiReturn As DataDynamics.ActiveReports.TextBox
	Public Shape8 As DataDynamics.ActiveReports.Shape
	Public Shape9 As DataDynamics.ActiveReports.Shape
	Public Shape10 As DataDynamics.ActiveReports.Shape
	Public Shape11 As DataDynamics.ActiveReports.Shape
	Public Shape22 As DataDynamics.ActiveReports.Shape
	Public txtConcern2 As DataDynamics.ActiveReports.TextBox
	Public Shape16 As DataDynamics.ActiveReports.Shape
	Public Shape20 As DataDynamics.ActiveReports.Shape
	Public Shape19 As DataDynamics.ActiveReports.Shape
	Public Shape17 As DataDynamics.ActiveReports.Shape
	Public txtCompanionReturnYes As DataDynamics.ActiveReports.TextBox
	Public txtVehicleOtherTurn As DataDynamics.ActiveReports.TextBox
	Public txtVehicleAmbulanceTurn As DataDynamics.ActiveReports.TextBox
	Public txtVehicleTaxiTurn As DataDynamics.ActiveReports.TextBox
	Public txtVehicleGeneralTurn As DataDynamics.ActiveReports.TextBox
	Public lblWorkingCapicityDate As DataDynamics.ActiveReports.Label
	Public lblCompanion1 As DataDynamics.ActiveReports.Label
	Public lblYes10 As DataDynamics.ActiveReports.Label
	Public Line21 As DataDynamics.ActiveReports.Line
	Public lblConcern2 As DataDynamics.ActiveReports.Label
	Public lblConcern3 As DataDynamics.ActiveReports.Label
	Public lblNotes As DataDynamics.ActiveReports.Label
	Public txtName As DataDynamics.ActiveReports.TextBox
	Public lblTitle As DataDynamics.ActiveReports.Label
	Public lblTitle2 As DataDynamics.ActiveReports.Label
	Public lblTitle3 As DataDynamics.ActiveReports.Label
	Public Line1 As DataDynamics.ActiveReports.Line
	Public lblName As DataDynamics.ActiveReports.Label
	Public lblSSN As DataDynamics.ActiveReports.Label
	Public txtSSN As DataDynamics.ActiveReports.TextBox
	Public Line2 As DataDynamics.ActiveReports.Line
	Public txtAddress As DataDynamics.ActiveReports.TextBox
	Public lblAddress As DataDynamics.ActiveReports.Label
	Public txtWork As DataDynamics.ActiveReports.TextBox
	Public Line3 As DataDynamics.ActiveReports.Line
	Public lblWork As DataDynamics.ActiveReports.Label
	Public lblEmployeer As DataDynamics.ActiveReports.Label
	Public txtEmployeer As DataDynamics.ActiveReports.TextBox
	Public txtDisablement As DataDynamics.ActiveReports.TextBox
	Public Line4 As DataDynamics.ActiveReports.Line
	Public lblDisablement As DataDynamics.ActiveReports.Label
	''' <summary>
	''' The illness date is held in three boxes (day, month, year), so each part is assigned on its
	''' own and no single date format is imposed.
	''' </summary>
	Public txtIllnessTypeDay As DataDynamics.ActiveReports.TextBox
	Public txtIllnessTypeMonth As DataDynamics.ActiveReports.TextBox
	Public txtIllnessTypeYear As DataDynamics.ActiveReports.TextBox
	Public Line5 As DataDynamics.ActiveReports.Line
	Public Line6 As DataDynamics.ActiveReports.Line
	Public Line7 As DataDynamics.ActiveReports.Line
	Public lblDot2 As DataDynamics.ActiveReports.Label
	Public Label1 As DataDynamics.ActiveReports.Label
	Public lblVehicle1 As DataDynamics.ActiveReports.Label
	Public lblDestination As DataDynamics.ActiveReports.Label
	Public lblReturn As DataDynamics.ActiveReports.Label
	Public lblVehicle2 As DataDynamics.ActiveReports.Label
	Public lblVehicle3 As DataDynamics.ActiveReports.Label
	Public lblVehicle4 As DataDynamics.ActiveReports.Label
	Public lblVehicle5 As DataDynamics.ActiveReports.Label
	Public lblYes1 As DataDynamics.ActiveReports.Label
	Public lblYes2 As DataDynamics.ActiveReports.Label
	Public lblYes3 As DataDynamics.ActiveReports.Label
	Public lblYes4 As DataDynamics.ActiveReports.Label
	Public lblYes5 As DataDynamics.ActiveReports.Label
	Public lblYes6 As DataDynamics.ActiveReports.Label
	Public lblYes7 As DataDynamics.ActiveReports.Label
	Public lblYes8 As DataDynamics.ActiveReports.Label
	Public txtWorkingCapicity As DataDynamics.ActiveReports.TextBox
	Public lblWorkingCapicity As DataDynamics.ActiveReports.Label
	Public txtWorkingCapicityTime As DataDynamics.ActiveReports.TextBox
	Public Line8 As DataDynamics.ActiveReports.Line
	Public lblWorkingCapicityTime As DataDynamics.ActiveReports.Label
	Public lblConcern1 As DataDynamics.ActiveReports.Label
	Public lblCompanion2 As DataDynamics.ActiveReports.Label
	Public lblNo1 As DataDynamics.ActiveReports.Label
	Public lblNo2 As DataDynamics.ActiveReports.Label
	Public Line12 As DataDynamics.ActiveReports.Line
	Public lblYes9 As DataDynamics.ActiveReports.Label
	Public lblRehab As DataDynamics.ActiveReports.Label
	Public Line13 As DataDynamics.ActiveReports.Line
	''' <summary>
	''' The working capacity date uses the same three-part day, month and year split as the illness
	''' date.
	''' </summary>
	Public txtWorkCapacityDay As DataDynamics.ActiveReports.TextBox
	Public txtWorkCapacityMonth As DataDynamics.ActiveReports.TextBox
	Public txtWorkCapacityYear As DataDynamics.ActiveReports.TextBox
	Public Line14 As DataDynamics.ActiveReports.Line
	Public Line15 As DataDynamics.ActiveReports.Line
	Public Line16 As DataDynamics.ActiveReports.Line
	Public Label5 As DataDynamics.ActiveReports.Label
	Public Label6 As DataDynamics.ActiveReports.Label
	Public lblRehab1 As DataDynamics.ActiveReports.Label
	Public lblRehab2 As DataDynamics.ActiveReports.Label
	Public lblRehab3 As DataDynamics.ActiveReports.Label
	Public lblRehab4 As DataDynamics.ActiveReports.Label
	Public Line17 As DataDynamics.ActiveReports.Line
	Public txtNotes As DataDynamics.ActiveReports.TextBox
	Public Line18 As DataDynamics.ActiveReports.Line
	Public lblSign As DataDynamics.ActiveReports.Label
	Public txtSign1 As DataDynamics.ActiveReports.TextBox
	Public Line19 As DataDynamics.ActiveReports.Line
	Public lblSign1 As DataDynamics.ActiveReports.Label
	Public txtSign2 As DataDynamics.ActiveReports.TextBox
	Public Line20 As DataDynamics.ActiveReports.Line
	Public lblSign2 As DataDynamics.ActiveReports.Label
	Public lblInfo1 As DataDynamics.ActiveReports.Label
	Public lblFooter As DataDynamics.ActiveReports.Label
	''' <summary>
	''' These named lines (left, right, vertical, med, work) are separate from the numbered Line
	''' fields, so code that moves or hides them can refer to them by role.
	''' </summary>
	Public lineLeft As DataDynamics.ActiveReports.Line
	Public lineRight As DataDynamics.ActiveReports.Line
	Public lineVert1 As DataDynamics.ActiveReports.Line
	Public lineVert2 As DataDynamics.ActiveReports.Line
	Public lineVert3 As DataDynamics.ActiveReports.Line
	Public lineVert4 As DataDynamics.ActiveReports.Line
	Public lineMed As DataDynamics.ActiveReports.Line
	Public lineWork As DataDynamics.ActiveReports.Line
	''' <summary>
	''' The Field text boxes are numbered with gaps in the sequence, so any code that sets them must
	''' use these exact names.
	''' </summary>
	Public Field1 As DataDynamics.ActiveReports.TextBox
	Public Field2 As DataDynamics.ActiveReports.TextBox
	Public Field3 As DataDynamics.ActiveReports.TextBox
	Public Field4 As DataDynamics.ActiveReports.TextBox
	Public Field5 As DataDynamics.ActiveReports.TextBox
	Public Field6 As DataDynamics.ActiveReports.TextBox
	Public Field7 As DataDynamics.ActiveReports.TextBox
	Public Field8 As DataDynamics.ActiveReports.TextBox
	Public Field9 As DataDynamics.ActiveReports.TextBox
	Public Field10 As DataDynamics.ActiveReports.TextBox
	Public Field11 As DataDynamics.ActiveReports.TextBox
	Public Field12 As DataDynamics.ActiveReports.TextBox
	Public Field13 As DataDynamics.ActiveReports.TextBox
	Public Field14 As DataDynamics.ActiveReports.TextBox
	Public Field15 As DataDynamics.ActiveReports.TextBox
	Public Field18 As DataDynamics.ActiveReports.TextBox
	Public Field22 As DataDynamics.ActiveReports.TextBox
	Public Field23 As DataDynamics.ActiveReports.TextBox
	Public Field24 As DataDynamics.ActiveReports.TextBox
	Public Field25 As DataDynamics.ActiveReports.TextBox
	Public Field26 As DataDynamics.ActiveReports.TextBox
	Public Field27 As DataDynamics.ActiveReports.TextBox
	''' <summary>
	''' The two rich text boxes are Friend rather than Public, so they can be reached only from
	''' inside this assembly, and they are WithEvents so their events can be handled.
	''' </summary>
	Friend WithEvents RichTextBox1 As DataDynamics.ActiveReports.RichTextBox
	Friend WithEvents RichTextBox2 As DataDynamics.ActiveReports.RichTextBox
	Public Field28 As DataDynamics.ActiveReports.TextBox

#Region "Constants & Variables"

    ''' <summary>
    ''' These are shared text settings: a size of 8.5 as a Single and a font name. Because they are
    ''' constants, they are fixed at compile time and every use sees the same values.
    ''' </summary>
    Private Const fontSize As Single = 8.5
    ''' <summary>
    ''' These are two fixed indent amounts, 10 and 6, declared as Integer.
    ''' </summary>
    Private Const indent1 As Integer = 10
    Private Const indent2 As Integer = 6
    Private Const strFont As String = "Arial unicode MS"
    ''' <summary>
    ''' This flag is never set in the constructor, so it stays False unless the caller sets it after
    ''' constructing the report and before running it.
    ''' </summary>
    Public bShowInSwedish As Boolean

#End Region

    ''' <summary>
    ''' MyBase.New sets up the ActiveReport base, and InitializeComponent then creates and positions
    ''' the controls declared above. The margin changes come last, so they replace any margin values
    ''' the component setup assigns.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The top margin is 0.2 and the left margin is 0.5. The right margin is left as the
        ' component setup or the default leaves it.
        Me.PageSettings.Margins.Top = 0.2
        Me.PageSettings.Margins.Left = 0.5
        ' A bottom margin of 0 allows printed content to reach the bottom edge of the page area.
        Me.PageSettings.Margins.Bottom = 0
    End Sub


End Class
