' Saves the technician form to the TSkjema table through an ADODB recordset, adding a new row when
' ID is not positive or editing the row with that ID. Each control is copied into its column, and
' dates or times that are unchecked or not valid are stored as nulls. After Update the row's ID is
' read back, handed to ctl_Tenner so its data is saved against the same row, and published through
' GLBLong and GLBString. The form is then marked clean and reloaded with HentData. dFormat is a
' small helper that turns a date into short-date text with dots.
Option Compare Text
Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frm_Tekniker
    Inherits OPUS.UI.General.frmBase



    ''' <summary>
    ''' Returns the value as a system short date with each slash replaced by a dot; any value IsDate
    ''' rejects gives an empty string.
    ''' </summary>
    Public Function dFormat(ByRef Dato As Object) As String
        ' Errors while formatting are ignored, so the function still returns instead of raising.
        On Error Resume Next
        If IsDate(Dato) Then
            dFormat = VB6.Format(Dato, "Short Date")
            dFormat = Replace(dFormat, "/", ".")
        Else
            dFormat = ""
        End If
    End Function

    Private Sub LagreData()
        ' An ID of zero or less means the form has not been saved. The ID=0 query only provides an
        ' updatable recordset with the table's columns so that AddNew can append a row.
        If ID <= 0 Then
            rsS = New Recordset
            ' A keyset cursor with optimistic locking lets the fields be edited and written back
            ' by Update.
            rsS.Open("Select * From TSkjema Where ID=0", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            rsS.AddNew()
        Else
            rsS = New Recordset
            rsS.Open("Select * From TSkjema Where ID=" & ID, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        End If

        rsS.Fields("KID").Value = TilID
        rsS.Fields("PasNavn").Value = BStr(txtPasNavn.Text)
        rsS.Fields("PasNr").Value = BNum(txtPasNr.Text)
        rsS.Fields("PasFDato").Value = DataKonv.IkkeNullDato(objPas.PasFDato)

        ' If neither option is checked, Kjonn is not assigned and keeps its existing or default
        ' value.
        If optKjonn(0).Checked Then
            rsS.Fields("Kjonn").Value = 1
        ElseIf optKjonn(1).Checked Then
            rsS.Fields("Kjonn").Value = 2
        End If

        ' Ferdig is stored only when the box is checked and holds a real date. Ut is written as
        ' HH:mm text only alongside a stored Ferdig. Every other case nulls both columns.
        If cboFerdig.Checked Then
            If IsDate(cboFerdig.Value) Then
                rsS.Fields("Ferdig").Value = VB6.Format(cboFerdig.Value, "Short Date")
                If IsDate(txtKlokke.Text) Then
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

        ' Provet and PKlokke follow the same rules as Ferdig and Ut.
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

        ' LagreTannMerk supplies the tooth-marking value.
        rsS.Fields("TannMerk").Value = LagreTannMerk()
        rsS.Fields("Kommentar").Value = BStr(txtKommentar.Text)
        rsS.Fields("Vedlegg").Value = BStr(txtVedlegg.Text)
        ' CShort(True) is -1 in Visual Basic, so Desinfisert, Bitt and Foto hold -1 or 0.
        If chkDesinfisert.CheckState = System.Windows.Forms.CheckState.Checked Then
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

        ' CheckState 1 is Checked. An indeterminate box (2) is therefore saved as False.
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

        ' The selected index 0 to 2 is stored. With no option selected, optValg is left unchanged.
        If optValg(0).Checked Then
            rsS.Fields("optValg").Value = 0
        ElseIf optValg(1).Checked Then
            rsS.Fields("optValg").Value = 1
        ElseIf optValg(2).Checked Then
            rsS.Fields("optValg").Value = 2
        End If

        ' These columns receive the raw CheckState: 0 unchecked, 1 checked, 2 indeterminate. This
        ' differs from the True/False columns above.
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

        ' Called immediately before GLBPID is copied into PID, so the row picks up GLBPID as it
        ' stands after this refresh.
        OPUS.[Global].OpusGlobal.Instance().RefreshActiveCustomer(Me)
        rsS.Fields("PID").Value = GLBPID
        rsS.Update()
        ' For a new row, the ID is read only after Update and is assigned by the database.
        ' ctl_Tenner needs it before SaveData so its records belong to this row.
        ID = rsS.Fields("ID").Value
        ctl_Tenner.ID = ID
        ctl_Tenner.SaveData()
        GLBLong = rsS.Fields("ID").Value
        ' Builds a status text from two resource strings, the saved ID and the technician name
        ' looked up from TilID.
        GLBString = LoadResString(3269) & ID & " " & LoadResString(3103) & " " & FinnTeknikerNavn(TilID)
        ' The form is marked clean and as saved, so a later save takes the edit branch with the
        ' stored ID. HentData then reloads the controls from the saved record.
        IsDirty = False
        IsSavedOnce = True
        HentData()
    End Sub

End Class
