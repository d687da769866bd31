' Left out: members moved unchanged out of MainOpus.5.vb; they wait for the forms/reports InngGiro2, frmRptFDoctorCert2 (issues 14, 15).
' Re-checked s7-T (with today's forms in): 11 wait, none compiles yet; first errors: field:End If, field:End If ...: BC30087 'End If' must be preceded by a matching 'If'; field:callerForm.Close(), field:AddHandler Application.Idle, dlg: BC30188 Declaration expected; EnterManualPayment: BC30002 Type 'frmPosPayCardSelection' is not defined; StartFDoctorCert: BC30002 Type 'frmRptFDoctorCert' is not defined; 3 more with other first errors.
' Re-checked s8-economy: CloseFaktBetForm, EnterManualPayment, CardPaymentPatientWarning came back (RegBet, frmPosPayCardSelection written; MainOpus.5.vb). StartFDoctorCert waits: BC30002 Type 'frmRptFDoctorCert' is not defined (the Finnish doctor's certificate, stands nowhere).
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports OPUS.UI.Main

Partial Module MainOpus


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

End Module
