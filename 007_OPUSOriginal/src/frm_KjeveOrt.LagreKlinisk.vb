Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
' The saves of the two clinical tabs, which cmdSave_Click/cmdSave2_Click call.
' Each writes back what Hent_Klinisk1 (frm_KjeveOrt.ClinicalFindings.vb) and Hent_Klinisk (frm_KjeveOrt.HentKlinisk.vb) read, column
' for column, in the way Lagre_Funksjon/Lagre_Kasus/Lagre_Modell save their tabs: today's date in the tab's date list
' updates the current row, any other date adds one.
Partial Friend Class frm_KjeveOrt

	''' <summary>
	''' Saves the first clinical tab. When cboDato(1) shows today's date, no row is added, so the
	''' fields overwrite whichever row rsKlinisk1 is positioned on. Dato is reset to today in both
	''' cases.
	''' </summary>
	Private Sub Lagre_Klinisk1()
		Dim x As Short
		' This is a plain string compare of two "Short Date" texts. An empty date list, or any
		' earlier date, differs from today and so appends a new row.
		If cboDato(1).Text <> VB6.Format(Now, "Short Date") Then rsKlinisk1.AddNew()

		rsKlinisk1.Fields("RID").Value = UpgradeSupport.pubCID
		rsKlinisk1.Fields("PID").Value = UpgradeSupport.GLBPID
		rsKlinisk1.Fields("BID").Value = UpgradeSupport.pubWID
		rsKlinisk1.Fields("Dato").Value = VB6.Format(Now, "Short Date")
		rsKlinisk1.Fields("Tekst1").Value = txtKlinisk1.Item(0).Text
		rsKlinisk1.Fields("tekst2").Value = txtKlinisk1.Item(1).Text
		' Only boxes 17 and 18 are stored in this table. Lagre_Klinisk stores boxes 0 to 16, so
		' the two saves together cover the array from 0 to 18.
		For x = 17 To 18
			' The raw CheckState number is stored: 0 for unchecked, 1 for checked, 2 for
			' indeterminate.
			rsKlinisk1.Fields("Ovf" & CStr(x)).Value = chkKlinisk_Ovf(x).CheckState
		Next
		rsKlinisk1.Update()
	End Sub

	''' <summary>
	''' Saves the second clinical tab with the same add-or-overwrite rule, keyed on cboDato(2).
	''' </summary>
	Private Sub Lagre_Klinisk()
		Dim i As Short
		If cboDato(2).Text <> VB6.Format(Now, "Short Date") Then rsKlinisk.AddNew()

		rsKlinisk.Fields("RID").Value = UpgradeSupport.pubCID
		rsKlinisk.Fields("PID").Value = UpgradeSupport.GLBPID
		rsKlinisk.Fields("BID").Value = UpgradeSupport.pubWID
		rsKlinisk.Fields("Dato").Value = VB6.Format(Now, "Short Date")
		' When nothing is selected the field is not assigned at all. A new row keeps its default,
		' and an overwritten row keeps its previous value.
		If cboKlinisk_KryssSaks.SelectedIndex >= 0 Then rsKlinisk.Fields("KryssSaks").Value = VB6.GetItemData(cboKlinisk_KryssSaks, cboKlinisk_KryssSaks.SelectedIndex)
		rsKlinisk.Fields("KryssSaksText").Value = txtKlinisk_KryssSaks.Text
		' This stores the list index, not the shown text. In a list filled from -10 to +20, "+3"
		' is saved as 13 and "0" as 10, so reading back must select by index. An empty selection
		' stores -1.
		rsKlinisk.Fields("Hoverbitt1").Value = cboKlinisk_Overbitt(0).SelectedIndex
		rsKlinisk.Fields("Hoverbitt2").Value = txtKlinisk(0).Text
		rsKlinisk.Fields("Voverbitt1").Value = cboKlinisk_Overbitt(1).SelectedIndex
		rsKlinisk.Fields("Voverbitt2").Value = txtKlinisk(1).Text
		rsKlinisk.Fields("Voverbitt3").Value = cboKlinisk_Overbitt(2).SelectedIndex
		For i = 0 To 3
			rsKlinisk.Fields("midtlinje" & CStr(i + 1)).Value = cboKlinisk_MidtLinje(i).SelectedIndex
		Next i
		' The Tvang check boxes store a Boolean, so an indeterminate box counts as False.
		rsKlinisk.Fields("Tvang0").Value = (chkKlinisk_Tvang(0).CheckState = System.Windows.Forms.CheckState.Checked)
		rsKlinisk.Fields("Tvang1").Value = (chkKlinisk_Tvang(1).CheckState = System.Windows.Forms.CheckState.Checked)
		rsKlinisk.Fields("Tvang2").Value = cboKlinisk_Tvang.SelectedIndex
		rsKlinisk.Fields("Tvang3").Value = txtKlinisk_Tvang.Text
		' The space lists store the item data of the chosen entry (Hent_Klinisk finds the entry again with GetIndex).
		If cboKlinisk_Plass(0).SelectedIndex >= 0 Then rsKlinisk.Fields("Poverkjeve1").Value = VB6.GetItemData(cboKlinisk_Plass(0), cboKlinisk_Plass(0).SelectedIndex)
		' With ItemData equal to the value plus 15, choosing "-2" stores 13.
		If cboKlinisk_Plass(2).SelectedIndex >= 0 Then rsKlinisk.Fields("Poverkjeve3").Value = VB6.GetItemData(cboKlinisk_Plass(2), cboKlinisk_Plass(2).SelectedIndex)
		If cboKlinisk_Plass(4).SelectedIndex >= 0 Then rsKlinisk.Fields("Poverkjeve4").Value = VB6.GetItemData(cboKlinisk_Plass(4), cboKlinisk_Plass(4).SelectedIndex)
		rsKlinisk.Fields("Poverkjeve2").Value = txtKlinisk(2).Text
		' Odd Plass indexes 1, 3 and 5 feed the Punderkjeve fields, while even indexes 0, 2 and 4
		' feed Poverkjeve.
		If cboKlinisk_Plass(1).SelectedIndex >= 0 Then rsKlinisk.Fields("Punderkjeve1").Value = VB6.GetItemData(cboKlinisk_Plass(1), cboKlinisk_Plass(1).SelectedIndex)
		If cboKlinisk_Plass(3).SelectedIndex >= 0 Then rsKlinisk.Fields("Punderkjeve3").Value = VB6.GetItemData(cboKlinisk_Plass(3), cboKlinisk_Plass(3).SelectedIndex)
		If cboKlinisk_Plass(5).SelectedIndex >= 0 Then rsKlinisk.Fields("Punderkjeve4").Value = VB6.GetItemData(cboKlinisk_Plass(5), cboKlinisk_Plass(5).SelectedIndex)
		rsKlinisk.Fields("Punderkjeve2").Value = txtKlinisk(3).Text
		rsKlinisk.Fields("LeppeSmil").Value = txtKlinisk(4).Text
		rsKlinisk.Fields("LeppeSmil2").Value = cboKlinisk_LeppeSmile.SelectedIndex
		rsKlinisk.Fields("LeppeLukking").Value = cboKlinisk_Leppe.SelectedIndex
		rsKlinisk.Fields("PusteVane").Value = cboKlinisk_Puste.SelectedIndex
		rsKlinisk.Fields("Profil").Value = txtKlinisk(5).Text
		rsKlinisk.Fields("Profil0").Value = cboKlinisk_Profil.SelectedIndex
		rsKlinisk.Fields("PerioForhold").Value = txtKlinisk(6).Text
		rsKlinisk.Fields("PerioForhold0").Value = cboKlinisk_Periodontal.SelectedIndex
		' The three option rows: the checked option's index, -1 when none is checked (as Hent_Klinisk reads them).
		rsKlinisk.Fields("Koop").Value = CheckedOption(optKlinisk_Koop)
		rsKlinisk.Fields("Hyg").Value = CheckedOption(optKlinisk_Hyg)
		rsKlinisk.Fields("Karies").Value = CheckedOption(optKlinisk_Karies)
		rsKlinisk.Fields("TidlTraume").Value = txtKlinisk(7).Text
		rsKlinisk.Fields("PasientVane").Value = txtKlinisk(8).Text
		For i = 0 To 5
			' Habits store 1 or 0 rather than the CheckState, so an indeterminate box is saved as
			' 0.
			rsKlinisk.Fields("PasientVane" & CStr(i + 2)).Value = IIf(chkPasientVane(i).CheckState = System.Windows.Forms.CheckState.Checked, 1, 0)
		Next i
		rsKlinisk.Fields("Psyke").Value = txtKlinisk(9).Text
		rsKlinisk.Fields("KjeveProb").Value = txtKlinisk(10).Text
		rsKlinisk.Fields("TidlOrt").Value = txtKlinisk(11).Text
		rsKlinisk.Fields("AndreFam").Value = txtKlinisk(12).Text
		rsKlinisk.Fields("SubBeh").Value = txtKlinisk(13).Text
		rsKlinisk.Fields("Annet").Value = txtKlinisk(14).Text
		' The Angle class is saved as its visible text, unlike the index-based list fields around
		' it.
		rsKlinisk.Fields("AngleCL1").Value = cboKlinisk_Angle.Text
		rsKlinisk.Fields("AngleCL2").Value = txtKlinisk(15).Text
		For i = 0 To 3
			rsKlinisk.Fields("TannRel" & CStr(i)).Value = cboKlinisk_TannRel(i).SelectedIndex
		Next i
		For i = 0 To 16
			rsKlinisk.Fields("Ovf" & i).Value = chkKlinisk_Ovf(i).CheckState
		Next i
		rsKlinisk.Update()
	End Sub

	''' <summary>
	''' Returns the index of the first checked button among 0 to 2. For example, with button 1
	''' checked it returns 1, and with none checked it returns -1. Any button past index 2 is never
	''' looked at.
	''' </summary>
	Private Function CheckedOption(ByVal opt As VB6.RadioButtonArray) As Short
		Dim i As Short
		For i = 0 To 2
			If opt(i).Checked Then Return i
		Next i
		Return -1
	End Function

End Class
