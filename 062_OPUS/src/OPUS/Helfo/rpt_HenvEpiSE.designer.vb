Namespace OPUS.Helfo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rpt_HenvEpiSE
    Inherits DataDynamics.ActiveReports.ActiveReport

  'NOTE: The following procedure is required by the ActiveReports Designer
  'It can be modified using the ActiveReports Designer.
  'Do not modify it using the code editor.
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

  'NOTE: The following procedure is required by the ActiveReports Designer
  'It can be modified using the ActiveReports Designer.
  Private WithEvents detail As DataDynamics.ActiveReports.Detail
    Private WithEvents txtDetail As DataDynamics.ActiveReports.TextBox

    Private WithEvents txtL1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtL2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtL3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtL4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents reportHeader1 As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents txtA1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtA2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtA3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPasNavn As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPasAdr1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPasAdr2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtA4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtA5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPasEpost As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPasTlf As DataDynamics.ActiveReports.TextBox
    Private WithEvents line1 As DataDynamics.ActiveReports.Line
    Private WithEvents txtMottakerHeading As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtKopiHeading As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtM1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtM2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtM3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtK1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtK2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtK3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtM4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtK4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents line2 As DataDynamics.ActiveReports.Line
    Private WithEvents line3 As DataDynamics.ActiveReports.Line
    Private WithEvents line4 As DataDynamics.ActiveReports.Line
    Private WithEvents line5 As DataDynamics.ActiveReports.Line
    Private WithEvents line6 As DataDynamics.ActiveReports.Line
    Private WithEvents txtPasFNr As DataDynamics.ActiveReports.TextBox
    Private WithEvents textBox21 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtHeaderRpt As DataDynamics.ActiveReports.TextBox
    Private WithEvents textBox24 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtGodkjentRpt As DataDynamics.ActiveReports.TextBox
    Private WithEvents textBox26 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSideRpt As DataDynamics.ActiveReports.TextBox
    Private WithEvents line7 As DataDynamics.ActiveReports.Line
    Private WithEvents line8 As DataDynamics.ActiveReports.Line
    Private WithEvents line9 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtH1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtH2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtH3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblFastlegeName As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtFastlegeName As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblFastlegeHPR As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtFastlegeHPR As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line16 As DataDynamics.ActiveReports.Line
    Private WithEvents Line17 As DataDynamics.ActiveReports.Line
    Private WithEvents Line18 As DataDynamics.ActiveReports.Line
    Private WithEvents reportFooter1 As DataDynamics.ActiveReports.ReportFooter
    Private WithEvents pageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents textBox28 As DataDynamics.ActiveReports.TextBox
    Private WithEvents textBox29 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPasNavnPg As DataDynamics.ActiveReports.TextBox
    Private WithEvents textBox31 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPasFNrPg As DataDynamics.ActiveReports.TextBox
    Private WithEvents line10 As DataDynamics.ActiveReports.Line
    Private WithEvents line11 As DataDynamics.ActiveReports.Line
    Private WithEvents txtHeaderPg As DataDynamics.ActiveReports.TextBox
    Private WithEvents textBox34 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtGodkjentPg As DataDynamics.ActiveReports.TextBox
    Private WithEvents textBox36 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSidePg As DataDynamics.ActiveReports.TextBox
    Private WithEvents line12 As DataDynamics.ActiveReports.Line
    Private WithEvents line13 As DataDynamics.ActiveReports.Line
    Private WithEvents line14 As DataDynamics.ActiveReports.Line
    Private WithEvents line15 As DataDynamics.ActiveReports.Line
    Private WithEvents pageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents txtUtgiverFooter As DataDynamics.ActiveReports.TextBox
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents txtGroupHeader As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtL1Header As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtL2Header As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtL3Header As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtL4Header As DataDynamics.ActiveReports.TextBox
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents Line19 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtTitle As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPatNoTitle As DataDynamics.ActiveReports.TextBox
  Private WithEvents txtPatNo As DataDynamics.ActiveReports.TextBox
  <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rpt_HenvEpiSE))
    Me.detail = New DataDynamics.ActiveReports.Detail
    Me.txtDetail = New DataDynamics.ActiveReports.TextBox
    Me.txtL1 = New DataDynamics.ActiveReports.TextBox
    Me.txtL2 = New DataDynamics.ActiveReports.TextBox
    Me.txtL3 = New DataDynamics.ActiveReports.TextBox
    Me.txtL4 = New DataDynamics.ActiveReports.TextBox
    Me.reportHeader1 = New DataDynamics.ActiveReports.ReportHeader
    Me.txtA1 = New DataDynamics.ActiveReports.TextBox
    Me.txtA2 = New DataDynamics.ActiveReports.TextBox
    Me.txtA3 = New DataDynamics.ActiveReports.TextBox
    Me.txtPasNavn = New DataDynamics.ActiveReports.TextBox
    Me.txtPasAdr1 = New DataDynamics.ActiveReports.TextBox
    Me.txtPasAdr2 = New DataDynamics.ActiveReports.TextBox
    Me.txtA4 = New DataDynamics.ActiveReports.TextBox
    Me.txtA5 = New DataDynamics.ActiveReports.TextBox
    Me.txtPasEpost = New DataDynamics.ActiveReports.TextBox
    Me.txtPasTlf = New DataDynamics.ActiveReports.TextBox
    Me.line1 = New DataDynamics.ActiveReports.Line
    Me.txtMottakerHeading = New DataDynamics.ActiveReports.TextBox
    Me.txtKopiHeading = New DataDynamics.ActiveReports.TextBox
    Me.txtM1 = New DataDynamics.ActiveReports.TextBox
    Me.txtM2 = New DataDynamics.ActiveReports.TextBox
    Me.txtM3 = New DataDynamics.ActiveReports.TextBox
    Me.txtK1 = New DataDynamics.ActiveReports.TextBox
    Me.txtK2 = New DataDynamics.ActiveReports.TextBox
    Me.txtK3 = New DataDynamics.ActiveReports.TextBox
    Me.txtM4 = New DataDynamics.ActiveReports.TextBox
    Me.txtK4 = New DataDynamics.ActiveReports.TextBox
    Me.line2 = New DataDynamics.ActiveReports.Line
    Me.line3 = New DataDynamics.ActiveReports.Line
    Me.line4 = New DataDynamics.ActiveReports.Line
    Me.line5 = New DataDynamics.ActiveReports.Line
    Me.line6 = New DataDynamics.ActiveReports.Line
    Me.txtPasFNr = New DataDynamics.ActiveReports.TextBox
    Me.textBox21 = New DataDynamics.ActiveReports.TextBox
    Me.txtHeaderRpt = New DataDynamics.ActiveReports.TextBox
    Me.textBox24 = New DataDynamics.ActiveReports.TextBox
    Me.txtGodkjentRpt = New DataDynamics.ActiveReports.TextBox
    Me.textBox26 = New DataDynamics.ActiveReports.TextBox
    Me.txtSideRpt = New DataDynamics.ActiveReports.TextBox
    Me.line7 = New DataDynamics.ActiveReports.Line
    Me.line8 = New DataDynamics.ActiveReports.Line
    Me.line9 = New DataDynamics.ActiveReports.Line
    Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
    Me.TextBox2 = New DataDynamics.ActiveReports.TextBox
    Me.TextBox3 = New DataDynamics.ActiveReports.TextBox
    Me.txtH1 = New DataDynamics.ActiveReports.TextBox
    Me.txtH2 = New DataDynamics.ActiveReports.TextBox
    Me.txtH3 = New DataDynamics.ActiveReports.TextBox
    Me.lblFastlegeName = New DataDynamics.ActiveReports.TextBox
    Me.txtFastlegeName = New DataDynamics.ActiveReports.TextBox
    Me.lblFastlegeHPR = New DataDynamics.ActiveReports.TextBox
    Me.txtFastlegeHPR = New DataDynamics.ActiveReports.TextBox
    Me.Line16 = New DataDynamics.ActiveReports.Line
    Me.Line17 = New DataDynamics.ActiveReports.Line
    Me.Line18 = New DataDynamics.ActiveReports.Line
    Me.TextBox4 = New DataDynamics.ActiveReports.TextBox
    Me.TextBox5 = New DataDynamics.ActiveReports.TextBox
    Me.reportFooter1 = New DataDynamics.ActiveReports.ReportFooter
    Me.pageHeader = New DataDynamics.ActiveReports.PageHeader
    Me.textBox28 = New DataDynamics.ActiveReports.TextBox
    Me.textBox29 = New DataDynamics.ActiveReports.TextBox
    Me.txtPasNavnPg = New DataDynamics.ActiveReports.TextBox
    Me.textBox31 = New DataDynamics.ActiveReports.TextBox
    Me.txtPasFNrPg = New DataDynamics.ActiveReports.TextBox
    Me.line10 = New DataDynamics.ActiveReports.Line
    Me.line11 = New DataDynamics.ActiveReports.Line
    Me.txtHeaderPg = New DataDynamics.ActiveReports.TextBox
    Me.textBox34 = New DataDynamics.ActiveReports.TextBox
    Me.txtGodkjentPg = New DataDynamics.ActiveReports.TextBox
    Me.textBox36 = New DataDynamics.ActiveReports.TextBox
    Me.txtSidePg = New DataDynamics.ActiveReports.TextBox
    Me.line12 = New DataDynamics.ActiveReports.Line
    Me.line13 = New DataDynamics.ActiveReports.Line
    Me.line14 = New DataDynamics.ActiveReports.Line
    Me.line15 = New DataDynamics.ActiveReports.Line
    Me.pageFooter = New DataDynamics.ActiveReports.PageFooter
    Me.txtUtgiverFooter = New DataDynamics.ActiveReports.TextBox
    Me.Line19 = New DataDynamics.ActiveReports.Line
    Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
    Me.txtGroupHeader = New DataDynamics.ActiveReports.TextBox
    Me.txtL1Header = New DataDynamics.ActiveReports.TextBox
    Me.txtL2Header = New DataDynamics.ActiveReports.TextBox
    Me.txtL3Header = New DataDynamics.ActiveReports.TextBox
    Me.txtL4Header = New DataDynamics.ActiveReports.TextBox
    Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
    Me.txtTitle = New DataDynamics.ActiveReports.TextBox
    Me.txtPatNoTitle = New DataDynamics.ActiveReports.TextBox
        Me.txtPatNo = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtL1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtL2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtL3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtL4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtA1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtA2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtA3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtA4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtA5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasEpost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasTlf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMottakerHeading, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKopiHeading, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtM1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtM2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtM3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtK1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtK2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtK3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtM4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtK4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasFNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeaderRpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGodkjentRpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSideRpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtH1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtH2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtH3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFastlegeName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFastlegeName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFastlegeHPR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFastlegeHPR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textBox28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textBox29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasNavnPg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textBox31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasFNrPg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeaderPg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textBox34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGodkjentPg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textBox36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSidePg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUtgiverFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGroupHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtL1Header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtL2Header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtL3Header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtL4Header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatNoTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'detail
        '
        Me.detail.ColumnSpacing = 0.0!
        Me.detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtDetail, Me.txtL1, Me.txtL2, Me.txtL3, Me.txtL4})
        Me.detail.Height = 0.21875!
        Me.detail.Name = "detail"
        '
        'txtDetail
        '
        Me.txtDetail.DataField = "Tekst"
        Me.txtDetail.Height = 0.1770833!
        Me.txtDetail.Left = 0.1562992!
        Me.txtDetail.Name = "txtDetail"
        Me.txtDetail.Text = Nothing
        Me.txtDetail.Top = 0.0!
        Me.txtDetail.Width = 7.155906!
        '
        'txtL1
        '
        Me.txtL1.Height = 0.2395834!
        Me.txtL1.Left = 0.08267717!
        Me.txtL1.Name = "txtL1"
        Me.txtL1.Text = Nothing
        Me.txtL1.Top = 0.2397638!
        Me.txtL1.Width = 2.125591!
        '
        'txtL2
        '
        Me.txtL2.Height = 0.2395834!
        Me.txtL2.Left = 2.279134!
        Me.txtL2.Name = "txtL2"
        Me.txtL2.Text = Nothing
        Me.txtL2.Top = 0.2397638!
        Me.txtL2.Width = 1.500787!
        '
        'txtL3
        '
        Me.txtL3.Height = 0.2395834!
        Me.txtL3.Left = 3.779922!
        Me.txtL3.Name = "txtL3"
        Me.txtL3.Text = Nothing
        Me.txtL3.Top = 0.2397638!
        Me.txtL3.Width = 1.802756!
        '
        'txtL4
        '
        Me.txtL4.Height = 0.2395834!
        Me.txtL4.Left = 5.582677!
        Me.txtL4.Name = "txtL4"
        Me.txtL4.Text = Nothing
        Me.txtL4.Top = 0.2397638!
        Me.txtL4.Width = 1.802756!
        '
        'reportHeader1
        '
        Me.reportHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtA1, Me.txtA2, Me.txtA3, Me.txtPasNavn, Me.txtPasAdr1, Me.txtPasAdr2, Me.txtA4, Me.txtA5, Me.txtPasEpost, Me.txtPasTlf, Me.line1, Me.txtMottakerHeading, Me.txtKopiHeading, Me.txtM1, Me.txtM2, Me.txtM3, Me.txtK1, Me.txtK2, Me.txtK3, Me.txtM4, Me.txtK4, Me.line2, Me.line3, Me.line4, Me.line5, Me.line6, Me.txtPasFNr, Me.textBox21, Me.txtHeaderRpt, Me.textBox24, Me.txtGodkjentRpt, Me.textBox26, Me.txtSideRpt, Me.line7, Me.line8, Me.line9, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.txtH1, Me.txtH2, Me.txtH3, Me.lblFastlegeName, Me.txtFastlegeName, Me.lblFastlegeHPR, Me.txtFastlegeHPR, Me.Line16, Me.Line17, Me.Line18, Me.TextBox4, Me.TextBox5, Me.txtTitle, Me.txtPatNoTitle, Me.txtPatNo})
        Me.reportHeader1.Height = 4.530839!
        Me.reportHeader1.Name = "reportHeader1"
        '
        'txtA1
        '
        Me.txtA1.Height = 0.1875656!
        Me.txtA1.Left = 0.124!
        Me.txtA1.Name = "txtA1"
        Me.txtA1.Text = Nothing
        Me.txtA1.Top = 0.6440001!
        Me.txtA1.Width = 3.375!
        '
        'txtA2
        '
        Me.txtA2.Height = 0.1875656!
        Me.txtA2.Left = 0.124!
        Me.txtA2.Name = "txtA2"
        Me.txtA2.Text = Nothing
        Me.txtA2.Top = 0.8314014!
        Me.txtA2.Width = 3.375!
        '
        'txtA3
        '
        Me.txtA3.Height = 0.1875656!
        Me.txtA3.Left = 0.124!
        Me.txtA3.Name = "txtA3"
        Me.txtA3.Text = Nothing
        Me.txtA3.Top = 1.018803!
        Me.txtA3.Width = 3.375!
        '
        'txtPasNavn
        '
        Me.txtPasNavn.Height = 0.1875656!
        Me.txtPasNavn.Left = 3.936992!
        Me.txtPasNavn.Name = "txtPasNavn"
        Me.txtPasNavn.Text = Nothing
        Me.txtPasNavn.Top = 0.6440001!
        Me.txtPasNavn.Width = 1.645598!
        '
        'txtPasAdr1
        '
        Me.txtPasAdr1.Height = 0.1875656!
        Me.txtPasAdr1.Left = 3.936992!
        Me.txtPasAdr1.Name = "txtPasAdr1"
        Me.txtPasAdr1.Text = Nothing
        Me.txtPasAdr1.Top = 0.8314014!
        Me.txtPasAdr1.Width = 1.756008!
        '
        'txtPasAdr2
        '
        Me.txtPasAdr2.Height = 0.1875656!
        Me.txtPasAdr2.Left = 3.936992!
        Me.txtPasAdr2.Name = "txtPasAdr2"
        Me.txtPasAdr2.Text = Nothing
        Me.txtPasAdr2.Top = 1.018803!
        Me.txtPasAdr2.Width = 3.375!
        '
        'txtA4
        '
        Me.txtA4.Height = 0.1875656!
        Me.txtA4.Left = 0.1350236!
        Me.txtA4.Name = "txtA4"
        Me.txtA4.Text = Nothing
        Me.txtA4.Top = 1.218967!
        Me.txtA4.Width = 3.375!
        '
        'txtA5
        '
        Me.txtA5.Height = 0.1875656!
        Me.txtA5.Left = 0.1350236!
        Me.txtA5.Name = "txtA5"
        Me.txtA5.Text = Nothing
        Me.txtA5.Top = 1.406368!
        Me.txtA5.Width = 3.375!
        '
        'txtPasEpost
        '
        Me.txtPasEpost.Height = 0.1875656!
        Me.txtPasEpost.Left = 3.936992!
        Me.txtPasEpost.Name = "txtPasEpost"
        Me.txtPasEpost.Text = Nothing
        Me.txtPasEpost.Top = 1.218967!
        Me.txtPasEpost.Width = 3.375!
        '
        'txtPasTlf
        '
        Me.txtPasTlf.Height = 0.1875656!
        Me.txtPasTlf.Left = 3.936992!
        Me.txtPasTlf.Name = "txtPasTlf"
        Me.txtPasTlf.Text = Nothing
        Me.txtPasTlf.Top = 1.406369!
        Me.txtPasTlf.Width = 3.375!
        '
        'line1
        '
        Me.line1.Height = 0.0!
        Me.line1.Left = 0.08310426!
        Me.line1.LineWeight = 1.0!
        Me.line1.Name = "line1"
        Me.line1.Top = 1.685568!
        Me.line1.Width = 7.302083!
        Me.line1.X1 = 0.08310426!
        Me.line1.X2 = 7.385188!
        Me.line1.Y1 = 1.685568!
        Me.line1.Y2 = 1.685568!
        '
        'txtMottakerHeading
        '
        Me.txtMottakerHeading.Height = 0.1875656!
        Me.txtMottakerHeading.Left = 0.1350236!
        Me.txtMottakerHeading.Name = "txtMottakerHeading"
        Me.txtMottakerHeading.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.txtMottakerHeading.Text = "Mottagare:"
        Me.txtMottakerHeading.Top = 1.793934!
        Me.txtMottakerHeading.Width = 3.375!
        '
        'txtKopiHeading
        '
        Me.txtKopiHeading.Height = 0.1875656!
        Me.txtKopiHeading.Left = 3.936992!
        Me.txtKopiHeading.Name = "txtKopiHeading"
        Me.txtKopiHeading.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.txtKopiHeading.Text = "Kopia till:"
        Me.txtKopiHeading.Top = 1.793934!
        Me.txtKopiHeading.Width = 3.375!
        '
        'txtM1
        '
        Me.txtM1.Height = 0.1875656!
        Me.txtM1.Left = 0.1350236!
        Me.txtM1.Name = "txtM1"
        Me.txtM1.Text = Nothing
        Me.txtM1.Top = 2.062897!
        Me.txtM1.Width = 3.375!
        '
        'txtM2
        '
        Me.txtM2.Height = 0.1875656!
        Me.txtM2.Left = 0.1350236!
        Me.txtM2.Name = "txtM2"
        Me.txtM2.Text = Nothing
        Me.txtM2.Top = 2.250299!
        Me.txtM2.Width = 3.375!
        '
        'txtM3
        '
        Me.txtM3.Height = 0.1875656!
        Me.txtM3.Left = 0.1350236!
        Me.txtM3.Name = "txtM3"
        Me.txtM3.Text = Nothing
        Me.txtM3.Top = 2.437701!
        Me.txtM3.Width = 3.375!
        '
        'txtK1
        '
        Me.txtK1.Height = 0.1875656!
        Me.txtK1.Left = 3.936992!
        Me.txtK1.Name = "txtK1"
        Me.txtK1.Text = Nothing
        Me.txtK1.Top = 2.062897!
        Me.txtK1.Width = 3.375!
        '
        'txtK2
        '
        Me.txtK2.Height = 0.1875656!
        Me.txtK2.Left = 3.936992!
        Me.txtK2.Name = "txtK2"
        Me.txtK2.Text = Nothing
        Me.txtK2.Top = 2.250299!
        Me.txtK2.Width = 3.375!
        '
        'txtK3
        '
        Me.txtK3.Height = 0.1875656!
        Me.txtK3.Left = 3.936992!
        Me.txtK3.Name = "txtK3"
        Me.txtK3.Text = Nothing
        Me.txtK3.Top = 2.437701!
        Me.txtK3.Width = 3.375!
        '
        'txtM4
        '
        Me.txtM4.Height = 0.1875656!
        Me.txtM4.Left = 0.1350236!
        Me.txtM4.Name = "txtM4"
        Me.txtM4.Text = Nothing
        Me.txtM4.Top = 2.625102!
        Me.txtM4.Width = 3.375!
        '
        'txtK4
        '
        Me.txtK4.Height = 0.1875656!
        Me.txtK4.Left = 3.936992!
        Me.txtK4.Name = "txtK4"
        Me.txtK4.Text = Nothing
        Me.txtK4.Top = 2.625102!
        Me.txtK4.Width = 3.375!
        '
        'line2
        '
        Me.line2.Height = 0.0!
        Me.line2.Left = 0.08310426!
        Me.line2.LineWeight = 1.0!
        Me.line2.Name = "line2"
        Me.line2.Top = 2.945983!
        Me.line2.Width = 7.302083!
        Me.line2.X1 = 0.08310426!
        Me.line2.X2 = 7.385188!
        Me.line2.Y1 = 2.945983!
        Me.line2.Y2 = 2.945983!
        '
        'line3
        '
        Me.line3.Height = 8.201599E-05!
        Me.line3.Left = 0.0830551!
        Me.line3.LineWeight = 1.0!
        Me.line3.Name = "line3"
        Me.line3.Top = 0.4042363!
        Me.line3.Width = 7.302133!
        Me.line3.X1 = 0.0830551!
        Me.line3.X2 = 7.385188!
        Me.line3.Y1 = 0.4042363!
        Me.line3.Y2 = 0.4043183!
        '
        'line4
        '
        Me.line4.Height = 2.54165!
        Me.line4.Left = 0.0830551!
        Me.line4.LineWeight = 1.0!
        Me.line4.Name = "line4"
        Me.line4.Top = 0.4043183!
        Me.line4.Width = 4.915893E-05!
        Me.line4.X1 = 0.0830551!
        Me.line4.X2 = 0.08310426!
        Me.line4.Y1 = 2.945968!
        Me.line4.Y2 = 0.4043183!
        '
        'line5
        '
        Me.line5.Height = 2.54165!
        Me.line5.Left = 7.385027!
        Me.line5.LineWeight = 1.0!
        Me.line5.Name = "line5"
        Me.line5.Top = 0.4043183!
        Me.line5.Width = 0.0001602173!
        Me.line5.X1 = 7.385027!
        Me.line5.X2 = 7.385188!
        Me.line5.Y1 = 2.945968!
        Me.line5.Y2 = 0.4043183!
        '
        'line6
        '
        Me.line6.Height = 2.541732!
        Me.line6.Left = 3.768881!
        Me.line6.LineWeight = 1.0!
        Me.line6.Name = "line6"
        Me.line6.Top = 0.4042363!
        Me.line6.Width = 0.001574993!
        Me.line6.X1 = 3.770456!
        Me.line6.X2 = 3.768881!
        Me.line6.Y1 = 2.945968!
        Me.line6.Y2 = 0.4042363!
        '
        'txtPasFNr
        '
        Me.txtPasFNr.Height = 0.1875656!
        Me.txtPasFNr.Left = 6.181591!
        Me.txtPasFNr.Name = "txtPasFNr"
        Me.txtPasFNr.Text = Nothing
        Me.txtPasFNr.Top = 0.6440001!
        Me.txtPasFNr.Width = 1.130601!
        '
        'textBox21
        '
        Me.textBox21.Height = 0.1875656!
        Me.textBox21.Left = 5.692591!
        Me.textBox21.Name = "textBox21"
        Me.textBox21.Style = "font-size: 9.75pt; font-weight: normal; ddo-char-set: 0"
        Me.textBox21.Text = "Pers.nr:"
        Me.textBox21.Top = 0.6435356!
        Me.textBox21.Width = 0.4890008!
        '
        'txtHeaderRpt
        '
        Me.txtHeaderRpt.Height = 0.188!
        Me.txtHeaderRpt.Left = 0.1558405!
        Me.txtHeaderRpt.Name = "txtHeaderRpt"
        Me.txtHeaderRpt.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.txtHeaderRpt.Text = "Remiss"
        Me.txtHeaderRpt.Top = 3.070952!
        Me.txtHeaderRpt.Width = 3.375!
        '
        'textBox24
        '
        Me.textBox24.Height = 0.1770833!
        Me.textBox24.Left = 4.145653!
        Me.textBox24.Name = "textBox24"
        Me.textBox24.Style = "font-weight: bold"
        Me.textBox24.Text = "Godkänt:"
        Me.textBox24.Top = 3.268803!
        Me.textBox24.Width = 0.7394195!
        '
        'txtGodkjentRpt
        '
        Me.txtGodkjentRpt.Height = 0.1875656!
        Me.txtGodkjentRpt.Left = 4.885073!
        Me.txtGodkjentRpt.Name = "txtGodkjentRpt"
        Me.txtGodkjentRpt.Text = Nothing
        Me.txtGodkjentRpt.Top = 3.268869!
        Me.txtGodkjentRpt.Width = 0.927166!
        '
        'textBox26
        '
        Me.textBox26.Height = 0.1770833!
        Me.textBox26.Left = 5.885073!
        Me.textBox26.Name = "textBox26"
        Me.textBox26.Style = "font-weight: bold"
        Me.textBox26.Text = "Sida:"
        Me.textBox26.Top = 3.279499!
        Me.textBox26.Width = 0.4165354!
        '
        'txtSideRpt
        '
        Me.txtSideRpt.Height = 0.1670277!
        Me.txtSideRpt.Left = 6.301609!
        Me.txtSideRpt.Name = "txtSideRpt"
        Me.txtSideRpt.Text = Nothing
        Me.txtSideRpt.Top = 3.289735!
        Me.txtSideRpt.Width = 0.7395833!
        '
        'line7
        '
        Me.line7.Height = 0.0!
        Me.line7.Left = 0.09334051!
        Me.line7.LineWeight = 1.0!
        Me.line7.Name = "line7"
        Me.line7.Top = 3.550118!
        Me.line7.Width = 7.291667!
        Me.line7.X1 = 0.09334051!
        Me.line7.X2 = 7.385007!
        Me.line7.Y1 = 3.550118!
        Me.line7.Y2 = 3.550118!
        '
        'line8
        '
        Me.line8.Height = 0.604347!
        Me.line8.Left = 0.08226767!
        Me.line8.LineWeight = 1.0!
        Me.line8.Name = "line8"
        Me.line8.Top = 2.945952!
        Me.line8.Width = 0.0006561801!
        Me.line8.X1 = 0.08226767!
        Me.line8.X2 = 0.08292385!
        Me.line8.Y1 = 3.550299!
        Me.line8.Y2 = 2.945952!
        '
        'line9
        '
        Me.line9.Height = 0.604347!
        Me.line9.Left = 7.385007!
        Me.line9.LineWeight = 1.0!
        Me.line9.Name = "line9"
        Me.line9.Top = 2.945952!
        Me.line9.Width = 2.002716E-05!
        Me.line9.X1 = 7.385027!
        Me.line9.X2 = 7.385007!
        Me.line9.Y1 = 3.550299!
        Me.line9.Y2 = 2.945952!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.1875656!
        Me.TextBox1.Left = 0.1350236!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox1.Text = "Remitterande behandlare:"
        Me.TextBox1.Top = 3.602268!
        Me.TextBox1.Width = 1.746567!
        '
        'TextBox2
        '
        Me.TextBox2.Height = 0.1875656!
        Me.TextBox2.Left = 0.1350236!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox2.Text = "Telefon:"
        Me.TextBox2.Top = 3.875102!
        Me.TextBox2.Width = 1.746567!
        '
        'TextBox3
        '
        Me.TextBox3.Height = 0.1875656!
        Me.TextBox3.Left = 0.1350236!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox3.Text = "Prioritet:"
        Me.TextBox3.Top = 4.15857!
        Me.TextBox3.Width = 1.746567!
        '
        'txtH1
        '
        Me.txtH1.Height = 0.1875656!
        Me.txtH1.Left = 1.88159!
        Me.txtH1.Name = "txtH1"
        Me.txtH1.Text = Nothing
        Me.txtH1.Top = 3.602535!
        Me.txtH1.Width = 3.375!
        '
        'txtH2
        '
        Me.txtH2.Height = 0.1875656!
        Me.txtH2.Left = 1.88159!
        Me.txtH2.Name = "txtH2"
        Me.txtH2.Text = Nothing
        Me.txtH2.Top = 3.875535!
        Me.txtH2.Width = 2.264!
        '
        'txtH3
        '
        Me.txtH3.Height = 0.1875656!
        Me.txtH3.Left = 1.88159!
        Me.txtH3.Name = "txtH3"
        Me.txtH3.Text = Nothing
        Me.txtH3.Top = 4.158539!
        Me.txtH3.Width = 2.264!
        '
        'lblFastlegeName
        '
        Me.lblFastlegeName.Height = 0.1875656!
        Me.lblFastlegeName.Left = 4.145653!
        Me.lblFastlegeName.Name = "lblFastlegeName"
        Me.lblFastlegeName.Style = "font-weight: bold"
        Me.lblFastlegeName.Text = "Fastlege:"
        Me.lblFastlegeName.Top = 3.875102!
        Me.lblFastlegeName.Visible = False
        Me.lblFastlegeName.Width = 0.65!
        '
        'txtFastlegeName
        '
        Me.txtFastlegeName.Height = 0.1875656!
        Me.txtFastlegeName.Left = 4.799591!
        Me.txtFastlegeName.Name = "txtFastlegeName"
        Me.txtFastlegeName.Text = Nothing
        Me.txtFastlegeName.Top = 3.875102!
        Me.txtFastlegeName.Visible = False
        Me.txtFastlegeName.Width = 2.5!
        '
        'lblFastlegeHPR
        '
        Me.lblFastlegeHPR.Height = 0.1875656!
        Me.lblFastlegeHPR.Left = 4.145653!
        Me.lblFastlegeHPR.Name = "lblFastlegeHPR"
        Me.lblFastlegeHPR.Style = "font-weight: bold"
        Me.lblFastlegeHPR.Text = "HPR:"
        Me.lblFastlegeHPR.Top = 4.15857!
        Me.lblFastlegeHPR.Visible = False
        Me.lblFastlegeHPR.Width = 0.65!
        '
        'txtFastlegeHPR
        '
        Me.txtFastlegeHPR.Height = 0.1875656!
        Me.txtFastlegeHPR.Left = 4.799591!
        Me.txtFastlegeHPR.Name = "txtFastlegeHPR"
        Me.txtFastlegeHPR.Text = Nothing
        Me.txtFastlegeHPR.Top = 4.15857!
        Me.txtFastlegeHPR.Visible = False
        Me.txtFastlegeHPR.Width = 2.5!
        '
        'Line16
        '
        Me.Line16.Height = 0.8541739!
        Me.Line16.Left = 0.08226767!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 3.550118!
        Me.Line16.Width = 0.0006561801!
        Me.Line16.X1 = 0.08226767!
        Me.Line16.X2 = 0.08292385!
        Me.Line16.Y1 = 4.404292!
        Me.Line16.Y2 = 3.550118!
        '
        'Line17
        '
        Me.Line17.Height = 0.0007381439!
        Me.Line17.Left = 0.08292385!
        Me.Line17.LineWeight = 1.0!
        Me.Line17.Name = "Line17"
        Me.Line17.Top = 4.404292!
        Me.Line17.Width = 7.302494!
        Me.Line17.X1 = 7.385417!
        Me.Line17.X2 = 0.08292385!
        Me.Line17.Y1 = 4.40503!
        Me.Line17.Y2 = 4.404292!
        '
        'Line18
        '
        Me.Line18.Height = 0.8539443!
        Me.Line18.Left = 7.385025!
        Me.Line18.LineWeight = 1.0!
        Me.Line18.Name = "Line18"
        Me.Line18.Top = 3.550299!
        Me.Line18.Width = 0.0!
        Me.Line18.X1 = 7.385025!
        Me.Line18.X2 = 7.385025!
        Me.Line18.Y1 = 4.404243!
        Me.Line18.Y2 = 3.550299!
        '
        'TextBox4
        '
        Me.TextBox4.Height = 0.1875656!
        Me.TextBox4.Left = 0.124!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox4.Text = "Avsändare:"
        Me.TextBox4.Top = 0.4565986!
        Me.TextBox4.Width = 3.375!
        '
        'TextBox5
        '
        Me.TextBox5.Height = 0.1875656!
        Me.TextBox5.Left = 3.937387!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.TextBox5.Text = "Patient:"
        Me.TextBox5.Top = 0.4565986!
        Me.TextBox5.Width = 3.375!
        '
        'reportFooter1
        '
        Me.reportFooter1.Height = 0.03937008!
        Me.reportFooter1.Name = "reportFooter1"
        '
        'pageHeader
        '
        Me.pageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.textBox28, Me.textBox29, Me.txtPasNavnPg, Me.textBox31, Me.txtPasFNrPg, Me.line10, Me.line11, Me.txtHeaderPg, Me.textBox34, Me.txtGodkjentPg, Me.textBox36, Me.txtSidePg, Me.line12, Me.line13, Me.line14, Me.line15})
        Me.pageHeader.Height = 1.133858!
        Me.pageHeader.Name = "pageHeader"
        '
        'textBox28
        '
        Me.textBox28.Height = 0.1875656!
        Me.textBox28.Left = 0.1244095!
        Me.textBox28.Name = "textBox28"
        Me.textBox28.Text = Nothing
        Me.textBox28.Top = 0.05209975!
        Me.textBox28.Width = 3.375!
        '
        'textBox29
        '
        Me.textBox29.Height = 0.1875656!
        Me.textBox29.Left = 0.1244095!
        Me.textBox29.Name = "textBox29"
        Me.textBox29.Text = Nothing
        Me.textBox29.Top = 0.2395014!
        Me.textBox29.Width = 3.375!
        '
        'txtPasNavnPg
        '
        Me.txtPasNavnPg.Height = 0.1875656!
        Me.txtPasNavnPg.Left = 3.926378!
        Me.txtPasNavnPg.Name = "txtPasNavnPg"
        Me.txtPasNavnPg.Text = Nothing
        Me.txtPasNavnPg.Top = 0.05209975!
        Me.txtPasNavnPg.Width = 1.656622!
        '
        'textBox31
        '
        Me.textBox31.Height = 0.1875656!
        Me.textBox31.Left = 5.693!
        Me.textBox31.Name = "textBox31"
        Me.textBox31.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 0"
        Me.textBox31.Text = "Pers.nr:"
        Me.textBox31.Top = 0.052!
        Me.textBox31.Width = 0.4890001!
        '
        'txtPasFNrPg
        '
        Me.txtPasFNrPg.Height = 0.1875656!
        Me.txtPasFNrPg.Left = 6.182!
        Me.txtPasFNrPg.Name = "txtPasFNrPg"
        Me.txtPasFNrPg.Text = Nothing
        Me.txtPasFNrPg.Top = 0.052!
        Me.txtPasFNrPg.Width = 1.131001!
        '
        'line10
        '
        Me.line10.Height = 0.0001312494!
        Me.line10.Left = 0.07165343!
        Me.line10.LineWeight = 1.0!
        Me.line10.Name = "line10"
        Me.line10.Top = 0.0!
        Me.line10.Width = 7.30274!
        Me.line10.X1 = 0.07165343!
        Me.line10.X2 = 7.374393!
        Me.line10.Y1 = 0.0001312494!
        Me.line10.Y2 = 0.0!
        '
        'line11
        '
        Me.line11.Height = 1.104069!
        Me.line11.Left = 0.07165343!
        Me.line11.LineWeight = 1.0!
        Me.line11.Name = "line11"
        Me.line11.Top = 0.0!
        Me.line11.Width = 0.0!
        Me.line11.X1 = 0.07165343!
        Me.line11.X2 = 0.07165343!
        Me.line11.Y1 = 1.104069!
        Me.line11.Y2 = 0.0!
        '
        'txtHeaderPg
        '
        Me.txtHeaderPg.Height = 0.1979167!
        Me.txtHeaderPg.Left = 0.2077754!
        Me.txtHeaderPg.Name = "txtHeaderPg"
        Me.txtHeaderPg.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.txtHeaderPg.Text = "Remiss"
        Me.txtHeaderPg.Top = 0.6352855!
        Me.txtHeaderPg.Width = 1.989583!
        '
        'textBox34
        '
        Me.textBox34.Height = 0.1770833!
        Me.textBox34.Left = 4.197587!
        Me.textBox34.Name = "textBox34"
        Me.textBox34.Style = "font-weight: bold"
        Me.textBox34.Text = "Godkänt:"
        Me.textBox34.Top = 0.8331361!
        Me.textBox34.Width = 0.7394195!
        '
        'txtGodkjentPg
        '
        Me.txtGodkjentPg.Height = 0.1875656!
        Me.txtGodkjentPg.Left = 4.937008!
        Me.txtGodkjentPg.Name = "txtGodkjentPg"
        Me.txtGodkjentPg.Text = Nothing
        Me.txtGodkjentPg.Top = 0.8332014!
        Me.txtGodkjentPg.Width = 0.927166!
        '
        'textBox36
        '
        Me.textBox36.Height = 0.1770833!
        Me.textBox36.Left = 5.937008!
        Me.textBox36.Name = "textBox36"
        Me.textBox36.Style = "font-weight: bold"
        Me.textBox36.Text = "Sida:"
        Me.textBox36.Top = 0.8438326!
        Me.textBox36.Width = 0.4165353!
        '
        'txtSidePg
        '
        Me.txtSidePg.Height = 0.1670277!
        Me.txtSidePg.Left = 6.353543!
        Me.txtSidePg.Name = "txtSidePg"
        Me.txtSidePg.Text = Nothing
        Me.txtSidePg.Top = 0.8540688!
        Me.txtSidePg.Width = 0.7395833!
        '
        'line12
        '
        Me.line12.Height = 1.104069!
        Me.line12.Left = 7.374393!
        Me.line12.LineWeight = 1.0!
        Me.line12.Name = "line12"
        Me.line12.Top = 0.0!
        Me.line12.Width = 2.002716E-05!
        Me.line12.X1 = 7.374413!
        Me.line12.X2 = 7.374393!
        Me.line12.Y1 = 1.104069!
        Me.line12.Y2 = 0.0!
        '
        'line13
        '
        Me.line13.Height = 9.799004E-05!
        Me.line13.Left = 0.0826771!
        Me.line13.LineWeight = 1.0!
        Me.line13.Name = "line13"
        Me.line13.Top = 1.104069!
        Me.line13.Width = 7.291716!
        Me.line13.X1 = 0.0826771!
        Me.line13.X2 = 7.374393!
        Me.line13.Y1 = 1.104069!
        Me.line13.Y2 = 1.104167!
        '
        'line14
        '
        Me.line14.Height = 1.103938!
        Me.line14.Left = 3.759842!
        Me.line14.LineWeight = 1.0!
        Me.line14.Name = "line14"
        Me.line14.Top = 0.0001312494!
        Me.line14.Width = 0.0!
        Me.line14.X1 = 3.759842!
        Me.line14.X2 = 3.759842!
        Me.line14.Y1 = 1.104069!
        Me.line14.Y2 = 0.0001312494!
        '
        'line15
        '
        Me.line15.Height = 1.633167E-05!
        Me.line15.Left = 0.0826771!
        Me.line15.LineWeight = 1.0!
        Me.line15.Name = "line15"
        Me.line15.Top = 0.5520834!
        Me.line15.Width = 7.291716!
        Me.line15.X1 = 0.0826771!
        Me.line15.X2 = 7.374393!
        Me.line15.Y1 = 0.5520997!
        Me.line15.Y2 = 0.5520834!
        '
        'pageFooter
        '
        Me.pageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtUtgiverFooter, Me.Line19})
        Me.pageFooter.Height = 0.3125003!
        Me.pageFooter.Name = "pageFooter"
        '
        'txtUtgiverFooter
        '
        Me.txtUtgiverFooter.Height = 0.2083333!
        Me.txtUtgiverFooter.Left = 0.09375!
        Me.txtUtgiverFooter.Name = "txtUtgiverFooter"
        Me.txtUtgiverFooter.Style = "font-size: 8.25pt; text-align: center; ddo-char-set: 0"
        Me.txtUtgiverFooter.Text = Nothing
        Me.txtUtgiverFooter.Top = 0.08333334!
        Me.txtUtgiverFooter.Width = 7.291667!
        '
        'Line19
        '
        Me.Line19.Height = 0.0!
        Me.Line19.Left = 0.1145833!
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.Top = 0.0!
        Me.Line19.Width = 7.270833!
        Me.Line19.X1 = 0.1145833!
        Me.Line19.X2 = 7.385417!
        Me.Line19.Y1 = 0.0!
        Me.Line19.Y2 = 0.0!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtGroupHeader, Me.txtL1Header, Me.txtL2Header, Me.txtL3Header, Me.txtL4Header})
        Me.GroupHeader1.DataField = "Heading"
        Me.GroupHeader1.Height = 0.3021819!
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.RepeatStyle = DataDynamics.ActiveReports.RepeatStyle.OnPageIncludeNoDetail
        '
        'txtGroupHeader
        '
        Me.txtGroupHeader.DataField = "Heading"
        Me.txtGroupHeader.Height = 0.2083005!
        Me.txtGroupHeader.Left = 0.1562992!
        Me.txtGroupHeader.MultiLine = False
        Me.txtGroupHeader.Name = "txtGroupHeader"
        Me.txtGroupHeader.Style = "font-size: 11.25pt; font-weight: bold; ddo-char-set: 0"
        Me.txtGroupHeader.Text = Nothing
        Me.txtGroupHeader.Top = 0.07519685!
        Me.txtGroupHeader.Width = 7.155906!
        '
        'txtL1Header
        '
        Me.txtL1Header.Height = 0.2395834!
        Me.txtL1Header.Left = 0.08267717!
        Me.txtL1Header.Name = "txtL1Header"
        Me.txtL1Header.Text = "Navn legemiddel"
        Me.txtL1Header.Top = 0.3125984!
        Me.txtL1Header.Width = 2.125591!
        '
        'txtL2Header
        '
        Me.txtL2Header.Height = 0.2395834!
        Me.txtL2Header.Left = 2.279134!
        Me.txtL2Header.Name = "txtL2Header"
        Me.txtL2Header.Text = "Legemiddelform/styrke"
        Me.txtL2Header.Top = 0.3125984!
        Me.txtL2Header.Width = 1.500787!
        '
        'txtL3Header
        '
        Me.txtL3Header.Height = 0.2395834!
        Me.txtL3Header.Left = 3.779921!
        Me.txtL3Header.Name = "txtL3Header"
        Me.txtL3Header.Text = "Dosering"
        Me.txtL3Header.Top = 0.3125984!
        Me.txtL3Header.Width = 1.802756!
        '
        'txtL4Header
        '
        Me.txtL4Header.Height = 0.2395834!
        Me.txtL4Header.Left = 5.582677!
        Me.txtL4Header.Name = "txtL4Header"
        Me.txtL4Header.Text = "Kur/behov/fast"
        Me.txtL4Header.Top = 0.3125984!
        Me.txtL4Header.Width = 1.802756!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'txtTitle
        '
        Me.txtTitle.Height = 0.289!
        Me.txtTitle.Left = 0.083!
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Style = "font-size: 14.25pt; font-weight: bold; ddo-char-set: 0"
        Me.txtTitle.Text = "Remiss"
        Me.txtTitle.Top = 0.09500001!
        Me.txtTitle.Width = 3.427!
        '
        'txtPatNoTitle
        '
        Me.txtPatNoTitle.Height = 0.1875656!
        Me.txtPatNoTitle.Left = 5.692591!
        Me.txtPatNoTitle.Name = "txtPatNoTitle"
        Me.txtPatNoTitle.Style = "font-size: 9.75pt; font-weight: normal; ddo-char-set: 0"
        Me.txtPatNoTitle.Text = "Patnr"
        Me.txtPatNoTitle.Top = 0.8314013!
        Me.txtPatNoTitle.Width = 0.4890007!
        '
        'txtPatNo
        '
        Me.txtPatNo.Height = 0.1875656!
        Me.txtPatNo.Left = 6.181591!
        Me.txtPatNo.Name = "txtPatNo"
        Me.txtPatNo.Text = Nothing
        Me.txtPatNo.Top = 0.8314013!
        Me.txtPatNo.Width = 1.130601!
        '
        'rpt_HenvEpiSE
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.39375!
        Me.PageSettings.Margins.Left = 0.39375!
        Me.PageSettings.Margins.Right = 0.39375!
        Me.PageSettings.Margins.Top = 0.39375!
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 7.480313!
        Me.Sections.Add(Me.reportHeader1)
        Me.Sections.Add(Me.pageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.pageFooter)
        Me.Sections.Add(Me.reportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight" & _
                    ": normal; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtL1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtL2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtL3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtL4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtA1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtA2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtA3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasAdr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasAdr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtA4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtA5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasEpost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasTlf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMottakerHeading, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKopiHeading, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtM1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtM2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtM3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtK1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtK2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtK3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtM4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtK4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasFNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeaderRpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGodkjentRpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSideRpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtH1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtH2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtH3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFastlegeName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFastlegeName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFastlegeHPR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFastlegeHPR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textBox28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textBox29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasNavnPg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textBox31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasFNrPg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeaderPg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textBox34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGodkjentPg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textBox36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSidePg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUtgiverFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGroupHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtL1Header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtL2Header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtL3Header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtL4Header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatNoTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub

End Class
End Namespace
