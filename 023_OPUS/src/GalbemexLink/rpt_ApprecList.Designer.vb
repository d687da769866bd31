Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Namespace GalbemexLink
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rpt_ApprecList
    Inherits DataDynamics.ActiveReports.ActiveReport

    'ActiveReport overrrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    'Required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader()
        Me.header = New DataDynamics.ActiveReports.Label()
        Me.headerPrintedDate = New DataDynamics.ActiveReports.Label()
        Me.lblMessageDate = New DataDynamics.ActiveReports.Label()
        Me.lblSender = New DataDynamics.ActiveReports.Label()
        Me.lblReceiver = New DataDynamics.ActiveReports.Label()
        Me.lblStatus = New DataDynamics.ActiveReports.Label()
        Me.lblInvoiceNo = New DataDynamics.ActiveReports.Label()
        Me.lblInvoiceAmount = New DataDynamics.ActiveReports.Label()
        Me.Detail1 = New DataDynamics.ActiveReports.Detail()
        Me.txtMessageDate = New DataDynamics.ActiveReports.TextBox()
        Me.txtSender = New DataDynamics.ActiveReports.TextBox()
        Me.txtReceiver = New DataDynamics.ActiveReports.TextBox()
        Me.txtStatus = New DataDynamics.ActiveReports.TextBox()
        Me.txtInvoiceNo = New DataDynamics.ActiveReports.TextBox()
        Me.txtInvoiceAmount = New DataDynamics.ActiveReports.TextBox()
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter()
        CType(Me.header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.headerPrintedDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMessageDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSender, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInvoiceNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInvoiceAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMessageDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSender, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoiceNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoiceAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.header, Me.headerPrintedDate, Me.lblMessageDate, Me.lblSender, Me.lblReceiver, Me.lblStatus, Me.lblInvoiceNo, Me.lblInvoiceAmount})
        Me.PageHeader1.Height = 0.844!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'header
        '
        Me.header.Height = 0.2!
        Me.header.HyperLink = Nothing
        Me.header.Left = 0!
        Me.header.Name = "header"
        Me.header.Style = "font-weight: bold"
        Me.header.Text = "Applikasjonssvar"
        Me.header.Top = 0!
        Me.header.Width = 2.51!
        '
        'headerPrintedDate
        '
        Me.headerPrintedDate.Height = 0.2!
        Me.headerPrintedDate.HyperLink = Nothing
        Me.headerPrintedDate.Left = 0!
        Me.headerPrintedDate.Name = "headerPrintedDate"
        Me.headerPrintedDate.Style = ""
        Me.headerPrintedDate.Text = "Printed date"
        Me.headerPrintedDate.Top = 0.2!
        Me.headerPrintedDate.Width = 2.51!
        '
        'lblMessageDate
        '
        Me.lblMessageDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblMessageDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblMessageDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblMessageDate.Height = 0.2!
        Me.lblMessageDate.HyperLink = Nothing
        Me.lblMessageDate.Left = 0!
        Me.lblMessageDate.Name = "lblMessageDate"
        Me.lblMessageDate.Style = "background-color: LightGrey"
        Me.lblMessageDate.Text = "Dato"
        Me.lblMessageDate.Top = 0.629!
        Me.lblMessageDate.Visible = False
        Me.lblMessageDate.Width = 1.0!
        '
        'lblSender
        '
        Me.lblSender.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblSender.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblSender.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblSender.Height = 0.2!
        Me.lblSender.HyperLink = Nothing
        Me.lblSender.Left = 1.01!
        Me.lblSender.Name = "lblSender"
        Me.lblSender.Style = "background-color: LightGrey"
        Me.lblSender.Text = "Avsender"
        Me.lblSender.Top = 0.629!
        Me.lblSender.Visible = False
        Me.lblSender.Width = 0.8550001!
        '
        'lblReceiver
        '
        Me.lblReceiver.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblReceiver.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblReceiver.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblReceiver.Height = 0.2!
        Me.lblReceiver.HyperLink = Nothing
        Me.lblReceiver.Left = 1.865!
        Me.lblReceiver.Name = "lblReceiver"
        Me.lblReceiver.Style = "background-color: LightGrey"
        Me.lblReceiver.Text = "Mottaker"
        Me.lblReceiver.Top = 0.629!
        Me.lblReceiver.Visible = False
        Me.lblReceiver.Width = 0.75!
        '
        'lblStatus
        '
        Me.lblStatus.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblStatus.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblStatus.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblStatus.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblStatus.Height = 0.2!
        Me.lblStatus.HyperLink = Nothing
        Me.lblStatus.Left = 2.625!
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Style = "background-color: LightGrey"
        Me.lblStatus.Text = "Status"
        Me.lblStatus.Top = 0.629!
        Me.lblStatus.Visible = False
        Me.lblStatus.Width = 1.25!
        '
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblInvoiceNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblInvoiceNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblInvoiceNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblInvoiceNo.Height = 0.2!
        Me.lblInvoiceNo.HyperLink = Nothing
        Me.lblInvoiceNo.Left = 3.88!
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Style = "background-color: LightGrey"
        Me.lblInvoiceNo.Text = "Fakt.nr"
        Me.lblInvoiceNo.Top = 0.629!
        Me.lblInvoiceNo.Visible = False
        Me.lblInvoiceNo.Width = 1.0!
        '
        'lblInvoiceAmount
        '
        Me.lblInvoiceAmount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblInvoiceAmount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblInvoiceAmount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblInvoiceAmount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.lblInvoiceAmount.Height = 0.2!
        Me.lblInvoiceAmount.HyperLink = Nothing
        Me.lblInvoiceAmount.Left = 4.879998!
        Me.lblInvoiceAmount.Name = "lblInvoiceAmount"
        Me.lblInvoiceAmount.Style = "background-color: LightGrey"
        Me.lblInvoiceAmount.Text = "Fakt.bel"
        Me.lblInvoiceAmount.Top = 0.629!
        Me.lblInvoiceAmount.Visible = False
        Me.lblInvoiceAmount.Width = 1.0!
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtMessageDate, Me.txtSender, Me.txtReceiver, Me.txtStatus, Me.txtInvoiceNo, Me.txtInvoiceAmount})
        Me.Detail1.Height = 0.21!
        Me.Detail1.Name = "Detail1"
        '
        'txtMessageDate
        '
        Me.txtMessageDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtMessageDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtMessageDate.DataField = "MessageDate"
        Me.txtMessageDate.Height = 0.2!
        Me.txtMessageDate.HyperLink = Nothing
        Me.txtMessageDate.Left = 0!
        Me.txtMessageDate.Name = "txtMessageDate"
        Me.txtMessageDate.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt"
        Me.txtMessageDate.Text = Nothing
        Me.txtMessageDate.Top = 0!
        Me.txtMessageDate.Width = 1.0!
        '
        'txtSender
        '
        Me.txtSender.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtSender.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtSender.DataField = "Sender"
        Me.txtSender.Height = 0.2!
        Me.txtSender.HyperLink = Nothing
        Me.txtSender.Left = 1.01!
        Me.txtSender.Name = "txtSender"
        Me.txtSender.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt"
        Me.txtSender.Text = Nothing
        Me.txtSender.Top = 0!
        Me.txtSender.Visible = False
        Me.txtSender.Width = 0.8550001!
        '
        'txtReceiver
        '
        Me.txtReceiver.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtReceiver.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtReceiver.DataField = "Receiver"
        Me.txtReceiver.Height = 0.2!
        Me.txtReceiver.HyperLink = Nothing
        Me.txtReceiver.Left = 1.865!
        Me.txtReceiver.Name = "txtReceiver"
        Me.txtReceiver.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt"
        Me.txtReceiver.Text = Nothing
        Me.txtReceiver.Top = 0!
        Me.txtReceiver.Visible = False
        Me.txtReceiver.Width = 0.75!
        '
        'txtStatus
        '
        Me.txtStatus.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtStatus.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtStatus.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtStatus.DataField = "Status"
        Me.txtStatus.Height = 0.2!
        Me.txtStatus.HyperLink = Nothing
        Me.txtStatus.Left = 2.619993!
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt"
        Me.txtStatus.Text = Nothing
        Me.txtStatus.Top = 0!
        Me.txtStatus.Visible = False
        Me.txtStatus.Width = 1.25!
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtInvoiceNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtInvoiceNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtInvoiceNo.DataField = "InvoiceNo"
        Me.txtInvoiceNo.Height = 0.2!
        Me.txtInvoiceNo.Left = 3.88!
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt"
        Me.txtInvoiceNo.Text = Nothing
        Me.txtInvoiceNo.Top = 0!
        Me.txtInvoiceNo.Visible = False
        Me.txtInvoiceNo.Width = 1.0!
        '
        'txtInvoiceAmount
        '
        Me.txtInvoiceAmount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtInvoiceAmount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtInvoiceAmount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtInvoiceAmount.DataField = "InvoiceAmount"
        Me.txtInvoiceAmount.Height = 0.2!
        Me.txtInvoiceAmount.Left = 4.88!
        Me.txtInvoiceAmount.Name = "txtInvoiceAmount"
        Me.txtInvoiceAmount.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt"
        Me.txtInvoiceAmount.Text = Nothing
        Me.txtInvoiceAmount.Top = 0!
        Me.txtInvoiceAmount.Visible = False
        Me.txtInvoiceAmount.Width = 1.0!
        '
        'PageFooter1
        '
        Me.PageFooter1.Height = 0.25!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'rpt_ApprecList
        '
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 5.92725!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
                        "l; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
                        "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.headerPrintedDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMessageDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSender, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInvoiceNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInvoiceAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMessageDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSender, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoiceNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoiceAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents header As DataDynamics.ActiveReports.Label
    Private WithEvents headerPrintedDate As DataDynamics.ActiveReports.Label
    Private WithEvents lblMessageDate As DataDynamics.ActiveReports.Label
    Private WithEvents txtMessageDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblSender As DataDynamics.ActiveReports.Label
    Private WithEvents txtSender As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblReceiver As DataDynamics.ActiveReports.Label
    Private WithEvents txtReceiver As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblStatus As DataDynamics.ActiveReports.Label
    Private WithEvents txtStatus As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblInvoiceNo As DataDynamics.ActiveReports.Label
    Private WithEvents txtInvoiceNo As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblInvoiceAmount As DataDynamics.ActiveReports.Label
    Private WithEvents txtInvoiceAmount As DataDynamics.ActiveReports.TextBox
End Class
End Namespace
