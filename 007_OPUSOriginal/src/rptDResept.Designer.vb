Option Strict Off
Option Explicit On

Partial Public Class rptDResept
    Inherits DataDynamics.ActiveReports.ActiveReport
	
	Public Sub New
		MyBase.New
		InitializeComponent
		Me.PageSettings.Margins.Left = 0.9!
		Me.PageSettings.Margins.Top = 0.65!
		Me.PageSettings.Margins.Bottom = 0.5!
	End Sub
	
	Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
	Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
	Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
	Public txtFDato As DataDynamics.ActiveReports.TextBox = Nothing
	Public txtPasNavn As DataDynamics.ActiveReports.TextBox = Nothing
	Public txtText1 As DataDynamics.ActiveReports.TextBox = Nothing
	Public txtText2 As DataDynamics.ActiveReports.TextBox = Nothing
	Public txtText3 As DataDynamics.ActiveReports.TextBox = Nothing
	Public txtDato As DataDynamics.ActiveReports.TextBox = Nothing
	Public txtAddress As DataDynamics.ActiveReports.TextBox = Nothing
	Public txtUtfardare As DataDynamics.ActiveReports.TextBox = Nothing
	Public txtText4 As DataDynamics.ActiveReports.TextBox = Nothing
	Public txtCPR As DataDynamics.ActiveReports.TextBox = Nothing
	Public Line1 As DataDynamics.ActiveReports.Line = Nothing
	Public Line2 As DataDynamics.ActiveReports.Line = Nothing
	Public txtRpStart As DataDynamics.ActiveReports.TextBox = Nothing
	Public txtCross As DataDynamics.ActiveReports.TextBox = Nothing
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptDResept))
		Me.Detail = New DataDynamics.ActiveReports.Detail
		Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
		Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
		Me.txtFDato = New DataDynamics.ActiveReports.TextBox
		Me.txtPasNavn = New DataDynamics.ActiveReports.TextBox
		Me.txtText1 = New DataDynamics.ActiveReports.TextBox
		Me.txtText2 = New DataDynamics.ActiveReports.TextBox
		Me.txtText3 = New DataDynamics.ActiveReports.TextBox
		Me.txtDato = New DataDynamics.ActiveReports.TextBox
		Me.txtAddress = New DataDynamics.ActiveReports.TextBox
		Me.txtUtfardare = New DataDynamics.ActiveReports.TextBox
		Me.txtText4 = New DataDynamics.ActiveReports.TextBox
		Me.txtCPR = New DataDynamics.ActiveReports.TextBox
		Me.Line1 = New DataDynamics.ActiveReports.Line
		Me.Line2 = New DataDynamics.ActiveReports.Line
		Me.txtRpStart = New DataDynamics.ActiveReports.TextBox
		Me.txtCross = New DataDynamics.ActiveReports.TextBox
		CType(Me.txtFDato,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtPasNavn,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtText1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtText2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtText3,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtDato,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtAddress,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtUtfardare,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtText4,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtCPR,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtRpStart,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.txtCross,System.ComponentModel.ISupportInitialize).BeginInit
		'Detail
		'
		Me.Detail.Height = 0!
		Me.Detail.KeepTogether = true
		Me.Detail.Name = "Detail"
		'
		'PageHeader
		'
		Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtFDato, Me.txtPasNavn, Me.txtText1, Me.txtText2, Me.txtText3, Me.txtDato, Me.txtAddress, Me.txtUtfardare, Me.txtText4, Me.txtCPR, Me.Line1, Me.Line2, Me.txtRpStart, Me.txtCross})
		Me.PageHeader.Height = 6.947222!
		Me.PageHeader.Name = "PageHeader"
		'
		'PageFooter
		'
		Me.PageFooter.Height = 0!
		Me.PageFooter.Name = "PageFooter"
		'
		'txtFDato
		'
		Me.txtFDato.CanGrow = false
		Me.txtFDato.DistinctField = Nothing
		Me.txtFDato.Font = New System.Drawing.Font("Arial", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtFDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.txtFDato.Location = CType(resources.GetObject("txtFDato.Location"),System.Drawing.PointF)
		Me.txtFDato.Name = "txtFDato"
		Me.txtFDato.OutputFormat = Nothing
		Me.txtFDato.Size = New System.Drawing.SizeF(3.4375!, 0.1770833!)
		Me.txtFDato.Text = Nothing
		'
		'txtPasNavn
		'
		Me.txtPasNavn.CanGrow = false
		Me.txtPasNavn.DistinctField = Nothing
		Me.txtPasNavn.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtPasNavn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.txtPasNavn.Location = CType(resources.GetObject("txtPasNavn.Location"),System.Drawing.PointF)
		Me.txtPasNavn.Name = "txtPasNavn"
		Me.txtPasNavn.OutputFormat = Nothing
		Me.txtPasNavn.Size = New System.Drawing.SizeF(3.4375!, 0.8541667!)
		Me.txtPasNavn.Text = Nothing
		'
		'txtText1
		'
		Me.txtText1.CanGrow = false
		Me.txtText1.DistinctField = Nothing
		Me.txtText1.Font = New System.Drawing.Font("Arial", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtText1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.txtText1.Location = CType(resources.GetObject("txtText1.Location"),System.Drawing.PointF)
		Me.txtText1.Name = "txtText1"
		Me.txtText1.OutputFormat = Nothing
		Me.txtText1.Size = New System.Drawing.SizeF(3.71875!, 0.15625!)
		Me.txtText1.Text = Nothing
		'
		'txtText2
		'
		Me.txtText2.CanGrow = false
		Me.txtText2.DistinctField = Nothing
		Me.txtText2.Font = New System.Drawing.Font("Arial", 8!)
		Me.txtText2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.txtText2.Location = CType(resources.GetObject("txtText2.Location"),System.Drawing.PointF)
		Me.txtText2.Name = "txtText2"
		Me.txtText2.OutputFormat = Nothing
		Me.txtText2.Size = New System.Drawing.SizeF(4.104167!, 0.5833333!)
		Me.txtText2.Text = Nothing
		'
		'txtText3
		'
		Me.txtText3.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
		Me.txtText3.CanGrow = false
		Me.txtText3.DistinctField = Nothing
		Me.txtText3.Font = New System.Drawing.Font("Arial", 8!)
		Me.txtText3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.txtText3.Location = CType(resources.GetObject("txtText3.Location"),System.Drawing.PointF)
		Me.txtText3.Name = "txtText3"
		Me.txtText3.OutputFormat = Nothing
		Me.txtText3.Size = New System.Drawing.SizeF(0.6944444!, 0.78125!)
		Me.txtText3.Text = Nothing
		'
		'txtDato
		'
		Me.txtDato.CanGrow = false
		Me.txtDato.DistinctField = Nothing
		Me.txtDato.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.txtDato.Location = CType(resources.GetObject("txtDato.Location"),System.Drawing.PointF)
		Me.txtDato.Name = "txtDato"
		Me.txtDato.OutputFormat = Nothing
		Me.txtDato.Size = New System.Drawing.SizeF(4.125!, 0.2916667!)
		Me.txtDato.Text = Nothing
		'
		'txtAddress
		'
		Me.txtAddress.CanGrow = false
		Me.txtAddress.DistinctField = Nothing
		Me.txtAddress.Font = New System.Drawing.Font("Arial", 8!)
		Me.txtAddress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.txtAddress.Location = CType(resources.GetObject("txtAddress.Location"),System.Drawing.PointF)
		Me.txtAddress.Name = "txtAddress"
		Me.txtAddress.OutputFormat = Nothing
		Me.txtAddress.Size = New System.Drawing.SizeF(2.072917!, 0.8020833!)
		Me.txtAddress.Text = Nothing
		'
		'txtUtfardare
		'
		Me.txtUtfardare.CanGrow = false
		Me.txtUtfardare.DistinctField = Nothing
		Me.txtUtfardare.Font = New System.Drawing.Font("Arial", 8!)
		Me.txtUtfardare.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.txtUtfardare.Location = CType(resources.GetObject("txtUtfardare.Location"),System.Drawing.PointF)
		Me.txtUtfardare.Name = "txtUtfardare"
		Me.txtUtfardare.OutputFormat = Nothing
		Me.txtUtfardare.Size = New System.Drawing.SizeF(2.09375!, 0.1666667!)
		Me.txtUtfardare.Text = Nothing
		Me.txtUtfardare.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
		'
		'txtText4
		'
		Me.txtText4.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
		Me.txtText4.CanGrow = false
		Me.txtText4.DistinctField = Nothing
		Me.txtText4.Font = New System.Drawing.Font("Arial", 8!)
		Me.txtText4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.txtText4.Location = CType(resources.GetObject("txtText4.Location"),System.Drawing.PointF)
		Me.txtText4.Name = "txtText4"
		Me.txtText4.OutputFormat = Nothing
		Me.txtText4.Size = New System.Drawing.SizeF(0.6979167!, 0.2291667!)
		Me.txtText4.Text = Nothing
		'
		'txtCPR
		'
		Me.txtCPR.DistinctField = Nothing
		Me.txtCPR.Font = New System.Drawing.Font("Arial", 8!)
		Me.txtCPR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.txtCPR.Location = CType(resources.GetObject("txtCPR.Location"),System.Drawing.PointF)
		Me.txtCPR.Name = "txtCPR"
		Me.txtCPR.OutputFormat = Nothing
		Me.txtCPR.Size = New System.Drawing.SizeF(0.6875!, 0.1875!)
		Me.txtCPR.Text = Nothing
		Me.txtCPR.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
		'
		'Line1
		'
		Me.Line1.LineWeight = 1!
		Me.Line1.Name = "Line1"
		Me.Line1.Visible = false
		Me.Line1.X1 = 0.07291666!
		Me.Line1.X2 = 4.010417!
		Me.Line1.Y1 = 3.15625!
		Me.Line1.Y2 = 3.15625!
		'
		'Line2
		'
		Me.Line2.LineWeight = 1!
		Me.Line2.Name = "Line2"
		Me.Line2.Visible = false
		Me.Line2.X1 = 3.989583!
		Me.Line2.X2 = 0.08333334!
		Me.Line2.Y1 = 3.15625!
		Me.Line2.Y2 = 6.1875!
		'
		'txtRpStart
		'
		Me.txtRpStart.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
		Me.txtRpStart.CanGrow = false
		Me.txtRpStart.DistinctField = Nothing
		Me.txtRpStart.Font = New System.Drawing.Font("Arial", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtRpStart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.txtRpStart.Location = CType(resources.GetObject("txtRpStart.Location"),System.Drawing.PointF)
		Me.txtRpStart.Name = "txtRpStart"
		Me.txtRpStart.OutputFormat = Nothing
		Me.txtRpStart.Size = New System.Drawing.SizeF(0.3020833!, 0.15625!)
		Me.txtRpStart.Text = "Rp."
		'
		'txtCross
		'
		Me.txtCross.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
		Me.txtCross.CanGrow = false
		Me.txtCross.DistinctField = Nothing
		Me.txtCross.Font = New System.Drawing.Font("Arial", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtCross.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.txtCross.Location = CType(resources.GetObject("txtCross.Location"),System.Drawing.PointF)
		Me.txtCross.Name = "txtCross"
		Me.txtCross.OutputFormat = Nothing
		Me.txtCross.Size = New System.Drawing.SizeF(0.3020833!, 0.15625!)
		Me.txtCross.Text = "#"
		'
		'rptDResept
		'
		Me.PageSettings.PaperHeight = 11.69!
		Me.PageSettings.PaperWidth = 8.27!
		Me.PrintWidth = 4.15625!
		Me.Sections.Add(Me.PageHeader)
		Me.Sections.Add(Me.Detail)
		Me.Sections.Add(Me.PageFooter)
		CType(Me.txtFDato,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtPasNavn,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtText1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtText2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtText3,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtDato,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtAddress,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtUtfardare,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtText4,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtCPR,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtRpStart,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.txtCross,System.ComponentModel.ISupportInitialize).EndInit
	End Sub
End Class
