' Decides how a Kela invoice can be sent by loading every journal row that shares the TVRID of one
' invoice row, leaving out rows whose PID is the given Kela PID. The rows are then run through
' checks in a fixed order, and the first check that matches sets the result. All checks share one
' Recordset. The filter-based checks clear their filter afterwards, and the loop-based checks
' rewind or run last. The invoice-level check repeats this for each row and allows electronic
' sending only when every row comes out as EKela.
Imports ADODB
Imports OPUS.Data.Main

Partial Friend Class KelaInvoiceUtilities

	Public Enum KelaInvoiceType
		EKela
		SendByMail
		Hygienist
		MineSweeper
		Incorrect
	End Enum




	''' <summary>
	''' Rows with a null provider are skipped. A provider fails if it has fewer than six characters
	''' or its first six do not parse as an integer. For example, "123456X" passes and "12A456X"
	''' fails.
	''' </summary>
	Private Shared Function ExaminationProviderHasValidSfNumber(journalData As Recordset) As Boolean
		journalData.MoveFirst()
		While Not journalData.EOF()
			If Not IsDBNull(journalData.Fields("ExaminationProvider").Value) Then
				Dim provider As String = CType(journalData.Fields("ExaminationProvider").Value, String)
				If provider.Length < 6 Then
					Return False
				End If
				Dim middlePart As String = provider.Substring(0, 6)
				Dim sfNo As Integer = 0
				If Not Integer.TryParse(middlePart, sfNo) Then
					Return False
				End If
			End If
			journalData.MoveNext()
		End While
		Return True
	End Function

	Private Shared Function HasExaminationLackingInterval(journalData As Recordset) As Boolean
		' Counts SAA01 and SAA02 rows with ForDeling 2 and no interval. SAA03 rows count only when
		' their BehDato is also on or after the cutoff in the filter.
		journalData.Filter = " (ExaminationInterval = NULL AND TakstIdText = 'SAA01' AND ForDeling = 2) OR (ExaminationInterval = NULL AND TakstIdText = 'SAA02' AND ForDeling = 2) " _
						 & " OR (ExaminationInterval = NULL AND TakstIdText = 'SAA03' AND ForDeling = 2 AND BehDato >= '2017-01-01') "
		Dim recordCount As Integer = journalData.RecordCount
		' A Filter of 0 removes the filter, so later checks see every row again.
		journalData.Filter = 0
		Return (recordCount > 0)
	End Function

	Private Shared Function HasXRayLabNo(tvrId As Integer) As Boolean
		Dim labNoSql = "SELECT PatTreatmentType
FROM rptFiKela
WHERE rptFiKelaID =" & tvrId

		' Reads the rptFiKela row keyed by the TVRID. The result is True when PatTreatmentType is
		' 0, and the Finally closes the recordset even if the conversion throws.
		Dim labRes As Recordset = AdoCon.Execute(labNoSql)

		Try
			Return (CInt(labRes.Fields("PatTreatmentType").Value) = 0)
		Finally
			labRes.Close()
		End Try
	End Function


	Private Shared Function HasNegativeAmount(journalData As Recordset) As Boolean
		journalData.Filter = "Hon < 0"
		Dim recordCount As Integer = journalData.RecordCount
		journalData.Filter = 0
		Return (recordCount > 0)
	End Function

	Private Shared Function HasMineSweeperRows(journalData As Recordset) As Boolean
		' Matches when either the row's own distribution or the patient's class is 3.
		journalData.Filter = "Fordeling = 3 OR PatientFordeling = 3"
		Dim recordCount As Integer = journalData.RecordCount
		journalData.Filter = 0
		Return (recordCount > 0)
	End Function

	Private Shared Function HasDentalHygienistTreatmentRow(journalData As Recordset) As Boolean
		journalData.MoveFirst()
		While Not journalData.EOF()
			If CBool(journalData.Fields("DentalHygienistTreatment").Value) Then
				' Rewinds before returning True. On False the cursor is left at EOF.
				journalData.MoveFirst()
				Return True
			End If
			journalData.MoveNext()
		End While
		Return False
	End Function

	Private Shared Function HasTreatmentsOlderThan(journalData As Recordset, maxAgeInMonths As Integer) As Boolean
		' With 6, a treatment dated seven months ago matches. Rows with no BehDato are judged by
		' Dato instead.
		Dim dateLimit As Date = Date.Now.Date.AddMonths(-1 * maxAgeInMonths)
		journalData.Filter = "(BehDato < '" & dateLimit.ToString("yyyy-MM-dd") & "') OR (BehDato = NULL AND Dato < '" & dateLimit.ToString("yyyy-MM-dd") & "')"
		Dim recordCount As Integer = journalData.RecordCount
		journalData.Filter = 0
		Return (recordCount > 0)
	End Function



	''' <summary>
	''' DentalHygienistTreatment is 1 when the employee type is 3. Rows without a fee code are
	''' excluded. The caller must close the returned recordset.
	''' </summary>
	Private Shared Function GetPatientJournalData(rowId As Integer, kelaPid As Integer) As Recordset
		Dim sql As String = String.Format("SELECT ID , 
       Dato , 
       BehDato , 
       TakstIdText , 
       ForDeling , 
       P.PatientClass AS PatientFordeling , 
       Debitering , 
       Hon, 
       TVRid, 
       CASE 
       WHEN EmployeeType = 3 THEN 1 
           ELSE 0
       END AS DentalHygienistTreatment, 
       PID,
       ExaminationInterval, 
       Sv3TreatmentId, 
       Sv3Ttmt.ExaminationProvider 
FROM Journal LEFT JOIN Employee ON Employee.EmployeeLicenseID = Journal.BID
             LEFT JOIN FiSv3Treatment Sv3Ttmt ON Sv3Ttmt.FiSv3TreatmentID = Sv3TreatmentId 
             LEFT JOIN Patient P ON P.ActorID = Journal.PID 
WHERE TvrId = ( 
                SELECT TVRID
                FROM journal
                WHERE ID = {0} )
  AND PID <> {1}
  AND TakstIDText IS NOT NULL;", rowId, kelaPid)

		Return AdoCon.Execute(sql)
	End Function

	Private Shared Function HasValidSSN(patientPid As Integer) As Boolean
		Dim patient As Customer = PasVelgNormal(patientPid).Data
		' A return value of 0 from ValidateFinnishSSN is taken as a valid personal number.
		Return ValidateFinnishSSN(patient.DisplayedPersonalNo) = 0
	End Function

	Private Shared Function HasXRayLabTreatmentNotConnectedToSv3(journalData As Recordset) As Boolean
		journalData.MoveFirst()
		If journalData.EOF Then Return False
		While Not journalData.EOF
			Dim takstIDText As String = journalData.Fields("TakstIDText").Value.ToString
			' Matches a lab or X-ray fee code with Fordeling above 1 and no Sv3 treatment link.
			If IsXrayLabb(takstIDText) AndAlso
			   CInt(journalData.Fields("Fordeling").Value) > 1 AndAlso
			   CType(journalData.Fields("Sv3TreatmentId").Value, Object).Equals(DBNull.Value) Then
				' Rewinding lets the caller read TVRID from the first row.
				journalData.MoveFirst()
				Return True
			End If
			journalData.MoveNext()
		End While
		Return False
	End Function

	Public Shared Function KelaInvoiceTypeForRow(kelaJournalRowId As Integer, kelaPid As Integer) As KelaInvoiceType
		Dim journalData As Recordset = GetPatientJournalData(kelaJournalRowId, kelaPid)
		Try
		' With no rows left after excluding the Kela PID, nothing can be classified, so the result
		' is Incorrect.
		If journalData.EOF Then Return KelaInvoiceType.Incorrect
		Dim patientPid As Integer = CInt(journalData.Fields("PID").Value)

		' The order sets priority: MineSweeper beats everything, the Incorrect checks come before
		' Hygienist, and the SendByMail checks come last.
		If HasMineSweeperRows(journalData) Then Return KelaInvoiceType.MineSweeper
		If Not HasValidSSN(patientPid) Then Return KelaInvoiceType.Incorrect
		If HasExaminationLackingInterval(journalData) Then Return KelaInvoiceType.Incorrect
		If HasTreatmentsOlderThan(journalData, 6) Then Return KelaInvoiceType.Incorrect
		If HasDentalHygienistTreatmentRow(journalData) Then Return KelaInvoiceType.Hygienist
		If HasNegativeAmount(journalData) Then Return KelaInvoiceType.SendByMail
		' The rptFiKela lookup runs only when an unlinked lab row exists.
		If HasXRayLabTreatmentNotConnectedToSv3(journalData) AndAlso HasXRayLabNo(CInt(journalData.Fields("TVRID").Value)) Then Return KelaInvoiceType.SendByMail
		If Not ExaminationProviderHasValidSfNumber(journalData) Then Return KelaInvoiceType.SendByMail
		Return KelaInvoiceType.EKela
		Finally
			' Runs on every return path, so the shared recordset is always closed.
			journalData.Close()
		End Try
	End Function

	Public Shared Function IsValidForEKelaFee(kelaJournalRowId As Integer, kelaPid As Integer) As Boolean
		Return (KelaInvoiceTypeForRow(kelaJournalRowId, kelaPid) = KelaInvoiceType.EKela)
	End Function

	''' <summary>
	''' Returns True for an invoice with no TVRID rows. Each row reloads its own journal data
	''' through the full classification.
	''' </summary>
	Public Shared Function CanKelaInvoiceBeSentElectronically(kelaInvoiceId As Integer, kelaPid As Integer) As Boolean

		Dim invoiceRowsSql = String.Format("SELECT ID
FROM Journal
WHERE FaktID = {0}
  AND TVRID IS NOT NULL;", kelaInvoiceId)
		Dim invoiceRows As Recordset = AdoCon.Execute(invoiceRowsSql)

		While Not invoiceRows.EOF()
			If Not IsValidForEKelaFee(CInt(invoiceRows.Fields("ID").Value), kelaPid) Then
				Return False
			End If
			invoiceRows.MoveNext()
		End While

		Return True
	End Function
End Class
