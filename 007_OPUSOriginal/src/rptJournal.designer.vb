Partial Public Class rptJournal
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptJournal))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.d_hash = New DataDynamics.ActiveReports.TextBox()
        Me.d_ID = New DataDynamics.ActiveReports.TextBox()
        Me.d_Dato = New DataDynamics.ActiveReports.TextBox()
        Me.d_Gruppe = New DataDynamics.ActiveReports.TextBox()
        Me.d_Tn = New DataDynamics.ActiveReports.TextBox()
        Me.d_Flate = New DataDynamics.ActiveReports.TextBox()
        Me.d_Takst = New DataDynamics.ActiveReports.TextBox()
        Me.d_T = New DataDynamics.ActiveReports.TextBox()
        Me.d_Min = New DataDynamics.ActiveReports.TextBox()
        Me.d_Tekst = New DataDynamics.ActiveReports.TextBox()
        Me.d_Hon = New DataDynamics.ActiveReports.TextBox()
        Me.d_S = New DataDynamics.ActiveReports.TextBox()
        Me.d_F = New DataDynamics.ActiveReports.TextBox()
        Me.d_GB = New DataDynamics.ActiveReports.TextBox()
        Me.d_DGB = New DataDynamics.ActiveReports.TextBox()
        Me.d_si = New DataDynamics.ActiveReports.TextBox()
        Me.txtTechnicanAmount = New DataDynamics.ActiveReports.TextBox()
        Me.d_JournalID = New DataDynamics.ActiveReports.TextBox()
        Me.d_UserID = New DataDynamics.ActiveReports.Label()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.C1 = New DataDynamics.ActiveReports.TextBox()
        Me.C2 = New DataDynamics.ActiveReports.TextBox()
        Me.C3 = New DataDynamics.ActiveReports.TextBox()
        Me.C4 = New DataDynamics.ActiveReports.TextBox()
        Me.C5 = New DataDynamics.ActiveReports.TextBox()
        Me.Field22 = New DataDynamics.ActiveReports.TextBox()
        Me.Dato = New DataDynamics.ActiveReports.TextBox()
        Me.Logo = New DataDynamics.ActiveReports.Picture()
        Me.C6 = New DataDynamics.ActiveReports.TextBox()
        Me.Behandlere = New DataDynamics.ActiveReports.TextBox()
        Me.DatoUtvalg = New DataDynamics.ActiveReports.TextBox()
        Me.C7 = New DataDynamics.ActiveReports.TextBox()
        Me.P1 = New DataDynamics.ActiveReports.TextBox()
        Me.P2 = New DataDynamics.ActiveReports.TextBox()
        Me.P3 = New DataDynamics.ActiveReports.TextBox()
        Me.P4 = New DataDynamics.ActiveReports.TextBox()
        Me.Fodt = New DataDynamics.ActiveReports.TextBox()
        Me.PatNo = New DataDynamics.ActiveReports.TextBox()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.Label5 = New DataDynamics.ActiveReports.Label()
        Me.lblFSigns = New DataDynamics.ActiveReports.Label()
        Me.lblSide = New DataDynamics.ActiveReports.Label()
        Me.Label2 = New DataDynamics.ActiveReports.Label()
        Me.Line3 = New DataDynamics.ActiveReports.Line()
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader()
        Me.Label6 = New DataDynamics.ActiveReports.Label()
        Me.lblID = New DataDynamics.ActiveReports.Label()
        Me.lblDato = New DataDynamics.ActiveReports.Label()
        Me.Label9 = New DataDynamics.ActiveReports.Label()
        Me.Label10 = New DataDynamics.ActiveReports.Label()
        Me.Label11 = New DataDynamics.ActiveReports.Label()
        Me.Label12 = New DataDynamics.ActiveReports.Label()
        Me.Label13 = New DataDynamics.ActiveReports.Label()
        Me.Label14 = New DataDynamics.ActiveReports.Label()
        Me.Label15 = New DataDynamics.ActiveReports.Label()
        Me.Label16 = New DataDynamics.ActiveReports.Label()
        Me.Label17 = New DataDynamics.ActiveReports.Label()
        Me.lblDGB = New DataDynamics.ActiveReports.Label()
        Me.lblGb = New DataDynamics.ActiveReports.Label()
        Me.lblF = New DataDynamics.ActiveReports.Label()
        Me.lblSi = New DataDynamics.ActiveReports.Label()
        Me.Line5 = New DataDynamics.ActiveReports.Line()
        Me.txtPID = New DataDynamics.ActiveReports.TextBox()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        Me.lblTechnicanAmount = New DataDynamics.ActiveReports.Label()
        Me.lblJournalID = New DataDynamics.ActiveReports.Label()
        Me.lblUserID = New DataDynamics.ActiveReports.Label()
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.tSum = New DataDynamics.ActiveReports.TextBox()
        Me.Label18 = New DataDynamics.ActiveReports.Label()
        Me.Label19 = New DataDynamics.ActiveReports.Label()
        Me.ISaldo = New DataDynamics.ActiveReports.TextBox()
        Me.Label20 = New DataDynamics.ActiveReports.Label()
        Me.USaldo = New DataDynamics.ActiveReports.TextBox()
        Me.Label21 = New DataDynamics.ActiveReports.Label()
        Me.TSaldo = New DataDynamics.ActiveReports.TextBox()
        Me.lblUtgSaldo = New DataDynamics.ActiveReports.Label()
        Me.SumUSaldo = New DataDynamics.ActiveReports.TextBox()
        Me.LineSUtgSaldo = New DataDynamics.ActiveReports.Line()
        Me.fldBeh = New DataDynamics.ActiveReports.TextBox()
        Me.Line4 = New DataDynamics.ActiveReports.Line()
        Me.lblPrintedBy = New DataDynamics.ActiveReports.Label()
        CType(Me.d_hash, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_ID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Gruppe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Tn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Flate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Takst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_T, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Hon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_S, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_F, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_GB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_DGB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_si, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTechnicanAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_JournalID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_UserID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Behandlere, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatoUtvalg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fodt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PatNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFSigns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDGB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTechnicanAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblJournalID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUserID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ISaldo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.USaldo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TSaldo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUtgSaldo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumUSaldo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fldBeh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.d_hash, Me.d_ID, Me.d_Dato, Me.d_Gruppe, Me.d_Tn, Me.d_Flate, Me.d_Takst, Me.d_T, Me.d_Min, Me.d_Tekst, Me.d_Hon, Me.d_S, Me.d_F, Me.d_GB, Me.d_DGB, Me.d_si, Me.txtTechnicanAmount, Me.d_JournalID, Me.d_UserID})
        Me.Detail.Height = 0.2!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'd_hash
        '
        Me.d_hash.Height = 0.1875!
        Me.d_hash.Left = 0.052!
        Me.d_hash.Name = "d_hash"
        Me.d_hash.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.d_hash.Text = Nothing
        Me.d_hash.Top = 0.0!
        Me.d_hash.Width = 0.1041667!
        '
        'd_ID
        '
        Me.d_ID.Height = 0.188!
        Me.d_ID.Left = 0.155!
        Me.d_ID.Name = "d_ID"
        Me.d_ID.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.d_ID.Top = 0.0!
        Me.d_ID.Width = 0.295!
        '
        'd_Dato
        '
        Me.d_Dato.Height = 0.188!
        Me.d_Dato.Left = 0.767!
        Me.d_Dato.Name = "d_Dato"
        Me.d_Dato.Style = "font-size: 8.25pt; text-align: center; ddo-char-set: 0"
        Me.d_Dato.Text = Nothing
        Me.d_Dato.Top = 0.0!
        Me.d_Dato.Width = 0.61!
        '
        'd_Gruppe
        '
        Me.d_Gruppe.Height = 0.1875!
        Me.d_Gruppe.Left = 1.405!
        Me.d_Gruppe.Name = "d_Gruppe"
        Me.d_Gruppe.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.d_Gruppe.Text = Nothing
        Me.d_Gruppe.Top = 0.0!
        Me.d_Gruppe.Width = 0.4900001!
        '
        'd_Tn
        '
        Me.d_Tn.Height = 0.188!
        Me.d_Tn.Left = 1.905!
        Me.d_Tn.Name = "d_Tn"
        Me.d_Tn.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.d_Tn.Text = Nothing
        Me.d_Tn.Top = 0.0!
        Me.d_Tn.Width = 0.21!
        '
        'd_Flate
        '
        Me.d_Flate.Height = 0.1875!
        Me.d_Flate.Left = 2.135417!
        Me.d_Flate.Name = "d_Flate"
        Me.d_Flate.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.d_Flate.Text = Nothing
        Me.d_Flate.Top = 0.0!
        Me.d_Flate.Width = 0.2285832!
        '
        'd_Takst
        '
        Me.d_Takst.Height = 0.1875!
        Me.d_Takst.Left = 2.399!
        Me.d_Takst.Name = "d_Takst"
        Me.d_Takst.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.d_Takst.Text = Nothing
        Me.d_Takst.Top = 0.0!
        Me.d_Takst.Width = 0.5347222!
        '
        'd_T
        '
        Me.d_T.Height = 0.1875!
        Me.d_T.Left = 2.934416!
        Me.d_T.Name = "d_T"
        Me.d_T.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.d_T.Text = Nothing
        Me.d_T.Top = 0.0!
        Me.d_T.Width = 0.1875!
        '
        'd_Min
        '
        Me.d_Min.Height = 0.1875!
        Me.d_Min.Left = 3.131417!
        Me.d_Min.Name = "d_Min"
        Me.d_Min.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.d_Min.Text = Nothing
        Me.d_Min.Top = 0.0!
        Me.d_Min.Width = 0.3125!
        '
        'd_Tekst
        '
        Me.d_Tekst.Height = 0.1875!
        Me.d_Tekst.Left = 3.443416!
        Me.d_Tekst.Name = "d_Tekst"
        Me.d_Tekst.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.d_Tekst.Text = Nothing
        Me.d_Tekst.Top = 0.0!
        Me.d_Tekst.Width = 1.392584!
        '
        'd_Hon
        '
        Me.d_Hon.Height = 0.188!
        Me.d_Hon.Left = 6.687!
        Me.d_Hon.Name = "d_Hon"
        Me.d_Hon.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.d_Hon.Text = Nothing
        Me.d_Hon.Top = 1.862645E-09!
        Me.d_Hon.Width = 0.5630002!
        '
        'd_S
        '
        Me.d_S.Height = 0.188!
        Me.d_S.Left = 7.249001!
        Me.d_S.Name = "d_S"
        Me.d_S.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.d_S.Text = Nothing
        Me.d_S.Top = 1.862645E-09!
        Me.d_S.Width = 0.16!
        '
        'd_F
        '
        Me.d_F.Height = 0.1875!
        Me.d_F.Left = 4.877416!
        Me.d_F.Name = "d_F"
        Me.d_F.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.d_F.Text = Nothing
        Me.d_F.Top = 0.0!
        Me.d_F.Visible = False
        Me.d_F.Width = 0.1875!
        '
        'd_GB
        '
        Me.d_GB.Height = 0.188!
        Me.d_GB.Left = 5.075417!
        Me.d_GB.Name = "d_GB"
        Me.d_GB.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.d_GB.Text = Nothing
        Me.d_GB.Top = 0.0!
        Me.d_GB.Visible = False
        Me.d_GB.Width = 0.5895832!
        '
        'd_DGB
        '
        Me.d_DGB.Height = 0.188!
        Me.d_DGB.Left = 5.670417!
        Me.d_DGB.Name = "d_DGB"
        Me.d_DGB.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.d_DGB.Text = Nothing
        Me.d_DGB.Top = 0.0!
        Me.d_DGB.Visible = False
        Me.d_DGB.Width = 0.563!
        '
        'd_si
        '
        Me.d_si.Height = 0.188!
        Me.d_si.Left = 7.396!
        Me.d_si.Name = "d_si"
        Me.d_si.Style = "font-size: 8.5pt; text-align: left; ddo-char-set: 0"
        Me.d_si.Text = Nothing
        Me.d_si.Top = 0.0!
        Me.d_si.Width = 0.16!
        '
        'txtTechnicanAmount
        '
        Me.txtTechnicanAmount.Height = 0.15!
        Me.txtTechnicanAmount.Left = 6.228!
        Me.txtTechnicanAmount.Name = "txtTechnicanAmount"
        Me.txtTechnicanAmount.Style = "font-size: 7pt; text-align: right; vertical-align: middle"
        Me.txtTechnicanAmount.Text = Nothing
        Me.txtTechnicanAmount.Top = 0.02!
        Me.txtTechnicanAmount.Width = 0.449!
        '
        'd_JournalID
        '
        Me.d_JournalID.Height = 0.188!
        Me.d_JournalID.Left = 7.5!
        Me.d_JournalID.Name = "d_JournalID"
        Me.d_JournalID.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.d_JournalID.Text = Nothing
        Me.d_JournalID.Top = 0.0!
        Me.d_JournalID.Width = 0.51!
        '
        'd_UserID
        '
        Me.d_UserID.Height = 0.188!
        Me.d_UserID.HyperLink = Nothing
        Me.d_UserID.Left = 0.46!
        Me.d_UserID.Name = "d_UserID"
        Me.d_UserID.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.d_UserID.Text = ""
        Me.d_UserID.Top = 0.0!
        Me.d_UserID.Width = 0.295!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.Field22, Me.Dato, Me.Logo, Me.C6, Me.Behandlere, Me.DatoUtvalg, Me.C7, Me.P1, Me.P2, Me.P3, Me.P4, Me.Fodt, Me.PatNo})
        Me.PageHeader.Height = 2.625!
        Me.PageHeader.Name = "PageHeader"
        '
        'C1
        '
        Me.C1.Height = 0.1574803!
        Me.C1.Left = 0.9347222!
        Me.C1.Name = "C1"
        Me.C1.Style = "font-weight: bold; ddo-char-set: 0"
        Me.C1.Text = Nothing
        Me.C1.Top = 0.0!
        Me.C1.Width = 3.789583!
        '
        'C2
        '
        Me.C2.Height = 0.1574803!
        Me.C2.Left = 0.9347222!
        Me.C2.Name = "C2"
        Me.C2.Style = "font-weight: bold; ddo-char-set: 0"
        Me.C2.Text = Nothing
        Me.C2.Top = 0.2025463!
        Me.C2.Width = 3.395833!
        '
        'C3
        '
        Me.C3.Height = 0.1574803!
        Me.C3.Left = 0.9347222!
        Me.C3.Name = "C3"
        Me.C3.Style = "font-weight: bold; ddo-char-set: 0"
        Me.C3.Text = Nothing
        Me.C3.Top = 0.4050926!
        Me.C3.Width = 3.395833!
        '
        'C4
        '
        Me.C4.Height = 0.1574803!
        Me.C4.Left = 0.9347222!
        Me.C4.Name = "C4"
        Me.C4.Style = "font-weight: bold; ddo-char-set: 0"
        Me.C4.Text = Nothing
        Me.C4.Top = 0.6076389!
        Me.C4.Width = 3.395833!
        '
        'C5
        '
        Me.C5.Height = 0.1574803!
        Me.C5.Left = 0.9347222!
        Me.C5.Name = "C5"
        Me.C5.Style = "font-weight: bold; ddo-char-set: 0"
        Me.C5.Text = Nothing
        Me.C5.Top = 0.8101852!
        Me.C5.Width = 3.395833!
        '
        'Field22
        '
        Me.Field22.Height = 0.25!
        Me.Field22.Left = 5.0!
        Me.Field22.Name = "Field22"
        Me.Field22.Style = "font-size: 14.5pt; font-weight: bold; ddo-char-set: 0"
        Me.Field22.Text = "Journalutskrift"
        Me.Field22.Top = 0.0!
        Me.Field22.Width = 2.125!
        '
        'Dato
        '
        Me.Dato.Height = 0.1875!
        Me.Dato.Left = 5.0!
        Me.Dato.Name = "Dato"
        Me.Dato.Style = "font-weight: bold; ddo-char-set: 0"
        Me.Dato.Text = Nothing
        Me.Dato.Top = 0.3125!
        Me.Dato.Width = 2.125!
        '
        'Logo
        '
        Me.Logo.Height = 0.9375!
        Me.Logo.HyperLink = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.Left = 0.0625!
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Name = "Logo"
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.Logo.Top = 0.0!
        Me.Logo.Width = 0.75!
        '
        'C6
        '
        Me.C6.Height = 0.1574803!
        Me.C6.Left = 0.9347222!
        Me.C6.Name = "C6"
        Me.C6.Style = "font-weight: bold; ddo-char-set: 0"
        Me.C6.Text = Nothing
        Me.C6.Top = 1.012731!
        Me.C6.Width = 3.395833!
        '
        'Behandlere
        '
        Me.Behandlere.Height = 1.197917!
        Me.Behandlere.Left = 5.0!
        Me.Behandlere.Name = "Behandlere"
        Me.Behandlere.Style = "font-size: 8pt"
        Me.Behandlere.Text = Nothing
        Me.Behandlere.Top = 0.8125!
        Me.Behandlere.Width = 2.125!
        '
        'DatoUtvalg
        '
        Me.DatoUtvalg.Height = 0.1875!
        Me.DatoUtvalg.Left = 5.0!
        Me.DatoUtvalg.Name = "DatoUtvalg"
        Me.DatoUtvalg.Style = "font-size: 8pt"
        Me.DatoUtvalg.Text = Nothing
        Me.DatoUtvalg.Top = 0.5625!
        Me.DatoUtvalg.Width = 2.125!
        '
        'C7
        '
        Me.C7.Height = 0.1574803!
        Me.C7.Left = 0.9347222!
        Me.C7.Name = "C7"
        Me.C7.Style = "font-weight: bold; ddo-char-set: 0"
        Me.C7.Text = Nothing
        Me.C7.Top = 1.215278!
        Me.C7.Width = 3.395833!
        '
        'P1
        '
        Me.P1.Height = 0.1979167!
        Me.P1.Left = 0.05208333!
        Me.P1.Name = "P1"
        Me.P1.Style = "font-weight: bold; ddo-char-set: 0"
        Me.P1.Text = Nothing
        Me.P1.Top = 1.875!
        Me.P1.Width = 3.104167!
        '
        'P2
        '
        Me.P2.Height = 0.1979167!
        Me.P2.Left = 0.05208333!
        Me.P2.Name = "P2"
        Me.P2.Style = "font-weight: bold; ddo-char-set: 0"
        Me.P2.Text = Nothing
        Me.P2.Top = 2.072917!
        Me.P2.Width = 3.104167!
        '
        'P3
        '
        Me.P3.Height = 0.1458333!
        Me.P3.Left = 0.05208333!
        Me.P3.Name = "P3"
        Me.P3.Style = "font-weight: bold; ddo-char-set: 0"
        Me.P3.Text = Nothing
        Me.P3.Top = 2.270833!
        Me.P3.Width = 3.104167!
        '
        'P4
        '
        Me.P4.Height = 0.1979167!
        Me.P4.Left = 0.05208333!
        Me.P4.Name = "P4"
        Me.P4.Style = "font-weight: bold; ddo-char-set: 0"
        Me.P4.Text = Nothing
        Me.P4.Top = 2.416667!
        Me.P4.Width = 3.104167!
        '
        'Fodt
        '
        Me.Fodt.Height = 0.1875!
        Me.Fodt.Left = 5.0!
        Me.Fodt.Name = "Fodt"
        Me.Fodt.Style = "font-weight: bold; ddo-char-set: 0"
        Me.Fodt.Text = Nothing
        Me.Fodt.Top = 2.083333!
        Me.Fodt.Width = 2.125!
        '
        'PatNo
        '
        Me.PatNo.Height = 0.1875!
        Me.PatNo.Left = 5.0!
        Me.PatNo.Name = "PatNo"
        Me.PatNo.Style = "font-weight: bold; ddo-char-set: 0"
        Me.PatNo.Text = Nothing
        Me.PatNo.Top = 2.270833!
        Me.PatNo.Width = 2.125!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.Label5, Me.lblFSigns, Me.lblSide, Me.Label2, Me.Line3, Me.lblPrintedBy})
        Me.PageFooter.Height = 1.083333!
        Me.PageFooter.Name = "PageFooter"
        '
        'Label1
        '
        Me.Label1.Height = 0.1875!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.063!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.5pt; font-style: italic; ddo-char-set: 0"
        Me.Label1.Text = """Tegnforklaring"
        Me.Label1.Top = 0.073!
        Me.Label1.Width = 1.0!
        '
        'Label5
        '
        Me.Label5.Height = 0.188!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.063!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.Label5.Text = """#(registreringstype) f-Funn d-Diagnose t-Terapi p-Planlagt u-Utført T: Taksttype L-" &
            "lav M-middels H-høy E-egen T-timepris"
        Me.Label5.Top = 0.26!
        Me.Label5.Width = 7.104!
        '
        'lblFSigns
        '
        Me.lblFSigns.Height = 0.3958333!
        Me.lblFSigns.HyperLink = Nothing
        Me.lblFSigns.Left = 0.063!
        Me.lblFSigns.Name = "lblFSigns"
        Me.lblFSigns.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.lblFSigns.Text = "Si: Signerad   Fd: Fördelning   N-Normal  P-Patient 100%  F-FK 100%  B-Barntand" &
            "vård  D-Förhöjd ersättning"
        Me.lblFSigns.Top = 0.448!
        Me.lblFSigns.Visible = False
        Me.lblFSigns.Width = 7.104167!
        '
        'lblSide
        '
        Me.lblSide.Height = 0.1875!
        Me.lblSide.HyperLink = Nothing
        Me.lblSide.Left = 6.322917!
        Me.lblSide.Name = "lblSide"
        Me.lblSide.Style = "font-size: 8pt"
        Me.lblSide.Text = Nothing
        Me.lblSide.Top = 0.8854167!
        Me.lblSide.Width = 0.8541667!
        '
        'Label2
        '
        Me.Label2.Height = 0.1875!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.0625!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.Label2.Text = "Takst: Takstnr. i h.h.t. offentlig takstnorm"
        Me.Label2.Top = 0.07291666!
        Me.Label2.Width = 6.104167!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 0.05!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.0625!
        Me.Line3.Width = 7.95!
        Me.Line3.X1 = 0.05!
        Me.Line3.X2 = 8.0!
        Me.Line3.Y1 = 0.0625!
        Me.Line3.Y2 = 0.0625!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label6, Me.lblID, Me.lblDato, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.Label13, Me.Label14, Me.Label15, Me.Label16, Me.Label17, Me.lblDGB, Me.lblGb, Me.lblF, Me.lblSi, Me.Line5, Me.txtPID, Me.Line1, Me.lblTechnicanAmount, Me.lblJournalID, Me.lblUserID})
        Me.GroupHeader1.Height = 0.41!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'Label6
        '
        Me.Label6.Height = 0.1875!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 0.05208333!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.Label6.Text = "#"
        Me.Label6.Top = 0.03125!
        Me.Label6.Width = 0.1041667!
        '
        'lblID
        '
        Me.lblID.Height = 0.188!
        Me.lblID.HyperLink = Nothing
        Me.lblID.Left = 0.155!
        Me.lblID.Name = "lblID"
        Me.lblID.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.lblID.Text = "ID"
        Me.lblID.Top = 0.031!
        Me.lblID.Width = 0.295!
        '
        'lblDato
        '
        Me.lblDato.Height = 0.188!
        Me.lblDato.HyperLink = Nothing
        Me.lblDato.Left = 0.767!
        Me.lblDato.Name = "lblDato"
        Me.lblDato.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.lblDato.Text = "Dato"
        Me.lblDato.Top = 0.031!
        Me.lblDato.Width = 0.61!
        '
        'Label9
        '
        Me.Label9.Height = 0.1875!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 1.405!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.Label9.Text = "Gruppe"
        Me.Label9.Top = 0.031!
        Me.Label9.Width = 0.499583!
        '
        'Label10
        '
        Me.Label10.Height = 0.1875!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 1.905!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.Label10.Text = "Tn"
        Me.Label10.Top = 0.03125!
        Me.Label10.Width = 0.2095829!
        '
        'Label11
        '
        Me.Label11.Height = 0.188!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 2.125!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.Label11.Text = "Flate"
        Me.Label11.Top = 0.031!
        Me.Label11.Width = 0.3!
        '
        'Label12
        '
        Me.Label12.Height = 0.1875!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 2.429!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.Label12.Text = "Takst"
        Me.Label12.Top = 0.03125!
        Me.Label12.Width = 0.375!
        '
        'Label13
        '
        Me.Label13.Height = 0.1875!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 2.924!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.Label13.Text = "T"
        Me.Label13.Top = 0.03125!
        Me.Label13.Width = 0.1875!
        '
        'Label14
        '
        Me.Label14.Height = 0.1875!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 3.121!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.Label14.Text = "Min"
        Me.Label14.Top = 0.03125!
        Me.Label14.Width = 0.3125!
        '
        'Label15
        '
        Me.Label15.Height = 0.188!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 7.249001!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.Label15.Text = "S"
        Me.Label15.Top = 0.031!
        Me.Label15.Width = 0.16!
        '
        'Label16
        '
        Me.Label16.Height = 0.1875!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 6.687!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.Label16.Text = "Hon"
        Me.Label16.Top = 0.031!
        Me.Label16.Width = 0.5125828!
        '
        'Label17
        '
        Me.Label17.Height = 0.1875!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 3.433!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Label17.Text = "Tekst"
        Me.Label17.Top = 0.03125!
        Me.Label17.Width = 0.7604167!
        '
        'lblDGB
        '
        Me.lblDGB.Height = 0.375!
        Me.lblDGB.HyperLink = Nothing
        Me.lblDGB.Left = 5.66!
        Me.lblDGB.Name = "lblDGB"
        Me.lblDGB.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.lblDGB.Text = "Fk kar gr / RefPris"
        Me.lblDGB.Top = 0.03125!
        Me.lblDGB.Visible = False
        Me.lblDGB.Width = 0.563!
        '
        'lblGb
        '
        Me.lblGb.Height = 0.375!
        Me.lblGb.HyperLink = Nothing
        Me.lblGb.Left = 5.065!
        Me.lblGb.Name = "lblGb"
        Me.lblGb.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.lblGb.Text = "Fk direkt / BerRefPris"
        Me.lblGb.Top = 0.03125!
        Me.lblGb.Visible = False
        Me.lblGb.Width = 0.6!
        '
        'lblF
        '
        Me.lblF.Height = 0.1875!
        Me.lblF.HyperLink = Nothing
        Me.lblF.Left = 4.867!
        Me.lblF.Name = "lblF"
        Me.lblF.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.lblF.Text = "Fd"
        Me.lblF.Top = 0.03125!
        Me.lblF.Visible = False
        Me.lblF.Width = 0.1875!
        '
        'lblSi
        '
        Me.lblSi.Height = 0.188!
        Me.lblSi.HyperLink = Nothing
        Me.lblSi.Left = 7.405001!
        Me.lblSi.Name = "lblSi"
        Me.lblSi.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.lblSi.Text = "Si"
        Me.lblSi.Top = 0.031!
        Me.lblSi.Width = 0.16!
        '
        'Line5
        '
        Me.Line5.Height = 0.0!
        Me.Line5.Left = 0.05208333!
        Me.Line5.LineWeight = 5.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.0!
        Me.Line5.Width = 7.947917!
        Me.Line5.X1 = 0.05208333!
        Me.Line5.X2 = 8.0!
        Me.Line5.Y1 = 0.0!
        Me.Line5.Y2 = 0.0!
        '
        'txtPID
        '
        Me.txtPID.Height = 0.125!
        Me.txtPID.Left = 4.211!
        Me.txtPID.Name = "txtPID"
        Me.txtPID.Style = "ddo-char-set: 0"
        Me.txtPID.Text = Nothing
        Me.txtPID.Top = 0.094!
        Me.txtPID.Visible = False
        Me.txtPID.Width = 0.625!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.0625!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.25!
        Me.Line1.Width = 7.9375!
        Me.Line1.X1 = 0.0625!
        Me.Line1.X2 = 8.0!
        Me.Line1.Y1 = 0.25!
        Me.Line1.Y2 = 0.25!
        '
        'lblTechnicanAmount
        '
        Me.lblTechnicanAmount.Height = 0.188!
        Me.lblTechnicanAmount.HyperLink = Nothing
        Me.lblTechnicanAmount.Left = 6.228!
        Me.lblTechnicanAmount.Name = "lblTechnicanAmount"
        Me.lblTechnicanAmount.Style = "font-size: 8pt"
        Me.lblTechnicanAmount.Text = "Tek.and"
        Me.lblTechnicanAmount.Top = 0.031!
        Me.lblTechnicanAmount.Width = 0.4489999!
        '
        'lblJournalID
        '
        Me.lblJournalID.Height = 0.38!
        Me.lblJournalID.HyperLink = Nothing
        Me.lblJournalID.Left = 7.56!
        Me.lblJournalID.Name = "lblJournalID"
        Me.lblJournalID.Style = "font-size: 8.5pt"
        Me.lblJournalID.Text = "Journal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ID"
        Me.lblJournalID.Top = 0.03!
        Me.lblJournalID.Width = 0.45!
        '
        'lblUserID
        '
        Me.lblUserID.Height = 0.188!
        Me.lblUserID.HyperLink = Nothing
        Me.lblUserID.Left = 0.46!
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.lblUserID.Text = "U"
        Me.lblUserID.Top = 0.031!
        Me.lblUserID.Width = 0.295!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line2, Me.tSum, Me.Label18, Me.Label19, Me.ISaldo, Me.Label20, Me.USaldo, Me.Label21, Me.TSaldo, Me.lblUtgSaldo, Me.SumUSaldo, Me.LineSUtgSaldo, Me.fldBeh, Me.Line4})
        Me.GroupFooter1.Height = 0.9513889!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.05!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.02083333!
        Me.Line2.Width = 7.95!
        Me.Line2.X1 = 0.05!
        Me.Line2.X2 = 8.0!
        Me.Line2.Y1 = 0.02083333!
        Me.Line2.Y2 = 0.02083333!
        '
        'tSum
        '
        Me.tSum.Height = 0.188!
        Me.tSum.Left = 6.61!
        Me.tSum.Name = "tSum"
        Me.tSum.Style = "font-size: 8pt; text-align: right"
        Me.tSum.Text = Nothing
        Me.tSum.Top = 0.083!
        Me.tSum.Width = 0.665!
        '
        'Label18
        '
        Me.Label18.Height = 0.1875!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 5.75!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-size: 8pt; text-align: right"
        Me.Label18.Text = "Total"
        Me.Label18.Top = 0.083!
        Me.Label18.Width = 0.78125!
        '
        'Label19
        '
        Me.Label19.Height = 0.1875!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 0.375!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-size: 8pt; text-align: center"
        Me.Label19.Text = "Inngående Saldo:"
        Me.Label19.Top = 0.08333334!
        Me.Label19.Width = 1.0625!
        '
        'ISaldo
        '
        Me.ISaldo.Height = 0.1875!
        Me.ISaldo.Left = 1.4375!
        Me.ISaldo.Name = "ISaldo"
        Me.ISaldo.Style = "font-size: 8pt; text-align: right"
        Me.ISaldo.Text = Nothing
        Me.ISaldo.Top = 0.08333334!
        Me.ISaldo.Width = 0.75!
        '
        'Label20
        '
        Me.Label20.Height = 0.1875!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 2.25!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-size: 8pt; text-align: center"
        Me.Label20.Text = "Utgående Saldo:"
        Me.Label20.Top = 0.08333334!
        Me.Label20.Width = 1.0625!
        '
        'USaldo
        '
        Me.USaldo.Height = 0.1875!
        Me.USaldo.Left = 3.3125!
        Me.USaldo.Name = "USaldo"
        Me.USaldo.Style = "font-size: 8pt; text-align: right"
        Me.USaldo.Text = Nothing
        Me.USaldo.Top = 0.08333334!
        Me.USaldo.Width = 0.75!
        '
        'Label21
        '
        Me.Label21.Height = 0.1875!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 4.125!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-size: 8pt; text-align: center"
        Me.Label21.Text = "Total Saldo:"
        Me.Label21.Top = 0.08333334!
        Me.Label21.Width = 0.875!
        '
        'TSaldo
        '
        Me.TSaldo.Height = 0.1875!
        Me.TSaldo.Left = 5.0!
        Me.TSaldo.Name = "TSaldo"
        Me.TSaldo.Style = "font-size: 8pt; text-align: right"
        Me.TSaldo.Text = Nothing
        Me.TSaldo.Top = 0.08333334!
        Me.TSaldo.Width = 0.75!
        '
        'lblUtgSaldo
        '
        Me.lblUtgSaldo.Height = 0.1875!
        Me.lblUtgSaldo.HyperLink = Nothing
        Me.lblUtgSaldo.Left = 1.444389!
        Me.lblUtgSaldo.Name = "lblUtgSaldo"
        Me.lblUtgSaldo.Style = "font-size: 8pt; text-align: center"
        Me.lblUtgSaldo.Text = "Summa utg. Saldo:"
        Me.lblUtgSaldo.Top = 0.3333333!
        Me.lblUtgSaldo.Visible = False
        Me.lblUtgSaldo.Width = 1.868111!
        '
        'SumUSaldo
        '
        Me.SumUSaldo.Height = 0.1875!
        Me.SumUSaldo.Left = 3.3125!
        Me.SumUSaldo.Name = "SumUSaldo"
        Me.SumUSaldo.Style = "font-size: 8pt"
        Me.SumUSaldo.Text = Nothing
        Me.SumUSaldo.Top = 0.3333333!
        Me.SumUSaldo.Visible = False
        Me.SumUSaldo.Width = 0.75!
        '
        'LineSUtgSaldo
        '
        Me.LineSUtgSaldo.Height = 0.001066297!
        Me.LineSUtgSaldo.Left = 0.3754921!
        Me.LineSUtgSaldo.LineWeight = 1.0!
        Me.LineSUtgSaldo.Name = "LineSUtgSaldo"
        Me.LineSUtgSaldo.Top = 0.3020833!
        Me.LineSUtgSaldo.Visible = False
        Me.LineSUtgSaldo.Width = 3.676591!
        Me.LineSUtgSaldo.X1 = 0.3754921!
        Me.LineSUtgSaldo.X2 = 4.052083!
        Me.LineSUtgSaldo.Y1 = 0.3031496!
        Me.LineSUtgSaldo.Y2 = 0.3020833!
        '
        'fldBeh
        '
        Me.fldBeh.CanShrink = True
        Me.fldBeh.Height = 0.1875!
        Me.fldBeh.Left = 0.375!
        Me.fldBeh.Name = "fldBeh"
        Me.fldBeh.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.fldBeh.Text = Nothing
        Me.fldBeh.Top = 0.71875!
        Me.fldBeh.Width = 7.041667!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 0.05!
        Me.Line4.LineWeight = 5.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.5833333!
        Me.Line4.Width = 7.95!
        Me.Line4.X1 = 0.05!
        Me.Line4.X2 = 8.0!
        Me.Line4.Y1 = 0.5833333!
        Me.Line4.Y2 = 0.5833333!
        '
        'lblPrintedBy
        '
        Me.lblPrintedBy.Height = 0.1875!
        Me.lblPrintedBy.HyperLink = Nothing
        Me.lblPrintedBy.Left = 0.083!
        Me.lblPrintedBy.Name = "lblPrintedBy"
        Me.lblPrintedBy.Style = "font-size: 8pt; text-align: left"
        Me.lblPrintedBy.Text = "Test av printed by test"
        Me.lblPrintedBy.Top = 0.8850001!
        Me.lblPrintedBy.Width = 5.85!
        '
        'rptJournal
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 8.041667!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; f" &
                "ont-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.d_hash, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_ID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Gruppe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Tn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Flate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Takst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_T, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Tekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Hon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_S, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_F, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_GB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_DGB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_si, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTechnicanAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_JournalID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_UserID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Behandlere, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatoUtvalg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fodt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PatNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFSigns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDGB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTechnicanAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblJournalID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUserID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ISaldo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.USaldo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TSaldo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUtgSaldo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumUSaldo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fldBeh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub


    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public C1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Field22 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Dato As DataDynamics.ActiveReports.TextBox = Nothing
    Public Logo As DataDynamics.ActiveReports.Picture = Nothing
    Public C6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Behandlere As DataDynamics.ActiveReports.TextBox = Nothing
    Public DatoUtvalg As DataDynamics.ActiveReports.TextBox = Nothing
    Public C7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Fodt As DataDynamics.ActiveReports.TextBox = Nothing
    Public PatNo As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label6 As DataDynamics.ActiveReports.Label = Nothing
    Public lblID As DataDynamics.ActiveReports.Label = Nothing
    Public lblDato As DataDynamics.ActiveReports.Label = Nothing
    Public Label9 As DataDynamics.ActiveReports.Label = Nothing
    Public Label10 As DataDynamics.ActiveReports.Label = Nothing
    Public Label11 As DataDynamics.ActiveReports.Label = Nothing
    Public Label12 As DataDynamics.ActiveReports.Label = Nothing
    Public Label13 As DataDynamics.ActiveReports.Label = Nothing
    Public Label14 As DataDynamics.ActiveReports.Label = Nothing
    Public Label15 As DataDynamics.ActiveReports.Label = Nothing
    Public Label16 As DataDynamics.ActiveReports.Label = Nothing
    Public Label17 As DataDynamics.ActiveReports.Label = Nothing
    Public lblDGB As DataDynamics.ActiveReports.Label = Nothing
    Public lblGb As DataDynamics.ActiveReports.Label = Nothing
    Public lblF As DataDynamics.ActiveReports.Label = Nothing
    Public lblSi As DataDynamics.ActiveReports.Label = Nothing
    Public Line5 As DataDynamics.ActiveReports.Line = Nothing
    Public txtPID As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_hash As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_ID As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_Dato As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_Gruppe As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_Tn As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_Flate As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_Takst As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_T As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_Min As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_Tekst As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_Hon As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_S As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_F As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_GB As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_DGB As DataDynamics.ActiveReports.TextBox = Nothing
    Public d_si As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public tSum As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label18 As DataDynamics.ActiveReports.Label = Nothing
    Public Label19 As DataDynamics.ActiveReports.Label = Nothing
    Public ISaldo As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label20 As DataDynamics.ActiveReports.Label = Nothing
    Public USaldo As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label21 As DataDynamics.ActiveReports.Label = Nothing
    Public TSaldo As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblUtgSaldo As DataDynamics.ActiveReports.Label = Nothing
    Public SumUSaldo As DataDynamics.ActiveReports.TextBox = Nothing
    Public LineSUtgSaldo As DataDynamics.ActiveReports.Line = Nothing
    Public fldBeh As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line4 As DataDynamics.ActiveReports.Line = Nothing
    Public Line3 As DataDynamics.ActiveReports.Line = Nothing
    Public Label1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label5 As DataDynamics.ActiveReports.Label = Nothing
    Public lblFSigns As DataDynamics.ActiveReports.Label = Nothing
    Public lblSide As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line1 As DataDynamics.ActiveReports.Line
    Public WithEvents txtTechnicanAmount As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblTechnicanAmount As DataDynamics.ActiveReports.Label
    Private WithEvents d_JournalID As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblJournalID As DataDynamics.ActiveReports.Label
    Private WithEvents lblPrintedBy As DataDynamics.ActiveReports.Label
    Public Label2 As DataDynamics.ActiveReports.Label = Nothing
End Class
