Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.Security.Permissions

''' <summary>
''' Every field sits in the page header; Detail and PageFooter have zero height and no controls.
''' </summary>
Public Class rptSeRecept2021
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Builds a fixed-position form on a page: InitializeComponent creates every text box, picture
    ''' and barcode at set inch coordinates with empty text, and then the constructor replaces the
    ''' designer's zero margins. Callers fill the public fields before the report runs. Because
    ''' every text box has CanGrow off, text longer than its box is cut off and nothing on the form
    ''' shifts.
    ''' </summary>
    Public Sub New()
        ' The base report must exist before InitializeComponent adds sections and sets page
        ' settings on it.
        MyBase.New()
        InitializeComponent()

        ' POST in
        Me.PageSettings.Margins.Left = 0.5
        ' These must follow InitializeComponent, which sets all four margins to zero. Values are
        ' inches on an A4 page (8.27 by 11.69), and Right stays zero.
        Me.PageSettings.Margins.Top = 0.35
        ' Top margin 0.35 plus header height 7.21875 gives about 7.57 inches, well inside the
        ' 11.69 inch page, so the header fits on one page.
        Me.PageSettings.Margins.Bottom = 0.05
    End Sub

#Region "ActiveReports Designer generated code"
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Public WithEvents txtFDato As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtPasNavn As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtMed1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtMedForm1 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Shares top 2.48 with txtSpecStrength1. This box ends at 2.2 inches and that one starts at
    ''' 2.36, so they do not overlap.
    ''' </summary>
    Public WithEvents txtStrength1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtAmount1 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Spans 3.2 to 5.24 inches down and ends at 3.54 across, which leaves room for txtNoOf1 and
    ''' txtInterval1 at left 3.64.
    ''' </summary>
    Public WithEvents txtDescription1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtNoOf1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtInterval1 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Hidden by default, and shares its top (6.93) with txtDato.
    ''' </summary>
    Public WithEvents txtOrt As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtDato As DataDynamics.ActiveReports.TextBox
    Public WithEvents imgBarCode As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' Starts at top 5.4 like the barcode and ends at 1.927 across, just left of the barcode's
    ''' 1.958.
    ''' </summary>
    Public WithEvents txtAddress As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtUtfardare As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtSpecStrength1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtSpecAmount1 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Same rectangle as imgBarCode, so move both together. Code 128 set C encodes digits only.
    ''' </summary>
    Public WithEvents Barcode1 As DataDynamics.ActiveReports.Barcode
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptSeRecept2021))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.txtFDato = New DataDynamics.ActiveReports.TextBox
        Me.txtPasNavn = New DataDynamics.ActiveReports.TextBox
        Me.txtMed1 = New DataDynamics.ActiveReports.TextBox
        Me.txtMedForm1 = New DataDynamics.ActiveReports.TextBox
        Me.txtStrength1 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount1 = New DataDynamics.ActiveReports.TextBox
        Me.txtDescription1 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf1 = New DataDynamics.ActiveReports.TextBox
        Me.txtInterval1 = New DataDynamics.ActiveReports.TextBox
        Me.txtOrt = New DataDynamics.ActiveReports.TextBox
        Me.txtDato = New DataDynamics.ActiveReports.TextBox
        Me.imgBarCode = New DataDynamics.ActiveReports.Picture
        Me.txtAddress = New DataDynamics.ActiveReports.TextBox
        Me.txtUtfardare = New DataDynamics.ActiveReports.TextBox
        Me.txtSpecStrength1 = New DataDynamics.ActiveReports.TextBox
        Me.txtSpecAmount1 = New DataDynamics.ActiveReports.TextBox
        Me.Barcode1 = New DataDynamics.ActiveReports.Barcode
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.txtFDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMedForm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStrength1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInterval1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgBarCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUtfardare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpecStrength1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpecAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0
        Me.Detail.Height = 0
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtFDato, Me.txtPasNavn, Me.txtMed1, Me.txtMedForm1, Me.txtStrength1, Me.txtAmount1, Me.txtDescription1, Me.txtNoOf1, Me.txtInterval1, Me.txtOrt, Me.txtDato, Me.imgBarCode, Me.txtAddress, Me.txtUtfardare, Me.txtSpecStrength1, Me.txtSpecAmount1, Me.Barcode1})
        Me.PageHeader.Height = 7.21875!
        Me.PageHeader.Name = "PageHeader"
        '
        'txtFDato
        '
        Me.txtFDato.CanGrow = False
        Me.txtFDato.Height = 0.1965278!
        Me.txtFDato.Left = 0
        Me.txtFDato.Name = "txtFDato"
        Me.txtFDato.Style = "ddo-char-set: 0"
        Me.txtFDato.Text = Nothing
        Me.txtFDato.Top = 0.95!
        Me.txtFDato.Width = 3.0!
        '
        'txtPasNavn
        '
        Me.txtPasNavn.CanGrow = False
        Me.txtPasNavn.Height = 0.2!
        Me.txtPasNavn.Left = 0
        Me.txtPasNavn.Name = "txtPasNavn"
        Me.txtPasNavn.Style = "ddo-char-set: 0"
        Me.txtPasNavn.Text = Nothing
        Me.txtPasNavn.Top = 0.63!
        Me.txtPasNavn.Width = 3.74!
        '
        'txtMed1
        '
        Me.txtMed1.CanGrow = False
        Me.txtMed1.Height = 0.1965278!
        Me.txtMed1.Left = 0
        Me.txtMed1.Name = "txtMed1"
        Me.txtMed1.Style = "ddo-char-set: 0"
        Me.txtMed1.Text = Nothing
        Me.txtMed1.Top = 1.77!
        Me.txtMed1.Width = 3.740278!
        '
        'txtMedForm1
        '
        Me.txtMedForm1.CanGrow = False
        Me.txtMedForm1.Height = 0.1972222!
        Me.txtMedForm1.Left = 0
        Me.txtMedForm1.Name = "txtMedForm1"
        Me.txtMedForm1.Style = "font-size: 8pt"
        Me.txtMedForm1.Text = Nothing
        Me.txtMedForm1.Top = 2.13!
        Me.txtMedForm1.Width = 3.74!
        '
        'txtStrength1
        '
        Me.txtStrength1.CanGrow = False
        Me.txtStrength1.Height = 0.1972222!
        Me.txtStrength1.Left = 0
        Me.txtStrength1.Name = "txtStrength1"
        Me.txtStrength1.Style = "font-size: 8pt"
        Me.txtStrength1.Text = Nothing
        Me.txtStrength1.Top = 2.48!
        Me.txtStrength1.Width = 2.2!
        '
        'txtAmount1
        '
        Me.txtAmount1.CanGrow = False
        Me.txtAmount1.Height = 0.1972222!
        Me.txtAmount1.Left = 0
        Me.txtAmount1.Name = "txtAmount1"
        Me.txtAmount1.Style = "font-size: 8pt"
        Me.txtAmount1.Text = Nothing
        Me.txtAmount1.Top = 2.84!
        Me.txtAmount1.Width = 2.2!
        '
        'txtDescription1
        '
        Me.txtDescription1.CanGrow = False
        Me.txtDescription1.Height = 2.04!
        Me.txtDescription1.Left = 0
        Me.txtDescription1.Name = "txtDescription1"
        Me.txtDescription1.Style = "font-size: 8pt"
        Me.txtDescription1.Text = Nothing
        Me.txtDescription1.Top = 3.2!
        Me.txtDescription1.Width = 3.54!
        '
        'txtNoOf1
        '
        Me.txtNoOf1.CanGrow = False
        Me.txtNoOf1.Height = 0.1979167!
        Me.txtNoOf1.Left = 3.64!
        Me.txtNoOf1.Name = "txtNoOf1"
        Me.txtNoOf1.Style = "font-size: 8pt"
        Me.txtNoOf1.Text = Nothing
        Me.txtNoOf1.Top = 4.53!
        Me.txtNoOf1.Width = 0.9!
        '
        'txtInterval1
        '
        Me.txtInterval1.CanGrow = False
        Me.txtInterval1.Height = 0.1979167!
        Me.txtInterval1.Left = 3.64!
        Me.txtInterval1.Name = "txtInterval1"
        Me.txtInterval1.Style = "font-size: 8pt"
        Me.txtInterval1.Text = Nothing
        Me.txtInterval1.Top = 5.04!
        Me.txtInterval1.Width = 0.8854167!
        '
        'txtOrt
        '
        Me.txtOrt.CanGrow = False
        Me.txtOrt.Height = 0.1979167!
        Me.txtOrt.Left = 2!
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Style = "ddo-char-set: 0"
        Me.txtOrt.Text = Nothing
        Me.txtOrt.Top = 6.93!
        Me.txtOrt.Visible = False
        Me.txtOrt.Width = 2.5!
        '
        'txtDato
        '
        Me.txtDato.CanGrow = False
        Me.txtDato.Height = 0.1979167!
        Me.txtDato.Left = 0
        Me.txtDato.Name = "txtDato"
        Me.txtDato.Style = "ddo-char-set: 0"
        Me.txtDato.Text = Nothing
        Me.txtDato.Top = 6.93!
        Me.txtDato.Width = 1.927!
        '
        'imgBarCode
        '
        Me.imgBarCode.Height = 0.5416667!
        Me.imgBarCode.HyperLink = Nothing
        Me.imgBarCode.ImageData = Nothing
        Me.imgBarCode.Left = 1.958333!
        Me.imgBarCode.LineColor = System.Drawing.Color.Black
        Me.imgBarCode.LineWeight = 1.0!
        Me.imgBarCode.Name = "imgBarCode"
        Me.imgBarCode.Top = 5.4!
        Me.imgBarCode.Width = 2.020833!
        '
        'txtAddress
        '
        Me.txtAddress.CanGrow = False
        Me.txtAddress.Height = 1.02!
        Me.txtAddress.Left = 0
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Style = "font-size: 8pt"
        Me.txtAddress.Text = Nothing
        Me.txtAddress.Top = 5.4!
        Me.txtAddress.Width = 1.927083!
        '
        'txtUtfardare
        '
        Me.txtUtfardare.CanGrow = False
        Me.txtUtfardare.Height = 0.2916667!
        Me.txtUtfardare.Left = 1.96875!
        Me.txtUtfardare.Name = "txtUtfardare"
        Me.txtUtfardare.Style = "font-size: 8pt; text-align: center"
        Me.txtUtfardare.Text = Nothing
        Me.txtUtfardare.Top = 6.13!
        Me.txtUtfardare.Width = 2.0!
        '
        'txtSpecStrength1
        '
        Me.txtSpecStrength1.CanGrow = False
        Me.txtSpecStrength1.Height = 0.1972222!
        Me.txtSpecStrength1.Left = 2.36!
        Me.txtSpecStrength1.Name = "txtSpecStrength1"
        Me.txtSpecStrength1.Style = "font-size: 8pt"
        Me.txtSpecStrength1.Text = Nothing
        Me.txtSpecStrength1.Top = 2.48!
        Me.txtSpecStrength1.Width = 2.2!
        '
        'txtSpecAmount1
        '
        Me.txtSpecAmount1.CanGrow = False
        Me.txtSpecAmount1.Height = 0.1972222!
        Me.txtSpecAmount1.Left = 2.36!
        Me.txtSpecAmount1.Name = "txtSpecAmount1"
        Me.txtSpecAmount1.Style = "font-size: 8pt"
        Me.txtSpecAmount1.Text = Nothing
        Me.txtSpecAmount1.Top = 2.84!
        Me.txtSpecAmount1.Width = 2.2!
        '
        'Barcode1
        '
        Me.Barcode1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Barcode1.Height = 0.5416667!
        Me.Barcode1.Left = 1.958333!
        Me.Barcode1.Name = "Barcode1"
        Me.Barcode1.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128_C
        Me.Barcode1.Top = 5.4!
        Me.Barcode1.Width = 2.020833!
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0!
        Me.PageFooter.Name = "PageFooter"
        '
        'rptSeRecept2021
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0!
        Me.PageSettings.Margins.Left = 0!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 5.2915!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ital" & _
                    "ic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtFDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMedForm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStrength1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInterval1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgBarCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUtfardare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpecStrength1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpecAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    Public Sub rptSeRecept2021_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Any statement added to this handler would carry on past runtime errors instead of
        ' stopping the report.
        On Error Resume Next
    End Sub

End Class
