' Builds the Norwegian refund form for one journal entry as an ActiveReport and can print it. It
' reads three things in order: the patient row, the TKassen account row behind the journal, and
' then every journal line of that account except the excluded codes. Those lines fill eight
' parallel string arrays and three running totals. Flags taken from the account (bDirekteOppg,
' bKvittering and the account type) then decide whether the part named Del I, the part named Del
' II, both or neither are built. Each part is a rptNoTRefusjon151 header run first, followed by
' one rptNoTRefusjon152 page per 16 lines, whose pages are appended to the header's document.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.General.PrintUI
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Public Module Norsk



    Public Function SkrivNoTrygdSkjema15(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As ActiveReport
        'Skriver ut Norsk trygderefusjonsskjema
        Dim T, X, Y, St, Akt As String
        Dim TKassenID As Long
        Dim IDdoner As Integer
        Dim MAXIDdoner As Long
        Dim i As Long
        Dim intSideNr As Integer
        Dim z As Integer
        Dim intLinje As Integer
        Dim SQL As String
        Dim rsKasse As ADODB.Recordset
        Dim oTrygg1 As rptNoTRefusjon151
        Dim oTrygg2 As rptNoTRefusjon152
        ' s4 carries PasICD10, s13 PasFrikortDato and s23 PasFrikortTrygdekontor, all printed on
        ' the header. s20 is the total that goes into the first CanvasTag text.
        Dim s4, s11, s12, s13, s20, s21, s22, s23 As String
        Dim s14 As Boolean    'Hono betalt
        ' Receives TKassenID as text once the account is read. It is used as the report ID, as
        ' sID, in the "ID:" label of every line page and as the suffix of both print job names. It
        ' stays "0" when jrID is zero or less.
        Dim s24 As String = "0"
        Dim sDato As String = ""
        Dim DentistPostNr As String = ""
        Dim DentistAdr As String = ""
        Dim DentistName As String = ""
        Dim DentistTel As String = ""
        Dim sVedtaksdato As String
        ' Running totals over all processed lines, built by passing each line's array strings
        ' through BNum.
        Dim SumHono, SumRefus, SumEget As Decimal
        ' bPrintCopy2 drives the part named Del I, which shows imgCopyI, and bPrintCopy1 drives
        ' the part named Del II, which shows imgCopyII. Both start False.
        Dim bPrintCopy1, bPrintCopy2 As Boolean
        ' Taken from DirekteOppgjor. In most amount branches it picks FKHon over FKHon1, it
        ' chooses imgDirektOppgjorJa or Nei on each line page, and it enters the choice of parts.
        Dim bDirekteOppg As Boolean
        ' Set only when PasFrikortDato is not empty. It changes several refund rules, the s20 and
        ' CanvasTag totals, txtSumTotal and the choice of parts.
        Dim bKvittering As Boolean
        Dim bRettighet As Boolean
        Dim bNyPasient As Boolean
        Dim OpusNRefTypeID As OpusNRefType15
        Dim OpusNRefusionID As Integer
        Dim sSykdomspunktNavn As String
        Dim bTUFKjort As Boolean
        Dim strBarn As String = ""
        ' True only for an account whose DelOppgjorNr is above zero and whose Sluttregning is
        ' zero. It picks imgDeloppgjorJa over imgDeloppgjorNei on every line page.
        Dim bDeloppgjoer As Boolean
        Dim strFullmaktGittAv As String
        Dim strTennene As String = ""
        ' Parallel per-line arrays, indexed from 1 to the line count with index 0 left empty. They
        ' hold treatment date, tooth text, takst, fee, refund, own share and count. Amounts are
        ' kept as strings so that a blank cell can be told apart from a printed zero.
        Dim sTempTann() As String
        Dim sTannBeh() As String
        Dim sTannTilst() As String
        Dim sRefTakst() As String
        Dim sHono1() As String
        Dim sRefHono() As String
        Dim sSumEget() As String
        Dim sAntall() As String

        ' From here any runtime error jumps to Feil, and the function then returns whatever report
        ' was last assigned to its name.
        On Error GoTo Feil

        T = ""
        X = ""
        Y = ""
        St = ""
        Akt = ""
        s4 = ""
        s11 = ""
        s12 = ""
        s13 = ""
        s20 = ""
        s21 = ""
        s22 = ""
        s23 = ""
        SumHono = 0
        SumRefus = 0
        SumEget = 0

        ' Gives the function a result before any part exists, so a case where neither flag is set
        ' still returns an empty report.
        SkrivNoTrygdSkjema15 = New ActiveReport

        If jrID > 0 Then
            rsKasse = New ADODB.Recordset
            ' The WHERE on Journal.ID keeps only the patient linked to that journal row. With no
            ' match, T, X and Y stay empty and the form is still built.
            SQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            rsKasse.Open(SQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rsKasse.EOF Then
                T = DataKonv.IkkeNull(rsKasse.Fields("Lastname").Value) & ", " & DataKonv.IkkeNull(rsKasse.Fields("Firstname").Value)    'og etternavn
                X = VB6.Format(DataKonv.IkkeNull(rsKasse.Fields("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(rsKasse.Fields("PersonalNo").Value)             'Personnr
                Y = DataKonv.IkkeNull(rsKasse.Fields("Address1").Value) _
                & " " & DataKonv.IkkeNull(rsKasse.Fields("PostalCode").Value) _
                & " " & rsKasse.Fields("City").Value      'addr., postnr
                ' Prefers the municipality code and falls back to the postal code only when
                ' MunicipalityCode is null.
                If Not IsDBNull(rsKasse.Fields("MunicipalityCode").Value) Then
                    POST.KommNavnAvKommnr(rsKasse.Fields("MunicipalityCode").Value)  'Setter fritekst i POST.Poststed
                Else
                    POST.KommNavnAvPostnr(DataKonv.IkkeNull(rsKasse.Fields("PostalCode").Value))  'Setter fritekst i POST.Poststed
                End If
            End If

            ''Henter deloppgjørsnr, og teller antall journallinjer
            rsKasse.Close()
            rsKasse = New ADODB.Recordset
            ' Reads the account row via Journal.TVRID. With no match TKassenID stays 0, and no
            ' line is read below.
            SQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            rsKasse.Open(SQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rsKasse.EOF Then
                ' The line count and the line query both filter on this ID, and the line loop runs
                ' only while it is above zero.
                TKassenID = DataKonv.IkkeNullTall(rsKasse.Fields("ID").Value)
                sDato = VB6.Format(DataKonv.IkkeNull(rsKasse.Fields("Dato").Value), "Short Date")
                ' Loads the worker for the journal's BID and RID into WkrPrint. Each line page
                ' later reads WkrPrint.ProviderID for its HPR label, so WkrPrint must still hold
                ' this worker when the pages are filled.
                UpgradeSupport.WkrPrint.IniWorker(rsKasse.Fields("BID").Value, rsKasse.Fields("RID").Value)
                DentistName = UpgradeSupport.WkrPrint.WkrFullName
                ' The "Tlf: " prefix is added only when a phone number exists. The address is
                ' "Adr1, Adr2" when both exist, otherwise whichever one is set, and stays empty
                ' when neither is.
                If UpgradeSupport.WkrPrint.Tel1 <> "" Then DentistTel = "Tlf: " & UpgradeSupport.WkrPrint.Tel1
                If UpgradeSupport.WkrPrint.Adr1 <> "" Then
                    DentistAdr = UpgradeSupport.WkrPrint.Adr1
                    If UpgradeSupport.WkrPrint.Adr2 <> "" Then DentistAdr = UpgradeSupport.WkrPrint.Adr1 & ", " & UpgradeSupport.WkrPrint.Adr2
                ElseIf UpgradeSupport.WkrPrint.Adr2 <> "" Then
                    DentistAdr = UpgradeSupport.WkrPrint.Adr2
                End If
                DentistPostNr = UpgradeSupport.WkrPrint.PostNo & " " & UpgradeSupport.WkrPrint.PostAdr

                Akt = DataKonv.IkkeNull(rsKasse.Fields("PasDiagnose").Value)
                s4 = DataKonv.IkkeNull(rsKasse.Fields("PasICD10").Value)

                ' NyPasient, DirekteOppgjor, Rettighet, Sykdomslistepunkt and DirekteGiro are
                ' assigned without IkkeNull. A null in any of them raises a conversion error that
                ' goes to Feil.
                bNyPasient = rsKasse.Fields("NyPasient").Value
                s12 = DataKonv.IkkeNull(rsKasse.Fields("PasForrigeTannlege").Value)
                s13 = DataKonv.IkkeNull(rsKasse.Fields("PasFrikortDato").Value)
                If s13 <> "" Then bKvittering = True
                s23 = DataKonv.IkkeNull(rsKasse.Fields("PasFrikortTrygdekontor").Value)

                bDirekteOppg = rsKasse.Fields("DirekteOppgjor").Value
                ' s11 starts as the long text for Regningtype. The same field, passed through
                ' BNum, gives OpusNRefTypeID, and RefusjonOrto gives OpusNRefusionID; these two
                ' values steer every amount and layout rule below.
                s11 = NoRefTypeLangTekst15(DataKonv.IkkeNullTall(rsKasse.Fields("Regningtype").Value))
                bRettighet = rsKasse.Fields("Rettighet").Value
                OpusNRefTypeID = mod_Tekniker.BNum(rsKasse.Fields("Regningtype").Value)
                OpusNRefusionID = mod_Tekniker.BNum(rsKasse.Fields("RefusjonOrto").Value)
                sSykdomspunktNavn = rsKasse.Fields("Sykdomslistepunkt").Value
                ' For Bitt, the refund percent from SettRefProsent is appended to s11. bTUFKjort
                ' is True only when RefusjonOrto is 4 or 5, and on the header that flag picks
                ' Image33 over Image34.
                If OpusNRefTypeID = OpusNRefType15.Bitt Then
                    s11 = s11 & " - " & SettRefProsent(DataKonv.IkkeNullTall(rsKasse.Fields("RefusjonOrto").Value)) & "%"
                    If OpusNRefusionID = 4 Or OpusNRefusionID = 5 Then
                        bTUFKjort = True
                    Else
                        bTUFKjort = False
                    End If
                Else
                    bTUFKjort = False
                End If
                If OpusNRefTypeID = OpusNRefType15.YrkesSkade Then
                    ' sVedtaksdato is set only when TilsagnDato is a date, and only for
                    ' YrkesSkade. Otherwise it is never assigned and txtVedtaktsDatoNav receives
                    ' it as it is.
                    If IsDate(rsKasse.Fields("TilsagnDato").Value) Then
                        sVedtaksdato = Format(rsKasse.Fields("TilsagnDato").Value, "Short Date").ToString
                    End If
                End If

                s14 = rsKasse.Fields("DirekteGiro").Value

                ' The HPR field goes to lblTannlegeHpr on the header, while lblHprNumber on the
                ' line pages takes WkrPrint.ProviderID.
                strBarn = mod_Tekniker.BStr(rsKasse.Fields("HPR").Value)
                ' Example: DelOppgjorNr 2 with Sluttregning 0 gives bDeloppgjoer True, while the
                ' same number with a nonzero Sluttregning gives False. strFullmaktGittAv keeps the
                ' number as text.
                If mod_Tekniker.BNum(rsKasse.Fields("DelOppgjorNr").Value) > 0 Then
                    If mod_Tekniker.BNum(rsKasse.Fields("Sluttregning").Value) <> 0 Then
                        bDeloppgjoer = False
                    Else
                        bDeloppgjoer = True
                    End If
                    strFullmaktGittAv = mod_Tekniker.BStr(rsKasse.Fields("DelOppgjorNr").Value)
                Else
                    bDeloppgjoer = False
                End If

                ' The Tenner text is kept only for YrkesSkade, where it fills txtTeethNav on the
                ' header.
                If OpusNRefTypeID = OpusNRefType15.YrkesSkade Then
                    strTennene = mod_Tekniker.BStr(rsKasse.Fields("Tenner").Value)
                End If

            End If


            ''Teller antall journallinjer
            rsKasse.Close()
            ' The count must use the same filter as the line query below, because the count sizes
            ' the arrays that query fills. If the query returned more rows than counted, the write
            ' past the array bound would go to Feil.
            SQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & (TKassenID) & " AND Kode NOT IN (32000,32001,22400)"
            MAXIDdoner = modODBC.sqlGet(SQL, True, Nothing)

            ''Regner ut antall sider
            IDdoner = Math.Ceiling(MAXIDdoner / 16)
            ' Holds the total line count and serves as the upper bound of the row loop on every
            ' page.
            intSideNr = MAXIDdoner

            ' ReDim to the count gives indexes 0 to the count, so rows 1 to the count fit and
            ' index 0 stays unused.
            ReDim sTempTann(MAXIDdoner)
            ReDim sTannBeh(MAXIDdoner)
            ReDim sTannTilst(MAXIDdoner)
            ReDim sRefTakst(MAXIDdoner)
            ReDim sHono1(MAXIDdoner)
            ReDim sRefHono(MAXIDdoner)
            ReDim sSumEget(MAXIDdoner)
            ReDim sAntall(MAXIDdoner)

            rsKasse = New ADODB.Recordset
            ' The query has no ORDER BY, so lines are printed in the order the recordset returns
            ' them.
            SQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & (TKassenID) & " AND Kode NOT IN (32000,32001,22400)"
            rsKasse.Open(SQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            SumRefus = 0
            SumEget = 0
            ' i is the array index during the loop. Afterwards it is reused as the row suffix in
            ' the page field names.
            i = 1
            ' Keeps the account's type so that each ordinary line, and the code after the loop,
            ' can go back to it.
            Dim OpusNRefTypeIDOppgj As OpusNRefType15 = OpusNRefTypeID
            ' A TKassenID of 0 means no account row was read, so no line is processed and the
            ' arrays keep their empty entries.
            While TKassenID > 0 AndAlso Not rsKasse.EOF

                Dim refusjon As Integer
                ' A Refusjon value of 75 or more marks a TUF-run line. The code subtracts 75 to
                ' get the underlying category (81 gives 6). It also switches OpusNRefTypeID to
                ' TUFKjort for that line only; the next line, the header images and the column
                ' layout use the account's type again.
                If mod_Tekniker.BNum(rsKasse.Fields("Refusjon").Value) >= 75 Then
                    refusjon = rsKasse.Fields("Refusjon").Value - 75
                    OpusNRefTypeID = OpusNRefType15.TUFKjort
                Else
                    refusjon = rsKasse.Fields("Refusjon").Value
                    OpusNRefTypeID = OpusNRefTypeIDOppgj
                End If

                ' Falls back to the journal's own Dato when BehDato is null, so every processed
                ' line gets a date text.
                If Not IsDBNull(rsKasse.Fields("BehDato").Value) Then
                    sTempTann(i) = Format(DataKonv.IkkeNull(rsKasse.Fields("BehDato").Value), "Short Date") 'Behandlingsdato
                Else
                    sTempTann(i) = Format(DataKonv.IkkeNull(rsKasse.Fields("Dato").Value), "Short Date") 'Opus dato ved error
                End If
                ' The tooth text is the Tann number followed by the surface text JOURNAL1.Flater
                ' builds from FL1 to FL5.
                sTannBeh(i) = mod_Tekniker.BStr(rsKasse.Fields("Tann").Value) & " " & JOURNAL1.Flater(CShort(mod_Tekniker.BNum(rsKasse.Fields("Tann").Value)), CBool(rsKasse.Fields("FL1").Value), CBool(rsKasse.Fields("FL2").Value), CBool(rsKasse.Fields("FL3").Value), CBool(rsKasse.Fields("FL4").Value), CBool(rsKasse.Fields("FL5").Value), 0, 0)    ' Tann
                ' The takst code as text. It is compared below with literal codes to pick special
                ' amount rules.
                sRefTakst(i) = DataKonv.IkkeNull(rsKasse.Fields("TakstIDRef").Value)   ' Hele TAKSTID
                ' CodeX becomes the count only when JOURNAL1.RateUsesNoOf accepts the Kode and
                ' CodeX is above 1. So CodeX 3 gives "3", and CodeX 0 or 1 gives 1. Several refund
                ' rules below multiply by this count.
                If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rsKasse.Fields("Kode").Value)) And DataKonv.IkkeNullTall(rsKasse.Fields("CodeX").Value) > 1 Then
                    sAntall(i) = rsKasse.Fields("CodeX").Value   ' Takst antall
                Else
                    sAntall(i) = 1  'takst antall
                End If

                ' Fee (sHono1), refund (sRefHono) and own share (sSumEget) are chosen per type. In
                ' most branches direct settlement reads FKHon and otherwise FKHon1, while FKHon2
                ' serves as the full fee. For Bitt, and for BittF when OpusNRefusionID is 100,
                ' only the fee is set in this step.
                If OpusNRefTypeID = OpusNRefType15.Bitt Then
                    If bDirekteOppg Then
                        sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon").Value)   'Hele honoraret på siste side
                    Else
                        sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon1").Value)   'Hele honoraret på siste side
                    End If
                ElseIf OpusNRefTypeID = OpusNRefType15.BittF And OpusNRefusionID = 100 Then
                    If bDirekteOppg Then
                        sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon").Value)   'Hele honoraret på siste side
                    Else
                        sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon1").Value)   'Hele honoraret på siste side
                    End If
                ElseIf OpusNRefTypeID = OpusNRefType15.BittF And OpusNRefusionID <> 100 Then
                    sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value)   'Hele honoraret på siste side
                    If bDirekteOppg Then
                        If bKvittering Then
                            If mod_Tekniker.BNum(sHono1(i)) < mod_Tekniker.BNum(rsKasse.Fields("RefHon").Value) Then
                                If refusjon = 6 Then
                                    sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon").Value)   'Max for behandlingen
                                Else
                                    sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon").Value)
                                End If
                            Else
                                If refusjon = 6 Then
                                    sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("RefHon").Value) * mod_Tekniker.BNum(sAntall(i)) / 2  'Max for behandlingen
                                Else
                                    sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("RefHon").Value) * mod_Tekniker.BNum(sAntall(i))  'Max for behandlingen
                                End If
                            End If
                        Else
                            sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon").Value)     'Honokravet for behandlingen. Men maks for behandlingen
                        End If
                    Else
                        sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon1").Value)      'Honokravet for behandlingen. Men maks for behandlingen
                    End If
                ElseIf OpusNRefTypeID = OpusNRefType15.PerioB OrElse _
                        OpusNRefTypeID = OpusNRefType15.SAMK OrElse _
                        OpusNRefTypeID = OpusNRefType15.PerioA OrElse _
                        OpusNRefTypeID = OpusNRefType15.Attrisjon OrElse _
                        OpusNRefTypeID = OpusNRefType15.Hypo OrElse _
                        OpusNRefTypeID = OpusNRefType15.Allergi OrElse _
                        OpusNRefTypeID = OpusNRefType15.TannskadeA OrElse _
                        OpusNRefTypeID = OpusNRefType15.RøntgenLege Then
                    If refusjon = 6 Then
                        If OpusNRefTypeID = OpusNRefType15.PerioB Then
                            sSumEget(i) = 0
                        Else
                            sSumEget(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value) - Math.Round(CDec(DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value)))
                        End If
                        sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value)   'Hele honoraret på siste side
                    Else
                        sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value)   'Hele honoraret på siste side
                    End If
                    If bDirekteOppg Then
                        If bKvittering Then
                            If mod_Tekniker.BNum(sHono1(i)) < mod_Tekniker.BNum(rsKasse.Fields("RefHon").Value) Then
                                If refusjon = 6 Then
                                    sRefHono(i) = Math.Round(CDec(DataKonv.IkkeNullTall(rsKasse.Fields("RefHon").Value) * mod_Tekniker.BNum(sAntall(i)) / 2))              'Max for behandlingen
                                Else
                                    sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("RefHon").Value) * mod_Tekniker.BNum(sAntall(i))  'Max for behandlingen
                                End If
                            Else
                                If refusjon = 6 Then
                                    sRefHono(i) = Math.Round(CDec(DataKonv.IkkeNullTall(rsKasse.Fields("RefHon").Value) * mod_Tekniker.BNum(sAntall(i)) / 2))              'Max for behandlingen
                                Else
                                    sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("RefHon").Value) * mod_Tekniker.BNum(sAntall(i))  'Max for behandlingen
                                End If
                            End If
                        Else
                            If mod_Tekniker.BNum(sHono1(i)) < mod_Tekniker.BNum(rsKasse.Fields("RefHon").Value) Then
                                If refusjon = 6 Then
                                    sRefHono(i) = Math.Round(CDec(DataKonv.IkkeNullTall(rsKasse.Fields("RefHon").Value) * mod_Tekniker.BNum(sAntall(i)) / 2))              'Max for behandlingen
                                Else
                                    sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon").Value)       'Honokravet for behandlingen. Men maks for behandlingen
                                End If
                            Else
                                If refusjon = 6 Then
                                    sRefHono(i) = Math.Round(CDec(DataKonv.IkkeNullTall(rsKasse.Fields("RefHon").Value) * mod_Tekniker.BNum(sAntall(i)) / 2))              'Max for behandlingen
                                Else
                                    sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("RefHon").Value) * mod_Tekniker.BNum(sAntall(i))  'Max for behandlingen
                                End If
                            End If
                        End If
                    Else
                        If refusjon = 6 Then
                            sRefHono(i) = Math.Round(CDec(DataKonv.IkkeNullTall(rsKasse.Fields("RefHon").Value) * mod_Tekniker.BNum(sAntall(i)) / 2))              'Max for behandlingen
                        ElseIf sHono1(i) < DataKonv.IkkeNullTall(rsKasse.Fields("RefHon").Value) Then
                            sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon1").Value)      'Honokravet for behandlingen. Men maks for behandlingen
                        Else
                            sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("RefHon").Value) * mod_Tekniker.BNum(sAntall(i))  'Max for behandlingen
                        End If
                    End If
                ElseIf OpusNRefTypeID = OpusNRefType15.TUFKjort Then
                    If bDirekteOppg Then
                        sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon").Value)   'Hele honoraret
                    Else
                        sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon1").Value)   'Hele honoraret
                    End If
                    sRefHono(i) = 0
                Else
                    sHono1(i) = Math.Round(CDec(DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value)))   'Hele honoraret på siste side
                    If bDirekteOppg Then
                        sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon").Value)      'Honokravet for behandlingen. Men maks for behandlingen
                    Else
                        sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon1").Value)      'Honokravet for behandlingen. Men maks for behandlingen
                    End If
                End If

                ' Derives the own share from fee and refund. When both are negative, the own share
                ' is their difference, so -900 and -600 give -300. When the fee is below the
                ' refund, the refund is cut to the fee and the own share is 0, so 900 against 1000
                ' leaves a refund of 900. Otherwise it is fee minus refund, with both rounded
                ' first when refusjon is 6, so 900 against 600 gives 300. PerioB gets 0 in every
                ' case.
                If mod_Tekniker.BNum(sHono1(i)) < 0 And mod_Tekniker.BNum(sRefHono(i)) < 0 Then
                    If OpusNRefTypeID = OpusNRefType15.PerioB Then
                        sSumEget(i) = 0
                    Else
                        sSumEget(i) = CStr(mod_Tekniker.BNum(sHono1(i)) - mod_Tekniker.BNum(sRefHono(i)))
                    End If
                ElseIf mod_Tekniker.BNum(sHono1(i)) < mod_Tekniker.BNum(sRefHono(i)) Then
                    sRefHono(i) = CStr(mod_Tekniker.BNum(sHono1(i)))

                    sSumEget(i) = 0
                Else
                    If refusjon = 6 Then
                        If OpusNRefTypeID = OpusNRefType15.PerioB Then
                            sSumEget(i) = 0
                        Else
                            sSumEget(i) = CStr(Math.Round(CDec(mod_Tekniker.BNum(sHono1(i)))) - Math.Round(CDec(mod_Tekniker.BNum(sRefHono(i)))))              'Max for behandlingen
                        End If
                    Else
                        If OpusNRefTypeID = OpusNRefType15.PerioB Then
                            sSumEget(i) = 0
                        Else
                            sSumEget(i) = mod_Tekniker.BNum(sHono1(i)) - mod_Tekniker.BNum(sRefHono(i))      'Honokravet for behandlingen. Men maks for behandlingen
                        End If
                    End If
                End If

                ' Takst 501 with direct settlement and a type for which IsRefTakst15 is true
                ' clears the fee. With bKvittering, the refund becomes RefHon and the own share
                ' FKHon2 minus RefHon, so 700 and 500 give 200.
                If sRefTakst(i) = "501" Then
                    If bDirekteOppg Then       'Direkteoppgjør
                        If IsRefTakst15(OpusNRefTypeID) Then
                            sHono1(i) = ""
                            If bKvittering Then    'Kvitteringspasienter
                                sRefHono(i) = mod_Tekniker.BNum(rsKasse.Fields("RefHon").Value)
                                sSumEget(i) = mod_Tekniker.BNum(rsKasse.Fields("FKHon2").Value) - mod_Tekniker.BNum(rsKasse.Fields("RefHon").Value)
                            End If
                        End If
                    Else
                        If Not IsRefTakst15(OpusNRefTypeID) Then

                        End If
                    End If
                End If

                ' Takst 423 or 504 splits FKHon2 into 80 percent refund and 20 percent own share,
                ' so 5000 gives 4000 and 1000. The fee is cleared for IsRefTakst15 types, but kept
                ' for other IsFrikortRef15 types with bKvittering. IsFrikortRef15 types without
                ' bKvittering show FKHon with refund and own share blank. All other types show the
                ' fee with refund and own share 0. PerioB always gets own share 0.
                If sRefTakst(i) = "423" Or sRefTakst(i) = "504" Then    'Proteser
                    If IsRefTakst15(OpusNRefTypeID) Then
                        If IsFrikortRef15(OpusNRefTypeID, "") Then
                            If bKvittering Then    'Kvitteringspasienter
                                sHono1(i) = ""
                                If bDirekteOppg Then
                                    sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value) / 100 * 80      'Refunderbare sett på som full hono.
                                    If OpusNRefTypeID = OpusNRefType15.PerioB Then
                                        sSumEget(i) = 0
                                    Else
                                        sSumEget(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value) / 100 * 20 'Honokravet for behandlingen. Men maks for behandlingen
                                    End If
                                Else
                                    sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value) / 100 * 80  'Honokravet for behandlingen. Men maks for behandlingen
                                    If OpusNRefTypeID = OpusNRefType15.PerioB Then
                                        sSumEget(i) = 0
                                    Else
                                        sSumEget(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value) / 100 * 20 'Honokravet for behandlingen. Men maks for behandlingen
                                    End If
                                End If

                            Else
                                sHono1(i) = ""

                                sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value) / 100 * 80  'Honokravet for behandlingen. Men maks for behandlingen
                                If OpusNRefTypeID = OpusNRefType15.PerioB Then
                                    sSumEget(i) = 0
                                Else
                                    sSumEget(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value) / 100 * 20 'Honokravet for behandlingen. Men maks for behandlingen
                                End If
                            End If
                        Else
                            sHono1(i) = ""

                            sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value) / 100 * 80  'Honokravet for behandlingen. Men maks for behandlingen
                            If OpusNRefTypeID = OpusNRefType15.PerioB Then
                                sSumEget(i) = 0
                            Else
                                sSumEget(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value) / 100 * 20 'Honokravet for behandlingen. Men maks for behandlingen
                            End If
                        End If
                    Else
                        If IsFrikortRef15(OpusNRefTypeID, "") Then    'En av frikortordningene
                            If bKvittering Then    'Kvitteringspasienter
                                sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value) / 100 * 80  'Honokravet for behandlingen. Men maks for behandlingen
                                If OpusNRefTypeID = OpusNRefType15.PerioB Then
                                    sSumEget(i) = 0
                                Else
                                    sSumEget(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value) / 100 * 20  'Honokravet for behandlingen. Men maks for behandlingen
                                End If
                            Else                   'Hvis ikke kvitteringspasient
                                sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon").Value)       'Hele honoraret 
                                sRefHono(i) = ""     'Hele honoraret 
                                sSumEget(i) = ""
                            End If
                        Else                 'Ikke frikort ref.
                            If bDirekteOppg Then
                                If OpusNRefTypeID = OpusNRefType15.TUF OrElse OpusNRefTypeID = OpusNRefType15.TUFKjort Then
                                    sRefHono(i) = 0    'Ikke mindre eller over takst
                                    sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon").Value)
                                Else
                                    sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon").Value)   'Hele honoraret
                                    sRefHono(i) = 0      'Honokravet for behandlingen. Men maks for behandlingen
                                End If
                            Else
                                If OpusNRefTypeID = OpusNRefType15.TUF OrElse OpusNRefTypeID = OpusNRefType15.TUFKjort Then
                                    sRefHono(i) = 0    'Ikke mindre eller over takst
                                    sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon1").Value)
                                Else
                                    sHono1(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon1").Value)   'Hele honoraret
                                    sRefHono(i) = 0      'Honokravet for behandlingen. Men maks for behandlingen
                                End If
                            End If
                            sSumEget(i) = 0
                        End If
                    End If

                End If

                ' For Attrisjon and Hypo, the listed takster take FKHon or FKHon1 as the refund.
                ' Only the refund changes, so the own share keeps the value derived from the
                ' earlier refund.
                If OpusNRefTypeID = OpusNRefType15.Attrisjon OrElse OpusNRefTypeID = OpusNRefType15.Hypo Then
                    Select Case sRefTakst(i)
                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                            If bDirekteOppg Then
                                sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon").Value)
                            Else
                                sRefHono(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon1").Value)
                            End If
                    End Select
                End If

                ' For SAMK, PerioA and BittF the own share becomes FKHon2 minus FKHon, times the
                ' count, when Hon is below (RefBel minus RefHon) times the count, halved for
                ' refusjon 6. Example: RefBel 1000, RefHon 600, count 1 and refusjon not 6 give a
                ' limit of 400, so a Hon of 300 replaces the own share.
                If OpusNRefTypeID = OpusNRefType15.SAMK OrElse OpusNRefTypeID = OpusNRefType15.PerioA OrElse OpusNRefTypeID = OpusNRefType15.BittF Then   'Ortho og perio A
                    If refusjon = 6 Then
                        If mod_Tekniker.BNum(rsKasse.Fields("Hon").Value) < (rsKasse.Fields("RefBel").Value - rsKasse.Fields("RefHon").Value) / 2 * mod_Tekniker.BNum(sAntall(i)) Then
                            sSumEget(i) = CStr((mod_Tekniker.BNum(rsKasse.Fields("FKHon2").Value) - mod_Tekniker.BNum(rsKasse.Fields("FKHon").Value)) * mod_Tekniker.BNum(sAntall(i)))
                        End If
                    ElseIf mod_Tekniker.BNum(rsKasse.Fields("Hon").Value) < (rsKasse.Fields("RefBel").Value - rsKasse.Fields("RefHon").Value) * mod_Tekniker.BNum(sAntall(i)) Then
                        sSumEget(i) = CStr((mod_Tekniker.BNum(rsKasse.Fields("FKHon2").Value) - mod_Tekniker.BNum(rsKasse.Fields("FKHon").Value)) * mod_Tekniker.BNum(sAntall(i)))
                    End If
                End If

                ' PerioB shows no own share, except for takst 501 whose raw Refusjon is 10. That
                ' line shows FKHon2 as the own share, with fee and refund 0. The raw field is
                ' tested here, not the value with 75 subtracted.
                If OpusNRefTypeID = OpusNRefType15.PerioB Then
                    sSumEget(i) = ""
                    If sRefTakst(i) = "501" And rsKasse.Fields("Refusjon").Value = 10 Then
                        sHono1(i) = 0
                        sRefHono(i) = 0
                        sSumEget(i) = DataKonv.IkkeNullTall(rsKasse.Fields("FKHon2").Value)
                    End If
                End If
                ' For SAMK, takster 705 to 707 show no own share.
                If OpusNRefTypeID = OpusNRefType15.SAMK Then
                    Select Case sRefTakst(i)
                        Case "705", "706", "707"
                            sSumEget(i) = ""
                    End Select
                End If

                ' Totals are added before zeros are blanked, so the blanking below changes only
                ' the printed cells. Only the exact text "0" is blanked.
                SumRefus = SumRefus + mod_Tekniker.BNum(sRefHono(i))
                SumEget = SumEget + mod_Tekniker.BNum(sSumEget(i))
                SumHono = SumHono + mod_Tekniker.BNum(sHono1(i))

                If sRefHono(i) = "0" Then
                    sRefHono(i) = ""
                End If

                If sSumEget(i) = "0" Then
                    sSumEget(i) = ""
                End If

                If sHono1(i) = "0" Then
                    sHono1(i) = ""
                End If

                i = i + 1
                rsKasse.MoveNext()
            End While

            rsKasse.Close()
            rsKasse = Nothing
            OpusNRefTypeID = OpusNRefTypeIDOppgj
            ' The own-share total is set to 0 for types where IsRefTakst15 is false, for the
            ' listed group and for BittF with OpusNRefusionID 100. Because this happens before the
            ' part choice, such accounts never get Del II through a positive own share.
            If Not IsRefTakst15(OpusNRefTypeID) Then
                If OpusNRefTypeID = OpusNRefType15.PerioB Then
                    SumEget = 0
                Else
                    SumEget = 0
                End If
            End If

            If OpusNRefTypeID = OpusNRefType15.PerioB OrElse OpusNRefTypeID = OpusNRefType15.Attrisjon OrElse OpusNRefTypeID = OpusNRefType15.Hypo OrElse OpusNRefTypeID = OpusNRefType15.Allergi OrElse OpusNRefTypeID = OpusNRefType15.TannskadeA OrElse OpusNRefTypeID = OpusNRefType15.RøntgenLege Then
                If OpusNRefTypeID = OpusNRefType15.PerioB Then
                    SumEget = 0
                Else
                    SumEget = 0
                End If
            End If

            If OpusNRefTypeID = OpusNRefType15.BittF AndAlso OpusNRefusionID = 100 Then
                SumEget = 0
            End If

            ' s20 is refund plus own share with bKvittering and refund alone otherwise. So totals
            ' of 1200 and 300 give 1500 or 1200.
            If bKvittering Then
                s20 = SumRefus + SumEget
            Else
                s20 = SumRefus
            End If

            s24 = TKassenID
            ' A ContactType of -32000 builds only Del I, whatever bForce is.
            If UpgradeSupport.objPas.ContactType = -32000 Then
                bPrintCopy2 = True
            Else
                If Not bForce Then
                    If bKvittering Then
                        'Pas betalt hele honoraret og direkofakt:
                        'Frikort-egenandel da skal det alltid kun trykkes en side.
                        If Not bDirekteOppg Then
                            bPrintCopy2 = True
                        End If
                    Else
                        'Pas ikke betalt HELE honoraret viss honoraret ikke skal sendes direkte til trygder
                        If bDirekteOppg Then
                            If SumEget > 0 Then
                                bPrintCopy1 = True
                            End If
                        Else
                            bPrintCopy2 = True
                            If SumEget > 0 Then
                                bPrintCopy1 = True
                            End If
                        End If
                    End If
                Else
                    bPrintCopy2 = True
                    If bKvittering Then
                        'Pas betalt hele honoraret og direkofakt:
                        'Frikort-egenandel da skal det alltid kun trykkes en side.
                        bPrintCopy1 = False
                    Else
                        'Pas ikke betalt HELE honoraret viss honoraret ikke skal sendes direkte til trygder
                        If SumEget > 0 Then
                            bPrintCopy1 = True
                        End If
                    End If
                End If
            End If
        Else
            ' Without a journal, both parts are built with one page each. No line was counted, so
            ' those pages carry no rows.
            bPrintCopy2 = True
            bPrintCopy1 = True
            IDdoner = 1
        End If

        If OpusNRefTypeID = OpusNRefType15.PerioB Then
            SumEget = 0
        End If


        ' Del I: the header report is filled and run first, then each line page is run and its
        ' pages are appended to the header's document.
        If bPrintCopy2 Then
            oTrygg1 = New rptNoTRefusjon151
            With oTrygg1

                ' The header labels take the patient and account texts read above, so they stay
                ' empty when jrID is zero or less.
                .ID = s24
                CType(.Detail, Section).Tag = TOCItem
                .lblName.Text = T        'Pasientens navn
                .lblSSN.Text = X         'Personnr
                .lblAddress.Text = Y     'Addr.
                .lblDiagnosis.Text = Akt
                .lblICD10.Text = s4
                .lblIssueDate.Text = s13
                .lblIssuedBy.Text = s23
                ' Type images, the image pairs and the HPR label are set only with a journal. For
                ' Bitt, bTUFKjort picks Image33 or Image34, and for every type bRettighet picks
                ' Image35 or Image36.
                If jrID > 0 Then
                    If OpusNRefTypeID = OpusNRefType15.Bitt Then
                        If bTUFKjort Then
                            CType(.Image33, ARControl).Visible = True
                        Else
                            CType(.Image34, ARControl).Visible = True
                        End If
                    End If
                    If bRettighet Then
                        CType(.Image35, ARControl).Visible = True
                    Else
                        CType(.Image36, ARControl).Visible = True
                    End If
                    ' At most one image for the account type is made visible. sMT also fills
                    ' txtListedSmtCode, and YrkesSkade fills the teeth and decision-date fields. A
                    ' Bitt account shows an image only for OpusNRefusionID 1 to 5.
                    Select Case OpusNRefTypeID
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = sSykdomspunktNavn
                            CType(.ImageMedTilstand, ARControl).Visible = True       'MT
                        Case OpusNRefType15.LKGSpalte '"Leppe kjeve gane spalte"
                            CType(.ImageLeppeKjeveGane, ARControl).Visible = True       'LKG
                        Case OpusNRefType15.Kreft '"Kreft"
                            CType(.ImageSvulster, ARControl).Visible = True       'SV
                        Case OpusNRefType15.IB
                            CType(.ImageInfektionsForebygg, ARControl).Visible = True       'IB
                        Case OpusNRefType15.SAMK
                            CType(.ImageAnomali, ARControl).Visible = True       'AO
                        Case OpusNRefType15.PerioA
                            CType(.ImagePerdoA, ARControl).Visible = True       'PA
                        Case OpusNRefType15.PerioB
                            CType(.ImagePerdoB, ARControl).Visible = True       'PB
                        Case OpusNRefType15.TUF, OpusNRefType15.TUFKjort
                            CType(.ImageTUF, ARControl).Visible = True       'TUF
                        Case OpusNRefType15.BittF
                            CType(.ImageBittAnomaliExam, ARControl).Visible = True       'BF
                        Case OpusNRefType15.Bitt
                            Select Case OpusNRefusionID
                                Case 3   'Ortodonti - Tannstillingsavvik
                                    CType(.Image11, ARControl).Visible = True
                                Case 5   'Ortodonti - Tidlig intervensjon
                                    CType(.Image18, ARControl).Visible = True
                                Case 2    'Ortodonti - Komplisert tannstillingsavvik
                                    CType(.Image13, ARControl).Visible = True
                                Case 4   'Ortodonti - Komplisert tidlig intervensjon
                                    CType(.Image19, ARControl).Visible = True
                                Case 1   'Ortodonti - Alvorlig tannstillingsavvik
                                    CType(.Image15, ARControl).Visible = True
                            End Select
                        Case OpusNRefType15.Attrisjon '"Attrisjonskader"
                            CType(.ImageAttrition, ARControl).Visible = True       'AT
                        Case OpusNRefType15.Hypo
                            CType(.ImageHypoSaliv, ARControl).Visible = True       'HS
                        Case OpusNRefType15.Allergi
                            CType(.ImageAllergi, ARControl).Visible = True       'AB
                        Case OpusNRefType15.YrkesSkade
                            CType(.ImageYrkesskade, ARControl).Visible = True       'YE
                            .txtTeethNav.Text = strTennene
                            .txtVedtaktsDatoNav.Text = sVedtaksdato
                        Case OpusNRefType15.Krigspensjon
                            CType(.imgKrigsPension, ARControl).Visible = True       'KP
                        Case OpusNRefType15.TannskadeA
                            CType(.ImageOlyckeOmfattande, ARControl).Visible = True       'OLYCKA
                        Case OpusNRefType15.TannskadeB    'kr. 116 
                            CType(.ImageTannskadeTrauma, ARControl).Visible = True       'OLYCKA
                        Case OpusNRefType15.MEvne
                            CType(.ImageEgenOmsorg, ARControl).Visible = True
                        Case OpusNRefType15.ErklYrkesskade
                            CType(.imgTadlegeErklaringYrkesskade, ARControl).Visible = True       'EY
                        Case OpusNRefType15.RøntgenLege
                            CType(.imgXray, ARControl).Visible = True
                        Case OpusNRefType15.Tanntap
                            CType(.imgTanntap, ARControl).Visible = True
                    End Select

                    .lblTannlegeHpr.Text = strBarn

                End If
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"
                ' CanvasTag reads "T, kr amount". For IsRefTakst15 types the amount is refund plus
                ' own share with bKvittering and refund alone otherwise. BittF with
                ' OpusNRefusionID 100, and every other type, use fee plus refund plus own share,
                ' so a fee total of 1500 with the other totals 0 gives "kr 1500".
                .CanvasTag = T & ", kr " & s20
                If IsRefTakst15(OpusNRefTypeID) Then
                    If OpusNRefTypeID = OpusNRefType15.BittF Then
                        If OpusNRefusionID = 100 Then
                            .CanvasTag = T & ", kr " & (mod_Tekniker.BNum(SumHono) + mod_Tekniker.BNum(SumRefus) + mod_Tekniker.BNum(SumEget))
                        Else
                            If bKvittering Then
                                .CanvasTag = T & ", kr " & (mod_Tekniker.BNum(SumRefus) + mod_Tekniker.BNum(SumEget))
                            Else
                                .CanvasTag = T & ", kr " & (mod_Tekniker.BNum(SumRefus))
                            End If
                        End If
                    Else
                        If bKvittering Then
                            .CanvasTag = T & ", kr " & (mod_Tekniker.BNum(SumRefus) + mod_Tekniker.BNum(SumEget))
                        Else
                            .CanvasTag = T & ", kr " & (mod_Tekniker.BNum(SumRefus))
                        End If
                    End If
                Else
                    .CanvasTag = T & ", kr " & (mod_Tekniker.BNum(SumHono) + mod_Tekniker.BNum(SumRefus) + mod_Tekniker.BNum(SumEget))
                End If
                .sID = s24

                ' The header runs first so that its document exists when the line pages are
                ' appended to it.
                .Run()
            End With

            ' z is the next array index across pages and intLoop counts the rows on the current
            ' page. z carries on from page to page, while intLoop restarts at 0 for each page.
            z = 1
            Dim intLoop As Integer = 0
            Dim resPageloop As Integer

            ' One rptNoTRefusjon152 per page. Each page gets the bDeloppgjoer and bDirekteOppg
            ' images and shows imgCopyI only.
            For resPageloop = 1 To IDdoner
                oTrygg2 = New rptNoTRefusjon152

                intLoop = 0

                With oTrygg2
                    If bDeloppgjoer Then
                        CType(.imgDeloppgjorJa, ARControl).Visible = True
                    Else
                        CType(.imgDeloppgjorNei, ARControl).Visible = True
                    End If
                    If bDirekteOppg Then
                        CType(.imgDirektOppgjorJa, ARControl).Visible = True
                    Else
                        CType(.imgDirektOppgjorNei, ARControl).Visible = True
                    End If
                    CType(.imgCopyI, ARControl).Visible = True
                    CType(.imgCopyII, ARControl).Visible = False

                    ' Rows run from z until 16 are placed or the lines end. i turns the array
                    ' index into the row number 1 to 16 on the page, so with 20 lines the second
                    ' page holds indexes 17 to 20 as rows 1 to 4. Detail controls are looked up by
                    ' these names, so every row number used needs a matching control.
                    For intLinje = z To intSideNr
                        If resPageloop > 1 Then
                            i = intLinje - (16 * (resPageloop - 1))
                        Else
                            i = intLinje
                        End If
                        ' A date field is added only for a non-empty date text. Date.Parse reads
                        ' back the Short Date text formatted earlier under the same culture.
                        If sTempTann(intLinje) <> "" Then
                            .Fields.Add("txtDate" & i)
                            .Fields("txtDate" & i).Value = Date.Parse(sTempTann(intLinje).ToString).ToShortDateString

                            CType(.Detail, Section).Controls("txtDate" & i).DataField = "txtDate" & i
                        End If
                        ' Each cell is a report field bound through DataField to the Detail
                        ' control of the same name.
                        .Fields.Add("txtTooth" & i)
                        .Fields("txtTooth" & i).Value = sTannBeh(intLinje)

                        CType(.Detail, Section).Controls("txtTooth" & i).DataField = "txtTooth" & i
                        .Fields.Add("txtText" & i)
                        .Fields("txtText" & i).Value = sRefTakst(intLinje)

                        CType(.Detail, Section).Controls("txtText" & i).DataField = "txtText" & i

                        ' The amount columns follow the account type. PerioA and SAMK show refund
                        ' and own share. BittF shows the fee when OpusNRefusionID is 100, and
                        ' refund and own share otherwise. The listed group shows refund only, and
                        ' every other type shows the fee.
                        Select Case OpusNRefTypeID
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & i)
                                .Fields("txtRefund" & i).Value = sRefHono(intLinje)

                                CType(.Detail, Section).Controls("txtRefund" & i).DataField = "txtRefund" & i
                                .Fields.Add("txtOwnRisk" & i)
                                .Fields("txtOwnRisk" & i).Value = sSumEget(intLinje)

                                CType(.Detail, Section).Controls("txtOwnRisk" & i).DataField = "txtOwnRisk" & i
                            Case OpusNRefType15.BittF
                                If OpusNRefusionID = 100 Then
                                    .Fields.Add("txtRate" & i)
                                    .Fields("txtRate" & i).Value = sHono1(intLinje)

                                    CType(.Detail, Section).Controls("txtRate" & i).DataField = "txtRate" & i
                                Else
                                    .Fields.Add("txtRefund" & i)
                                    .Fields("txtRefund" & i).Value = sRefHono(intLinje)

                                    CType(.Detail, Section).Controls("txtRefund" & i).DataField = "txtRefund" & i
                                    .Fields.Add("txtOwnRisk" & i)
                                    .Fields("txtOwnRisk" & i).Value = sSumEget(intLinje)

                                    CType(.Detail, Section).Controls("txtOwnRisk" & i).DataField = "txtOwnRisk" & i
                                End If

                            Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & i)
                                .Fields("txtRefund" & i).Value = sRefHono(intLinje)

                                CType(.Detail, Section).Controls("txtRefund" & i).DataField = "txtRefund" & i
                            Case Else
                                .Fields.Add("txtRate" & i)
                                .Fields("txtRate" & i).Value = sHono1(intLinje)

                                CType(.Detail, Section).Controls("txtRate" & i).DataField = "txtRate" & i
                        End Select

                        ' A count is printed only when it is above 1.
                        If mod_Tekniker.BNum(sAntall(intLinje)) > 1 Then
                            .Fields.Add("txtAntall" & i)
                            .Fields("txtAntall" & i).Value = sAntall(intLinje)

                            CType(.Detail, Section).Controls("txtAntall" & i).DataField = "txtAntall" & i
                        End If

                        z = z + 1
                        intLoop = intLoop + 1

                        ' Stops after 16 rows; z already points at the first row of the next page.
                        If intLoop = 16 Then
                            Exit For
                        End If
                    Next intLinje

                    ' Totals are printed only on the last page and follow the same columns. The
                    ' fee total serves every type not matched by an earlier case.
                    If resPageloop = IDdoner Then
                        With oTrygg2
                            Select Case OpusNRefTypeID
                                Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                    .txtSumRefund.Text = SumRefus
                                    .txtSumOwnRisk.Text = SumEget
                                Case OpusNRefType15.BittF
                                    If OpusNRefusionID = 100 Then
                                        .txtSumHonorar.Text = SumHono
                                    Else
                                        .txtSumRefund.Text = SumRefus
                                        .txtSumOwnRisk.Text = SumEget
                                    End If

                                Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                    .txtSumRefund.Text = SumRefus
                                Case OpusNRefType15.YrkesSkade
                                    .txtSumHonorar.Text = SumHono
                                Case OpusNRefType15.sMT
                                    .txtSumHonorar.Text = SumHono
                                Case OpusNRefType15.Tanntap
                                    .txtSumHonorar.Text = SumHono

                                Case Else
                                    .txtSumHonorar.Text = SumHono
                            End Select

                            ' txtSumTotal, refund plus own share, is filled only with bKvittering.
                            ' It needs either an IsFrikortRef15 type other than BittF, or BittF
                            ' with OpusNRefusionID 0.
                            If bKvittering Then    'Kvitteringspasienter
                                If IsFrikortRef15(OpusNRefTypeID, "") And Not OpusNRefTypeID = OpusNRefType15.BittF Then
                                    .txtSumTotal.Text = SumRefus + SumEget
                                ElseIf OpusNRefTypeID = OpusNRefType15.BittF And OpusNRefusionID = 0 Then
                                    .txtSumTotal.Text = SumRefus + SumEget
                                End If

                            End If
                        End With
                    End If
                    ' The footer repeats on every page: the account's Dato, the dentist texts, the
                    ' ID and, with a journal, WkrPrint.ProviderID.
                    .lblDate.Text = sDato                        'Dato
                    .lblDentistName.Text = DentistName
                    .lblDentistTel.Text = DentistTel
                    .lblDentistAddress.Text = DentistAdr
                    .lblDentistPostOffice.Text = DentistPostNr
                    .lblID.Text = "ID: " & s24
                    .lblHprNumber.Text = If(jrID > 0, UpgradeSupport.WkrPrint.ProviderID, "")

                    ' Each page is laid out before its pages move into the header's document, so
                    ' the part reads as the header followed by the line pages in order.
                    .Run()

                    oTrygg1.Document.Pages.AddRange(oTrygg2.Document.Pages)
                End With
            Next resPageloop


            ' If Del II is also built, it replaces this return value, or without PrintRpt is
            ' added to it.
            SkrivNoTrygdSkjema15 = oTrygg1
            If PrintRpt Then
                PrintUI.PrintReport(oTrygg1, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & s24, PrintType.Standard)
            End If
            ' Lets the window process pending messages before Del II is built.
            System.Windows.Forms.Application.DoEvents()
        End If
        If bPrintCopy1 Then
            oTrygg1 = New rptNoTRefusjon151
            With oTrygg1
                .ID = s24
                CType(.Detail, Section).Tag = TOCItem
                .lblName.Text = T        'Pasientens navn
                .lblSSN.Text = X         'Personnr
                .lblAddress.Text = Y     'Addr.
                .lblDiagnosis.Text = Akt
                .lblICD10.Text = s4
                .lblIssueDate.Text = s13
                .lblIssuedBy.Text = s23
                If jrID > 0 Then
                    If OpusNRefTypeID = OpusNRefType15.Bitt Then
                        If bTUFKjort Then
                            CType(.Image33, ARControl).Visible = True
                        Else
                            CType(.Image34, ARControl).Visible = True
                        End If
                    End If
                    If bRettighet Then
                        CType(.Image35, ARControl).Visible = True
                    Else
                        CType(.Image36, ARControl).Visible = True
                    End If
                    Select Case OpusNRefTypeID
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = sSykdomspunktNavn
                            CType(.ImageMedTilstand, ARControl).Visible = True       'MT
                        Case OpusNRefType15.LKGSpalte '"Leppe kjeve gane spalte"
                            CType(.ImageLeppeKjeveGane, ARControl).Visible = True       'LKG
                        Case OpusNRefType15.Kreft '"Kreft"
                            CType(.ImageSvulster, ARControl).Visible = True       'SV
                        Case OpusNRefType15.IB
                            CType(.ImageInfektionsForebygg, ARControl).Visible = True       'IB
                        Case OpusNRefType15.SAMK
                            CType(.ImageAnomali, ARControl).Visible = True       'AO
                        Case OpusNRefType15.PerioA
                            CType(.ImagePerdoA, ARControl).Visible = True       'PA
                        Case OpusNRefType15.PerioB
                            CType(.ImagePerdoB, ARControl).Visible = True       'PB
                        Case OpusNRefType15.TUF, OpusNRefType15.TUFKjort
                            CType(.ImageTUF, ARControl).Visible = True       'TUF
                        Case OpusNRefType15.BittF
                            CType(.ImageBittAnomaliExam, ARControl).Visible = True       'BF
                        Case OpusNRefType15.Bitt
                            Select Case OpusNRefusionID
                                Case 3   'Ortodonti - Tannstillingsavvik
                                    CType(.Image11, ARControl).Visible = True
                                Case 5   'Ortodonti - Tidlig intervensjon
                                    CType(.Image18, ARControl).Visible = True
                                Case 2    'Ortodonti - Komplisert tannstillingsavvik
                                    CType(.Image13, ARControl).Visible = True
                                Case 4   'Ortodonti - Komplisert tidlig intervensjon
                                    CType(.Image19, ARControl).Visible = True
                                Case 1   'Ortodonti - Alvorlig tannstillingsavvik
                                    CType(.Image15, ARControl).Visible = True
                            End Select
                        Case OpusNRefType15.Attrisjon '"Attrisjonskader"
                            CType(.ImageAttrition, ARControl).Visible = True       'AT
                        Case OpusNRefType15.Hypo
                            CType(.ImageHypoSaliv, ARControl).Visible = True       'HS
                        Case OpusNRefType15.Allergi
                            CType(.ImageAllergi, ARControl).Visible = True       'AB
                        Case OpusNRefType15.YrkesSkade
                            CType(.ImageYrkesskade, ARControl).Visible = True       'YE
                            .txtTeethNav.Text = strTennene
                            .txtVedtaktsDatoNav.Text = sVedtaksdato
                        Case OpusNRefType15.Krigspensjon
                            CType(.imgKrigsPension, ARControl).Visible = True       'KP
                        Case OpusNRefType15.TannskadeA
                            CType(.ImageOlyckeOmfattande, ARControl).Visible = True       'OLYCKA
                        Case OpusNRefType15.TannskadeB    'kr. 116 
                            CType(.ImageTannskadeTrauma, ARControl).Visible = True       'OLYCKA
                        Case OpusNRefType15.MEvne
                            CType(.ImageEgenOmsorg, ARControl).Visible = True
                        Case OpusNRefType15.ErklYrkesskade
                            CType(.imgTadlegeErklaringYrkesskade, ARControl).Visible = True       'EY
                        Case OpusNRefType15.RøntgenLege
                            CType(.imgXray, ARControl).Visible = True
                        Case OpusNRefType15.Tanntap
                            CType(.imgTanntap, ARControl).Visible = True
                    End Select

                    .lblTannlegeHpr.Text = strBarn

                End If
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
                .CanvasTag = T & ", kr " & s20
                If IsRefTakst15(OpusNRefTypeID) Then
                    If OpusNRefTypeID = OpusNRefType15.BittF Then
                        If OpusNRefusionID = 100 Then
                            .CanvasTag = T & ", kr " & (mod_Tekniker.BNum(SumHono) + mod_Tekniker.BNum(SumRefus) + mod_Tekniker.BNum(SumEget))
                        Else
                            If bKvittering Then
                                .CanvasTag = T & ", kr " & (mod_Tekniker.BNum(SumRefus) + mod_Tekniker.BNum(SumEget))
                            Else
                                .CanvasTag = T & ", kr " & (mod_Tekniker.BNum(SumRefus))
                            End If
                        End If
                    Else
                        If bKvittering Then
                            .CanvasTag = T & ", kr " & (mod_Tekniker.BNum(SumRefus) + mod_Tekniker.BNum(SumEget))
                        Else
                            .CanvasTag = T & ", kr " & (mod_Tekniker.BNum(SumRefus))
                        End If
                    End If
                Else
                    .CanvasTag = T & ", kr " & (mod_Tekniker.BNum(SumHono) + mod_Tekniker.BNum(SumRefus) + mod_Tekniker.BNum(SumEget))
                End If
                .sID = s24

                .Run()
            End With

            ' z goes back to 1 so that Del II lists every line again from the first index.
            z = 1
            Dim intLoop As Integer = 0
            Dim resPageloop As Integer

            For resPageloop = 1 To IDdoner
                oTrygg2 = New rptNoTRefusjon152

                intLoop = 0

                With oTrygg2
                    If bDeloppgjoer Then
                        CType(.imgDeloppgjorJa, ARControl).Visible = True
                    Else
                        CType(.imgDeloppgjorNei, ARControl).Visible = True
                    End If
                    If bDirekteOppg Then
                        CType(.imgDirektOppgjorJa, ARControl).Visible = True
                    Else
                        CType(.imgDirektOppgjorNei, ARControl).Visible = True
                    End If
                    ' The copy images are the reverse of Del I.
                    CType(.imgCopyI, ARControl).Visible = False
                    CType(.imgCopyII, ARControl).Visible = True
                    For intLinje = z To intSideNr
                        If resPageloop > 1 Then
                            i = intLinje - (16 * (resPageloop - 1))
                        Else
                            i = intLinje
                        End If
                        If sTempTann(intLinje) <> "" Then
                            .Fields.Add("txtDate" & i)
                            .Fields("txtDate" & i).Value = Date.Parse(sTempTann(intLinje).ToString).ToShortDateString

                            CType(.Detail, Section).Controls("txtDate" & i).DataField = "txtDate" & i
                        End If
                        .Fields.Add("txtTooth" & i)
                        .Fields("txtTooth" & i).Value = sTannBeh(intLinje)

                        CType(.Detail, Section).Controls("txtTooth" & i).DataField = "txtTooth" & i
                        .Fields.Add("txtText" & i)
                        .Fields("txtText" & i).Value = sRefTakst(intLinje)

                        CType(.Detail, Section).Controls("txtText" & i).DataField = "txtText" & i

                        Select Case OpusNRefTypeID
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & i)
                                .Fields("txtRefund" & i).Value = sRefHono(intLinje)

                                CType(.Detail, Section).Controls("txtRefund" & i).DataField = "txtRefund" & i
                                .Fields.Add("txtOwnRisk" & i)
                                .Fields("txtOwnRisk" & i).Value = sSumEget(intLinje)

                                CType(.Detail, Section).Controls("txtOwnRisk" & i).DataField = "txtOwnRisk" & i
                            Case OpusNRefType15.BittF
                                If OpusNRefusionID = 100 Then
                                    .Fields.Add("txtRate" & i)
                                    .Fields("txtRate" & i).Value = sHono1(intLinje)

                                    CType(.Detail, Section).Controls("txtRate" & i).DataField = "txtRate" & i
                                Else
                                    .Fields.Add("txtRefund" & i)
                                    .Fields("txtRefund" & i).Value = sRefHono(intLinje)

                                    CType(.Detail, Section).Controls("txtRefund" & i).DataField = "txtRefund" & i
                                    .Fields.Add("txtOwnRisk" & i)
                                    .Fields("txtOwnRisk" & i).Value = sSumEget(intLinje)

                                    CType(.Detail, Section).Controls("txtOwnRisk" & i).DataField = "txtOwnRisk" & i
                                End If

                            Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & i)
                                .Fields("txtRefund" & i).Value = sRefHono(intLinje)

                                CType(.Detail, Section).Controls("txtRefund" & i).DataField = "txtRefund" & i
                            Case Else
                                .Fields.Add("txtRate" & i)
                                .Fields("txtRate" & i).Value = sHono1(intLinje)

                                CType(.Detail, Section).Controls("txtRate" & i).DataField = "txtRate" & i
                        End Select

                        If mod_Tekniker.BNum(sAntall(intLinje)) > 1 Then
                            .Fields.Add("txtAntall" & i)
                            .Fields("txtAntall" & i).Value = sAntall(intLinje)

                            CType(.Detail, Section).Controls("txtAntall" & i).DataField = "txtAntall" & i
                        End If

                        z = z + 1
                        intLoop = intLoop + 1

                        If intLoop = 16 Then
                            Exit For
                        End If
                    Next intLinje

                    If resPageloop = IDdoner Then
                        With oTrygg2
                            Select Case OpusNRefTypeID
                                Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                    .txtSumRefund.Text = SumRefus
                                    .txtSumOwnRisk.Text = SumEget
                                Case OpusNRefType15.BittF
                                    If OpusNRefusionID = 100 Then
                                        .txtSumHonorar.Text = SumHono
                                    Else
                                        .txtSumRefund.Text = SumRefus
                                        .txtSumOwnRisk.Text = SumEget
                                    End If

                                Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                    .txtSumRefund.Text = SumRefus
                                Case OpusNRefType15.YrkesSkade
                                    .txtSumHonorar.Text = SumHono
                                Case OpusNRefType15.sMT
                                    .txtSumHonorar.Text = SumHono
                                Case OpusNRefType15.Tanntap
                                    .txtSumHonorar.Text = SumHono

                                Case Else
                                    .txtSumHonorar.Text = SumHono
                            End Select

                            If bKvittering Then    'Kvitteringspasienter
                                If IsFrikortRef15(OpusNRefTypeID, "") And Not OpusNRefTypeID = OpusNRefType15.BittF Then
                                    .txtSumTotal.Text = SumRefus + SumEget
                                ElseIf OpusNRefTypeID = OpusNRefType15.BittF And OpusNRefusionID = 0 Then
                                    .txtSumTotal.Text = SumRefus + SumEget
                                End If

                            End If
                        End With
                    End If
                    .lblDate.Text = sDato                        'Dato
                    .lblDentistName.Text = DentistName
                    .lblDentistTel.Text = DentistTel
                    .lblDentistAddress.Text = DentistAdr
                    .lblDentistPostOffice.Text = DentistPostNr
                    .lblID.Text = "ID: " & s24
                    .lblHprNumber.Text = If(jrID > 0, UpgradeSupport.WkrPrint.ProviderID, "")

                    .Run()

                    oTrygg1.Document.Pages.AddRange(oTrygg2.Document.Pages)
                End With
            Next resPageloop


            If bPrintCopy2 And Not PrintRpt Then
                SkrivNoTrygdSkjema15.Document.Pages.AddRange(oTrygg1.Document.Pages)
            Else
                SkrivNoTrygdSkjema15 = oTrygg1
            End If
            ' Del II is printed as its own job, separate from Del I.
            If PrintRpt Then
                PrintUI.PrintReport(oTrygg1, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & s24, PrintType.Standard)
            End If
            System.Windows.Forms.Application.DoEvents()
        End If
        ' A normal run leaves here and skips the error handler.
        Exit Function

' Reports the error under the function's name and clears it, then closes the recordset if it is
' still open. The function returns the report last assigned to its name, which is the empty report
' or Del I.
Feil:
        ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema15")
        Err.Clear()
        If rsKasse IsNot Nothing AndAlso rsKasse.State <> ADODB.ObjectStateEnum.adStateClosed Then rsKasse.Close()

    End Function

End Module
