Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase

    Public WithEvents gbMerknad As OPUS.UI.General.OpusGroupBox
    Friend WithEvents txtMerknad As OPUS.UI.General.OpusTextBox
    Friend WithEvents btnGetDentalHygenistHpr As OPUS.UI.General.OpusButton
    Public WithEvents dtpHenvisningsDato As OPUS.UI.General.OpusDateTimePickerNullable
    Public WithEvents lblHenvisningsDato As OPUS.UI.General.OpusLabel
    Friend WithEvents lblGeneralMsgForm As OPUS.UI.General.OpusLabel

    Public InsuranceSystem As Norsk.OpusNInsuranceSystem
	
	''' <summary>
	''' RegnID is the claim being edited, or 0 for a new one. SoknID is the application whose
	''' unsettled distribution is refreshed after each save.
	''' </summary>
	Public RegnID, SoknID As Integer
	Public DirekteOppgjor As Boolean
	Dim m_RegnType As Integer
	''' <summary>
	''' Stays False until loading is done, so the check-box and list handlers do not reload the form
	''' while controls are first being filled.
	''' </summary>
	Dim bLoaded As Boolean
	Dim m_Fordeling As Short
	Dim UseFrikort As Boolean
	
	
	
	Private Sub chkNyPasient_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNyPasient.CheckStateChanged
	End Sub
	
	''' <summary>
	''' An extra secretary implies at least one secretary, so checking this also checks the
	''' single-secretary box.
	''' </summary>
	Private Sub chkTimeMedEkstraSekretær_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTimeMedEkstraSekretær.CheckStateChanged
		If chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Checked Then
            chkTimeMedEnSekretær.CheckState = System.Windows.Forms.CheckState.Checked
		End If
	End Sub
	
	''' <summary>
	''' Unchecking the single-secretary box clears the extra one as well. Neither handler sets a
	''' value that would trigger the other in return, so the pair cannot loop.
	''' </summary>
	Private Sub chkTimeMedEnSekretær_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTimeMedEnSekretær.CheckStateChanged
		' 0 is CheckState.Unchecked.
		If chkTimeMedEnSekretær.CheckState = 0 Then
            chkTimeMedEkstraSekretær.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	
	
	
	
	
	
End Class
