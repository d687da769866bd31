Option Strict Off
Option Explicit On
#Region "Imports"
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports GlobalEnums
#End Region

''' <summary>
''' Payment reminder: invoice journal lines, then one reminder fee line, a total, and a giro slip in
''' the page footer.
''' </summary>
Friend Class rptDPurring
    Inherits DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' Connection supplied by the caller before the report runs. ReportStart uses it both to find
    ''' the first journal Id and to open the recordset, so it must already be open by then.
    ''' </summary>
    Public tmpAdoCon As ADODB.Connection

    ''' <summary>
    ''' Journal rows for the invoice. ReportStart opens it, Detail_Format walks it, and the
    ''' ReportEnd handler closes it.
    ''' </summary>
    Private rs As ADODB.Recordset
    ''' <summary>
    ''' Stays False until the fee line has been written. It decides whether Detail_Format still adds
    ''' the fee and whether PageFooter_Format fills the slip.
    ''' </summary>
    Private RptEnd As Boolean
    ''' <summary>
    ''' Gives the text and amount (JournalText, Gebyr) of the extra fee line. It must be set before
    ''' the report runs, because Detail_Format reads it once the recordset is exhausted.
    ''' </summary>
    Public objReminderItem As clsReminderItem

#Region "ActiveReports Designer generated code"
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public lblPatient As DataDynamics.ActiveReports.Label = Nothing
    Public C1 As DataDynamics.ActiveReports.Label = Nothing
    Public C2 As DataDynamics.ActiveReports.Label = Nothing
    Public C3 As DataDynamics.ActiveReports.Label = Nothing
    Public C4 As DataDynamics.ActiveReports.Label = Nothing
    Public C5 As DataDynamics.ActiveReports.Label = Nothing
    Public C6 As DataDynamics.ActiveReports.Label = Nothing
    Public lblInvNrData As DataDynamics.ActiveReports.Label = Nothing
    Public lblInvNr As DataDynamics.ActiveReports.Label = Nothing
    Public lblTermin As DataDynamics.ActiveReports.Label = Nothing
    Public lblFdato As DataDynamics.ActiveReports.Label = Nothing
    Public Label10 As DataDynamics.ActiveReports.Label = Nothing
    Public Label1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label6 As DataDynamics.ActiveReports.Label = Nothing
    Public Label7 As DataDynamics.ActiveReports.Label = Nothing
    Public Line3 As DataDynamics.ActiveReports.Line = Nothing
    Public lblPayType As DataDynamics.ActiveReports.Label = Nothing
    Public DDato As DataDynamics.ActiveReports.Label = Nothing
    Public DBesk As DataDynamics.ActiveReports.Label = Nothing
    Public DBelop As DataDynamics.ActiveReports.Label = Nothing
    Public DTotal As DataDynamics.ActiveReports.Label = Nothing
    Public Label8 As DataDynamics.ActiveReports.Label = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public lblPurringText As DataDynamics.ActiveReports.TextBox = Nothing
    Public GBelop As DataDynamics.ActiveReports.Label = Nothing
    Public gKonto As DataDynamics.ActiveReports.Label = Nothing
    Public gOre As DataDynamics.ActiveReports.Label = Nothing
    Public Gbelop2 As DataDynamics.ActiveReports.Label = Nothing
    Public gOre2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPayDateDay As DataDynamics.ActiveReports.Label = Nothing
    Public gKonto2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPayDateMonth As DataDynamics.ActiveReports.Label = Nothing
    Public lblPayDateYear As DataDynamics.ActiveReports.Label = Nothing
    Public lblOCR As DataDynamics.ActiveReports.Label = Nothing
    Public lblPayer As DataDynamics.ActiveReports.Label = Nothing
    Public lblReceiver As DataDynamics.ActiveReports.Label = Nothing
    Public lblReceiver2 As DataDynamics.ActiveReports.Label = Nothing

    ''' <summary>
    ''' Builds the layout, then replaces the designer margins. Sizes are in inches: the paper is
    ''' 8.27 by 11.69, which is A4.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the ActiveReports Designer
        InitializeComponent()

        'This is where you can add any of your own code to bind data, pass formatting information, etc. to the runtime generated report
        Me.PageSettings.Margins.Left = 0.445!
        Me.PageSettings.Margins.Top = 1.75!
        ' The zero right margin keeps the layout on the paper: 0.445 left plus 7.802083 print
        ' width gives 8.247083, just under the 8.27 paper width.
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Bottom = 0.395!
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer and may be modified using the ActiveReports Layout Tab. 
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptDPurring))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.lblPatient = New DataDynamics.ActiveReports.Label
        Me.C1 = New DataDynamics.ActiveReports.Label
        Me.C2 = New DataDynamics.ActiveReports.Label
        Me.C3 = New DataDynamics.ActiveReports.Label
        Me.C4 = New DataDynamics.ActiveReports.Label
        Me.C5 = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.lblInvNrData = New DataDynamics.ActiveReports.Label
        Me.lblInvNr = New DataDynamics.ActiveReports.Label
        Me.lblTermin = New DataDynamics.ActiveReports.Label
        Me.lblFdato = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.lblPayType = New DataDynamics.ActiveReports.Label
        Me.DDato = New DataDynamics.ActiveReports.Label
        Me.DBesk = New DataDynamics.ActiveReports.Label
        Me.DBelop = New DataDynamics.ActiveReports.Label
        Me.DTotal = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.lblPurringText = New DataDynamics.ActiveReports.TextBox
        Me.GBelop = New DataDynamics.ActiveReports.Label
        Me.gKonto = New DataDynamics.ActiveReports.Label
        Me.gOre = New DataDynamics.ActiveReports.Label
        Me.Gbelop2 = New DataDynamics.ActiveReports.Label
        Me.gOre2 = New DataDynamics.ActiveReports.Label
        Me.lblPayDateDay = New DataDynamics.ActiveReports.Label
        Me.gKonto2 = New DataDynamics.ActiveReports.Label
        Me.lblPayDateMonth = New DataDynamics.ActiveReports.Label
        Me.lblPayDateYear = New DataDynamics.ActiveReports.Label
        Me.lblOCR = New DataDynamics.ActiveReports.Label
        Me.lblPayer = New DataDynamics.ActiveReports.Label
        Me.lblReceiver = New DataDynamics.ActiveReports.Label
        Me.lblReceiver2 = New DataDynamics.ActiveReports.Label
        CType(Me.lblPatient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInvNrData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInvNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFdato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPayType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBesk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPurringText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gOre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gbelop2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gOre2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPayDateDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKonto2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPayDateMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPayDateYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOCR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReceiver2, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DDato, Me.DBesk, Me.DBelop})
        Me.Detail.Height = 0.2076389!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPatient, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.lblInvNrData, Me.lblInvNr, Me.lblTermin, Me.lblFdato, Me.Label10})
        Me.PageHeader.Height = 1.978472!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.GBelop, Me.gKonto, Me.gOre, Me.Gbelop2, Me.gOre2, Me.lblPayDateDay, Me.gKonto2, Me.lblPayDateMonth, Me.lblPayDateYear, Me.lblOCR, Me.lblPayer, Me.lblReceiver, Me.lblReceiver2})
        Me.PageFooter.Height = 3.03125!
        Me.PageFooter.Name = "PageFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.Label6, Me.Label7, Me.Line3, Me.lblPayType})
        Me.GroupHeader1.Height = 0.5201389!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTotal, Me.Label8, Me.Line2, Me.lblPurringText})
        Me.GroupFooter1.Height = 0.8125!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lblPatient
        '
        Me.lblPatient.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatient.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPatient.HyperLink = Nothing
        Me.lblPatient.Location = CType(resources.GetObject("lblPatient.Location"), System.Drawing.PointF)
        Me.lblPatient.Name = "lblPatient"
        Me.lblPatient.Size = New System.Drawing.SizeF(3.051389!, 1.18125!)
        Me.lblPatient.Text = Nothing
        '
        'C1
        '
        Me.C1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C1.HyperLink = Nothing
        Me.C1.Location = CType(resources.GetObject("C1.Location"), System.Drawing.PointF)
        Me.C1.MultiLine = False
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.SizeF(3.15!, 0.1965278!)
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
        Me.C2.Size = New System.Drawing.SizeF(3.15!, 0.1972222!)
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
        Me.C3.Size = New System.Drawing.SizeF(3.15!, 0.1965278!)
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
        Me.C4.Size = New System.Drawing.SizeF(3.15!, 0.1972222!)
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
        Me.C5.Size = New System.Drawing.SizeF(3.15!, 0.1965278!)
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
        Me.C6.Size = New System.Drawing.SizeF(3.15!, 0.1972222!)
        Me.C6.Text = Nothing
        '
        'lblInvNrData
        '
        Me.lblInvNrData.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvNrData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInvNrData.HyperLink = Nothing
        Me.lblInvNrData.Location = CType(resources.GetObject("lblInvNrData.Location"), System.Drawing.PointF)
        Me.lblInvNrData.Name = "lblInvNrData"
        Me.lblInvNrData.Size = New System.Drawing.SizeF(0.9847222!, 0.1965278!)
        Me.lblInvNrData.Text = Nothing
        '
        'lblInvNr
        '
        Me.lblInvNr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvNr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInvNr.HyperLink = Nothing
        Me.lblInvNr.Location = CType(resources.GetObject("lblInvNr.Location"), System.Drawing.PointF)
        Me.lblInvNr.Name = "lblInvNr"
        Me.lblInvNr.Size = New System.Drawing.SizeF(0.9840278!, 0.1965278!)
        Me.lblInvNr.Text = "Faktura nr:"
        '
        'lblTermin
        '
        Me.lblTermin.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTermin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTermin.HyperLink = Nothing
        Me.lblTermin.Location = CType(resources.GetObject("lblTermin.Location"), System.Drawing.PointF)
        Me.lblTermin.Name = "lblTermin"
        Me.lblTermin.Size = New System.Drawing.SizeF(0.9840278!, 0.1965278!)
        Me.lblTermin.Text = Nothing
        Me.lblTermin.Visible = False
        '
        'lblFdato
        '
        Me.lblFdato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFdato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFdato.HyperLink = Nothing
        Me.lblFdato.Location = CType(resources.GetObject("lblFdato.Location"), System.Drawing.PointF)
        Me.lblFdato.Name = "lblFdato"
        Me.lblFdato.Size = New System.Drawing.SizeF(1.96875!, 0.1972222!)
        Me.lblFdato.Text = Nothing
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.HyperLink = Nothing
        Me.Label10.Location = CType(resources.GetObject("Label10.Location"), System.Drawing.PointF)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.SizeF(0.9840278!, 0.1972222!)
        Me.Label10.Text = "Fdato:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(0.4923611!, 0.1972222!)
        Me.Label1.Text = "Dato"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.HyperLink = Nothing
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.SizeF(5.511806!, 0.1972222!)
        Me.Label6.Text = "Beskrivelse"
        '
        'Label7
        '
        Me.Label7.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.HyperLink = Nothing
        Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.PointF)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.SizeF(0.5902778!, 0.1972222!)
        Me.Label7.Text = "Beløb"
        '
        'Line3
        '
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.39375!
        Me.Line3.X2 = 7.381945!
        Me.Line3.Y1 = 0.4923611!
        Me.Line3.Y2 = 0.4923611!
        '
        'lblPayType
        '
        Me.lblPayType.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPayType.HyperLink = Nothing
        Me.lblPayType.Location = CType(resources.GetObject("lblPayType.Location"), System.Drawing.PointF)
        Me.lblPayType.Name = "lblPayType"
        Me.lblPayType.Size = New System.Drawing.SizeF(4.330555!, 0.1965278!)
        Me.lblPayType.Text = "Betalingspåminnelse"
        '
        'DDato
        '
        Me.DDato.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DDato.HyperLink = Nothing
        Me.DDato.Location = CType(resources.GetObject("DDato.Location"), System.Drawing.PointF)
        Me.DDato.Name = "DDato"
        Me.DDato.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
        Me.DDato.Text = Nothing
        '
        'DBesk
        '
        Me.DBesk.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBesk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DBesk.HyperLink = Nothing
        Me.DBesk.Location = CType(resources.GetObject("DBesk.Location"), System.Drawing.PointF)
        Me.DBesk.Name = "DBesk"
        Me.DBesk.Size = New System.Drawing.SizeF(5.511806!, 0.1965278!)
        Me.DBesk.Text = Nothing
        '
        'DBelop
        '
        Me.DBelop.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.DBelop.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBelop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DBelop.HyperLink = Nothing
        Me.DBelop.Location = CType(resources.GetObject("DBelop.Location"), System.Drawing.PointF)
        Me.DBelop.Name = "DBelop"
        Me.DBelop.Size = New System.Drawing.SizeF(0.5902778!, 0.1965278!)
        Me.DBelop.Text = Nothing
        '
        'DTotal
        '
        Me.DTotal.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.DTotal.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DTotal.HyperLink = Nothing
        Me.DTotal.Location = CType(resources.GetObject("DTotal.Location"), System.Drawing.PointF)
        Me.DTotal.Name = "DTotal"
        Me.DTotal.Size = New System.Drawing.SizeF(0.5902778!, 0.1965278!)
        Me.DTotal.Text = Nothing
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.HyperLink = Nothing
        Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.PointF)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.SizeF(0.5909723!, 0.1965278!)
        Me.Label8.Text = "Total kr."
        '
        'Line2
        '
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 6.102083!
        Me.Line2.X2 = 7.381945!
        Me.Line2.Y1 = 0.0!
        Me.Line2.Y2 = 0.0!
        '
        'lblPurringText
        '
        Me.lblPurringText.DistinctField = Nothing
        Me.lblPurringText.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurringText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPurringText.Location = CType(resources.GetObject("lblPurringText.Location"), System.Drawing.PointF)
        Me.lblPurringText.Name = "lblPurringText"
        Me.lblPurringText.OutputFormat = Nothing
        Me.lblPurringText.Size = New System.Drawing.SizeF(5.610417!, 0.1972222!)
        Me.lblPurringText.Text = Nothing
        '
        'GBelop
        '
        Me.GBelop.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.GBelop.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBelop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBelop.HyperLink = Nothing
        Me.GBelop.Location = CType(resources.GetObject("GBelop.Location"), System.Drawing.PointF)
        Me.GBelop.Name = "GBelop"
        Me.GBelop.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
        Me.GBelop.Text = Nothing
        '
        'gKonto
        '
        Me.gKonto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gKonto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gKonto.HyperLink = Nothing
        Me.gKonto.Location = CType(resources.GetObject("gKonto.Location"), System.Drawing.PointF)
        Me.gKonto.Name = "gKonto"
        Me.gKonto.Size = New System.Drawing.SizeF(2.067361!, 0.1965278!)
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
        Me.gOre.Size = New System.Drawing.SizeF(0.2951389!, 0.1965278!)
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
        Me.Gbelop2.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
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
        Me.gOre2.Size = New System.Drawing.SizeF(0.2958333!, 0.1965278!)
        Me.gOre2.Text = Nothing
        '
        'lblPayDateDay
        '
        Me.lblPayDateDay.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayDateDay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPayDateDay.HyperLink = Nothing
        Me.lblPayDateDay.Location = CType(resources.GetObject("lblPayDateDay.Location"), System.Drawing.PointF)
        Me.lblPayDateDay.Name = "lblPayDateDay"
        Me.lblPayDateDay.Size = New System.Drawing.SizeF(0.39375!, 0.1965278!)
        Me.lblPayDateDay.Text = Nothing
        '
        'gKonto2
        '
        Me.gKonto2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gKonto2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gKonto2.HyperLink = Nothing
        Me.gKonto2.Location = CType(resources.GetObject("gKonto2.Location"), System.Drawing.PointF)
        Me.gKonto2.Name = "gKonto2"
        Me.gKonto2.Size = New System.Drawing.SizeF(2.067361!, 0.1965278!)
        Me.gKonto2.Text = Nothing
        '
        'lblPayDateMonth
        '
        Me.lblPayDateMonth.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayDateMonth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPayDateMonth.HyperLink = Nothing
        Me.lblPayDateMonth.Location = CType(resources.GetObject("lblPayDateMonth.Location"), System.Drawing.PointF)
        Me.lblPayDateMonth.Name = "lblPayDateMonth"
        Me.lblPayDateMonth.Size = New System.Drawing.SizeF(0.2951389!, 0.1965278!)
        Me.lblPayDateMonth.Text = Nothing
        '
        'lblPayDateYear
        '
        Me.lblPayDateYear.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayDateYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPayDateYear.HyperLink = Nothing
        Me.lblPayDateYear.Location = CType(resources.GetObject("lblPayDateYear.Location"), System.Drawing.PointF)
        Me.lblPayDateYear.Name = "lblPayDateYear"
        Me.lblPayDateYear.Size = New System.Drawing.SizeF(0.39375!, 0.1965278!)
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
        Me.lblOCR.Size = New System.Drawing.SizeF(6.102083!, 0.1972222!)
        Me.lblOCR.Text = Nothing
        Me.lblOCR.Visible = False
        '
        'lblPayer
        '
        Me.lblPayer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPayer.HyperLink = Nothing
        Me.lblPayer.Location = CType(resources.GetObject("lblPayer.Location"), System.Drawing.PointF)
        Me.lblPayer.Name = "lblPayer"
        Me.lblPayer.Size = New System.Drawing.SizeF(3.051389!, 1.575!)
        Me.lblPayer.Text = Nothing
        '
        'lblReceiver
        '
        Me.lblReceiver.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceiver.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblReceiver.HyperLink = Nothing
        Me.lblReceiver.Location = CType(resources.GetObject("lblReceiver.Location"), System.Drawing.PointF)
        Me.lblReceiver.Name = "lblReceiver"
        Me.lblReceiver.Size = New System.Drawing.SizeF(2.067361!, 0.7875!)
        Me.lblReceiver.Text = Nothing
        '
        'lblReceiver2
        '
        Me.lblReceiver2.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceiver2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblReceiver2.HyperLink = Nothing
        Me.lblReceiver2.Location = CType(resources.GetObject("lblReceiver2.Location"), System.Drawing.PointF)
        Me.lblReceiver2.Name = "lblReceiver2"
        Me.lblReceiver2.Size = New System.Drawing.SizeF(2.067361!, 0.7875!)
        Me.lblReceiver2.Text = Nothing
        '
        'rptDPurring
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.802083!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.lblPatient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInvNrData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInvNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFdato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPayType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBesk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPurringText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gOre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gbelop2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gOre2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPayDateDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKonto2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPayDateMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPayDateYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOCR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReceiver2, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    Private Sub ActiveReport_QueryClose(ByVal Cancel As Integer, ByVal CloseMode As Integer)
        ' If rs is Nothing, or was never opened, the failing State check is skipped, so this
        ' routine can run at any point.
        On Error Resume Next

        ' Any nonzero State counts as open here, and only then is Close called.
        If rs.State Then rs.Close()
        rs = Nothing

    End Sub

    Private Sub rptDPurring_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        ' Reuses the close routine with dummy arguments so the recordset is released when
        ' rendering ends.
        ActiveReport_QueryClose(0, 0)
    End Sub

    ''' <summary>
    ''' Prepares one run by finding the starting journal Id, opening the rows and zeroing FaktSum.
    ''' FaktSum is the running total shared by Detail_Format and PageFooter_Format.
    ''' </summary>
    Private Sub rptDPurring_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        Dim tmpIdFirstDay As Long

        ' Resource string 4244 replaces the designer caption "Faktura nr:", and a colon is
        ' appended.
        lblInvNr.Text = LoadResString(4244) & ":"
        ' Only journal rows with an Id at or above this one are listed.
        tmpIdFirstDay = FinnFakturaJournalId(prnFaktId, tmpAdoCon)

        ' prnFaktId and tmpIdFirstDay are pasted into the SQL text, so both must be numeric. Only
        ' the listed Kode values are printed; other journal rows for the invoice are left out.
        rs = New ADODB.Recordset
        ' The cursor is forward-only and read-only, so Detail_Format reads the rows exactly once,
        ' in date order.
        rs.Open("SELECT Dato,Hon,FaktHon,Tekst,UtskTekst, Kode From Journal WHERE " & "(((Journal.FaktID)=" & prnFaktId & ") AND " & "((Journal.Kode)=2000 Or " & "(Journal.Kode)=2100 Or " & "(Journal.Kode)=2200 Or " & "(Journal.Kode)=2300 Or " & "(Journal.Kode)=3200 Or " & "(Journal.Kode)=22000 Or " & "(Journal.Kode)=22001) AND " & "((Journal.Id)>=" & tmpIdFirstDay & ")) Order By Dato;", tmpAdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)


        'Beløp sum...
        FaktSum = 0

        ' Reset so the fee line and slip are produced on every run of the report.
        RptEnd = False
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.Format
        ' A statement that raises an error is skipped and formatting goes on with the next one.
        On Error Resume Next


        ' Each detail pass prints either one journal row or, once the rows are used up, the single
        ' fee line.
        If Not rs.EOF Then
            DDato.Text = Format(rs.Fields("Dato").Value, "Short Date")

            ' UtskTekst wins when present; otherwise Tekst is used through IkkeNull.
            If IsDBNull(rs.Fields("UtskTekst").Value) Then
                DBesk.Text = IkkeNull(rs.Fields("Tekst").Value)
            Else
                DBesk.Text = CStr(rs.Fields("UtskTekst").Value)
            End If

            ' For code 22000, FaktHon is preferred. Other codes use Hon and fall back to FaktHon.
            If rs.Fields("Kode").Value = 22000 And Not IsDBNull(rs.Fields("FaktHon").Value) Then
                ' Example: Kode 22000 with FaktHon null falls to Hon, Kode 2000 with Hon null uses
                ' FaktHon, and with both null the line shows 0.00.
                DBelop.Text = Format(rs.Fields("FaktHon").Value, "#,##0.00")
            ElseIf Not IsDBNull(rs.Fields("Hon").Value) Then
                DBelop.Text = Format(rs.Fields("Hon").Value, "#,##0.00")
            ElseIf Not IsDBNull(rs.Fields("FaktHon").Value) Then
                DBelop.Text = Format(rs.Fields("FaktHon").Value, "#,##0.00")
            Else
                DBelop.Text = Format(0, "#,##0.00")
            End If

            ' The printed text is parsed back, so the total matches the two-decimal amounts shown
            ' on the lines.
            FaktSum = FaktSum + CDbl(DBelop.Text)

            ' Advancing before the EOF test lets the next pass see the end and take the fee
            ' branch.
            rs.MoveNext()

            'legge på neste linje i detail
            If rs.EOF Then
                ' After the last journal line, the layout does not take the next record, so one
                ' more detail pass runs and prints the reminder fee line.
                Me.LayoutAction = LayoutAction.MoveLayout Or LayoutAction.PrintSection
            Else
                Me.LayoutAction = LayoutAction.MoveLayout Or LayoutAction.PrintSection
            End If
        Else
            'skriver ut en purring.
            If Not RptEnd Then

                ' The fee line carries the current date, not a journal date.
                DDato.Text = Format(Now, "Short Date")
                DBesk.Text = objReminderItem.JournalText

                If Not IsDBNull(objReminderItem.Gebyr) Then
                    ' Formatted like the journal amounts, so CDbl can read it back for the total.
                    DBelop.Text = Format(objReminderItem.Gebyr, "#,##0.00")
                End If

                ' Total = journal amounts + fee. Example: lines of 500.00 and 250.00 plus a fee of
                ' 60.00 give 810.00.
                FaktSum = FaktSum + CDbl(DBelop.Text)

                'legge på neste linje i detail
                If rs.EOF Then
                    ' Unlike the journal-row passes, this action includes NextRecord, so the
                    ' engine moves past this pass.
                    Me.LayoutAction = LayoutAction.MoveLayout Or LayoutAction.NextRecord Or LayoutAction.PrintSection
                Else
                    Me.LayoutAction = LayoutAction.MoveLayout Or LayoutAction.NextRecord
                End If

                ' Marks the fee line as printed so later detail passes add nothing more.
                RptEnd = True
            End If
        End If
        ' Updated on every pass, so the group footer shows the running total, which after the fee
        ' line is the grand total.
        DTotal.Text = Format(FaktSum, "#,##0.00")
        ' Split the printed total into the kroner and øre boxes of the slip. With the format
        ' "#,##0.00", 1234.5 becomes "1,234.50", so the last three characters are the separator
        ' and two øre digits: kroner "1,234", øre "50".
        GBelop.Text = Left(Format(FaktSum, "#,##0.00"), Len(Format(FaktSum, "#,##0.00")) - 3)
        gOre.Text = Right(Format(FaktSum, "#,##0.00"), 2)

    End Sub

    ''' <summary>
    ''' Fills the giro slip from the global WkrPrint settings, using the same FaktSum total that
    ''' Detail_Format builds.
    ''' </summary>
    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As EventArgs) Handles PageFooter.Format
        ' A failing lookup only skips its own statement, and the rest of the slip is still filled.
        On Error Resume Next
        Dim tKonto As String

        ' RptEnd only becomes true once the fee line is printed, so pages before that get an empty
        ' slip.
        If Not RptEnd Then
            Exit Sub
        End If

        ' With OCR the account comes from KtoNr, otherwise from PGkonto.
        If WkrPrint.UseOCR Then
            tKonto = WkrPrint.KtoNr
        Else
            tKonto = WkrPrint.PGkonto
        End If

        'Ta med firmanavnet på klinikknavnet
        If GlbSuperBin Then
            ' With GlbSuperBin set, the receiver is pubO followed by the clinic name from
            ' FinnKlinikkNavn(pubCID); otherwise it is the company name.
            lblReceiver.Text = pubO & " - " & FinnKlinikkNavn(pubCID)
        Else
            lblReceiver.Text = WkrPrint.CompName
        End If

        ' Address lines are appended only when non-empty, so the receiver block has no blank
        ' lines.
        If WkrPrint.Adr1 <> "" Then
            lblReceiver.Text = lblReceiver.Text & vbNewLine & WkrPrint.Adr1
        End If

        If WkrPrint.Adr2 <> "" Then
            lblReceiver.Text = lblReceiver.Text & vbNewLine & WkrPrint.Adr2
        End If

        ' The same account goes in both halves of the slip.
        gKonto.Text = tKonto

        ' The postal line is always appended last, even when both address lines are empty.
        lblReceiver.Text = lblReceiver.Text & vbNewLine & WkrPrint.PostNo & " " & WkrPrint.PostAdr

        gKonto2.Text = tKonto
        ' Copied only after the postal line is appended, so both receiver blocks are identical.
        lblReceiver2.Text = lblReceiver.Text

        ' Set again here because the page footer is formatted after the fee line has been added,
        ' so both halves of the slip get the final total.
        GBelop.Text = Left(Format(FaktSum, "#,##0.00"), Len(Format(FaktSum, "#,##0.00")) - 3)
        gOre.Text = Right(Format(FaktSum, "#,##0.00"), 2)
        ' Example: a FaktSum of 810 formats as "810.00", putting "810" in the kroner box and "00"
        ' in the øre box of both halves.
        Gbelop2.Text = Left(Format(FaktSum, "#,##0.00"), Len(Format(FaktSum, "#,##0.00")) - 3)
        gOre2.Text = Right(Format(FaktSum, "#,##0.00"), 2)

    End Sub
End Class
