' Left out: members moved unchanged out of FKassen.3.vb, .4.vb and .5.vb; they wait for what stands nowhere (FKassen.TVRDrawDynamic99, Svensk.TVRBasProtProt65) and for left-out code (Svensk.TVRHelpSumJTOT in Svensk.4.vb, modFaktura.PrintTVR99 in modFaktura.9.Forms.vb).
' Re-checked s7-T (with today's forms in): 5 wait, none compiles yet; first errors: LoadForm, cboFordelning_SelectedIndexChanged: BC30451 'TVRDrawDynamic99' is not declared; TVRDebitJournal: BC30451 'PrintTVR99' is not declared; FKassen_Load: BC30451 'LoadForm' is not declared; cmdDebiter_Click: BC30451 'TVRDebitJournal' is not declared.
' Re-checked s8-economy: TVRDebitJournal and cmdDebiter_Click came back (FKassen.5.vb; Service.GetSETVRForm with them). LoadForm, cboFordelning_SelectedIndexChanged wait: BC30451 'TVRDrawDynamic99' is not declared (stands nowhere); FKassen_Load calls LoadForm.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports OPUS.Ortodonti
Imports Rallavik.BusinessLogic
Imports Rallavik.ERecept
Imports OPUS.Global
Imports OPUS.Original.Lookup

Partial Class FKassen

	Private Sub cboFordelning_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFordelning.SelectedIndexChanged
		Try

			If Not bLoading And Not bIkkeVisDialog Then
				OPUS.UI.General.UserMessage.ShowInformation(Me, "Byte av fördelningen. En ny selektering kommer att göras.")
			End If
			' Cleared on every division change so a value from the previous division does not
			' carry into the checks in cmdDebiter_Click.
			bProtetik65 = False
			bTimeDebit81 = False
			If Not bLoading Then
				TVRDrawDynamic99()
			End If
			SSTab.SelectedIndex = 0
			' Re-running the handler for the checked option reapplies the final-invoice check and
			' the end date for the new division.
			Select Case True
				Case optTVRType(0).Checked
					optTVRType_CheckedChanged(optTVRType(0), New System.EventArgs())
				Case optTVRType(1).Checked
					optTVRType_CheckedChanged(optTVRType(1), New System.EventArgs())
			End Select
		Catch ex As Exception
			ErrMod.VisErr(Me, ex, "FKassen.cboFordelning_SelectedIndexChanged")
		End Try
	End Sub

	Public Sub LoadForm()
		Try
			Dim bOK As Boolean
			Dim dblTot As Double
			
			
			' With no patient the load is cancelled; CancelLoad makes the Closing handler skip its
			' recordset cleanup.
			If GLBPID <= 0 Then
				CancelLoad = True
				OPUS.UI.General.UserMessage.ShowError(Me, LoadResString(404))
				Me.Hide()
			Else
				g_rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
				d_rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
				' An existing invoice is only offered for direct printing; bUnload keeps the form
				' from being drawn.
				If ID > 0 Then
					If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Direktutskrift av tandvårdsräkningen?") = System.Windows.Forms.DialogResult.Yes Then
						PrintTVR99(GLBPID, ID, RID, 0)
					End If		
					bUnload = True
				Else
					FormatMSDate(cboStart)
					FormatMSDate(cboEnd)
					
					' If the journal total cannot be built, loading stops before the division list
					' is filled.
					bOK = Svensk.TVRHelpSumJTOT(dblTot, GLBPID, pubCID, "", "", "", "U", 0, 0)
					If bOK = False Then
						bUnload = True
						Exit Sub
					End If
					
					Svensk.FillcboSVDivision(cboFordelning, False, 1)
					' bLoading makes the change handler skip its message and TVRDrawDynamic99, but
					' it still clears the flags and re-runs the option check.
					bLoading = True
					cboFordelning.SelectedIndex = 0
					bLoading = False
				End If
				
				If Not bUnload Then
					SSTab.SelectedIndex = 0
					' The static part is drawn with bLoading set; the dynamic part is drawn with
					' it cleared.
					bLoading = True
					TVRDrawStatic99()
					bLoading = False
					TVRDrawDynamic99()
					' bLoading keeps chkUtskrift_Click from asking to save the preference that is
					' only being read back here.
					bLoading = True
					chkUtskrift.Checked = _recordSettings(OPUS.Main.RecordSettings.rsFKUtskrift).ValueToBool()
					bLoading = False
				End If
			End If
		Catch ex As Exception
			ErrMod.VisErr(Me, ex, "FKassen.FKassen_Load")
			' An error during loading also marks the form as not to be drawn.
			bUnload = True
		End Try
	End Sub


	Private Sub FKassen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		LoadForm()
	End Sub

End Class
