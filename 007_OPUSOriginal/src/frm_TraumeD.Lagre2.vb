' Copies the values entered in this form's controls into the fields of the record held in rs, one
' control to one field, and closes the form from its close button. Lagre2 works through single
' text boxes, three date controls and several indexed control groups. It writes a field only when
' its control holds something, so blank controls leave the values already in rs untouched. Tooth
' entries pass through JOURNAL1.GetToothNr before storage, while other text goes through
' DataKonv.IkkeNull. Lagre2 reads rs but never sets it, so rs must refer to the intended record
' before the call.
Partial Friend Class frm_TraumeD
    Inherits OPUS.UI.General.frmBase

    Private Sub Lagre2()
        ' A failing assignment raises its error to the caller, so a missing column, a rejected
        ' value or an unset rs is not passed over. This method only assigns field values; rs is
        ' not committed here.
        On Error GoTo 0
		' Each text check uses <>, and in Visual Basic a Nothing Text compares equal to "", so
		' both an empty and an unset Text skip the write. The field then keeps whatever value rs
		' already had, which also means clearing a control does not clear its stored field; for
		' example, a blank TDato leaves tDato as it was.
		If TDato.Text <> "" Then
            rs.Fields("tDato").Value = DataKonv.IkkeNull(TDato.Text)
		End If
		If TTenner.Text <> "" Then
            rs.Fields("TTenner").Value = DataKonv.IkkeNull(TTenner.Text)
		End If
		' Date controls are tested with IsDate on Value rather than on Text, and Value is stored
		' as it is, without DataKonv.IkkeNull. If Value is not recognised as a date, NDato keeps
		' its earlier value in rs; FDato and UDato below follow the same rule.
		If IsDate(NDato.Value) Then
            rs.Fields("NDato").Value = NDato.Value
		End If
		If NKlokke.Text <> "" Then
            rs.Fields("NKlokke").Value = DataKonv.IkkeNull(NKlokke.Text)
		End If
		If NSkadested.Text <> "" Then
            rs.Fields("NSkadested").Value = DataKonv.IkkeNull(NSkadested.Text)
		End If
		If NHendelse.Text <> "" Then
            rs.Fields("NHendelse").Value = DataKonv.IkkeNull(NHendelse.Text)
		End If
		If IsDate(FDato.Value) Then
            rs.Fields("Fdato").Value = FDato.Value
		End If
		If FTekst.Text <> "" Then
            rs.Fields("FTekst").Value = DataKonv.IkkeNull(FTekst.Text)
		End If
		If ETekst1.Text <> "" Then
            rs.Fields("ETekst1").Value = DataKonv.IkkeNull(ETekst1.Text)
		End If
		If ETekst2.Text <> "" Then
            rs.Fields("ETekst2").Value = DataKonv.IkkeNull(ETekst2.Text)
		End If
		If Allmen.Text <> "" Then
            rs.Fields("Allmen").Value = DataKonv.IkkeNull(Allmen.Text)
		End If
		If Skader.Text <> "" Then
            rs.Fields("Skader").Value = DataKonv.IkkeNull(Skader.Text)
		End If
		If Oklusjon.Text <> "" Then
            rs.Fields("Oklusjon").Value = DataKonv.IkkeNull(Oklusjon.Text)
		End If
		If BehKjOrt.Text <> "" Then
            rs.Fields("BehKjOrt").Value = DataKonv.IkkeNull(BehKjOrt.Text)
		End If
		' Field names do not always match control names: Spesielle writes to "Spesiell", and
		' further down RontgenFunn writes to "Rontgen", dTekst to DiagnoseN, Tann to TennerN,
		' pTekst to PrognoseN and cboP to PStatusN. A renamed column must be changed in these
		' string literals.
		If Spesielle.Text <> "" Then
            rs.Fields("Spesiell").Value = DataKonv.IkkeNull(Spesielle.Text)
        End If
        If BehPlan.Text <> "" Then
            rs.Fields("BehPlan").Value = DataKonv.IkkeNull(BehPlan.Text)
        End If
		' The indexed groups map control index n to the field with suffix n, covering indexes 0 to
		' 5 here; for example, dTekst.Item(3) fills Diagnose3. A group with fewer than six
		' controls raises an error at the missing index. Because errors are not trapped, every
		' field assigned before that point stays set on rs and the later ones are never reached.
		If dTekst.Item(0).Text <> "" Then
            rs.Fields("Diagnose0").Value = DataKonv.IkkeNull(dTekst.Item(0).Text)
		End If
		If dTekst.Item(1).Text <> "" Then
            rs.Fields("Diagnose1").Value = DataKonv.IkkeNull(dTekst.Item(1).Text)
		End If
		If dTekst.Item(2).Text <> "" Then
            rs.Fields("Diagnose2").Value = DataKonv.IkkeNull(dTekst.Item(2).Text)
		End If
		If dTekst.Item(3).Text <> "" Then
            rs.Fields("Diagnose3").Value = DataKonv.IkkeNull(dTekst.Item(3).Text)
		End If
		If dTekst.Item(4).Text <> "" Then
            rs.Fields("Diagnose4").Value = DataKonv.IkkeNull(dTekst.Item(4).Text)
		End If
		If dTekst.Item(5).Text <> "" Then
            rs.Fields("Diagnose5").Value = DataKonv.IkkeNull(dTekst.Item(5).Text)
		End If
		' Tooth entries are not stored as typed. The text goes through DataKonv.IkkeNull, is
		' turned into a String by CStr, and the value JOURNAL1.GetToothNr returns is what lands in
		' TennerN. The emptiness check still looks at the raw Text, so every non-empty entry
		' reaches GetToothNr, and whatever it does with unexpected text decides what is stored.
		If Tann.Item(0).Text <> "" Then
            rs.Fields("Tenner0").Value = JOURNAL1.GetToothNr(CStr(DataKonv.IkkeNull(Tann.Item(0).Text)))
		End If
		If Tann.Item(1).Text <> "" Then
            rs.Fields("Tenner1").Value = JOURNAL1.GetToothNr(CStr(DataKonv.IkkeNull(Tann.Item(1).Text)))
		End If
		If Tann.Item(2).Text <> "" Then
            rs.Fields("Tenner2").Value = JOURNAL1.GetToothNr(CStr(DataKonv.IkkeNull(Tann.Item(2).Text)))
		End If
		If Tann.Item(3).Text <> "" Then
            rs.Fields("Tenner3").Value = JOURNAL1.GetToothNr(CStr(DataKonv.IkkeNull(Tann.Item(3).Text)))
		End If
		If Tann.Item(4).Text <> "" Then
            rs.Fields("Tenner4").Value = JOURNAL1.GetToothNr(CStr(DataKonv.IkkeNull(Tann.Item(4).Text)))
		End If
		If Tann.Item(5).Text <> "" Then
            rs.Fields("Tenner5").Value = JOURNAL1.GetToothNr(CStr(DataKonv.IkkeNull(Tann.Item(5).Text)))
		End If
		' Lukasjon, Sublukasjon, Perkusjon, Farge and Sensibilitet repeat the same six-slot
		' pattern with plain text. Adding a slot therefore means a control at the next index, a
		' column with that suffix and another If block here.
		If Lukasjon.Item(0).Text <> "" Then
            rs.Fields("Lukasjon0").Value = DataKonv.IkkeNull(Lukasjon.Item(0).Text)
		End If
		If Lukasjon.Item(1).Text <> "" Then
            rs.Fields("Lukasjon1").Value = DataKonv.IkkeNull(Lukasjon.Item(1).Text)
		End If
		If Lukasjon.Item(2).Text <> "" Then
            rs.Fields("Lukasjon2").Value = DataKonv.IkkeNull(Lukasjon.Item(2).Text)
		End If
		If Lukasjon.Item(3).Text <> "" Then
            rs.Fields("Lukasjon3").Value = DataKonv.IkkeNull(Lukasjon.Item(3).Text)
		End If
		If Lukasjon.Item(4).Text <> "" Then
            rs.Fields("Lukasjon4").Value = DataKonv.IkkeNull(Lukasjon.Item(4).Text)
		End If
		If Lukasjon.Item(5).Text <> "" Then
            rs.Fields("Lukasjon5").Value = DataKonv.IkkeNull(Lukasjon.Item(5).Text)
		End If
		If Sublukasjon.Item(0).Text <> "" Then
            rs.Fields("Sublukasjon0").Value = DataKonv.IkkeNull(Sublukasjon.Item(0).Text)
		End If
		If Sublukasjon.Item(1).Text <> "" Then
            rs.Fields("Sublukasjon1").Value = DataKonv.IkkeNull(Sublukasjon.Item(1).Text)
		End If
		If Sublukasjon.Item(2).Text <> "" Then
            rs.Fields("Sublukasjon2").Value = DataKonv.IkkeNull(Sublukasjon.Item(2).Text)
		End If
		If Sublukasjon.Item(3).Text <> "" Then
            rs.Fields("Sublukasjon3").Value = DataKonv.IkkeNull(Sublukasjon.Item(3).Text)
		End If
		If Sublukasjon.Item(4).Text <> "" Then
            rs.Fields("Sublukasjon4").Value = DataKonv.IkkeNull(Sublukasjon.Item(4).Text)
		End If
		If Sublukasjon.Item(5).Text <> "" Then
            rs.Fields("Sublukasjon5").Value = DataKonv.IkkeNull(Sublukasjon.Item(5).Text)
		End If
		If Perkusjon.Item(0).Text <> "" Then
            rs.Fields("Perkusjon0").Value = DataKonv.IkkeNull(Perkusjon.Item(0).Text)
		End If
		If Perkusjon.Item(1).Text <> "" Then
            rs.Fields("Perkusjon1").Value = DataKonv.IkkeNull(Perkusjon.Item(1).Text)
		End If
		If Perkusjon.Item(2).Text <> "" Then
            rs.Fields("Perkusjon2").Value = DataKonv.IkkeNull(Perkusjon.Item(2).Text)
		End If
		If Perkusjon.Item(3).Text <> "" Then
            rs.Fields("Perkusjon3").Value = DataKonv.IkkeNull(Perkusjon.Item(3).Text)
		End If
		If Perkusjon.Item(4).Text <> "" Then
            rs.Fields("Perkusjon4").Value = DataKonv.IkkeNull(Perkusjon.Item(4).Text)
		End If
		If Perkusjon.Item(5).Text <> "" Then
            rs.Fields("Perkusjon5").Value = DataKonv.IkkeNull(Perkusjon.Item(5).Text)
		End If
		If Farge.Item(0).Text <> "" Then
            rs.Fields("Farge0").Value = DataKonv.IkkeNull(Farge.Item(0).Text)
		End If
		If Farge.Item(1).Text <> "" Then
            rs.Fields("Farge1").Value = DataKonv.IkkeNull(Farge.Item(1).Text)
		End If
		If Farge.Item(2).Text <> "" Then
            rs.Fields("Farge2").Value = DataKonv.IkkeNull(Farge.Item(2).Text)
		End If
		If Farge.Item(3).Text <> "" Then
            rs.Fields("Farge3").Value = DataKonv.IkkeNull(Farge.Item(3).Text)
		End If
		If Farge.Item(4).Text <> "" Then
            rs.Fields("Farge4").Value = DataKonv.IkkeNull(Farge.Item(4).Text)
		End If
		If Farge.Item(5).Text <> "" Then
            rs.Fields("Farge5").Value = DataKonv.IkkeNull(Farge.Item(5).Text)
		End If
		If Sensibilitet.Item(0).Text <> "" Then
            rs.Fields("Sensibilitet0").Value = DataKonv.IkkeNull(Sensibilitet.Item(0).Text)
		End If
		If Sensibilitet.Item(1).Text <> "" Then
            rs.Fields("Sensibilitet1").Value = DataKonv.IkkeNull(Sensibilitet.Item(1).Text)
		End If
		If Sensibilitet.Item(2).Text <> "" Then
            rs.Fields("Sensibilitet2").Value = DataKonv.IkkeNull(Sensibilitet.Item(2).Text)
		End If
		If Sensibilitet.Item(3).Text <> "" Then
            rs.Fields("Sensibilitet3").Value = DataKonv.IkkeNull(Sensibilitet.Item(3).Text)
		End If
		If Sensibilitet.Item(4).Text <> "" Then
            rs.Fields("Sensibilitet4").Value = DataKonv.IkkeNull(Sensibilitet.Item(4).Text)
		End If
		If Sensibilitet.Item(5).Text <> "" Then
            rs.Fields("Sensibilitet5").Value = DataKonv.IkkeNull(Sensibilitet.Item(5).Text)
		End If
        If IsDate(UDato.Value) Then
            rs.Fields("UDato").Value = UDato.Value
		End If
        If Merknader.Text <> "" Then
            rs.Fields("Merknader").Value = DataKonv.IkkeNull(Merknader.Text)
		End If
        If RontgenFunn.Text <> "" Then
            rs.Fields("Rontgen").Value = DataKonv.IkkeNull(RontgenFunn.Text)
		End If
		If pTekst.Item(0).Text <> "" Then
            rs.Fields("Prognose0").Value = DataKonv.IkkeNull(pTekst.Item(0).Text)
		End If
		If pTekst.Item(1).Text <> "" Then
            rs.Fields("Prognose1").Value = DataKonv.IkkeNull(pTekst.Item(1).Text)
		End If
		If pTekst.Item(2).Text <> "" Then
            rs.Fields("Prognose2").Value = DataKonv.IkkeNull(pTekst.Item(2).Text)
		End If
		If pTekst.Item(3).Text <> "" Then
            rs.Fields("Prognose3").Value = DataKonv.IkkeNull(pTekst.Item(3).Text)
		End If
		If pTekst.Item(4).Text <> "" Then
            rs.Fields("Prognose4").Value = DataKonv.IkkeNull(pTekst.Item(4).Text)
		End If
		If pTekst.Item(5).Text <> "" Then
            rs.Fields("Prognose5").Value = DataKonv.IkkeNull(pTekst.Item(5).Text)
		End If
		' cboP is the only group with twelve slots, indexes 0 to 11 written to PStatus0 through
		' PStatus11. It reads Text, so the stored value is the text shown in each box rather than
		' a list position.
		If cboP.Item(0).Text <> "" Then
            rs.Fields("PStatus0").Value = DataKonv.IkkeNull(cboP.Item(0).Text)
		End If
		If cboP.Item(1).Text <> "" Then
            rs.Fields("PStatus1").Value = DataKonv.IkkeNull(cboP.Item(1).Text)
		End If
		If cboP.Item(2).Text <> "" Then
            rs.Fields("PStatus2").Value = DataKonv.IkkeNull(cboP.Item(2).Text)
		End If
		If cboP.Item(3).Text <> "" Then
            rs.Fields("PStatus3").Value = DataKonv.IkkeNull(cboP.Item(3).Text)
		End If
		If cboP.Item(4).Text <> "" Then
            rs.Fields("PStatus4").Value = DataKonv.IkkeNull(cboP.Item(4).Text)
		End If
		If cboP.Item(5).Text <> "" Then
            rs.Fields("PStatus5").Value = DataKonv.IkkeNull(cboP.Item(5).Text)
		End If
		If cboP.Item(6).Text <> "" Then
            rs.Fields("PStatus6").Value = DataKonv.IkkeNull(cboP.Item(6).Text)
		End If
		If cboP.Item(7).Text <> "" Then
            rs.Fields("PStatus7").Value = DataKonv.IkkeNull(cboP.Item(7).Text)
		End If
		If cboP.Item(8).Text <> "" Then
            rs.Fields("PStatus8").Value = DataKonv.IkkeNull(cboP.Item(8).Text)
		End If
		If cboP.Item(9).Text <> "" Then
            rs.Fields("PStatus9").Value = DataKonv.IkkeNull(cboP.Item(9).Text)
		End If
		If cboP.Item(10).Text <> "" Then
            rs.Fields("PStatus10").Value = DataKonv.IkkeNull(cboP.Item(10).Text)
		End If
		If cboP.Item(11).Text <> "" Then
            rs.Fields("PStatus11").Value = DataKonv.IkkeNull(cboP.Item(11).Text)
		End If
	End Sub

	''' <summary>
	''' Only closes the form and does not call Lagre2 itself, so values still in the controls reach
	''' rs only if something else runs Lagre2.
	''' </summary>
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

End Class
