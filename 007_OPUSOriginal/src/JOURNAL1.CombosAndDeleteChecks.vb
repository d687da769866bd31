' Fills combo boxes whose item data carries numeric codes, locates referral records in a patient's
' journal, and runs a set of checks that decide whether a journal row may be deleted. The
' CheckDelete functions return True when deletion is allowed; otherwise they show a message and
' return the default False. Several checks read shared module state instead of parameters: AdoCon
' as the default connection, OpusLang, pubWID, glbSenasteSlutTVR and the current row of objJr.rs.
' Callers can combine the checks in any order, since each one reads data without depending on
' another's result.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Imports OPUS.UI.General

Partial Module JOURNAL1

#Region "Filling Comboboxes"


	''' <summary>
	''' Item data holds the jaw code: 0 for the blank item, 1 upper, 2 lower, 3 entire jaw. With
	''' bOnlyUJLJ True the list holds just the upper and lower entries, at indexes 0 and 1.
	''' </summary>
	Public Sub FillJawCbo(ByVal cboJaw As System.Windows.Forms.ComboBox, Optional ByVal bOnlyUJLJ As Boolean = False)

		On Error Resume Next

		'TEETH CMB LIST

		Dim i As Integer

		'Fills the jaw comboboxes
		With cboJaw

			'Clears the comboboxes
			.Items.Clear()

            'Makes an empty item first
            If Not bOnlyUJLJ Then i = .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("", 0))

			'UPPER JAW
            i = .Items.Add(LoadResString(4132))
			VB6.SetItemData(cboJaw, i, 1)
			'LOWER JAW
            i = .Items.Add(LoadResString(4133))
			VB6.SetItemData(cboJaw, i, 2)

            If Not bOnlyUJLJ Then
                'ENTIRE JAW
                i = .Items.Add(LoadResString(4134))
                VB6.SetItemData(cboJaw, i, 3)
            End If

		End With

	End Sub


	''' <summary>
	''' Walks the patient's journal rows from newest to oldest. sID takes the RefTBID of the first
	''' 22151 or 22150 row whose RefTBID is above zero. The search stops at the first 22150 row with
	''' a positive RefTBID, and StartID and StartDato are then taken from the row just before it. If
	''' nothing matches, the user is warned and bExit is set. On an error the result stays False.
	''' </summary>
	Public Function FindHenvisning(ByVal lngPid As Integer, ByRef sID As Integer, ByRef StartID As Integer, ByRef StartDato As Date, ByRef bExit As Boolean) As Boolean
		'# Finds which "Henvisning" belongs to current record
		'# and returns the ID and Date for that record
		'# Fetches the "journal" related to the patient and searches for the current records "henvisning"
		'# Koder: 22150, 22151
		On Error GoTo FindHenvisning_Error

		Dim rc As New ADODB.Recordset
		'UPGRADE_WARNING: Variable ID was upgraded to Type ADODB.Field. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1EC5944E-14A6-4EAE-8CAE-4A004CE2E46A"'
		Dim ID As ADODB.Field
		Dim strSQL As String
		Dim bFound As Boolean
		Dim Kode As ADODB.Field
		Dim RefTBID As ADODB.Field
		Dim Dato As ADODB.Field
		Dim FoundFoerste As Boolean
		' Descending date order makes "first found" mean the most recent matching row.
		strSQL = "SELECT * FROM Journal WHERE PID = " & lngPid & " ORDER BY Dato DESC"
		rc.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
		FoundFoerste = False
		If Not rc.EOF Then

			Do Until bFound And rc.EOF

				Kode = rc.Fields("Kode")

				If Kode.Value = 22151 Then
					RefTBID = rc.Fields("RefTBID")
					If IkkeNullInteger(RefTBID.Value) > 0 Then
						If Not FoundFoerste Then
							FoundFoerste = True
							sID = RefTBID.Value
						End If
					End If

				ElseIf Kode.Value = 22150 Then
					RefTBID = rc.Fields("RefTBID")
					If IkkeNullInteger(RefTBID.Value) > 0 Then
						If Not FoundFoerste Then
							FoundFoerste = True
							sID = RefTBID.Value
						End If

						' Because of the descending order, the previous row is the next newer
						' entry. If the 22150 row is already the newest, BOF is hit and the cursor
						' steps back so that row itself supplies the start values.
						rc.MovePrevious()
						If rc.BOF Then
							rc.MoveNext()
							ID = rc.Fields("ID")
							Dato = rc.Fields("Dato")
							StartID = ID.Value
							StartDato = Dato.Value
						Else
							ID = rc.Fields("ID")
							Dato = rc.Fields("Dato")
							StartID = ID.Value
							StartDato = Dato.Value
						End If

						bFound = True

						Exit Do
					End If
				End If

				rc.MoveNext()
				' Reaching the end without a 22150 match counts as a failed lookup, even when sID
				' was already set from a 22151 row.
				If rc.EOF Then
					UserMessage.ShowWarning(LoadResString(3824))
					bExit = True
					Exit Do
				End If
			Loop
		Else
			UserMessage.ShowWarning(LoadResString(3824))
			bExit = True
		End If

		rc.Close()

		'UPGRADE_NOTE: Object rc may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		rc = Nothing

		FindHenvisning = bFound

		Exit Function
FindHenvisning_Error:
		UserMessage.ShowError(Err.Number & " " & Err.Description & " FindHenvisning")
		If Not rc Is Nothing AndAlso rc.State = ADODB.ObjectStateEnum.adStateOpen Then rc.Close()
	End Function

	''' <summary>
	''' Item data codes start at 3 (3, 4, 5), so a selected item's data never collides with the
	''' blank item's 0.
	''' </summary>
	Public Sub FillCboOpeningHours(ByVal cboOpeningHours As System.Windows.Forms.ComboBox, Optional ByVal bUseEmpty As Boolean = True)
        On Error Resume Next

        Dim i As Integer

		'Fills the opening hours combobox
		With cboOpeningHours

			'Clears the combobox
			.Items.Clear()

			'Makes an empty item first
            If bUseEmpty Then i = .Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("", 0))

            i = .Items.Add(LoadResString(8862))
            VB6.SetItemData(cboOpeningHours, i, 3)
            i = .Items.Add(LoadResString(8863))
            VB6.SetItemData(cboOpeningHours, i, 4)
            i = .Items.Add(LoadResString(8864))
            VB6.SetItemData(cboOpeningHours, i, 5)


        End With

    End Sub

#End Region

#Region "Code"

    ''' <summary>
    ''' Returns True for rate codes in the listed ranges. For example, 681 and 75 give True, while
    ''' 80 and 82 give False because they fall in the gaps.
    ''' </summary>
    Public Function IsProtetik(ByVal lngRate As Integer) As Boolean
		Select Case lngRate
			Case 61 To 68, 681 To 682, 70 To 79, 81, 83 To 89
				IsProtetik = True
			Case Else
				IsProtetik = False
		End Select
	End Function


    ''' <summary>
    ''' Missing connections fall back to the shared AdoCon. A row counts as rolled back if its ID
    ''' appears in JrRestored as either the original or the restoring entry. An empty or "0" lookup
    ''' result means no matching row.
    ''' </summary>
    Public Function RolledBackRecord(ByVal lngJRID As Integer, Optional ByVal tmpAdoCon As ADODB.Connection = Nothing) As Boolean
        Dim sStr As String

        If IsReference(tmpAdoCon) = 0 Or tmpAdoCon Is Nothing Then tmpAdoCon = AdoCon
        'BILLING

        'Checks if current record has been rolled back by checking the JrRestored-table
        sStr = sqlGet("SELECT * FROM JrRestored WHERE " & lngJRID & " IN(JrOrg_ID, JrRestored_ID)", False, tmpAdoCon)

        If sStr = "" Or sStr = "0" Then
            RolledBackRecord = False
        Else
            RolledBackRecord = True
        End If

    End Function
    ''' <summary>
    ''' Returns the date part, without time, of the journal entry that restored record _ID. If no
    ''' restoring entry exists, it returns the default Date value. Only the first joined row is
    ''' read.
    ''' </summary>
    Public Function RolledBackRecordDate(ByVal _ID As Integer) As Date
        Dim rc As New ADODB.Recordset

        RolledBackRecordDate = Nothing
        rc.Open("SELECT JrRestored.JrOrg_ID, Journal.Dato, JrRestored.JrRestored_ID FROM JrRestored INNER JOIN Journal ON JrRestored.JrRestored_ID = Journal.ID WHERE (JrRestored.JrOrg_ID = " & _ID & ")", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rc.EOF Then
            RolledBackRecordDate = CDate(rc.Fields("Dato").Value).Date
        End If
        rc.Close()
        'BILLING

    End Function

    ''' <summary>
    ''' Unlike RolledBackRecord, this matches only the JrRestored_ID column. It is therefore True
    ''' only when the row is itself the restoring entry, not the original.
    ''' </summary>
    Public Function RestoredRolledBackRecord(ByVal lngJRID As Integer, Optional ByVal tmpAdoCon As ADODB.Connection = Nothing) As Boolean
        Dim iJR_ID As Integer
        Dim bValid As Boolean

        If IsReference(tmpAdoCon) = 0 Or tmpAdoCon Is Nothing Then tmpAdoCon = AdoCon

        'Checks if current record has been rolled back earlier by checking the JrRestored-table
        iJR_ID = sqlGetNumber("SELECT JrRestoredID FROM JrRestored WHERE " & lngJRID & " IN(JrRestored_ID)", False, tmpAdoCon)

        If iJR_ID > 0 Then
            'Can not delete this record
            bValid = True
        End If

        'BILLING

        RestoredRolledBackRecord = bValid
    End Function


    ''' <summary>
    ''' Blocks deletion when the row is invoiced and now carries a nonzero FaktID that differs from
    ''' its original one. For example, invoiced with FaktID 5 and original 0 gives a message and
    ''' False; an unchanged FaktID 5 gives True.
    ''' </summary>
    Public Function CheckDeleteNewInvoice(ByVal bFakturert As Boolean, ByVal lngFaktID As Integer, ByVal lngOrgFaktID As Integer) As Boolean

        If bFakturert And lngFaktID <> 0 And lngOrgFaktID <> lngFaktID Then
            UserMessage.ShowInformation(LoadResString(9136))
        Else
            CheckDeleteNewInvoice = True
        End If
    End Function
    ''' <summary>
    ''' The receipt counterpart of the invoice check: the row must be invoiced, have no FaktID, and
    ''' have a payment ID that changed from the original.
    ''' </summary>
    Public Function CheckDeleteNewReceipt(ByVal bFakturert As Boolean, ByVal lngFaktID As Integer, ByVal lngBetID As Integer, ByVal lngOrgBetID As Integer) As Boolean

        If bFakturert And lngFaktID = 0 And lngOrgBetID <> lngBetID Then
            UserMessage.ShowInformation(LoadResString(9137))
        Else
            CheckDeleteNewReceipt = True
        End If
    End Function

    ''' <summary>
    ''' Two rules are applied in order: rows dated before glbSenasteSlutTVR are refused first, then
    ''' rows tied to a TVRID with a code below 32000. Code 32000 and above pass the second rule even
    ''' with a TVRID.
    ''' </summary>
    Public Function CheckDeleteTVR(ByVal dtmDate As Date, ByVal lngTVRID As Integer, ByVal lngKode As Integer) As Boolean
        If (dtmDate < glbSenasteSlutTVR) Then
            UserMessage.ShowInformation("Journalraden kan inte makuleras! Det finns nyare poster av följande kategorier: Sluträkning.")
            Exit Function
        End If
        '# Don't allow change any trygde data
        If lngTVRID <> 0 And lngKode < 32000 Then
            UserMessage.ShowInformation(LoadResString(4056))
            Exit Function
        End If

        CheckDeleteTVR = True
    End Function
    ''' <summary>
    ''' Applies the same TVRID rule as CheckDeleteTVR but without the date limit. The message shows
    ''' the TVRID read from the current row of objJr.rs, not the lngTVRID argument.
    ''' </summary>
    Public Function CheckDeleteTrygde(ByVal lngTVRID As Integer, ByVal lngKode As Integer) As Boolean
        '# Don't allow change any trygde data.
        If lngTVRID <> 0 And lngKode < 32000 Then
            UserMessage.ShowWarning("Linjen kan ikke slettes, den tilhører oppgjør/regning - ID " & IkkeNull(objJr.rs.Fields("TVRID").Value))
            Exit Function
        End If

        CheckDeleteTrygde = True
    End Function
    ''' <summary>
    ''' The row's provider ID must equal the logged-in pubWID.
    ''' </summary>
    Public Function CheckDeleteProvider(ByVal lngBID As Integer) As Boolean
        'Only records of the current provider may be deleted from UI
        'TEXT: 4055
        If lngBID <> pubWID Then
            UserMessage.ShowInformation(LoadResString(4055))
        Else
            CheckDeleteProvider = True
        End If

    End Function
    ''' <summary>
    ''' Comparing formatted short-date strings ignores the time of day, so any time earlier today
    ''' still passes.
    ''' </summary>
    Public Function CheckDeleteDate(ByVal dtmDate As Date) As Boolean
        'Only today's record may be deleted

        'TEXT: 4066
        If VB6.Format(dtmDate, "Short Date") <> VB6.Format(Now, "Short Date") Then
            UserMessage.ShowInformation(LoadResString(4066))
        Else
            CheckDeleteDate = True
        End If


    End Function
    ''' <summary>
    ''' Any non-empty signer value, including whitespace, is treated as signed and blocks deletion.
    ''' </summary>
    Public Function CheckDeleteSign(ByVal strBid As String) As Boolean
        If strBid = "" Then
            CheckDeleteSign = True
        Else
            UserMessage.ShowWarning("Du kan inte ta bort signerade rader")
        End If
    End Function

#End Region


    ''' <summary>
    ''' Checks run only for code 22000 rows with status "U" and a positive FaktID, and only under
    ''' Norwegian language. Finnish and other languages allow deletion without further checks.
    ''' </summary>
    Public Function CheckDeleteInvoice(ByVal lngJRID As Integer, ByVal lngKode As Integer, ByVal lngTVRID As Integer, ByVal lngFaktID As Integer, ByVal strStatus As String) As Boolean
        'Only the last record and only if it's not printed may be deleted

        If lngKode = 22000 And strStatus = "U" And lngFaktID > 0 Then
            Select Case OpusLang
                'FINLAND 
                Case Lang.FIN

                    'Norway
                Case Lang.NOR

                    ' Refuses when the code 32000 row linked through TVRID to this record is
                    ' marked invoiced. Otherwise it refuses when more than one journal row of the
                    ' same invoice is linked to a DKdanmarkJournal entry.
                    If sqlGet("Select Fakturert from journal where TVRID = " & lngJRID & " AND KODE = " & 32000, True) = True Then
                        'UPGRADE_WARNING: Constant LoadResString has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                        UserMessage.ShowInformation(LoadResString(4056))
                        Exit Function
                    ElseIf sqlGet("Select count(*) from journal inner join DKdanmarkJournal ON Journal.ID = DKdanmarkJournal.Journal_ID where FaktID = " & lngFaktID & " AND Not DKdanmark_ID is Null", True) > 1 Then
                        UserMessage.ShowInformation(LoadResString(4116))
                        Exit Function
                    End If
            End Select
        End If

        CheckDeleteInvoice = True

    End Function

    ''' <summary>
    ''' Under Swedish language, the listed codes are shown by jaw, but only upper and lower jaw
    ''' produce text. Any other jaw value leaves both fields empty, so the result is "". All other
    ''' cases return the tooth name, or "" when the tooth number is 0. Jaw text wins over tooth text
    ''' when both are set.
    ''' </summary>
    Public Function GetToothNoJaw(ByVal lngKode As Integer, ByVal intJaw As Short, ByVal intToothNo As Short) As String
        'Returns the jaw or the tooth name of a journal record

        Dim FieldJaw As String = ""
        Dim FieldToo As String = ""

        Select Case OpusLang

            Case Lang.SWE
                Select Case lngKode
                    Case 71 To 76, 84 To 85, 89, 881 To 887, 33 To 35
                        Select Case intJaw
                            Case Jaw.UpperJaw : FieldJaw = GetJawText(Jaw.UpperJaw)
                            Case Jaw.LowerJaw : FieldJaw = GetJawText(Jaw.LowerJaw)
                        End Select
                    Case Else
                        If intToothNo = 0 Then
                            FieldToo = ""
                        Else
                            FieldToo = GetToothName(intToothNo)
                        End If
                End Select

            Case Else
                If intToothNo = 0 Then
                    FieldToo = ""
                Else
                    FieldToo = GetToothName(intToothNo)
                End If

        End Select

        If FieldJaw <> "" Then
            GetToothNoJaw = FieldJaw
        Else
            GetToothNoJaw = FieldToo
        End If

    End Function

	''' <summary>
	''' Only Swedish has jaw abbreviations; every other language, and any other jaw value, gives "".
	''' </summary>
	Function GetJawText(ByVal intJaw As Jaw) As String
		Dim strText As String = ""

		Select Case OpusLang
			Case Lang.SWE
				Select Case intJaw

					Case Jaw.UpperJaw
						strText = "ÖK"

					Case Jaw.LowerJaw
						strText = "UK"

				End Select
		End Select

		GetJawText = strText

	End Function

    ''' <summary>
    ''' An "economic" row is code 2100, 2000 or 22000, a row with a nonzero amount, or a row with a
    ''' positive FaktID. Such a row is refused first when its ID is not above the value from
    ''' HentSisteOvfID and strStatus is not "P". It is refused next when it was exported to the cash
    ''' journal and the Status of the current objJr.rs row is not "P". AndAlso makes the lookups run
    ''' only for economic rows.
    ''' </summary>
    Public Function CheckDeleteEconomicSoftware(ByVal lngJRID As Integer, ByVal lngKode As Integer, ByVal dblAmount As Double, ByVal lngFaktID As Integer, ByVal strStatus As String) As Boolean

        'Checks if record may be deleted
        'CODE 2100, 2000 and 22000 CAN'T BE DELETED
        'CAN'T DELETE RECORDS IF THIS IS THE LAST RECORD EXPORTED
        'OPUS VERSION 10 AND HIGER


        If (lngKode = 2100 Or lngKode = 22000 Or lngKode = 2000 Or dblAmount <> 0 _
            Or lngFaktID > 0) _
            AndAlso (HentSisteOvfID() >= lngJRID And strStatus <> "P") Then
            UserMessage.ShowWarning(LoadResString(4048))
            CheckDeleteEconomicSoftware = False

        ElseIf (lngKode = 2100 Or lngKode = 22000 Or lngKode = 2000 Or dblAmount <> 0 _
        Or lngFaktID > 0) _
        AndAlso (RecordIsExportedToKasseDagbok(lngJRID) And objJr.rs.Fields("Status").Value <> "P") Then
            ' The two program settings get the same message as the first branch; other setups get
            ' message 4161.
            If ProgRegn10() Or ProgRegn11() Then
                UserMessage.ShowWarning(LoadResString(4048))
                CheckDeleteEconomicSoftware = False
            Else
                UserMessage.ShowWarning(LoadResString(4161))
                CheckDeleteEconomicSoftware = False
            End If

        Else
            CheckDeleteEconomicSoftware = True

        End If

    End Function

    ''' <summary>
    ''' Refuses deletion when a payment-code row belongs to an invoice whose code 22000 row refers
    ''' to this record. It also refuses when any cash payment (code 2500, CodeX 1 or 3) on the same
    ''' invoice was rolled back.
    ''' </summary>
    Public Function CheckDeletePayments(ByVal lngJRID As Integer, Optional ByVal tmpAdoCon As ADODB.Connection = Nothing) As Boolean
        Dim sDBSql As String
        Dim TmpRs As ADODB.Recordset
        Dim RolledBack As Boolean

        '# Check if credit is attached to an invoice record.
        If IsReference(tmpAdoCon) = 0 Or tmpAdoCon Is Nothing Then tmpAdoCon = AdoCon
        sDBSql = "SELECT ID FROM Journal WHERE KODE IN (" & 2000 & ", " & 2100 & ", " & 2200 & ", " & 2300 & ") AND FaktID IN (SELECT FaktID From Journal WHERE Kode = " & 22000 & " AND RefTBID = " & lngJRID & ")"
        ' Val turns an empty lookup result into 0, so no match passes this step.
        If CInt(Val(sqlGet(sDBSql, False, tmpAdoCon))) > 0 Then
            UserMessage.ShowInformation(LoadResString(4030))
            Exit Function
        End If

        '# Check if payment is from Kasse
        sDBSql = "SELECT ID,SBID FROM Journal WHERE KODE IN (" & 2500 & ") AND CodeX IN (1, 3) AND FaktID IN (SELECT FaktID From Journal WHERE ID = " & lngJRID & ")"
        TmpRs = New ADODB.Recordset
        TmpRs.Open(sDBSql, tmpAdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not TmpRs.EOF Then
            ' The loop stops after the first rolled-back payment. In each visited iteration,
            ' including the one that found the rollback, rows with a non-null SBID are still
            ' passed to SetMakulerat.
            Do Until TmpRs.EOF = True Or RolledBack
                If RolledBackRecord(TmpRs.Fields("ID").Value, tmpAdoCon) Then
                    RolledBack = True
                End If

                If IsDBNull(TmpRs.Fields("SBID").Value) = False Then SetMakulerat(TmpRs.Fields("ID").Value, Nothing)
                TmpRs.MoveNext()
            Loop
        End If
        TmpRs.Close()
        TmpRs = Nothing
        'BILLING

        If RolledBack Then
            UserMessage.ShowInformation(LoadResString(9131))
        Else
            CheckDeletePayments = True
        End If
    End Function
End Module
