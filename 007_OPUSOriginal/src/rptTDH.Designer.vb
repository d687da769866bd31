Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptTDH
    Inherits DataDynamics.ActiveReports.ActiveReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents lblPageHeader As DataDynamics.ActiveReports.Label

    Public WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader

    Public m_grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public bDone As Boolean
    Public strCategoryText As String = ""
    Public bShowPageNo As Boolean
    Public bAlignCenter As Boolean
    Public bOrientationLandscape As Boolean
    Public bDontShowGrid As Boolean
    Public bAlternate As Boolean
    Public intOffsetinInch As Integer
    Private rLeftLastColEnd As Single = 0
    Const PAGEWIDTH_LSCAPE As Single = 11.69
    Public bShowTableCaption As Boolean

    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Public lblHeader As DataDynamics.ActiveReports.Label = Nothing
    Public P1 As DataDynamics.ActiveReports.Label = Nothing
    Public P2 As DataDynamics.ActiveReports.Label = Nothing
    Public P3 As DataDynamics.ActiveReports.Label = Nothing
    Public P4 As DataDynamics.ActiveReports.Label = Nothing
    Public Logo As DataDynamics.ActiveReports.Picture = Nothing
    Public C1 As DataDynamics.ActiveReports.Label = Nothing
    Public C2 As DataDynamics.ActiveReports.Label = Nothing
    Public C3 As DataDynamics.ActiveReports.Label = Nothing
    Public C4 As DataDynamics.ActiveReports.Label = Nothing
    Public C5 As DataDynamics.ActiveReports.Label = Nothing
    Public C6 As DataDynamics.ActiveReports.Label = Nothing
    Public C7 As DataDynamics.ActiveReports.Label = Nothing
    Public D1 As DataDynamics.ActiveReports.Label = Nothing
    Public D2 As DataDynamics.ActiveReports.Label = Nothing
    Public D3 As DataDynamics.ActiveReports.Label = Nothing
    Public D4 As DataDynamics.ActiveReports.Label = Nothing
    Public A1 As DataDynamics.ActiveReports.Label = Nothing
    Public A2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblProvider As DataDynamics.ActiveReports.Label = Nothing
    Public txtProviders As DataDynamics.ActiveReports.TextBox = Nothing
    Public D5 As DataDynamics.ActiveReports.Label = Nothing
    Public D6 As DataDynamics.ActiveReports.Label = Nothing
    Public C8 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPageFooter As DataDynamics.ActiveReports.Label = Nothing
    Public lblPageFooter2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblReportFooter As DataDynamics.ActiveReports.Label = Nothing
    Private lineSign As DataDynamics.ActiveReports.Line = Nothing
    Private lblSign As DataDynamics.ActiveReports.Label = Nothing
    Private lineSign2 As DataDynamics.ActiveReports.Line = Nothing
    Private lblSign2 As DataDynamics.ActiveReports.Label = Nothing
    Public txtReportFooter1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtReportFooter2 As DataDynamics.ActiveReports.TextBox = Nothing


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptTDH))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.P1 = New DataDynamics.ActiveReports.Label
        Me.P2 = New DataDynamics.ActiveReports.Label
        Me.P3 = New DataDynamics.ActiveReports.Label
        Me.P4 = New DataDynamics.ActiveReports.Label
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.C1 = New DataDynamics.ActiveReports.Label
        Me.C2 = New DataDynamics.ActiveReports.Label
        Me.C3 = New DataDynamics.ActiveReports.Label
        Me.C4 = New DataDynamics.ActiveReports.Label
        Me.C5 = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.C7 = New DataDynamics.ActiveReports.Label
        Me.D1 = New DataDynamics.ActiveReports.Label
        Me.D2 = New DataDynamics.ActiveReports.Label
        Me.D3 = New DataDynamics.ActiveReports.Label
        Me.D4 = New DataDynamics.ActiveReports.Label
        Me.A1 = New DataDynamics.ActiveReports.Label
        Me.A2 = New DataDynamics.ActiveReports.Label
        Me.lblProvider = New DataDynamics.ActiveReports.Label
        Me.txtProviders = New DataDynamics.ActiveReports.TextBox
        Me.D5 = New DataDynamics.ActiveReports.Label
        Me.D6 = New DataDynamics.ActiveReports.Label
        Me.C8 = New DataDynamics.ActiveReports.Label
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.lblReportFooter = New DataDynamics.ActiveReports.Label
        Me.lineSign = New DataDynamics.ActiveReports.Line
        Me.lblSign = New DataDynamics.ActiveReports.Label
        Me.lineSign2 = New DataDynamics.ActiveReports.Line
        Me.lblSign2 = New DataDynamics.ActiveReports.Label
        Me.txtReportFooter1 = New DataDynamics.ActiveReports.TextBox
        Me.txtReportFooter2 = New DataDynamics.ActiveReports.TextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.lblPageHeader = New DataDynamics.ActiveReports.Label
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.lblPageFooter = New DataDynamics.ActiveReports.Label
        Me.lblPageFooter2 = New DataDynamics.ActiveReports.Label
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        DirectCast(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.D1, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.D2, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.D3, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.D4, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.A1, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.A2, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.lblProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.txtProviders, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.D5, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.D6, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.C8, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.lblReportFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.lblSign, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.lblSign2, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.txtReportFooter1, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.txtReportFooter2, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.lblPageHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.lblPageFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.lblPageFooter2, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Height = 0.1763889!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.CanGrow = False
        Me.ReportHeader.CanShrink = True
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.P1, Me.P2, Me.P3, Me.P4, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.C7, Me.D1, Me.D2, Me.D3, Me.D4, Me.A1, Me.A2, Me.lblProvider, Me.txtProviders, Me.D5, Me.D6, Me.C8})
        Me.ReportHeader.Height = 2.854167!
        Me.ReportHeader.Name = "ReportHeader"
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
        Me.lblHeader.Height = 0.3152778!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 3.700695!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 14.5pt; "
        Me.lblHeader.Text = Nothing
        Me.lblHeader.Top = 0.0!
        Me.lblHeader.Width = 2.598611!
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
        Me.P1.Height = 0.1965278!
        Me.P1.HyperLink = Nothing
        Me.P1.Left = 0.0!
        Me.P1.Name = "P1"
        Me.P1.Style = "ddo-char-set: 0; "
        Me.P1.Text = Nothing
        Me.P1.Top = 1.850694!
        Me.P1.Width = 3.110417!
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
        Me.P2.Height = 0.1965278!
        Me.P2.HyperLink = Nothing
        Me.P2.Left = 0.0!
        Me.P2.Name = "P2"
        Me.P2.Style = "ddo-char-set: 0; "
        Me.P2.Text = Nothing
        Me.P2.Top = 2.047222!
        Me.P2.Width = 3.110417!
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
        Me.P3.Height = 0.1972222!
        Me.P3.HyperLink = Nothing
        Me.P3.Left = 0.0!
        Me.P3.Name = "P3"
        Me.P3.Style = "ddo-char-set: 0; "
        Me.P3.Text = Nothing
        Me.P3.Top = 2.24375!
        Me.P3.Width = 3.110417!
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
        Me.P4.Height = 0.1965278!
        Me.P4.HyperLink = Nothing
        Me.P4.Left = 0.0!
        Me.P4.Name = "P4"
        Me.P4.Style = "ddo-char-set: 0; "
        Me.P4.Text = Nothing
        Me.P4.Top = 2.440972!
        Me.P4.Width = 3.110417!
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
        Me.Logo.Height = 0.9451389!
        Me.Logo.HyperLink = Nothing
        Me.Logo.Image = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.Left = 0.0!
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Name = "Logo"
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.Logo.Top = 0.0!
        Me.Logo.Width = 0.7479166!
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
        Me.C1.Left = 0.7979167!
        Me.C1.Name = "C1"
        Me.C1.Style = "ddo-char-set: 0; "
        Me.C1.Text = Nothing
        Me.C1.Top = 0.02083333!
        Me.C1.Width = 2.5875!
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
        Me.C2.Height = 0.1972222!
        Me.C2.HyperLink = Nothing
        Me.C2.Left = 0.7979167!
        Me.C2.Name = "C2"
        Me.C2.Style = "ddo-char-set: 0; "
        Me.C2.Text = Nothing
        Me.C2.Top = 0.2173611!
        Me.C2.Width = 2.559028!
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
        Me.C3.Height = 0.1965278!
        Me.C3.HyperLink = Nothing
        Me.C3.Left = 0.7979167!
        Me.C3.Name = "C3"
        Me.C3.Style = "ddo-char-set: 0; "
        Me.C3.Text = Nothing
        Me.C3.Top = 0.4145834!
        Me.C3.Width = 2.559028!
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
        Me.C4.Height = 0.1972222!
        Me.C4.HyperLink = Nothing
        Me.C4.Left = 0.7979167!
        Me.C4.Name = "C4"
        Me.C4.Style = "ddo-char-set: 0; "
        Me.C4.Text = Nothing
        Me.C4.Top = 0.6111112!
        Me.C4.Width = 2.559028!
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
        Me.C5.Height = 0.1965278!
        Me.C5.HyperLink = Nothing
        Me.C5.Left = 0.7979167!
        Me.C5.Name = "C5"
        Me.C5.Style = "ddo-char-set: 0; "
        Me.C5.Text = Nothing
        Me.C5.Top = 0.8083334!
        Me.C5.Width = 2.559028!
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
        Me.C6.Height = 0.1972222!
        Me.C6.HyperLink = Nothing
        Me.C6.Left = 0.7979167!
        Me.C6.Name = "C6"
        Me.C6.Style = "ddo-char-set: 0; "
        Me.C6.Text = Nothing
        Me.C6.Top = 1.015278!
        Me.C6.Width = 2.559028!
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
        Me.C7.Height = 0.1965278!
        Me.C7.HyperLink = Nothing
        Me.C7.Left = 0.7979167!
        Me.C7.Name = "C7"
        Me.C7.Style = "ddo-char-set: 0; "
        Me.C7.Text = Nothing
        Me.C7.Top = 1.2125!
        Me.C7.Width = 2.559028!
        '
        'D1
        '
        Me.D1.Border.BottomColor = System.Drawing.Color.Black
        Me.D1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D1.Border.LeftColor = System.Drawing.Color.Black
        Me.D1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D1.Border.RightColor = System.Drawing.Color.Black
        Me.D1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D1.Border.TopColor = System.Drawing.Color.Black
        Me.D1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D1.Height = 0.1972222!
        Me.D1.HyperLink = Nothing
        Me.D1.Left = 3.386111!
        Me.D1.Name = "D1"
        Me.D1.Style = "ddo-char-set: 0; text-align: right; "
        Me.D1.Text = Nothing
        Me.D1.Top = 1.653472!
        Me.D1.Width = 2.913194!
        '
        'D2
        '
        Me.D2.Border.BottomColor = System.Drawing.Color.Black
        Me.D2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D2.Border.LeftColor = System.Drawing.Color.Black
        Me.D2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D2.Border.RightColor = System.Drawing.Color.Black
        Me.D2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D2.Border.TopColor = System.Drawing.Color.Black
        Me.D2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D2.Height = 0.1965278!
        Me.D2.HyperLink = Nothing
        Me.D2.Left = 3.386111!
        Me.D2.Name = "D2"
        Me.D2.Style = "ddo-char-set: 0; text-align: right; "
        Me.D2.Text = Nothing
        Me.D2.Top = 1.850694!
        Me.D2.Width = 2.913194!
        '
        'D3
        '
        Me.D3.Border.BottomColor = System.Drawing.Color.Black
        Me.D3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D3.Border.LeftColor = System.Drawing.Color.Black
        Me.D3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D3.Border.RightColor = System.Drawing.Color.Black
        Me.D3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D3.Border.TopColor = System.Drawing.Color.Black
        Me.D3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D3.Height = 0.1965278!
        Me.D3.HyperLink = Nothing
        Me.D3.Left = 3.386111!
        Me.D3.Name = "D3"
        Me.D3.Style = "ddo-char-set: 0; text-align: right; "
        Me.D3.Text = Nothing
        Me.D3.Top = 2.047222!
        Me.D3.Width = 2.913194!
        '
        'D4
        '
        Me.D4.Border.BottomColor = System.Drawing.Color.Black
        Me.D4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D4.Border.LeftColor = System.Drawing.Color.Black
        Me.D4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D4.Border.RightColor = System.Drawing.Color.Black
        Me.D4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D4.Border.TopColor = System.Drawing.Color.Black
        Me.D4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D4.Height = 0.1972222!
        Me.D4.HyperLink = Nothing
        Me.D4.Left = 3.386111!
        Me.D4.Name = "D4"
        Me.D4.Style = "ddo-char-set: 0; text-align: right; "
        Me.D4.Text = Nothing
        Me.D4.Top = 2.24375!
        Me.D4.Width = 2.913194!
        '
        'A1
        '
        Me.A1.Border.BottomColor = System.Drawing.Color.Black
        Me.A1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A1.Border.LeftColor = System.Drawing.Color.Black
        Me.A1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A1.Border.RightColor = System.Drawing.Color.Black
        Me.A1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A1.Border.TopColor = System.Drawing.Color.Black
        Me.A1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A1.Height = 0.1965278!
        Me.A1.HyperLink = Nothing
        Me.A1.Left = 3.543056!
        Me.A1.Name = "A1"
        Me.A1.Style = "ddo-char-set: 0; text-align: right; "
        Me.A1.Text = Nothing
        Me.A1.Top = 0.39375!
        Me.A1.Width = 2.75625!
        '
        'A2
        '
        Me.A2.Border.BottomColor = System.Drawing.Color.Black
        Me.A2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A2.Border.LeftColor = System.Drawing.Color.Black
        Me.A2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A2.Border.RightColor = System.Drawing.Color.Black
        Me.A2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A2.Border.TopColor = System.Drawing.Color.Black
        Me.A2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A2.Height = 0.1972222!
        Me.A2.HyperLink = Nothing
        Me.A2.Left = 3.543056!
        Me.A2.Name = "A2"
        Me.A2.Style = "ddo-char-set: 0; text-align: right; "
        Me.A2.Text = Nothing
        Me.A2.Top = 0.5902778!
        Me.A2.Width = 2.75625!
        '
        'lblProvider
        '
        Me.lblProvider.Border.BottomColor = System.Drawing.Color.Black
        Me.lblProvider.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Border.LeftColor = System.Drawing.Color.Black
        Me.lblProvider.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Border.RightColor = System.Drawing.Color.Black
        Me.lblProvider.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Border.TopColor = System.Drawing.Color.Black
        Me.lblProvider.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Height = 0.1965278!
        Me.lblProvider.HyperLink = Nothing
        Me.lblProvider.Left = 0.7979167!
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Style = "font-size: 8pt; "
        Me.lblProvider.Text = Nothing
        Me.lblProvider.Top = 1.60625!
        Me.lblProvider.Width = 2.559028!
        '
        'txtProviders
        '
        Me.txtProviders.Border.BottomColor = System.Drawing.Color.Black
        Me.txtProviders.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtProviders.Border.LeftColor = System.Drawing.Color.Black
        Me.txtProviders.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtProviders.Border.RightColor = System.Drawing.Color.Black
        Me.txtProviders.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtProviders.Border.TopColor = System.Drawing.Color.Black
        Me.txtProviders.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtProviders.Height = 0.8263889!
        Me.txtProviders.Left = 3.543056!
        Me.txtProviders.Name = "txtProviders"
        Me.txtProviders.Style = "text-align: right; font-size: 8pt; "
        Me.txtProviders.Text = Nothing
        Me.txtProviders.Top = 0.7875!
        Me.txtProviders.Width = 2.75625!
        '
        'D5
        '
        Me.D5.Border.BottomColor = System.Drawing.Color.Black
        Me.D5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D5.Border.LeftColor = System.Drawing.Color.Black
        Me.D5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D5.Border.RightColor = System.Drawing.Color.Black
        Me.D5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D5.Border.TopColor = System.Drawing.Color.Black
        Me.D5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D5.Height = 0.1965278!
        Me.D5.HyperLink = Nothing
        Me.D5.Left = 3.386111!
        Me.D5.Name = "D5"
        Me.D5.Style = "ddo-char-set: 0; text-align: right; "
        Me.D5.Text = Nothing
        Me.D5.Top = 2.440972!
        Me.D5.Width = 2.913194!
        '
        'D6
        '
        Me.D6.Border.BottomColor = System.Drawing.Color.Black
        Me.D6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D6.Border.LeftColor = System.Drawing.Color.Black
        Me.D6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D6.Border.RightColor = System.Drawing.Color.Black
        Me.D6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D6.Border.TopColor = System.Drawing.Color.Black
        Me.D6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D6.Height = 0.1972222!
        Me.D6.HyperLink = Nothing
        Me.D6.Left = 3.386111!
        Me.D6.Name = "D6"
        Me.D6.Style = "ddo-char-set: 0; text-align: right; "
        Me.D6.Text = Nothing
        Me.D6.Top = 2.6375!
        Me.D6.Width = 2.913194!
        '
        'C8
        '
        Me.C8.Border.BottomColor = System.Drawing.Color.Black
        Me.C8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C8.Border.LeftColor = System.Drawing.Color.Black
        Me.C8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C8.Border.RightColor = System.Drawing.Color.Black
        Me.C8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C8.Border.TopColor = System.Drawing.Color.Black
        Me.C8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C8.Height = 0.1972222!
        Me.C8.HyperLink = Nothing
        Me.C8.Left = 0.7979167!
        Me.C8.Name = "C8"
        Me.C8.Style = "ddo-char-set: 0; "
        Me.C8.Text = Nothing
        Me.C8.Top = 1.409028!
        Me.C8.Width = 2.559028!
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblReportFooter, Me.lineSign, Me.lblSign, Me.lineSign2, Me.lblSign2, Me.txtReportFooter1, Me.txtReportFooter2})
        Me.ReportFooter.Height = 1.699306!
        Me.ReportFooter.KeepTogether = True
        Me.ReportFooter.Name = "ReportFooter"
        '
        'lblReportFooter
        '
        Me.lblReportFooter.Border.BottomColor = System.Drawing.Color.Black
        Me.lblReportFooter.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportFooter.Border.LeftColor = System.Drawing.Color.Black
        Me.lblReportFooter.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportFooter.Border.RightColor = System.Drawing.Color.Black
        Me.lblReportFooter.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportFooter.Border.TopColor = System.Drawing.Color.Black
        Me.lblReportFooter.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportFooter.Height = 0.1965278!
        Me.lblReportFooter.HyperLink = Nothing
        Me.lblReportFooter.Left = 0.125!
        Me.lblReportFooter.Name = "lblReportFooter"
        Me.lblReportFooter.Style = "text-align: center; font-size: 8pt; "
        Me.lblReportFooter.Text = Nothing
        Me.lblReportFooter.Top = 0.0!
        Me.lblReportFooter.Width = 6.200695!
        '
        'lineSign
        '
        Me.lineSign.Border.BottomColor = System.Drawing.Color.Black
        Me.lineSign.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign.Border.LeftColor = System.Drawing.Color.Black
        Me.lineSign.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign.Border.RightColor = System.Drawing.Color.Black
        Me.lineSign.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign.Border.TopColor = System.Drawing.Color.Black
        Me.lineSign.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign.Height = 0.0!
        Me.lineSign.Left = 0.1576389!
        Me.lineSign.LineStyle = DataDynamics.ActiveReports.LineStyle.Dot
        Me.lineSign.LineWeight = 1.0!
        Me.lineSign.Name = "lineSign"
        Me.lineSign.Top = 1.155556!
        Me.lineSign.Visible = False
        Me.lineSign.Width = 3.110416!
        Me.lineSign.X1 = 0.1576389!
        Me.lineSign.X2 = 3.268055!
        Me.lineSign.Y1 = 1.155556!
        Me.lineSign.Y2 = 1.155556!
        '
        'lblSign
        '
        Me.lblSign.Border.BottomColor = System.Drawing.Color.Black
        Me.lblSign.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign.Border.LeftColor = System.Drawing.Color.Black
        Me.lblSign.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign.Border.RightColor = System.Drawing.Color.Black
        Me.lblSign.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign.Border.TopColor = System.Drawing.Color.Black
        Me.lblSign.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign.Height = 0.1965278!
        Me.lblSign.HyperLink = Nothing
        Me.lblSign.Left = 0.1576389!
        Me.lblSign.Name = "lblSign"
        Me.lblSign.Style = "ddo-char-set: 0; "
        Me.lblSign.Text = "Underskrift"
        Me.lblSign.Top = 0.628125!
        Me.lblSign.Visible = False
        Me.lblSign.Width = 1.220139!
        '
        'lineSign2
        '
        Me.lineSign2.Border.BottomColor = System.Drawing.Color.Black
        Me.lineSign2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign2.Border.LeftColor = System.Drawing.Color.Black
        Me.lineSign2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign2.Border.RightColor = System.Drawing.Color.Black
        Me.lineSign2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign2.Border.TopColor = System.Drawing.Color.Black
        Me.lineSign2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign2.Height = 0.0!
        Me.lineSign2.Left = 0.1576389!
        Me.lineSign2.LineStyle = DataDynamics.ActiveReports.LineStyle.Dot
        Me.lineSign2.LineWeight = 1.0!
        Me.lineSign2.Name = "lineSign2"
        Me.lineSign2.Top = 1.693056!
        Me.lineSign2.Visible = False
        Me.lineSign2.Width = 3.110416!
        Me.lineSign2.X1 = 0.1576389!
        Me.lineSign2.X2 = 3.268055!
        Me.lineSign2.Y1 = 1.693056!
        Me.lineSign2.Y2 = 1.693056!
        '
        'lblSign2
        '
        Me.lblSign2.Border.BottomColor = System.Drawing.Color.Black
        Me.lblSign2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign2.Border.LeftColor = System.Drawing.Color.Black
        Me.lblSign2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign2.Border.RightColor = System.Drawing.Color.Black
        Me.lblSign2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign2.Border.TopColor = System.Drawing.Color.Black
        Me.lblSign2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign2.Height = 0.1965278!
        Me.lblSign2.HyperLink = Nothing
        Me.lblSign2.Left = 0.1576389!
        Me.lblSign2.Name = "lblSign2"
        Me.lblSign2.Style = "ddo-char-set: 0; "
        Me.lblSign2.Text = "Underskrift"
        Me.lblSign2.Top = 1.43125!
        Me.lblSign2.Visible = False
        Me.lblSign2.Width = 1.220139!
        '
        'txtReportFooter1
        '
        Me.txtReportFooter1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtReportFooter1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtReportFooter1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter1.Border.RightColor = System.Drawing.Color.Black
        Me.txtReportFooter1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter1.Border.TopColor = System.Drawing.Color.Black
        Me.txtReportFooter1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter1.Height = 0.1875!
        Me.txtReportFooter1.Left = 0.125!
        Me.txtReportFooter1.Name = "txtReportFooter1"
        Me.txtReportFooter1.Style = "ddo-char-set: 0; "
        Me.txtReportFooter1.Text = Nothing
        Me.txtReportFooter1.Top = 0.1875!
        Me.txtReportFooter1.Width = 6.1875!
        '
        'txtReportFooter2
        '
        Me.txtReportFooter2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtReportFooter2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtReportFooter2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter2.Border.RightColor = System.Drawing.Color.Black
        Me.txtReportFooter2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter2.Border.TopColor = System.Drawing.Color.Black
        Me.txtReportFooter2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter2.CanShrink = True
        Me.txtReportFooter2.Height = 0.1875!
        Me.txtReportFooter2.Left = 0.125!
        Me.txtReportFooter2.Name = "txtReportFooter2"
        Me.txtReportFooter2.Style = "ddo-char-set: 0; "
        Me.txtReportFooter2.Text = Nothing
        Me.txtReportFooter2.Top = 0.375!
        Me.txtReportFooter2.Width = 6.1875!
        '
        'PageHeader
        '
        Me.PageHeader.CanGrow = False
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPageHeader})
        Me.PageHeader.Height = 0.4576389!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblPageHeader
        '
        Me.lblPageHeader.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPageHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageHeader.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPageHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageHeader.Border.RightColor = System.Drawing.Color.Black
        Me.lblPageHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageHeader.Border.TopColor = System.Drawing.Color.Black
        Me.lblPageHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageHeader.Height = 0.1979167!
        Me.lblPageHeader.HyperLink = Nothing
        Me.lblPageHeader.Left = 0.0!
        Me.lblPageHeader.Name = "lblPageHeader"
        Me.lblPageHeader.Style = ""
        Me.lblPageHeader.Text = "ddkfdkhj"
        Me.lblPageHeader.Top = 0.125!
        Me.lblPageHeader.Width = 1.0!
        '
        'PageFooter
        '
        Me.PageFooter.CanGrow = False
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPageFooter, Me.lblPageFooter2})
        Me.PageFooter.Height = 0.4583333!
        Me.PageFooter.Name = "PageFooter"
        '
        'lblPageFooter
        '
        Me.lblPageFooter.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPageFooter.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPageFooter.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter.Border.RightColor = System.Drawing.Color.Black
        Me.lblPageFooter.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter.Border.TopColor = System.Drawing.Color.Black
        Me.lblPageFooter.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter.Height = 0.1965278!
        Me.lblPageFooter.HyperLink = Nothing
        Me.lblPageFooter.Left = 0.1180556!
        Me.lblPageFooter.Name = "lblPageFooter"
        Me.lblPageFooter.Style = "text-align: center; font-size: 8pt; "
        Me.lblPageFooter.Text = Nothing
        Me.lblPageFooter.Top = 0.03958333!
        Me.lblPageFooter.Width = 6.18125!
        '
        'lblPageFooter2
        '
        Me.lblPageFooter2.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPageFooter2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter2.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPageFooter2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter2.Border.RightColor = System.Drawing.Color.Black
        Me.lblPageFooter2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter2.Border.TopColor = System.Drawing.Color.Black
        Me.lblPageFooter2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter2.Height = 0.1972222!
        Me.lblPageFooter2.HyperLink = Nothing
        Me.lblPageFooter2.Left = 0.1180556!
        Me.lblPageFooter2.Name = "lblPageFooter2"
        Me.lblPageFooter2.Style = "text-align: center; font-size: 8pt; "
        Me.lblPageFooter2.Text = Nothing
        Me.lblPageFooter2.Top = 0.2361111!
        Me.lblPageFooter2.Width = 6.220833!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'rptTDH
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
                    "nt-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        DirectCast(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.D1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.D2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.D3, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.D4, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.A1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.A2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.lblProvider, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtProviders, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.D5, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.D6, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.C8, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.lblReportFooter, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.lblSign, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.lblSign2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtReportFooter1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.txtReportFooter2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.lblPageHeader, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.lblPageFooter, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.lblPageFooter2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
