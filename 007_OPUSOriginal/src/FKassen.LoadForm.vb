' The code fills and posts a dental care bill for the current patient (GLBPID): it reads the
' form's controls, writes them to a recordset and debits the journal. LoadForm runs on Load. For
' an existing bill (ID > 0) it only offers a printout; for a new one it totals the journal, fills
' the distribution list and draws the form. cmdDebiter_Click checks the bill type and
' prior-approval choices, asks for confirmation, then calls TVRDebitJournal. That method books two
' offsetting journal rows in one transaction and may print. The shared flag bLoading stops prompts
' and redraws while code changes controls, and Closing closes g_rs and d_rs.
Option Strict Off
Option Explicit On

Imports OPUS.BusinessLogic
Imports OPUS.Kassa
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FKassen
	Inherits OPUS.UI.General.frmBase
	
	
	
	''' <summary>
	''' Only assigns field values in rs's current record and never calls Update, so the caller
	''' positions and saves the record. Most optional fields are assigned only when their source
	''' text or checkbox is filled, so the record keeps its old value otherwise. Values come from
	''' index 1 of each control array.
	''' </summary>
	Private Sub TVRSkrivDatabaseHode99(ByRef rs As ADODB.Recordset)
		'Vid ska senare ändringar av TVR godkännes, skall denna rutin size-as.
		' Kolla även efter 'Databas spara nere i frmTVR
		' Skriver Series 99 (1. TVRHode)
		'OBS        'OBS         'OBS        'OBS        'OBS        'OBS        'OBS
		rs.Fields("tNavn").Value = DataKonv.TilNull(tNavn(1).Text, "")
		rs.Fields("tAdr1").Value = DataKonv.TilNull(tAdr1(1).Text, "")
		If tPost(1).Text <> "" Then
			' Keeps the first three and last two characters, so "123 45" is stored as "12345".
			rs.Fields("tPost").Value = Strings.Left(tPost(1).Text, 3) & Strings.Right(tPost(1).Text, 2)
		End If
		rs.Fields("tSted").Value = DataKonv.TilNull(tSted(1).Text, "")
		' CheckState 1 is Checked; an indeterminate state (2) is stored as False like an unticked
		' box.
		If tchkSkattOrg(1).CheckState = 1 Then
			rs.Fields("tFSkatt").Value = True
		Else
			rs.Fields("tFSkatt").Value = False
		End If
		rs.Fields("tFSkattText").Value = DataKonv.TilNull(tSkattOrg(1).Text, "")
		
		' An empty country code counts as Sweden, and the number then goes through
		' Svensk.CheckFKNo instead of being stored as typed.
		If strCountry = "" Or strCountry = "SE" Then
			rs.Fields("pFKLand").Value = Svensk.CheckFKNo(pFKLand(1).Text)
		Else
			rs.Fields("pFKLand").Value = DataKonv.TilNull(pFKLand(1).Text, "")
		End If
		
		rs.Fields("pPersNr").Value = DataKonv.TilNull(pPersonnr(1).Text, "")
		rs.Fields("pNavn").Value = DataKonv.TilNull(pNavn(1).Text, "")
		'Normal Behandling Start Och Stopp
		If cboStart.Checked Then
			' Stored as a culture-dependent short date string, and only while the picker's
			' checkbox is ticked.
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
		
		' The three general boxes map by index: 0 to LAF, 1 to LSP, 2 to HogKostnadsSkydd.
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
		
		' Par9 follows the selected item's data value: 5 always sets it, 7 sets it only when
		' bForhojdErsAb is true (otherwise Par9 is left as it was), and any other value clears it.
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
			' Box 2 gives 1 and box 3 gives 2; box 2 wins if both are ticked, and pRem is left
			' unchanged if neither is.
			rs.Fields("pRem").Value = 1
			'UPGRADE_WARNING: Couldn't resolve default property of object chkRem(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ElseIf chkRem(3).CheckState = 1 Then 
			rs.Fields("pRem").Value = 2
		End If
		If pRem_text(1).Text <> "" Then
			' The remark text is cut to its first 50 characters.
			rs.Fields("pRem_text").Value = Strings.Left(pRem_text(1).Text, 50)
		End If
		
		' The first two entries of cboFHPNo are not case numbers; only an index above 1 is saved.
		' cmdDebiter_Click relies on the same layout.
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
			' VB6.Format turns the typed text into the current culture's short date; this and the
			' two fields below are skipped when empty.
			rs.Fields("ABStart").Value = VB6.Format(txtAb(0).Text, "short date")
		End If
		
		If txtAb(1).Text <> "" Then
			rs.Fields("AbEnd").Value = VB6.Format(txtAb(1).Text, "short date")
		End If
		
		If txtSenasteRaknDatum.Text <> "" Then
			rs.Fields("SenasteRaknDatum").Value = VB6.Format(txtSenasteRaknDatum.Text, "short date")
		End If
		
		If txtInKarens.Text <> "" Then
			' CDec raises on non-numeric text, and nothing in this method catches it, so the error
			' reaches the caller.
			rs.Fields("SummaAvdrKarens").Value = CDec(txtInKarens.Text)
		End If
		
		If txtBehandlandeTL_Hy.Text <> "" Then
			rs.Fields("BehandlandeTL_HY").Value = txtBehandlandeTL_Hy.Text
		End If
	End Sub
	
	''' <summary>
	''' Keeps chkForProv(1) in step with the list: a real case number (index above 1) ticks it, and
	''' a placeholder or no selection unticks it.
	''' </summary>
	Private Sub cboFHPNo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFHPNo.SelectedIndexChanged
		Try
			If cboFHPNo.SelectedIndex > 1 Then
				chkForProv(1).CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkForProv(1).CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
		Catch ex As Exception
			ErrMod.VisErr(Me, ex, "FKassen.cboFHPNo_SelectedIndexChanged")
		End Try
	End Sub

	
	''' <summary>
	''' Only boxes 0 and 1 affect each other here; boxes 2 and 3 are read separately when pRem is
	''' written.
	''' </summary>
	Private Sub chkRem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRem.Click
		Try
			Dim Index As Integer = chkRem.GetIndex(eventSender)
			' Boxes 0 and 1 exclude each other; if both end up ticked, the box just clicked is kept, or box 0 when neither was clicked.
			If Index <> 1 And chkRem(0).CheckState = 1 Then chkRem(1).CheckState = System.Windows.Forms.CheckState.Unchecked
			If chkRem(1).CheckState = 1 Then chkRem(0).CheckState = System.Windows.Forms.CheckState.Unchecked
		Catch ex As Exception
			ErrMod.VisErr(Me, ex, "FKassen.chkRem_Click")
		End Try
	End Sub
	
	Private Sub chkUtskrift_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUtskrift.Click
		Try
			' While bLoading is set, e.g. when LoadForm restores the saved state, no
			' save-as-default question is asked.
			If Not bLoading Then
				If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Vill du spara denna inställning som standard?") = System.Windows.Forms.DialogResult.Yes Then
					' Stores the choice as the rsFKUtskrift record setting, then saves the whole
					' setting group.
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
		' CancelLoad is set by LoadForm when there is no patient; the cleanup is then skipped.
		If CancelLoad Then Exit Sub
		' The cancel flag is read here and written back unchanged at the end, so this handler
		' never stops the close.
		Dim Cancel As Short = eventArgs.Cancel
		' Each cleanup step below runs even if an earlier close raises.
		On Error Resume Next
		int34 = 0
		int35 = 0
		
		'UPGRADE_NOTE: Object g_rs may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		If Not g_rs Is Nothing Then
			' ADO State is 0 when closed, so only an open recordset is closed before the reference
			' is released.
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
			' CheckedChanged fires for both the button being cleared and the one being set; only
			' the newly checked button is handled.
			If eventSender.Checked Then
				Dim Index As Short = optTVRType.GetIndex(eventSender)
				Dim Fordelning As Short = GetFordelning()
				If Index = 1 Then 'vid sluträkning
					' If the final bill is not allowed, a distribution of -1 gets the
					' mixed-distribution warning, and any other value gets the unsigned or
					' uninvoiced rows warning.
					If Svensk.SlutBehOK(True, Fordelning) = False Then
						If Fordelning = -1 Then
							OPUS.UI.General.UserMessage.ShowWarning(Me, "Det finns journalrader med en annan typ av fördelning som inte ingår i en del- eller sluträkning. " & vbCrLf & "Sluträkning kan inte debiteras.")
						Else
							OPUS.UI.General.UserMessage.ShowWarning(Me, "Det finns osignerade eller ofakturerade journalrader. " & vbCrLf & "Sluträkning kan inte debiteras.")
						End If
						' Falling back to a partial bill raises this handler again for index 0,
						' which clears the end date.
						optTVRType(0).Checked = True
					Else
						'Ändrat så att slutdatum ej behöver anges
						If cboStart.Checked Then
							' The end date is set to today only when a start date is set.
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

    ''' <summary>
    ''' Books a bill of type 32001 (partial) or 32000 (final) for FKArvode. It gets a bill number
    ''' and ID, then adds a credit row for the patient and a debit row for lPID. Both rows and
    ''' TVRUpdateJournalRecords run in one transaction on a private connection. After the commit it
    ''' can print and log an audit record. Failures before the transaction show a message;
    ''' exceptions roll back any open transaction.
    ''' </summary>
    Private Sub TVRDebitJournal(ByRef FKArvode As Double, ByRef TVRType As Integer)
        Dim tmpADOCon As ADODB.Connection = Nothing

        Dim bTvrStartet As Boolean
        Dim SQLcmd As String, tmpLogg As String
        Dim lTVRID As Integer
        Dim lTVRNr As Integer
        Dim lPID As Integer

        Dim tmpFordeling As String
        Dim bAdvarsel As Boolean
        Try

            SQLcmd = ""
            tmpLogg = ""
            tmpFordeling = ""
            ' A result of 0 or less means no number was found, and the error at the outer Else is
            ' shown.
            lTVRNr = FinnNesteTVRNr()

            If lTVRNr > 0 Then
                ' TVRSaveData returns the new bill's ID; 0 or less means nothing was created.
                lTVRID = TVRSaveData(lTVRNr)
                If lTVRID > 0 Then

                    If Svensk.SendToFK65(Now(), objPas.PasFDato) Then
                        lPID = Svensk.FinnTVRPID(-32001)
                    Else
                        lPID = Svensk.FinnTVRPID(-32000)
                    End If

                    ' The log text depends on the type; for any other TVRType it stays empty.
                    If TVRType = 32001 Then
                        tmpLogg = "Debitering Fk, Delräkning nr " & lTVRNr & ", Fördelning Pat=" & P(3).Text
                    ElseIf TVRType = 32000 Then
                        tmpLogg = "Debitering Fk, Sluträkning nr " & lTVRNr & ", Fördelning Pat=" & P(3).Text
                    End If

                    ' Fills tmpFordeling and bAdvarsel by reference; both rows below use them.
                    GetFordelningForhojd(tmpFordeling, bAdvarsel)


                    ' A connection of its own, opened from AdoCon's connection string, keeps the
                    ' transaction limited to the writes below.
                    tmpADOCon = New ADODB.Connection
                    tmpADOCon.ConnectionString = AdoCon.ConnectionString
                    tmpADOCon.Open()

                    ' Tells the Catch block that a transaction must be rolled back and this
                    ' connection closed; it is cleared right after the commit.
                    bTvrStartet = True
                    tmpADOCon.BeginTrans()

                    ' First row: the patient's own entry, with the amount negated as a credit and
                    ' Fakturert set to 1.
                    SQLcmd = "INSERT INTO Journal (Kode, Tekst, Fordeling, ForhojdErs, Dato, TVRID, Hon, BID, RID,User_ID, PID, TVR99, Fakturert, Status) values ("
                    SQLcmd = SQLcmd & TVRType & ", '"
                    SQLcmd = SQLcmd & modODBC.SQLFix(tmpLogg) & "', '"
                    SQLcmd = SQLcmd & tmpFordeling & "', "
                    ' CShort turns True into -1 and False into 0.
                    SQLcmd = SQLcmd & CShort(bAdvarsel) & ", "
                    SQLcmd = SQLcmd & sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
                    SQLcmd = SQLcmd & lTVRID & ", "

                    ' The comma is replaced so a decimal comma from the current culture becomes a
                    ' SQL numeric literal, e.g. 1250,5 becomes -1250.5.
                    SQLcmd = SQLcmd & Replace(-1.0# * FKArvode, ",", ".") & ", " 'Lagrer beløpet som et kredittbeløp

                    SQLcmd = SQLcmd & pubWID & ", "
                    SQLcmd = SQLcmd & pubCID & ", "
                    SQLcmd = SQLcmd & OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
                    SQLcmd = SQLcmd & GLBPID & ", "
                    SQLcmd = SQLcmd & -1 & ", " 'Sett TVR99 = -1 slik at denne posten får orange flagg
                    SQLcmd = SQLcmd & 1 & ", '" 'Fakturert = 1
                    SQLcmd = SQLcmd & "U') "

                    tmpADOCon.Execute(SQLcmd)

                    '--- sender debet med netto beløp til første journallinje
                    tmpLogg = ""
                    If TVRType = 32001 Then
                        tmpLogg = "Delräkning nr " & lTVRNr & " från patient " & objPas.PasFNavn & " " & objPas.PasENavn & ", pat.nr. " & objPas.Code1
                    ElseIf TVRType = 32000 Then
                        tmpLogg = "Sluträkning nr " & lTVRNr & " från patient " & objPas.PasFNavn & " " & objPas.PasENavn & ", pat.nr. " & objPas.Code1
                    End If

                    ' Second row: same bill and text fields, but a positive amount, posted to
                    ' lPID, with Fakturert 0.
                    SQLcmd = "INSERT INTO Journal (Kode, Tekst, Fordeling, ForhojdErs, Dato, TVRID, Hon, BID, RID,User_ID, PID, TVR99, Fakturert, Status) values ("
                    SQLcmd = SQLcmd & TVRType & ", '"
                    SQLcmd = SQLcmd & modODBC.SQLFix(tmpLogg) & "', '"
                    SQLcmd = SQLcmd & tmpFordeling & "', "
                    SQLcmd = SQLcmd & CShort(bAdvarsel) & ", "
                    SQLcmd = SQLcmd & sqlDato(Today, False, VB6.Format(Now, "HH:MM:SS")) & ", "
                    SQLcmd = SQLcmd & lTVRID & ", "

                    ' With FKArvode 1250.5 this row stores 1250.5 against -1250.5 in the first, so
                    ' the pair adds up to zero.
                    SQLcmd = SQLcmd & Replace(1.0# * FKArvode, ",", ".") & ", " 'Lagrer beløpet  som debet (ikke tilgodehavende)

                    SQLcmd = SQLcmd & pubWID & ", "
                    SQLcmd = SQLcmd & pubCID & ", "
                    SQLcmd = SQLcmd & OpusGlobal.Instance().ActiveUser.UserID.ToString() & ","
                    SQLcmd = SQLcmd & lPID & ", " 'Sendt til PID for daglig drift (6400)
                    SQLcmd = SQLcmd & -1 & ", " 'Sett TVR99 = -1 slik at denne posten får orange flagg
                    SQLcmd = SQLcmd & 0 & ", '" 'Fakturert = 0
                    SQLcmd = SQLcmd & "U') "

                    tmpADOCon.Execute(SQLcmd)

                    ' Gets the same connection so the journal updates commit or roll back together
                    ' with the two inserts.
                    TVRUpdateJournalRecords(lTVRID, tmpADOCon)

                    tmpADOCon.CommitTrans()
                    bTvrStartet = False
                    tmpADOCon.Close()
                    tmpADOCon = Nothing

                    ' Printing happens only after a successful commit, using the new bill ID; each
                    ' printout is followed by an audit record.
                    If chkUtskrift.CheckState = System.Windows.Forms.CheckState.Checked Then
                        '11.02.08 (hvorfor er muspikeren satt på vent av systemet???)
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        PrintTVR99(GLBPID, lTVRID, pubCID, 0)
                        '--- 4.12.07 - lagt til utskriftslogg
                        MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, _
                                                 clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintTVR, _
                                                 clsAudit.AuditSeverity.Low, "Print TVR", False)

                    End If
                Else
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    UserMessage.ShowError(Me, "TVR kunde ej skapas!")
                End If
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                UserMessage.ShowError(Me, "Kunde inte hitta nästa tvr nummer! TVR har ej skapats")
            End If


        Catch ex As Exception
            ' Rollback is tried only when the transaction was started and not yet committed.
            If bTvrStartet Then
                tmpADOCon.RollbackTrans()
                tmpADOCon.Close()
                tmpADOCon = Nothing
            End If
            Call ErrMod.VisErr(Me, ex, "FKassen.TVRDebitJournal")
        End Try
    End Sub

	''' <summary>
	''' Only new bills (ID = 0) can be debited. Checks run in order: bill type, prosthetics and
	''' procedure-81 approval, then the generic approval question. Each one can stop the process
	''' before confirmation. Every path that gets past the checks closes the form, even when
	''' TVRDebitJournal showed an error.
	''' </summary>
	Public Sub cmdDebiter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDebiter.Click
		Try
			Dim strQuestion As String
			Dim intResult As Boolean
			Dim bFHPErr As Boolean
			Dim dblDebitBelopp As Double
			
			'Debitering
			If ID = 0 Then
				'Ny räkning
				
				If Not optTVRType(0).Checked And Not optTVRType(1).Checked Then
					'UPGRADE_WARNING: Couldn't resolve default property of object cboFordelning.ItemData(cboFordelning.ListIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					Dim frm As New frmTVR(Me) With {.intFordelning = GetFordelning()}
					' The dialog gets the current distribution and is expected to tick one of the
					' two bill types; if it does not, the process stops.
					frm.ShowDialog()
					If Not optTVRType(0).Checked And Not optTVRType(1).Checked Then
						OPUS.UI.General.UserMessage.ShowInformation(Me, "Du måste välja delräkning eller sluträkning")
						Exit Sub
					End If
				End If
				
				'Giltig Protetik Debitering över 65
				If VB6.GetItemData(cboFordelning, cboFordelning.SelectedIndex) = 6 Then 'Protetik
					' bProtetik65 and bTimeDebit81 are cleared on every distribution change, so
					' these warnings follow only the current distribution.
					If bProtetik65 Then 'Person över 65
						' Index 0, 1 or -1 means no real prior-approval case is chosen.
						If cboFHPNo.SelectedIndex = 1 Or cboFHPNo.SelectedIndex = 0 Or cboFHPNo.SelectedIndex = -1 Then
							bFHPErr = True
							If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Protetik med fördelning Ä måste förhandsprövas. Du har inte valt ett ärendenummer för förhandsprövning. Vill du fortsätta?") = System.Windows.Forms.DialogResult.No Then
								Exit Sub
							End If
						End If
					End If
				End If
				
				If bTimeDebit81 Then
					' A count of 2 means the list holds only its two placeholder entries, so the
					' patient has no prior approvals.
					If cboFHPNo.Items.Count = 2 Then
						bFHPErr = True
						If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Åtgärd 81 måste förhandsprövas. Det finns inga förhandsprövningar på denna patient. Vill du fortsätta?") = System.Windows.Forms.DialogResult.No Then
							Exit Sub
						End If
					Else
						If cboFHPNo.SelectedIndex = 1 Or cboFHPNo.SelectedIndex = 0 Or cboFHPNo.SelectedIndex = -1 Then
							bFHPErr = True
							If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Åtgärd 81 måste förhandsprövas. Du har inte valt ett ärendenummer för förhandsprövning. Vill du fortsätta?") = System.Windows.Forms.DialogResult.No Then
								Exit Sub
							End If
						End If
					End If
				End If
				' This question is asked only when neither warning above was raised, and only when
				' FK2(0) holds a non-zero number. Answering Yes stops so a case can be chosen.
				If Not bFHPErr Then
					If Val(FK2(0).Text) Then
						If cboFHPNo.SelectedIndex = 0 Or cboFHPNo.SelectedIndex = -1 Then
							If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Är protetiken förhandsprövad? Vid Ja välj i listan för FHP ärendenummer") = System.Windows.Forms.DialogResult.Yes Then
								Exit Sub
							End If
						End If
					End If
				End If
				
				'UPGRADE_WARNING: Couldn't resolve default property of object chkUtskrift.CheckState. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If chkUtskrift.CheckState = 1 Then
					strQuestion = "Vill du spara och skriva ut Tandvårdsräkning?"
				Else
					strQuestion = "Vill du spara Tandvårdsräkning?"
				End If
				
				' With bIkkeVisDialog set, no question is asked and the process goes on as if the
				' answer were Yes.
				If Not bIkkeVisDialog Then
					intResult = (OPUS.UI.General.UserMessage.ShowQuestion(Me, strQuestion) = System.Windows.Forms.DialogResult.Yes)
				End If
				
				If intResult Or bIkkeVisDialog Then
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
					' An empty amount is posted as 0; non-numeric text makes CDbl raise, and the
					' Catch below handles it.
					If FK2(4).Text = "" Then
						dblDebitBelopp = 0
					Else
						dblDebitBelopp = CDbl(FK2(4).Text)
					End If
					If optTVRType(0).Checked Then
						'Kontroll inför debitering av ett tidigare bokfört Summa Fordringar
						TVRDebitJournal(dblDebitBelopp, 32001)
					ElseIf optTVRType(1).Checked Then
						'Debiterar själva tandvårdsräkningen
						'andring: skicka med dblDebitBelopp. Om det finns ett belopp
						'använd korrigerad debitering. OM "0" vanlig debitering
						TVRDebitJournal(dblDebitBelopp, 32000)
					End If
				Else '# Kollar knapp vid skriv ut och debitera
					' Declining leaves the form open, like the earlier stops.
					Exit Sub
				End If
				
			Else
				'Enstaka Utskrift
				OPUS.UI.General.UserMessage.ShowError(Me, "Ett fel har uppstått. Endast direktutskrift av tidigare TVR finns tillgänglig.")
			End If
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Me.Close()
		Catch ex As Exception
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			ErrMod.VisErr(Me, ex, "FKassen.cmdDebiter_Click")
		End Try
	End Sub


	''' <summary>
	''' A new distribution redraws the dynamic part, returns to the first tab and checks the
	''' selected bill type again against the new distribution.
	''' </summary>
	Private Sub cboFordelning_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFordelning.SelectedIndexChanged
		Try

			' The notice is shown only when the user changes the list and silent mode is off.
			If Not bLoading And Not bIkkeVisDialog Then
				OPUS.UI.General.UserMessage.ShowInformation(Me, "Byte av fördelningen. En ny selektering kommer att göras.")
			End If
			bProtetik65 = False
			bTimeDebit81 = False
			' During loading the redraw is skipped because LoadForm calls TVRDrawDynamic99 itself
			' afterwards.
			If Not bLoading Then
				TVRDrawDynamic99()
			End If
			SSTab.SelectedIndex = 0
			' Calling the handler directly makes a final bill be validated again under the new
			' distribution, and possibly switched back to a partial bill.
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
			
			
			' Without a patient, CancelLoad makes the Closing handler skip its cleanup, and the
			' form is hidden after the error.
			If GLBPID <= 0 Then
				CancelLoad = True
				OPUS.UI.General.UserMessage.ShowError(Me, LoadResString(404))
				Me.Hide()
			Else
				' Both recordsets are set to client-side cursors before anything opens them.
				g_rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
				d_rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
				' An existing bill can only be printed; bUnload skips all drawing below.
				If ID > 0 Then
					If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Direktutskrift av tandvårdsräkningen?") = System.Windows.Forms.DialogResult.Yes Then
						PrintTVR99(GLBPID, ID, RID, 0)
					End If		
					bUnload = True
				Else
					FormatMSDate(cboStart)
					FormatMSDate(cboEnd)
					
					' Stops loading when the journal totals for this patient cannot be computed.
					bOK = Svensk.TVRHelpSumJTOT(dblTot, GLBPID, pubCID, "", "", "", "U", 0, 0)
					If bOK = False Then
						bUnload = True
						Exit Sub
					End If
					
					Svensk.FillcboSVDivision(cboFordelning, False, 1)
					' bLoading stops the change handler from showing its notice or redrawing,
					' since the dynamic part is drawn further down.
					bLoading = True
					cboFordelning.SelectedIndex = 0
					bLoading = False
				End If
				
				If Not bUnload Then
					SSTab.SelectedIndex = 0
					bLoading = True
					' The static part is drawn with bLoading set; the dynamic part is drawn with
					' it cleared.
					TVRDrawStatic99()
					bLoading = False
					TVRDrawDynamic99()
					bLoading = True
					' The saved printout default is restored with bLoading set, so the
					' save-as-default question in chkUtskrift_Click is not asked.
					chkUtskrift.Checked = _recordSettings(OPUS.Main.RecordSettings.rsFKUtskrift).ValueToBool()
					bLoading = False
				End If
			End If
		Catch ex As Exception
			' Any error during loading also sets bUnload.
			ErrMod.VisErr(Me, ex, "FKassen.FKassen_Load")
			bUnload = True
		End Try
	End Sub


	''' <summary>
	''' The Load event only calls LoadForm, which is Public and can also be called directly.
	''' </summary>
	Private Sub FKassen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		LoadForm()
	End Sub

End Class
