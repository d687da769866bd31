' Builds the refund claim form for the claim linked to one journal entry as one or two
' ActiveReport copies, optionally prints them, and returns one of them. It first reads the patient
' row and the claim header through the journal entry. It then walks the claim's journal lines into
' parallel per-line arrays of fee, refund part and own share while summing totals; the rules
' depend on the claim's RegType, Refusjon, MuntlighAvtale and Frikort. Both copy-building blocks
' read those arrays and totals, and differ in copy mark, document name and one sum rule. Option
' Strict Off lets numbers flow into the string arrays and label texts without explicit conversion.
Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.General

Partial Public Module Norsk



    Function SkrivNoTrygdSkjema09(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Any runtime error jumps to ErrorHandler and skips every later step. A copy already built
        ' and printed stays printed, and the second copy is then not produced.
        On Error GoTo ErrorHandler
        Dim N As Long
        Dim I As String
        Dim R As ADODB.Recordset
        Dim rpt As rptNoTRefusjon09 ' ActiveReport
        Dim rptDuplicate As rptNoTRefusjon09 ' ActiveReport
        Dim TannlegeNavn, Postnr, Kommune, PasientNavn, Fodselsnummer, Adresse, Diagnose, ICD10, IssueDate, IssuedBy, Name As String
        ' In VB.NET the single As String applies to every name in the list, so each is a String
        ' array with indexes 0 to 30; only 1 to 30 are filled, one per treatment line. Honorar,
        ' RefHon and FraHonorar hold amounts as text, where an empty cell prints blank, and are
        ' read back through BNum for sums and comparisons.
        Dim BehDato(30), TannNav(30), TannTags(30), RegTakst(30), Honorar(30), RefHon(30) As String
        Dim FraHonorar(30) As String
        Dim Antall(30) As String
        ' TotHon, TotRef and TotEget sum the fee, refund and own-share cells over the read lines.
        ' TotEget is then zeroed by several claim-type rules before it is printed or used to
        ' choose copies.
        Dim TotHon As Decimal, TotRef As Decimal, TotEget As Decimal
        Dim sSum As String
        Dim AntBil As Long, Linje As Long, Regning As Long
        Dim Takst, Takstgruppe, NyTann, KP, Tann As String
        Dim TVR As Long
        ' The shared As Boolean types all four names, so each starts False; Frikort only turns
        ' True when the claim carries a PasFrikortDato.
        Dim Rettighet, MuntlighAvtale, NyPasient, Frikort As Boolean
        Dim bUseRapportI, bUseRapportII, bDirekteGiro As Boolean
        ' RegType is read from the claim header and can be switched to TUFKjort inside the line
        ' loop; its final value drives the totals rules, the copy choice and the column layout of
        ' both copies.
        Dim RegType As OpusNRefType09
        Dim Refusjon As Integer
        Dim RegNr As Integer

        ' TVRDataID stays "0" when jrID is not positive or no claim row is found; it is printed as
        ' the form ID and appended to the print job names.
        Dim TVRDataID As String = "0"
        Dim sTannlegeDato As String = ""
        Dim sWorkerName As String = ""
        Dim sWorkerTel As String = ""
        Dim sWorkerAddress As String = ""
        Dim sWorkerPostadr As String = ""
        Dim sRegningType As String = ""
        Dim sHPR As String = ""
        Dim sDirekteBilletterSkrevet As Boolean
        Dim sDelOppgjor As String = ""

        ' bPeriodonti is set when a PerioB claim has a line with takst "1" to "4"; it decides
        ' whether own-share amounts survive the zeroing rules and whether the own-risk sum is
        ' printed.
        Dim bPeriodonti As Boolean = False

        ' Assigned first so the caller always gets a report object. This empty report is what
        ' comes back when neither copy is chosen, for example Frikort with MuntlighAvtale and no
        ' bForce, or when an error occurs before a copy is assigned.
        SkrivNoTrygdSkjema09 = New DataDynamics.ActiveReports.ActiveReport

        ' Only a positive jrID reads data; the Else branch builds both copies blank.
        If jrID > 0 Then
            R = New ADODB.Recordset
            ' The WHERE on Journal.ID drops every unmatched row of the LEFT JOIN, so the query
            ' returns the patient of that one journal entry, or nothing when the entry does not
            ' exist. In that case the patient texts stay empty.
            I = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            R.Open(I, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not R.EOF Then
                PasientNavn = IkkeNull(R.Fields("Lastname").Value) & ", " & IkkeNull(R.Fields("Firstname").Value)
                ' The birth date is formatted as day, month and two-digit year, and PersonalNo
                ' follows after one space, giving the form's eleven-digit style identity text.
                Fodselsnummer = VB6.Format(IkkeNull(R.Fields("BirthDate").Value), "ddmmyy") & " " & IkkeNull(R.Fields("PersonalNo").Value)
                Adresse = IkkeNull(R.Fields("Address1").Value) & " " & IkkeNull(R.Fields("PostalCode").Value) & " " & R.Fields("City").Value
                ' The municipality is looked up by MunicipalityCode when it is present, and
                ' otherwise by the patient's postal code.
                If Not IsDBNull(R.Fields("MunicipalityCode").Value) Then
                    KommNavnAvKommnr(R.Fields("MunicipalityCode").Value)
                Else
                    KommNavnAvPostnr(IkkeNull(R.Fields("PostalCode").Value))
                End If
            End If

            R.Close()
            R = New ADODB.Recordset
            ' The claim header is the TKassen row that the journal entry points to through TVRID;
            ' BID, RID and Dato come from the journal entry itself for the practitioner and the
            ' form date.
            I = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            R.Open(I, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not R.EOF Then
                ' If the journal has no claim row, TVR stays 0, and no line is read below.
                TVR = IkkeNullTall(R.Fields("ID").Value)
                ' The journal date, in short-date form, is what prints as the form date next to
                ' the practitioner details.
                sTannlegeDato = VB6.Format(IkkeNull(R.Fields("Dato").Value), "Short Date")

                ' IniWorker must run before the WkrPrint properties below are read, because they
                ' describe the practitioner chosen by this entry's BID and RID.
                WkrPrint.IniWorker(R.Fields("BID").Value, R.Fields("RID").Value)
                sWorkerName = WkrPrint.WkrFullName
                If WkrPrint.Tel1 <> "" Then
                    sWorkerTel = "Tlf: " & WkrPrint.Tel1
                End If
                ' The address joins Adr1 and Adr2 with a comma only when both are set. For example
                ' Adr1 "Storgata 1" with Adr2 "2. etg" gives "Storgata 1, 2. etg", and either one
                ' alone is used as it is.
                If WkrPrint.Adr1 <> "" Then
                    sWorkerAddress = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then
                        sWorkerAddress = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                    End If
                Else
                    If WkrPrint.Adr2 <> "" Then
                        sWorkerAddress = WkrPrint.Adr2
                    End If
                End If
                sWorkerPostadr = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                Diagnose = IkkeNull(R.Fields("PasDiagnose").Value)
                ICD10 = IkkeNull(R.Fields("PasICD10").Value)
                ' These Boolean flags take the column values directly. With Option Strict Off a
                ' DBNull here cannot convert to Boolean and ends in the error handler.
                NyPasient = R.Fields("NyPasient").Value
                NyTann = IkkeNull(R.Fields("PasForrigeTannlege").Value)
                ' Only the presence of PasFrikortDato sets Frikort. The date text itself prints as
                ' IssueDate, and PasFrikortTrygdekontor prints as IssuedBy.
                IssueDate = IkkeNull(R.Fields("PasFrikortDato").Value)
                If IssueDate <> "" Then
                    Frikort = True
                End If
                IssuedBy = IkkeNull(R.Fields("PasFrikortTrygdekontor").Value)
                MuntlighAvtale = R.Fields("DirekteOppgjor").Value
                sRegningType = NoRefTypeLangTekst08(IkkeNullTall(R.Fields("Regningtype").Value))
                Rettighet = R.Fields("Rettighet").Value
                ' RegType selects the claim rules. Refusjon, read from RefusjonOrto, picks the
                ' Bitt mark on the form and splits BittF into its Refusjon 100, 0 and other cases.
                RegType = BNum(R.Fields("Regningtype").Value)
                Refusjon = BNum(R.Fields("RefusjonOrto").Value)
                ' For Bitt claims the type text gets the percent from SettRefProsent appended.
                ' Refusjon 4 or 5 sets sDirekteBilletterSkrevet, which later chooses Image33 over
                ' Image34.
                If RegType = OpusNRefType09.Bitt Then
                    sRegningType = sRegningType & " - " & SettRefProsent(IkkeNullTall(R.Fields("RefusjonOrto").Value)) & "%"
                    If Refusjon = 4 Or Refusjon = 5 Then
                        sDirekteBilletterSkrevet = True
                    Else
                        sDirekteBilletterSkrevet = False
                    End If
                Else
                    sDirekteBilletterSkrevet = False
                End If

                bDirekteGiro = R.Fields("DirekteGiro").Value
                sHPR = BStr(R.Fields("HPR").Value)

                ' A DelOppgjorNr of zero or less is kept as empty text. That makes the form show
                ' Image28 instead of Image27 and leave the number label blank.
                If BNum(R.Fields("DelOppgjorNr").Value) > 0 Then
                    sDelOppgjor = BStr(R.Fields("DelOppgjorNr").Value)
                Else
                    sDelOppgjor = ""
                End If
            End If

            I = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & TVR & " AND Kode NOT IN (32000,32001,22400)"
            ' N is the number of 30-line pages the lines would need: 31 lines give (31-1)\30+1 =
            ' 2, and 30 lines give 1. With no lines, -1\30 truncates to 0, so N is still 1.
            N = (CLng(sqlGet(I, True, Nothing)) - 1) \ 30 + 1


            R.Close()
            R = New ADODB.Recordset
            ' The same code filter as the count selects the lines, with no ORDER BY, so the form
            ' rows follow the order the provider returns.
            I = "SELECT * FROM Journal WHERE Journal.TVRID = " & TVR & " AND Kode NOT IN (32000,32001,22400)"
            R.Open(I, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            TotRef = 0
            TotEget = 0
            Linje = 1
            ' With TVR at 0 the query still runs with TVRID = 0, but the TVR > 0 guard keeps its
            ' rows from being read.
            Do While TVR > 0 AndAlso Not R.EOF
                ' The form holds 30 rows, so after a warning any further lines are neither printed
                ' nor counted in the totals.
                If Linje > 30 Then
                    MsgBox("Flere enn " & 30 & " behandlingslinjer funnet", MsgBoxStyle.Exclamation)
                    Exit Do
                End If

                ' A Refusjon value of 75 or more switches RegType to TUFKjort and stores the rest
                ' in RegNr; for example 81 gives RegNr 6. Neither is reset, so the switch holds
                ' for every later line and for the rest of the form.
                If BNum(R.Fields("Refusjon").Value) >= 75 Then
                    RegNr = R.Fields("Refusjon").Value - 75
                    RegType = OpusNRefType09.TUFKjort
                End If
                If Not IsDBNull(R.Fields("BehDato").Value) Then
                    BehDato(Linje) = VB.Format(IkkeNull(R.Fields("BehDato").Value), "Short Date")
                Else
                    ' Skal ikke være nødvendig, men settes av ID funksjonen. Det kan ikke være på dette skjema behandlingsdatoen settes til registreringsdato automatisk
                    BehDato(Linje) = VB.Format(IkkeNull(R.Fields("Dato").Value), "Short Date")
                End If
                ' The tooth cell is the tooth number followed by the surface text that
                ' JOURNAL1.Flater builds from FL1 to FL5.
                TannNav(Linje) = BStr(R.Fields("Tann").Value) & " " & JOURNAL1.Flater(BNum(R.Fields("Tann").Value), R.Fields("FL1").Value, R.Fields("FL2").Value, R.Fields("FL3").Value, R.Fields("FL4").Value, R.Fields("FL5").Value, 0, 0)
                RegTakst(Linje) = IkkeNull(R.Fields("TakstIDRef").Value)
                ' Takst "1" to "4" on a PerioB claim marks the claim as having own-share lines,
                ' which keeps TotEget and shows the own-risk cells and sum.
                If RegType = OpusNRefType09.PerioB Then
                    Select Case RegTakst(Linje)
                        Case "1", "2", "3", "4"
                            bPeriodonti = True
                    End Select
                End If
                ' The count is printed only for rates that use one and only when CodeX exceeds 1;
                ' every other line counts as 1. The non-short-circuit And evaluates both sides.
                If JOURNAL1.RateUsesNoOf(IkkeNullTall(R.Fields("Kode").Value)) And IkkeNullTall(R.Fields("CodeX").Value) > 1 Then
                    Antall(Linje) = R.Fields("CodeX").Value
                Else
                    Antall(Linje) = 1
                End If

                ' Add honorar
                If RegType = OpusNRefType09.Bitt Then
                    ' For Bitt, MuntlighAvtale prints FKHon, and otherwise FKHon1. RefHon is not
                    ' set here, so it stays empty unless the 424 or 501 rules below fill it.
                    If MuntlighAvtale Then
                        ' In dental agreement print Honorar
                        Honorar(Linje) = IkkeNullTall(R.Fields("FKHon").Value)
                    Else
                        Honorar(Linje) = IkkeNullTall(R.Fields("FKHon1").Value)
                    End If
                ElseIf RegType = OpusNRefType09.BittF And Refusjon = 100 Then
                    If MuntlighAvtale Then
                        ' In dental agreement print Honorar
                        Honorar(Linje) = IkkeNullTall(R.Fields("FKHon").Value)
                    Else
                        Honorar(Linje) = IkkeNullTall(R.Fields("FKHon1").Value)
                    End If
                ElseIf RegType = OpusNRefType09.BittF And Refusjon <> 100 Then
                    ' For other BittF claims the fee is FKHon2. Under MuntlighAvtale with Frikort,
                    ' a fee below RefHon gives FKHon, and otherwise RefHon times the count, halved
                    ' unrounded when RegNr is 6: RefHon 255 with count 1 gives 127.5.
                    Honorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value)
                    If MuntlighAvtale Then
                        ' In dental agreement print calculated referral part from paid proc (if the proc it self does not reach the referral)
                        If Frikort Then
                            If BNum(Honorar(Linje)) < BNum(R.Fields("RefHon").Value) Then
                                If RegNr = 6 Then
                                    RefHon(Linje) = IkkeNullTall(R.Fields("FKHon").Value)
                                Else
                                    RefHon(Linje) = IkkeNullTall(R.Fields("FKHon").Value)
                                End If
                            Else
                                If RegNr = 6 Then
                                    RefHon(Linje) = (IkkeNullTall(R.Fields("RefHon").Value) * BNum(Antall(Linje))) / 2
                                Else
                                    RefHon(Linje) = IkkeNullTall(R.Fields("RefHon").Value) * BNum(Antall(Linje))
                                End If
                            End If
                        Else
                            RefHon(Linje) = IkkeNullTall(R.Fields("FKHon").Value)
                        End If
                    Else
                        RefHon(Linje) = IkkeNullTall(R.Fields("FKHon1").Value)
                    End If
                Else
                    Select Case RegType
                        ' TUFKjort lines carry only a fee; the refund of 0 is later blanked.
                        Case OpusNRefType09.TUFKjort ' Addert 010206 da TUFKjort manglet her og fikk hele taksten inkl. rabatt
                            If MuntlighAvtale Then
                                ' In dental agreement print Honorar
                                Honorar(Linje) = IkkeNullTall(R.Fields("FKHon").Value)
                            Else
                                Honorar(Linje) = IkkeNullTall(R.Fields("FKHon1").Value)
                            End If
                            RefHon(Linje) = 0
                        ' These claim types always print FKHon2 as the fee. With RegNr 6 the own
                        ' share first takes the part that rounding drops: Decimal.Round rounds
                        ' halves to even, so 412.5 gives 0.5 and 413.5 gives -0.5. For PerioB only
                        ' takst "1" to "4" get this.
                        Case OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                            If RegNr = 6 Then
                                If RegType = OpusNRefType09.PerioB Then
                                    Select Case RegTakst(Linje)
                                        Case "1", "2", "3", "4" 'periodonti akseptert 15.10.05
                                            FraHonorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) - CDbl(Decimal.Round(CDec(IkkeNullTall(R.Fields("FKHon2").Value))))

                                    End Select
                                Else
                                    FraHonorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) - CDbl(Decimal.Round(CDec(IkkeNullTall(R.Fields("FKHon2").Value))))
                                End If
                                Honorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value)
                            Else
                                Honorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value)
                            End If

                            ' Under MuntlighAvtale with Frikort both arms give the same result:
                            ' RefHon times the count. With RegNr 6 that product is halved and
                            ' rounded to even, so 255 gives 127.5 and then 128.
                            If MuntlighAvtale Then
                                ' In dental agreement print calculated referral part from paid proc (if the proc it self does not reach the referral)
                                If Frikort Then
                                    If BNum(Honorar(Linje)) < BNum(R.Fields("RefHon").Value) Then
                                        If RegNr = 6 Then
                                            RefHon(Linje) = Decimal.Round(CDec(IkkeNullTall(R.Fields("RefHon").Value) * BNum(Antall(Linje)) / 2))
                                        Else
                                            RefHon(Linje) = IkkeNullTall(R.Fields("RefHon").Value) * BNum(Antall(Linje))
                                        End If
                                    Else
                                        If RegNr = 6 Then
                                            RefHon(Linje) = Decimal.Round(CDec(IkkeNullTall(R.Fields("RefHon").Value) * BNum(Antall(Linje)) / 2))
                                        Else
                                            RefHon(Linje) = IkkeNullTall(R.Fields("RefHon").Value) * BNum(Antall(Linje))
                                        End If
                                    End If
                                Else
                                    ' Under MuntlighAvtale without Frikort, a fee below RefHon
                                    ' gives FKHon, unless RegNr is 6, which gives the halved and
                                    ' rounded product. A fee at or above RefHon gives RefHon times
                                    ' the count, halved when RegNr is 6.
                                    If BNum(Honorar(Linje)) < BNum(R.Fields("RefHon").Value) Then
                                        If RegNr = 6 Then
                                            RefHon(Linje) = Decimal.Round(CDec(IkkeNullTall(R.Fields("RefHon").Value) * BNum(Antall(Linje)) / 2))
                                        Else
                                            RefHon(Linje) = IkkeNullTall(R.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If RegNr = 6 Then
                                            RefHon(Linje) = Decimal.Round(CDec(IkkeNullTall(R.Fields("RefHon").Value) * BNum(Antall(Linje)) / 2))
                                        Else
                                            RefHon(Linje) = IkkeNullTall(R.Fields("RefHon").Value) * BNum(Antall(Linje))
                                        End If
                                    End If
                                End If
                            Else
                                ' Without MuntlighAvtale, RegNr 6 always gives the halved and
                                ' rounded product. Otherwise a fee below RefHon gives FKHon1, and
                                ' any other fee gives RefHon times the count.
                                If RegNr = 6 Then
                                    RefHon(Linje) = Decimal.Round(CDec(IkkeNullTall(R.Fields("RefHon").Value) * BNum(Antall(Linje)) / 2))
                                Else
                                    If CDbl(Honorar(Linje)) < IkkeNullTall(R.Fields("RefHon").Value) Then
                                        RefHon(Linje) = IkkeNullTall(R.Fields("FKHon1").Value)
                                    Else
                                        RefHon(Linje) = IkkeNullTall(R.Fields("RefHon").Value) * BNum(Antall(Linje))
                                    End If
                                End If
                            End If
                        ' All other claim types print the rounded FKHon2 as the fee, and their
                        ' refund part is FKHon under MuntlighAvtale or FKHon1 otherwise.
                        Case Else
                            ' Honorar is full proc price and no matter what is paid it is printet on form
                            Honorar(Linje) = Decimal.Round(CDec(IkkeNullTall(R.Fields("FKHon2").Value)))
                            If MuntlighAvtale Then
                                ' In dental agreement print calculated referral part from paid proc (if the proc it self does not reach the referral)
                                RefHon(Linje) = IkkeNullTall(R.Fields("FKHon").Value)
                            Else
                                RefHon(Linje) = IkkeNullTall(R.Fields("FKHon1").Value)
                            End If
                    End Select
                End If

                ' On a credit line, where fee and refund are both negative, the own share is their
                ' plain difference with no capping. For example a fee of -500 and a refund of -300
                ' give -200.
                If BNum(Honorar(Linje)) < 0 And BNum(RefHon(Linje)) < 0 Then
                    If RegType = OpusNRefType09.PerioB Then
                        Select Case RegTakst(Linje)
                            Case "1", "2", "3", "4" 'periodonti akseptert 15.10.05
                                FraHonorar(Linje) = BNum(Honorar(Linje)) - BNum(RefHon(Linje))


                        End Select
                    Else
                        FraHonorar(Linje) = BNum(Honorar(Linje)) - BNum(RefHon(Linje))
                    End If
                Else
                    ' For other lines the refund never exceeds the fee. A fee of 300 with a refund
                    ' of 450 becomes a refund of 300 and an own share of 0.
                    If BNum(Honorar(Linje)) < BNum(RefHon(Linje)) Then
                        RefHon(Linje) = BNum(Honorar(Linje))
                        FraHonorar(Linje) = 0
                    Else
                        ' With RegNr 6 each amount is rounded before subtracting, so 412.4 minus
                        ' 300.6 becomes 412 minus 301, which is 111.
                        If RegNr = 6 Then
                            If RegType = OpusNRefType09.PerioB Then
                                Select Case RegTakst(Linje)
                                    Case "1", "2", "3", "4" 'periodonti akseptert 15.10.05
                                        FraHonorar(Linje) = Decimal.Round(CDec(BNum(Honorar(Linje)))) - Decimal.Round(CDec(BNum(RefHon(Linje))))

                                End Select
                            Else
                                FraHonorar(Linje) = Decimal.Round(CDec(BNum(Honorar(Linje)))) - Decimal.Round(CDec(BNum(RefHon(Linje))))
                            End If
                        Else
                            ' On a PerioB claim only takst "1" to "4" get an own share. Other
                            ' lines keep their own-share cell unset, so those lines add nothing to
                            ' TotEget.
                            If RegType = OpusNRefType09.PerioB Then
                                Select Case RegTakst(Linje)
                                    Case "1", "2", "3", "4" 'periodonti akseptert 15.10.05
                                        FraHonorar(Linje) = BNum(Honorar(Linje)) - BNum(RefHon(Linje))

                                End Select
                            Else
                                FraHonorar(Linje) = BNum(Honorar(Linje)) - BNum(RefHon(Linje))
                            End If
                        End If
                    End If
                End If

                ' Takst 501 under MuntlighAvtale with a refund-type claim blanks the fee cell.
                ' With Frikort it also sets the refund to RefHon and the own share to FKHon2 minus
                ' RefHon, replacing the values computed above.
                If RegTakst(Linje) = "501" Then
                    If MuntlighAvtale Then
                        If IsRefTakst09(RegType) Then
                            Honorar(Linje) = ""
                            If Frikort Then
                                RefHon(Linje) = BNum(R.Fields("RefHon").Value)
                                FraHonorar(Linje) = BNum(R.Fields("FKHon2").Value) - BNum(R.Fields("RefHon").Value)
                            End If
                        End If
                    Else
                        IsRefTakst09(RegType)
                    End If
                End If

                If RegTakst(Linje) = "424" Then
                    'Hvis det er blitt skrevet regning på en behandling med takstkode 424 krones dette ved at det ener 25%-regel med
                    '75% refusjon. Skjema skal styre av slik, ettersom refusjon med 75% på denne takstkode burde ha blitt avklart på trygde-
                    'kontor. Hvis ikke regningen blir krona etter slik, kan detta være opphav til trekk ved revisjon av regning etterpå.
                    If IsRefTakst09(RegType) Then
                        ' For refund-type claims, takst 424 is split 75/25 of FKHon2 with the fee
                        ' cell blanked: 800 gives a refund of 600 and an own share of 200. For
                        ' PerioB the own-share step checks for takst "1" to "4", which "424" never
                        ' matches, so that cell keeps its earlier value.
                        If IsFrikortRef09(RegType, "") Then
                            If Frikort Then
                                Honorar(Linje) = ""
                                If MuntlighAvtale Then
                                    RefHon(Linje) = (IkkeNullTall(R.Fields("FKHon2").Value) / 100) * 75
                                    If RegType = OpusNRefType09.PerioB Then
                                        Select Case RegTakst(Linje)
                                            Case "1", "2", "3", "4" 'periodonti akseptert 15.10.05
                                                FraHonorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 25

                                        End Select
                                    Else
                                        FraHonorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 25
                                    End If
                                Else
                                    RefHon(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 75
                                    RefHon(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 75
                                    If RegType = OpusNRefType09.PerioB Then
                                        Select Case RegTakst(Linje)
                                            Case "1", "2", "3", "4" 'periodonti akseptert 15.10.05
                                                FraHonorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 25

                                        End Select
                                    Else
                                        FraHonorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 25
                                    End If
                                End If
                            Else
                                Honorar(Linje) = ""
                                RefHon(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 75
                                If RegType = OpusNRefType09.PerioB Then
                                    Select Case RegTakst(Linje)
                                        Case "1", "2", "3", "4" 'periodonti akseptert 15.10.05
                                            FraHonorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 25

                                    End Select
                                Else
                                    FraHonorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 25
                                End If
                            End If
                        Else
                            'Denne skal aldri tas hvis avtalepris er en avtalefrie, må tas stilling til ifall denne er til gagn eller ei.
                            Honorar(Linje) = ""
                            RefHon(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 75
                            If RegType = OpusNRefType09.PerioB Then
                                Select Case RegTakst(Linje)
                                    Case "1", "2", "3", "4" 'periodonti akseptert 15.10.05
                                        FraHonorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 25

                                End Select
                            Else
                                FraHonorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 25
                            End If
                        End If
                    Else
                        ' For other claim types, when IsFrikortRef09 holds, Frikort gets the 75/25
                        ' split while the fee stays. Without Frikort the line prints only FKHon as
                        ' fee, with blank refund and own-share cells.
                        If IsFrikortRef09(RegType, "") Then
                            If Frikort Then
                                RefHon(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 75
                                If RegType = OpusNRefType09.PerioB Then
                                    Select Case RegTakst(Linje)
                                        Case "1", "2", "3", "4" 'periodonti akseptert 15.10.05
                                            FraHonorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 25

                                    End Select
                                Else
                                    FraHonorar(Linje) = IkkeNullTall(R.Fields("FKHon2").Value) / 100 * 25
                                End If
                            Else
                                Honorar(Linje) = IkkeNullTall(R.Fields("FKHon").Value)
                                RefHon(Linje) = ""
                                FraHonorar(Linje) = ""
                            End If
                        Else
                            ' Outside both tests the line is fee-only: FKHon under MuntlighAvtale
                            ' or for TUF and TUFKjort, otherwise FKHon1. The refund and own share
                            ' are 0.
                            If MuntlighAvtale Then
                                If RegType = OpusNRefType09.TUF OrElse RegType = OpusNRefType09.TUFKjort Then
                                    RefHon(Linje) = 0
                                    Honorar(Linje) = IkkeNullTall(R.Fields("FKHon").Value)
                                Else
                                    Honorar(Linje) = IkkeNullTall(R.Fields("FKHon").Value)
                                    RefHon(Linje) = 0
                                End If
                            Else
                                If RegType = OpusNRefType09.TUF OrElse RegType = OpusNRefType09.TUFKjort Then
                                    RefHon(Linje) = 0
                                    Honorar(Linje) = IkkeNullTall(R.Fields("FKHon").Value)
                                Else
                                    Honorar(Linje) = IkkeNullTall(R.Fields("FKHon1").Value)
                                    RefHon(Linje) = 0
                                End If
                            End If
                            FraHonorar(Linje) = 0
                        End If
                    End If
                End If

                ' Totals are taken from the cell texts before the zero-blanking below, so blanking
                ' a "0" cell does not change a sum. TotHon starts at the Decimal default of 0.
                TotRef = CDec(TotRef + BNum(RefHon(Linje)))
                TotEget = CDec(TotEget + BNum(FraHonorar(Linje)))
                TotHon = CDec(TotHon + BNum(Honorar(Linje)))
                ' Only the exact text "0" is cleared, so zero amounts print as empty cells instead
                ' of 0.
                If RefHon(Linje) = "0" Then RefHon(Linje) = ""
                If FraHonorar(Linje) = "0" Then FraHonorar(Linje) = ""
                If Honorar(Linje) = "0" Then Honorar(Linje) = ""
                Linje = Linje + 1
                R.MoveNext()
            Loop
            R.Close()
            R = Nothing

            ' When IsRefTakst09 is false for the final RegType, the claim has no own share. PerioB
            ' is the exception: it keeps TotEget if any takst "1" to "4" line was found.
            If Not IsRefTakst09(RegType) Then
                If RegType = OpusNRefType09.PerioB Then
                    If bPeriodonti = False Then
                        TotEget = 0
                    End If
                Else
                    TotEget = 0
                End If
            End If
            ' These types lose their own-share sum even when IsRefTakst09 is true, again except
            ' PerioB with periodonti lines. TannskadeB and ErklYrkesskade are listed without
            ' changes and keep TotEget.
            Select Case RegType
                Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                    'Alle typer parodontibehandling og tannskade, hypnose inkl. norrador.lege
                    If RegType = OpusNRefType09.PerioB Then
                        If bPeriodonti = False Then
                            TotEget = 0
                        End If
                    Else
                        TotEget = 0
                    End If
                Case OpusNRefType09.TannskadeB
                Case OpusNRefType09.ErklYrkesskade
            End Select

            ' BittF with Refusjon 100 is printed as fee-only, so its own share is dropped.
            If RegType = OpusNRefType09.BittF AndAlso Refusjon = 100 Then
                TotEget = 0
            End If

            ' Under Frikort the amount is refund plus own share, for example 600 + 200 = 800;
            ' otherwise it is the refund alone, 600.
            If Frikort Then
                sSum = CStr(TotRef + TotEget)
            Else
                sSum = CStr(TotRef)
            End If

            TVRDataID = TVR

            If objPas.ContactType = -32000 Then
                bUseRapportI = True
            Else
                If Not bForce Then
                    If Frikort Then
                        ' Rapport nr 1
                        If Not MuntlighAvtale Then
                            bUseRapportI = True
                        End If
                    Else
                        If MuntlighAvtale Then
                            If TotEget > 0 Then
                                bUseRapportII = True
                            End If
                        Else
                            ' valg som bruker har gjort
                            bUseRapportI = True
                            If TotEget > 0 Then
                                bUseRapportII = True
                            End If
                        End If
                    End If
                Else
                    ' bForce always builds copy I, and adds copy II when there is no Frikort and
                    ' the own share is positive.
                    bUseRapportI = True
                    If Frikort Then
                        bUseRapportII = False
                    Else
                        If TotEget > 0 Then
                            bUseRapportII = True
                        End If
                    End If
                End If
            End If
        Else
            ' Without a journal entry both copies are built, and every jrID-gated part below is
            ' skipped, which leaves blank forms.
            bUseRapportI = True
            bUseRapportII = True
        End If

        '===========Vis trygderefusjonsskjema

        If RegType = OpusNRefType09.PerioB Then
            If bPeriodonti = False Then
                TotEget = 0
            End If
        End If

        ' Both report objects are created up front, even when only one of them is filled and run.
        rpt = New rptNoTRefusjon09
        rptDuplicate = New rptNoTRefusjon09

        ' Rapport 1
        If bUseRapportI Then
            With rpt
                .ID = TVRDataID
                .Detail.Tag = TOCItem
                .lblName.Text = PasientNavn
                .lblSSN.Text = Fodselsnummer
                .lblAddress.Text = Adresse
                .lblDiagnosis.Text = Diagnose
                .lblICD10.Text = ICD10
                .lblIssueDate.Text = IssueDate
                .lblIssuedBy.Text = IssuedBy
                ' Form marks, sums and practitioner details are only set for a real journal entry,
                ' so blank forms keep every mark hidden.
                If jrID > 0 Then
                    If RegType = OpusNRefType09.Bitt Then
                        If sDirekteBilletterSkrevet Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If
                    If Rettighet Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If
                    ' Exactly one mark per claim type is shown; TUF and TUFKjort share Image9. A
                    ' Bitt claim shows the mark chosen by Refusjon 1 to 5, and other Refusjon
                    ' values show none.
                    Select Case RegType
                        Case OpusNRefType09.SMT
                            .Image1.Visible = True
                        Case OpusNRefType09.LKGSpalte
                            .Image2.Visible = True
                        Case OpusNRefType09.Kreft
                            .Image3.Visible = True
                        Case OpusNRefType09.IB
                            .Image4.Visible = True
                        Case OpusNRefType09.SAMK
                            .Image6.Visible = True
                        Case OpusNRefType09.PerioA
                            .Image5.Visible = True
                        Case OpusNRefType09.PerioB
                            .Image7.Visible = True
                        Case OpusNRefType09.TUF, OpusNRefType09.TUFKjort
                            .Image9.Visible = True
                        Case OpusNRefType09.BittF
                            .Image12.Visible = True
                        Case OpusNRefType09.Bitt
                            Select Case Refusjon
                                Case 3
                                    .Image11.Visible = True
                                Case 5
                                    .Image18.Visible = True
                                Case 2
                                    .Image13.Visible = True
                                Case 4
                                    .Image19.Visible = True
                                Case 1
                                    .Image15.Visible = True
                            End Select
                        Case OpusNRefType09.Attrisjon
                            .Image17.Visible = True
                        Case OpusNRefType09.Hypo
                            .Image20.Visible = True
                        Case OpusNRefType09.Allergi
                            .Image21.Visible = True
                        Case OpusNRefType09.Yrkesskade
                            .Image22.Visible = True
                        Case OpusNRefType09.Krigspensjon
                            .Image23.Visible = True
                        Case OpusNRefType09.TannskadeA
                            .Image24.Visible = True
                        Case OpusNRefType09.TannskadeB
                            .Image25.Visible = True
                        Case OpusNRefType09.MEvne
                            .Image26.Visible = True
                        Case OpusNRefType09.ErklYrkesskade
                            .Image37.Visible = True
                        Case OpusNRefType09.RøntgenLege
                            .Image38.Visible = True
                    End Select

                    ' The HPR number and DelOppgjorNr print in labels, and a positive DelOppgjorNr
                    ' switches from Image28 to Image27.
                    .Label124.Text = sHPR
                    If BNum(sDelOppgjor) > 0 Then
                        .Image27.Visible = True
                    Else
                        .Image28.Visible = True
                    End If
                    .Label126.Text = sDelOppgjor
                    ' MuntlighAvtale shows Image29. Without it, Image30 shows together with
                    ' Image31 or Image32, chosen by DirekteGiro.
                    If MuntlighAvtale Then
                        .Image29.Visible = True
                    Else
                        .Image30.Visible = True
                        If bDirekteGiro Then
                            .Image31.Visible = True
                        Else
                            .Image32.Visible = True
                        End If
                    End If
                End If
                ' Each of the 30 rows is bound by adding a report field named like txtTooth1 and
                ' pointing the matching Detail control at it. The report therefore needs a control
                ' of each name for each row, and Fields.Add must come before the value is set.
                For Linje = 1 To 30
                    If BehDato(Linje) <> "" Then
                        .Fields.Add("txtDate" & Linje)
                        ' The date cell is added only for filled rows. Date.Parse reads back the
                        ' short-date text written earlier and re-formats it in the current
                        ' culture.
                        .Fields("txtDate" & Linje).Value = Date.Parse(BehDato(Linje).ToString).ToShortDateString
                        .Detail.Controls("txtDate" & Linje).DataField = "txtDate" & Linje
                    End If
                    .Fields.Add("txtTooth" & Linje)
                    .Fields("txtTooth" & Linje).Value = TannNav(Linje)
                    .Detail.Controls("txtTooth" & Linje).DataField = "txtTooth" & Linje
                    .Fields.Add("txtText" & Linje)
                    .Fields("txtText" & Linje).Value = RegTakst(Linje)
                    .Detail.Controls("txtText" & Linje).DataField = "txtText" & Linje

                    ' The money columns follow the way the amounts were computed. PerioA and SAMK
                    ' print refund and own share, and BittF depends on Refusjon. The periodontal
                    ' group prints refund, and other types print the fee.
                    Select Case RegType
                        Case OpusNRefType09.PerioA, OpusNRefType09.SAMK
                            .Fields.Add("txtRefund" & Linje)
                            .Fields("txtRefund" & Linje).Value = RefHon(Linje)
                            .Detail.Controls("txtRefund" & Linje).DataField = "txtRefund" & Linje
                            .Fields.Add("txtOwnRisk" & Linje)
                            .Fields("txtOwnRisk" & Linje).Value = FraHonorar(Linje)
                            .Detail.Controls("txtOwnRisk" & Linje).DataField = "txtOwnRisk" & Linje
                        Case OpusNRefType09.BittF
                            If Refusjon = 100 Then
                                .Fields.Add("txtRate" & Linje)
                                .Fields("txtRate" & Linje).Value = Honorar(Linje)
                                .Detail.Controls("txtRate" & Linje).DataField = "txtRate" & Linje
                            Else
                                .Fields.Add("txtRefund" & Linje)
                                .Fields("txtRefund" & Linje).Value = RefHon(Linje)
                                .Detail.Controls("txtRefund" & Linje).DataField = "txtRefund" & Linje
                                .Fields.Add("txtOwnRisk" & Linje)
                                .Fields("txtOwnRisk" & Linje).Value = FraHonorar(Linje)
                                .Detail.Controls("txtOwnRisk" & Linje).DataField = "txtOwnRisk" & Linje
                            End If
                        Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                            .Fields.Add("txtRefund" & Linje)
                            .Fields("txtRefund" & Linje).Value = RefHon(Linje)
                            .Detail.Controls("txtRefund" & Linje).DataField = "txtRefund" & Linje
                            ' The own-risk cell appears only on PerioB rows with takst "1" to "4".
                            ' Setting bPeriodonti here also makes the own-risk sum print below.
                            If RegType = OpusNRefType09.PerioB Then
                                Select Case RegTakst(Linje)
                                    Case "1", "2", "3", "4" 'periodonti akseptert 15.10.05
                                        .Fields.Add("txtOwnRisk" & Linje)
                                        .Fields("txtOwnRisk" & Linje).Value = FraHonorar(Linje)
                                        .Detail.Controls("txtOwnRisk" & Linje).DataField = "txtOwnRisk" & Linje
                                        bPeriodonti = True
                                End Select
                            End If
                        Case Else
                            .Fields.Add("txtRate" & Linje)
                            .Fields("txtRate" & Linje).Value = Honorar(Linje)
                            .Detail.Controls("txtRate" & Linje).DataField = "txtRate" & Linje
                    End Select

                    ' The count cell is filled only when more than one unit was billed.
                    If BNum(Antall(Linje)) > 1 Then
                        .Fields.Add("txtAntall" & Linje)
                        .Fields("txtAntall" & Linje).Value = Antall(Linje)
                        .Detail.Controls("txtAntall" & Linje).DataField = "txtAntall" & Linje
                    End If
                Next Linje

                ' The sums mirror the columns. PerioA and SAMK print refund and own-share sums,
                ' and BittF prints the fee sum at Refusjon 100 or both other sums otherwise. The
                ' other types print the fee sum.
                If jrID > 0 Then
                    Select Case RegType
                        Case OpusNRefType09.PerioA, OpusNRefType09.SAMK
                            .txtSumRefund.Text = TotRef
                            .txtSumOwnRisk.Text = TotEget
                        Case OpusNRefType09.BittF
                            If Refusjon = 100 Then
                                .txtSumHonorar.Text = TotHon
                            Else
                                .txtSumRefund.Text = TotRef
                                .txtSumOwnRisk.Text = TotEget
                            End If
                        ' For the periodontal group the own-risk sum prints only when bPeriodonti
                        ' is set; the other types in this group already had TotEget cleared.
                        Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                            .txtSumRefund.Text = TotRef
                            If bPeriodonti Then
                                .txtSumOwnRisk.Text = TotEget
                            End If
                        Case Else
                            .txtSumHonorar.Text = TotHon
                    End Select
                    ' The grand total is filled only under Frikort, either when IsFrikortRef09
                    ' holds for a non-BittF claim or for BittF with Refusjon 0. A refund of 600
                    ' and an own share of 200 print 800.
                    If Frikort Then
                        If IsFrikortRef09(RegType, "") And RegType <> OpusNRefType09.BittF Then
                            .txtSumTotal.Text = TotRef + TotEget
                        ElseIf RegType = OpusNRefType09.BittF And Refusjon = 0 Then
                            .txtSumTotal.Text = TotRef + TotEget
                        End If
                    End If
                    .lblDate.Text = sTannlegeDato
                    .lblDentistName.Text = sWorkerName
                    .lblDentistTel.Text = sWorkerTel
                    .lblDentistAddress.Text = sWorkerAddress
                    .lblDentistPostOffice.Text = sWorkerPostadr
                    .lblID.Text = "ID: " & TVRDataID
                End If
                ' The document name and the visible copy mark make this copy I.
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"
                .imgCopyI.Visible = True
                .imgCopyII.Visible = False
                ' The tag reads like "name, kr 800". For refund-type claims the amount is re-added
                ' from the printed sum texts: refund plus own share under Frikort, refund alone
                ' otherwise. BittF at Refusjon 100 and all other types add every sum text written.
                .CanvasTag = PasientNavn & ", kr " & sSum
                If IsRefTakst09(RegType) Then
                    If RegType = OpusNRefType09.BittF Then
                        If Refusjon = 100 Then
                            .CanvasTag = PasientNavn & ", kr " & CStr(BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text))
                        ElseIf Frikort Then
                            .CanvasTag = PasientNavn & ", kr " & CStr(BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text))
                        Else
                            .CanvasTag = PasientNavn & ", kr " & CStr(BNum(.txtSumRefund.Text))
                        End If
                    ElseIf Frikort Then
                        .CanvasTag = PasientNavn & ", kr " & CStr(BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text))
                    Else
                        .CanvasTag = PasientNavn & ", kr " & CStr(BNum(.txtSumRefund.Text))
                    End If
                Else
                    .CanvasTag = PasientNavn & ", kr " & CStr(BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text))
                End If
                ' Run lays out the pages from the fields and texts set above, so it has to come
                ' after all of them are filled.
                .sID = TVRDataID
                .Run()
            End With
            SkrivNoTrygdSkjema09 = rpt
            If PrintRpt Then
                PrintUI.PrintReport(rpt, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & TVRDataID, PrintType.Trygdeskjema)
            End If
            rpt = Nothing
            System.Windows.Forms.Application.DoEvents()
        End If

        ' Copy II is filled the same way as copy I, from the same arrays and totals.
        If bUseRapportII Then

            ' Rapport 2
            With rptDuplicate
                .ID = TVRDataID
                .Detail.Tag = TOCItem
                .lblName.Text = PasientNavn
                .lblSSN.Text = Fodselsnummer
                .lblAddress.Text = Adresse
                .lblDiagnosis.Text = Diagnose
                .lblICD10.Text = ICD10
                .lblIssueDate.Text = IssueDate
                .lblIssuedBy.Text = IssuedBy
                ' As in copy I, marks, sums and practitioner details are only set when a journal
                ' entry was read.
                If jrID > 0 Then
                    If RegType = OpusNRefType09.Bitt Then
                        If sDirekteBilletterSkrevet Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If
                    If Rettighet Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If
                    Select Case RegType
                        Case OpusNRefType09.SMT
                            .Image1.Visible = True
                        Case OpusNRefType09.LKGSpalte
                            .Image2.Visible = True
                        Case OpusNRefType09.Kreft
                            .Image3.Visible = True
                        Case OpusNRefType09.IB
                            .Image4.Visible = True
                        Case OpusNRefType09.SAMK
                            .Image6.Visible = True
                        Case OpusNRefType09.PerioA
                            .Image5.Visible = True
                        Case OpusNRefType09.PerioB
                            .Image7.Visible = True
                        Case OpusNRefType09.TUF, OpusNRefType09.TUFKjort
                            .Image9.Visible = True
                        Case OpusNRefType09.BittF
                            .Image12.Visible = True
                        Case OpusNRefType09.Bitt
                            Select Case Refusjon
                                Case 3
                                    .Image11.Visible = True
                                Case 5
                                    .Image18.Visible = True
                                Case 2
                                    .Image13.Visible = True
                                Case 4
                                    .Image19.Visible = True
                                Case 1
                                    .Image15.Visible = True
                            End Select
                        Case OpusNRefType09.Attrisjon
                            .Image17.Visible = True
                        Case OpusNRefType09.Hypo
                            .Image20.Visible = True
                        Case OpusNRefType09.Allergi
                            .Image21.Visible = True
                        Case OpusNRefType09.Yrkesskade
                            .Image22.Visible = True
                        Case OpusNRefType09.Krigspensjon
                            .Image23.Visible = True
                        Case OpusNRefType09.TannskadeA
                            .Image24.Visible = True
                        Case OpusNRefType09.TannskadeB
                            .Image25.Visible = True
                        Case OpusNRefType09.MEvne
                            .Image26.Visible = True
                        Case OpusNRefType09.ErklYrkesskade
                            .Image37.Visible = True
                        Case OpusNRefType09.RøntgenLege
                            .Image38.Visible = True
                    End Select
                    .Label124.Text = sHPR
                    If BNum(sDelOppgjor) > 0 Then
                        .Image27.Visible = True
                    Else
                        .Image28.Visible = True
                    End If
                    .Label126.Text = sDelOppgjor
                    If MuntlighAvtale Then
                        .Image29.Visible = True
                    Else
                        .Image30.Visible = True
                        If bDirekteGiro Then
                            .Image31.Visible = True
                        Else
                            .Image32.Visible = True
                        End If
                    End If
                End If
                For Linje = 1 To 30
                    If BehDato(Linje) <> "" Then
                        .Fields.Add("txtDate" & Linje)
                        .Fields("txtDate" & Linje).Value = Date.Parse(BehDato(Linje).ToString).ToShortDateString
                        .Detail.Controls("txtDate" & Linje).DataField = "txtDate" & Linje
                    End If
                    .Fields.Add("txtTooth" & Linje)
                    .Fields("txtTooth" & Linje).Value = TannNav(Linje)
                    .Detail.Controls("txtTooth" & Linje).DataField = "txtTooth" & Linje
                    .Fields.Add("txtText" & Linje)
                    .Fields("txtText" & Linje).Value = RegTakst(Linje)
                    .Detail.Controls("txtText" & Linje).DataField = "txtText" & Linje

                    Select Case RegType
                        Case OpusNRefType09.PerioA, OpusNRefType09.SAMK
                            .Fields.Add("txtRefund" & Linje)
                            .Fields("txtRefund" & Linje).Value = RefHon(Linje)
                            .Detail.Controls("txtRefund" & Linje).DataField = "txtRefund" & Linje
                            .Fields.Add("txtOwnRisk" & Linje)
                            .Fields("txtOwnRisk" & Linje).Value = FraHonorar(Linje)
                            .Detail.Controls("txtOwnRisk" & Linje).DataField = "txtOwnRisk" & Linje
                        Case OpusNRefType09.BittF
                            If Refusjon = 100 Then
                                .Fields.Add("txtRate" & Linje)
                                .Fields("txtRate" & Linje).Value = Honorar(Linje)
                                .Detail.Controls("txtRate" & Linje).DataField = "txtRate" & Linje
                            Else
                                .Fields.Add("txtRefund" & Linje)
                                .Fields("txtRefund" & Linje).Value = RefHon(Linje)
                                .Detail.Controls("txtRefund" & Linje).DataField = "txtRefund" & Linje
                                .Fields.Add("txtOwnRisk" & Linje)
                                .Fields("txtOwnRisk" & Linje).Value = FraHonorar(Linje)
                                .Detail.Controls("txtOwnRisk" & Linje).DataField = "txtOwnRisk" & Linje
                            End If
                        ' As in copy I, the own-risk cell appears only on PerioB rows with takst
                        ' "1" to "4", and it sets bPeriodonti.
                        Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                            .Fields.Add("txtRefund" & Linje)
                            .Fields("txtRefund" & Linje).Value = RefHon(Linje)
                            .Detail.Controls("txtRefund" & Linje).DataField = "txtRefund" & Linje
                            If RegType = OpusNRefType09.PerioB Then
                                Dim pi As String = RegTakst(Linje)
                                Select Case pi
                                    Case "1", "2", "3", "4" 'periodonti akseptert 15.10.05
                                        .Fields.Add("txtOwnRisk" & Linje)
                                        .Fields("txtOwnRisk" & Linje).Value = FraHonorar(Linje)
                                        .Detail.Controls("txtOwnRisk" & Linje).DataField = "txtOwnRisk" & Linje
                                        bPeriodonti = True
                                End Select
                            End If
                        Case Else
                            .Fields.Add("txtRate" & Linje)
                            .Fields("txtRate" & Linje).Value = Honorar(Linje)
                            .Detail.Controls("txtRate" & Linje).DataField = "txtRate" & Linje
                    End Select

                    If BNum(Antall(Linje)) > 1 Then
                        .Fields.Add("txtAntall" & Linje)
                        .Fields("txtAntall" & Linje).Value = Antall(Linje)
                        .Detail.Controls("txtAntall" & Linje).DataField = "txtAntall" & Linje
                    End If
                Next Linje

                If jrID > 0 Then
                    Select Case RegType
                        ' Unlike copy I, PerioB is grouped with PerioA and SAMK here. So copy II
                        ' always prints its own-risk sum, which is 0 when no takst "1" to "4" line
                        ' cleared the zeroing rules.
                        Case OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK
                            .txtSumRefund.Text = TotRef
                            .txtSumOwnRisk.Text = TotEget
                        Case OpusNRefType09.BittF
                            If Refusjon = 100 Then
                                .txtSumHonorar.Text = TotHon
                            Else
                                .txtSumRefund.Text = TotRef
                                .txtSumOwnRisk.Text = TotEget
                            End If
                        Case OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                            .txtSumRefund.Text = TotRef
                            If bPeriodonti Then
                                .txtSumOwnRisk.Text = TotEget
                            End If
                        Case Else
                            .txtSumHonorar.Text = TotHon
                    End Select
                    ' The grand total follows the same Frikort rule as copy I.
                    If Frikort Then
                        If IsFrikortRef09(RegType, "") And RegType <> OpusNRefType09.BittF Then
                            .txtSumTotal.Text = TotRef + TotEget
                        ElseIf RegType = OpusNRefType09.BittF And Refusjon = 0 Then
                            .txtSumTotal.Text = TotRef + TotEget
                        End If
                    End If
                    .lblDate.Text = sTannlegeDato
                    .lblDentistName.Text = sWorkerName
                    .lblDentistTel.Text = sWorkerTel
                    .lblDentistAddress.Text = sWorkerAddress
                    .lblDentistPostOffice.Text = sWorkerPostadr
                    .lblID.Text = "ID: " & TVRDataID
                End If
                ' The document name and the visible copy mark make this copy II.
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
                .imgCopyI.Visible = False
                .imgCopyII.Visible = True
                ' The tag amount follows the same rule as in copy I, read from this copy's sum
                ' texts.
                .CanvasTag = PasientNavn & ", kr " & sSum
                If IsRefTakst09(RegType) Then
                    If RegType = OpusNRefType09.BittF Then
                        If Refusjon = 100 Then
                            .CanvasTag = PasientNavn & ", kr " & CStr(BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text))
                        ElseIf Frikort Then
                            .CanvasTag = PasientNavn & ", kr " & CStr(BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text))
                        Else
                            .CanvasTag = PasientNavn & ", kr " & CStr(BNum(.txtSumRefund.Text))
                        End If
                    ElseIf Frikort Then
                        .CanvasTag = PasientNavn & ", kr " & CStr(BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text))
                    Else
                        .CanvasTag = PasientNavn & ", kr " & CStr(BNum(.txtSumRefund.Text))
                    End If
                Else
                    .CanvasTag = PasientNavn & ", kr " & CStr(BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text))
                End If
                .sID = TVRDataID
                .Run()
            End With
            If Not bUseRapportI Then SkrivNoTrygdSkjema09 = rptDuplicate
            If PrintRpt Then
                PrintUI.PrintReport(rptDuplicate, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & TVRDataID, PrintType.Trygdeskjema)
            End If
            rptDuplicate = Nothing
            System.Windows.Forms.Application.DoEvents()
        End If
        Exit Function
' ErrMod.VisErr reports the error under this function's name, and an open recordset is closed. The
' function then ends, returning whatever report was last assigned.
ErrorHandler:
        ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema09")
        If Not R Is Nothing AndAlso R.State = ADODB.ObjectStateEnum.adStateOpen Then R.Close()
        Err.Clear()
    End Function

End Module
