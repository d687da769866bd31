Imports OPUS.Data.Main

''' <summary>
''' A fixed one-page form, laid out in inches on an A4 page, that overlays tick images on
''' drawn boxes and fills text fields from one dental examination form.
''' </summary>
Public Class rptFiKelaSV3SHM
    Inherits DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' Set once by the constructor and passed to GetDentalExaminationFIById each time ReportStart
    ''' runs, so it picks the single examination form that fills the page.
    ''' </summary>
    Private _examFormId As Integer
    ''' <summary>
    ''' Replaced on every ReportStart by the web service result. Only its FiExaminationForm table is
    ''' read, and nothing here clears it afterwards.
    ''' </summary>
    Private _dsExamForm As DataSet
    ''' <summary>
    ''' The report's only section. CanGrow is False, the height is 11.53543 in and NewPage is After,
    ''' so each pass through the section ends in a page break and the layout never stretches for
    ''' long text.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public lblNamePatient As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Although it is declared as a Label, ReportStart writes the patient's display name here. It
    ''' stays blank unless the active customer is a MainActor.
    ''' </summary>
    Public txtName As DataDynamics.ActiveReports.Label = Nothing
    Public DayOfBirthTextLabel As DataDynamics.ActiveReports.Label = Nothing
    Public Line50 As DataDynamics.ActiveReports.Line = Nothing
    Public Line55 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Sits inside ShapePersNo. The box's Left of 5.920275 plus 0.0625 gives this field's Left of
    ''' 5.982775, and the widths 1.875 and 1.75 leave 0.0625 in on each side. CanGrow is False, so a
    ''' long value cannot push the layout down.
    ''' </summary>
    Public txtPersNumber As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblReportName As DataDynamics.ActiveReports.Label = Nothing
    Public lblTopCornerHeader As DataDynamics.ActiveReports.Label = Nothing
    Friend WithEvents ShapePersNo As DataDynamics.ActiveReports.Shape
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Public WithEvents lblFrontierVeteran As DataDynamics.ActiveReports.Label
    Public WithEvents ShapeFrontierVeteran As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' Placed at the same Top and Left as ShapeFrontierVeteran. The picture is 0.1875 in square
    ''' against the box's 0.1736111 in, so when visible the tick covers the box outline.
    ''' </summary>
    Friend WithEvents imgFrontierVeteran As DataDynamics.ActiveReports.Picture
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Public WithEvents lblDateOfTreatment As DataDynamics.ActiveReports.Label
    Public WithEvents txtDateOfTreatment As DataDynamics.ActiveReports.Label
    Public WithEvents lblCaretaking As DataDynamics.ActiveReports.Label
    Public WithEvents ShapeBox As DataDynamics.ActiveReports.Shape
    Friend WithEvents imgCareTaking As DataDynamics.ActiveReports.Picture
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
    Public WithEvents lblHygienistResearch As DataDynamics.ActiveReports.Label
    Friend WithEvents Line6 As DataDynamics.ActiveReports.Line
    Friend WithEvents imgAdditionalInfo As DataDynamics.ActiveReports.Picture
    Public WithEvents lblMoreInformation As DataDynamics.ActiveReports.Label
    Friend WithEvents Line7 As DataDynamics.ActiveReports.Line
    Public WithEvents lblPleaseNote As DataDynamics.ActiveReports.Label
    Friend WithEvents imgTreatmentAtHome As DataDynamics.ActiveReports.Picture
    Public WithEvents lblResearchInfo As DataDynamics.ActiveReports.Label
    Public WithEvents lblResearchTime As DataDynamics.ActiveReports.Label
    Friend WithEvents Line8 As DataDynamics.ActiveReports.Line
    Public WithEvents lblMarkDates As DataDynamics.ActiveReports.Label
    Friend WithEvents Line9 As DataDynamics.ActiveReports.Line
    Friend WithEvents imgTimes1To3 As DataDynamics.ActiveReports.Picture
    Public WithEvents lblTimes1To3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line10 As DataDynamics.ActiveReports.Line
    Public WithEvents lblSignature As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Line11 through Line59, together with Line55, draw two rows of date cells at the foot of the
    ''' page, each 0.1875 in tall. Cell borders fall at x 0.9275591, 1.615059, 2.365058, 3.115058,
    ''' 3.802558, 4.552568, 5.302574, 6.052574 and 6.802574, so cells are 0.6875 or 0.75 in wide.
    ''' The upper row, at Top 10.62717, stops at 6.052574 and has seven cells. The lower row, at
    ''' 11.00217, has eight. Only the sides and bottom edges are drawn.
    ''' </summary>
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line13 As DataDynamics.ActiveReports.Line
    Public WithEvents Line14 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line15 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line16 As DataDynamics.ActiveReports.Line
    Public WithEvents Line17 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line18 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line19 As DataDynamics.ActiveReports.Line
    Public WithEvents Line20 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line21 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line22 As DataDynamics.ActiveReports.Line
    Public WithEvents Line23 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line24 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line25 As DataDynamics.ActiveReports.Line
    Public WithEvents Line26 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line27 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line28 As DataDynamics.ActiveReports.Line
    Public WithEvents Line29 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line30 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line31 As DataDynamics.ActiveReports.Line
    Public WithEvents Line32 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line33 As DataDynamics.ActiveReports.Line
    Public WithEvents Line34 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line35 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line36 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line37 As DataDynamics.ActiveReports.Line
    Public WithEvents Line38 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line39 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line40 As DataDynamics.ActiveReports.Line
    Public WithEvents Line41 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line42 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line43 As DataDynamics.ActiveReports.Line
    Public WithEvents Line44 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line45 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line46 As DataDynamics.ActiveReports.Line
    Public WithEvents Line47 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line48 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line49 As DataDynamics.ActiveReports.Line
    Public WithEvents Line51 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line52 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line53 As DataDynamics.ActiveReports.Line
    Public WithEvents Line54 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line56 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line59 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' The four visit-count labels beyond the first each pair with a picture and a box: Shape4 to
    ''' Shape7 share their picture's Left and Top of 8.573623. The first range pairs with Shape3.
    ''' </summary>
    Public WithEvents lblTimes4To6 As DataDynamics.ActiveReports.Label
    Friend WithEvents imgTimes4To6 As DataDynamics.ActiveReports.Picture
    Friend WithEvents imgTimes7To9 As DataDynamics.ActiveReports.Picture
    Public WithEvents lblTimes7To9 As DataDynamics.ActiveReports.Label
    Friend WithEvents imgTimes10To12 As DataDynamics.ActiveReports.Picture
    Public WithEvents lblTimes10To12 As DataDynamics.ActiveReports.Label
    Public WithEvents lblTimes13To15 As DataDynamics.ActiveReports.Label
    Friend WithEvents imgTimes13To15 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' The outline under imgAdditionalInfo, at Top 6.588977 next to lblMoreInformation.
    ''' </summary>
    Public WithEvents shapeimgadditional As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' The outline under imgTreatmentAtHome, at Top 8.227 beside lblResearchInfo.
    ''' </summary>
    Public WithEvents shape2 As DataDynamics.ActiveReports.Shape
    Public WithEvents Shape3 As DataDynamics.ActiveReports.Shape
    Public WithEvents Shape4 As DataDynamics.ActiveReports.Shape
    Public WithEvents Shape5 As DataDynamics.ActiveReports.Shape
    Public WithEvents Shape6 As DataDynamics.ActiveReports.Shape
    Public WithEvents Shape7 As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' The Finnish text comes from the resource file in InitializeComponent. TranslateToSwedish
    ''' replaces it as a whole.
    ''' </summary>
    Private WithEvents txtHeader As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtReasonForTreatment As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Holds the place, date, dentist name and phone block, which ReportStart builds in full. The
    ''' designer leaves it empty, and its height is 0.838 in.
    ''' </summary>
    Private WithEvents txtSignatureDentist As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' A Code 128 A barcode printed bottom to top down the left margin. Its text is fixed in the
    ''' designer and no code changes it.
    ''' </summary>
    Private WithEvents Barcode1 As DataDynamics.ActiveReports.Barcode
    Private WithEvents LabelPageNumber As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Filled from the ToObserveInExamination column and placed under lblPleaseNote.
    ''' </summary>
    Friend WithEvents txtAdditionalInfo As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' This is read when the report starts, so changing it after that has no effect on the output.
    ''' </summary>
    Public bShowInSwedish As Boolean

    ''' <summary>
    ''' The id is only stored and read later in ReportStart; the caller's variable is never written.
    ''' </summary>
    Public Sub New(ByRef examFormId As Integer)
        MyBase.New()

        InitializeComponent()
        ' The tick images carry their picture from the designer and would print as checked. Hiding
        ' them here means only options set from the data show, and this must run after
        ' InitializeComponent has created the controls.
        HideImages()
        ' No data is fetched here. An id that matches nothing only shows up when ReportStart calls
        ' the web service.
        _examFormId = examFormId
    End Sub

#Region "ActiveReports Designer generated code"
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptFiKelaSV3SHM))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.imgTimes1To3 = New DataDynamics.ActiveReports.Picture
        Me.Shape3 = New DataDynamics.ActiveReports.Shape
        Me.imgTreatmentAtHome = New DataDynamics.ActiveReports.Picture
        Me.shape2 = New DataDynamics.ActiveReports.Shape
        Me.imgAdditionalInfo = New DataDynamics.ActiveReports.Picture
        Me.shapeimgadditional = New DataDynamics.ActiveReports.Shape
        Me.imgFrontierVeteran = New DataDynamics.ActiveReports.Picture
        Me.ShapePersNo = New DataDynamics.ActiveReports.Shape
        Me.txtHeader = New DataDynamics.ActiveReports.TextBox
        Me.txtSignatureDentist = New DataDynamics.ActiveReports.TextBox
        Me.lblMarkDates = New DataDynamics.ActiveReports.Label
        Me.lblNamePatient = New DataDynamics.ActiveReports.Label
        Me.txtName = New DataDynamics.ActiveReports.Label
        Me.Line50 = New DataDynamics.ActiveReports.Line
        Me.Line55 = New DataDynamics.ActiveReports.Line
        Me.txtPersNumber = New DataDynamics.ActiveReports.TextBox
        Me.lblReportName = New DataDynamics.ActiveReports.Label
        Me.lblTopCornerHeader = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.lblFrontierVeteran = New DataDynamics.ActiveReports.Label
        Me.ShapeFrontierVeteran = New DataDynamics.ActiveReports.Shape
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.lblDateOfTreatment = New DataDynamics.ActiveReports.Label
        Me.txtDateOfTreatment = New DataDynamics.ActiveReports.Label
        Me.lblCaretaking = New DataDynamics.ActiveReports.Label
        Me.ShapeBox = New DataDynamics.ActiveReports.Shape
        Me.imgCareTaking = New DataDynamics.ActiveReports.Picture
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.lblHygienistResearch = New DataDynamics.ActiveReports.Label
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.lblMoreInformation = New DataDynamics.ActiveReports.Label
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.lblPleaseNote = New DataDynamics.ActiveReports.Label
        Me.lblResearchInfo = New DataDynamics.ActiveReports.Label
        Me.lblResearchTime = New DataDynamics.ActiveReports.Label
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.lblTimes1To3 = New DataDynamics.ActiveReports.Label
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.lblSignature = New DataDynamics.ActiveReports.Label
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Line17 = New DataDynamics.ActiveReports.Line
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.Line19 = New DataDynamics.ActiveReports.Line
        Me.Line20 = New DataDynamics.ActiveReports.Line
        Me.Line21 = New DataDynamics.ActiveReports.Line
        Me.Line22 = New DataDynamics.ActiveReports.Line
        Me.Line23 = New DataDynamics.ActiveReports.Line
        Me.Line24 = New DataDynamics.ActiveReports.Line
        Me.Line25 = New DataDynamics.ActiveReports.Line
        Me.Line26 = New DataDynamics.ActiveReports.Line
        Me.Line27 = New DataDynamics.ActiveReports.Line
        Me.Line28 = New DataDynamics.ActiveReports.Line
        Me.Line29 = New DataDynamics.ActiveReports.Line
        Me.Line30 = New DataDynamics.ActiveReports.Line
        Me.Line31 = New DataDynamics.ActiveReports.Line
        Me.Line32 = New DataDynamics.ActiveReports.Line
        Me.Line33 = New DataDynamics.ActiveReports.Line
        Me.Line34 = New DataDynamics.ActiveReports.Line
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.Line36 = New DataDynamics.ActiveReports.Line
        Me.Line37 = New DataDynamics.ActiveReports.Line
        Me.Line38 = New DataDynamics.ActiveReports.Line
        Me.Line39 = New DataDynamics.ActiveReports.Line
        Me.Line40 = New DataDynamics.ActiveReports.Line
        Me.Line41 = New DataDynamics.ActiveReports.Line
        Me.Line42 = New DataDynamics.ActiveReports.Line
        Me.Line43 = New DataDynamics.ActiveReports.Line
        Me.Line44 = New DataDynamics.ActiveReports.Line
        Me.Line45 = New DataDynamics.ActiveReports.Line
        Me.Line46 = New DataDynamics.ActiveReports.Line
        Me.Line47 = New DataDynamics.ActiveReports.Line
        Me.Line48 = New DataDynamics.ActiveReports.Line
        Me.Line49 = New DataDynamics.ActiveReports.Line
        Me.Line51 = New DataDynamics.ActiveReports.Line
        Me.Line52 = New DataDynamics.ActiveReports.Line
        Me.Line53 = New DataDynamics.ActiveReports.Line
        Me.Line54 = New DataDynamics.ActiveReports.Line
        Me.Line56 = New DataDynamics.ActiveReports.Line
        Me.Line59 = New DataDynamics.ActiveReports.Line
        Me.lblTimes4To6 = New DataDynamics.ActiveReports.Label
        Me.imgTimes4To6 = New DataDynamics.ActiveReports.Picture
        Me.imgTimes7To9 = New DataDynamics.ActiveReports.Picture
        Me.lblTimes7To9 = New DataDynamics.ActiveReports.Label
        Me.imgTimes10To12 = New DataDynamics.ActiveReports.Picture
        Me.lblTimes10To12 = New DataDynamics.ActiveReports.Label
        Me.lblTimes13To15 = New DataDynamics.ActiveReports.Label
        Me.imgTimes13To15 = New DataDynamics.ActiveReports.Picture
        Me.Shape4 = New DataDynamics.ActiveReports.Shape
        Me.Shape5 = New DataDynamics.ActiveReports.Shape
        Me.Shape6 = New DataDynamics.ActiveReports.Shape
        Me.Shape7 = New DataDynamics.ActiveReports.Shape
        Me.txtReasonForTreatment = New DataDynamics.ActiveReports.TextBox
        Me.txtAdditionalInfo = New DataDynamics.ActiveReports.TextBox
        Me.Barcode1 = New DataDynamics.ActiveReports.Barcode
        Me.LabelPageNumber = New DataDynamics.ActiveReports.Label
        Me.DayOfBirthTextLabel = New DataDynamics.ActiveReports.Label
        CType(Me.imgTimes1To3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTreatmentAtHome, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgAdditionalInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgFrontierVeteran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSignatureDentist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMarkDates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNamePatient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPersNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReportName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTopCornerHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFrontierVeteran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDateOfTreatment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateOfTreatment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCaretaking, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCareTaking, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHygienistResearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMoreInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPleaseNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblResearchInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblResearchTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimes1To3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimes4To6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTimes4To6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTimes7To9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimes7To9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTimes10To12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimes10To12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimes13To15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTimes13To15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReasonForTreatment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdditionalInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DayOfBirthTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.CanGrow = False
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.imgTimes1To3, Me.Shape3, Me.imgTreatmentAtHome, Me.shape2, Me.imgAdditionalInfo, Me.shapeimgadditional, Me.imgFrontierVeteran, Me.ShapePersNo, Me.txtHeader, Me.txtSignatureDentist, Me.lblMarkDates, Me.lblNamePatient, Me.txtName, Me.Line50, Me.Line55, Me.txtPersNumber, Me.lblReportName, Me.lblTopCornerHeader, Me.Line1, Me.Line2, Me.lblFrontierVeteran, Me.ShapeFrontierVeteran, Me.Line3, Me.lblDateOfTreatment, Me.txtDateOfTreatment, Me.lblCaretaking, Me.ShapeBox, Me.imgCareTaking, Me.Line5, Me.lblHygienistResearch, Me.Line6, Me.lblMoreInformation, Me.Line7, Me.lblPleaseNote, Me.lblResearchInfo, Me.lblResearchTime, Me.Line8, Me.Line9, Me.lblTimes1To3, Me.Line10, Me.lblSignature, Me.Line11, Me.Line12, Me.Line13, Me.Line14, Me.Line15, Me.Line16, Me.Line17, Me.Line18, Me.Line19, Me.Line20, Me.Line21, Me.Line22, Me.Line23, Me.Line24, Me.Line25, Me.Line26, Me.Line27, Me.Line28, Me.Line29, Me.Line30, Me.Line31, Me.Line32, Me.Line33, Me.Line34, Me.Line35, Me.Line36, Me.Line37, Me.Line38, Me.Line39, Me.Line40, Me.Line41, Me.Line42, Me.Line43, Me.Line44, Me.Line45, Me.Line46, Me.Line47, Me.Line48, Me.Line49, Me.Line51, Me.Line52, Me.Line53, Me.Line54, Me.Line56, Me.Line59, Me.lblTimes4To6, Me.imgTimes4To6, Me.imgTimes7To9, Me.lblTimes7To9, Me.imgTimes10To12, Me.lblTimes10To12, Me.lblTimes13To15, Me.imgTimes13To15, Me.Shape4, Me.Shape5, Me.Shape6, Me.Shape7, Me.txtReasonForTreatment, Me.txtAdditionalInfo, Me.Barcode1, Me.LabelPageNumber, Me.DayOfBirthTextLabel})
        Me.Detail.Height = 11.53543!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.After
        '
        'imgTimes1To3
        '
        Me.imgTimes1To3.Height = 0.1875!
        Me.imgTimes1To3.ImageData = CType(resources.GetObject("imgTimes1To3.ImageData"), System.IO.Stream)
        Me.imgTimes1To3.Left = 0.9070867!
        Me.imgTimes1To3.Name = "imgTimes1To3"
        Me.imgTimes1To3.Top = 8.573623!
        Me.imgTimes1To3.Width = 0.1875!
        '
        'Shape3
        '
        Me.Shape3.Height = 0.1736111!
        Me.Shape3.Left = 0.9055118!
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RoundingRadius = 9.999999!
        Me.Shape3.Top = 8.573623!
        Me.Shape3.Width = 0.1736111!
        '
        'imgTreatmentAtHome
        '
        Me.imgTreatmentAtHome.Height = 0.1875!
        Me.imgTreatmentAtHome.ImageData = CType(resources.GetObject("imgTreatmentAtHome.ImageData"), System.IO.Stream)
        Me.imgTreatmentAtHome.Left = 0.9070867!
        Me.imgTreatmentAtHome.Name = "imgTreatmentAtHome"
        Me.imgTreatmentAtHome.Top = 8.22756!
        Me.imgTreatmentAtHome.Width = 0.1875!
        '
        'shape2
        '
        Me.shape2.Height = 0.1736111!
        Me.shape2.Left = 0.9055118!
        Me.shape2.Name = "shape2"
        Me.shape2.RoundingRadius = 9.999999!
        Me.shape2.Top = 8.227!
        Me.shape2.Width = 0.1736111!
        '
        'imgAdditionalInfo
        '
        Me.imgAdditionalInfo.Height = 0.1875!
        Me.imgAdditionalInfo.ImageData = CType(resources.GetObject("imgAdditionalInfo.ImageData"), System.IO.Stream)
        Me.imgAdditionalInfo.Left = 0.9070867!
        Me.imgAdditionalInfo.Name = "imgAdditionalInfo"
        Me.imgAdditionalInfo.Top = 6.588977!
        Me.imgAdditionalInfo.Width = 0.1875!
        '
        'shapeimgadditional
        '
        Me.shapeimgadditional.Height = 0.1736112!
        Me.shapeimgadditional.Left = 0.9055118!
        Me.shapeimgadditional.Name = "shapeimgadditional"
        Me.shapeimgadditional.RoundingRadius = 9.999999!
        Me.shapeimgadditional.Top = 6.588977!
        Me.shapeimgadditional.Width = 0.1736111!
        '
        'imgFrontierVeteran
        '
        Me.imgFrontierVeteran.Height = 0.1875!
        Me.imgFrontierVeteran.ImageData = CType(resources.GetObject("imgFrontierVeteran.ImageData"), System.IO.Stream)
        Me.imgFrontierVeteran.Left = 0.9055118!
        Me.imgFrontierVeteran.Name = "imgFrontierVeteran"
        Me.imgFrontierVeteran.Top = 3.897244!
        Me.imgFrontierVeteran.Width = 0.1875!
        '
        'ShapePersNo
        '
        Me.ShapePersNo.Height = 0.375!
        Me.ShapePersNo.Left = 5.920275!
        Me.ShapePersNo.Name = "ShapePersNo"
        Me.ShapePersNo.RoundingRadius = 9.999999!
        Me.ShapePersNo.Top = 2.988189!
        Me.ShapePersNo.Width = 1.875!
        '
        'txtHeader
        '
        Me.txtHeader.Height = 1.677!
        Me.txtHeader.Left = 0.9055118!
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 0"
        Me.txtHeader.Text = resources.GetString("txtHeader.Text")
        Me.txtHeader.Top = 1.299213!
        Me.txtHeader.Width = 6.889763!
        '
        'txtSignatureDentist
        '
        Me.txtSignatureDentist.Height = 0.8380003!
        Me.txtSignatureDentist.Left = 0.9055118!
        Me.txtSignatureDentist.Name = "txtSignatureDentist"
        Me.txtSignatureDentist.Text = Nothing
        Me.txtSignatureDentist.Top = 9.001969!
        Me.txtSignatureDentist.Width = 6.889763!
        '
        'lblMarkDates
        '
        Me.lblMarkDates.Height = 0.1875!
        Me.lblMarkDates.HyperLink = Nothing
        Me.lblMarkDates.Left = 0.9055118!
        Me.lblMarkDates.Name = "lblMarkDates"
        Me.lblMarkDates.Style = "font-size: 8pt"
        Me.lblMarkDates.Text = "Hoidon antaja merkitsee käyntipäivät alla oleviin sarakkeisiin, jos korvausta haet" & _
            "aan osasta määrättyjä käyntikertoja."
        Me.lblMarkDates.Top = 10.09567!
        Me.lblMarkDates.Width = 6.889763!
        '
        'lblNamePatient
        '
        Me.lblNamePatient.Height = 0.1875!
        Me.lblNamePatient.HyperLink = Nothing
        Me.lblNamePatient.Left = 0.9055118!
        Me.lblNamePatient.Name = "lblNamePatient"
        Me.lblNamePatient.Style = "font-size: 8pt"
        Me.lblNamePatient.Text = "Potilaan nimi"
        Me.lblNamePatient.Top = 3.446457!
        Me.lblNamePatient.Width = 2.0625!
        '
        'txtName
        '
        Me.txtName.Height = 0.1875!
        Me.txtName.HyperLink = Nothing
        Me.txtName.Left = 0.9055118!
        Me.txtName.Name = "txtName"
        Me.txtName.Style = "font-size: 11.5pt; ddo-char-set: 0"
        Me.txtName.Text = Nothing
        Me.txtName.Top = 3.634252!
        Me.txtName.Width = 6.889763!
        '
        'Line50
        '
        Me.Line50.Height = 0.0!
        Me.Line50.Left = 0.6900001!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 9.344862!
        Me.Line50.Width = 0.0!
        Me.Line50.X1 = 0.6900001!
        Me.Line50.X2 = 0.6900001!
        Me.Line50.Y1 = 9.344862!
        Me.Line50.Y2 = 9.344862!
        '
        'Line55
        '
        Me.Line55.Height = 0.0!
        Me.Line55.Left = 0.9275591!
        Me.Line55.LineWeight = 1.0!
        Me.Line55.Name = "Line55"
        Me.Line55.Top = 11.18967!
        Me.Line55.Width = 0.6874999!
        Me.Line55.X1 = 1.615059!
        Me.Line55.X2 = 0.9275591!
        Me.Line55.Y1 = 11.18967!
        Me.Line55.Y2 = 11.18967!
        '
        'txtPersNumber
        '
        Me.txtPersNumber.CanGrow = False
        Me.txtPersNumber.Height = 0.1875!
        Me.txtPersNumber.Left = 5.982775!
        Me.txtPersNumber.Name = "txtPersNumber"
        Me.txtPersNumber.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtPersNumber.Text = Nothing
        Me.txtPersNumber.Top = 3.094488!
        Me.txtPersNumber.Width = 1.75!
        '
        'lblReportName
        '
        Me.lblReportName.Height = 0.1875!
        Me.lblReportName.HyperLink = Nothing
        Me.lblReportName.Left = 0.9275591!
        Me.lblReportName.Name = "lblReportName"
        Me.lblReportName.Style = "font-size: 8pt"
        Me.lblReportName.Text = "SV 3SHM 01.15 Kelan hyväksymä lomake 1855"
        Me.lblReportName.Top = 11.242!
        Me.lblReportName.Width = 2.75!
        '
        'lblTopCornerHeader
        '
        Me.lblTopCornerHeader.Height = 0.566!
        Me.lblTopCornerHeader.HyperLink = Nothing
        Me.lblTopCornerHeader.Left = 3.451525!
        Me.lblTopCornerHeader.Name = "lblTopCornerHeader"
        Me.lblTopCornerHeader.Style = "font-size: 11.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblTopCornerHeader.Text = "TUTKIMUS- JA HOITOMÄÄRÄYS suuhygienistille"
        Me.lblTopCornerHeader.Top = 0.6299213!
        Me.lblTopCornerHeader.Width = 4.34375!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.9055118!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 3.425984!
        Me.Line1.Width = 6.889763!
        Me.Line1.X1 = 7.795275!
        Me.Line1.X2 = 0.9055118!
        Me.Line1.Y1 = 3.425984!
        Me.Line1.Y2 = 3.425984!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.9055118!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 3.823622!
        Me.Line2.Width = 6.889763!
        Me.Line2.X1 = 7.795275!
        Me.Line2.X2 = 0.9055118!
        Me.Line2.Y1 = 3.823622!
        Me.Line2.Y2 = 3.823622!
        '
        'lblFrontierVeteran
        '
        Me.lblFrontierVeteran.Height = 0.1875!
        Me.lblFrontierVeteran.HyperLink = Nothing
        Me.lblFrontierVeteran.Left = 1.114961!
        Me.lblFrontierVeteran.Name = "lblFrontierVeteran"
        Me.lblFrontierVeteran.Style = "font-size: 8pt"
        Me.lblFrontierVeteran.Tag = ""
        Me.lblFrontierVeteran.Text = "Rintamaveteraani tai miinanraivaaja"
        Me.lblFrontierVeteran.Top = 3.897244!
        Me.lblFrontierVeteran.Width = 6.680315!
        '
        'ShapeFrontierVeteran
        '
        Me.ShapeFrontierVeteran.Height = 0.1736111!
        Me.ShapeFrontierVeteran.Left = 0.9055118!
        Me.ShapeFrontierVeteran.Name = "ShapeFrontierVeteran"
        Me.ShapeFrontierVeteran.RoundingRadius = 9.999999!
        Me.ShapeFrontierVeteran.Top = 3.897244!
        Me.ShapeFrontierVeteran.Width = 0.1736111!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 0.9055118!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 4.136614!
        Me.Line3.Width = 6.889763!
        Me.Line3.X1 = 7.795275!
        Me.Line3.X2 = 0.9055118!
        Me.Line3.Y1 = 4.136614!
        Me.Line3.Y2 = 4.136614!
        '
        'lblDateOfTreatment
        '
        Me.lblDateOfTreatment.Height = 0.1875!
        Me.lblDateOfTreatment.HyperLink = Nothing
        Me.lblDateOfTreatment.Left = 0.9055118!
        Me.lblDateOfTreatment.Name = "lblDateOfTreatment"
        Me.lblDateOfTreatment.Style = "font-size: 8pt"
        Me.lblDateOfTreatment.Text = "Päivämäärä jolloin hammaslääkäri teki määräyksen perusteena olevan tutkimuksen"
        Me.lblDateOfTreatment.Top = 4.157874!
        Me.lblDateOfTreatment.Width = 6.889763!
        '
        'txtDateOfTreatment
        '
        Me.txtDateOfTreatment.Height = 0.2030001!
        Me.txtDateOfTreatment.HyperLink = Nothing
        Me.txtDateOfTreatment.Left = 0.9055118!
        Me.txtDateOfTreatment.Name = "txtDateOfTreatment"
        Me.txtDateOfTreatment.Style = "font-size: 11.5pt; ddo-char-set: 0"
        Me.txtDateOfTreatment.Text = Nothing
        Me.txtDateOfTreatment.Top = 4.345374!
        Me.txtDateOfTreatment.Width = 4.8125!
        '
        'lblCaretaking
        '
        Me.lblCaretaking.Height = 0.1875!
        Me.lblCaretaking.HyperLink = Nothing
        Me.lblCaretaking.Left = 1.114961!
        Me.lblCaretaking.Name = "lblCaretaking"
        Me.lblCaretaking.Style = "font-size: 8pt"
        Me.lblCaretaking.Text = "Ien- tai kiinnityskudossairauden hoito"
        Me.lblCaretaking.Top = 4.589764!
        Me.lblCaretaking.Width = 6.680316!
        '
        'ShapeBox
        '
        Me.ShapeBox.Height = 0.1736111!
        Me.ShapeBox.Left = 0.9275591!
        Me.ShapeBox.Name = "ShapeBox"
        Me.ShapeBox.RoundingRadius = 9.999999!
        Me.ShapeBox.Top = 4.589764!
        Me.ShapeBox.Width = 0.1736111!
        '
        'imgCareTaking
        '
        Me.imgCareTaking.Height = 0.1875!
        Me.imgCareTaking.ImageData = CType(resources.GetObject("imgCareTaking.ImageData"), System.IO.Stream)
        Me.imgCareTaking.Left = 0.9055118!
        Me.imgCareTaking.Name = "imgCareTaking"
        Me.imgCareTaking.Top = 4.589764!
        Me.imgCareTaking.Width = 0.1875!
        '
        'Line5
        '
        Me.Line5.Height = 0.0!
        Me.Line5.Left = 0.9055118!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 4.56811!
        Me.Line5.Width = 6.889763!
        Me.Line5.X1 = 7.795275!
        Me.Line5.X2 = 0.9055118!
        Me.Line5.Y1 = 4.56811!
        Me.Line5.Y2 = 4.56811!
        '
        'lblHygienistResearch
        '
        Me.lblHygienistResearch.Height = 0.1875!
        Me.lblHygienistResearch.HyperLink = Nothing
        Me.lblHygienistResearch.Left = 0.9055118!
        Me.lblHygienistResearch.Name = "lblHygienistResearch"
        Me.lblHygienistResearch.Style = "font-size: 8pt"
        Me.lblHygienistResearch.Text = "Suuhygienistin tekemän tutkimuksen tai antaman hoidon tavoitteet"
        Me.lblHygienistResearch.Top = 4.891339!
        Me.lblHygienistResearch.Width = 6.889763!
        '
        'Line6
        '
        Me.Line6.Height = 0.0!
        Me.Line6.Left = 0.9055118!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 4.859843!
        Me.Line6.Width = 6.889763!
        Me.Line6.X1 = 7.795275!
        Me.Line6.X2 = 0.9055118!
        Me.Line6.Y1 = 4.859843!
        Me.Line6.Y2 = 4.859843!
        '
        'lblMoreInformation
        '
        Me.lblMoreInformation.Height = 0.1875!
        Me.lblMoreInformation.HyperLink = Nothing
        Me.lblMoreInformation.Left = 1.101181!
        Me.lblMoreInformation.Name = "lblMoreInformation"
        Me.lblMoreInformation.Style = "font-size: 8pt"
        Me.lblMoreInformation.Text = "Lisätietoja ohessa"
        Me.lblMoreInformation.Top = 6.588977!
        Me.lblMoreInformation.Width = 6.694094!
        '
        'Line7
        '
        Me.Line7.Height = 0.0!
        Me.Line7.Left = 0.9055118!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 6.776477!
        Me.Line7.Width = 6.889763!
        Me.Line7.X1 = 7.795275!
        Me.Line7.X2 = 0.9055118!
        Me.Line7.Y1 = 6.776477!
        Me.Line7.Y2 = 6.776477!
        '
        'lblPleaseNote
        '
        Me.lblPleaseNote.Height = 0.1875!
        Me.lblPleaseNote.HyperLink = Nothing
        Me.lblPleaseNote.Left = 0.9055118!
        Me.lblPleaseNote.Name = "lblPleaseNote"
        Me.lblPleaseNote.Style = "font-size: 8pt"
        Me.lblPleaseNote.Text = "Hoidossa huomioitavaa, esim. tahdistin, antibioottisuojaus, keinojuuret tai muu, " & _
            "mikä?"
        Me.lblPleaseNote.Top = 6.808001!
        Me.lblPleaseNote.Width = 6.889763!
        '
        'lblResearchInfo
        '
        Me.lblResearchInfo.Height = 0.1875!
        Me.lblResearchInfo.HyperLink = Nothing
        Me.lblResearchInfo.Left = 1.114173!
        Me.lblResearchInfo.Name = "lblResearchInfo"
        Me.lblResearchInfo.Style = "font-size: 8pt"
        Me.lblResearchInfo.Text = "Tutkimus tai hoito annettava potilaan kotona (perusteltava, tarvittaessa liite)"
        Me.lblResearchInfo.Top = 8.228347!
        Me.lblResearchInfo.Width = 6.681103!
        '
        'lblResearchTime
        '
        Me.lblResearchTime.Height = 0.1875!
        Me.lblResearchTime.HyperLink = Nothing
        Me.lblResearchTime.Left = 0.9055118!
        Me.lblResearchTime.Name = "lblResearchTime"
        Me.lblResearchTime.Style = "font-size: 8pt"
        Me.lblResearchTime.Text = "Hammaslääkärin määräämät tutkimus- ja hoitokerrat"
        Me.lblResearchTime.Top = 8.395276!
        Me.lblResearchTime.Width = 6.889763!
        '
        'Line8
        '
        Me.Line8.Height = 0.0!
        Me.Line8.Left = 0.9055118!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 8.415001!
        Me.Line8.Width = 6.889763!
        Me.Line8.X1 = 7.795275!
        Me.Line8.X2 = 0.9055118!
        Me.Line8.Y1 = 8.415001!
        Me.Line8.Y2 = 8.415001!
        '
        'Line9
        '
        Me.Line9.Height = 0.0!
        Me.Line9.Left = 0.9055118!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 10.08543!
        Me.Line9.Width = 6.889763!
        Me.Line9.X1 = 7.795275!
        Me.Line9.X2 = 0.9055118!
        Me.Line9.Y1 = 10.08543!
        Me.Line9.Y2 = 10.08543!
        '
        'lblTimes1To3
        '
        Me.lblTimes1To3.Height = 0.1875!
        Me.lblTimes1To3.HyperLink = Nothing
        Me.lblTimes1To3.Left = 1.114961!
        Me.lblTimes1To3.Name = "lblTimes1To3"
        Me.lblTimes1To3.Style = "font-size: 8pt"
        Me.lblTimes1To3.Text = "1-3 käyntiä"
        Me.lblTimes1To3.Top = 8.573623!
        Me.lblTimes1To3.Width = 0.9375!
        '
        'Line10
        '
        Me.Line10.Height = 0.0!
        Me.Line10.Left = 0.9055118!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 8.783072!
        Me.Line10.Width = 6.889763!
        Me.Line10.X1 = 7.795275!
        Me.Line10.X2 = 0.9055118!
        Me.Line10.Y1 = 8.783072!
        Me.Line10.Y2 = 8.783072!
        '
        'lblSignature
        '
        Me.lblSignature.Height = 0.1875!
        Me.lblSignature.HyperLink = Nothing
        Me.lblSignature.Left = 0.9055118!
        Me.lblSignature.Name = "lblSignature"
        Me.lblSignature.Style = "font-size: 8pt"
        Me.lblSignature.Text = "Paikka ja aika. Hammaslääkärin allekirjoitus ja leima tai nimen selvennys ja yksil" & _
            "ötunnus sekä puhelinnumero"
        Me.lblSignature.Top = 8.814969!
        Me.lblSignature.Width = 6.889763!
        '
        'Line11
        '
        Me.Line11.Height = 0.1875!
        Me.Line11.Left = 0.9275591!
        Me.Line11.LineWeight = 1.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 11.00217!
        Me.Line11.Width = 0.0!
        Me.Line11.X1 = 0.9275591!
        Me.Line11.X2 = 0.9275591!
        Me.Line11.Y1 = 11.00217!
        Me.Line11.Y2 = 11.18967!
        '
        'Line12
        '
        Me.Line12.Height = 0.1875!
        Me.Line12.Left = 1.615059!
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 11.00217!
        Me.Line12.Width = 0.0!
        Me.Line12.X1 = 1.615059!
        Me.Line12.X2 = 1.615059!
        Me.Line12.Y1 = 11.00217!
        Me.Line12.Y2 = 11.18967!
        '
        'Line13
        '
        Me.Line13.Height = 0.1875!
        Me.Line13.Left = 2.365058!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 11.00217!
        Me.Line13.Width = 0.0!
        Me.Line13.X1 = 2.365058!
        Me.Line13.X2 = 2.365058!
        Me.Line13.Y1 = 11.00217!
        Me.Line13.Y2 = 11.18967!
        '
        'Line14
        '
        Me.Line14.Height = 0.0!
        Me.Line14.Left = 1.615059!
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 11.18967!
        Me.Line14.Width = 0.7499989!
        Me.Line14.X1 = 2.365058!
        Me.Line14.X2 = 1.615059!
        Me.Line14.Y1 = 11.18967!
        Me.Line14.Y2 = 11.18967!
        '
        'Line15
        '
        Me.Line15.Height = 0.1875!
        Me.Line15.Left = 1.615059!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 11.00217!
        Me.Line15.Width = 0.0!
        Me.Line15.X1 = 1.615059!
        Me.Line15.X2 = 1.615059!
        Me.Line15.Y1 = 11.00217!
        Me.Line15.Y2 = 11.18967!
        '
        'Line16
        '
        Me.Line16.Height = 0.1875!
        Me.Line16.Left = 3.115058!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 11.00217!
        Me.Line16.Width = 0.0!
        Me.Line16.X1 = 3.115058!
        Me.Line16.X2 = 3.115058!
        Me.Line16.Y1 = 11.00217!
        Me.Line16.Y2 = 11.18967!
        '
        'Line17
        '
        Me.Line17.Height = 0.0!
        Me.Line17.Left = 2.365058!
        Me.Line17.LineWeight = 1.0!
        Me.Line17.Name = "Line17"
        Me.Line17.Top = 11.18967!
        Me.Line17.Width = 0.75!
        Me.Line17.X1 = 3.115058!
        Me.Line17.X2 = 2.365058!
        Me.Line17.Y1 = 11.18967!
        Me.Line17.Y2 = 11.18967!
        '
        'Line18
        '
        Me.Line18.Height = 0.1875!
        Me.Line18.Left = 2.365058!
        Me.Line18.LineWeight = 1.0!
        Me.Line18.Name = "Line18"
        Me.Line18.Top = 11.00217!
        Me.Line18.Width = 0.0!
        Me.Line18.X1 = 2.365058!
        Me.Line18.X2 = 2.365058!
        Me.Line18.Y1 = 11.00217!
        Me.Line18.Y2 = 11.18967!
        '
        'Line19
        '
        Me.Line19.Height = 0.1875!
        Me.Line19.Left = 3.802558!
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.Top = 11.00217!
        Me.Line19.Width = 0.0!
        Me.Line19.X1 = 3.802558!
        Me.Line19.X2 = 3.802558!
        Me.Line19.Y1 = 11.00217!
        Me.Line19.Y2 = 11.18967!
        '
        'Line20
        '
        Me.Line20.Height = 0.0!
        Me.Line20.Left = 3.115058!
        Me.Line20.LineWeight = 1.0!
        Me.Line20.Name = "Line20"
        Me.Line20.Top = 11.18967!
        Me.Line20.Width = 0.6875!
        Me.Line20.X1 = 3.802558!
        Me.Line20.X2 = 3.115058!
        Me.Line20.Y1 = 11.18967!
        Me.Line20.Y2 = 11.18967!
        '
        'Line21
        '
        Me.Line21.Height = 0.1875!
        Me.Line21.Left = 3.115058!
        Me.Line21.LineWeight = 1.0!
        Me.Line21.Name = "Line21"
        Me.Line21.Top = 11.00217!
        Me.Line21.Width = 0.0!
        Me.Line21.X1 = 3.115058!
        Me.Line21.X2 = 3.115058!
        Me.Line21.Y1 = 11.00217!
        Me.Line21.Y2 = 11.18967!
        '
        'Line22
        '
        Me.Line22.Height = 0.1875!
        Me.Line22.Left = 4.552568!
        Me.Line22.LineWeight = 1.0!
        Me.Line22.Name = "Line22"
        Me.Line22.Top = 11.00217!
        Me.Line22.Width = 0.0!
        Me.Line22.X1 = 4.552568!
        Me.Line22.X2 = 4.552568!
        Me.Line22.Y1 = 11.00217!
        Me.Line22.Y2 = 11.18967!
        '
        'Line23
        '
        Me.Line23.Height = 0.0!
        Me.Line23.Left = 3.802558!
        Me.Line23.LineWeight = 1.0!
        Me.Line23.Name = "Line23"
        Me.Line23.Top = 11.18967!
        Me.Line23.Width = 0.75001!
        Me.Line23.X1 = 4.552568!
        Me.Line23.X2 = 3.802558!
        Me.Line23.Y1 = 11.18967!
        Me.Line23.Y2 = 11.18967!
        '
        'Line24
        '
        Me.Line24.Height = 0.1875!
        Me.Line24.Left = 3.802558!
        Me.Line24.LineWeight = 1.0!
        Me.Line24.Name = "Line24"
        Me.Line24.Top = 11.00217!
        Me.Line24.Width = 0.0!
        Me.Line24.X1 = 3.802558!
        Me.Line24.X2 = 3.802558!
        Me.Line24.Y1 = 11.00217!
        Me.Line24.Y2 = 11.18967!
        '
        'Line25
        '
        Me.Line25.Height = 0.1875!
        Me.Line25.Left = 5.302574!
        Me.Line25.LineWeight = 1.0!
        Me.Line25.Name = "Line25"
        Me.Line25.Top = 11.00217!
        Me.Line25.Width = 0.0!
        Me.Line25.X1 = 5.302574!
        Me.Line25.X2 = 5.302574!
        Me.Line25.Y1 = 11.00217!
        Me.Line25.Y2 = 11.18967!
        '
        'Line26
        '
        Me.Line26.Height = 0.0!
        Me.Line26.Left = 4.552568!
        Me.Line26.LineWeight = 1.0!
        Me.Line26.Name = "Line26"
        Me.Line26.Top = 11.18967!
        Me.Line26.Width = 0.7500062!
        Me.Line26.X1 = 5.302574!
        Me.Line26.X2 = 4.552568!
        Me.Line26.Y1 = 11.18967!
        Me.Line26.Y2 = 11.18967!
        '
        'Line27
        '
        Me.Line27.Height = 0.1875!
        Me.Line27.Left = 4.552568!
        Me.Line27.LineWeight = 1.0!
        Me.Line27.Name = "Line27"
        Me.Line27.Top = 11.00217!
        Me.Line27.Width = 0.0!
        Me.Line27.X1 = 4.552568!
        Me.Line27.X2 = 4.552568!
        Me.Line27.Y1 = 11.00217!
        Me.Line27.Y2 = 11.18967!
        '
        'Line28
        '
        Me.Line28.Height = 0.1875!
        Me.Line28.Left = 6.052574!
        Me.Line28.LineWeight = 1.0!
        Me.Line28.Name = "Line28"
        Me.Line28.Top = 11.00217!
        Me.Line28.Width = 0.0!
        Me.Line28.X1 = 6.052574!
        Me.Line28.X2 = 6.052574!
        Me.Line28.Y1 = 11.00217!
        Me.Line28.Y2 = 11.18967!
        '
        'Line29
        '
        Me.Line29.Height = 0.0!
        Me.Line29.Left = 5.302574!
        Me.Line29.LineWeight = 1.0!
        Me.Line29.Name = "Line29"
        Me.Line29.Top = 11.18967!
        Me.Line29.Width = 0.75!
        Me.Line29.X1 = 6.052574!
        Me.Line29.X2 = 5.302574!
        Me.Line29.Y1 = 11.18967!
        Me.Line29.Y2 = 11.18967!
        '
        'Line30
        '
        Me.Line30.Height = 0.1875!
        Me.Line30.Left = 5.302574!
        Me.Line30.LineWeight = 1.0!
        Me.Line30.Name = "Line30"
        Me.Line30.Top = 11.00217!
        Me.Line30.Width = 0.0!
        Me.Line30.X1 = 5.302574!
        Me.Line30.X2 = 5.302574!
        Me.Line30.Y1 = 11.00217!
        Me.Line30.Y2 = 11.18967!
        '
        'Line31
        '
        Me.Line31.Height = 0.1875!
        Me.Line31.Left = 6.802574!
        Me.Line31.LineWeight = 1.0!
        Me.Line31.Name = "Line31"
        Me.Line31.Top = 11.00217!
        Me.Line31.Width = 0.0!
        Me.Line31.X1 = 6.802574!
        Me.Line31.X2 = 6.802574!
        Me.Line31.Y1 = 11.00217!
        Me.Line31.Y2 = 11.18967!
        '
        'Line32
        '
        Me.Line32.Height = 0.0!
        Me.Line32.Left = 6.052574!
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.Top = 11.18967!
        Me.Line32.Width = 0.75!
        Me.Line32.X1 = 6.802574!
        Me.Line32.X2 = 6.052574!
        Me.Line32.Y1 = 11.18967!
        Me.Line32.Y2 = 11.18967!
        '
        'Line33
        '
        Me.Line33.Height = 0.1875!
        Me.Line33.Left = 6.052574!
        Me.Line33.LineWeight = 1.0!
        Me.Line33.Name = "Line33"
        Me.Line33.Top = 11.00217!
        Me.Line33.Width = 0.0!
        Me.Line33.X1 = 6.052574!
        Me.Line33.X2 = 6.052574!
        Me.Line33.Y1 = 11.00217!
        Me.Line33.Y2 = 11.18967!
        '
        'Line34
        '
        Me.Line34.Height = 0.0!
        Me.Line34.Left = 0.9275591!
        Me.Line34.LineWeight = 1.0!
        Me.Line34.Name = "Line34"
        Me.Line34.Top = 10.81467!
        Me.Line34.Width = 0.6874999!
        Me.Line34.X1 = 1.615059!
        Me.Line34.X2 = 0.9275591!
        Me.Line34.Y1 = 10.81467!
        Me.Line34.Y2 = 10.81467!
        '
        'Line35
        '
        Me.Line35.Height = 0.1875!
        Me.Line35.Left = 0.9275591!
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 10.62717!
        Me.Line35.Width = 0.0!
        Me.Line35.X1 = 0.9275591!
        Me.Line35.X2 = 0.9275591!
        Me.Line35.Y1 = 10.62717!
        Me.Line35.Y2 = 10.81467!
        '
        'Line36
        '
        Me.Line36.Height = 0.1875!
        Me.Line36.Left = 1.615059!
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.Top = 10.62717!
        Me.Line36.Width = 0.0!
        Me.Line36.X1 = 1.615059!
        Me.Line36.X2 = 1.615059!
        Me.Line36.Y1 = 10.62717!
        Me.Line36.Y2 = 10.81467!
        '
        'Line37
        '
        Me.Line37.Height = 0.1875!
        Me.Line37.Left = 2.365058!
        Me.Line37.LineWeight = 1.0!
        Me.Line37.Name = "Line37"
        Me.Line37.Top = 10.62717!
        Me.Line37.Width = 0.0!
        Me.Line37.X1 = 2.365058!
        Me.Line37.X2 = 2.365058!
        Me.Line37.Y1 = 10.62717!
        Me.Line37.Y2 = 10.81467!
        '
        'Line38
        '
        Me.Line38.Height = 0.0!
        Me.Line38.Left = 1.615059!
        Me.Line38.LineWeight = 1.0!
        Me.Line38.Name = "Line38"
        Me.Line38.Top = 10.81467!
        Me.Line38.Width = 0.7499989!
        Me.Line38.X1 = 2.365058!
        Me.Line38.X2 = 1.615059!
        Me.Line38.Y1 = 10.81467!
        Me.Line38.Y2 = 10.81467!
        '
        'Line39
        '
        Me.Line39.Height = 0.1875!
        Me.Line39.Left = 1.615059!
        Me.Line39.LineWeight = 1.0!
        Me.Line39.Name = "Line39"
        Me.Line39.Top = 10.62717!
        Me.Line39.Width = 0.0!
        Me.Line39.X1 = 1.615059!
        Me.Line39.X2 = 1.615059!
        Me.Line39.Y1 = 10.62717!
        Me.Line39.Y2 = 10.81467!
        '
        'Line40
        '
        Me.Line40.Height = 0.1875!
        Me.Line40.Left = 3.115058!
        Me.Line40.LineWeight = 1.0!
        Me.Line40.Name = "Line40"
        Me.Line40.Top = 10.62717!
        Me.Line40.Width = 0.0!
        Me.Line40.X1 = 3.115058!
        Me.Line40.X2 = 3.115058!
        Me.Line40.Y1 = 10.62717!
        Me.Line40.Y2 = 10.81467!
        '
        'Line41
        '
        Me.Line41.Height = 0.0!
        Me.Line41.Left = 2.365058!
        Me.Line41.LineWeight = 1.0!
        Me.Line41.Name = "Line41"
        Me.Line41.Top = 10.81467!
        Me.Line41.Width = 0.75!
        Me.Line41.X1 = 3.115058!
        Me.Line41.X2 = 2.365058!
        Me.Line41.Y1 = 10.81467!
        Me.Line41.Y2 = 10.81467!
        '
        'Line42
        '
        Me.Line42.Height = 0.1875!
        Me.Line42.Left = 2.365058!
        Me.Line42.LineWeight = 1.0!
        Me.Line42.Name = "Line42"
        Me.Line42.Top = 10.62717!
        Me.Line42.Width = 0.0!
        Me.Line42.X1 = 2.365058!
        Me.Line42.X2 = 2.365058!
        Me.Line42.Y1 = 10.62717!
        Me.Line42.Y2 = 10.81467!
        '
        'Line43
        '
        Me.Line43.Height = 0.1875!
        Me.Line43.Left = 3.802558!
        Me.Line43.LineWeight = 1.0!
        Me.Line43.Name = "Line43"
        Me.Line43.Top = 10.62717!
        Me.Line43.Width = 0.0!
        Me.Line43.X1 = 3.802558!
        Me.Line43.X2 = 3.802558!
        Me.Line43.Y1 = 10.62717!
        Me.Line43.Y2 = 10.81467!
        '
        'Line44
        '
        Me.Line44.Height = 0.0!
        Me.Line44.Left = 3.115058!
        Me.Line44.LineWeight = 1.0!
        Me.Line44.Name = "Line44"
        Me.Line44.Top = 10.81467!
        Me.Line44.Width = 0.6875!
        Me.Line44.X1 = 3.802558!
        Me.Line44.X2 = 3.115058!
        Me.Line44.Y1 = 10.81467!
        Me.Line44.Y2 = 10.81467!
        '
        'Line45
        '
        Me.Line45.Height = 0.1875!
        Me.Line45.Left = 3.115058!
        Me.Line45.LineWeight = 1.0!
        Me.Line45.Name = "Line45"
        Me.Line45.Top = 10.62717!
        Me.Line45.Width = 0.0!
        Me.Line45.X1 = 3.115058!
        Me.Line45.X2 = 3.115058!
        Me.Line45.Y1 = 10.62717!
        Me.Line45.Y2 = 10.81467!
        '
        'Line46
        '
        Me.Line46.Height = 0.1875!
        Me.Line46.Left = 4.552568!
        Me.Line46.LineWeight = 1.0!
        Me.Line46.Name = "Line46"
        Me.Line46.Top = 10.62717!
        Me.Line46.Width = 0.0!
        Me.Line46.X1 = 4.552568!
        Me.Line46.X2 = 4.552568!
        Me.Line46.Y1 = 10.62717!
        Me.Line46.Y2 = 10.81467!
        '
        'Line47
        '
        Me.Line47.Height = 0.0!
        Me.Line47.Left = 3.802558!
        Me.Line47.LineWeight = 1.0!
        Me.Line47.Name = "Line47"
        Me.Line47.Top = 10.81467!
        Me.Line47.Width = 0.75001!
        Me.Line47.X1 = 4.552568!
        Me.Line47.X2 = 3.802558!
        Me.Line47.Y1 = 10.81467!
        Me.Line47.Y2 = 10.81467!
        '
        'Line48
        '
        Me.Line48.Height = 0.1875!
        Me.Line48.Left = 3.802558!
        Me.Line48.LineWeight = 1.0!
        Me.Line48.Name = "Line48"
        Me.Line48.Top = 10.62717!
        Me.Line48.Width = 0.0!
        Me.Line48.X1 = 3.802558!
        Me.Line48.X2 = 3.802558!
        Me.Line48.Y1 = 10.62717!
        Me.Line48.Y2 = 10.81467!
        '
        'Line49
        '
        Me.Line49.Height = 0.1875!
        Me.Line49.Left = 5.302574!
        Me.Line49.LineWeight = 1.0!
        Me.Line49.Name = "Line49"
        Me.Line49.Top = 10.62717!
        Me.Line49.Width = 0.0!
        Me.Line49.X1 = 5.302574!
        Me.Line49.X2 = 5.302574!
        Me.Line49.Y1 = 10.62717!
        Me.Line49.Y2 = 10.81467!
        '
        'Line51
        '
        Me.Line51.Height = 0.0!
        Me.Line51.Left = 4.552568!
        Me.Line51.LineWeight = 1.0!
        Me.Line51.Name = "Line51"
        Me.Line51.Top = 10.81467!
        Me.Line51.Width = 0.7500062!
        Me.Line51.X1 = 5.302574!
        Me.Line51.X2 = 4.552568!
        Me.Line51.Y1 = 10.81467!
        Me.Line51.Y2 = 10.81467!
        '
        'Line52
        '
        Me.Line52.Height = 0.1875!
        Me.Line52.Left = 4.552568!
        Me.Line52.LineWeight = 1.0!
        Me.Line52.Name = "Line52"
        Me.Line52.Top = 10.62717!
        Me.Line52.Width = 0.0!
        Me.Line52.X1 = 4.552568!
        Me.Line52.X2 = 4.552568!
        Me.Line52.Y1 = 10.62717!
        Me.Line52.Y2 = 10.81467!
        '
        'Line53
        '
        Me.Line53.Height = 0.1875!
        Me.Line53.Left = 6.052574!
        Me.Line53.LineWeight = 1.0!
        Me.Line53.Name = "Line53"
        Me.Line53.Top = 10.62717!
        Me.Line53.Width = 0.0!
        Me.Line53.X1 = 6.052574!
        Me.Line53.X2 = 6.052574!
        Me.Line53.Y1 = 10.62717!
        Me.Line53.Y2 = 10.81467!
        '
        'Line54
        '
        Me.Line54.Height = 0.0!
        Me.Line54.Left = 5.302574!
        Me.Line54.LineWeight = 1.0!
        Me.Line54.Name = "Line54"
        Me.Line54.Top = 10.81467!
        Me.Line54.Width = 0.75!
        Me.Line54.X1 = 6.052574!
        Me.Line54.X2 = 5.302574!
        Me.Line54.Y1 = 10.81467!
        Me.Line54.Y2 = 10.81467!
        '
        'Line56
        '
        Me.Line56.Height = 0.1875!
        Me.Line56.Left = 5.302059!
        Me.Line56.LineWeight = 1.0!
        Me.Line56.Name = "Line56"
        Me.Line56.Top = 10.62675!
        Me.Line56.Width = 0.0!
        Me.Line56.X1 = 5.302059!
        Me.Line56.X2 = 5.302059!
        Me.Line56.Y1 = 10.62675!
        Me.Line56.Y2 = 10.81425!
        '
        'Line59
        '
        Me.Line59.Height = 0.1875!
        Me.Line59.Left = 6.052574!
        Me.Line59.LineWeight = 1.0!
        Me.Line59.Name = "Line59"
        Me.Line59.Top = 10.62717!
        Me.Line59.Width = 0.0!
        Me.Line59.X1 = 6.052574!
        Me.Line59.X2 = 6.052574!
        Me.Line59.Y1 = 10.62717!
        Me.Line59.Y2 = 10.81467!
        '
        'lblTimes4To6
        '
        Me.lblTimes4To6.Height = 0.1875!
        Me.lblTimes4To6.HyperLink = Nothing
        Me.lblTimes4To6.Left = 2.439764!
        Me.lblTimes4To6.Name = "lblTimes4To6"
        Me.lblTimes4To6.Style = "font-size: 8pt"
        Me.lblTimes4To6.Text = "4-6 käyntiä"
        Me.lblTimes4To6.Top = 8.559843!
        Me.lblTimes4To6.Width = 0.9375!
        '
        'imgTimes4To6
        '
        Me.imgTimes4To6.Height = 0.1875!
        Me.imgTimes4To6.ImageData = CType(resources.GetObject("imgTimes4To6.ImageData"), System.IO.Stream)
        Me.imgTimes4To6.Left = 2.25246!
        Me.imgTimes4To6.Name = "imgTimes4To6"
        Me.imgTimes4To6.Top = 8.573623!
        Me.imgTimes4To6.Width = 0.1875!
        '
        'imgTimes7To9
        '
        Me.imgTimes7To9.Height = 0.1875!
        Me.imgTimes7To9.ImageData = CType(resources.GetObject("imgTimes7To9.ImageData"), System.IO.Stream)
        Me.imgTimes7To9.Left = 3.75246!
        Me.imgTimes7To9.Name = "imgTimes7To9"
        Me.imgTimes7To9.Top = 8.573623!
        Me.imgTimes7To9.Width = 0.1875!
        '
        'lblTimes7To9
        '
        Me.lblTimes7To9.Height = 0.1875!
        Me.lblTimes7To9.HyperLink = Nothing
        Me.lblTimes7To9.Left = 3.925985!
        Me.lblTimes7To9.Name = "lblTimes7To9"
        Me.lblTimes7To9.Style = "font-size: 8pt"
        Me.lblTimes7To9.Text = "7-9 käyntiä"
        Me.lblTimes7To9.Top = 8.573623!
        Me.lblTimes7To9.Width = 0.9375!
        '
        'imgTimes10To12
        '
        Me.imgTimes10To12.Height = 0.1875!
        Me.imgTimes10To12.ImageData = CType(resources.GetObject("imgTimes10To12.ImageData"), System.IO.Stream)
        Me.imgTimes10To12.Left = 5.252475!
        Me.imgTimes10To12.Name = "imgTimes10To12"
        Me.imgTimes10To12.Top = 8.573623!
        Me.imgTimes10To12.Width = 0.1875!
        '
        'lblTimes10To12
        '
        Me.lblTimes10To12.Height = 0.1875!
        Me.lblTimes10To12.HyperLink = Nothing
        Me.lblTimes10To12.Left = 5.425985!
        Me.lblTimes10To12.Name = "lblTimes10To12"
        Me.lblTimes10To12.Style = "font-size: 8pt"
        Me.lblTimes10To12.Text = "10-12 käyntiä"
        Me.lblTimes10To12.Top = 8.573623!
        Me.lblTimes10To12.Width = 0.9375!
        '
        'lblTimes13To15
        '
        Me.lblTimes13To15.Height = 0.1875!
        Me.lblTimes13To15.HyperLink = Nothing
        Me.lblTimes13To15.Left = 6.802756!
        Me.lblTimes13To15.Name = "lblTimes13To15"
        Me.lblTimes13To15.Style = "font-size: 8pt"
        Me.lblTimes13To15.Text = "13-15 käyntiä"
        Me.lblTimes13To15.Top = 8.573623!
        Me.lblTimes13To15.Width = 0.9375!
        '
        'imgTimes13To15
        '
        Me.imgTimes13To15.Height = 0.1875!
        Me.imgTimes13To15.ImageData = CType(resources.GetObject("imgTimes13To15.ImageData"), System.IO.Stream)
        Me.imgTimes13To15.Left = 6.609056!
        Me.imgTimes13To15.Name = "imgTimes13To15"
        Me.imgTimes13To15.Top = 8.573623!
        Me.imgTimes13To15.Width = 0.1875!
        '
        'Shape4
        '
        Me.Shape4.Height = 0.1736111!
        Me.Shape4.Left = 2.25246!
        Me.Shape4.Name = "Shape4"
        Me.Shape4.RoundingRadius = 9.999999!
        Me.Shape4.Top = 8.573623!
        Me.Shape4.Width = 0.1736111!
        '
        'Shape5
        '
        Me.Shape5.Height = 0.1736111!
        Me.Shape5.Left = 3.75246!
        Me.Shape5.Name = "Shape5"
        Me.Shape5.RoundingRadius = 9.999999!
        Me.Shape5.Top = 8.573623!
        Me.Shape5.Width = 0.1736111!
        '
        'Shape6
        '
        Me.Shape6.Height = 0.1736111!
        Me.Shape6.Left = 5.252475!
        Me.Shape6.Name = "Shape6"
        Me.Shape6.RoundingRadius = 9.999999!
        Me.Shape6.Top = 8.573623!
        Me.Shape6.Width = 0.1736111!
        '
        'Shape7
        '
        Me.Shape7.Height = 0.1736111!
        Me.Shape7.Left = 6.609056!
        Me.Shape7.Name = "Shape7"
        Me.Shape7.RoundingRadius = 9.999999!
        Me.Shape7.Top = 8.573623!
        Me.Shape7.Width = 0.1736111!
        '
        'txtReasonForTreatment
        '
        Me.txtReasonForTreatment.Height = 1.146!
        Me.txtReasonForTreatment.Left = 0.9055118!
        Me.txtReasonForTreatment.Name = "txtReasonForTreatment"
        Me.txtReasonForTreatment.Text = Nothing
        Me.txtReasonForTreatment.Top = 5.094506!
        Me.txtReasonForTreatment.Width = 6.889763!
        '
        'txtAdditionalInfo
        '
        Me.txtAdditionalInfo.Height = 1.208!
        Me.txtAdditionalInfo.Left = 0.9055118!
        Me.txtAdditionalInfo.Name = "txtAdditionalInfo"
        Me.txtAdditionalInfo.Text = Nothing
        Me.txtAdditionalInfo.Top = 7.009001!
        Me.txtAdditionalInfo.Width = 6.889763!
        '
        'Barcode1
        '
        Me.Barcode1.Direction = DataDynamics.ActiveReports.BarCodeDirection.BottomToTop
        Me.Barcode1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Barcode1.Height = 2.3333!
        Me.Barcode1.Left = 0.278!
        Me.Barcode1.Name = "Barcode1"
        Me.Barcode1.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128_A
        Me.Barcode1.Text = "SV 3SHM SIVU 1"
        Me.Barcode1.Top = 9.083!
        Me.Barcode1.Width = 0.3937!
        '
        'LabelPageNumber
        '
        Me.LabelPageNumber.Height = 0.1875!
        Me.LabelPageNumber.HyperLink = Nothing
        Me.LabelPageNumber.Left = 7.08691!
        Me.LabelPageNumber.Name = "LabelPageNumber"
        Me.LabelPageNumber.Style = "font-size: 8pt; text-align: right"
        Me.LabelPageNumber.Text = "Sivu 1 (1)"
        Me.LabelPageNumber.Top = 11.18976!
        Me.LabelPageNumber.Width = 0.7083654!
        '
        'DayOfBirthTextLabel
        '
        Me.DayOfBirthTextLabel.Height = 0.1555119!
        Me.DayOfBirthTextLabel.HyperLink = Nothing
        Me.DayOfBirthTextLabel.Left = 5.920079!
        Me.DayOfBirthTextLabel.Name = "DayOfBirthTextLabel"
        Me.DayOfBirthTextLabel.Style = "font-size: 8pt"
        Me.DayOfBirthTextLabel.Text = "Henkilötunnus"
        Me.DayOfBirthTextLabel.Top = 2.820866!
        Me.DayOfBirthTextLabel.Width = 1.25!
        '
        'rptFiKelaSV3SHM
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.00388889!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 7.874016!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.imgTimes1To3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTreatmentAtHome, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgAdditionalInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgFrontierVeteran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSignatureDentist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMarkDates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNamePatient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPersNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReportName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTopCornerHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFrontierVeteran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDateOfTreatment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateOfTreatment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCaretaking, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCareTaking, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHygienistResearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMoreInformation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPleaseNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblResearchInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblResearchTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimes1To3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSignature, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimes4To6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTimes4To6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTimes7To9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimes7To9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTimes10To12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimes10To12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimes13To15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTimes13To15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReasonForTreatment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdditionalInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DayOfBirthTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' Every data-driven value on the page is set in this handler. None of the controls declares a
    ''' data field, so the section prints only what is assigned here.
    ''' </summary>
    Private Sub rptFiKelaSV3SHM_ReportStart(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles MyBase.ReportStart
        ' bShowInSwedish must be set before the report runs. Only the printed labels are
        ' translated, and the barcode text is never changed.
        If bShowInSwedish Then TranslateToSwedish()

        ' Name and personal number are filled in only when the active customer is a MainActor;
        ' otherwise they print blank. The first cast throws if the customer is not an Actor at
        ' all.
        If CType(OPUS.Global.OpusGlobal.Instance().ActiveCustomer, Actor).ActorType = ActorType.MainActor Then
            ' The cast to MainActor depends on the ActorType check above. An Actor that reports
            ' MainActor but is not a MainActor would make CType throw here.
            Me.txtName.Text = CType(OPUS.Global.OpusGlobal.Instance().ActiveCustomer, MainActor).DisplayedName
            Me.txtPersNumber.Text = CType(OPUS.Global.OpusGlobal.Instance().ActiveCustomer, MainActor).DisplayedPersonalNo
        End If

        ' The form data is fetched each time the report starts. The result must contain a table
        ' named FiExaminationForm, otherwise the Tables lookup below yields Nothing.
        _dsExamForm = OPUS.Global.OpusGlobal.Instance().DentalWebService.GetDentalExaminationFIById(_examFormId)

        ' Every row overwrites the texts and the four option ticks, so the last row decides them.
        ' Visit ticks are only ever switched on, so they accumulate across rows. With no rows the
        ' fields stay blank and every tick stays hidden.
        For Each row As DataRow In _dsExamForm.Tables("FiExaminationForm").Rows
            ' A null flag converts to an empty string, and Boolean.Parse throws on that.
            imgFrontierVeteran.Visible = Boolean.Parse(row.Item("FrontVeteran").ToString)
            ' Boolean.Parse accepts "True" or "False" in any letter case. This is the text a
            ' Boolean column gives through ToString.
            imgCareTaking.Visible = Boolean.Parse(row.Item("TreatmentOfGum").ToString)
            imgAdditionalInfo.Visible = Boolean.Parse(row.Item("AdditionalInformationAttached").ToString)
            ' ExaminationAtHome drives the tick beside lblResearchInfo, at Top 8.22756.
            imgTreatmentAtHome.Visible = Boolean.Parse(row.Item("ExaminationAtHome").ToString)

            ' CDate throws on DBNull, so every row must carry a non-null ExaminationDate.
            Dim date1 As Date = CDate(row.Item("ExaminationDate"))
            ' ToShortDateString formats with the current culture, so the printed date order
            ' follows the machine settings rather than the chosen form language.
            txtDateOfTreatment.Text = date1.ToShortDateString
            ' DBNull turns into an empty string through ToString, so a missing reason prints an
            ' empty box rather than failing.
            txtReasonForTreatment.Text = row.Item("ReasonForVisit").ToString

            ' This column fills the box under lblPleaseNote, not a box tied to the
            ' additional-information tick.
            txtAdditionalInfo.Text = row.Item("ToObserveInExamination").ToString


            ' Only the lower bound of each range ticks a box, so 1, 4, 7, 10 or 13 marks 1-3, 4-6,
            ' 7-9, 10-12 or 13-15 visits. Any other number leaves every visit box unticked, and a
            ' null or non-numeric value makes Integer.Parse throw.
            Select Case Integer.Parse(row.Item("SuggestedExaminationOccasions").ToString)
                Case 1
                    imgTimes1To3.Visible = True
                Case 4
                    imgTimes4To6.Visible = True
                Case 7
                    imgTimes7To9.Visible = True
                Case 10
                    imgTimes10To12.Visible = True
                Case 13
                    imgTimes13To15.Visible = True
            End Select

            ' The business work phone is the default, and a non-empty Phone value on the row
            ' replaces it.
            Dim fornamn As String
            ' Read on every row even when Phone later replaces it. The cast throws if
            ' ActiveBusiness is not an Actor.
            fornamn = CType(OPUS.Global.OpusGlobal.Instance().ActiveBusiness, Actor).PhoneWork
            ' A DBNull Phone also turns into an empty string, so it keeps the business number.
            If (row.Item("Phone").ToString <> "") Then
                fornamn = row.Item("Phone").ToString
            End If

            ' OrdinationDate wins when it is set, and PrintOutDate is the fallback. Both are
            ' called late-bound on the boxed Date value, so a null in the chosen column fails
            ' here.
            If IsDBNull(row.Item("OrdinationDate")) Then
                ' The line ends with NewLine so that the name and phone start a second line. A
                ' null City leaves a trailing comma and space, as in "3.2.2015, ".
                txtSignatureDentist.Text = row.Item("PrintOutDate").ToShortDateString & ", " & row.Item("City").ToString & System.Environment.NewLine
            Else
                txtSignatureDentist.Text = row.Item("OrdinationDate").ToShortDateString & ", " & row.Item("City").ToString & System.Environment.NewLine
            End If
            ' The block reads "date, City" on its first line and "DentistName, phone[, SFnr]" on
            ' the second, for example "3.2.2015, Turku" then "Name, 02 123 456, 12345".
            txtSignatureDentist.Text = txtSignatureDentist.Text & row.Item("DentistName").ToString() & ", " & fornamn

            ' SFnr and its leading comma are added only when the column text is non-empty.
            If row.Item("SFnr").ToString.Length > 0 Then txtSignatureDentist.Text &= ", " & row.Item("SFnr").ToString()

        Next

    End Sub

    ''' <summary>
    ''' Nothing is adjusted per format pass. All control values are already fixed by ReportStart.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Only fixed captions change here. Values written by ReportStart, the barcode and the Finnish
    ''' heading text in the designer's resource strings are not touched, apart from txtHeader, which
    ''' is replaced.
    ''' </summary>
    Private Sub TranslateToSwedish()
        ' On failure a statement is skipped and translation continues, so one bad assignment can
        ' leave a single label in Finnish.
        On Error Resume Next

        ' The box is 0.566 in tall, which holds the two lines forced by the CR LF below.
        With lblTopCornerHeader
            ' The explicit CR LF breaks fix where lines wrap, matching the printed form rather
            ' than relying on the control's own wrapping.
            .Text = "UNDERSÖKNINGS-/BEHANDLINGSORDINATION" & Chr(13) & Chr(10)
            ' Appended after the CR LF, so this phrase always starts the second line.
            .Text = .Text & "för behandling hos munhygienist"
        End With

        With txtHeader
            ' Each sentence chunk ends with its own CR LF, so the header keeps eleven fixed lines
            ' inside the 1.677 inch tall box.
            .Text = "Behandling som getts av en munhygienist ersätts på basis av en och samma ordination för högst 15 undersöknings- och behandlings- " & Chr(13) & Chr(10)
            .Text = .Text & "omgångar förutsatt att undersökningen har utförts eller behandlingen getts inom två år från ordinationen." & Chr(13) & Chr(10)
            .Text = .Text & "Rätt till ersättning för behandling av sjukdom i tandköttet eller stödjevävnaderna förutsätter att tandläkaren har gjort en anteckning om " & Chr(13) & Chr(10)
            .Text = .Text & "behandlingen på blanketten." & Chr(13) & Chr(10)
            .Text = .Text & "För en undersökning av munnen och tänderna som utförts av en munhygienist betalas ersättning en gång vartannat kalenderår." & Chr(13) & Chr(10)
            .Text = .Text & "Vårdgivaren ska redogöra för behandlingen och arvodena på blanketten Utredning om munhygienistbehandling och uttagna arvoden," & Chr(13) & Chr(10)
            ' The form code stands alone on its own line because the previous chunk ends with CR
            ' LF.
            .Text = .Text & "SV 3SHSr." & Chr(13) & Chr(10)
            .Text = .Text & "Till en ansökan om ersättning som lämnas in till FPA ska fogas undersöknings- och behandlingsordinationen i original samt munhygienistens " & Chr(13) & Chr(10)
            .Text = .Text & "utredning." & Chr(13) & Chr(10)
            .Text = .Text & "Om ersättning söks för en del av de ordinerade besöken ska undersöknings- och behandlingsordinationen i original fogas till den första" & Chr(13) & Chr(10)
            .Text = .Text & "ansökan." & Chr(13) & Chr(10)
        End With

        ' The caption above the personal-number box at Top 2.820866.
        With DayOfBirthTextLabel
            .Text = "Personbeteckning"
        End With

        With lblNamePatient
            .Text = "Patientens namn"
        End With

        With lblFrontierVeteran
            .Text = "Frontveteran eller minröjare"
        End With

        With lblDateOfTreatment
            .Text = "Datum för den tandläkarundersökning som ordinationen grundar sig på"
        End With

        With lblCaretaking
            .Text = "Behandling av sjukdom i tandköttet eller stödjevävnaderna"
        End With

        With lblHygienistResearch
            .Text = "Syftet med undersökningen eller behandlingen hos en munhygienist"
        End With

        With lblMoreInformation
            .Text = "Ytterligare information bifogas"
        End With

        With lblPleaseNote
            .Text = "Att beakta i samband med behandlingen: exempelvis pacemaker, antibiotikaskydd, tandimplantat eller något annat; vad?"
        End With

        With lblResearchInfo
            .Text = "Undersökningen ska utföras eller behandlingen ges hemma hos patienten (motivering, vid behov i en separat bilaga)"
        End With

        With lblResearchTime
            .Text = "Av tandläkaren ordinerade undersöknings- och behandlingsomgångar"
        End With

        With lblTimes1To3
            ' The Swedish range captions use an en dash, while the designer's Finnish captions use
            ' a plain hyphen, for example "1-3 käyntiä".
            .Text = "1–3 besök"
        End With

        With lblTimes4To6
            .Text = "4–6 besök"
        End With

        With lblTimes7To9
            .Text = "7–9 besök"
        End With

        With lblTimes10To12
            .Text = "10–12 besök"
        End With

        With lblTimes13To15
            .Text = "13–15 besök"
        End With

        With lblSignature
            .Text = "Ort och datum. Tandläkarens underskrift och stämpel eller namnförtydligande och identifikationskod samt telefonnummer"
        End With

        With lblMarkDates
            .Text = "Vårdgivaren antecknar besöksdatum i nedanstående kolumner om ersättning söks för en del av de ordinerade besöken."
        End With

        With lblReportName
            ' The form identifier printed in the lower left, inside the 2.75 in wide label.
            .Text = "SV 3SHMr 01.15 Av FPA godkänd blankett 1855r"
        End With

        With LabelPageNumber
            ' Replaces the designer's "Sivu 1 (1)". The page count is fixed text, not computed.
            .Text = "Sida 1 (1)"
        End With

    End Sub

    ''' <summary>
    ''' These are the four option ticks and the five visit-count ticks. ReportStart only switches
    ''' them on, so they must start hidden.
    ''' </summary>
    Private Sub HideImages()

        ' Together these nine lines cover every Picture control the designer adds to the Detail
        ' section.
        Me.imgCareTaking.Visible = False
        Me.imgFrontierVeteran.Visible = False
        Me.imgAdditionalInfo.Visible = False
        Me.imgTreatmentAtHome.Visible = False
        Me.imgTimes1To3.Visible = False
        Me.imgTimes4To6.Visible = False
        Me.imgTimes7To9.Visible = False
        Me.imgTimes10To12.Visible = False
        Me.imgTimes13To15.Visible = False

    End Sub

    ''' <summary>
    ''' Sets the same height and width as the designer and a Left of 0.2778 against the designer's
    ''' 0.278. It then derives Top from the bottom edge rather than setting it directly.
    ''' </summary>
    Private Sub SetupBarCode()

        Barcode1.Height = 2.3333
        Barcode1.Width = 0.3937
        ' The bottom edge is kept at 11.4166 in: 11.4166 - 2.3333 = 9.0833, which matches the
        ' designer Top of 9.083.
        Barcode1.Top = 11.4166 - Barcode1.Height
        ' About 0.278 in from the page's left edge. The left margin is 0, so this places the
        ' barcode beside the date cells, whose left edge is at 0.9275591.
        Barcode1.Left = 0.2778

    End Sub
End Class
