Imports PPPCOMSERVERLib
Imports System.Data.SqlClient
Imports System.Timers
Imports OPUS.Global
Imports OPUS.UI.General
Imports Opus.SystemSupport
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class OpusPosPay

#Region "Props"

	Private WithEvents ppp As PPPCOMSERVERLib.CoPPPCOMServer
	Private _terminalRequest As pppRequestType

	Private Structure TpppFields

		Public ReqType As String
		<VBFixedString(12)>
		Public ReqPosRef As String
		Public ReqOperID As String
		Public ReqTotAmount As String
		Public ReqCurrency As String
		Public ReqCabAmount As String
		Public ReqTipAmount As String
		Public ReqPPUI As String
		Public ReqExpiryDate As String
		Public ReqCVC As String
		Public ReqManCardNo As String
		Public ReqOrigAuthCode As String
		Public ReqSelMerchantID As String
		Public ReqSelTermID As String
		Public ReqPreAuthID As String
		Public ReqReportType As String
		Public ReqAcquirerID As String
		Public ReqReportProfile As String
		Public ReqExtra As String

		Public RespOrgReqType As String
		Public RespCode As String
		Public RespTextL As String
		Public RespTextS As String
		Public RespTextP As String
		Public RespTextR As String
		Public RespReceiptType As String
		Public RespCurrencyStr As String
		Public RespTotAmountF As String
		Public RespCabAmountF As String
		Public RespTipAmountF As String
		Public RespAuthRef As String
		Public RespCardIssNumber As String
		Public RespCardIssName As String
		Public RespCardNo As String
		Public RespCardNoScreen As String
		Public RespExpireDatePr As String
		Public RespAcquirerStr As String
		Public RespMerchantID As String
		Public RespTermID As String
		Public RespTransDateTime As String
		Public RespExtra As String
		Public RespTextS1 As String
		Public RespTextS2 As String
		Public RespTextS3 As String
		Public RespTextS4 As String

	End Structure
    Private pppFields As TpppFields

	Private Structure TpppEvent

		Public ID As Integer
		Public Type As Integer
		Public Desc As String

	End Structure
    Private pppLastEvent As TpppEvent

    Private pppEventStack As Collection

	Private Const BUFFERLEN As Short = 2048

    ' ppp Version in which this program was written for
	Private lMajorVersion As Integer
	Private lMinorVersion As Integer

	Private POSPayState As ppStateType
	Private POSPayResult As ppResultType

    ' Pos Payment Transaction properties
	Private TransState As ppStateType
    Private dtmDateTime As DateTime
    Private lLastSentSeqNbr As Integer
    Private lLastReceivedSeqNbr As Integer
    Private sTransDescription As String
    Private sRefNo As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(10)
    Private sSeqNo As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(4)
    Private sStatus As String
    Private lReversal As Integer
    Private sRespData As String
    Private sRespDataPr1 As String
    Private sRespDataPr2 As String

	Private WithEvents tmrMsg As System.Timers.Timer
	Private WithEvents frmStatus As frmPOSPay

#End Region

	''' <summary>
	''' List events
	''' </summary>
	''' <param name="EventID">The event ID</param>
	''' <param name="EventType">Integer event type</param>
	''' <param name="EventDescr">String event text</param>
	Private Sub AddEventToList(ByVal EventID As Integer, ByVal EventType As Integer, ByVal EventDescr As String)
        frmStatus.AddToEventList("->       Event: " & Now)
        frmStatus.AddToEventList("            ID: " & EventID)
		frmStatus.AddToEventList("          Type: " & EventType)
		frmStatus.AddToEventList("          Desc: " & EventDescr)
	End Sub

	''' <summary>
	''' List cancel request and return codes
	''' </summary>
	''' <param name="lRetVal">Integer return code</param>
	Private Sub AddCancelToList(ByVal lRetVal As Integer)
        frmStatus.AddToEventList("->   CancelReq: " & Now)
		frmStatus.AddToEventList("        RetVal: " & lRetVal)
	End Sub

	''' <summary>
	''' List authorisation request and return codes
	''' </summary>
	''' <param name="Code">Integer an alphanumeric trasaction confirmation</param>
	''' <param name="lRetVal">Integer return code</param>
	Private Sub AddAuthCodeToList(ByVal Code As String, ByVal lRetVal As Integer)
        frmStatus.AddToEventList("-> AddAuthCode: " & Now)
		frmStatus.AddToEventList("          Code: " & Code)
		frmStatus.AddToEventList("        RetVal: " & lRetVal)
	End Sub

	''' <summary>
	''' List pppSendRequest data to be sent
	''' </summary>
	''' <param name="reqProfile">Short - Defines which request fields in ReqFields is required</param>
	''' <param name="reqData">String - Data required to be sent to terminal</param>
	''' <param name="lRetVal">Integer return code</param>
	Private Sub AddRequestToList(ByVal reqProfile As Short, ByVal reqData As String, ByVal lRetVal As Integer)
        frmStatus.AddToEventList("-> SendRequest: " & Now)
        frmStatus.AddToEventList("       Profile: " & reqProfile)
		frmStatus.AddToEventList("          Data: " & reqData)
		frmStatus.AddToEventList("        RetVal: " & lRetVal)
	End Sub

	''' <summary>
	''' List pppGetResponse data to be sent
	''' </summary>
	''' <param name="respProfile">Short - Defines which request fields in ReqFields is required</param>
	''' <param name="respType">String input - determines which response data required</param>
	''' <param name="respData">String - the values in response to the request defined by respType</param>
	''' <param name="respDataPr1">String - the values in response to the request defined by respType</param>
	''' <param name="respDataPr2">String - the values in response to the request defined by respType</param>
	''' <param name="selMerchantId">String - input indicating which receipt data required</param>
	''' <param name="selTermId">String - input indicating which receipt data required</param>
	''' <param name="lRetVal">Integer return code</param>
	''' <param name="Extra">String - contains return string to be used by Opus</param>
	Private Sub AddResponseToList(ByVal respProfile As Short, ByVal respType As String, ByVal respData As String, _
								 ByVal respDataPr1 As String, ByVal respDataPr2 As String, _
								 ByVal selMerchantId As Integer, ByVal selTermId As Integer, _
								 ByVal lRetVal As Integer, ByVal Extra As String)
        frmStatus.AddToEventList("-> GetResponse: " & Now)
        frmStatus.AddToEventList("       Profile: " & respProfile)
		frmStatus.AddToEventList("          Type: " & respType)
		frmStatus.AddToEventList("          Data: " & Trim(respData))
		frmStatus.AddToEventList("           Pr1: " & Trim(respDataPr1))
		frmStatus.AddToEventList("           Pr2: " & Trim(respDataPr2))
		frmStatus.AddToEventList("        RetVal: " & lRetVal)
	End Sub


    ''' <summary>
    ''' Set the sStatus string which defines the contents of the POSPAY field in the Betaling db. table
    ''' </summary>
    Private Sub SetStatus()

        ' Builds a 3-character status: a 2-letter code from the receipt type, then the first
        ' character of the issuer number, or "0" if there is none. Example: receipt type "1" with
        ' issuer "04" gives "DA0".
        Select Case Trim(pppFields.RespReceiptType)
            Case "3", "4", "5", "101", "102", "103", "104", "105", "106"
                sStatus = "D@"
            Case "1", "2", "6"
                sStatus = "DA"
            Case Else
                sStatus = "D@"
        End Select

        Dim sTmp As String = Left(pppFields.RespCardIssNumber, 1)
        If sTmp = "" Then
            sStatus &= "0"
        Else
            sStatus &= sTmp
        End If

        ' Event 1700 overrides the receipt-type result, whatever the receipt type or issuer.
        If pppLastEvent.ID = 1700 Then
            sStatus = "DA1"
        End If

    End Sub

	''' <summary>
	''' Extract required data from string following ppp request
	''' </summary>
	''' <param name="sRespData">String - Data received following pppGetResponse request</param>
    Private Sub ParseResponse(ByRef sRespData As String)

        Dim asTokens() As String
        ' Each token is a 2-character tag, the "{" at position 3, and the value from position 4.
        ' This is the same "tag{value}" form SetField builds. Example: "R2{101" gives
        ' RespReceiptType "101".
        asTokens = Split(sRespData, "}")

        For counter As Integer = 0 To UBound(asTokens)

            ' Mid truncates each value to the width given. R0 and R1 both write RespCode, so the
            ' later one in the string wins. A tag missing from this response keeps the value from
            ' an earlier response, because pppFields is never cleared here.
            Select Case Left(asTokens(counter), 2)
                Case "R0"
                    pppFields.RespCode = Mid(asTokens(counter), 4, 3)
                Case "R1"
                    pppFields.RespCode = Mid(asTokens(counter), 4, 2)
                Case "RL"
                    pppFields.RespTextL = Mid(asTokens(counter), 4, 250)
                Case "RS"
                    pppFields.RespTextS = Mid(asTokens(counter), 4, 50)
                Case "RP"
                    pppFields.RespTextP = Mid(asTokens(counter), 4, 100)
                Case "RR"
                    pppFields.RespTextR = Mid(asTokens(counter), 4, 200)
                Case "R2"
                    pppFields.RespReceiptType = Mid(asTokens(counter), 4, 3)
                Case "AC"
                    pppFields.RespCurrencyStr = Mid(asTokens(counter), 4, 3)
                Case "A0"
                    pppFields.RespTotAmountF = Mid(asTokens(counter), 4, 13)
                Case "A1"
                    pppFields.RespCabAmountF = Mid(asTokens(counter), 4, 13)
                Case "A2"
                    pppFields.RespTipAmountF = Mid(asTokens(counter), 4, 13)
                Case "RA"
                    pppFields.RespAuthRef = Mid(asTokens(counter), 4, 13)
                Case "C1"
                    pppFields.RespCardIssNumber = Mid(asTokens(counter), 4, 2)
                Case "CN"
                    pppFields.RespCardIssName = Mid(asTokens(counter), 4, 16)
                Case "C9"
                    pppFields.RespCardNo = Mid(asTokens(counter), 4, 19)
                Case "CX"
                    pppFields.RespCardNoScreen = Mid(asTokens(counter), 4, 19)
                Case "CE"
                    pppFields.RespExpireDatePr = Mid(asTokens(counter), 4, 7)
                Case "T0"
                    pppFields.RespAcquirerStr = Mid(asTokens(counter), 4, 3)
                Case "T1"
                    pppFields.RespMerchantID = Mid(asTokens(counter), 4, 8)
                Case "T2"
                    pppFields.RespTermID = Mid(asTokens(counter), 4, 8)
                Case "TD"
                    pppFields.RespTransDateTime = Mid(asTokens(counter), 4, 16)
                Case "X0"
                    pppFields.RespExtra = Mid(asTokens(counter), 4, 30)
                Case "S1"
                    pppFields.RespTextS1 = Mid(asTokens(counter), 4, 100)
                Case "S2"
                    pppFields.RespTextS2 = Mid(asTokens(counter), 4, 400)
                Case "S3"
                    pppFields.RespTextS3 = Mid(asTokens(counter), 4, 100)
                Case "S4"
                    pppFields.RespTextS4 = Mid(asTokens(counter), 4, 400)
                Case Else
            End Select

        Next

    End Sub

	''' <summary>
	''' Take action depending on notification from PosPay terminal
	''' </summary>
	''' <param name="EventID">Integer - notification of result</param>
	''' <returns>Action - pppEventComplete Enum</returns>
    Private Function EventCompleteResult(ByVal EventID As Integer) As pppEventCompleteResult

        ' The final state depends on this mapping. Any ID not listed returns pppUnknown, which the
        ' timer handler treats as denied.
        Select Case EventID
            Case pppEventComplete.pppApprovedReversal, 1710
                Return pppEventCompleteResult.pppReversalApproved
            Case 1510, 1511
                Return pppEventCompleteResult.pppCancelled
            Case 1101, 1512, 1514, 1515, 1516, 1518
                Return pppEventCompleteResult.pppRejected
            Case 1517, 1543
                Return pppEventCompleteResult.pppReversalRejected
            Case 1700, 1711, 1712
                Return pppEventCompleteResult.pppApproved
            Case 1701, 1702, 1703, 1704, 1705, 1706, 1707
                Return pppEventCompleteResult.pppApprovedWithSign
            Case 1905
                Return pppEventCompleteResult.pppApprovedPing
            Case Else
                Return pppEventCompleteResult.pppUnknown
        End Select

	End Function

	''' <summary>
	''' Return string describing error
	''' </summary>
	''' <param name="RetVal">Integer return code</param>
	Private Sub ShowRetValText(ByVal RetVal As Integer)
		Dim RetValText As String

		Select Case RetVal
			Case pppStatusCode.ProcessBusy
                RetValText = "POSPay opptatt, prøv igjen"
			Case pppStatusCode.SynchMethodFailed
                RetValText = "Funksjon ikke mulig"
			Case 209
                RetValText = "Problem med PIN-pad"
			Case Else
                RetValText = "Ukjent årsak. Kontakt support"
		End Select

		' The second call appends to the text the first call just set, so the code line appears
		' above the reason.
		frmStatus.SetAnswerText("Systemfeil " & RetVal & vbNewLine)
		frmStatus.SetAnswerText(frmStatus.txtAnswer.Text & RetValText & vbNewLine)

	End Sub

	''' <summary>
	''' Pad numeric string with leading zeros
	''' </summary>
	''' <param name="Dest">String - the string to be padded</param>
	''' <param name="Source">String - the string containing the value</param>
	Private Sub PadNumString(ByRef Dest As String, ByRef Source As String)

		' The width is the current length of Dest, and Source keeps its rightmost characters.
		' Example: Dest "0000" with Source "12" gives "0012", and Source "123456" gives "3456".
		Dest = Right(New String("0", Len(Dest)) & Source, Len(Dest))

	End Sub

    ''' <summary>
    ''' Pad string with leading space
    ''' </summary>
    ''' <param name="Dest">String - the string to be padded</param>
    ''' <param name="Source">String - the string containing the value</param>
    Private Sub PadAlphaString(ByRef Dest As String, ByRef Source As String)
        ' Same rule as PadNumString, with spaces as padding.
        Dest = Right(New String(Chr(32), Len(Dest)) & Source, Len(Dest))
    End Sub

	''' <summary>
	''' Set a value within a inter-process request string
	''' </summary>
	''' <param name="Tag">String - the request string to be set</param>
	''' <param name="Data">String - the data value</param>
	''' <returns>String - the filled request string</returns>
	Private Function SetField(ByRef Tag As String, ByRef Data As String) As String

		' Insert a value into the ppp request string
        Dim fil As String = Tag & "{" & Trim(Data) & "}"
        Return fil

    End Function


    ''' <summary>
    ''' Cancel the current request
    ''' </summary>
	Private Function pppCancelRequest() As Integer

		Dim lRetVal As Integer

		' Close the ppp terminal
		' It is possible we only need to call this once
		' between calls to the Initialise function, however to be
		' certain it is always done we are calling it
		' with each set of requests

		' But first we must remove any remaining terminal responses
		' by taking the most up to date response and ignoring it
		On Error GoTo pppCancelError
		' Val returns 0 for an empty or non-numeric ID, so an unset merchant or terminal is passed
		' as 0.
		Dim merchantId As Integer = Convert.ToInt32(Val(pppFields.ReqSelMerchantID))
		Dim termId As Integer = Convert.ToInt32(Val(pppFields.ReqSelTermID))

		Dim RespCodeType1Tmp As String = "IR"
		Dim RespDataTmp As String = "", RespDataTmpPr1 As String = "", RespDataTmpPr2 As String = ""
		Dim RespExtraTmp As String = ""

		Dim selSeqNbr As Integer = 0

		' Have we sent a transaction request to the terminal which is waiting for a response?
		If State = ppStateType.ppBusy Then
			' When a request is pending, the latest response is read with profile -1 and thrown
			' away, so it is not picked up after the cancel.
			ppp.GetResponse(-1, RespCodeType1Tmp, RespDataTmp, 1000, RespDataTmpPr1, 5000, RespDataTmpPr2, 5000, merchantId, termId, selSeqNbr, RespExtraTmp)
		End If

		' Cancel the event and the request
		ppp.CancelReq(merchantId, termId, lRetVal)

		' List the cancel event data
		AddCancelToList(lRetVal)

		If lRetVal = 0 Then
			' Success
		Else
			ShowRetValText(lRetVal)
			If lRetVal = pppStatusCode.ProcessBusy Then
				' This has probably occurred since last event
				' check for a response in pppGetResponse
			Else
				POSPayState = ppStateType.ppError
				POSPayResult = ppResultType.ppFailure
			End If
		End If

        Return lRetVal

pppCancelError:

		POSPayState = ppStateType.ppError
		POSPayResult = ppResultType.ppFailure
		Return 1

	End Function

    ''' <summary>
    ''' Perform a voice authorisation
    ''' </summary>
    ''' <param name="Code">String - an alphanumeric transaction confirmation</param>
	Private Function pppAuthorizeRequest(ByRef Code As String) As Integer

		Dim lRetVal As Integer

		' Close the ppp terminal
		' It is possible we only need to call this once
		' between calls to the Initialise function, however to be
		' certain it is always done we are calling it
		' with each set of requests

		On Error GoTo pppAuthorizeError

		Dim merchantId As Integer = Convert.ToInt32(Val(pppFields.ReqSelMerchantID))
		Dim termId As Integer = Convert.ToInt32(Val(pppFields.ReqSelTermID))

		ppp.AddVoiceAuthCode(Code, merchantId, termId, lRetVal)

		' List the authorisation request
		AddAuthCodeToList(Code, lRetVal)

		If lRetVal = 0 Then
			' Success
		Else
			ShowRetValText(lRetVal)
			If lRetVal = pppStatusCode.ProcessBusy Then
				' This has probably occurred since last event
				' check for a response in pppGetResponse
			Else
				POSPayState = ppStateType.ppError
				POSPayResult = ppResultType.ppFailure
			End If
		End If

        Return lRetVal

pppAuthorizeError:

		POSPayState = ppStateType.ppError
		POSPayResult = ppResultType.ppFailure
		Return 1

	End Function

    ''' <summary>
    ''' Get terminal response after event advice
    ''' </summary>
	Private Function pppGetResponse(ByRef ResponseType As pppResponseType) As Integer

		Dim lRetVal As Integer
		Dim RespCodeType As String = ""
		' The buffers are preallocated to 2048 characters, and their lengths are passed to the COM
		' server. Trim later removes the unused padding.
		Dim RespData As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(BUFFERLEN)  ' define buffer length for data sent from PPP
		Dim RespDataP1 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(BUFFERLEN)
		Dim RespDataP2 As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(BUFFERLEN)
		Dim respProfile As Short
		Dim selMerchantId As Integer
		Dim selTermId As Integer
		Dim RespExtra As String = ""

		' Profile 4 is pppRespProfileType.ReturnPr1Pr2S1S2S3S4. It returns both receipts (Pr1
		' customer, Pr2 shop) as well as the data string.
		respProfile = 4

		Select Case ResponseType
			Case pppResponseType.GetReceiptData
				RespCodeType = "RE"
			Case pppResponseType.GetReconciliationData
				RespCodeType = "RC"
			Case pppResponseType.GetReportData
				RespCodeType = "RP"
			Case pppResponseType.GetEventData
				RespCodeType = "GE"
			Case Else
		End Select

		selMerchantId = Convert.ToInt32(Val(pppFields.ReqSelMerchantID))
		selTermId = Convert.ToInt32(Val(pppFields.ReqSelTermID))
		RespExtra = ""
		ppp.GetResponse(respProfile, RespCodeType, RespData.Value, Len(RespData.Value), RespDataP1.Value, Len(RespDataP1.Value), RespDataP2.Value, Len(RespDataP2.Value), selMerchantId, selTermId, lRetVal, RespExtra)

		' On failure sRespData and the receipts keep their previous values. The log line below
		' shows those values, not this call's buffers.
		If lRetVal <> 0 Then
			ShowRetValText(lRetVal)
			POSPayState = ppStateType.ppError
			POSPayResult = ppResultType.ppFailure
            AddResponseToList(respProfile, RespCodeType, sRespData, sRespDataPr1, sRespDataPr2, selMerchantId, selTermId, lRetVal, RespExtra)
            Return lRetVal
		End If

        sRespData = Trim(RespData.Value)
        ParseResponse(sRespData)
        sRespDataPr1 = Trim(RespDataP1.Value)
        sRespDataPr2 = Trim(RespDataP2.Value)

        AddResponseToList(respProfile, RespCodeType, sRespData, sRespDataPr1, sRespDataPr2, selMerchantId, selTermId, lRetVal, RespExtra)

        Return lRetVal

	End Function

    ''' <summary>
    ''' Create the status window
    ''' </summary>
    Private Sub PreparePosPayWindow(ByVal text As String)
        If frmStatus IsNot Nothing Then frmStatus.Dispose()
        frmStatus = New frmPOSPay

        With frmStatus
            .Text = "POSPay"
            ' Totamnt must be set before a transaction starts. With no amount the getter raises,
            ' and Purchase, Refund or PurchaseManual return ppFailure with state ppClosed.
            .lblInfo.Text = text & " kr " & VB6.Format(Totamnt, "#####0.00")
            .txtAnswer.Text = ""
        End With
    End Sub

    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a pool thread, not the UI thread. The timer is
    ''' disabled first so each started timer handles the stored event once.
    ''' </summary>
    Private Sub tmrMsg_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.Timers.ElapsedEventArgs) Handles tmrMsg.Elapsed
        Dim LocalEvent As TpppEvent

        ' Only the most recent event is handled. If several events arrive before the timer fires,
        ' the earlier ones were only logged.
        LocalEvent = pppLastEvent
        tmrMsg.Enabled = False

        With LocalEvent
            Select Case .Type
                Case pppEventType.pppEventError
                    POSPayState = ppStateType.ppError
                    POSPayResult = ppResultType.ppFailure
                    frmStatus.SetInfoText(ProjectResources.OpusPosPay_Error)

                Case pppEventType.pppEventProcessComplete
                    ' Get the result data returned from the terminal
                    ' The nature of the data returned depends on what request has been sent

                    Select Case EventCompleteResult(.ID)
                        ' The event complete indicates that our request has been
                        ' authorised by the PosPay terminal
                        Case pppEventCompleteResult.pppApproved, _
                             pppEventCompleteResult.pppApprovedWithSign, _
                             pppEventCompleteResult.pppReversalApproved

                            ' To obtain the data from pppResponse, we issue a response
                            ' ResponseType depends on the event generated
                            Dim ResponseType As pppResponseType
                            ' Receipt data is requested for every approved result, whatever
                            ' request type was sent.
                            ResponseType = pppResponseType.GetReceiptData

                            ' Get data which has been sent in reply to our request
                            If pppGetResponse(ResponseType) = 0 Then
                                ' Authorise Customer
                                TransState = ppStateType.ppAuthorized

                                ' SetStatus must run after pppGetResponse, because it reads
                                ' RespReceiptType and RespCardIssNumber parsed from that response.
                                SetStatus()

                                ' Process Response Data as required by Customer
                                POSPayState = ppStateType.ppAuthorized
                                POSPayResult = ppResultType.ppSuccess

                                ' Display the text from the terminal and the customer receipt
                                frmStatus.SetInfoText(pppFields.RespTextS)
                                frmStatus.SetAnswerText(CustomerReceipt)

                                ' Check Receipt Type returned in event complete
                                Dim sReceiptCode As String = Trim(pppFields.RespReceiptType)

                                ' Per pppReceiptType, 1, 3, 5 and 101, 103, 105 leave the sale
                                ' authorised, and Cancel becomes a void. The even codes and 202
                                ' mean the terminal already reversed it, so the state becomes
                                ' ppReversed and Reversal 1.
                                Select Case sReceiptCode
                                    Case "1", "3", "5", "101", "103", "105"
                                        frmStatus.SetCancelText(ProjectResources.OpusPosPay_CmdVoid)
                                    Case "2", "4", "6", "102", "104", "106", "202"
                                        TransState = ppStateType.ppReversed
                                        SetStatus()
                                        POSPayState = ppStateType.ppReversed
                                        lReversal = 1
                                        ' Go straight to auto void.
                                        frmStatus.SetInfoText(ProjectResources.OpusPosPay_Voided)
                                        frmStatus.CancelVisible(False)
                                    Case Else

                                End Select

                                frmStatus.SendVisible(True)
                                frmStatus.SendEnabled(True)
                                frmStatus.SendSetFocus()

                            Else
                                POSPayState = ppStateType.ppError
                                POSPayResult = ppResultType.ppFailure
                                frmStatus.SetInfoText(ProjectResources.OpusPosPay_Error)

                                frmStatus.SendVisible(False)
                                frmStatus.SetCancelText(ProjectResources.OpusPosPay_CmdClose)
                                frmStatus.CancelVisible(True)
                            End If

                        Case pppEventCompleteResult.pppReversalRejected
                            ' A rejected reversal leaves the original sale standing, so the state
                            ' returns to ppAuthorized and Send closes the window.
                            POSPayState = ppStateType.ppAuthorized
                            TransState = ppStateType.ppAuthorized
                            frmStatus.SetInfoText(ProjectResources.OpusPosPay_ReversalRejected)
                            frmStatus.SendVisible(True)
                            frmStatus.SendEnabled(True)
                            frmStatus.SendSetFocus()

                        Case pppEventCompleteResult.pppRejected
                            ' The event complete indicates that our request has failed
                            POSPayState = ppStateType.ppDenied
                            frmStatus.SetInfoText(ProjectResources.OpusPosPay_Rejected)
                            frmStatus.SendVisible(False)
                            frmStatus.SetCancelText(ProjectResources.OpusPosPay_CmdClose)

                        Case pppEventCompleteResult.pppCancelled
                            ' The event complete indicates that our request has been
                            ' aborted by cancelreq()
                            POSPayState = ppStateType.ppDenied
                            frmStatus.SetInfoText(ProjectResources.OpusPosPay_Aborted)
                            frmStatus.SendVisible(False)
                            frmStatus.SetCancelText(ProjectResources.OpusPosPay_CmdClose)

                        Case pppEventCompleteResult.pppApprovedPing
                            ' A ping only returns the state to idle. The window is left unchanged.
                            POSPayState = ppStateType.ppIdle
                        Case Else
                            ' pppUnknown, including completion IDs not listed in
                            ' EventCompleteResult, is treated like a rejection.
                            POSPayState = ppStateType.ppDenied
                            frmStatus.SetInfoText(ProjectResources.OpusPosPay_Rejected)
                            frmStatus.SendVisible(False)
                            frmStatus.SetCancelText(ProjectResources.OpusPosPay_CmdClose)

                    End Select

                ' Status events need no action here. Their text was already appended by
                ' ppp_HandleEvent.
                Case pppEventType.pppEventStatus

                ' These events are sent directly from the IMS terminal
                ' therefore ppError will be set subsequently when the Java error
                ' is notified to the ppp
                Case pppEventType.pppEventUI
                    ' Only the authorisation prompt is handled. Other UI event IDs are logged but
                    ' change nothing.
                    Select Case .ID
                        Case pppEventUI.pppAuthorize
                            ' Show input box for voice authorisation code
                            frmStatus.CtrlNrTxtVisible(True)
                            frmStatus.CtrlNrLblVisible(True)
                            frmStatus.CtrlNrTxtSetFocus()
                            frmStatus.SendVisible(True)
                            ' In ppHold, Send submits the typed code and Cancel calls
                            ' pppCancelRequest.
                            POSPayState = ppStateType.ppHold
                    End Select
                Case Else

            End Select
        End With

    End Sub



	''' <summary>
	''' Respond to events flagged by pppCOMServer
	''' </summary>
	''' <param name="EventID">Integer event indicator</param>
	''' <param name="EventType">Integer event type indicator</param>
	''' <param name="EventDescr">String that is sent with event</param>
	Private Sub ppp_HandleEvent(ByVal EventID As Integer, ByVal EventType As Integer, ByVal EventDescr As String) Handles ppp.HandleEvent

		' Write the received event info to the output list
		AddEventToList(EventID, EventType, EventDescr)

		' Each event's text is appended, so the answer box holds the full terminal dialogue.
		frmStatus.SetAnswerText(frmStatus.txtAnswer.Text & EventDescr & vbNewLine)

		' Save the last event and display the event text
		' in the info area
		pppLastEvent.ID = EventID
		pppLastEvent.Type = EventType
		pppLastEvent.Desc = EventDescr

		' Deal with the event outside of this routine
		' Start a Timer to do this
		If tmrMsg IsNot Nothing Then
			tmrMsg.Enabled = True
		End If

	End Sub


    ''' <summary>
    ''' Remove blank lines and return text in left collumn, followed by right collumn text
    ''' </summary>
	Private Function FormatReceipt(ByVal receipt As String, ByVal responseText As String, ByVal previousReceipt As String) As String
		' The split treats CR and LF as separate separators and removes the empty entries, so
		' blank lines disappear.
		Dim regel As String() = receipt.Split(vbCrLf.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
		Dim ledd As New List(Of String)()

		For Each line In regel
			Dim tmp As String = ""
			Dim linje As String = ""
			For Each ch As Char In line
				tmp &= ch
				' tmp holds the last three characters. Two spaces followed by a non-space starts a
				' new column entry. Example: "Total  125,00" gives "Total  " and "125,00".
				If tmp.Length = 3 AndAlso tmp.Substring(0, 2) = "  " AndAlso ch <> " " Then
					ledd.Add(linje)
					linje = ""
				End If
				linje &= ch
				If tmp.Length > 2 Then
					tmp = tmp.Remove(0, 1)
				End If
			Next

			If linje <> "" Then
				ledd.Add(linje)
			End If
			linje = ""
		Next


		' The response text heads the receipt only when there is content. A non-blank previous
		' receipt follows after a dashed separator.
		If ledd.Count <> 0 Then
			ledd.Insert(0, responseText & vbCrLf)
		End If

		ledd.Add(vbCrLf)
		If Not String.IsNullOrWhiteSpace(previousReceipt) Then
			ledd.Add("------------------")
			ledd.Add(vbCrLf)
			ledd.Add(previousReceipt)
		End If

		Return String.Join(vbCrLf, ledd).Trim()
	End Function

	''' <summary>
	''' Initialize the VB6 coclass PPPCOMSERVER.CoPPPCOMServer
	''' </summary>
    Private Sub Initialize()

        Dim ErrNo As Integer = 0
        Dim sTmp As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(7)

        ' Create the PPPCOMSERVER.CoPPPCOMServer COM object
        On Error GoTo InitError
        ' If creating the COM object fails, InitError shows the message and then falls into
        ' InitError1, so the state ends at ppClosed.
        If ErrNo = 0 Then ppp = New PPPCOMSERVERLib.CoPPPCOMServer
		tmrMsg = New System.Timers.Timer

		' Errors after the timer is created go straight to ppClosed without a message.
		On Error GoTo InitError1

        POSPayState = ppStateType.ppIdle
        POSPayResult = ppResultType.ppSuccess
        Exit Sub

InitError:

        Dim EN As Integer
        EN = Err.Number
        UserMessage.ShowError("Error: " & Err.Number & " - " & Err.Description)
InitError1:
		POSPayState = ppStateType.ppClosed
		POSPayResult = ppResultType.ppFailure
	End Sub

    Public Sub New()
        Initialize()
    End Sub

    ''' <summary>
    ''' Terminate VB6 PPPCOMSERVER.CoPPPCOMServer COM object
    ''' </summary>
    Private Sub Terminate()

        On Error GoTo TerminateError

        pppEventStack = Nothing
        If ppp IsNot Nothing Then
        End If
        Exit Sub

TerminateError:

        UserMessage.ShowError("Error: " & Err.Number & " " & Err.Description)

    End Sub

    ''' <summary>
    ''' Set the default state values
    ''' </summary>
	Public Function Init() As ppResultType

		Dim RetVal As Integer

		On Error GoTo ppInitError

		' On success Init returns its implicit value 0, which is ppSuccess. A non-zero RetVal sets
		' ppFailure and falls through into ppInitError, leaving the state at ppClosed.
		Me.ppp.Initialise("", RetVal)

        If RetVal <> 0 Then
            Init = ppResultType.ppFailure
        Else
            POSPayState = ppStateType.ppIdle
            POSPayResult = ppResultType.ppSuccess

            Return Init
        End If


ppInitError:

		POSPayState = ppStateType.ppClosed
		POSPayResult = ppResultType.ppFailure

		Return ppResultType.ppFailure

	End Function

#Region "Actual PosPay functions, used by Opus"

	''' <summary>
	''' Set the operational to idle states
	''' Places dll back into standby
	''' </summary>
	Public Function ResetState() As ppResultType
		TransState = ppStateType.ppIdle
		POSPayState = ppStateType.ppIdle
		POSPayResult = ppResultType.ppSuccess

		ResetState = ppResultType.ppSuccess

		Return ResetState

	End Function

	''' <summary>
	''' Set card number and expiry date
	''' </summary>
	''' <param name="cardNumber">String card number</param>
	''' <param name="expirationDate">String exp date</param>
	''' <returns>Return Code Enum</returns>
	Public Function SetManualCardNumber(Optional ByVal cardNumber As String = Nothing, Optional ByVal expirationDate As String = Nothing) As ppResultType

		' Called without arguments, this clears the manual card number and expiry, so an earlier
		' manual card is not reused. The return then falls back to the implicit 0, ppSuccess.
		On Error GoTo setCardNbrError
		pppFields.ReqManCardNo = cardNumber
		pppFields.ReqExpiryDate = expirationDate

		POSPayState = ppStateType.ppIdle
		POSPayResult = ppResultType.ppSuccess

        Return SetManualCardNumber

setCardNbrError:
		SetManualCardNumber = ppResultType.ppFailure
		POSPayState = ppStateType.ppClosed
		POSPayResult = ppResultType.ppFailure

		Return SetManualCardNumber

	End Function

	''' <summary>
	''' Only the receipts are cleared. sRespData and the parsed response fields keep their previous
	''' values.
	''' </summary>
	Private Sub ClearReceiptData()
		sRespDataPr1 = ""
		sRespDataPr2 = ""
	End Sub






    ReadOnly Property Trans() As ppStateType
        Get
			Return TransState
        End Get
    End Property

    ReadOnly Property State() As ppStateType
        Get
			Return POSPayState
        End Get
    End Property

    ReadOnly Property result() As ppResultType
        Get
			Return POSPayResult
        End Get
    End Property

#End Region


#Region "Transaction DB functions"

    ReadOnly Property RefID() As String
        Get
            Return pppFields.ReqPosRef
        End Get
    End Property

    Property SeqNbr() As Integer
        Get
            Return CInt(sSeqNo.Value)
        End Get
        Set(ByVal lNewVal As Integer)
            ' Left converts the number to text and keeps its first 4 characters, then pads with
            ' zeros: 57 becomes "0057", and the getter returns 57.
            PadNumString(sSeqNo.Value, Left(lNewVal, 4))
        End Set
    End Property

    Property OperatorID() As Integer
        Get
            Return Convert.ToInt32(Val(pppFields.ReqOperID))
        End Get
        Set(ByVal lNewVal As Integer)
            pppFields.ReqOperID = Trim(lNewVal)
        End Set
    End Property

    Property MerchantID() As Integer
        Get
            Return Convert.ToInt32(Val(pppFields.ReqSelMerchantID))
        End Get

        Set(ByVal lNewVal As Integer)
            pppFields.ReqSelMerchantID = Trim(lNewVal)
        End Set

    End Property

    Property CurrencyCode() As String
        Get
            Return pppFields.ReqCurrency
        End Get
        Set(ByVal sNewVal As String)
            ' Cut to 3 characters before trimming.
            pppFields.ReqCurrency = Trim(Left(sNewVal, 3))
        End Set

    End Property


    Property Totamnt() As Decimal
        Get
            ' Converts minor units back by inserting a comma before the last two digits, e.g.
            ' "12550" becomes "125,50". The parse uses the current culture, so it yields 125.50
            ' only where the comma is the decimal separator. An empty amount makes Left raise.
            Return CType(Left(pppFields.ReqTotAmount, Len(pppFields.ReqTotAmount) - 2) & "," & Right(pppFields.ReqTotAmount, 2), Decimal)
        End Get
        Set(ByVal Amount As Decimal)
            Dim StrTmp As String
            StrTmp = VB6.Format(Amount, "0.00")
            ' Stores the amount in minor units without a separator, e.g. 125.5 becomes "125.50"
            ' and then "12550". Dropping three characters removes the separator whatever the
            ' culture uses.
            pppFields.ReqTotAmount = Left(StrTmp, Len(StrTmp) - 3) & Right(StrTmp, 2)
        End Set

    End Property

    Property TerminalID() As Integer
        Get
            Return Convert.ToInt32(Val(pppFields.ReqSelTermID))
        End Get
        Set(ByVal lNewVal As Integer)
            pppFields.ReqSelTermID = Trim(lNewVal)
        End Set
    End Property

    ReadOnly Property CustomerReceipt() As String
        Get
            Return sRespDataPr1
        End Get
    End Property

    ReadOnly Property ShopReceipt() As String
        Get

            Return sRespDataPr2
        End Get
    End Property

    ReadOnly Property ResponseData() As String
        Get

            Return sRespData
        End Get
    End Property

    ReadOnly Property ReceiptType() As String
        Get
            Return pppFields.RespReceiptType
        End Get
    End Property

    ReadOnly Property RespCardNbr() As String
        Get
            Return pppFields.RespCardNo
        End Get
    End Property

    ReadOnly Property RespCardExpireDate() As String
		' PosPay returns the ExpDate in different order from expected
		Get
			' Takes the first two and last two of up to 7 characters, e.g. characters 1-2 and 6-7
			' of a 7-character value.
			Return Left(pppFields.RespExpireDatePr, 2) & Right(pppFields.RespExpireDatePr, 2)
		End Get
    End Property

    ReadOnly Property RespCardIssuerNbr() As String
        Get
            Return pppFields.RespCardIssNumber
        End Get
    End Property

    ReadOnly Property RespCardIssuerName() As String
        Get
            ' Issuer name is limited to 8 characters.
            Return Left(pppFields.RespCardIssName, 8)
        End Get
    End Property

    ReadOnly Property RespTextDisplay() As String
        Get
            Return pppFields.RespTextS
        End Get
    End Property

    ReadOnly Property RespTextPrinter() As String
        Get
            Return pppFields.RespTextP
        End Get
    End Property

    ReadOnly Property RespAuthRef() As String
        Get
            ' Authorisation reference is limited to 6 characters.
            Return Left(pppFields.RespAuthRef, 6)
        End Get
    End Property

    ReadOnly Property RespCode() As String
        Get
            Return pppFields.RespCode

        End Get
    End Property

    ''' <summary>
    ''' 1 only when the terminal returned a reversal receipt type. It is reset to 0 when each
    ''' transaction starts.
    ''' </summary>
    ReadOnly Property Reversal() As Integer
        Get
            Return lReversal
        End Get
    End Property

    ''' <summary>
    ''' Three spaces until SetStatus has run for an approved response.
    ''' </summary>
    ReadOnly Property Status() As String
        Get
            Return sStatus
        End Get
    End Property

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' ppSuccess must stay 0, because several functions return their implicit default value on
    ''' success.
    ''' </summary>
    Enum ppResultType As Integer

        ppSuccess = 0
        ppFailure = 1

    End Enum

    Enum ppStateType As Integer

        ppClosed = 1
        ppIdle = 2
        ppBusy = 3
        ppHold = 4
        ppAuthorized = 5
        ppDenied = 6
        ppError = 7
        ppReversed = 8

    End Enum

    Enum pppEventType As Integer

        pppEventStatus = 1
        pppEventError = 2
        pppEventProcessComplete = 3
        pppEventUI = 4

    End Enum

    Public Enum pppEventStatus As Integer

        pppWaitingForCard = 1
        pppWaitingForPhoneNumber = 2
        pppWaitingForPIN = 3
        pppProcessing = 4
        pppTooLateToCancel = 5
        pppWaitingForEnter = 6
        pppWrongPINRetry = 7
        pppNoEvent = 999

    End Enum

    Public Enum pppEventError As Integer

        pppUnknownCard = 3003
        pppNoContactWithPINPad = 3022
        pppWaitingForReceipt = 4000
    End Enum

    Public Enum pppEventComplete As Integer

        ' Completion of purchase request, Magnetic card reader, Mobile authorisation and Mobile SE transactions
        ' with positive result
        pppApproved1000 = 1000
        ' Completion of purchase request, Magnetic card reader, Mobile authorisation and Mobile SE transactions
        ' with positive result but event contains a Transaction ID tag
        pppApprovedWithID = 1008
        ' Completion of purchase request, Magnetic, Contactless, Mobile authorisation or Mobile SE transactions
        ' with positive result
        pppApproved1011 = 1011
        ' Completion of voice authorisation with positive result or Completion of reversal request with positive result
        pppApprovedReversal = 1017
        ' Completion of voice authorisation with negative result
        pppRejectedReversal = 1021

    End Enum

    Enum pppEventCompleteResult

        ' The result of the requested process is not known
        pppUnknown
        ' The requested process was cancelled
        pppCancelled
        ' The requested process was rejected
        pppRejected
        ' The requested process was approved
        pppApproved
        ' The requested process was approved but requires signature
        pppApprovedWithSign
        ' The requested reversal process was approved
        pppReversalApproved
        ' The requested reversal process was rejected
        pppReversalRejected
        ' The requested reversal process was a ping
        pppApprovedPing

    End Enum

    Enum pppEventUI As Integer

        ' Duplicate item, user to select appropriate action
        pppDuplicate = 2000
        ' Terminal waiting for authorisation code
        pppAuthorize = 2001
        ' Terminal request the merchant to check if card is inserted correctly
        pppIsCardInsertedCorrectly = 2005

    End Enum

    Enum pppReqProfileType As Integer

        ProfileDefault = 1

    End Enum

    Enum pppRequestType

        ' Purchase
        RequestPurchase = 1
        ' Purchase With Cashback
        RequestPurchaseWithCashback
        ' Return
        RequestReturn
        ' Reversal
        RequestReversal
        ' Manual Purchase
        RequestPurchaseManual
        ' Manual Return
        RequestReturnManual
        ' Online Reconciliation (batch)
        RequestOnlineReconciliation
        ' Report Data
        RequestReportData
        ' PreAuthorisation
        RequestPreAuthorisation
        ' Manual PreAuthorisation
        RequestPreAuthorisationManual
        ' PreAuthorisation Adjust
        RequestPreAuthorisationAdjust
        ' PreAuthorisation Close
        RequestPreAuthorisationClose

    End Enum

    Enum pppRespProfileType As Integer

        NoReturn = 1
        ReturnPr1Pr2 = 2
        ReturnS1S2S3S4 = 3
        ReturnPr1Pr2S1S2S3S4 = 4

    End Enum

    Enum pppResponseType As Integer

        GetReceiptData = 1
        GetReconciliationData = 2
        GetReportData = 3
        GetEventData = 4

    End Enum

    Enum pppStatusCode

        OK = 0                    ' Success - No errors.
        JavaVMFailed = 1          ' There was an failure initialising the Java virtual machine.
        JavaVMNotRunning = 2      ' There was an attempt to execute a Java method but the Java virtual machine was not running.
        JavaMethodNotFound = 3    ' The Java method was not found. Please check the ECR requirements are met.
        JavaMethodCallFailed = 4  ' There was a failure executing a Java method.
        COMInvalidParameter = 5   ' An invalid parameter was passed into a COM method call.
        COMMethodFailed = 6       ' A COM method returned a failure code.
        ProcessBusy = 101         ' The attempted IMS interface method cannot be executed while a process is busy.
        ProcessMissingAck = 102   ' An acknowledgement to a request was not returned.
        ProcessFailedToStart = 103 ' The IMS Interface process could not start. Please check the ECR requirements are met.

        JavaInvalidParameter = 110 ' An invalid parameter was passed into a Java method call.
        SynchMethodFailed = 111   ' A synhronous method call failed to return a result.

    End Enum

    ''' <summary>
    ''' Each reversal code is one more than its original: 1/2, 3/4, 5/6 and 101-106.
    ''' </summary>
    Enum pppReceiptType

        pppPIN = 1
        pppPINReversal = 2
        pppSignature = 3
        pppSignatureReversal = 4
        pppRefund = 5
        pppRefundReversal = 6
        ' Codes 101 to 106 are related to Offline authorisations
        ' Codes for GetReceiptData
        ' 101 Original of account receipt for Offline electronic signature purchase usage
        pppOfflineElectronicSignature = 101
        ' 102 Copy of account receipt for Offline electronic signature purchase reversal usage
        pppOfflineElectronicSignatureReversal = 102
        ' 103 Original of account receipt for Offline paper-based signature purchase usage
        pppOfflinePaperbasedSignature = 103
        ' 104 Copy of account receipt for Offline paper-based signature purchase reversal usage
        pppOfflinePaperbasedSignatureReversal = 104
        ' 105 Original of account receipt for Offline credit card signature purchase usage
        pppOfflineCreditCardSignature = 105
        ' 106 Copy of account receipt for Offline credit card signature purchase reversal usage
        pppOfflineCreditCardSignatureReversal = 106
        ' Error situation receipt, covers all other error codes
        pppErrorSituation = 199

    End Enum

#End Region

    Public Function PurchaseManual(ByVal cardNumber As String, ByVal expirationDate As String) As ppResultType
        On Error GoTo pppCloseError
        tmrMsg = New System.Timers.Timer()

        PreparePosPayWindow(ProjectResources.modCAT_PosPayPayment)
        lReversal = 0
        sStatus = "   "

        SetPosRef()
        SetManualCardNumber(cardNumber, expirationDate)
        ClearReceiptData()

        Select Case State

            Case ppStateType.ppIdle
                StartPosPayTransaction(pppRequestType.RequestPurchaseManual)
                frmStatus.ShowDialog()
                Return ppResultType.ppSuccess

            Case Else
                UserMessage.ShowError(ProjectResources.OpusPosPay_PosPayNotReady)
                Return ppResultType.ppFailure

        End Select

pppCloseError:
        POSPayState = ppStateType.ppClosed
        POSPayResult = ppResultType.ppFailure

        Return ppResultType.ppFailure
    End Function

    ''' <summary>
    ''' Start the ReturnRequest request
    ''' </summary>
    ''' <remarks>Set the staus window, then start the refund</remarks>
    Public Function Refund() As ppResultType

        On Error GoTo pppCloseError
        tmrMsg = New System.Timers.Timer()

        PreparePosPayWindow(ProjectResources.modCAT_PosPayRefund)
        lReversal = 0
        sStatus = "   "
        SetPosRef()
        SetManualCardNumber()
        ClearReceiptData()

        Select Case State

            Case ppStateType.ppIdle
                StartPosPayTransaction(pppRequestType.RequestReturn)
                frmStatus.ShowDialog()
                Return ppResultType.ppSuccess

            Case Else
                UserMessage.ShowError(ProjectResources.OpusPosPay_PosPayNotReady)
                Return ppResultType.ppFailure

        End Select

pppCloseError:

        POSPayState = ppStateType.ppClosed
        POSPayResult = ppResultType.ppFailure

        Return ppResultType.ppFailure

	End Function

    ''' <summary>
    ''' Start the PurchaseRequest request
    ''' </summary>
    ''' <remarks>Set the staus window, then start the purchase</remarks>
	Public Function Purchase() As ppResultType

		On Error GoTo pppCloseError
        ' A new timer per transaction. Assigning the WithEvents field moves the Elapsed handler to
        ' this timer.
        tmrMsg = New System.Timers.Timer()

        PreparePosPayWindow(ProjectResources.modCAT_PosPayPayment)
        lReversal = 0
        sStatus = "   "

        ' SetPosRef sets the state to ppIdle on success and to ppClosed on any error, for example
        ' an empty or non-numeric stored sequence number. The State check below depends on this,
        ' and it also discards any state left from the previous transaction.
        SetPosRef()
        SetManualCardNumber()
        ClearReceiptData()

        Select Case State

			Case ppStateType.ppIdle
                StartPosPayTransaction(pppRequestType.RequestPurchase)
                ' ShowDialog blocks until the window closes with CloseOK set. ppSuccess only means
                ' the window ran, so the caller must read State, Trans, Status and Reversal for
                ' the outcome.
                frmStatus.ShowDialog()
                Return ppResultType.ppSuccess

            Case Else
                UserMessage.ShowError(ProjectResources.OpusPosPay_PosPayNotReady)
                Return ppResultType.ppFailure

        End Select

pppCloseError:

        POSPayState = ppStateType.ppClosed
        POSPayResult = ppResultType.ppFailure

        Return ppResultType.ppFailure

    End Function

	''' <summary>
    ''' Confirm and close transaction window or send a subsequent request to the terminal if in busy mode
    ''' Accessible via the SEND button
	''' </summary>
	Private Sub cmdSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles frmStatus.Send

		' Hide Control Nr from UI. Not applicable in this scenario
		frmStatus.CtrlNrTxtVisible(False)
		frmStatus.CtrlNrLblVisible(False)

		Select Case State
            ' The idle state is reached immediately from the Purchase, Refund and PurchaseManual methods
            Case ppStateType.ppIdle
                ' The first request of a transaction is sent from here, through
                ' StartPosPayTransaction.
                frmStatus.SetAnswerText("")
                pppSendRequest(_terminalRequest)
            Case ppStateType.ppHold
                ' An empty code is refused, and the input is shown again because it was hidden at
                ' the top of this handler.
                If frmStatus.txtCtrlNr.Text = "" Then
                    UserMessage.ShowWarning(ProjectResources.OpusPosPay_EnterAuthorizationNumber)
                    frmStatus.CtrlNrTxtVisible(True)
                    frmStatus.CtrlNrLblVisible(True)
                Else
                    ' Send Authorisation Code
                    pppAuthorizeRequest((frmStatus.txtCtrlNr.Text))
                End If
            ' "Close" buttons
            Case ppStateType.ppAuthorized, ppStateType.ppReversed, ppStateType.ppDenied
                frmStatus.CloseOK = True
                frmStatus.Close()
			Case ppStateType.ppError
				' Close transaction
				frmStatus.CloseOK = True
                frmStatus.Close()

			' A press while a request is pending is ignored, so it cannot start a second request.
			Case ppStateType.ppBusy
				' Do nothing
				Exit Sub
			Case Else
				' Do nothing
		End Select

	End Sub

	''' <summary>
	''' Terminate the transaction
	''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles frmStatus.Cancel
        Dim RetVal As Integer

		' Hide Control Nr from UI. Not applicable in this scenario
		frmStatus.CtrlNrTxtVisible(False)
		frmStatus.CtrlNrLblVisible(False)

		Select Case State
			Case ppStateType.ppIdle
				' Cancel transaction
				frmStatus.CloseOK = True
				frmStatus.Close()
				Exit Sub
			Case ppStateType.ppHold
				RetVal = pppCancelRequest()
				Exit Sub
			' Confirming sends a reversal. On success pppSendRequest sets the state to ppBusy, and
			' the later completion event decides the result. Reversal stays 0 on this path.
			Case ppStateType.ppAuthorized
                ' Cancelling a transaction after Authorisation
                ' Ask user for confirmation
                If UserMessage.ShowWarningQuestion(ProjectResources.OpusPosPay_QuestionCancelTransaction) = System.Windows.Forms.DialogResult.Yes Then
                    ' Automatic cancellation approved
                    frmStatus.SetAnswerText(ProjectResources.OpusPosPay_CancelingTransaction)
                    frmStatus.CancelVisible(False)
                    frmStatus.SetAnswerText("")
                    ' Lets the window repaint with Cancel hidden before the blocking request call.
                    Application.DoEvents()

                    RetVal = pppSendRequest(pppRequestType.RequestReversal)

					frmStatus.CancelVisible(True)
					If RetVal = 0 Then
						' Reversal successful
						' Set OK button to Close
                        frmStatus.SetCancelText(ProjectResources.OpusPosPay_CmdCancel)
                        TransState = ppStateType.ppReversed
					Else
                        If RetVal = pppStatusCode.ProcessBusy Then
                            frmStatus.CancelVisible(True)
                        End If
                    End If
                End If
            ' Only asks the terminal to cancel. The outcome arrives as a completion event, and
            ' 1510 or 1511 map to pppCancelled.
            Case ppStateType.ppBusy
                RetVal = pppCancelRequest()
                Exit Sub
            Case ppStateType.ppDenied
                ' Cancel transaction
                frmStatus.CloseOK = True
                frmStatus.Close()
                Exit Sub
            Case ppStateType.ppError
                ' Cancel transaction
                frmStatus.CloseOK = True
                frmStatus.Close()

            Case Else
				' do nothing

		End Select
	End Sub

	''' <summary>
	''' Initiate the transaction
	''' </summary>
	''' <param name="terminalRequest">pppRequestType Enum purchase, refund, cancel etc.</param>
	Private Sub StartPosPayTransaction(ByVal terminalRequest As pppRequestType)
		_terminalRequest = terminalRequest
		' Calls the Send handler directly. Callers check first that the state is ppIdle, so this
		' sends _terminalRequest.
		cmdSend_Click(frmStatus.cmdSend, New System.EventArgs)
	End Sub

    ''' <summary>
    ''' Set a unique POS Reference number and update the sequence number for the session
    ''' </summary>
	Public Function SetPosRef() As ppResultType
		Dim UniqueID As String
		Dim sTmp As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(7)

		On Error GoTo setRefNoError

        ' The 11 zeros set the width that PadNumString keeps for the POS reference. The width
        ' comes from this literal, not from the VBFixedString attribute.
        pppFields.ReqPosRef = "00000000000"
        ' Build unique terminal reference using a number composed of:
        ' a value that has a one-to-one relationship with an hour of the current quarter of the current year
        ' & day & hour & minute & second

        UniqueID = CStr((Month(Now) Mod 3) * 30 * 24 * 3600 + _
                        DateAndTime.Day(Now) * 24 * 3600 + _
                        Hour(Now) * 3600 + _
                        Minute(Now) * 60 + _
                        Second(Now))

        ' Zero-pads to 7 digits, e.g. 86412 becomes "0086412".
        PadNumString(sTmp.Value, UniqueID)
        ' Prefix the value with the terminal ID
        UniqueID = CStr(TerminalID) & sTmp.Value
        PadNumString(pppFields.ReqPosRef, UniqueID)
        SeqNbr = GetNextSequenceNumber()
        POSPayState = ppStateType.ppIdle
        POSPayResult = ppResultType.ppSuccess

        Return SetPosRef

setRefNoError:

        SetPosRef = ppResultType.ppFailure
        POSPayState = ppStateType.ppClosed
        POSPayResult = ppResultType.ppFailure

        Return SetPosRef

    End Function

    ''' <summary>
    ''' Send a request
    ''' </summary>
    ''' <param name="ReqType">pppRequestType</param>
    ''' <remarks>Start the terminal and let communication proceed through the events</remarks>
	Private Function pppSendRequest(ByRef ReqType As pppRequestType) As Integer

		Dim lRetVal As Integer
        Dim sReqData As String = ""

		Dim reqProfile As Short
		On Error GoTo pppSendRequestError
		' Set default request profile
		reqProfile = 1

		' Bind relevant pppFields according to request type
		Select Case ReqType
			Case pppRequestType.RequestPurchase
				sReqData = SetField("r0", "PU")
			Case pppRequestType.RequestPurchaseWithCashback
				sReqData = SetField("r0", "PC")
			Case pppRequestType.RequestReturn
                sReqData = SetField("r0", "RT")
			Case pppRequestType.RequestReversal
				sReqData = SetField("r0", "RV")
			Case pppRequestType.RequestPurchaseManual
                sReqData = SetField("r0", "MPU")
			Case pppRequestType.RequestReturnManual
				sReqData = SetField("r0", "MRT")
			Case pppRequestType.RequestOnlineReconciliation
                sReqData = SetField("r0", "OR")
			Case pppRequestType.RequestReportData
                sReqData = SetField("r0", "RP")
			Case pppRequestType.RequestPreAuthorisation
                sReqData = SetField("r0", "PA")
			Case pppRequestType.RequestPreAuthorisationManual
				sReqData = SetField("r0", "MPA")
            Case pppRequestType.RequestPreAuthorisationAdjust
                sReqData = SetField("r0", "PJ")
            Case pppRequestType.RequestPreAuthorisationClose
                sReqData = SetField("r0", "CP")
            ' An unmapped request type sends no r0 tag.
            Case Else
		End Select

		' Add fields that are common to most requests
		sReqData &= SetField("r1", pppFields.ReqPosRef)
		sReqData &= SetField("r2", pppFields.ReqOperID)
		sReqData &= SetField("a0", pppFields.ReqTotAmount)
        ' The currency tag is added only when a currency has been set.
        If CurrencyCode <> "" Then sReqData &= SetField("ac", CurrencyCode)
        sReqData &= SetField("t1", pppFields.ReqSelMerchantID)
		sReqData &= SetField("t2", pppFields.ReqSelTermID)

		' Only the manual purchase goes through PurchaseManual. The manual card number and expiry
		' travel only on this path, and sReqData is then used just for the log.
		If ReqType = pppRequestType.RequestPurchaseManual Then
			' Send the request
			ppp.PurchaseManual(reqProfile, pppFields.ReqPosRef, pppFields.ReqOperID, pppFields.ReqTotAmount, 0, "", 0, pppFields.ReqManCardNo, pppFields.ReqExpiryDate, 0, pppFields.ReqSelMerchantID, pppFields.ReqSelTermID, lRetVal, "")
		Else
			' Send the request
			ppp.SendRequest(reqProfile, sReqData, lRetVal)
		End If

		' List the data to be sent
		AddRequestToList(reqProfile, sReqData, lRetVal)

		If lRetVal = 0 Then
            ' Save new sequence number
            OpusGlobal.Instance().Setting.SaveSetting(ConfigConstants.CFG_SHOP, ConfigConstants.KEY_POSPAY_SEQ_NBR, SeqNbr)

			frmStatus.SetAnswerText("")
			frmStatus.SendVisible(False)
			POSPayState = ppStateType.ppBusy
			POSPayResult = ppResultType.ppSuccess
		Else
			ShowRetValText(lRetVal)
			' ProcessBusy leaves the state unchanged, normally ppIdle, so pressing Send again
			' retries the same request.
			If lRetVal = pppStatusCode.ProcessBusy Then
				' This has probably occurred since last event
				' check for a response in pppGetResponse
			Else
				POSPayState = ppStateType.ppError
				POSPayResult = ppResultType.ppFailure
			End If
		End If

        Return lRetVal

pppSendRequestError:

		POSPayState = ppStateType.ppError
		POSPayResult = ppResultType.ppFailure
		' Any runtime error in this function returns 1, which callers treat as a failed send. No
		' text is shown for it.
		Return 1

	End Function

	''' <summary>
	''' Get next transaction sequence number
	''' </summary>
	''' <returns>Integer value</returns>
	Private Function GetNextSequenceNumber() As Integer

		Dim SeqNbr As Integer

		Dim stmp As String
		stmp = OpusGlobal.Instance().Setting.GetSetting(ConfigConstants.CFG_SHOP, ConfigConstants.KEY_POSPAY_SEQ_NBR)
		' CType raises on an empty or non-numeric setting. SetPosRef catches that and sets the
		' state to ppClosed, so the purchase is refused as not ready.
		lLastSentSeqNbr = CType(stmp, Integer)
		' Wraps so the number stays in 1..9999 and fits the 4-character sSeqNo. 9999 is followed
		' by 1. The incremented value is only stored after the terminal accepts a request, so a
		' failed send reuses the same number.
		If lLastSentSeqNbr >= 9999 Then lLastSentSeqNbr = 0
		SeqNbr = lLastSentSeqNbr + 1

		Return SeqNbr

	End Function

End Class
