Partial Public Class rptIsFaktura
	Inherits DataDynamics.ActiveReports.ActiveReport
	
	
	Public WithEvents DTakstTR As DataDynamics.ActiveReports.Label
	Public WithEvents Label9 As DataDynamics.ActiveReports.Label
	Public WithEvents Line4 As DataDynamics.ActiveReports.Line
	Public WithEvents Label10 As DataDynamics.ActiveReports.Label
	Public WithEvents Line5 As DataDynamics.ActiveReports.Line
	Public WithEvents Label11 As DataDynamics.ActiveReports.Label
	Public WithEvents DMin As DataDynamics.ActiveReports.Label
	Public WithEvents Label12 As DataDynamics.ActiveReports.Label
	Public WithEvents DBelopTR As DataDynamics.ActiveReports.Label
	Public WithEvents Label15 As DataDynamics.ActiveReports.Label
	Public WithEvents Label19 As DataDynamics.ActiveReports.Label
	Public WithEvents DTypeTR As DataDynamics.ActiveReports.Label
	Public WithEvents Label20 As DataDynamics.ActiveReports.Label
	Public WithEvents Line1 As DataDynamics.ActiveReports.Line
	Public WithEvents Line2 As DataDynamics.ActiveReports.Line
	Public WithEvents Line7 As DataDynamics.ActiveReports.Line
	Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
	Friend WithEvents Shape2 As DataDynamics.ActiveReports.Shape
	Public WithEvents lblPat As DataDynamics.ActiveReports.Label
	Public WithEvents lblProv As DataDynamics.ActiveReports.Label
	Public WithEvents PatKtTR As DataDynamics.ActiveReports.Label
	Public WithEvents DentistKtTR As DataDynamics.ActiveReports.Label
	Public WithEvents DentistNameTR As DataDynamics.ActiveReports.Label
	Public WithEvents PatNameTR As DataDynamics.ActiveReports.Label
	Public WithEvents DentistAddrTR As DataDynamics.ActiveReports.Label
	Public WithEvents PatAddrTR As DataDynamics.ActiveReports.Label
	Friend WithEvents Shape3 As DataDynamics.ActiveReports.Shape
	Public WithEvents DentistPostalOfficeTR As DataDynamics.ActiveReports.Label
	Friend WithEvents Label21 As DataDynamics.ActiveReports.Label
	Public WithEvents PatPostalOfficeTR As DataDynamics.ActiveReports.Label
	Public WithEvents PKt As DataDynamics.ActiveReports.Label
	Public WithEvents lblKt As DataDynamics.ActiveReports.Label
	Friend WithEvents Line8 As DataDynamics.ActiveReports.Line
	Private WithEvents imgSignature As DataDynamics.ActiveReports.Picture
	Friend WithEvents Line9 As DataDynamics.ActiveReports.Line
	
	Public Sub New()
		MyBase.New
		
		'This call is required by the Designer.
		InitializeComponent
		
		' set margins so that it will print on US letter paper (and most A4 paper)
		Me.PageSettings.Margins.Left = 0.6!
		Me.PageSettings.Margins.Top = 0.2!
		Me.PageSettings.Margins.Right = 0.15748031496062992!
		Me.PageSettings.Margins.Bottom = 0.2!
		
	End Sub
	
	Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
	Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
	Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
	Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
	Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
	Public lblHeader As DataDynamics.ActiveReports.Label = Nothing
	Public lblFakturaDato As DataDynamics.ActiveReports.Label = Nothing
	Public lblFakturanr As DataDynamics.ActiveReports.Label = Nothing
	Public lblForfall As DataDynamics.ActiveReports.Label = Nothing
	Public lblPasientnr As DataDynamics.ActiveReports.Label = Nothing
	Public PNavn As DataDynamics.ActiveReports.Label = Nothing
	Public PAdr1 As DataDynamics.ActiveReports.Label = Nothing
	Public PAdr2 As DataDynamics.ActiveReports.Label = Nothing
	Public PPost As DataDynamics.ActiveReports.Label = Nothing
	Public PSted As DataDynamics.ActiveReports.Label = Nothing
	Public Logo As DataDynamics.ActiveReports.Picture = Nothing
	Public C1 As DataDynamics.ActiveReports.Label = Nothing
	Public C2 As DataDynamics.ActiveReports.Label = Nothing
	Public C3 As DataDynamics.ActiveReports.Label = Nothing
	Public C4 As DataDynamics.ActiveReports.Label = Nothing
	Public C5 As DataDynamics.ActiveReports.Label = Nothing
	Public FakturaDato As DataDynamics.ActiveReports.Label = Nothing
	Public Fakturanr As DataDynamics.ActiveReports.Label = Nothing
	Public Forfallsdato As DataDynamics.ActiveReports.Label = Nothing
	Public Pasientnr As DataDynamics.ActiveReports.Label = Nothing
	Public C6 As DataDynamics.ActiveReports.Label = Nothing
	Public Label13 As DataDynamics.ActiveReports.Label = Nothing
	Public Sidenr As DataDynamics.ActiveReports.Label = Nothing
	Public Label1 As DataDynamics.ActiveReports.Label = Nothing
	Public Label2 As DataDynamics.ActiveReports.Label = Nothing
	Public Label3 As DataDynamics.ActiveReports.Label = Nothing
	Public Label4 As DataDynamics.ActiveReports.Label = Nothing
	Public Label5 As DataDynamics.ActiveReports.Label = Nothing
	Public Label6 As DataDynamics.ActiveReports.Label = Nothing
	Public Label7 As DataDynamics.ActiveReports.Label = Nothing
	Public Line3 As DataDynamics.ActiveReports.Line = Nothing
	Public Label14 As DataDynamics.ActiveReports.Label = Nothing
	Public DDato As DataDynamics.ActiveReports.Label = Nothing
	Public DTann As DataDynamics.ActiveReports.Label = Nothing
	Public DFlate As DataDynamics.ActiveReports.Label = Nothing
	Public DTakst As DataDynamics.ActiveReports.Label = Nothing
	Public DAnt As DataDynamics.ActiveReports.Label = Nothing
	Public DBelop As DataDynamics.ActiveReports.Label = Nothing
	Public Dbesk As DataDynamics.ActiveReports.TextBox = Nothing
	Public DT As DataDynamics.ActiveReports.Label = Nothing
	Public DTotal As DataDynamics.ActiveReports.Label = Nothing
	Public Label8 As DataDynamics.ActiveReports.Label = Nothing
	Public NTH As DataDynamics.ActiveReports.TextBox = Nothing
	Public Tekst As DataDynamics.ActiveReports.TextBox = Nothing
	
	'NOTE: The following procedure is required by the ActiveReports Designer
	'It can be modified using the ActiveReports Designer.
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptIsFaktura))
		Me.Detail = New DataDynamics.ActiveReports.Detail
		Me.DTann = New DataDynamics.ActiveReports.Label
		Me.DDato = New DataDynamics.ActiveReports.Label
		Me.DAnt = New DataDynamics.ActiveReports.Label
		Me.DBelop = New DataDynamics.ActiveReports.Label
		Me.DT = New DataDynamics.ActiveReports.Label
		Me.DFlate = New DataDynamics.ActiveReports.Label
		Me.DTakstTR = New DataDynamics.ActiveReports.Label
		Me.DMin = New DataDynamics.ActiveReports.Label
		Me.DTakst = New DataDynamics.ActiveReports.Label
		Me.DBelopTR = New DataDynamics.ActiveReports.Label
		Me.DTypeTR = New DataDynamics.ActiveReports.Label
		Me.Dbesk = New DataDynamics.ActiveReports.TextBox
		Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
		Me.Label6 = New DataDynamics.ActiveReports.Label
		Me.PAdr2 = New DataDynamics.ActiveReports.Label
		Me.lblFakturanr = New DataDynamics.ActiveReports.Label
		Me.lblForfall = New DataDynamics.ActiveReports.Label
		Me.lblPasientnr = New DataDynamics.ActiveReports.Label
		Me.PNavn = New DataDynamics.ActiveReports.Label
		Me.Logo = New DataDynamics.ActiveReports.Picture
		Me.C1 = New DataDynamics.ActiveReports.Label
		Me.C2 = New DataDynamics.ActiveReports.Label
		Me.C3 = New DataDynamics.ActiveReports.Label
		Me.C4 = New DataDynamics.ActiveReports.Label
		Me.C5 = New DataDynamics.ActiveReports.Label
		Me.FakturaDato = New DataDynamics.ActiveReports.Label
		Me.Fakturanr = New DataDynamics.ActiveReports.Label
		Me.Forfallsdato = New DataDynamics.ActiveReports.Label
		Me.Pasientnr = New DataDynamics.ActiveReports.Label
		Me.C6 = New DataDynamics.ActiveReports.Label
		Me.Label13 = New DataDynamics.ActiveReports.Label
		Me.Sidenr = New DataDynamics.ActiveReports.Label
		Me.Label1 = New DataDynamics.ActiveReports.Label
		Me.Label14 = New DataDynamics.ActiveReports.Label
		Me.Label9 = New DataDynamics.ActiveReports.Label
		Me.lblFakturaDato = New DataDynamics.ActiveReports.Label
		Me.Label2 = New DataDynamics.ActiveReports.Label
		Me.Label15 = New DataDynamics.ActiveReports.Label
		Me.Label19 = New DataDynamics.ActiveReports.Label
		Me.Label7 = New DataDynamics.ActiveReports.Label
		Me.Label3 = New DataDynamics.ActiveReports.Label
		Me.Label4 = New DataDynamics.ActiveReports.Label
		Me.Label12 = New DataDynamics.ActiveReports.Label
		Me.PSted = New DataDynamics.ActiveReports.Label
		Me.PPost = New DataDynamics.ActiveReports.Label
		Me.Label5 = New DataDynamics.ActiveReports.Label
		Me.Line3 = New DataDynamics.ActiveReports.Line
		Me.PKt = New DataDynamics.ActiveReports.Label
		Me.lblKt = New DataDynamics.ActiveReports.Label
		Me.PAdr1 = New DataDynamics.ActiveReports.Label
		Me.lblHeader = New DataDynamics.ActiveReports.Label
		Me.Line8 = New DataDynamics.ActiveReports.Line
		Me.Line9 = New DataDynamics.ActiveReports.Line
		Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
		Me.Shape3 = New DataDynamics.ActiveReports.Shape
		Me.Shape2 = New DataDynamics.ActiveReports.Shape
		Me.Shape1 = New DataDynamics.ActiveReports.Shape
		Me.Line4 = New DataDynamics.ActiveReports.Line
		Me.Label10 = New DataDynamics.ActiveReports.Label
		Me.Line5 = New DataDynamics.ActiveReports.Line
		Me.Label11 = New DataDynamics.ActiveReports.Label
		Me.Label20 = New DataDynamics.ActiveReports.Label
		Me.Line7 = New DataDynamics.ActiveReports.Line
		Me.lblPat = New DataDynamics.ActiveReports.Label
		Me.lblProv = New DataDynamics.ActiveReports.Label
		Me.Label21 = New DataDynamics.ActiveReports.Label
		Me.DentistAddrTR = New DataDynamics.ActiveReports.Label
		Me.DentistNameTR = New DataDynamics.ActiveReports.Label
		Me.DentistPostalOfficeTR = New DataDynamics.ActiveReports.Label
		Me.DentistKtTR = New DataDynamics.ActiveReports.Label
		Me.PatAddrTR = New DataDynamics.ActiveReports.Label
		Me.PatKtTR = New DataDynamics.ActiveReports.Label
		Me.PatPostalOfficeTR = New DataDynamics.ActiveReports.Label
		Me.PatNameTR = New DataDynamics.ActiveReports.Label
		Me.imgSignature = New DataDynamics.ActiveReports.Picture
		Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
		Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
		Me.Label8 = New DataDynamics.ActiveReports.Label
		Me.DTotal = New DataDynamics.ActiveReports.Label
		Me.NTH = New DataDynamics.ActiveReports.TextBox
		Me.Tekst = New DataDynamics.ActiveReports.TextBox
		Me.Line1 = New DataDynamics.ActiveReports.Line
		Me.Line2 = New DataDynamics.ActiveReports.Line
		CType(Me.DTann, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DDato, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DAnt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DBelop, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DT, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DFlate, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DTakstTR, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DMin, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DTakst, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DBelopTR, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DTypeTR, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Dbesk, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblFakturanr, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblForfall, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PNavn, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.FakturaDato, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Fakturanr, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Forfallsdato, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblFakturaDato, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PSted, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PPost, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PKt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblKt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblPat, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblProv, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DentistAddrTR, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DentistNameTR, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DentistPostalOfficeTR, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DentistKtTR, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PatAddrTR, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PatKtTR, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PatPostalOfficeTR, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PatNameTR, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.imgSignature, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NTH, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Detail
		'
		Me.Detail.ColumnSpacing = 0!
		Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTann, Me.DDato, Me.DAnt, Me.DBelop, Me.DT, Me.DFlate, Me.DTakstTR, Me.DMin, Me.DTakst, Me.DBelopTR, Me.DTypeTR, Me.Dbesk})
		Me.Detail.Height = 0.1979167!
		Me.Detail.KeepTogether = True
		Me.Detail.Name = "Detail"
		'
		'DTann
		'
		Me.DTann.Height = 0.1875!
		Me.DTann.HyperLink = Nothing
		Me.DTann.Left = 1.125!
		Me.DTann.Name = "DTann"
		Me.DTann.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
		Me.DTann.Text = ""
		Me.DTann.Top = 0!
		Me.DTann.Width = 0.3125!
		'
		'DDato
		'
		Me.DDato.Height = 0.1979167!
		Me.DDato.HyperLink = Nothing
		Me.DDato.Left = 0.0625!
		Me.DDato.Name = "DDato"
		Me.DDato.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
		Me.DDato.Text = ""
		Me.DDato.Top = 0!
		Me.DDato.Width = 0.625!
		'
		'DAnt
		'
		Me.DAnt.Height = 0.1875!
		Me.DAnt.HyperLink = Nothing
		Me.DAnt.Left = 1.875!
		Me.DAnt.Name = "DAnt"
		Me.DAnt.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
		Me.DAnt.Text = ""
		Me.DAnt.Top = 0!
		Me.DAnt.Width = 0.3125!
		'
		'DBelop
		'
		Me.DBelop.Height = 0.1875!
		Me.DBelop.HyperLink = Nothing
		Me.DBelop.Left = 5.375!
		Me.DBelop.Name = "DBelop"
		Me.DBelop.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
		Me.DBelop.Text = ""
		Me.DBelop.Top = 0!
		Me.DBelop.Width = 0.7291667!
		'
		'DT
		'
		Me.DT.Height = 0.1875!
		Me.DT.HyperLink = Nothing
		Me.DT.Left = 2.6875!
		Me.DT.Name = "DT"
		Me.DT.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
		Me.DT.Text = "M"
		Me.DT.Top = 0!
		Me.DT.Width = 0.125!
		'
		'DFlate
		'
		Me.DFlate.Height = 0.1875!
		Me.DFlate.HyperLink = Nothing
		Me.DFlate.Left = 1.5!
		Me.DFlate.Name = "DFlate"
		Me.DFlate.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.DFlate.Text = ""
		Me.DFlate.Top = 0!
		Me.DFlate.Width = 0.375!
		'
		'DTakstTR
		'
		Me.DTakstTR.Height = 0.25!
		Me.DTakstTR.HyperLink = Nothing
		Me.DTakstTR.Left = 0.75!
		Me.DTakstTR.Name = "DTakstTR"
		Me.DTakstTR.Style = "background-color: LightGrey; font-size: 8.5pt; text-align: center; ddo-char-set: 0"
		Me.DTakstTR.Text = ""
		Me.DTakstTR.Top = 0!
		Me.DTakstTR.Width = 0.3125!
		'
		'DMin
		'
		Me.DMin.Height = 0.1875!
		Me.DMin.HyperLink = Nothing
		Me.DMin.Left = 2.875!
		Me.DMin.Name = "DMin"
		Me.DMin.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.DMin.Text = ""
		Me.DMin.Top = 0!
		Me.DMin.Width = 0.25!
		'
		'DTakst
		'
		Me.DTakst.Height = 0.1875!
		Me.DTakst.HyperLink = Nothing
		Me.DTakst.Left = 2.25!
		Me.DTakst.Name = "DTakst"
		Me.DTakst.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
		Me.DTakst.Text = ""
		Me.DTakst.Top = 0!
		Me.DTakst.Width = 0.3125!
		'
		'DBelopTR
		'
		Me.DBelopTR.Height = 0.25!
		Me.DBelopTR.HyperLink = Nothing
		Me.DBelopTR.Left = 6.385417!
		Me.DBelopTR.Name = "DBelopTR"
		Me.DBelopTR.Style = "background-color: LightGrey; font-size: 8.5pt; text-align: right; ddo-char-set: " & _
			"0"
		Me.DBelopTR.Text = ""
		Me.DBelopTR.Top = 0!
		Me.DBelopTR.Width = 0.7291667!
		'
		'DTypeTR
		'
		Me.DTypeTR.Height = 0.25!
		Me.DTypeTR.HyperLink = Nothing
		Me.DTypeTR.Left = 6.125!
		Me.DTypeTR.Name = "DTypeTR"
		Me.DTypeTR.Style = "background-color: LightGrey; font-size: 8.5pt; text-align: right; ddo-char-set: " & _
			"0"
		Me.DTypeTR.Text = ""
		Me.DTypeTR.Top = 0!
		Me.DTypeTR.Width = 0.375!
		'
		'Dbesk
		'
		Me.Dbesk.Height = 0.1875!
		Me.Dbesk.Left = 3.1875!
		Me.Dbesk.Name = "Dbesk"
		Me.Dbesk.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.Dbesk.Text = Nothing
		Me.Dbesk.Top = 0!
		Me.Dbesk.Width = 2.1875!
		'
		'PageHeader
		'
		Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label6, Me.PAdr2, Me.lblFakturanr, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.FakturaDato, Me.Fakturanr, Me.Forfallsdato, Me.Pasientnr, Me.C6, Me.Label13, Me.Sidenr, Me.Label1, Me.Label14, Me.Label9, Me.lblFakturaDato, Me.Label2, Me.Label15, Me.Label19, Me.Label7, Me.Label3, Me.Label4, Me.Label12, Me.PSted, Me.PPost, Me.Label5, Me.Line3, Me.PKt, Me.lblKt, Me.PAdr1, Me.lblHeader, Me.Line8, Me.Line9})
		Me.PageHeader.Height = 2.875!
		Me.PageHeader.Name = "PageHeader"
		'
		'Label6
		'
		Me.Label6.Height = 0.1875!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 3.25!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.Label6.Text = "Lýsing"
		Me.Label6.Top = 2.625!
		Me.Label6.Width = 1.9375!
		'
		'PAdr2
		'
		Me.PAdr2.Height = 0.1875!
		Me.PAdr2.HyperLink = Nothing
		Me.PAdr2.Left = 0.25!
		Me.PAdr2.MultiLine = False
		Me.PAdr2.Name = "PAdr2"
		Me.PAdr2.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.PAdr2.Text = Nothing
		Me.PAdr2.Top = 1.75!
		Me.PAdr2.Width = 2.75!
		'
		'lblFakturanr
		'
		Me.lblFakturanr.Height = 0.1875!
		Me.lblFakturanr.HyperLink = Nothing
		Me.lblFakturanr.Left = 5!
		Me.lblFakturanr.Name = "lblFakturanr"
		Me.lblFakturanr.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblFakturanr.Text = "Númer:"
		Me.lblFakturanr.Top = 0.25!
		Me.lblFakturanr.Width = 0.8125!
		'
		'lblForfall
		'
		Me.lblForfall.Height = 0.1875!
		Me.lblForfall.HyperLink = Nothing
		Me.lblForfall.Left = 5!
		Me.lblForfall.Name = "lblForfall"
		Me.lblForfall.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblForfall.Text = "Eindagi:"
		Me.lblForfall.Top = 0.8125!
		Me.lblForfall.Visible = False
		Me.lblForfall.Width = 0.8125!
		'
		'lblPasientnr
		'
		Me.lblPasientnr.Height = 0.1875!
		Me.lblPasientnr.HyperLink = Nothing
		Me.lblPasientnr.Left = 5!
		Me.lblPasientnr.Name = "lblPasientnr"
		Me.lblPasientnr.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblPasientnr.Text = "Sjúkling Nr:"
		Me.lblPasientnr.Top = 1!
		Me.lblPasientnr.Width = 0.8125!
		'
		'PNavn
		'
		Me.PNavn.Height = 0.1875!
		Me.PNavn.HyperLink = Nothing
		Me.PNavn.Left = 0.25!
		Me.PNavn.MultiLine = False
		Me.PNavn.Name = "PNavn"
		Me.PNavn.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.PNavn.Text = ""
		Me.PNavn.Top = 1.375!
		Me.PNavn.Width = 2.75!
		'
		'Logo
		'
		Me.Logo.Height = 1.0625!
		Me.Logo.HyperLink = Nothing
		Me.Logo.ImageData = Nothing
		Me.Logo.Left = 0.0625!
		Me.Logo.LineColor = System.Drawing.Color.Black
		Me.Logo.LineWeight = 1!
		Me.Logo.Name = "Logo"
		Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
		Me.Logo.Top = 0.0625!
		Me.Logo.Width = 0.875!
		'
		'C1
		'
		Me.C1.Height = 0.1875!
		Me.C1.HyperLink = Nothing
		Me.C1.Left = 1!
		Me.C1.MultiLine = False
		Me.C1.Name = "C1"
		Me.C1.Style = "ddo-char-set: 0"
		Me.C1.Text = Nothing
		Me.C1.Top = 0.0625!
		Me.C1.Width = 3.9375!
		'
		'C2
		'
		Me.C2.Height = 0.1875!
		Me.C2.HyperLink = Nothing
		Me.C2.Left = 1!
		Me.C2.MultiLine = False
		Me.C2.Name = "C2"
		Me.C2.Style = "ddo-char-set: 0"
		Me.C2.Text = Nothing
		Me.C2.Top = 0.25!
		Me.C2.Width = 3.9375!
		'
		'C3
		'
		Me.C3.Height = 0.1875!
		Me.C3.HyperLink = Nothing
		Me.C3.Left = 1!
		Me.C3.MultiLine = False
		Me.C3.Name = "C3"
		Me.C3.Style = "ddo-char-set: 0"
		Me.C3.Text = Nothing
		Me.C3.Top = 0.4375!
		Me.C3.Width = 3.9375!
		'
		'C4
		'
		Me.C4.Height = 0.1875!
		Me.C4.HyperLink = Nothing
		Me.C4.Left = 1!
		Me.C4.MultiLine = False
		Me.C4.Name = "C4"
		Me.C4.Style = "ddo-char-set: 0"
		Me.C4.Text = Nothing
		Me.C4.Top = 0.625!
		Me.C4.Width = 3.9375!
		'
		'C5
		'
		Me.C5.Height = 0.1875!
		Me.C5.HyperLink = Nothing
		Me.C5.Left = 1!
		Me.C5.MultiLine = False
		Me.C5.Name = "C5"
		Me.C5.Style = "ddo-char-set: 0"
		Me.C5.Text = Nothing
		Me.C5.Top = 0.8125!
		Me.C5.Width = 3.9375!
		'
		'FakturaDato
		'
		Me.FakturaDato.Height = 0.1875!
		Me.FakturaDato.HyperLink = Nothing
		Me.FakturaDato.Left = 5.875!
		Me.FakturaDato.Name = "FakturaDato"
		Me.FakturaDato.Style = "ddo-char-set: 0"
		Me.FakturaDato.Text = Nothing
		Me.FakturaDato.Top = 0.625!
		Me.FakturaDato.Width = 0.9375!
		'
		'Fakturanr
		'
		Me.Fakturanr.Height = 0.1875!
		Me.Fakturanr.HyperLink = Nothing
		Me.Fakturanr.Left = 5.875!
		Me.Fakturanr.Name = "Fakturanr"
		Me.Fakturanr.Style = "ddo-char-set: 0"
		Me.Fakturanr.Text = Nothing
		Me.Fakturanr.Top = 0.25!
		Me.Fakturanr.Width = 0.9375!
		'
		'Forfallsdato
		'
		Me.Forfallsdato.Height = 0.1875!
		Me.Forfallsdato.HyperLink = Nothing
		Me.Forfallsdato.Left = 5.875!
		Me.Forfallsdato.Name = "Forfallsdato"
		Me.Forfallsdato.Style = "ddo-char-set: 0"
		Me.Forfallsdato.Text = Nothing
		Me.Forfallsdato.Top = 0.8125!
		Me.Forfallsdato.Visible = False
		Me.Forfallsdato.Width = 0.9375!
		'
		'Pasientnr
		'
		Me.Pasientnr.Height = 0.1875!
		Me.Pasientnr.HyperLink = Nothing
		Me.Pasientnr.Left = 5.875!
		Me.Pasientnr.Name = "Pasientnr"
		Me.Pasientnr.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.Pasientnr.Text = ""
		Me.Pasientnr.Top = 1!
		Me.Pasientnr.Width = 0.9375!
		'
		'C6
		'
		Me.C6.Height = 0.1875!
		Me.C6.HyperLink = Nothing
		Me.C6.Left = 1!
		Me.C6.MultiLine = False
		Me.C6.Name = "C6"
		Me.C6.Style = "ddo-char-set: 0"
		Me.C6.Text = Nothing
		Me.C6.Top = 1!
		Me.C6.Width = 3.9375!
		'
		'Label13
		'
		Me.Label13.Height = 0.1875!
		Me.Label13.HyperLink = Nothing
		Me.Label13.Left = 5!
		Me.Label13.Name = "Label13"
		Me.Label13.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.Label13.Text = "Síða:"
		Me.Label13.Top = 0.4375!
		Me.Label13.Width = 0.8125!
		'
		'Sidenr
		'
		Me.Sidenr.Height = 0.1875!
		Me.Sidenr.HyperLink = Nothing
		Me.Sidenr.Left = 5.875!
		Me.Sidenr.Name = "Sidenr"
		Me.Sidenr.Style = "ddo-char-set: 0"
		Me.Sidenr.Text = Nothing
		Me.Sidenr.Top = 0.4375!
		Me.Sidenr.Width = 0.9375!
		'
		'Label1
		'
		Me.Label1.Height = 0.1875!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 0.0625!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.Label1.Text = "Aðg.dagur"
		Me.Label1.Top = 2.625!
		Me.Label1.Width = 0.625!
		'
		'Label14
		'
		Me.Label14.Height = 0.1875!
		Me.Label14.HyperLink = Nothing
		Me.Label14.Left = 2.635417!
		Me.Label14.Name = "Label14"
		Me.Label14.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
		Me.Label14.Text = "T"
		Me.Label14.Top = 2.625!
		Me.Label14.Width = 0.1875!
		'
		'Label9
		'
		Me.Label9.Height = 0.25!
		Me.Label9.HyperLink = Nothing
		Me.Label9.Left = 0.75!
		Me.Label9.Name = "Label9"
		Me.Label9.Style = "background-color: LightGrey; font-size: 8.5pt; ddo-char-set: 0"
		Me.Label9.Text = "SÍ-n"
		Me.Label9.Top = 2.625!
		Me.Label9.Width = 0.3125!
		'
		'lblFakturaDato
		'
		Me.lblFakturaDato.Height = 0.1875!
		Me.lblFakturaDato.HyperLink = Nothing
		Me.lblFakturaDato.Left = 5!
		Me.lblFakturaDato.Name = "lblFakturaDato"
		Me.lblFakturaDato.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblFakturaDato.Text = "Dagsetning:"
		Me.lblFakturaDato.Top = 0.625!
		Me.lblFakturaDato.Width = 0.8125!
		'
		'Label2
		'
		Me.Label2.Height = 0.1875!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 1.125!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
		Me.Label2.Text = "Svæði"
		Me.Label2.Top = 2.625!
		Me.Label2.Width = 0.375!
		'
		'Label15
		'
		Me.Label15.Height = 0.25!
		Me.Label15.HyperLink = Nothing
		Me.Label15.Left = 6.375!
		Me.Label15.Name = "Label15"
		Me.Label15.Style = "background-color: LightGrey; font-size: 8.5pt; text-align: center; ddo-char-set:" & _
			" 0"
		Me.Label15.Text = "SÍ-e"
		Me.Label15.Top = 2.625!
		Me.Label15.Width = 0.75!
		'
		'Label19
		'
		Me.Label19.Height = 0.25!
		Me.Label19.HyperLink = Nothing
		Me.Label19.Left = 6.125!
		Me.Label19.Name = "Label19"
		Me.Label19.Style = "background-color: LightGrey; font-size: 8.5pt; ddo-char-set: 0"
		Me.Label19.Text = "SÍ-h"
		Me.Label19.Top = 2.625!
		Me.Label19.Width = 0.375!
		'
		'Label7
		'
		Me.Label7.Height = 0.1875!
		Me.Label7.HyperLink = Nothing
		Me.Label7.Left = 5.3125!
		Me.Label7.Name = "Label7"
		Me.Label7.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
		Me.Label7.Text = "Þóknun"
		Me.Label7.Top = 2.625!
		Me.Label7.Width = 0.75!
		'
		'Label3
		'
		Me.Label3.Height = 0.1875!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 1.5!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.Label3.Text = "Fletir"
		Me.Label3.Top = 2.625!
		Me.Label3.Width = 0.375!
		'
		'Label4
		'
		Me.Label4.Height = 0.1875!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 2.25!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.Label4.Text = "Aðg.nr"
		Me.Label4.Top = 2.625!
		Me.Label4.Width = 0.4375!
		'
		'Label12
		'
		Me.Label12.Height = 0.1875!
		Me.Label12.HyperLink = Nothing
		Me.Label12.Left = 2.875!
		Me.Label12.Name = "Label12"
		Me.Label12.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.Label12.Text = "Min"
		Me.Label12.Top = 2.625!
		Me.Label12.Width = 0.3125!
		'
		'PSted
		'
		Me.PSted.Height = 0.1875!
		Me.PSted.HyperLink = Nothing
		Me.PSted.Left = 0.5625!
		Me.PSted.MultiLine = False
		Me.PSted.Name = "PSted"
		Me.PSted.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.PSted.Text = Nothing
		Me.PSted.Top = 1.9375!
		Me.PSted.Width = 2.4375!
		'
		'PPost
		'
		Me.PPost.Height = 0.1875!
		Me.PPost.HyperLink = Nothing
		Me.PPost.Left = 0.25!
		Me.PPost.MultiLine = False
		Me.PPost.Name = "PPost"
		Me.PPost.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.PPost.Text = ""
		Me.PPost.Top = 1.9375!
		Me.PPost.Width = 0.3125!
		'
		'Label5
		'
		Me.Label5.Height = 0.1875!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 1.875!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.Label5.Text = "Fjöldi"
		Me.Label5.Top = 2.625!
		Me.Label5.Width = 0.3125!
		'
		'Line3
		'
		Me.Line3.Height = 0!
		Me.Line3.Left = 0.0625!
		Me.Line3.LineWeight = 1!
		Me.Line3.Name = "Line3"
		Me.Line3.Top = 2.8125!
		Me.Line3.Width = 7.0625!
		Me.Line3.X1 = 0.0625!
		Me.Line3.X2 = 7.125!
		Me.Line3.Y1 = 2.8125!
		Me.Line3.Y2 = 2.8125!
		'
		'PKt
		'
		Me.PKt.Height = 0.1875!
		Me.PKt.HyperLink = Nothing
		Me.PKt.Left = 5.875!
		Me.PKt.Name = "PKt"
		Me.PKt.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.PKt.Text = Nothing
		Me.PKt.Top = 1.5625!
		Me.PKt.Width = 0.9375!
		'
		'lblKt
		'
		Me.lblKt.Height = 0.1875!
		Me.lblKt.HyperLink = Nothing
		Me.lblKt.Left = 5!
		Me.lblKt.MultiLine = False
		Me.lblKt.Name = "lblKt"
		Me.lblKt.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblKt.Text = "Kennitala:"
		Me.lblKt.Top = 1.5625!
		Me.lblKt.Width = 0.8125!
		'
		'PAdr1
		'
		Me.PAdr1.Height = 0.1875!
		Me.PAdr1.HyperLink = Nothing
		Me.PAdr1.Left = 0.25!
		Me.PAdr1.MultiLine = False
		Me.PAdr1.Name = "PAdr1"
		Me.PAdr1.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.PAdr1.Text = Nothing
		Me.PAdr1.Top = 1.5625!
		Me.PAdr1.Width = 2.75!
		'
		'lblHeader
		'
		Me.lblHeader.Height = 0.25!
		Me.lblHeader.HyperLink = Nothing
		Me.lblHeader.Left = 5!
		Me.lblHeader.Name = "lblHeader"
		Me.lblHeader.Style = "font-size: 15.75pt; vertical-align: bottom; ddo-char-set: 0"
		Me.lblHeader.Text = "Reikningur"
		Me.lblHeader.Top = 0!
		Me.lblHeader.Width = 2.125!
		'
		'Line8
		'
		Me.Line8.Height = 0!
		Me.Line8.Left = 0.0625!
		Me.Line8.LineColor = System.Drawing.Color.Gray
		Me.Line8.LineWeight = 1!
		Me.Line8.Name = "Line8"
		Me.Line8.Top = 1.25!
		Me.Line8.Width = 7.0625!
		Me.Line8.X1 = 0.0625!
		Me.Line8.X2 = 7.125!
		Me.Line8.Y1 = 1.25!
		Me.Line8.Y2 = 1.25!
		'
		'Line9
		'
		Me.Line9.Height = 0!
		Me.Line9.Left = 0.0625!
		Me.Line9.LineColor = System.Drawing.Color.DarkGray
		Me.Line9.LineWeight = 1!
		Me.Line9.Name = "Line9"
		Me.Line9.Top = 2.625!
		Me.Line9.Width = 7.0625!
		Me.Line9.X1 = 0.0625!
		Me.Line9.X2 = 7.125!
		Me.Line9.Y1 = 2.625!
		Me.Line9.Y2 = 2.625!
		'
		'PageFooter
		'
		Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape3, Me.Shape2, Me.Shape1, Me.Line4, Me.Label10, Me.Line5, Me.Label11, Me.Label20, Me.Line7, Me.lblPat, Me.lblProv, Me.Label21, Me.DentistAddrTR, Me.DentistNameTR, Me.DentistPostalOfficeTR, Me.DentistKtTR, Me.PatAddrTR, Me.PatKtTR, Me.PatPostalOfficeTR, Me.PatNameTR, Me.imgSignature})
		Me.PageFooter.Height = 1.75!
		Me.PageFooter.Name = "PageFooter"
		'
		'Shape3
		'
		Me.Shape3.BackColor = System.Drawing.Color.LightGray
		Me.Shape3.Height = 1.5625!
		Me.Shape3.Left = 0.0625!
		Me.Shape3.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
		Me.Shape3.Name = "Shape3"
		Me.Shape3.RoundingRadius = 9.999999!
		Me.Shape3.Top = 0!
		Me.Shape3.Width = 7.0625!
		'
		'Shape2
		'
		Me.Shape2.BackColor = System.Drawing.Color.White
		Me.Shape2.Height = 1.3125!
		Me.Shape2.Left = 3.625!
		Me.Shape2.Name = "Shape2"
		Me.Shape2.RoundingRadius = 9.999999!
		Me.Shape2.Top = 0.1875!
		Me.Shape2.Width = 3.4375!
		'
		'Shape1
		'
		Me.Shape1.BackColor = System.Drawing.Color.White
		Me.Shape1.Height = 1.3125!
		Me.Shape1.Left = 0.125!
		Me.Shape1.Name = "Shape1"
		Me.Shape1.RoundingRadius = 9.999999!
		Me.Shape1.Top = 0.1875!
		Me.Shape1.Width = 3.4375!
		'
		'Line4
		'
		Me.Line4.Height = 0!
		Me.Line4.Left = 0.25!
		Me.Line4.LineWeight = 1!
		Me.Line4.Name = "Line4"
		Me.Line4.Top = 1.3125!
		Me.Line4.Visible = False
		Me.Line4.Width = 3.1875!
		Me.Line4.X1 = 0.25!
		Me.Line4.X2 = 3.4375!
		Me.Line4.Y1 = 1.3125!
		Me.Line4.Y2 = 1.3125!
		'
		'Label10
		'
		Me.Label10.Height = 0.1875!
		Me.Label10.HyperLink = Nothing
		Me.Label10.Left = 0.3125!
		Me.Label10.Name = "Label10"
		Me.Label10.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
		Me.Label10.Text = "Dags. og undirskrift tannlæknis"
		Me.Label10.Top = 1.3125!
		Me.Label10.Visible = False
		Me.Label10.Width = 3.0625!
		'
		'Line5
		'
		Me.Line5.Height = 0!
		Me.Line5.Left = 3.75!
		Me.Line5.LineWeight = 1!
		Me.Line5.Name = "Line5"
		Me.Line5.Top = 1.3125!
		Me.Line5.Visible = False
		Me.Line5.Width = 3.1875!
		Me.Line5.X1 = 3.75!
		Me.Line5.X2 = 6.9375!
		Me.Line5.Y1 = 1.3125!
		Me.Line5.Y2 = 1.3125!
		'
		'Label11
		'
		Me.Label11.Height = 0.1875!
		Me.Label11.HyperLink = Nothing
		Me.Label11.Left = 3.8125!
		Me.Label11.Name = "Label11"
		Me.Label11.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
		Me.Label11.Text = "Kvittun sjúklings"
		Me.Label11.Top = 1.3125!
		Me.Label11.Visible = False
		Me.Label11.Width = 3.0625!
		'
		'Label20
		'
		Me.Label20.Height = 0.1875!
		Me.Label20.HyperLink = Nothing
		Me.Label20.Left = 0.125!
		Me.Label20.Name = "Label20"
		Me.Label20.Style = "font-size: 8.25pt; ddo-char-set: 0"
		Me.Label20.Text = "Þessi reikningur á uppruna sinn í rafrænu bókhaldi skv. Reglugerð nr. 598/1999"
		Me.Label20.Top = 1.5625!
		Me.Label20.Width = 6.75!
		'
		'Line7
		'
		Me.Line7.Height = 0!
		Me.Line7.Left = 0.0625!
		Me.Line7.LineWeight = 1!
		Me.Line7.Name = "Line7"
		Me.Line7.Top = 1.5625!
		Me.Line7.Width = 7.0625!
		Me.Line7.X1 = 0.0625!
		Me.Line7.X2 = 7.125!
		Me.Line7.Y1 = 1.5625!
		Me.Line7.Y2 = 1.5625!
		'
		'lblPat
		'
		Me.lblPat.Height = 0.1875!
		Me.lblPat.HyperLink = Nothing
		Me.lblPat.Left = 3.6875!
		Me.lblPat.Name = "lblPat"
		Me.lblPat.Style = "font-size: 9.75pt; ddo-char-set: 0"
		Me.lblPat.Text = "Nafn, kennitala og lögheimili sjúklings"
		Me.lblPat.Top = 0!
		Me.lblPat.Width = 3.0625!
		'
		'lblProv
		'
		Me.lblProv.Height = 0.1875!
		Me.lblProv.HyperLink = Nothing
		Me.lblProv.Left = 0.1875!
		Me.lblProv.Name = "lblProv"
		Me.lblProv.Style = "font-size: 9.75pt; ddo-char-set: 0"
		Me.lblProv.Text = "Nafn, kennitala og aðsetur tannlæknis"
		Me.lblProv.Top = 0!
		Me.lblProv.Width = 3.0625!
		'
		'Label21
		'
		Me.Label21.Height = 0.1875!
		Me.Label21.HyperLink = Nothing
		Me.Label21.Left = 3.6875!
		Me.Label21.Name = "Label21"
		Me.Label21.Style = "ddo-char-set: 0"
		Me.Label21.Text = Nothing
		Me.Label21.Top = 0.5625!
		Me.Label21.Width = 3.25!
		'
		'DentistAddrTR
		'
		Me.DentistAddrTR.Height = 0.1875!
		Me.DentistAddrTR.HyperLink = Nothing
		Me.DentistAddrTR.Left = 0.1875!
		Me.DentistAddrTR.Name = "DentistAddrTR"
		Me.DentistAddrTR.Style = "ddo-char-set: 0"
		Me.DentistAddrTR.Text = Nothing
		Me.DentistAddrTR.Top = 0.5625!
		Me.DentistAddrTR.Width = 3.25!
		'
		'DentistNameTR
		'
		Me.DentistNameTR.Height = 0.1875!
		Me.DentistNameTR.HyperLink = Nothing
		Me.DentistNameTR.Left = 0.1875!
		Me.DentistNameTR.Name = "DentistNameTR"
		Me.DentistNameTR.Style = "ddo-char-set: 0"
		Me.DentistNameTR.Text = Nothing
		Me.DentistNameTR.Top = 0.1875!
		Me.DentistNameTR.Width = 3.25!
		'
		'DentistPostalOfficeTR
		'
		Me.DentistPostalOfficeTR.Height = 0.1875!
		Me.DentistPostalOfficeTR.HyperLink = Nothing
		Me.DentistPostalOfficeTR.Left = 0.1875!
		Me.DentistPostalOfficeTR.Name = "DentistPostalOfficeTR"
		Me.DentistPostalOfficeTR.Style = "ddo-char-set: 0"
		Me.DentistPostalOfficeTR.Text = Nothing
		Me.DentistPostalOfficeTR.Top = 0.75!
		Me.DentistPostalOfficeTR.Width = 3.25!
		'
		'DentistKtTR
		'
		Me.DentistKtTR.Height = 0.1875!
		Me.DentistKtTR.HyperLink = Nothing
		Me.DentistKtTR.Left = 0.1875!
		Me.DentistKtTR.Name = "DentistKtTR"
		Me.DentistKtTR.Style = "ddo-char-set: 0"
		Me.DentistKtTR.Text = Nothing
		Me.DentistKtTR.Top = 0.375!
		Me.DentistKtTR.Width = 3.25!
		'
		'PatAddrTR
		'
		Me.PatAddrTR.Height = 0.1875!
		Me.PatAddrTR.HyperLink = Nothing
		Me.PatAddrTR.Left = 3.6875!
		Me.PatAddrTR.Name = "PatAddrTR"
		Me.PatAddrTR.Style = "ddo-char-set: 0"
		Me.PatAddrTR.Text = Nothing
		Me.PatAddrTR.Top = 0.5625!
		Me.PatAddrTR.Width = 3.25!
		'
		'PatKtTR
		'
		Me.PatKtTR.Height = 0.1875!
		Me.PatKtTR.HyperLink = Nothing
		Me.PatKtTR.Left = 3.6875!
		Me.PatKtTR.Name = "PatKtTR"
		Me.PatKtTR.Style = "ddo-char-set: 0"
		Me.PatKtTR.Text = Nothing
		Me.PatKtTR.Top = 0.375!
		Me.PatKtTR.Width = 3.25!
		'
		'PatPostalOfficeTR
		'
		Me.PatPostalOfficeTR.Height = 0.1875!
		Me.PatPostalOfficeTR.HyperLink = Nothing
		Me.PatPostalOfficeTR.Left = 3.6875!
		Me.PatPostalOfficeTR.Name = "PatPostalOfficeTR"
		Me.PatPostalOfficeTR.Style = "ddo-char-set: 0"
		Me.PatPostalOfficeTR.Text = Nothing
		Me.PatPostalOfficeTR.Top = 0.75!
		Me.PatPostalOfficeTR.Width = 3.25!
		'
		'PatNameTR
		'
		Me.PatNameTR.Height = 0.1875!
		Me.PatNameTR.HyperLink = Nothing
		Me.PatNameTR.Left = 3.6875!
		Me.PatNameTR.Name = "PatNameTR"
		Me.PatNameTR.Style = "ddo-char-set: 0"
		Me.PatNameTR.Text = Nothing
		Me.PatNameTR.Top = 0.1875!
		Me.PatNameTR.Width = 3.25!
		'
		'imgSignature
		'
		Me.imgSignature.Height = 1.0!
		Me.imgSignature.HyperLink = Nothing
		Me.imgSignature.ImageData = Nothing
		Me.imgSignature.Left = 4.85!
		Me.imgSignature.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.imgSignature.LineWeight = 1.0!
		Me.imgSignature.Name = "imgSignature"
		Me.imgSignature.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
		Me.imgSignature.Top = 0.35!
		Me.imgSignature.Width = 2.0!
		'
		'GroupHeader1
		'
		Me.GroupHeader1.Height = 0!
		Me.GroupHeader1.KeepTogether = True
		Me.GroupHeader1.Name = "GroupHeader1"
		Me.GroupHeader1.Visible = False
		'
		'GroupFooter1
		'
		Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label8, Me.DTotal, Me.NTH, Me.Tekst, Me.Line1, Me.Line2})
		Me.GroupFooter1.Height = 0.719!
		Me.GroupFooter1.KeepTogether = True
		Me.GroupFooter1.Name = "GroupFooter1"
		'
		'Label8
		'
		Me.Label8.Height = 0.1875!
		Me.Label8.HyperLink = Nothing
		Me.Label8.Left = 4.625!
		Me.Label8.Name = "Label8"
		Me.Label8.Style = "font-size: 8.5pt; font-weight: bold; vertical-align: bottom; ddo-char-set: 0"
		Me.Label8.Text = "Samtals"
		Me.Label8.Top = 0.19!
		Me.Label8.Width = 0.75!
		'
		'DTotal
		'
		Me.DTotal.Height = 0.1875!
		Me.DTotal.HyperLink = Nothing
		Me.DTotal.Left = 5.375!
		Me.DTotal.Name = "DTotal"
		Me.DTotal.Style = "font-size: 8.25pt; font-weight: bold; text-align: right; vertical-align: bottom; " & _
			"ddo-char-set: 0"
		Me.DTotal.Text = ""
		Me.DTotal.Top = 0.19!
		Me.DTotal.Width = 0.7291667!
		'
		'NTH
		'
		Me.NTH.Height = 0.1875!
		Me.NTH.Left = 0.125!
		Me.NTH.Name = "NTH"
		Me.NTH.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.NTH.Text = Nothing
		Me.NTH.Top = 0.19!
		Me.NTH.Width = 3.75!
		'
		'Tekst
		'
		Me.Tekst.Height = 0.1875!
		Me.Tekst.Left = 0.125!
		Me.Tekst.Name = "Tekst"
		Me.Tekst.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.Tekst.Text = Nothing
		Me.Tekst.Top = 0.44!
		Me.Tekst.Width = 3.75!
		'
		'Line1
		'
		Me.Line1.Height = 0!
		Me.Line1.Left = 5.375!
		Me.Line1.LineWeight = 1!
		Me.Line1.Name = "Line1"
		Me.Line1.Top = 0.37!
		Me.Line1.Width = 0.75!
		Me.Line1.X1 = 5.375!
		Me.Line1.X2 = 6.125!
		Me.Line1.Y1 = 0.37!
		Me.Line1.Y2 = 0.37!
		'
		'Line2
		'
		Me.Line2.Height = 0!
		Me.Line2.Left = 0.0625!
		Me.Line2.LineWeight = 1!
		Me.Line2.Name = "Line2"
		Me.Line2.Top = 0.0625!
		Me.Line2.Width = 7.0625!
		Me.Line2.X1 = 0.0625!
		Me.Line2.X2 = 7.125!
		Me.Line2.Y1 = 0.0625!
		Me.Line2.Y2 = 0.0625!
		'
		'rptIsFaktura
		'
		Me.MasterReport = False
		Me.PageSettings.Margins.Bottom = 0!
		Me.PageSettings.Margins.Left = 0.1968504!
		Me.PageSettings.Margins.Right = 0!
		Me.PageSettings.Margins.Top = 0.5!
		Me.PageSettings.PaperHeight = 11.69!
		Me.PageSettings.PaperWidth = 8.27!
		Me.PrintWidth = 7.125!
		Me.ScriptLanguage = "VB.NET"
		Me.Sections.Add(Me.PageHeader)
		Me.Sections.Add(Me.GroupHeader1)
		Me.Sections.Add(Me.Detail)
		Me.Sections.Add(Me.GroupFooter1)
		Me.Sections.Add(Me.PageFooter)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
				"nt-size: 10pt; color: Black", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
		CType(Me.DTann, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DDato, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DAnt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DBelop, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DFlate, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DTakstTR, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DMin, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DTakst, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DBelopTR, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DTypeTR, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Dbesk, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFakturanr, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblForfall, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PNavn, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.FakturaDato, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Fakturanr, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Forfallsdato, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFakturaDato, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PSted, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PPost, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PKt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblKt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblPat, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblProv, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DentistAddrTR, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DentistNameTR, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DentistPostalOfficeTR, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DentistKtTR, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PatAddrTR, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PatKtTR, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PatPostalOfficeTR, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PatNameTR, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.imgSignature, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.NTH, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Tekst, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
End Class
