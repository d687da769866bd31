' Loads one row of the NoNAV0807 table into this form's controls, selecting the row by the form's
' ID and reading it through the shared ADO connection. Each column goes into the control of the
' same name: flags into check boxes, strings into text boxes, and dates into pickers whose Checked
' flag shows whether a date was stored. A status lookup on the loaded record then decides whether
' cmdOK and cmdOKSend are disabled. Any failure is reported through ErrMod.VisErr instead of
' reaching the caller.
Option Strict Off
Option Explicit On

Imports OPUS.Helfo

Partial Friend Class frm_NAV0807
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Changes controls only when a matching row exists. With no row, every control keeps whatever
	''' it showed before the call.
	''' </summary>
	Private Sub HentData()
		
		Try
			
			Dim sSQL As String
			
			' The recordset goes into the form-level rs field, not a local variable. It is not
			' closed here, so it stays open after the method returns.
			rs = New ADODB.Recordset
			' ID is joined straight into the query text, so its string form must be a valid
			' literal for the NoNAV0807ID column.
			sSQL = "Select * From NoNAV0807 Where NoNAV0807ID=" & ID
			' The dynamic cursor and optimistic lock come from the ADO enums passed here. Only
			' reading is done in this method.
			rs.Open(sSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
			
			' An empty result leaves the form untouched. A filled record is expected to produce at
			' most one row, since only the first row is read.
			If Not rs.EOF Then
				
				' Flag columns pass through DataKonv.IkkeNullBool before reaching a check box's
				' Checked property, so the raw field value is never assigned directly.
				Field_0_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_0_1").Value)
				Field_0_2.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_0_2").Value)
				Field_0_3.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_0_3").Value)
				
				' Text columns pass through DataKonv.IkkeNull before reaching a Text property.
				' With Option Strict Off, the late-bound field value is converted implicitly where
				' needed.
				Field_1_1.Text = DataKonv.IkkeNull(rs.Fields("Field_1_1").Value)
				Field_1_2.Text = DataKonv.IkkeNull(rs.Fields("Field_1_2").Value)
				Field_1_3.Text = DataKonv.IkkeNull(rs.Fields("Field_1_3").Value)
				Field_1_4.Text = DataKonv.IkkeNull(rs.Fields("Field_1_4").Value)
				Field_1_5_1.Text = DataKonv.IkkeNull(rs.Fields("Field_1_5_1").Value)
				Field_1_5_2.Text = DataKonv.IkkeNull(rs.Fields("Field_1_5_2").Value)
				Field_1_6.Text = DataKonv.IkkeNull(rs.Fields("Field_1_6").Value)
				' Field_1_7 is a flag placed among text fields. Its control is a check box, so it
				' uses the boolean conversion rather than the text one.
				Field_1_7.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_1_7").Value)
				Field_1_8.Text = DataKonv.IkkeNull(rs.Fields("Field_1_8").Value)
				Field_1_9.Text = DataKonv.IkkeNull(rs.Fields("Field_1_9").Value)
				
				Field_2_1.Text = DataKonv.IkkeNull(rs.Fields("Field_2_1").Value)
				Field_2_2.Text = DataKonv.IkkeNull(rs.Fields("Field_2_2").Value)
				
				Field_2_3_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_2_3_1").Value)
				Field_2_3_2.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_2_3_2").Value)
				Field_2_4.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_2_4").Value)
				Field_2_5.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_2_5").Value)
				Field_2_6_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_2_6_1").Value)
				
				' This IsDate test, and each like it, picks between two cases. A null or non-date
				' value such as DBNull.Value gives False, so only the picker's Checked flag is
				' cleared.
				If IsDate(rs.Fields("Field_2_6_2").Value) Then
					Field_2_6_2.Value = rs.Fields("Field_2_6_2").Value
					Field_2_6_2.Checked = True
				Else
					' Value is not reset in this branch, so the picker keeps the date it held
					' before. Code that reads these pickers must look at Checked, not Value alone,
					' to tell whether a date was stored.
					Field_2_6_2.Checked = False
				End If
				
				If IsDate(rs.Fields("Field_2_7").Value) Then
					Field_2_7.Value = rs.Fields("Field_2_7").Value
					Field_2_7.Checked = True
				Else
					Field_2_7.Checked = False
				End If
				
				If IsDate(rs.Fields("Field_2_8_1").Value) Then
					Field_2_8_1.Value = rs.Fields("Field_2_8_1").Value
					Field_2_8_1.Checked = True
				Else
					Field_2_8_1.Checked = False
				End If
				
				If IsDate(rs.Fields("Field_2_8_2").Value) Then
					Field_2_8_2.Value = rs.Fields("Field_2_8_2").Value
					Field_2_8_2.Checked = True
				Else
					Field_2_8_2.Checked = False
				End If
				
				Field_2_9.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_2_9").Value)
				
				If IsDate(rs.Fields("Field_3_1_1").Value) Then
					Field_3_1_1.Value = rs.Fields("Field_3_1_1").Value
					Field_3_1_1.Checked = True
				Else
					Field_3_1_1.Checked = False
				End If
				
				If IsDate(rs.Fields("Field_3_1_2").Value) Then
					Field_3_1_2.Value = rs.Fields("Field_3_1_2").Value
					Field_3_1_2.Checked = True
				Else
					Field_3_1_2.Checked = False
				End If
				
				If IsDate(rs.Fields("Field_4_1a_1").Value) Then
					Field_4_1a_1.Value = rs.Fields("Field_4_1a_1").Value
					Field_4_1a_1.Checked = True
				Else
					Field_4_1a_1.Checked = False
				End If
				
				If IsDate(rs.Fields("Field_4_1a_2").Value) Then
					Field_4_1a_2.Value = rs.Fields("Field_4_1a_2").Value
					Field_4_1a_2.Checked = True
				Else
					Field_4_1a_2.Checked = False
				End If
				
				' Field_4_1a_3 sits between two date pairs but holds text, so it takes the
				' IkkeNull path.
				Field_4_1a_3.Text = DataKonv.IkkeNull(rs.Fields("Field_4_1a_3").Value)
				
				If IsDate(rs.Fields("Field_4_1b_1").Value) Then
					Field_4_1b_1.Value = rs.Fields("Field_4_1b_1").Value
					Field_4_1b_1.Checked = True
				Else
					Field_4_1b_1.Checked = False
				End If
				
				If IsDate(rs.Fields("Field_4_1b_2").Value) Then
					Field_4_1b_2.Value = rs.Fields("Field_4_1b_2").Value
					Field_4_1b_2.Checked = True
				Else
					Field_4_1b_2.Checked = False
				End If
				
				Field_4_1b_3.Text = DataKonv.IkkeNull(rs.Fields("Field_4_1b_3").Value)
				
				If IsDate(rs.Fields("Field_4_2_1").Value) Then
					Field_4_2_1.Value = rs.Fields("Field_4_2_1").Value
					Field_4_2_1.Checked = True
				Else
					Field_4_2_1.Checked = False
				End If
				
				If IsDate(rs.Fields("Field_4_2_2").Value) Then
					Field_4_2_2.Value = rs.Fields("Field_4_2_2").Value
					Field_4_2_2.Checked = True
				Else
					Field_4_2_2.Checked = False
				End If
				
				If IsDate(rs.Fields("Field_4_3_1").Value) Then
					Field_4_3_1.Value = rs.Fields("Field_4_3_1").Value
					Field_4_3_1.Checked = True
				Else
					Field_4_3_1.Checked = False
				End If
				
				If IsDate(rs.Fields("Field_4_3_2").Value) Then
					Field_4_3_2.Value = rs.Fields("Field_4_3_2").Value
					Field_4_3_2.Checked = True
				Else
					Field_4_3_2.Checked = False
				End If
				
				Field_4_4_1.Text = DataKonv.IkkeNull(rs.Fields("Field_4_4_1").Value)
				
				If IsDate(rs.Fields("Field_4_4_2").Value) Then
					Field_4_4_2.Value = rs.Fields("Field_4_4_2").Value
					Field_4_4_2.Checked = True
				Else
					Field_4_4_2.Checked = False
				End If
				
				If IsDate(rs.Fields("Field_4_4_3").Value) Then
					Field_4_4_3.Value = rs.Fields("Field_4_4_3").Value
					Field_4_4_3.Checked = True
				Else
					Field_4_4_3.Checked = False
				End If
				
				' The remaining columns follow the same three patterns: flags to Checked, text to
				' Text, and dates to Value plus Checked.
				Field_4_5.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_4_5").Value)
				Field_5.Text = DataKonv.IkkeNull(rs.Fields("Field_5").Value)
				Field_5_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_5_1").Value)
				Field_6_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_6_1").Value)
				Field_6_2.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_6_2").Value)
				Field_6_3.Text = DataKonv.IkkeNull(rs.Fields("Field_6_3").Value)
				Field_6_4_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_6_4_1").Value)
				Field_6_4_2.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_6_4_2").Value)
				Field_6_5_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_6_5_1").Value)
				Field_6_5_2.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_6_5_2").Value)
				Field_6_6_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_6_6_1").Value)
				Field_6_6_2.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_6_6_2").Value)
				Field_6_6_3.Text = DataKonv.IkkeNull(rs.Fields("Field_6_6_3").Value)
				If IsDate(rs.Fields("Field_7_2").Value) Then
					Field_7_2.Value = rs.Fields("Field_7_2").Value
					Field_7_2.Checked = True
				Else
					Field_7_2.Checked = False
				End If
				Field_8_1_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_1_1").Value)
				Field_8_1_2.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_1_2").Value)
				Field_8_1_3.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_1_3").Value)
				Field_8_1_4.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_1_4").Value)
				Field_8_1_5.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_1_5").Value)
				Field_8_1_6.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_1_6").Value)
				Field_8_1_7.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_1_7").Value)
				' This depends on Field_8_1_7 having just been set from the same row. If the two
				' steps were swapped, the test would read the previous record's state. For
				' example, a row with Field_8_1_7 false blanks Field_8_1_8 even when that column
				' holds text.
				If Field_8_1_7.Checked Then
					Field_8_1_8.Text = DataKonv.IkkeNull(rs.Fields("Field_8_1_8").Value)
				Else
					' The stored Field_8_1_8 text is dropped whenever its flag is off, so the box
					' never shows leftover text from an unchecked option.
					Field_8_1_8.Text = ""
				End If
				If IsDate(rs.Fields("Field_8_2").Value) Then
					Field_8_2.Value = rs.Fields("Field_8_2").Value
					Field_8_2.Checked = True
				Else
					Field_8_2.Checked = False
				End If
				Field_8_3.Text = DataKonv.IkkeNull(rs.Fields("Field_8_3").Value)
				Field_8_4.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_4").Value)
				Field_8_5_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_5_1").Value)
				Field_8_5_2.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_5_2").Value)
				Field_8_5_3.Text = DataKonv.IkkeNull(rs.Fields("Field_8_5_3").Value)
				If IsDate(rs.Fields("Field_8_6").Value) Then
					Field_8_6.Value = rs.Fields("Field_8_6").Value
					Field_8_6.Checked = True
				Else
					Field_8_6.Checked = False
				End If
				
				Field_8_7_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_7_1").Value)
				Field_8_7_2.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_7_2").Value)
				
				If IsDate(rs.Fields("Field_8_8_1").Value) Then
					Field_8_8_1.Value = rs.Fields("Field_8_8_1").Value
					Field_8_8_1.Checked = True
				Else
					Field_8_8_1.Checked = False
				End If
				
				If IsDate(rs.Fields("Field_8_8_2").Value) Then
					Field_8_8_2.Value = rs.Fields("Field_8_8_2").Value
					Field_8_8_2.Checked = True
				Else
					Field_8_8_2.Checked = False
				End If
				
				Field_8_9.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_9").Value)
				Field_8_10.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_10").Value)
				Field_8_11.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_11").Value)
				Field_8_12_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_12_1").Value)
				Field_8_12_2.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_12_2").Value)
				If IsDate(rs.Fields("Field_8_13_1").Value) Then
					Field_8_13_1.Value = rs.Fields("Field_8_13_1").Value
					Field_8_13_1.Checked = True
				Else
					Field_8_13_1.Checked = False
				End If
				If IsDate(rs.Fields("Field_8_13_2").Value) Then
					Field_8_13_2.Value = rs.Fields("Field_8_13_2").Value
					Field_8_13_2.Checked = True
				Else
					Field_8_13_2.Checked = False
				End If
				Field_8_14_1.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_14_1").Value)
				Field_8_14_2.Checked = DataKonv.IkkeNullBool(rs.Fields("Field_8_14_2").Value)
				Field_8_15.Text = DataKonv.IkkeNull(rs.Fields("Field_8_15").Value)
				Field_C_1.Text = DataKonv.IkkeNull(rs.Fields("Field_C_1").Value)
				Field_C_2.Text = DataKonv.IkkeNull(rs.Fields("Field_C_2").Value)
				Field_C_3.Text = DataKonv.IkkeNull(rs.Fields("Field_C_3").Value)
				Field_C_4.Text = DataKonv.IkkeNull(rs.Fields("Field_C_4").Value)
				Field_C_5.Text = DataKonv.IkkeNull(rs.Fields("Field_C_5").Value)
				Field_C_6.Text = DataKonv.IkkeNull(rs.Fields("Field_C_6").Value)
				Field_C_7.Text = DataKonv.IkkeNull(rs.Fields("Field_C_7").Value)
				Field_C_8.Text = DataKonv.IkkeNull(rs.Fields("Field_C_8").Value)
				Field_C_9.Text = DataKonv.IkkeNull(rs.Fields("Field_C_9").Value)
				
				If IsDate(rs.Fields("Field_C_10").Value) Then
					Field_C_10.Value = rs.Fields("Field_C_10").Value
					Field_C_10.Checked = True
				Else
					Field_C_10.Checked = False
				End If
				
				Field_C_11.Text = DataKonv.IkkeNull(rs.Fields("Field_C_11").Value)
				Field_C_12.Text = DataKonv.IkkeNull(rs.Fields("Field_C_12").Value)
				' Asks OPUS.Helfo.Sykemelding for the status of this record, passing the key read
				' back from the row and 0.
				Dim StatusCtrl As modFaktura.AppRecStatus
				StatusCtrl = New OPUS.Helfo.Sykemelding(UpgradeSupport.AdoCon).SjekkStatus(rs.Fields("NoNAV0807ID").Value, 0)
				' Only the Sendt and OK statuses disable the two buttons. Any other status leaves
				' them as they were, because nothing in this method sets Enabled back to True.
				If StatusCtrl = modFaktura.AppRecStatus.Sendt OrElse StatusCtrl = modFaktura.AppRecStatus.OK Then
					cmdOK.Enabled = False
					cmdOKSend.Enabled = False
				End If
			End If
			
		Catch ex As Exception
			' The form and the method name go to the error display. A failure partway through,
			' such as a missing column name, leaves the controls before that point filled and the
			' rest unchanged.
			ErrMod.VisErr(Me, ex, "frm_NAV0807.HentData")
		End Try

	End Sub

End Class
