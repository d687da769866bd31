Option Strict Off
Option Explicit On
' Left out: Journal members moved unchanged out of their pieces; each waits for what its comment names (standing nowhere or left out of its part).
Imports ADODB
Imports ActiveReports.Document
Imports C1.Win.C1TrueDBGrid
Imports Infragistics.Win
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.BusinessLogic.Domain
Imports OPUS.BusinessLogic.Messages
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports Rallavik.BusinessLogic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frm_Tekniker

    ' From frm_Tekniker.4.vb; waits for: 'iVis_Fullt_Fodselnummer_2' is not a member of 'ComputerSettings'.
    Public Sub HentData()
		Dim c As OPUS.General.GroupSetting

        ' Only an ID above zero is an existing order. Zero or below is a new order, which gets
        ' just a title built from the current patient.
        If ID > 0 Then

            ' Settings group 11000 is read only for existing orders, because only they use the
            ' birth-number display rules.
            c = New OPUS.Global.OpusSetting(False).GetSettingGroup(11000)
            ' This is set before the row is known to exist, so a missing row still counts as saved
            ' once.
            IsSavedOnce = True

            rsS = New ADODB.Recordset
            rsS.Open("Select * From TSkjema Where ID=" & ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If Not rsS.EOF Then
                Me.Text = LoadResString(7234)



                txtPasNavn.Text = BStr(rsS.Fields("PasNavn").Value)
                txtPasNr.Text = BNum(rsS.Fields("PasNr").Value)
                txtFDato.Text = BStr(rsS.Fields("PasFDato").Value)

                If c(OPUS.Main.ComputerSettings.iVis_Fullt_Fodselnummer_2).Value And objPas.PasFDato > System.DateTime.MinValue Then
                    Select Case OpusLang
                        Case 1 To 4
                            txtFDato.Text = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, False, True)
                        Case Else
                            txtFDato.Text = objPas.PasFDato
                    End Select
                ElseIf (OpusLang = 0 OrElse OpusLang = 1) And c(OPUS.Main.ComputerSettings.iVis_Fullt_Fodselnummer_1).Value And objPas.PasFDato > System.DateTime.MinValue Then
                    txtFDato.Text = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, False, True)
                Else
                    txtFDato.Text = ""
                End If

                ' Only 1 and 2 select a gender option. Any other value leaves both options as they
                ' were.
                If BNum(rsS.Fields("Kjonn").Value) = 1 Then
                    optKjonn(0).Checked = True
                ElseIf BNum(rsS.Fields("Kjonn").Value) = 2 Then
                    optKjonn(1).Checked = True
                End If


                ' A date is shown only when the field is a real date past MinValue. Otherwise the
                ' picker is cleared, so an old value cannot remain.
                If DataKonv.IkkeNullDato(rsS.Fields("Ferdig").Value) > System.DateTime.MinValue And IsDate(rsS.Fields("Ferdig").Value) Then
                    cboFerdig.Value = rsS.Fields("Ferdig").Value
                    cboFerdig.Checked = True
                Else
                    ClearDateTimePicker(cboFerdig)
                End If

                If DataKonv.IkkeNullDato(rsS.Fields("Provet").Value) > System.DateTime.MinValue And IsDate(rsS.Fields("Provet").Value) Then
                    cboProvet.Value = rsS.Fields("Provet").Value
                    cboProvet.Checked = True
                Else
                    ClearDateTimePicker(cboProvet)
                End If

                ' A null time shows the "__:__" placeholder instead of an empty box. A stored
                ' value is reduced to hours and minutes, so 14:05:30 shows as 14:05.
                If Not IsDBNull(rsS.Fields("Ut").Value) Then txtKlokke.Text = VB6.Format(rsS.Fields("Ut").Value, "HH:mm") Else txtKlokke.Text = "__:__"
                If Not IsDBNull(rsS.Fields("PKlokke").Value) Then txtPKlokke.Text = VB6.Format(rsS.Fields("PKlokke").Value, "HH:mm") Else txtPKlokke.Text = "__:__"

                txtArbeid.Text = BStr(rsS.Fields("Arbeid").Value)
                txtFarge.Text = BStr(rsS.Fields("Farge").Value)
                HentTannMerk(rsS.Fields("TannMerk").Value)
                txtKommentar.Text = BStr(rsS.Fields("Kommentar").Value)
                txtVedlegg.Text = BStr(rsS.Fields("Vedlegg").Value)

                If rsS.Fields("Desinfisert").Value <> 0 Then
                    chkDesinfisert.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chkDesinfisert.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
                If rsS.Fields("Bitt").Value <> 0 Then
                    chkBitt.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chkBitt.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
                If rsS.Fields("Foto").Value <> 0 Then
                    chkFoto.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chkFoto.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If

                txtModeller.Text = BNum(rsS.Fields("AntModeller").Value)
                txtRontgen.Text = BNum(rsS.Fields("AntRontgen").Value)
                txtAvtrykk.Text = BNum(rsS.Fields("AntAvtrykk").Value)


                chkFerdig.CheckState = IIf(rsS.Fields("Avsluttet").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)


                chkPGKrone.CheckState = IIf(rsS.Fields("chkPGKrone").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkZirkoniumKrone.CheckState = IIf(rsS.Fields("chkZirkoniumKrone").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkBro.CheckState = IIf(rsS.Fields("chkBro").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkMorrison.CheckState = IIf(rsS.Fields("chkMorrison").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkHelceram.CheckState = IIf(rsS.Fields("chkHelceram").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkInnlegg.CheckState = IIf(rsS.Fields("chkInnlegg").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkProcera.CheckState = IIf(rsS.Fields("chkProcera").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkFasetter.CheckState = IIf(rsS.Fields("chkFasetter").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkAndre.CheckState = IIf(rsS.Fields("chkAndre").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)


                chkPorselenB.CheckState = IIf(rsS.Fields("chkPorselenB").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkMetallkantB.CheckState = IIf(rsS.Fields("chkMetallkantB").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                txtMetallkantB.Text = BNum(rsS.Fields("MetallkantB").Value)
                chkMetallkantL.CheckState = IIf(rsS.Fields("chkMetallkantL").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                txtMetallkantL.Text = BNum(rsS.Fields("MetallkantL").Value)
                chkPorselenNed.CheckState = IIf(rsS.Fields("chkPorselenNed").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkSkulderporselen.CheckState = IIf(rsS.Fields("chkSkulderporselen").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkOcclusaltKjerne.CheckState = IIf(rsS.Fields("chkOcclusaltKjerne").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkOcclusaltFarge.CheckState = IIf(rsS.Fields("chkOcclusaltFarge").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)


                ' Only 0, 1 and 2 select an option. Any other value leaves the option group as it
                ' was.
                If rsS.Fields("optValg").Value = 0 Then
                    optValg(0).Checked = True
                ElseIf rsS.Fields("optValg").Value = 1 Then
                    optValg(1).Checked = True
                ElseIf rsS.Fields("optValg").Value = 2 Then
                    optValg(2).Checked = True
                End If

                ' These fields go through BChk, while the boxes above compare the value with True
                ' directly.
                chkIMod.CheckState = BChk(rsS.Fields("chkIMod").Value)
                chkIStent.CheckState = BChk(rsS.Fields("chkIStent").Value)
                chkIImpl.CheckState = BChk(rsS.Fields("chkIImpl").Value)
                chkIFix.CheckState = BChk(rsS.Fields("chkIFix").Value)
                chkIDist.CheckState = BChk(rsS.Fields("chkIDist").Value)
                chkIPors.CheckState = BChk(rsS.Fields("chkIPors").Value)
                chkIAcryl.CheckState = BChk(rsS.Fields("chkIAcryl").Value)
                chkIEnTanns.CheckState = BChk(rsS.Fields("chkIEnTanns").Value)
                chkITemp.CheckState = BChk(rsS.Fields("chkITemp").Value)
                chkITitan.CheckState = BChk(rsS.Fields("chkITitan").Value)
                chkIGull.CheckState = BChk(rsS.Fields("chkIGull").Value)
                chkISingle.CheckState = BChk(rsS.Fields("chkISingle").Value)
                chkIBro.CheckState = BChk(rsS.Fields("chkIBro").Value)
                chkIAvtagbar.CheckState = BChk(rsS.Fields("chkIAvtagbar").Value)
                chkISement.CheckState = BChk(rsS.Fields("chkISement").Value)
                chkIKonus.CheckState = BChk(rsS.Fields("chkIKonus").Value)
                chkPMod.CheckState = BChk(rsS.Fields("chkPMod").Value)
                chkPIndSkje.CheckState = BChk(rsS.Fields("chkPIndSkje").Value)
                chkPBitt.CheckState = BChk(rsS.Fields("chkPBitt").Value)
                chkPOppst.CheckState = BChk(rsS.Fields("chkPOppst").Value)
                chkPNyProve.CheckState = BChk(rsS.Fields("chkPNyProve").Value)
                chkPHOHu.CheckState = BChk(rsS.Fields("chkPHOHu").Value)
                chkPPOPu.CheckState = BChk(rsS.Fields("chkPPOPu").Value)
                chkPImmed.CheckState = BChk(rsS.Fields("chkPImmed").Value)
                chkPWiron.CheckState = BChk(rsS.Fields("chkPWiron").Value)
                chkPTemp.CheckState = BChk(rsS.Fields("chkPTemp").Value)
                chkPSpoon.CheckState = BChk(rsS.Fields("chkPSpoon").Value)
                chkPKlammerG.CheckState = BChk(rsS.Fields("chkPKlammerG").Value)
                chkPKlammerF.CheckState = BChk(rsS.Fields("chkPKlammerF").Value)
                chkPRebas.CheckState = BChk(rsS.Fields("chkPRebas").Value)
                chkPRep.CheckState = BChk(rsS.Fields("chkPRep").Value)
                chkPStent.CheckState = BChk(rsS.Fields("chkPStent").Value)
                chkPMyk.CheckState = BChk(rsS.Fields("chkPMyk").Value)

                ' KID gives TilID, which is then used to look up the recipient text shown in
                ' txtTil.
                TilID = BNum(rsS.Fields("KID").Value)

                txtTil.Text = HentTeknikerSeddelTil_(TilID)
            End If

			' This runs outside the EOF check, so the teeth control is loaded with this ID even
			' when no TSkjema row was found.
			ctl_Tenner.ID = ID
			ctl_Tenner.ReLoad()

        Else
            ' The title ends with "]", so the resource string 7234 is expected to open it. For
            ' example, the result reads "<7234>Last, First - <date>]".
            Me.Text = LoadResString(7234) & _
            BStr(objPas.PasENavn) & _
            ", " & BStr(objPas.PasFNavn) & _
            " - " & dFormat(objPas.PasFDato) & "]"
        End If

        ' Reset after every control is filled, so that the loaded values start as the unchanged
        ' state.
        IsDirty = False
    End Sub

    ' From frm_Tekniker.5.vb; waits for: 'LagreTannMerk' is not declared. It may be inaccessible due to its protection level.
    Private Sub LagreData()
        If ID <= 0 Then
            rsS = New Recordset
            ' A new order opens the table filtered on ID 0 only to get its columns for AddNew. An
            ' ID above zero instead reopens that stored row for editing.
            rsS.Open("Select * From TSkjema Where ID=0", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            rsS.AddNew()
        Else
            rsS = New Recordset
            rsS.Open("Select * From TSkjema Where ID=" & ID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        End If

        ' KID is filled from TilID, the same value used to look up the recipient in the summary
        ' text.
        rsS.Fields("KID").Value = TilID
        rsS.Fields("PasNavn").Value = BStr(txtPasNavn.Text)
        rsS.Fields("PasNr").Value = BNum(txtPasNr.Text)
        rsS.Fields("PasFDato").Value = DataKonv.IkkeNullDato(objPas.PasFDato)

        ' If neither option is checked, Kjonn is not assigned. An edited order keeps its stored
        ' value.
        If optKjonn(0).Checked Then
            rsS.Fields("Kjonn").Value = 1
        ElseIf optKjonn(1).Checked Then
            rsS.Fields("Kjonn").Value = 2
        End If

        ' The finish date and its time are written together. The time is kept only when the date
        ' is valid, and an unchecked picker or a bad date clears both fields.
        If cboFerdig.Checked Then
            If IsDate(cboFerdig.Value) Then
                ' This stores text in the machine's short date format, so the exact text depends
                ' on the Windows culture settings.
                rsS.Fields("Ferdig").Value = VB6.Format(cboFerdig.Value, "Short Date")
                If IsDate(txtKlokke.Text) Then
                    ' The time is normalised to two-digit hours and minutes, so an entry of 9:5 is
                    ' saved as 09:05.
                    rsS.Fields("Ut").Value = VB6.Format(txtKlokke.Text, "HH:mm")
                Else
                    rsS.Fields("Ut").Value = System.DBNull.Value
                End If
            Else
                rsS.Fields("Ferdig").Value = System.DBNull.Value
                rsS.Fields("Ut").Value = System.DBNull.Value
            End If
        ElseIf Not cboFerdig.Checked Then
            rsS.Fields("Ferdig").Value = System.DBNull.Value
            rsS.Fields("Ut").Value = System.DBNull.Value
        End If

        ' The try-in date and its time follow the same rules as the finish date above.
        If cboProvet.Checked Then
            If IsDate(cboProvet.Value) Then
                rsS.Fields("Provet").Value = VB6.Format(cboProvet.Value, "Short Date")
                If IsDate(txtPKlokke.Text) Then
                    rsS.Fields("PKlokke").Value = VB6.Format(txtPKlokke.Text, "HH:mm")
                Else
                    rsS.Fields("PKlokke").Value = System.DBNull.Value
                End If
            Else
                rsS.Fields("Provet").Value = System.DBNull.Value
                rsS.Fields("PKlokke").Value = System.DBNull.Value
            End If
        ElseIf Not cboProvet.Checked Then
            rsS.Fields("Provet").Value = System.DBNull.Value
            rsS.Fields("PKlokke").Value = System.DBNull.Value
        End If

        rsS.Fields("Arbeid").Value = BStr(txtArbeid.Text)
        rsS.Fields("Farge").Value = BStr(txtFarge.Text)

        rsS.Fields("TannMerk").Value = LagreTannMerk()
        rsS.Fields("Kommentar").Value = BStr(txtKommentar.Text)
        rsS.Fields("Vedlegg").Value = BStr(txtVedlegg.Text)
        If chkDesinfisert.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' CShort(True) is -1 in Visual Basic, so this column stores -1 when checked and 0 when
            ' not. The other Boolean columns below store True or False instead.
            rsS.Fields("Desinfisert").Value = CShort(True)
        Else
            rsS.Fields("Desinfisert").Value = 0
        End If
        If chkBitt.CheckState = System.Windows.Forms.CheckState.Checked Then
            rsS.Fields("Bitt").Value = CShort(True)
        Else
            rsS.Fields("Bitt").Value = 0
        End If
        If chkFoto.CheckState = System.Windows.Forms.CheckState.Checked Then
            rsS.Fields("Foto").Value = CShort(True)
        Else
            rsS.Fields("Foto").Value = 0
        End If

        rsS.Fields("AntModeller").Value = BNum(txtModeller.Text)
        rsS.Fields("AntRontgen").Value = BNum(txtRontgen.Text)
        rsS.Fields("AntAvtrykk").Value = BNum(txtAvtrykk.Text)

        ' CheckState 1 is Checked. An indeterminate box, with state 2, is saved as False.
        rsS.Fields("Avsluttet").Value = IIf(chkFerdig.CheckState = 1, True, False)
        rsS.Fields("chkPGKrone").Value = IIf(chkPGKrone.CheckState = 1, True, False)
        rsS.Fields("chkZirkoniumKrone").Value = IIf(chkZirkoniumKrone.CheckState = 1, True, False)
        rsS.Fields("chkBro").Value = IIf(chkBro.CheckState = 1, True, False)
        rsS.Fields("chkMorrison").Value = IIf(chkMorrison.CheckState = 1, True, False)
        rsS.Fields("chkHelceram").Value = IIf(chkHelceram.CheckState = 1, True, False)
        rsS.Fields("chkInnlegg").Value = IIf(chkInnlegg.CheckState = 1, True, False)
        rsS.Fields("chkProcera").Value = IIf(chkProcera.CheckState = 1, True, False)
        rsS.Fields("chkFasetter").Value = IIf(chkFasetter.CheckState = 1, True, False)

        rsS.Fields("chkAndre").Value = IIf(chkAndre.CheckState = 1, True, False)
        rsS.Fields("chkPorselenB").Value = IIf(chkPorselenB.CheckState = 1, True, False)
        rsS.Fields("chkMetallkantB").Value = IIf(chkMetallkantB.CheckState = 1, True, False)
        rsS.Fields("MetallkantB").Value = BNum(txtMetallkantB.Text)
        rsS.Fields("chkMetallkantL").Value = IIf(chkMetallkantL.CheckState = 1, True, False)
        rsS.Fields("MetallkantL").Value = BNum(txtMetallkantL.Text)
        rsS.Fields("chkPorselenNed").Value = IIf(chkPorselenNed.CheckState = 1, True, False)
        rsS.Fields("chkSkulderporselen").Value = IIf(chkSkulderporselen.CheckState = 1, True, False)
        rsS.Fields("chkOcclusaltKjerne").Value = IIf(chkOcclusaltKjerne.CheckState = 1, True, False)
        rsS.Fields("chkOcclusaltFarge").Value = IIf(chkOcclusaltFarge.CheckState = 1, True, False)

        ' If no option is selected, optValg is not written, so an existing row keeps its previous
        ' choice.
        If optValg(0).Checked Then
            rsS.Fields("optValg").Value = 0
        ElseIf optValg(1).Checked Then
            rsS.Fields("optValg").Value = 1
        ElseIf optValg(2).Checked Then
            rsS.Fields("optValg").Value = 2
        End If

        ' The raw CheckState is stored here: 0 unchecked, 1 checked, 2 indeterminate. Reading the
        ' column as a Boolean would treat 2 the same as 1.
        rsS.Fields("chkIMod").Value = chkIMod.CheckState
        rsS.Fields("chkIStent").Value = chkIStent.CheckState
        rsS.Fields("chkIImpl").Value = chkIImpl.CheckState
        rsS.Fields("chkIFix").Value = chkIFix.CheckState
        rsS.Fields("chkIDist").Value = chkIDist.CheckState
        rsS.Fields("chkIPors").Value = chkIPors.CheckState
        rsS.Fields("chkIAcryl").Value = chkIAcryl.CheckState
        rsS.Fields("chkIEnTanns").Value = chkIEnTanns.CheckState
        rsS.Fields("chkITemp").Value = chkITemp.CheckState
        rsS.Fields("chkITitan").Value = chkITitan.CheckState
        rsS.Fields("chkIGull").Value = chkIGull.CheckState
        rsS.Fields("chkISingle").Value = chkISingle.CheckState
        rsS.Fields("chkIBro").Value = chkIBro.CheckState
        rsS.Fields("chkIAvtagbar").Value = chkIAvtagbar.CheckState
        rsS.Fields("chkISement").Value = chkISement.CheckState
        rsS.Fields("chkIKonus").Value = chkIKonus.CheckState

        rsS.Fields("chkPMod").Value = chkPMod.CheckState
        rsS.Fields("chkPIndSkje").Value = chkPIndSkje.CheckState
        rsS.Fields("chkPBitt").Value = chkPBitt.CheckState
        rsS.Fields("chkPOppst").Value = chkPOppst.CheckState
        rsS.Fields("chkPNyProve").Value = chkPNyProve.CheckState
        rsS.Fields("chkPHOHu").Value = chkPHOHu.CheckState
        rsS.Fields("chkPPOPu").Value = chkPPOPu.CheckState
        rsS.Fields("chkPImmed").Value = chkPImmed.CheckState
        rsS.Fields("chkPWiron").Value = chkPWiron.CheckState
        rsS.Fields("chkPTemp").Value = chkPTemp.CheckState
        rsS.Fields("chkPSpoon").Value = chkPSpoon.CheckState
        rsS.Fields("chkPKlammerG").Value = chkPKlammerG.CheckState
        rsS.Fields("chkPKlammerF").Value = chkPKlammerF.CheckState
        rsS.Fields("chkPRebas").Value = chkPRebas.CheckState
        rsS.Fields("chkPRep").Value = chkPRep.CheckState
        rsS.Fields("chkPStent").Value = chkPStent.CheckState
        rsS.Fields("chkPMyk").Value = chkPMyk.CheckState

        ' This refresh runs before GLBPID is copied into PID below, so keep it ahead of that
        ' assignment.
        OPUS.[Global].OpusGlobal.Instance().RefreshActiveCustomer(Me)
        rsS.Fields("PID").Value = GLBPID
        rsS.Update()
        ' The key is read back only after Update, so a new order gets its database ID here. ID,
        ' ctl_Tenner, GLBLong and the summary text all depend on this value.
        ID = rsS.Fields("ID").Value
        ctl_Tenner.ID = ID
        ' The tooth control saves under the order's ID. It has to run after Update, or a new order
        ' would hand it ID 0 or a negative value.
        ctl_Tenner.SaveData()
        GLBLong = rsS.Fields("ID").Value
        ' The summary text is built from two resource strings, the new order ID and the recipient
        ' looked up from TilID.
        GLBString = LoadResString(3269) & ID & " " & LoadResString(3103) & " " & HentTeknikerSeddelTil_(TilID)
        ' The dirty and saved flags are set before HentData, so the form is marked clean when the
        ' saved order is reloaded from the database.
        IsDirty = False
        IsSavedOnce = True
        HentData()
    End Sub

End Class
