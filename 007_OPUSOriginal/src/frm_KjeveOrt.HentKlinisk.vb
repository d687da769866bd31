' Loads one saved clinical examination row from the kjoKlinisk table into the clinical controls of
' the frm_KjeveOrt form. Hent_Klinisk takes a record ID, reopens the shared rsKlinisk recordset on
' that row, and copies each column into a combo box, text box, check box or option-button group.
' Most combo columns hold the list index itself, while the Plass columns go through GetIndex and
' KryssSaks is matched by item data. Last, it moves the cboDato(2) selection to the entry for the
' loaded ID, using the DoNothing flag.
Option Strict Off
Option Explicit On

Imports OPUS.Original
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Namespace Global.OPUS.Original
Partial Friend Class frm_KjeveOrt
	Inherits OPUS.UI.General.frmBase
	
	
	''' <summary>
	''' Fills the form from the kjoKlinisk row whose ID equals the argument. The routine never
	''' changes ID, even though it is passed ByRef. When no row matches, every control keeps
	''' whatever it showed before.
	''' </summary>
	Private Sub Hent_Klinisk(ByRef ID As Integer)
		
		Dim i As Short
		' Any run-time error, such as an out-of-range SelectedIndex or a missing column, is
		' skipped and execution carries on with the next statement. A bad value in one column
		' therefore does not stop the other columns from loading.
		On Error Resume Next
		
		' Closes the recordset left open by the previous load before a new one is assigned. The
		' State check avoids calling Close on a recordset that was never opened or is already
		' closed.
		If rsKlinisk IsNot Nothing AndAlso (rsKlinisk.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rsKlinisk.Close()
		rsKlinisk = New ADODB.Recordset
		' The ID is joined into the SQL as a bare number. The static, optimistic recordset stays
		' open in rsKlinisk after this routine returns.
		rsKlinisk.Open("Select * From kjoKlinisk Where ID=" & ID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
		If Not rsKlinisk.EOF Then
			If Not IsDbNull(rsKlinisk.Fields("KryssSaks").Value) Then
				' KryssSaks holds an item-data value, not a position. The loop selects the first
				' item whose ItemData equals it, and when nothing matches the current selection is
				' left unchanged.
				For i = 0 To cboKlinisk_KryssSaks.Items.Count - 1
					If VB6.GetItemData(cboKlinisk_KryssSaks, i) = rsKlinisk.Fields("KryssSaks").Value Then
						cboKlinisk_KryssSaks.SelectedIndex = i
						Exit For
					End If
				Next i
			End If
			' From here on, a guarded column that is null leaves its control as it was, so values
			' from an earlier record can remain on screen. Non-null combo columns are used
			' directly as SelectedIndex.
			If Not IsDbNull(rsKlinisk.Fields("Hoverbitt1").Value) Then cboKlinisk_Overbitt(0).SelectedIndex = rsKlinisk.Fields("Hoverbitt1").Value
			If Not IsDbNull(rsKlinisk.Fields("Hoverbitt2").Value) Then txtKlinisk(0).Text = rsKlinisk.Fields("Hoverbitt2").Value
			If Not IsDbNull(rsKlinisk.Fields("Voverbitt1").Value) Then cboKlinisk_Overbitt(1).SelectedIndex = rsKlinisk.Fields("Voverbitt1").Value
			If Not IsDbNull(rsKlinisk.Fields("Voverbitt2").Value) Then txtKlinisk(1).Text = rsKlinisk.Fields("Voverbitt2").Value
			If Not IsDbNull(rsKlinisk.Fields("Voverbitt3").Value) Then cboKlinisk_Overbitt(2).SelectedIndex = rsKlinisk.Fields("Voverbitt3").Value
			' Unlike its neighbours, this text box has no IsDBNull guard and is assigned on every
			' loaded row.
			txtKlinisk_KryssSaks.Text = DataKonv.IkkeNull(rsKlinisk.Fields("KryssSaksText").Value)
			If Not IsDbNull(rsKlinisk.Fields("midtlinje1").Value) Then cboKlinisk_MidtLinje(0).SelectedIndex = rsKlinisk.Fields("midtlinje1").Value
			If Not IsDbNull(rsKlinisk.Fields("midtlinje2").Value) Then cboKlinisk_MidtLinje(1).SelectedIndex = rsKlinisk.Fields("midtlinje2").Value
			If Not IsDbNull(rsKlinisk.Fields("midtlinje3").Value) Then cboKlinisk_MidtLinje(2).SelectedIndex = rsKlinisk.Fields("midtlinje3").Value
			If Not IsDbNull(rsKlinisk.Fields("midtlinje4").Value) Then cboKlinisk_MidtLinje(3).SelectedIndex = rsKlinisk.Fields("midtlinje4").Value
			
			
			' Tvang0 and Tvang1 have no null guard. Any value that does not compare equal to False
			' checks the box.
			If rsKlinisk.Fields("Tvang0").Value = False Then
				chkKlinisk_Tvang(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			Else
				chkKlinisk_Tvang(0).CheckState = System.Windows.Forms.CheckState.Checked
			End If
			If rsKlinisk.Fields("Tvang1").Value = False Then
				chkKlinisk_Tvang(1).CheckState = System.Windows.Forms.CheckState.Unchecked
			Else
				chkKlinisk_Tvang(1).CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			If Not IsDbNull(rsKlinisk.Fields("Tvang2").Value) Then cboKlinisk_Tvang.SelectedIndex = rsKlinisk.Fields("Tvang2").Value
			' CStr converts the stored value explicitly before it becomes text.
			If Not IsDbNull(rsKlinisk.Fields("Tvang3").Value) Then txtKlinisk_Tvang.Text = CStr(rsKlinisk.Fields("Tvang3").Value)
			
			' The jaw-space columns pass through GetIndex instead of being used as the index.
			' Upper-jaw columns 1, 3 and 4 go to the even combos 0, 2 and 4; lower-jaw columns go
			' to the odd combos 1, 3 and 5; column 2 of each jaw fills a text box.
			If Not IsDbNull(rsKlinisk.Fields("Poverkjeve1").Value) Then cboKlinisk_Plass(0).SelectedIndex = GetIndex(rsKlinisk.Fields("Poverkjeve1").Value)
			If Not IsDbNull(rsKlinisk.Fields("Poverkjeve3").Value) Then cboKlinisk_Plass(2).SelectedIndex = GetIndex(rsKlinisk.Fields("Poverkjeve3").Value)
			If Not IsDbNull(rsKlinisk.Fields("Poverkjeve4").Value) Then cboKlinisk_Plass(4).SelectedIndex = GetIndex(rsKlinisk.Fields("Poverkjeve4").Value)
			If Not IsDbNull(rsKlinisk.Fields("Poverkjeve2").Value) Then txtKlinisk(2).Text = rsKlinisk.Fields("Poverkjeve2").Value
			
			If Not IsDbNull(rsKlinisk.Fields("Punderkjeve1").Value) Then cboKlinisk_Plass(1).SelectedIndex = GetIndex(rsKlinisk.Fields("Punderkjeve1").Value)
			If Not IsDbNull(rsKlinisk.Fields("Punderkjeve3").Value) Then cboKlinisk_Plass(3).SelectedIndex = GetIndex(rsKlinisk.Fields("Punderkjeve3").Value)
			If Not IsDbNull(rsKlinisk.Fields("Punderkjeve4").Value) Then cboKlinisk_Plass(5).SelectedIndex = GetIndex(rsKlinisk.Fields("Punderkjeve4").Value)
			If Not IsDbNull(rsKlinisk.Fields("Punderkjeve2").Value) Then txtKlinisk(3).Text = rsKlinisk.Fields("Punderkjeve2").Value
			If Not IsDbNull(rsKlinisk.Fields("LeppeSmil").Value) Then txtKlinisk(4).Text = rsKlinisk.Fields("LeppeSmil").Value
			If Not IsDbNull(rsKlinisk.Fields("LeppeSmil2").Value) Then cboKlinisk_LeppeSmile.SelectedIndex = rsKlinisk.Fields("LeppeSmil2").Value
			
			If Not IsDbNull(rsKlinisk.Fields("LeppeLukking").Value) Then cboKlinisk_Leppe.SelectedIndex = rsKlinisk.Fields("LeppeLukking").Value
			If Not IsDbNull(rsKlinisk.Fields("PusteVane").Value) Then cboKlinisk_Puste.SelectedIndex = rsKlinisk.Fields("PusteVane").Value
			If Not IsDbNull(rsKlinisk.Fields("Profil").Value) Then txtKlinisk(5).Text = rsKlinisk.Fields("Profil").Value
			If Not IsDbNull(rsKlinisk.Fields("Profil0").Value) Then cboKlinisk_Profil.SelectedIndex = rsKlinisk.Fields("Profil0").Value
			If Not IsDbNull(rsKlinisk.Fields("PerioForhold").Value) Then txtKlinisk(6).Text = rsKlinisk.Fields("PerioForhold").Value
			If Not IsDbNull(rsKlinisk.Fields("PerioForhold0").Value) Then cboKlinisk_Periodontal.SelectedIndex = rsKlinisk.Fields("PerioForhold0").Value
			
			
			' The three-way choice is stored as -1 to 2. Null or -1 clears all three buttons, and
			' 0, 1 or 2 checks the button with that index; for example, Koop = 1 checks
			' optKlinisk_Koop(1). Any other value leaves the buttons untouched.
			If Not IsDbNull(rsKlinisk.Fields("Koop").Value) Then
				If rsKlinisk.Fields("Koop").Value = -1 Then
					optKlinisk_Koop(0).Checked = False
					optKlinisk_Koop(1).Checked = False
					optKlinisk_Koop(2).Checked = False
				ElseIf rsKlinisk.Fields("Koop").Value = 0 Then 
					optKlinisk_Koop(0).Checked = True
				ElseIf rsKlinisk.Fields("Koop").Value = 1 Then 
					optKlinisk_Koop(1).Checked = True
				ElseIf rsKlinisk.Fields("Koop").Value = 2 Then 
					optKlinisk_Koop(2).Checked = True
				End If
			Else
				optKlinisk_Koop(0).Checked = False
				optKlinisk_Koop(1).Checked = False
				optKlinisk_Koop(2).Checked = False
			End If
			
			' Uses the same -1/0/1/2 scheme as Koop, applied to the optKlinisk_Hyg buttons.
			If Not IsDbNull(rsKlinisk.Fields("Hyg").Value) Then
				If rsKlinisk.Fields("Hyg").Value = -1 Then
					optKlinisk_Hyg(0).Checked = False
					optKlinisk_Hyg(1).Checked = False
					optKlinisk_Hyg(2).Checked = False
				ElseIf rsKlinisk.Fields("Hyg").Value = 0 Then 
					optKlinisk_Hyg(0).Checked = True
				ElseIf rsKlinisk.Fields("Hyg").Value = 1 Then 
					optKlinisk_Hyg(1).Checked = True
				ElseIf rsKlinisk.Fields("Hyg").Value = 2 Then 
					optKlinisk_Hyg(2).Checked = True
				End If
			Else
				optKlinisk_Hyg(0).Checked = False
				optKlinisk_Hyg(1).Checked = False
				optKlinisk_Hyg(2).Checked = False
			End If
			
			' Uses the same -1/0/1/2 scheme as Koop, applied to the optKlinisk_Karies buttons.
			If Not IsDbNull(rsKlinisk.Fields("Karies").Value) Then
				If rsKlinisk.Fields("Karies").Value = -1 Then
					optKlinisk_Karies(0).Checked = False
					optKlinisk_Karies(1).Checked = False
					optKlinisk_Karies(2).Checked = False
				ElseIf rsKlinisk.Fields("Karies").Value = 0 Then 
					optKlinisk_Karies(0).Checked = True
				ElseIf rsKlinisk.Fields("Karies").Value = 1 Then 
					optKlinisk_Karies(1).Checked = True
				ElseIf rsKlinisk.Fields("Karies").Value = 2 Then 
					optKlinisk_Karies(2).Checked = True
				End If
				
			Else
				optKlinisk_Karies(0).Checked = False
				optKlinisk_Karies(1).Checked = False
				optKlinisk_Karies(2).Checked = False
			End If
			
			
			If Not IsDbNull(rsKlinisk.Fields("TidlTraume").Value) Then txtKlinisk(7).Text = rsKlinisk.Fields("TidlTraume").Value
			If Not IsDbNull(rsKlinisk.Fields("PasientVane").Value) Then txtKlinisk(8).Text = rsKlinisk.Fields("PasientVane").Value
			' The columns are numbered one step ahead of the check boxes; for example,
			' PasientVane4 drives chkPasientVane(2). Here a null counts as unchecked, so these
			' boxes are always reset rather than left as they were.
			If Not IsDbNull(rsKlinisk.Fields("PasientVane2").Value) AndAlso rsKlinisk.Fields("PasientVane2").Value <> 0 Then
				chkPasientVane(0).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkPasientVane(0).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			If Not IsDbNull(rsKlinisk.Fields("PasientVane3").Value) AndAlso rsKlinisk.Fields("PasientVane3").Value <> 0 Then
				chkPasientVane(1).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkPasientVane(1).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			If Not IsDbNull(rsKlinisk.Fields("PasientVane4").Value) AndAlso rsKlinisk.Fields("PasientVane4").Value <> 0 Then
				chkPasientVane(2).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkPasientVane(2).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			If Not IsDbNull(rsKlinisk.Fields("PasientVane5").Value) AndAlso rsKlinisk.Fields("PasientVane5").Value <> 0 Then
				chkPasientVane(3).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkPasientVane(3).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			If Not IsDbNull(rsKlinisk.Fields("PasientVane6").Value) AndAlso rsKlinisk.Fields("PasientVane6").Value <> 0 Then
				chkPasientVane(4).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkPasientVane(4).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			If Not IsDbNull(rsKlinisk.Fields("PasientVane7").Value) AndAlso rsKlinisk.Fields("PasientVane7").Value <> 0 Then
				chkPasientVane(5).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkPasientVane(5).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			
			If Not IsDbNull(rsKlinisk.Fields("Psyke").Value) Then txtKlinisk(9).Text = rsKlinisk.Fields("Psyke").Value
			If Not IsDbNull(rsKlinisk.Fields("KjeveProb").Value) Then txtKlinisk(10).Text = rsKlinisk.Fields("KjeveProb").Value
			If Not IsDbNull(rsKlinisk.Fields("TidlOrt").Value) Then txtKlinisk(11).Text = rsKlinisk.Fields("TidlOrt").Value
			If Not IsDbNull(rsKlinisk.Fields("AndreFam").Value) Then txtKlinisk(12).Text = rsKlinisk.Fields("AndreFam").Value
			If Not IsDbNull(rsKlinisk.Fields("SubBeh").Value) Then txtKlinisk(13).Text = rsKlinisk.Fields("SubBeh").Value
			If Not IsDbNull(rsKlinisk.Fields("Annet").Value) Then txtKlinisk(14).Text = rsKlinisk.Fields("Annet").Value
			
			' The angle class is restored as combo text, not as an index. This lets it show a
			' value that is not in the list.
			If Not IsDbNull(rsKlinisk.Fields("AngleCL1").Value) Then cboKlinisk_Angle.Text = rsKlinisk.Fields("AngleCL1").Value
			If Not IsDbNull(rsKlinisk.Fields("AngleCL2").Value) Then txtKlinisk(15).Text = rsKlinisk.Fields("AngleCL2").Value
			If Not IsDbNull(rsKlinisk.Fields("TannRel0").Value) Then cboKlinisk_TannRel(0).SelectedIndex = rsKlinisk.Fields("TannRel0").Value
			If Not IsDbNull(rsKlinisk.Fields("TannRel1").Value) Then cboKlinisk_TannRel(1).SelectedIndex = rsKlinisk.Fields("TannRel1").Value
			If Not IsDbNull(rsKlinisk.Fields("TannRel2").Value) Then cboKlinisk_TannRel(2).SelectedIndex = rsKlinisk.Fields("TannRel2").Value
			If Not IsDbNull(rsKlinisk.Fields("TannRel3").Value) Then cboKlinisk_TannRel(3).SelectedIndex = rsKlinisk.Fields("TannRel3").Value
			
			' Reads the 17 columns Ovf0 to Ovf16 into the matching check boxes; for example, i = 3
			' reads Ovf3 into chkKlinisk_Ovf(3). CInt turns the stored number into a CheckState,
			' where 0 is Unchecked, 1 is Checked and 2 is Indeterminate.
			For i = 0 To 16
				chkKlinisk_Ovf(i).CheckState = CInt(rsKlinisk.Fields("Ovf" & i).Value)
			Next i
			
			' DoNothing stays True while the loop moves the cboDato(2) selection item by item. It
			' becomes False only when the item whose ItemData equals the loaded row's ID is
			' reached.
			DoNothing = True
			' The loop stops at the matching item, leaving it selected. If no item matches, the
			' last item stays selected and DoNothing stays True. An empty list skips the loop and
			' leaves DoNothing True.
			For i = 0 To cboDato(2).Items.Count - 1
				cboDato(2).SelectedIndex = i
				If VB6.GetItemData(cboDato(2), i) = rsKlinisk.Fields("ID").Value Then
					DoNothing = False
					Exit For
				End If
			Next i
		End If
	End Sub
End Class
End Namespace
