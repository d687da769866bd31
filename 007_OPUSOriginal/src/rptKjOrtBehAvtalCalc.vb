Imports OPUS.UI.GUI
''' <summary>
''' Agreement header with one Detail row per TermList entry.
''' </summary>
Public Class rptKjOrtBehAvtalCalc
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' One String array per instalment, in print order.
    ''' </summary>
    Public TermList As ArrayList

    ''' <summary>
    ''' The three sections are added to the report in the order ReportHeader, Detail, ReportFooter.
    ''' The header holds the agreement fields and captions, Detail holds one instalment row, and the
    ''' footer has zero height, so it adds no space.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private Shape1 As DataDynamics.ActiveReports.Shape = Nothing
    Private Shape2 As DataDynamics.ActiveReports.Shape = Nothing
    Private Shape3 As DataDynamics.ActiveReports.Shape = Nothing
    Private Shape4 As DataDynamics.ActiveReports.Shape = Nothing
    Private Shape16 As DataDynamics.ActiveReports.Shape = Nothing
    Private Shape17 As DataDynamics.ActiveReports.Shape = Nothing
    Private Shape12 As DataDynamics.ActiveReports.Shape = Nothing
    Private Shape13 As DataDynamics.ActiveReports.Shape = Nothing
    Private Shape14 As DataDynamics.ActiveReports.Shape = Nothing
    Private Shape15 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' The Public labels get no designed text, so they print only what is written to them before
    ''' the report runs. The Private captions keep their designer text unless Translate replaces it.
    ''' </summary>
    Public lblInfo As DataDynamics.ActiveReports.Label = Nothing
    Private lblTimeCaptionPre As DataDynamics.ActiveReports.Label = Nothing
    Public lblTime As DataDynamics.ActiveReports.Label = Nothing
    Private lblTimeCaptionAfter As DataDynamics.ActiveReports.Label = Nothing
    Private lblAmountCaption As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmount As DataDynamics.ActiveReports.Label = Nothing
    Public lblREfusion As DataDynamics.ActiveReports.Label = Nothing
    Private lblRefusionCaption As DataDynamics.ActiveReports.Label = Nothing
    Private lblRefusion2Caption As DataDynamics.ActiveReports.Label = Nothing
    Public lblRefusion2 As DataDynamics.ActiveReports.Label = Nothing
    Private lblAgreementAmountCaption As DataDynamics.ActiveReports.Label = Nothing
    Public lblAgreementAmount As DataDynamics.ActiveReports.Label = Nothing
    Private lblOpt1 As DataDynamics.ActiveReports.Label = Nothing
    Private lblOpt2 As DataDynamics.ActiveReports.Label = Nothing
    Private lblTerm1Caption As DataDynamics.ActiveReports.Label = Nothing
    Public lblTerm1 As DataDynamics.ActiveReports.Label = Nothing
    Private lblInterestCaption As DataDynamics.ActiveReports.Label = Nothing
    Public lblInterest As DataDynamics.ActiveReports.Label = Nothing
    Private lblTermsPerYearCaption As DataDynamics.ActiveReports.Label = Nothing
    Public lblTermsPerYear As DataDynamics.ActiveReports.Label = Nothing
    Private lblOtherTermsCaption As DataDynamics.ActiveReports.Label = Nothing
    Public lblOtherTerms As DataDynamics.ActiveReports.Label = Nothing
    Private lblTermInterestCaption As DataDynamics.ActiveReports.Label = Nothing
    Public lblTermInterest As DataDynamics.ActiveReports.Label = Nothing
    Private lblTotalTermsCaption As DataDynamics.ActiveReports.Label = Nothing
    Public lblTotalTerms As DataDynamics.ActiveReports.Label = Nothing
    Private lblDueDateCaption As DataDynamics.ActiveReports.Label = Nothing
    Public lblDueDate As DataDynamics.ActiveReports.Label = Nothing
    Private lblDueDayCaption As DataDynamics.ActiveReports.Label = Nothing
    Public lblDueDay As DataDynamics.ActiveReports.Label = Nothing
    Private lblAmountWithoutCaption As DataDynamics.ActiveReports.Label = Nothing
    Public lblDateWithout As DataDynamics.ActiveReports.Label = Nothing
    Public lblWithoutAmount As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The two check boxes have empty text. Their visible captions are the separate labels lblOpt1
    ''' and lblOpt2, which Translate fills.
    ''' </summary>
    Public chkOpt1 As DataDynamics.ActiveReports.CheckBox = Nothing
    Public chkOpt2 As DataDynamics.ActiveReports.CheckBox = Nothing
    ''' <summary>
    ''' The lines are placed by fixed X and Y coordinates, while the shapes and labels take their
    ''' Location from the resource file. Moving one kind without the other breaks the layout.
    ''' </summary>
    Private Line1 As DataDynamics.ActiveReports.Line = Nothing
    Private Line2 As DataDynamics.ActiveReports.Line = Nothing
    Private Line3 As DataDynamics.ActiveReports.Line = Nothing
    Private Line4 As DataDynamics.ActiveReports.Line = Nothing
    Private Line5 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Label is designed hidden, so its "Label1" text does not print unless Visible is set.
    ''' </summary>
    Public lblDate As DataDynamics.ActiveReports.Label = Nothing
    Public Label As DataDynamics.ActiveReports.Label = Nothing
    Private Shape19 As DataDynamics.ActiveReports.Shape = Nothing
    Private Shape18 As DataDynamics.ActiveReports.Shape = Nothing
    ''' <summary>
    ''' All three row labels are rewritten on every Detail pass that still has an entry to print, so
    ''' no value carries over from the previous row.
    ''' </summary>
    Private lblTempTerm As DataDynamics.ActiveReports.Label = Nothing
    Public lblTempTerm2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblTempTerm3 As DataDynamics.ActiveReports.Label = Nothing

    ''' <summary>
    ''' InitializeComponent must run before anything touches a control field, because every field is
    ''' Nothing until it does.
    ''' </summary>
    Public Sub New()

        MyBase.New()
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Index of the next TermList entry to print. It also equals the number of entries printed so
    ''' far.
    ''' </summary>
    Private intTerms As Integer
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptKjOrtBehAvtalCalc))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Shape19 = New DataDynamics.ActiveReports.Shape
        Me.Shape18 = New DataDynamics.ActiveReports.Shape
        Me.lblTempTerm = New DataDynamics.ActiveReports.Label
        Me.lblTempTerm2 = New DataDynamics.ActiveReports.Label
        Me.lblTempTerm3 = New DataDynamics.ActiveReports.Label
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.Shape2 = New DataDynamics.ActiveReports.Shape
        Me.Shape3 = New DataDynamics.ActiveReports.Shape
        Me.Shape4 = New DataDynamics.ActiveReports.Shape
        Me.Shape16 = New DataDynamics.ActiveReports.Shape
        Me.Shape17 = New DataDynamics.ActiveReports.Shape
        Me.Shape12 = New DataDynamics.ActiveReports.Shape
        Me.Shape13 = New DataDynamics.ActiveReports.Shape
        Me.Shape14 = New DataDynamics.ActiveReports.Shape
        Me.Shape15 = New DataDynamics.ActiveReports.Shape
        Me.lblInfo = New DataDynamics.ActiveReports.Label
        Me.lblTimeCaptionPre = New DataDynamics.ActiveReports.Label
        Me.lblTime = New DataDynamics.ActiveReports.Label
        Me.lblTimeCaptionAfter = New DataDynamics.ActiveReports.Label
        Me.lblAmountCaption = New DataDynamics.ActiveReports.Label
        Me.lblAmount = New DataDynamics.ActiveReports.Label
        Me.lblREfusion = New DataDynamics.ActiveReports.Label
        Me.lblRefusionCaption = New DataDynamics.ActiveReports.Label
        Me.lblRefusion2Caption = New DataDynamics.ActiveReports.Label
        Me.lblRefusion2 = New DataDynamics.ActiveReports.Label
        Me.lblAgreementAmountCaption = New DataDynamics.ActiveReports.Label
        Me.lblAgreementAmount = New DataDynamics.ActiveReports.Label
        Me.lblOpt1 = New DataDynamics.ActiveReports.Label
        Me.lblOpt2 = New DataDynamics.ActiveReports.Label
        Me.lblTerm1Caption = New DataDynamics.ActiveReports.Label
        Me.lblTerm1 = New DataDynamics.ActiveReports.Label
        Me.lblInterestCaption = New DataDynamics.ActiveReports.Label
        Me.lblInterest = New DataDynamics.ActiveReports.Label
        Me.lblTermsPerYearCaption = New DataDynamics.ActiveReports.Label
        Me.lblTermsPerYear = New DataDynamics.ActiveReports.Label
        Me.lblOtherTermsCaption = New DataDynamics.ActiveReports.Label
        Me.lblOtherTerms = New DataDynamics.ActiveReports.Label
        Me.lblTermInterestCaption = New DataDynamics.ActiveReports.Label
        Me.lblTermInterest = New DataDynamics.ActiveReports.Label
        Me.lblTotalTermsCaption = New DataDynamics.ActiveReports.Label
        Me.lblTotalTerms = New DataDynamics.ActiveReports.Label
        Me.lblDueDateCaption = New DataDynamics.ActiveReports.Label
        Me.lblDueDate = New DataDynamics.ActiveReports.Label
        Me.lblDueDayCaption = New DataDynamics.ActiveReports.Label
        Me.lblDueDay = New DataDynamics.ActiveReports.Label
        Me.lblAmountWithoutCaption = New DataDynamics.ActiveReports.Label
        Me.lblDateWithout = New DataDynamics.ActiveReports.Label
        Me.lblWithoutAmount = New DataDynamics.ActiveReports.Label
        Me.chkOpt1 = New DataDynamics.ActiveReports.CheckBox
        Me.chkOpt2 = New DataDynamics.ActiveReports.CheckBox
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.lblDate = New DataDynamics.ActiveReports.Label
        Me.Label = New DataDynamics.ActiveReports.Label
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        CType(Me.lblTempTerm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTempTerm2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTempTerm3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimeCaptionPre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimeCaptionAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmountCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblREfusion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRefusionCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRefusion2Caption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRefusion2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAgreementAmountCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAgreementAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOpt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOpt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTerm1Caption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTerm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInterestCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInterest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTermsPerYearCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTermsPerYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOtherTermsCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOtherTerms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTermInterestCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTermInterest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotalTermsCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotalTerms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDueDateCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDueDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDueDayCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDueDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmountWithoutCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDateWithout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWithoutAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOpt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOpt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape19, Me.Shape18, Me.lblTempTerm, Me.lblTempTerm2, Me.lblTempTerm3})
        Me.Detail.Height = 0.21875!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Shape19
        '
        Me.Shape19.Location = resources.GetObject("Shape19.Location")
        Me.Shape19.Name = "Shape19"
        Me.Shape19.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        '
        'Shape18
        '
        Me.Shape18.Location = resources.GetObject("Shape18.Location")
        Me.Shape18.Name = "Shape18"
        Me.Shape18.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        '
        'lblTempTerm
        '
        Me.lblTempTerm.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTempTerm.HyperLink = Nothing
        Me.lblTempTerm.Location = resources.GetObject("lblTempTerm.Location")
        Me.lblTempTerm.Name = "lblTempTerm"
        Me.lblTempTerm.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
        Me.lblTempTerm.Text = "Termin ..."
        Me.lblTempTerm.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTempTerm2
        '
        Me.lblTempTerm2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTempTerm2.HyperLink = Nothing
        Me.lblTempTerm2.Location = resources.GetObject("lblTempTerm2.Location")
        Me.lblTempTerm2.Name = "lblTempTerm2"
        Me.lblTempTerm2.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblTempTerm2.Text = Nothing
        Me.lblTempTerm2.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTempTerm3
        '
        Me.lblTempTerm3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTempTerm3.HyperLink = Nothing
        Me.lblTempTerm3.Location = resources.GetObject("lblTempTerm3.Location")
        Me.lblTempTerm3.Name = "lblTempTerm3"
        Me.lblTempTerm3.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblTempTerm3.Text = Nothing
        Me.lblTempTerm3.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape1, Me.Shape2, Me.Shape3, Me.Shape4, Me.Shape16, Me.Shape17, Me.Shape12, Me.Shape13, Me.Shape14, Me.Shape15, Me.lblInfo, Me.lblTimeCaptionPre, Me.lblTime, Me.lblTimeCaptionAfter, Me.lblAmountCaption, Me.lblAmount, Me.lblREfusion, Me.lblRefusionCaption, Me.lblRefusion2Caption, Me.lblRefusion2, Me.lblAgreementAmountCaption, Me.lblAgreementAmount, Me.lblOpt1, Me.lblOpt2, Me.lblTerm1Caption, Me.lblTerm1, Me.lblInterestCaption, Me.lblInterest, Me.lblTermsPerYearCaption, Me.lblTermsPerYear, Me.lblOtherTermsCaption, Me.lblOtherTerms, Me.lblTermInterestCaption, Me.lblTermInterest, Me.lblTotalTermsCaption, Me.lblTotalTerms, Me.lblDueDateCaption, Me.lblDueDate, Me.lblDueDayCaption, Me.lblDueDay, Me.lblAmountWithoutCaption, Me.lblDateWithout, Me.lblWithoutAmount, Me.chkOpt1, Me.chkOpt2, Me.Line1, Me.Line2, Me.Line3, Me.Line4, Me.Line5, Me.lblDate, Me.Label})
        Me.ReportHeader.Height = 3.604167!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'Shape1
        '
        Me.Shape1.Location = resources.GetObject("Shape1.Location")
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Size = New System.Drawing.SizeF(0.5902778!, 0.1965278!)
        '
        'Shape2
        '
        Me.Shape2.Location = resources.GetObject("Shape2.Location")
        Me.Shape2.Name = "Shape2"
        Me.Shape2.Size = New System.Drawing.SizeF(1.968056!, 0.1965278!)
        '
        'Shape3
        '
        Me.Shape3.Location = resources.GetObject("Shape3.Location")
        Me.Shape3.Name = "Shape3"
        Me.Shape3.Size = New System.Drawing.SizeF(0.39375!, 0.1972222!)
        '
        'Shape4
        '
        Me.Shape4.Location = resources.GetObject("Shape4.Location")
        Me.Shape4.Name = "Shape4"
        Me.Shape4.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
        '
        'Shape16
        '
        Me.Shape16.Location = resources.GetObject("Shape16.Location")
        Me.Shape16.Name = "Shape16"
        Me.Shape16.Size = New System.Drawing.SizeF(1.18125!, 0.7875!)
        '
        'Shape17
        '
        Me.Shape17.Location = resources.GetObject("Shape17.Location")
        Me.Shape17.Name = "Shape17"
        Me.Shape17.Size = New System.Drawing.SizeF(1.18125!, 0.5902778!)
        '
        'Shape12
        '
        Me.Shape12.Location = resources.GetObject("Shape12.Location")
        Me.Shape12.Name = "Shape12"
        Me.Shape12.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        '
        'Shape13
        '
        Me.Shape13.Location = resources.GetObject("Shape13.Location")
        Me.Shape13.Name = "Shape13"
        Me.Shape13.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        '
        'Shape14
        '
        Me.Shape14.Location = resources.GetObject("Shape14.Location")
        Me.Shape14.Name = "Shape14"
        Me.Shape14.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
        '
        'Shape15
        '
        Me.Shape15.Location = resources.GetObject("Shape15.Location")
        Me.Shape15.Name = "Shape15"
        Me.Shape15.Size = New System.Drawing.SizeF(1.180556!, 0.1972222!)
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.HyperLink = Nothing
        Me.lblInfo.Location = resources.GetObject("lblInfo.Location")
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.SizeF(3.740278!, 0.2951389!)
        Me.lblInfo.Text = Nothing
        '
        'lblTimeCaptionPre
        '
        Me.lblTimeCaptionPre.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTimeCaptionPre.HyperLink = Nothing
        Me.lblTimeCaptionPre.Location = resources.GetObject("lblTimeCaptionPre.Location")
        Me.lblTimeCaptionPre.Name = "lblTimeCaptionPre"
        Me.lblTimeCaptionPre.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblTimeCaptionPre.Text = "Behandlingstid ca:"
        Me.lblTimeCaptionPre.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTime
        '
        Me.lblTime.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTime.HyperLink = Nothing
        Me.lblTime.Location = resources.GetObject("lblTime.Location")
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.SizeF(0.5902778!, 0.1965278!)
        Me.lblTime.Text = Nothing
        Me.lblTime.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTimeCaptionAfter
        '
        Me.lblTimeCaptionAfter.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTimeCaptionAfter.HyperLink = Nothing
        Me.lblTimeCaptionAfter.Location = resources.GetObject("lblTimeCaptionAfter.Location")
        Me.lblTimeCaptionAfter.Name = "lblTimeCaptionAfter"
        Me.lblTimeCaptionAfter.Size = New System.Drawing.SizeF(1.771528!, 0.1965278!)
        Me.lblTimeCaptionAfter.Text = "år med aktiv behandling"
        Me.lblTimeCaptionAfter.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblAmountCaption
        '
        Me.lblAmountCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblAmountCaption.HyperLink = Nothing
        Me.lblAmountCaption.Location = resources.GetObject("lblAmountCaption.Location")
        Me.lblAmountCaption.Name = "lblAmountCaption"
        Me.lblAmountCaption.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblAmountCaption.Text = "Honorar:"
        Me.lblAmountCaption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblAmount
        '
        Me.lblAmount.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblAmount.HyperLink = Nothing
        Me.lblAmount.Location = resources.GetObject("lblAmount.Location")
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.SizeF(1.968056!, 0.1965278!)
        Me.lblAmount.Text = Nothing
        Me.lblAmount.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblREfusion
        '
        Me.lblREfusion.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblREfusion.HyperLink = Nothing
        Me.lblREfusion.Location = resources.GetObject("lblREfusion.Location")
        Me.lblREfusion.Name = "lblREfusion"
        Me.lblREfusion.Size = New System.Drawing.SizeF(0.39375!, 0.1972222!)
        Me.lblREfusion.Text = Nothing
        Me.lblREfusion.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblRefusionCaption
        '
        Me.lblRefusionCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblRefusionCaption.HyperLink = Nothing
        Me.lblRefusionCaption.Location = resources.GetObject("lblRefusionCaption.Location")
        Me.lblRefusionCaption.Name = "lblRefusionCaption"
        Me.lblRefusionCaption.Size = New System.Drawing.SizeF(2.3625!, 0.1972222!)
        Me.lblRefusionCaption.Text = "Det sökes om trygderefusjon som:"
        Me.lblRefusionCaption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblRefusion2Caption
        '
        Me.lblRefusion2Caption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblRefusion2Caption.HyperLink = Nothing
        Me.lblRefusion2Caption.Location = resources.GetObject("lblRefusion2Caption.Location")
        Me.lblRefusion2Caption.Name = "lblRefusion2Caption"
        Me.lblRefusion2Caption.Size = New System.Drawing.SizeF(0.7868056!, 0.1972222!)
        Me.lblRefusion2Caption.Text = "% av Kr"
        Me.lblRefusion2Caption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblRefusion2
        '
        Me.lblRefusion2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblRefusion2.HyperLink = Nothing
        Me.lblRefusion2.Location = resources.GetObject("lblRefusion2.Location")
        Me.lblRefusion2.Name = "lblRefusion2"
        Me.lblRefusion2.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
        Me.lblRefusion2.Text = Nothing
        Me.lblRefusion2.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblAgreementAmountCaption
        '
        Me.lblAgreementAmountCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblAgreementAmountCaption.HyperLink = Nothing
        Me.lblAgreementAmountCaption.Location = resources.GetObject("lblAgreementAmountCaption.Location")
        Me.lblAgreementAmountCaption.Name = "lblAgreementAmountCaption"
        Me.lblAgreementAmountCaption.Size = New System.Drawing.SizeF(0.9840278!, 0.1972222!)
        Me.lblAgreementAmountCaption.Text = "Avtalebelop:"
        Me.lblAgreementAmountCaption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblAgreementAmount
        '
        Me.lblAgreementAmount.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblAgreementAmount.HyperLink = Nothing
        Me.lblAgreementAmount.Location = resources.GetObject("lblAgreementAmount.Location")
        Me.lblAgreementAmount.Name = "lblAgreementAmount"
        Me.lblAgreementAmount.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
        Me.lblAgreementAmount.Text = Nothing
        Me.lblAgreementAmount.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblOpt1
        '
        Me.lblOpt1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblOpt1.HyperLink = Nothing
        Me.lblOpt1.Location = resources.GetObject("lblOpt1.Location")
        Me.lblOpt1.Name = "lblOpt1"
        Me.lblOpt1.Size = New System.Drawing.SizeF(1.575!, 0.1965278!)
        Me.lblOpt1.Text = "Bruk refusjonsbelop"
        Me.lblOpt1.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblOpt2
        '
        Me.lblOpt2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblOpt2.HyperLink = Nothing
        Me.lblOpt2.Location = resources.GetObject("lblOpt2.Location")
        Me.lblOpt2.Name = "lblOpt2"
        Me.lblOpt2.Size = New System.Drawing.SizeF(2.3625!, 0.1965278!)
        Me.lblOpt2.Text = "Bruk belop til Tannlegen (x % av refusjonsbel.)"
        Me.lblOpt2.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTerm1Caption
        '
        Me.lblTerm1Caption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTerm1Caption.HyperLink = Nothing
        Me.lblTerm1Caption.Location = resources.GetObject("lblTerm1Caption.Location")
        Me.lblTerm1Caption.Name = "lblTerm1Caption"
        Me.lblTerm1Caption.Size = New System.Drawing.SizeF(0.9840278!, 0.1965278!)
        Me.lblTerm1Caption.Text = "Termin 1:"
        Me.lblTerm1Caption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTerm1
        '
        Me.lblTerm1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTerm1.HyperLink = Nothing
        Me.lblTerm1.Location = resources.GetObject("lblTerm1.Location")
        Me.lblTerm1.Name = "lblTerm1"
        Me.lblTerm1.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblTerm1.Text = Nothing
        Me.lblTerm1.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblInterestCaption
        '
        Me.lblInterestCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblInterestCaption.HyperLink = Nothing
        Me.lblInterestCaption.Location = resources.GetObject("lblInterestCaption.Location")
        Me.lblInterestCaption.Name = "lblInterestCaption"
        Me.lblInterestCaption.Size = New System.Drawing.SizeF(0.9840278!, 0.1972222!)
        Me.lblInterestCaption.Text = "Rentesats:"
        Me.lblInterestCaption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblInterest
        '
        Me.lblInterest.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblInterest.HyperLink = Nothing
        Me.lblInterest.Location = resources.GetObject("lblInterest.Location")
        Me.lblInterest.Name = "lblInterest"
        Me.lblInterest.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
        Me.lblInterest.Text = Nothing
        Me.lblInterest.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTermsPerYearCaption
        '
        Me.lblTermsPerYearCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTermsPerYearCaption.HyperLink = Nothing
        Me.lblTermsPerYearCaption.Location = resources.GetObject("lblTermsPerYearCaption.Location")
        Me.lblTermsPerYearCaption.Name = "lblTermsPerYearCaption"
        Me.lblTermsPerYearCaption.Size = New System.Drawing.SizeF(0.9840278!, 0.1965278!)
        Me.lblTermsPerYearCaption.Text = "Ant. avdrag pr. år:"
        Me.lblTermsPerYearCaption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTermsPerYear
        '
        Me.lblTermsPerYear.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTermsPerYear.HyperLink = Nothing
        Me.lblTermsPerYear.Location = resources.GetObject("lblTermsPerYear.Location")
        Me.lblTermsPerYear.Name = "lblTermsPerYear"
        Me.lblTermsPerYear.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblTermsPerYear.Text = Nothing
        Me.lblTermsPerYear.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblOtherTermsCaption
        '
        Me.lblOtherTermsCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblOtherTermsCaption.HyperLink = Nothing
        Me.lblOtherTermsCaption.Location = resources.GetObject("lblOtherTermsCaption.Location")
        Me.lblOtherTermsCaption.Name = "lblOtherTermsCaption"
        Me.lblOtherTermsCaption.Size = New System.Drawing.SizeF(0.9840278!, 0.1965278!)
        Me.lblOtherTermsCaption.Text = "Andre terminer:"
        Me.lblOtherTermsCaption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblOtherTerms
        '
        Me.lblOtherTerms.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblOtherTerms.HyperLink = Nothing
        Me.lblOtherTerms.Location = resources.GetObject("lblOtherTerms.Location")
        Me.lblOtherTerms.Name = "lblOtherTerms"
        Me.lblOtherTerms.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblOtherTerms.Text = Nothing
        Me.lblOtherTerms.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTermInterestCaption
        '
        Me.lblTermInterestCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTermInterestCaption.HyperLink = Nothing
        Me.lblTermInterestCaption.Location = resources.GetObject("lblTermInterestCaption.Location")
        Me.lblTermInterestCaption.Name = "lblTermInterestCaption"
        Me.lblTermInterestCaption.Size = New System.Drawing.SizeF(0.9840278!, 0.1972222!)
        Me.lblTermInterestCaption.Text = "Termingebyr:"
        Me.lblTermInterestCaption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTermInterest
        '
        Me.lblTermInterest.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTermInterest.HyperLink = Nothing
        Me.lblTermInterest.Location = resources.GetObject("lblTermInterest.Location")
        Me.lblTermInterest.Name = "lblTermInterest"
        Me.lblTermInterest.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
        Me.lblTermInterest.Text = Nothing
        Me.lblTermInterest.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTotalTermsCaption
        '
        Me.lblTotalTermsCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTotalTermsCaption.HyperLink = Nothing
        Me.lblTotalTermsCaption.Location = resources.GetObject("lblTotalTermsCaption.Location")
        Me.lblTotalTermsCaption.Name = "lblTotalTermsCaption"
        Me.lblTotalTermsCaption.Size = New System.Drawing.SizeF(0.9840278!, 0.1965278!)
        Me.lblTotalTermsCaption.Text = "Tot. ant. avdrag:"
        Me.lblTotalTermsCaption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTotalTerms
        '
        Me.lblTotalTerms.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTotalTerms.HyperLink = Nothing
        Me.lblTotalTerms.Location = resources.GetObject("lblTotalTerms.Location")
        Me.lblTotalTerms.Name = "lblTotalTerms"
        Me.lblTotalTerms.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblTotalTerms.Text = Nothing
        Me.lblTotalTerms.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblDueDateCaption
        '
        Me.lblDueDateCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblDueDateCaption.HyperLink = Nothing
        Me.lblDueDateCaption.Location = resources.GetObject("lblDueDateCaption.Location")
        Me.lblDueDateCaption.Name = "lblDueDateCaption"
        Me.lblDueDateCaption.Size = New System.Drawing.SizeF(0.9840278!, 0.1965278!)
        Me.lblDueDateCaption.Text = "Forste forfallsdato:"
        Me.lblDueDateCaption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblDueDate
        '
        Me.lblDueDate.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblDueDate.HyperLink = Nothing
        Me.lblDueDate.Location = resources.GetObject("lblDueDate.Location")
        Me.lblDueDate.Name = "lblDueDate"
        Me.lblDueDate.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblDueDate.Text = Nothing
        Me.lblDueDate.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblDueDayCaption
        '
        Me.lblDueDayCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblDueDayCaption.HyperLink = Nothing
        Me.lblDueDayCaption.Location = resources.GetObject("lblDueDayCaption.Location")
        Me.lblDueDayCaption.Name = "lblDueDayCaption"
        Me.lblDueDayCaption.Size = New System.Drawing.SizeF(1.082639!, 0.1965278!)
        Me.lblDueDayCaption.Text = "Månedlig forfallsdag:"
        Me.lblDueDayCaption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblDueDay
        '
        Me.lblDueDay.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblDueDay.HyperLink = Nothing
        Me.lblDueDay.Location = resources.GetObject("lblDueDay.Location")
        Me.lblDueDay.Name = "lblDueDay"
        Me.lblDueDay.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblDueDay.Text = Nothing
        Me.lblDueDay.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblAmountWithoutCaption
        '
        Me.lblAmountWithoutCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblAmountWithoutCaption.HyperLink = Nothing
        Me.lblAmountWithoutCaption.Location = resources.GetObject("lblAmountWithoutCaption.Location")
        Me.lblAmountWithoutCaption.Name = "lblAmountWithoutCaption"
        Me.lblAmountWithoutCaption.Size = New System.Drawing.SizeF(1.082639!, 0.39375!)
        Me.lblAmountWithoutCaption.Text = "Honorar (uten trygderefusjon):"
        '
        'lblDateWithout
        '
        Me.lblDateWithout.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblDateWithout.HyperLink = Nothing
        Me.lblDateWithout.Location = resources.GetObject("lblDateWithout.Location")
        Me.lblDateWithout.Name = "lblDateWithout"
        Me.lblDateWithout.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
        Me.lblDateWithout.Text = Nothing
        Me.lblDateWithout.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblWithoutAmount
        '
        Me.lblWithoutAmount.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblWithoutAmount.HyperLink = Nothing
        Me.lblWithoutAmount.Location = resources.GetObject("lblWithoutAmount.Location")
        Me.lblWithoutAmount.Name = "lblWithoutAmount"
        Me.lblWithoutAmount.Size = New System.Drawing.SizeF(1.180556!, 0.1972222!)
        Me.lblWithoutAmount.Text = Nothing
        Me.lblWithoutAmount.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'chkOpt1
        '
        Me.chkOpt1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOpt1.Location = resources.GetObject("chkOpt1.Location")
        Me.chkOpt1.Name = "chkOpt1"
        Me.chkOpt1.Size = New System.Drawing.SizeF(0.1965278!, 0.1965278!)
        Me.chkOpt1.Text = ""
        '
        'chkOpt2
        '
        Me.chkOpt2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOpt2.Location = resources.GetObject("chkOpt2.Location")
        Me.chkOpt2.Name = "chkOpt2"
        Me.chkOpt2.Size = New System.Drawing.SizeF(0.1965278!, 0.1965278!)
        Me.chkOpt2.Text = ""
        '
        'Line1
        '
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 1.18125!
        Me.Line1.X2 = 2.3625!
        Me.Line1.Y1 = 1.96875!
        Me.Line1.Y2 = 1.96875!
        '
        'Line2
        '
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 1.18125!
        Me.Line2.X2 = 2.3625!
        Me.Line2.Y1 = 2.165278!
        Me.Line2.Y2 = 2.165278!
        '
        'Line3
        '
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 1.18125!
        Me.Line3.X2 = 2.3625!
        Me.Line3.Y1 = 2.3625!
        Me.Line3.Y2 = 2.3625!
        '
        'Line4
        '
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 3.936805!
        Me.Line4.X2 = 5.118055!
        Me.Line4.Y1 = 2.165278!
        Me.Line4.Y2 = 2.165278!
        '
        'Line5
        '
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.X1 = 3.936805!
        Me.Line5.X2 = 5.118055!
        Me.Line5.Y1 = 2.3625!
        Me.Line5.Y2 = 2.3625!
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.HyperLink = Nothing
        Me.lblDate.Location = resources.GetObject("lblDate.Location")
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblDate.Text = "Label1"
        '
        'Label
        '
        Me.Label.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label.HyperLink = Nothing
        Me.Label.Location = resources.GetObject("Label.Location")
        Me.Label.Name = "Label"
        Me.Label.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.Label.Text = "Label1"
        Me.Label.Visible = False
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.KeepTogether = True
        Me.ReportFooter.Name = "ReportFooter"
        '
        'rptKjOrtBehAvtalCalc
        '
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.5118055!
        Me.PageSettings.Margins.Left = 0.5118055!
        Me.PageSettings.Margins.Right = 0.5118055!
        Me.PageSettings.Margins.Top = 0.5118055!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 5.905513!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; f" & _
                    "ont-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.lblTempTerm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTempTerm2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTempTerm3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimeCaptionPre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimeCaptionAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmountCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblREfusion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRefusionCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRefusion2Caption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRefusion2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAgreementAmountCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAgreementAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOpt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOpt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTerm1Caption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTerm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInterestCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInterest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTermsPerYearCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTermsPerYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOtherTermsCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOtherTerms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTermInterestCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTermInterest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotalTermsCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotalTerms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDueDateCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDueDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDueDayCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDueDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmountWithoutCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDateWithout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWithoutAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOpt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOpt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Detail is formatted repeatedly for one record, and intTerms decides which entry each pass
    ''' prints. For example, with 3 entries the passes take intTerms from 0 to 1 and from 1 to 2
    ''' without NextRecord, then from 2 to 3 with NextRecord.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' An entry that is not a String array fails the conversion below. This method has no error
        ' handler, so that error leaves the event.
        Dim arrTempTerm As String()
        ' TermList must be assigned before the report runs, or reading Count here throws. Once
        ' every entry has been printed, the labels and LayoutAction are left as the previous call
        ' set them.
        If intTerms < TermList.Count Then
            ' Rows are numbered from 1 and use the same prefix as the "1" caption in Translate.
            ' For example, the entry at index 2 prints as "... 3".
            Me.lblTempTerm.Text = LoadResString(6016) & " " & CStr(intTerms + 1)
            ' Each entry is read as a String array. Index 1 holds the due date and index 2 the
            ' amount, so an entry needs at least three elements when index 1 is a date.
            arrTempTerm = TermList.Item(intTerms)
            ' If index 1 is not a date, both columns are printed blank but the row still gets its
            ' number, and index 2 is not read.
            If IsDate(arrTempTerm(1)) = True Then
                ' The due date is printed exactly as stored. IsDate only checks that the text
                ' parses as a date and does not reformat it.
                Me.lblTempTerm2.Text = arrTempTerm(1)
                ' The amount is printed as the stored string, with no number formatting.
                Me.lblTempTerm3.Text = arrTempTerm(2)
            Else
                Me.lblTempTerm2.Text = ""
                Me.lblTempTerm3.Text = ""
            End If
            ' The counter moves before the remaining-entries test, so that test sees the entries
            ' still unprinted.
            intTerms = intTerms + 1
            ' intTerms has already moved past the current entry, so this tests whether any entries
            ' remain. Every entry prints; only the last moves on to the next record, so the
            ' others format Detail again for the same record.
            If intTerms < TermList.Count Then
                ' Leaving out NextRecord keeps the report on the same record, so Detail_Format
                ' runs again for the next entry.
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            Else
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            End If
        End If

    End Sub

    ''' <summary>
    ''' Translate runs first, then the date is set and the counter is reset, all before any section
    ''' is formatted.
    ''' </summary>
    Private Sub rptKjOrtBehAvtalCalc_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Translate()
        ' The printed date is the time the report starts, not a date taken from the agreement.
        lblDate.Text = Format(Now, GLBDateFormat)
        ' Resetting here lets a second run of the same instance list the entries from the first
        ' one again.
        intTerms = 0

    End Sub
    ''' <summary>
    ''' Each caption is looked up from a resource string, so the printed text depends on the loaded
    ''' resources rather than on the designer defaults.
    ''' </summary>
    Private Sub Translate()
        ' A failed lookup leaves that label with its designer text, and the captions after it are
        ' still set.
        On Error Resume Next
        lblOpt2.Text = LoadResString(5973)
        lblOpt1.Text = LoadResString(5974)
        lblOtherTermsCaption.Text = LoadResString(5979)
        lblTerm1Caption.Text = LoadResString(6016) & " 1"
        ' The caption is the resource text, a space, and the string GetCurrencyString returns for
        ' OpusCurrencyPound.
        lblRefusion2Caption.Text = LoadResString(5982) & " " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound)
        lblRefusionCaption.Text = LoadResString(5983)
        lblAmountCaption.Text = LoadResString(5984)
        lblTimeCaptionAfter.Text = LoadResString(5985)
        lblTimeCaptionPre.Text = LoadResString(5986)
        lblAmountWithoutCaption.Text = LoadResString(5989)
        lblAgreementAmountCaption.Text = LoadResString(5990)
        lblInterestCaption.Text = LoadResString(5991)
        lblTermInterestCaption.Text = LoadResString(5992)
        lblTotalTermsCaption.Text = LoadResString(5993)
        lblTermsPerYearCaption.Text = LoadResString(5994)
        lblDueDayCaption.Text = LoadResString(5995)
        lblDueDateCaption.Text = LoadResString(5996)
    End Sub

    ''' <summary>
    ''' The header's labels are not changed during formatting. They print with whatever text they
    ''' hold when the report runs.
    ''' </summary>
    Private Sub ReportHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader.Format

    End Sub

End Class
