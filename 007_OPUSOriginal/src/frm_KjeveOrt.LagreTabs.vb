' Saves the jaw-analysis tabs of frm_KjeveOrt (model, profile and X-ray data) from form controls
' into ADO recordsets, and moves the 20 profile label captions between the form and rs_PTekster in
' both directions. Each save method picks a row the same way: if the date combo for its tab shows
' today's short date, it overwrites the recordset's current row, otherwise it adds a new one. It
' then stamps the row with the shared IDs pubCID, GLBPID and pubWID and today's date, copies the
' controls across, and calls Update. Lagre_Rontgen also leaves the saved row's ID in the shared
' GLBLong.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Partial Friend Class frm_KjeveOrt
	Inherits OPUS.UI.General.frmBase
	
	''' <summary>
	''' Saves the model tab to rsModell. Text boxes are stored as text, and combo boxes as their
	''' SelectedIndex, which is -1 when nothing is selected. Checkboxes are stored as booleans or as
	''' their CheckState number.
	''' </summary>
	Private Sub Lagre_Modell()
		' Both sides use the "Short Date" format, so this is a string match on the calendar day.
		' If the combo shows today, the row is edited in place, which requires rsModell to already
		' be on today's row. Any other date, such as yesterday, makes AddNew start a fresh row, so
		' earlier days are never overwritten.
		If cboDato.Item(3).Text = VB6.Format(Now, "Short Date") Then
		Else
			rsModell.AddNew()
		End If
		' The key fields are set on every save, both new and edited, so an edited row is
		' re-stamped with the current client and user values.
		rsModell.Fields("RID").Value = pubCID
		rsModell.Fields("PID").Value = GLBPID
		rsModell.Fields("BID").Value = pubWID
		rsModell.Fields("Dato").Value = VB6.Format(Now, "Short Date")
		
		' cboModell_Angle is the one combo on this tab saved as its displayed text rather than its
		' index.
		If Not IsDbNull(CType(cboModell_Angle, Windows.Forms.ComboBox).Text) Then
			rsModell.Fields("AngleCL1").Value = CType(cboModell_Angle, Windows.Forms.ComboBox).Text
		End If
		If Not IsDbNull(txtModell.Item(0).Text) Then
			rsModell.Fields("AngleCL2").Value = txtModell.Item(0).Text
		End If
		If Not IsDbNull(txtModell.Item(1).Text) Then
			rsModell.Fields("Hoverbitt1").Value = txtModell.Item(1).Text
		End If
		If Not IsDbNull(txtModell.Item(2).Text) Then
			rsModell.Fields("Hoverbitt2").Value = txtModell.Item(2).Text
		End If
		
		If Not IsDbNull(txtModell.Item(3).Text) Then
			rsModell.Fields("Voverbitt1").Value = txtModell.Item(3).Text
		End If
		If Not IsDbNull(txtModell.Item(4).Text) Then
			rsModell.Fields("Voverbitt2").Value = txtModell.Item(4).Text
		End If
		If Not IsDbNull(txtModell.Item(5).Text) Then
			rsModell.Fields("KryssSaks").Value = txtModell.Item(5).Text
		End If
		
		' The midtlinje fields hold list positions, not captions, so reordering the items in these
		' combos changes what stored numbers mean.
		If Not IsDbNull(cboModell_MidtLinje.Item(0).Text) Then
			rsModell.Fields("midtlinje1").Value = cboModell_MidtLinje.Item(0).SelectedIndex
		End If
		If Not IsDbNull(cboModell_MidtLinje.Item(1).Text) Then
			rsModell.Fields("midtlinje2").Value = cboModell_MidtLinje.Item(1).SelectedIndex
		End If
		If Not IsDbNull(cboModell_MidtLinje.Item(2).Text) Then
			rsModell.Fields("midtlinje3").Value = cboModell_MidtLinje.Item(2).SelectedIndex
		End If
		If Not IsDbNull(cboModell_MidtLinje.Item(3).Text) Then
			rsModell.Fields("midtlinje4").Value = cboModell_MidtLinje.Item(3).SelectedIndex
		End If
		
		' Only Checked and Unchecked are handled. An Indeterminate box leaves Tvang0 as it was,
		' which on a new row means the field's default.
		If chkModell_Tvang.Item(0).CheckState = System.Windows.Forms.CheckState.Unchecked Then
			rsModell.Fields("Tvang0").Value = False
		ElseIf chkModell_Tvang.Item(0).CheckState = System.Windows.Forms.CheckState.Checked Then
			rsModell.Fields("Tvang0").Value = True
		End If
		If chkModell_Tvang.Item(1).CheckState = System.Windows.Forms.CheckState.Unchecked Then
			rsModell.Fields("Tvang1").Value = False
		ElseIf chkModell_Tvang.Item(1).CheckState = System.Windows.Forms.CheckState.Checked Then
			rsModell.Fields("Tvang1").Value = True
		End If
		If Not IsDbNull(CType(cboModell_Tvang, Windows.Forms.ComboBox).Text) Then
			rsModell.Fields("Tvang2").Value = CType(cboModell_Tvang, Windows.Forms.ComboBox).SelectedIndex
		End If
		If Not IsDbNull(CType(txtModell_Tvang, Windows.Forms.TextBox).Text) Then
			rsModell.Fields("Tvang3").Value = CType(txtModell_Tvang, Windows.Forms.TextBox).Text
		End If
		
		If Not IsDbNull(cboModell_Plass.Item(0).Text) Then
			rsModell.Fields("Poverkjeve1").Value = cboModell_Plass.Item(0).SelectedIndex
		End If
		If Not IsDbNull(cboModell_Plass.Item(1).Text) Then
			rsModell.Fields("Poverkjeve2").Value = cboModell_Plass.Item(1).SelectedIndex
		End If
		If Not IsDbNull(cboModell_Plass.Item(2).Text) Then
			rsModell.Fields("Poverkjeve3").Value = cboModell_Plass.Item(2).SelectedIndex
		End If
		If Not IsDbNull(cboModell_Plass.Item(3).Text) Then
			rsModell.Fields("Punderkjeve1").Value = cboModell_Plass.Item(3).SelectedIndex
		End If
		If Not IsDbNull(cboModell_Plass.Item(4).Text) Then
			rsModell.Fields("Punderkjeve2").Value = cboModell_Plass.Item(4).SelectedIndex
		End If
		If Not IsDbNull(cboModell_Plass.Item(5).Text) Then
			rsModell.Fields("Punderkjeve3").Value = cboModell_Plass.Item(5).SelectedIndex
		End If
		If Not IsDbNull(txtModell.Item(6).Text) Then
			rsModell.Fields("Poverkjeve4").Value = txtModell.Item(6).Text
		End If
		If Not IsDbNull(txtModell.Item(7).Text) Then
			rsModell.Fields("Punderkjeve4").Value = txtModell.Item(7).Text
		End If
		
		If Not IsDbNull(txtModell.Item(8).Text) Then
			rsModell.Fields("Annet").Value = txtModell.Item(8).Text
		End If
		
		' Ovf0..Ovf9 receive the raw CheckState number (0 unchecked, 1 checked, 2 indeterminate),
		' unlike the Tvang fields, which get booleans. The loop needs chkModell_Ovf to have items
		' 0 to 9.
		Dim c As Short
		For c = 0 To 9
			rsModell.Fields("Ovf" & c).Value = chkModell_Ovf.Item(c).CheckState
		Next
		
		If Not IsDbNull(cboModell_TannRel.Item(0).Text) Then
			rsModell.Fields("TannRel0").Value = cboModell_TannRel.Item(0).SelectedIndex
		End If
		If Not IsDbNull(cboModell_TannRel.Item(1).Text) Then
			rsModell.Fields("TannRel1").Value = cboModell_TannRel.Item(1).SelectedIndex
		End If
		If Not IsDbNull(cboModell_TannRel.Item(2).Text) Then
			rsModell.Fields("TannRel2").Value = cboModell_TannRel.Item(2).SelectedIndex
		End If
		If Not IsDbNull(cboModell_TannRel.Item(3).Text) Then
			rsModell.Fields("TannRel3").Value = cboModell_TannRel.Item(3).SelectedIndex
		End If
		' Field values stay pending until this Update, so an error in any assignment above leaves
		' the new or edited row unsaved on the recordset.
		rsModell.Update()
	End Sub
	''' <summary>
	''' Saves the profile tab to rsProfil, choosing between editing and adding by the date in
	''' cboDato item 5.
	''' </summary>
	Private Sub Lagre_Profil()
		If cboDato.Item(5).Text = VB6.Format(Now, "Short Date") Then
		Else
			rsProfil.AddNew()
		End If
		rsProfil.Fields("RID").Value = pubCID
		rsProfil.Fields("PID").Value = GLBPID
		rsProfil.Fields("BID").Value = pubWID
		rsProfil.Fields("Dato").Value = VB6.Format(Now, "Short Date")
		Dim c As Short
		' Pro0..Pro19 come from txtProfil items 0 to 19 by matching index. For example, "7" is
		' stored as 7.0, while an empty box or "x" fails IsNumeric and stores DBNull, so a
		' non-numeric entry clears the field.
		For c = 0 To 19
			If Not IsDbNull(txtProfil.Item(c).Text) Then
				If IsNumeric(txtProfil.Item(c).Text) Then
					rsProfil.Fields("Pro" & c).Value = CDbl(txtProfil.Item(c).Text)
				Else
					rsProfil.Fields("Pro" & c).Value = DBNull.Value
				End If
			End If
		Next
		' Item 20 is free text and is saved as typed into Oppsum without a numeric check.
		If Not IsDbNull(txtProfil.Item(20).Text) Then
			rsProfil.Fields("Oppsum").Value = txtProfil.Item(20).Text
		End If
		rsProfil.Update()
	End Sub
	''' <summary>
	''' Saves the X-ray tab to rsRontgen, choosing between editing and adding by the date in cboDato
	''' item 4. Afterwards it exposes the saved row's ID through GLBLong.
	''' </summary>
	Private Sub Lagre_Rontgen()
		If cboDato.Item(4).Text = VB6.Format(Now, "Short Date") Then
		Else
			rsRontgen.AddNew()
		End If
		rsRontgen.Fields("RID").Value = pubCID
		rsRontgen.Fields("PID").Value = GLBPID
		rsRontgen.Fields("BID").Value = pubWID
		rsRontgen.Fields("Dato").Value = VB6.Format(Now, "Short Date")
		If Not IsDbNull(txtRontgen.Item(0).Text) Then
			rsRontgen.Fields("Agenesier").Value = txtRontgen.Item(0).Text
		End If
		If Not IsDbNull(txtRontgen.Item(1).Text) Then
			rsRontgen.Fields("Atypier").Value = txtRontgen.Item(1).Text
		End If
		If Not IsDbNull(txtRontgen.Item(2).Text) Then
			rsRontgen.Fields("Ekstrahert").Value = txtRontgen.Item(2).Text
		End If
		If Not IsDbNull(txtRontgen.Item(3).Text) Then
			rsRontgen.Fields("Retinert").Value = txtRontgen.Item(3).Text
		End If
		If Not IsDbNull(txtRontgen.Item(4).Text) Then
			rsRontgen.Fields("Impactert").Value = txtRontgen.Item(4).Text
		End If
		' Resorp has no guard, so with no selection it is written as -1.
		rsRontgen.Fields("Resorp").Value = CType(cboRontgen_Res, Windows.Forms.ComboBox).SelectedIndex
		If Not IsDbNull(txtRontgen.Item(5).Text) Then
			rsRontgen.Fields("Traume").Value = txtRontgen.Item(5).Text
		End If
		If Not IsDbNull(txtRontgen.Item(6).Text) Then
			rsRontgen.Fields("KorteRotter").Value = txtRontgen.Item(6).Text
		End If
		If Not IsDbNull(txtRontgen.Item(7).Text) Then
			rsRontgen.Fields("Diverse").Value = txtRontgen.Item(7).Text
		End If
		
		Dim c As Short
		' Only nine overview checkboxes exist here (Ovf0..Ovf8), one fewer than on the model tab,
		' and each is stored as its CheckState number.
		For c = 0 To 8
			rsRontgen.Fields("Ovf" & c).Value = chkRontgen_Ovf.Item(c).CheckState
		Next
		
		rsRontgen.Update()
		' ID is read after Update so that it belongs to the row just written, whether new or
		' edited. GLBLong is shared state, and any later save that sets it replaces this value.
		GLBLong = rsRontgen.Fields("ID").Value
	End Sub
	''' <summary>
	''' Fills the 20 profile captions pLabel(0..19) from the current row of rs_PTekster, pairing
	''' PTekstN with label N. A DBNull field leaves that label's existing text unchanged rather than
	''' blanking it. rs_PTekster must be positioned on a row before this runs.
	''' </summary>
	Private Sub LesProfilTekster()
		If Not IsDbNull(rs_PTekster.Fields("PTekst0").Value) Then
			pLabel.Item(0).Text = rs_PTekster.Fields("PTekst0").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst1").Value) Then
			pLabel.Item(1).Text = rs_PTekster.Fields("PTekst1").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst2").Value) Then
			pLabel.Item(2).Text = rs_PTekster.Fields("PTekst2").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst3").Value) Then
			pLabel.Item(3).Text = rs_PTekster.Fields("PTekst3").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst4").Value) Then
			pLabel.Item(4).Text = rs_PTekster.Fields("PTekst4").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst5").Value) Then
			pLabel.Item(5).Text = rs_PTekster.Fields("PTekst5").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst6").Value) Then
			pLabel.Item(6).Text = rs_PTekster.Fields("PTekst6").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst7").Value) Then
			pLabel.Item(7).Text = rs_PTekster.Fields("PTekst7").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst8").Value) Then
			pLabel.Item(8).Text = rs_PTekster.Fields("PTekst8").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst9").Value) Then
			pLabel.Item(9).Text = rs_PTekster.Fields("PTekst9").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst10").Value) Then
			pLabel.Item(10).Text = rs_PTekster.Fields("PTekst10").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst11").Value) Then
			pLabel.Item(11).Text = rs_PTekster.Fields("PTekst11").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst12").Value) Then
			pLabel.Item(12).Text = rs_PTekster.Fields("PTekst12").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst13").Value) Then
			pLabel.Item(13).Text = rs_PTekster.Fields("PTekst13").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst14").Value) Then
			pLabel.Item(14).Text = rs_PTekster.Fields("PTekst14").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst15").Value) Then
			pLabel.Item(15).Text = rs_PTekster.Fields("PTekst15").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst16").Value) Then
			pLabel.Item(16).Text = rs_PTekster.Fields("PTekst16").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst17").Value) Then
			pLabel.Item(17).Text = rs_PTekster.Fields("PTekst17").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst18").Value) Then
			pLabel.Item(18).Text = rs_PTekster.Fields("PTekst18").Value
		End If
		If Not IsDbNull(rs_PTekster.Fields("PTekst19").Value) Then
			pLabel.Item(19).Text = rs_PTekster.Fields("PTekst19").Value
		End If
	End Sub
	''' <summary>
	''' Does the reverse of LesProfilTekster, copying each pLabel caption into the matching PTekst
	''' field of rs_PTekster's current row. No Update is called here, so the new values remain
	''' pending on that row until the caller saves the recordset.
	''' </summary>
	Private Sub SettProfilTekster()
		If Not IsDbNull(pLabel.Item(0).Text) Then
			rs_PTekster.Fields("PTekst0").Value = pLabel.Item(0).Text
		End If
		If Not IsDbNull(pLabel.Item(1).Text) Then
			rs_PTekster.Fields("PTekst1").Value = pLabel.Item(1).Text
		End If
		If Not IsDbNull(pLabel.Item(2).Text) Then
			rs_PTekster.Fields("PTekst2").Value = pLabel.Item(2).Text
		End If
		If Not IsDbNull(pLabel.Item(3).Text) Then
			rs_PTekster.Fields("PTekst3").Value = pLabel.Item(3).Text
		End If
		If Not IsDbNull(pLabel.Item(4).Text) Then
			rs_PTekster.Fields("PTekst4").Value = pLabel.Item(4).Text
		End If
		If Not IsDbNull(pLabel.Item(5).Text) Then
			rs_PTekster.Fields("PTekst5").Value = pLabel.Item(5).Text
		End If
		If Not IsDbNull(pLabel.Item(6).Text) Then
			rs_PTekster.Fields("PTekst6").Value = pLabel.Item(6).Text
		End If
		If Not IsDbNull(pLabel.Item(7).Text) Then
			rs_PTekster.Fields("PTekst7").Value = pLabel.Item(7).Text
		End If
		If Not IsDbNull(pLabel.Item(8).Text) Then
			rs_PTekster.Fields("PTekst8").Value = pLabel.Item(8).Text
		End If
		If Not IsDbNull(pLabel.Item(9).Text) Then
			rs_PTekster.Fields("PTekst9").Value = pLabel.Item(9).Text
		End If
		If Not IsDbNull(pLabel.Item(10).Text) Then
			rs_PTekster.Fields("PTekst10").Value = pLabel.Item(10).Text
		End If
		If Not IsDbNull(pLabel.Item(11).Text) Then
			rs_PTekster.Fields("PTekst11").Value = pLabel.Item(11).Text
		End If
		If Not IsDbNull(pLabel.Item(12).Text) Then
			rs_PTekster.Fields("PTekst12").Value = pLabel.Item(12).Text
		End If
		If Not IsDbNull(pLabel.Item(13).Text) Then
			rs_PTekster.Fields("PTekst13").Value = pLabel.Item(13).Text
		End If
		If Not IsDbNull(pLabel.Item(14).Text) Then
			rs_PTekster.Fields("PTekst14").Value = pLabel.Item(14).Text
		End If
		If Not IsDbNull(pLabel.Item(15).Text) Then
			rs_PTekster.Fields("PTekst15").Value = pLabel.Item(15).Text
		End If
		If Not IsDbNull(pLabel.Item(16).Text) Then
			rs_PTekster.Fields("PTekst16").Value = pLabel.Item(16).Text
		End If
		If Not IsDbNull(pLabel.Item(17).Text) Then
			rs_PTekster.Fields("PTekst17").Value = pLabel.Item(17).Text
		End If
		If Not IsDbNull(pLabel.Item(18).Text) Then
			rs_PTekster.Fields("PTekst18").Value = pLabel.Item(18).Text
		End If
		If Not IsDbNull(pLabel.Item(19).Text) Then
			rs_PTekster.Fields("PTekst19").Value = pLabel.Item(19).Text
		End If
	End Sub
End Class
