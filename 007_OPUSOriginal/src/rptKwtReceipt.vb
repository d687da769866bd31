Imports DataDynamics.ActiveReports
Imports System.Math
Imports OPUS.UI.GUI.Rapport.Functions

''' <summary>
''' Designer-built report layout: a page header, one detail row per record and a page footer.
''' Every control location is read from the resource file under the key "&lt;control
''' name&gt;.Location", so renaming a control without renaming its resource entry breaks that
''' lookup.
''' </summary>
Public Class rptKwtReceipt
  Inherits DataDynamics.ActiveReports.ActiveReport

  ''' <summary>
  ''' These fields stay Nothing until InitializeComponent runs, and the data text boxes start with
  ''' empty Text, so the values must be filled in at run time.
  ''' </summary>
  Private Detail As DataDynamics.ActiveReports.Detail
  ''' <summary>
  ''' dDato through dArvode, together with DT, form the Detail row; KeepTogether is True, so a 0.208
  ''' in row is not split across a page break.
  ''' </summary>
  Private dDato As DataDynamics.ActiveReports.TextBox
  Private dTd As DataDynamics.ActiveReports.TextBox
  Private dYta As DataDynamics.ActiveReports.TextBox
  Private dTaxa As DataDynamics.ActiveReports.TextBox
  Private dMin As DataDynamics.ActiveReports.TextBox
  Private dTekst As DataDynamics.ActiveReports.TextBox
  Private dArvode As DataDynamics.ActiveReports.TextBox
  ''' <summary>
  ''' DT is a centred 8.5 pt label in the Detail section, and its Text starts as Nothing.
  ''' </summary>
  Private DT As DataDynamics.ActiveReports.Label
  Private PageHeader As DataDynamics.ActiveReports.PageHeader
  ''' <summary>
  ''' C7 is a Label, while C1 to C6 are TextBoxes; all seven are 3.395 by 0.1875 in, and only C1 is
  ''' bold.
  ''' </summary>
  Private C7 As DataDynamics.ActiveReports.Label
  Private lblHeader As DataDynamics.ActiveReports.Label
  Private Label1 As DataDynamics.ActiveReports.Label
  Private Label2 As DataDynamics.ActiveReports.Label
  Private Label3 As DataDynamics.ActiveReports.Label
  Private Label4 As DataDynamics.ActiveReports.Label
  Private Line1 As DataDynamics.ActiveReports.Line
  Private C1 As DataDynamics.ActiveReports.TextBox
  Private C2 As DataDynamics.ActiveReports.TextBox
  Private C3 As DataDynamics.ActiveReports.TextBox
  Private C4 As DataDynamics.ActiveReports.TextBox
  Private C5 As DataDynamics.ActiveReports.TextBox
  Private C6 As DataDynamics.ActiveReports.TextBox
  ''' <summary>
  ''' P1 is bold 10 pt and P2 to P4 are regular 9 pt, all 4.133 in wide.
  ''' </summary>
  Private P1 As DataDynamics.ActiveReports.TextBox
  Private P2 As DataDynamics.ActiveReports.TextBox
  Private P3 As DataDynamics.ActiveReports.TextBox
  Private P4 As DataDynamics.ActiveReports.TextBox
  ''' <summary>
  ''' Label5 to Label12 head the Detail columns, and Rate is centred like dTaxa, but Amount is
  ''' centred while dArvode is right-aligned.
  ''' </summary>
  Private Label5 As DataDynamics.ActiveReports.Label
  Private Label6 As DataDynamics.ActiveReports.Label
  Private Label7 As DataDynamics.ActiveReports.Label
  Private Label8 As DataDynamics.ActiveReports.Label
  Private Label10 As DataDynamics.ActiveReports.Label
  Private Label11 As DataDynamics.ActiveReports.Label
  Private Label12 As DataDynamics.ActiveReports.Label
  ''' <summary>
  ''' KvittoNr, PasNr and Dato are the 9 pt values for the RecieptNo, PatientNo and Date labels.
  ''' </summary>
  Private KvittoNr As DataDynamics.ActiveReports.TextBox
  Private PasNr As DataDynamics.ActiveReports.TextBox
  Private Dato As DataDynamics.ActiveReports.TextBox
  ''' <summary>
  ''' Created with Visible set to False, so it prints only when switched on.
  ''' </summary>
  Private lKopia As DataDynamics.ActiveReports.TextBox
  ''' <summary>
  ''' Logo starts with no Image, and Zoom mode scales an assigned image to fit 0.75 by 0.9375 in.
  ''' </summary>
  Private Logo As DataDynamics.ActiveReports.Picture
  Private Label14 As DataDynamics.ActiveReports.Label
  ''' <summary>
  ''' Courier New keeps characters in fixed-width columns, and CanShrink lets the 2.17 in high box
  ''' take less room when its text is short.
  ''' </summary>
  Private fldKortInfo As DataDynamics.ActiveReports.TextBox
  Private Line6 As DataDynamics.ActiveReports.Line
  ''' <summary>
  ''' In the 0.531 in footer, lblPatAvg is right-aligned next to the Total label above Line3.
  ''' </summary>
  Private PageFooter As DataDynamics.ActiveReports.PageFooter
  Private lblPatAvg As DataDynamics.ActiveReports.Label
  Private Label17 As DataDynamics.ActiveReports.Label
  Private Line3 As DataDynamics.ActiveReports.Line
  Private pTannlege As DataDynamics.ActiveReports.TextBox
  Private StartText As DataDynamics.ActiveReports.TextBox
  ''' <summary>
  ''' The report is set up for 8.27 by 11.69 in paper with a print width of 7.18 in, and its
  ''' sections are added as header, detail and then footer.
  ''' </summary>
  Public Sub New()
    ' InitializeComponent must run before any control field is touched.
    MyBase.New()
    InitializeComponent()
  End Sub

  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptKwtReceipt))
    Me.Detail = New DataDynamics.ActiveReports.Detail()
    Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
    Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
    Me.C7 = New DataDynamics.ActiveReports.Label()
    Me.lblHeader = New DataDynamics.ActiveReports.Label()
    Me.Label1 = New DataDynamics.ActiveReports.Label()
    Me.Label2 = New DataDynamics.ActiveReports.Label()
    Me.Label3 = New DataDynamics.ActiveReports.Label()
    Me.Label4 = New DataDynamics.ActiveReports.Label()
    Me.Line1 = New DataDynamics.ActiveReports.Line()
    Me.C1 = New DataDynamics.ActiveReports.TextBox()
    Me.C2 = New DataDynamics.ActiveReports.TextBox()
    Me.C3 = New DataDynamics.ActiveReports.TextBox()
    Me.C4 = New DataDynamics.ActiveReports.TextBox()
    Me.C5 = New DataDynamics.ActiveReports.TextBox()
    Me.C6 = New DataDynamics.ActiveReports.TextBox()
    Me.P1 = New DataDynamics.ActiveReports.TextBox()
    Me.P2 = New DataDynamics.ActiveReports.TextBox()
    Me.P3 = New DataDynamics.ActiveReports.TextBox()
    Me.P4 = New DataDynamics.ActiveReports.TextBox()
    Me.Label5 = New DataDynamics.ActiveReports.Label()
    Me.Label6 = New DataDynamics.ActiveReports.Label()
    Me.Label7 = New DataDynamics.ActiveReports.Label()
    Me.Label8 = New DataDynamics.ActiveReports.Label()
    Me.Label10 = New DataDynamics.ActiveReports.Label()
    Me.Label11 = New DataDynamics.ActiveReports.Label()
    Me.Label12 = New DataDynamics.ActiveReports.Label()
    Me.KvittoNr = New DataDynamics.ActiveReports.TextBox()
    Me.PasNr = New DataDynamics.ActiveReports.TextBox()
    Me.Dato = New DataDynamics.ActiveReports.TextBox()
    Me.lKopia = New DataDynamics.ActiveReports.TextBox()
    Me.Logo = New DataDynamics.ActiveReports.Picture()
    Me.Label14 = New DataDynamics.ActiveReports.Label()
    Me.fldKortInfo = New DataDynamics.ActiveReports.TextBox()
    Me.Line6 = New DataDynamics.ActiveReports.Line()
    Me.dDato = New DataDynamics.ActiveReports.TextBox()
    Me.dTd = New DataDynamics.ActiveReports.TextBox()
    Me.dYta = New DataDynamics.ActiveReports.TextBox()
    Me.dTaxa = New DataDynamics.ActiveReports.TextBox()
    Me.dMin = New DataDynamics.ActiveReports.TextBox()
    Me.dTekst = New DataDynamics.ActiveReports.TextBox()
    Me.dArvode = New DataDynamics.ActiveReports.TextBox()
    Me.DT = New DataDynamics.ActiveReports.Label()
    Me.lblPatAvg = New DataDynamics.ActiveReports.Label()
    Me.Label17 = New DataDynamics.ActiveReports.Label()
    Me.Line3 = New DataDynamics.ActiveReports.Line()
    Me.pTannlege = New DataDynamics.ActiveReports.TextBox()
    Me.StartText = New DataDynamics.ActiveReports.TextBox()
    CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.KvittoNr, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PasNr, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lKopia, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.fldKortInfo, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dDato, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dTd, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dYta, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dTaxa, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dMin, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dTekst, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dArvode, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.DT, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.pTannlege, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.StartText, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Detail
    '
    Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.dDato, Me.dTd, Me.dYta, Me.dTaxa, Me.dMin, Me.dTekst, Me.dArvode, Me.DT})
    Me.Detail.Height = 0.2083333!
    Me.Detail.KeepTogether = True
    Me.Detail.Name = "Detail"
    '
    'PageHeader
    '
    Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.C7, Me.lblHeader, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Line1, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.P1, Me.P2, Me.P3, Me.P4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label10, Me.Label11, Me.Label12, Me.KvittoNr, Me.PasNr, Me.Dato, Me.lKopia, Me.Logo, Me.Label14, Me.fldKortInfo, Me.Line6})
    Me.PageHeader.Height = 3.0!
    Me.PageHeader.Name = "PageHeader"
    '
    'PageFooter
    '
    Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPatAvg, Me.Label17, Me.Line3, Me.pTannlege, Me.StartText})
    Me.PageFooter.Height = 0.53125!
    Me.PageFooter.Name = "PageFooter"
    '
    'C7
    '
    Me.C7.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.C7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.C7.HyperLink = Nothing
    Me.C7.Location = CType(resources.GetObject("C7.Location"), System.Drawing.PointF)
    Me.C7.MultiLine = False
    Me.C7.Name = "C7"
    Me.C7.Size = New System.Drawing.SizeF(3.395139!, 0.1875!)
    Me.C7.Text = Nothing
    '
    'lblHeader
    '
    Me.lblHeader.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.lblHeader.HyperLink = Nothing
    Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
    Me.lblHeader.Name = "lblHeader"
    Me.lblHeader.Size = New System.Drawing.SizeF(1.96875!, 0.1965278!)
    Me.lblHeader.Text = "Receipt"
    '
    'Label1
    '
    Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label1.HyperLink = Nothing
    Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.SizeF(0.9347222!, 0.1479167!)
    Me.Label1.Text = "RecieptNo:"
    '
    'Label2
    '
    Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label2.HyperLink = Nothing
    Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.SizeF(0.9347222!, 0.1472222!)
    Me.Label2.Text = "PatientNo:"
    '
    'Label3
    '
    Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label3.HyperLink = Nothing
    Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.SizeF(0.9354166!, 0.1479167!)
    Me.Label3.Text = "Date:"
    '
    'Label4
    '
    Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label4.HyperLink = Nothing
    Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.SizeF(0.9847222!, 0.1972222!)
    Me.Label4.Text = "Cash/Card"
    '
    'Line1
    '
    Me.Line1.LineWeight = 1.0!
    Me.Line1.Name = "Line1"
    Me.Line1.X1 = 0.04930555!
    Me.Line1.X2 = 6.988194!
    Me.Line1.Y1 = 3.002083!
    Me.Line1.Y2 = 3.002083!
    '
    'C1
    '
    Me.C1.DistinctField = Nothing
    Me.C1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.C1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.C1.Location = CType(resources.GetObject("C1.Location"), System.Drawing.PointF)
    Me.C1.MultiLine = False
    Me.C1.Name = "C1"
    Me.C1.OutputFormat = Nothing
    Me.C1.Size = New System.Drawing.SizeF(3.395139!, 0.1875!)
    Me.C1.Text = Nothing
    '
    'C2
    '
    Me.C2.DistinctField = Nothing
    Me.C2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.C2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.C2.Location = CType(resources.GetObject("C2.Location"), System.Drawing.PointF)
    Me.C2.MultiLine = False
    Me.C2.Name = "C2"
    Me.C2.OutputFormat = Nothing
    Me.C2.Size = New System.Drawing.SizeF(3.395139!, 0.1875!)
    Me.C2.Text = Nothing
    '
    'C3
    '
    Me.C3.DistinctField = Nothing
    Me.C3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.C3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.C3.Location = CType(resources.GetObject("C3.Location"), System.Drawing.PointF)
    Me.C3.MultiLine = False
    Me.C3.Name = "C3"
    Me.C3.OutputFormat = Nothing
    Me.C3.Size = New System.Drawing.SizeF(3.395139!, 0.1875!)
    Me.C3.Text = Nothing
    '
    'C4
    '
    Me.C4.DistinctField = Nothing
    Me.C4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.C4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.C4.Location = CType(resources.GetObject("C4.Location"), System.Drawing.PointF)
    Me.C4.MultiLine = False
    Me.C4.Name = "C4"
    Me.C4.OutputFormat = Nothing
    Me.C4.Size = New System.Drawing.SizeF(3.395139!, 0.1875!)
    Me.C4.Text = Nothing
    '
    'C5
    '
    Me.C5.DistinctField = Nothing
    Me.C5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.C5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.C5.Location = CType(resources.GetObject("C5.Location"), System.Drawing.PointF)
    Me.C5.MultiLine = False
    Me.C5.Name = "C5"
    Me.C5.OutputFormat = Nothing
    Me.C5.Size = New System.Drawing.SizeF(3.395139!, 0.1875!)
    Me.C5.Text = Nothing
    '
    'C6
    '
    Me.C6.DistinctField = Nothing
    Me.C6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.C6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.C6.Location = CType(resources.GetObject("C6.Location"), System.Drawing.PointF)
    Me.C6.MultiLine = False
    Me.C6.Name = "C6"
    Me.C6.OutputFormat = Nothing
    Me.C6.Size = New System.Drawing.SizeF(3.395139!, 0.1875!)
    Me.C6.Text = Nothing
    '
    'P1
    '
    Me.P1.DistinctField = Nothing
    Me.P1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.P1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.P1.Location = CType(resources.GetObject("P1.Location"), System.Drawing.PointF)
    Me.P1.Name = "P1"
    Me.P1.OutputFormat = Nothing
    Me.P1.Size = New System.Drawing.SizeF(4.133333!, 0.1972222!)
    Me.P1.Text = Nothing
    '
    'P2
    '
    Me.P2.DistinctField = Nothing
    Me.P2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.P2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.P2.Location = CType(resources.GetObject("P2.Location"), System.Drawing.PointF)
    Me.P2.Name = "P2"
    Me.P2.OutputFormat = Nothing
    Me.P2.Size = New System.Drawing.SizeF(4.133333!, 0.1965278!)
    Me.P2.Text = Nothing
    '
    'P3
    '
    Me.P3.DistinctField = Nothing
    Me.P3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.P3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.P3.Location = CType(resources.GetObject("P3.Location"), System.Drawing.PointF)
    Me.P3.Name = "P3"
    Me.P3.OutputFormat = Nothing
    Me.P3.Size = New System.Drawing.SizeF(4.133333!, 0.1965278!)
    Me.P3.Text = Nothing
    '
    'P4
    '
    Me.P4.DistinctField = Nothing
    Me.P4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.P4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.P4.Location = CType(resources.GetObject("P4.Location"), System.Drawing.PointF)
    Me.P4.Name = "P4"
    Me.P4.OutputFormat = Nothing
    Me.P4.Size = New System.Drawing.SizeF(4.133333!, 0.1972222!)
    Me.P4.Text = Nothing
    '
    'Label5
    '
    Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label5.HyperLink = Nothing
    Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.SizeF(0.8361111!, 0.1972222!)
    Me.Label5.Text = "Date"
    '
    'Label6
    '
    Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label6.HyperLink = Nothing
    Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.SizeF(0.3444445!, 0.1972222!)
    Me.Label6.Text = "Tooth"
    '
    'Label7
    '
    Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label7.HyperLink = Nothing
    Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.PointF)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.SizeF(0.2958333!, 0.1972222!)
    Me.Label7.Text = "Area"
    '
    'Label8
    '
    Me.Label8.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label8.HyperLink = Nothing
    Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.PointF)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.SizeF(0.39375!, 0.1972222!)
    Me.Label8.Text = "Rate"
    '
    'Label10
    '
    Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label10.HyperLink = Nothing
    Me.Label10.Location = CType(resources.GetObject("Label10.Location"), System.Drawing.PointF)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.SizeF(0.2458333!, 0.1972222!)
    Me.Label10.Text = "Min"
    '
    'Label11
    '
    Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label11.HyperLink = Nothing
    Me.Label11.Location = CType(resources.GetObject("Label11.Location"), System.Drawing.PointF)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.SizeF(3.543056!, 0.1972222!)
    Me.Label11.Text = "Text"
    '
    'Label12
    '
    Me.Label12.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label12.HyperLink = Nothing
    Me.Label12.Location = CType(resources.GetObject("Label12.Location"), System.Drawing.PointF)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.SizeF(0.6888889!, 0.1972222!)
    Me.Label12.Text = "Amount"
    '
    'KvittoNr
    '
    Me.KvittoNr.DistinctField = Nothing
    Me.KvittoNr.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.KvittoNr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.KvittoNr.Location = CType(resources.GetObject("KvittoNr.Location"), System.Drawing.PointF)
    Me.KvittoNr.Name = "KvittoNr"
    Me.KvittoNr.OutputFormat = Nothing
    Me.KvittoNr.Size = New System.Drawing.SizeF(0.5909722!, 0.1479167!)
    Me.KvittoNr.Text = Nothing
    '
    'PasNr
    '
    Me.PasNr.DistinctField = Nothing
    Me.PasNr.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.PasNr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.PasNr.Location = CType(resources.GetObject("PasNr.Location"), System.Drawing.PointF)
    Me.PasNr.Name = "PasNr"
    Me.PasNr.OutputFormat = Nothing
    Me.PasNr.Size = New System.Drawing.SizeF(0.9847222!, 0.1472222!)
    Me.PasNr.Text = Nothing
    '
    'Dato
    '
    Me.Dato.DistinctField = Nothing
    Me.Dato.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Dato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Dato.Location = CType(resources.GetObject("Dato.Location"), System.Drawing.PointF)
    Me.Dato.Name = "Dato"
    Me.Dato.OutputFormat = Nothing
    Me.Dato.Size = New System.Drawing.SizeF(0.9347222!, 0.1479167!)
    Me.Dato.Text = Nothing
    '
    'lKopia
    '
    Me.lKopia.DistinctField = Nothing
    Me.lKopia.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lKopia.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.lKopia.Location = CType(resources.GetObject("lKopia.Location"), System.Drawing.PointF)
    Me.lKopia.Name = "lKopia"
    Me.lKopia.OutputFormat = Nothing
    Me.lKopia.Size = New System.Drawing.SizeF(0.7875!, 0.2458333!)
    Me.lKopia.Text = "COPY"
    Me.lKopia.Visible = False
    '
    'Logo
    '
    Me.Logo.HyperLink = Nothing
    Me.Logo.Image = Nothing
    Me.Logo.LineColor = System.Drawing.Color.Black
    Me.Logo.LineWeight = 1.0!
    Me.Logo.Location = CType(resources.GetObject("Logo.Location"), System.Drawing.PointF)
    Me.Logo.Name = "Logo"
    Me.Logo.Size = New System.Drawing.SizeF(0.75!, 0.9375!)
    Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
    '
    'Label14
    '
    Me.Label14.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label14.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label14.HyperLink = Nothing
    Me.Label14.Location = CType(resources.GetObject("Label14.Location"), System.Drawing.PointF)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.SizeF(0.1479167!, 0.1972222!)
    Me.Label14.Text = "T"
    '
    'fldKortInfo
    '
    Me.fldKortInfo.CanShrink = True
    Me.fldKortInfo.DistinctField = Nothing
    Me.fldKortInfo.Font = New System.Drawing.Font("Courier New", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.fldKortInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.fldKortInfo.Location = CType(resources.GetObject("fldKortInfo.Location"), System.Drawing.PointF)
    Me.fldKortInfo.Name = "fldKortInfo"
    Me.fldKortInfo.OutputFormat = Nothing
    Me.fldKortInfo.Size = New System.Drawing.SizeF(2.805556!, 2.165972!)
    Me.fldKortInfo.Text = Nothing
    '
    'Line6
    '
    Me.Line6.LineWeight = 1.0!
    Me.Line6.Name = "Line6"
    Me.Line6.X1 = 0.04930555!
    Me.Line6.X2 = 6.988194!
    Me.Line6.Y1 = 2.75625!
    Me.Line6.Y2 = 2.75625!
    '
    'dDato
    '
    Me.dDato.DistinctField = Nothing
    Me.dDato.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.dDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.dDato.Location = CType(resources.GetObject("dDato.Location"), System.Drawing.PointF)
    Me.dDato.Name = "dDato"
    Me.dDato.OutputFormat = Nothing
    Me.dDato.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
    Me.dDato.Text = Nothing
    '
    'dTd
    '
    Me.dTd.DistinctField = Nothing
    Me.dTd.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.dTd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.dTd.Location = CType(resources.GetObject("dTd.Location"), System.Drawing.PointF)
    Me.dTd.Name = "dTd"
    Me.dTd.OutputFormat = Nothing
    Me.dTd.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
    Me.dTd.Text = Nothing
    '
    'dYta
    '
    Me.dYta.DistinctField = Nothing
    Me.dYta.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.dYta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.dYta.Location = CType(resources.GetObject("dYta.Location"), System.Drawing.PointF)
    Me.dYta.Name = "dYta"
    Me.dYta.OutputFormat = Nothing
    Me.dYta.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
    Me.dYta.Text = Nothing
    '
    'dTaxa
    '
    Me.dTaxa.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.dTaxa.DistinctField = Nothing
    Me.dTaxa.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.dTaxa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.dTaxa.Location = CType(resources.GetObject("dTaxa.Location"), System.Drawing.PointF)
    Me.dTaxa.Name = "dTaxa"
    Me.dTaxa.OutputFormat = Nothing
    Me.dTaxa.Size = New System.Drawing.SizeF(0.375!, 0.1875!)
    Me.dTaxa.Text = Nothing
    '
    'dMin
    '
    Me.dMin.DistinctField = Nothing
    Me.dMin.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.dMin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.dMin.Location = CType(resources.GetObject("dMin.Location"), System.Drawing.PointF)
    Me.dMin.Name = "dMin"
    Me.dMin.OutputFormat = Nothing
    Me.dMin.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
    Me.dMin.Text = Nothing
    '
    'dTekst
    '
    Me.dTekst.DistinctField = Nothing
    Me.dTekst.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.dTekst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.dTekst.Location = CType(resources.GetObject("dTekst.Location"), System.Drawing.PointF)
    Me.dTekst.Name = "dTekst"
    Me.dTekst.OutputFormat = Nothing
    Me.dTekst.Size = New System.Drawing.SizeF(3.5625!, 0.1875!)
    Me.dTekst.Text = Nothing
    '
    'dArvode
    '
    Me.dArvode.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
    Me.dArvode.DistinctField = Nothing
    Me.dArvode.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.dArvode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.dArvode.Location = CType(resources.GetObject("dArvode.Location"), System.Drawing.PointF)
    Me.dArvode.Name = "dArvode"
    Me.dArvode.OutputFormat = Nothing
    Me.dArvode.Size = New System.Drawing.SizeF(0.6875!, 0.1875!)
    Me.dArvode.Text = Nothing
    '
    'DT
    '
    Me.DT.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.DT.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.DT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.DT.HyperLink = Nothing
    Me.DT.Location = CType(resources.GetObject("DT.Location"), System.Drawing.PointF)
    Me.DT.Name = "DT"
    Me.DT.Size = New System.Drawing.SizeF(0.125!, 0.1875!)
    Me.DT.Text = Nothing
    '
    'lblPatAvg
    '
    Me.lblPatAvg.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
    Me.lblPatAvg.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPatAvg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.lblPatAvg.HyperLink = Nothing
    Me.lblPatAvg.Location = CType(resources.GetObject("lblPatAvg.Location"), System.Drawing.PointF)
    Me.lblPatAvg.Name = "lblPatAvg"
    Me.lblPatAvg.Size = New System.Drawing.SizeF(0.6875!, 0.1875!)
    Me.lblPatAvg.Text = Nothing
    '
    'Label17
    '
    Me.Label17.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
    Me.Label17.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label17.HyperLink = Nothing
    Me.Label17.Location = CType(resources.GetObject("Label17.Location"), System.Drawing.PointF)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.SizeF(1.230556!, 0.1965278!)
    Me.Label17.Text = "Total:"
    '
    'Line3
    '
    Me.Line3.LineWeight = 1.0!
    Me.Line3.Name = "Line3"
    Me.Line3.X1 = 2.903472!
    Me.Line3.X2 = 5.019444!
    Me.Line3.Y1 = 0.2458333!
    Me.Line3.Y2 = 0.2458333!
    '
    'pTannlege
    '
    Me.pTannlege.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.pTannlege.DistinctField = Nothing
    Me.pTannlege.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.pTannlege.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.pTannlege.Location = CType(resources.GetObject("pTannlege.Location"), System.Drawing.PointF)
    Me.pTannlege.Name = "pTannlege"
    Me.pTannlege.OutputFormat = Nothing
    Me.pTannlege.Size = New System.Drawing.SizeF(1.919444!, 0.1972222!)
    Me.pTannlege.Text = Nothing
    '
    'StartText
    '
    Me.StartText.DistinctField = Nothing
    Me.StartText.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.StartText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.StartText.Location = CType(resources.GetObject("StartText.Location"), System.Drawing.PointF)
    Me.StartText.Name = "StartText"
    Me.StartText.OutputFormat = Nothing
    Me.StartText.Size = New System.Drawing.SizeF(2.804861!, 0.1965278!)
    Me.StartText.Text = Nothing
    '
    'rptKwtReceipt
    '
    Me.PageSettings.PaperHeight = 11.69!
    Me.PageSettings.PaperWidth = 8.27!
    Me.PrintWidth = 7.177083!
    Me.Sections.Add(Me.PageHeader)
    Me.Sections.Add(Me.Detail)
    Me.Sections.Add(Me.PageFooter)
    CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.KvittoNr, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PasNr, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lKopia, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.fldKortInfo, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dDato, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dTd, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dYta, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dTaxa, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dMin, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dTekst, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dArvode, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.DT, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.pTannlege, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.StartText, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub

End Class
