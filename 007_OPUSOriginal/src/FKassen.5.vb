Option Strict Off
Option Explicit On

Imports OPUS.BusinessLogic
Imports OPUS.Kassa
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FKassen
	Inherits OPUS.UI.General.frmBase
	
	
	
	''' <summary>
	''' Copies the invoice header from the form into rs. Fields whose control is empty or unchecked
	''' are mostly left with their current value.
	''' </summary>
	Private Sub TVRSkrivDatabaseHode99(ByRef rs As ADODB.Recordset)
		'Vid ska senare ändringar av TVR godkännes, skall denna rutin size-as.
		' Kolla även efter 'Databas spara nere i frmTVR
		' Skriver Series 99 (1. TVRHode)
		'OBS        'OBS         'OBS        'OBS        'OBS        'OBS        'OBS
		rs.Fields("tNavn").Value = DataKonv.TilNull(tNavn(1).Text, "")
		rs.Fields("tAdr1").Value = DataKonv.TilNull(tAdr1(1).Text, "")
		If tPost(1).Text <> "" Then
			' The postal code is stored as its first three and last two characters, so "123 45" is
			' saved as "12345".
			rs.Fields("tPost").Value = Strings.Left(tPost(1).Text, 3) & Strings.Right(tPost(1).Text, 2)
		End If
		rs.Fields("tSted").Value = DataKonv.TilNull(tSted(1).Text, "")
		If tchkSkattOrg(1).CheckState = 1 Then
			rs.Fields("tFSkatt").Value = True
		Else
			rs.Fields("tFSkatt").Value = False
		End If
		rs.Fields("tFSkattText").Value = DataKonv.TilNull(tSkattOrg(1).Text, "")
		
		' An empty country code is handled as Swedish.
		If strCountry = "" Or strCountry = "SE" Then
			rs.Fields("pFKLand").Value = Svensk.CheckFKNo(pFKLand(1).Text)
		Else
			rs.Fields("pFKLand").Value = DataKonv.TilNull(pFKLand(1).Text, "")
		End If
		
		rs.Fields("pPersNr").Value = DataKonv.TilNull(pPersonnr(1).Text, "")
		rs.Fields("pNavn").Value = DataKonv.TilNull(pNavn(1).Text, "")
		'Normal Behandling Start Och Stopp
		If cboStart.Checked Then
			rs.Fields("Behl_Start").Value = cboStart.Value.ToShortDateString
		End If
		
		'Slutdatum nu endast delrakning
		If cboEnd.Checked Then
			rs.Fields("Behl_Stopp").Value = cboEnd.Value.ToShortDateString
		End If
		If chkEUESS(1).CheckState = 1 Then
			rs.Fields("EUESS").Value = True
		Else
			rs.Fields("EUESS").Value = False
		End If
		'UPGRADE_WARNING: Couldn't resolve default property of object chkKonvPas(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If chkKonvPas(1).CheckState = 1 Then
			rs.Fields("Konvpass").Value = True
		Else
			rs.Fields("Konvpass").Value = False
		End If
		'UPGRADE_WARNING: Couldn't resolve default property of object chkForProv(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If chkForProv(1).CheckState = 1 Then
			rs.Fields("ForProv").Value = True
		Else
			rs.Fields("ForProv").Value = False
		End If
		
		If chkGeneral(0).CheckState = 1 Then
			rs.Fields("LAF").Value = True
		Else
			rs.Fields("LAF").Value = False
		End If
		If chkGeneral(1).CheckState = 1 Then
			rs.Fields("LSP").Value = True
		Else
			rs.Fields("LSP").Value = False
		End If
		If chkGeneral(2).CheckState = 1 Then
			rs.Fields("HogKostnadsSkydd").Value = True
		Else
			rs.Fields("HogKostnadsSkydd").Value = False
		End If
		
		' Division 5 always sets Par9 and division 7 sets it only when bForhojdErsAb is set;
		' otherwise division 7 leaves Par9 as it is, and every other division clears it.
		Select Case VB6.GetItemData(cboFordelning, cboFordelning.SelectedIndex)
			Case 5
				rs.Fields("Par9").Value = True
			Case 7
				If bForhojdErsAb Then
					rs.Fields("Par9").Value = True
				End If
			Case Else
				rs.Fields("Par9").Value = False
		End Select

		'UPGRADE_WARNING: Couldn't resolve default property of object chkRem(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If chkRem(2).CheckState = 1 Then
			rs.Fields("pRem").Value = 1
			'UPGRADE_WARNING: Couldn't resolve default property of object chkRem(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ElseIf chkRem(3).CheckState = 1 Then 
			rs.Fields("pRem").Value = 2
		End If
		If pRem_text(1).Text <> "" Then
			' Stored text is cut to 50 characters.
			rs.Fields("pRem_text").Value = Strings.Left(pRem_text(1).Text, 50)
		End If
		
		' The first two entries of cboFHPNo are not case numbers, so only an index above 1 is a
		' chosen prior-approval case; otherwise FHPNo keeps its current value.
		If cboFHPNo.SelectedIndex > 1 Then
			rs.Fields("FHPNo").Value = VB6.GetItemData(cboFHPNo, cboFHPNo.SelectedIndex)
		End If
		
		If lblLevNoData.Text <> "" Then
			rs.Fields("LevNo").Value = lblLevNoData.Text
		End If
		
		If lblClinicNoData.Text <> "" Then
			rs.Fields("ClinicNo").Value = lblClinicNoData.Text
		End If
		
		If txtAb(0).Text <> "" Then
			rs.Fields("ABStart").Value = VB6.Format(txtAb(0).Text, "short date")
		End If
		
		If txtAb(1).Text <> "" Then
			rs.Fields("AbEnd").Value = VB6.Format(txtAb(1).Text, "short date")
		End If
		
		If txtSenasteRaknDatum.Text <> "" Then
			rs.Fields("SenasteRaknDatum").Value = VB6.Format(txtSenasteRaknDatum.Text, "short date")
		End If
		
		If txtInKarens.Text <> "" Then
			' CDec throws on non-numeric text.
			rs.Fields("SummaAvdrKarens").Value = CDec(txtInKarens.Text)
		End If
		
		If txtBehandlandeTL_Hy.Text <> "" Then
			rs.Fields("BehandlandeTL_HY").Value = txtBehandlandeTL_Hy.Text
		End If
	End Sub
	
	Private Sub cboFHPNo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFHPNo.SelectedIndexChanged
		Try
			' Choosing a real case number ticks ForProv; one of the first two entries unticks it.
			If cboFHPNo.SelectedIndex > 1 Then
				chkForProv(1).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkForProv(1).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
		Catch ex As Exception
			ErrMod.VisErr(Me, ex, "FKassen.cboFHPNo_SelectedIndexChanged")
		End Try
	End Sub

	
	Private Sub chkRem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRem.Click
		Try
			Dim Index As Integer = chkRem.GetIndex(eventSender)
			' Boxes 0 and 1 exclude each other; if both end up ticked, box 0 is kept.
			If chkRem(0).CheckState = 1 Then chkRem(1).CheckState = System.Windows.Forms.CheckState.Unchecked
			If chkRem(1).CheckState = 1 Then chkRem(0).CheckState = System.Windows.Forms.CheckState.Unchecked
		Catch ex As Exception
			ErrMod.VisErr(Me, ex, "FKassen.chkRem_Click")
		End Try
	End Sub
	
	Private Sub chkUtskrift_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUtskrift.Click
		Try
			If Not bLoading Then
				If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Vill du spara denna inställning som standard?") = System.Windows.Forms.DialogResult.Yes Then
					_recordSettings(OPUS.Main.RecordSettings.rsFKUtskrift).Value = System.Convert.ToBoolean(chkUtskrift.Checked)
					_opusSettings.SaveSettingGroup(_recordSettings)
				End If
			End If
		Catch ex As Exception
			ErrMod.VisErr(Me, ex, "FKassen.chkUtskrift_Click")
		End Try
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Try
			Me.Close()
		Catch ex As Exception
			ErrMod.VisErr(Me, ex, "FKassen.cmdClose_Click")
		End Try
	End Sub
	
	
	
	
	Private Sub FKassen_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		If CancelLoad Then Exit Sub
		' Cancel is copied out and written back unchanged, so this handler never cancels the
		' close; with On Error Resume Next, a failure while closing a recordset cannot stop the
		' form from closing.
		Dim Cancel As Short = eventArgs.Cancel
		On Error Resume Next
		int34 = 0
		int35 = 0
		
		'UPGRADE_NOTE: Object g_rs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		If Not g_rs Is Nothing Then
			' A nonzero State means the recordset is open.
			If g_rs.State Then g_rs.Close()
			'UPGRADE_NOTE: Object g_rs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			g_rs = Nothing
		End If
		'UPGRADE_NOTE: Object d_rs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		If Not d_rs Is Nothing Then
			If d_rs.State Then d_rs.Close()
			'UPGRADE_NOTE: Object d_rs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			d_rs = Nothing
		End If
		eventArgs.Cancel = Cancel
	End Sub
	
	Private Sub optTVRType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTVRType.CheckedChanged
		Try
			' CheckedChanged also fires for the option being unchecked; only the newly checked one
			' is handled.
			If eventSender.Checked Then
				Dim Index As Short = optTVRType.GetIndex(eventSender)
				Dim Fordelning As Short = GetFordelning()
				If Index = 1 Then 'vid sluträkning
					' If a final invoice is not allowed, the part invoice is checked instead; that
					' raises this handler again for index 0, which clears the end date.
					If Svensk.SlutBehOK(True, Fordelning) = False Then
						' A division of -1 means there are journal rows with another type of
						' division.
						If Fordelning = -1 Then
							OPUS.UI.General.UserMessage.ShowWarning(Me, "Det finns journalrader med en annan typ av fördelning som inte ingår i en del- eller sluträkning. " & vbCrLf & "Sluträkning kan inte debiteras.")
						Else
							OPUS.UI.General.UserMessage.ShowWarning(Me, "Det finns osignerade eller ofakturerade journalrader. " & vbCrLf & "Sluträkning kan inte debiteras.")
						End If
						optTVRType(0).Checked = True
					Else
						'Ändrat så att slutdatum ej behöver anges
						If cboStart.Checked Then
							cboEnd.Value = VB6.Format(Now, "Short Date")
							cboEnd.Checked = True
						End If
					End If
				Else
					cboEnd.Checked = False
				End If
			End If
		Catch ex As Exception
			ErrMod.VisErr(Me, ex, "FKassen.optTVRType_CheckedChanged")
		End Try
	End Sub

End Class
