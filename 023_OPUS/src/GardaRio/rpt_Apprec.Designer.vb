Namespace GardaRio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rpt_Apprec
    Inherits DataDynamics.ActiveReports.ActiveReport

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter

    'NOTE: The following procedure is required by the Visual Basic Reports Designer
    'It can be modified using the Visual Basic Reports Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.header = New DataDynamics.ActiveReports.Label
        Me.headerPrintedDate = New DataDynamics.ActiveReports.Label
        Me.lblFeil = New DataDynamics.ActiveReports.Label
        Me.lblOppjorsnr = New DataDynamics.ActiveReports.Label
        Me.lblPasnr = New DataDynamics.ActiveReports.Label
        Me.lblPasnavn = New DataDynamics.ActiveReports.Label
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.txtFeil = New DataDynamics.ActiveReports.TextBox
        Me.txtOppjorsnr = New DataDynamics.ActiveReports.TextBox
        Me.txtPasnr = New DataDynamics.ActiveReports.TextBox
        Me.txtPasnavn = New DataDynamics.ActiveReports.TextBox
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        CType(Me.header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.headerPrintedDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFeil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOppjorsnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPasnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPasnavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFeil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOppjorsnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasnavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.header, Me.headerPrintedDate, Me.lblFeil, Me.lblOppjorsnr, Me.lblPasnr, Me.lblPasnavn})
        Me.PageHeader1.Height = 0.844!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'header
        '
        Me.header.Height = 0.2!
        Me.header.HyperLink = Nothing
        Me.header.Left = 0.0!
        Me.header.Name = "header"
        Me.header.Style = "font-weight: bold"
        Me.header.Text = "Applikasjonssvar"
        Me.header.Top = 0.0!
        Me.header.Width = 2.51!
        '
        'headerPrintedDate
        '
        Me.headerPrintedDate.Height = 0.2!
        Me.headerPrintedDate.HyperLink = Nothing
        Me.headerPrintedDate.Left = 0.0!
        Me.headerPrintedDate.Name = "headerPrintedDate"
        Me.headerPrintedDate.Style = ""
        Me.headerPrintedDate.Text = "Printed date"
        Me.headerPrintedDate.Top = 0.2!
        Me.headerPrintedDate.Width = 2.51!
        '
        'lblFeil
        '
        Me.lblFeil.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblFeil.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblFeil.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblFeil.Height = 0.2!
        Me.lblFeil.HyperLink = Nothing
        Me.lblFeil.Left = 0.0!
        Me.lblFeil.Name = "lblFeil"
        Me.lblFeil.Style = "background-color: LightGrey"
        Me.lblFeil.Text = "Feil"
        Me.lblFeil.Top = 0.629!
        Me.lblFeil.Visible = False
        Me.lblFeil.Width = 2.76!
        '
        'lblOppjorsnr
        '
        Me.lblOppjorsnr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblOppjorsnr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblOppjorsnr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblOppjorsnr.Height = 0.2!
        Me.lblOppjorsnr.HyperLink = Nothing
        Me.lblOppjorsnr.Left = 2.76!
        Me.lblOppjorsnr.Name = "lblOppjorsnr"
        Me.lblOppjorsnr.Style = "background-color: LightGrey"
        Me.lblOppjorsnr.Text = "Oppgjørsnr."
        Me.lblOppjorsnr.Top = 0.629!
        Me.lblOppjorsnr.Visible = False
        Me.lblOppjorsnr.Width = 0.8550001!
        '
        'lblPasnr
        '
        Me.lblPasnr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblPasnr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblPasnr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblPasnr.Height = 0.2!
        Me.lblPasnr.HyperLink = Nothing
        Me.lblPasnr.Left = 3.615!
        Me.lblPasnr.Name = "lblPasnr"
        Me.lblPasnr.Style = "background-color: LightGrey"
        Me.lblPasnr.Text = "Pas.nr."
        Me.lblPasnr.Top = 0.629!
        Me.lblPasnr.Visible = False
        Me.lblPasnr.Width = 0.75!
        '
        'lblPasnavn
        '
        Me.lblPasnavn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblPasnavn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblPasnavn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblPasnavn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblPasnavn.Height = 0.2!
        Me.lblPasnavn.HyperLink = Nothing
        Me.lblPasnavn.Left = 4.365!
        Me.lblPasnavn.Name = "lblPasnavn"
        Me.lblPasnavn.Style = "background-color: LightGrey"
        Me.lblPasnavn.Text = "Pas.navn"
        Me.lblPasnavn.Top = 0.629!
        Me.lblPasnavn.Visible = False
        Me.lblPasnavn.Width = 2.065!
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtFeil, Me.txtOppjorsnr, Me.txtPasnr, Me.txtPasnavn})
        Me.Detail1.Height = 0.2083334!
        Me.Detail1.Name = "Detail1"
        '
        'txtFeil
        '
        Me.txtFeil.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtFeil.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtFeil.DataField = "Feil"
        Me.txtFeil.Height = 0.2!
        Me.txtFeil.HyperLink = Nothing
        Me.txtFeil.Left = 0.0!
        Me.txtFeil.Name = "txtFeil"
        Me.txtFeil.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt"
        Me.txtFeil.Text = Nothing
        Me.txtFeil.Top = 0.0!
        Me.txtFeil.Width = 2.76!
        '
        'txtOppjorsnr
        '
        Me.txtOppjorsnr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtOppjorsnr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtOppjorsnr.DataField = "Oppgjorsnr"
        Me.txtOppjorsnr.Height = 0.2!
        Me.txtOppjorsnr.HyperLink = Nothing
        Me.txtOppjorsnr.Left = 2.765!
        Me.txtOppjorsnr.Name = "txtOppjorsnr"
        Me.txtOppjorsnr.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt"
        Me.txtOppjorsnr.Text = Nothing
        Me.txtOppjorsnr.Top = 0.0!
        Me.txtOppjorsnr.Visible = False
        Me.txtOppjorsnr.Width = 0.8550001!
        '
        'txtPasnr
        '
        Me.txtPasnr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtPasnr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtPasnr.DataField = "Pasnr"
        Me.txtPasnr.Height = 0.2!
        Me.txtPasnr.HyperLink = Nothing
        Me.txtPasnr.Left = 3.615!
        Me.txtPasnr.Name = "txtPasnr"
        Me.txtPasnr.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt"
        Me.txtPasnr.Text = Nothing
        Me.txtPasnr.Top = 0.0!
        Me.txtPasnr.Visible = False
        Me.txtPasnr.Width = 0.75!
        '
        'txtPasnavn
        '
        Me.txtPasnavn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtPasnavn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtPasnavn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtPasnavn.DataField = "Pasnavn"
        Me.txtPasnavn.Height = 0.2!
        Me.txtPasnavn.HyperLink = Nothing
        Me.txtPasnavn.Left = 4.37!
        Me.txtPasnavn.Name = "txtPasnavn"
        Me.txtPasnavn.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt"
        Me.txtPasnavn.Text = Nothing
        Me.txtPasnavn.Top = 0.0!
        Me.txtPasnavn.Visible = False
        Me.txtPasnavn.Width = 2.065!
        '
        'PageFooter1
        '
        Me.PageFooter1.Height = 0.25!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'rpt_Apprec
        '
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
                    "nt-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.headerPrintedDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFeil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOppjorsnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPasnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPasnavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFeil, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOppjorsnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasnavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents header As DataDynamics.ActiveReports.Label
    Private WithEvents headerPrintedDate As DataDynamics.ActiveReports.Label
    Private WithEvents lblFeil As DataDynamics.ActiveReports.Label
    Private WithEvents txtFeil As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblOppjorsnr As DataDynamics.ActiveReports.Label
    Private WithEvents txtOppjorsnr As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblPasnr As DataDynamics.ActiveReports.Label
    Private WithEvents txtPasnr As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblPasnavn As DataDynamics.ActiveReports.Label
    Private WithEvents txtPasnavn As DataDynamics.ActiveReports.TextBox
End Class
End Namespace
