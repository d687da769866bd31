Imports System.Drawing
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.Original.UpgradeSupport

''' <summary>
''' Prints a patient register card on A4, with the patient fields in GroupHeader1, up to five
''' optional caption and value rows in the Detail section, and flags, notes, card and group data in
''' the footers. The caller passes the optional rows to SetArray before the report runs. At
''' ReportStart, Translate replaces the designer captions with resource strings and the print date
''' is filled in. Each Detail_Format pass then reads the next slot of arrStrTemp through the
''' intField cursor. It prints the slot as a captioned row when it holds text and skips it when it
''' is empty. Once the cursor passes index 4, it clears the layout instead.
''' </summary>
Public Class rptPatientInfo
	Inherits DataDynamics.ActiveReports.ActiveReport

	''' <summary>
	''' Headers 2 to 4 have zero height and no controls. Their footers print after the Detail rows
	''' in this order: checkboxes (4), notes (3), free card (2), then group, school and class (1).
	''' </summary>
	Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
	Public WithEvents GroupHeader2 As DataDynamics.ActiveReports.GroupHeader
	Public WithEvents GroupHeader3 As DataDynamics.ActiveReports.GroupHeader
	Public WithEvents GroupHeader4 As DataDynamics.ActiveReports.GroupHeader
	Public WithEvents Detail As DataDynamics.ActiveReports.Detail
	Public WithEvents GroupFooter4 As DataDynamics.ActiveReports.GroupFooter
	Public WithEvents GroupFooter3 As DataDynamics.ActiveReports.GroupFooter
	Public WithEvents GroupFooter2 As DataDynamics.ActiveReports.GroupFooter
	Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
	Public lblPatNoCaption As DataDynamics.ActiveReports.Label
	Public lblPatNo As DataDynamics.ActiveReports.Label
	Public lblProviderCaption As DataDynamics.ActiveReports.Label
	Public lblProvider As DataDynamics.ActiveReports.Label
	Public lblNameCaption As DataDynamics.ActiveReports.Label
	Public lblName As DataDynamics.ActiveReports.Label
	Public lblRegDateCaption As DataDynamics.ActiveReports.Label
	Public lblRegDate As DataDynamics.ActiveReports.Label
	Public lblSSNCaption As DataDynamics.ActiveReports.Label
	Public lblSSN As DataDynamics.ActiveReports.Label
	Public lblTelCaption As DataDynamics.ActiveReports.Label
	Public lblTel As DataDynamics.ActiveReports.Label
	Public lblSurnameCaption As DataDynamics.ActiveReports.Label
	Public lblSurname As DataDynamics.ActiveReports.Label
	Public lblAddressCaption As DataDynamics.ActiveReports.Label
	Public lblAddress As DataDynamics.ActiveReports.Label
	Public lblBankAccountCaption As DataDynamics.ActiveReports.Label
	Public lblBankAccount As DataDynamics.ActiveReports.Label
	Public lblAddress2Caption As DataDynamics.ActiveReports.Label
	Public lblAddress2 As DataDynamics.ActiveReports.Label
	Public lblZipCaption As DataDynamics.ActiveReports.Label
	Public lblZip As DataDynamics.ActiveReports.Label
	Public lblEmail As DataDynamics.ActiveReports.Label
	Public lblEMailCaption As DataDynamics.ActiveReports.Label
	Public lblMunicipalityCaption As DataDynamics.ActiveReports.Label
	Public lblMunicipality As DataDynamics.ActiveReports.Label
	''' <summary>
	''' A horizontal rule from x 0 to about 6.99 inches at y 3.149 inches, which is inside
	''' GroupHeader1's 3.84-inch height.
	''' </summary>
	Public Line1 As DataDynamics.ActiveReports.Line
	Public lblFKNoCaption As DataDynamics.ActiveReports.Label
	Public lblFKNo As DataDynamics.ActiveReports.Label
	Public C1 As DataDynamics.ActiveReports.TextBox
	Public C2 As DataDynamics.ActiveReports.TextBox
	Public C3 As DataDynamics.ActiveReports.TextBox
	Public C4 As DataDynamics.ActiveReports.TextBox
	Public C5 As DataDynamics.ActiveReports.TextBox
	Public C6 As DataDynamics.ActiveReports.TextBox
	''' <summary>
	''' Has no image in the designer and uses Zoom, so any picture given to it is scaled to fit the
	''' 0.79 by 0.98 inch box.
	''' </summary>
	Public Logo As DataDynamics.ActiveReports.Picture
	Public lblHeader As DataDynamics.ActiveReports.Label
	Public lblPrintoutCaption As DataDynamics.ActiveReports.Label
	Public lblPrintout As DataDynamics.ActiveReports.Label
	Public lblTempCaption As DataDynamics.ActiveReports.Label
	Public lblTemp As DataDynamics.ActiveReports.Label
	''' <summary>
	''' None of these checkboxes has its Checked state set in this class, but Translate reads
	''' chkRelative.Checked to extend its caption.
	''' </summary>
	Public chkWaitingList As DataDynamics.ActiveReports.CheckBox
	Public chkShortNotice As DataDynamics.ActiveReports.CheckBox
	Public chkAnaesthesia As DataDynamics.ActiveReports.CheckBox
	Public chkRelative As DataDynamics.ActiveReports.CheckBox
	Public chkDeceased As DataDynamics.ActiveReports.CheckBox
	Public chkMoved As DataDynamics.ActiveReports.CheckBox
	Public chkSubscription As DataDynamics.ActiveReports.CheckBox
	Public chkCompensation As DataDynamics.ActiveReports.CheckBox
	Public lblNotesCaption As DataDynamics.ActiveReports.Label
	Public txtNotes As DataDynamics.ActiveReports.TextBox
	Public lblFreeCardCaption As DataDynamics.ActiveReports.Label
	Public lblFreeCard As DataDynamics.ActiveReports.Label
	Public lblValidCaption As DataDynamics.ActiveReports.Label
	Public lblValid As DataDynamics.ActiveReports.Label
	Public lblCategoryCaption As DataDynamics.ActiveReports.Label
	Public lblCategory As DataDynamics.ActiveReports.Label
	Public lblSchoolCaption As DataDynamics.ActiveReports.Label
	Public lblSchool As DataDynamics.ActiveReports.Label
	Public lblClassCaption As DataDynamics.ActiveReports.Label
	Public lblClass As DataDynamics.ActiveReports.Label
	''' <summary>
	''' Indexes 0 to 4 give one slot for each optional Detail row. SetArray fills them.
	''' </summary>
	Dim arrStrTemp(4) As String 'Static till max 4 objekt i Rec.
	''' <summary>
	''' The cursor into arrStrTemp. It starts at 0 and only Detail_Format changes it, so the slots
	''' come out in index order, 0 first.
	''' </summary>
	Dim intField As Integer

	Public Sub New()
		MyBase.New()
        InitializeComponent()
		' Margins are in inches. With 0.4 on each side, the 7.07-inch print width fits the
		' 8.27-inch A4 width (7.07 + 0.8 = 7.87).
		Me.PageSettings.Margins.Left = 0.4!
		Me.PageSettings.Margins.Top = 1!
		Me.PageSettings.Margins.Right = 0.4!
		Me.PageSettings.Margins.Bottom = 0.345!

	End Sub


    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptPatientInfo))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.lblTempCaption = New DataDynamics.ActiveReports.Label
        Me.lblTemp = New DataDynamics.ActiveReports.Label
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.lblPatNoCaption = New DataDynamics.ActiveReports.Label
        Me.lblPatNo = New DataDynamics.ActiveReports.Label
        Me.lblProviderCaption = New DataDynamics.ActiveReports.Label
        Me.lblProvider = New DataDynamics.ActiveReports.Label
        Me.lblNameCaption = New DataDynamics.ActiveReports.Label
        Me.lblName = New DataDynamics.ActiveReports.Label
        Me.lblRegDateCaption = New DataDynamics.ActiveReports.Label
        Me.lblRegDate = New DataDynamics.ActiveReports.Label
        Me.lblSSNCaption = New DataDynamics.ActiveReports.Label
        Me.lblSSN = New DataDynamics.ActiveReports.Label
        Me.lblTelCaption = New DataDynamics.ActiveReports.Label
        Me.lblTel = New DataDynamics.ActiveReports.Label
        Me.lblSurnameCaption = New DataDynamics.ActiveReports.Label
        Me.lblSurname = New DataDynamics.ActiveReports.Label
        Me.lblAddressCaption = New DataDynamics.ActiveReports.Label
        Me.lblAddress = New DataDynamics.ActiveReports.Label
        Me.lblBankAccountCaption = New DataDynamics.ActiveReports.Label
        Me.lblBankAccount = New DataDynamics.ActiveReports.Label
        Me.lblAddress2Caption = New DataDynamics.ActiveReports.Label
        Me.lblAddress2 = New DataDynamics.ActiveReports.Label
        Me.lblZipCaption = New DataDynamics.ActiveReports.Label
        Me.lblZip = New DataDynamics.ActiveReports.Label
        Me.lblEmail = New DataDynamics.ActiveReports.Label
        Me.lblEMailCaption = New DataDynamics.ActiveReports.Label
        Me.lblMunicipalityCaption = New DataDynamics.ActiveReports.Label
        Me.lblMunicipality = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.lblFKNoCaption = New DataDynamics.ActiveReports.Label
        Me.lblFKNo = New DataDynamics.ActiveReports.Label
        Me.C1 = New DataDynamics.ActiveReports.TextBox
        Me.C2 = New DataDynamics.ActiveReports.TextBox
        Me.C3 = New DataDynamics.ActiveReports.TextBox
        Me.C4 = New DataDynamics.ActiveReports.TextBox
        Me.C5 = New DataDynamics.ActiveReports.TextBox
        Me.C6 = New DataDynamics.ActiveReports.TextBox
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.lblPrintoutCaption = New DataDynamics.ActiveReports.Label
        Me.lblPrintout = New DataDynamics.ActiveReports.Label
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.lblCategoryCaption = New DataDynamics.ActiveReports.Label
        Me.lblCategory = New DataDynamics.ActiveReports.Label
        Me.lblSchoolCaption = New DataDynamics.ActiveReports.Label
        Me.lblSchool = New DataDynamics.ActiveReports.Label
        Me.lblClassCaption = New DataDynamics.ActiveReports.Label
        Me.lblClass = New DataDynamics.ActiveReports.Label
        Me.GroupHeader2 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter2 = New DataDynamics.ActiveReports.GroupFooter
        Me.lblFreeCardCaption = New DataDynamics.ActiveReports.Label
        Me.lblFreeCard = New DataDynamics.ActiveReports.Label
        Me.lblValidCaption = New DataDynamics.ActiveReports.Label
        Me.lblValid = New DataDynamics.ActiveReports.Label
        Me.GroupHeader3 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter3 = New DataDynamics.ActiveReports.GroupFooter
        Me.lblNotesCaption = New DataDynamics.ActiveReports.Label
        Me.txtNotes = New DataDynamics.ActiveReports.TextBox
        Me.GroupHeader4 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter4 = New DataDynamics.ActiveReports.GroupFooter
        Me.chkWaitingList = New DataDynamics.ActiveReports.CheckBox
        Me.chkShortNotice = New DataDynamics.ActiveReports.CheckBox
        Me.chkAnaesthesia = New DataDynamics.ActiveReports.CheckBox
        Me.chkRelative = New DataDynamics.ActiveReports.CheckBox
        Me.chkDeceased = New DataDynamics.ActiveReports.CheckBox
        Me.chkMoved = New DataDynamics.ActiveReports.CheckBox
        Me.chkSubscription = New DataDynamics.ActiveReports.CheckBox
        Me.chkCompensation = New DataDynamics.ActiveReports.CheckBox
        CType(Me.lblTempCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatNoCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNameCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRegDateCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRegDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSSNCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTelCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSurnameCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSurname, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddressCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBankAccountCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBankAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddress2Caption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblZipCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblZip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEMailCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMunicipalityCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFKNoCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFKNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintoutCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCategoryCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSchoolCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSchool, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblClassCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblClass, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFreeCardCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFreeCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblValidCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblValid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNotesCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkWaitingList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShortNotice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAnaesthesia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRelative, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDeceased, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMoved, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSubscription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCompensation, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblTempCaption, Me.lblTemp})
        Me.Detail.Height = 0.1979167!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'lblTempCaption
        '
        Me.lblTempCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTempCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTempCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTempCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTempCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTempCaption.HyperLink = Nothing
        Me.lblTempCaption.Location = CType(resources.GetObject("lblTempCaption.Location"), System.Drawing.PointF)
        Me.lblTempCaption.Name = "lblTempCaption"
        Me.lblTempCaption.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblTempCaption.Text = Nothing
        '
        'lblTemp
        '
        Me.lblTemp.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTemp.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTemp.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTemp.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTemp.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTemp.HyperLink = Nothing
        Me.lblTemp.Location = CType(resources.GetObject("lblTemp.Location"), System.Drawing.PointF)
        Me.lblTemp.Name = "lblTemp"
        Me.lblTemp.Size = New System.Drawing.SizeF(5.708333!, 0.1965278!)
        Me.lblTemp.Text = Nothing
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPatNoCaption, Me.lblPatNo, Me.lblProviderCaption, Me.lblProvider, Me.lblNameCaption, Me.lblName, Me.lblRegDateCaption, Me.lblRegDate, Me.lblSSNCaption, Me.lblSSN, Me.lblTelCaption, Me.lblTel, Me.lblSurnameCaption, Me.lblSurname, Me.lblAddressCaption, Me.lblAddress, Me.lblBankAccountCaption, Me.lblBankAccount, Me.lblAddress2Caption, Me.lblAddress2, Me.lblZipCaption, Me.lblZip, Me.lblEmail, Me.lblEMailCaption, Me.lblMunicipalityCaption, Me.lblMunicipality, Me.Line1, Me.lblFKNoCaption, Me.lblFKNo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.Logo, Me.lblHeader, Me.lblPrintoutCaption, Me.lblPrintout})
        Me.GroupHeader1.Height = 3.84375!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'lblPatNoCaption
        '
        Me.lblPatNoCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatNoCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatNoCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatNoCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatNoCaption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatNoCaption.HyperLink = Nothing
        Me.lblPatNoCaption.Location = CType(resources.GetObject("lblPatNoCaption.Location"), System.Drawing.PointF)
        Me.lblPatNoCaption.Name = "lblPatNoCaption"
        Me.lblPatNoCaption.Size = New System.Drawing.SizeF(0.7875!, 0.1972222!)
        Me.lblPatNoCaption.Text = "Patient nr:"
        '
        'lblPatNo
        '
        Me.lblPatNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatNo.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblPatNo.HyperLink = Nothing
        Me.lblPatNo.Location = CType(resources.GetObject("lblPatNo.Location"), System.Drawing.PointF)
        Me.lblPatNo.Name = "lblPatNo"
        Me.lblPatNo.Size = New System.Drawing.SizeF(0.8854167!, 0.1972222!)
        Me.lblPatNo.Text = Nothing
        '
        'lblProviderCaption
        '
        Me.lblProviderCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProviderCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProviderCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProviderCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProviderCaption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProviderCaption.HyperLink = Nothing
        Me.lblProviderCaption.Location = CType(resources.GetObject("lblProviderCaption.Location"), System.Drawing.PointF)
        Me.lblProviderCaption.Name = "lblProviderCaption"
        Me.lblProviderCaption.Size = New System.Drawing.SizeF(0.5902778!, 0.1972222!)
        Me.lblProviderCaption.Text = "Reg på:"
        '
        'lblProvider
        '
        Me.lblProvider.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblProvider.HyperLink = Nothing
        Me.lblProvider.Location = CType(resources.GetObject("lblProvider.Location"), System.Drawing.PointF)
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Size = New System.Drawing.SizeF(2.75625!, 0.1972222!)
        Me.lblProvider.Text = Nothing
        '
        'lblNameCaption
        '
        Me.lblNameCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblNameCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblNameCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblNameCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblNameCaption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameCaption.HyperLink = Nothing
        Me.lblNameCaption.Location = CType(resources.GetObject("lblNameCaption.Location"), System.Drawing.PointF)
        Me.lblNameCaption.Name = "lblNameCaption"
        Me.lblNameCaption.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
        Me.lblNameCaption.Text = "Namn:"
        '
        'lblName
        '
        Me.lblName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblName.HyperLink = Nothing
        Me.lblName.Location = CType(resources.GetObject("lblName.Location"), System.Drawing.PointF)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.SizeF(4.231945!, 0.1965278!)
        Me.lblName.Text = Nothing
        '
        'lblRegDateCaption
        '
        Me.lblRegDateCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblRegDateCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblRegDateCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblRegDateCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblRegDateCaption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegDateCaption.HyperLink = Nothing
        Me.lblRegDateCaption.Location = CType(resources.GetObject("lblRegDateCaption.Location"), System.Drawing.PointF)
        Me.lblRegDateCaption.Name = "lblRegDateCaption"
        Me.lblRegDateCaption.Size = New System.Drawing.SizeF(0.9840278!, 0.1972222!)
        Me.lblRegDateCaption.Text = "Reg datum:"
        '
        'lblRegDate
        '
        Me.lblRegDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblRegDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblRegDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblRegDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblRegDate.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblRegDate.HyperLink = Nothing
        Me.lblRegDate.Location = CType(resources.GetObject("lblRegDate.Location"), System.Drawing.PointF)
        Me.lblRegDate.Name = "lblRegDate"
        Me.lblRegDate.Size = New System.Drawing.SizeF(0.6888889!, 0.1972222!)
        Me.lblRegDate.Text = Nothing
        '
        'lblSSNCaption
        '
        Me.lblSSNCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSNCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSNCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSNCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSNCaption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSSNCaption.HyperLink = Nothing
        Me.lblSSNCaption.Location = CType(resources.GetObject("lblSSNCaption.Location"), System.Drawing.PointF)
        Me.lblSSNCaption.Name = "lblSSNCaption"
        Me.lblSSNCaption.Size = New System.Drawing.SizeF(0.7875!, 0.1972222!)
        Me.lblSSNCaption.Text = "Personnr:"
        '
        'lblSSN
        '
        Me.lblSSN.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblSSN.HyperLink = Nothing
        Me.lblSSN.Location = CType(resources.GetObject("lblSSN.Location"), System.Drawing.PointF)
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Size = New System.Drawing.SizeF(0.8854167!, 0.1972222!)
        Me.lblSSN.Text = Nothing
        '
        'lblTelCaption
        '
        Me.lblTelCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTelCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTelCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTelCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTelCaption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTelCaption.HyperLink = Nothing
        Me.lblTelCaption.Location = CType(resources.GetObject("lblTelCaption.Location"), System.Drawing.PointF)
        Me.lblTelCaption.Name = "lblTelCaption"
        Me.lblTelCaption.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
        Me.lblTelCaption.Text = "Tel:"
        '
        'lblTel
        '
        Me.lblTel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTel.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblTel.HyperLink = Nothing
        Me.lblTel.Location = CType(resources.GetObject("lblTel.Location"), System.Drawing.PointF)
        Me.lblTel.Name = "lblTel"
        Me.lblTel.Size = New System.Drawing.SizeF(4.231945!, 0.1965278!)
        Me.lblTel.Text = Nothing
        '
        'lblSurnameCaption
        '
        Me.lblSurnameCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSurnameCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSurnameCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSurnameCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSurnameCaption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSurnameCaption.HyperLink = Nothing
        Me.lblSurnameCaption.Location = CType(resources.GetObject("lblSurnameCaption.Location"), System.Drawing.PointF)
        Me.lblSurnameCaption.Name = "lblSurnameCaption"
        Me.lblSurnameCaption.Size = New System.Drawing.SizeF(0.9840278!, 0.1972222!)
        Me.lblSurnameCaption.Text = "Tidig. efternamn:"
        '
        'lblSurname
        '
        Me.lblSurname.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSurname.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSurname.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSurname.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSurname.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblSurname.HyperLink = Nothing
        Me.lblSurname.Location = CType(resources.GetObject("lblSurname.Location"), System.Drawing.PointF)
        Me.lblSurname.Name = "lblSurname"
        Me.lblSurname.Size = New System.Drawing.SizeF(2.263889!, 0.1972222!)
        Me.lblSurname.Text = Nothing
        '
        'lblAddressCaption
        '
        Me.lblAddressCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddressCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddressCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddressCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddressCaption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddressCaption.HyperLink = Nothing
        Me.lblAddressCaption.Location = CType(resources.GetObject("lblAddressCaption.Location"), System.Drawing.PointF)
        Me.lblAddressCaption.Name = "lblAddressCaption"
        Me.lblAddressCaption.Size = New System.Drawing.SizeF(0.7875!, 0.1972222!)
        Me.lblAddressCaption.Text = "Adress:"
        '
        'lblAddress
        '
        Me.lblAddress.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblAddress.HyperLink = Nothing
        Me.lblAddress.Location = CType(resources.GetObject("lblAddress.Location"), System.Drawing.PointF)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.SizeF(4.231945!, 0.1972222!)
        Me.lblAddress.Text = Nothing
        '
        'lblBankAccountCaption
        '
        Me.lblBankAccountCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblBankAccountCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblBankAccountCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblBankAccountCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblBankAccountCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblBankAccountCaption.HyperLink = Nothing
        Me.lblBankAccountCaption.Location = CType(resources.GetObject("lblBankAccountCaption.Location"), System.Drawing.PointF)
        Me.lblBankAccountCaption.Name = "lblBankAccountCaption"
        Me.lblBankAccountCaption.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
        Me.lblBankAccountCaption.Text = "Bankkonto:"
        '
        'lblBankAccount
        '
        Me.lblBankAccount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblBankAccount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblBankAccount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblBankAccount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblBankAccount.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblBankAccount.HyperLink = Nothing
        Me.lblBankAccount.Location = CType(resources.GetObject("lblBankAccount.Location"), System.Drawing.PointF)
        Me.lblBankAccount.Name = "lblBankAccount"
        Me.lblBankAccount.Size = New System.Drawing.SizeF(1.968056!, 0.1972222!)
        Me.lblBankAccount.Text = Nothing
        '
        'lblAddress2Caption
        '
        Me.lblAddress2Caption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress2Caption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress2Caption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress2Caption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress2Caption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress2Caption.HyperLink = Nothing
        Me.lblAddress2Caption.Location = CType(resources.GetObject("lblAddress2Caption.Location"), System.Drawing.PointF)
        Me.lblAddress2Caption.Name = "lblAddress2Caption"
        Me.lblAddress2Caption.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
        Me.lblAddress2Caption.Text = "Adress 2:"
        '
        'lblAddress2
        '
        Me.lblAddress2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblAddress2.HyperLink = Nothing
        Me.lblAddress2.Location = CType(resources.GetObject("lblAddress2.Location"), System.Drawing.PointF)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.Size = New System.Drawing.SizeF(4.231945!, 0.1965278!)
        Me.lblAddress2.Text = Nothing
        '
        'lblZipCaption
        '
        Me.lblZipCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblZipCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblZipCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblZipCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblZipCaption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZipCaption.HyperLink = Nothing
        Me.lblZipCaption.Location = CType(resources.GetObject("lblZipCaption.Location"), System.Drawing.PointF)
        Me.lblZipCaption.Name = "lblZipCaption"
        Me.lblZipCaption.Size = New System.Drawing.SizeF(0.7875!, 0.1972222!)
        Me.lblZipCaption.Text = "Postnr/Ort:"
        '
        'lblZip
        '
        Me.lblZip.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblZip.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblZip.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblZip.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblZip.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblZip.HyperLink = Nothing
        Me.lblZip.Location = CType(resources.GetObject("lblZip.Location"), System.Drawing.PointF)
        Me.lblZip.Name = "lblZip"
        Me.lblZip.Size = New System.Drawing.SizeF(4.231945!, 0.1972222!)
        Me.lblZip.Text = Nothing
        '
        'lblEmail
        '
        Me.lblEmail.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblEmail.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblEmail.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblEmail.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblEmail.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblEmail.HyperLink = Nothing
        Me.lblEmail.Location = CType(resources.GetObject("lblEmail.Location"), System.Drawing.PointF)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.SizeF(4.231945!, 0.1972222!)
        Me.lblEmail.Text = Nothing
        '
        'lblEMailCaption
        '
        Me.lblEMailCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblEMailCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblEMailCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblEMailCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblEMailCaption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEMailCaption.HyperLink = Nothing
        Me.lblEMailCaption.Location = CType(resources.GetObject("lblEMailCaption.Location"), System.Drawing.PointF)
        Me.lblEMailCaption.Name = "lblEMailCaption"
        Me.lblEMailCaption.Size = New System.Drawing.SizeF(0.7875!, 0.1972222!)
        Me.lblEMailCaption.Text = "E-post:"
        '
        'lblMunicipalityCaption
        '
        Me.lblMunicipalityCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblMunicipalityCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblMunicipalityCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblMunicipalityCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblMunicipalityCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblMunicipalityCaption.HyperLink = Nothing
        Me.lblMunicipalityCaption.Location = CType(resources.GetObject("lblMunicipalityCaption.Location"), System.Drawing.PointF)
        Me.lblMunicipalityCaption.Name = "lblMunicipalityCaption"
        Me.lblMunicipalityCaption.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblMunicipalityCaption.Text = "Kommunkod/Namn:"
        '
        'lblMunicipality
        '
        Me.lblMunicipality.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblMunicipality.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblMunicipality.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblMunicipality.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblMunicipality.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblMunicipality.HyperLink = Nothing
        Me.lblMunicipality.Location = CType(resources.GetObject("lblMunicipality.Location"), System.Drawing.PointF)
        Me.lblMunicipality.Name = "lblMunicipality"
        Me.lblMunicipality.Size = New System.Drawing.SizeF(1.968056!, 0.1965278!)
        Me.lblMunicipality.Text = Nothing
        '
        'Line1
        '
        Me.Line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 6.988194!
        Me.Line1.Y1 = 3.149306!
        Me.Line1.Y2 = 3.149306!
        '
        'lblFKNoCaption
        '
        Me.lblFKNoCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFKNoCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFKNoCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFKNoCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFKNoCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblFKNoCaption.HyperLink = Nothing
        Me.lblFKNoCaption.Location = CType(resources.GetObject("lblFKNoCaption.Location"), System.Drawing.PointF)
        Me.lblFKNoCaption.Name = "lblFKNoCaption"
        Me.lblFKNoCaption.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
        Me.lblFKNoCaption.Text = "FK nr:"
        '
        'lblFKNo
        '
        Me.lblFKNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFKNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFKNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFKNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFKNo.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblFKNo.HyperLink = Nothing
        Me.lblFKNo.Location = CType(resources.GetObject("lblFKNo.Location"), System.Drawing.PointF)
        Me.lblFKNo.Name = "lblFKNo"
        Me.lblFKNo.Size = New System.Drawing.SizeF(1.968056!, 0.1972222!)
        Me.lblFKNo.Text = Nothing
        '
        'C1
        '
        Me.C1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.DistinctField = Nothing
        Me.C1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1.Location = CType(resources.GetObject("C1.Location"), System.Drawing.PointF)
        Me.C1.Name = "C1"
        Me.C1.OutputFormat = Nothing
        Me.C1.Size = New System.Drawing.SizeF(3.050694!, 0.1965278!)
        Me.C1.Text = Nothing
        '
        'C2
        '
        Me.C2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.DistinctField = Nothing
        Me.C2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C2.Location = CType(resources.GetObject("C2.Location"), System.Drawing.PointF)
        Me.C2.Name = "C2"
        Me.C2.OutputFormat = Nothing
        Me.C2.Size = New System.Drawing.SizeF(3.050694!, 0.1972222!)
        Me.C2.Text = Nothing
        '
        'C3
        '
        Me.C3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.DistinctField = Nothing
        Me.C3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C3.Location = CType(resources.GetObject("C3.Location"), System.Drawing.PointF)
        Me.C3.Name = "C3"
        Me.C3.OutputFormat = Nothing
        Me.C3.Size = New System.Drawing.SizeF(3.050694!, 0.1965278!)
        Me.C3.Text = Nothing
        '
        'C4
        '
        Me.C4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.DistinctField = Nothing
        Me.C4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C4.Location = CType(resources.GetObject("C4.Location"), System.Drawing.PointF)
        Me.C4.Name = "C4"
        Me.C4.OutputFormat = Nothing
        Me.C4.Size = New System.Drawing.SizeF(3.050694!, 0.1972222!)
        Me.C4.Text = Nothing
        '
        'C5
        '
        Me.C5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.DistinctField = Nothing
        Me.C5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C5.Location = CType(resources.GetObject("C5.Location"), System.Drawing.PointF)
        Me.C5.Name = "C5"
        Me.C5.OutputFormat = Nothing
        Me.C5.Size = New System.Drawing.SizeF(3.050694!, 0.1965278!)
        Me.C5.Text = Nothing
        '
        'C6
        '
        Me.C6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.DistinctField = Nothing
        Me.C6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C6.Location = CType(resources.GetObject("C6.Location"), System.Drawing.PointF)
        Me.C6.Name = "C6"
        Me.C6.OutputFormat = Nothing
        Me.C6.Size = New System.Drawing.SizeF(3.050694!, 0.1965278!)
        Me.C6.Text = Nothing
        '
        'Logo
        '
        Me.Logo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.HyperLink = Nothing
        Me.Logo.Image = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Location = CType(resources.GetObject("Logo.Location"), System.Drawing.PointF)
        Me.Logo.Name = "Logo"
        Me.Logo.Size = New System.Drawing.SizeF(0.7875!, 0.9840278!)
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        '
        'lblHeader
        '
        Me.lblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 11.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.SizeF(2.263889!, 0.2951389!)
        Me.lblHeader.Text = "Registerkort"
        '
        'lblPrintoutCaption
        '
        Me.lblPrintoutCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintoutCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintoutCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintoutCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintoutCaption.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintoutCaption.HyperLink = Nothing
        Me.lblPrintoutCaption.Location = CType(resources.GetObject("lblPrintoutCaption.Location"), System.Drawing.PointF)
        Me.lblPrintoutCaption.Name = "lblPrintoutCaption"
        Me.lblPrintoutCaption.Size = New System.Drawing.SizeF(1.082639!, 0.1965278!)
        Me.lblPrintoutCaption.Text = "Utskriftsdatum:"
        '
        'lblPrintout
        '
        Me.lblPrintout.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintout.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintout.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintout.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrintout.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblPrintout.HyperLink = Nothing
        Me.lblPrintout.Location = CType(resources.GetObject("lblPrintout.Location"), System.Drawing.PointF)
        Me.lblPrintout.Name = "lblPrintout"
        Me.lblPrintout.Size = New System.Drawing.SizeF(1.082639!, 0.1965278!)
        Me.lblPrintout.Text = Nothing
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblCategoryCaption, Me.lblCategory, Me.lblSchoolCaption, Me.lblSchool, Me.lblClassCaption, Me.lblClass})
        Me.GroupFooter1.Height = 0.2909722!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lblCategoryCaption
        '
        Me.lblCategoryCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCategoryCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCategoryCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCategoryCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCategoryCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblCategoryCaption.HyperLink = Nothing
        Me.lblCategoryCaption.Location = CType(resources.GetObject("lblCategoryCaption.Location"), System.Drawing.PointF)
        Me.lblCategoryCaption.Name = "lblCategoryCaption"
        Me.lblCategoryCaption.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
        Me.lblCategoryCaption.Text = "Patientgrupp:"
        '
        'lblCategory
        '
        Me.lblCategory.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCategory.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCategory.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCategory.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCategory.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblCategory.HyperLink = Nothing
        Me.lblCategory.Location = CType(resources.GetObject("lblCategory.Location"), System.Drawing.PointF)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.SizeF(0.39375!, 0.1965278!)
        Me.lblCategory.Text = Nothing
        '
        'lblSchoolCaption
        '
        Me.lblSchoolCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSchoolCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSchoolCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSchoolCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSchoolCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblSchoolCaption.HyperLink = Nothing
        Me.lblSchoolCaption.Location = CType(resources.GetObject("lblSchoolCaption.Location"), System.Drawing.PointF)
        Me.lblSchoolCaption.Name = "lblSchoolCaption"
        Me.lblSchoolCaption.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
        Me.lblSchoolCaption.Text = "Skola:"
        '
        'lblSchool
        '
        Me.lblSchool.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSchool.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSchool.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSchool.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSchool.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblSchool.HyperLink = Nothing
        Me.lblSchool.Location = CType(resources.GetObject("lblSchool.Location"), System.Drawing.PointF)
        Me.lblSchool.Name = "lblSchool"
        Me.lblSchool.Size = New System.Drawing.SizeF(3.051389!, 0.1965278!)
        Me.lblSchool.Text = Nothing
        '
        'lblClassCaption
        '
        Me.lblClassCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblClassCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblClassCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblClassCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblClassCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblClassCaption.HyperLink = Nothing
        Me.lblClassCaption.Location = CType(resources.GetObject("lblClassCaption.Location"), System.Drawing.PointF)
        Me.lblClassCaption.Name = "lblClassCaption"
        Me.lblClassCaption.Size = New System.Drawing.SizeF(0.3930556!, 0.1965278!)
        Me.lblClassCaption.Text = "Klass:"
        '
        'lblClass
        '
        Me.lblClass.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblClass.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblClass.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblClass.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblClass.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblClass.HyperLink = Nothing
        Me.lblClass.Location = CType(resources.GetObject("lblClass.Location"), System.Drawing.PointF)
        Me.lblClass.Name = "lblClass"
        Me.lblClass.Size = New System.Drawing.SizeF(0.39375!, 0.1965278!)
        Me.lblClass.Text = Nothing
        '
        'GroupHeader2
        '
        Me.GroupHeader2.Height = 0.0!
        Me.GroupHeader2.KeepTogether = True
        Me.GroupHeader2.Name = "GroupHeader2"
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblFreeCardCaption, Me.lblFreeCard, Me.lblValidCaption, Me.lblValid})
        Me.GroupFooter2.Height = 0.2909722!
        Me.GroupFooter2.KeepTogether = True
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'lblFreeCardCaption
        '
        Me.lblFreeCardCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFreeCardCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFreeCardCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFreeCardCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFreeCardCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblFreeCardCaption.HyperLink = Nothing
        Me.lblFreeCardCaption.Location = CType(resources.GetObject("lblFreeCardCaption.Location"), System.Drawing.PointF)
        Me.lblFreeCardCaption.Name = "lblFreeCardCaption"
        Me.lblFreeCardCaption.Size = New System.Drawing.SizeF(1.279861!, 0.1965278!)
        Me.lblFreeCardCaption.Text = "Frikort/högkostnadskort:"
        '
        'lblFreeCard
        '
        Me.lblFreeCard.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFreeCard.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFreeCard.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFreeCard.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFreeCard.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblFreeCard.HyperLink = Nothing
        Me.lblFreeCard.Location = CType(resources.GetObject("lblFreeCard.Location"), System.Drawing.PointF)
        Me.lblFreeCard.Name = "lblFreeCard"
        Me.lblFreeCard.Size = New System.Drawing.SizeF(1.082639!, 0.1965278!)
        Me.lblFreeCard.Text = Nothing
        '
        'lblValidCaption
        '
        Me.lblValidCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblValidCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblValidCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblValidCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblValidCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblValidCaption.HyperLink = Nothing
        Me.lblValidCaption.Location = CType(resources.GetObject("lblValidCaption.Location"), System.Drawing.PointF)
        Me.lblValidCaption.Name = "lblValidCaption"
        Me.lblValidCaption.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
        Me.lblValidCaption.Text = "Giltigt fr.o.m:"
        '
        'lblValid
        '
        Me.lblValid.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblValid.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblValid.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblValid.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblValid.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblValid.HyperLink = Nothing
        Me.lblValid.Location = CType(resources.GetObject("lblValid.Location"), System.Drawing.PointF)
        Me.lblValid.Name = "lblValid"
        Me.lblValid.Size = New System.Drawing.SizeF(1.082639!, 0.1965278!)
        Me.lblValid.Text = Nothing
        '
        'GroupHeader3
        '
        Me.GroupHeader3.Height = 0.0!
        Me.GroupHeader3.KeepTogether = True
        Me.GroupHeader3.Name = "GroupHeader3"
        '
        'GroupFooter3
        '
        Me.GroupFooter3.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblNotesCaption, Me.txtNotes})
        Me.GroupFooter3.Height = 0.2909722!
        Me.GroupFooter3.KeepTogether = True
        Me.GroupFooter3.Name = "GroupFooter3"
        '
        'lblNotesCaption
        '
        Me.lblNotesCaption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblNotesCaption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblNotesCaption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblNotesCaption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblNotesCaption.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblNotesCaption.HyperLink = Nothing
        Me.lblNotesCaption.Location = CType(resources.GetObject("lblNotesCaption.Location"), System.Drawing.PointF)
        Me.lblNotesCaption.Name = "lblNotesCaption"
        Me.lblNotesCaption.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.lblNotesCaption.Text = "Anteckningar:"
        '
        'txtNotes
        '
        Me.txtNotes.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtNotes.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtNotes.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtNotes.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtNotes.DistinctField = Nothing
        Me.txtNotes.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNotes.Location = CType(resources.GetObject("txtNotes.Location"), System.Drawing.PointF)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.OutputFormat = Nothing
        Me.txtNotes.Size = New System.Drawing.SizeF(5.746528!, 0.1965278!)
        Me.txtNotes.Text = Nothing
        '
        'GroupHeader4
        '
        Me.GroupHeader4.Height = 0.0!
        Me.GroupHeader4.KeepTogether = True
        Me.GroupHeader4.Name = "GroupHeader4"
        '
        'GroupFooter4
        '
        Me.GroupFooter4.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.chkWaitingList, Me.chkShortNotice, Me.chkAnaesthesia, Me.chkRelative, Me.chkDeceased, Me.chkMoved, Me.chkSubscription, Me.chkCompensation})
        Me.GroupFooter4.Height = 0.5!
        Me.GroupFooter4.KeepTogether = True
        Me.GroupFooter4.Name = "GroupFooter4"
        '
        'chkWaitingList
        '
        Me.chkWaitingList.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkWaitingList.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkWaitingList.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkWaitingList.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkWaitingList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWaitingList.Location = CType(resources.GetObject("chkWaitingList.Location"), System.Drawing.PointF)
        Me.chkWaitingList.Name = "chkWaitingList"
        Me.chkWaitingList.Size = New System.Drawing.SizeF(1.631152!, 0.1965278!)
        Me.chkWaitingList.Text = "Väntelista"
        '
        'chkShortNotice
        '
        Me.chkShortNotice.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkShortNotice.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkShortNotice.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkShortNotice.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkShortNotice.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShortNotice.Location = CType(resources.GetObject("chkShortNotice.Location"), System.Drawing.PointF)
        Me.chkShortNotice.Name = "chkShortNotice"
        Me.chkShortNotice.Size = New System.Drawing.SizeF(1.631152!, 0.1972222!)
        Me.chkShortNotice.Text = "Kort varsel"
        '
        'chkAnaesthesia
        '
        Me.chkAnaesthesia.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkAnaesthesia.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkAnaesthesia.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkAnaesthesia.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkAnaesthesia.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnaesthesia.Location = CType(resources.GetObject("chkAnaesthesia.Location"), System.Drawing.PointF)
        Me.chkAnaesthesia.Name = "chkAnaesthesia"
        Me.chkAnaesthesia.Size = New System.Drawing.SizeF(1.180556!, 0.1972222!)
        Me.chkAnaesthesia.Text = "Önskar anestesi"
        '
        'chkRelative
        '
        Me.chkRelative.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkRelative.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkRelative.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkRelative.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkRelative.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRelative.Location = CType(resources.GetObject("chkRelative.Location"), System.Drawing.PointF)
        Me.chkRelative.Name = "chkRelative"
        Me.chkRelative.Size = New System.Drawing.SizeF(1.180556!, 0.1965278!)
        Me.chkRelative.Text = "Räkn. till anhörig 2"
        '
        'chkDeceased
        '
        Me.chkDeceased.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkDeceased.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkDeceased.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkDeceased.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkDeceased.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeceased.Location = CType(resources.GetObject("chkDeceased.Location"), System.Drawing.PointF)
        Me.chkDeceased.Name = "chkDeceased"
        Me.chkDeceased.Size = New System.Drawing.SizeF(1.18125!, 0.1965278!)
        Me.chkDeceased.Text = "Avliden"
        '
        'chkMoved
        '
        Me.chkMoved.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkMoved.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkMoved.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkMoved.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkMoved.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMoved.Location = CType(resources.GetObject("chkMoved.Location"), System.Drawing.PointF)
        Me.chkMoved.Name = "chkMoved"
        Me.chkMoved.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
        Me.chkMoved.Text = "Slutat/Flyttat"
        '
        'chkSubscription
        '
        Me.chkSubscription.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkSubscription.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkSubscription.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkSubscription.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkSubscription.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSubscription.Location = CType(resources.GetObject("chkSubscription.Location"), System.Drawing.PointF)
        Me.chkSubscription.Name = "chkSubscription"
        Me.chkSubscription.Size = New System.Drawing.SizeF(1.672917!, 0.1965278!)
        Me.chkSubscription.Text = "Abonnemang"
        '
        'chkCompensation
        '
        Me.chkCompensation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkCompensation.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkCompensation.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkCompensation.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.chkCompensation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCompensation.Location = CType(resources.GetObject("chkCompensation.Location"), System.Drawing.PointF)
        Me.chkCompensation.Name = "chkCompensation"
        Me.chkCompensation.Size = New System.Drawing.SizeF(1.672917!, 0.1972222!)
        Me.chkCompensation.Text = "Förhöjd ers./§9 Patient"
        '
        'rptPatientInfo
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.072917!
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.GroupHeader2)
        Me.Sections.Add(Me.GroupHeader3)
        Me.Sections.Add(Me.GroupHeader4)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter4)
        Me.Sections.Add(Me.GroupFooter3)
        Me.Sections.Add(Me.GroupFooter2)
        Me.Sections.Add(Me.GroupFooter1)
        CType(Me.lblTempCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatNoCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNameCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRegDateCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRegDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSSNCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTelCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSurnameCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSurname, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddressCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBankAccountCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBankAccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddress2Caption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblZipCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblZip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEMailCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMunicipalityCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFKNoCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFKNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintoutCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCategoryCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSchoolCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSchool, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblClassCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblClass, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFreeCardCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFreeCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblValidCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblValid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNotesCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkWaitingList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShortNotice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAnaesthesia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRelative, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDeceased, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMoved, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSubscription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCompensation, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
	''' <summary>
	''' Copies by index from 0. The caller must pass at most five elements, or the write past index
	''' 4 throws.
	''' </summary>
	Public Sub SetArray(ByVal strTemp() As String)
		Dim intLoop As Integer
		' An empty array gives UBound -1, so nothing is copied. Indexes the call does not reach
		' keep whatever a previous SetArray call stored there.
		For intLoop = 0 To UBound(strTemp)
			arrStrTemp(intLoop) = strTemp(intLoop)
		Next
	End Sub
	Private Sub rptPatientInfo_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
		' Captions are set before the print date so the localized text is in place when the header
		' first renders.
		Translate()
        ' Shows only today's date, with no time, formatted with the pattern held in GLBDateFormat.
        lblPrintout.Text = Format(Today, GLBDateFormat)
	End Sub
	Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
		' Each Detail pass handles one slot. intField is never reset, so each slot is used once
		' per report instance.
		If intField <= UBound(arrStrTemp) Then
			' In VB, Nothing equals "", so unset slots are skipped as well as empty ones.
			If arrStrTemp(intField) <> "" Then
				' The slot index chooses the caption resource. For example, after SetArray({"A",
				' "", "C"}), pass 0 prints caption 561 beside "A", pass 1 is skipped, and pass 2
				' prints caption 7728 plus ":" beside "C". Passes 3 and 4 find unset slots and
				' skip them, and pass 5 clears the layout.
				Select Case intField
					Case 0
						lblTempCaption.Text = LoadResString(561)
					Case 1
						lblTempCaption.Text = LoadResString(562)
					Case 2
						' Slots 2 and 4 share caption resource 7728, with a colon added here.
						lblTempCaption.Text = LoadResString(7728) & ":"
					Case 3
						lblTempCaption.Text = LoadResString(560)
					Case 4
						lblTempCaption.Text = LoadResString(7728) & ":"
				End Select
				lblTemp.Text = arrStrTemp(intField)
				Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout
			Else
				Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.Skip
			End If
		Else
			Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.ClearLayout
		End If
		' Advances on every pass, whichever branch ran, so a skipped slot is not retried.
		intField = intField + 1
	End Sub
	Private Sub Translate()
		' A failing resource lookup keeps the designer caption and moves on to the next line.
		On Error Resume Next
		' The document name and the printed heading come from the same resource, 501, so they
		' always match.
		Me.Document.Name = LoadResString(501)
		lblHeader.Text = LoadResString(501)
		lblPrintoutCaption.Text = LoadResString(4861)
		lblPatNoCaption.Text = LoadResString(559)
		lblRegDateCaption.Text = LoadResString(506)
		lblProviderCaption.Text = LoadResString(558)
		' Only some captions get a ":" appended here, while the rest print the resource text as
		' loaded. Editing a resource string therefore changes whether a colon appears.
		lblSurnameCaption.Text = LoadResString(553) & ":"
		lblNameCaption.Text = LoadResString(1255) & ":"
		lblAddressCaption.Text = LoadResString(551)
		lblAddress2Caption.Text = LoadResString(546)
		lblZipCaption.Text = LoadResString(550)
        lblTelCaption.Text = LoadResString(3254) & ":"
		lblEMailCaption.Text = LoadResString(547)
		lblFKNoCaption.Text = LoadResString(591)
		lblMunicipalityCaption.Text = LoadResString(563)
		lblBankAccountCaption.Text = LoadResString(552)
		chkWaitingList.Text = LoadResString(524)
		chkShortNotice.Text = LoadResString(523)
		chkRelative.Text = LoadResString(544)
		' Checked is read at ReportStart, so the checkbox must be set before the report runs for
		' the extra value to be appended.
		If chkRelative.Checked Then chkRelative.Text = chkRelative.Text & " " & objPas.ForesattEconomic.ToString
		chkAnaesthesia.Text = LoadResString(522)
		chkDeceased.Text = LoadResString(538)
		chkMoved.Text = LoadResString(539)
        chkSubscription.Text = LoadResString(599)
		chkCompensation.Text = LoadResString(541)
        chkSubscription.Text = LoadResString(609)
		' The compensation checkbox is hidden after its caption is set, so it does not print
		' whatever its Checked state is.
		chkCompensation.Visible = False
		lblNotesCaption.Text = LoadResString(565)
		lblFreeCardCaption.Text = LoadResString(7726) & ":"
		lblValidCaption.Text = LoadResString(7727) & ":"
		lblCategoryCaption.Text = LoadResString(521)
		lblClassCaption.Text = LoadResString(520) & ":"
		lblSchoolCaption.Text = LoadResString(519)
	End Sub
End Class
