' Left out: members moved unchanged out of MainOpus.5.vb; they wait for the forms/reports InngGiro2, frmRptFDoctorCert2 (issues 14, 15).
' Re-checked s7-T (with today's forms in): 11 wait, none compiles yet; first errors: field:End If, field:End If ...: BC30087 'End If' must be preceded by a matching 'If'; field:callerForm.Close(), field:AddHandler Application.Idle, dlg: BC30188 Declaration expected; EnterManualPayment: BC30002 Type 'frmPosPayCardSelection' is not defined; StartFDoctorCert: BC30002 Type 'frmRptFDoctorCert' is not defined; 3 more with other first errors.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports OPUS.UI.Main

Partial Module MainOpus
	Private Sub CloseFaktBetForm(ByVal callerForm As Form)
		If TypeOf (callerForm) Is RegBet Then
			' Closing a form changes Application.OpenForms, so enumeration must stop after the
			' first close. Only one InngGiro2 is closed.
			For Each frm As Form In Application.OpenForms
				If TypeOf frm Is InngGiro2 Then
					frm.Close()
					Exit For
				End If
			Next
		End If
	End Sub

	Private Function EnterManualPayment(ByRef cardNumber As String, ByRef expirationDate As String) As Boolean
		Dim dialog As New frmPosPayCardSelection()
		dialog.ShowDialog()
		Dim selection = dialog.SelectedPaymentOption

		If dialog.SelectedPaymentOption = PosCardPaymentOptions.ManualEntry Then
			cardNumber = dialog.CardNumber
			expirationDate = dialog.ExpirationDate
		End If

		' This returns True for every option except None. The card fields are written only for
		' manual entry, so other options leave the caller's values as passed.
		Return dialog.SelectedPaymentOption <> PosCardPaymentOptions.None
	End Function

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
				' The message reads CodeX from objJr's current record, so objJr.rs must be open
				' when an unknown version is passed.
				UserMessage.ShowError("PrintFDoctorCert: An invalid value CodeX (report version was detected). The bad value for CodeX is " & objJr.rs.Fields("CodeX").Value)
				Exit Sub
		End Select

		reportToShow.ShowDialog()
	End Sub

	Public Sub CardPaymentPatientWarning(ByVal actorId As Integer, ByVal latestPaymentActorId As Integer, ByVal callerForm As Form)
		' Zero means there is no recovered payment, so no warning is shown.
		If latestPaymentActorId <> 0 Then
			If actorId <> latestPaymentActorId Then
				Dim latestPaymentCustomer = OPUS.Global.OpusGlobal.Instance().MainWebService.GetCustomerByID(latestPaymentActorId)
				' Only the first row of the returned customer table is used for the number shown.
				If UserMessage.ShowWarningQuestion(String.Format(ProjectResources.Common_WarningRecoveredTransactionDifferentPatient, latestPaymentCustomer.Tables(0).Rows(0)("CustomerNo"))) = DialogResult.Yes Then
					OPUS.Global.OpusGlobal.Instance().ChangeActiveCustomer(Nothing, Data.Main.ActorType.Patient, latestPaymentActorId, False, False, False, False)
					OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(callerForm, New OPUS.BusinessLogic.EventArg.OpenView.OpenJournalEventArgs, OPUS.BusinessLogic.Coordinators.MessageQueues.Normal)
					' With no live caller form there is nothing to wait for, so the warning is
					' shown at once.
					If callerForm Is Nothing OrElse callerForm.IsDisposed Then
						UserMessage.ShowWarning(ProjectResources.Common_Warning2RecoveredTransactionDifferentPatient)
					Else
						Dim dlg As EventHandler = Nothing
						' The handler runs on every idle cycle until the caller form is disposed
						' or hidden. dlg is declared before the lambda so the handler can remove
						' itself.
						dlg = Sub(s As Object, e As EventArgs)
								  If callerForm.IsDisposed OrElse callerForm.Visible = False Then
									  RemoveHandler Application.Idle, dlg
									  CloseFaktBetForm(callerForm)
									  UserMessage.ShowWarning(ProjectResources.Common_Warning2RecoveredTransactionDifferentPatient)
								  End If
							  End Sub
						AddHandler Application.Idle, dlg
						' The warning is shown only after the caller has actually gone, through
						' the Idle handler, not straight after Close.
						callerForm.Close()
					End If
				End If
			End If
		End If
	End Sub

End Module
