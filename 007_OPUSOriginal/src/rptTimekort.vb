''' <summary>
''' Fixed A4 layout in inches. Detail and txt cannot grow, so the card stays 3.8125 inches high.
''' Control positions come from the resource file.
''' </summary>
Public Class rptTimekort
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' The controls are Private, so their values are set from code within this class.
    ''' </summary>
    Public Sub New()
        ' InitializeComponent creates every control below and adds Detail as the report's only
        ' section, so each field is Nothing until it runs.
        MyBase.New()
        InitializeComponent()
    End Sub
#Region " ActiveReports Designer generated code "

    ''' <summary>
    ''' KeepTogether keeps each 3.8125-inch card on one page; with a 0.5-inch left margin, the
    ''' 7.28125-inch print width reaches 7.78125 of the 8.27-inch paper.
    ''' </summary>
    Private Detail As DataDynamics.ActiveReports.Detail
    Private Logo As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' C1 to C6 are each 3.9375 inches wide in regular 10-point Arial and start with no text.
    ''' </summary>
    Private C1 As DataDynamics.ActiveReports.Label
    Private C2 As DataDynamics.ActiveReports.Label
    Private C3 As DataDynamics.ActiveReports.Label
    Private C4 As DataDynamics.ActiveReports.Label
    Private C5 As DataDynamics.ActiveReports.Label
    Private C6 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' PNavn to PSted are bold, and PPost is only 0.5902778 inches wide.
    ''' </summary>
    Private PNavn As DataDynamics.ActiveReports.Label
    Private PAdr1 As DataDynamics.ActiveReports.Label
    Private PAdr2 As DataDynamics.ActiveReports.Label
    Private PPost As DataDynamics.ActiveReports.Label
    Private PSted As DataDynamics.ActiveReports.Label
    Private TLNavn As DataDynamics.ActiveReports.TextBox
    Private lblHeading As DataDynamics.ActiveReports.Label
    Private Tid As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Its 8.5-point text must fit within 1.131944 inches of height.
    ''' </summary>
    Private txt As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Starts hidden, as do imgB and Image1. Logo has no image until one is assigned.
    ''' </summary>
    Private imgPortoBetalt As DataDynamics.ActiveReports.Picture
    Private imgB As DataDynamics.ActiveReports.Picture
    Private lblPrintOutCaption As DataDynamics.ActiveReports.Label
    Private lblPrintOut As DataDynamics.ActiveReports.Label
    Private Telefon As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Unlike Telefon, Direkte starts with caption text already set.
    ''' </summary>
    Private Direkte As DataDynamics.ActiveReports.TextBox
    Private Image1 As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' Starts empty and shares the 3.986111-inch width of Tid and TLNavn.
    ''' </summary>
    Private txtAvsattTid As DataDynamics.ActiveReports.TextBox
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer 
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptTimekort))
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
        Me.txtAvsattTid = New DataDynamics.ActiveReports.TextBox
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
        CType(Me.lblPrintOutCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Telefon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Direkte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAvsattTid, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.CanGrow = False
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.TLNavn, Me.lblHeading, Me.Tid, Me.txt, Me.imgPortoBetalt, Me.imgB, Me.lblPrintOutCaption, Me.lblPrintOut, Me.Telefon, Me.Direkte, Me.Image1, Me.txtAvsattTid})
        Me.Detail.Height = 3.8125!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Logo
        '
        Me.Logo.HyperLink = Nothing
        Me.Logo.Image = Nothing
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Location = CType(resources.GetObject("Logo.Location"), System.Drawing.PointF)
        Me.Logo.Name = "Logo"
        Me.Logo.Size = New System.Drawing.SizeF(0.7381945!, 0.9354166!)
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        '
        'C1
        '
        Me.C1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C1.HyperLink = Nothing
        Me.C1.Location = CType(resources.GetObject("C1.Location"), System.Drawing.PointF)
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.SizeF(3.9375!, 0.1972222!)
        Me.C1.Text = Nothing
        '
        'C2
        '
        Me.C2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C2.HyperLink = Nothing
        Me.C2.Location = CType(resources.GetObject("C2.Location"), System.Drawing.PointF)
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.SizeF(3.9375!, 0.1972222!)
        Me.C2.Text = Nothing
        '
        'C3
        '
        Me.C3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C3.HyperLink = Nothing
        Me.C3.Location = CType(resources.GetObject("C3.Location"), System.Drawing.PointF)
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.SizeF(3.9375!, 0.1965278!)
        Me.C3.Text = Nothing
        '
        'C4
        '
        Me.C4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C4.HyperLink = Nothing
        Me.C4.Location = CType(resources.GetObject("C4.Location"), System.Drawing.PointF)
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.SizeF(3.9375!, 0.1972222!)
        Me.C4.Text = Nothing
        '
        'C5
        '
        Me.C5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C5.HyperLink = Nothing
        Me.C5.Location = CType(resources.GetObject("C5.Location"), System.Drawing.PointF)
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.SizeF(3.9375!, 0.1965278!)
        Me.C5.Text = Nothing
        '
        'C6
        '
        Me.C6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C6.HyperLink = Nothing
        Me.C6.Location = CType(resources.GetObject("C6.Location"), System.Drawing.PointF)
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.SizeF(3.9375!, 0.1972222!)
        Me.C6.Text = Nothing
        '
        'PNavn
        '
        Me.PNavn.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PNavn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PNavn.HyperLink = Nothing
        Me.PNavn.Location = CType(resources.GetObject("PNavn.Location"), System.Drawing.PointF)
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Size = New System.Drawing.SizeF(2.70625!, 0.1972222!)
        Me.PNavn.Text = Nothing
        '
        'PAdr1
        '
        Me.PAdr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAdr1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PAdr1.HyperLink = Nothing
        Me.PAdr1.Location = CType(resources.GetObject("PAdr1.Location"), System.Drawing.PointF)
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Size = New System.Drawing.SizeF(2.70625!, 0.1965278!)
        Me.PAdr1.Text = Nothing
        '
        'PAdr2
        '
        Me.PAdr2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAdr2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PAdr2.HyperLink = Nothing
        Me.PAdr2.Location = CType(resources.GetObject("PAdr2.Location"), System.Drawing.PointF)
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Size = New System.Drawing.SizeF(2.70625!, 0.1965278!)
        Me.PAdr2.Text = Nothing
        '
        'PPost
        '
        Me.PPost.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PPost.HyperLink = Nothing
        Me.PPost.Location = CType(resources.GetObject("PPost.Location"), System.Drawing.PointF)
        Me.PPost.Name = "PPost"
        Me.PPost.Size = New System.Drawing.SizeF(0.5902778!, 0.1965278!)
        Me.PPost.Text = Nothing
        '
        'PSted
        '
        Me.PSted.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PSted.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PSted.HyperLink = Nothing
        Me.PSted.Location = CType(resources.GetObject("PSted.Location"), System.Drawing.PointF)
        Me.PSted.Name = "PSted"
        Me.PSted.Size = New System.Drawing.SizeF(2.115972!, 0.1965278!)
        Me.PSted.Text = Nothing
        '
        'TLNavn
        '
        Me.TLNavn.DistinctField = Nothing
        Me.TLNavn.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TLNavn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TLNavn.Location = CType(resources.GetObject("TLNavn.Location"), System.Drawing.PointF)
        Me.TLNavn.Name = "TLNavn"
        Me.TLNavn.OutputFormat = Nothing
        Me.TLNavn.Size = New System.Drawing.SizeF(3.986111!, 0.1965278!)
        Me.TLNavn.Text = Nothing
        '
        'lblHeading
        '
        Me.lblHeading.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblHeading.HyperLink = Nothing
        Me.lblHeading.Location = CType(resources.GetObject("lblHeading.Location"), System.Drawing.PointF)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.SizeF(3.986111!, 0.1965278!)
        Me.lblHeading.Text = "Vi har reservert time:"
        '
        'Tid
        '
        Me.Tid.DistinctField = Nothing
        Me.Tid.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Tid.Location = CType(resources.GetObject("Tid.Location"), System.Drawing.PointF)
        Me.Tid.Name = "Tid"
        Me.Tid.OutputFormat = Nothing
        Me.Tid.Size = New System.Drawing.SizeF(3.986111!, 0.1972222!)
        Me.Tid.Text = Nothing
        '
        'txt
        '
        Me.txt.CanGrow = False
        Me.txt.DistinctField = Nothing
        Me.txt.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt.Location = CType(resources.GetObject("txt.Location"), System.Drawing.PointF)
        Me.txt.Name = "txt"
        Me.txt.OutputFormat = Nothing
        Me.txt.Size = New System.Drawing.SizeF(3.986111!, 1.131944!)
        Me.txt.Text = Nothing
        '
        'imgPortoBetalt
        '
        Me.imgPortoBetalt.HyperLink = Nothing
        Me.imgPortoBetalt.Image = CType(resources.GetObject("imgPortoBetalt.Image"), System.Drawing.Image)
        Me.imgPortoBetalt.LineColor = System.Drawing.Color.Black
        Me.imgPortoBetalt.LineWeight = 1.0!
        Me.imgPortoBetalt.Location = CType(resources.GetObject("imgPortoBetalt.Location"), System.Drawing.PointF)
        Me.imgPortoBetalt.Name = "imgPortoBetalt"
        Me.imgPortoBetalt.Size = New System.Drawing.SizeF(0.8854167!, 0.7875!)
        Me.imgPortoBetalt.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.imgPortoBetalt.Visible = False
        '
        'imgB
        '
        Me.imgB.HyperLink = Nothing
        Me.imgB.Image = CType(resources.GetObject("imgB.Image"), System.Drawing.Image)
        Me.imgB.LineColor = System.Drawing.Color.Black
        Me.imgB.LineWeight = 1.0!
        Me.imgB.Location = CType(resources.GetObject("imgB.Location"), System.Drawing.PointF)
        Me.imgB.Name = "imgB"
        Me.imgB.Size = New System.Drawing.SizeF(0.4916667!, 0.5409722!)
        Me.imgB.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.imgB.Visible = False
        '
        'lblPrintOutCaption
        '
        Me.lblPrintOutCaption.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintOutCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPrintOutCaption.HyperLink = Nothing
        Me.lblPrintOutCaption.Location = CType(resources.GetObject("lblPrintOutCaption.Location"), System.Drawing.PointF)
        Me.lblPrintOutCaption.Name = "lblPrintOutCaption"
        Me.lblPrintOutCaption.Size = New System.Drawing.SizeF(1.229861!, 0.1472222!)
        Me.lblPrintOutCaption.Text = "Utskriftsdatum:"
        '
        'lblPrintOut
        '
        Me.lblPrintOut.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintOut.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPrintOut.HyperLink = Nothing
        Me.lblPrintOut.Location = CType(resources.GetObject("lblPrintOut.Location"), System.Drawing.PointF)
        Me.lblPrintOut.Name = "lblPrintOut"
        Me.lblPrintOut.Size = New System.Drawing.SizeF(1.377778!, 0.1472222!)
        Me.lblPrintOut.Text = Nothing
        '
        'Telefon
        '
        Me.Telefon.DistinctField = Nothing
        Me.Telefon.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Telefon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Telefon.Location = CType(resources.GetObject("Telefon.Location"), System.Drawing.PointF)
        Me.Telefon.Name = "Telefon"
        Me.Telefon.OutputFormat = Nothing
        Me.Telefon.Size = New System.Drawing.SizeF(2.952778!, 0.1972222!)
        Me.Telefon.Text = Nothing
        '
        'Direkte
        '
        Me.Direkte.DistinctField = Nothing
        Me.Direkte.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Direkte.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Direkte.Location = CType(resources.GetObject("Direkte.Location"), System.Drawing.PointF)
        Me.Direkte.Name = "Direkte"
        Me.Direkte.OutputFormat = Nothing
        Me.Direkte.Size = New System.Drawing.SizeF(1.033333!, 0.1972222!)
        Me.Direkte.Text = "Telefon direkte:"
        '
        'Image1
        '
        Me.Image1.HyperLink = Nothing
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.LineColor = System.Drawing.Color.Black
        Me.Image1.LineWeight = 1.0!
        Me.Image1.Location = CType(resources.GetObject("Image1.Location"), System.Drawing.PointF)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.SizeF(1.229861!, 1.476389!)
        Me.Image1.Visible = False
        '
        'txtAvsattTid
        '
        Me.txtAvsattTid.DistinctField = Nothing
        Me.txtAvsattTid.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAvsattTid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAvsattTid.Location = CType(resources.GetObject("txtAvsattTid.Location"), System.Drawing.PointF)
        Me.txtAvsattTid.Name = "txtAvsattTid"
        Me.txtAvsattTid.OutputFormat = Nothing
        Me.txtAvsattTid.Size = New System.Drawing.SizeF(3.986111!, 0.1965278!)
        Me.txtAvsattTid.Text = Nothing
        '
        'rptTimekort
        '
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.28125!
        Me.Sections.Add(Me.Detail)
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
        CType(Me.lblPrintOutCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Telefon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Direkte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAvsattTid, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region
End Class
