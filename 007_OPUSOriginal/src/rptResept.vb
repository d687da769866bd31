Imports Rallavik.BusinessLogic.Reskontro
Imports OPUS.Helfo.SFM
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports OPUS.UI.General.Utilities

''' <summary>
''' Prescription report: a page header with logo and patient fields, one Detail block per active
''' entry in NOResept, and one closing footer line after the last block.
''' </summary>
Public Class rptResept
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    ''' <summary>
    ''' KeepTogether is set on Detail, so a 1.86 in prescription block moves whole to the next page
    ''' rather than being split.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public lblHeader As DataDynamics.ActiveReports.Label = Nothing
    Public lblDato As DataDynamics.ActiveReports.Label = Nothing
    Public lblFDato As DataDynamics.ActiveReports.Label = Nothing
    Public lblPasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public Logo As DataDynamics.ActiveReports.Picture = Nothing
    ''' <summary>
    ''' C1 to C7 are stacked at 0.1875 in steps from the top of the page header, beside the logo.
    ''' Their text starts empty, and nothing in this class assigns it.
    ''' </summary>
    Public C1 As DataDynamics.ActiveReports.Label = Nothing
    Public C2 As DataDynamics.ActiveReports.Label = Nothing
    Public C3 As DataDynamics.ActiveReports.Label = Nothing
    Public C4 As DataDynamics.ActiveReports.Label = Nothing
    Public C5 As DataDynamics.ActiveReports.Label = Nothing
    Public Dato As DataDynamics.ActiveReports.Label = Nothing
    Public Fdato As DataDynamics.ActiveReports.Label = Nothing
    Public Pasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public C6 As DataDynamics.ActiveReports.Label = Nothing
    Public lblRP As DataDynamics.ActiveReports.Label = Nothing
    Public lblDssn As DataDynamics.ActiveReports.Label = Nothing
    Public txtWkr As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtReseptLinje1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtReseptLinje2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtReseptLinje3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtReseptLinje4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtReseptLinje5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtReseptT As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtBr As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' P1 is bold and P2 to P4 are 9pt. The four boxes sit stacked under C7, from 1.375 in down to
    ''' 1.9375 in. No DataField is set here, so they print whatever text they are given.
    ''' </summary>
    Public P1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P4 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' GroupHeader1 has zero height and no grouping field is set, so GroupFooter1 (holding txtWkr)
    ''' prints once, after the last Detail block.
    ''' </summary>
    Friend WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Public C7 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' This field serves only as the loop counter in rptResept_ReportStart. Because it is a field,
    ''' it keeps its last value after the loop ends.
    ''' </summary>
    Private i As Integer
#Region " ActiveReports Designer generated code "

    Public Sub New()
        MyBase.New()

        'Required for ActiveReports Designer support
        InitializeComponent()

        ' Sheet is A4 (8.27 x 11.69 in). With 0.5 in side margins, 7.27 in is usable, and
        ' PrintWidth 6.75 fits inside that.
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        ' With the bottom margin at zero, the 0.39 in PageFooter, which holds no controls, is the
        ' only blank space kept at the foot of each page.
        Me.PageSettings.Margins.Bottom = 0!

    End Sub

    'Required by the Active Reports Designer
    'Do NOT modify the following procedure
    'It can be modified using the Active Reports Designer 
    '(View | Properties Window, select the Report, click ShowDesigner)
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptResept))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.lblRP = New DataDynamics.ActiveReports.Label
        Me.lblDssn = New DataDynamics.ActiveReports.Label
        Me.txtReseptLinje1 = New DataDynamics.ActiveReports.TextBox
        Me.txtReseptLinje2 = New DataDynamics.ActiveReports.TextBox
        Me.txtReseptLinje3 = New DataDynamics.ActiveReports.TextBox
        Me.txtReseptLinje4 = New DataDynamics.ActiveReports.TextBox
        Me.txtReseptLinje5 = New DataDynamics.ActiveReports.TextBox
        Me.txtReseptT = New DataDynamics.ActiveReports.TextBox
        Me.txtBr = New DataDynamics.ActiveReports.TextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.lblDato = New DataDynamics.ActiveReports.Label
        Me.lblFDato = New DataDynamics.ActiveReports.Label
        Me.lblPasientnr = New DataDynamics.ActiveReports.Label
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.C1 = New DataDynamics.ActiveReports.Label
        Me.C2 = New DataDynamics.ActiveReports.Label
        Me.C3 = New DataDynamics.ActiveReports.Label
        Me.C4 = New DataDynamics.ActiveReports.Label
        Me.C5 = New DataDynamics.ActiveReports.Label
        Me.Dato = New DataDynamics.ActiveReports.Label
        Me.Fdato = New DataDynamics.ActiveReports.Label
        Me.Pasientnr = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.P1 = New DataDynamics.ActiveReports.TextBox
        Me.P2 = New DataDynamics.ActiveReports.TextBox
        Me.P3 = New DataDynamics.ActiveReports.TextBox
        Me.P4 = New DataDynamics.ActiveReports.TextBox
        Me.C7 = New DataDynamics.ActiveReports.Label
        Me.txtWkr = New DataDynamics.ActiveReports.TextBox
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        CType(Me.lblRP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDssn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptLinje1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptLinje2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptLinje3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptLinje4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptLinje5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fdato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWkr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblRP, Me.lblDssn, Me.txtReseptLinje1, Me.txtReseptLinje2, Me.txtReseptLinje3, Me.txtReseptLinje4, Me.txtReseptLinje5, Me.txtReseptT, Me.txtBr})
        Me.Detail.Height = 1.860728!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'lblRP
        '
        Me.lblRP.Border.BottomColor = System.Drawing.Color.Black
        Me.lblRP.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblRP.Border.LeftColor = System.Drawing.Color.Black
        Me.lblRP.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblRP.Border.RightColor = System.Drawing.Color.Black
        Me.lblRP.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblRP.Border.TopColor = System.Drawing.Color.Black
        Me.lblRP.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblRP.Height = 0.1968504!
        Me.lblRP.HyperLink = Nothing
        Me.lblRP.Left = 0!
        Me.lblRP.Name = "lblRP"
        Me.lblRP.Style = "ddo-char-set: 0; font-size: 14.5pt; "
        Me.lblRP.Text = "RP"
        Me.lblRP.Top = 0.1968504!
        Me.lblRP.Width = 0.492126!
        '
        'lblDssn
        '
        Me.lblDssn.Border.BottomColor = System.Drawing.Color.Black
        Me.lblDssn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDssn.Border.LeftColor = System.Drawing.Color.Black
        Me.lblDssn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDssn.Border.RightColor = System.Drawing.Color.Black
        Me.lblDssn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDssn.Border.TopColor = System.Drawing.Color.Black
        Me.lblDssn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDssn.Height = 0.1968504!
        Me.lblDssn.HyperLink = Nothing
        Me.lblDssn.Left = 0!
        Me.lblDssn.Name = "lblDssn"
        Me.lblDssn.Style = "ddo-char-set: 0; font-size: 14.5pt; "
        Me.lblDssn.Text = "Dssn"
        Me.lblDssn.Top = 0.6889763!
        Me.lblDssn.Width = 0.492126!
        '
        'txtReseptLinje1
        '
        Me.txtReseptLinje1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtReseptLinje1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtReseptLinje1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje1.Border.RightColor = System.Drawing.Color.Black
        Me.txtReseptLinje1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje1.Border.TopColor = System.Drawing.Color.Black
        Me.txtReseptLinje1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje1.Height = 0.1875!
        Me.txtReseptLinje1.Left = 0.0984252!
        Me.txtReseptLinje1.Name = "txtReseptLinje1"
        Me.txtReseptLinje1.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtReseptLinje1.Text = Nothing
        Me.txtReseptLinje1.Top = 0.8858268!
        Me.txtReseptLinje1.Width = 4.125!
        '
        'txtReseptLinje2
        '
        Me.txtReseptLinje2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtReseptLinje2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtReseptLinje2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje2.Border.RightColor = System.Drawing.Color.Black
        Me.txtReseptLinje2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje2.Border.TopColor = System.Drawing.Color.Black
        Me.txtReseptLinje2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje2.Height = 0.1875!
        Me.txtReseptLinje2.Left = 0.0984252!
        Me.txtReseptLinje2.Name = "txtReseptLinje2"
        Me.txtReseptLinje2.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtReseptLinje2.Text = Nothing
        Me.txtReseptLinje2.Top = 1.082677!
        Me.txtReseptLinje2.Width = 4.125!
        '
        'txtReseptLinje3
        '
        Me.txtReseptLinje3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtReseptLinje3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtReseptLinje3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje3.Border.RightColor = System.Drawing.Color.Black
        Me.txtReseptLinje3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje3.Border.TopColor = System.Drawing.Color.Black
        Me.txtReseptLinje3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje3.Height = 0.1875!
        Me.txtReseptLinje3.Left = 0.0984252!
        Me.txtReseptLinje3.Name = "txtReseptLinje3"
        Me.txtReseptLinje3.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtReseptLinje3.Text = Nothing
        Me.txtReseptLinje3.Top = 1.279528!
        Me.txtReseptLinje3.Width = 4.125!
        '
        'txtReseptLinje4
        '
        Me.txtReseptLinje4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtReseptLinje4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtReseptLinje4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje4.Border.RightColor = System.Drawing.Color.Black
        Me.txtReseptLinje4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje4.Border.TopColor = System.Drawing.Color.Black
        Me.txtReseptLinje4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje4.Height = 0.1875!
        Me.txtReseptLinje4.Left = 0.0984252!
        Me.txtReseptLinje4.Name = "txtReseptLinje4"
        Me.txtReseptLinje4.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtReseptLinje4.Text = Nothing
        Me.txtReseptLinje4.Top = 1.476378!
        Me.txtReseptLinje4.Width = 4.125!
        '
        'txtReseptLinje5
        '
        Me.txtReseptLinje5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtReseptLinje5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtReseptLinje5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje5.Border.RightColor = System.Drawing.Color.Black
        Me.txtReseptLinje5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje5.Border.TopColor = System.Drawing.Color.Black
        Me.txtReseptLinje5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptLinje5.Height = 0.1875!
        Me.txtReseptLinje5.Left = 0.0984252!
        Me.txtReseptLinje5.Name = "txtReseptLinje5"
        Me.txtReseptLinje5.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtReseptLinje5.Text = Nothing
        Me.txtReseptLinje5.Top = 1.673228!
        Me.txtReseptLinje5.Width = 4.125!
        '
        'txtReseptT
        '
        Me.txtReseptT.Border.BottomColor = System.Drawing.Color.Black
        Me.txtReseptT.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptT.Border.LeftColor = System.Drawing.Color.Black
        Me.txtReseptT.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptT.Border.RightColor = System.Drawing.Color.Black
        Me.txtReseptT.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptT.Border.TopColor = System.Drawing.Color.Black
        Me.txtReseptT.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReseptT.Height = 0.1875!
        Me.txtReseptT.Left = 0.0984252!
        Me.txtReseptT.Name = "txtReseptT"
        Me.txtReseptT.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.txtReseptT.Text = Nothing
        Me.txtReseptT.Top = 0.3937008!
        Me.txtReseptT.Width = 4.125!
        '
        'txtBr
        '
        Me.txtBr.Border.BottomColor = System.Drawing.Color.Black
        Me.txtBr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtBr.Border.LeftColor = System.Drawing.Color.Black
        Me.txtBr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtBr.Border.RightColor = System.Drawing.Color.Black
        Me.txtBr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtBr.Border.TopColor = System.Drawing.Color.Black
        Me.txtBr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtBr.Height = 0.25!
        Me.txtBr.Left = 1.082677!
        Me.txtBr.Name = "txtBr"
        Me.txtBr.Style = "ddo-char-set: 0; font-size: 14.5pt; "
        Me.txtBr.Text = "#"
        Me.txtBr.Top = 0!
        Me.txtBr.Width = 0.25!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblDato, Me.lblFDato, Me.lblPasientnr, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.Dato, Me.Fdato, Me.Pasientnr, Me.C6, Me.P1, Me.P2, Me.P3, Me.P4, Me.C7})
        Me.PageHeader.Height = 2.21875!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblHeader
        '
        Me.lblHeader.Border.BottomColor = System.Drawing.Color.Black
        Me.lblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.LeftColor = System.Drawing.Color.Black
        Me.lblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.RightColor = System.Drawing.Color.Black
        Me.lblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.TopColor = System.Drawing.Color.Black
        Me.lblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Height = 0.2458333!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 4.330555!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "ddo-char-set: 0; font-size: 18pt; "
        Me.lblHeader.Text = "Resept"
        Me.lblHeader.Top = 0!
        Me.lblHeader.Width = 2.263889!
        '
        'lblDato
        '
        Me.lblDato.Border.BottomColor = System.Drawing.Color.Black
        Me.lblDato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDato.Border.LeftColor = System.Drawing.Color.Black
        Me.lblDato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDato.Border.RightColor = System.Drawing.Color.Black
        Me.lblDato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDato.Border.TopColor = System.Drawing.Color.Black
        Me.lblDato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDato.Height = 0.1965278!
        Me.lblDato.HyperLink = Nothing
        Me.lblDato.Left = 4.330555!
        Me.lblDato.Name = "lblDato"
        Me.lblDato.Style = "ddo-char-set: 0; "
        Me.lblDato.Text = "Dato:"
        Me.lblDato.Top = 0.4923611!
        Me.lblDato.Width = 0.8854167!
        '
        'lblFDato
        '
        Me.lblFDato.Border.BottomColor = System.Drawing.Color.Black
        Me.lblFDato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFDato.Border.LeftColor = System.Drawing.Color.Black
        Me.lblFDato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFDato.Border.RightColor = System.Drawing.Color.Black
        Me.lblFDato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFDato.Border.TopColor = System.Drawing.Color.Black
        Me.lblFDato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFDato.Height = 0.1965278!
        Me.lblFDato.HyperLink = Nothing
        Me.lblFDato.Left = 4.330555!
        Me.lblFDato.Name = "lblFDato"
        Me.lblFDato.Style = "ddo-char-set: 0; "
        Me.lblFDato.Text = "Fødselsnr:"
        Me.lblFDato.Top = 0.8861111!
        Me.lblFDato.Width = 0.8854167!
        '
        'lblPasientnr
        '
        Me.lblPasientnr.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPasientnr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPasientnr.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPasientnr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPasientnr.Border.RightColor = System.Drawing.Color.Black
        Me.lblPasientnr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPasientnr.Border.TopColor = System.Drawing.Color.Black
        Me.lblPasientnr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPasientnr.Height = 0.1972222!
        Me.lblPasientnr.HyperLink = Nothing
        Me.lblPasientnr.Left = 4.330555!
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Style = "ddo-char-set: 0; "
        Me.lblPasientnr.Text = "Pasientnr:"
        Me.lblPasientnr.Top = 0.6888889!
        Me.lblPasientnr.Width = 0.8854167!
        '
        'Logo
        '
        Me.Logo.Border.BottomColor = System.Drawing.Color.Black
        Me.Logo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.LeftColor = System.Drawing.Color.Black
        Me.Logo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.RightColor = System.Drawing.Color.Black
        Me.Logo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.TopColor = System.Drawing.Color.Black
        Me.Logo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Height = 0.9375!
        Me.Logo.HyperLink = Nothing
        Me.Logo.Image = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.Left = 0!
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Name = "Logo"
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.Logo.Top = 0!
        Me.Logo.Width = 0.75!
        '
        'C1
        '
        Me.C1.Border.BottomColor = System.Drawing.Color.Black
        Me.C1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.LeftColor = System.Drawing.Color.Black
        Me.C1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.RightColor = System.Drawing.Color.Black
        Me.C1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.TopColor = System.Drawing.Color.Black
        Me.C1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Height = 0.1965278!
        Me.C1.HyperLink = Nothing
        Me.C1.Left = 0.9347222!
        Me.C1.Name = "C1"
        Me.C1.Style = "ddo-char-set: 0; "
        Me.C1.Text = Nothing
        Me.C1.Top = 0!
        Me.C1.Width = 3.002083!
        '
        'C2
        '
        Me.C2.Border.BottomColor = System.Drawing.Color.Black
        Me.C2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.LeftColor = System.Drawing.Color.Black
        Me.C2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.RightColor = System.Drawing.Color.Black
        Me.C2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.TopColor = System.Drawing.Color.Black
        Me.C2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Height = 0.1875!
        Me.C2.HyperLink = Nothing
        Me.C2.Left = 0.9375!
        Me.C2.Name = "C2"
        Me.C2.Style = "ddo-char-set: 0; "
        Me.C2.Text = Nothing
        Me.C2.Top = 0.1875!
        Me.C2.Width = 3.002083!
        '
        'C3
        '
        Me.C3.Border.BottomColor = System.Drawing.Color.Black
        Me.C3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.LeftColor = System.Drawing.Color.Black
        Me.C3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.RightColor = System.Drawing.Color.Black
        Me.C3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.TopColor = System.Drawing.Color.Black
        Me.C3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Height = 0.1875!
        Me.C3.HyperLink = Nothing
        Me.C3.Left = 0.9375!
        Me.C3.Name = "C3"
        Me.C3.Style = "ddo-char-set: 0; "
        Me.C3.Text = Nothing
        Me.C3.Top = 0.375!
        Me.C3.Width = 3.002083!
        '
        'C4
        '
        Me.C4.Border.BottomColor = System.Drawing.Color.Black
        Me.C4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.LeftColor = System.Drawing.Color.Black
        Me.C4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.RightColor = System.Drawing.Color.Black
        Me.C4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.TopColor = System.Drawing.Color.Black
        Me.C4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Height = 0.1875!
        Me.C4.HyperLink = Nothing
        Me.C4.Left = 0.9375!
        Me.C4.Name = "C4"
        Me.C4.Style = "ddo-char-set: 0; "
        Me.C4.Text = Nothing
        Me.C4.Top = 0.5625!
        Me.C4.Width = 3.002083!
        '
        'C5
        '
        Me.C5.Border.BottomColor = System.Drawing.Color.Black
        Me.C5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.LeftColor = System.Drawing.Color.Black
        Me.C5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.RightColor = System.Drawing.Color.Black
        Me.C5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.TopColor = System.Drawing.Color.Black
        Me.C5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Height = 0.1875!
        Me.C5.HyperLink = Nothing
        Me.C5.Left = 0.9375!
        Me.C5.Name = "C5"
        Me.C5.Style = "ddo-char-set: 0; "
        Me.C5.Text = Nothing
        Me.C5.Top = 0.75!
        Me.C5.Width = 3.002083!
        '
        'Dato
        '
        Me.Dato.Border.BottomColor = System.Drawing.Color.Black
        Me.Dato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Dato.Border.LeftColor = System.Drawing.Color.Black
        Me.Dato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Dato.Border.RightColor = System.Drawing.Color.Black
        Me.Dato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Dato.Border.TopColor = System.Drawing.Color.Black
        Me.Dato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Dato.Height = 0.1965278!
        Me.Dato.HyperLink = Nothing
        Me.Dato.Left = 5.315278!
        Me.Dato.Name = "Dato"
        Me.Dato.Style = "ddo-char-set: 0; "
        Me.Dato.Text = Nothing
        Me.Dato.Top = 0.4923611!
        Me.Dato.Width = 0.7868056!
        '
        'Fdato
        '
        Me.Fdato.Border.BottomColor = System.Drawing.Color.Black
        Me.Fdato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Fdato.Border.LeftColor = System.Drawing.Color.Black
        Me.Fdato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Fdato.Border.RightColor = System.Drawing.Color.Black
        Me.Fdato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Fdato.Border.TopColor = System.Drawing.Color.Black
        Me.Fdato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Fdato.Height = 0.1965278!
        Me.Fdato.HyperLink = Nothing
        Me.Fdato.Left = 5.315278!
        Me.Fdato.Name = "Fdato"
        Me.Fdato.Style = "ddo-char-set: 0; "
        Me.Fdato.Text = Nothing
        Me.Fdato.Top = 0.8861111!
        Me.Fdato.Width = 1.279167!
        '
        'Pasientnr
        '
        Me.Pasientnr.Border.BottomColor = System.Drawing.Color.Black
        Me.Pasientnr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Pasientnr.Border.LeftColor = System.Drawing.Color.Black
        Me.Pasientnr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Pasientnr.Border.RightColor = System.Drawing.Color.Black
        Me.Pasientnr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Pasientnr.Border.TopColor = System.Drawing.Color.Black
        Me.Pasientnr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Pasientnr.Height = 0.1972222!
        Me.Pasientnr.HyperLink = Nothing
        Me.Pasientnr.Left = 5.315278!
        Me.Pasientnr.Name = "Pasientnr"
        Me.Pasientnr.Style = "ddo-char-set: 0; "
        Me.Pasientnr.Text = Nothing
        Me.Pasientnr.Top = 0.6888889!
        Me.Pasientnr.Width = 0.7868056!
        '
        'C6
        '
        Me.C6.Border.BottomColor = System.Drawing.Color.Black
        Me.C6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.LeftColor = System.Drawing.Color.Black
        Me.C6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.RightColor = System.Drawing.Color.Black
        Me.C6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.TopColor = System.Drawing.Color.Black
        Me.C6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Height = 0.1875!
        Me.C6.HyperLink = Nothing
        Me.C6.Left = 0.9375!
        Me.C6.Name = "C6"
        Me.C6.Style = "ddo-char-set: 0; "
        Me.C6.Text = Nothing
        Me.C6.Top = 0.9375!
        Me.C6.Width = 3.002083!
        '
        'P1
        '
        Me.P1.Border.BottomColor = System.Drawing.Color.Black
        Me.P1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P1.Border.LeftColor = System.Drawing.Color.Black
        Me.P1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P1.Border.RightColor = System.Drawing.Color.Black
        Me.P1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P1.Border.TopColor = System.Drawing.Color.Black
        Me.P1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P1.Height = 0.1875!
        Me.P1.Left = 0!
        Me.P1.Name = "P1"
        Me.P1.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.P1.Text = Nothing
        Me.P1.Top = 1.375!
        Me.P1.Width = 3.9375!
        '
        'P2
        '
        Me.P2.Border.BottomColor = System.Drawing.Color.Black
        Me.P2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P2.Border.LeftColor = System.Drawing.Color.Black
        Me.P2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P2.Border.RightColor = System.Drawing.Color.Black
        Me.P2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P2.Border.TopColor = System.Drawing.Color.Black
        Me.P2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P2.Height = 0.1875!
        Me.P2.Left = 0!
        Me.P2.Name = "P2"
        Me.P2.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.P2.Text = Nothing
        Me.P2.Top = 1.5625!
        Me.P2.Width = 3.9375!
        '
        'P3
        '
        Me.P3.Border.BottomColor = System.Drawing.Color.Black
        Me.P3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P3.Border.LeftColor = System.Drawing.Color.Black
        Me.P3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P3.Border.RightColor = System.Drawing.Color.Black
        Me.P3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P3.Border.TopColor = System.Drawing.Color.Black
        Me.P3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P3.Height = 0.1875!
        Me.P3.Left = 0!
        Me.P3.Name = "P3"
        Me.P3.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.P3.Text = Nothing
        Me.P3.Top = 1.75!
        Me.P3.Width = 3.9375!
        '
        'P4
        '
        Me.P4.Border.BottomColor = System.Drawing.Color.Black
        Me.P4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P4.Border.LeftColor = System.Drawing.Color.Black
        Me.P4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P4.Border.RightColor = System.Drawing.Color.Black
        Me.P4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P4.Border.TopColor = System.Drawing.Color.Black
        Me.P4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P4.Height = 0.1875!
        Me.P4.Left = 0!
        Me.P4.Name = "P4"
        Me.P4.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.P4.Text = Nothing
        Me.P4.Top = 1.9375!
        Me.P4.Width = 3.9375!
        '
        'C7
        '
        Me.C7.Border.BottomColor = System.Drawing.Color.Black
        Me.C7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Border.LeftColor = System.Drawing.Color.Black
        Me.C7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Border.RightColor = System.Drawing.Color.Black
        Me.C7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Border.TopColor = System.Drawing.Color.Black
        Me.C7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Height = 0.1875!
        Me.C7.HyperLink = Nothing
        Me.C7.Left = 0.9375!
        Me.C7.Name = "C7"
        Me.C7.Style = "ddo-char-set: 0; "
        Me.C7.Text = Nothing
        Me.C7.Top = 1.125!
        Me.C7.Width = 3.002083!
        '
        'txtWkr
        '
        Me.txtWkr.Border.BottomColor = System.Drawing.Color.Black
        Me.txtWkr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtWkr.Border.LeftColor = System.Drawing.Color.Black
        Me.txtWkr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtWkr.Border.RightColor = System.Drawing.Color.Black
        Me.txtWkr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtWkr.Border.TopColor = System.Drawing.Color.Black
        Me.txtWkr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtWkr.Height = 0.1965278!
        Me.txtWkr.Left = 4.1875!
        Me.txtWkr.Name = "txtWkr"
        Me.txtWkr.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; "
        Me.txtWkr.Text = Nothing
        Me.txtWkr.Top = 0.25!
        Me.txtWkr.Width = 2.411806!
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.3937008!
        Me.PageFooter.Name = "PageFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtWkr})
        Me.GroupFooter1.Height = 0.5!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'rptResept
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 6.75!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
                    "nt-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic" & _
                    "; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.lblRP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDssn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptLinje1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptLinje2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptLinje3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptLinje4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptLinje5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fdato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWkr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' The report raises ReportStart before it reads any data. This handler builds the table that
    ''' drives the Detail band. For example, if NOResept has three entries and only entries 0 and 2
    ''' are Aktiv, the table gets two rows, two Detail blocks print, and then GroupFooter1 prints
    ''' once.
    ''' </summary>
    Private Sub rptResept_ReportStart(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles MyBase.ReportStart

        ' The table is built fresh on each report start, so rows are never carried over from an
        ' earlier run.
        Dim ds As DataTable = New DataTable("Resepter")
        Dim col As DataColumn

        col = New DataColumn("Resept", GetType(String))
        ' DataColumn.MaxLength makes Rows.Add throw if a prescription or dosage text is longer
        ' than 255 characters, so longer text needs a larger limit in all six columns.
        col.MaxLength = 255
        ds.Columns.Add(col)
        col = New DataColumn("Dssn1", GetType(String))
        col.MaxLength = 255
        ds.Columns.Add(col)
        col = New DataColumn("Dssn2", GetType(String))
        col.MaxLength = 255
        ds.Columns.Add(col)
        col = New DataColumn("Dssn3", GetType(String))
        col.MaxLength = 255
        ds.Columns.Add(col)
        col = New DataColumn("Dssn4", GetType(String))
        col.MaxLength = 255
        ds.Columns.Add(col)
        col = New DataColumn("Dssn5", GetType(String))
        col.MaxLength = 255
        ds.Columns.Add(col)

        ' These DataField names must match the column names above exactly, or the text boxes print
        ' empty.
        txtReseptT.DataField = "Resept"
        txtReseptLinje1.DataField = "Dssn1"
        txtReseptLinje2.DataField = "Dssn2"
        txtReseptLinje3.DataField = "Dssn3"
        txtReseptLinje4.DataField = "Dssn4"
        txtReseptLinje5.DataField = "Dssn5"

        ' Only entries flagged Aktiv become rows, and each row is one Detail block. If no entry is
        ' active, no prescription blocks print.
        For i = 0 To UBound(NOResept)
            If NOResept(i).Aktiv Then
                Dim dr As DataRow = ds.NewRow()
                ' Each entry's Resept text goes to txtReseptT at the top of the block, and Dssn1
                ' to Dssn5 fill the five lines beneath it. An empty Dssn field leaves a blank line
                ' instead of closing the gap.
                dr("Resept") = NOResept(i).Resept

                dr("Dssn1") = NOResept(i).Dssn1
                dr("Dssn2") = NOResept(i).Dssn2
                dr("Dssn3") = NOResept(i).Dssn3
                dr("Dssn4") = NOResept(i).Dssn4
                dr("Dssn5") = NOResept(i).Dssn5
                ds.Rows.Add(dr)
            End If
        Next i
        ' The DataSource is set only after every row has been added, so the report reads the
        ' complete table.
        Me.DataSource = ds

    End Sub

End Class
