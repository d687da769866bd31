' Left out: members moved unchanged out of OpusPosPay.vb; they wait for members of left-out code PurchaseManual; what stands nowhere: ConfigConstants, Day.
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: pppSendRequest, GetNextSequenceNumber: BC30451 'ConfigConstants' is not declared; SetPosRef: BC30107 'Day' is an Enum type and cannot be used as an expression.
Imports PPPCOMSERVERLib
Imports System.Data.SqlClient
Imports System.Timers
Imports OPUS.Global
Imports OPUS.UI.General
Imports Opus.SystemSupport
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class OpusPosPay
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

        UniqueID = CStr(Month(Now) Mod 3 * 30 * 24 * 3600 + _
                        Day(Now) * 24 * 3600 + _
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
