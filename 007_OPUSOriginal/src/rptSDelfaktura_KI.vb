''' <summary>
''' Prints a partial invoice for one Betaling row, with patient and business blocks, the amount due
''' and a payment slip chosen by account type and OCR use. The caller constructs it with the invoice
''' ID and then calls SetData before the report runs. SetData fills the header fields, sets
''' prnDelFaktID and loads the customer and the business row that later handlers read. ReportStart
''' checks the Journal for a code 2400 entry and opens the amount recordset. Detail1_Format shows
''' the amount and sums RestBel into FaktSum, and PageFooter1_Format builds the OCR reference, may
''' store it and attaches one of four giro subreports; ReportEnd closes the recordset.
''' </summary>
Public Class rptSDelfaktura_KI

    ''' <summary>
    ''' One ADODB recordset object is reused: SetData opens and closes it, ReportStart opens it
    ''' twice in turn, and the detail handler reads the second query, which stays open until
    ''' ReportEnd.
    ''' </summary>
    Private rs As ADODB.Recordset
    ''' <summary>
    ''' Amount from the code 2400 Journal entry, set in ReportStart; while it is nonzero the detail
    ''' shows the full Bel instead of RestBel.
    ''' </summary>
    Private dTap As Double
    Private strTap As String
    ''' <summary>
    ''' Filled by SetPatientInformation; PageFooter1_Format loads it itself if it is still Nothing.
    ''' </summary>
    Private customer As OPUS.Global.CustomerHandler
    Private iFaktID As Integer

    Private dPatientCharge As Double
    Private dTotalAmount As Double

    ''' <summary>
    ''' Starts as the Business OCRID and is replaced in the page footer by the MakeOCR result that
    ''' the slip prints.
    ''' </summary>
    Public strOCRRef As String
    ''' <summary>
    ''' Payer name and address are copied from the customer so the giro subreports can print them.
    ''' </summary>
    Public strName As String
    Public strAddress1 As String
    Public strAddress2 As String
    Public strCity As String
    Public strPostalcode As String
    Public patientID As Integer
    Private _isCopy As Boolean
    ''' <summary>
    ''' Single Business row loaded by SetBusinessInformation; the footer and every create routine
    ''' read row 0, so SetData must run before the report formats its footer.
    ''' </summary>
    Private business As System.Data.DataSet
    ''' <summary>
    ''' BusinessLicenseID taken from the invoice's RID column and used to pick the Business row.
    ''' </summary>
    Private _blid As Integer

    ''' <summary>
    ''' isCopy is only stored here; no invoice data is loaded until SetData is called.
    ''' </summary>
    Public Sub New(ByRef faktID As Integer, ByRef isCopy As Boolean)
        MyBase.New()
        'Kallet krävs av designern.
        InitializeComponent()
        SetMargins()
        iFaktID = faktID
        _isCopy = isCopy
    End Sub
    ''' <summary>
    ''' Must be called before the report runs, since ReportStart relies on prnDelFaktID and the
    ''' footer on the business data set here. It reads row 0 of the query, so an ID with no Betaling
    ''' row throws instead of printing an empty invoice.
    ''' </summary>
    Public Sub SetData()
        ' Patient Information först
        Dim dr As DataRow
        Dim sql As String
        sql = "Select * from betaling where ID = " & iFaktID
        dr = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sql, Nothing, Nothing, Nothing, 30, CommandType.Text).Tables(0).Rows(0)

        patientID = Integer.Parse(dr("PID").ToString())
        txtInvoicNumber.Text = dr("No").ToString()
        ' Dates are parsed from their string form under the current culture and reprinted in the
        ' fixed yyyy-MM-dd pattern.
        txtInvoiceDate.Text = DateTime.Parse(dr("Dato").ToString()).ToString("yyyy-MM-dd")
        txtInvoiceDueDate.Text = DateTime.Parse(dr("Forfall").ToString()).ToString("yyyy-MM-dd")

        ' Business info...
        _blid = Integer.Parse(dr("RID").ToString())

        rs = New ADODB.Recordset
        sql = "Select NoX,[No],BID,PID,RID,PurreStatus,Forfall,ID,Dato, OCR From Betaling Where ID=" & iFaktID
        rs.Open(sql, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not rs.EOF Then
            ' The instalment value NoX is shown only when it is a non-null number and prnFaktId is
            ' positive; otherwise the Termin label keeps its designed state.
            If DataKonv.IkkeNullTall(rs.Fields("NoX").Value) Then
                If prnFaktId > 0 Then
                    lblTermin.Visible = True
                    Termin.Text = rs.Fields("NoX").Value
                End If
            End If
        End If
        If Not rs.EOF Then
            ' prnDelFaktID drives both ReportStart queries, so it has to be set here before the
            ' report starts.
            prnDelFaktID = rs.Fields("ID").Value
        End If
        ' PID is read outside the EOF check, so this line expects the row to exist, as the first
        ' query already required.
        Dim pid As Integer = rs.Fields("PID").Value
        rs.Close()

        ' Patient information
        SetPatientInformation(pid)

        ' Business info
        SetBusinessInformation()

    End Sub
    Private Sub SetPatientInformation(ByRef pid As Integer)
        ' The customer is loaded only once; a customer already set is reused even if pid differs.
        If customer Is Nothing Then
            customer = OPUS.Global.OpusGlobal.Instance.GetSimpleCustomer(pid)
        End If

        txtPatientNumber.Text = customer.DataSimple.CustomerNumber.ToString()
        txtPatientPersonalNo.Text = customer.drActor("DisplayedPersonalNo").ToString()
        txtPatientName.Text = customer.DataSimple.DisplayedName
        txtPatientAddress1.Text = customer.DataSimple.Address1
        txtPatientAddress2.Text = customer.DataSimple.Address2
        txtPatientPostalCode.Text = customer.DataSimple.PostalCode
        txtPatientCity.Text = customer.DataSimple.City

        ' OCR konvojeringar
        strName = customer.DataSimple.DisplayedName
        ' These copies feed the name and address boxes of whichever giro slip the footer creates.
        strAddress1 = customer.DataSimple.Address1
        strAddress2 = customer.DataSimple.Address2
        strPostalcode = customer.DataSimple.PostalCode
        strCity = customer.DataSimple.City
    End Sub
    Private Sub SetBusinessInformation()
        Dim sql As String
        sql = "SELECT DisplayedName, Address1, Address2, City, PostalCode, Home as PhoneHome, AccountNumber, CompanyName, UseOCR, OCRID, ActorID from Business where BusinessLicenseID = " & _blid
        business = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sql, Nothing, Nothing, Nothing, 30, CommandType.Text)
        Dim b = business.Tables(0).Rows(0)
        ' ToString turns DBNull into an empty string, so each label gets the stored text or an
        ' empty one. Only the phone line differs, adding the "Tel: " prefix: 0123 becomes "Tel:
        ' 0123", while an empty value leaves no prefix.
        If b("DisplayedName").ToString() <> "" Then
            lblBusinessName.Text = b("DisplayedName").ToString()
        Else
            lblBusinessName.Text = ""
        End If
        If b("Address1").ToString() <> "" Then
            lblBusinessAddress1.Text = b("Address1").ToString()
        Else
            lblBusinessAddress1.Text = ""
        End If
        If b("Address2").ToString() <> "" Then
            lblBusinessAddress2.Text = b("Address2").ToString()
        Else
            lblBusinessAddress2.Text = ""
        End If
        If b("City").ToString() <> "" Then
            lblBusinessCity.Text = b("City").ToString()
        Else
            lblBusinessCity.Text = ""
        End If
        If b("PostalCode").ToString() <> "" Then
            lblBusinessPostalCode.Text = b("PostalCode").ToString()
        Else
            lblBusinessPostalCode.Text = ""
        End If
        If b("PhoneHome").ToString() <> "" Then
            lblBusinessPhone.Text = "Tel: " & b("PhoneHome").ToString()
        Else
            lblBusinessPhone.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Page margins are set in code at construction, overriding the designer values; the left
    ''' margin is zero.
    ''' </summary>
    Private Sub SetMargins()
        Me.PageSettings.Margins.Left = 0.0F
        Me.PageSettings.Margins.Top = 0.4F
        Me.PageSettings.Margins.Right = 0.15748031F
        Me.PageSettings.Margins.Bottom = 0.55F
    End Sub


    ''' <summary>
    ''' Runs when the report starts, after SetData has set prnDelFaktID. A Journal row with Kode
    ''' 2400 for this invoice makes the label read Avskriven, shows the practitioner name from
    ''' WkrPrint and hides the Tekst box.
    ''' </summary>
    Private Sub rptSDelfaktura_ReportStart(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles MyBase.ReportStart
        rs = New ADODB.Recordset
        rs.Open("Select Tekst,hon From Journal Where Kode = 2400 And FaktID=" & prnDelFaktID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            strTap = rs.Fields("Tekst").Value
            dTap = rs.Fields("Hon").Value
            lblCopy.Text = "Avskriven"
            Line4.Visible = True
            pTannlege.Visible = True
            pTannlege.Text = WkrPrint.WkrName
            Tekst.Visible = False
        End If
        ' State 0 means closed; closing only an open recordset lets the same object be reopened on
        ' the next line without error.
        If rs.State <> 0 Then rs.Close()

        ' This recordset stays open for the detail section and is closed in ReportEnd.
        rs.Open("Select Bel,Restbel,NoX From Betaling Where ID=" & prnDelFaktID, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' FaktSum is reset on each run so that running the report again does not add to an earlier
        ' total.
        FaktSum = 0
    End Sub

    ''' <summary>
    ''' Closes the detail recordset only if it was created and is still open.
    ''' </summary>
    Private Sub rptSDelfaktura_ReportEnd(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles MyBase.ReportEnd
        If rs IsNot Nothing AndAlso rs.State <> 0 Then rs.Close()
    End Sub

    ''' <summary>
    ''' With a Journal amount (dTap nonzero) the full Bel is shown, otherwise the remaining RestBel.
    ''' Either way, only a non-null RestBel is added to FaktSum, which the footer slip prints.
    ''' </summary>
    Private Sub Detail1_Format(ByVal sender As System.Object, ByVal eArgs As System.EventArgs) Handles Detail1.Format
        If Not rs.EOF Then
            If dTap <> 0 Then
                DBelop.Text = Format(rs.Fields("Bel").Value, "#,##0.00")
            Else
                DBelop.Text = Format(rs.Fields("RestBel").Value, "#,##0.00")
            End If
            If Not IsDBNull(rs.Fields("RestBel").Value) Then
                FaktSum = FaktSum + rs.Fields("RestBel").Value
            End If
        End If
    End Sub

    Private Sub PageFooter1_Format(ByVal sender As System.Object, ByVal eArgs As System.EventArgs) Handles PageFooter1.Format
        ' UseOCR is parsed from its string form, so the column must hold a value Boolean.Parse
        ' accepts, such as True or False.
        Dim bUseOCR As Boolean = Boolean.Parse(business.Tables(0).Rows(0).Item("UseOCR"))
        strOCRRef = business.Tables(0).Rows(0).Item("OCRID").ToString()

        ' Account type: Bankgiro or Plusgiro
        Dim invoiceController As New OPUS.BusinessLogic.Controllers.InvoiceController()
        Dim accountSettings As DataTable = invoiceController.GetBusinessSettings(CInt(business.Tables(0).Rows(0).Item("ActorID")))
        ' AccountType "1" selects Plusgiro; any other value, including empty, keeps Bankgiro.
        Dim bIsBankGiro As Boolean = True
        Dim accountType As String = accountSettings.Rows(0).Item("AccountType").ToString()
        If (accountType = "1") Then
            bIsBankGiro = False
        End If
        ' Suffix that is appended to the invoice number when the OCR reference is built.
        Dim lngFakturaNr As String = MakeNoX(prnFaktId)

        If (customer Is Nothing) Then 'If a copy.
            Dim dr As DataRow
            Dim sql As String
            sql = "Select * from betaling where ID = " & iFaktID
            dr = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sql, Nothing, Nothing, Nothing, 30, CommandType.Text).Tables(0).Rows(0)
            ' PID is parsed as a Double and then converted with CInt, so a value stored with
            ' decimals still loads a customer.
            customer = OPUS.Global.OpusGlobal.Instance.GetSimpleCustomer(CInt(Double.Parse(dr("PID").ToString())))
        End If

        ' MakeOCR receives the business OCRID, the invoice number followed by the MakeNoX suffix,
        ' and the customer's birth date, number and actor ID. Its result replaces strOCRRef for
        ' both the update and the slip.
        strOCRRef = MakeOCR("", strOCRRef, txtInvoicNumber.Text & lngFakturaNr, customer.DataSimple.BirthDate, customer.DataSimple.CustomerNumber, customer.DataSimple.ActorID)
        ' update OCR
        If bUseOCR Then
            ' Doubling single quotes keeps the reference a valid SQL string literal; the row is
            ' updated each time the footer formats while OCR is in use.
            Dim sql As String = "UPDATE Betaling SET OCR = '" & Replace(strOCRRef, "'", "''") & "' WHERE ID = " & iFaktID
            Dim status As Integer = 0
            sqlExecute(sql, status, True)
        End If

        ' Four slips are possible: Bankgiro with OCR uses layout 41 and without OCR 45; Plusgiro
        ' with OCR uses 14 and without OCR 16.
        If bIsBankGiro Then
            If bUseOCR Then
                createBG41()
            Else
                createBG45()
            End If

        Else
            If bUseOCR Then
                createPG14()
            Else
                createPG16()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Plusgiro slip with an OCR row. The amount is FaktSum for a positive prnFaktId; otherwise it
    ''' is the negated AKontoBelop, and the invoice number fields are hidden on both the slip and
    ''' this report.
    ''' </summary>
    Sub createPG14()
        Dim subrapport As New OPUS.Original.rptPlusgiro14

        subrapport.artxtName.Text = strName
        subrapport.artxtAddress1.Text = strAddress1
        subrapport.artxtAddress2.Text = strAddress2
        subrapport.artxtCity.Text = strCity
        subrapport.artxtPostalcode.Text = strPostalcode


        subrapport.artxtReceiver.Text = business.Tables(0).Rows(0).Item("CompanyName").ToString()
        subrapport.artxtAccountnumber.Text = business.Tables(0).Rows(0).Item("AccountNumber").ToString()
        subrapport.artxtPatientId.Text = txtPatientNumber.Text 'Kundid
        subrapport.artxtInvoicenumber.Text = txtInvoicNumber.Text
        subrapport.artxtInvoicedate.Text = txtInvoiceDate.Text
        subrapport.artxtInterestdate.Text = txtInvoiceDueDate.Text

        If prnFaktId > 0 Then
            subrapport.artxtOcrRow.Text = Svensk.CreateSEOCRPostGiro(strOCRRef, business.Tables(0).Rows(0).Item("AccountNumber").ToString(), FaktSum)
        Else
            subrapport.artxtOcrRow.Text = Svensk.CreateSEOCRPostGiro(strOCRRef, business.Tables(0).Rows(0).Item("AccountNumber").ToString(), -1 * AKontoBelop)
            subrapport.artxtInvoicenumber.Visible = False
            subrapport.arlblInvoicenumber.Visible = False
            lblInvoiceNumber.Visible = False
        End If

        SubReportGiro.Report = subrapport

    End Sub

    ''' <summary>
    ''' Plusgiro slip without OCR; the amount is split into kronor and öre boxes.
    ''' </summary>
    Sub createPG16()
        Dim subrapport As New OPUS.Original.rptPlusgiro16

        subrapport.artxtName.Text = strName
        subrapport.artxtAddress1.Text = strAddress1
        subrapport.artxtAddress2.Text = strAddress2
        subrapport.artxtCity.Text = strCity
        subrapport.artxtPostalcode.Text = strPostalcode

        subrapport.artxtReceiver.Text = business.Tables(0).Rows(0).Item("CompanyName").ToString()
        subrapport.artxtAccountnumber.Text = business.Tables(0).Rows(0).Item("AccountNumber").ToString()
        subrapport.artxtInvoicedate.Text = txtInvoiceDate.Text
        subrapport.artxtInterestdate.Text = txtInvoiceDueDate.Text
        subrapport.artxtPatientId.Text = txtPatientNumber.Text
        subrapport.artxtInvoicenumber.Text = txtInvoicNumber.Text

        If prnFaktId > 0 Then
            ' Kronor drops the last three characters of the formatted amount and öre keeps the
            ' last two. Under a point-decimal culture 1234.5 formats as 1,234.50, giving 1,234 and
            ' 50; the split relies on exactly two decimals and a one-character separator.
            subrapport.artxtKronor.Text = Left(Format(FaktSum, "#,##0.00"), Len(Format(FaktSum, "#,##0.00")) - 3)
            subrapport.artxtOre.Text = Microsoft.VisualBasic.Right(Format(FaktSum, "#,##0.00"), 2)
        Else
            subrapport.artxtKronor.Text = Left(Format(-1 * AKontoBelop, "#,##0.00"), Len(Format(-1 * AKontoBelop, "#,##0.00")) - 3)
            subrapport.artxtOre.Text = Microsoft.VisualBasic.Right(Format(-1 * AKontoBelop, "#,##0.00"), 2)
            subrapport.artxtInvoicenumber.Visible = False
            subrapport.arlblInvoicenumber.Visible = False
            lblInvoiceNumber.Visible = False
        End If

        SubReportGiro.Report = subrapport

    End Sub

    ''' <summary>
    ''' Bankgiro slip with OCR; the OCR row gets four trailing spaces.
    ''' </summary>
    Sub createBG41()
        Dim subrapport As New OPUS.Original.rptBankgiro41

        subrapport.artxtName.Text = strName
        subrapport.artxtAddress1.Text = strAddress1
        subrapport.artxtAddress2.Text = strAddress2
        subrapport.artxtCity.Text = strCity
        subrapport.artxtPostalcode.Text = strPostalcode

        subrapport.artxtReceivername.Text = business.Tables(0).Rows(0).Item("CompanyName").ToString()
        subrapport.artxtAccountText.Text = business.Tables(0).Rows(0).Item("AccountNumber").ToString() 'Bankgirot
        subrapport.artxtInvoiceDate.Text = txtInvoiceDate.Text
        subrapport.artxtInterestDate.Text = txtInvoiceDueDate.Text
        subrapport.artxtCustomer.Text = txtPatientNumber.Text
        subrapport.artxtInvoicenr.Text = txtInvoicNumber.Text ' faktura

        If prnFaktId > 0 Then
            subrapport.artxtOCRrow.Text = Svensk.CreateSEOCRBG(strOCRRef, business.Tables(0).Rows(0).Item("AccountNumber").ToString(), FaktSum) & Space(4)
        Else
            subrapport.artxtOCRrow.Text = Svensk.CreateSEOCRBG(strOCRRef, business.Tables(0).Rows(0).Item("AccountNumber").ToString(), -1 * AKontoBelop) & Space(4)
            subrapport.artxtInvoicenr.Visible = False
            subrapport.arlblInvoicenumber.Visible = False
            lblInvoiceNumber.Visible = False
        End If

        ' Only this slip prints the reference separately from the OCR row.
        subrapport.artxtReference.Text = strOCRRef

        SubReportGiro.Report = subrapport

    End Sub
    ''' <summary>
    ''' Bankgiro slip without OCR; it prints the formatted amount instead of an OCR row.
    ''' </summary>
    Sub createBG45()
        Dim subrapport As New OPUS.Original.rptBankgiro45

        subrapport.artxtName.Text = strName
        subrapport.artxtAddress1.Text = strAddress1
        subrapport.artxtAddress2.Text = strAddress2
        subrapport.artxtCity.Text = strCity
        subrapport.artxtPostalcode.Text = strPostalcode

        subrapport.artxtReceiver.Text = business.Tables(0).Rows(0).Item("CompanyName").ToString()
        subrapport.artxtAccountNumber.Text = business.Tables(0).Rows(0).Item("AccountNumber").ToString() 'Bankgirot
        subrapport.artxtInvoiceDate.Text = txtInvoiceDate.Text
        subrapport.artxtInterestDate.Text = txtInvoiceDueDate.Text
        subrapport.artxtPatientId.Text = txtPatientNumber.Text
        subrapport.artxtInvoiceNumber.Text = txtInvoicNumber.Text ' faktura

        If prnFaktId > 0 Then
            subrapport.artxtAmount.Text = Format(FaktSum, "#,##0.00")
        Else
            subrapport.artxtAmount.Text = Format(-1 * AKontoBelop, "#,##0.00")
            subrapport.artxtInvoiceNumber.Visible = False
            subrapport.arlblInvoiceNumber.Visible = False
            lblInvoiceNumber.Visible = False
        End If

        SubReportGiro.Report = subrapport

    End Sub
End Class
