Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.Text

''' <summary>
''' Builds a name label report whose detail section holds a single-line name box above a taller box
''' for patient details. The page header and footer have zero height, so only the detail prints.
''' ReportStart first sizes the width and heights to the printer's paper. Each detail Format then
''' fills both boxes from the fields of objPasRS.
''' </summary>
Public Class rptNameLabel
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents PageHeader As PageHeader = Nothing
    Private WithEvents Detail As Detail = Nothing
    Private WithEvents PageFooter As PageFooter = Nothing
    Private txtName As TextBox = Nothing
    Private txtInfo As TextBox = Nothing

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim resources As New System.Resources.ResourceManager(GetType(rptNameLabel))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtName = New DataDynamics.ActiveReports.TextBox
        Me.txtInfo = New DataDynamics.ActiveReports.TextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtName, Me.txtInfo})
        Me.Detail.Height = 1.4!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'txtName
        '
        Me.txtName.CanGrow = False
        Me.txtName.Height = 0.197!
        Me.txtName.Left = 0.2!
        Me.txtName.MultiLine = False
        Me.txtName.Name = "txtName"
        Me.txtName.Style = "font-family: Times New Roman; font-size: 11.5pt; ddo-char-set: 0"
        Me.txtName.Text = Nothing
        Me.txtName.Top = 0.2!
        Me.txtName.Width = 1.8!
        '
        'txtInfo
        '
        Me.txtInfo.CanGrow = False
        Me.txtInfo.Height = 0.924!
        Me.txtInfo.Left = 0.2!
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.Style = "font-family: Times New Roman; ddo-char-set: 0"
        Me.txtInfo.Text = Nothing
        Me.txtInfo.Top = 0.397!
        Me.txtInfo.Width = 1.8!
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
        'rptNameLabel
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 2.0!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: " & _
                    "normal; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Sizes the label to the paper the printer reports, not the A4 size set in
    ''' InitializeComponent.
    ''' </summary>
    Private Sub rptNameLabel_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim aRep As rptNameLabel
        aRep = CType(sender, rptNameLabel)
        Dim PaperHeight As Single
        PaperHeight = aRep.Document.Printer.PaperHeight
        Me.PrintWidth = aRep.Document.Printer.PaperWidth
        ' One detail fills a whole sheet, so each label prints on its own page.
        Me.Detail.Height = PaperHeight

        ' Keeps the same margin on both sides: for 4.0 wide paper and Left 0.2 the box is 3.6
        ' wide.
        txtName.Width = Me.PrintWidth - 2 * txtName.Left
        txtInfo.Width = Me.PrintWidth - 2 * txtInfo.Location.X
        ' The bottom gap under txtInfo equals txtName.Top: for 6.0 tall paper, 6.0 - 0.397 - 0.2
        ' gives 5.403, which ends the box 0.2 above the sheet's edge.
        txtInfo.Height = PaperHeight - txtInfo.Top - txtName.Top
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        ' A failing line is skipped and the rest still run, so one bad field leaves a gap instead
        ' of stopping the print.
        On Error Resume Next

        Dim adrStr As New StringBuilder

        adrStr.AppendLine("Pasientnr: " & objPasRS.Code1)
        adrStr.AppendLine("Fødelsnr: " & objPasRS.DisplayedPersonalNo)
        adrStr.AppendLine("Adresse:")
        adrStr.AppendLine(objPasRS.PasAdr1)
        ' A blank second address line is left out rather than printed as an empty line.
        If Not String.IsNullOrWhiteSpace(objPasRS.PasAdr2) Then
            adrStr.AppendLine(objPasRS.PasAdr2)
        End If
        adrStr.AppendLine(objPasRS.PasPostNr & " " & objPasRS.PasPostSted)

        ' txtName cannot grow or wrap, so a long joined name is limited to its one-line box.
        txtName.Text = objPasRS.PasENavn & ", " & objPasRS.PasFNavn
        txtInfo.Text = adrStr.ToString
    End Sub

End Class
