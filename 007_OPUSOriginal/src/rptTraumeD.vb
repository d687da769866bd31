Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document 

''' <summary>
''' Trauma examination report. The caller fills the public text fields and the header controls
''' before running it. The detail section prints one free-text section per pass.
''' </summary>
Public Class rptTraumeD
	Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' intCount is the number of the next free-text section to try, from 1 to 12. It keeps its
    ''' value between Detail_Format calls.
    ''' </summary>
    Dim i, j, k, intCount As Integer
    ''' <summary>
    ''' Each of these strings feeds one detail section. Nothing and "" both count as empty, because
    ''' VB string comparison treats Nothing as "", so an unset field simply drops its section.
    ''' </summary>
    Public strEarlier, strPresent, strFirstAid, strExartikulation, strDiagnosis As String
    Public strCondition, strDamages, strBiteDiff, strSpecialInfo As String
    Public strTherapyPlan, strXray, strNote As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptTraumeD))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.lblHeadline = New DataDynamics.ActiveReports.Label
        Me.txtData = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.Mobilitet4 = New DataDynamics.ActiveReports.TextBox
        Me.Shape15 = New DataDynamics.ActiveReports.Shape
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Dato1 = New DataDynamics.ActiveReports.TextBox
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Tann1 = New DataDynamics.ActiveReports.TextBox
        Me.Tann2 = New DataDynamics.ActiveReports.TextBox
        Me.Tann3 = New DataDynamics.ActiveReports.TextBox
        Me.Tann4 = New DataDynamics.ActiveReports.TextBox
        Me.Tann5 = New DataDynamics.ActiveReports.TextBox
        Me.Tann6 = New DataDynamics.ActiveReports.TextBox
        Me.Stilling1 = New DataDynamics.ActiveReports.TextBox
        Me.Mobilitet1 = New DataDynamics.ActiveReports.TextBox
        Me.Perkusjon1 = New DataDynamics.ActiveReports.TextBox
        Me.Farge1 = New DataDynamics.ActiveReports.TextBox
        Me.Sensibilitet1 = New DataDynamics.ActiveReports.TextBox
        Me.Stilling2 = New DataDynamics.ActiveReports.TextBox
        Me.Mobilitet2 = New DataDynamics.ActiveReports.TextBox
        Me.Perkusjon2 = New DataDynamics.ActiveReports.TextBox
        Me.Farge2 = New DataDynamics.ActiveReports.TextBox
        Me.Sensibilitet2 = New DataDynamics.ActiveReports.TextBox
        Me.Stilling3 = New DataDynamics.ActiveReports.TextBox
        Me.Mobilitet3 = New DataDynamics.ActiveReports.TextBox
        Me.Perkusjon3 = New DataDynamics.ActiveReports.TextBox
        Me.Farge3 = New DataDynamics.ActiveReports.TextBox
        Me.Sensibilitet3 = New DataDynamics.ActiveReports.TextBox
        Me.Stilling4 = New DataDynamics.ActiveReports.TextBox
        Me.Perkusjon4 = New DataDynamics.ActiveReports.TextBox
        Me.Farge4 = New DataDynamics.ActiveReports.TextBox
        Me.Sensibilitet4 = New DataDynamics.ActiveReports.TextBox
        Me.Stilling5 = New DataDynamics.ActiveReports.TextBox
        Me.Mobilitet5 = New DataDynamics.ActiveReports.TextBox
        Me.Perkusjon5 = New DataDynamics.ActiveReports.TextBox
        Me.Farge5 = New DataDynamics.ActiveReports.TextBox
        Me.Sensibilitet5 = New DataDynamics.ActiveReports.TextBox
        Me.Stilling6 = New DataDynamics.ActiveReports.TextBox
        Me.Mobilitet6 = New DataDynamics.ActiveReports.TextBox
        Me.Perkusjon6 = New DataDynamics.ActiveReports.TextBox
        Me.Farge6 = New DataDynamics.ActiveReports.TextBox
        Me.Sensibilitet6 = New DataDynamics.ActiveReports.TextBox
        Me.Shape13 = New DataDynamics.ActiveReports.Shape
        Me.Label33 = New DataDynamics.ActiveReports.Label
        Me.P_Tann1 = New DataDynamics.ActiveReports.TextBox
        Me.P_Tann2 = New DataDynamics.ActiveReports.TextBox
        Me.P_Tann3 = New DataDynamics.ActiveReports.TextBox
        Me.P_Tann4 = New DataDynamics.ActiveReports.TextBox
        Me.P_Tann5 = New DataDynamics.ActiveReports.TextBox
        Me.P_Tann6 = New DataDynamics.ActiveReports.TextBox
        Me.P_Pulpa1 = New DataDynamics.ActiveReports.TextBox
        Me.P_Pulpa2 = New DataDynamics.ActiveReports.TextBox
        Me.P_Pulpa3 = New DataDynamics.ActiveReports.TextBox
        Me.P_Pulpa4 = New DataDynamics.ActiveReports.TextBox
        Me.P_Pulpa5 = New DataDynamics.ActiveReports.TextBox
        Me.P_Pulpa6 = New DataDynamics.ActiveReports.TextBox
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.P_PulpaTann1 = New DataDynamics.ActiveReports.TextBox
        Me.P_PulpaTann2 = New DataDynamics.ActiveReports.TextBox
        Me.P_PulpaTann3 = New DataDynamics.ActiveReports.TextBox
        Me.P_PulpaTann4 = New DataDynamics.ActiveReports.TextBox
        Me.P_PulpaTann5 = New DataDynamics.ActiveReports.TextBox
        Me.P_PulpaTann6 = New DataDynamics.ActiveReports.TextBox
        Me.Label35 = New DataDynamics.ActiveReports.Label
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.lblForfall = New DataDynamics.ActiveReports.Label
        Me.lblPasientnr = New DataDynamics.ActiveReports.Label
        Me.PNavn = New DataDynamics.ActiveReports.Label
        Me.PAdr1 = New DataDynamics.ActiveReports.Label
        Me.PAdr2 = New DataDynamics.ActiveReports.Label
        Me.PPost = New DataDynamics.ActiveReports.Label
        Me.PSted = New DataDynamics.ActiveReports.Label
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.C1 = New DataDynamics.ActiveReports.Label
        Me.C2 = New DataDynamics.ActiveReports.Label
        Me.C3 = New DataDynamics.ActiveReports.Label
        Me.C4 = New DataDynamics.ActiveReports.Label
        Me.C5 = New DataDynamics.ActiveReports.Label
        Me.Dato = New DataDynamics.ActiveReports.Label
        Me.Pasientnr = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Telefon = New DataDynamics.ActiveReports.Label
        Me.Kommune = New DataDynamics.ActiveReports.Label
        Me.FDato = New DataDynamics.ActiveReports.Label
        Me.S1 = New DataDynamics.ActiveReports.Label
        Me.S2 = New DataDynamics.ActiveReports.Label
        Me.S3 = New DataDynamics.ActiveReports.Label
        Me.S4 = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.Label37 = New DataDynamics.ActiveReports.Label
        Me.wrkNavn = New DataDynamics.ActiveReports.Label
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.Sidenr = New DataDynamics.ActiveReports.Label
        Me.Label36 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        CType(Me.lblHeadline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Mobilitet4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tann6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Stilling1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Mobilitet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Perkusjon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Farge1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sensibilitet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Stilling2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Mobilitet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Perkusjon2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Farge2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sensibilitet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Stilling3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Mobilitet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Perkusjon3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Farge3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sensibilitet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Stilling4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Perkusjon4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Farge4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sensibilitet4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Stilling5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Mobilitet5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Perkusjon5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Farge5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sensibilitet5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Stilling6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Mobilitet6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Perkusjon6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Farge6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sensibilitet6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_Tann1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_Tann2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_Tann3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_Tann4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_Tann5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_Tann6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_Pulpa1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_Pulpa2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_Pulpa3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_Pulpa4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_Pulpa5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_Pulpa6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_PulpaTann1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_PulpaTann2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_PulpaTann3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_PulpaTann4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_PulpaTann5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_PulpaTann6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblForfall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PSted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Telefon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Kommune, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.S1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.S2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.S3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.S4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wrkNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnCount = 2
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeadline, Me.txtData})
        Me.Detail.Height = 0.5729167!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'lblHeadline
        '
        Me.lblHeadline.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeadline.HyperLink = Nothing
        Me.lblHeadline.Location = CType(resources.GetObject("lblHeadline.Location"), System.Drawing.PointF)
        Me.lblHeadline.Name = "lblHeadline"
        Me.lblHeadline.Size = New System.Drawing.SizeF(3.472222!, 0.1965278!)
        Me.lblHeadline.Text = "            "
        '
        'txtData
        '
        Me.txtData.DistinctField = Nothing
        Me.txtData.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtData.Location = CType(resources.GetObject("txtData.Location"), System.Drawing.PointF)
        Me.txtData.Name = "txtData"
        Me.txtData.OutputFormat = Nothing
        Me.txtData.Size = New System.Drawing.SizeF(3.472222!, 0.1972222!)
        Me.txtData.Text = " "
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape15, Me.Mobilitet4, Me.Label1, Me.Dato1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Tann1, Me.Tann2, Me.Tann3, Me.Tann4, Me.Tann5, Me.Tann6, Me.Stilling1, Me.Mobilitet1, Me.Perkusjon1, Me.Farge1, Me.Sensibilitet1, Me.Stilling2, Me.Mobilitet2, Me.Perkusjon2, Me.Farge2, Me.Sensibilitet2, Me.Stilling3, Me.Mobilitet3, Me.Perkusjon3, Me.Farge3, Me.Sensibilitet3, Me.Stilling4, Me.Perkusjon4, Me.Farge4, Me.Sensibilitet4, Me.Stilling5, Me.Mobilitet5, Me.Perkusjon5, Me.Farge5, Me.Sensibilitet5, Me.Stilling6, Me.Mobilitet6, Me.Perkusjon6, Me.Farge6, Me.Sensibilitet6, Me.Shape13, Me.Label33, Me.P_Tann1, Me.P_Tann2, Me.P_Tann3, Me.P_Tann4, Me.P_Tann5, Me.P_Tann6, Me.P_Pulpa1, Me.P_Pulpa2, Me.P_Pulpa3, Me.P_Pulpa4, Me.P_Pulpa5, Me.P_Pulpa6, Me.Label34, Me.P_PulpaTann1, Me.P_PulpaTann2, Me.P_PulpaTann3, Me.P_PulpaTann4, Me.P_PulpaTann5, Me.P_PulpaTann6, Me.Label35, Me.lblHeader, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.Dato, Me.Pasientnr, Me.C6, Me.Label9, Me.Label10, Me.Label11, Me.Telefon, Me.Kommune, Me.FDato, Me.S1, Me.S2, Me.S3, Me.S4, Me.Line1})
        Me.ReportHeader.Height = 4.3125!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'Mobilitet4
        '
        Me.Mobilitet4.CanGrow = False
        Me.Mobilitet4.DistinctField = Nothing
        Me.Mobilitet4.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mobilitet4.Location = CType(resources.GetObject("Mobilitet4.Location"), System.Drawing.PointF)
        Me.Mobilitet4.Name = "Mobilitet4"
        Me.Mobilitet4.OutputFormat = Nothing
        Me.Mobilitet4.Size = New System.Drawing.SizeF(0.1972222!, 0.1965278!)
        Me.Mobilitet4.Text = Nothing
        '
        'Shape15
        '
        Me.Shape15.Location = CType(resources.GetObject("Shape15.Location"), System.Drawing.PointF)
        Me.Shape15.Name = "Shape15"
        Me.Shape15.Size = New System.Drawing.SizeF(2.3625!, 1.771528!)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.MultiLine = False
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(0.9840278!, 0.1972222!)
        Me.Label1.Text = "Undersøk. dato"
        '
        'Dato1
        '
        Me.Dato1.DistinctField = Nothing
        Me.Dato1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Dato1.Location = CType(resources.GetObject("Dato1.Location"), System.Drawing.PointF)
        Me.Dato1.Name = "Dato1"
        Me.Dato1.OutputFormat = Nothing
        Me.Dato1.Size = New System.Drawing.SizeF(0.6888889!, 0.1972222!)
        Me.Dato1.Text = Nothing
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.MultiLine = False
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.SizeF(0.8854167!, 0.1965278!)
        Me.Label2.Text = "Tenner"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.MultiLine = False
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.SizeF(0.8854167!, 0.1972222!)
        Me.Label3.Text = "Stillingsforand."
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
        Me.Label4.MultiLine = False
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.SizeF(0.8854167!, 0.1965278!)
        Me.Label4.Text = "Mobilitet"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label5.HyperLink = Nothing
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
        Me.Label5.MultiLine = False
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.SizeF(0.8854167!, 0.1972222!)
        Me.Label5.Text = "Perkusjonsøm."
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label6.HyperLink = Nothing
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
        Me.Label6.MultiLine = False
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.SizeF(0.8854167!, 0.1965278!)
        Me.Label6.Text = "Farge"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label7.HyperLink = Nothing
        Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.PointF)
        Me.Label7.MultiLine = False
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.SizeF(0.8854167!, 0.1972222!)
        Me.Label7.Text = "Sensibilitet"
        '
        'Tann1
        '
        Me.Tann1.CanGrow = False
        Me.Tann1.DistinctField = Nothing
        Me.Tann1.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tann1.Location = CType(resources.GetObject("Tann1.Location"), System.Drawing.PointF)
        Me.Tann1.Name = "Tann1"
        Me.Tann1.OutputFormat = Nothing
        Me.Tann1.Size = New System.Drawing.SizeF(0.1972222!, 0.1965278!)
        Me.Tann1.Text = Nothing
        '
        'Tann2
        '
        Me.Tann2.CanGrow = False
        Me.Tann2.DistinctField = Nothing
        Me.Tann2.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tann2.Location = CType(resources.GetObject("Tann2.Location"), System.Drawing.PointF)
        Me.Tann2.Name = "Tann2"
        Me.Tann2.OutputFormat = Nothing
        Me.Tann2.Size = New System.Drawing.SizeF(0.1965278!, 0.1965278!)
        Me.Tann2.Text = Nothing
        '
        'Tann3
        '
        Me.Tann3.CanGrow = False
        Me.Tann3.DistinctField = Nothing
        Me.Tann3.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tann3.Location = CType(resources.GetObject("Tann3.Location"), System.Drawing.PointF)
        Me.Tann3.Name = "Tann3"
        Me.Tann3.OutputFormat = Nothing
        Me.Tann3.Size = New System.Drawing.SizeF(0.1965278!, 0.1965278!)
        Me.Tann3.Text = Nothing
        '
        'Tann4
        '
        Me.Tann4.CanGrow = False
        Me.Tann4.DistinctField = Nothing
        Me.Tann4.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tann4.Location = CType(resources.GetObject("Tann4.Location"), System.Drawing.PointF)
        Me.Tann4.Name = "Tann4"
        Me.Tann4.OutputFormat = Nothing
        Me.Tann4.Size = New System.Drawing.SizeF(0.1972222!, 0.1965278!)
        Me.Tann4.Text = Nothing
        '
        'Tann5
        '
        Me.Tann5.CanGrow = False
        Me.Tann5.DistinctField = Nothing
        Me.Tann5.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tann5.Location = CType(resources.GetObject("Tann5.Location"), System.Drawing.PointF)
        Me.Tann5.Name = "Tann5"
        Me.Tann5.OutputFormat = Nothing
        Me.Tann5.Size = New System.Drawing.SizeF(0.1965278!, 0.1965278!)
        Me.Tann5.Text = Nothing
        '
        'Tann6
        '
        Me.Tann6.CanGrow = False
        Me.Tann6.DistinctField = Nothing
        Me.Tann6.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tann6.Location = CType(resources.GetObject("Tann6.Location"), System.Drawing.PointF)
        Me.Tann6.Name = "Tann6"
        Me.Tann6.OutputFormat = Nothing
        Me.Tann6.Size = New System.Drawing.SizeF(0.1972222!, 0.1965278!)
        Me.Tann6.Text = Nothing
        '
        'Stilling1
        '
        Me.Stilling1.CanGrow = False
        Me.Stilling1.DistinctField = Nothing
        Me.Stilling1.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Stilling1.Location = CType(resources.GetObject("Stilling1.Location"), System.Drawing.PointF)
        Me.Stilling1.Name = "Stilling1"
        Me.Stilling1.OutputFormat = Nothing
        Me.Stilling1.Size = New System.Drawing.SizeF(0.1972222!, 0.1972222!)
        Me.Stilling1.Text = Nothing
        '
        'Mobilitet1
        '
        Me.Mobilitet1.CanGrow = False
        Me.Mobilitet1.DistinctField = Nothing
        Me.Mobilitet1.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mobilitet1.Location = CType(resources.GetObject("Mobilitet1.Location"), System.Drawing.PointF)
        Me.Mobilitet1.Name = "Mobilitet1"
        Me.Mobilitet1.OutputFormat = Nothing
        Me.Mobilitet1.Size = New System.Drawing.SizeF(0.1972222!, 0.1965278!)
        Me.Mobilitet1.Text = Nothing
        '
        'Perkusjon1
        '
        Me.Perkusjon1.CanGrow = False
        Me.Perkusjon1.DistinctField = Nothing
        Me.Perkusjon1.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Perkusjon1.Location = CType(resources.GetObject("Perkusjon1.Location"), System.Drawing.PointF)
        Me.Perkusjon1.Name = "Perkusjon1"
        Me.Perkusjon1.OutputFormat = Nothing
        Me.Perkusjon1.Size = New System.Drawing.SizeF(0.1972222!, 0.1972222!)
        Me.Perkusjon1.Text = Nothing
        '
        'Farge1
        '
        Me.Farge1.CanGrow = False
        Me.Farge1.DistinctField = Nothing
        Me.Farge1.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Farge1.Location = CType(resources.GetObject("Farge1.Location"), System.Drawing.PointF)
        Me.Farge1.Name = "Farge1"
        Me.Farge1.OutputFormat = Nothing
        Me.Farge1.Size = New System.Drawing.SizeF(0.1972222!, 0.1965278!)
        Me.Farge1.Text = Nothing
        '
        'Sensibilitet1
        '
        Me.Sensibilitet1.CanGrow = False
        Me.Sensibilitet1.DistinctField = Nothing
        Me.Sensibilitet1.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sensibilitet1.Location = CType(resources.GetObject("Sensibilitet1.Location"), System.Drawing.PointF)
        Me.Sensibilitet1.Name = "Sensibilitet1"
        Me.Sensibilitet1.OutputFormat = Nothing
        Me.Sensibilitet1.Size = New System.Drawing.SizeF(0.1972222!, 0.1972222!)
        Me.Sensibilitet1.Text = Nothing
        '
        'Stilling2
        '
        Me.Stilling2.CanGrow = False
        Me.Stilling2.DistinctField = Nothing
        Me.Stilling2.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Stilling2.Location = CType(resources.GetObject("Stilling2.Location"), System.Drawing.PointF)
        Me.Stilling2.Name = "Stilling2"
        Me.Stilling2.OutputFormat = Nothing
        Me.Stilling2.Size = New System.Drawing.SizeF(0.1965278!, 0.1972222!)
        Me.Stilling2.Text = Nothing
        '
        'Mobilitet2
        '
        Me.Mobilitet2.CanGrow = False
        Me.Mobilitet2.DistinctField = Nothing
        Me.Mobilitet2.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mobilitet2.Location = CType(resources.GetObject("Mobilitet2.Location"), System.Drawing.PointF)
        Me.Mobilitet2.Name = "Mobilitet2"
        Me.Mobilitet2.OutputFormat = Nothing
        Me.Mobilitet2.Size = New System.Drawing.SizeF(0.1965278!, 0.1965278!)
        Me.Mobilitet2.Text = Nothing
        '
        'Perkusjon2
        '
        Me.Perkusjon2.CanGrow = False
        Me.Perkusjon2.DistinctField = Nothing
        Me.Perkusjon2.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Perkusjon2.Location = CType(resources.GetObject("Perkusjon2.Location"), System.Drawing.PointF)
        Me.Perkusjon2.Name = "Perkusjon2"
        Me.Perkusjon2.OutputFormat = Nothing
        Me.Perkusjon2.Size = New System.Drawing.SizeF(0.1965278!, 0.1972222!)
        Me.Perkusjon2.Text = Nothing
        '
        'Farge2
        '
        Me.Farge2.CanGrow = False
        Me.Farge2.DistinctField = Nothing
        Me.Farge2.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Farge2.Location = CType(resources.GetObject("Farge2.Location"), System.Drawing.PointF)
        Me.Farge2.Name = "Farge2"
        Me.Farge2.OutputFormat = Nothing
        Me.Farge2.Size = New System.Drawing.SizeF(0.1965278!, 0.1965278!)
        Me.Farge2.Text = Nothing
        '
        'Sensibilitet2
        '
        Me.Sensibilitet2.CanGrow = False
        Me.Sensibilitet2.DistinctField = Nothing
        Me.Sensibilitet2.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sensibilitet2.Location = CType(resources.GetObject("Sensibilitet2.Location"), System.Drawing.PointF)
        Me.Sensibilitet2.Name = "Sensibilitet2"
        Me.Sensibilitet2.OutputFormat = Nothing
        Me.Sensibilitet2.Size = New System.Drawing.SizeF(0.1965278!, 0.1972222!)
        Me.Sensibilitet2.Text = Nothing
        '
        'Stilling3
        '
        Me.Stilling3.CanGrow = False
        Me.Stilling3.DistinctField = Nothing
        Me.Stilling3.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Stilling3.Location = CType(resources.GetObject("Stilling3.Location"), System.Drawing.PointF)
        Me.Stilling3.Name = "Stilling3"
        Me.Stilling3.OutputFormat = Nothing
        Me.Stilling3.Size = New System.Drawing.SizeF(0.1965278!, 0.1972222!)
        Me.Stilling3.Text = Nothing
        '
        'Mobilitet3
        '
        Me.Mobilitet3.CanGrow = False
        Me.Mobilitet3.DistinctField = Nothing
        Me.Mobilitet3.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mobilitet3.Location = CType(resources.GetObject("Mobilitet3.Location"), System.Drawing.PointF)
        Me.Mobilitet3.Name = "Mobilitet3"
        Me.Mobilitet3.OutputFormat = Nothing
        Me.Mobilitet3.Size = New System.Drawing.SizeF(0.1965278!, 0.1965278!)
        Me.Mobilitet3.Text = Nothing
        '
        'Perkusjon3
        '
        Me.Perkusjon3.CanGrow = False
        Me.Perkusjon3.DistinctField = Nothing
        Me.Perkusjon3.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Perkusjon3.Location = CType(resources.GetObject("Perkusjon3.Location"), System.Drawing.PointF)
        Me.Perkusjon3.Name = "Perkusjon3"
        Me.Perkusjon3.OutputFormat = Nothing
        Me.Perkusjon3.Size = New System.Drawing.SizeF(0.1965278!, 0.1972222!)
        Me.Perkusjon3.Text = Nothing
        '
        'Farge3
        '
        Me.Farge3.CanGrow = False
        Me.Farge3.DistinctField = Nothing
        Me.Farge3.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Farge3.Location = CType(resources.GetObject("Farge3.Location"), System.Drawing.PointF)
        Me.Farge3.Name = "Farge3"
        Me.Farge3.OutputFormat = Nothing
        Me.Farge3.Size = New System.Drawing.SizeF(0.1965278!, 0.1965278!)
        Me.Farge3.Text = Nothing
        '
        'Sensibilitet3
        '
        Me.Sensibilitet3.CanGrow = False
        Me.Sensibilitet3.DistinctField = Nothing
        Me.Sensibilitet3.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sensibilitet3.Location = CType(resources.GetObject("Sensibilitet3.Location"), System.Drawing.PointF)
        Me.Sensibilitet3.Name = "Sensibilitet3"
        Me.Sensibilitet3.OutputFormat = Nothing
        Me.Sensibilitet3.Size = New System.Drawing.SizeF(0.1965278!, 0.1972222!)
        Me.Sensibilitet3.Text = Nothing
        '
        'Stilling4
        '
        Me.Stilling4.CanGrow = False
        Me.Stilling4.DistinctField = Nothing
        Me.Stilling4.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Stilling4.Location = CType(resources.GetObject("Stilling4.Location"), System.Drawing.PointF)
        Me.Stilling4.Name = "Stilling4"
        Me.Stilling4.OutputFormat = Nothing
        Me.Stilling4.Size = New System.Drawing.SizeF(0.1972222!, 0.1972222!)
        Me.Stilling4.Text = Nothing
        '
        'Perkusjon4
        '
        Me.Perkusjon4.CanGrow = False
        Me.Perkusjon4.DistinctField = Nothing
        Me.Perkusjon4.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Perkusjon4.Location = CType(resources.GetObject("Perkusjon4.Location"), System.Drawing.PointF)
        Me.Perkusjon4.Name = "Perkusjon4"
        Me.Perkusjon4.OutputFormat = Nothing
        Me.Perkusjon4.Size = New System.Drawing.SizeF(0.1972222!, 0.1972222!)
        Me.Perkusjon4.Text = Nothing
        '
        'Farge4
        '
        Me.Farge4.CanGrow = False
        Me.Farge4.DistinctField = Nothing
        Me.Farge4.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Farge4.Location = CType(resources.GetObject("Farge4.Location"), System.Drawing.PointF)
        Me.Farge4.Name = "Farge4"
        Me.Farge4.OutputFormat = Nothing
        Me.Farge4.Size = New System.Drawing.SizeF(0.1972222!, 0.1965278!)
        Me.Farge4.Text = Nothing
        '
        'Sensibilitet4
        '
        Me.Sensibilitet4.CanGrow = False
        Me.Sensibilitet4.DistinctField = Nothing
        Me.Sensibilitet4.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sensibilitet4.Location = CType(resources.GetObject("Sensibilitet4.Location"), System.Drawing.PointF)
        Me.Sensibilitet4.Name = "Sensibilitet4"
        Me.Sensibilitet4.OutputFormat = Nothing
        Me.Sensibilitet4.Size = New System.Drawing.SizeF(0.1972222!, 0.1972222!)
        Me.Sensibilitet4.Text = Nothing
        '
        'Stilling5
        '
        Me.Stilling5.CanGrow = False
        Me.Stilling5.DistinctField = Nothing
        Me.Stilling5.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Stilling5.Location = CType(resources.GetObject("Stilling5.Location"), System.Drawing.PointF)
        Me.Stilling5.Name = "Stilling5"
        Me.Stilling5.OutputFormat = Nothing
        Me.Stilling5.Size = New System.Drawing.SizeF(0.1965278!, 0.1972222!)
        Me.Stilling5.Text = Nothing
        '
        'Mobilitet5
        '
        Me.Mobilitet5.CanGrow = False
        Me.Mobilitet5.DistinctField = Nothing
        Me.Mobilitet5.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mobilitet5.Location = CType(resources.GetObject("Mobilitet5.Location"), System.Drawing.PointF)
        Me.Mobilitet5.Name = "Mobilitet5"
        Me.Mobilitet5.OutputFormat = Nothing
        Me.Mobilitet5.Size = New System.Drawing.SizeF(0.1965278!, 0.1965278!)
        Me.Mobilitet5.Text = Nothing
        '
        'Perkusjon5
        '
        Me.Perkusjon5.CanGrow = False
        Me.Perkusjon5.DistinctField = Nothing
        Me.Perkusjon5.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Perkusjon5.Location = CType(resources.GetObject("Perkusjon5.Location"), System.Drawing.PointF)
        Me.Perkusjon5.Name = "Perkusjon5"
        Me.Perkusjon5.OutputFormat = Nothing
        Me.Perkusjon5.Size = New System.Drawing.SizeF(0.1965278!, 0.1972222!)
        Me.Perkusjon5.Text = Nothing
        '
        'Farge5
        '
        Me.Farge5.CanGrow = False
        Me.Farge5.DistinctField = Nothing
        Me.Farge5.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Farge5.Location = CType(resources.GetObject("Farge5.Location"), System.Drawing.PointF)
        Me.Farge5.Name = "Farge5"
        Me.Farge5.OutputFormat = Nothing
        Me.Farge5.Size = New System.Drawing.SizeF(0.1965278!, 0.1965278!)
        Me.Farge5.Text = Nothing
        '
        'Sensibilitet5
        '
        Me.Sensibilitet5.CanGrow = False
        Me.Sensibilitet5.DistinctField = Nothing
        Me.Sensibilitet5.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sensibilitet5.Location = CType(resources.GetObject("Sensibilitet5.Location"), System.Drawing.PointF)
        Me.Sensibilitet5.Name = "Sensibilitet5"
        Me.Sensibilitet5.OutputFormat = Nothing
        Me.Sensibilitet5.Size = New System.Drawing.SizeF(0.1965278!, 0.1972222!)
        Me.Sensibilitet5.Text = Nothing
        '
        'Stilling6
        '
        Me.Stilling6.CanGrow = False
        Me.Stilling6.DistinctField = Nothing
        Me.Stilling6.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Stilling6.Location = CType(resources.GetObject("Stilling6.Location"), System.Drawing.PointF)
        Me.Stilling6.Name = "Stilling6"
        Me.Stilling6.OutputFormat = Nothing
        Me.Stilling6.Size = New System.Drawing.SizeF(0.1972222!, 0.1972222!)
        Me.Stilling6.Text = Nothing
        '
        'Mobilitet6
        '
        Me.Mobilitet6.CanGrow = False
        Me.Mobilitet6.DistinctField = Nothing
        Me.Mobilitet6.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mobilitet6.Location = CType(resources.GetObject("Mobilitet6.Location"), System.Drawing.PointF)
        Me.Mobilitet6.Name = "Mobilitet6"
        Me.Mobilitet6.OutputFormat = Nothing
        Me.Mobilitet6.Size = New System.Drawing.SizeF(0.1972222!, 0.1965278!)
        Me.Mobilitet6.Text = Nothing
        '
        'Perkusjon6
        '
        Me.Perkusjon6.CanGrow = False
        Me.Perkusjon6.DistinctField = Nothing
        Me.Perkusjon6.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Perkusjon6.Location = CType(resources.GetObject("Perkusjon6.Location"), System.Drawing.PointF)
        Me.Perkusjon6.Name = "Perkusjon6"
        Me.Perkusjon6.OutputFormat = Nothing
        Me.Perkusjon6.Size = New System.Drawing.SizeF(0.1972222!, 0.1972222!)
        Me.Perkusjon6.Text = Nothing
        '
        'Farge6
        '
        Me.Farge6.CanGrow = False
        Me.Farge6.DistinctField = Nothing
        Me.Farge6.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Farge6.Location = CType(resources.GetObject("Farge6.Location"), System.Drawing.PointF)
        Me.Farge6.Name = "Farge6"
        Me.Farge6.OutputFormat = Nothing
        Me.Farge6.Size = New System.Drawing.SizeF(0.1972222!, 0.1965278!)
        Me.Farge6.Text = Nothing
        '
        'Sensibilitet6
        '
        Me.Sensibilitet6.CanGrow = False
        Me.Sensibilitet6.DistinctField = Nothing
        Me.Sensibilitet6.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sensibilitet6.Location = CType(resources.GetObject("Sensibilitet6.Location"), System.Drawing.PointF)
        Me.Sensibilitet6.Name = "Sensibilitet6"
        Me.Sensibilitet6.OutputFormat = Nothing
        Me.Sensibilitet6.Size = New System.Drawing.SizeF(0.1972222!, 0.1972222!)
        Me.Sensibilitet6.Text = Nothing
        '
        'Shape13
        '
        Me.Shape13.Location = CType(resources.GetObject("Shape13.Location"), System.Drawing.PointF)
        Me.Shape13.Name = "Shape13"
        Me.Shape13.Size = New System.Drawing.SizeF(2.460417!, 1.771528!)
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.HyperLink = Nothing
        Me.Label33.Location = CType(resources.GetObject("Label33.Location"), System.Drawing.PointF)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.SizeF(1.377778!, 0.1972222!)
        Me.Label33.Text = "Prognose"
        '
        'P_Tann1
        '
        Me.P_Tann1.DistinctField = Nothing
        Me.P_Tann1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_Tann1.Location = CType(resources.GetObject("P_Tann1.Location"), System.Drawing.PointF)
        Me.P_Tann1.Name = "P_Tann1"
        Me.P_Tann1.OutputFormat = Nothing
        Me.P_Tann1.Size = New System.Drawing.SizeF(0.1972222!, 0.1965278!)
        Me.P_Tann1.Text = Nothing
        '
        'P_Tann2
        '
        Me.P_Tann2.DistinctField = Nothing
        Me.P_Tann2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_Tann2.Location = CType(resources.GetObject("P_Tann2.Location"), System.Drawing.PointF)
        Me.P_Tann2.Name = "P_Tann2"
        Me.P_Tann2.OutputFormat = Nothing
        Me.P_Tann2.Size = New System.Drawing.SizeF(0.1972222!, 0.1972222!)
        Me.P_Tann2.Text = Nothing
        '
        'P_Tann3
        '
        Me.P_Tann3.DistinctField = Nothing
        Me.P_Tann3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_Tann3.Location = CType(resources.GetObject("P_Tann3.Location"), System.Drawing.PointF)
        Me.P_Tann3.Name = "P_Tann3"
        Me.P_Tann3.OutputFormat = Nothing
        Me.P_Tann3.Size = New System.Drawing.SizeF(0.1972222!, 0.1965278!)
        Me.P_Tann3.Text = Nothing
        '
        'P_Tann4
        '
        Me.P_Tann4.DistinctField = Nothing
        Me.P_Tann4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_Tann4.Location = CType(resources.GetObject("P_Tann4.Location"), System.Drawing.PointF)
        Me.P_Tann4.Name = "P_Tann4"
        Me.P_Tann4.OutputFormat = Nothing
        Me.P_Tann4.Size = New System.Drawing.SizeF(0.1972222!, 0.1972222!)
        Me.P_Tann4.Text = Nothing
        '
        'P_Tann5
        '
        Me.P_Tann5.DistinctField = Nothing
        Me.P_Tann5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_Tann5.Location = CType(resources.GetObject("P_Tann5.Location"), System.Drawing.PointF)
        Me.P_Tann5.Name = "P_Tann5"
        Me.P_Tann5.OutputFormat = Nothing
        Me.P_Tann5.Size = New System.Drawing.SizeF(0.1972222!, 0.1965278!)
        Me.P_Tann5.Text = Nothing
        '
        'P_Tann6
        '
        Me.P_Tann6.DistinctField = Nothing
        Me.P_Tann6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_Tann6.Location = CType(resources.GetObject("P_Tann6.Location"), System.Drawing.PointF)
        Me.P_Tann6.Name = "P_Tann6"
        Me.P_Tann6.OutputFormat = Nothing
        Me.P_Tann6.Size = New System.Drawing.SizeF(0.1972222!, 0.1972222!)
        Me.P_Tann6.Text = Nothing
        '
        'P_Pulpa1
        '
        Me.P_Pulpa1.CanGrow = False
        Me.P_Pulpa1.DistinctField = Nothing
        Me.P_Pulpa1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_Pulpa1.Location = CType(resources.GetObject("P_Pulpa1.Location"), System.Drawing.PointF)
        Me.P_Pulpa1.Name = "P_Pulpa1"
        Me.P_Pulpa1.OutputFormat = Nothing
        Me.P_Pulpa1.Size = New System.Drawing.SizeF(0.8861111!, 0.1965278!)
        Me.P_Pulpa1.Text = Nothing
        '
        'P_Pulpa2
        '
        Me.P_Pulpa2.CanGrow = False
        Me.P_Pulpa2.DistinctField = Nothing
        Me.P_Pulpa2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_Pulpa2.Location = CType(resources.GetObject("P_Pulpa2.Location"), System.Drawing.PointF)
        Me.P_Pulpa2.Name = "P_Pulpa2"
        Me.P_Pulpa2.OutputFormat = Nothing
        Me.P_Pulpa2.Size = New System.Drawing.SizeF(0.8861111!, 0.1972222!)
        Me.P_Pulpa2.Text = Nothing
        '
        'P_Pulpa3
        '
        Me.P_Pulpa3.CanGrow = False
        Me.P_Pulpa3.DistinctField = Nothing
        Me.P_Pulpa3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_Pulpa3.Location = CType(resources.GetObject("P_Pulpa3.Location"), System.Drawing.PointF)
        Me.P_Pulpa3.Name = "P_Pulpa3"
        Me.P_Pulpa3.OutputFormat = Nothing
        Me.P_Pulpa3.Size = New System.Drawing.SizeF(0.8861111!, 0.1965278!)
        Me.P_Pulpa3.Text = Nothing
        '
        'P_Pulpa4
        '
        Me.P_Pulpa4.CanGrow = False
        Me.P_Pulpa4.DistinctField = Nothing
        Me.P_Pulpa4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_Pulpa4.Location = CType(resources.GetObject("P_Pulpa4.Location"), System.Drawing.PointF)
        Me.P_Pulpa4.Name = "P_Pulpa4"
        Me.P_Pulpa4.OutputFormat = Nothing
        Me.P_Pulpa4.Size = New System.Drawing.SizeF(0.8861111!, 0.1972222!)
        Me.P_Pulpa4.Text = Nothing
        '
        'P_Pulpa5
        '
        Me.P_Pulpa5.CanGrow = False
        Me.P_Pulpa5.DistinctField = Nothing
        Me.P_Pulpa5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_Pulpa5.Location = CType(resources.GetObject("P_Pulpa5.Location"), System.Drawing.PointF)
        Me.P_Pulpa5.Name = "P_Pulpa5"
        Me.P_Pulpa5.OutputFormat = Nothing
        Me.P_Pulpa5.Size = New System.Drawing.SizeF(0.8861111!, 0.1965278!)
        Me.P_Pulpa5.Text = Nothing
        '
        'P_Pulpa6
        '
        Me.P_Pulpa6.CanGrow = False
        Me.P_Pulpa6.DistinctField = Nothing
        Me.P_Pulpa6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_Pulpa6.Location = CType(resources.GetObject("P_Pulpa6.Location"), System.Drawing.PointF)
        Me.P_Pulpa6.Name = "P_Pulpa6"
        Me.P_Pulpa6.OutputFormat = Nothing
        Me.P_Pulpa6.Size = New System.Drawing.SizeF(0.8861111!, 0.1972222!)
        Me.P_Pulpa6.Text = Nothing
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label34.HyperLink = Nothing
        Me.Label34.Location = CType(resources.GetObject("Label34.Location"), System.Drawing.PointF)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.SizeF(0.6895834!, 0.1965278!)
        Me.Label34.Text = "Pulpa"
        '
        'P_PulpaTann1
        '
        Me.P_PulpaTann1.CanGrow = False
        Me.P_PulpaTann1.DistinctField = Nothing
        Me.P_PulpaTann1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_PulpaTann1.Location = CType(resources.GetObject("P_PulpaTann1.Location"), System.Drawing.PointF)
        Me.P_PulpaTann1.Name = "P_PulpaTann1"
        Me.P_PulpaTann1.OutputFormat = Nothing
        Me.P_PulpaTann1.Size = New System.Drawing.SizeF(0.8861111!, 0.1965278!)
        Me.P_PulpaTann1.Text = Nothing
        '
        'P_PulpaTann2
        '
        Me.P_PulpaTann2.CanGrow = False
        Me.P_PulpaTann2.DistinctField = Nothing
        Me.P_PulpaTann2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_PulpaTann2.Location = CType(resources.GetObject("P_PulpaTann2.Location"), System.Drawing.PointF)
        Me.P_PulpaTann2.Name = "P_PulpaTann2"
        Me.P_PulpaTann2.OutputFormat = Nothing
        Me.P_PulpaTann2.Size = New System.Drawing.SizeF(0.8861111!, 0.1972222!)
        Me.P_PulpaTann2.Text = Nothing
        '
        'P_PulpaTann3
        '
        Me.P_PulpaTann3.CanGrow = False
        Me.P_PulpaTann3.DistinctField = Nothing
        Me.P_PulpaTann3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_PulpaTann3.Location = CType(resources.GetObject("P_PulpaTann3.Location"), System.Drawing.PointF)
        Me.P_PulpaTann3.Name = "P_PulpaTann3"
        Me.P_PulpaTann3.OutputFormat = Nothing
        Me.P_PulpaTann3.Size = New System.Drawing.SizeF(0.8861111!, 0.1965278!)
        Me.P_PulpaTann3.Text = Nothing
        '
        'P_PulpaTann4
        '
        Me.P_PulpaTann4.CanGrow = False
        Me.P_PulpaTann4.DistinctField = Nothing
        Me.P_PulpaTann4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_PulpaTann4.Location = CType(resources.GetObject("P_PulpaTann4.Location"), System.Drawing.PointF)
        Me.P_PulpaTann4.Name = "P_PulpaTann4"
        Me.P_PulpaTann4.OutputFormat = Nothing
        Me.P_PulpaTann4.Size = New System.Drawing.SizeF(0.8861111!, 0.1972222!)
        Me.P_PulpaTann4.Text = Nothing
        '
        'P_PulpaTann5
        '
        Me.P_PulpaTann5.CanGrow = False
        Me.P_PulpaTann5.DistinctField = Nothing
        Me.P_PulpaTann5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_PulpaTann5.Location = CType(resources.GetObject("P_PulpaTann5.Location"), System.Drawing.PointF)
        Me.P_PulpaTann5.Name = "P_PulpaTann5"
        Me.P_PulpaTann5.OutputFormat = Nothing
        Me.P_PulpaTann5.Size = New System.Drawing.SizeF(0.8861111!, 0.1965278!)
        Me.P_PulpaTann5.Text = Nothing
        '
        'P_PulpaTann6
        '
        Me.P_PulpaTann6.CanGrow = False
        Me.P_PulpaTann6.DistinctField = Nothing
        Me.P_PulpaTann6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.P_PulpaTann6.Location = CType(resources.GetObject("P_PulpaTann6.Location"), System.Drawing.PointF)
        Me.P_PulpaTann6.Name = "P_PulpaTann6"
        Me.P_PulpaTann6.OutputFormat = Nothing
        Me.P_PulpaTann6.Size = New System.Drawing.SizeF(0.8861111!, 0.1972222!)
        Me.P_PulpaTann6.Text = Nothing
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label35.HyperLink = Nothing
        Me.Label35.Location = CType(resources.GetObject("Label35.Location"), System.Drawing.PointF)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.SizeF(0.6895834!, 0.1965278!)
        Me.Label35.Text = "Tann"
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.SizeF(2.63!, 0.5!)
        Me.lblHeader.Text = "Traume Diagnose/US"
        '
        'lblForfall
        '
        Me.lblForfall.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForfall.HyperLink = Nothing
        Me.lblForfall.Location = CType(resources.GetObject("lblForfall.Location"), System.Drawing.PointF)
        Me.lblForfall.Name = "lblForfall"
        Me.lblForfall.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
        Me.lblForfall.Text = "Dato:"
        '
        'lblPasientnr
        '
        Me.lblPasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasientnr.HyperLink = Nothing
        Me.lblPasientnr.Location = CType(resources.GetObject("lblPasientnr.Location"), System.Drawing.PointF)
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Size = New System.Drawing.SizeF(1.177083!, 0.1875!)
        Me.lblPasientnr.Text = "Pasientnr.:"
        '
        'PNavn
        '
        Me.PNavn.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PNavn.HyperLink = Nothing
        Me.PNavn.Location = CType(resources.GetObject("PNavn.Location"), System.Drawing.PointF)
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.PNavn.Text = Nothing
        '
        'PAdr1
        '
        Me.PAdr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAdr1.HyperLink = Nothing
        Me.PAdr1.Location = CType(resources.GetObject("PAdr1.Location"), System.Drawing.PointF)
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.PAdr1.Text = Nothing
        '
        'PAdr2
        '
        Me.PAdr2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAdr2.HyperLink = Nothing
        Me.PAdr2.Location = CType(resources.GetObject("PAdr2.Location"), System.Drawing.PointF)
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.PAdr2.Text = Nothing
        '
        'PPost
        '
        Me.PPost.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPost.HyperLink = Nothing
        Me.PPost.Location = CType(resources.GetObject("PPost.Location"), System.Drawing.PointF)
        Me.PPost.Name = "PPost"
        Me.PPost.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.PPost.Text = Nothing
        '
        'PSted
        '
        Me.PSted.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PSted.HyperLink = Nothing
        Me.PSted.Location = CType(resources.GetObject("PSted.Location"), System.Drawing.PointF)
        Me.PSted.Name = "PSted"
        Me.PSted.Size = New System.Drawing.SizeF(2.0!, 0.1875!)
        Me.PSted.Text = Nothing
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
        'C1
        '
        Me.C1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1.HyperLink = Nothing
        Me.C1.Location = CType(resources.GetObject("C1.Location"), System.Drawing.PointF)
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.SizeF(3.3125!, 0.1875!)
        Me.C1.Text = Nothing
        '
        'C2
        '
        Me.C2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C2.HyperLink = Nothing
        Me.C2.Location = CType(resources.GetObject("C2.Location"), System.Drawing.PointF)
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.SizeF(3.3125!, 0.1875!)
        Me.C2.Text = Nothing
        '
        'C3
        '
        Me.C3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C3.HyperLink = Nothing
        Me.C3.Location = CType(resources.GetObject("C3.Location"), System.Drawing.PointF)
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C3.Text = Nothing
        '
        'C4
        '
        Me.C4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C4.HyperLink = Nothing
        Me.C4.Location = CType(resources.GetObject("C4.Location"), System.Drawing.PointF)
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C4.Text = Nothing
        '
        'C5
        '
        Me.C5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C5.HyperLink = Nothing
        Me.C5.Location = CType(resources.GetObject("C5.Location"), System.Drawing.PointF)
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C5.Text = Nothing
        '
        'Dato
        '
        Me.Dato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dato.HyperLink = Nothing
        Me.Dato.Location = CType(resources.GetObject("Dato.Location"), System.Drawing.PointF)
        Me.Dato.Name = "Dato"
        Me.Dato.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Dato.Text = Nothing
        '
        'Pasientnr
        '
        Me.Pasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pasientnr.HyperLink = Nothing
        Me.Pasientnr.Location = CType(resources.GetObject("Pasientnr.Location"), System.Drawing.PointF)
        Me.Pasientnr.Name = "Pasientnr"
        Me.Pasientnr.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Pasientnr.Text = Nothing
        '
        'C6
        '
        Me.C6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C6.HyperLink = Nothing
        Me.C6.Location = CType(resources.GetObject("C6.Location"), System.Drawing.PointF)
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C6.Text = Nothing
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.HyperLink = Nothing
        Me.Label9.Location = CType(resources.GetObject("Label9.Location"), System.Drawing.PointF)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.SizeF(1.239583!, 0.1979167!)
        Me.Label9.Text = "Telefon:"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.HyperLink = Nothing
        Me.Label10.Location = CType(resources.GetObject("Label10.Location"), System.Drawing.PointF)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.SizeF(1.25!, 0.1875!)
        Me.Label10.Text = "Bostedskommune:"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.HyperLink = Nothing
        Me.Label11.Location = CType(resources.GetObject("Label11.Location"), System.Drawing.PointF)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.SizeF(1.21875!, 0.1979167!)
        Me.Label11.Text = "Fødselsdato:"
        '
        'Telefon
        '
        Me.Telefon.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Telefon.HyperLink = Nothing
        Me.Telefon.Location = CType(resources.GetObject("Telefon.Location"), System.Drawing.PointF)
        Me.Telefon.Name = "Telefon"
        Me.Telefon.Size = New System.Drawing.SizeF(1.375!, 0.1875!)
        Me.Telefon.Text = Nothing
        '
        'Kommune
        '
        Me.Kommune.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Kommune.HyperLink = Nothing
        Me.Kommune.Location = CType(resources.GetObject("Kommune.Location"), System.Drawing.PointF)
        Me.Kommune.Name = "Kommune"
        Me.Kommune.Size = New System.Drawing.SizeF(1.375!, 0.1875!)
        Me.Kommune.Text = Nothing
        '
        'FDato
        '
        Me.FDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FDato.HyperLink = Nothing
        Me.FDato.Location = CType(resources.GetObject("FDato.Location"), System.Drawing.PointF)
        Me.FDato.Name = "FDato"
        Me.FDato.Size = New System.Drawing.SizeF(1.375!, 0.1875!)
        Me.FDato.Text = Nothing
        '
        'S1
        '
        Me.S1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.S1.HyperLink = Nothing
        Me.S1.Location = CType(resources.GetObject("S1.Location"), System.Drawing.PointF)
        Me.S1.Name = "S1"
        Me.S1.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.S1.Text = Nothing
        '
        'S2
        '
        Me.S2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.S2.HyperLink = Nothing
        Me.S2.Location = CType(resources.GetObject("S2.Location"), System.Drawing.PointF)
        Me.S2.Name = "S2"
        Me.S2.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.S2.Text = Nothing
        '
        'S3
        '
        Me.S3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.S3.HyperLink = Nothing
        Me.S3.Location = CType(resources.GetObject("S3.Location"), System.Drawing.PointF)
        Me.S3.Name = "S3"
        Me.S3.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.S3.Text = Nothing
        '
        'S4
        '
        Me.S4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.S4.HyperLink = Nothing
        Me.S4.Location = CType(resources.GetObject("S4.Location"), System.Drawing.PointF)
        Me.S4.Name = "S4"
        Me.S4.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.S4.Text = Nothing
        '
        'Line1
        '
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.04930555!
        Me.Line1.X2 = 7.0375!
        Me.Line1.Y1 = 2.313195!
        Me.Line1.Y2 = 2.313195!
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label37, Me.wrkNavn, Me.Line3})
        Me.ReportFooter.Height = 0.96875!
        Me.ReportFooter.KeepTogether = True
        Me.ReportFooter.Name = "ReportFooter"
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.HyperLink = Nothing
        Me.Label37.Location = CType(resources.GetObject("Label37.Location"), System.Drawing.PointF)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.SizeF(1.377778!, 0.1965278!)
        Me.Label37.Text = "Med vennlig hilsen"
        '
        'wrkNavn
        '
        Me.wrkNavn.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wrkNavn.HyperLink = Nothing
        Me.wrkNavn.Location = CType(resources.GetObject("wrkNavn.Location"), System.Drawing.PointF)
        Me.wrkNavn.Name = "wrkNavn"
        Me.wrkNavn.Size = New System.Drawing.SizeF(2.952778!, 0.1972222!)
        Me.wrkNavn.Text = Nothing
        '
        'Line3
        '
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.09861111!
        Me.Line3.X2 = 3.051389!
        Me.Line3.Y1 = 0.6888889!
        Me.Line3.Y2 = 0.6888889!
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Sidenr, Me.Label36, Me.Line2})
        Me.PageFooter.Height = 0.5!
        Me.PageFooter.Name = "PageFooter"
        '
        'Sidenr
        '
        Me.Sidenr.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Sidenr.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sidenr.HyperLink = Nothing
        Me.Sidenr.Location = CType(resources.GetObject("Sidenr.Location"), System.Drawing.PointF)
        Me.Sidenr.Name = "Sidenr"
        Me.Sidenr.Size = New System.Drawing.SizeF(0.6888889!, 0.1472222!)
        Me.Sidenr.Text = "Side:"
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.HyperLink = Nothing
        Me.Label36.Location = CType(resources.GetObject("Label36.Location"), System.Drawing.PointF)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.SizeF(4.9375!, 0.1875!)
        Me.Label36.Text = "Opus Dental - Traume US"
        '
        'Line2
        '
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.04930555!
        Me.Line2.X2 = 7.0375!
        Me.Line2.Y1 = 0.04930555!
        Me.Line2.Y2 = 0.04930555!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.02083333!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.03125!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'rptTraumeD
        '
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.1875!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        CType(Me.lblHeadline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Mobilitet4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tann1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tann2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tann3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tann4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tann5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tann6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Stilling1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Mobilitet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Perkusjon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Farge1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sensibilitet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Stilling2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Mobilitet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Perkusjon2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Farge2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sensibilitet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Stilling3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Mobilitet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Perkusjon3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Farge3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sensibilitet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Stilling4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Perkusjon4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Farge4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sensibilitet4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Stilling5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Mobilitet5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Perkusjon5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Farge5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sensibilitet5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Stilling6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Mobilitet6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Perkusjon6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Farge6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sensibilitet6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_Tann1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_Tann2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_Tann3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_Tann4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_Tann5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_Tann6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_Pulpa1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_Pulpa2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_Pulpa3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_Pulpa4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_Pulpa5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_Pulpa6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_PulpaTann1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_PulpaTann2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_PulpaTann3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_PulpaTann4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_PulpaTann5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_PulpaTann6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblForfall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PSted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Telefon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Kommune, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.S1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.S2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.S3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.S4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wrkNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

        ''' <summary>
        ''' Detail is declared WithEvents so that Detail_Format can handle its Format event. Detail
        ''' has ColumnCount 2, so the sections flow down one column and then the next. Each section
        ''' also has KeepTogether set.
        ''' </summary>
        Public WithEvents Detail As DataDynamics.ActiveReports.Detail
        Public WithEvents lblHeadline As DataDynamics.ActiveReports.Label
        Public WithEvents txtData As DataDynamics.ActiveReports.TextBox
        Public WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
        ''' <summary>
        ''' Mobilitet4 is declared here, beside ReportHeader, rather than in the row of
        ''' fourth-column boxes further down. It is still added to ReportHeader with the rest of
        ''' that grid.
        ''' </summary>
        Public WithEvents Mobilitet4 As DataDynamics.ActiveReports.TextBox
        ''' <summary>
        ''' The shapes, lines, PageHeader and the group sections are declared with plain Dim.
        ''' Callers cannot reach them, and only InitializeComponent sets them up.
        ''' </summary>
        Dim Shape15 As DataDynamics.ActiveReports.Shape
        Public WithEvents Label1 As DataDynamics.ActiveReports.Label
        Public WithEvents Dato1 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Label2 As DataDynamics.ActiveReports.Label
        Public WithEvents Label3 As DataDynamics.ActiveReports.Label
        Public WithEvents Label4 As DataDynamics.ActiveReports.Label
        Public WithEvents Label5 As DataDynamics.ActiveReports.Label
        Public WithEvents Label6 As DataDynamics.ActiveReports.Label
        Public WithEvents Label7 As DataDynamics.ActiveReports.Label
        ''' <summary>
        ''' The Tann, Stilling, Mobilitet, Perkusjon, Farge and Sensibilitet boxes are numbered 1 to
        ''' 6, one per column of the header grid. All are created with Text Nothing and CanGrow
        ''' False, so the caller fills them and long values do not stretch the grid.
        ''' </summary>
        Public WithEvents Tann1 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Tann2 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Tann3 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Tann4 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Tann5 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Tann6 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Stilling1 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Mobilitet1 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Perkusjon1 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Farge1 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Sensibilitet1 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Stilling2 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Mobilitet2 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Perkusjon2 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Farge2 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Sensibilitet2 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Stilling3 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Mobilitet3 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Perkusjon3 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Farge3 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Sensibilitet3 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Stilling4 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Perkusjon4 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Farge4 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Sensibilitet4 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Stilling5 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Mobilitet5 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Perkusjon5 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Farge5 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Sensibilitet5 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Stilling6 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Mobilitet6 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Perkusjon6 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Farge6 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Sensibilitet6 As DataDynamics.ActiveReports.TextBox
        Dim Shape13 As DataDynamics.ActiveReports.Shape
        Public WithEvents Label33 As DataDynamics.ActiveReports.Label
        ''' <summary>
        ''' The P_Tann boxes are the only boxes in the Prognose block created without CanGrow False.
        ''' The P_Pulpa and P_PulpaTann boxes keep a fixed height.
        ''' </summary>
        Public WithEvents P_Tann1 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_Tann2 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_Tann3 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_Tann4 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_Tann5 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_Tann6 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_Pulpa1 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_Pulpa2 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_Pulpa3 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_Pulpa4 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_Pulpa5 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_Pulpa6 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Label34 As DataDynamics.ActiveReports.Label
        Public WithEvents P_PulpaTann1 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_PulpaTann2 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_PulpaTann3 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_PulpaTann4 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_PulpaTann5 As DataDynamics.ActiveReports.TextBox
        Public WithEvents P_PulpaTann6 As DataDynamics.ActiveReports.TextBox
        Public WithEvents Label35 As DataDynamics.ActiveReports.Label
        Public WithEvents lblHeader As DataDynamics.ActiveReports.Label
        Public WithEvents lblForfall As DataDynamics.ActiveReports.Label
        Public WithEvents lblPasientnr As DataDynamics.ActiveReports.Label
        ''' <summary>
        ''' The patient labels and the C1 to C6 and S1 to S4 labels all start as Nothing, so any
        ''' label the caller leaves unset prints blank.
        ''' </summary>
        Public WithEvents PNavn As DataDynamics.ActiveReports.Label
        Public WithEvents PAdr1 As DataDynamics.ActiveReports.Label
        Public WithEvents PAdr2 As DataDynamics.ActiveReports.Label
        Public WithEvents PPost As DataDynamics.ActiveReports.Label
        Public WithEvents PSted As DataDynamics.ActiveReports.Label
        ''' <summary>
        ''' ReportStart fills Logo from WkrPrint.LogoType, and SizeMode Zoom scales that image into
        ''' the 0.75 by 0.9375 box.
        ''' </summary>
        Public WithEvents Logo As DataDynamics.ActiveReports.Picture
        Public WithEvents C1 As DataDynamics.ActiveReports.Label
        Public WithEvents C2 As DataDynamics.ActiveReports.Label
        Public WithEvents C3 As DataDynamics.ActiveReports.Label
        Public WithEvents C4 As DataDynamics.ActiveReports.Label
        Public WithEvents C5 As DataDynamics.ActiveReports.Label
        ''' <summary>
        ''' Dato is the date label beside lblForfall in the header. Dato1 is the separate
        ''' examination-date text box next to Label1.
        ''' </summary>
        Public WithEvents Dato As DataDynamics.ActiveReports.Label
        Public WithEvents Pasientnr As DataDynamics.ActiveReports.Label
        Public WithEvents C6 As DataDynamics.ActiveReports.Label
        Public WithEvents Label9 As DataDynamics.ActiveReports.Label
        Public WithEvents Label10 As DataDynamics.ActiveReports.Label
        Public WithEvents Label11 As DataDynamics.ActiveReports.Label
        Public WithEvents Telefon As DataDynamics.ActiveReports.Label
        Public WithEvents Kommune As DataDynamics.ActiveReports.Label
        Public WithEvents FDato As DataDynamics.ActiveReports.Label
        Public WithEvents S1 As DataDynamics.ActiveReports.Label
        Public WithEvents S2 As DataDynamics.ActiveReports.Label
        Public WithEvents S3 As DataDynamics.ActiveReports.Label
        Public WithEvents S4 As DataDynamics.ActiveReports.Label
        Dim Line1 As DataDynamics.ActiveReports.Line
        Public WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
        Public WithEvents Label37 As DataDynamics.ActiveReports.Label
        ''' <summary>
        ''' wrkNavn sits in ReportFooter. That section prints once, after the last detail section,
        ''' and KeepTogether stops the closing block from splitting across pages.
        ''' </summary>
        Public WithEvents wrkNavn As DataDynamics.ActiveReports.Label
        Dim Line3 As DataDynamics.ActiveReports.Line
        ''' <summary>
        ''' PageHeader has height 0, so it takes no space on any page.
        ''' </summary>
        Dim PageHeader As DataDynamics.ActiveReports.PageHeader
        Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
        Public WithEvents Sidenr As DataDynamics.ActiveReports.Label
        Public WithEvents Label36 As DataDynamics.ActiveReports.Label
        Dim Line2 As DataDynamics.ActiveReports.Line
        ''' <summary>
        ''' GroupHeader1 and GroupFooter1 hold no controls and only a tiny height. They add almost
        ''' nothing to the layout.
        ''' </summary>
        Dim GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
        Dim GroupFooter1 As DataDynamics.ActiveReports.GroupFooter

    ''' <summary>
    ''' Replaces the Norwegian design-time captions with resource strings. Because of On Error
    ''' Resume Next, a missing resource leaves that control's design-time text in place, and the
    ''' remaining labels are still translated.
    ''' </summary>
    Private Sub Translate()
        ' With this handler, a failing statement is skipped and the next one runs. A failed
        ' LoadResString therefore leaves only that control at its design-time caption.
        On Error Resume Next
        ' This caption is written again on every page by PageFooter_Format, with the page number
        ' added.
        Sidenr.Text = LoadResString(27) & ":"
        ' When LoadResString fails, the whole assignment is skipped, colon included. The label
        ' then keeps its design-time "Dato:".
        lblForfall.Text = LoadResString(9) & ":"
        ' The title and the grid headings take the resource text as it is. The field labels
        ' further down get a colon appended.
        lblHeader.Text = LoadResString(5793)
        lblPasientnr.Text = LoadResString(11) & ":"
        ' Label1 to Label7 head the rows of the header grid. The resource ids here follow no
        ' regular step, so each id has to be checked on its own when a label is changed.
        Label1.Text = LoadResString(5743)
        Label2.Text = LoadResString(5744)
        Label3.Text = LoadResString(5791)
        Label4.Text = LoadResString(5746)
        Label5.Text = LoadResString(5792)
        Label6.Text = LoadResString(5748)
        Label7.Text = LoadResString(5742)
        Label9.Text = LoadResString(5788) & ":"
        Label10.Text = LoadResString(5790) & ":"
        Label11.Text = LoadResString(16) & ":"
        Label33.Text = LoadResString(5768)
        Label34.Text = LoadResString(5770)
        Label35.Text = LoadResString(5769)
        ' The footer text line is replaced on every run. Its design-time text only prints when the
        ' resource fails to load.
        Label36.Text = LoadResString(5794)
        Label37.Text = LoadResString(5789)
    End Sub

    ''' <summary>
    ''' Runs once per report run, before any section is formatted.
    ''' </summary>
    Private Sub rptTraumeD_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Translate has its own error handler. This one covers the logo assignment below, so a
        ' failure there does not stop the run.
        On Error Resume Next


        ' Translate runs at every report start. Any caption a caller writes into these labels
        ' before running is therefore overwritten, unless the resource fails to load.
        Call Translate()
        ' Resetting here makes a rerun of the same instance start again at the first section.
        intCount = 1

        ' If this assignment fails, it is skipped and the picture keeps its design-time empty
        ' image.
        Logo.Image = WkrPrint.LogoType
    End Sub
    ''' <summary>
    ''' No On Error handler here, unlike the other handlers. A failing LoadResString in this method
    ''' is not swallowed.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The flag starts True only so that the While test lets the first pass in. Each pass then
        ' sets it again.
        Dim blnEmptySection As Boolean
        blnEmptySection = True

        ' The loop skips empty sections until it finds one with text or passes section 12. Each
        ' Format call therefore shows at most one section. If only strPresent and strNote have
        ' text, the first call shows section 2 and leaves intCount at 3. The second call skips 3
        ' to 11, shows section 12 and leaves intCount at 13.
        Do While intCount <= 12 And blnEmptySection
            ' The pass assumes its section has text. A case below sets the flag back to True when
            ' its string is empty, and that sends the loop on to the next number.
            blnEmptySection = False
            ' Both controls are cleared first, so a pass that finds nothing left leaves no text
            ' from the previous section.
            lblHeadline.Text = ""
            txtData.Text = ""
            ' The case numbers set the printed order of the sections. The heading resource ids do
            ' not follow that order, so reordering means moving whole cases.
            Select Case intCount
                ' Every case follows the same pattern. A non-empty string puts its heading and its
                ' text into the two detail controls, and an empty string only marks the pass as
                ' empty.
                Case 1
                    If strEarlier <> "" Then
                        lblHeadline.Text = LoadResString(5751)
                        txtData.Text = strEarlier
                    Else
                        blnEmptySection = True
                    End If

                Case 2
                    If strPresent <> "" Then
                        lblHeadline.Text = LoadResString(5754)
                        txtData.Text = strPresent
                    Else
                        blnEmptySection = True
                    End If

                Case 3
                    If strFirstAid <> "" Then
                        lblHeadline.Text = LoadResString(5758)
                        txtData.Text = strFirstAid
                    Else
                        blnEmptySection = True
                    End If

                Case 4
                    If strExartikulation <> "" Then
                        lblHeadline.Text = LoadResString(5759)
                        txtData.Text = strExartikulation
                    Else
                        blnEmptySection = True
                    End If

                ' Cases 5 and 6 are printed in this order even though their heading ids run the
                ' other way. As the existing note says, order comes from the case numbers alone.
                Case 5
                    If strDiagnosis <> "" Then
                        lblHeadline.Text = LoadResString(5762)
                        txtData.Text = strDiagnosis
                    Else
                        blnEmptySection = True
                    End If

                Case 6
                    If strCondition <> "" Then
                        lblHeadline.Text = LoadResString(5750)
                        txtData.Text = strCondition
                    Else
                        blnEmptySection = True
                    End If

                Case 7
                    If strDamages <> "" Then
                        lblHeadline.Text = LoadResString(5763)
                        txtData.Text = strDamages
                    Else
                        blnEmptySection = True
                    End If

                Case 8
                    If strBiteDiff <> "" Then
                        lblHeadline.Text = LoadResString(5764)
                        txtData.Text = strBiteDiff
                    Else
                        blnEmptySection = True
                    End If

                Case 9
                    If strSpecialInfo <> "" Then
                        lblHeadline.Text = LoadResString(5766)
                        txtData.Text = strSpecialInfo
                    Else
                        blnEmptySection = True
                    End If

                Case 10
                    If strTherapyPlan <> "" Then
                        lblHeadline.Text = LoadResString(5767)
                        txtData.Text = strTherapyPlan
                    Else
                        blnEmptySection = True
                    End If

                Case 11
                    If strXray <> "" Then
                        lblHeadline.Text = LoadResString(5749)
                        txtData.Text = strXray
                    Else
                        blnEmptySection = True
                    End If

                ' Case 12 is the last section. After it, intCount becomes 13, and the While test
                ' then stops the loop on this call and on every later call.
                Case 12
                    If strNote <> "" Then
                        lblHeadline.Text = LoadResString(5757)
                        txtData.Text = strNote
                    Else
                        blnEmptySection = True
                    End If
            End Select
            ' intCount is increased before the empty check, so the next call never repeats the
            ' section just shown.
            intCount = intCount + 1
            ' If the flag is still True here, the loop goes round again with the next intCount. If
            ' it is False, the loop ends after this pass because the While test fails.
            If Not blnEmptySection Then
                ' LayoutAction is changed only when a section was filled. When every remaining
                ' section is empty, it is left untouched.
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            End If
        Loop

    End Sub

    ''' <summary>
    ''' The handler runs once for each page footer. It depends on the report's running PageNumber,
    ''' not on any field of this class.
    ''' </summary>
    Private Sub PageFooter_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        ' If LoadResString fails, the assignment is skipped. The footer then shows whatever Sidenr
        ' last held: the text from Translate, or the design-time "Side:".
        On Error Resume Next

        ' The footer label is rebuilt on each page, so it shows the current PageNumber, for
        ' example "Side: 2" on the second page when the resource text is "Side".
        sidenr.Text = LoadResString(27) & ": " & PageNumber

    End Sub
End Class
