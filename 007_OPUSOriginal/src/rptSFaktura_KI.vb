' Builds a printable patient invoice with a Swedish giro payment slip on an ActiveReports report.
' SetData must run first: it binds the journal rows, loads the payment row, the patient and the
' business, picks the slip recipient and fills the amount boxes. During rendering, FetchData flags
' code 32001 rows before each detail is formatted, the report footer sets GroupEnd, and a page
' footer formatted after that builds the OCR reference, stores it when the business uses OCR and
' attaches one of four bankgiro or plusgiro slip subreports. The slip builders read the recipient
' strings, totals and text boxes that SetData left behind.
Imports DatabaseHandler = OPUS.BusinessLogic.DA.DatabaseFactory
Imports SQLHandler = OPUS.BusinessLogic.SQLServer.SQLServerFactory
Imports OPUS.BusinessLogic.Controllers
Public Class rptSFaktura_KI
    ''' <summary>
    ''' True when the business account type is anything other than "1"; the page footer uses it to
    ''' choose between bankgiro and plusgiro slips.
    ''' </summary>
    Dim bBank As Boolean
    Dim bMainInvoice As Boolean
    ''' <summary>
    ''' Set only by ReportFooter1_Format; page footers formatted before that do nothing.
    ''' </summary>
    Dim GroupEnd As Boolean
    ''' <summary>
    ''' Patient loaded by SetData or the page footer, whichever needs it first, and reused
    ''' afterwards.
    ''' </summary>
    Dim customer As OPUS.Global.CustomerHandler
    Dim iFaktID As Integer
    ''' <summary>
    ''' Set by CalculateAmounts: dTotalAmount is the summed fee and dPatientCharge the remaining
    ''' balance, used as the amount in the generated OCR rows.
    ''' </summary>
    Dim dPatientCharge, dTotalAmount As Double
    ''' <summary>
    ''' Holds the business OCRID first, then the full reference built by modFaktura.MakeOCR in the
    ''' page footer.
    ''' </summary>
    Public strOCRRef As String
    ''' <summary>
    ''' Recipient name and address printed on the giro slip; SetData assigns them several times and
    ''' the last branch that applies decides the final values.
    ''' </summary>
    Public strName As String
    Public strAddress1 As String
    Public strAddress2 As String
    Public strCity As String
    Public strPostalcode As String
    Private _isCopy As Boolean
    ''' <summary>
    ''' Single Business row loaded by SetBusinessInformation; the page footer and every slip builder
    ''' read Rows(0), so SetData must have run first.
    ''' </summary>
    Private business As DataSet
    Public patientID As Integer
    ''' <summary>
    ''' Taken from the payment row's RID; selects the business row.
    ''' </summary>
    Private _blid As Integer
    Public showTreater As Boolean
    ''' <summary>
    ''' Set per record in FetchData; True for code 32001 rows.
    ''' </summary>
    Private bSkip As Boolean = False

	' Sets the datasource and bindings for controls
	Public Sub SetData(ByRef dataSource As DataSet, ByRef dataMember As String, ByVal isCopy As Boolean)
		' DataSource must be assigned before CalculateAmounts runs, because that method iterates
		' Me.DataSource.
		Me.DataSource = dataSource
        Me.DataMember = dataMember

        ' Loads the payment row with ID iFaktID; Rows(0) throws when no such row exists. Its PID,
        ' No and RID drive the patient lookup, the invoice number and the business lookup.
        Dim drInv = DatabaseHandler.ExecuteDataSet("Select * from betaling where ID = " & iFaktID).Tables(0).Rows(0)
        Me.patientID = Integer.Parse(drInv.Item("PID").ToString)
        Me.txtInvoicNumber.Text = drInv.Item("No").ToString
        _blid = Integer.Parse(drInv.Item("RID").ToString)

        If customer Is Nothing Then
            ' PID is parsed as Double and then converted to Integer by CInt.
            customer = OPUS.Global.OpusGlobal.Instance().GetSimpleCustomer(CInt(Double.Parse(drInv.Item("PID").ToString)))
        End If

        Me.txtPatientNumber.Text = customer.DataSimple.CustomerNumber.ToString

        Me.txtPatientPersonalNo.Text = customer.drActor.Item("DisplayedPersonalNo").ToString
        Me.txtPatientName.Text = customer.DataSimple.DisplayedName
        Me.txtPatientAddress1.Text = customer.DataSimple.Address1
        Me.txtPatientAddress2.Text = customer.DataSimple.Address2
        Me.txtPatientPostalCode.Text = customer.DataSimple.PostalCode
        Me.txtPatientCity.Text = customer.DataSimple.City
        Me.strName = customer.DataSimple.DisplayedName
        Me.strAddress1 = customer.DataSimple.Address1
        Me.strAddress2 = customer.DataSimple.Address2
        Me.strPostalcode = customer.DataSimple.PostalCode
        Me.strCity = customer.DataSimple.City

        ' RestBel is negated here and negated again in CalculateAmounts to give the patient
        ' charge: RestBel 300 gives faktamount -300 and a charge of 300.
        Dim faktamount As Double = CDbl(drInv.Item("RestBel").ToString) * -1

        ' Sums FaktHon over code 22000 journal rows whose RefTBID points at the code 22000 row
        ' carrying this invoice's FaktID. SUM over no rows returns NULL, which reads as an empty
        ' string, so avtalamount stays 0.
        Dim drAvtagare = DatabaseHandler.ExecuteDataSet("Select sum (FaktHon) from Journal where Kode = 22000 AND RefTBID = (Select ID from Journal where Kode = 22000 And FaktID= " & iFaktID & ")").Tables(0).Rows(0)
        Dim avtalamount As Double = 0
        If drAvtagare.Item(0).ToString <> "" Then
            avtalamount = Double.Parse(drAvtagare.Item(0).ToString)
        End If

        Dim rowsMain As DataSet = DatabaseHandler.ExecuteDataSet("SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000")

        ' Stays Nothing for copies, so AddressHistory then receives no date.
        Dim invoiceDate As Date?
        invoiceDate = Nothing
        ' An original shows the stored invoice and due dates; a copy is dated today with a due
        ' date DgForfall days later.
        If Not isCopy Then
            invoiceDate = CDate(drInv.Item("Dato"))
            Me.txtInvoiceDate.Text = invoiceDate.Value.ToString("yyyy-MM-dd")
            Me.txtInvoiceDueDate.Text = Date.Parse(drInv.Item("Forfall").ToString).ToString("yyyy-MM-dd")
        Else
            Me.txtInvoiceDate.Text = CDate(Date.Today).ToString("yyyy-MM-dd")
            Me.txtInvoiceDueDate.Text = CDate(Date.Today.AddDays(UpgradeSupport.objWkr.DgForfall)).ToString("yyyy-MM-dd")
        End If

        ' AddressHistory resolves patient and invoice-recipient addresses for the invoice date;
        ' the assignments from here on overwrite the plain patient data set above.
        Dim ah As New AddressHistory(customer.DataSimple, invoiceDate, AddressHistory.NameOrder.LastnameFirstname)
        Me.strAddress1 = ah.PatientAddress1
        Me.strAddress2 = ah.PatientAddress2
        Me.strPostalcode = ah.PatientPostalCode
        Me.strCity = ah.PatientCity
        Me.strName = ah.InvoiceRecipientName

        ' Default slip layout: blank first address line, the first invoice address line moved down
        ' to the second.
        Me.strAddress1 = ""
        Me.strAddress2 = ah.InvoiceAdress1 ' CO
        Me.strPostalcode = ah.InvoicePostalCode
        Me.strCity = ah.InvoiceCity

        ' In either branch the recipient name and both invoice address lines replace the default
        ' layout, while postal code and city keep the invoice values set above.
        If ah.HasGuardian Then
            Me.strName = ah.InvoiceRecipientName
            Me.strAddress1 = ah.InvoiceAdress1
			Me.strAddress2 = ah.InvoiceAdress2
		Else
            Me.strName = ah.InvoiceRecipientName
            Me.strAddress1 = ah.InvoiceAdress1
            Me.strAddress2 = ah.InvoiceAdress2
        End If

        ' A minor without a registered guardian gets the slip addressed to the patient's guardian,
        ' by the patient's name and at the patient's own address, overriding everything above.
        If (ah.IsMinor AndAlso Not ah.HasGuardian) Then
            Me.strName = "Till målsman för: " + ah.PatientName
            Me.strAddress1 = ah.PatientAddress1
            Me.strAddress2 = ah.PatientAddress2
            Me.strPostalcode = ah.PatientPostalCode
            Me.strCity = ah.PatientCity
        End If

        If rowsMain.Tables(0).Rows.Count > 0 Then
            bMainInvoice = True
        Else
            bMainInvoice = True
        End If

		' SetBusinessInformation needs _blid from the payment row and fills the business DataSet
		' that the page footer reads later.
		Call SetBusinessInformation()
        Call CalculateAmounts(faktamount, avtalamount)

	End Sub
	' Sets the page margin
	Private Sub SetMargins()
		Me.PageSettings.Margins.Left = 0.0!
		Me.PageSettings.Margins.Top = 0.4!
		Me.PageSettings.Margins.Right = 0.15748031
		Me.PageSettings.Margins.Bottom = 0.55!
	End Sub
    ''' <summary>
    ''' Rows with any code other than 32001 add Hon to the total fee; code 32001 rows under
    ''' insurance system 200807 add only positive RefHon and RefTB values, and other 32001 rows add
    ''' nothing. Each value passes through DataKonv.IkkeNullTall before it is summed, and the ByRef
    ''' arguments are only read.
    ''' </summary>
    Private Sub CalculateAmounts(ByRef FaktHon As Double, ByRef AvtHon As Double)
        Dim dataSource As DataSet = Me.DataSource
        Dim TotTakstHon As Double = 0.0
        Dim RefHon As Double = 0.0
        Dim RefTB As Double = 0.0

        For Each row As DataRow In dataSource.Tables(0).Rows
            If row.Item("Kode").ToString <> "32001" Then
                TotTakstHon = (TotTakstHon + DataKonv.IkkeNullTall(row.Item("Hon")))
            ElseIf row.Item("InsuranceSystem").ToString = "200807" Then

                If (Not DataKonv.IkkeNullTall(row.Item("RefHon")) > 0) Then
                Else
                    RefHon = RefHon + DataKonv.IkkeNullTall(row.Item("RefHon"))
                End If
                If (Not DataKonv.IkkeNullTall(row.Item("RefTB")) > 0) Then
                Else
                    RefTB = RefTB + DataKonv.IkkeNullTall(row.Item("RefTB"))
                End If
            End If
        Next

        ' Worked example: fees 1000, FaktHon -300, AvtHon 100, RefHon 200 and RefTB 0 give a state
        ' amount of 1000 - 300 - 100 - 200 - 0 = 400 and a patient charge of 300. Every amount box
        ' shows two decimals.
        Me.txtAmountTotal.Text = String.Format("{0:## ### ##0.00}", TotTakstHon)
        dTotalAmount = TotTakstHon
        'Allmänt
        Me.txtDentalContribution.Text = String.Format("{0:## ### ##0.00}", RefHon)
        'Särskilt
        Me.lblSTB.Text = String.Format("{0:## ### ##0.00}", RefTB)


        '(Reststatligt +Reservsatligt)
        Me.txtStateDentalCare.Text = String.Format("{0:## ### ##0.00}", TotTakstHon + FaktHon - AvtHon - RefHon - RefTB)


        'Patientavgift
        Me.txtPatientCharge.Text = String.Format("{0:## ### ##0.00}", FaktHon * -1)
        ' Keeps the unformatted charge for the OCR rows built by createPG14 and createBG41.
        dPatientCharge = FaktHon * -1
    End Sub
    ''' <summary>
    ''' Copies the business name, address, postal code and phone into the header labels, leaving a
    ''' label empty when its column is empty or NULL; the phone gets a "Tel: " prefix.
    ''' </summary>
    Private Sub SetBusinessInformation()
        business = DatabaseHandler.ExecuteDataSet("SELECT DisplayedName, Address1, Address2, City, PostalCode, Home as PhoneHome, AccountNumber, CompanyName, UseOCR, OCRID, ActorID from Business where BusinessLicenseID = " & _blid)

        ' Rows(0) throws when no business matches _blid.
        Dim rowsBL = business.Tables(0).Rows(0)
        If rowsBL.Item("DisplayedName").ToString <> "" Then
            Me.lblBusinessName.Text = rowsBL.Item("DisplayedName").ToString
        Else
            Me.lblBusinessName.Text = ""
        End If

        If rowsBL.Item("Address1").ToString <> "" Then
            Me.lblBusinessAddress1.Text = rowsBL.Item("Address1").ToString
        Else
            Me.lblBusinessAddress1.Text = ""
        End If

        If rowsBL.Item("Address2").ToString <> "" Then
            Me.lblBusinessAddress2.Text = rowsBL.Item("Address2").ToString
        Else
            Me.lblBusinessAddress2.Text = ""
        End If

        If rowsBL.Item("City").ToString <> "" Then
            Me.lblBusinessCity.Text = rowsBL.Item("City").ToString
        Else
            Me.lblBusinessCity.Text = ""
        End If

        If rowsBL.Item("PostalCode").ToString <> "" Then
            Me.lblBusinessPostalCode.Text = rowsBL.Item("PostalCode").ToString
        Else
            Me.lblBusinessPostalCode.Text = ""
        End If

        If rowsBL.Item("PhoneHome").ToString <> "" Then
            Me.lblBusinessPhone.Text = "Tel: " & rowsBL.Item("PhoneHome").ToString
        Else
            Me.lblBusinessPhone.Text = ""
        End If


    End Sub
    ''' <summary>
    ''' Does nothing until GroupEnd is set, then builds the OCR reference and the payment slip.
    ''' </summary>
    Private Sub PageFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter1.Format

        If GroupEnd Then
            ' Boolean.Parse accepts only true or false text, so UseOCR must convert to such a
            ' string through CStr.
            Dim useOCR As Boolean = Boolean.Parse(CStr(business.Tables(0).Rows(0).Item("UseOCR")))
            strOCRRef = business.Tables(0).Rows(0).Item("OCRID").ToString
            Dim bc As New InvoiceController
            ' Account type "1" selects plusgiro slips; any other value selects bankgiro.
            Dim accountType As String = bc.GetBusinessSettings(CInt(business.Tables(0).Rows(0).Item("ActorID"))).Rows(0).Item("AccountType").ToString
            If accountType = "1" Then
                bBank = False
            Else
                bBank = True
            End If
            Dim sFNR As String = modFaktura.MakeNoX(prnFaktId)
            ' Reloads the patient when SetData has not cached one.
            If Me.customer Is Nothing Then
                Dim row As DataRow = DatabaseHandler.ExecuteDataSet("Select * from betaling where ID = " & iFaktID).Tables(0).Rows(0)
                Me.customer = OPUS.Global.OpusGlobal.Instance().GetSimpleCustomer(CInt(Double.Parse(row.Item("PID").ToString)))
            End If

			' Replaces the OCRID in strOCRRef with a reference built from it, the invoice number
			' text joined with sFNR, and the patient's birth date, customer number and actor ID.
			strOCRRef = modFaktura.MakeOCR("", strOCRRef, Me.txtInvoicNumber.Text & sFNR, customer.DataSimple.BirthDate, customer.DataSimple.CustomerNumber, customer.DataSimple.ActorID)

            If useOCR Then
                ' Single quotes are doubled so the reference stays inside the SQL string literal.
                Dim strsql As String = "UPDATE Betaling SET OCR = '" & Replace(strOCRRef, "'", "''") & "' WHERE ID = " & iFaktID
                Dim intCount As Integer = 0
                modODBC.sqlExecute(strsql, intCount, True)
            End If

            ' Bankgiro with OCR uses createBG41, bankgiro without OCR createBG45, plusgiro with
            ' OCR createPG14 and plusgiro without OCR createPG16.
            If bBank = True Then
                'Bankgiro
                If useOCR Then
                    Me.createBG41()
                Else 'Bankgiro 4.5
                    Me.createBG45()
                End If
            Else
                If useOCR Then
                    Me.createPG14()
                Else
                    Me.createPG16()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Each slip builder assigns its report to SubReportGiro, so the last one called is the slip
    ''' that prints.
    ''' </summary>
    Public Sub createPG14()

        'Plusgiro 14
        Dim rpt As New rptPlusgiro14
        rpt.artxtName.Text = strName
        rpt.artxtAddress1.Text = strAddress1
        rpt.artxtAddress2.Text = strAddress2
        rpt.artxtCity.Text = strCity
        rpt.artxtPostalcode.Text = strPostalcode

        rpt.artxtReceiver.Text = business.Tables(0).Rows(0).Item("CompanyName").ToString
        rpt.artxtAccountnumber.Text = business.Tables(0).Rows(0).Item("AccountNumber").ToString

        rpt.artxtPatientId.Text = Me.txtPatientNumber.Text
        rpt.artxtInvoicenumber.Text = txtInvoicNumber.Text


        rpt.artxtInvoicedate.Text = Me.txtInvoiceDate.Text
        rpt.artxtInterestdate.Text = Me.txtInvoiceDueDate.Text
        ' Patient numbers -32000 and -32001 take the total fee as the slip amount, and every other
        ' patient the remaining balance; CDbl throws if the patient number text is not numeric.
        If CDbl(Me.txtPatientNumber.Text) = -32000 Or CDbl(Me.txtPatientNumber.Text) = -32001 Then
            rpt.artxtOcrRow.Text = Svensk.CreateSEOCRPostGiro(strOCRRef, business.Tables(0).Rows(0).Item("AccountNumber").ToString, dTotalAmount)
        Else
            rpt.artxtOcrRow.Text = Svensk.CreateSEOCRPostGiro(strOCRRef, business.Tables(0).Rows(0).Item("AccountNumber").ToString, dPatientCharge)
        End If
        Me.SubReportGiro.Report = rpt

    End Sub
    Public Sub createPG16()
        'Plusgiro 16
        Dim rpt As New rptPlusgiro16
        rpt.artxtName.Text = strName
        rpt.artxtAddress1.Text = strAddress1
        rpt.artxtAddress2.Text = strAddress2
        rpt.artxtCity.Text = strCity
        rpt.artxtPostalcode.Text = strPostalcode

        rpt.artxtReceiver.Text = business.Tables(0).Rows(0).Item("CompanyName").ToString
        rpt.artxtAccountnumber.Text = business.Tables(0).Rows(0).Item("AccountNumber").ToString

        rpt.artxtInvoicedate.Text = Me.txtInvoiceDate.Text
        rpt.artxtInterestdate.Text = Me.txtInvoiceDueDate.Text
        rpt.artxtPatientId.Text = Me.txtPatientNumber.Text
        rpt.artxtInvoicenumber.Text = txtInvoicNumber.Text

        If CDbl(Me.txtPatientNumber.Text) = -32000 Or CDbl(Me.txtPatientNumber.Text) = -32001 Then
            ' Splits the formatted amount text: kronor is everything except the last three
            ' characters (separator and two öre digits), öre the last two, so "300.00" gives "300"
            ' and "00".
            rpt.artxtKronor.Text = Microsoft.VisualBasic.Left(txtAmountTotal.Text, Len(txtAmountTotal.Text) - 3)
            rpt.artxtOre.Text = Microsoft.VisualBasic.Right(txtAmountTotal.Text, 2)
        Else
            rpt.artxtKronor.Text = Microsoft.VisualBasic.Left(txtPatientCharge.Text, Len(txtPatientCharge.Text) - 3)
            rpt.artxtOre.Text = Microsoft.VisualBasic.Right(txtPatientCharge.Text, 2)
        End If
        Me.SubReportGiro.Report = rpt

    End Sub
    Public Sub createBG41()
        'Bankgiro
        Dim rpt As New rptBankgiro41
        rpt.artxtName.Text = strName
        rpt.artxtAddress1.Text = strAddress1
        rpt.artxtAddress2.Text = strAddress2
        rpt.artxtCity.Text = strCity
        rpt.artxtPostalcode.Text = strPostalcode

        rpt.artxtReceivername.Text = business.Tables(0).Rows(0).Item("CompanyName").ToString
        rpt.artxtAccountText.Text = business.Tables(0).Rows(0).Item("AccountNumber").ToString

        rpt.artxtInvoiceDate.Text = Me.txtInvoiceDate.Text
        rpt.artxtInterestDate.Text = Me.txtInvoiceDueDate.Text
        rpt.artxtCustomer.Text = Me.txtPatientNumber.Text
        rpt.artxtInvoicenr.Text = txtInvoicNumber.Text
        ' Same amount rule as createPG14; four spaces are appended to the OCR row, and the plain
        ' reference is printed in its own field.
        If CDbl(Me.txtPatientNumber.Text) = -32000 Or CDbl(Me.txtPatientNumber.Text) = -32001 Then
            rpt.artxtOCRrow.Text = Svensk.CreateSEOCRBG(strOCRRef, business.Tables(0).Rows(0).Item("AccountNumber").ToString, dTotalAmount) & Space(4)
        Else
            rpt.artxtOCRrow.Text = Svensk.CreateSEOCRBG(strOCRRef, business.Tables(0).Rows(0).Item("AccountNumber").ToString, dPatientCharge) & Space(4)
        End If
        rpt.artxtReference.Text = strOCRRef
        Me.SubReportGiro.Report = rpt


    End Sub
    Public Sub createBG45()
        'Bankgiro 4.5

        Dim rpt As New rptBankgiro45
        rpt.artxtName.Text = strName
        rpt.artxtAddress1.Text = strAddress1
        rpt.artxtAddress2.Text = strAddress2
        rpt.artxtCity.Text = strCity
        rpt.artxtPostalcode.Text = strPostalcode

        rpt.artxtReceiver.Text = business.Tables(0).Rows(0).Item("CompanyName").ToString
        rpt.artxtAccountNumber.Text = business.Tables(0).Rows(0).Item("AccountNumber").ToString

        rpt.artxtInvoiceDate.Text = Me.txtInvoiceDate.Text
        rpt.artxtInterestDate.Text = Me.txtInvoiceDueDate.Text
        rpt.artxtPatientId.Text = Me.txtPatientNumber.Text
        rpt.artxtInvoiceNumber.Text = txtInvoicNumber.Text

        ' No OCR row on this slip; the formatted amount text is shown as it is, chosen by the same
        ' patient-number rule.
        If CDbl(Me.txtPatientNumber.Text) = -32000 Or CDbl(Me.txtPatientNumber.Text) = -32001 Then
            rpt.artxtAmount.Text = Me.txtAmountTotal.Text
        Else
            rpt.artxtAmount.Text = Me.txtPatientCharge.Text
        End If


        Me.SubReportGiro.Report = rpt
    End Sub

    Private Sub PageHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader1.Format

    End Sub

    ''' <summary>
    ''' The page footer formatted after this point builds the slip.
    ''' </summary>
    Private Sub ReportFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportFooter1.Format
        GroupEnd = True
    End Sub


    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
        ' Code 32001 rows, which are also excluded from the totals, get the layout action reduced
        ' to PrintSection and NextRecord.
        If bSkip Then
            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.PrintSection Or DataDynamics.ActiveReports.LayoutAction.NextRecord
        End If


        ' When showTreater is set, the current record's DisplayedName is appended in parentheses
        ' on a new line of the description.
        If showTreater Then
            Me.txtDescription.Text += Environment.NewLine + "(" + Me.Fields("DisplayedName").Value.ToString + ")"
        End If
    End Sub

    ''' <summary>
    ''' Runs as each record is fetched, before its detail section is formatted, and sets bSkip for
    ''' Detail1_Format.
    ''' </summary>
    Private Sub rptSFaktura_KI_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
        If Me.Fields("Kode").Value.ToString() = "32001" Then
            bSkip = True
        Else
            bSkip = False
        End If
    End Sub


End Class
