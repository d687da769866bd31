' Checks the entries on the NAV 0807 form. Stopp tests the fields in a fixed order and stops at
' the first rule that fails, showing a warning for it. It returns True when a rule fails and False
' only when every check passes, so a caller reads True as "do not continue". Three LostFocus
' handlers strip percent signs from the hour and percentage fields as the user leaves them.
Imports OPUS.Original
Imports OPUS.UI.General


Namespace Global.OPUS.Original
Partial Class frm_NAV0807
	Inherits OPUS.UI.General.frmBase


#Region "Controls"

#End Region

#Region "Finds and Matches"

#End Region

#Region "Help Functions"

	''' <summary>
	''' Only one warning is shown per call, the one for the earliest broken rule, because each
	''' failing branch warns and then exits at once.
	''' </summary>
	Private Function Stopp() As Boolean

		' The return value is preset to True so that every Exit Function below reports failure.
		' Only reaching the end of the function assigns False, through answer.
		Stopp = True
		Dim answer As Boolean = False


		' At least one of the three assessment-type boxes must be ticked.
		If (Me.Field_0_1.Checked = False And Me.Field_0_2.Checked = False And Me.Field_0_3.Checked = False) Then
			OPUS.UI.General.UserMessage.ShowWarning("Type vurdering må fylles inn.")
			Exit Function
		End If

		' Point 1.5 passes when either the hours field or the percentage field gives a nonzero
		' BNum value. For example, 0 hours with 50 percent passes.
		If BNum(Me.Field_1_5_1.Text) = 0 And BNum(Me.Field_1_5_2.Text) = 0 Then
			OPUS.UI.General.UserMessage.ShowWarning("Punk 1.5 må fylles ut med timeantall eller stillingsprosent")
			Exit Function
		End If

		If BStr(Me.Field_2_2.Text) = "" Then
			OPUS.UI.General.UserMessage.ShowWarning("Diagnose under punkt 2.2 er påkrevd med påfølgende valg av kodesystem i 2.3. Én diagnose per linje.")
			Exit Function
		End If

		If Me.Field_2_3_1.Checked = False And Me.Field_2_3_2.Checked = False Then
			OPUS.UI.General.UserMessage.ShowWarning("Kodesystem under punkt 2.3 er ikke valgt.")
			Exit Function
		End If

		' Point 2.7 or one of the two 2.8 boxes must be ticked.
		If Me.Field_2_7.Checked = False And Me.Field_2_8_1.Checked = False And Me.Field_2_8_2.Checked = False Then
			OPUS.UI.General.UserMessage.ShowWarning("Punktene 2.7 eller 2.8 må fylles ut.")
			Exit Function
		End If

		' These flags are evaluated only when 2.7 is ticked. Each one is set when its point in
		' section 3 or 4 has an unticked box or a zero value.
		Dim check31 As Boolean = False
		Dim check41a As Boolean = False
		Dim check41b As Boolean = False
		Dim check42 As Boolean = False
		Dim check43 As Boolean = False
		Dim check44 As Boolean = False
		Dim check45 As Boolean = False

		If Me.Field_2_7.Checked = True Then

			' With Or, the flag is set unless both boxes are ticked. For example, ticking only
			' 3.1.1 still sets check31 to True.
			If Me.Field_3_1_1.Checked = False Or Me.Field_3_1_2.Checked = False Then
				check31 = True
			End If

			If Me.Field_4_1a_1.Checked = False Or Me.Field_4_1a_2.Checked = False Or BNum(Me.Field_4_1a_3.Text) = 0 Then
				check41a = True
			End If

			If Me.Field_4_1b_1.Checked = False Or Me.Field_4_1b_2.Checked = False Or BNum(Me.Field_4_1b_3.Text) = 0 Then
				check41b = True
			End If

			If Me.Field_4_2_1.Checked = False Or Me.Field_4_2_2.Checked = False Then
				check42 = True
			End If

			If Me.Field_4_3_1.Checked = False Or Me.Field_4_3_2.Checked = False Then
				check43 = True
			End If

			If BNum(Me.Field_4_4_1.Text) = 0 Or Me.Field_4_4_2.Checked = False Or Me.Field_4_4_3.Checked = False Then
				check44 = True
			End If

			If Me.Field_4_5.Checked = False Then
				check45 = True
			End If

			' This warning appears only when all seven flags are set, that is, when no point in
			' section 3 or 4 has every part filled in.
			If check31 = True And check41a = True And check41b = True And check42 = True And check43 = True And check44 = True And check45 = True Then
				OPUS.UI.General.UserMessage.ShowWarning("Ved bruk av punkt 2.7 skal kun punkt 3 eller 4 fylles ut.")
				Exit Function

			End If

			' This is the second rule under 2.7. Any tick in 3.1 combined with any entry in points
			' 4.1a through 4.4 triggers the warning. Point 4.5 is not part of this test.
			If (Me.Field_3_1_1.Checked = True Or Me.Field_3_1_2.Checked = True) And (Not Me.Field_4_1a_1.Checked = False Or Not Me.Field_4_1a_2.Checked = False Or BNum(Me.Field_4_1a_3.Text) > 0 Or Not Me.Field_4_1b_1.Checked = False Or Not Me.Field_4_1b_2.Checked = False Or BNum(Me.Field_4_1b_3.Text) > 0 Or Not Me.Field_4_2_1.Checked = False Or Not Me.Field_4_2_2.Checked = False Or Not Me.Field_4_3_1.Checked = False Or Not Me.Field_4_3_2.Checked = False Or (BNum(Me.Field_4_4_1.Text) > 0 Or Me.Field_4_4_2.Checked = True Or Me.Field_4_4_3.Checked = True)) Then
				OPUS.UI.General.UserMessage.ShowWarning("Både punkt 3 og 4 skal ikke fylles inn sammen med punkt 2.7.")
				Exit Function

			End If

		End If

		' Text in point 5 is required only when both 3.1 boxes are ticked.
		If Me.Field_3_1_1.Checked = True And Me.Field_3_1_2.Checked = True Then
			If BStr(Me.Field_5.Text) = "" Then
				OPUS.UI.General.UserMessage.ShowWarning("Ved bruk av punkt 3, kreves tekst i punkt 5.")
				Exit Function

			End If
		End If

		If Me.Field_6_2.Checked = True Then
			If BStr(Me.Field_6_3.Text) = "" Then
				OPUS.UI.General.UserMessage.ShowWarning("Ved kryss i 6.2 kreves tekst i feltet 6.2.")
				Exit Function
			End If
		End If

		' Hvis Nei 6.4 del 2 = kreves årsak tekst
		If Me.Field_6_6_2.Checked = True Then
			If BStr(Me.Field_6_6_3.Text) = "" Then
				OPUS.UI.General.UserMessage.ShowWarning("Ved Nei i 6.4 del 2 kreves tekst i årsak.")
				Exit Function
			End If
		End If

		' This line is reached only when no rule failed, and answer still holds False here.
		Stopp = answer

	End Function

#End Region

#Region "Events"

	''' <summary>
	''' Removes every "%" when the field loses focus, so a value typed as "50%" is left as "50" in
	''' the text box.
	''' </summary>
	Private Sub Field_1_5_2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Field_1_5_2.LostFocus
		If InStr(Field_1_5_2.Text, "%") > 0 Then
			Field_1_5_2.Text = Replace(Field_1_5_2.Text, "%", "")
		End If
	End Sub

	''' <summary>
	''' Applies the same percent stripping to the 4.1a value field.
	''' </summary>
	Private Sub Field_4_1a_3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Field_4_1a_3.LostFocus
		If InStr(Field_4_1a_3.Text, "%") > 0 Then
			Field_4_1a_3.Text = Replace(Field_4_1a_3.Text, "%", "")
		End If
	End Sub

	''' <summary>
	''' Applies the same percent stripping to the 4.1b value field.
	''' </summary>
	Private Sub Field_4_1b_3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Field_4_1b_3.LostFocus
		If InStr(Field_4_1b_3.Text, "%") > 0 Then
			Field_4_1b_3.Text = Replace(Field_4_1b_3.Text, "%", "")
		End If
	End Sub

#End Region

End Class
End Namespace
