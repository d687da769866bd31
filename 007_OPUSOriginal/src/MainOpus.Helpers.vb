' Shared helper routines for the main application, grouped in one module. They fill a time-slot
' combo box and map group codes to display text through resources. They also run single-value
' database lookups through sqlGet or an ADODB Recordset on AdoCon, with SQL built by appending the
' numeric id. GetGlobalSetting and UsesOralHealthCPTG both read the GlobalSettings table, using
' GlobalSetting members as the Kode filter. The card-payment helpers work together:
' CardPaymentPatientWarning closes the calling form and then relies on CloseFaktBetForm.
' MarkJournalRecordPaymentDeclined and StartFDoctorCert read the current row of the shared
' objJr.rs recordset.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports OPUS.UI.Main
Partial Public Module MainOpus
	Public Enum cResStr
		oAvbryt = 2
		oOK = 3
		oLukk = 4
		oHent_utvalg = 5
		oUtskrift = 6
		F_o_m = 7
		T_o_m = 8
		Dato = 9
		Pasient = 10
		Pas_nr = 11
	End Enum
	Public Enum BROList
		Behandler = 1
		Regnskap = 2
		Organisasjon = 3
	End Enum

#Region "Declarations"

	''' <summary>
	''' GetGlobalSetting and UsesOralHealthCPTG put these values straight into the
	''' GlobalSettings.Kode filter, so changing a value changes which row is read.
	''' </summary>
	Public Enum GlobalSetting
		Announcement = 1
		SearchMaster = 2
		ExcessXrayLab = 1000
		OralHealthRisk = 2000
	End Enum

#End Region

    ''' <summary>
    ''' Adds one item per slot from midnight in steps of Minutes; each item shows HH:mm and carries
    ''' the time as an OLE Automation date. It then selects the slot that contains the time of day
    ''' of Dato. Minutes is ByRef, so the 15-minute default for zero is also written back to the
    ''' caller's variable.
    ''' </summary>
    Public Sub FillcboTime(ByRef cboTime As ComboBox, ByRef Minutes As Short, ByRef Dato As Date)
        Dim ExSpotIndex As Short = -1
        Dim jObj As Date
        Dim TotalTimeSpots As Integer
        Dim TotalTimeSpotsInDay As Integer

        Dim NyID As Integer

        Dim CheckTime As Date

        cboTime.Items.Clear()

        If Minutes = 0 Then
            Minutes = 15
        End If

        TotalTimeSpotsInDay = 24 * 60 ' 1440
        ' Integer division sets the slot count. For example, 15 gives 96 slots (00:00 to 23:45),
        ' and 7 gives 205 slots with the last at 23:48.
        TotalTimeSpots = TotalTimeSpotsInDay \ Minutes

        ' Both CheckTime and jObj are parsed from HH:mm text, so they share the same date part and
        ' the comparison below depends only on time of day.
        CheckTime = CDate("00:00").ToString("HH:mm")

        jObj = CDate(Dato.ToString("HH:mm"))
        ' The combo was cleared first, so NyID runs 0, 1, 2 and the loop adds exactly
        ' TotalTimeSpots items.
        Do
            NyID = cboTime.Items.Add(New ListBoxItem(CheckTime.ToString("HH:mm"), CheckTime.ToOADate()))

            CheckTime = DateAdd(DateInterval.Minute, Minutes, CheckTime)

            'UPGRADE_WARNING: DateDiff behavior has changed Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEC3998A169"'
            If ExSpotIndex = -1 Then
                ' CheckTime has already moved to the next slot, so the item just added is chosen
                ' once the next slot starts after Dato. With 15 minutes and 09:10, item 36 (09:00)
                ' is chosen; with exactly 09:15, the difference is 0 at 09:15 and item 37 (09:15)
                ' is chosen.
                If DateDiff(DateInterval.Minute, jObj, CheckTime) > 0 Then
                    ExSpotIndex = NyID
                End If
            End If

        Loop While NyID + 1 < TotalTimeSpots

        ' When no slot matched, the first item is selected. For example, with 7-minute steps and
        ' 23:59, the last boundary is 23:55.
        cboTime.SelectedIndex = If(ExSpotIndex < 0, 0, ExSpotIndex)

    End Sub
	''' <summary>
	''' Maps a group code to a localized name through LoadResString. Codes not listed fall through
	''' to GrNavn.
	''' </summary>
	Public Function GetGruppeNavn(ByVal oKode As Integer) As String
		'UPGRADE_WARNING: Couldn't resolve default property of object oKode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Select Case oKode
			Case 30100
				GetGruppeNavn = LoadResString(1501)
			Case 30101
				GetGruppeNavn = LoadResString(1502)
			Case 30102
				GetGruppeNavn = LoadResString(1503)
			Case 24000
				GetGruppeNavn = LoadResString(1504)
			Case 24001
				GetGruppeNavn = LoadResString(3272)
			Case 25000
				GetGruppeNavn = LoadResString(1505)
			Case 25200
				GetGruppeNavn = LoadResString(1506)
			Case 24100
				GetGruppeNavn = LoadResString(1507)
			Case 24200
				GetGruppeNavn = LoadResString(1508)
			Case 25500
				GetGruppeNavn = LoadResString(1509)
			Case 24300
				GetGruppeNavn = LoadResString(1510)
			Case 26000
				GetGruppeNavn = LoadResString(1511)
			Case 26100
				GetGruppeNavn = LoadResString(1512)
			Case 26200
				GetGruppeNavn = LoadResString(1513)
			Case 26300
				GetGruppeNavn = LoadResString(1514)
			Case 26400
				GetGruppeNavn = LoadResString(1515)
			Case 26500
				GetGruppeNavn = LoadResString(1516)
			Case 25100
				GetGruppeNavn = LoadResString(1517)
			Case 27000
				GetGruppeNavn = LoadResString(1518)
			Case 27500
				GetGruppeNavn = LoadResString(1519)
			Case 28000
				GetGruppeNavn = LoadResString(1520)
			Case 28100
				GetGruppeNavn = LoadResString(1521)
			Case 28200
				GetGruppeNavn = LoadResString(1522)
			Case 29000
				GetGruppeNavn = LoadResString(1523)
			Case 24400
				GetGruppeNavn = LoadResString(1524)
			Case 29400
				GetGruppeNavn = LoadResString(1525)
			Case 24500
				GetGruppeNavn = LoadResString(1527)
			Case 29600
				GetGruppeNavn = LoadResString(1528)
			Case 29700
				GetGruppeNavn = LoadResString(1529)
			Case 29800
				GetGruppeNavn = LoadResString(1530)
			Case 29850
				GetGruppeNavn = LoadResString(1531)
			Case 29210
				GetGruppeNavn = LoadResString(1532)
			Case 29220
				GetGruppeNavn = LoadResString(1533)
			Case 29230
				GetGruppeNavn = LoadResString(1534)
			Case 29240
				GetGruppeNavn = LoadResString(1535)
			Case 29250
				GetGruppeNavn = LoadResString(1536)
			Case 29260
				GetGruppeNavn = LoadResString(1537)
			Case 29270
				GetGruppeNavn = LoadResString(1538)
			Case 29300
				GetGruppeNavn = LoadResString(1539)
			Case 29310
				GetGruppeNavn = LoadResString(1540)
			Case 29320
				GetGruppeNavn = LoadResString(1541)
			Case 29330
				GetGruppeNavn = LoadResString(1542)
			Case 29340
				GetGruppeNavn = LoadResString(1543)
			Case 29350
				GetGruppeNavn = LoadResString(1544)
			Case 29360
				GetGruppeNavn = LoadResString(1545)
			Case 29370
				GetGruppeNavn = LoadResString(1546)
			Case 30000
				GetGruppeNavn = LoadResString(1547)
			Case 30001
				GetGruppeNavn = LoadResString(1548)
			Case 30002
				GetGruppeNavn = LoadResString(1549)
			Case 12000
				GetGruppeNavn = LoadResString(1550)
			Case 11000
				GetGruppeNavn = LoadResString(1551)
			Case 12100
				GetGruppeNavn = LoadResString(1552)
			Case 12300
				GetGruppeNavn = LoadResString(1554)
			Case 12400
				GetGruppeNavn = LoadResString(1555)
			Case 12600
				GetGruppeNavn = LoadResString(1556)
			Case 12500
				GetGruppeNavn = LoadResString(1557)
			' Select Case takes the first matching branch, so 29210 to 29370 still get their own
			' strings from the earlier cases. Only the other codes in this range use 1526: for
			' example, 29230 gives 1534 but 29280 gives 1526.
			Case 29200, 12200, 29210 To 29399
				GetGruppeNavn = LoadResString(1526)
			Case 26600
				' This case loads the resource by a named key rather than by a number.
				GetGruppeNavn = LoadResString("strPreviousTempCrownText")
			Case Else
				GetGruppeNavn = GrNavn(oKode, "", 0)
		End Select
	End Function

	''' <summary>
	''' Any error raised while showing the form is discarded by On Error Resume Next, and the caller
	''' is not told.
	''' </summary>
	Public Sub OpenMDIChild(ByVal frmForm As Form)
		'UPGRADE_WARNING: On Error Resume Next causes statements to be ignored. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A08E13C8-0BA9-475D-9ECB-45DE517EFA90"'
		On Error Resume Next
		frmForm.Show()
	End Sub


	''' <summary>
	''' Returns True at once when GLBPID already holds a patient. Otherwise it opens the patient
	''' search and reads GLBPID again, so a choice made in that window counts. If none is made, it
	''' returns False, the Boolean default.
	''' </summary>
	Public Function CheckIfPatientIsSelected() As Boolean
		If GLBPID > 0 Then
			Return True
		Else
			Call OpenSearchWindow(Nothing, OPUS.Data.Main.ActorType.Patient, True, True, OPUS.Global.SearchType.Normal)
			If GLBPID > 0 Then
				Return True
			End If
		End If
	End Function

	''' <summary>
	''' Shows the shell folder picker limited to file-system folders and returns the chosen path. It
	''' returns an empty string when the user cancels (the ID list is 0) or when any API call fails.
	''' </summary>
	Public Function BrowseForFolder(ByVal hWnd As Integer, ByVal sPrompt As String) As String
		'UPGRADE_WARNING: On Error GoTo L0 has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		On Error GoTo L0

		Dim BROInfo As WINApi.BrowseInfo
		Dim CurPos As Short
		Dim BCList As Integer
		Dim MyStr As String

		BrowseForFolder = ""

		BROInfo.lngHwnd = hWnd
		BROInfo.lpszTitle = WINApi.lstrcat(sPrompt, "")
		BROInfo.ulFlags = WINApi.BIF_RETURNONLYFSDIRS
		'=== Get the ID li

		BCList = WINApi.SHBrowseForFolder(BROInfo)

		If BCList = 0 Then
			Exit Function
		End If

		' The buffer is 260 null characters long. SHGetPathFromIDList writes the path into it, and
		' the text before the first null is the result.
		MyStr = New String(Chr(0), 260)

		Call WINApi.SHGetPathFromIDList(BCList, MyStr)

		'=== Free the memory associated with the specified Item identifier list.
		Call WINApi.CoTaskMemFree(BCList)

		'=== Find NULL for end of path name
		CurPos = InStr(MyStr, Chr(0))

		If CurPos > 0 Then
			BrowseForFolder = Left(MyStr, CurPos - 1)
		Else
			BrowseForFolder = ""
		End If
		Exit Function
L0:

	End Function

	''' <summary>
	''' Finds the Pasient row linked to the worker through Worker.IDArkiv and joins title, first
	''' name and surname. In SQL Server, a null part makes "part + ' '" null, so ISNULL drops the
	''' part together with its space. A missing title therefore leaves no leading space.
	''' </summary>
	Public Function FinnBehTittelNavn(ByVal BID As Integer) As String
		Dim strTemp As String

		strTemp = DataKonv.IkkeNull(sqlGet("SELECT (ISNULL(Pasient.Title + ' ','') + ISNULL(Pasient.Fornavn + ' ','')  +  ISNULL(Pasient.Navn,''))  " & _
			 "AS TittelNavn FROM Worker INNER JOIN " & _
			 "Pasient ON Worker.IDArkiv = Pasient.ID WHERE Worker.ID = " & BID, True, Nothing))

		FinnBehTittelNavn = strTemp
	End Function

	''' <summary>
	''' Codes -32000 and -32001 both return -32000. Any other negative code looks up the ActorType
	''' of lngPid in MainActor. Zero and positive codes return 1. The specific cases must stay ahead
	''' of Is &lt; 0, or the patient codes would be sent to the query.
	''' </summary>
	Public Function IsTypeOfContact(ByVal lngCode1 As Integer, ByVal lngPid As Integer) As Integer
		'UPGRADE_WARNING: Couldn't resolve default property of object lngCode1. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Select Case lngCode1
			Case -32000, -32001 ' Patient
				IsTypeOfContact = -32000
			Case Is < 0
				IsTypeOfContact = DataKonv.IkkeNullTall(sqlGet("Select ActorType FROM MainActor WHERE ActorID = " & lngPid, True, Nothing))
			Case Else
				IsTypeOfContact = 1 '1=Pasient -2 = Eier
		End Select

	End Function
	''' <summary>
	''' Only ExcessXrayLab is read from the database; every other member returns 0. When the lookup
	''' gives 0, the value falls back to 13.46. On an error the message is shown and the function
	''' returns whatever was already assigned, which is 0 if nothing was.
	''' </summary>
	Public Function GetGlobalSetting(ByVal glbSetting As GlobalSetting) As Double
		'UPGRADE_WARNING: On Error GoTo L0 has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		On Error GoTo L0
		Dim strsql As String


		Select Case glbSetting
			Case GlobalSetting.ExcessXrayLab
				strsql = "SELECT SettingValue FROM GlobalSettings WHERE Kode = " & GlobalSetting.ExcessXrayLab
				GetGlobalSetting = DataKonv.IkkeNullTall(sqlGet(strsql, True, Nothing))
				If GetGlobalSetting = 0 Then
					GetGlobalSetting = 13.46
				End If
			Case Else
				GetGlobalSetting = 0
		End Select
		Exit Function
L0:
		UserMessage.ShowError(String.Concat(Err.Number, " ", Err.Description, " MainOpus: GetGlobalSetting"))
	End Function


	Public Sub ComboBoxOpenList(ByVal cbo As ComboBox, Optional ByVal showIt As Boolean = True)
	End Sub

	Public Function ComboBoxIsListVisible(ByVal cbo As ComboBox) As Boolean

	End Function

	Public Sub SetAppFocus()
	End Sub

	''' <summary>
	''' The SettingValue of the OralHealthRisk row is turned into a Boolean by
	''' DataKonv.IkkeNullBool.
	''' </summary>
	Public Function UsesOralHealthCPTG() As Boolean
		'UPGRADE_WARNING: Couldn't resolve default property of object sqlGet(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Dim useOralHealth As Boolean = False

		useOralHealth = DataKonv.IkkeNullBool(sqlGet("SELECT SettingValue FROM GlobalSettings WHERE Kode = " & GlobalSetting.OralHealthRisk, True, Nothing))

		Return useOralHealth
	End Function

	''' <summary>
	''' Returns FullName of the [User] row with this UserID, or an empty string when there is no
	''' such row. The strSql variable holds the result, not a query.
	''' </summary>
	Public Function GetLoginNameFromID(ByVal LID As Long) As String
		Dim strSql As String
		Dim Rs As Recordset
		strSql = ""


		'UPGRADE_NOTE: Object Rs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		Rs = New Recordset
		Rs.Open("Select UserID, FullName From [User] Where UserID=" & LID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
		If Rs.EOF = False Then
			strSql = BStr(Rs.Fields("FullName").Value)
		Else
			strSql = ""
		End If

		Rs.Close()
		GetLoginNameFromID = strSql

	End Function

	''' <summary>
	''' Does a two-step lookup. The first step finds the logical terminal linked to the active
	''' business and computer. The second step reads the SupportedTermType of its physical terminal
	''' and maps 0 to 9 to a terminal name. It returns "None" when no link exists or when the second
	''' step throws. A type outside 0 to 9 leaves the initial empty string.
	''' </summary>
	Public Function FindPayTerminal() As String

		Dim Rs As New Recordset
		Dim strSql As String
		Dim business As Integer
		Dim computer As Integer
		Dim PTlogicalID As Integer
		Dim SupportedTermType As Integer
		Dim thePayTerminal As String = ""

		business = OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID
		computer = OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID

		strSql = "Select PTLogicalID From PayTerminalLink Where BusinessID = " & business.ToString & " AND ComputerID = " & computer.ToString

		Rs.Open(strSql, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

		If Rs.EOF = False And Rs.Fields.Count > 0 Then
			Try
				' Only code inside this Try falls back to "None". An error from the first query
				' above reaches the caller.
				PTlogicalID = Rs.Fields("PTLogicalID").Value
				Rs.Close()

				strSql = vbTab & "Select P.SupportedTermType FROM PayTerminalPhysical P LEFT OUTER JOIN PayTerminalLogical L ON P.PTPhysicalID = L.PTPhysicalID " &
										"WHERE(L.PTLogicalID = " + PTlogicalID.ToString() & ")"

				Rs.Open(strSql, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
				' If the second query returns no row, reading the field throws, and the Catch
				' returns "None".
				SupportedTermType = Rs.Fields("SupportedTermType").Value
				Rs.Close()

				Select Case (SupportedTermType)
					Case 0
						thePayTerminal = "None"
					Case 1
						thePayTerminal = "POSPay"
					Case 2
						thePayTerminal = "Spectra"
					Case 3
						thePayTerminal = "BBS"
					Case 4
						thePayTerminal = "Stralfors"
					Case 5
						thePayTerminal = "Point"
					Case 6
						thePayTerminal = "Verifone"
					Case 7
						thePayTerminal = "Belrirex"
					Case 8
						thePayTerminal = "Worldline"
					Case 9
						thePayTerminal = "SwedbankPay"
				End Select
			Catch ex As Exception
				thePayTerminal = "None"
			End Try
		Else
			thePayTerminal = "None"
		End If

		' The recordset is still open here when the link query found no row, or when an exception
		' came between an Open and its Close.
		If Rs.State = ObjectStateEnum.adStateOpen Then Rs.Close()
		Return thePayTerminal

	End Function

	''' <summary>
	''' A journal line counts as paid when Fakturert is nonzero and either FaktID or BetID is
	''' positive. For example, Fakturert 1, FaktID 0 and BetID 12 give True. Any other case leaves
	''' the Boolean default, False.
	''' </summary>
	Public Function JrLinjeBetalt(ByVal ID As Long) As Boolean
		'UPGRADE_WARNING: On Error Resume Next causes statements to be ignored. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A08E13C8-0BA9-475D-9ECB-45DE517EFA90"'
		On Error Resume Next
		Dim Rs As Recordset
		'UPGRADE_NOTE: Object Rs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		Rs = New Recordset
		Rs.Open("Select ID, Fakturert,FaktID,BetID From Journal Where ID=" & ID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

		If Rs.EOF = False Then
			Dim isPaid As Boolean = BNum(Rs.Fields("Fakturert").Value) <> 0 And (BNum(Rs.Fields("FaktID").Value) > 0 Or BNum(Rs.Fields("BetID").Value) > 0)
			If isPaid Then
				JrLinjeBetalt = True
			End If
		Else
			JrLinjeBetalt = False
		End If
		Rs.Close()
		Rs = Nothing
	End Function

	''' <summary>
	''' Works on the current row of the shared objJr.rs. It appends " - reason" to Tekst, with
	''' nothing added for a null or empty reason, then sets Fakturert and zeroes Hon. The row is
	''' saved before the SQL step. That step clears BetID and Fakturert on the other journal rows
	''' whose BetID is this row's ID, except rows with Kode 7501.
	''' </summary>
	Private Sub MarkJournalRecordPaymentDeclined(ByVal reason As String)
		' Any failure here is reported, and the record may be left partly updated.
		Try
			If Not String.IsNullOrEmpty(reason) Then
				reason = " - " & reason
			End If
			objJr.rs.Fields("Tekst").Value = objJr.rs.Fields("Tekst").Value & reason
			objJr.rs.Fields("Fakturert").Value = True
			objJr.rs.Fields("Hon").Value = 0
			objJr.rs.Update()

			Dim sqlString As String = "UPDATE Journal SET BetID = null, Fakturert = 0 WHERE Kode <> 7501 AND BetID = " & objJr.rs.Fields("ID").Value
			sqlExecute(sqlString, 0, True)
		Catch ex As Exception
			UserMessage.ShowError(String.Concat(ex.Message, " MainOpus: MarkJournalRecordPaymentDeclined"))
		End Try

	End Sub




    ''' <summary>
    ''' Maps the codes "01", "02" and "04" to role names; anything else, including Nothing, gives
    ''' "Tannlege". Every branch returns, so L0 is reached only after an error.
    ''' </summary>
    Public Function BehGruppeUserBin(ByVal Option1 As String) As String
        'UPGRADE_WARNING: On Error GoTo L0 has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        On Error GoTo L0
        Select Case Option1
            Case "01"
                Return "Kjeveortoped"
            Case "02"
                Return "Tannpleier"
            Case "04"
                Return "Assistent"
            Case Else
                Return "Tannlege"
        End Select

L0:
        VisErr("BehGruppeUserBin")
        Return ""

    End Function
	''' <summary>
	''' Acts only when the caller is a RegBet. It closes the first open InngGiro2. The loop stops
	''' right after Close, because closing a form changes Application.OpenForms while it is being
	''' enumerated.
	''' </summary>
	Private Sub CloseFaktBetForm(ByVal callerForm As Form)
		If TypeOf (callerForm) Is RegBet Then
			For Each frm As Form In Application.OpenForms
				If TypeOf frm Is InngGiro2 Then
					frm.Close()
					Exit For
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' Shows the card-option dialog modally. The card number and expiry date are copied to the
	''' ByRef arguments only for ManualEntry. The choice is captured before Dispose, and the result
	''' is True for any option other than None.
	''' </summary>
	Private Function EnterManualPayment(ByRef cardNumber As String, ByRef expirationDate As String) As Boolean
		Dim dialog As New frmPosPayCardSelection()
		dialog.ShowDialog()
		Dim selection = dialog.SelectedPaymentOption

		If dialog.SelectedPaymentOption = PosCardPaymentOptions.ManualEntry Then
			cardNumber = dialog.CardNumber
			expirationDate = dialog.ExpirationDate
		End If

		dialog.Dispose()
		Return selection <> PosCardPaymentOptions.None
	End Function

	''' <summary>
	''' Runs only when a recovered payment belongs to a nonzero actor other than actorId. If the
	''' user agrees, it makes that actor the active patient and posts a request to open the journal.
	''' The second warning is then shown after the caller form has closed.
	''' </summary>
	Public Sub CardPaymentPatientWarning(ByVal actorId As Integer, ByVal latestPaymentActorId As Integer, ByVal callerForm As Form)
		If latestPaymentActorId <> 0 Then
			If actorId <> latestPaymentActorId Then
				Dim latestPaymentCustomer = OPUS.Global.OpusGlobal.Instance().MainWebService.GetCustomerByID(latestPaymentActorId)
				' The customer number comes from the first row of the first table returned by
				' GetCustomerByID.
				If UserMessage.ShowWarningQuestion(String.Format(ProjectResources.Common_WarningRecoveredTransactionDifferentPatient, latestPaymentCustomer.Tables(0).Rows(0)("CustomerNo"))) = DialogResult.Yes Then
					OPUS.Global.OpusGlobal.Instance().ChangeActiveCustomer(Nothing, Data.Main.ActorType.Patient, latestPaymentActorId, False, False, False, False)
					OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(callerForm, New OPUS.BusinessLogic.EventArg.OpenView.OpenJournalEventArgs, OPUS.BusinessLogic.Coordinators.MessageQueues.Normal)
					If callerForm Is Nothing OrElse callerForm.IsDisposed Then
						UserMessage.ShowWarning(ProjectResources.Common_Warning2RecoveredTransactionDifferentPatient)
					Else
						' dlg starts as Nothing so the lambda can refer to itself and unhook
						' itself from Application.Idle.
						Dim dlg As EventHandler = Nothing
						dlg = Sub(s As Object, e As EventArgs)
								  ' Idle fires repeatedly, so the handler does its work once the
								  ' caller is disposed or hidden, and then removes itself.
								  If callerForm.IsDisposed OrElse callerForm.Visible = False Then
									  RemoveHandler Application.Idle, dlg
									  CloseFaktBetForm(callerForm)
									  UserMessage.ShowWarning(ProjectResources.Common_Warning2RecoveredTransactionDifferentPatient)
								  End If
							  End Sub

						AddHandler Application.Idle, dlg
						' Close is called after the handler is attached, so the follow-up happens
						' on a later idle pass once the form is gone.
						callerForm.Close()
					End If
				End If
			End If
		End If
	End Sub


	''' <summary>
	''' Picks the certificate report form by reportVersion: 0 uses the first form with lngID, and 1
	''' uses the second form with report id, language and journal row. Any other value shows an
	''' error, reading CodeX from objJr.rs, and returns without showing a report.
	''' </summary>
	Public Sub StartFDoctorCert(ByVal lngID As Integer, ByVal bDontShowSave As Boolean, ByVal showInSwedish As Boolean, reportVersion As Integer, journalRowId As Integer)

		Dim reportToShow As Form

		Select Case reportVersion
			Case 0
				reportToShow = New frmRptFDoctorCert With {
					.lngID = lngID,
				   .bDontShowSave = bDontShowSave
				}
			Case 1
				reportToShow = New frmRptFDoctorCert2 With {
					.ReportId = lngID,
					.bDontShowSave = bDontShowSave,
					.ShowInSwedish = showInSwedish,
					.JournalRowId = journalRowId
				}
			Case Else
				UserMessage.ShowError("PrintFDoctorCert: An invalid value CodeX (report version was detected). The bad value for CodeX is " & objJr.rs.Fields("CodeX").Value)
				Exit Sub
		End Select

		' The report is shown modally, so it is disposed only after the user closes it.
		reportToShow.ShowDialog()
		reportToShow.Dispose()
	End Sub
End Module
