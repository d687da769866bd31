' Fills and prints an invoice report for one payment row, picked by the module-level prnFaktId and
' the given patient ID. It reads the betaling row and calls IniWorker on WkrPrint. The report then
' takes sender lines, logo, OCR settings and account number from WkrPrint, and dates, addresses
' and reminder text from the row and the patient's customer record. A Journal lookup decides
' whether the invoice is a main invoice, which suppresses the OCR reference. Original mode uses
' OriginalDueDate and passes the invoice date to AddressHistory. Every exit, including the error
' path, passes through one cleanup block that closes any recordset still open.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports ADODB
Imports OPUS.Data.Main
Imports OPUS.Data
Imports OPUS.UI.General
Partial Public Module modFaktura
	
	' Print faktura

	Public Sub PrintFaktura(ByVal lngPid As Integer, Optional ByVal printOriginal As Boolean = False)
		Dim objPrint As rptFaktura
		Dim objPasRS As ADODB.Recordset = Nothing
		Dim strOCR As String = ""
		Dim StrNo As String = ""
		Dim bMainInvoice As Boolean
		Dim objRptRs As ADODB.Recordset = Nothing
		Dim StrSQL As String = ""
		
		' Any runtime error stops the print, shows the error and runs the final cleanup.
		On Error GoTo PrintFakturaErr
		
		' Created up front so the shared cleanup block can test and close it on every path.
		Dim rsNTH As New ADODB.Recordset
		Dim sqlNTH As String = ""
		' Running refund total over all fee lines; n1 to n5 each become 1 when the matching FL
		' flag is set, and antal is their sum.
		Dim sum_maksbidrag As Double
		Dim n1 As Int16
		Dim n2 As Int16
		Dim n3 As Int16
		Dim n4 As Int16
		Dim n5 As Int16
		Dim antal As Int16
		
		' Itt original or copy
		_isOriginal = printOriginal
		
		' The caller must set prnFaktId above zero first; otherwise only resource message 4008 is
		' shown and nothing is printed.
		If prnFaktId > 0 Then
			objPrint = New rptFaktura
			With objPrint
				
				' Get faktura
				objPasRS = New ADODB.Recordset
				' Static, read-only cursor on the row matching both patient and invoice ID; if no
				' row matches, the first field read raises an error that lands in the handler.
				objPasRS.Open("Select * from betaling where PID = " & lngPid & " AND ID = " & prnFaktId, AdoCon, 3, 1)
				
				.Fakturanr.Text = GetPrefixP((objPasRS)) & objPasRS.Fields("No").Value
				' The worker is initialised from this row's BID and RID before any WkrPrint value
				' is read below.
				WkrPrint.IniWorker((objPasRS.Fields("BID").Value), (objPasRS.Fields("RID").Value))
				.C1.Text = WkrPrint.PrintLine_Renamed((1))
				.C2.Text = WkrPrint.PrintLine_Renamed((2))
				.C3.Text = WkrPrint.PrintLine_Renamed((3))
				.C4.Text = WkrPrint.PrintLine_Renamed((4))
				.C5.Text = WkrPrint.PrintLine_Renamed((5))
				.C6.Text = WkrPrint.PrintLine_Renamed((6))
				.C7.Text = WkrPrint.PrintLine_Renamed((7))
				
				If Not (WkrPrint.LogoType Is Nothing) Then
					.Logo.Image = WkrPrint.LogoType
				End If
				
				' Looks for Kode 22000 journal rows whose RefTBID points at this invoice's own
				' Kode 22000 row; finding any marks this as a main invoice.
				StrSQL = "SELECT * FROM Journal WHERE RefTBID = " & "(SELECT ID From Journal Where FaktID = " & prnFaktId & " AND Kode = 22000) AND Kode = 22000"
				objRptRs = New ADODB.Recordset
				objRptRs.Open(StrSQL, AdoCon, 0, 1)
				
				If Not objRptRs.EOF Then
					bMainInvoice = True
				End If
				
				objRptRs.Close()
				
				' OCR Kode
				If WkrPrint.UseOCR Then
					' A main invoice gets no OCR reference. When the row has no stored OCR, the
					' built value is saved with SaveOCR, so later prints pass the stored value
					' into MakeNOCR.
					If Not bMainInvoice Then
						strOCR = MakeNoX(prnFaktId)
						StrNo = DataKonv.IkkeNull(objPasRS.Fields("OCR").Value)
						If VB.Len(StrNo) = 0 Then
							StrNo = MakeNOCR(StrNo, WkrPrint.OCRID, FinnFakturanr(prnFaktId) & strOCR)
							SaveOCR(prnFaktId, StrNo)
						Else
							StrNo = MakeNOCR(StrNo, WkrPrint.OCRID, FinnFakturanr(prnFaktId) & strOCR)
						End If
						.txtOCR.Visible = True
						.txtOCR.Text = StrNo
						.txtOCRHeader.Visible = True
						.txtOCRHeader.Text = StrNo
						.lblOCRHeader.Visible = True
					End If
				End If
				
				' Handed to the report after the OCR decision so the report sees the same
				' main-invoice flag.
				.bMainInvoice = bMainInvoice
				
				' CDate fails on a null Forfall or Dato, which goes to the handler. Formatting
				' Dato as Short Date and parsing it again drops any time of day.
				Dim dInvoiceDueDate As Date = CDate(objPasRS.Fields("Forfall").Value)
				Dim dInvoiceDate As Date = CDate(VB6.Format(objPasRS.Fields("Dato").Value, "Short Date"))
				' An original takes its due date from OriginalDueDate instead of Forfall, so that
				' column must hold a date whenever an original is printed.
				If (_isOriginal) Then
					dInvoiceDueDate = CDate(objPasRS.Fields("OriginalDueDate").Value)
				End If
				.FakturaDato.Text = dInvoiceDate.ToShortDateString
				.Forfallsdato.Text = dInvoiceDueDate.ToShortDateString
				.GForfallsdato.Text = dInvoiceDueDate.ToShortDateString

				If .FakturaDato.Text = "" Then
					.FakturaDato.Text = dInvoiceDate.ToShortDateString
				End If

				.gFakturaDato.Text = dInvoiceDate.ToShortDateString
				.gForfall.Text = dInvoiceDueDate.ToShortDateString
				' ActorID 0 means no customer; then only the number, sender lines, OCR and dates
				' are filled, and the row is closed in the cleanup block.
				Dim patientCustomer As OPUS.Data.Main.ICustomerSimple = PasVelgSimple(CInt(objPasRS.Fields("PID").Value)).DataSimple
				Dim patient As OPUS.Data.Main.IPatientSimple
				' check if there is a customer
				If (patientCustomer.ActorID <> 0) Then
					.Pasientnr.Text = patientCustomer.CustomerNumber()
					.gPasientnr.Text = patientCustomer.CustomerNumber()
					Dim d As Date = CDate(objPasRS.Fields("Dato").Value)

					patient = patientCustomer
					' Stays Nothing for a copy; for an original the invoice date is passed to
					' AddressHistory.
					Dim postdates As System.Nullable(Of Date) = Nothing
					If (printOriginal) Then
						postdates = objPasRS.Fields("Dato").Value
					End If
					Dim nameListType As AddressHistory.NameOrder = AddressHistory.NameOrder.FirstnameLastname
					Dim pasienKundeAdresse As New AddressHistory(patientCustomer, postdates, nameListType)
					.PAdr1.Text = pasienKundeAdresse.PatientAddress1
					.PAdr2.Text = pasienKundeAdresse.PatientAddress2
					.PPost.Text = pasienKundeAdresse.PatientPostalCode
					.PSted.Text = pasienKundeAdresse.PatientCity
					.PNavn.Text = pasienKundeAdresse.PatientName

					.GNavn.Text = pasienKundeAdresse.InvoiceRecipientName
					.GAdr1.Text = pasienKundeAdresse.InvoiceAdress1
					.GAdr2.Text = pasienKundeAdresse.InvoiceAdress2
					.GPost.Text = pasienKundeAdresse.InvoicePostalCode
					.GSted.Text = pasienKundeAdresse.InvoiceCity

					' For a non-minor, a blank patient name falls back to the customer's
					' DisplayedName.
					If (pasienKundeAdresse.IsMinor) Then
						'if minor, the guardian is invoice recipient. This has been handle by AddressHistory both for name and address
					Else
						.PNavn.Text = pasienKundeAdresse.PatientName()
						If String.IsNullOrWhiteSpace(.PNavn.Text) Then
							.PNavn.Text = patientCustomer.DisplayedName
						End If
					End If
					.txtGuardian.Visible = False
					.txtGuardian.Text = ""
					
					' Check if NTH is to be used. if true -> display NTH text below Nr
					rsNTH.ActiveConnection = Nothing
					
					' Each Journal line of this invoice with Hon above 0 adds the smaller of
					' Hon/100 times the percentage and the cap. The percentage and cap come from
					' the JrPreDef pair chosen by how many FL flags are set, with 4 or 5 flags
					' using pair 4. Example: Hon 1000, two flags, NTH_pro2 40 and NTH_maks2 300
					' gives 400, capped to 300. A line adds nothing with no flags or with a null
					' percentage or cap.
					If UpgradeSupport.objPasRS.NTH Then
						sqlNTH = "SELECT Journal.FaktID, Journal.Hon, Journal.FL1, Journal.FL2, Journal.FL3, Journal.FL4, Journal.FL5, JrPreDef.NTH_pro1, JrPreDef.NTH_pro2, JrPreDef.NTH_pro3, JrPreDef.NTH_pro4, JrPreDef.NTH_maks1, JrPreDef.NTH_maks2, JrPreDef.NTH_maks3, JrPreDef.NTH_maks4 " & "FROM Journal INNER JOIN JrPreDef ON Journal.TakstID = JrPreDef.ID " & "WHERE Journal.PID = " & lngPid & " AND Journal.FaktID=" & Val(CStr(prnFaktId)) & " " & "AND Journal.Hon > 0"
						rsNTH.Open((sqlNTH), (AdoCon), 0, 1)
						If Not rsNTH.EOF Then
							sum_maksbidrag = 0
							Do While Not rsNTH.EOF
								n1 = 0
								n2 = 0
								n3 = 0
								n4 = 0
								n5 = 0
								antal = 0
								
								If rsNTH.Fields("FL1").Value = True Then
									n1 = 1
								End If
								If rsNTH.Fields("FL2").Value = True Then
									n2 = 1
								End If
								If rsNTH.Fields("FL3").Value = True Then
									n3 = 1
								End If
								If rsNTH.Fields("FL4").Value = True Then
									n4 = 1
								End If
								If rsNTH.Fields("FL5").Value = True Then
									n5 = 1
								End If
								antal = n1 + n2 + n3 + n4 + n5
								
								Select Case antal
									Case 1
										If Not IsDBNull(rsNTH.Fields("NTH_pro1").Value) And Not IsDBNull(rsNTH.Fields("NTH_maks1").Value) Then
											If ((rsNTH.Fields("Hon").Value / 100) * rsNTH.Fields("NTH_pro1").Value) > rsNTH.Fields("NTH_maks1").Value Then
												sum_maksbidrag = sum_maksbidrag + rsNTH.Fields("NTH_maks1").Value
											Else
												sum_maksbidrag = sum_maksbidrag + ((rsNTH.Fields("Hon").Value / 100) * (rsNTH.Fields("NTH_pro1").Value))
											End If
										End If
									Case 2
										If Not IsDBNull(rsNTH.Fields("NTH_pro2").Value) And Not IsDBNull(rsNTH.Fields("NTH_maks2").Value) Then
											If ((rsNTH.Fields("Hon").Value / 100) * rsNTH.Fields("NTH_pro2").Value) > rsNTH.Fields("NTH_maks2").Value Then
												sum_maksbidrag = sum_maksbidrag + rsNTH.Fields("NTH_maks2").Value
											Else
												sum_maksbidrag = sum_maksbidrag + ((rsNTH.Fields("Hon").Value / 100) * (rsNTH.Fields("NTH_pro2").Value))
											End If
										End If
									Case 3
										If Not IsDBNull(rsNTH.Fields("NTH_pro3").Value) And Not IsDBNull(rsNTH.Fields("NTH_maks3").Value) Then
											If ((rsNTH.Fields("Hon").Value / 100) * rsNTH.Fields("NTH_pro3").Value) > rsNTH.Fields("NTH_maks3").Value Then
												sum_maksbidrag = sum_maksbidrag + rsNTH.Fields("NTH_maks3").Value
											Else
												sum_maksbidrag = sum_maksbidrag + ((rsNTH.Fields("Hon").Value / 100) * (rsNTH.Fields("NTH_pro3").Value))
											End If
										End If
									Case Is >= 4
										If Not IsDBNull(rsNTH.Fields("NTH_pro4").Value) And Not IsDBNull(rsNTH.Fields("NTH_maks4").Value) Then
											If ((rsNTH.Fields("Hon").Value / 100) * rsNTH.Fields("NTH_pro4").Value) > rsNTH.Fields("NTH_maks4").Value Then
												sum_maksbidrag = sum_maksbidrag + rsNTH.Fields("NTH_maks4").Value
											Else
												sum_maksbidrag = sum_maksbidrag + ((rsNTH.Fields("Hon").Value / 100) * (rsNTH.Fields("NTH_pro4").Value))
											End If
										End If
								End Select
								
								
								rsNTH.MoveNext()
							Loop 
						End If
						' The refund sentence appears only for a positive total, formatted with
						' thousands separators and two decimals.
						If sum_maksbidrag > 0 Then
							.NTH.Text = "Ved innsendelse av denne faktura til Norsk Helseforsikring, vil det bli refundert Kr  " & VB6.Format(sum_maksbidrag, "#,##0.00") & "."
						End If
						
						If rsNTH.State <> 0 Then
							rsNTH.Close()
						End If
						rsNTH = Nothing
					End If
					' End NTH
					
					' Print Original
					If _isOriginal = True Then
						.Tekst.Text = FinnTekst(0)
					Else
						.Tekst.Text = FinnTekst(0)
						.Tekst.Text = FinnTekst((CShort(objPasRS.Fields("PurreStatus").Value)))
					End If
					' Dashes, dots and spaces are stripped, then the digits are regrouped; for
					' example 1234.56.78901 becomes 1234 56 78901. The result goes to gKonto when
					' OCR is used, otherwise to gKonto2, and always to txtAccountNr.
					Dim accountnr As String = Replace(WkrPrint.KtoNr, "-", "")
					accountnr = Replace(accountnr, ".", "")
					accountnr = Replace(accountnr, " ", "")
					accountnr = VB6.Format(accountnr, "0000 00 00000")
					If WkrPrint.UseOCR = True Then
						.gKonto.Text = accountnr
					Else
						.gKonto2.Text = accountnr
					End If
					
					.lblAccountNr.Visible = True
					.txtAccountNr.Visible = True
					.txtAccountNr.Text = accountnr
					.gPasientnr.Text = patientCustomer.CustomerNumber()
					' The invoice recordset is closed here on the customer path. Every field must
					' be read before this point.
					objPasRS.Close()
					objPasRS = Nothing
					
					' In this mode the labels speak of a customer number, several detail columns
					' are hidden, and Label6 and Dbesk are moved left and widened to fill the
					' freed space.
					If objNet.Utg1 = OcxPrg.aa_tElse Then
						.lblPasientnr.Text = "Kundenummer:"
						.Label12.Text = "Kundenummer:"
						.Label2.Visible = False
						.Label3.Visible = False
						.Label4.Visible = False
						.Label14.Visible = False
						.Label5.Visible = False
						.DTann.Visible = False
						.DFlate.Visible = False
						.DTakst.Visible = False
						.DT.Visible = False
						.DMin.Visible = False
						' Dette skal gjöres av rapporten, men settes her for å slippe å dele rapport
						.Label6.Left = 0.7291667 'Name, Nytt feltView
						.Label6.Width = 5.6597223 'Name, Nytt feltView
						.Dbesk.Left = 0.7291667 'Name, Besk
						.Dbesk.Width = 5.6597223 'Name, Besk
					End If
				End If
				
				' prnFaktId is reset only after PrintReport returns; an error leaves it set.
				PrintUI.PrintReport(objPrint)
				prnFaktId = 0
			End With
			objPrint = Nothing
		Else
			UserMessage.ShowInformation(LoadResString(4008))
		End If

' Each recordset that is still referenced and open (State not 0) is closed here; those already
' closed and cleared on the normal path are skipped.
PrintFakturaExit:
		If Not objRptRs Is Nothing Then
			If objRptRs.State <> 0 Then
				objRptRs.Close()
			End If
			objRptRs = Nothing
		End If

		If Not rsNTH Is Nothing Then
			If rsNTH.State <> 0 Then
				rsNTH.Close()
			End If
			rsNTH = Nothing
		End If

		If Not objPasRS Is Nothing Then
			If objPasRS.State <> 0 Then
				objPasRS.Close()
			End If
			objPasRS = Nothing
		End If
		Exit Sub

' The error text is shown, then execution resumes at the cleanup block, so any open recordset is
' still closed.
PrintFakturaErr:
		UserMessage.ShowInformation(Err.Description)
		Resume PrintFakturaExit
	End Sub
End Module
