' Turns the record that objJr.rs is positioned on into at most one grid row, updating the form's
' tooth chart and running money totals along the way. Tooth state changes before visibility is
' settled, so hidden rows still shape the chart. That state is UTann, DTann, pTann, the surface,
' trauma, endo and agenesis arrays, and Status1's captions and tags. Only rows that pass the
' visSkjult and jrVisning filters get cells, icons and colours, feed the form-level totals and
' labels, and are added to rows. The totals only grow here, so they accumulate across calls;
' nothing in this method resets them.
Option Strict Off
Option Explicit On

Imports OPUS.AutoReader
Imports OPUS.UI.General
Imports Infragistics.Win.UltraWinGrid
Imports OPUS.Rome.Service
Imports Rallavik.ERecept
Imports OPUS.[Global]
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase




    ''' <summary>
    ''' Reads only the record objJr.rs is currently on and never moves it. The rows list receives at
    ''' most one new DataGridViewRow, appended at the end, and is otherwise neither read nor
    ''' changed.
    ''' </summary>
    Private Sub ProcessJournalRow(rows As List(Of DataGridViewRow))
        Dim flate, tann As Short
        Dim antallUFlater As Short
        Dim tannSystem As Short
        Dim pasientAndel As Double
        Dim visRad As Boolean
        Dim radId, brukerId, reskontroId, refTbId As Integer
        ' Keeps its default value unless the 22910 branch below sets it, and is read only inside a
        ' later 22910 test, so the default is never turned into an icon.
        Dim status As modFaktura.AppRecStatus
        ' Set only for rows that IsEreseptNorway accepts; the icon selection reads it only under
        ' the same test.
        Dim res As Integer
        Dim minutter As Short

        Dim takst As String = ""
        Dim takstId As String 'Bnr = takstnr
        Dim internt As String = ""
        Dim orgKode, kode, codeX, codeY As Short
        Dim kjeve As Short
        Dim beskrivelse As String = ""
        ' Declared with bounds 0 to 5; slot 0 is never read, and slots 1 to 5 hold the FL1 to FL5
        ' surface flags.
        Dim flater(5) As Boolean
        Dim dato, behDato As Date       'behandlingsdato, oppgjørsdato
        Dim fakturert, skjult As Boolean
        Dim oTekst As String = ""
        ' Kept as text: "0" means no attachment. The later Files > "0" test is a string
        ' comparison, so "1", or any text sorting after "0", shows the paperclip.
        Dim Files As String = "0"
        ' radId is shown in the ID column and used to filter the claim-message recordset to this
        ' row.
        radId = DataKonv.IkkeNullTall(objJr.rs.Fields("ID").Value) 'journalradenes ID 
        brukerId = DataKonv.IkkeNullTall(objJr.rs.Fields("BID").Value) 'brukernr 
        ' Non-zero when a student performed the row. It drives the Takst colour rule for one
        ' insurance system, the StudentOK initials and the student colouring at the end.
        Dim studentActorId As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("StudentActor_ID").Value)
        reskontroId = DataKonv.IkkeNullTall(objJr.rs.Fields("RID").Value) 'reskontroid 
        takst = DataKonv.IkkeNull(objJr.rs.Fields("Takst").Value) 'takstnr 
        takstId = DataKonv.IkkeNull(objJr.rs.Fields("TakstID").Value) 'Searchname (takstnr)
        internt = DataKonv.IkkeNull(objJr.rs.Fields("TakstIDText").Value) 'Description
        minutter = DataKonv.IkkeNullTall(objJr.rs.Fields("TidsDebTid").Value)
        dato = DataKonv.IkkeNullDato(objJr.rs.Fields("Dato").Value) 'DateBegin

        ' Same Kode column as the kode read further down, but held as an Integer. It picks the
        ' attachment, Sykemelding status and e-prescription branches before kode is loaded.
        Dim ErInnkallingVerdi As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value)
        Dim coX As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value)

        ' Only these codes with CodeX 1 ask fileController for attachments by row ID, and both
        ' branches do the same thing. For example, Kode 22150 with CodeX 1 and a stored attachment
        ' sets Files to "1", while the same code with CodeX 2 skips the lookup.
        If ((ErInnkallingVerdi = 22100 Or ErInnkallingVerdi = 22150 Or ErInnkallingVerdi = 22803 Or ErInnkallingVerdi = 22850) And coX = 1) Then
            Dim JournalId As Integer = objJr.rs.Fields("ID").Value
            If fileController.HasAttachments(JournalId) Then
                Files = "1"
            End If
        ElseIf (ErInnkallingVerdi = 22950 Or ErInnkallingVerdi = 22951) And coX = 1 Then
            Dim JournalId As Integer = objJr.rs.Fields("ID").Value
            If fileController.HasAttachments(JournalId) Then
                Files = "1"
            End If
        End If

        ' Without an attachment hit, the recordset's own Files column is used if it exists. The
        ' loop looks for the field by name first because ADODB raises an error when Fields is
        ' indexed by a name the recordset lacks. The length check is a cheap filter before the
        ' case-insensitive compare.
        If Files = "0" Then
            For Each Field As ADODB.Field In objJr.rs.Fields
                If Field.Name.Length = 5 AndAlso UCase(Field.Name) = "FILES" Then
                    Files = DataKonv.IkkeNull(objJr.rs.Fields("Files").Value)
                    Exit For
                End If
            Next
        End If

        ' Only code 22910 rows that point at another record through RefTBID get a status from
        ' Sykemelding.SjekkStatus; it selects the icon in the Files column further down.
        If (ErInnkallingVerdi = 22910 AndAlso DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value) > 0) Then
            Dim sykemelding As New OPUS.Helfo.Sykemelding(AdoCon)
            status = sykemelding.SjekkStatus(objJr.rs.Fields("RefTBID").Value, coX)

        End If


        ' The same IsEreseptNorway test guards the icon selection later, so res is read only when
        ' it was set here.
        If (IsEreseptNorway(ErInnkallingVerdi, DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value))) Then
            res = eReseptStatus(objJr.rs.Fields("ID").Value)
        End If

        ' Compared with dato near the end to colour the date cell and extend its tooltip when the
        ' two differ.
        behDato = DataKonv.IkkeNullDato(objJr.rs.Fields("BehDato").Value) 'BehandlingsDato
        kjeve = DataKonv.IkkeNullTall(objJr.rs.Fields("Jaw").Value) 'Hvor er Jaw benevnt??

        ' The description is Tekst alone when MaterialText is blank or whitespace, otherwise Tekst
        ' and MaterialText on two lines. Only the single-line form can get the DoctorSFNumber
        ' suffix. That suffix is built from the raw AlternativeId value when the flag is true and
        ' modFinsk.IsXrayLabb accepts the TakstIDText code.
        If Trim(DataKonv.IkkeNull(objJr.rs.Fields("MaterialText").Value).ToString) = "" Then
            beskrivelse = DataKonv.IkkeNull(objJr.rs.Fields("Tekst").Value)

            Dim altId As Boolean = DataKonv.IkkeNullBool(objJr.rs.Fields("AlternativeId").Value)
            Dim clinicPriceCode As String = DataKonv.IkkeNull(objJr.rs.Fields("TakstIDText").Value)
            If ((altId = True) And (modFinsk.IsXrayLabb(clinicPriceCode))) Then

                beskrivelse = beskrivelse + String.Format(ProjectResources.DoctorSFNumber, objJr.rs.Fields("AlternativeId").Value.ToString)
            End If
        Else

            beskrivelse = (DataKonv.IkkeNull(objJr.rs.Fields("Tekst").Value)) & Environment.NewLine & DataKonv.IkkeNull(objJr.rs.Fields("MaterialText").Value)

        End If
        ' orgKode is only passed on to Svensk.TVRBasProtProt65, while codeX and codeY refine how
        ' kode is handled in the tooth, icon and colour logic below.
        orgKode = DataKonv.IkkeNullTall(objJr.rs.Fields("OrgKode").Value)
        kode = DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) 'Kode
        codeX = DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value)
        codeY = DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value)
        ' Surface flags. A row with none of them set is treated as a whole-tooth entry by the
        ' status branches below.
        flater(1) = DataKonv.IkkeNullBool(objJr.rs.Fields("FL1").Value) 'Overflater
        flater(2) = DataKonv.IkkeNullBool(objJr.rs.Fields("FL2").Value)
        flater(3) = DataKonv.IkkeNullBool(objJr.rs.Fields("FL3").Value)
        flater(4) = DataKonv.IkkeNullBool(objJr.rs.Fields("FL4").Value)
        flater(5) = DataKonv.IkkeNullBool(objJr.rs.Fields("FL5").Value)
        tann = DataKonv.IkkeNullTall(objJr.rs.Fields("Tann").Value) 'Tand
        skjult = DataKonv.IkkeNullBool(objJr.rs.Fields("Skjult").Value)
        ' oTekst chooses which tooth arrays are updated and which filter applies. Its values fall
        ' into U, P, D, F and T groups, with ST and PS prefixed variants.
        oTekst = DataKonv.IkkeNull(objJr.rs.Fields("Status").Value)
        fakturert = DataKonv.IkkeNullBool(objJr.rs.Fields("Fakturert").Value)
        refTbId = DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)
        ' The values from here down are read once and used only for display, ShowFordelningText
        ' and the running totals.
        Dim useTvrTVR99 As Boolean = DataKonv.IkkeNullBool(objJr.rs.Fields("TVR99").Value)
        Dim TVR_InsuranceSystemValue As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value)
        Dim Ded1Value As String = DataKonv.IkkeNull(objJr.rs.Fields("Debitering").Value)
        Dim Ded2Value As String = DataKonv.IkkeNull(objJr.rs.Fields("Fordeling").Value)
        Dim RefusjonValue As Short = DataKonv.IkkeNullTall(objJr.rs.Fields("Refusjon").Value)
        Dim ForhojdErsValue As Boolean = DataKonv.IkkeNullBool(objJr.rs.Fields("ForhojdErs").Value)
        Dim PriceTypeValue As Short = DataKonv.IkkeNullTall(objJr.rs.Fields("PriceType").Value)
        Dim TakstIDRefValue As String = DataKonv.IkkeNull(objJr.rs.Fields("TakstIDRef").Value)
        Dim TVRIDValue As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("TVRID").Value)
        Dim TSIDValue As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("TSID").Value)
        Dim SBIDValue As Integer = DataKonv.IkkeNullTall(objJr.rs.Fields("SBID").Value)
        Dim StudentSignedTs As Date = DataKonv.IkkeNullDato(objJr.rs.Fields("StudentSignDate").Value)
        Dim TeacherApprovedTs As Date = DataKonv.IkkeNullDato(objJr.rs.Fields("TeacherApprovedDate").Value)
        Dim HonorarValue As Double = DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value)
        Dim FK1Value, FK2Value, FK3Value As Double
        ' For OpusLang 4 rows with kode 22000 the three FK values stay 0, so such rows add nothing
        ' to the insurance cells, the patient share or the FK totals.
        If Not (OpusLang = 4 And kode = 22000) Then
            FK1Value = DataKonv.IkkeNullTall(objJr.rs.Fields("FkHon").Value)
            FK2Value = DataKonv.IkkeNullTall(objJr.rs.Fields("FkHon1").Value)
            FK3Value = DataKonv.IkkeNullTall(objJr.rs.Fields("FkHon2").Value)
        End If

        ' Same TakstIDRef column as TakstIDRefValue; here it is joined with Refusjon as text for
        ' the OpusLang 0 insurance test.
        Dim searchName As String = DataKonv.IkkeNull(objJr.rs.Fields("TakstIDRef").Value)
        Dim TechnicanAmount As Double = DataKonv.IkkeNullTall(objJr.rs.Fields("TechnicanAmount").Value)

        'Endo-special cases
        If (kode = 27500 Or kode = 29397) Then
            TechnicanAmount = DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value)
        End If
        ' Drives only the Status cell colour; values other than Red, Green and Blue leave that
        ' cell unstyled.
        Dim xColor As eColor = DataKonv.IkkeNullTall(objJr.rs.Fields("Color").Value)

        ' Starting visibility: hidden (Skjult) rows show only when visSkjult is set. Later steps
        ' mostly only turn visibility off. The exceptions are the override just below and the
        ' 10100/10200 cases, which set it to visSkjult.
        If skjult And Not visSkjult Then
            visRad = False
        Else
            visRad = True
        End If

        ' With a positive visTann, a hidden row of code 24400 or 12100 that references another
        ' record is shown even though visSkjult is off. Status1 then paints tooth visTann red. A
        ' status filter further down can still hide the row.
        If visTann > 0 And skjult And visSkjult = False And ((kode = 24400 And refTbId > 0) Or (kode = 12100 And refTbId > 0)) Then
            visRad = True
            Status1.SetTnLBackColor(visTann, ColorTranslator.ToOle(Color.Red))
        End If
        Dim use65OpplastingTekst As Boolean = False
        ' Every chart update in this block needs a tooth; rows without one skip it.
        If tann > 0 Then
            ' Tooth numbers above 50 are shifted down by 40 so they share array slots and Status1
            ' labels with the lower numbers; for example 55 becomes 15. use65OpplastingTekst
            ' records the shift so the displayed tooth name is built from the original number.
            If tann > 50 Then
                tann = tann - 40
                use65OpplastingTekst = True
            End If

            ' Clears any tag other than "Prim" for each row on the tooth. A "Prim" tag set by an
            ' earlier row therefore survives until a 10100 row retags the tooth "Perm".
            If Status1.TnLTag(tann) <> "Prim" Then
                Status1.TnLTag(tann) = ""
            End If

            ' For D and STD rows, 10100 sets DTann and UTann to 10100 and clears the tooth's
            ' trauma, endo and surface slots, while 10200 touches only the caption. Both flip the
            ' caption between the two tooth forms and set visibility to visSkjult, so these rows
            ' show only when hidden rows are shown.
            If oTekst = "D" Or oTekst = "STD" Then
                Select Case kode
                    Case 10100
                        DTann(tann) = kode
                        UTann(tann) = kode
                        UTrau(tann) = 0
                        DTrau(tann) = 0
                        UEndo(tann) = 0
                        DEndo(tann) = 0
                        For flate = 1 To 5
                            DFlate(tann, flate) = 0
                            UFlate(tann, flate) = 0
                        Next flate
                        visRad = visSkjult
                        ' ToothSystem 1 is tested by caption length, any other system by the
                        ' caption's numeric value. For example, caption "55" under system 0 has
                        ' Val 55 > 50 and is converted by a 10100 row.
                        Select Case objWkr.ToothSystem
                            Case 1
                                tannSystem = 1
                            Case Else
                                tannSystem = 0
                        End Select
                        If (tannSystem = 1 And Len(Status1.TnLCaption(tann)) = 3) Or (tannSystem = 0 And Val(Status1.TnLCaption(tann)) > 50) Then
                            Status1.TnLCaption(tann) = JOURNAL1.ConvertToPermTooth(Status1.TnLCaption(tann))
                            Status1.TnLTag(tann) = "Perm"
                        End If
                    Case 10200
                        visRad = visSkjult
                        Select Case objWkr.ToothSystem
                            Case 1
                                tannSystem = 1
                            Case Else
                                tannSystem = 0
                        End Select
                        ' Mirror of the 10100 test: a 2-character caption in system 1, or a value
                        ' below 50 otherwise, is turned into the other form and tagged "Prim". For
                        ' example, caption "15" under system 0 qualifies.
                        If (tannSystem = 1 And Len(Status1.TnLCaption(tann)) = 2) Or (tannSystem = 0 And Val(Status1.TnLCaption(tann)) < 50) Then
                            Status1.TnLCaption(tann) = JOURNAL1.ConvertToPrimTooth(Status1.TnLCaption(tann))
                            Status1.TnLTag(tann) = "Prim"
                        End If
                End Select
            End If

            ' Each flagged surface stores the kode in the U, P or D surface array, matched on
            ' oTekst exactly. ST and PS variants and code 24100 therefore never set surface slots
            ' here. A U entry also clears the D slot of the same surface.
            If kode <> 24100 Then
                For flate = 1 To 5
                    If flater(flate) Then
                        Select Case oTekst
                            Case "U"
                                UFlate(tann, flate) = kode
                                DFlate(tann, flate) = 0
                                antallUFlater = antallUFlater + 1
                            Case "P"
                                PFlate(tann, flate) = kode
                            Case "D"
                                DFlate(tann, flate) = kode
                                ' Codes 10000 to 10006 add CodeX to the stored value; for example
                                ' kode 10002 with CodeX 3 stores 10005. CodeY 1 then clears the
                                ' slot whatever was stored.
                                If (kode >= 10000 And kode <= 10006) AndAlso codeX > 0 Then
                                    DFlate(tann, flate) = DFlate(tann, flate) + codeX
                                End If
                                If codeY = 1 Then
                                    DFlate(tann, flate) = 0
                                End If
                        End Select
                    End If
                Next flate
            End If
        End If

        ' Each status group applies its own jrVisning filter and chart updates. Statuses outside
        ' these groups keep the visibility decided above and change no further chart state.
        Select Case oTekst
            Case "U", "STU", "PSU"

                ' With filter "PSU" only PSU rows show. With any other filter, U and STU rows show
                ' only when the filter is "U" or empty, and PSU rows are hidden. For example,
                ' filter "D" hides a U row and filter "" shows it.
                If jrVisning = "PSU" Then
                    If oTekst <> "PSU" Then
                        visRad = False
                    End If
                Else
                    If (jrVisning <> "U" And jrVisning <> "") Or oTekst = "PSU" Then
                        visRad = False
                    End If
                End If

                ' Per-tooth markers for U rows: 24400 sets 1, 28200 and 20950 set 2, and 28100
                ' sets 3 only when no marker exists yet, so it never replaces 1 or 2.
                Select Case kode
                    Case 24400
                        If tann > 0 Then UTrau(tann) = 1
                    Case 28200, 20950
                        If tann > 0 Then UTrau(tann) = 2
                    Case 28100
                        If tann > 0 Then
                            If UTrau(tann) = 0 Then
                                UTrau(tann) = 3
                            End If
                        End If
                    ' The endo marker becomes 2 when CodeY is 1, otherwise 1.
                    Case 29400 To 29599, 20900
                        If tann > 0 Then
                            If codeY = 1 Then
                                UEndo(tann) = 2
                            Else
                                UEndo(tann) = 1
                            End If
                        End If
                    Case Else
                        ' A whole-tooth U entry (no surfaces, tooth known) outside the listed
                        ' codes and ranges becomes UTann and clears that tooth's U and D surface
                        ' slots. DTann is cleared unless it holds 10200 or the code is 28000. For
                        ' 26500 under filters P and D it is left alone.
                        If Not flater(1) And Not flater(2) And Not flater(3) And Not flater(4) And Not flater(5) And tann > 0 Then
                            If (kode < 24100 Or kode >= 24300) And (kode < 21000 Or kode >= 21100) And kode <> 22100 And kode <> 25000 And kode <> 25500 And kode <> 27000 And kode <> 24000 And kode <> 28100 And kode <> 27500 And (kode < 29000 Or kode >= 29300) Then
                                'Identifiser ev bergese på tann?
                                If Not ((jrVisning = "P" Or jrVisning = "D") And kode = 26500) Then
                                    If DTann(tann) <> 10200 And kode <> 28000 Then
                                        DTann(tann) = 0
                                    End If
                                End If
                                UTann(tann) = kode
                                For flate = 1 To 5
                                    UFlate(tann, flate) = 0
                                    DFlate(tann, flate) = 0
                                Next flate
                                ' 28000 and 26500 also wipe the tooth's U and D trauma and endo
                                ' markers.
                                If kode = 28000 Or kode = 26500 Then
                                    UTrau(tann) = 0
                                    DTrau(tann) = 0
                                    UEndo(tann) = 0
                                    DEndo(tann) = 0
                                End If
                            End If
                        ElseIf kode = 25000 Then
                            For flate = 1 To 5
                                If codeY = 1 Then
                                    DFlate(tann, flate) = 0
                                End If
                            Next flate
                        End If
                End Select
                ' Codes 28000 to 28099 set both pTann and DTann, whether or not surfaces are
                ' flagged.
                If kode >= 28000 And kode < 28100 Then
                    pTann(tann) = kode
                    DTann(tann) = kode
                End If
                ' Codes 10500 to 10599 set the agenesis flag in the U, P and D groups alike.
                If kode >= 10500 And kode < 10600 Then
                    If tann > 0 Then DAgenesi(tann) = 1
                End If
            Case "P", "STP", "PSP"

                ' Unlike the U and D groups, P rows are hidden under an empty filter. Only filter
                ' "P" shows P and STP rows, and only filter "PSP" shows PSP rows.
                If jrVisning = "PSP" Then
                    If oTekst <> "PSP" Then
                        visRad = False
                    End If
                Else
                    If jrVisning <> "P" Or oTekst = "PSP" Then visRad = False
                End If

                ' Same trauma markers as the U group, but in PTrau. Endo codes set PEndo to 1,
                ' with no CodeY variant and without code 20900.
                Select Case kode
                    Case 24400
                        If tann > 0 Then PTrau(tann) = 1
                    Case 28200, 20950
                        If tann > 0 Then PTrau(tann) = 2
                    Case 28100
                        If tann > 0 Then
                            If PTrau(tann) = 0 Then
                                PTrau(tann) = 3
                            End If
                        End If
                    Case 29400 To 29599
                        If tann > 0 Then PEndo(tann) = 1
                    Case Else
                        ' A whole-tooth P entry outside the listed codes becomes pTann and clears
                        ' the P surface slots. 28000 and 26500 also clear P trauma and endo, and
                        ' the D ones too when the filter is "P".
                        If Not flater(1) And Not flater(2) And Not flater(3) And Not flater(4) And Not flater(5) Then
                            If tann > 0 Then
                                If Not (kode >= 24100 And kode < 24300) And kode <> 28100 And kode <> 27500 And kode <> 25000 And kode <> 25500 And kode <> 27000 And Not (kode >= 29000 And kode < 29300) Then
                                    pTann(tann) = kode
                                    For flate = 1 To 5
                                        PFlate(tann, flate) = 0
                                    Next flate
                                    If kode = 28000 Or kode = 26500 Then
                                        PTrau(tann) = 0
                                        PEndo(tann) = 0
                                        If jrVisning = "P" Then
                                            DTrau(tann) = 0
                                            DEndo(tann) = 0
                                        End If
                                    End If
                                End If
                            End If
                        End If
                End Select
                If kode >= 10500 And kode < 10600 Then
                    If tann > 0 Then DAgenesi(tann) = 1
                End If
            Case "D", "STD", "PSD"

                ' Same filter shape as the U group: PSD rows show only under "PSD", and D and STD
                ' rows under "D" or an empty filter.
                If jrVisning = "PSD" Then
                    If oTekst <> "PSD" Then
                        visRad = False
                    End If
                Else
                    If (jrVisning <> "D" And jrVisning <> "") Or oTekst = "PSD" Then visRad = False
                End If

                ' D markers: 12100 sets DTrau 1, and 12600 sets 3 only when none is set. 12400 to
                ' 12403 set DEndo while clearing UEndo.
                Select Case kode
                    Case 12100
                        If tann > 0 Then DTrau(tann) = 1
                    Case 12600
                        If tann > 0 Then
                            If DTrau(tann) = 0 Then
                                DTrau(tann) = 3
                            End If
                        End If
                    Case 12400 To 12403
                        If tann > 0 Then
                            DEndo(tann) = 1
                            UEndo(tann) = 0
                        End If
                    Case Else
                        ' A whole-tooth D entry outside 12000 to 12099, 12200, 12300 and 12500
                        ' becomes DTann and clears the D surface slots; 10100 also sets pTann. For
                        ' a D 10100 row this runs after the reset in the tooth block, so DTann
                        ' ends as 10100.
                        If Not flater(1) And Not flater(2) And Not flater(3) And Not flater(4) And Not flater(5) And tann > 0 Then
                            If (kode < 12000 Or kode >= 12100) And kode <> 12200 And kode <> 12300 And kode <> 12500 Then
                                DTann(tann) = kode
                                If kode = 10100 Then
                                    pTann(tann) = kode
                                End If
                                For flate = 1 To 5
                                    DFlate(tann, flate) = 0
                                Next flate
                            End If
                        ElseIf kode = 11000 Then
                            For flate = 1 To 5
                                If codeY = 1 Then
                                    DFlate(tann, flate) = 0
                                End If
                            Next flate
                        End If
                End Select
                ' 10300 clears both endo markers of the tooth.
                If kode = 10300 Then
                    UEndo(tann) = 0
                    DEndo(tann) = 0
                End If
                If kode >= 10500 And kode < 10600 Then
                    If tann > 0 Then DAgenesi(tann) = 1
                End If
            ' F and T rows get only a filter check, and an empty filter shows them.
            Case "F", "STF"
                If Not (jrVisning = "F" Or jrVisning = "") Then
                    visRad = False
                End If
            Case "T", "STT"
                If jrVisning <> "T" And jrVisning <> "" Then
                    visRad = False
                End If
        End Select

        ' Row building and every total below run only for visible rows, so hidden rows affect the
        ' tooth chart but not the grid or the sums.
        If visRad Then 'Show atleast one of the two strings?

            Dim row As New DataGridViewRow

            Dim icons As System.Drawing.Bitmap

            ' With ContactType -32000 under OpusLang 4, the claim-message recordset is filtered to
            ' this row's ID and its TRResponse colours the row: 0 orange, 1 green, anything else
            ' red. The filter stays on that recordset after the call, and a kode-based background
            ' further down can replace this colour.
            If (objPas.ContactType = -32000 And OpusLang = 4) Then
                objISClaimMessageJr.rs.Filter = "Record_ID = " & CType(radId, String)
                If Not objISClaimMessageJr.rs.EOF Then
                    Dim tr_result As Integer = DataKonv.IkkeNullTall(objISClaimMessageJr.rs.Fields("TRResponse").Value)
                    Select Case tr_result
                        Case 0
                            row.DefaultCellStyle.BackColor = Color.Orange
                        Case 1
                            row.DefaultCellStyle.BackColor = Color.Green
                        Case Else
                            row.DefaultCellStyle.BackColor = Color.Red
                    End Select
                End If
            End If

            ' CreateCells builds the cells from grid DV's columns so the SSCol indices address the
            ' right cells. Every Cells access below depends on it, while the row-level
            ' DefaultCellStyle above can be set earlier.
            row.CreateCells(DV) 'ACT-910
            row.Height = 16

            ' Status is shown in lower case; for example "STU" becomes "stu".
            row.Cells(SSCol.Status).Value = LCase(oTekst)

            Select Case xColor
                Case eColor.Red
                    row.Cells(SSCol.Status).Style.BackColor = System.Drawing.Color.Red
                Case eColor.Green
                    row.Cells(SSCol.Status).Style.BackColor = System.Drawing.Color.Green
                Case eColor.Blue
                    row.Cells(SSCol.Status).Style.BackColor = System.Drawing.Color.Blue
                    row.Cells(SSCol.Status).Style.ForeColor = System.Drawing.Color.White
            End Select

            'Tannlegen/brukeren
            row.Cells(SSCol.BID).Value = GetProviderNo(brukerId)
            row.Cells(SSCol.BID).ToolTipText = OpusGlobal.Instance().DSControlFiller.GetEmployeeDisplayedNameByLicenseID(brukerId) & _
                                            "    <" & OpusGlobal.Instance().DSControlFiller.GetBusinessDisplayedNameByBusinessLicenseID(reskontroId) & ">"

            ' userId is an Object; with Option Strict Off the > 0 test and the ToString calls are
            ' resolved at run time.
            Dim userId As Object = DataKonv.IkkeNullTall(objJr.rs.Fields("User_ID").Value)
            If userId > 0 Then
                'Brukeren fins i tabellen Users. Det kan være for mange brukere for å legge dem alle i Wkr!!!
                If objJr2.rs.EOF = False Then objJr2.rs.MoveFirst()
                If objJr2.rs.EOF Then
                    objJr2.rs.Filter = ("UserID = " & userId.ToString)
                ElseIf userId.ToString <> objJr2.rs.Fields("UserID").Value.ToString Then
                    objJr2.rs.Filter = ("UserID = " & userId.ToString)
                End If
                ' When no Users record matches, the User cells stay empty.
                If objJr2.rs.EOF = False Then
                    row.Cells(SSCol.User).Value = objJr2.rs.Fields("Username").Value.ToString
                    row.Cells(SSCol.User).ToolTipText = objJr2.rs.Fields("FullName").Value.ToString
                End If
            End If

            ' The clinic column is filled only for the Odontology minor application type.
            If OpusGlobal.Instance().App.MinorType = Main.MinorApplicationType.Odontology Then
                row.Cells(SSCol.Klinikk).Value = FinnKlinikkNavn(reskontroId)
            End If

            'Behandlingsdato
            If IsDate(dato) Then
                ' The tooltip shows the full date and time ("G" format). OpusLang 0 adds the
                ' InsuranceSystem number when mod_Tekniker.BNum of Fordeling is above 0. OpusLang
                ' 3 adds a KELA insurance system from modFinsk when Fordeling is above 0 and an
                ' InsuranceList_GUID is stored. The date check near the end can replace this
                ' tooltip.
                row.Cells(SSCol.Dato).Value = dato
                If OpusLang = 0 Then
                    If mod_Tekniker.BNum(objJr.rs.Fields("Fordeling").Value) > 0 Then
                        row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G") & _
                        " - " & GetString("ResText_Insurancelist", "Insurancelist", False) & ": " & mod_Tekniker.BNum(objJr.rs.Fields("InsuranceSystem").Value)
                    Else
                        row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G")
                    End If
                ElseIf OpusLang = 1 Then
                    row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G")
                ElseIf OpusLang = 3 Then
                    If mod_Tekniker.BNum(objJr.rs.Fields("Fordeling").Value) > 0 Then
                        If Not IsDBNull(objJr.rs.Fields("InsuranceList_GUID").Value) Then
                            row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G") & " - " & GetString("ResText_Insurancelist", "Insurancelist", False) & ": KELA " & modFinsk.GetFIInsuranceListInsuranceSystem(Guid.Parse(objJr.rs.Fields("InsuranceList_GUID").Value))
                        Else
                            row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G")
                        End If
                    Else
                        row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G")
                    End If
                Else
                    'Do it to all other countries/languages not mentioned above
                    row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G")
                End If
            End If

            ' The paperclip is made transparent where white, and rows without attachments get
            ' EmptyBitmap, so both branches give the image cell a bitmap.
            If Files > "0" Then
                icons = My.Resources.paperclip
                icons.MakeTransparent(Color.White)
            Else
                icons = EmptyBitmap
            End If

            row.Cells(SSCol.Files).Value = icons

            ' For code 22910 the Files cell shows the Sykemelding status instead, using the
            ' sending, sent_ok or sent_fail resource; Avvist and Feil share sent_fail. Other
            ' status values leave icons as chosen above, so the paperclip or empty image is
            ' written again.
            If (ErInnkallingVerdi = 22910) Then
                Select Case status
                    Case modFaktura.AppRecStatus.Sendt
                        icons = My.Resources.sending
                        icons.MakeTransparent(Color.White)
                    Case modFaktura.AppRecStatus.OK
                        icons = My.Resources.sent_ok
                        icons.MakeTransparent(Color.White)
                    Case modFaktura.AppRecStatus.Avvist, modFaktura.AppRecStatus.Feil
                        icons = My.Resources.sent_fail
                        icons.MakeTransparent(Color.White)
                End Select

                row.Cells(SSCol.Files).Value = icons
            End If

            ' The e-prescription status replaces the Files icon. For the ready-to-send, faxed,
            ' phoned and local statuses, a non-zero CodeY picks the _K resource of the pair.
            ' Statuses not listed keep the icon set above.
            If IsEreseptNorway(ErInnkallingVerdi, DataKonv.IkkeNullTall(objJr.rs.Fields("CodeX").Value)) Then
                Select Case res
                    Case eReseptRecStatus.RD_ReadyToSend
                        If (DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value) = 0) Then 'EMED-1783
                            row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_1_er_ready_to_send
                        Else
                            row.Cells(SSCol.Files).Value = My.Resources.EPrescriptionNorway_status_1_er_ready_to_send_K
                        End If

                    Case eReseptRecStatus.RD_Sent
                        row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_2_er_rf_sent

                    Case eReseptRecStatus.RD_Printed
                        row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_3_er_printed
                    Case eReseptRecStatus.RD_Faxed
                        If (DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value) = 0) Then
                            row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_4_er_fax
                        Else
                            row.Cells(SSCol.Files).Value = My.Resources.EPrescriptionNorway_status_4_er_fax_K
                        End If
                    Case eReseptRecStatus.RD_Phoned
                        If (DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value) = 0) Then
                            row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_5_er_phone
                        Else
                            row.Cells(SSCol.Files).Value = My.Resources.EPrescriptionNorway_status_5_er_phone_K
                        End If
                    Case eReseptRecStatus.RD_Unknown
                        row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_6_er_unknown
                    Case eReseptRecStatus.RD_Local
                        If (DataKonv.IkkeNullTall(objJr.rs.Fields("CodeY").Value) = 0) Then
                            row.Cells(SSCol.Files).Value = My.Resources.EPrescriptionNorway_status_7_er_local
                        Else
                            row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_7_er_local_K

                        End If

                    Case eReseptRecStatus.R3_LocalReplaced
                        row.Cells(SSCol.Files).Value = ProjectResources.EPrescriptionNorway_status_8_er_rf_status_T_seponering
                    Case eReseptRecStatus.RD_Signed
                        row.Cells(SSCol.Files).Value = My.Resources.Numbers_9

                End Select

            End If

            ' Group text comes from JOURNAL1.GrNavn using kode, status and CodeY.
            row.Cells(SSCol.Gruppe).Value = JOURNAL1.GrNavn(kode, oTekst, codeY)
            ' The shift of 40 is undone here, so a row stored as tooth 55 is named 55 again
            ' although the chart used slot 15. The surface text also uses the Surface column.
            If tann > 0 Then
                If use65OpplastingTekst Then tann += 40
                row.Cells(SSCol.Tn).Value = JOURNAL1.GetToothName(tann)
                row.Cells(SSCol.Flate).Value = JOURNAL1.Flater(tann, flater(1), flater(2), flater(3), flater(4), flater(5), DataKonv.IkkeNullTall(objJr.rs.Fields("Surface").Value), 0)
            Else
                ' Without a tooth, OpusLang 4 shows the Jaw value as two digits (for example 3 as
                ' "03") when it is numeric. Other languages show the upper or lower jaw text for
                ' Jaw 1 or 2, and nothing otherwise.
                If OpusLang = 4 Then
                    If IsNumeric(DataKonv.IkkeNull(objJr.rs.Fields("Jaw").Value)) Then
                        row.Cells(SSCol.Tn).Value = Format(objJr.rs.Fields("Jaw").Value, "00")
                    End If
                Else
                    Select Case kjeve
                        Case 1
                            row.Cells(SSCol.Tn).Value = GetJawText(JOURNAL1.Jaw.UpperJaw)
                        Case 2
                            row.Cells(SSCol.Tn).Value = GetJawText(JOURNAL1.Jaw.LowerJaw)
                    End Select
                End If

            End If

            row.Cells(SSCol.Tekst).Value = beskrivelse
            row.Cells(SSCol.ID).Value = CType(radId, String)

            ' Code, fee, insurance and total handling covers only U and P rows and their ST and PS
            ' variants; D, F and T rows get none of these cells.
            If oTekst = "U" Or oTekst = "P" Or oTekst = "STU" Or oTekst = "STP" Or oTekst = "PSP" Or oTekst = "PSU" Then

                ' OpusLang 0 uses a non-null InternalCode as takstId, Takst cell and internt
                ' alike, and clears internt otherwise.
                Select Case OpusLang
                    Case 0

                        If IsDBNull(objJr.rs.Fields("InternalCode").Value) = False Then
                            takstId = mod_Tekniker.BStr(objJr.rs.Fields("InternalCode").Value)
                            row.Cells(SSCol.Takst).Value = takstId
                            internt = takstId.ToString
                        Else
                            internt = ""
                        End If

                    ' OpusLang 1 puts InternalCode in ProductID. For InsuranceSystem 200807 it
                    ' also shows the diagnosis and, on rows without a student, colours Takst blue
                    ' when TakstIDRef is set and black when it is not.
                    Case 1

                        If IsDBNull(objJr.rs.Fields("InternalCode").Value) = False Then
                            row.Cells(SSCol.ProductID).Value = mod_Tekniker.BStr(objJr.rs.Fields("InternalCode").Value)
                        End If

                        If DataKonv.IkkeNullTall(objJr.rs.Fields("InsuranceSystem").Value) = 200807 Then

                            If studentActorId = 0 Then
                                If DataKonv.IkkeNull(objJr.rs.Fields("TakstIDRef").Value) <> "" Then
                                    row.Cells(SSCol.Takst).Style.ForeColor = Color.Blue
                                Else
                                    row.Cells(SSCol.Takst).Style.ForeColor = Color.Black
                                End If
                            End If
                            row.Cells(SSCol.Diagnose).Value = DataKonv.IkkeNull(objJr.rs.Fields("DiagnosisCode").Value)
                        Else
                            row.Cells(SSCol.Diagnose).Value = ""
                        End If

                        ' Length is used as a condition, so any non-zero length counts as True.
                        ' The Takst text pads takstId to three digits unless TVR99 is set, then
                        ' appends the trimmed Debitering value. For example, TakstID "7" with
                        ' Debitering " A" gives "007 A", or "7 A" with TVR99.
                        If takstId.Length Then
                            If Not useTvrTVR99 Then
                                internt = VB6.Format(takstId, "000") & " " & LTrim(Trim(Ded1Value))
                            Else
                                internt = takstId & " " & LTrim(Trim(Ded1Value))
                            End If
                            row.Cells(SSCol.Takst).Value = internt
                        Else
                            internt = ""
                        End If
                    ' OpusLang 3 and 4 show TakstIDText unchanged. Other languages show takstId
                    ' padded to three digits, or nothing when it is empty.
                    Case 3
                        row.Cells(SSCol.Takst).Value = internt
                    Case 4
                        row.Cells(SSCol.Takst).Value = internt
                    Case Else

                        If takstId.Length Then
                            takstId = VB6.Format(takstId, "000")
                            row.Cells(SSCol.Takst).Value = takstId
                            internt = takstId.ToString
                        Else
                            internt = ""
                        End If

                End Select

                ' The third part is internt as set by the language branch above, so it matches the
                ' Takst cell or is empty when that branch found no code.
                row.Cells(SSCol.Takst).ToolTipText = String.Format("{0}: {1} | {2}: {3} | {4}: {5}", _
                    LoadResString(9470), _
                    DataKonv.IkkeNull(objJr.rs.Fields("InternalCode").Value), _
                    LoadResString(9471), _
                    DataKonv.IkkeNull(objJr.rs.Fields("PriceCode").Value), _
                    LoadResString(9472), _
                    internt)

                ' Minutes are shown only when non-zero.
                row.Cells(SSCol.t).Value = takst
                If minutter <> 0 Then
                    row.Cells(SSCol.Min).Value = CType(minutter, String)
                End If

                ' A non-zero fee is shown and, with bUseInsurencePatient, becomes the starting
                ' patient share; otherwise pasientAndel starts each call at 0. Zero-fee rows with
                ' kode 24000 and above, or 1000 to 3999, show 0. The exceptions are
                ' incomplete_master_service, which shows nothing, and Protese_Laging_plate_mal,
                ' which shows 0 only when CodeX is not 1. Whether the Hon cell holds a value later
                ' decides the billing text of printout records.
                If HonorarValue <> 0 Then
                    If bUseInsurencePatient Then
                        pasientAndel = HonorarValue
                    End If
                    row.Cells(SSCol.Hon).Value = HonorarValue
                ElseIf kode >= 24000 Or (kode >= 1000 And kode < 4000) Then
                    Select Case kode
                        Case PasientmanagementREGCODE.incomplete_master_service
                        Case PasientmanagementREGCODE.Protese_Laging_plate_mal
                            If codeX <> 1 Then
                                row.Cells(SSCol.Hon).Value = 0
                            End If
                        Case Else
                            'For all other CodeX by default add price 0
                            row.Cells(SSCol.Hon).Value = 0
                    End Select
                End If

                ' Shown only when non-zero; the HELFO status further down can replace it.
                If TechnicanAmount <> 0 Then
                    row.Cells(SSCol.Technical).Value = TechnicanAmount
                End If

                ' ShowFordelningText builds the PaymentDivision text, and each language passes a
                ' different mix of arguments.
                If OpusLang = 0 Then
                    row.Cells(SSCol.PaymentDivision).Value = ShowFordelningText(useTvrTVR99, Ded2Value, Ded1Value, _
                                                                               ForhojdErsValue, TakstIDRefValue, RefusjonValue, _
                                                                               CType(TVR_InsuranceSystemValue, Norsk.OpusNInsuranceSystem), 0, 0, Nothing)
                ElseIf OpusLang = 1 Then
                    ' OpusLang 1 treats InsuranceSystem 200807 like TVR99 here. It passes
                    ' PriceType only for 200807 rows with a non-zero Kode and a takstId, and 0
                    ' otherwise.
                    Dim useTvrTVR99Temporary As Boolean = False
                    If (useTvrTVR99 = True OrElse TVR_InsuranceSystemValue = 200807) Then
                        useTvrTVR99Temporary = True
                    End If
                    If (TVR_InsuranceSystemValue <> 200807 OrElse DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) = 0 OrElse takstId.Length = 0) Then
                        PriceTypeValue = 0
                    End If
                    row.Cells(SSCol.PaymentDivision).Value = ShowFordelningText(useTvrTVR99Temporary, Ded2Value, Ded1Value, _
                                                                               ForhojdErsValue, TakstIDRefValue, RefusjonValue, 0, _
                                                                               PriceTypeValue, 0, Nothing)
                ElseIf OpusLang = 3 Then
                    ' OpusLang 3 adds ExaminationInterval and a nullable ExaminationPurpose taken
                    ' through DataKonv.RemoveDbNull.
                    Dim ExaminationInterval As Short
                    Dim ExaminationPurpose As Nullable(Of Boolean)

                    ExaminationInterval = DataKonv.IkkeNullTall(objJr.rs.Fields("ExaminationInterval").Value)
                    If OpusLang = 3 Then
                        ExaminationPurpose = DataKonv.RemoveDbNull(objJr.rs.Fields("ExaminationPurpose").Value)
                    End If
                    row.Cells(SSCol.PaymentDivision).Value = ShowFordelningText(useTvrTVR99, Ded2Value, Ded1Value, _
                                                                        ForhojdErsValue, TakstIDRefValue, RefusjonValue, _
                                                                        0, 0, ExaminationInterval, ExaminationPurpose)
                Else
                    row.Cells(SSCol.PaymentDivision).Value = ShowFordelningText(useTvrTVR99, Ded2Value, Ded1Value, _
                                                                               ForhojdErsValue, TakstIDRefValue, RefusjonValue, _
                                                                               0, 0, 0, Nothing)
                End If
                Select Case OpusLang
                    Case 0

                        ' The first OpusLang 0 branch fires when FK1 and Debitering are both set,
                        ' or when TakstIDRef and Refusjon joined as text read "50115" or "50110",
                        ' for example "501" and 15. It puts FK3 in Insurance1 and FK1 in
                        ' Insurance2 and lowers the patient share by FK1. With TakstIDRef set, a
                        ' TSID marks the request "s" and a TVRID marks the claim "o".
                        If (FK1Value <> 0 And Ded1Value <> "") Or ((searchName & CType(RefusjonValue, String)) = "50115" Or (searchName & CType(RefusjonValue, String)) = "50110") Then
                            pasientAndel = pasientAndel - FK1Value
                            row.Cells(SSCol.Insurance1).Value = FK3Value
                            row.Cells(SSCol.Insurance2).Value = FK1Value
                            If TakstIDRefValue <> "" Then
                                If TSIDValue > 0 Then
                                    row.Cells(SSCol.InsuranceRequest).Value = "s"
                                End If
                                If TVRIDValue > 0 Then
                                    row.Cells(SSCol.InsuranceClaim).Value = "o"
                                End If
                            End If
                        ElseIf FK2Value <> 0 Or (searchName & CType(RefusjonValue, String) = "50115" Or searchName & CType(RefusjonValue, String) = "50110") Then
                            row.Cells(SSCol.Insurance1).Value = FK3Value
                            If TakstIDRefValue <> "" Then
                                If TSIDValue > 0 Then
                                    row.Cells(SSCol.InsuranceRequest).Value = "s"
                                End If
                                If TVRIDValue > 0 Then
                                    row.Cells(SSCol.InsuranceClaim).Value = "r"
                                End If
                            End If
                        End If
                    Case 1
                        Dim TVR_Value_65 As Double
                        Dim Refusjon_value_50 As Double
                        Dim Refusjon_value_58 As Double
                        Dim RecordCannotBeEdited As Boolean = False
                        ' For OpusLang 1 rows with InsuranceSystem 200807 and a non-zero Kode, FK3
                        ' is the reference price when takstId is set.
                        ' ShowReferencePriceForLockedJournalRow is consulted only when takstId is
                        ' empty.
                        If (TVR_InsuranceSystemValue = 200807) Then
                            If ((DataKonv.IkkeNullTall(objJr.rs.Fields("Kode").Value) <> 0)) Then
                                ' Not TVR record, any ES spec. treatment is allowed
                                If (takstId.Length <> 0 OrElse ShowReferencePriceForLockedJournalRow(takstId, objJr.rs)) Then
                                    row.Cells(SSCol.ReferencePrice).Value = FK3Value
                                End If
                            End If
                        ElseIf (useTvrTVR99 = True AndAlso takstId.Length <> 0) Then 'This prevents showing of the TVR modifications for the treatments where no price D.9998
                            If Ded2Value = "F" Then
                                Call Svensk.TVRBasProtProt65(objPas.PasFDato, HonorarValue, HonorarValue, _
                                                    HonorarValue, ForhojdErsValue, takstId, True, _
                                                    Refusjon_value_50, TVR_Value_65, Refusjon_value_58, _
                                                    dato, Ded2Value, kode, codeX, orgKode, RecordCannotBeEdited)
                            Else
                                Call Svensk.TVRBasProtProt65(objPas.PasFDato, HonorarValue, FK1Value, FK3Value, ForhojdErsValue, takstId, True, _
                                                    Refusjon_value_50, TVR_Value_65, Refusjon_value_58, _
                                                    dato, Ded2Value, kode, codeX, orgKode, RecordCannotBeEdited)
                            End If
                            'TVR REFUSION MOKA
                            If Refusjon_value_50 <> 0 Then
                                row.Cells(SSCol.Insurance1).Value = Refusjon_value_50
                            End If
                            'PATIENT MOKA
                            If TVR_Value_65 <> 0 Then
                                row.Cells(SSCol.Insurance2).Value = TVR_Value_65
                            End If
                            'RODO REFUSJON  MOKA
                            If Refusjon_value_58 <> 0 Then
                                row.Cells(SSCol.Insurance2).Value = Refusjon_value_58
                            End If
                        End If
                    Case 2

                        If FK3Value <> 0 Then
                            row.Cells(SSCol.Insurance1).Value = FK3Value
                            '******Dette er fordelingen mellom den aktuelle avdeling og kommune.
                        End If
                        ' OpusLang 2 lowers the patient share by FK1 only when the row has a fee.
                        If FK1Value <> 0 Then
                            If HonorarValue <> 0 Then
                                pasientAndel = pasientAndel - FK1Value
                            End If
                            row.Cells(SSCol.Insurance2).Value = FK1Value
                        End If

                    Case 3

                        ' OpusLang 3 shows only FK1, in Insurance1, and likewise lowers the
                        ' patient share only when there is a fee.
                        If FK1Value <> 0 Then
                            If HonorarValue <> 0 Then
                                pasientAndel = pasientAndel - FK1Value
                            End If
                            row.Cells(SSCol.Insurance1).Value = FK1Value
                        End If
                    Case 4

                        ' Lowered by FK1 even when the fee is 0. For example, FK1 200 on a
                        ' zero-fee row leaves -200, which is shown when bUseInsurencePatient is
                        ' set.
                        pasientAndel = pasientAndel - FK1Value
                        If FK3Value <> 0 Then
                            row.Cells(SSCol.Insurance1).Value = FK3Value
                        End If

                        If FK1Value <> 0 Then
                            row.Cells(SSCol.Insurance2).Value = FK1Value
                        End If

                End Select

                ' Shown only with bUseInsurencePatient and a non-zero share. For example, a 1000
                ' fee less FK1 300 under OpusLang 2 gives 700, shown in "Fixed" format with two
                ' decimals.
                If bUseInsurencePatient And pasientAndel <> 0 Then
                    row.Cells(SSCol.PatPayAmount).Value = VB6.Format(pasientAndel, "Fixed")
                End If

                ' U rows get a billing text in column s: resource 4085 when not invoiced, 4086
                ' when invoiced. Printout records need a value in the Hon cell; other rows need
                ' kode 24000 or above, 1000 to 3999, 7500 or 7501.
                If oTekst = "U" Or oTekst = "STU" Or oTekst = "PSU" Then
                    If IsPrintoutRecord(kode, objPas.ContactType, codeY) Then
                        If Not row.Cells(SSCol.Hon).Value Is Nothing AndAlso row.Cells(SSCol.Hon).Value.ToString <> "" Then
                            If Not fakturert Then
                                row.Cells(SSCol.s).Value = LoadResString(4085)
                            Else
                                row.Cells(SSCol.s).Value = LoadResString(4086)
                            End If
                        End If
                    Else
                        If kode >= 24000 Or (kode >= 1000 And kode < 4000) Or kode = 7501 Or kode = 7500 Then
                            If Not fakturert Then
                                row.Cells(SSCol.s).Value = LoadResString(4085)
                            Else
                                row.Cells(SSCol.s).Value = LoadResString(4086)
                            End If
                        End If
                    End If
                    ' Every visible U-type row adds its fee to fRMTotSaldo. The FK totals are
                    ' crossed: totalFK2 adds FK3Value (FkHon2) and totalFK3 adds FK2Value
                    ' (FkHon1). OpusLang 0 adds them only when Debitering is set, and OpusLang 4
                    ' skips code 22000. OpusLang 3 adds only totalFK1, and OpusLang 1 adds none.
                    fRMTotSaldo = fRMTotSaldo + HonorarValue
                    Select Case OpusLang
                        Case 0
                            'Kun det offisielle norske oppgjøret som kommer opp som saldo til pasienten.
                            If Not Ded1Value = "" Then
                                totalFK1 = totalFK1 + FK1Value
                                totalFK2 = totalFK2 + FK3Value
                                totalFK3 = totalFK3 + FK2Value
                            End If
                        Case 2
                            totalFK1 = totalFK1 + FK1Value
                            totalFK2 = totalFK2 + FK3Value
                        Case 3
                            totalFK1 = totalFK1 + FK1Value
                        Case 4
                            If kode <> 22000 Then
                                totalFK1 = totalFK1 + FK1Value
                                totalFK2 = totalFK2 + FK3Value
                                totalFK3 = totalFK3 + FK2Value
                            End If
                    End Select
                    ' With KjOrt and a JType patient, codes 2000, 2100, 2200 and 2300 add their
                    ' fee to kjInnBet. Under OpusLang 0, rows with Fordeling "7" other than 32000
                    ' and 32001 add FK1, or FK2 when FK1 is 0, to kjOppgjor.
                    If objWkr.KjOrt AndAlso objPas.JType Then
                        If kode = 2200 Or kode = 2300 Or kode = 2100 Or kode = 2000 Then
                            kjInnBet = kjInnBet + HonorarValue
                        End If
                        If OpusLang = 0 Then
                            If (kode <> 32000) And (kode <> 32001) Then
                                If (Not FK1Value = 0) And (Ded2Value = "7") Then
                                    kjOppgjor = kjOppgjor + FK1Value
                                ElseIf Not FK2Value = 0 And Ded2Value = "7" Then
                                    kjOppgjor = kjOppgjor + FK2Value
                                End If
                            End If
                        End If
                    End If
                    ' fRMBehSaldo counts only rows whose RID is pubCID, while totalFK1 counts FK1
                    ' from every visible row.
                    If reskontroId = pubCID Then
                        fRMBehSaldo = fRMBehSaldo + HonorarValue
                    End If
                    ' The labels are rewritten after each row, so they show the totals so far. The
                    ' patient label is fRMBehSaldo less totalFK1; for example 1500 less 400 shows
                    ' 1100.00.
                    lSum.Text = VB6.Format(fRMTotSaldo, "Fixed")
                    lBehSum.Text = VB6.Format(fRMBehSaldo, "Fixed")
                    Select Case OpusLang
                        Case 0
                            lblPatAvgSum.Text = VB6.Format(fRMBehSaldo - totalFK1, "Fixed")
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")

                        Case 2
                            lblPatAvgSum.Text = VB6.Format(fRMBehSaldo - totalFK1, "Fixed")
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")
                            lblKarensVal.Text = VB6.Format(totalFK2, "Fixed")
                        Case 3
                            lblPatAvgSum.Text = VB6.Format(fRMBehSaldo - totalFK1, "Fixed")
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")
                        Case 4
                            lblPatAvgSum.Text = VB6.Format(fRMBehSaldo - totalFK1, "Fixed")
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")
                    End Select

                ElseIf (oTekst = "P" Or oTekst = "STP" Or oTekst = "PSP") Then
                    ' P rows feed fRMOverslag, and lSum then shows that sum instead of the U
                    ' total. lSum therefore ends showing the total for whichever kind of row was
                    ' processed last. OpusLang 0 adds FK values only when Debitering is set.
                    Select Case OpusLang
                        Case 0
                            If DataKonv.IkkeNull(objJr.rs.Fields("Debitering").Value) <> "" Then
                                totalFK1 = totalFK1 + FK1Value
                                totalFK2 = totalFK2 + FK3Value
                                totalFK3 = totalFK3 + FK2Value
                            End If
                            ' The fee comes from the Hon column directly here and in OpusLang 4,
                            ' and the patient label becomes fRMOverslag less totalFK1.
                            fRMOverslag = fRMOverslag + DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value)
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")
                            lblPatAvgSum.Text = VB6.Format(fRMOverslag - totalFK1, "Fixed")

                            lSum.Text = VB6.Format(fRMOverslag, "Fixed")
                        Case 1
                            fRMOverslag = fRMOverslag + HonorarValue
                            lSum.Text = VB6.Format(fRMOverslag, "Fixed")
                        ' OpusLang 2 handles P rows like U rows as well. They get the billing text
                        ' (except 29392) and add to fRMTotSaldo, the FK totals, kjInnBet and
                        ' fRMBehSaldo. They then also add to fRMOverslag, so lSum ends with the
                        ' estimate total.
                        Case 2
                            If ((kode >= 24000 Or (kode >= 1000 And kode < 4000) _
                                    Or kode = 7501 Or kode = 7500) _
                                    AndAlso kode <> 29392) Then
                                If Not fakturert Then
                                    row.Cells(SSCol.s).Value = LoadResString(4085)
                                Else
                                    row.Cells(SSCol.s).Value = LoadResString(4086)
                                End If
                            End If
                            fRMTotSaldo = fRMTotSaldo + HonorarValue
                            totalFK1 = totalFK1 + FK1Value
                            totalFK2 = totalFK2 + FK3Value
                            If objWkr.KjOrt AndAlso objPas.JType Then
                                If kode = 2200 Or kode = 2300 Or kode = 2100 Or kode = 2000 Then
                                    kjInnBet = kjInnBet + HonorarValue
                                End If
                            End If
                            If reskontroId = pubCID Then
                                fRMBehSaldo = fRMBehSaldo + HonorarValue
                            End If
                            lSum.Text = VB6.Format(fRMTotSaldo, "Fixed")
                            lBehSum.Text = VB6.Format(fRMBehSaldo, "Fixed")
                            lblPatAvgSum.Text = VB6.Format(fRMBehSaldo - totalFK1, "Fixed")
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")
                            lblKarensVal.Text = VB6.Format(totalFK2, "Fixed")
                            fRMOverslag = fRMOverslag + HonorarValue
                            lSum.Text = VB6.Format(fRMOverslag, "Fixed")
                        ' OpusLang 4 adds the FK totals for every P row, without the 22000
                        ' exception applied to U rows.
                        Case 4
                            totalFK1 = totalFK1 + FK1Value
                            totalFK2 = totalFK2 + FK3Value
                            totalFK3 = totalFK3 + FK2Value
                            fRMOverslag = fRMOverslag + DataKonv.IkkeNullTall(objJr.rs.Fields("Hon").Value)
                            lblFKArvodeSum.Text = VB6.Format(totalFK1, "Fixed")
                            lblPatAvgSum.Text = VB6.Format(fRMOverslag - totalFK1, "Fixed")

                            lSum.Text = VB6.Format(fRMOverslag, "Fixed")
                        ' OpusLang 3 and any value not listed add only the fee to fRMOverslag, as
                        ' OpusLang 1 does.
                        Case Else
                            fRMOverslag = fRMOverslag + HonorarValue
                            lSum.Text = VB6.Format(fRMOverslag, "Fixed")
                    End Select
                End If
            End If
            ' Kode column as text, filled for every visible row.
            row.Cells(SSCol.Kode).Value = CType(kode, String)

            ' Initials of the SBID signer, and of the student once StudentSignDate is set.
            If SBIDValue <> 0 Then
                row.Cells(SSCol.SIG).Value = FinnInitialer(SBIDValue)
            End If

            If StudentSignedTs <> Date.MinValue Then
                row.Cells(SSCol.StudentOK).Value = FinnInitialer(studentActorId)
            End If

            ' kjBetBel shows kjInnBet negated, for example 500 as -500.00, and is refreshed only
            ' by rows of codes 2000, 2100, 2200 and 2300. kjOppgjBel is updated only under
            ' OpusLang 0, once kjOppgjor is non-zero.
            If objWkr.KjOrt AndAlso objPas.JType Then
                If kode = 2200 Or kode = 2300 Or kode = 2100 Or kode = 2000 Then
                    kjBetBel.Text = VB6.Format(kjInnBet * -1, "Fixed")
                End If
                If OpusLang = 0 Then
                    If kjOppgjor <> 0 Then
                        kjOppgjBel.Text = VB6.Format(kjOppgjor, "Fixed")
                    End If
                End If
            End If

            ' The date turns blue when the treatment date falls on a different day from dato. It
            ' also turns blue when its "G" text sorts after dato's "G" text, which is a text
            ' comparison rather than a date comparison. The tooltip is then replaced with both
            ' dates, plus the InsuranceSystem number when Fordeling is above 0, in every OpusLang.
            If (behDato > Date.MinValue And behDato.ToShortDateString <> dato.ToShortDateString) Or (behDato.ToString("G") > dato.ToString("G")) Then

                row.Cells(SSCol.Dato).Style.ForeColor = Color.Blue
                If mod_Tekniker.BNum(objJr.rs.Fields("Fordeling").Value) > 0 Then
                    row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G") & "  -  " & LoadResString("ResText_TreatmentDate") & ": " & behDato.ToString("G") & " - " & GetString("ResText_Insurancelist", "Insurancelist", False) & ": " & mod_Tekniker.BNum(objJr.rs.Fields("InsuranceSystem").Value)
                Else
                    row.Cells(SSCol.Dato).ToolTipText = dato.ToString("G") & "  -  " & LoadResString("ResText_TreatmentDate") & ": " & behDato.ToString("G")
                End If

            End If

            ' Applies to code 22000 on Code1 -32000 patients, when RolledBackRecord reports no
            ' rollback and SjekkFakturaEDI accepts the invoice FaktID. cls_HELFO's bill status
            ' then replaces the Technical cell: 1 OK, -1 Sendt, 3 Feil, 2 Avvist, 0 empty. Other
            ' values leave the cell as it was.
            If objPas.Code1 = -32000 AndAlso (kode = 22000) AndAlso Not RolledBackRecord(CInt(objJr.rs.Fields("ID").Value), Nothing) _
             AndAlso SjekkFakturaEDI(CLng(objJr.rs.Fields("FaktID").Value)) Then
                Dim helfo As New OPUS.GalbemexLink.cls_HELFO(AdoCon, pubCID, pubWID)
                Dim helfoStatus As Integer = helfo.SjekkRegningStatus(CLng(objJr.rs.Fields("FaktID").Value), 0)
                Select Case helfoStatus
                    Case 1
                        row.Cells(SSCol.Technical).Value = "OK"
                    Case -1
                        row.Cells(SSCol.Technical).Value = "Sendt"
                    Case 3
                        row.Cells(SSCol.Technical).Value = "Feil"
                    Case 2
                        row.Cells(SSCol.Technical).Value = "Avvist"
                    Case 0
                        row.Cells(SSCol.Technical).Value = ""
                End Select
            End If

            ' Background by code; the first match wins, so order matters. If no earlier branch
            ' matches, 1300 and 4000 turn magenta when ContactType is not -32000 and reach the
            ' light pink branch only otherwise. A background set here replaces the claim colour
            ' set earlier.
            If DataKonv.IkkeNullTall(kode) = 22150 Then
                row.DefaultCellStyle.BackColor = System.Drawing.Color.Khaki
            ElseIf DataKonv.IkkeNullTall(kode) = 22806 Or _
                    DataKonv.IkkeNullTall(kode) = 22805 Or _
                    DataKonv.IkkeNullTall(kode) = 22803 Or _
                    DataKonv.IkkeNullTall(kode) = 22802 Or _
                    DataKonv.IkkeNullTall(kode) = 22801 Or _
                    DataKonv.IkkeNullTall(kode) = 22800 Then

                row.DefaultCellStyle.BackColor = Color.BurlyWood

            ElseIf IsPrintoutRecord(DataKonv.IkkeNullTall(kode), objPas.ContactType, codeY) Then
                row.DefaultCellStyle.BackColor = Color.Lime
                If DataKonv.IkkeNullTall(kode) = 22200 Then
                    If codeX = 2 Then
                        row.DefaultCellStyle.BackColor = EPrescriptionBackgroundColor_NIB_FIB
                    Else
                        row.DefaultCellStyle.BackColor = EPrescriptionBackgroundColor
                    End If
                End If
            ElseIf ((kode = 32001 Or (kode = 32010 And codeX = -2)) And Not (objPas.ContactType = -32000)) Then
                If OpusLang = 0 Or OpusLang = 4 Then

                    row.DefaultCellStyle.BackColor = Color.Magenta

                Else
                    row.DefaultCellStyle.BackColor = Color.Lime
                End If
            ElseIf ((kode = 32000 Or kode = 1300 Or kode = 4000) And Not (objPas.ContactType = -32000)) Then
                row.DefaultCellStyle.BackColor = Color.Magenta
            ElseIf kode = 2000 Or kode = 2100 Or kode = 2200 Or kode = 2300 Then
                row.DefaultCellStyle.BackColor = Color.Cyan
            ElseIf kode = 24000 Or kode = 4000 Or kode = 1300 Then
                row.DefaultCellStyle.BackColor = Color.LightPink
            ElseIf kode <= 0 Then
                row.DefaultCellStyle.BackColor = Color.Yellow
            ElseIf kode = 21001 Then
                row.DefaultCellStyle.ForeColor = System.Drawing.Color.Red
            ElseIf kode = 21002 Then
                row.DefaultCellStyle.ForeColor = System.Drawing.Color.Red
            End If

            ' Student rows show the student's provider number and name. Text is blue until
            ' StudentSignDate is set, then green, and black once TeacherApprovedDate is set; the
            ' tooltip gains the sign and approval times.
            If studentActorId <> 0 Then
                Dim savedForeColor As Color = row.DefaultCellStyle.ForeColor
                row.Cells(SSCol.StudentActorID).Value = GetProviderNo(studentActorId)
                row.Cells(SSCol.StudentActorID).ToolTipText = OpusGlobal.Instance().DSControlFiller.GetEmployeeDisplayedNameByLicenseID(studentActorId)
                row.DefaultCellStyle.ForeColor = Color.Blue
                If StudentSignedTs <> Date.MinValue Then
                    row.DefaultCellStyle.ForeColor = Color.Green
                    row.Cells(SSCol.StudentActorID).ToolTipText &= System.Environment.NewLine & "Färdig:" & StudentSignedTs.ToString()
                End If
                If TeacherApprovedTs <> Date.MinValue Then
                    row.DefaultCellStyle.ForeColor = Color.Black
                    row.Cells(SSCol.StudentActorID).ToolTipText &= System.Environment.NewLine & "Godkänd:" & TeacherApprovedTs.ToString()
                End If
                ' When the student is not the row's provider, the text colour from before this
                ' block is restored, for example red for 21001, while the student cell and tooltip
                ' stay.
                If studentActorId <> brukerId Then
                    'students practice for its own teacher, of is a study lab, estetic case
                    row.DefaultCellStyle.ForeColor = savedForeColor
                End If

            End If

            ' Only visible rows are appended; any chart changes made by a hidden row have already
            ' taken effect.
            rows.Add(row)
        End If
    End Sub
End Class
