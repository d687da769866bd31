Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class rptRecallInnkalling
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Detail As DataDynamics.ActiveReports.Detail
    Private Logo As DataDynamics.ActiveReports.Picture
    Private C1 As DataDynamics.ActiveReports.Label
    Private C2 As DataDynamics.ActiveReports.Label
    Private C3 As DataDynamics.ActiveReports.Label
    Private C4 As DataDynamics.ActiveReports.Label
    Private C5 As DataDynamics.ActiveReports.Label
    Private C6 As DataDynamics.ActiveReports.Label
    Private PNavn As DataDynamics.ActiveReports.Label
    Private PAdr1 As DataDynamics.ActiveReports.Label
    Private PAdr2 As DataDynamics.ActiveReports.Label
    Private PPost As DataDynamics.ActiveReports.Label
    Private PSted As DataDynamics.ActiveReports.Label
    Private TLNavn As DataDynamics.ActiveReports.TextBox
    Private lblHeading As DataDynamics.ActiveReports.Label
    Private Tid As DataDynamics.ActiveReports.TextBox
    Private txt As DataDynamics.ActiveReports.TextBox
    Private imgPortoBetalt As DataDynamics.ActiveReports.Picture
    Private imgB As DataDynamics.ActiveReports.Picture
    Private lblPrintOutCaption As DataDynamics.ActiveReports.Label
    Private lblPrintOut As DataDynamics.ActiveReports.Label
    Private Telefon As DataDynamics.ActiveReports.TextBox
    Private Direkte As DataDynamics.ActiveReports.TextBox
	Private Image1 As DataDynamics.ActiveReports.Picture
	
	Public Sub New()
		MyBase.New()
		'' Required for Windows Form Designer support
		InitializeComponent()
	End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptRecallInnkalling))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.C1 = New DataDynamics.ActiveReports.Label
        Me.C2 = New DataDynamics.ActiveReports.Label
        Me.C3 = New DataDynamics.ActiveReports.Label
        Me.C4 = New DataDynamics.ActiveReports.Label
        Me.C5 = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.PNavn = New DataDynamics.ActiveReports.Label
        Me.PAdr1 = New DataDynamics.ActiveReports.Label
        Me.PAdr2 = New DataDynamics.ActiveReports.Label
        Me.PPost = New DataDynamics.ActiveReports.Label
        Me.PSted = New DataDynamics.ActiveReports.Label
        Me.TLNavn = New DataDynamics.ActiveReports.TextBox
        Me.lblHeading = New DataDynamics.ActiveReports.Label
        Me.Tid = New DataDynamics.ActiveReports.TextBox
        Me.txt = New DataDynamics.ActiveReports.TextBox
        Me.imgPortoBetalt = New DataDynamics.ActiveReports.Picture
        Me.imgB = New DataDynamics.ActiveReports.Picture
        Me.lblPrintOutCaption = New DataDynamics.ActiveReports.Label
        Me.lblPrintOut = New DataDynamics.ActiveReports.Label
        Me.Telefon = New DataDynamics.ActiveReports.TextBox
        Me.Direkte = New DataDynamics.ActiveReports.TextBox
        Me.Image1 = New DataDynamics.ActiveReports.Picture
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PSted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TLNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeading, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPortoBetalt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintOutCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Telefon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Direkte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        'Detail
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.TLNavn, Me.lblHeading, Me.Tid, Me.txt, Me.imgPortoBetalt, Me.imgB, Me.lblPrintOutCaption, Me.lblPrintOut, Me.Telefon, Me.Direkte, Me.Image1})
        Me.Detail.Height = 3.8125!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        'Logo
        Me.Logo.Border.BottomColor = System.Drawing.Color.Black
        Me.Logo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.LeftColor = System.Drawing.Color.Black
        Me.Logo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.RightColor = System.Drawing.Color.Black
        Me.Logo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.TopColor = System.Drawing.Color.Black
        Me.Logo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Height = 0.9354166!
        Me.Logo.HyperLink = Nothing
        Me.Logo.Image = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.Left = 0.0!
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Name = "Logo"
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.Logo.Top = 0.1875!
        Me.Logo.Width = 0.7381945!
        'C1
        Me.C1.Border.BottomColor = System.Drawing.Color.Black
        Me.C1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.LeftColor = System.Drawing.Color.Black
        Me.C1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.RightColor = System.Drawing.Color.Black
        Me.C1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.TopColor = System.Drawing.Color.Black
        Me.C1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Height = 0.1972222!
        Me.C1.HyperLink = Nothing
        Me.C1.Left = 0.9375!
        Me.C1.Name = "C1"
        Me.C1.Style = "ddo-char-set: 0; "
        Me.C1.Text = Nothing
        Me.C1.Top = 0.1875!
        Me.C1.Width = 3.9375!
        'C2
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
        Me.C2.Left = 0.9375!
        Me.C2.Name = "C2"
        Me.C2.Style = "ddo-char-set: 0; "
        Me.C2.Text = Nothing
        Me.C2.Top = 0.3854167!
        Me.C2.Width = 2.608333!
        'C3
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
        Me.C3.Left = 0.9375!
        Me.C3.Name = "C3"
        Me.C3.Style = "ddo-char-set: 0; "
        Me.C3.Text = Nothing
        Me.C3.Top = 0.5833333!
        Me.C3.Width = 2.608333!
        'C4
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
        Me.C4.Left = 0.9375!
        Me.C4.Name = "C4"
        Me.C4.Style = "ddo-char-set: 0; "
        Me.C4.Text = Nothing
        Me.C4.Top = 0.78125!
        Me.C4.Width = 2.608333!
        'C5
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
        Me.C5.Left = 0.9375!
        Me.C5.Name = "C5"
        Me.C5.Style = "ddo-char-set: 0; "
        Me.C5.Text = Nothing
        Me.C5.Top = 0.9791667!
        Me.C5.Width = 2.608333!
        'C6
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
        Me.C6.Left = 0.9375!
        Me.C6.Name = "C6"
        Me.C6.Style = "ddo-char-set: 0; "
        Me.C6.Text = Nothing
        Me.C6.Top = 1.177083!
        Me.C6.Width = 2.608333!
        'PNavn
        Me.PNavn.Border.BottomColor = System.Drawing.Color.Black
        Me.PNavn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PNavn.Border.LeftColor = System.Drawing.Color.Black
        Me.PNavn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PNavn.Border.RightColor = System.Drawing.Color.Black
        Me.PNavn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PNavn.Border.TopColor = System.Drawing.Color.Black
        Me.PNavn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PNavn.Height = 0.1875!
        Me.PNavn.HyperLink = Nothing
        Me.PNavn.Left = 4.5!
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.PNavn.Text = Nothing
        Me.PNavn.Top = 1.75!
        Me.PNavn.Width = 2.75!
        'PAdr1
        Me.PAdr1.Border.BottomColor = System.Drawing.Color.Black
        Me.PAdr1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr1.Border.LeftColor = System.Drawing.Color.Black
        Me.PAdr1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr1.Border.RightColor = System.Drawing.Color.Black
        Me.PAdr1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr1.Border.TopColor = System.Drawing.Color.Black
        Me.PAdr1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr1.Height = 0.1875!
        Me.PAdr1.HyperLink = Nothing
        Me.PAdr1.Left = 4.5!
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.PAdr1.Text = Nothing
        Me.PAdr1.Top = 1.9375!
        Me.PAdr1.Width = 2.75!
        'PAdr2
        Me.PAdr2.Border.BottomColor = System.Drawing.Color.Black
        Me.PAdr2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr2.Border.LeftColor = System.Drawing.Color.Black
        Me.PAdr2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr2.Border.RightColor = System.Drawing.Color.Black
        Me.PAdr2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr2.Border.TopColor = System.Drawing.Color.Black
        Me.PAdr2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr2.Height = 0.1875!
        Me.PAdr2.HyperLink = Nothing
        Me.PAdr2.Left = 4.5!
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.PAdr2.Text = Nothing
        Me.PAdr2.Top = 2.125!
        Me.PAdr2.Width = 2.75!
        'PPost
        Me.PPost.Border.BottomColor = System.Drawing.Color.Black
        Me.PPost.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PPost.Border.LeftColor = System.Drawing.Color.Black
        Me.PPost.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PPost.Border.RightColor = System.Drawing.Color.Black
        Me.PPost.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PPost.Border.TopColor = System.Drawing.Color.Black
        Me.PPost.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PPost.Height = 0.1875!
        Me.PPost.HyperLink = Nothing
        Me.PPost.Left = 4.5!
        Me.PPost.Name = "PPost"
        Me.PPost.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.PPost.Text = Nothing
        Me.PPost.Top = 2.3125!
        Me.PPost.Width = 0.5625!
        'PSted
        Me.PSted.Border.BottomColor = System.Drawing.Color.Black
        Me.PSted.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PSted.Border.LeftColor = System.Drawing.Color.Black
        Me.PSted.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PSted.Border.RightColor = System.Drawing.Color.Black
        Me.PSted.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PSted.Border.TopColor = System.Drawing.Color.Black
        Me.PSted.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PSted.Height = 0.1875!
        Me.PSted.HyperLink = Nothing
        Me.PSted.Left = 5.0625!
        Me.PSted.Name = "PSted"
        Me.PSted.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.PSted.Text = Nothing
        Me.PSted.Top = 2.3125!
        Me.PSted.Width = 2.1875!
        'TLNavn
        Me.TLNavn.Border.BottomColor = System.Drawing.Color.Black
        Me.TLNavn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TLNavn.Border.LeftColor = System.Drawing.Color.Black
        Me.TLNavn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TLNavn.Border.RightColor = System.Drawing.Color.Black
        Me.TLNavn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TLNavn.Border.TopColor = System.Drawing.Color.Black
        Me.TLNavn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TLNavn.Height = 0.1965278!
        Me.TLNavn.Left = 0.0!
        Me.TLNavn.Name = "TLNavn"
        Me.TLNavn.Style = "ddo-char-set: 0; "
        Me.TLNavn.Text = Nothing
        Me.TLNavn.Top = 1.890972!
        Me.TLNavn.Width = 3.986111!
        'lblHeading
        Me.lblHeading.Border.BottomColor = System.Drawing.Color.Black
        Me.lblHeading.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeading.Border.LeftColor = System.Drawing.Color.Black
        Me.lblHeading.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeading.Border.RightColor = System.Drawing.Color.Black
        Me.lblHeading.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeading.Border.TopColor = System.Drawing.Color.Black
        Me.lblHeading.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeading.Height = 0.1965278!
        Me.lblHeading.HyperLink = Nothing
        Me.lblHeading.Left = 0.0!
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Style = "ddo-char-set: 0; "
        Me.lblHeading.Text = "Recall - påminnelse:"
        Me.lblHeading.Top = 2.09375!
        Me.lblHeading.Width = 3.986111!
        'Tid
        Me.Tid.Border.BottomColor = System.Drawing.Color.Black
        Me.Tid.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Tid.Border.LeftColor = System.Drawing.Color.Black
        Me.Tid.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Tid.Border.RightColor = System.Drawing.Color.Black
        Me.Tid.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Tid.Border.TopColor = System.Drawing.Color.Black
        Me.Tid.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Tid.Height = 0.1972222!
        Me.Tid.Left = 0.0!
        Me.Tid.Name = "Tid"
        Me.Tid.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.Tid.Text = Nothing
        Me.Tid.Top = 1.697917!
        Me.Tid.Width = 3.986111!
        'txt
        Me.txt.Border.BottomColor = System.Drawing.Color.Black
        Me.txt.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt.Border.LeftColor = System.Drawing.Color.Black
        Me.txt.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt.Border.RightColor = System.Drawing.Color.Black
        Me.txt.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt.Border.TopColor = System.Drawing.Color.Black
        Me.txt.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt.CanGrow = False
        Me.txt.Height = 1.1875!
        Me.txt.Left = 0.0!
        Me.txt.Name = "txt"
        Me.txt.Style = "ddo-char-set: 0; font-size: 8.5pt; "
        Me.txt.Text = Nothing
        Me.txt.Top = 2.375!
        Me.txt.Width = 4.0!
        'imgPortoBetalt
        Me.imgPortoBetalt.Border.BottomColor = System.Drawing.Color.Black
        Me.imgPortoBetalt.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgPortoBetalt.Border.LeftColor = System.Drawing.Color.Black
        Me.imgPortoBetalt.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgPortoBetalt.Border.RightColor = System.Drawing.Color.Black
        Me.imgPortoBetalt.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgPortoBetalt.Border.TopColor = System.Drawing.Color.Black
        Me.imgPortoBetalt.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgPortoBetalt.Height = 0.7875!
        Me.imgPortoBetalt.HyperLink = Nothing
        Me.imgPortoBetalt.Image = CType(resources.GetObject("imgPortoBetalt.Image"), System.Drawing.Image)
        Me.imgPortoBetalt.ImageData = CType(resources.GetObject("imgPortoBetalt.ImageData"), System.IO.Stream)
        Me.imgPortoBetalt.Left = 6.397917!
        Me.imgPortoBetalt.LineColor = System.Drawing.Color.Black
        Me.imgPortoBetalt.LineWeight = 1.0!
        Me.imgPortoBetalt.Name = "imgPortoBetalt"
        Me.imgPortoBetalt.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.imgPortoBetalt.Top = 0.4375!
        Me.imgPortoBetalt.Visible = False
        Me.imgPortoBetalt.Width = 0.8854167!
        'imgB
        Me.imgB.Border.BottomColor = System.Drawing.Color.Black
        Me.imgB.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgB.Border.LeftColor = System.Drawing.Color.Black
        Me.imgB.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgB.Border.RightColor = System.Drawing.Color.Black
        Me.imgB.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgB.Border.TopColor = System.Drawing.Color.Black
        Me.imgB.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgB.Height = 0.5409722!
        Me.imgB.HyperLink = Nothing
        Me.imgB.Image = CType(resources.GetObject("imgB.Image"), System.Drawing.Image)
        Me.imgB.ImageData = CType(resources.GetObject("imgB.ImageData"), System.IO.Stream)
        Me.imgB.Left = 5.0625!
        Me.imgB.LineColor = System.Drawing.Color.Black
        Me.imgB.LineWeight = 1.0!
        Me.imgB.Name = "imgB"
        Me.imgB.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.imgB.Top = 0.1875!
        Me.imgB.Visible = False
        Me.imgB.Width = 0.4916667!
        'lblPrintOutCaption
        Me.lblPrintOutCaption.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrintOutCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOutCaption.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrintOutCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOutCaption.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrintOutCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOutCaption.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrintOutCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOutCaption.Height = 0.1875!
        Me.lblPrintOutCaption.HyperLink = Nothing
        Me.lblPrintOutCaption.Left = 4.5625!
        Me.lblPrintOutCaption.Name = "lblPrintOutCaption"
        Me.lblPrintOutCaption.Style = "ddo-char-set: 0; "
        Me.lblPrintOutCaption.Text = "Utskriftsdatum:"
        Me.lblPrintOutCaption.Top = 3.375!
        Me.lblPrintOutCaption.Width = 1.25!
        'lblPrintOut
        Me.lblPrintOut.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrintOut.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOut.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrintOut.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOut.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrintOut.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOut.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrintOut.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintOut.Height = 0.1875!
        Me.lblPrintOut.HyperLink = Nothing
        Me.lblPrintOut.Left = 5.8125!
        Me.lblPrintOut.Name = "lblPrintOut"
        Me.lblPrintOut.Style = "ddo-char-set: 0; "
        Me.lblPrintOut.Text = Nothing
        Me.lblPrintOut.Top = 3.375!
        Me.lblPrintOut.Width = 1.375!
        'Telefon
        Me.Telefon.Border.BottomColor = System.Drawing.Color.Black
        Me.Telefon.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Telefon.Border.LeftColor = System.Drawing.Color.Black
        Me.Telefon.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Telefon.Border.RightColor = System.Drawing.Color.Black
        Me.Telefon.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Telefon.Border.TopColor = System.Drawing.Color.Black
        Me.Telefon.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Telefon.Height = 0.1972222!
        Me.Telefon.Left = 1.041667!
        Me.Telefon.Name = "Telefon"
        Me.Telefon.Style = "ddo-char-set: 0; "
        Me.Telefon.Text = Nothing
        Me.Telefon.Top = 1.5!
        Me.Telefon.Width = 2.952778!
        'Direkte
        Me.Direkte.Border.BottomColor = System.Drawing.Color.Black
        Me.Direkte.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Direkte.Border.LeftColor = System.Drawing.Color.Black
        Me.Direkte.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Direkte.Border.RightColor = System.Drawing.Color.Black
        Me.Direkte.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Direkte.Border.TopColor = System.Drawing.Color.Black
        Me.Direkte.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Direkte.Height = 0.1972222!
        Me.Direkte.Left = 0.0!
        Me.Direkte.Name = "Direkte"
        Me.Direkte.Style = "ddo-char-set: 0; "
        Me.Direkte.Text = "Telefon direkte:"
        Me.Direkte.Top = 1.5!
        Me.Direkte.Width = 1.033333!
        'Image1
        Me.Image1.Border.BottomColor = System.Drawing.Color.Black
        Me.Image1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image1.Border.LeftColor = System.Drawing.Color.Black
        Me.Image1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image1.Border.RightColor = System.Drawing.Color.Black
        Me.Image1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image1.Border.TopColor = System.Drawing.Color.Black
        Me.Image1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Image1.Height = 1.476389!
        Me.Image1.HyperLink = Nothing
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.ImageData = CType(resources.GetObject("Image1.ImageData"), System.IO.Stream)
        Me.Image1.Left = 6.053472!
        Me.Image1.LineColor = System.Drawing.Color.Black
        Me.Image1.LineWeight = 1.0!
        Me.Image1.Name = "Image1"
        Me.Image1.Top = 0.09861111!
        Me.Image1.Visible = False
        Me.Image1.Width = 1.229861!
        'rptRecallInnkalling
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.28125!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-si" & _
                    "ze: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "He" & _
                    "ading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PSted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TLNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeading, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPortoBetalt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintOutCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Telefon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Direkte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
