' Decides whether the claims tied to one invoice must be held back under EEA coverage rules, and
' fills eeaClaimContents along the way. IsBlockedForEea reads claim rows (TKassen) joined to their
' patients through the invoice's journal lines and classifies each patient's EEA ID status. For
' patients under coverage it picks an open EEA document and stores its content keyed by claim ID.
' While the coverage lock is active today, block reasons are collected; any reason shows one error
' for all affected patients and returns True. Con must be open before the call.
Imports ADODB
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.Global
Imports OPUS.General
Imports OPUS.UI.General

Namespace OPUS.Helfo
Partial Public Class cls_HELFO
	Const file_behandlerkrav As String = "Behandlerkrav-2007-09-20-eksempel-fysio.xml"
	Const file_behandlerkravoutput As String = "BehandlerKrav__msghead_create_output.xml"

	Private pubCID As Long
	Private pubWID As Long
	Private Con As ADODB.Connection
	Private KravType As String
	Private BID As Long
	Private PID As Long
	Private RID As Long
	Private RefGuid As String
	Private rsFakt As ADODB.Recordset
	Private rsTVRID As ADODB.Recordset
	Private xmlMsgHeadHandlerSigned As System.Xml.XmlDocument
	Private SumKrav As Double
	Private FraDato As Date
	Private TilDato As Date
	Private _opusSettings As OpusSetting
	Private _galbemexSettings As GroupSetting

	''' <summary>
	''' Returns True only when at least one claim has a block reason; eeaClaimContents is refilled
	''' even when the result is False. issql is appended directly after the outer Journal condition,
	''' so it must be empty or begin with a connective such as AND.
	''' </summary>
	Private Function IsBlockedForEea(ByVal faktID As Integer, issql As String) As Boolean
		eeaClaimContents.Clear()

		' Journal lines booked on the unknown actor are excluded throughout, so only patient-bound
		' lines decide which claims are checked.
		Dim NoPatientPID As Integer = FinnTVRPID(OPUS.BusinessLogic.Constants.UnknownActorId)
		' A claim qualifies when it shares a journal code with a line of this invoice, has no
		' credit (KredittGuid null), is not NoRef, and has a line with code 32000, 32001 or 22400.
		' BehDato is the earliest treatment date; Dato is the date of the lowest-ID coded line.
		Dim RecTKassen = "SELECT TKassen.ID, TKassen.PID, Patient.BirthDate, Patient.PersonalNo, Patient.HasDNumber, Patient.LastName, " +
				             "Patient.FirstName, Patient.CustomerNo, " +
				             "(SELECT MIN(b.BehDato) FROM Journal b WHERE b.TVRID = TKassen.ID) AS BehDato, " +
				             "(SELECT TOP 1 s.Dato FROM Journal s WHERE s.TVRID = TKassen.ID " +
				             "AND s.Kode IN (32000, 32001, 22400) AND s.PID <> " & NoPatientPID & " ORDER BY s.ID) AS Dato " +
			             "FROM TKassen INNER JOIN Patient ON Patient.ActorID = TKassen.PID " +
				             "WHERE TKassen.ID IN (SELECT Journal.TVRID FROM Journal INNER JOIN Journal AS Journal_1 " +
					             "ON Journal.TVRID = Journal_1.TVRID " +
					             "WHERE Journal_1.FaktID = " & faktID & " AND Journal_1.Kode = Journal.Kode " +
					             "AND Journal.PID <> " & NoPatientPID & issql & ") " +
			             "AND TKassen.KredittGuid IS NULL " +
			             "AND TKassen.Regningtype <> " & ClaimType.NoRef & " " +
			             "AND EXISTS (SELECT 1 FROM Journal s WHERE s.TVRID = TKassen.ID " +
			             "AND s.Kode IN (32000, 32001, 22400) AND s.PID <> " & NoPatientPID & ")"

		Dim failures = New List(Of EeaClaimFailure)
		' Open documents are loaded once per patient, even when that patient has several claims.
		Dim openDocumentsByPatient = New Dictionary(Of Integer, IList(Of OPUS.BusinessLogic.Entities.EeaDocument))
		Dim rsTKassen As ADODB.Recordset = New ADODB.Recordset
		rsTKassen.Open(RecTKassen, Con, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
		While Not rsTKassen.EOF
			Dim dateOfBirth As Date? = Nothing
			' A birth date that is not a date stays Nothing instead of failing the conversion.
			If IsDate(rsTKassen.Fields("BirthDate").Value) Then
				dateOfBirth = CType(rsTKassen.Fields("BirthDate").Value, Date)
			End If
			Dim eeaIdStatus = OPUS.BusinessLogic.Helpers.EeaIdStatusRule.FromPatient(dateOfBirth, BStr(rsTKassen.Fields("PersonalNo").Value),
			                                                                         (rsTKassen.Fields("HasDNumber").Value <> 0))
			If eeaIdStatus = EeaIdStatus.UnderCoverage Then
				' Example: BehDato null and the first coded line dated 03.02 gives treatment date
				' 03.02.
				Dim treatmentDate As Date = If(IsDBNull(rsTKassen.Fields("BehDato").Value), rsTKassen.Fields("Dato").Value, rsTKassen.Fields("BehDato").Value)
				Dim patientID = CType(rsTKassen.Fields("PID").Value, Integer)
				If Not openDocumentsByPatient.ContainsKey(patientID) Then
					openDocumentsByPatient(patientID) = New OPUS.BusinessLogic.DA.ADO.NoPatientEeaDocumentAccessor().GetOpenDocuments(patientID)
				End If

				' Claims for which no document is selected get no entry in eeaClaimContents.
				Dim eeaClaimSelection = EeaClaimRules.SelectDocument(eeaIdStatus, openDocumentsByPatient(patientID), treatmentDate)
				If eeaClaimSelection.Document IsNot Nothing Then _
					eeaClaimContents(BNum(rsTKassen.Fields("ID").Value)) = EeaClaimRules.GetContent(eeaClaimSelection.Document, eeaIdStatus)

				' The lock is tested against today, not the treatment date, so the same claim can
				' pass one day and be blocked later.
				If EeaRules.IsCoverageLockActive(eeaIdStatus, Date.Today) Then
					Dim failure = EeaClaimRules.GetBlockReason(eeaIdStatus, openDocumentsByPatient(patientID), treatmentDate, Date.Today)
					If failure IsNot Nothing Then
						failures.Add(New EeaClaimFailure With {
							.PatientName = LTStrTrim(rsTKassen.Fields("LastName").Value) & " " & LTStrTrim(rsTKassen.Fields("FirstName").Value),
							.PatientNo = BStr(rsTKassen.Fields("CustomerNo").Value),
							.TreatmentDate = treatmentDate,
							.Reason = failure
						})
					End If
				End If
			End If
			rsTKassen.MoveNext()
		End While

		rsTKassen.Close()

		If failures.Count = 0 Then Return False

		' Resets the cursor before the error is shown.
		Cursor.Current = Cursors.Default

        UserMessage.ShowError(EeaMessages.ForClaimBlock(failures , "dd.MM.yyyy"))

		Return True
	End Function


End Class
End Namespace
