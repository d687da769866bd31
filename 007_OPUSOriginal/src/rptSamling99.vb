''' <summary>
''' One-page layout with no data binding. Every label starts with no text, so the caller must set
''' each Text before running the report, or the field prints blank.
''' </summary>
Public Class rptSamling99
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Header and footer have zero height, so all content is in Detail, which KeepTogether holds on
    ''' a single A4 page.
    ''' </summary>
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    ''' <summary>
    ''' Every label belongs to this 5.5-inch section, and the page is set to 8.27 by 11.69 inches
    ''' with zero bottom and right margins.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    ''' <summary>
    ''' Sections are added in the order header, Detail, footer, and that order sets their print
    ''' order.
    ''' </summary>
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    ''' <summary>
    ''' Each label's position is read from the resources under "&lt;name&gt;.Location", so renaming
    ''' a label means renaming its resource key.
    ''' </summary>
    Public lblEkonomiNamn As DataDynamics.ActiveReports.Label = Nothing
    Public lblAdress As DataDynamics.ActiveReports.Label = Nothing
    Public lblPostNr As DataDynamics.ActiveReports.Label = Nothing
    Public lblPostOrt As DataDynamics.ActiveReports.Label = Nothing
    Public lblFaktDat As DataDynamics.ActiveReports.Label = Nothing
    Public lblFaktnummer As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblFSkattFinns, lblPg, lblBG and chk65 are small boxes under 0.2 inch wide, so they fit only
    ''' a very short Text such as a single mark.
    ''' </summary>
    Public lblFSkattFinns As DataDynamics.ActiveReports.Label = Nothing
    Public lblOrgNummer As DataDynamics.ActiveReports.Label = Nothing
    Public lblEkTel As DataDynamics.ActiveReports.Label = Nothing
    Public lblEkFax As DataDynamics.ActiveReports.Label = Nothing
    Public lblPg As DataDynamics.ActiveReports.Label = Nothing
    Public lblKontoNr As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' lblKontaktperson and lblMottagningsadress are the widest labels at 5.125 inches, and every
    ''' other label is 2.85 inches wide or less.
    ''' </summary>
    Public lblKontaktperson As DataDynamics.ActiveReports.Label = Nothing
    Public lblMottagningsadress As DataDynamics.ActiveReports.Label = Nothing
    Public lblTelefonnummer As DataDynamics.ActiveReports.Label = Nothing
    Public lblTelefaxnummer As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The eight labels from lblRPFrom through lblSummaTotTVE are the only ones with centered text.
    ''' </summary>
    Public lblRPFrom As DataDynamics.ActiveReports.Label = Nothing
    Public lblRPTom As DataDynamics.ActiveReports.Label = Nothing
    Public lblAntalTVR As DataDynamics.ActiveReports.Label = Nothing
    Public lblDebPris As DataDynamics.ActiveReports.Label = Nothing
    Public lblBasUtan As DataDynamics.ActiveReports.Label = Nothing
    Public lblProtUtan As DataDynamics.ActiveReports.Label = Nothing
    Public lblBasProtMed As DataDynamics.ActiveReports.Label = Nothing
    Public lblSummaTotTVE As DataDynamics.ActiveReports.Label = Nothing
    Public lblBG As DataDynamics.ActiveReports.Label = Nothing
    Public chk65 As DataDynamics.ActiveReports.Label = Nothing
    Public lblLevNo As DataDynamics.ActiveReports.Label = Nothing
    Public lblClinicNo As DataDynamics.ActiveReports.Label = Nothing

    ''' <summary>
    ''' The label fields stay Nothing until InitializeComponent runs here, so Text can be set only
    ''' on an instance after New returns.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub


    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSamling99))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.lblEkonomiNamn = New DataDynamics.ActiveReports.Label
        Me.lblAdress = New DataDynamics.ActiveReports.Label
        Me.lblPostNr = New DataDynamics.ActiveReports.Label
        Me.lblPostOrt = New DataDynamics.ActiveReports.Label
        Me.lblFaktDat = New DataDynamics.ActiveReports.Label
        Me.lblFaktnummer = New DataDynamics.ActiveReports.Label
        Me.lblFSkattFinns = New DataDynamics.ActiveReports.Label
        Me.lblOrgNummer = New DataDynamics.ActiveReports.Label
        Me.lblEkTel = New DataDynamics.ActiveReports.Label
        Me.lblEkFax = New DataDynamics.ActiveReports.Label
        Me.lblPg = New DataDynamics.ActiveReports.Label
        Me.lblKontoNr = New DataDynamics.ActiveReports.Label
        Me.lblKontaktperson = New DataDynamics.ActiveReports.Label
        Me.lblMottagningsadress = New DataDynamics.ActiveReports.Label
        Me.lblTelefonnummer = New DataDynamics.ActiveReports.Label
        Me.lblTelefaxnummer = New DataDynamics.ActiveReports.Label
        Me.lblRPFrom = New DataDynamics.ActiveReports.Label
        Me.lblRPTom = New DataDynamics.ActiveReports.Label
        Me.lblAntalTVR = New DataDynamics.ActiveReports.Label
        Me.lblDebPris = New DataDynamics.ActiveReports.Label
        Me.lblBasUtan = New DataDynamics.ActiveReports.Label
        Me.lblProtUtan = New DataDynamics.ActiveReports.Label
        Me.lblBasProtMed = New DataDynamics.ActiveReports.Label
        Me.lblSummaTotTVE = New DataDynamics.ActiveReports.Label
        Me.lblBG = New DataDynamics.ActiveReports.Label
        Me.chk65 = New DataDynamics.ActiveReports.Label
        Me.lblLevNo = New DataDynamics.ActiveReports.Label
        Me.lblClinicNo = New DataDynamics.ActiveReports.Label
        CType(Me.lblEkonomiNamn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAdress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPostNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPostOrt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFaktDat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFaktnummer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFSkattFinns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOrgNummer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEkTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEkFax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKontoNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKontaktperson, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMottagningsadress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTelefonnummer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTelefaxnummer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRPFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRPTom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAntalTVR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDebPris, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBasUtan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProtUtan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBasProtMed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSummaTotTVE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLevNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblClinicNo, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblEkonomiNamn, Me.lblAdress, Me.lblPostNr, Me.lblPostOrt, Me.lblFaktDat, Me.lblFaktnummer, Me.lblFSkattFinns, Me.lblOrgNummer, Me.lblEkTel, Me.lblEkFax, Me.lblPg, Me.lblKontoNr, Me.lblKontaktperson, Me.lblMottagningsadress, Me.lblTelefonnummer, Me.lblTelefaxnummer, Me.lblRPFrom, Me.lblRPTom, Me.lblAntalTVR, Me.lblDebPris, Me.lblBasUtan, Me.lblProtUtan, Me.lblBasProtMed, Me.lblSummaTotTVE, Me.lblBG, Me.chk65, Me.lblLevNo, Me.lblClinicNo})
        Me.Detail.Height = 5.5!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'lblEkonomiNamn
        '
        Me.lblEkonomiNamn.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblEkonomiNamn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblEkonomiNamn.HyperLink = Nothing
        Me.lblEkonomiNamn.Location = CType(resources.GetObject("lblEkonomiNamn.Location"), System.Drawing.PointF)
        Me.lblEkonomiNamn.Name = "lblEkonomiNamn"
        Me.lblEkonomiNamn.Size = New System.Drawing.SizeF(2.847222!, 0.25!)
        Me.lblEkonomiNamn.Text = Nothing
        '
        'lblAdress
        '
        Me.lblAdress.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblAdress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAdress.HyperLink = Nothing
        Me.lblAdress.Location = CType(resources.GetObject("lblAdress.Location"), System.Drawing.PointF)
        Me.lblAdress.Name = "lblAdress"
        Me.lblAdress.Size = New System.Drawing.SizeF(2.847222!, 0.25!)
        Me.lblAdress.Text = Nothing
        '
        'lblPostNr
        '
        Me.lblPostNr.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblPostNr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPostNr.HyperLink = Nothing
        Me.lblPostNr.Location = CType(resources.GetObject("lblPostNr.Location"), System.Drawing.PointF)
        Me.lblPostNr.Name = "lblPostNr"
        Me.lblPostNr.Size = New System.Drawing.SizeF(0.625!, 0.25!)
        Me.lblPostNr.Text = Nothing
        Me.lblPostNr.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblPostOrt
        '
        Me.lblPostOrt.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblPostOrt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPostOrt.HyperLink = Nothing
        Me.lblPostOrt.Location = CType(resources.GetObject("lblPostOrt.Location"), System.Drawing.PointF)
        Me.lblPostOrt.Name = "lblPostOrt"
        Me.lblPostOrt.Size = New System.Drawing.SizeF(1.75!, 0.25!)
        Me.lblPostOrt.Text = Nothing
        Me.lblPostOrt.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblFaktDat
        '
        Me.lblFaktDat.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblFaktDat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFaktDat.HyperLink = Nothing
        Me.lblFaktDat.Location = CType(resources.GetObject("lblFaktDat.Location"), System.Drawing.PointF)
        Me.lblFaktDat.Name = "lblFaktDat"
        Me.lblFaktDat.Size = New System.Drawing.SizeF(1.041667!, 0.25!)
        Me.lblFaktDat.Text = Nothing
        '
        'lblFaktnummer
        '
        Me.lblFaktnummer.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblFaktnummer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFaktnummer.HyperLink = Nothing
        Me.lblFaktnummer.Location = CType(resources.GetObject("lblFaktnummer.Location"), System.Drawing.PointF)
        Me.lblFaktnummer.Name = "lblFaktnummer"
        Me.lblFaktnummer.Size = New System.Drawing.SizeF(1.736111!, 0.25!)
        Me.lblFaktnummer.Text = Nothing
        '
        'lblFSkattFinns
        '
        Me.lblFSkattFinns.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblFSkattFinns.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFSkattFinns.HyperLink = Nothing
        Me.lblFSkattFinns.Location = CType(resources.GetObject("lblFSkattFinns.Location"), System.Drawing.PointF)
        Me.lblFSkattFinns.Name = "lblFSkattFinns"
        Me.lblFSkattFinns.Size = New System.Drawing.SizeF(0.1875!, 0.15625!)
        Me.lblFSkattFinns.Text = Nothing
        '
        'lblOrgNummer
        '
        Me.lblOrgNummer.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblOrgNummer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOrgNummer.HyperLink = Nothing
        Me.lblOrgNummer.Location = CType(resources.GetObject("lblOrgNummer.Location"), System.Drawing.PointF)
        Me.lblOrgNummer.Name = "lblOrgNummer"
        Me.lblOrgNummer.Size = New System.Drawing.SizeF(1.736111!, 0.25!)
        Me.lblOrgNummer.Text = Nothing
        '
        'lblEkTel
        '
        Me.lblEkTel.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblEkTel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblEkTel.HyperLink = Nothing
        Me.lblEkTel.Location = CType(resources.GetObject("lblEkTel.Location"), System.Drawing.PointF)
        Me.lblEkTel.Name = "lblEkTel"
        Me.lblEkTel.Size = New System.Drawing.SizeF(1.597222!, 0.25!)
        Me.lblEkTel.Text = Nothing
        Me.lblEkTel.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblEkFax
        '
        Me.lblEkFax.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblEkFax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblEkFax.HyperLink = Nothing
        Me.lblEkFax.Location = CType(resources.GetObject("lblEkFax.Location"), System.Drawing.PointF)
        Me.lblEkFax.Name = "lblEkFax"
        Me.lblEkFax.Size = New System.Drawing.SizeF(1.388889!, 0.25!)
        Me.lblEkFax.Text = Nothing
        Me.lblEkFax.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblPg
        '
        Me.lblPg.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblPg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPg.HyperLink = Nothing
        Me.lblPg.Location = CType(resources.GetObject("lblPg.Location"), System.Drawing.PointF)
        Me.lblPg.Name = "lblPg"
        Me.lblPg.Size = New System.Drawing.SizeF(0.1875!, 0.15625!)
        Me.lblPg.Text = Nothing
        Me.lblPg.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblKontoNr
        '
        Me.lblKontoNr.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblKontoNr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblKontoNr.HyperLink = Nothing
        Me.lblKontoNr.Location = CType(resources.GetObject("lblKontoNr.Location"), System.Drawing.PointF)
        Me.lblKontoNr.Name = "lblKontoNr"
        Me.lblKontoNr.Size = New System.Drawing.SizeF(1.388889!, 0.25!)
        Me.lblKontoNr.Text = Nothing
        Me.lblKontoNr.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblKontaktperson
        '
        Me.lblKontaktperson.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblKontaktperson.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblKontaktperson.HyperLink = Nothing
        Me.lblKontaktperson.Location = CType(resources.GetObject("lblKontaktperson.Location"), System.Drawing.PointF)
        Me.lblKontaktperson.Name = "lblKontaktperson"
        Me.lblKontaktperson.Size = New System.Drawing.SizeF(5.125!, 0.25!)
        Me.lblKontaktperson.Text = Nothing
        Me.lblKontaktperson.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblMottagningsadress
        '
        Me.lblMottagningsadress.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblMottagningsadress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMottagningsadress.HyperLink = Nothing
        Me.lblMottagningsadress.Location = CType(resources.GetObject("lblMottagningsadress.Location"), System.Drawing.PointF)
        Me.lblMottagningsadress.Name = "lblMottagningsadress"
        Me.lblMottagningsadress.Size = New System.Drawing.SizeF(5.125!, 0.25!)
        Me.lblMottagningsadress.Text = Nothing
        Me.lblMottagningsadress.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTelefonnummer
        '
        Me.lblTelefonnummer.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTelefonnummer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTelefonnummer.HyperLink = Nothing
        Me.lblTelefonnummer.Location = CType(resources.GetObject("lblTelefonnummer.Location"), System.Drawing.PointF)
        Me.lblTelefonnummer.Name = "lblTelefonnummer"
        Me.lblTelefonnummer.Size = New System.Drawing.SizeF(1.388889!, 0.25!)
        Me.lblTelefonnummer.Text = Nothing
        Me.lblTelefonnummer.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblTelefaxnummer
        '
        Me.lblTelefaxnummer.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTelefaxnummer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTelefaxnummer.HyperLink = Nothing
        Me.lblTelefaxnummer.Location = CType(resources.GetObject("lblTelefaxnummer.Location"), System.Drawing.PointF)
        Me.lblTelefaxnummer.Name = "lblTelefaxnummer"
        Me.lblTelefaxnummer.Size = New System.Drawing.SizeF(1.388889!, 0.25!)
        Me.lblTelefaxnummer.Text = Nothing
        Me.lblTelefaxnummer.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblRPFrom
        '
        Me.lblRPFrom.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblRPFrom.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblRPFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRPFrom.HyperLink = Nothing
        Me.lblRPFrom.Location = CType(resources.GetObject("lblRPFrom.Location"), System.Drawing.PointF)
        Me.lblRPFrom.Name = "lblRPFrom"
        Me.lblRPFrom.Size = New System.Drawing.SizeF(1.284722!, 0.25!)
        Me.lblRPFrom.Text = Nothing
        '
        'lblRPTom
        '
        Me.lblRPTom.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblRPTom.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblRPTom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRPTom.HyperLink = Nothing
        Me.lblRPTom.Location = CType(resources.GetObject("lblRPTom.Location"), System.Drawing.PointF)
        Me.lblRPTom.Name = "lblRPTom"
        Me.lblRPTom.Size = New System.Drawing.SizeF(1.284722!, 0.25!)
        Me.lblRPTom.Text = Nothing
        '
        'lblAntalTVR
        '
        Me.lblAntalTVR.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblAntalTVR.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblAntalTVR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAntalTVR.HyperLink = Nothing
        Me.lblAntalTVR.Location = CType(resources.GetObject("lblAntalTVR.Location"), System.Drawing.PointF)
        Me.lblAntalTVR.Name = "lblAntalTVR"
        Me.lblAntalTVR.Size = New System.Drawing.SizeF(1.284722!, 0.25!)
        Me.lblAntalTVR.Text = Nothing
        '
        'lblDebPris
        '
        Me.lblDebPris.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblDebPris.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblDebPris.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDebPris.HyperLink = Nothing
        Me.lblDebPris.Location = CType(resources.GetObject("lblDebPris.Location"), System.Drawing.PointF)
        Me.lblDebPris.Name = "lblDebPris"
        Me.lblDebPris.Size = New System.Drawing.SizeF(1.284722!, 0.25!)
        Me.lblDebPris.Text = Nothing
        '
        'lblBasUtan
        '
        Me.lblBasUtan.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblBasUtan.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblBasUtan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBasUtan.HyperLink = Nothing
        Me.lblBasUtan.Location = CType(resources.GetObject("lblBasUtan.Location"), System.Drawing.PointF)
        Me.lblBasUtan.Name = "lblBasUtan"
        Me.lblBasUtan.Size = New System.Drawing.SizeF(1.1875!, 0.25!)
        Me.lblBasUtan.Text = Nothing
        '
        'lblProtUtan
        '
        Me.lblProtUtan.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblProtUtan.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblProtUtan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProtUtan.HyperLink = Nothing
        Me.lblProtUtan.Location = CType(resources.GetObject("lblProtUtan.Location"), System.Drawing.PointF)
        Me.lblProtUtan.Name = "lblProtUtan"
        Me.lblProtUtan.Size = New System.Drawing.SizeF(1.1875!, 0.25!)
        Me.lblProtUtan.Text = Nothing
        '
        'lblBasProtMed
        '
        Me.lblBasProtMed.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblBasProtMed.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblBasProtMed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBasProtMed.HyperLink = Nothing
        Me.lblBasProtMed.Location = CType(resources.GetObject("lblBasProtMed.Location"), System.Drawing.PointF)
        Me.lblBasProtMed.Name = "lblBasProtMed"
        Me.lblBasProtMed.Size = New System.Drawing.SizeF(1.1875!, 0.25!)
        Me.lblBasProtMed.Text = Nothing
        '
        'lblSummaTotTVE
        '
        Me.lblSummaTotTVE.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblSummaTotTVE.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblSummaTotTVE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSummaTotTVE.HyperLink = Nothing
        Me.lblSummaTotTVE.Location = CType(resources.GetObject("lblSummaTotTVE.Location"), System.Drawing.PointF)
        Me.lblSummaTotTVE.Name = "lblSummaTotTVE"
        Me.lblSummaTotTVE.Size = New System.Drawing.SizeF(1.1875!, 0.25!)
        Me.lblSummaTotTVE.Text = Nothing
        '
        'lblBG
        '
        Me.lblBG.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblBG.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBG.HyperLink = Nothing
        Me.lblBG.Location = CType(resources.GetObject("lblBG.Location"), System.Drawing.PointF)
        Me.lblBG.Name = "lblBG"
        Me.lblBG.Size = New System.Drawing.SizeF(0.1875!, 0.15625!)
        Me.lblBG.Text = Nothing
        Me.lblBG.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'chk65
        '
        Me.chk65.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.chk65.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk65.HyperLink = Nothing
        Me.chk65.Location = CType(resources.GetObject("chk65.Location"), System.Drawing.PointF)
        Me.chk65.Name = "chk65"
        Me.chk65.Size = New System.Drawing.SizeF(0.1875!, 0.1388889!)
        Me.chk65.Text = Nothing
        '
        'lblLevNo
        '
        Me.lblLevNo.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblLevNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLevNo.HyperLink = Nothing
        Me.lblLevNo.Location = CType(resources.GetObject("lblLevNo.Location"), System.Drawing.PointF)
        Me.lblLevNo.Name = "lblLevNo"
        Me.lblLevNo.Size = New System.Drawing.SizeF(0.625!, 0.25!)
        Me.lblLevNo.Text = Nothing
        Me.lblLevNo.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'lblClinicNo
        '
        Me.lblClinicNo.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblClinicNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblClinicNo.HyperLink = Nothing
        Me.lblClinicNo.Location = CType(resources.GetObject("lblClinicNo.Location"), System.Drawing.PointF)
        Me.lblClinicNo.Name = "lblClinicNo"
        Me.lblClinicNo.Size = New System.Drawing.SizeF(1.75!, 0.25!)
        Me.lblClinicNo.Text = Nothing
        Me.lblClinicNo.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'rptSamling99
        '
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 6.979167!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.lblEkonomiNamn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAdress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPostNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPostOrt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFaktDat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFaktnummer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFSkattFinns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOrgNummer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEkTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEkFax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKontoNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKontaktperson, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMottagningsadress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTelefonnummer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTelefaxnummer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRPFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRPTom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAntalTVR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDebPris, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBasUtan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProtUtan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBasProtMed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSummaTotTVE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLevNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblClinicNo, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' The handler is empty, so the report adds no values of its own at start and prints whatever
    ''' Text the caller has already set.
    ''' </summary>
    Private Sub rptSamling99_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart


    End Sub
End Class
