' Copies the contents of this form's controls into the current record of the ADODB recordset rs,
' one column per control. The single method Lagre writes plain text boxes, date controls and
' several indexed control arrays, mostly into columns named after the control, with the array
' index appended for array elements. Text goes through DataKonv.IkkeNull before assignment, and
' tooth entries additionally pass through JOURNAL1.GetToothNr. No Update is issued here, so the
' values stay pending in rs until something else commits them, and rs must already be open and
' positioned on the target record before Lagre runs.
Imports ADODB
Partial Friend Class frm_TraumeD
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Each assignment stands alone, so the blocks can be reordered or removed individually. A
    ''' field whose block is skipped or fails keeps whatever value the current record already held,
    ''' which matters when rs points at an existing row rather than a freshly added one.
    ''' </summary>
    Private Sub Lagre()

        ' With Resume Next, a failing assignment is silently skipped and execution continues with
        ' the next block. A type mismatch, an oversized value, a misspelled column name or rs
        ' being Nothing therefore leaves that column unchanged without telling the caller, so a
        ' wrong name in a new block is easy to miss.
        On Error Resume Next

        ' TDato is stored from its Text, unlike NDato, FDato and UDato below, which are gated by
        ' IsDate and written from their Value.
        If Not IsDbNull(TDato.Text) Then
            rs.Fields("tDato").Value = DataKonv.IkkeNull(TDato.Text)
        End If
        If Not IsDbNull(TTenner.Text) Then
            rs.Fields("TTenner").Value = DataKonv.IkkeNull(TTenner.Text)
        End If
        ' The date column is written only when the text parses as a date, for example a blank or
        ' partial entry fails IsDate and leaves NDato untouched. The stored value comes from the
        ' control's Value, not from the text that was tested.
        If IsDate(NDato.Text) Then
            rs.Fields("NDato").Value = NDato.Value
        End If

        If Not IsDbNull(NKlokke.Text) Then
            rs.Fields("NKlokke").Value = DataKonv.IkkeNull(NKlokke.Text)
        End If

        If Not IsDbNull(NSkadested.Text) Then
            rs.Fields("NSkadested").Value = DataKonv.IkkeNull(NSkadested.Text)
        End If
        If Not IsDbNull(NHendelse.Text) Then
            rs.Fields("NHendelse").Value = DataKonv.IkkeNull(NHendelse.Text)
        End If
        ' The column name here is written "Fdato" while the control is FDato; keep the spelling as
        ' it stands when editing.
        If IsDate(FDato.Text) Then
            rs.Fields("Fdato").Value = FDato.Value
        End If

        If Not IsDbNull(FTekst.Text) Then
            rs.Fields("FTekst").Value = DataKonv.IkkeNull(FTekst.Text)
        End If

        ' ETekst1 and ETekst2 map one-to-one to identically named columns.
        If Not IsDbNull(ETekst1.Text) Then
            rs.Fields("ETekst1").Value = DataKonv.IkkeNull(ETekst1.Text)
        End If


        If Not IsDbNull(ETekst2.Text) Then
            rs.Fields("ETekst2").Value = DataKonv.IkkeNull(ETekst2.Text)
        End If

        If Not IsDbNull(Allmen.Text) Then
            rs.Fields("Allmen").Value = DataKonv.IkkeNull(Allmen.Text)
        End If

        If Not IsDbNull(Skader.Text) Then
            rs.Fields("Skader").Value = DataKonv.IkkeNull(Skader.Text)
        End If

        If Not IsDbNull(Oklusjon.Text) Then
            rs.Fields("Oklusjon").Value = DataKonv.IkkeNull(Oklusjon.Text)
        End If

        If Not IsDbNull(BehKjOrt.Text) Then
            rs.Fields("BehKjOrt").Value = DataKonv.IkkeNull(BehKjOrt.Text)
        End If

        If Not IsDbNull(Spesielle.Text) Then
            ' The control is Spesielle but the column is "Spesiell"; renaming either side must
            ' keep this mapping.
            rs.Fields("Spesiell").Value = DataKonv.IkkeNull(Spesielle.Text)
        End If

        If Not IsDbNull(BehPlan.Text) Then
            rs.Fields("BehPlan").Value = DataKonv.IkkeNull(BehPlan.Text)
        End If

        ' From here on, control arrays map element n to a column with suffix n; dTekst(0) to
        ' dTekst(5) fill Diagnose0 to Diagnose5, so adding an element needs a matching column and
        ' a new block.
        If Not IsDbNull(dTekst(0).Text) Then
            rs.Fields("Diagnose0").Value = DataKonv.IkkeNull(dTekst(0).Text)
        End If
        If Not IsDbNull(dTekst(1).Text) Then
            rs.Fields("Diagnose1").Value = DataKonv.IkkeNull(dTekst(1).Text)
        End If
        If Not IsDbNull(dTekst(2).Text) Then
            rs.Fields("Diagnose2").Value = DataKonv.IkkeNull(dTekst(2).Text)
        End If
        If Not IsDbNull(dTekst(3).Text) Then
            rs.Fields("Diagnose3").Value = DataKonv.IkkeNull(dTekst(3).Text)
        End If
        If Not IsDbNull(dTekst(4).Text) Then
            rs.Fields("Diagnose4").Value = DataKonv.IkkeNull(dTekst(4).Text)
        End If
        If Not IsDbNull(dTekst(5).Text) Then
            rs.Fields("Diagnose5").Value = DataKonv.IkkeNull(dTekst(5).Text)
        End If

        If Not IsDbNull(Tann(0).Text) Then
            ' Tooth entries are not stored as typed: the text is first passed to
            ' JOURNAL1.GetToothNr and its result is written. If that call raises, Resume Next
            ' leaves Tenner0 unchanged.
            rs.Fields("Tenner0").Value = JOURNAL1.GetToothNr(DataKonv.IkkeNull(Tann(0).Text))
        End If
        If Not IsDbNull(Tann(1).Text) Then
            rs.Fields("Tenner1").Value = JOURNAL1.GetToothNr(DataKonv.IkkeNull(Tann(1).Text))
        End If

        If Not IsDbNull(Tann(2).Text) Then
            rs.Fields("Tenner2").Value = JOURNAL1.GetToothNr(DataKonv.IkkeNull(Tann(2).Text))
        End If


        If Not IsDbNull(Tann(3).Text) Then
            rs.Fields("Tenner3").Value = JOURNAL1.GetToothNr(DataKonv.IkkeNull(Tann(3).Text))
        End If


        If Not IsDbNull(Tann(4).Text) Then
            rs.Fields("Tenner4").Value = JOURNAL1.GetToothNr(DataKonv.IkkeNull(Tann(4).Text))
        End If

        If Not IsDbNull(Tann(5).Text) Then
            rs.Fields("Tenner5").Value = JOURNAL1.GetToothNr(DataKonv.IkkeNull(Tann(5).Text))
        End If

        ' Lukasjon, Sublukasjon, Perkusjon, Farge and Sensibilitet each follow the same
        ' six-element pattern, indexes 0 to 5, written as plain text.
        If Not IsDbNull(Lukasjon(0).Text) Then
            rs.Fields("Lukasjon0").Value = DataKonv.IkkeNull(Lukasjon(0).Text)
        End If
        If Not IsDbNull(Lukasjon(1).Text) Then
            rs.Fields("Lukasjon1").Value = DataKonv.IkkeNull(Lukasjon(1).Text)
        End If
        If Not IsDbNull(Lukasjon(2).Text) Then
            rs.Fields("Lukasjon2").Value = DataKonv.IkkeNull(Lukasjon(2).Text)
        End If
        If Not IsDbNull(Lukasjon(3).Text) Then
            rs.Fields("Lukasjon3").Value = DataKonv.IkkeNull(Lukasjon(3).Text)
        End If
        If Not IsDbNull(Lukasjon(4).Text) Then
            rs.Fields("Lukasjon4").Value = DataKonv.IkkeNull(Lukasjon(4).Text)
        End If
        If Not IsDbNull(Lukasjon(5).Text) Then
            rs.Fields("Lukasjon5").Value = DataKonv.IkkeNull(Lukasjon(5).Text)
        End If

        ' Sublukasjon(n) maps to column Sublukasjon n, for example Sublukasjon(3) to Sublukasjon3.
        If Not IsDbNull(Sublukasjon(0).Text) Then
            rs.Fields("Sublukasjon0").Value = DataKonv.IkkeNull(Sublukasjon(0).Text)
        End If

        If Not IsDbNull(Sublukasjon(1).Text) Then
            rs.Fields("Sublukasjon1").Value = DataKonv.IkkeNull(Sublukasjon(1).Text)
        End If

        If Not IsDbNull(Sublukasjon(2).Text) Then
            rs.Fields("Sublukasjon2").Value = DataKonv.IkkeNull(Sublukasjon(2).Text)
        End If

        If Not IsDbNull(Sublukasjon(3).Text) Then
            rs.Fields("Sublukasjon3").Value = DataKonv.IkkeNull(Sublukasjon(3).Text)
        End If

        If Not IsDbNull(Sublukasjon(4).Text) Then
            rs.Fields("Sublukasjon4").Value = DataKonv.IkkeNull(Sublukasjon(4).Text)
        End If
        If Not IsDbNull(Sublukasjon(5).Text) Then
            rs.Fields("Sublukasjon5").Value = DataKonv.IkkeNull(Sublukasjon(5).Text)
        End If

        If Not IsDbNull(Perkusjon(0).Text) Then
            rs.Fields("Perkusjon0").Value = DataKonv.IkkeNull(Perkusjon(0).Text)
        End If
        If Not IsDbNull(Perkusjon(1).Text) Then
            rs.Fields("Perkusjon1").Value = DataKonv.IkkeNull(Perkusjon(1).Text)
        End If
        If Not IsDbNull(Perkusjon(2).Text) Then
            rs.Fields("Perkusjon2").Value = DataKonv.IkkeNull(Perkusjon(2).Text)
        End If
        If Not IsDbNull(Perkusjon(3).Text) Then
            rs.Fields("Perkusjon3").Value = DataKonv.IkkeNull(Perkusjon(3).Text)
        End If
        If Not IsDbNull(Perkusjon(4).Text) Then
            rs.Fields("Perkusjon4").Value = DataKonv.IkkeNull(Perkusjon(4).Text)
        End If
        If Not IsDbNull(Perkusjon(5).Text) Then
            rs.Fields("Perkusjon5").Value = DataKonv.IkkeNull(Perkusjon(5).Text)
        End If

        ' Farge(0) to Farge(5) go to Farge0 to Farge5.
        If Not IsDbNull(Farge(0).Text) Then
            rs.Fields("Farge0").Value = DataKonv.IkkeNull(Farge(0).Text)
        End If

        If Not IsDbNull(Farge(1).Text) Then
            rs.Fields("Farge1").Value = DataKonv.IkkeNull(Farge(1).Text)
        End If

        If Not IsDbNull(Farge(2).Text) Then
            rs.Fields("Farge2").Value = DataKonv.IkkeNull(Farge(2).Text)
        End If

        If Not IsDbNull(Farge(3).Text) Then
            rs.Fields("Farge3").Value = DataKonv.IkkeNull(Farge(3).Text)
        End If

        If Not IsDbNull(Farge(4).Text) Then
            rs.Fields("Farge4").Value = DataKonv.IkkeNull(Farge(4).Text)
        End If


        If Not IsDbNull(Farge(5).Text) Then
            rs.Fields("Farge5").Value = DataKonv.IkkeNull(Farge(5).Text)
        End If


        ' Sensibilitet uses the same index-to-suffix rule as the arrays above.
        If Not IsDbNull(Sensibilitet(0).Text) Then
            rs.Fields("Sensibilitet0").Value = DataKonv.IkkeNull(Sensibilitet(0).Text)
        End If
        If Not IsDbNull(Sensibilitet(1).Text) Then
            rs.Fields("Sensibilitet1").Value = DataKonv.IkkeNull(Sensibilitet(1).Text)
        End If
        If Not IsDbNull(Sensibilitet(2).Text) Then
            rs.Fields("Sensibilitet2").Value = DataKonv.IkkeNull(Sensibilitet(2).Text)
        End If
        If Not IsDbNull(Sensibilitet(3).Text) Then
            rs.Fields("Sensibilitet3").Value = DataKonv.IkkeNull(Sensibilitet(3).Text)
        End If
        If Not IsDbNull(Sensibilitet(4).Text) Then
            rs.Fields("Sensibilitet4").Value = DataKonv.IkkeNull(Sensibilitet(4).Text)
        End If
        If Not IsDbNull(Sensibilitet(5).Text) Then
            rs.Fields("Sensibilitet5").Value = DataKonv.IkkeNull(Sensibilitet(5).Text)
        End If
        ' Unlike NDato and FDato, this test is made on UDato.Value itself rather than on its Text.
        If IsDate(UDato.Value) Then
            rs.Fields("UDato").Value = UDato.Value
        End If
        If Not IsDbNull(Merknader.Text) Then
            rs.Fields("Merknader").Value = DataKonv.IkkeNull(Merknader.Text)
        End If

        If Not IsDbNull(RontgenFunn.Text) Then
            ' The control is RontgenFunn but the column is "Rontgen".
            rs.Fields("Rontgen").Value = DataKonv.IkkeNull(RontgenFunn.Text)
        End If

        ' pTekst(0) to pTekst(5) fill Prognose0 to Prognose5.
        If Not IsDbNull(pTekst(0).Text) Then
            rs.Fields("Prognose0").Value = DataKonv.IkkeNull(pTekst(0).Text)
        End If
        If Not IsDbNull(pTekst(1).Text) Then
            rs.Fields("Prognose1").Value = DataKonv.IkkeNull(pTekst(1).Text)
        End If
        If Not IsDbNull(pTekst(2).Text) Then
            rs.Fields("Prognose2").Value = DataKonv.IkkeNull(pTekst(2).Text)
        End If
        If Not IsDbNull(pTekst(3).Text) Then
            rs.Fields("Prognose3").Value = DataKonv.IkkeNull(pTekst(3).Text)
        End If
        If Not IsDbNull(pTekst(4).Text) Then
            rs.Fields("Prognose4").Value = DataKonv.IkkeNull(pTekst(4).Text)
        End If
        If Not IsDbNull(pTekst(5).Text) Then
            rs.Fields("Prognose5").Value = DataKonv.IkkeNull(pTekst(5).Text)
        End If
        ' cboP is the one array with twelve elements written here, indexes 0 to 11, each going to
        ' PStatus with the same index as suffix.
        If Not IsDbNull(cboP(0).Text) Then
            rs.Fields("PStatus0").Value = DataKonv.IkkeNull(cboP(0).Text)
        End If
        If Not IsDbNull(cboP(1).Text) Then
            rs.Fields("PStatus1").Value = DataKonv.IkkeNull(cboP(1).Text)
        End If
        If Not IsDbNull(cboP(2).Text) Then
            rs.Fields("PStatus2").Value = DataKonv.IkkeNull(cboP(2).Text)
        End If
        If Not IsDbNull(cboP(3).Text) Then
            rs.Fields("PStatus3").Value = DataKonv.IkkeNull(cboP(3).Text)
        End If
        If Not IsDbNull(cboP(4).Text) Then
            rs.Fields("PStatus4").Value = DataKonv.IkkeNull(cboP(4).Text)
        End If
        If Not IsDbNull(cboP(5).Text) Then
            rs.Fields("PStatus5").Value = DataKonv.IkkeNull(cboP(5).Text)
        End If

        ' Indexes 6 to 11 continue the PStatus sequence; they have no Prognose counterpart, since
        ' pTekst stops at 5.
        If Not IsDbNull(cboP(6).Text) Then
            rs.Fields("PStatus6").Value = DataKonv.IkkeNull(cboP(6).Text)
        End If
        If Not IsDbNull(cboP(7).Text) Then
            rs.Fields("PStatus7").Value = DataKonv.IkkeNull(cboP(7).Text)
        End If
        If Not IsDbNull(cboP(8).Text) Then
            rs.Fields("PStatus8").Value = DataKonv.IkkeNull(cboP(8).Text)
        End If
        If Not IsDbNull(cboP(9).Text) Then
            rs.Fields("PStatus9").Value = DataKonv.IkkeNull(cboP(9).Text)
        End If
        If Not IsDbNull(cboP(10).Text) Then
            rs.Fields("PStatus10").Value = DataKonv.IkkeNull(cboP(10).Text)
        End If
        ' This is the last column written; the edits remain in rs's current record when the method
        ' returns.
        If Not IsDbNull(cboP(11).Text) Then
            rs.Fields("PStatus11").Value = DataKonv.IkkeNull(cboP(11).Text)
        End If

    End Sub

End Class
