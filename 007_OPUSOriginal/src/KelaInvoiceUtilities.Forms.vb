' Left out: members moved unchanged out of KelaInvoiceUtilities.vb; they wait for the forms/reports Journal (issues 14, 15); members of left-out code IsXrayLabb, ValidateFinnishSSN; what stands nowhere: Hygienist.
Imports ADODB
Imports OPUS.Data.Main

Partial Class KelaInvoiceUtilities
	Private Shared Function HasValidSSN(patientPid As Integer) As Boolean
		Dim patient As Customer = PasVelgNormal(patientPid).Data
		Return ValidateFinnishSSN(patient.DisplayedPersonalNo) = 0
	End Function

	Private Shared Function HasXRayLabTreatmentNotConnectedToSv3(journalData As Recordset) As Boolean
		journalData.MoveFirst()
		If journalData.EOF Then Return False
		While Not journalData.EOF
			Dim takstIDText As String = journalData.Fields("TakstIDText").Value.ToString
			If IsXrayLabb(takstIDText) AndAlso
			   CInt(journalData.Fields("Fordeling").Value) > 1 AndAlso
			   CType(journalData.Fields("Sv3TreatmentId").Value, Object).Equals(DBNull.Value) Then
				' Rewinds before returning so the caller reads fields from the first row.
				journalData.MoveFirst()
				Return True
			End If
			journalData.MoveNext()
		End While
		Return False
	End Function

	Public Shared Function KelaInvoiceTypeForRow(kelaJournalRowId As Integer, kelaPid As Integer) As KelaInvoiceType
		Dim journalData As Recordset = GetPatientJournalData(kelaJournalRowId, kelaPid)
		' No rows share this row's TVRID once the kelaPid rows are excluded, so the row counts
		' as incorrect.
		If journalData.EOF Then Return KelaInvoiceType.Incorrect
		Dim patientPid As Integer = CInt(journalData.Fields("PID").Value)

		' First matching check wins, so the order sets the result: MineSweeper outranks
		' Incorrect, which outranks Hygienist and SendByMail.
		If HasMineSweeperRows(journalData) Then Return KelaInvoiceType.MineSweeper
		If Not HasValidSSN(patientPid) Then Return KelaInvoiceType.Incorrect
		If HasExaminationLackingInterval(journalData) Then Return KelaInvoiceType.Incorrect
		If HasTreatmentsOlderThan(journalData, 6) Then Return KelaInvoiceType.Incorrect
		If HasDentalHygienistTreatmentRow(journalData) Then Return KelaInvoiceType.Hygienist
		If HasNegativeAmount(journalData) Then Return KelaInvoiceType.SendByMail
		' Every fetched row shares one TVRID, so reading it from the current record gives the
		' same value on any row.
		If HasXRayLabTreatmentNotConnectedToSv3(journalData) AndAlso HasXRayLabNo(CInt(journalData.Fields("TVRID").Value)) Then Return KelaInvoiceType.SendByMail
		If Not ExaminationProviderHasValidSfNumber(journalData) Then Return KelaInvoiceType.SendByMail
		Return KelaInvoiceType.EKela
	End Function

	Public Shared Function IsValidForEKelaFee(kelaJournalRowId As Integer, kelaPid As Integer) As Boolean
		Return (KelaInvoiceTypeForRow(kelaJournalRowId, kelaPid) = KelaInvoiceType.EKela)
	End Function

	Public Shared Function CanKelaInvoiceBeSentElectronically(kelaInvoiceId As Integer, kelaPid As Integer) As Boolean

		Dim invoiceRowsSql = String.Format("SELECT ID
FROM Journal
WHERE FaktID = {0}
  AND TVRID IS NOT NULL;", kelaInvoiceId)
		Dim invoiceRows As Recordset = AdoCon.Execute(invoiceRowsSql)

		' Stops at the first row that is not EKela; an invoice with no rows returns True.
		While Not invoiceRows.EOF()
			If Not IsValidForEKelaFee(CInt(invoiceRows.Fields("ID").Value), kelaPid) Then
				Return False
			End If
			invoiceRows.MoveNext()
		End While

		Return True
	End Function
End Class
