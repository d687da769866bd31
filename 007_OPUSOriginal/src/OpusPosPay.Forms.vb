' Left out: members moved unchanged out of OpusPosPay.vb; they wait for members of left-out code SetPosRef, pppSendRequest.
' Re-checked s7-T (with today's forms in): 6 wait, none compiles yet; first errors: PurchaseManual, Purchase ...: BC30451 'SetPosRef' is not declared; cmdSend_Click, cmdCancel_Click: BC30451 'pppSendRequest' is not declared; StartPosPayTransaction: BC30451 'cmdSend_Click' is not declared.
Imports PPPCOMSERVERLib
Imports System.Data.SqlClient
Imports System.Timers
Imports OPUS.Global
Imports OPUS.UI.General
Imports Opus.SystemSupport
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class OpusPosPay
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
End Class
