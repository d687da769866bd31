Option Strict Off
Option Explicit On


''' <summary>
''' Patient invoice report. intType picks the layout. 1, 5, 8 and 12 list each treatment. 2, 6, 9
''' and 13 print one summary line. 3 and 10 print the remaining balance from Betaling. 4 and 11
''' print the prepaid amount negated.
''' </summary>
Public Class rptDFaktura
    Inherits DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' PageHeader, Detail and PageFooter are declared WithEvents so that the Handles clauses on
    ''' Detail_Format and PageFooter_Format can bind to them. InitializeComponent adds them to
    ''' Sections in header, detail, footer order.
    ''' </summary>
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public lblRDU_DFGDate As DataDynamics.ActiveReports.Label = Nothing
    Public lblDentist As DataDynamics.ActiveReports.Label = Nothing
    Public lblPNr As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' ReportStart writes the invoice period into lblDateStart and lblDateEnd from dtmMinDate and
    ''' dtmMaxDate, but only for the journal-based types.
    ''' </summary>
    Public lblDateStart As DataDynamics.ActiveReports.Label = Nothing
    Public lblDateEnd As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' For types 3 and 10, ReportStart fills this from the Betaling No column, and only when NoX is
    ''' non-zero and prnFaktId is positive.
    ''' </summary>
    Public lblInvoiceNr As DataDynamics.ActiveReports.Label = Nothing
    Public lblTreatmentDentist As DataDynamics.ActiveReports.Label = Nothing
    Public txtN1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtN2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtC1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtC2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtF1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtF2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblPatient As DataDynamics.ActiveReports.Label = Nothing
    Public lblTermin As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Detail_Format fills the detail row: lblYdelsNr gets TakstID, lblSygesikAndel gets FKHon2,
    ''' lblSikrAndel gets the patient share, and lblNr gets the count.
    ''' </summary>
    Public lblYdelsNr As DataDynamics.ActiveReports.Label = Nothing
    Public lblSygesikAndel As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Although declared as a TextBox, lblYdelse is written through Text like the labels around it.
    ''' Detail_Format puts the line description here.
    ''' </summary>
    Public lblYdelse As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblSikrAndel As DataDynamics.ActiveReports.Label = Nothing
    Public lblNr As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' GBelop with gOre, and Gbelop2 with gOre2, hold the whole and fractional halves of the slip
    ''' amount on its two parts. PageFooter_Format splits the formatted amount between them.
    ''' </summary>
    Public GBelop As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' gKonto and gKonto2 both receive the same account string in PageFooter_Format.
    ''' </summary>
    Public gKonto As DataDynamics.ActiveReports.Label = Nothing
    Public gOre As DataDynamics.ActiveReports.Label = Nothing
    Public Gbelop2 As DataDynamics.ActiveReports.Label = Nothing
    Public gOre2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPayDateDay As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblSikSum and lblPay show FaktSum, and lblSygesikSum shows dblInsuranceSum, each formatted
    ''' with two decimals whenever a page footer formats.
    ''' </summary>
    Public lblSikSum As DataDynamics.ActiveReports.Label = Nothing
    Public lblSygesikSum As DataDynamics.ActiveReports.Label = Nothing
    Public lblPay As DataDynamics.ActiveReports.Label = Nothing
    Public C1 As DataDynamics.ActiveReports.Label = Nothing
    Public C2 As DataDynamics.ActiveReports.Label = Nothing
    Public C3 As DataDynamics.ActiveReports.Label = Nothing
    Public C4 As DataDynamics.ActiveReports.Label = Nothing
    Public C5 As DataDynamics.ActiveReports.Label = Nothing
    Public C6 As DataDynamics.ActiveReports.Label = Nothing
    Public lblAmt As DataDynamics.ActiveReports.Label = Nothing
    Public lblMonth As DataDynamics.ActiveReports.Label = Nothing
    Public gKonto2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPayDateMonth As DataDynamics.ActiveReports.Label = Nothing
    Public lblPayDateYear As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' InitializeComponent creates lblOCR with Visible set to False, and nothing in this class
    ''' changes that.
    ''' </summary>
    Public lblOCR As DataDynamics.ActiveReports.Label = Nothing
    Public lblDanmark As DataDynamics.ActiveReports.Label = Nothing
    Public lblDanmark2 As DataDynamics.ActiveReports.Label = Nothing
    Public txtYdeNr As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblPayType As DataDynamics.ActiveReports.Label = Nothing
    Public lblPayer As DataDynamics.ActiveReports.Label = Nothing
    Public lblReceiver As DataDynamics.ActiveReports.Label = Nothing
    Public lblReceiver2 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Report layout selector, read in ReportStart, Detail_Format and PageFooter_Format.
    ''' </summary>
    Public intType As Integer
    Public strPayType As String
    ''' <summary>
    ''' When True, the footer shows the three date boxes and, once RptEnd is set, fills in the
    ''' receiver, account and amount of the slip.
    ''' </summary>
    Public bPayingInForm As Boolean
    Public BOK As Boolean
    Public tmpADOCon As ADODB.Connection
    ''' <summary>
    ''' A positive value replaces FaktSum as the amount printed on the slip. Zero or a negative
    ''' value leaves FaktSum in use.
    ''' </summary>
    Public MunicipalityAmount As Double
    ''' <summary>
    ''' ReportStart resets this to 0. Detail_Format adds one per itemised pass, including the final
    ''' pass that finds the recordset empty, and one per row in the summary loop.
    ''' </summary>
    Public i As Integer
    ''' <summary>
    ''' Row source for the detail passes. ReportStart opens it, Detail_Format advances it by hand,
    ''' and ReportEnd or QueryClose closes it.
    ''' </summary>
    Public rs As ADODB.Recordset
    ''' <summary>
    ''' Set once the detail rows are used up. The footer fills the slip only when this is True.
    ''' </summary>
    Public RptEnd As Boolean
    ''' <summary>
    ''' Running total of FKHon2 across the rows consumed so far. ReportStart resets it, and the
    ''' footer prints it for some types only.
    ''' </summary>
    Public dblInsuranceSum As Double
    ''' <summary>
    ''' ReportStart assigns these only when its period query returns a non-NULL value. Otherwise
    ''' they keep what they held, which on a new instance is the default Date and so prints as
    ''' blank.
    ''' </summary>
    Public dtmMinDate As Date
    Public dtmMaxDate As Date
    ''' <summary>
    ''' If either flag is True, Detail_Format negates Hon2 before subtracting FKHon2, both in
    ''' FaktSum and on the printed line.
    ''' </summary>
    Public bDelbet As Boolean
    Public bBetFakt As Boolean

    ''' <summary>
    ''' Builds the controls first, so the margin values set afterwards replace the ones
    ''' InitializeComponent assigns.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Call InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        PageSettings.Margins.Left = 0.445
        ' These run after InitializeComponent and override its margins. Top goes from 0.5 to 1.95,
        ' bottom from 0 to 0.345, and left and right are changed as well.
        PageSettings.Margins.Top = 1.95
        PageSettings.Margins.Right = 0.15748031
        PageSettings.Margins.Bottom = 0.345
    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptDFaktura))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.lblRDU_DFGDate = New DataDynamics.ActiveReports.Label()
        Me.lblDentist = New DataDynamics.ActiveReports.Label()
        Me.lblPNr = New DataDynamics.ActiveReports.Label()
        Me.lblDateStart = New DataDynamics.ActiveReports.Label()
        Me.lblDateEnd = New DataDynamics.ActiveReports.Label()
        Me.lblInvoiceNr = New DataDynamics.ActiveReports.Label()
        Me.lblTreatmentDentist = New DataDynamics.ActiveReports.Label()
        Me.txtN1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtN2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtC1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtC2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtF1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtF2 = New DataDynamics.ActiveReports.TextBox()
        Me.lblPatient = New DataDynamics.ActiveReports.Label()
        Me.lblTermin = New DataDynamics.ActiveReports.Label()
        Me.lblYdelsNr = New DataDynamics.ActiveReports.Label()
        Me.lblSygesikAndel = New DataDynamics.ActiveReports.Label()
        Me.lblYdelse = New DataDynamics.ActiveReports.TextBox()
        Me.lblSikrAndel = New DataDynamics.ActiveReports.Label()
        Me.lblNr = New DataDynamics.ActiveReports.Label()
        Me.GBelop = New DataDynamics.ActiveReports.Label()
        Me.gKonto = New DataDynamics.ActiveReports.Label()
        Me.gOre = New DataDynamics.ActiveReports.Label()
        Me.Gbelop2 = New DataDynamics.ActiveReports.Label()
        Me.gOre2 = New DataDynamics.ActiveReports.Label()
        Me.lblPayDateDay = New DataDynamics.ActiveReports.Label()
        Me.lblSikSum = New DataDynamics.ActiveReports.Label()
        Me.lblSygesikSum = New DataDynamics.ActiveReports.Label()
        Me.lblPay = New DataDynamics.ActiveReports.Label()
        Me.C1 = New DataDynamics.ActiveReports.Label()
        Me.C2 = New DataDynamics.ActiveReports.Label()
        Me.C3 = New DataDynamics.ActiveReports.Label()
        Me.C4 = New DataDynamics.ActiveReports.Label()
        Me.C5 = New DataDynamics.ActiveReports.Label()
        Me.C6 = New DataDynamics.ActiveReports.Label()
        Me.lblAmt = New DataDynamics.ActiveReports.Label()
        Me.lblMonth = New DataDynamics.ActiveReports.Label()
        Me.gKonto2 = New DataDynamics.ActiveReports.Label()
        Me.lblPayDateMonth = New DataDynamics.ActiveReports.Label()
        Me.lblPayDateYear = New DataDynamics.ActiveReports.Label()
        Me.lblOCR = New DataDynamics.ActiveReports.Label()
        Me.lblDanmark = New DataDynamics.ActiveReports.Label()
        Me.lblDanmark2 = New DataDynamics.ActiveReports.Label()
        Me.txtYdeNr = New DataDynamics.ActiveReports.TextBox()
        Me.lblPayType = New DataDynamics.ActiveReports.Label()
        Me.lblPayer = New DataDynamics.ActiveReports.Label()
        Me.lblReceiver = New DataDynamics.ActiveReports.Label()
        Me.lblReceiver2 = New DataDynamics.ActiveReports.Label()
        CType(Me.lblRDU_DFGDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDateStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDateEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInvoiceNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTreatmentDentist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtN1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtN2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtC1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtC2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtF1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtF2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYdelsNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSygesikAndel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYdelse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSikrAndel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gOre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gbelop2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gOre2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPayDateDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSikSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSygesikSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKonto2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPayDateMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPayDateYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOCR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDanmark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDanmark2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtYdeNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPayType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReceiver2, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblYdelsNr, Me.lblSygesikAndel, Me.lblYdelse, Me.lblSikrAndel, Me.lblNr})
        Me.Detail.Height = 0.1909722!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblRDU_DFGDate, Me.lblDentist, Me.lblPNr, Me.lblDateStart, Me.lblDateEnd, Me.lblInvoiceNr, Me.lblTreatmentDentist, Me.txtN1, Me.txtN2, Me.txtC1, Me.txtC2, Me.txtF1, Me.txtF2, Me.lblPatient, Me.lblTermin})
        Me.PageHeader.Height = 1.583333!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.GBelop, Me.gKonto, Me.gOre, Me.Gbelop2, Me.gOre2, Me.lblPayDateDay, Me.lblSikSum, Me.lblSygesikSum, Me.lblPay, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.lblAmt, Me.lblMonth, Me.gKonto2, Me.lblPayDateMonth, Me.lblPayDateYear, Me.lblOCR, Me.lblDanmark, Me.lblDanmark2, Me.txtYdeNr, Me.lblPayType, Me.lblPayer, Me.lblReceiver, Me.lblReceiver2})
        Me.PageFooter.Height = 5.583333!
        Me.PageFooter.Name = "PageFooter"
        '
        'lblRDU_DFGDate
        '
        Me.lblRDU_DFGDate.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblRDU_DFGDate.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblRDU_DFGDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRDU_DFGDate.HyperLink = Nothing
        Me.lblRDU_DFGDate.Location = CType(resources.GetObject("lblRDU_DFGDate.Location"), System.Drawing.PointF)
        Me.lblRDU_DFGDate.Name = "lblRDU_DFGDate"
        Me.lblRDU_DFGDate.Size = New System.Drawing.SizeF(1.21875!, 0.1875!)
        Me.lblRDU_DFGDate.Text = Nothing
        '
        'lblDentist
        '
        Me.lblDentist.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblDentist.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblDentist.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDentist.HyperLink = Nothing
        Me.lblDentist.Location = CType(resources.GetObject("lblDentist.Location"), System.Drawing.PointF)
        Me.lblDentist.Name = "lblDentist"
        Me.lblDentist.Size = New System.Drawing.SizeF(0.46875!, 0.1875!)
        Me.lblDentist.Text = Nothing
        '
        'lblPNr
        '
        Me.lblPNr.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblPNr.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblPNr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPNr.HyperLink = Nothing
        Me.lblPNr.Location = CType(resources.GetObject("lblPNr.Location"), System.Drawing.PointF)
        Me.lblPNr.Name = "lblPNr"
        Me.lblPNr.Size = New System.Drawing.SizeF(1.552083!, 0.1875!)
        Me.lblPNr.Text = Nothing
        '
        'lblDateStart
        '
        Me.lblDateStart.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblDateStart.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblDateStart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDateStart.HyperLink = Nothing
        Me.lblDateStart.Location = CType(resources.GetObject("lblDateStart.Location"), System.Drawing.PointF)
        Me.lblDateStart.Name = "lblDateStart"
        Me.lblDateStart.Size = New System.Drawing.SizeF(0.8333333!, 0.1875!)
        Me.lblDateStart.Text = Nothing
        '
        'lblDateEnd
        '
        Me.lblDateEnd.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblDateEnd.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblDateEnd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDateEnd.HyperLink = Nothing
        Me.lblDateEnd.Location = CType(resources.GetObject("lblDateEnd.Location"), System.Drawing.PointF)
        Me.lblDateEnd.Name = "lblDateEnd"
        Me.lblDateEnd.Size = New System.Drawing.SizeF(0.8333333!, 0.1875!)
        Me.lblDateEnd.Text = Nothing
        '
        'lblInvoiceNr
        '
        Me.lblInvoiceNr.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblInvoiceNr.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblInvoiceNr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInvoiceNr.HyperLink = Nothing
        Me.lblInvoiceNr.Location = CType(resources.GetObject("lblInvoiceNr.Location"), System.Drawing.PointF)
        Me.lblInvoiceNr.Name = "lblInvoiceNr"
        Me.lblInvoiceNr.Size = New System.Drawing.SizeF(1.5625!, 0.1875!)
        Me.lblInvoiceNr.Text = Nothing
        '
        'lblTreatmentDentist
        '
        Me.lblTreatmentDentist.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTreatmentDentist.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTreatmentDentist.HyperLink = Nothing
        Me.lblTreatmentDentist.Location = CType(resources.GetObject("lblTreatmentDentist.Location"), System.Drawing.PointF)
        Me.lblTreatmentDentist.MultiLine = False
        Me.lblTreatmentDentist.Name = "lblTreatmentDentist"
        Me.lblTreatmentDentist.Size = New System.Drawing.SizeF(6.375!, 0.1875!)
        Me.lblTreatmentDentist.Text = Nothing
        '
        'txtN1
        '
        Me.txtN1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtN1.DistinctField = Nothing
        Me.txtN1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtN1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtN1.Location = CType(resources.GetObject("txtN1.Location"), System.Drawing.PointF)
        Me.txtN1.Name = "txtN1"
        Me.txtN1.OutputFormat = Nothing
        Me.txtN1.Size = New System.Drawing.SizeF(0.2777778!, 0.1875!)
        Me.txtN1.Text = Nothing
        '
        'txtN2
        '
        Me.txtN2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtN2.DistinctField = Nothing
        Me.txtN2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtN2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtN2.Location = CType(resources.GetObject("txtN2.Location"), System.Drawing.PointF)
        Me.txtN2.Name = "txtN2"
        Me.txtN2.OutputFormat = Nothing
        Me.txtN2.Size = New System.Drawing.SizeF(0.2777778!, 0.1875!)
        Me.txtN2.Text = Nothing
        '
        'txtC1
        '
        Me.txtC1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtC1.DistinctField = Nothing
        Me.txtC1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtC1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtC1.Location = CType(resources.GetObject("txtC1.Location"), System.Drawing.PointF)
        Me.txtC1.Name = "txtC1"
        Me.txtC1.OutputFormat = Nothing
        Me.txtC1.Size = New System.Drawing.SizeF(0.2777778!, 0.1875!)
        Me.txtC1.Text = Nothing
        '
        'txtC2
        '
        Me.txtC2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtC2.DistinctField = Nothing
        Me.txtC2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtC2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtC2.Location = CType(resources.GetObject("txtC2.Location"), System.Drawing.PointF)
        Me.txtC2.Name = "txtC2"
        Me.txtC2.OutputFormat = Nothing
        Me.txtC2.Size = New System.Drawing.SizeF(0.2777778!, 0.1875!)
        Me.txtC2.Text = Nothing
        '
        'txtF1
        '
        Me.txtF1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtF1.DistinctField = Nothing
        Me.txtF1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtF1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtF1.Location = CType(resources.GetObject("txtF1.Location"), System.Drawing.PointF)
        Me.txtF1.Name = "txtF1"
        Me.txtF1.OutputFormat = Nothing
        Me.txtF1.Size = New System.Drawing.SizeF(0.2777778!, 0.1875!)
        Me.txtF1.Text = Nothing
        '
        'txtF2
        '
        Me.txtF2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtF2.DistinctField = Nothing
        Me.txtF2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtF2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtF2.Location = CType(resources.GetObject("txtF2.Location"), System.Drawing.PointF)
        Me.txtF2.Name = "txtF2"
        Me.txtF2.OutputFormat = Nothing
        Me.txtF2.Size = New System.Drawing.SizeF(0.2777778!, 0.1875!)
        Me.txtF2.Text = Nothing
        '
        'lblPatient
        '
        Me.lblPatient.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatient.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPatient.HyperLink = Nothing
        Me.lblPatient.Location = CType(resources.GetObject("lblPatient.Location"), System.Drawing.PointF)
        Me.lblPatient.Name = "lblPatient"
        Me.lblPatient.Size = New System.Drawing.SizeF(3.09375!, 0.7604167!)
        Me.lblPatient.Text = Nothing
        '
        'lblTermin
        '
        Me.lblTermin.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblTermin.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTermin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTermin.HyperLink = Nothing
        Me.lblTermin.Location = CType(resources.GetObject("lblTermin.Location"), System.Drawing.PointF)
        Me.lblTermin.Name = "lblTermin"
        Me.lblTermin.Size = New System.Drawing.SizeF(0.3645833!, 0.1875!)
        Me.lblTermin.Text = Nothing
        Me.lblTermin.Visible = False
        '
        'lblYdelsNr
        '
        Me.lblYdelsNr.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYdelsNr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblYdelsNr.HyperLink = Nothing
        Me.lblYdelsNr.Location = CType(resources.GetObject("lblYdelsNr.Location"), System.Drawing.PointF)
        Me.lblYdelsNr.Name = "lblYdelsNr"
        Me.lblYdelsNr.Size = New System.Drawing.SizeF(0.5416667!, 0.1979167!)
        Me.lblYdelsNr.Text = Nothing
        '
        'lblSygesikAndel
        '
        Me.lblSygesikAndel.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.lblSygesikAndel.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSygesikAndel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSygesikAndel.HyperLink = Nothing
        Me.lblSygesikAndel.Location = CType(resources.GetObject("lblSygesikAndel.Location"), System.Drawing.PointF)
        Me.lblSygesikAndel.Name = "lblSygesikAndel"
        Me.lblSygesikAndel.Size = New System.Drawing.SizeF(0.7708333!, 0.1875!)
        Me.lblSygesikAndel.Text = Nothing
        '
        'lblYdelse
        '
        Me.lblYdelse.DistinctField = Nothing
        Me.lblYdelse.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYdelse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblYdelse.Location = CType(resources.GetObject("lblYdelse.Location"), System.Drawing.PointF)
        Me.lblYdelse.Name = "lblYdelse"
        Me.lblYdelse.OutputFormat = Nothing
        Me.lblYdelse.Size = New System.Drawing.SizeF(3.541667!, 0.1875!)
        Me.lblYdelse.Text = Nothing
        '
        'lblSikrAndel
        '
        Me.lblSikrAndel.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.lblSikrAndel.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSikrAndel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSikrAndel.HyperLink = Nothing
        Me.lblSikrAndel.Location = CType(resources.GetObject("lblSikrAndel.Location"), System.Drawing.PointF)
        Me.lblSikrAndel.Name = "lblSikrAndel"
        Me.lblSikrAndel.Size = New System.Drawing.SizeF(1.25!, 0.1875!)
        Me.lblSikrAndel.Text = Nothing
        '
        'lblNr
        '
        Me.lblNr.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.lblNr.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblNr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNr.HyperLink = Nothing
        Me.lblNr.Location = CType(resources.GetObject("lblNr.Location"), System.Drawing.PointF)
        Me.lblNr.Name = "lblNr"
        Me.lblNr.Size = New System.Drawing.SizeF(0.2777778!, 0.1979167!)
        Me.lblNr.Text = Nothing
        '
        'GBelop
        '
        Me.GBelop.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.GBelop.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBelop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBelop.HyperLink = Nothing
        Me.GBelop.Location = CType(resources.GetObject("GBelop.Location"), System.Drawing.PointF)
        Me.GBelop.Name = "GBelop"
        Me.GBelop.Size = New System.Drawing.SizeF(0.78125!, 0.1875!)
        Me.GBelop.Text = Nothing
        '
        'gKonto
        '
        Me.gKonto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gKonto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gKonto.HyperLink = Nothing
        Me.gKonto.Location = CType(resources.GetObject("gKonto.Location"), System.Drawing.PointF)
        Me.gKonto.Name = "gKonto"
        Me.gKonto.Size = New System.Drawing.SizeF(2.083333!, 0.1875!)
        Me.gKonto.Text = Nothing
        '
        'gOre
        '
        Me.gOre.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.gOre.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gOre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gOre.HyperLink = Nothing
        Me.gOre.Location = CType(resources.GetObject("gOre.Location"), System.Drawing.PointF)
        Me.gOre.Name = "gOre"
        Me.gOre.Size = New System.Drawing.SizeF(0.2777778!, 0.1875!)
        Me.gOre.Text = Nothing
        '
        'Gbelop2
        '
        Me.Gbelop2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Gbelop2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Gbelop2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Gbelop2.HyperLink = Nothing
        Me.Gbelop2.Location = CType(resources.GetObject("Gbelop2.Location"), System.Drawing.PointF)
        Me.Gbelop2.Name = "Gbelop2"
        Me.Gbelop2.Size = New System.Drawing.SizeF(0.7708333!, 0.1875!)
        Me.Gbelop2.Text = Nothing
        '
        'gOre2
        '
        Me.gOre2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.gOre2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gOre2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gOre2.HyperLink = Nothing
        Me.gOre2.Location = CType(resources.GetObject("gOre2.Location"), System.Drawing.PointF)
        Me.gOre2.Name = "gOre2"
        Me.gOre2.Size = New System.Drawing.SizeF(0.2777778!, 0.1875!)
        Me.gOre2.Text = Nothing
        '
        'lblPayDateDay
        '
        Me.lblPayDateDay.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayDateDay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPayDateDay.HyperLink = Nothing
        Me.lblPayDateDay.Location = CType(resources.GetObject("lblPayDateDay.Location"), System.Drawing.PointF)
        Me.lblPayDateDay.Name = "lblPayDateDay"
        Me.lblPayDateDay.Size = New System.Drawing.SizeF(0.3541667!, 0.1875!)
        Me.lblPayDateDay.Text = Nothing
        '
        'lblSikSum
        '
        Me.lblSikSum.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.lblSikSum.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSikSum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSikSum.HyperLink = Nothing
        Me.lblSikSum.Location = CType(resources.GetObject("lblSikSum.Location"), System.Drawing.PointF)
        Me.lblSikSum.Name = "lblSikSum"
        Me.lblSikSum.Size = New System.Drawing.SizeF(1.260417!, 0.1875!)
        Me.lblSikSum.Text = Nothing
        Me.lblSikSum.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblSygesikSum
        '
        Me.lblSygesikSum.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.lblSygesikSum.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSygesikSum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSygesikSum.HyperLink = Nothing
        Me.lblSygesikSum.Location = CType(resources.GetObject("lblSygesikSum.Location"), System.Drawing.PointF)
        Me.lblSygesikSum.Name = "lblSygesikSum"
        Me.lblSygesikSum.Size = New System.Drawing.SizeF(0.7604167!, 0.1875!)
        Me.lblSygesikSum.Text = Nothing
        Me.lblSygesikSum.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblPay
        '
        Me.lblPay.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.lblPay.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPay.HyperLink = Nothing
        Me.lblPay.Location = CType(resources.GetObject("lblPay.Location"), System.Drawing.PointF)
        Me.lblPay.Name = "lblPay"
        Me.lblPay.Size = New System.Drawing.SizeF(1.25!, 0.1875!)
        Me.lblPay.Text = Nothing
        Me.lblPay.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'C1
        '
        Me.C1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C1.HyperLink = Nothing
        Me.C1.Location = CType(resources.GetObject("C1.Location"), System.Drawing.PointF)
        Me.C1.MultiLine = False
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.C1.Text = Nothing
        '
        'C2
        '
        Me.C2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C2.HyperLink = Nothing
        Me.C2.Location = CType(resources.GetObject("C2.Location"), System.Drawing.PointF)
        Me.C2.MultiLine = False
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.C2.Text = Nothing
        '
        'C3
        '
        Me.C3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C3.HyperLink = Nothing
        Me.C3.Location = CType(resources.GetObject("C3.Location"), System.Drawing.PointF)
        Me.C3.MultiLine = False
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.C3.Text = Nothing
        '
        'C4
        '
        Me.C4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C4.HyperLink = Nothing
        Me.C4.Location = CType(resources.GetObject("C4.Location"), System.Drawing.PointF)
        Me.C4.MultiLine = False
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.C4.Text = Nothing
        '
        'C5
        '
        Me.C5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C5.HyperLink = Nothing
        Me.C5.Location = CType(resources.GetObject("C5.Location"), System.Drawing.PointF)
        Me.C5.MultiLine = False
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.C5.Text = Nothing
        '
        'C6
        '
        Me.C6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C6.HyperLink = Nothing
        Me.C6.Location = CType(resources.GetObject("C6.Location"), System.Drawing.PointF)
        Me.C6.MultiLine = False
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.C6.Text = Nothing
        '
        'lblAmt
        '
        Me.lblAmt.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblAmt.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAmt.HyperLink = Nothing
        Me.lblAmt.Location = CType(resources.GetObject("lblAmt.Location"), System.Drawing.PointF)
        Me.lblAmt.Name = "lblAmt"
        Me.lblAmt.Size = New System.Drawing.SizeF(1.09375!, 0.1875!)
        Me.lblAmt.Text = Nothing
        Me.lblAmt.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'lblMonth
        '
        Me.lblMonth.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblMonth.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMonth.HyperLink = Nothing
        Me.lblMonth.Location = CType(resources.GetObject("lblMonth.Location"), System.Drawing.PointF)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.SizeF(1.28125!, 0.1875!)
        Me.lblMonth.Text = Nothing
        Me.lblMonth.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'gKonto2
        '
        Me.gKonto2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gKonto2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gKonto2.HyperLink = Nothing
        Me.gKonto2.Location = CType(resources.GetObject("gKonto2.Location"), System.Drawing.PointF)
        Me.gKonto2.Name = "gKonto2"
        Me.gKonto2.Size = New System.Drawing.SizeF(2.083333!, 0.1875!)
        Me.gKonto2.Text = Nothing
        '
        'lblPayDateMonth
        '
        Me.lblPayDateMonth.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayDateMonth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPayDateMonth.HyperLink = Nothing
        Me.lblPayDateMonth.Location = CType(resources.GetObject("lblPayDateMonth.Location"), System.Drawing.PointF)
        Me.lblPayDateMonth.Name = "lblPayDateMonth"
        Me.lblPayDateMonth.Size = New System.Drawing.SizeF(0.2430556!, 0.1875!)
        Me.lblPayDateMonth.Text = Nothing
        '
        'lblPayDateYear
        '
        Me.lblPayDateYear.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayDateYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPayDateYear.HyperLink = Nothing
        Me.lblPayDateYear.Location = CType(resources.GetObject("lblPayDateYear.Location"), System.Drawing.PointF)
        Me.lblPayDateYear.Name = "lblPayDateYear"
        Me.lblPayDateYear.Size = New System.Drawing.SizeF(0.3541667!, 0.1875!)
        Me.lblPayDateYear.Text = Nothing
        '
        'lblOCR
        '
        Me.lblOCR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOCR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOCR.HyperLink = Nothing
        Me.lblOCR.Location = CType(resources.GetObject("lblOCR.Location"), System.Drawing.PointF)
        Me.lblOCR.MultiLine = False
        Me.lblOCR.Name = "lblOCR"
        Me.lblOCR.Size = New System.Drawing.SizeF(6.072917!, 0.21875!)
        Me.lblOCR.Text = Nothing
        Me.lblOCR.Visible = False
        '
        'lblDanmark
        '
        Me.lblDanmark.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblDanmark.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDanmark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDanmark.HyperLink = Nothing
        Me.lblDanmark.Location = CType(resources.GetObject("lblDanmark.Location"), System.Drawing.PointF)
        Me.lblDanmark.Name = "lblDanmark"
        Me.lblDanmark.Size = New System.Drawing.SizeF(2.458333!, 0.2083333!)
        Me.lblDanmark.Text = Nothing
        Me.lblDanmark.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'lblDanmark2
        '
        Me.lblDanmark2.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDanmark2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDanmark2.HyperLink = Nothing
        Me.lblDanmark2.Location = CType(resources.GetObject("lblDanmark2.Location"), System.Drawing.PointF)
        Me.lblDanmark2.Name = "lblDanmark2"
        Me.lblDanmark2.Size = New System.Drawing.SizeF(1.052083!, 0.5520833!)
        Me.lblDanmark2.Text = Nothing
        '
        'txtYdeNr
        '
        Me.txtYdeNr.DistinctField = Nothing
        Me.txtYdeNr.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtYdeNr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtYdeNr.Location = CType(resources.GetObject("txtYdeNr.Location"), System.Drawing.PointF)
        Me.txtYdeNr.Name = "txtYdeNr"
        Me.txtYdeNr.OutputFormat = Nothing
        Me.txtYdeNr.Size = New System.Drawing.SizeF(1.71875!, 0.1666667!)
        Me.txtYdeNr.Text = Nothing
        '
        'lblPayType
        '
        Me.lblPayType.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblPayType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPayType.HyperLink = Nothing
        Me.lblPayType.Location = CType(resources.GetObject("lblPayType.Location"), System.Drawing.PointF)
        Me.lblPayType.Name = "lblPayType"
        Me.lblPayType.Size = New System.Drawing.SizeF(4.104167!, 0.1770833!)
        Me.lblPayType.Text = Nothing
        Me.lblPayType.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblPayer
        '
        Me.lblPayer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPayer.HyperLink = Nothing
        Me.lblPayer.Location = CType(resources.GetObject("lblPayer.Location"), System.Drawing.PointF)
        Me.lblPayer.Name = "lblPayer"
        Me.lblPayer.Size = New System.Drawing.SizeF(3.052083!, 1.583333!)
        Me.lblPayer.Text = Nothing
        '
        'lblReceiver
        '
        Me.lblReceiver.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceiver.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblReceiver.HyperLink = Nothing
        Me.lblReceiver.Location = CType(resources.GetObject("lblReceiver.Location"), System.Drawing.PointF)
        Me.lblReceiver.Name = "lblReceiver"
        Me.lblReceiver.Size = New System.Drawing.SizeF(2.083333!, 0.7604167!)
        Me.lblReceiver.Text = Nothing
        '
        'lblReceiver2
        '
        Me.lblReceiver2.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceiver2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblReceiver2.HyperLink = Nothing
        Me.lblReceiver2.Location = CType(resources.GetObject("lblReceiver2.Location"), System.Drawing.PointF)
        Me.lblReceiver2.Name = "lblReceiver2"
        Me.lblReceiver2.Size = New System.Drawing.SizeF(2.083333!, 0.7604167!)
        Me.lblReceiver2.Text = Nothing
        '
        'rptDFaktura
        '
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.8125!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.lblRDU_DFGDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDateStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDateEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInvoiceNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTreatmentDentist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtN1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtN2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtC1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtC2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtF1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtF2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblYdelsNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSygesikAndel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblYdelse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSikrAndel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gOre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gbelop2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gOre2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPayDateDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSikSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSygesikSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKonto2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPayDateMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPayDateYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOCR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDanmark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDanmark2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtYdeNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPayType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReceiver2, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' On Error Resume Next lets this run when rs was never opened.
    ''' </summary>
    Sub ActiveReport_QueryClose(Cancel As Integer, CloseMode As Integer)
        On Error Resume Next

        ' State 0 is adStateClosed, so only an open recordset is closed. If rs is Nothing, the
        ' error is skipped and rs is simply cleared.
        If rs.State <> 0 Then
            rs.Close()
        End If
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Releases the row source when the run finishes. After this rs is Nothing, so a later
    ''' QueryClose finds nothing to close.
    ''' </summary>
    Private Sub rptDFaktura_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        ' The IsNot Nothing test lets this run safely when ReportStart never assigned Me.rs.
        If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Runs before any section formats. Every intType value reaches a branch that opens Me.rs,
    ''' because Case Else covers 1, 2, 4, 8, 9, 11 and any other value. Detail_Format depends on
    ''' that.
    ''' </summary>
    Public Sub rptDFaktura_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        Dim strSQL As String = ""
        ' This local shadows the class-level rs, so the report's row source is always addressed as
        ' Me.rs below.
        Dim rs As ADODB.Recordset = Nothing

        ' Reset on every run; only TypeOfReceipt below can set them again.
        bDelbet = False
        bBetFakt = False
        ' Types 5, 6, 12 and 13 select journal lines by BetID and patient. Types 3 and 10 read the
        ' Betaling row. All others select by FaktID.
        Select Case intType

            Case 5 To 6, 12 To 13
                rs = New ADODB.Recordset
                ' Treatment period for this payment and patient, taken from the earliest and
                ' latest journal date.
                rs.Open("SELECT MIN(dato) AS MinDate, MAX(dato) AS MaxDate FROM Journal WHERE BetID = " & prnFaktId & " AND PID = " & GLBPID, AdoCon)
                ' An aggregate without GROUP BY returns one row even when nothing matches, so the
                ' NULL checks, not EOF, decide whether the dates change.
                If rs.EOF = False Then
                    If IsDBNull(rs.Fields("MinDate").Value) = False Then
                        dtmMinDate = CDate(rs.Fields("MinDate").Value)
                    End If
                    If IsDBNull(rs.Fields("MaxDate").Value) = False Then
                        dtmMaxDate = CDate(rs.Fields("MaxDate").Value)
                    End If
                End If
                ' The period recordset is closed and released before Me.rs is opened, so the two
                ' never share a connection cursor.
                rs.Close()
                rs = Nothing

                Me.rs = New ADODB.Recordset
                ' Rows with the same code, text and fees are grouped into one printed line, with
                ' their fees summed. A missing TakstID sorts as MAX(TakstID)+5, so lines without a
                ' rate number come after all numbered ones.
                strSQL = "SELECT MIN(dato) AS Dato2,Count(ID) AS NoOf, Kode, CodeX, TakstID, IsNull(TakstID, (SELECT MAX(TakstID) FROM Journal) + 5) " & "AS TempTakstID, CONVERT(nvarchar(4000), Tekst) AS Tekst2, CONVERT(nvarchar(4000), UtskTekst) AS UtskTekst2, SUM(Hon) AS Hon2, SUM(FkHon) AS FkHon2 " & "FROM Journal " & "WHERE BetID = " & prnFaktId & " " & "AND PID = " & GLBPID & " " & "GROUP BY Kode, Takstid, CodeX, CONVERT(nvarchar(4000), Tekst), CONVERT(nvarchar(4000), UtskTekst), Hon, FkHon " & "ORDER BY TempTakstID, MIN(dato)"

                ' Me.rs stays open after this point. Detail_Format reads the aliases Hon2, FkHon2,
                ' NoOf, CodeX, TakstID, Kode, Tekst2 and UtskTekst2, so any change to the SELECT
                ' list must keep them.
                Me.rs.Open(strSQL, AdoCon)

                ' If nothing is found by BetID and PID, the lines are looked up again by Journal
                ' ID = prnFaktId. Only this path calls TypeOfReceipt with bDelbet and bBetFakt,
                ' which were set to False above.
                If Me.rs.EOF = True Then
                    ' The same Recordset object is closed and then reopened with the fallback SQL,
                    ' so Me.rs keeps its identity for Detail_Format.
                    Me.rs.Close()
                    rs = New ADODB.Recordset
                    ' Same period lookup, by journal ID, for the fallback path.
                    rs.Open("SELECT MIN(dato) AS Dato2,MIN(dato) AS MinDate, MAX(dato) AS MaxDate FROM Journal WHERE ID = " & prnFaktId & " ORDER BY MIN(dato)", AdoCon)
                    If rs.EOF = False Then
                        If IsDBNull(rs.Fields("MinDate").Value) = False Then
                            dtmMinDate = CDate(rs.Fields("MinDate").Value)
                        End If
                        If IsDBNull(rs.Fields("MaxDate").Value) = False Then
                            dtmMaxDate = CDate(rs.Fields("MaxDate").Value)
                        End If
                    End If
                    rs.Close()
                    rs = Nothing
                    ' The grouping, aliases and ordering are identical to the BetID query, so
                    ' Detail_Format reads both results the same way.
                    strSQL = "SELECT MIN(dato) AS Dato2,Count(ID) AS NoOf, Kode, CodeX, TakstID, IsNull(TakstID, (SELECT MAX(TakstID) FROM Journal) + 5) " & "AS TempTakstID, CONVERT(nvarchar(4000), Tekst) AS Tekst2, CONVERT(nvarchar(4000), UtskTekst) AS UtskTekst2, SUM(Hon) AS Hon2, SUM(FkHon) AS FkHon2 " & "FROM Journal " & "WHERE ID = " & prnFaktId & " " & "GROUP BY Kode, Takstid, CodeX, CONVERT(nvarchar(4000), Tekst), CONVERT(nvarchar(4000), UtskTekst), Hon, FkHon " & "ORDER BY TempTakstID, MIN(dato)"

                    Me.rs.Open(strSQL, AdoCon)

                    ' Runs after Me.rs is open and before any Detail pass, so the flags it yields
                    ' take effect on the first row.
                    TypeOfReceipt(prnFaktId, bDelbet, bBetFakt)

                End If

            ' This result has no Hon2 or FKHon2 columns. Only the Case 3, 10 branches of
            ' Detail_Format, which read RestBel, use it.
            Case 3, 10
                Me.rs = New ADODB.Recordset


                ' Supplies RestBel for the balance line and the numbers printed in the header.
                Me.rs.Open("Select RestBel, [No] ,[NoX] From Betaling Where ID=" & prnFaktId, AdoCon)


            ' Every type not listed above lands here, including the itemised types 1 and 8, the
            ' summary types 2 and 9, and the prepaid types 4 and 11.
            Case Else
                rs = New ADODB.Recordset
                ' Kode 22000 is left out here and in the line query below. Both filters must
                ' match, or the period and the lines would disagree.
                rs.Open("SELECT MIN(dato) AS MinDate, MAX(dato) AS MaxDate FROM Journal WHERE Kode <> 22000 AND FaktID = " & prnFaktId, AdoCon)
                If rs.EOF = False Then
                    If IsDBNull(rs.Fields("MinDate").Value) = False Then
                        dtmMinDate = CDate(rs.Fields("MinDate").Value)
                    End If
                    If IsDBNull(rs.Fields("MaxDate").Value) = False Then
                        dtmMaxDate = CDate(rs.Fields("MaxDate").Value)
                    End If
                End If
                rs.Close()
                rs = Nothing

                Me.rs = New ADODB.Recordset
                strSQL = "SELECT MIN(dato) AS Dato2,Count(ID) AS NoOf, Kode, CodeX, TakstID, IsNull(TakstID, (SELECT MAX(TakstID) FROM Journal) + 5) " & "AS TempTakstID, CONVERT(nvarchar(4000), Tekst) AS Tekst2, CONVERT(nvarchar(4000), UtskTekst) AS UtskTekst2, SUM(Hon) AS Hon2, SUM(FkHon) AS FkHon2 " & "FROM Journal " & "WHERE Kode <> 22000 " & "AND FaktID = " & prnFaktId & " " & "GROUP BY Kode, Takstid, CodeX, CONVERT(nvarchar(4000), Tekst), CONVERT(nvarchar(4000), UtskTekst), Hon, FkHon " & "ORDER BY TempTakstID, MIN(dato)"
                ' Same column list as the BetID query, so the Detail_Format branches work on
                ' either result.
                Me.rs.Open(strSQL, AdoCon)


        End Select
        ' The totals are rebuilt from scratch while the detail rows format.
        FaktSum = 0
        ' Resetting here keeps totals from an earlier run of the same instance out of the new one.
        dblInsuranceSum = 0
        i = 0
        ' Starts False so the footer leaves the slip empty until Detail_Format reports that the
        ' rows are used up.
        RptEnd = False
        Select Case intType
            Case 3, 10
                ' EOF here means no Betaling row has that ID, so the header stays without an
                ' invoice number.
                If Me.rs.EOF = False Then
                    ' The invoice number and the NoX text appear only when NoX is non-zero and
                    ' prnFaktId is positive.
                    If DataKonv.IkkeNullTall(Me.rs.Fields("NoX").Value) <> 0 Then


                        If prnFaktId > 0 Then

                            lblInvoiceNr.Text = DataKonv.IkkeNull(Me.rs.Fields("No").Value)
                            ' Appends to any text already in the label.
                            lblPayType.Text = lblPayType.Text & LoadResString(6016) & " " & Me.rs.Fields("NoX").Value
                        End If
                    End If
                End If
        End Select

        ' Only the types whose Me.rs comes from Journal have a treatment period to show. Types 3,
        ' 4, 10 and 11 leave both dates blank.
        Select Case intType
            Case 1, 2, 5, 6, 8, 9, 12, 13
                ' CDate("00:00:00") equals the default Date value, so a date that no query
                ' assigned stays blank.
                If dtmMinDate <> CDate("00:00:00") Then
                    lblDateStart.Text = Format(dtmMinDate, "Short Date")
                End If
                If dtmMaxDate <> CDate("00:00:00") Then
                    lblDateEnd.Text = Format(dtmMaxDate, "Short Date")
                End If
        End Select

    End Sub
    Public Sub Detail_Format(sender As Object, e As EventArgs) Handles Detail.Format

        ' A failing field read or conversion moves on to the next statement, so the affected
        ' control keeps its previous text instead of stopping the report.
        On Error Resume Next
        ' n and m hold the CodeX and NoOf factors for codes where RateUsesNoOf is True.
        Dim n As Integer
        Dim m As Integer

        Select Case intType
            ' Itemised types print one grouped Journal row per Detail pass.
            Case 1, 5, 8, 12
                i = i + 1
                If Me.rs.EOF = False Then
                    ' UtskTekst2 is printed when present. A NULL falls back to Tekst2.
                    If IsDBNull(Me.rs.Fields("UtskTekst2").Value) Then
                        lblYdelse.Text = DataKonv.IkkeNull(Me.rs.Fields("Tekst2").Value)
                    Else
                        lblYdelse.Text = Me.rs.Fields("UtskTekst2").Value
                    End If

                    ' The patient share is Hon2 minus FKHon2, with Hon2 negated when either flag
                    ' is set. For example, Hon2 500 and FKHon2 200 give 300 normally and -700 with
                    ' a flag.
                    If bDelbet Or bBetFakt Then
                        ' Passing each step through Format rounds the running total to two
                        ' decimals per line.
                        FaktSum = Format(FaktSum + DataKonv.IkkeNullTall(Me.rs.Fields("Hon2").Value) * -1 - DataKonv.IkkeNullTall(Me.rs.Fields("FKHon2").Value), "#,##0.00")
                        lblSikrAndel.Text = Format(DataKonv.IkkeNullTall(Me.rs.Fields("Hon2").Value) * -1 - DataKonv.IkkeNullTall(Me.rs.Fields("FKHon2").Value), "#,##0.00")
                    Else
                        FaktSum = Format(FaktSum + DataKonv.IkkeNullTall(Me.rs.Fields("Hon2").Value) - DataKonv.IkkeNullTall(Me.rs.Fields("FKHon2").Value), "#,##0.00")
                        lblSikrAndel.Text = Format(DataKonv.IkkeNullTall(Me.rs.Fields("Hon2").Value) - DataKonv.IkkeNullTall(Me.rs.Fields("FKHon2").Value), "#,##0.00")
                    End If
                    dblInsuranceSum = Format(dblInsuranceSum + DataKonv.IkkeNullTall(Me.rs.Fields("FKHon2").Value), "#,##0.00")
                    lblSygesikAndel.Text = Format(DataKonv.IkkeNullTall(Me.rs.Fields("FKHon2").Value), "#,##0.00")


                    ' The printed line number is TakstID, not TempTakstID, so rows that sort last
                    ' by the substitute value show an empty number.
                    lblYdelsNr.Text = DataKonv.IkkeNull(Me.rs.Fields("TakstID").Value)
                    ' For these codes the count is CodeX × NoOf, and a zero in either is treated
                    ' as 1. For example, CodeX 3 and NoOf 2 print 6, and CodeX 0 with NoOf 2
                    ' prints 2.
                    If JOURNAL1.RateUsesNoOf(CInt(DataKonv.IkkeNullTall(Me.rs.Fields("Kode").Value))) = True Then
                        ' Under Option Strict Off, the value from IkkeNull is converted implicitly
                        ' to Integer here and for m below.
                        n = DataKonv.IkkeNull(Me.rs.Fields("CodeX").Value)
                        If n = 0 Then
                            n = 1
                        End If
                        m = DataKonv.IkkeNull(Me.rs.Fields("NoOf").Value)
                        If m = 0 Then
                            m = 1
                        End If
                        lblNr.Text = n * m
                    Else
                        ' For other codes the printed count is the number of grouped journal rows.
                        ' For example, three identical rows print 3.
                        lblNr.Text = DataKonv.IkkeNull(Me.rs.Fields("NoOf").Value)
                    End If
                    ' Me.rs is walked by hand, one grouped row per Detail pass. Once it is
                    ' exhausted, the next pass sets RptEnd, which the footer needs before it fills
                    ' in the payment slip.
                    Me.rs.MoveNext()
                    ' PrintSection is added to the flags only when the row just consumed was the
                    ' last one. Otherwise MoveLayout and NextRecord are set alone.
                    If Me.rs.EOF = True Then
                        Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                    Else
                        Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                    End If
                Else
                    ' Reached on the pass after the last row, or on the first pass if the query
                    ' returned nothing. The footer then fills the slip.
                    RptEnd = True
                End If
            ' Non-itemised types print a single line whose text depends on the patient's JType
            ' flag.
            Case Else
                ' The test is a bitwise And, so it passes when JType shares any bit with KjOrt.
                If objPasRS.JType And WkrPrint.KjOrt Then
                    lblYdelse.Text = LoadResString(7051) & " " & Format(objPasRS.PasFDato, "Short Date")
                Else
                    lblYdelse.Text = LoadResString(7052)
                End If

                ' The single summary line always counts as one.
                lblNr.Text = 1
                ' Only the summary types read Me.rs here. Types 4 and 11 print a stored amount
                ' instead.
                Select Case intType
                    Case 2, 6, 9, 13
                        If Me.rs.EOF = False Then
                            ' Consumes every row in one pass and sums them into one line.
                            Do Until Me.rs.EOF = True
                                ' i ends at the number of grouped rows summed.
                                i = i + 1
                                If (bDelbet Or bBetFakt) Then

                                    FaktSum = Format(FaktSum + DataKonv.IkkeNullTall(Me.rs.Fields("Hon2").Value) * -1 - DataKonv.IkkeNullTall(Me.rs.Fields("FKHon2").Value), "#,##0.00")
                                Else
                                    FaktSum = Format(FaktSum + DataKonv.IkkeNullTall(Me.rs.Fields("Hon2").Value) - DataKonv.IkkeNullTall(Me.rs.Fields("FKHon2").Value), "#,##0.00")
                                End If

                                dblInsuranceSum = Format(dblInsuranceSum + DataKonv.IkkeNullTall(Me.rs.Fields("FKHon2").Value), "#,##0.00")
                                Me.rs.MoveNext()
                            Loop
                            ' The line shows the whole patient total. For example, rows giving 300
                            ' and 150 print 450.00.
                            lblSikrAndel.Text = Format(FaktSum, "#,##0.00")
                            Select Case intType
                                ' Only type 2 shows the insurance share on the line itself.
                                Case 2
                                    lblSygesikAndel.Text = Format(dblInsuranceSum, "#,##0.00")
                                Case Else
                            End Select

                            ' After the loop Me.rs.EOF is always True, so the first branch is
                            ' taken. On the next pass the outer check finds EOF and sets RptEnd.
                            If Me.rs.EOF = True Then
                                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                            Else
                                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                            End If
                        Else
                            RptEnd = True
                        End If
                    ' Me.rs holds the Betaling row looked up by ID. Its RestBel is added to
                    ' FaktSum, which starts at 0, so the line shows the remaining balance.
                    Case 3, 10

                        If Me.rs.EOF = False Then

                            ' Under Option Strict Off, RestBel is added with an implicit numeric
                            ' conversion.
                            If Not IsDBNull(Me.rs.Fields("RestBel").Value) Then
                                ' A NULL RestBel adds nothing.
                                FaktSum = FaktSum + Me.rs.Fields("RestBel").Value
                            End If
                            ' Advancing first means the next pass sees EOF and sets RptEnd.
                            Me.rs.MoveNext()
                            lblSikrAndel.Text = Format(FaktSum, "#,##0.00")
                            If Me.rs.EOF = True Then
                                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                            Else
                                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                            End If
                        Else
                            RptEnd = True
                        End If
                    Case 4, 11
                        ' The guard prints the prepaid line once. RptEnd is then set so the slip
                        ' gets filled.
                        If RptEnd = False Then
                            ' FaktSum is assigned, not added to, so only the negated prepaid
                            ' amount remains. For example, AKontoBelop 250 gives -250.00, which
                            ' the slip splits into "-250" and "00".
                            FaktSum = Format(-1 * AKontoBelop, "#,##0.00")
                            lblSikrAndel.Text = Format(FaktSum, "#,##0.00")
                            ' Me.rs here is the FaktID journal query from ReportStart and is never
                            ' advanced in this branch, so EOF only reflects whether that invoice
                            ' has lines.
                            If Me.rs.EOF = True Then
                                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                            Else
                                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                            End If
                            RptEnd = True
                        End If
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Formats once per page. The totals show FaktSum and dblInsuranceSum as accumulated when this
    ''' footer runs, and the slip is filled only after RptEnd is set.
    ''' </summary>
    Sub PageFooter_Format(sender As Object, e As EventArgs) Handles PageFooter.Format

        ' Any failing property read, for example on WkrPrint, skips that assignment and leaves the
        ' control as it was.
        On Error Resume Next

        lblSikSum.Text = Format(FaktSum, "#,##0.00")
        lblPay.Text = Format(FaktSum, "#,##0.00")
        Select Case intType
            ' The insurance total is shown in the footer only for these types.
            Case 1, 2, 5, 8, 12
                lblSygesikSum.Text = Format(dblInsuranceSum, "#,##0.00")
            Case Else
        End Select
        ' The date boxes are hidden unless a paying-in form is printed.
        lblPayDateDay.Visible = False
        lblPayDateMonth.Visible = False
        lblPayDateYear.Visible = False
        ' With bPayingInForm False, nothing else on the slip is written, even after the last row.
        If bPayingInForm = True Then
            lblPayDateDay.Visible = True


            lblPayDateMonth.Visible = True

            lblPayDateYear.Visible = True

            ' The slip's receiver, account and amount are filled only once all detail rows are
            ' done, so the slip shows the final total.
            If RptEnd = True Then
                Dim tmpAccString As String

                ' The same account string goes on both parts of the slip.
                If WkrPrint.UseOCR = True Then
                    tmpAccString = WkrPrint.KtoNr
                Else
                    tmpAccString = WkrPrint.PGkonto
                End If

                ' With GlbSuperBin set, the receiver name is built from pubO and the clinic name
                ' instead of CompName.
                If MainOpus.GlbSuperBin Then
                    lblReceiver.Text = pubO & " - " & FinnKlinikkNavn(pubCID)
                Else
                    lblReceiver.Text = WkrPrint.CompName
                End If
                ' Empty address lines are skipped, so the receiver block has no blank lines
                ' between the name and the postcode line.
                If WkrPrint.Adr1 <> "" Then
                    lblReceiver.Text = lblReceiver.Text & vbCrLf & WkrPrint.Adr1
                End If
                If WkrPrint.Adr2 <> "" Then
                    lblReceiver.Text = lblReceiver.Text & vbCrLf & WkrPrint.Adr2
                End If
                gKonto.Text = tmpAccString
                ' The postcode line is always appended, even when PostNo and PostAdr are both
                ' empty.
                lblReceiver.Text = lblReceiver.Text & vbCrLf & WkrPrint.PostNo & " " & WkrPrint.PostAdr
                gKonto2.Text = tmpAccString
                ' Must follow the postcode line so the second slip part gets the complete address.
                lblReceiver2.Text = lblReceiver.Text


                If MunicipalityAmount > 0 Then

                    ' Splits the formatted amount into whole kroner and øre. For example, 1234.5
                    ' formats as "1,234.50", Left(len-3) gives "1,234" and Right(2) gives "50".
                    ' This relies on exactly two decimals after a one-character separator. A
                    ' positive MunicipalityAmount takes priority over FaktSum.
                    GBelop.Text = Left(Format(MunicipalityAmount, "#,##0.00"), Len(Format(MunicipalityAmount, "#,##0.00")) - 3)
                    ' Right(2) takes the two decimals. For example, 75 formats as "75.00", giving
                    ' "75" for GBelop and "00" for gOre.
                    gOre.Text = Right(Format(MunicipalityAmount, "#,##0.00"), 2)
                    Gbelop2.Text = Left(Format(MunicipalityAmount, "#,##0.00"), Len(Format(MunicipalityAmount, "#,##0.00")) - 3)
                    gOre2.Text = Right(Format(MunicipalityAmount, "#,##0.00"), 2)


                Else
                    ' Same split on FaktSum. For example, 1234.5 gives "1,234" and "50", and 0
                    ' gives "0" and "00".
                    GBelop.Text = Left(Format(FaktSum, "#,##0.00"), Len(Format(FaktSum, "#,##0.00")) - 3)
                    gOre.Text = Right(Format(FaktSum, "#,##0.00"), 2)
                    Gbelop2.Text = Left(Format(FaktSum, "#,##0.00"), Len(Format(FaktSum, "#,##0.00")) - 3)
                    gOre2.Text = Right(Format(FaktSum, "#,##0.00"), 2)

                End If
            End If
        End If

    End Sub
End Class
