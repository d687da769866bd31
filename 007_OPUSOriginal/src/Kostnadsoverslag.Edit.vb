' Handles choosing the recipient and printing a cost estimate. Each option button (patient, the
' three office or company choices, county) enables or disables the new, delete and edit buttons.
' It then passes the selected combo item's ItemData to SettAdr, or 0 when nothing is selected. The
' combo selection handlers re-run their option's handler so the address follows the selection.
' OKPB_Click checks that the checked option has a selection, then saves, prints the grid, writes
' an audit record and closes the form. GetATBInfo loads two amounts for the current patient into
' ATBAmount1 and ATBAmount2.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.BusinessLogic

Partial Friend Class Kostnadsoverslag
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Reads the row for patient GLBPID. Each amount is kept only when its Used flag is non-null
	''' and not True, so a NULL or True flag gives 0. When no row exists, ATBAmount1 and ATBAmount2
	''' keep their previous values.
	''' </summary>
	Private Sub GetATBInfo()
		
		Dim SQL As String
		Dim ATBRS As ADODB.Recordset
		
		SQL = "SELECT PatientActorID, Amount1, Used1, Amount2, Used2 FROM SeFKPatientActor" & " WHERE PatientActorID = " & GLBPID
		ATBRS = New ADODB.Recordset
		' A client-side, forward-only, read-only cursor is enough because the single row is read
		' once and not written.
		ATBRS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		ATBRS.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		
		If Not ATBRS.EOF Then
			If Not IsDBNull(ATBRS.Fields("Used1").Value) Then
				' For example, Used1 False with Amount1 500 gives ATBAmount1 = 500, while Used1
				' True gives 0 whatever Amount1 holds.
				If ATBRS.Fields("Used1").Value = True Then
					ATBAmount1 = 0
				Else
					ATBAmount1 = ATBRS.Fields("Amount1").Value
				End If
			Else
				ATBAmount1 = 0
			End If
			
			If Not IsDBNull(ATBRS.Fields("Used2").Value) Then
				If ATBRS.Fields("Used2").Value = True Then
					ATBAmount2 = 0
				Else
					ATBAmount2 = ATBRS.Fields("Amount2").Value
				End If
			Else
				ATBAmount2 = 0
			End If
		End If
		
		' The recordset is closed only if it is still open, then released.
		If ATBRS.State <> ADODB.ObjectStateEnum.adStateClosed Then ATBRS.Close()
		ATBRS = Nothing
		
	End Sub

	Private Sub SetATBInfo()
	End Sub

	''' <summary>
	''' The button shows resource 3 when EditMode is True and resource 6 otherwise. The same flag
	''' enables the print-out text fields, the two insurance start values and the check boxes.
	''' </summary>
	Private Sub SetEditMode(ByVal EditMode As Boolean)
		If EditMode = True Then
			OKPB.Text = LoadResString(3)
		Else
			OKPB.Text = LoadResString(6)
		End If
		
		chkJr.Enabled = EditMode
		txtPrintOutHeader.Enabled = EditMode
		txtPrintOutText.Enabled = EditMode
		txtInsuranceStartValue1.Enabled = EditMode
		txtInsuranceStartValue2.Enabled = EditMode
		chkATB1.Enabled = EditMode
		chkATB2.Enabled = EditMode
	
	End Sub
	
	
	Private Sub PasOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PasOpt.CheckedChanged
		' CheckedChanged fires both when an option is cleared and when it is set, so this guard
		' acts only for the newly checked option. Choosing the patient disables new and delete and
		' takes the address from GLBPID.
		If eventSender.Checked Then
			Try
				
				If PasOpt.Checked = True Then
					pbNy.Enabled = False
					pbSlett.Enabled = False
					SettAdr(GLBPID)
				End If
				
			Catch ex As Exception
                ErrMod.VisErr(Me, ex, "Kostnadsoverslag, PasOpt_Click")
            End Try
		End If
	End Sub
	
	Private Sub SosKontOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SosKontOpt.CheckedChanged
		If eventSender.Checked Then
			Try
				
				If SosKontOpt.Checked = True Then
					pbNy.Enabled = True
					pbSlett.Enabled = True
					' With no entry selected, edit is disabled and SettAdr receives 0 instead of
					' an ItemData value.
					If SosKontorCbo.SelectedIndex <> -1 Then
						pbEndre.Enabled = True
						SettAdr(VB6.GetItemData(SosKontorCbo, SosKontorCbo.SelectedIndex))
					Else
						pbEndre.Enabled = False
						SettAdr(0)
					End If
				End If
				
			Catch ex As Exception
                ErrMod.VisErr(Me, ex, "Kostnadsoverslag, SosKontOpt_Click")
            End Try
		End If
	End Sub

    Private Sub orbCounty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles orbCounty.CheckedChanged
        If sender.Checked Then
            Try
                If orbCounty.Checked = True Then
                    pbNy.Enabled = True
                    pbSlett.Enabled = True
                    If cboCounty.SelectedIndex <> -1 Then
                        pbEndre.Enabled = True
                        ' Same pattern as the office options, keyed on the county combo's
                        ' ItemData.
                        SettAdr(VB6.GetItemData(cboCounty, cboCounty.SelectedIndex))
                    Else
                        pbEndre.Enabled = False
                        SettAdr(0)
                    End If
                End If

            Catch ex As Exception
                ErrMod.VisErr(Me, ex, "Kostnadsoverslag, orbCounty_CheckedChanged")
            End Try
        End If
    End Sub
	
	Private Sub SosKontorCbo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SosKontorCbo.SelectedIndexChanged
		
        ' Errors raised in this handler are ignored, so a failure here does not interrupt the
        ' selection change.
        On Error Resume Next
		If Me.SosKontorCbo.SelectedIndex <> - 1 Then
            ' Calls the option handler directly with the option itself as sender. That handler
            ' acts only while its option is checked, so selecting an office while another option
            ' is active leaves the address unchanged.
            SosKontOpt_CheckedChanged(SosKontOpt, New System.EventArgs())
		End If
		
	End Sub
	
	Private Sub TrKontOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TrKontOpt.CheckedChanged
		If eventSender.Checked Then
			Try
				
				If TrKontOpt.Checked = True Then
					pbNy.Enabled = True
					pbSlett.Enabled = True
					If TrKontorCbo.SelectedIndex <> -1 Then
						pbEndre.Enabled = True
						SettAdr(VB6.GetItemData(TrKontorCbo, TrKontorCbo.SelectedIndex))
					Else
						pbEndre.Enabled = False
						SettAdr(0)
					End If
				End If
				
			Catch ex As Exception
                ErrMod.VisErr(Me, ex, "Kostnadsoverslag, TrKontOpt_Click")
            End Try
		End If
	End Sub
	
	Private Sub TrKontorCbo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TrKontorCbo.SelectedIndexChanged
		
        On Error Resume Next
		If Me.TrKontorCbo.SelectedIndex <> - 1 Then
            ' Re-runs the option logic so the address and edit button follow the newly selected
            ' entry.
            TrKontOpt_CheckedChanged(TrKontOpt, New System.EventArgs())
		End If
		
	End Sub
	
	Private Sub FSelskapOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FSelskapOpt.CheckedChanged
		If eventSender.Checked Then
			Try
				
				If FSelskapOpt.Checked = True Then
					pbNy.Enabled = True
					pbSlett.Enabled = True
					If FSelskapCbo.SelectedIndex <> -1 Then
						pbEndre.Enabled = True
						SettAdr(VB6.GetItemData(FSelskapCbo, FSelskapCbo.SelectedIndex))
					Else
						pbEndre.Enabled = False
						SettAdr(0)
					End If
				End If
				
			Catch ex As Exception
                ErrMod.VisErr(Me, ex, "Kostnadsoverslag, FSelskapOpt_Click")
            End Try
		End If
	End Sub
	
	Private Sub FSelskapCbo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FSelskapCbo.SelectedIndexChanged
		
        On Error Resume Next
		If Me.FSelskapCbo.SelectedIndex <> - 1 Then
            ' Re-runs the option logic so the address and edit button follow the newly selected
            ' entry.
            FSelskapOpt_CheckedChanged(FSelskapOpt, New System.EventArgs())
		End If
		
	End Sub
	
	Public Overrides Sub Translate()
		
        ' On Error Resume Next lets each caption assignment be attempted even if an earlier one
        ' fails.
        On Error Resume Next
		Me.Text = LoadResString(3871)
		Frame1.Text = LoadResString(3872)
		Label1.Text = LoadResString(3873)
		Label2.Text = LoadResString(3874)
		Label3.Text = LoadResString(3875)
		Label4.Text = LoadResString(13)
		PasOpt.Text = LoadResString(3876)
		TrKontOpt.Text = LoadResString(3877)
		SosKontOpt.Text = LoadResString(3878)
		FSelskapOpt.Text = LoadResString(3893)
		pbNy.Text = LoadResString(14)
		pbEndre.Text = LoadResString(3879)
		pbSlett.Text = LoadResString(15)
		chkJr.Text = LoadResString(3880)
		OKPB.Text = LoadResString(3)
		AvbrytPB.Text = LoadResString(2)
		
		lblPrintOutHeader.Text = LoadResString(3895)
		lblPrintOutText.Text = LoadResString(3896)
		lblNotes.Text = LoadResString(3897)
		cmdEdit.Text = LoadResString(3879)
        cmdGetTexts.Text = LoadResString(5811)
		
	End Sub

	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
		
		Try
			
			' Each checked option must have a combo entry selected, otherwise a message is shown
			' and nothing is saved or printed. The county case shows the option's own caption as
			' the message and moves focus to its combo.
			If TrKontOpt.Checked = True Then
				If TrKontorCbo.SelectedIndex = -1 Then
					UserMessage.ShowInformation(Me, LoadResString(3886))
					Exit Sub
				End If
			End If
			If SosKontOpt.Checked = True Then
				If SosKontorCbo.SelectedIndex = -1 Then
					UserMessage.ShowInformation(Me, LoadResString(3887))
					Exit Sub
				End If
			End If
			If FSelskapOpt.Checked = True Then
				If FSelskapCbo.SelectedIndex = -1 Then
					UserMessage.ShowInformation(Me, LoadResString(3894))
					Exit Sub
				End If
			End If
			If orbCounty.Checked = True Then
				If cboCounty.SelectedIndex = -1 Then
					UserMessage.ShowInformation(Me, orbCounty.Text)
					cboCounty.Focus()
					Exit Sub
				End If
			End If
			
			PerformanceLogger.Instance.FeatureStarted("Print cost estimate", "OKPB_Click")
			
			Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			
			' When SeKostOverslag is False, SendTo is the recipient name, or resource 3890 for the
			' patient, followed by ", ", the pound currency string and a trailing space. When it
			' is True, SaveData gets an empty string.
			If SeKostOverslag = False Then
				Dim SendTo As String
				If PasOpt.Checked = True Then
					SendTo = LoadResString(3890) & ", " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " "
				Else
					SendTo = lNavn.Text & ", " & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound) & " "
				End If
				SaveData(SendTo, CostEstimateID, RecordID)
			Else
				SaveData("", CostEstimateID, RecordID)
			End If
			
			' Tot is cleared before PrintGrid runs.
			Tot = 0
			
			PrintGrid()
			
			' The audit event is chosen before SeKostOverslag is set below: a plain print when the
			' flag was False, a copy print when it was already True.
			If SeKostOverslag Then
				Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, CostEstimateID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintPaymentPlanCopy, clsAudit.AuditSeverity.Low, "Print PaymentPlanCopy PatientID " & CStr(GLBPID), False)
			Else
				Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.Record, CostEstimateID, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintPaymentPlan, clsAudit.AuditSeverity.Low, "Print PaymentPlan PatientID " & CStr(GLBPID), False)
			End If
			
			' Set only after the save, print and audit succeed, so any later print is treated as a
			' copy.
			SeKostOverslag = True
			
			Cursor.Current = System.Windows.Forms.Cursors.Default
			
			PerformanceLogger.Instance.FeatureEnded("OKPB_Click")
			
			' The form closes only after a successful print. An exception skips this, shows the
			' error and leaves the form open.
			Me.Close()
			
		Catch ex As Exception
            ErrMod.VisErr(Me, ex, "Kostnadsoverslag: OKPB_Click")
        End Try
	End Sub

End Class
