' Dialog that collects a numeric amount and an invoiced flag and returns them through the shared
' MainOpus globals, not a return value. Load clears GLBString, so cancelling leaves it empty. OK
' checks the text, stores it, sets GLBLong to 1 or 0 and closes the form. Ticking the invoiced box
' needs a confirmation and a computed code.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Friend Class frmBel
	Inherits OPUS.UI.General.frmBase
	
	Private Sub AvbrytPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AvbrytPB.Click
		
		Try 
			Me.Close()
			
		Catch exc as Exception
			
			ErrMod.VisErr(Me, exc, "frmBel.AvbrytPB_Click")
			
		End Try
		
	End Sub
	
	Private Sub chkFakturerad_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFakturerad.CheckStateChanged
		
		Try 
			If chkFakturerad.CheckState = System.Windows.Forms.CheckState.Checked Then
				If UserMessage.ShowQuestion(Me, LoadResString(2971)) = System.Windows.Forms.DialogResult.No Then
					chkFakturerad.CheckState = System.Windows.Forms.CheckState.Unchecked
				Else
					' The prompt shows pubCID times 2. The expected answer is that value times
					' today's date as an OLE Automation serial: pubCID 5 shows 10 and needs 10
					' times the serial. Any other entry unticks the box.
					If Val(InputBox(LoadResString(2486) & vbLf & vbLf & LoadResString(2487) & CStr(Val(pubCID) * 2))) <> CDbl(Val(pubCID) * 2 * DateValue(VB6.Format(Now, "Short Date")).ToOADate) Then
                        UserMessage.ShowError(Me, LoadResString(2492))
						chkFakturerad.CheckState = System.Windows.Forms.CheckState.Unchecked
					End If
				End If
			End If

		Catch exc as Exception
			
			ErrMod.VisErr(Me, exc, "frmBel.chkFakturerad_CheckStateChanged")
			
		End Try
		
	End Sub
	
	Private Sub frmBel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Try 
			Translate()
			MainOpus.GLBString = ""
			
		Catch exc as Exception
			
			ErrMod.VisErr(Me, exc, "frmBel_Load")
			
		End Try
		
	End Sub
	
	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
		
		Try 
			If IsNumeric(tBel.Text) Then
				MainOpus.GLBString = tBel.Text
				If Me.Text = LoadResString(4368) Then
					' True becomes -1 under Val, so a zero or negative amount is rejected, but
					' only when the title matches resource 4368.
					If (Val((CDbl(tBel.Text) = 0) Or (CDbl(tBel.Text) < 0))) <> 0 Then
						UserMessage.ShowError(ProjectResources.strBelValidation)
						MainOpus.GLBString = ""
						Exit Sub
					End If
				End If
				
				If chkFakturerad.CheckState = System.Windows.Forms.CheckState.Checked Then
					MainOpus.GLBLong = 1
				Else
					MainOpus.GLBLong = 0
				End If
				
				Me.Close()
			Else
                UserMessage.ShowError(Me, LoadResString(2972))
				
			End If 


		Catch exc as Exception
			
			ErrMod.VisErr(Me, exc, "frmBel.OKPB_Click")
			
		End Try
		
	End Sub
	
	Private Sub Translate()
		
		' Errors are skipped, so one missing resource string does not leave the later captions
		' unset.
		On Error Resume Next
		
        chkFakturerad.Text = LoadResString(2973)
        lbl.Text = LoadResString(2974)
        OKPB.Text = LoadResString(3)
        AvbrytPB.Text = LoadResString(2)

	End Sub
	
End Class
