' Sends the current patient to an imaging program over DDE. It builds a patient code and bracketed
' messages from UpgradeSupport.objPas and starts the program with the X-ray link command. It then
' opens a client conversation on service DENTEYE and topic Patient, sends the messages chosen by
' its argument as execute transactions, and releases every handle. It returns 1 once these steps
' have run and 0 when validation or DDE setup fails.
Option Strict Off
Option Explicit On

Imports OPUS.UI.General
Imports OPUS.Global
Imports OPUS.Helfo
Imports OPUS.BusinessLogic
Imports Microsoft.VisualBasic.Compatibility

Imports ADODB



Public Class clsDentalEye
	
	Function ExecDDEMessage(ByVal strArg As String) As Short
		Dim lRet As Integer
		Dim hWnd As Integer
		Dim CX As Integer
		Dim CB As Integer
		Dim As0 As Integer
		Dim x0 As Integer
		Dim Y0 As Integer
		Dim strCMD As String
		Dim strMsg1 As String
		Dim strMsg2 As String
		Dim strMsg4 As String
		Dim tmdCode As String
		Dim tmdLName As String
		Dim tmdFName As String
		Dim tmdExtra1 As String
		Dim tmdExtra2 As String
		Dim tmdExtra3 As String
		Dim hDDE As WINApi.CONVCONTEXT
		
		strMsg1 = ""
		strMsg2 = ""
		strMsg4 = ""
		tmdCode = ""
		tmdLName = ""
		tmdFName = ""
		tmdExtra1 = ""
		tmdExtra2 = ""
		tmdExtra3 = ""
		
		strCMD = modDigitalNorrador.GlbXRayLink(8).Cmd
		
		' Language 1 needs both birth date and person number; an unset date equals the OLE zero
		' date from FromOADate(0). Other languages use Code1.
		Select Case UpgradeSupport.OpusLang
			Case 1
				If System.DateTime.Compare(UpgradeSupport.objPas.PasFDato, System.DateTime.FromOADate(0)) = 0 Or UpgradeSupport.objPas.PasPersNr = "" Then
					Call UserMessage.ShowWarning("DDE-link DentalEye" & vbCrLf & "Både fødselsdato og personnummer må være registrert på pasienten!")
					ExecDDEMessage = 0
					Exit Function
				End If
				tmdCode = VB6.Format(UpgradeSupport.objPas.PasFDato, "YYMMDD") & "-" & UpgradeSupport.objPas.PasPersNr
			Case Else
				tmdCode = CStr(UpgradeSupport.objPas.Code1)
		End Select
		
		tmdLName = UpgradeSupport.objPas.PasENavn
		tmdFName = UpgradeSupport.objPas.PasFNavn
		
		' The extra fields are always empty, so Add and Change end in three empty bracket pairs;
		' code ABC gives [Search][ABC].
		strMsg1 = "[Search][" & tmdCode & "]"
		strMsg2 = "[Add][" & tmdCode & "][" & tmdFName & "][" & tmdLName & "][" & tmdExtra1 & "][" & tmdExtra2 & "][" & tmdExtra3 & "]"
		strMsg4 = "[Change][" & tmdCode & "][" & tmdFName & "][" & tmdLName & "][" & tmdExtra1 & "][" & tmdExtra2 & "][" & tmdExtra3 & "]"
		
		' Only a missing file stops here, returning the default 0; other WinExec results go on to
		' the DDE steps.
		lRet = WINApi.WinExec(strCMD, WINApi.ShowWindowCommands.SW_RESTORE)
		
		If lRet = WINApi.LoadResultEnum.ERROR_FILE_NOT_FOUND Then
			Call UserMessage.ShowError("Kunne ikke starte DentalEye, kontroller innstillingene for Digital norrador")
			Exit Function
		End If
		
		On Error GoTo LocalErr
		
		Const DMLERR_NO_ERROR As Short = 0
		
		If WINApi.DdeInitialize(hWnd, AddressOf DdeCallback, WINApi.AppClassInitEnum.MF_POSTMSGS Or WINApi.AppClassInitEnum.MF_SENDMSGS Or WINApi.AppClassInitEnum.APPCMD_CLIENTONLY, 0) <> DMLERR_NO_ERROR Then
			ExecDDEMessage = 0
			Exit Function
		Else
			
			'    ' Connect to the server (the application name) and the given topic
			'    ' Dette er bare et navn, men kan være hva som helst. Viktig er at
			'    ' man bruker samme navn til både server connect og transaksjon
			'    ' under.
			CB = WINApi.RegisterClipboardFormat("CF_TEXT")
			
			' 1004 is CP_WINANSI; the service and topic names must match what the server
			' registers.
			x0 = WINApi.DdeCreateStringHandle(hWnd, "DENTEYE", 1004)
			Y0 = WINApi.DdeCreateStringHandle(hWnd, "Patient", 1004)
			hDDE.iCodePage = 1004
			hDDE.cb = Len(hDDE)
			As0 = WINApi.DdeConnect(hWnd, x0, Y0, hDDE)
			
			If As0 <> 0 Then
				' Hex value of flag
				CX = &H4050
				
				' Search sends Add first so the patient exists before the search; any other
				' argument sends nothing and still returns 1.
				Select Case strArg
					
					'SEARCH
					Case "Search"
						Call WINApi.DdeClientTransaction(strMsg2, Len(strMsg2), As0, Y0, CB, CX, 2000, 0)
						Call WINApi.DdeClientTransaction(strMsg1, Len(strMsg1), As0, Y0, CB, CX, 2000, 0)
						
						'ADD
					Case "Add"
						Call WINApi.DdeClientTransaction(strMsg2, Len(strMsg2), As0, Y0, CB, CX, 2000, 0)
						
						' CHANGE
					Case "Change"
						Call WINApi.DdeClientTransaction(strMsg4, Len(strMsg4), As0, Y0, CB, CX, 2000, 0)
				End Select
			End If
			
			' Handles are freed in reverse order of creation, each only if nonzero; the return
			' values are ignored.
			If hWnd Then
				If As0 Then
					If Not WINApi.DdeDisconnect(As0) Then
					End If
				End If
				
				If x0 Then
					If Not WINApi.DdeFreeStringHandle(hWnd, x0) Then
					End If
				End If
				
				If Y0 Then
					If Not WINApi.DdeFreeStringHandle(hWnd, Y0) Then
					End If
				End If
				
				If Not WINApi.DdeUninitialize(hWnd) Then
				End If
			End If
		End If
		
		ExecDDEMessage = 1
		
		
		Exit Function
		
LocalErr: 
		' Error 282 means no DDE server answered; Yes resumes at the failing statement, and No
		' leaves the result at 0.
		If Err.Number = 282 Then 
			'No DDE-server running, try again?
			If UserMessage.ShowQuestion("Kunne ikke opprette kommunikasjon med DentalEye" & vbCrLf & "Vil du prøve på nytt?") = System.Windows.Forms.DialogResult.Yes Then
				Resume
			End If
		Else
			Call UserMessage.ShowWarning("DDE-link DentalEye" & vbCrLf & Err.Number & " - " & Err.Description)
			ExecDDEMessage = 0
		End If
		
		
	End Function
	
	''' <summary>
	''' Required by DdeInitialize; as a client-only instance this code handles no callbacks.
	''' </summary>
	Private Sub DdeCallback(ByVal uType As Integer, ByVal uFmt As Integer, ByVal hConv As Integer, ByVal hszString1 As Integer, ByVal hszString2 As Integer, ByVal hData As Integer, ByVal dwData1 As Integer, ByVal dwData2 As Integer)
	End Sub
End Class
