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
	
	
	
	
	
	
	

	Private Sub cmdGetICD10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetICD10.Click
		' The diagnosis picker returns the diagnosis text in GLBString and the ICD-10 code in
		' GLBString2.
		Dim frm_VelgDiagnose_definst As New frm_VelgDiagnose
		' Cleared first so values left over from an earlier dialog are not mistaken for a
		' selection.
		GLBString = ""
		GLBString2 = ""
		frm_VelgDiagnose_definst.ShowDialog()
		' Both must be non-empty. A pick with only one part leaves both boxes as they were.
		If GLBString <> "" And GLBString2 <> "" Then
			' ICDUpdate is False only while both boxes are written from the picker, so code
			' checking it can tell this fill apart from typing.
			ICDUpdate = False
            txtDiagnose.Text = GLBString
            txtICD10.Text = GLBString2
			ICDUpdate = True
		End If
		' Cleared again so the next reader of these globals does not see this pick.
		GLBString = ""
		GLBString2 = ""
	End Sub

	Private Sub cmdTidlKommune_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTidlKommune.Click
		Dim frm As frmSelect
		Dim KommuneID As Integer
		Dim sKommuneID, sKommuneName As String
		
		frm = New frmSelect
		frm.Text = "Hent kommune"
		frm.ShowDialog()
		KommuneID = frm.SelectedID
		sKommuneName = frm.SelectedName
		If KommuneID > 0 Then
            ' Pads the municipality number to four digits, e.g. 301 becomes "0301", to match the
            ' Kommunekode format.
            sKommuneID = Microsoft.VisualBasic.Compatibility.VB6.Format(CStr(KommuneID), "0000", FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
            ' LIKE without wildcards matches the code exactly. DISTINCT is there because many
            ' postal-address rows share one municipality code. The name shown always comes from
            ' this lookup, not from the picker.
            sKommuneName = DataKonv.IkkeNull(sqlGet("SELECT DISTINCT Kommunenavn FROM Postadresseregister WHERE Kommunekode LIKE '" & sKommuneID & "'", True, Nothing))
            txtTidlKommune.Text = sKommuneName
		End If
	End Sub

End Class
