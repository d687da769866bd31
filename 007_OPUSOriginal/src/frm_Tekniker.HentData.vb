' HentData fills the technician form from the TSkjema row whose ID matches the form's ID. For a
' new form (ID not above zero) it only sets the caption. The row is read through the shared rsS
' recordset, and nullable columns are turned into control values by the BStr, BNum, BChk and
' DataKonv helpers. Caption and birth-number display come from objPas and setting group 11000, not
' from the row. After the row is copied, ctl_Tenner is pointed at the same ID and reloaded, and
' IsDirty is cleared last so the load itself never counts as an edit.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frm_Tekniker
	Inherits OPUS.UI.General.frmBase

    Public Sub HentData()
		Dim c As OPUS.General.GroupSetting

        ' Only a positive ID reads the database; zero or a negative ID takes the Else branch and
        ' leaves every data control as it was.
        If ID > 0 Then

            ' The settings group is fetched once here and used only for the birth-number display
            ' flags tested below.
            c = New OPUS.Global.OpusSetting(False).GetSettingGroup(11000)
            ' This flag is set before the row is read, so it is true even when the query returns
            ' no row.
            IsSavedOnce = True

            rsS = New ADODB.Recordset
            ' The ID is concatenated into the SQL text. The keyset cursor with optimistic locking
            ' stays open in the form field rsS after this method returns.
            rsS.Open("Select * From TSkjema Where ID=" & ID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            ' When no row matches, the controls keep their current values, but ctl_Tenner is still
            ' reloaded and IsDirty still cleared.
            If Not rsS.EOF Then
                ' The caption is built from the patient object, not from the row: the resource
                ' string, then surname, first name and formatted birth date, closed with a
                ' bracket. The Else branch builds the identical text.
                Me.Text = LoadResString(7234) & _
                BStr(objPas.PasENavn) & _
                ", " & BStr(objPas.PasFNavn) & _
                " - " & dFormat(objPas.PasFDato) & "]"



                txtPasNavn.Text = BStr(rsS.Fields("PasNavn").Value)
                txtPasNr.Text = BNum(rsS.Fields("PasNr").Value)
                txtFDato.Text = BStr(rsS.Fields("PasFDato").Value)

                ' Every branch of this If assigns txtFDato, so the text set just above is
                ' replaced. Setting _2 takes precedence: for OpusLang 1 to 4 the full personal
                ' number is built, and for other languages only the date is shown. For example,
                ' with OpusLang 0, _2 off, _1 on and a real birth date, the ElseIf builds the full
                ' number. With no birth date (MinValue) the field ends up blank. Because And does
                ' not short-circuit, every operand is evaluated.
                If c(OPUS.Main.ComputerSettings.iVis_Fullt_Fodselnummer_2).Value And objPas.PasFDato > System.DateTime.MinValue Then
                    Select Case OpusLang
                        Case 1 To 4
                            txtFDato.Text = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, False, True)
                        Case Else
                            ' Assigning the Date to Text converts it to a string with the current
                            ' culture's format.
                            txtFDato.Text = objPas.PasFDato
                    End Select
                ElseIf (OpusLang = 0 OrElse OpusLang = 1) And c(OPUS.Main.ComputerSettings.iVis_Fullt_Fodselnummer_1).Value And objPas.PasFDato > System.DateTime.MinValue Then
                    txtFDato.Text = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, False, True)
                Else
                    txtFDato.Text = ""
                End If

                ' Value 1 selects the first option and 2 the second; any other value, including a
                ' null converted by BNum, leaves both options as they were.
                If BNum(rsS.Fields("Kjonn").Value) = 1 Then
                    optKjonn(0).Checked = True
                ElseIf BNum(rsS.Fields("Kjonn").Value) = 2 Then
                    optKjonn(1).Checked = True
                End If


                ' A date is shown only when the converted value is later than MinValue and the raw
                ' field is a date; otherwise ClearDateTimePicker empties the picker. The same rule
                ' applies to Provet below.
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

                ' Times are shown in 24-hour HH:mm form. A null column shows the "__:__"
                ' placeholder instead of an empty string.
                If Not IsDBNull(rsS.Fields("Ut").Value) Then txtKlokke.Text = VB6.Format(rsS.Fields("Ut").Value, "HH:mm") Else txtKlokke.Text = "__:__"
                If Not IsDBNull(rsS.Fields("PKlokke").Value) Then txtPKlokke.Text = VB6.Format(rsS.Fields("PKlokke").Value, "HH:mm") Else txtPKlokke.Text = "__:__"

                txtArbeid.Text = BStr(rsS.Fields("Arbeid").Value)
                txtFarge.Text = BStr(rsS.Fields("Farge").Value)
                ' HentTannMerk receives the raw field value, which may be DBNull.
                HentTannMerk(rsS.Fields("TannMerk").Value)
                txtKommentar.Text = BStr(rsS.Fields("Kommentar").Value)
                txtVedlegg.Text = BStr(rsS.Fields("Vedlegg").Value)

                ' Any nonzero value checks the box; for example, both -1 and 1 give Checked.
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


                ' These flags are compared with True, so only a value equal to True checks the
                ' box; everything else unchecks it.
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
                ' The numeric metal-edge fields are read with BNum next to their checkboxes and
                ' are filled independently of whether the checkbox is set.
                txtMetallkantB.Text = BNum(rsS.Fields("MetallkantB").Value)
                chkMetallkantL.CheckState = IIf(rsS.Fields("chkMetallkantL").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                txtMetallkantL.Text = BNum(rsS.Fields("MetallkantL").Value)
                chkPorselenNed.CheckState = IIf(rsS.Fields("chkPorselenNed").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkSkulderporselen.CheckState = IIf(rsS.Fields("chkSkulderporselen").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkOcclusaltKjerne.CheckState = IIf(rsS.Fields("chkOcclusaltKjerne").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkOcclusaltFarge.CheckState = IIf(rsS.Fields("chkOcclusaltFarge").Value = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)


                ' Stored values 0, 1 and 2 select the option of the same index; any other value
                ' leaves the current selection unchanged.
                If rsS.Fields("optValg").Value = 0 Then
                    optValg(0).Checked = True
                ElseIf rsS.Fields("optValg").Value = 1 Then
                    optValg(1).Checked = True
                ElseIf rsS.Fields("optValg").Value = 2 Then
                    optValg(2).Checked = True
                End If

                ' From here on the checkboxes use BChk to turn the field value into a CheckState
                ' instead of the inline IIf used above.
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

                ' The recipient ID from the KID column is kept in TilID, and only the name looked
                ' up from it is displayed.
                TilID = BNum(rsS.Fields("KID").Value)

                txtTil.Text = FinnTeknikerNavn(TilID)
            End If

			' This runs for every positive ID, even when no TSkjema row was found, so the teeth
			' control always loads for that ID.
			ctl_Tenner.ID = ID
			ctl_Tenner.ReLoad()

        Else
            Me.Text = LoadResString(7234) & _
            BStr(objPas.PasENavn) & _
            ", " & BStr(objPas.PasFNavn) & _
            " - " & dFormat(objPas.PasFDato) & "]"
        End If

        ' Clearing the flag at the very end, on both branches, leaves the form marked unmodified
        ' right after loading.
        IsDirty = False
    End Sub

End Class
