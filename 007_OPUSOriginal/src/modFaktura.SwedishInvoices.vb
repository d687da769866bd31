' Prints Swedish invoices and partial invoices by filling report objects from the Betaling and
' Journal tables and handing them to PrintUI.PrintReport. The invoice to print is passed through
' the module-level prnFaktId, so callers set it before calling any routine except the overload
' that takes an ID. PrintSDelfaktura also reads and clears the shared AKontoBelop, uses _dueDate
' for a-konto due dates, and records DelFakturaType and prnDelFaktID. For each report the
' recipient is chosen from an AddressHistory: invoice address by default, or "to parent of" the
' patient for a minor without a guardian.
#Region "Imports"
Option Strict Off

Imports OPUS.Data
Imports OPUS.BusinessLogic.DA
Imports System.Data.Common
Imports System.Data.SqlClient
Imports DataDynamics.ActiveReports
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
#End Region

Partial Public Module modFaktura
#Region "Constants, Variables and Properties"
#End Region

	'***************************
	'S-Delfakturautskrift
	'
	'(Skriver ut S-Delfaktura som
	'enkelfaktura: En faktura per side)
	'
	'Parametre i:
	'	Faktype:
	'		1=Delfaktura,
	'		2=Avrundingsfaktura,
	'		3=Kreditfaktura
	'	showSSN: Vis pers.nr
	'***************************
#Region "Printing"


#End Region
	'***************************
	'S-Fakturautskrift
	'(Skriver ut S-Faktura som
	'enkelfaktura: En faktura per side)
	'Parametre i:
	'	Spes:	Er spesifisert faktura
	'***************************

	Public Sub PrintSFaktura(ByVal FaktID As Integer, ByRef Spes As Boolean, ByRef kopia As Boolean, ByRef bShowSSN As Boolean, ByRef bank As Boolean, Optional ByRef Behdato As Boolean = False)
		' The overload called next takes no ID, so the ID reaches it through module-level
		' prnFaktId.
		prnFaktId = FaktID
		PrintSFaktura(Spes, kopia, bShowSSN, bank, Behdato, False)
	End Sub


	''' <summary>
	''' Reads prnFaktId, so the caller must set it first; showTreater is copied onto the report
	''' before printing.
	''' </summary>
	Public Sub PrintSFakturaKI(ByRef Spes As Boolean, ByRef isCopy As Boolean, ByRef showSSN As Boolean, ByRef useBank As Boolean, Optional ByVal showTreater As Boolean = False)
		Dim rptFaktura As New rptSFaktura_KI(useBank, isCopy, showSSN, prnFaktId)
		rptFaktura.showTreater = showTreater
		' Loads every journal line of the invoice in date order except Kode 22000 rows, which
		' PrintSDelfaktura treats as reference rows; the left join keeps lines with no matching
		' employee.
		Dim ds As DataSet = DatabaseFactory.ExecuteDataSet("Select ID, Dato, BehDato,Tann,FL1,FL2,FL3,FL4,FL5,TakstID,Takst,TidsDebTid,UtskTekst,Tekst,Hon,Kode,RefHon, RefTB, FkHon, FkHon2,InsuranceSystem, DisplayedName, MaterialText From Journal left join Employee ON Journal.BID = Employee.EmployeeLicenseID Where Kode <> 22000 And FaktID=" & prnFaktId & " Order By Dato")
		' Adds an extra column that the loop below fills for each row before the data is handed to
		' the report.
		ds.Tables(0).Columns.Add("Surface")



		For Each dr As DataRow In ds.Tables(0).Rows
			' The tooth value goes through IkkeNullTall while the five FL columns are passed as
			' read; the last two arguments are fixed at zero.
			dr("Surface") = JOURNAL1.Flater(IkkeNullTall(dr("Tann")), dr("FL1"), dr("FL2"), dr("FL3"), dr("FL4"), dr("FL5"), 0, 0)
		Next

		rptFaktura.SetData(ds, "Table", isCopy)
		rptFaktura.txtCompany.Text = GetFSkattesedelText()

		PrintUI.PrintReport(rptFaktura, PrintType.PrintTestRejected)

	End Sub

	Public Sub PrintSDelfaktura(ByRef FType As Short, ByRef bShowSSN As Boolean, Optional ByVal isOriginal As Boolean = False)
		Dim sSQL As String
		Dim rsM As ADODB.Recordset
		Dim NoX As String
		Dim strOCRWithoutOKFX As String = ""
		Dim bRetur As Boolean
		Dim rpt As rptSDelfaktura
		Dim FDato As DateTime
		Dim tDato As DateTime
		Dim sTmp As String
		Dim bMain As Boolean

		Dim dfFakt As New DialogResult

		Dim bNoPGStatusText As Boolean

		' From here a failing statement is skipped and the next one runs, so field reads on an
		' empty recordset do not stop the printout.
		On Error Resume Next
		strOCRWithoutOKFX = ""
		NoX = ""

		' When UtsPG is False, all work goes to the bank variant and nothing below runs.
		If objWkr.UtsPG = False Then
			PrintSDelBankFaktura(FType, bShowSSN, isOriginal)
		Else
			_isOriginal = isOriginal
			rpt = New rptSDelfaktura(False)
			'Ved A-Konto, vis a-konto-belop
			If AKontoBelop <> 0 Then
				' A nonzero a-konto amount replaces prnFaktId, e.g. AKontoBelop 1500 makes
				' prnFaktId 1500.
				prnFaktId = Val(CStr(AKontoBelop))
			End If
			rsM = Nothing

			' Any nonzero ID, negative ones included, enters this branch; zero only shows the
			' message at the end.
			If prnFaktId Then
				rsM = New ADODB.Recordset
				rsM.Open("SELECT NoX,[No],BID,PID,RID,PurreStatus,Forfall,ID,Dato,OCR,OriginalDueDate FROM Betaling WHERE ID=" & prnFaktId, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
				If rsM.EOF = False Then
					' Printer and worker settings come from the invoice's BID and RID, or from the
					' current pubWID and pubCID when no Betaling row exists.
					Call WkrPrint.IniWorker(rsM.Fields("BID").Value, rsM.Fields("RID").Value)
				Else
					Call WkrPrint.IniWorker(pubWID, pubCID)
				End If

				If WkrPrint.UseOCR = True Then
					' Strips dashes, dots and spaces before counting digits, e.g. "123-45.6 7"
					' becomes "1234567" with length 7, which is accepted without asking.
					sTmp = Replace(WkrPrint.PGKonto, "-", "")
					sTmp = Replace(sTmp, ".", "")
					sTmp = Replace(sTmp, " ", "")
					Select Case Len(sTmp)
						Case 7, 8
							'OK
						Case 0
							dfFakt = UserMessage.ShowQuestion("Postgirokonto är ej angett! Vill du fortsätta med utskriften?")
							If dfFakt = System.Windows.Forms.DialogResult.No Then
								' Answering No sets this flag, and the whole printout is then
								' skipped.
								bNoPGStatusText = True
							Else
								'OK
							End If
						Case Else
							dfFakt = UserMessage.ShowQuestion("Det angivna postgirokontot är ej 7- eller 8-siffrigt! Vill du fortsätta med utskriften?")
							If dfFakt = System.Windows.Forms.DialogResult.No Then
								bNoPGStatusText = True
							End If
					End Select
				End If

				If bNoPGStatusText = False Then
					' Stored in module state because the due-date rule further down reads
					' DelFakturaType rather than FType.
					DelFakturaType = FType
					With rpt
						' Types 4 to 6 are copies of types 1 to 3 and also show the copy label;
						' types 2 and 5 hide the invoice number and move the date label and value
						' down by 0.18 into the freed space.
						Select Case DelFakturaType
							Case 1
								.lblHeader.Text = "Delfaktura"
							Case 2
								.lblHeader.Text = LoadResString(7073)
								.lblFakturanr.Visible = False
								.Fakturanr.Visible = False
								.lblFakturaDato.Top = CSng(.lblFakturaDato.Top + 0.18)
								.FakturaDato.Top = CSng(.FakturaDato.Top + 0.18)
							Case 3
								.lblHeader.Text = LoadResString(33)
							Case 4
								.lblHeader.Text = "Delfaktura"
								.lKopia.Visible = True
							Case 5
								.lblHeader.Text = LoadResString(7073)
								.lKopia.Visible = True
								.lblFakturanr.Visible = False
								.Fakturanr.Visible = False
								.lblFakturaDato.Top = CSng(.lblFakturaDato.Top + 0.18)
								.FakturaDato.Top = CSng(.FakturaDato.Top + 0.18)
							Case 6
								.lblHeader.Text = LoadResString(33)
								.lKopia.Visible = True
						End Select

						If rsM.EOF = False Then
							' The term is shown only when NoX is nonzero and the ID is positive.
							If IkkeNullTall((rsM.Fields("NoX").Value)) Then
								If prnFaktId > 0 Then
									.lblTermin.Visible = True
									.Termin.Text = rsM.Fields("NoX").Value
								End If
							End If
						End If

						.C1.Text = WkrPrint.PrintLine_Renamed(1)
						.C2.Text = WkrPrint.PrintLine_Renamed(2)
						.C3.Text = WkrPrint.PrintLine_Renamed(3)
						.C4.Text = WkrPrint.PrintLine_Renamed(4)
						.C5.Text = WkrPrint.PrintLine_Renamed(5)
						.txtCompany.Text = GetFSkattesedelText()
						If WkrPrint.LogoType IsNot Nothing Then
							.Logo.Image = WkrPrint.LogoType
						End If
						'Legger inn ID for eventuell videre splitting
						If rsM.EOF = False Then
							prnDelFaktID = rsM.Fields("ID").Value 'databesformat er Long?
						End If

						Dim patient As Data.Main.ICustomerSimple
						' A positive ID takes the patient from the Betaling row and the invoice
						' number from FinnFakturanr; otherwise the current GLBPID patient is used
						' and no invoice number is set.
						If prnFaktId > 0 Then
							patient = UpgradeSupport.PasVelgSimple(rsM.Fields("PID").Value).DataSimple
							.Fakturanr.Text = FinnFakturanr(prnFaktId)
						Else
							patient = UpgradeSupport.PasVelgSimple(GLBPID).DataSimple
						End If

						' With ActorID 0 the SSN, patient number and name fields are left as
						' designed.
						If patient.ActorID <> 0 Then
							If bShowSSN = True Then
								.lblSSN.Visible = True
								.lblSSNData.Visible = True
								.lblSSNData.Text = PASIENT.CreatePersonalNumber(patient.BirthDate, patient.PasPersNr, False, True)
							End If
							.Pasientnr.Text = patient.CustomerNumber
							.PNavn.Text = patient.DisplayedName
						End If

						FDato = rsM.Fields("Dato").Value
						Dim _patient = CType(patient, Data.Main.IPatientSimple)
						Dim _date As New DataSet
						Dim invoicedate As Nullable(Of DateTime) = Nothing
						' Only an original print looks up the address as of the invoice date;
						' other prints pass Nothing.
						If isOriginal Then
							invoicedate = rsM.Fields("Dato").Value
						End If
						Dim _AddressHistory As New AddressHistory(patient, invoicedate, AddressHistory.NameOrder.LastnameFirstname)
						.Pasientnr.Text = patient.CustomerNumber
						PrintPatientDetails(rpt, _AddressHistory)
						.strName = _AddressHistory.InvoiceRecipientName
						.strAddress1 = ""
						.strAddress2 = _AddressHistory.InvoiceAdress1
						.strPostalcode = _AddressHistory.InvoicePostalCode
						.strCity = _AddressHistory.InvoiceCity
						If _AddressHistory.HasGuardian Then
							.strName = _AddressHistory.InvoiceRecipientName
							.strAddress1 = _AddressHistory.InvoiceAdress1
							.strAddress2 = _AddressHistory.InvoiceAdress2
						Else
							' bMain is set only when there is no guardian, so a guardian's address
							' is never replaced.
							bMain = _AddressHistory.IsMinor
							.strName = _AddressHistory.InvoiceRecipientName
							.strAddress1 = _AddressHistory.InvoiceAdress1
							.strAddress2 = _AddressHistory.InvoiceAdress2

						End If
						If bMain = True Then

							' With no second patient address line, the patient name gets its own
							' line and the street moves down; otherwise the name is appended to
							' the parent prefix.
							If _AddressHistory.PatientAddress2 = "" Then
								.strName = ProjectResources.rpt_TextToParentOf
								.strAddress1 = _AddressHistory.PatientName
								.strAddress2 = _AddressHistory.PatientAddress1
								.strPostalcode = _AddressHistory.PatientPostalCode
								.strCity = _AddressHistory.PatientCity
							Else
								.strName = ProjectResources.rpt_TextToParentOf & _AddressHistory.PatientName
								.strAddress1 = _AddressHistory.PatientAddress1
								.strAddress2 = _AddressHistory.PatientAddress2
								.strPostalcode = _AddressHistory.PatientPostalCode
								.strCity = _AddressHistory.PatientCity
							End If
						End If
						FDato = rsM.Fields("Dato").Value
						tDato = rsM.Fields("Forfall").Value
						' Originals use the stored original due date; types 1, 3, 4 and 6 use
						' Forfall; types 2 and 5 get Dato plus DgForfall days and print today as
						' invoice date, e.g. DgForfall 30 gives a due date 30 days after Dato.
						If isOriginal Then
							tDato = rsM.Fields("OriginalDueDate").Value
						Else
							If DelFakturaType = 1 Or DelFakturaType = 3 Or DelFakturaType = 4 Or DelFakturaType = 6 Then
								tDato = rsM.Fields("Forfall").Value
							Else
								tDato = FDato.AddDays(objWkr.DgForfall)
								FDato = Today
							End If
						End If
						' FakturaDato is filled here only when empty, yet it is set again just
						' below.
						If .FakturaDato.Text = "" Then
							.FakturaDato.Text = FDato.ToShortDateString
						End If
						.strInvoiceDate = FDato.ToShortDateString
						.strInterestDate = tDato.ToShortDateString
						.Forfallsdato.Text = tDato.ToShortDateString
						.FakturaDato.Text = FDato.ToShortDateString
						Dim rsRef As ADODB.Recordset
						' Finds Kode 22000 journal rows whose RefTBID points at this invoice's own
						' Kode 22000 row; any hit sets bRetur, which skips the OCR reference and
						' is passed on as bMainInvoice.
						sSQL = "SELECT * FROM Journal WHERE RefTBID = (SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000"
						rsRef = New ADODB.Recordset
						rsRef.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

						If rsRef.EOF = False Then
							bRetur = True
						End If

						' For positive IDs a due date after 1980 replaces the text using default
						' date conversion; negative IDs use _dueDate for a-konto, otherwise today
						' plus DgForfall days.
						If (prnFaktId > 0 And tDato.Year > 1980) Then
							.Forfallsdato.Text = tDato
						ElseIf prnFaktId < 0 Then
							If AKontoBelop <> 0 Then
								.Forfallsdato.Text = _dueDate.ToShortDateString
							Else
								.Forfallsdato.Text = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, CDbl(objWkr.DgForfall), Now), "Short Date")
							End If
						End If

						rsRef.Close()
						rsRef = Nothing
						If WkrPrint.UseOCR = True Then
							If bRetur = False Then
								NoX = MakeNoX((prnFaktId))
								If rsM.EOF = False Then
									strOCRWithoutOKFX = CStr(IkkeNull((rsM.Fields("OCR").Value)))
								Else
									strOCRWithoutOKFX = ""
								End If
								' A stored OCR is passed back into MakeOCR; when none is stored, a
								' new one is built from invoice number plus NoX and saved with
								' SaveOCR so reprints share it.
								If Len(strOCRWithoutOKFX) = 0 Then
									strOCRWithoutOKFX = MakeOCR(strOCRWithoutOKFX, WkrPrint.OCRID, (.Fakturanr.Text & NoX), patient.BirthDate, patient.CustomerNumber, patient.ActorID)
									SaveOCR(prnFaktId, strOCRWithoutOKFX)
								Else
									strOCRWithoutOKFX = MakeOCR(strOCRWithoutOKFX, WkrPrint.OCRID, (.Fakturanr.Text & NoX), patient.BirthDate, patient.CustomerNumber, patient.ActorID)
								End If
								.strOCRRef = strOCRWithoutOKFX
							End If
						End If
						.bMainInvoice = bRetur
						' Overrides the dates set earlier; negative IDs also hide the invoice
						' number and date the invoice today.
						If prnFaktId > 0 Then
							.strInvoiceDate = VB6.Format(rsM.Fields("Dato").Value, "Short Date")
							.strInterestDate = tDato.ToShortDateString
						ElseIf prnFaktId < 0 Then
							.bInvoiceNumberVisible = False
							.strInvoiceDate = VB6.Format(Now, "Short Date")
							If AKontoBelop <> 0 Then
								.strInterestDate = _dueDate.ToShortDateString
							Else
								.strInterestDate = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, CDbl(objWkr.DgForfall), Now), "Short Date")
							End If
						End If

						If rsM.EOF = False Then

							.Tekst.Text = FinnTekst(rsM.Fields("PurreStatus").Value)
						End If

						PrintUI.PrintReport(rpt, PrintType.PrintOriginalTestRejectedIfAlreadyPrinted)

						rpt = Nothing

						' Cleared only after a print so the next call cannot reuse this ID.
						prnFaktId = 0
					End With
				End If
			Else
				UserMessage.ShowInformation(LoadResString(4008))
			End If

			If Not ((rsM Is Nothing)) Then
				' A nonzero State means the recordset is still open.
				If rsM.State Then rsM.Close()
				rsM = Nothing
			End If
			' Cleared on every PG-path call, printed or not.
			AKontoBelop = 0
		End If
	End Sub

	Public Sub PrintSDelFakturaKI(ByRef FType As Short, ByRef bShowSSN As Boolean, ByRef isCopy As Boolean)
		' Built from prnFaktId; SetData runs before headers are set, and FType maps to headers as
		' in PrintSDelfaktura but without the layout shifts.
		Dim rptFaktura As New rptSDelfaktura_KI(prnFaktId, isCopy)
		rptFaktura.SetData()
		With rptFaktura
			.txtCompany.Text = GetFSkattesedelText()
			Select Case FType
				Case 1
					.header.Text = "Delfaktura"
				Case 2
					.header.Text = LoadResString(7073)
				Case 3
					.header.Text = LoadResString(33)
				Case 4 'Copy
					.header.Text = "Delfaktura"
					.lblCopy.Visible = True
				Case 5 'Copy
					.header.Text = LoadResString(7073)
					.lblCopy.Visible = True
				Case 6 'Copy
					.header.Text = LoadResString(33)
					.lblCopy.Visible = True
			End Select

			If bShowSSN = False Then
				.txtPatientPersonalNo.Visible = False
				.lblPatientPersonalNumber.Visible = False
			Else
				.txtPatientPersonalNo.Visible = True
				.lblPatientPersonalNumber.Visible = True
			End If


			Dim PatientSimple As Data.Main.ICustomerSimple = UpgradeSupport.PasVelgSimple(rptFaktura.patientID).DataSimple
			Dim patient = CType(PatientSimple, Data.Main.IPatientSimple)
			Dim sql = "Select * from betaling where ID = " & prnFaktId
			Dim maininvoice As DataSet = DatabaseFactory.ExecuteDataSet(sql)
			' Despite the name, this holds the invoice's Dato, used as the address-history date
			' for non-copies; copies pass Nothing.
			Dim _dueDate As New Nullable(Of DateTime)
			If rptFaktura.lblCopy.Visible = False Then
				_dueDate = CType(maininvoice.Tables(0).Rows(0)("Dato"), DateTime?)
			End If
			Dim _AddressHistory As New AddressHistory(PatientSimple, _dueDate, AddressHistory.NameOrder.LastnameFirstname)

			' Patient address values are all replaced below by invoice address values, and both
			' branches that follow assign the same fields.
			rptFaktura.strAddress1 = _AddressHistory.PatientAddress1
			rptFaktura.strAddress2 = _AddressHistory.PatientAddress2
			rptFaktura.strPostalcode = _AddressHistory.PatientPostalCode
			rptFaktura.strCity = _AddressHistory.PatientCity
			rptFaktura.strName = _AddressHistory.InvoiceRecipientName
			rptFaktura.strAddress1 = ""
			rptFaktura.strAddress2 = _AddressHistory.InvoiceAdress1
			rptFaktura.strPostalcode = _AddressHistory.InvoicePostalCode
			rptFaktura.strCity = _AddressHistory.InvoiceCity

			If _AddressHistory.HasGuardian Then
				rptFaktura.strName = _AddressHistory.InvoiceRecipientName
				rptFaktura.strAddress1 = _AddressHistory.InvoiceAdress1
				rptFaktura.strAddress2 = _AddressHistory.InvoiceAdress2
			Else
				rptFaktura.strName = _AddressHistory.InvoiceRecipientName
				rptFaktura.strAddress1 = _AddressHistory.InvoiceAdress1
				rptFaktura.strAddress2 = _AddressHistory.InvoiceAdress2
			End If
			' A minor without a guardian is always addressed as "to parent of" plus the patient
			' name, with the patient's own address.
			If _AddressHistory.IsMinor AndAlso Not _AddressHistory.HasGuardian Then




				rptFaktura.strName = ProjectResources.rpt_TextToParentOf & _AddressHistory.PatientName
				rptFaktura.strAddress1 = _AddressHistory.PatientAddress1
				rptFaktura.strAddress2 = _AddressHistory.PatientAddress2
				rptFaktura.strPostalcode = _AddressHistory.PatientPostalCode
				rptFaktura.strCity = _AddressHistory.PatientCity


			End If

		End With
		' Printed with the same print type as PrintSDelfaktura.
		PrintUI.PrintReport(rptFaktura, PrintType.PrintOriginalTestRejectedIfAlreadyPrinted)
	End Sub

End Module
