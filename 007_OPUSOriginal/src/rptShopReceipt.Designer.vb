Partial Public Class rptShopReceipt
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Public lblHeader As DataDynamics.ActiveReports.Label
    Public Label1 As DataDynamics.ActiveReports.Label
    Public Label2 As DataDynamics.ActiveReports.Label
    Public Label3 As DataDynamics.ActiveReports.Label
    Public Label4 As DataDynamics.ActiveReports.Label
    Public C1 As DataDynamics.ActiveReports.TextBox
    Public C2 As DataDynamics.ActiveReports.TextBox
    Public C3 As DataDynamics.ActiveReports.TextBox
    Public C4 As DataDynamics.ActiveReports.TextBox
    Public C5 As DataDynamics.ActiveReports.TextBox
    Public C6 As DataDynamics.ActiveReports.TextBox
    Public P1 As DataDynamics.ActiveReports.TextBox
    Public P2 As DataDynamics.ActiveReports.TextBox
    Public P3 As DataDynamics.ActiveReports.TextBox
    Public P4 As DataDynamics.ActiveReports.TextBox
    Public KvittoNr As DataDynamics.ActiveReports.TextBox
    Public PasNr As DataDynamics.ActiveReports.TextBox
    Public Dato As DataDynamics.ActiveReports.TextBox
    Public lKopia As DataDynamics.ActiveReports.TextBox
    Public C7 As DataDynamics.ActiveReports.Label
    Public Logo As DataDynamics.ActiveReports.Picture
    Public fldKortInfo As DataDynamics.ActiveReports.TextBox
    Public lblPatAvg As DataDynamics.ActiveReports.Label
    Public Label17 As DataDynamics.ActiveReports.Label
    Public Line6 As DataDynamics.ActiveReports.Line
'NOTE: The following procedure is required by the ActiveReports Designer
'It can be modified using the ActiveReports Designer.
Private Sub InitializeComponent()
     Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptShopReceipt))
     Me.Detail = New DataDynamics.ActiveReports.Detail
     Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
     Me.lblHeader = New DataDynamics.ActiveReports.Label
     Me.Label1 = New DataDynamics.ActiveReports.Label
     Me.Label2 = New DataDynamics.ActiveReports.Label
     Me.Label3 = New DataDynamics.ActiveReports.Label
     Me.Label4 = New DataDynamics.ActiveReports.Label
     Me.C1 = New DataDynamics.ActiveReports.TextBox
     Me.C2 = New DataDynamics.ActiveReports.TextBox
     Me.C3 = New DataDynamics.ActiveReports.TextBox
     Me.C4 = New DataDynamics.ActiveReports.TextBox
     Me.C5 = New DataDynamics.ActiveReports.TextBox
     Me.C6 = New DataDynamics.ActiveReports.TextBox
     Me.P3 = New DataDynamics.ActiveReports.TextBox
     Me.P4 = New DataDynamics.ActiveReports.TextBox
     Me.KvittoNr = New DataDynamics.ActiveReports.TextBox
     Me.PasNr = New DataDynamics.ActiveReports.TextBox
     Me.Dato = New DataDynamics.ActiveReports.TextBox
     Me.lKopia = New DataDynamics.ActiveReports.TextBox
     Me.C7 = New DataDynamics.ActiveReports.Label
     Me.Logo = New DataDynamics.ActiveReports.Picture
     Me.fldKortInfo = New DataDynamics.ActiveReports.TextBox
     Me.lblPatAvg = New DataDynamics.ActiveReports.Label
     Me.Label17 = New DataDynamics.ActiveReports.Label
     Me.Line6 = New DataDynamics.ActiveReports.Line
     Me.P1 = New DataDynamics.ActiveReports.TextBox
     Me.P2 = New DataDynamics.ActiveReports.TextBox
     Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
     CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.KvittoNr, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.PasNr, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.lKopia, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.fldKortInfo, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
     CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
     'Detail
     Me.Detail.ColumnSpacing = 0.0!
     Me.Detail.Height = 0.006944444!
     Me.Detail.KeepTogether = True
     Me.Detail.Name = "Detail"
     Me.Detail.Visible = False
     'PageHeader
     Me.PageHeader.CanGrow = False
     Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.P3, Me.P4, Me.KvittoNr, Me.PasNr, Me.Dato, Me.lKopia, Me.C7, Me.Logo, Me.fldKortInfo, Me.lblPatAvg, Me.Label17, Me.Line6, Me.P1, Me.P2})
     Me.PageHeader.Height = 5.5625!
     Me.PageHeader.Name = "PageHeader"
     'lblHeader
     Me.lblHeader.Height = 0.25!
     Me.lblHeader.HyperLink = Nothing
     Me.lblHeader.Left = 4.25!
     Me.lblHeader.Name = "lblHeader"
     Me.lblHeader.Style = "ddo-char-set: 0; font-weight: bold; font-size: 14.5pt"
     Me.lblHeader.Text = "Kvittering"
     Me.lblHeader.Top = 0!
     Me.lblHeader.Width = 2.0!
     'Label1
     Me.Label1.Height = 0.1875!
     Me.Label1.HyperLink = Nothing
     Me.Label1.Left = 5.5!
     Me.Label1.Name = "Label1"
     Me.Label1.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9pt"
     Me.Label1.Text = "Kvitteringsnr:"
     Me.Label1.Top = 0.25!
     Me.Label1.Width = 0.9375!
     'Label2
     Me.Label2.Height = 0.1472222!
     Me.Label2.HyperLink = Nothing
     Me.Label2.Left = 0.0625!
     Me.Label2.Name = "Label2"
     Me.Label2.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9pt"
     Me.Label2.Text = "Pasientnr:"
     Me.Label2.Top = 1.525694!
     Me.Label2.Width = 0.9340278!
     'Label3
     Me.Label3.Height = 0.1875!
     Me.Label3.HyperLink = Nothing
     Me.Label3.Left = 4.25!
     Me.Label3.Name = "Label3"
     Me.Label3.Style = "ddo-char-set: 0; font-weight: bold; font-size: 9pt"
     Me.Label3.Text = "Dato:"
     Me.Label3.Top = 0.4375!
     Me.Label3.Width = 1.25!
     'Label4
     Me.Label4.Height = 0.1875!
     Me.Label4.HyperLink = Nothing
     Me.Label4.Left = 4.25!
     Me.Label4.Name = "Label4"
     Me.Label4.Style = "ddo-char-set: 0; font-weight: bold"
     Me.Label4.Text = "Kontant/Kort"
     Me.Label4.Top = 0.25!
     Me.Label4.Width = 1.25!
     'C1
     Me.C1.Height = 0.1875!
     Me.C1.Left = 0.8368056!
     Me.C1.MultiLine = False
     Me.C1.Name = "C1"
     Me.C1.Style = "ddo-char-set: 0; font-weight: bold"
     Me.C1.Text = Nothing
     Me.C1.Top = 0.0625!
     Me.C1.Width = 3.345833!
     'C2
     Me.C2.Height = 0.1875!
     Me.C2.Left = 0.8368056!
     Me.C2.MultiLine = False
     Me.C2.Name = "C2"
     Me.C2.Style = "ddo-char-set: 0"
     Me.C2.Text = Nothing
     Me.C2.Top = 0.25!
     Me.C2.Width = 3.345833!
     'C3
     Me.C3.Height = 0.1875!
     Me.C3.Left = 0.8368056!
     Me.C3.MultiLine = False
     Me.C3.Name = "C3"
     Me.C3.Style = "ddo-char-set: 0"
     Me.C3.Text = Nothing
     Me.C3.Top = 0.4375!
     Me.C3.Width = 3.345833!
     'C4
     Me.C4.Height = 0.1875!
     Me.C4.Left = 0.8368056!
     Me.C4.MultiLine = False
     Me.C4.Name = "C4"
     Me.C4.Style = "ddo-char-set: 0"
     Me.C4.Text = Nothing
     Me.C4.Top = 0.625!
     Me.C4.Width = 3.345833!
     'C5
     Me.C5.Height = 0.1875!
     Me.C5.Left = 0.8368056!
     Me.C5.MultiLine = False
     Me.C5.Name = "C5"
     Me.C5.Style = "ddo-char-set: 0"
     Me.C5.Text = Nothing
     Me.C5.Top = 0.8125!
     Me.C5.Width = 3.345833!
     'C6
     Me.C6.Height = 0.1875!
     Me.C6.Left = 0.8368056!
     Me.C6.MultiLine = False
     Me.C6.Name = "C6"
     Me.C6.Style = "ddo-char-set: 0"
     Me.C6.Text = Nothing
     Me.C6.Top = 1.0!
     Me.C6.Width = 3.345833!
     'P3
     Me.P3.Height = 0.1965278!
     Me.P3.Left = 0.0625!
     Me.P3.Name = "P3"
     Me.P3.Style = "ddo-char-set: 0; font-size: 9pt"
     Me.P3.Text = Nothing
     Me.P3.Top = 2.1875!
     Me.P3.Width = 4.133333!
     'P4
     Me.P4.Height = 0.1965278!
     Me.P4.Left = 0.0625!
     Me.P4.Name = "P4"
     Me.P4.Style = "ddo-char-set: 0; font-size: 9pt"
     Me.P4.Text = Nothing
     Me.P4.Top = 2.385417!
     Me.P4.Width = 4.133333!
     'KvittoNr
     Me.KvittoNr.Height = 0.1875!
     Me.KvittoNr.Left = 6.4375!
     Me.KvittoNr.Name = "KvittoNr"
     Me.KvittoNr.Style = "ddo-char-set: 0; font-size: 9pt"
     Me.KvittoNr.Text = Nothing
     Me.KvittoNr.Top = 0.25!
     Me.KvittoNr.Width = 0.625!
     'PasNr
     Me.PasNr.Height = 0.1472222!
     Me.PasNr.Left = 1.033333!
     Me.PasNr.Name = "PasNr"
     Me.PasNr.Style = "ddo-char-set: 0; font-size: 9pt"
     Me.PasNr.Text = Nothing
     Me.PasNr.Top = 1.525694!
     Me.PasNr.Width = 0.8861111!
     'Dato
     Me.Dato.Height = 0.1875!
     Me.Dato.Left = 5.5!
     Me.Dato.Name = "Dato"
     Me.Dato.Style = "ddo-char-set: 0; font-size: 9pt"
     Me.Dato.Text = Nothing
     Me.Dato.Top = 0.4375!
     Me.Dato.Width = 0.9375!
     'lKopia
     Me.lKopia.Height = 0.25!
     Me.lKopia.Left = 6.25!
     Me.lKopia.Name = "lKopia"
     Me.lKopia.Style = "ddo-char-set: 0; font-weight: bold; font-size: 14.5pt"
     Me.lKopia.Text = "KOPI"
     Me.lKopia.Top = 0!
     Me.lKopia.Visible = False
     Me.lKopia.Width = 0.8125!
     'C7
     Me.C7.Height = 0.1875!
     Me.C7.HyperLink = Nothing
     Me.C7.Left = 0.8368056!
     Me.C7.MultiLine = False
     Me.C7.Name = "C7"
     Me.C7.Style = "ddo-char-set: 0"
     Me.C7.Text = Nothing
     Me.C7.Top = 1.1875!
     Me.C7.Width = 3.345833!
     'Logo
     Me.Logo.Height = 0.9375!
     Me.Logo.HyperLink = Nothing
     Me.Logo.ImageData = Nothing
     Me.Logo.Left = 0.0625!
     Me.Logo.LineColor = System.Drawing.Color.Black
     Me.Logo.LineWeight = 1.0!
     Me.Logo.Name = "Logo"
     Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
     Me.Logo.Top = 0.0625!
     Me.Logo.Width = 0.75!
     'fldKortInfo
     Me.fldKortInfo.CanGrow = False
     Me.fldKortInfo.Height = 4.781!
     Me.fldKortInfo.Left = 4.25!
     Me.fldKortInfo.Name = "fldKortInfo"
     Me.fldKortInfo.Style = "ddo-char-set: 0; font-size: 8.5pt; font-family: Courier New"
     Me.fldKortInfo.Text = Nothing
     Me.fldKortInfo.Top = 0.625!
     Me.fldKortInfo.Width = 2.8125!
     'lblPatAvg
     Me.lblPatAvg.Height = 0.1965278!
     Me.lblPatAvg.HyperLink = Nothing
     Me.lblPatAvg.Left = 2.854!
     Me.lblPatAvg.Name = "lblPatAvg"
     Me.lblPatAvg.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 8.5pt"
     Me.lblPatAvg.Text = Nothing
     Me.lblPatAvg.Top = 3.19!
     Me.lblPatAvg.Width = 0.6888889!
     'Label17
     Me.Label17.Height = 0.1965278!
     Me.Label17.HyperLink = Nothing
     Me.Label17.Left = 1.574833!
     Me.Label17.Name = "Label17"
     Me.Label17.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 8.5pt"
     Me.Label17.Text = "Total:"
     Me.Label17.Top = 3.19!
     Me.Label17.Width = 1.279167!
     'Line6
     Me.Line6.Height = 0.0!
     Me.Line6.Left = 0.062!
     Me.Line6.LineWeight = 1.0!
     Me.Line6.Name = "Line6"
     Me.Line6.Top = 2.962!
     Me.Line6.Width = 4.125!
     Me.Line6.X1 = 0.062!
     Me.Line6.X2 = 4.187!
     Me.Line6.Y1 = 2.962!
     Me.Line6.Y2 = 2.962!
     'P1
     Me.P1.Height = 0.1875!
     Me.P1.Left = 0.0625!
     Me.P1.Name = "P1"
     Me.P1.Style = "ddo-char-set: 0; font-weight: bold"
     Me.P1.Text = Nothing
     Me.P1.Top = 1.8125!
     Me.P1.Width = 4.125!
     'P2
     Me.P2.Height = 0.1875!
     Me.P2.Left = 0.0625!
     Me.P2.Name = "P2"
     Me.P2.Style = "ddo-char-set: 0; font-size: 9pt"
     Me.P2.Text = Nothing
     Me.P2.Top = 2.0!
     Me.P2.Width = 4.125!
     'PageFooter
     Me.PageFooter.Height = 0.006944444!
     Me.PageFooter.Name = "PageFooter"
     Me.PageFooter.Visible = False
     'rptShopReceipt
     Me.MasterReport = False
     Me.PageSettings.Margins.Bottom = 0.5!
     Me.PageSettings.Margins.Left = 0.5!
     Me.PageSettings.Margins.Right = 0.5!
     Me.PageSettings.Margins.Top = 0.5!
     Me.PageSettings.PaperHeight = 11.69!
     Me.PageSettings.PaperWidth = 8.27!
     Me.PrintWidth = 7.0875!
     Me.Sections.Add(Me.PageHeader)
     Me.Sections.Add(Me.Detail)
     Me.Sections.Add(Me.PageFooter)
     Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                "l; font-size: 10pt; color: Black", "Normal"))
     Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
     Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
     Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
     CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.KvittoNr, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.PasNr, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.lKopia, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.fldKortInfo, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
     CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

End Sub
End Class
