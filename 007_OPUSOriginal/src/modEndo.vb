' Builds and prints an endodontic or trauma epicrisis report (rptEndo) from database rows.
' PrintEndo loads the rptEndo row by ID and picks the worker for the header lines. That worker
' comes from a matching journal entry (code 22801), or from the row's own BID and pubCID when
' there is none. It then fills patient, specialist, tooth and date fields, prints the report and
' writes an audit record. FinnSpesialist, called from PrintEndo, fills the S1–S4 recipient labels
' on the same report object and returns a one-line specialist name. Both use On Error Resume Next,
' so a failing query or field read falls through to the next statement.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Module modEndo


	''' <summary>
	''' Looks up the Customer row for the actor ID. With a company name, S1 holds the company, S2
	''' the person, S3 the joined addresses and S4 postal code and city. Otherwise S1 holds the
	''' person and the address lines move up one label. Returns "" when no row matches.
	''' </summary>
	Private Function FinnSpesialist(ByRef ID As Integer, ByRef rpt As rptEndo) As String
		On Error Resume Next
		Dim rs1 As ADODB.Recordset
		Dim S As String

		S = "SELECT CompanyName, Title, FirstName, LastName, Address1, Address2, PostalCode, City FROM Customer WHERE ActorID = " & CStr(ID)
		rs1 = AdoCon.Execute(S)

		If rs1.EOF = False Then
			Dim company As String = DataKonv.IkkeNull(rs1.Fields("CompanyName").Value)
			If Not String.IsNullOrWhiteSpace(company) Then
				FinnSpesialist = company & ", " & DataKonv.IkkeNull(rs1.Fields("Title").Value) & " " & DataKonv.IkkeNull(rs1.Fields("FirstName").Value) & " " & DataKonv.IkkeNull(rs1.Fields("LastName").Value)
				rpt.S1.Text = company
				rpt.S2.Text = DataKonv.IkkeNull(rs1.Fields("Title").Value) & " " & DataKonv.IkkeNull(rs1.Fields("FirstName").Value) & " " & DataKonv.IkkeNull(rs1.Fields("LastName").Value)
				Dim adr As String = ""
				If IsDBNull(rs1.Fields("Address1").Value) = False Then
					adr = rs1.Fields("Address1").Value
				End If
				' Address2 is appended only when non-empty: with Address1 "Main St 1" and Address2
				' "Floor 2", S3 reads "Main St 1, Floor 2"; with Address1 null it reads just
				' "Floor 2".
				If IsDBNull(rs1.Fields("Address2").Value) = False AndAlso CStr(rs1.Fields("Address2").Value) <> "" Then
					adr = If(adr = "", "", adr & ", ") & rs1.Fields("Address2").Value
				End If
				rpt.S3.Text = adr
				If IsDBNull(rs1.Fields("PostalCode").Value) = False Then
					rpt.S4.Text = rs1.Fields("PostalCode").Value & " " & rs1.Fields("City").Value
				End If
			Else
				FinnSpesialist = DataKonv.IkkeNull(rs1.Fields("Title").Value) & " " & DataKonv.IkkeNull(rs1.Fields("FirstName").Value) & " " & DataKonv.IkkeNull(rs1.Fields("LastName").Value)

				rpt.S1.Text = DataKonv.IkkeNull(rs1.Fields("Title").Value) & " " & DataKonv.IkkeNull(rs1.Fields("FirstName").Value) & " " & DataKonv.IkkeNull(rs1.Fields("LastName").Value)
				If IsDBNull(rs1.Fields("Address1").Value) = False Then
					rpt.S2.Text = rs1.Fields("Address1").Value
				End If
				If IsDBNull(rs1.Fields("Address2").Value) = False Then
					rpt.S3.Text = rs1.Fields("Address2").Value
				Else
					' Without Address2, S4 is moved up to S3's position so the postal line closes
					' the gap.
					rpt.S4.Top = rpt.S3.Top
				End If
				If IsDBNull(rs1.Fields("PostalCode").Value) = False Then
					rpt.S4.Text = rs1.Fields("PostalCode").Value & " " & rs1.Fields("City").Value
				End If
			End If
		Else
			FinnSpesialist = ""
		End If
		rs1.Close()
		rs1 = Nothing
	End Function

	''' <summary>
	''' ID selects the rptEndo row and sID the specialist actor passed to FinnSpesialist. Traume
	''' switches between clinical text and tooth name, report title and audit event. Returns the
	''' specialist name, or "" when the row is missing.
	''' </summary>
	Public Function PrintEndo(ByRef ID As Integer, ByRef sID As Integer, ByRef Traume As Boolean) As String
		On Error Resume Next
		Dim rpt1 As rptEndo

		Dim rs1 As ADODB.Recordset = New ADODB.Recordset
		Dim rs2 As ADODB.Recordset
		Dim rs3 As ADODB.Recordset

		Dim s1 As String
		Dim s2 As String
		Dim S As String = "Select * From rptEndo Where ID=" & CType(ID, String)
		PrintEndo = ""

		' Client-side cursor (3) opened static and read-only, then disconnected from AdoCon; it
		' stays readable as rpt1.rs while the other queries run on the connection.
		rs1.CursorLocation = 3
		rs1.Open(S, AdoCon, 3, 1)

		rs1.ActiveConnection = Nothing

		If rs1.EOF = False Then

			' The journal entry with code 22801 for this patient, linked to the report through
			' RefTBID; its BID and RID choose the worker and its Dato replaces the print date.
			s2 = "SELECT Dato, BID, RID FROM Journal WHERE Kode = 22801"
			s2 = s2 & " AND PID = " & CType(rs1.Fields("PID").Value, String)
			s2 = s2 & " AND RefTBID = " & CType(ID, String)

			rs2 = New ADODB.Recordset
			rs2.Open(s2, AdoCon, 0, 1)

			If rs2.EOF = False Then
				WkrPrint.IniWorker(DataKonv.IkkeNullTall(rs2.Fields("BID").Value), DataKonv.IkkeNullTall(rs2.Fields("RID").Value))
			Else
				' No linked journal entry: the report row's BID and the current pubCID are used
				' instead.
				WkrPrint.IniWorker(CType(rs1.Fields("BID").Value, Integer), pubCID)
			End If

			rs3 = New ADODB.Recordset
			s1 = "Select * From Pasient Where ID=" & CType(rs1.Fields("PID").Value, String)
			rs3.Open(s1, AdoCon, 0, 1)

			rpt1 = New rptEndo()
			rpt1.rs = rs1
			With rpt1
				PrintEndo = FinnSpesialist(sID, rpt1)
				.C1.Text = WkrPrint.PrintLine_Renamed(1)
				.C2.Text = WkrPrint.PrintLine_Renamed(2)
				.C3.Text = WkrPrint.PrintLine_Renamed(3)
				.C4.Text = WkrPrint.PrintLine_Renamed(4)
				.C5.Text = WkrPrint.PrintLine_Renamed(5)
				.C6.Text = WkrPrint.PrintLine_Renamed(6)
				.Logo.Image = WkrPrint.LogoType
				.wrkNavn.Text = WkrPrint.WkrFullName
				If WkrPrint.Employee.Profession.Length > 0 Then
					.wrkTitle.Text = WkrPrint.Employee.Profession
				End If
				' Defaults to today, replaced by the journal date only when that row exists and
				' holds a valid date.
				rpt1.Dato.Text = VB6.Format(Now, "Short Date")
				If rs2.EOF = False Then
					If IsDate(DataKonv.IkkeNullDato(rs2.Fields("Dato").Value)) = True Then
						rpt1.Dato.Text = Format(rs2.Fields("Dato").Value, "Short Date")
					End If
				End If
				rs2.Close()
				If rs3.EOF = False Then
					rpt1.Pasientnr.Text = CType(rs3.Fields("Code1").Value, String)

					Dim address As New List(Of String)

					address.Add(rs3.Fields("Fornavn").Value & " " & rs3.Fields("Navn").Value)
					address.Add(rs3.Fields("Adr1").Value.ToString())
					If rs3.Fields("Adr2").Value.ToString() <> "" Then
						address.Add(rs3.Fields("Adr2").Value.ToString())
					End If
					address.Add(rs3.Fields("PostNr").Value.ToString() & " " & POST.FinnPoststed(rs3.Fields("PostNr").Value))

					rpt1.lblCustomer.Text = String.Join(vbNewLine, address)

					If IsDBNull(rs3.Fields("TlfArbeid").Value) = False Then
						rpt1.Telefon.Text = CType(rs3.Fields("TlfArbeid").Value, String)
					Else
						rpt1.Telefon.Text = ""
					End If
					If IsDBNull(rs3.Fields("Kommune").Value) = False Then
						rpt1.Kommune.Text = POST.KommNavnAvKommnr(rs3.Fields("Kommune").Value)
					Else
						' Municipality name comes from the Kommune number when present, otherwise
						' from the postal code.
						rpt1.Kommune.Text = Norsk.FinnKommune(rs3.Fields("PostNr").Value.ToString)
					End If
					If IsDBNull(rs3.Fields("FDato").Value) = False Then
						' For OpusLang 1 or 4 the birth date and PersNr are combined into a
						' personal number; other values show the raw date.
						Select Case OpusLang
							Case 1, 4
								rpt1.FDato.Text = PASIENT.CreatePersonalNumber(CType(rs3.Fields("FDato").Value, Date), rs3.Fields("PersNr").Value, True, True)
							Case Else
								rpt1.FDato.Text = CType(rs3.Fields("FDato").Value, String)
						End Select
					End If
				End If
				rs3.Close()
				If Traume = True Then
					rpt1.tTann.Text = CType(rs1.Fields("Klinisk").Value, String)
				Else
					rpt1.tTann.Text = JOURNAL1.GetToothName(CShort(DataKonv.IkkeNullTall(rs1.Fields("Tann").Value)))
				End If
				rpt1.tDato.Text = rs1.Fields("FraDato").Value & " - " & rs1.Fields("TilDato").Value
				rpt1.Traume = Traume
				If Traume Then
					PrintUI.PrintReport(rpt1, LoadResString(3826), PrintType.Report)
				Else
					PrintUI.PrintReport(rpt1, LoadResString(3811), PrintType.Report)
				End If
			End With
			rpt1 = Nothing
			If Traume Then
				' The audit record uses the global GLBPID, not the PID read from the report row.
				MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintEpicrisisTrauma, clsAudit.AuditSeverity.Low, "Print Trauma Epicrisis PatientID " & GLBPID, False)
			Else
				MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintEpicrisisEndo, clsAudit.AuditSeverity.Low, "Print Endo Epicrisis PatientID " & GLBPID, False)
			End If
			' rs1 is closed only after printing, since the report reads from it as rpt1.rs.
			rs1.Close()
		End If
		rs2 = Nothing
		rs3 = Nothing
		rs1 = Nothing
	End Function
End Module
