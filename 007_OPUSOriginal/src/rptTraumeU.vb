Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

''' <summary>
''' Trauma follow-up report. It reads its detail data directly from the open frm_TraumeU instance
''' instead of from a data source, printing one block per examination date.
''' </summary>
Public Class rptTraumeU
	Inherits DataDynamics.ActiveReports.ActiveReport

	''' <summary>
	''' Index of the first tooth control in the current block. It is always a multiple of 6 and is
	''' reset to 0 at report start and at the page switch.
	''' </summary>
	Dim i As Integer
	''' <summary>
	''' j is the counter of the For loops in Detail_Format and is reset to 0 together with i in
	''' ReportStart and at the page switch. Every statement inside those loops indexes the form
	''' arrays by i, never by j, so the six passes over one block all write the same values.
	''' </summary>
	Dim j As Integer
	Dim k As Integer
	''' <summary>
	''' Form page (SideScroll value) shown when the report started, restored in ReportEnd.
	''' </summary>
	Dim SisteSide As Integer

  ''' <summary>
  ''' Only the designer layout is built here. The block counter i, the loop counter j and the saved
  ''' form page SisteSide get their starting values in ReportStart. A report instance therefore only
  ''' has its reading position set once ActiveReports raises ReportStart.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
  End Sub

	'ActiveReports Designer bruker denne prosedyren for å gjengi
	'rapporten din. Ikke endre den vha. koderedigereren.
	Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptTraumeU))
    Me.Detail = New DataDynamics.ActiveReports.Detail
    Me.Label1 = New DataDynamics.ActiveReports.Label
    Me.Dato1 = New DataDynamics.ActiveReports.TextBox
    Me.Label2 = New DataDynamics.ActiveReports.Label
    Me.Label3 = New DataDynamics.ActiveReports.Label
    Me.Label4 = New DataDynamics.ActiveReports.Label
    Me.Label5 = New DataDynamics.ActiveReports.Label
    Me.Label6 = New DataDynamics.ActiveReports.Label
    Me.Label7 = New DataDynamics.ActiveReports.Label
    Me.Label8 = New DataDynamics.ActiveReports.Label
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
    Me.Mobilitet4 = New DataDynamics.ActiveReports.TextBox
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
    Me.Rontgen1 = New DataDynamics.ActiveReports.TextBox
    Me.Shape2 = New DataDynamics.ActiveReports.Shape
    Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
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
    Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
    Me.Sidenr = New DataDynamics.ActiveReports.Label
    Me.Label13 = New DataDynamics.ActiveReports.Label
    Me.Line2 = New DataDynamics.ActiveReports.Line
    Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
    Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
    Me.Shape1 = New DataDynamics.ActiveReports.Shape
    Me.Label12 = New DataDynamics.ActiveReports.Label
    Me.wrkNavn = New DataDynamics.ActiveReports.Label
    Me.Line3 = New DataDynamics.ActiveReports.Line
    Me.chkYrkesSkade = New DataDynamics.ActiveReports.CheckBox
    Me.Label14 = New DataDynamics.ActiveReports.Label
    Me.fldFSelskap = New DataDynamics.ActiveReports.TextBox
    Me.Label15 = New DataDynamics.ActiveReports.Label
    Me.Label16 = New DataDynamics.ActiveReports.Label
    Me.fldTDato1 = New DataDynamics.ActiveReports.TextBox
    Me.fldTDato2 = New DataDynamics.ActiveReports.TextBox
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Dato1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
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
    CType(Me.Mobilitet4, System.ComponentModel.ISupportInitialize).BeginInit()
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
    CType(Me.Rontgen1, System.ComponentModel.ISupportInitialize).BeginInit()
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
    CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.wrkNavn, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkYrkesSkade, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.fldFSelskap, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.fldTDato1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.fldTDato2, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Detail
    '
    Me.Detail.CanShrink = True
    Me.Detail.ColumnCount = 3
    Me.Detail.ColumnDirection = DataDynamics.ActiveReports.ColumnDirection.AcrossDown
    Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.Dato1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Tann1, Me.Tann2, Me.Tann3, Me.Tann4, Me.Tann5, Me.Tann6, Me.Stilling1, Me.Mobilitet1, Me.Perkusjon1, Me.Farge1, Me.Sensibilitet1, Me.Stilling2, Me.Mobilitet2, Me.Perkusjon2, Me.Farge2, Me.Sensibilitet2, Me.Stilling3, Me.Mobilitet3, Me.Perkusjon3, Me.Farge3, Me.Sensibilitet3, Me.Stilling4, Me.Mobilitet4, Me.Perkusjon4, Me.Farge4, Me.Sensibilitet4, Me.Stilling5, Me.Mobilitet5, Me.Perkusjon5, Me.Farge5, Me.Sensibilitet5, Me.Stilling6, Me.Mobilitet6, Me.Perkusjon6, Me.Farge6, Me.Sensibilitet6, Me.Rontgen1, Me.Shape2})
    Me.Detail.Height = 2.3125!
    Me.Detail.Name = "Detail"
    '
    'Label1
    '
    Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label1.HyperLink = Nothing
    Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
    Me.Label1.MultiLine = False
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.SizeF(0.9347222!, 0.1472222!)
    Me.Label1.Text = "Undersøk. dato"
    '
    'Dato1
    '
    Me.Dato1.DistinctField = Nothing
    Me.Dato1.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Dato1.Location = CType(resources.GetObject("Dato1.Location"), System.Drawing.PointF)
    Me.Dato1.Name = "Dato1"
    Me.Dato1.OutputFormat = Nothing
    Me.Dato1.Size = New System.Drawing.SizeF(0.7381945!, 0.1472222!)
    Me.Dato1.Text = Nothing
    '
    'Label2
    '
    Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label2.HyperLink = Nothing
    Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
    Me.Label2.MultiLine = False
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.SizeF(0.8854167!, 0.1479167!)
    Me.Label2.Text = "Tenner"
    '
    'Label3
    '
    Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label3.HyperLink = Nothing
    Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
    Me.Label3.MultiLine = False
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.SizeF(0.8854167!, 0.1472222!)
    Me.Label3.Text = "Stillingsforand."
    '
    'Label4
    '
    Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label4.HyperLink = Nothing
    Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
    Me.Label4.MultiLine = False
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.SizeF(0.8854167!, 0.1479167!)
    Me.Label4.Text = "Mobilitet"
    '
    'Label5
    '
    Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label5.HyperLink = Nothing
    Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
    Me.Label5.MultiLine = False
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.SizeF(0.8854167!, 0.1472222!)
    Me.Label5.Text = "Perkusjonsøm."
    '
    'Label6
    '
    Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label6.HyperLink = Nothing
    Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
    Me.Label6.MultiLine = False
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.SizeF(0.8854167!, 0.1479167!)
    Me.Label6.Text = "Farge"
    '
    'Label7
    '
    Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label7.HyperLink = Nothing
    Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.PointF)
    Me.Label7.MultiLine = False
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.SizeF(0.8854167!, 0.1472222!)
    Me.Label7.Text = "Sensibilitet"
    '
    'Label8
    '
    Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label8.HyperLink = Nothing
    Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.PointF)
    Me.Label8.MultiLine = False
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.SizeF(0.8854167!, 0.1479167!)
    Me.Label8.Text = "Røntgenfunn"
    '
    'Tann1
    '
    Me.Tann1.CanGrow = False
    Me.Tann1.DistinctField = Nothing
    Me.Tann1.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Tann1.Location = CType(resources.GetObject("Tann1.Location"), System.Drawing.PointF)
    Me.Tann1.Name = "Tann1"
    Me.Tann1.OutputFormat = Nothing
    Me.Tann1.Size = New System.Drawing.SizeF(0.1972222!, 0.1479167!)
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
    Me.Tann2.Size = New System.Drawing.SizeF(0.1965278!, 0.1479167!)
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
    Me.Tann3.Size = New System.Drawing.SizeF(0.1972222!, 0.1479167!)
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
    Me.Tann4.Size = New System.Drawing.SizeF(0.1965278!, 0.1479167!)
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
    Me.Tann5.Size = New System.Drawing.SizeF(0.1972222!, 0.1479167!)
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
    Me.Tann6.Size = New System.Drawing.SizeF(0.1965278!, 0.1479167!)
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
    Me.Stilling1.Size = New System.Drawing.SizeF(0.1972222!, 0.1472222!)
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
    Me.Mobilitet1.Size = New System.Drawing.SizeF(0.1972222!, 0.1479167!)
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
    Me.Perkusjon1.Size = New System.Drawing.SizeF(0.1972222!, 0.1472222!)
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
    Me.Farge1.Size = New System.Drawing.SizeF(0.1972222!, 0.1479167!)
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
    Me.Sensibilitet1.Size = New System.Drawing.SizeF(0.1972222!, 0.1472222!)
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
    Me.Stilling2.Size = New System.Drawing.SizeF(0.1965278!, 0.1472222!)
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
    Me.Mobilitet2.Size = New System.Drawing.SizeF(0.1965278!, 0.1479167!)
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
    Me.Perkusjon2.Size = New System.Drawing.SizeF(0.1965278!, 0.1472222!)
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
    Me.Farge2.Size = New System.Drawing.SizeF(0.1965278!, 0.1479167!)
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
    Me.Sensibilitet2.Size = New System.Drawing.SizeF(0.1965278!, 0.1472222!)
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
    Me.Stilling3.Size = New System.Drawing.SizeF(0.1972222!, 0.1472222!)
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
    Me.Mobilitet3.Size = New System.Drawing.SizeF(0.1972222!, 0.1479167!)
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
    Me.Perkusjon3.Size = New System.Drawing.SizeF(0.1972222!, 0.1472222!)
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
    Me.Farge3.Size = New System.Drawing.SizeF(0.1972222!, 0.1479167!)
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
    Me.Sensibilitet3.Size = New System.Drawing.SizeF(0.1972222!, 0.1472222!)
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
    Me.Stilling4.Size = New System.Drawing.SizeF(0.1965278!, 0.1472222!)
    Me.Stilling4.Text = Nothing
    '
    'Mobilitet4
    '
    Me.Mobilitet4.CanGrow = False
    Me.Mobilitet4.DistinctField = Nothing
    Me.Mobilitet4.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Mobilitet4.Location = CType(resources.GetObject("Mobilitet4.Location"), System.Drawing.PointF)
    Me.Mobilitet4.Name = "Mobilitet4"
    Me.Mobilitet4.OutputFormat = Nothing
    Me.Mobilitet4.Size = New System.Drawing.SizeF(0.1965278!, 0.1479167!)
    Me.Mobilitet4.Text = Nothing
    '
    'Perkusjon4
    '
    Me.Perkusjon4.CanGrow = False
    Me.Perkusjon4.DistinctField = Nothing
    Me.Perkusjon4.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Perkusjon4.Location = CType(resources.GetObject("Perkusjon4.Location"), System.Drawing.PointF)
    Me.Perkusjon4.Name = "Perkusjon4"
    Me.Perkusjon4.OutputFormat = Nothing
    Me.Perkusjon4.Size = New System.Drawing.SizeF(0.1965278!, 0.1472222!)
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
    Me.Farge4.Size = New System.Drawing.SizeF(0.1965278!, 0.1479167!)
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
    Me.Sensibilitet4.Size = New System.Drawing.SizeF(0.1965278!, 0.1472222!)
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
    Me.Stilling5.Size = New System.Drawing.SizeF(0.1972222!, 0.1472222!)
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
    Me.Mobilitet5.Size = New System.Drawing.SizeF(0.1972222!, 0.1479167!)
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
    Me.Perkusjon5.Size = New System.Drawing.SizeF(0.1972222!, 0.1472222!)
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
    Me.Farge5.Size = New System.Drawing.SizeF(0.1972222!, 0.1479167!)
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
    Me.Sensibilitet5.Size = New System.Drawing.SizeF(0.1972222!, 0.1472222!)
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
    Me.Stilling6.Size = New System.Drawing.SizeF(0.1965278!, 0.1472222!)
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
    Me.Mobilitet6.Size = New System.Drawing.SizeF(0.1965278!, 0.1479167!)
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
    Me.Perkusjon6.Size = New System.Drawing.SizeF(0.1965278!, 0.1472222!)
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
    Me.Farge6.Size = New System.Drawing.SizeF(0.1965278!, 0.1479167!)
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
    Me.Sensibilitet6.Size = New System.Drawing.SizeF(0.1965278!, 0.1472222!)
    Me.Sensibilitet6.Text = Nothing
    '
    'Rontgen1
    '
    Me.Rontgen1.CanGrow = False
    Me.Rontgen1.DistinctField = Nothing
    Me.Rontgen1.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Rontgen1.Location = CType(resources.GetObject("Rontgen1.Location"), System.Drawing.PointF)
    Me.Rontgen1.Name = "Rontgen1"
    Me.Rontgen1.OutputFormat = Nothing
    Me.Rontgen1.Size = New System.Drawing.SizeF(2.017361!, 0.5902778!)
    Me.Rontgen1.Text = Nothing
    '
    'Shape2
    '
    Me.Shape2.Location = CType(resources.GetObject("Shape2.Location"), System.Drawing.PointF)
    Me.Shape2.Name = "Shape2"
    Me.Shape2.Size = New System.Drawing.SizeF(2.115972!, 2.214583!)
    '
    'PageHeader
    '
    Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.Dato, Me.Pasientnr, Me.C6, Me.Label9, Me.Label10, Me.Label11, Me.Telefon, Me.Kommune, Me.FDato, Me.S1, Me.S2, Me.S3, Me.S4, Me.Line1})
    Me.PageHeader.Height = 2.385417!
    Me.PageHeader.Name = "PageHeader"
    '
    'lblHeader
    '
    Me.lblHeader.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblHeader.HyperLink = Nothing
    Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
    Me.lblHeader.Name = "lblHeader"
    Me.lblHeader.Size = New System.Drawing.SizeF(2.0625!, 0.5!)
    Me.lblHeader.Text = "Traume Kontroll"
    '
    'lblForfall
    '
    Me.lblForfall.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblForfall.HyperLink = Nothing
    Me.lblForfall.Location = CType(resources.GetObject("lblForfall.Location"), System.Drawing.PointF)
    Me.lblForfall.Name = "lblForfall"
    Me.lblForfall.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
    Me.lblForfall.Text = "Dato:"
    '
    'lblPasientnr
    '
    Me.lblPasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPasientnr.HyperLink = Nothing
    Me.lblPasientnr.Location = CType(resources.GetObject("lblPasientnr.Location"), System.Drawing.PointF)
    Me.lblPasientnr.Name = "lblPasientnr"
    Me.lblPasientnr.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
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
    Me.C2.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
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
    Me.Label9.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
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
    Me.Label11.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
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
    'PageFooter
    '
    Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Sidenr, Me.Label13, Me.Line2})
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
    'Label13
    '
    Me.Label13.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label13.HyperLink = Nothing
    Me.Label13.Location = CType(resources.GetObject("Label13.Location"), System.Drawing.PointF)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.SizeF(4.9375!, 0.1875!)
    Me.Label13.Text = "Opus Dental - Traume Kontroll"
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
    Me.GroupHeader1.ColumnLayout = False
    Me.GroupHeader1.Height = 0!
    Me.GroupHeader1.KeepTogether = True
    Me.GroupHeader1.Name = "GroupHeader1"
    '
    'GroupFooter1
    '
    Me.GroupFooter1.ColumnLayout = False
    Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape1, Me.Label12, Me.wrkNavn, Me.Line3, Me.chkYrkesSkade, Me.Label14, Me.fldFSelskap, Me.Label15, Me.Label16, Me.fldTDato1, Me.fldTDato2})
    Me.GroupFooter1.Height = 1.4375!
    Me.GroupFooter1.KeepTogether = True
    Me.GroupFooter1.Name = "GroupFooter1"
    '
    'Shape1
    '
    Me.Shape1.Location = CType(resources.GetObject("Shape1.Location"), System.Drawing.PointF)
    Me.Shape1.Name = "Shape1"
    Me.Shape1.Size = New System.Drawing.SizeF(6.988194!, 0.4923611!)
    '
    'Label12
    '
    Me.Label12.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label12.HyperLink = Nothing
    Me.Label12.Location = CType(resources.GetObject("Label12.Location"), System.Drawing.PointF)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.SizeF(1.377778!, 0.1972222!)
    Me.Label12.Text = "Med vennlig hilsen"
    '
    'wrkNavn
    '
    Me.wrkNavn.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.wrkNavn.HyperLink = Nothing
    Me.wrkNavn.Location = CType(resources.GetObject("wrkNavn.Location"), System.Drawing.PointF)
    Me.wrkNavn.Name = "wrkNavn"
    Me.wrkNavn.Size = New System.Drawing.SizeF(2.903472!, 0.1472222!)
    Me.wrkNavn.Text = Nothing
    '
    'Line3
    '
    Me.Line3.LineWeight = 1.0!
    Me.Line3.Name = "Line3"
    Me.Line3.X1 = 0.09861111!
    Me.Line3.X2 = 3.002083!
    Me.Line3.Y1 = 1.131944!
    Me.Line3.Y2 = 1.131944!
    '
    'chkYrkesSkade
    '
    Me.chkYrkesSkade.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkYrkesSkade.Location = CType(resources.GetObject("chkYrkesSkade.Location"), System.Drawing.PointF)
    Me.chkYrkesSkade.Name = "chkYrkesSkade"
    Me.chkYrkesSkade.Size = New System.Drawing.SizeF(1.388889!, 0.1472222!)
    Me.chkYrkesSkade.Text = "Yrkesskadedekning"
    '
    'Label14
    '
    Me.Label14.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label14.HyperLink = Nothing
    Me.Label14.Location = CType(resources.GetObject("Label14.Location"), System.Drawing.PointF)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.SizeF(1.082639!, 0.1972222!)
    Me.Label14.Text = "Forsikringsselskap"
    '
    'fldFSelskap
    '
    Me.fldFSelskap.DistinctField = Nothing
    Me.fldFSelskap.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.fldFSelskap.Location = CType(resources.GetObject("fldFSelskap.Location"), System.Drawing.PointF)
    Me.fldFSelskap.Name = "fldFSelskap"
    Me.fldFSelskap.OutputFormat = Nothing
    Me.fldFSelskap.Size = New System.Drawing.SizeF(1.91875!, 0.1479167!)
    Me.fldFSelskap.Text = Nothing
    '
    'Label15
    '
    Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label15.HyperLink = Nothing
    Me.Label15.Location = CType(resources.GetObject("Label15.Location"), System.Drawing.PointF)
    Me.Label15.Name = "Label15"
    Me.Label15.Size = New System.Drawing.SizeF(1.476389!, 0.1472222!)
    Me.Label15.Text = "Tannlegeerklæring utfylt"
    '
    'Label16
    '
    Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label16.HyperLink = Nothing
    Me.Label16.Location = CType(resources.GetObject("Label16.Location"), System.Drawing.PointF)
    Me.Label16.Name = "Label16"
    Me.Label16.Size = New System.Drawing.SizeF(1.476389!, 0.1479167!)
    Me.Label16.Text = "Tannlegeerklæring utfylt"
    '
    'fldTDato1
    '
    Me.fldTDato1.DistinctField = Nothing
    Me.fldTDato1.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.fldTDato1.Location = CType(resources.GetObject("fldTDato1.Location"), System.Drawing.PointF)
    Me.fldTDato1.Name = "fldTDato1"
    Me.fldTDato1.OutputFormat = Nothing
    Me.fldTDato1.Size = New System.Drawing.SizeF(0.7381945!, 0.1472222!)
    Me.fldTDato1.Text = Nothing
    '
    'fldTDato2
    '
    Me.fldTDato2.DistinctField = Nothing
    Me.fldTDato2.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.fldTDato2.Location = CType(resources.GetObject("fldTDato2.Location"), System.Drawing.PointF)
    Me.fldTDato2.Name = "fldTDato2"
    Me.fldTDato2.OutputFormat = Nothing
    Me.fldTDato2.Size = New System.Drawing.SizeF(0.7381945!, 0.1479167!)
    Me.fldTDato2.Text = Nothing
    '
    'rptTraumeU
    '
    Me.PageSettings.Margins.Bottom = 0.5!
    Me.PageSettings.Margins.Left = 0.5!
    Me.PageSettings.Margins.Right = 0.5!
    Me.PageSettings.Margins.Top = 0.5!
    Me.PageSettings.PaperHeight = 11.69!
    Me.PageSettings.PaperWidth = 8.27!
    Me.PrintWidth = 7.083333!
    Me.Sections.Add(Me.PageHeader)
    Me.Sections.Add(Me.GroupHeader1)
    Me.Sections.Add(Me.Detail)
    Me.Sections.Add(Me.GroupFooter1)
    Me.Sections.Add(Me.PageFooter)
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Dato1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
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
    CType(Me.Mobilitet4, System.ComponentModel.ISupportInitialize).EndInit()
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
    CType(Me.Rontgen1, System.ComponentModel.ISupportInitialize).EndInit()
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
    CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.wrkNavn, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkYrkesSkade, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.fldFSelskap, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.fldTDato1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.fldTDato2, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub
  ''' <summary>
  ''' Detail is laid out with ColumnCount 3 and AcrossDown, so successive examination blocks fill
  ''' three columns left to right, then move down a row. With PrintWidth 7.083 inches each column is
  ''' about 2.36 inches wide. The 2.116-inch frame Shape2 and the 2.017-inch Rontgen1 box fit inside
  ''' one column.
  ''' </summary>
  Public WithEvents Detail As DataDynamics.ActiveReports.Detail
  Private Label1 As DataDynamics.ActiveReports.Label
  Private Dato1 As DataDynamics.ActiveReports.TextBox
  Private Label2 As DataDynamics.ActiveReports.Label
  Private Label3 As DataDynamics.ActiveReports.Label
  Private Label4 As DataDynamics.ActiveReports.Label
  Private Label5 As DataDynamics.ActiveReports.Label
  Private Label6 As DataDynamics.ActiveReports.Label
  Private Label7 As DataDynamics.ActiveReports.Label
  Private Label8 As DataDynamics.ActiveReports.Label
  ''' <summary>
  ''' The six tooth boxes are 7-point and about 0.197 inch wide, with CanGrow off, so they sit side
  ''' by side inside one column. The digit suffix n on Tann, Stilling, Mobilitet, Perkusjon, Farge
  ''' and Sensibilitet is the position of the tooth within the block, 1 to 6.
  ''' </summary>
  Private Tann1 As DataDynamics.ActiveReports.TextBox
  Private Tann2 As DataDynamics.ActiveReports.TextBox
  Private Tann3 As DataDynamics.ActiveReports.TextBox
  Private Tann4 As DataDynamics.ActiveReports.TextBox
  Private Tann5 As DataDynamics.ActiveReports.TextBox
  Private Tann6 As DataDynamics.ActiveReports.TextBox
  ''' <summary>
  ''' Detail_Format fills the Stilling boxes from the form's Lukasjon array and the Mobilitet boxes
  ''' from its Sublukasjon array. Renaming a control on either side must keep that mapping in both
  ''' branches of Detail_Format.
  ''' </summary>
  Private Stilling1 As DataDynamics.ActiveReports.TextBox
  Private Mobilitet1 As DataDynamics.ActiveReports.TextBox
  Private Perkusjon1 As DataDynamics.ActiveReports.TextBox
  Private Farge1 As DataDynamics.ActiveReports.TextBox
  Private Sensibilitet1 As DataDynamics.ActiveReports.TextBox
  Private Stilling2 As DataDynamics.ActiveReports.TextBox
  Private Mobilitet2 As DataDynamics.ActiveReports.TextBox
  Private Perkusjon2 As DataDynamics.ActiveReports.TextBox
  Private Farge2 As DataDynamics.ActiveReports.TextBox
  Private Sensibilitet2 As DataDynamics.ActiveReports.TextBox
  Private Stilling3 As DataDynamics.ActiveReports.TextBox
  Private Mobilitet3 As DataDynamics.ActiveReports.TextBox
  Private Perkusjon3 As DataDynamics.ActiveReports.TextBox
  Private Farge3 As DataDynamics.ActiveReports.TextBox
  Private Sensibilitet3 As DataDynamics.ActiveReports.TextBox
  Private Stilling4 As DataDynamics.ActiveReports.TextBox
  Private Mobilitet4 As DataDynamics.ActiveReports.TextBox
  Private Perkusjon4 As DataDynamics.ActiveReports.TextBox
  Private Farge4 As DataDynamics.ActiveReports.TextBox
  Private Sensibilitet4 As DataDynamics.ActiveReports.TextBox
  Private Stilling5 As DataDynamics.ActiveReports.TextBox
  Private Mobilitet5 As DataDynamics.ActiveReports.TextBox
  Private Perkusjon5 As DataDynamics.ActiveReports.TextBox
  Private Farge5 As DataDynamics.ActiveReports.TextBox
  Private Sensibilitet5 As DataDynamics.ActiveReports.TextBox
  Private Stilling6 As DataDynamics.ActiveReports.TextBox
  Private Mobilitet6 As DataDynamics.ActiveReports.TextBox
  Private Perkusjon6 As DataDynamics.ActiveReports.TextBox
  Private Farge6 As DataDynamics.ActiveReports.TextBox
  Private Sensibilitet6 As DataDynamics.ActiveReports.TextBox
  ''' <summary>
  ''' Rontgen1 has CanGrow off and a fixed height of about 0.59 inch. X-ray text longer than that
  ''' box is cut off instead of enlarging the block, which keeps every block the same 2.3125-inch
  ''' height.
  ''' </summary>
  Private Rontgen1 As DataDynamics.ActiveReports.TextBox
  Private Shape2 As DataDynamics.ActiveReports.Shape
  Private PageHeader As DataDynamics.ActiveReports.PageHeader
  Private lblHeader As DataDynamics.ActiveReports.Label
  Private lblForfall As DataDynamics.ActiveReports.Label
  Private lblPasientnr As DataDynamics.ActiveReports.Label
  ''' <summary>
  ''' These public header and footer fields are never assigned in this class, so their text must be
  ''' set by the code that runs the report.
  ''' </summary>
  Public WithEvents PNavn As DataDynamics.ActiveReports.Label
  Public WithEvents PAdr1 As DataDynamics.ActiveReports.Label
  Public WithEvents PAdr2 As DataDynamics.ActiveReports.Label
  Public WithEvents PPost As DataDynamics.ActiveReports.Label
  Public WithEvents PSted As DataDynamics.ActiveReports.Label
  Public WithEvents Logo As DataDynamics.ActiveReports.Picture
  Public WithEvents C1 As DataDynamics.ActiveReports.Label
  Public WithEvents C2 As DataDynamics.ActiveReports.Label
  Public WithEvents C3 As DataDynamics.ActiveReports.Label
  Public WithEvents C4 As DataDynamics.ActiveReports.Label
  Public WithEvents C5 As DataDynamics.ActiveReports.Label
  Public WithEvents Dato As DataDynamics.ActiveReports.Label
  Public WithEvents Pasientnr As DataDynamics.ActiveReports.Label
  Public WithEvents C6 As DataDynamics.ActiveReports.Label
  Private Label9 As DataDynamics.ActiveReports.Label
  Private Label10 As DataDynamics.ActiveReports.Label
  Private Label11 As DataDynamics.ActiveReports.Label
  Public WithEvents Telefon As DataDynamics.ActiveReports.Label
  Public WithEvents Kommune As DataDynamics.ActiveReports.Label
  Public WithEvents FDato As DataDynamics.ActiveReports.Label
  Public WithEvents S1 As DataDynamics.ActiveReports.Label
  Public WithEvents S2 As DataDynamics.ActiveReports.Label
  Public WithEvents S3 As DataDynamics.ActiveReports.Label
  Public WithEvents S4 As DataDynamics.ActiveReports.Label
  Private Line1 As DataDynamics.ActiveReports.Line
  Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
  Private Sidenr As DataDynamics.ActiveReports.Label
  Private Label13 As DataDynamics.ActiveReports.Label
  Private Line2 As DataDynamics.ActiveReports.Line
  ''' <summary>
  ''' GroupHeader1 has zero height and no controls. GroupFooter1 has ColumnLayout off, so the
  ''' signature and insurance area spans the full page width instead of one detail column.
  ''' KeepTogether keeps its 1.4375-inch content on a single page.
  ''' </summary>
  Private GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
  Private GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
  Private Shape1 As DataDynamics.ActiveReports.Shape
  Private Label12 As DataDynamics.ActiveReports.Label
  Public WithEvents wrkNavn As DataDynamics.ActiveReports.Label
  Private Line3 As DataDynamics.ActiveReports.Line
  Public WithEvents chkYrkesSkade As DataDynamics.ActiveReports.CheckBox
  Private Label14 As DataDynamics.ActiveReports.Label
  Public WithEvents fldFSelskap As DataDynamics.ActiveReports.TextBox
  Private Label15 As DataDynamics.ActiveReports.Label
  Private Label16 As DataDynamics.ActiveReports.Label
  Public WithEvents fldTDato1 As DataDynamics.ActiveReports.TextBox
  Public WithEvents fldTDato2 As DataDynamics.ActiveReports.TextBox

  ''' <summary>
  ''' Works together with ReportStart. The page saved there in SisteSide is written back to the
  ''' form's SideScroll once rendering ends, even though Detail_Format has meanwhile moved the form
  ''' to page 2.
  ''' </summary>
  Private Sub rptTraumeU_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
    Dim voFrmReff As frm_TraumeU
    Dim ntemp As Integer

    ' Runs even if the form instance is unavailable; the restore is then simply skipped.
    On Error Resume Next
    voFrmReff = frm_TraumeU.DefInstance
    ntemp = voFrmReff.SideScroll.Value
    ' Puts the form back on the page it showed before printing, undoing the page switches done in
    ' Detail_Format.
    voFrmReff.SideScroll.Value = SisteSide

  End Sub

  ''' <summary>
  ''' Runs before any section is formatted. i and j go back to 0 here, so running the same report
  ''' instance again starts from the first block of form page 1.
  ''' </summary>
  Private Sub rptTraumeU_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
    Dim voFrmReff As frm_TraumeU
    Dim ntemp As Integer
    On Error Resume Next
    ' Translate runs before the first page header and detail are formatted, so every page shows
    ' the resource texts rather than the designer texts.
    Call Translate()
    i = 0
    j = 0
    voFrmReff = frm_TraumeU.DefInstance
    ' Remembers which form page the user was on, because Detail_Format moves the form between
    ' pages while printing.
    SisteSide = voFrmReff.SideScroll.Value
    ' Printing must begin from form page 1, since Detail_Format only moves from page 1 to page 2.
    If SisteSide = 2 Then
      ' Only the value 2 is changed. Detail_Format reads page 1 blocks only while SideScroll is 1,
      ' so any other starting value would skip the page 1 branch and the page switch.
      voFrmReff.SideScroll.Value = 1
    End If
    ' Only the local reference is released. Detail_Format reaches the same open form again through
    ' DefInstance on each call.
    voFrmReff = Nothing
  End Sub
  ''' <summary>
  ''' Replaces designer texts with resource strings. If a load fails, On Error Resume Next leaves
  ''' that label's designer text in place.
  ''' </summary>
  Private Sub Translate()
    Dim tmpstr As String
    On Error Resume Next
    lblHeader.Text = UpgradeSupport.LoadResString(5781)
    ' The colon is appended in code after the loaded text, as it is for Label9 to Label11 and
    ' Sidenr. Resource 9 therefore becomes the text shown before the Dato value.
    lblForfall.Text = UpgradeSupport.LoadResString(9) & ":"
    lblPasientnr.Text = UpgradeSupport.LoadResString(11) & ":"

    Label1.Text = UpgradeSupport.LoadResString(5743)
    Label2.Text = UpgradeSupport.LoadResString(5744)
    Label3.Text = UpgradeSupport.LoadResString(5791)
    Label4.Text = UpgradeSupport.LoadResString(5746)
    Label5.Text = UpgradeSupport.LoadResString(5792)
    Label6.Text = UpgradeSupport.LoadResString(5748)
    Label7.Text = UpgradeSupport.LoadResString(5742)
    Label8.Text = UpgradeSupport.LoadResString(5749)

    Label9.Text = UpgradeSupport.LoadResString(5788) & ":"
    Label10.Text = UpgradeSupport.LoadResString(5790) & ":"
    Label11.Text = UpgradeSupport.LoadResString(16) & ":"

    Label12.Text = UpgradeSupport.LoadResString(5789)
    ' The product prefix is fixed; only the report title part is translated.
    Label13.Text = "Opus Dental - " & UpgradeSupport.LoadResString(5781)

    Label14.Text = UpgradeSupport.LoadResString(5784)
    Label15.Text = UpgradeSupport.LoadResString(5783)
    ' Label15 and Label16 carry the same designer text but load different resources, 5783 and
    ' 5780. Once translated, their texts are no longer identical.
    Label16.Text = UpgradeSupport.LoadResString(5780)

    chkYrkesSkade.Text = UpgradeSupport.LoadResString(5782)

    ' Footer label without a number; PageFooter_Format overwrites it with the page number on every
    ' page.
    Sidenr.Text = UpgradeSupport.LoadResString(27) & ":"
  End Sub

  ''' <summary>
  ''' ActiveReports calls this once per detail record. The position to read is not taken from the
  ''' record; it is kept in i and in the form's current SideScroll page. Each call therefore
  ''' consumes the next block, and the order of calls decides which block is printed in which
  ''' column.
  ''' </summary>
  Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
    Dim voFrmReff As frm_TraumeU
    Dim ntemp As Integer
    Dim tempstr As String
    ' Any failing read, such as an index past the end of a form array, skips only that statement.
    ' The field then keeps the blank set above.
    On Error Resume Next
    ' The same controls are reused for every detail record. They are cleared first so a skipped or
    ' failing block never shows the previous block's values.
    Dato1.Text = ""
    Tann1.Text = ""
    Tann2.Text = ""
    Tann3.Text = ""
    Tann4.Text = ""
    Tann5.Text = ""
    Tann6.Text = ""
    Stilling1.Text = ""
    Stilling2.Text = ""
    Stilling3.Text = ""
    Stilling4.Text = ""
    Stilling5.Text = ""
    Stilling6.Text = ""
    Mobilitet1.Text = ""
    Mobilitet2.Text = ""
    Mobilitet3.Text = ""
    Mobilitet4.Text = ""
    Mobilitet5.Text = ""
    Mobilitet6.Text = ""
    Perkusjon1.Text = ""
    Perkusjon2.Text = ""
    Perkusjon3.Text = ""
    Perkusjon4.Text = ""
    Perkusjon5.Text = ""
    Perkusjon6.Text = ""
    Farge1.Text = ""
    Farge2.Text = ""
    Farge3.Text = ""
    Farge4.Text = ""
    Farge5.Text = ""
    Farge6.Text = ""
    Sensibilitet1.Text = ""
    Sensibilitet2.Text = ""
    Sensibilitet3.Text = ""
    Sensibilitet4.Text = ""
    Sensibilitet5.Text = ""
    Sensibilitet6.Text = ""
    Rontgen1.Text = ""

    ' Each detail record is one examination block of six teeth starting at control index i. On
    ' form page 1 there are eight blocks, at i = 0, 6, ... 42, so the last block reads items 42 to
    ' 47.
    If i < 43 And frm_TraumeU.DefInstance.SideScroll.Value = 1 Then
      With frm_TraumeU.DefInstance
        ' Only the first tooth of a block is tested. If it is empty, the whole block stays blank
        ' even when later teeth have values, yet i still advances by 6 below.
        If .Tann.Item(i).Text <> "" Then
          ' The loop runs six times for i to i + 5, but every line below uses i. One pass would
          ' give the same field values.
          For j = (i) To i + 5
            ' The date and X-ray text are picked by block number i / 6. For example, i = 18 gives
            ' cboDato3, txtRontgen(3) and teeth items 18 to 23.
            If i = 0 Then Dato1.Text = Format(.cboDato0.Value, "Short date")
            If i = 6 Then Dato1.Text = Format(.cboDato1.Value, "Short date")
            If i = 12 Then Dato1.Text = Format(.cboDato2.Value, "Short date")
            If i = 18 Then Dato1.Text = Format(.cboDato3.Value, "Short date")
            If i = 24 Then Dato1.Text = Format(.cboDato4.Value, "Short date")
            If i = 30 Then Dato1.Text = Format(.cboDato5.Value, "Short date")
            If i = 36 Then Dato1.Text = Format(.cboDato6.Value, "Short date")
            If i = 42 Then Dato1.Text = Format(.cboDato7.Value, "Short date")

            ' Form item i + n - 1 goes to tooth box n. For example, i = 6 puts Tann item 6 in
            ' Tann1 and Tann item 11 in Tann6.
            Tann1.Text = .Tann.Item(i).Text
            Tann2.Text = .Tann.Item(i + 1).Text
            Tann3.Text = .Tann.Item(i + 2).Text
            Tann4.Text = .Tann.Item(i + 3).Text
            Tann5.Text = .Tann.Item(i + 4).Text
            Tann6.Text = .Tann.Item(i + 5).Text

            ' The Stilling boxes are read from Lukasjon, not from a control named Stilling.
            Stilling1.Text = .Lukasjon.Item(i).Text
            Stilling2.Text = .Lukasjon.Item(i + 1).Text
            Stilling3.Text = .Lukasjon.Item(i + 2).Text
            Stilling4.Text = .Lukasjon.Item(i + 3).Text
            Stilling5.Text = .Lukasjon.Item(i + 4).Text
            Stilling6.Text = .Lukasjon.Item(i + 5).Text

            ' The Mobilitet boxes are read from Sublukasjon.
            Mobilitet1.Text = .Sublukasjon.Item(i).Text
            Mobilitet2.Text = .Sublukasjon.Item(i + 1).Text
            Mobilitet3.Text = .Sublukasjon.Item(i + 2).Text
            Mobilitet4.Text = .Sublukasjon.Item(i + 3).Text
            Mobilitet5.Text = .Sublukasjon.Item(i + 4).Text
            Mobilitet6.Text = .Sublukasjon.Item(i + 5).Text

            Perkusjon1.Text = .Perkusjon.Item(i).Text
            Perkusjon2.Text = .Perkusjon.Item(i + 1).Text
            Perkusjon3.Text = .Perkusjon.Item(i + 2).Text
            Perkusjon4.Text = .Perkusjon.Item(i + 3).Text
            Perkusjon5.Text = .Perkusjon.Item(i + 4).Text
            Perkusjon6.Text = .Perkusjon.Item(i + 5).Text

            Farge1.Text = .Farge.Item(i).Text
            Farge2.Text = .Farge.Item(i + 1).Text
            Farge3.Text = .Farge.Item(i + 2).Text
            Farge4.Text = .Farge.Item(i + 3).Text
            Farge5.Text = .Farge.Item(i + 4).Text
            Farge6.Text = .Farge.Item(i + 5).Text

            Sensibilitet1.Text = .Sensibilitet.Item(i).Text
            Sensibilitet2.Text = .Sensibilitet.Item(i + 1).Text
            Sensibilitet3.Text = .Sensibilitet.Item(i + 2).Text
            Sensibilitet4.Text = .Sensibilitet.Item(i + 3).Text
            Sensibilitet5.Text = .Sensibilitet.Item(i + 4).Text
            Sensibilitet6.Text = .Sensibilitet.Item(i + 5).Text

            If i = 0 Then Rontgen1.Text = .txtRontgen.Item(0).Text
            If i = 6 Then Rontgen1.Text = .txtRontgen.Item(1).Text
            If i = 12 Then Rontgen1.Text = .txtRontgen.Item(2).Text
            If i = 18 Then Rontgen1.Text = .txtRontgen.Item(3).Text
            If i = 24 Then Rontgen1.Text = .txtRontgen.Item(4).Text
            If i = 30 Then Rontgen1.Text = .txtRontgen.Item(5).Text
            If i = 36 Then Rontgen1.Text = .txtRontgen.Item(6).Text
            If i = 42 Then Rontgen1.Text = .txtRontgen.Item(7).Text

          Next
          ' Set only for blocks whose first tooth is filled; empty blocks keep the default layout
          ' action.
          Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
        End If
      End With
      ' i moves on by 6 whether or not the block had data, so an empty block at i = 12 is passed
      ' over and the next call reads i = 18. After the block at 42, i becomes 48. The next call
      ' then fails the i < 43 test and takes the page-switch branch.
      i = i + 6
    Else
      ' Once all eight blocks of form page 1 are printed, the form is switched to page 2 and i
      ' restarts at 0. The same control arrays are then read again with page 2 content, so the
      ' report covers up to sixteen blocks.
      If i > 42 And frm_TraumeU.DefInstance.SideScroll.Value = 1 Then
        ' From here on, the page 2 branch reads the same Tann, Lukasjon, Sublukasjon, Perkusjon,
        ' Farge, Sensibilitet, cboDato and txtRontgen controls. It expects them to show page 2
        ' content once this value is 2.
        frm_TraumeU.DefInstance.SideScroll.Value = 2
        ' Resetting to 0 makes the page 2 blocks use the same index range 0 to 47, and so the same
        ' cboDato0 to cboDato7 and txtRontgen items 0 to 7, as page 1.
        i = 0
        j = 0
        ' Lets the form handle pending messages after the page change, before its controls are
        ' read again below.
        Application.DoEvents()
      End If

    End If

    ' This is not an Else branch, so in the same Format call that switched pages, the first page 2
    ' block at i = 0 is filled at once. No detail record is left empty at the switch.
    If i < 43 And frm_TraumeU.DefInstance.SideScroll.Value = 2 Then
      ' This block repeats the page 1 mapping line for line, only under the SideScroll = 2 test.
      ' Any change to a field mapping must be made in both places.
      With frm_TraumeU.DefInstance
        ' As on page 1, a page 2 block is printed only when its first tooth box has text.
        If .Tann.Item(i).Text <> "" Then
          For j = (i) To i + 5
            If i = 0 Then Dato1.Text = Format(.cboDato0.Value, "Short date")
            If i = 6 Then Dato1.Text = Format(.cboDato1.Value, "Short date")
            If i = 12 Then Dato1.Text = Format(.cboDato2.Value, "Short date")
            If i = 18 Then Dato1.Text = Format(.cboDato3.Value, "Short date")
            If i = 24 Then Dato1.Text = Format(.cboDato4.Value, "Short date")
            If i = 30 Then Dato1.Text = Format(.cboDato5.Value, "Short date")
            If i = 36 Then Dato1.Text = Format(.cboDato6.Value, "Short date")
            If i = 42 Then Dato1.Text = Format(.cboDato7.Value, "Short date")

            Tann1.Text = .Tann.Item(i).Text
            Tann2.Text = .Tann.Item(i + 1).Text
            Tann3.Text = .Tann.Item(i + 2).Text
            Tann4.Text = .Tann.Item(i + 3).Text
            Tann5.Text = .Tann.Item(i + 4).Text
            Tann6.Text = .Tann.Item(i + 5).Text

            Stilling1.Text = .Lukasjon.Item(i).Text
            Stilling2.Text = .Lukasjon.Item(i + 1).Text
            Stilling3.Text = .Lukasjon.Item(i + 2).Text
            Stilling4.Text = .Lukasjon.Item(i + 3).Text
            Stilling5.Text = .Lukasjon.Item(i + 4).Text
            Stilling6.Text = .Lukasjon.Item(i + 5).Text

            Mobilitet1.Text = .Sublukasjon.Item(i).Text
            Mobilitet2.Text = .Sublukasjon.Item(i + 1).Text
            Mobilitet3.Text = .Sublukasjon.Item(i + 2).Text
            Mobilitet4.Text = .Sublukasjon.Item(i + 3).Text
            Mobilitet5.Text = .Sublukasjon.Item(i + 4).Text
            Mobilitet6.Text = .Sublukasjon.Item(i + 5).Text

            Perkusjon1.Text = .Perkusjon.Item(i).Text
            Perkusjon2.Text = .Perkusjon.Item(i + 1).Text
            Perkusjon3.Text = .Perkusjon.Item(i + 2).Text
            Perkusjon4.Text = .Perkusjon.Item(i + 3).Text
            Perkusjon5.Text = .Perkusjon.Item(i + 4).Text
            Perkusjon6.Text = .Perkusjon.Item(i + 5).Text

            Farge1.Text = .Farge.Item(i).Text
            Farge2.Text = .Farge.Item(i + 1).Text
            Farge3.Text = .Farge.Item(i + 2).Text
            Farge4.Text = .Farge.Item(i + 3).Text
            Farge5.Text = .Farge.Item(i + 4).Text
            Farge6.Text = .Farge.Item(i + 5).Text

            Sensibilitet1.Text = .Sensibilitet.Item(i).Text
            Sensibilitet2.Text = .Sensibilitet.Item(i + 1).Text
            Sensibilitet3.Text = .Sensibilitet.Item(i + 2).Text
            Sensibilitet4.Text = .Sensibilitet.Item(i + 3).Text
            Sensibilitet5.Text = .Sensibilitet.Item(i + 4).Text
            Sensibilitet6.Text = .Sensibilitet.Item(i + 5).Text

            If i = 0 Then Rontgen1.Text = .txtRontgen.Item(0).Text
            If i = 6 Then Rontgen1.Text = .txtRontgen.Item(1).Text
            If i = 12 Then Rontgen1.Text = .txtRontgen.Item(2).Text
            If i = 18 Then Rontgen1.Text = .txtRontgen.Item(3).Text
            If i = 24 Then Rontgen1.Text = .txtRontgen.Item(4).Text
            If i = 30 Then Rontgen1.Text = .txtRontgen.Item(5).Text
            If i = 36 Then Rontgen1.Text = .txtRontgen.Item(6).Text
            If i = 42 Then Rontgen1.Text = .txtRontgen.Item(7).Text

          Next
          Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
        End If
      End With
      ' After the page 2 block at 42, i becomes 48. From then on no branch matches: the page 1
      ' test needs SideScroll 1, the switch needs SideScroll 1, and this test needs i < 43. Any
      ' further detail records keep the blank texts set at the top.
      i = i + 6
    End If
  End Sub

  ''' <summary>
  ''' Runs for each page, so the page number stays current.
  ''' </summary>
  Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
    On Error Resume Next
    ' Recomputed on each page from Me.PageNumber. On page 3 the label reads resource 27 followed
    ' by ": 3", replacing the colon-only text set in Translate.
    Sidenr.Text = UpgradeSupport.LoadResString(27) & ": " & Me.PageNumber
  End Sub


End Class
