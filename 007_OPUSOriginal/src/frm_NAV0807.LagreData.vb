' Saves the form's contents to one row of the NoNAV0807 table and keeps a few groups of its
' controls consistent while the user edits. LagreData either adds a new row stamped with the
' active customer, user, business and employee taken from OpusGlobal, or writes into the row
' already held in rs when ID is nonzero. It then copies the controls into their matching columns
' and calls Update. Only a newly added row is passed to Skrivjournal, with the key read back after
' Update. The event handlers mirror the place-name text between Field_1_6 and Field_C_3 through
' the shared bLoading flag, make three pairs of Field_6 checkboxes exclusive, and tie Field_6_2 to
' Field_6_1.
Partial Friend Class frm_NAV0807
    Inherits OPUS.UI.General.frmBase

    Private Sub LagreData()
        Try
            ' The global session context is only read in the insert branch below, to fill the
            ' ownership columns of a new row; edits keep the owners already stored.
            Dim c As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance()
            ' ID = 0 means the form holds no saved record yet. Otherwise the method relies on rs
            ' already being open and positioned on the record being edited, because every
            ' assignment below writes into rs without reopening it.
            If ID = 0 Then
                rs = New ADODB.RecordsetClass
                ' The filter NoNAV0807ID = 0 is used to get the table's column layout with no
                ' existing rows, so AddNew starts a blank row. Cursor type 1 (keyset) and lock
                ' type 3 (optimistic) make the recordset updatable, which AddNew and Update
                ' require.
                rs.Open("Select * From NoNAV0807 Where NoNAV0807ID = 0", UpgradeSupport.AdoCon, 1, 3)
                rs.AddNew()
                ' RegDate is stamped only on insert, so saving an existing record again leaves its
                ' registration time unchanged.
                rs.Fields("RegDate").Value = Now()
                rs.Fields("Patient_ID").Value = c.ActiveCustomer.ActorID
                rs.Fields("User_ID").Value = c.ActiveUser.UserID
                rs.Fields("Business_ID").Value = c.ActiveBusiness.ActorID
                rs.Fields("Employee_ID").Value = c.ActiveEmployee.ActorID
            End If

            ' Checkbox states are stored directly as their Boolean Checked values, with no
            ' conversion.
            rs.Fields("Field_0_1").Value = Field_0_1.Checked 'Undersøkelse av postoperasjon
            rs.Fields("Field_0_2").Value = Field_0_2.Checked 'Undersøkelse av caries indeks
            rs.Fields("Field_0_3").Value = Field_0_3.Checked 'Undersøkelse av parodontal status

            ' Free-text fields are stored as the result of DataKonv.TilNull applied to the text
            ' and an empty string, rather than as the raw text.
            rs.Fields("Field_1_1").Value = DataKonv.TilNull(Field_1_1.Text, "") 'Helfo-nummer
            rs.Fields("Field_1_2").Value = DataKonv.TilNull(Field_1_2.Text, "") 'Fødselsnummer
            rs.Fields("Field_1_3").Value = DataKonv.TilNull(Field_1_3.Text, "") 'Pasientens navn (etternavn, fornavn)
            rs.Fields("Field_1_4").Value = DataKonv.TilNull(Field_1_4.Text, "") 'Adresse
            rs.Fields("Field_1_5_1").Value = DataKonv.TilNull(Field_1_5_1.Text, "") 'Postnummer1
            rs.Fields("Field_1_5_2").Value = DataKonv.TilNull(Field_1_5_2.Text, "") 'Postnummer2
            rs.Fields("Field_1_6").Value = DataKonv.TilNull(Field_1_6.Text, "") 'Stedsnavn
            rs.Fields("Field_1_7").Value = Field_1_7.Checked   'Pasienten er blitt informert om behandlingen.
            rs.Fields("Field_1_8").Value = DataKonv.TilNull(Field_1_8.Text, "")  'Type utstyr
            rs.Fields("Field_1_9").Value = DataKonv.TilNull(Field_1_9.Text, "")  'Serienummer

            rs.Fields("Field_2_1").Value = DataKonv.TilNull(Field_2_1.Text, "") 'Undersøkelsesdato
            rs.Fields("Field_2_2").Value = DataKonv.TilNull(Field_2_2.Text, "") 'Alder, måneder
            rs.Fields("Field_2_3_1").Value = Field_2_3_1.Checked 'Kontroll av epikrise
            rs.Fields("Field_2_3_2").Value = Field_2_3_2.Checked 'Kontroll av tannjournal
            rs.Fields("Field_2_4").Value = Field_2_4.Checked 'Generell anamnese
            rs.Fields("Field_2_5").Value = Field_2_5.Checked 'Orodental anamnese
            rs.Fields("Field_2_6_1").Value = Field_2_6_1.Checked  'Type fødsel
            ' The date controls carry a Checked flag of their own. Only when it is set is the
            ' selected Value stored; otherwise the column is set to DBNull, so an unticked date
            ' clears any earlier value instead of saving whatever date the control happens to
            ' show. The same pattern repeats for every date column below.
            If Field_2_6_2.Checked Then rs.Fields("Field_2_6_2").Value = Field_2_6_2.Value Else rs.Fields("Field_2_6_2").Value = System.DBNull.Value 'dato
            If Field_2_7.Checked Then rs.Fields("Field_2_7").Value = Field_2_7.Value Else rs.Fields("Field_2_7").Value = System.DBNull.Value 'Undersøkelsesdato
            If Field_2_8_1.Checked Then rs.Fields("Field_2_8_1").Value = Field_2_8_1.Value Else rs.Fields("Field_2_8_1").Value = System.DBNull.Value  'Første dato for retrospektiv undersøkelse av epikrise
            If Field_2_8_2.Checked Then rs.Fields("Field_2_8_2").Value = Field_2_8_2.Value Else rs.Fields("Field_2_8_2").Value = System.DBNull.Value 'Annen dato for retrospektiv undersøkelse av epikrise
            rs.Fields("Field_2_9").Value = Field_2_9.Checked    'Flere datoer kontrollert

            If Field_3_1_1.Checked Then rs.Fields("Field_3_1_1").Value = Field_3_1_1.Value Else rs.Fields("Field_3_1_1").Value = System.DBNull.Value 'Første dato for innhenting av opplysninger
            If Field_3_1_2.Checked Then rs.Fields("Field_3_1_2").Value = Field_3_1_2.Value Else rs.Fields("Field_3_1_2").Value = System.DBNull.Value 'Annen dato for innhenting av opplysninger

            If Field_4_1a_1.Checked Then rs.Fields("Field_4_1a_1").Value = Field_4_1a_1.Value Else rs.Fields("Field_4_1a_1").Value = System.DBNull.Value 'Første dato for spørsmålsundersøkelse 1 a
            If Field_4_1a_2.Checked Then rs.Fields("Field_4_1a_2").Value = Field_4_1a_2.Value Else rs.Fields("Field_4_1a_2").Value = System.DBNull.Value  'Annen dato for spørsmålsundersøkelse 1 a
            rs.Fields("Field_4_1a_3").Value = DataKonv.TilNull(Field_4_1a_3.Text, "")  'Kode for informasjonskilde for spørsmålsundersøkelse 1 a
            If Field_4_1b_1.Checked Then rs.Fields("Field_4_1b_1").Value = Field_4_1b_1.Value Else rs.Fields("Field_4_1b_1").Value = System.DBNull.Value 'Første dato for spørsmålsundersøkelse 1 b
            If Field_4_1b_2.Checked Then rs.Fields("Field_4_1b_2").Value = Field_4_1b_2.Value Else rs.Fields("Field_4_1b_2").Value = System.DBNull.Value  'Annen dato for spørsmålsundersøkelse 1 b
            rs.Fields("Field_4_1b_3").Value = DataKonv.TilNull(Field_4_1b_3.Text, "")  'Kode for informasjonskilde for spørsmålsundersøkelse 1 b

            If Field_4_2_1.Checked Then rs.Fields("Field_4_2_1").Value = Field_4_2_1.Value Else rs.Fields("Field_4_2_1").Value = System.DBNull.Value 'Første dato for spørsmålsundersøkelse 2
            If Field_4_2_2.Checked Then rs.Fields("Field_4_2_2").Value = Field_4_2_2.Value Else rs.Fields("Field_4_2_2").Value = System.DBNull.Value 'Annen dato for spørsmålsundersøkelse 2

            If Field_4_3_1.Checked Then rs.Fields("Field_4_3_1").Value = Field_4_3_1.Value Else rs.Fields("Field_4_3_1").Value = System.DBNull.Value 'Første dato for spørsmålsundersøkelse 3
            If Field_4_3_2.Checked Then rs.Fields("Field_4_3_2").Value = Field_4_3_2.Value Else rs.Fields("Field_4_3_2").Value = System.DBNull.Value   'Annen dato for spørsmålsundersøkelse 3

            ' Unlike the neighbouring text fields, this count goes through mod_Tekniker.BNumNull
            ' instead of DataKonv.TilNull.
            rs.Fields("Field_4_4_1").Value = mod_Tekniker.BNumNull(Field_4_4_1.Text) 'Antall
            If Field_4_4_2.Checked Then rs.Fields("Field_4_4_2").Value = Field_4_4_2.Value Else rs.Fields("Field_4_4_2").Value = System.DBNull.Value  'Første dato for bestemmelse av mundiagnose
            If Field_4_4_3.Checked Then rs.Fields("Field_4_4_3").Value = Field_4_4_3.Value Else rs.Fields("Field_4_4_3").Value = System.DBNull.Value 'Annen dato for bestemmelse av mundiagnose
            rs.Fields("Field_4_5").Value = mod_Tekniker.BNumNull(Field_4_5.Checked)  'Pasienten har flere potensielle mundiagnoser

            rs.Fields("Field_5").Value = DataKonv.TilNull(Field_5.Text, "")  'Gjennomførte røntgenundersøkelser og annen teknisk diagnostikk
            rs.Fields("Field_5_1").Value = Field_5_1.Checked  'Ingen gjennomført

            rs.Fields("Field_6_1").Value = Field_6_1.Checked 'Alle aktuelle diagnoser ble avklart ?
            rs.Fields("Field_6_2").Value = Field_6_2.Checked  'Alle kariesrelaterte diagnoser ble avklart ?
            rs.Fields("Field_6_3").Value = DataKonv.TilNull(Field_6_3.Text, "")   'Tannlege tar ikke stilling til behandlengsbehov
            rs.Fields("Field_6_4_1").Value = Field_6_4_1.Checked  'Uutredet
            rs.Fields("Field_6_4_2").Value = Field_6_4_2.Checked  'Utilstrekkelig informasjon
            rs.Fields("Field_6_5_1").Value = Field_6_5_1.Checked  'Uutredet
            rs.Fields("Field_6_5_2").Value = Field_6_5_2.Checked  'Utilstrekkelig informasjon
            rs.Fields("Field_6_6_1").Value = Field_6_6_1.Checked  'Uutredet
            rs.Fields("Field_6_6_2").Value = Field_6_6_2.Checked  'Utilstrekkelig informasjon
            rs.Fields("Field_6_6_3").Value = DataKonv.TilNull(Field_6_6_3.Text, "") 'Antall sykehjemspasient

            If Field_7_2.Checked Then rs.Fields("Field_7_2").Value = Field_7_2.Value Else rs.Fields("Field_7_2").Value = System.DBNull.Value 'Dato

            rs.Fields("Field_8_1_1").Value = Field_8_1_1.Checked ' Hjemmeklinikk
            rs.Fields("Field_8_1_2").Value = Field_8_1_2.Checked ' Helsestasjon/småbarnsteam
            rs.Fields("Field_8_1_3").Value = Field_8_1_3.Checked ' Barnehage/sfo
            rs.Fields("Field_8_1_4").Value = Field_8_1_4.Checked ' Skole
            rs.Fields("Field_8_1_5").Value = Field_8_1_5.Checked ' Sykehus
            rs.Fields("Field_8_1_6").Value = Field_8_1_6.Checked ' Pasientens eget hjem
            rs.Fields("Field_8_1_7").Value = Field_8_1_7.Checked ' Annet
            ' The free-text description is kept only while the "Annet" box is ticked. If the box
            ' is cleared, the column is nulled even when text remains in Field_8_1_8, so stale
            ' text is not saved.
            If Field_8_1_7.Checked Then rs.Fields("Field_8_1_8").Value = DataKonv.TilNull(Field_8_1_8.Text, "") Else rs.Fields("Field_8_1_8").Value = System.DBNull.Value  ' Beskrivelse 8_1_8 (annet)
            ' This date and the undocumented ones at Field_8_6, Field_8_8_x and Field_8_13_1
            ' follow the same rule: stored when ticked, DBNull otherwise.
            If Field_8_2.Checked Then rs.Fields("Field_8_2").Value = Field_8_2.Value Else rs.Fields("Field_8_2").Value = System.DBNull.Value
            rs.Fields("Field_8_3").Value = DataKonv.TilNull(Field_8_3.Text, "")  ' Tiltaksplan
            rs.Fields("Field_8_4").Value = Field_8_4.Checked            ' Ingen behovsplan
            rs.Fields("Field_8_5_1").Value = Field_8_5_1.Checked        ' Annen tannhelsepersonell 8_5_1
            rs.Fields("Field_8_5_2").Value = Field_8_5_2.Checked        ' IP dato
            rs.Fields("Field_8_5_3").Value = DataKonv.TilNull(Field_8_5_3.Text, "")   ' Tiltak utført
            If Field_8_6.Checked Then rs.Fields("Field_8_6").Value = Field_8_6.Value Else rs.Fields("Field_8_6").Value = System.DBNull.Value
            rs.Fields("Field_8_7_1").Value = Field_8_7_1.Checked ' Tannlege
            rs.Fields("Field_8_7_2").Value = Field_8_7_2.Checked ' Tannpleier
            If Field_8_8_1.Checked Then rs.Fields("Field_8_8_1").Value = Field_8_8_1.Value Else rs.Fields("Field_8_8_1").Value = System.DBNull.Value
            If Field_8_8_2.Checked Then rs.Fields("Field_8_8_2").Value = Field_8_8_2.Value Else rs.Fields("Field_8_8_2").Value = System.DBNull.Value
            rs.Fields("Field_8_9").Value = Field_8_9.Checked          'Ingen tildeling av time
            rs.Fields("Field_8_10").Value = Field_8_10.Checked        'Det er tidligere planlagt oppstart av behandling
            rs.Fields("Field_8_11").Value = Field_8_11.Checked
            rs.Fields("Field_8_12_1").Value = Field_8_12_1.Checked    'Ventet på neste time: basic service behandling
            rs.Fields("Field_8_12_2").Value = Field_8_12_2.Checked 'Ventet på neste time: spesialbehandling
            If Field_8_13_1.Checked Then rs.Fields("Field_8_13_1").Value = Field_8_13_1.Value Else rs.Fields("Field_8_13_1").Value = System.DBNull.Value
            If Field_8_13_2.Checked Then rs.Fields("Field_8_13_2").Value = Field_8_13_2.Value Else rs.Fields("Field_8_13_2").Value = System.DBNull.Value   'Dato spesialbehandling besøk
            rs.Fields("Field_8_14_1").Value = Field_8_14_1.Checked  'Det ble ikke utført arbeid
            rs.Fields("Field_8_14_2").Value = Field_8_14_2.Checked 'Ingen tildeling av time
            rs.Fields("Field_8_15").Value = DataKonv.TilNull(Field_8_15.Text, "")   'Anslag, antall timer/ "Ikke nødvendig"

            '----------------------------------------------------------------------------------------------------------
            'Ber lagre data på c-siden i tillegg for å få en god avstemming med GSEK.
            rs.Fields("Field_C_1").Value = DataKonv.TilNull(Field_C_1.Text, "")
            rs.Fields("Field_C_2").Value = DataKonv.TilNull(Field_C_2.Text, "")
            ' Field_C_3 is kept equal to Field_1_6 by the TextChanged handlers below, so this
            ' column normally receives the same place name as Field_1_6.
            rs.Fields("Field_C_3").Value = DataKonv.TilNull(Field_C_3.Text, "")
            rs.Fields("Field_C_4").Value = DataKonv.TilNull(Field_C_4.Text, "")
            rs.Fields("Field_C_5").Value = DataKonv.TilNull(Field_C_5.Text, "")
            rs.Fields("Field_C_6").Value = DataKonv.TilNull(Field_C_6.Text, "")
            rs.Fields("Field_C_7").Value = DataKonv.TilNull(Field_C_7.Text, "")
            rs.Fields("Field_C_8").Value = DataKonv.TilNull(Field_C_8.Text, "")
            rs.Fields("Field_C_9").Value = DataKonv.TilNull(Field_C_9.Text, "")
            ' The C-side date follows the same ticked-or-DBNull rule as the date fields above.
            If Field_C_10.Checked Then rs.Fields("Field_C_10").Value = Field_C_10.Value Else rs.Fields("Field_C_10").Value = System.DBNull.Value
            rs.Fields("Field_C_11").Value = DataKonv.TilNull(Field_C_11.Text, "")
            rs.Fields("Field_C_12").Value = DataKonv.TilNull(Field_C_12.Text, "")
            '----------------------------------------------------------------------------------------------------------


            rs.Update()
            ' Only a freshly added row is handed to Skrivjournal. Its NoNAV0807ID is read back
            ' from rs after Update, so this must stay after Update, where the key is expected to
            ' be present. Re-saving an existing record does not call Skrivjournal again.
            If ID = 0 Then Skrivjournal(CInt(rs.Fields("NoNAV0807ID").Value))
        Catch ex As Exception
            ' Any exception, whether from a field assignment, Update or Skrivjournal, is reported
            ' through VisErr and is not rethrown. The caller therefore gets no signal that the
            ' save failed, and Skrivjournal is skipped if an earlier step fails.
            VisErr(Me, ex, "frm_NAV0807.LagreData")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the place name into Field_C_3. Setting Field_C_3.Text raises its TextChanged, but
    ''' bLoading is True at that moment, so the other handler does not write back and the two
    ''' handlers cannot loop. Any code that sets bLoading to True while filling the form also stops
    ''' this mirroring.
    ''' </summary>
    Private Sub Field_1_6_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Field_1_6.TextChanged
        If bLoading = False Then
            bLoading = True
            Field_C_3.Text = Field_1_6.Text
            bLoading = False
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the handler above in the opposite direction, using the same bLoading guard. For
    ''' example, typing in Field_C_3 updates Field_1_6, whose handler then sees bLoading = True and
    ''' returns.
    ''' </summary>
    Private Sub Field_C_3_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Field_C_3.TextChanged
        If bLoading = False Then
            bLoading = True
            Field_1_6.Text = Field_C_3.Text
            bLoading = False
        End If
    End Sub
    ''' <summary>
    ''' Field_6_4_1 and Field_6_4_2 act as a pair where at most one may be ticked. Ticking one
    ''' clears the other. That cleared box's own handler then sees it unchecked and does nothing, so
    ''' no cascade follows. Unticking a box leaves its partner as it is.
    ''' </summary>
    Private Sub Field_6_4_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Field_6_4_1.CheckedChanged
        If Field_6_4_1.Checked Then Field_6_4_2.Checked = False
    End Sub

    Private Sub Field_6_4_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Field_6_4_2.CheckedChanged
        If Field_6_4_2.Checked Then Field_6_4_1.Checked = False
    End Sub


    ''' <summary>
    ''' Same at-most-one rule for the Field_6_5 pair.
    ''' </summary>
    Private Sub Field_6_5_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Field_6_5_1.CheckedChanged
        If Field_6_5_1.Checked Then Field_6_5_2.Checked = False
    End Sub
    Private Sub Field_6_5_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Field_6_5_2.CheckedChanged
        If Field_6_5_2.Checked Then Field_6_5_1.Checked = False
    End Sub


    ''' <summary>
    ''' Same at-most-one rule for the Field_6_6 pair.
    ''' </summary>
    Private Sub Field_6_6_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Field_6_6_1.CheckedChanged
        If Field_6_6_1.Checked Then Field_6_6_2.Checked = False
    End Sub

    Private Sub Field_6_6_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Field_6_6_2.CheckedChanged
        If Field_6_6_2.Checked Then Field_6_6_1.Checked = False
    End Sub
    ''' <summary>
    ''' Field_6_2 may only be ticked together with Field_6_1. Ticking 6_2 while 6_1 is clear ticks
    ''' 6_1 as well. This reacts to Click rather than CheckedChanged.
    ''' </summary>
    Private Sub Field_6_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Field_6_2.Click
        If Field_6_2.Checked Then
            If Not Field_6_1.Checked Then
                Field_6_1.Checked = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The reverse side of the rule above: clearing Field_6_1 also clears Field_6_2, so 6_2 is
    ''' never left ticked without 6_1. Ticking 6_1 leaves 6_2 untouched.
    ''' </summary>
    Private Sub Field_6_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Field_6_1.Click
        If Not Field_6_1.Checked Then
            If Field_6_2.Checked Then
                Field_6_2.Checked = False
            End If
        End If
    End Sub

End Class
