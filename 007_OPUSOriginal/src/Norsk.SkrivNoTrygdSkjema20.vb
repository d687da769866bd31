Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports DataDynamics.ActiveReports
Imports OPUS.UI.General

Partial Public Module Norsk


#Region "No trygderefusjon skjema 20"

#End Region


    Public Function SkrivNoTrygdSkjema20(ByVal jrID As Integer, _
                    ByVal PrintRpt As Boolean, _
                    Optional ByVal bForce As Boolean = False, _
                    Optional ByVal TOCItem As String = "" _
                    ) As ActiveReport

        ' Any error jumps to the handler. The handler reports the error and returns whatever
        ' report was last assigned, which may be only the empty one.
        On Error GoTo ErrorHandler

        ' Holds the TKassen claim ID. It stays 0 when no claim row is found, and then the row loop
        ' reads nothing. It also becomes the printed ID through strJournalID.
        Dim lngTvrID As Long
        Dim strJount As String
        ' One recordset variable is reused for the patient, claim, count and row queries. Each
        ' earlier one is closed before the next is opened, and the error handler closes whichever
        ' one is still open.
        Dim rsAP As ADODB.Recordset
        Dim rptPart1 As rptNoTRefusjon201
        ' Line-page report, created anew for each page of 16 rows.
        Dim rptPart2 As rptNoTRefusjon202
        Dim strPatientName As String = ""
        Dim strPatientNameAdr As String = ""
        Dim strPtPersonalNo As String = ""
        Dim strAt As String = ""
        Dim strICD10 As String = ""
        Dim blStudent As Boolean
        Dim strPatientMedical As String
        ' Receives the PasFrikortDato text and is printed as the issue date on the cover. Whether
        ' it is empty sets bPrevExamShort.
        Dim strPrevDent As String = ""
        ' True when PasFrikortDato has any text. Most refund, share and grand-total branches below
        ' test this flag.
        Dim bPrevExamShort As Boolean
        Dim strPrevExamShort As String = ""
        Dim bPayDir As Boolean
        ' These stay empty when jrID is 0 or less, so the blank form prints no dentist details.
        Dim strDentistName As String = "", strDentistTel As String = "", strDentistAdr As String = "", strDentistPostPlace As String = ""
        Dim strJournalDate As String = ""
        ' Defaults to "0", so a blank form built with jrID of 0 or less shows "ID: 0" and uses 0
        ' as its report ID.
        Dim strJournalID As String = "0"

        Dim strNoT15Desc As String = ""
        ' The bill type from Regningtype. It selects amount rules, printed columns, sums and cover
        ' checkboxes. Inside the row loop it may be switched to TUFKjort for a single row.
        Dim iRegType As OpusNRefType15
        ' The per-row Refusjon code, with 75 taken off for TUFKjort rows. A value of 6 marks a
        ' half-rate row throughout the amount rules.
        Dim iNoRefusjon As Integer
        ' The number of counted treatment rows, used as the upper bound of every page-filling
        ' loop.
        Dim intRows As Integer
        ' Counts rows placed on the current line page and is reset for each page. It ends the page
        ' at 16.
        Dim intRowCount As Integer
        ' The 1-based line-page number in the page loops. It is compared with intCounter to find
        ' the last page, which receives the sums.
        Dim intDraw As Integer
        ' The slot number 1 to 16 on the current page. It forms control names such as txtRate7.
        Dim intSeq As Integer
        ' The number of line pages built for each copy.
        Dim intCounter As Integer
        ' The next array row to print. It carries over from one line page to the next.
        Dim intSummodDiv As Integer
        ' Parallel arrays indexed by row number from 1. Each index holds one treatment row's
        ' printed cells.
        Dim aDate() As String
        Dim aTooth() As String
        Dim aText() As String
        Dim aTakst() As String
        ' The refund column. It feeds txtRefund cells and decTotRate.
        Dim aRateHon() As String
        ' The fee column. It feeds txtRate cells and decSumHonorar.
        Dim aRateBel() As String
        ' The share column. It feeds txtOwnRisk cells and decTotRefusjon.
        Dim aRateHonDiff() As String
        ' The count for each row, kept as text. It multiplies RefHon/RefBel amounts and fills
        ' txtAntall when above 1.
        Dim aFactorX() As String
        ' Sum of the refund column (aRateHon). Despite its name, it is printed as txtSumRefund.
        Dim decTotRate As Decimal
        ' Sum of the share column (aRateHonDiff). Several bill types zero it after the loop.
        Dim decTotRefusjon As Decimal
        ' Sum of the fee column (aRateBel), printed as txtSumHonorar.
        Dim decSumHonorar As Decimal
        Dim strTempRate As String = ""
        ' Gates copy I. It is set in the decision block after the loop, or True for a blank form.
        Dim bShowTotal As Boolean
        ' Filled only for YrkesSkade with a valid TilsagnDato. Otherwise it stays Nothing and the
        ' cover field prints empty.
        Dim strTilsagnDato As String
        Dim bDirGiro As Boolean
        ' RefusjonOrto as a number. For Bitt it is an orto level 1 to 5 that picks a checkbox. For
        ' BittF it is compared with 100 and 0 to pick fee or refund columns.
        Dim iRefusjonOrto As Integer
        ' From Rettighet. It ticks Image35 when True and Image36 when False on both covers.
        Dim bPenSmoBegin As Boolean
        Dim strNoRListedSmtCode As String
        Dim strHPR As String = ""
        Dim strTenner As String = ""
        Dim strMerknad As String
        ' True only for a part payment that is not the final bill. It ticks imgDeloppgjorJa;
        ' otherwise imgDeloppgjorNei is ticked.
        Dim bSluttOppgjor As Boolean
        ' Gates copy II. It is set in the decision block after the loop, or True for a blank form.
        Dim bTUFReg As Boolean
        ' Used only for Bitt, to choose between Image33 and Image34 on the covers.
        Dim bOrtoGiveRate As Boolean

        ' The function returns this empty report whenever no copy is built, so callers never get
        ' Nothing from a normal run.
        SkrivNoTrygdSkjema20 = New ActiveReport

        ' A jrID of 0 or less skips every query. It builds both copies with one empty line page
        ' and all checkboxes unticked.
        If jrID > 0 Then

            'Patient tabel
            rsAP = New ADODB.Recordset
            ' Finds the patient who owns journal row jrID. jrID is an Integer, so it enters the
            ' SQL text as a plain number.
            strJount = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID" & _
                        " WHERE Journal.ID = " & jrID
            ' Forward-only and read-only, because only the first matching row is read.
            rsAP.Open(strJount, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            ' With no matching patient, the name, personal number and address strings stay empty
            ' and print blank.
            If Not rsAP.EOF Then

                '1. Pasientinformasjon
                strPatientName = DataKonv.IkkeNull(rsAP.Fields("Lastname").Value) & ", " & DataKonv.IkkeNull(rsAP.Fields("Firstname").Value)

                ' The birth date is written as day, month and two-digit year, followed by the
                ' personal number. For example, 5 March 1990 becomes "050390 12345".
                strPtPersonalNo = VB6.Format(DataKonv.IkkeNull(rsAP.Fields("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(rsAP.Fields("PersonalNo").Value)

                ' The address line is street, postal code and city separated by single spaces.
                strPatientNameAdr = DataKonv.IkkeNull(rsAP.Fields("Address1").Value) & " " & DataKonv.IkkeNull(rsAP.Fields("PostalCode").Value) & " " & rsAP.Fields("City").Value
                If Not IsDBNull(rsAP.Fields("MunicipalityCode").Value) Then
                    POST.KommNavnAvKommnr(rsAP.Fields("MunicipalityCode").Value)
                Else
                    POST.KommNavnAvPostnr(DataKonv.IkkeNull(rsAP.Fields("PostalCode").Value))
                End If

            End If

            ' Closes the patient query before the same variable is reused for the claim query.
            rsAP.Close()
            rsAP = New ADODB.Recordset
            ' Reads the TKassen claim that the journal row points to through TVRID, along with
            ' that row's BID, RID and Dato.
            strJount = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID" & _
                        " WHERE Journal.ID = " & jrID
            rsAP.Open(strJount, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            ' With no claim row, every claim field below keeps its default, and lngTvrID stays 0.
            If Not rsAP.EOF Then
                '1. Pasientinformasjon, fortsettelse....

                lngTvrID = DataKonv.IkkeNullTall(rsAP.Fields("ID").Value)

                ' This Short Date text is printed on every line page as lblDate.
                strJournalDate = VB6.Format(DataKonv.IkkeNull(rsAP.Fields("Dato").Value), "Short Date")

                '2. Informasjon om behandlende tannleger
                UpgradeSupport.WkrPrint.IniWorker(rsAP.Fields("BID").Value, rsAP.Fields("RID").Value)

                ' WkrPrint now holds the dentist for BID and RID. Its ProviderID is read again for
                ' each line page's HPR label, so this initialization must come before page
                ' building.
                With UpgradeSupport.WkrPrint
                    strDentistName = .WkrFullName
                    ' Without a phone number the label stays empty rather than showing "Tlf: "
                    ' alone.
                    If .Tel1 <> "" Then strDentistTel = "Tlf: " & .Tel1

                    ' Both address lines give "Adr1, Adr2". One line is used alone, and with
                    ' neither the text stays empty.
                    If .Adr1 <> "" Then
                        strDentistAdr = .Adr1
                        If .Adr2 <> "" Then
                            strDentistAdr = .Adr1 & ", " & .Adr2
                        End If
                    ElseIf .Adr2 <> "" Then
                        strDentistAdr = .Adr2
                    End If

                    ' With both parts empty, this leaves a single space.
                    strDentistPostPlace = .PostNo & " " & .PostAdr
                End With

                '4. Pasientens sykdom/medisinsk status
                strAt = DataKonv.IkkeNull(rsAP.Fields("PasDiagnose").Value)
                strICD10 = DataKonv.IkkeNull(rsAP.Fields("PasICD10").Value)

                blStudent = rsAP.Fields("NyPasient").Value

                strPatientMedical = DataKonv.IkkeNull(rsAP.Fields("PasForrigeTannlege").Value)
                strPrevDent = DataKonv.IkkeNull(rsAP.Fields("PasFrikortDato").Value)

                ' Any PasFrikortDato text counts as having a frikort. This flag drives the refund,
                ' share and total rules throughout.
                If strPrevDent <> "" Then bPrevExamShort = True

                ' Printed on the covers as lblIssuedBy.
                strPrevExamShort = DataKonv.IkkeNull(rsAP.Fields("PasFrikortTrygdekontor").Value)

                '5. Behandling av søknad
                bPayDir = rsAP.Fields("DirekteOppgjor").Value

                '6. Type regning
                strNoT15Desc = NoRefTypeLangTekst15(DataKonv.IkkeNullTall(rsAP.Fields("Regningtype").Value))

                ' The field value is converted to Boolean here. A null field would raise an error
                ' and send control to the handler.
                bPenSmoBegin = rsAP.Fields("Rettighet").Value

                ' The bill type. It is copied into iRegTypeOppgj before the row loop, so it can be
                ' restored after per-row switches.
                iRegType = mod_Tekniker.BNum(rsAP.Fields("Regningtype").Value)

                iRefusjonOrto = mod_Tekniker.BNum(rsAP.Fields("RefusjonOrto").Value)

                ' Printed on the cover only when the bill type is sMT.
                strNoRListedSmtCode = rsAP.Fields("Sykdomslistepunkt").Value

                ' For Bitt, orto levels 4 and 5 tick Image33 and every other level ticks Image34.
                If iRegType = OpusNRefType15.Bitt Then
                    ' Adds the refund percentage for the orto level to the bill-type description.
                    strNoT15Desc = strNoT15Desc & " - " & SettRefProsent(DataKonv.IkkeNullTall(rsAP.Fields("RefusjonOrto").Value)) & "%"
                    If iRefusjonOrto = 4 Or iRefusjonOrto = 5 Then
                        bOrtoGiveRate = True
                    Else
                        bOrtoGiveRate = False
                    End If
                Else
                    bOrtoGiveRate = False
                End If

                If iRegType = OpusNRefType15.YrkesSkade Then
                    ' IsDate guards the formatting, so a missing or invalid TilsagnDato leaves the
                    ' date empty.
                    If IsDate(rsAP.Fields("TilsagnDato").Value) Then
                        strTilsagnDato = Format(rsAP.Fields("TilsagnDato").Value, "Short Date").ToString
                    End If
                End If

                bDirGiro = rsAP.Fields("DirekteGiro").Value
                ' Printed as lblTannlegeHpr on both covers when jrID is above 0.
                strHPR = mod_Tekniker.BStr(rsAP.Fields("HPR").Value)

                ' With a part-payment number above 0, a zero Sluttregning sets the flag True,
                ' which ticks the "Ja" part-payment box. Every other case ticks "Nei".
                If mod_Tekniker.BNum(rsAP.Fields("DelOppgjorNr").Value) > 0 Then
                    If mod_Tekniker.BNum(rsAP.Fields("Sluttregning").Value) Then
                        bSluttOppgjor = False
                    Else
                        bSluttOppgjor = True
                    End If
                    mod_Tekniker.BStr(rsAP.Fields("DelOppgjorNr").Value)
                Else
                    bSluttOppgjor = False
                End If

                ' The teeth text is kept only for YrkesSkade, which is the only type that prints
                ' it.
                If iRegType = OpusNRefType15.YrkesSkade Then
                    strTenner = mod_Tekniker.BStr(rsAP.Fields("Tenner").Value)
                End If

                ' Printed as Label155, which is set only on copy I's line pages.
                strMerknad = mod_Tekniker.BStr(rsAP.Fields("Merknad").Value)

            End If


            'Refusjonsrad Info

            Dim i As Long

            ' This count must use the same WHERE clause as the row query below. The arrays are
            ' sized from it, so a row the count missed would index past the end of the arrays.
            strJount = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & lngTvrID & _
                       " AND Kode NOT IN (32000,32001,22400)"
            ' sqlGet returns the single COUNT value. It sizes the arrays and the page count.
            Dim vRad As Long = sqlGet(strJount, True, Nothing)

            ' Each line page holds 16 treatment rows, so the page count rounds up. For example, 35
            ' rows gives 35 / 16 = 2.1875, which becomes 3 pages. With 0 rows no line page is
            ' built, and only the cover page is produced.
            intCounter = Math.Ceiling(vRad / 16)
            ' Every page loop runs up to this row number, so it must equal the number of rows the
            ' loop below fills.
            intRows = vRad

            ' ReDim to vRad gives indices 0 to vRad. Index 0 stays unused because rows are
            ' numbered from 1 to match the slot numbers on the line pages.
            ReDim aDate(vRad)
            ReDim aTooth(vRad)
            ReDim aTakst(vRad)
            ReDim aText(vRad)
            ReDim aRateBel(vRad)
            ReDim aRateHon(vRad)
            ReDim aRateHonDiff(vRad)
            ReDim aFactorX(vRad)

            ' Closes the claim query. It must stay open until every claim field has been read
            ' above.
            rsAP.Close()
            rsAP = New ADODB.Recordset

            ' The query has no ORDER BY, so rows print in whatever order the database returns
            ' them.
            strJount = "SELECT * FROM Journal WHERE Journal.TVRID = " & lngTvrID & _
                        " AND Kode NOT IN (32000,32001,22400)"

            ' The loop reads each row once in a forward pass.
            rsAP.Open(strJount, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            ' i is the array index for the current row. It starts at 1 to match the slot numbers.
            decTotRate = 0
            decTotRefusjon = 0
            i = 1
            Dim iRegTypeOppgj As OpusNRefType15 = iRegType

            ' With lngTvrID of 0 the loop body never runs, and all array entries stay unset.
            While lngTvrID > 0 AndAlso Not rsAP.EOF

                ' A Refusjon value of 75 or more is read as the value minus 75, and the bill type
                ' is switched to TUFKjort. For example, 81 becomes 6 with TUFKjort. iRegType is
                ' TUFKjort for that row only; the next row, every total and the cover page
                ' checkboxes use the bill's type again.
                If mod_Tekniker.BNum(rsAP.Fields("Refusjon").Value) >= 75 Then
                    ' The raw field is used here, not the BNum value. For example, 80 gives 5.
                    iNoRefusjon = rsAP.Fields("Refusjon").Value - 75
                    iRegType = OpusNRefType15.TUFKjort
                Else
                    iNoRefusjon = rsAP.Fields("Refusjon").Value
                    iRegType = iRegTypeOppgj
                End If

                ' BehDato is used when present, otherwise the journal date.
                If Not IsDBNull(rsAP.Fields("BehDato").Value) Then
                    ' Stored as Short Date text and parsed back with Date.Parse when the page is
                    ' filled, so a text that will not parse raises an error.
                    aDate(i) = Format(DataKonv.IkkeNull(rsAP.Fields("BehDato").Value), "Short Date")
                Else
                    aDate(i) = Format(DataKonv.IkkeNull(rsAP.Fields("Dato").Value), "Short Date")
                End If

                ' The tooth number, a space, then the surface text that JOURNAL1.Flater builds
                ' from FL1 to FL5 for that tooth.
                aTooth(i) = mod_Tekniker.BStr(rsAP.Fields("Tann").Value) & " " & JOURNAL1.Flater(mod_Tekniker.BNum(rsAP.Fields("Tann").Value), rsAP.Fields("FL1").Value, rsAP.Fields("FL2").Value, _
                                                    rsAP.Fields("FL3").Value, rsAP.Fields("FL4").Value, rsAP.Fields("FL5").Value, 0, 0)

                ' The code text. The checks below compare it as text with values such as "501",
                ' "423" and "504", and it prints in the text column.
                aText(i) = DataKonv.IkkeNull(rsAP.Fields("TakstIDRef").Value)

                ' A count is printed only for codes that use a count and have a CodeX above 1.
                ' Every other row uses 1, so the multiplications below leave those rows unchanged.
                If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rsAP.Fields("Kode").Value)) And DataKonv.IkkeNullTall(rsAP.Fields("CodeX").Value) > 1 Then
                    ' Stored as text. Every later use reads it back through mod_Tekniker.BNum.
                    aFactorX(i) = rsAP.Fields("CodeX").Value
                Else
                    aFactorX(i) = 1
                End If


                ' Amounts are kept as strings so that "" can mean an empty cell. mod_Tekniker.BNum
                ' reads them back as numbers. With direct payment the fee comes from FKHon,
                ' otherwise from FKHon1.
                If iRegType = OpusNRefType15.Bitt Then
                    ' For Bitt only the fee is set here. The refund for listed codes is set by the
                    ' Bitt/BittF code block further down.
                    If bPayDir Then
                        aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon").Value)
                    Else
                        aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon1").Value)
                    End If
                ElseIf iRegType = OpusNRefType15.BittF And iRefusjonOrto = 100 Then
                    If bPayDir Then
                        aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon").Value)
                    Else
                        aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon1").Value)
                    End If
                ElseIf iRegType = OpusNRefType15.BittF And iRefusjonOrto <> 100 Then
                    aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value)
                    If bPayDir Then
                        If bPrevExamShort Then
                            ' With frikort and direct payment, a fee below FKHon gives a refund of
                            ' FKHon. Otherwise the refund is RefBel times the count, halved for
                            ' half-rate rows. For example, RefBel 300 with a count of 2 gives 300
                            ' on a half-rate row and 600 otherwise.
                            If mod_Tekniker.BNum(aRateBel(i)) < mod_Tekniker.BNum(rsAP.Fields("FKHon").Value) Then
                                If iNoRefusjon = 6 Then
                                    aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon").Value)
                                Else
                                    aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon").Value)
                                End If
                            Else
                                If iNoRefusjon = 6 Then
                                    aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("RefBel").Value) * mod_Tekniker.BNum(aFactorX(i)) / 2
                                Else
                                    aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("RefBel").Value) * mod_Tekniker.BNum(aFactorX(i))
                                End If
                            End If
                        Else
                            ' Direct payment without frikort refunds FKHon. Without direct
                            ' payment, FKHon1 is refunded whatever the frikort state.
                            aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon").Value)
                        End If
                    Else
                        aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon1").Value)
                    End If

                Else
                    ' This runs on the row's own type, which may be TUFKjort for a single row.
                    Select Case iRegType
                        ' TUFKjort rows show only the fee and refund nothing here. The TUF block
                        ' further down may still set a share.
                        Case OpusNRefType15.TUFKjort
                            If bPayDir Then
                                aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon").Value)
                            Else
                                aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon1").Value)
                            End If
                            aRateHon(i) = 0

                        ' These types take the fee from FKHon2 and compute the refund from RefHon,
                        ' the count and payment mode.
                        Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, _
                             OpusNRefType15.MEvne, OpusNRefType15.RøntgenLege, OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK
                            ' iNoRefusjon = 6 means the refund is half the rate times the count,
                            ' floored. For example, a RefHon of 355 with a count of 1 gives
                            ' Floor(177.5) = 177.
                            If iNoRefusjon = 6 Then
                                If iRegType = OpusNRefType15.PerioB Then
                                    aRateHonDiff(i) = 0
                                Else
                                    aRateHonDiff(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value) - Decimal.Floor(DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value))
                                End If
                                aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value)
                            Else
                                aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value)
                            End If

                            ' With direct payment and frikort, the refund is RefHon times the
                            ' count, halved and floored on half-rate rows. For example, RefHon 400
                            ' and a count of 3 give 1200, or Floor(600) = 600 at half rate.
                            If bPayDir Then
                                If bPrevExamShort Then
                                    If mod_Tekniker.BNum(aRateBel(i)) < mod_Tekniker.BNum(rsAP.Fields("RefHon").Value) Then
                                        If iNoRefusjon = 6 Then
                                            aRateHon(i) = Decimal.Floor(DataKonv.IkkeNullTall(rsAP.Fields("RefHon").Value) * mod_Tekniker.BNum(aFactorX(i)) / 2)
                                        Else
                                            aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("RefHon").Value) * mod_Tekniker.BNum(aFactorX(i))
                                        End If
                                    Else
                                        If iNoRefusjon = 6 Then
                                            aRateHon(i) = Decimal.Floor(DataKonv.IkkeNullTall(rsAP.Fields("RefHon").Value) * mod_Tekniker.BNum(aFactorX(i)) / 2)
                                        Else
                                            aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("RefHon").Value) * mod_Tekniker.BNum(aFactorX(i))
                                        End If
                                    End If
                                Else
                                    ' With direct payment and no frikort, a full-rate row whose
                                    ' fee is below RefHon refunds FKHon. Other full-rate rows
                                    ' refund RefHon times the count, and half-rate rows always
                                    ' take the floored half.
                                    If mod_Tekniker.BNum(aRateBel(i)) < mod_Tekniker.BNum(rsAP.Fields("RefHon").Value) Then
                                        If iNoRefusjon = 6 Then
                                            aRateHon(i) = Decimal.Floor(DataKonv.IkkeNullTall(rsAP.Fields("RefHon").Value) * mod_Tekniker.BNum(aFactorX(i)) / 2)
                                        Else
                                            aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If iNoRefusjon = 6 Then
                                            aRateHon(i) = Decimal.Floor(DataKonv.IkkeNullTall(rsAP.Fields("RefHon").Value) * mod_Tekniker.BNum(aFactorX(i)) / 2)
                                        Else
                                            aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("RefHon").Value) * mod_Tekniker.BNum(aFactorX(i))
                                        End If
                                    End If
                                End If

                            Else
                                ' Without direct payment, a half-rate row takes the floored half.
                                ' A full-rate row refunds FKHon1 when its fee text, converted to a
                                ' number for the comparison, is below RefHon, and otherwise RefHon
                                ' times the count.
                                If iNoRefusjon = 6 Then
                                    aRateHon(i) = Decimal.Floor(DataKonv.IkkeNullTall(rsAP.Fields("RefHon").Value) * mod_Tekniker.BNum(aFactorX(i)) / 2)
                                Else
                                    'NB!: trygden dekker det den dekker
                                    If aRateBel(i) < DataKonv.IkkeNullTall(rsAP.Fields("RefHon").Value) Then
                                        aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon1").Value)
                                    Else
                                        aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("RefHon").Value) * mod_Tekniker.BNum(aFactorX(i))
                                    End If
                                End If
                            End If

                        ' This covers every other bill type, including TUF. The fee comes from
                        ' FKHon2 and the refund from FKHon or FKHon1.
                        Case Else
                            ' The fee is floored here, so for example 412.80 prints as 412.
                            aRateBel(i) = Decimal.Floor(DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value))

                            If bPayDir Then
                                aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon").Value)

                            Else
                                aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon1").Value)

                            End If
                    End Select
                End If

                ' When both amounts are negative, the share keeps the sign: a fee of -500 and a
                ' refund of -300 give -200. Otherwise, a refund above the fee is capped at the fee
                ' with no share. For example, a fee of 400 with a refund of 450 gives a refund of
                ' 400 and a share of 0. PerioB never gets a share.
                If mod_Tekniker.BNum(aRateBel(i)) < 0 And mod_Tekniker.BNum(aRateHon(i)) < 0 Then
                    If iRegType = OpusNRefType15.PerioB Then
                        aRateHonDiff(i) = 0
                    Else
                        aRateHonDiff(i) = mod_Tekniker.BNum(aRateBel(i)) - mod_Tekniker.BNum(aRateHon(i))
                    End If
                ElseIf mod_Tekniker.BNum(aRateBel(i)) < mod_Tekniker.BNum(aRateHon(i)) Then
                    ' The refund is lowered to the fee before the share is set, so the totals
                    ' below see the capped value.
                    aRateHon(i) = mod_Tekniker.BNum(aRateBel(i))
                    aRateHonDiff(i) = 0

                Else

                    ' For half-rate rows (iNoRefusjon = 6), both amounts are floored before
                    ' subtracting. For example, 412.80 and 177.50 give 412 - 177 = 235.
                    If iNoRefusjon = 6 Then
                        If iRegType = OpusNRefType15.PerioB Then
                            aRateHonDiff(i) = 0
                        Else
                            aRateHonDiff(i) = Decimal.Floor(mod_Tekniker.BNum(aRateBel(i))) - Decimal.Floor(mod_Tekniker.BNum(aRateHon(i)))
                        End If
                    Else
                        If iRegType = OpusNRefType15.PerioB Then
                            aRateHonDiff(i) = 0
                        Else
                            aRateHonDiff(i) = mod_Tekniker.BNum(aRateBel(i)) - mod_Tekniker.BNum(aRateHon(i))
                        End If
                    End If
                End If

                ' Code 501 under a refund tariff with direct payment leaves the fee cell blank.
                ' With a frikort date, it refunds RefHon and leaves FKHon2 - RefHon as the patient
                ' share.
                If aText(i) = "501" Then
                    ' These amounts replace those from the general rules. Without a frikort date,
                    ' the fee blank is the only change.
                    If bPayDir = True Then
                        If IsRefTakst16(iRegType) Then
                            aRateBel(i) = ""
                            If bPrevExamShort Then
                                aRateHon(i) = mod_Tekniker.BNum(rsAP.Fields("RefHon").Value)
                                aRateHonDiff(i) = mod_Tekniker.BNum(rsAP.Fields("FKHon2").Value) - mod_Tekniker.BNum(rsAP.Fields("RefHon").Value)
                            End If
                        End If
                    Else
                        IsRefTakst16(iRegType)
                    End If
                End If

                ' Codes 423 and 504 split FKHon2 into an 80 % refund and a 20 % patient share. For
                ' example, 1000 becomes 800 and 200. These codes override every amount worked out
                ' above for the row.
                If (aText(i) = "423" Or aText(i) = "504") Then

                    ' Under a refund tariff the fee cell is always blanked for these codes, and
                    ' the refund and share are the 80/20 split of FKHon2.
                    If IsRefTakst16(iRegType) Then
                        If IsFrikortRef15(iRegType, "") Then
                            If bPrevExamShort Then
                                aRateBel(i) = ""
                                If bPayDir Then
                                    aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value) / 100 * 80
                                    If iRegType = OpusNRefType15.PerioB Then
                                        aRateHonDiff(i) = 0
                                    Else
                                        aRateHonDiff(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value) / 100 * 20
                                    End If

                                Else

                                    aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value) / 100 * 80
                                    If iRegType = OpusNRefType15.PerioB Then
                                        aRateHonDiff(i) = 0
                                    Else
                                        aRateHonDiff(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                End If
                            Else
                                aRateBel(i) = ""
                                aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value) / 100 * 80
                                If iRegType = OpusNRefType15.PerioB Then
                                    aRateHonDiff(i) = 0
                                Else
                                    aRateHonDiff(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value) / 100 * 20
                                End If
                            End If
                        Else
                            aRateBel(i) = ""
                            aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value) / 100 * 80
                            If iRegType = OpusNRefType15.PerioB Then
                                aRateHonDiff(i) = 0
                            Else
                                aRateHonDiff(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value) / 100 * 20
                            End If
                        End If
                    ElseIf IsFrikortRef15(iRegType, "") Then
                        ' With frikort, the fee worked out earlier is kept while the refund and
                        ' share become the 80/20 split. Without frikort, only the fee FKHon is
                        ' shown, and the refund and share cells are blank.
                        If bPrevExamShort Then
                            aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value) / 100 * 80
                            If iRegType = OpusNRefType15.PerioB Then
                                aRateHonDiff(i) = 0
                            Else
                                aRateHonDiff(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value) / 100 * 20
                            End If
                        Else
                            aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon").Value)
                            aRateHon(i) = ""
                            aRateHonDiff(i) = ""
                        End If
                    Else
                        ' Without a refund tariff or frikort, the row shows only the fee. Direct
                        ' payment takes FKHon and otherwise FKHon1, with refund and share set to
                        ' 0.
                        If bPayDir Then
                            ' TUF/TUFKjort and other types end with the same amounts here. Only
                            ' the fee source differs by payment mode.
                            If iRegType = OpusNRefType15.TUF OrElse iRegType = OpusNRefType15.TUFKjort Then
                                aRateHon(i) = 0
                                aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon").Value)
                            Else
                                aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon").Value)
                                aRateHon(i) = 0
                            End If
                        ElseIf iRegType = OpusNRefType15.TUF OrElse iRegType = OpusNRefType15.TUFKjort Then
                            aRateHon(i) = 0
                            aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon1").Value)
                        Else
                            aRateBel(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon1").Value)
                            aRateHon(i) = 0
                        End If
                        aRateHonDiff(i) = 0
                    End If
                End If

                ' For Bitt and BittF, these codes always take the refund from FKHon with direct
                ' payment and from FKHon1 otherwise. This runs after the code-specific amounts
                ' above, so it overrides them.
                Select Case iRegType
                    Case OpusNRefType15.Bitt, OpusNRefType15.BittF
                        ' Matched against the code text, so a code stored with extra characters
                        ' would not match.
                        Select Case aText(i)
                            Case "204", "201", "202", "203", "301", "210", "211", "302", "212", "303", "304", "306"
                                If bPayDir Then
                                    aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon").Value)
                                Else
                                    aRateHon(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon1").Value)
                                End If
                        End Select
                End Select

                ' For TUF rows, when the fee charged is below the rate difference times the count,
                ' the share becomes (FKHon2 - FKHon) times the count. For half-rate rows the
                ' difference is halved. For example, FKHon2 900, FKHon 600 and a count of 2 give a
                ' share of 600.
                Select Case iRegType
                    Case OpusNRefType15.TUF, OpusNRefType15.TUFKjort
                        ' For example, on a half-rate row with RefBel 800, RefHon 400 and a count
                        ' of 1, the threshold is (800 - 400) / 2 = 200. When the condition is
                        ' false, the share keeps the value set earlier.
                        If iNoRefusjon = 6 Then
                            ' These raw field values go straight into arithmetic, so a null RefBel
                            ' or RefHon raises an error and ends in the handler.
                            If mod_Tekniker.BNum(rsAP.Fields("Hon").Value) < (rsAP.Fields("RefBel").Value - rsAP.Fields("RefHon").Value) / 2 * mod_Tekniker.BNum(aFactorX(i)) Then
                                aRateHonDiff(i) = (mod_Tekniker.BNum(rsAP.Fields("FKHon2").Value) - mod_Tekniker.BNum(rsAP.Fields("FKHon").Value)) * mod_Tekniker.BNum(aFactorX(i))
                            End If
                        ElseIf mod_Tekniker.BNum(rsAP.Fields("Hon").Value) < (rsAP.Fields("RefBel").Value - rsAP.Fields("RefHon").Value) * mod_Tekniker.BNum(aFactorX(i)) Then
                            aRateHonDiff(i) = (mod_Tekniker.BNum(rsAP.Fields("FKHon2").Value) - mod_Tekniker.BNum(rsAP.Fields("FKHon").Value)) * mod_Tekniker.BNum(aFactorX(i))
                        End If
                End Select

                ' This runs last in the loop, so these blanks and the PerioB code 501 amounts
                ' override everything set above. The check on 501 tests the raw Refusjon field,
                ' not the value with 75 taken off.
                Select Case iRegType
                    ' Codes 705 to 707 on TUF rows always print a blank share and add nothing to
                    ' the share total.
                    Case OpusNRefType15.TUF, OpusNRefType15.TUFKjort
                        Select Case aText(i)
                            Case "705", "706", "707"
                                aRateHonDiff(i) = ""
                        End Select

                    ' PerioB rows always print a blank share, except code 501 with Refusjon 10,
                    ' which moves the whole FKHon2 into the share column.
                    Case OpusNRefType15.PerioB
                        aRateHonDiff(i) = ""

                        'Fyll inn riktig pris for spesifiserte takster
                        If aText(i) = "501" And rsAP.Fields("Refusjon").Value = 10 Then
                            aRateBel(i) = 0
                            aRateHon(i) = 0
                            aRateHonDiff(i) = DataKonv.IkkeNullTall(rsAP.Fields("FKHon2").Value)
                        End If
                End Select

                ' The totals are summed before zero amounts are blanked, so the blanking below
                ' changes only what is printed. Only text that is exactly "0" is blanked.
                decTotRate = decTotRate + mod_Tekniker.BNum(aRateHon(i))
                ' The share and fee totals are built alongside the refund total, one row at a
                ' time.
                decTotRefusjon = decTotRefusjon + mod_Tekniker.BNum(aRateHonDiff(i))
                decSumHonorar = decSumHonorar + mod_Tekniker.BNum(aRateBel(i))

                If aRateHon(i) = "0" Then
                    aRateHon(i) = ""
                End If


                If aRateHonDiff(i) = "0" Then
                    aRateHonDiff(i) = ""
                End If

                If aRateBel(i) = "0" Then
                    aRateBel(i) = ""
                End If

                ' The array index advances with the recordset. A row beyond the counted number
                ' would overflow the arrays and end in the error handler.
                i = i + 1
                rsAP.MoveNext()
            End While

            rsAP.Close()
            rsAP = Nothing
            ' From here on, totals and covers use the claim's own bill type, even when the last
            ' row was switched to TUFKjort.
            iRegType = iRegTypeOppgj

            ' Assigning Nothing to a Decimal sets it to 0. These blocks clear the patient share
            ' total for bill types that do not carry one on the form.
            If Not IsRefTakst16(iRegType) Then
                If iRegType = OpusNRefType15.PerioB Then
                    decTotRefusjon = Nothing
                Else
                    decTotRefusjon = Nothing
                End If
            End If

            ' TannskadeB and ErklYrkesskade keep their share total here. Listed types lose it,
            ' whatever the tariff check above decided.
            Select Case iRegType
                Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.MEvne, OpusNRefType15.RøntgenLege
                    If iRegType = OpusNRefType15.PerioB Then
                        decTotRefusjon = Nothing
                    Else
                        decTotRefusjon = Nothing
                    End If

                Case OpusNRefType15.TannskadeB

                Case OpusNRefType15.ErklYrkesskade

            End Select

            ' The BittF share total is cleared too, so any BittF grand total equals its refund
            ' total.
            If iRegType = OpusNRefType15.BittF Then
                decTotRefusjon = Nothing
            End If

            ' With a frikort date the amount is the refund plus the share. Otherwise it is the
            ' refund alone.
            If bPrevExamShort Then
                ' The sum is turned into text. It forms the first canvas tag on each cover.
                strTempRate = (decTotRate + decTotRefusjon)
            Else
                strTempRate = decTotRate
            End If

            ' The claim ID is used for the report ID, the "ID:" label and the print title, not
            ' jrID.
            strJournalID = lngTvrID

            If objPas.ContactType = -32000 Then
                bShowTotal = True
            Else

                If Not bForce Then
                    If bPrevExamShort Then
                        If Not bPayDir Then
                            bShowTotal = True
                        End If
                    ElseIf bPayDir Then
                        If decTotRefusjon > 0 Then
                            bTUFReg = True
                        End If
                    Else
                        bShowTotal = True
                        If decTotRefusjon > 0 Then
                            bTUFReg = True
                        End If
                    End If

                Else
                    bShowTotal = True

                    If bPrevExamShort Then
                        bTUFReg = False
                    ElseIf decTotRefusjon > 0 Then
                        bTUFReg = True
                    End If
                End If
            End If

        Else
            bShowTotal = True
            bTUFReg = True
            intCounter = 1

        End If

        ' This also runs after a blank form, whose bill type is the enum's default.
        If iRegType = OpusNRefType15.PerioB Then
            decTotRefusjon = Nothing
        End If

        ' Copy I: a cover page followed by the line pages, all collected in rptPart1.
        If bShowTotal = True Then
            'Trygderefusjonsskjema Del I
            rptPart1 = New rptNoTRefusjon201
            With rptPart1

                ' Names longer than 30 characters are printed at 9 pt to fit the name field.
                If strPatientName.Length > 30 Then
                    .lblName.Font = New Font(.lblName.Font.Name, 9, .lblName.Font.Style, .lblName.Font.Unit)
                End If

                ' The claim ID becomes the report's ID, and TOCItem goes into the detail section's
                ' tag.
                .ID = strJournalID
                .Detail.Tag = TOCItem
                .lblName.Text = strPatientName
                .lblSSN.Text = strPtPersonalNo
                .lblAddress.Text = strPatientNameAdr
                .lblDiagnosis.Text = strAt
                .lblICD10.Text = strICD10

                ' The issue-date and issued-by fields show the PasFrikortDato and
                ' PasFrikortTrygdekontor texts as read.
                .lblIssueDate.Text = strPrevDent
                .lblIssuedBy.Text = strPrevExamShort

                ' The bill-type checkboxes are ticked only for a real journal row.
                If jrID > 0 Then

                    ' For a blank form these checkboxes stay unticked, because iRegType and the
                    ' flags hold defaults.
                    If iRegType = OpusNRefType15.Bitt Then
                        If bOrtoGiveRate Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If

                    ' Exactly one of Image35 and Image36 is ticked for a real journal row.
                    If bPenSmoBegin Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    ' One bill-type checkbox is ticked. Types without a case here tick none, and
                    ' Bitt ticks one only for orto levels 1 to 5.
                    Select Case iRegType
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = strNoRListedSmtCode
                            .ImageMedTilstand.Visible = True
                        Case OpusNRefType15.LKGSpalte
                            .ImageLeppeKjeveGane.Visible = True
                        Case OpusNRefType15.Kreft
                            .ImageSvulster.Visible = True
                        Case OpusNRefType15.IB
                            .ImageInfektionsForebygg.Visible = True
                        Case OpusNRefType15.SAMK
                            .ImageAnomali.Visible = True
                        Case OpusNRefType15.PerioA
                            .ImagePerdoA.Visible = True
                        Case OpusNRefType15.PerioB
                            .ImagePerdoB.Visible = True
                        Case OpusNRefType15.TUF, OpusNRefType15.TUFKjort
                            .ImageTUF.Visible = True
                        Case OpusNRefType15.BittF
                            .ImageBittAnomaliExam.Visible = True
                        Case OpusNRefType15.Bitt
                            Select Case iRefusjonOrto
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
                        Case OpusNRefType15.Attrisjon
                            .ImageAttrition.Visible = True
                        Case OpusNRefType15.Hypo
                            .ImageHypoSaliv.Visible = True
                        Case OpusNRefType15.Allergi
                            .ImageAllergi.Visible = True
                        Case OpusNRefType15.YrkesSkade
                            .ImageYrkesskade.Visible = True
                            .txtTeethNav.Text = strTenner
                            .txtVedtaktsDatoNav.Text = strTilsagnDato
                        Case OpusNRefType15.Krigspensjon
                            .imgKrigsPension.Visible = True
                        Case OpusNRefType15.TannskadeA
                            .ImageOlyckeOmfattande.Visible = True
                        Case OpusNRefType15.TannskadeB
                            .ImageTannskadeTrauma.Visible = True
                        Case OpusNRefType15.MEvne
                            .ImageEgenOmsorg.Visible = True
                        Case OpusNRefType15.ErklYrkesskade
                            .imgTadlegeErklaringYrkesskade.Visible = True
                        Case OpusNRefType15.RøntgenLege
                            .imgXray.Visible = True
                        Case OpusNRefType15.Tanntap
                            .imgTanntap.Visible = True
                    End Select

                    .lblTannlegeHpr.Text = strHPR
                End If

                ' The document name also labels this copy as Del I.
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"

                ' This tag is replaced by one of the branches below, each of which uses the
                ' numeric totals directly.
                .CanvasTag = strPatientName & ", kr " & strTempRate
                ' The amount on the canvas tag depends on the tariff. Refund-tariff types show the
                ' refund, plus the share when there is a frikort date. BittF at 100 and non-refund
                ' types show fee + refund + share.
                If IsRefTakst16(iRegType) Then
                    If iRegType = OpusNRefType15.BittF Then
                        If iRefusjonOrto = 100 Then
                            .CanvasTag = strPatientName & ", kr " & (mod_Tekniker.BNum(decSumHonorar) + mod_Tekniker.BNum(decTotRate) + mod_Tekniker.BNum(decTotRefusjon))
                        Else
                            If bPrevExamShort Then
                                .CanvasTag = strPatientName & ", kr " & (mod_Tekniker.BNum(decTotRate) + mod_Tekniker.BNum(decTotRefusjon))
                            Else
                                .CanvasTag = strPatientName & ", kr " & (mod_Tekniker.BNum(decTotRate))
                            End If
                        End If
                    Else
                        If bPrevExamShort Then
                            .CanvasTag = strPatientName & ", kr " & (mod_Tekniker.BNum(decTotRate) + mod_Tekniker.BNum(decTotRefusjon))
                        Else
                            .CanvasTag = strPatientName & ", kr " & (mod_Tekniker.BNum(decTotRate))
                        End If
                    End If
                Else
                    .CanvasTag = strPatientName & ", kr " & (mod_Tekniker.BNum(decSumHonorar) + mod_Tekniker.BNum(decTotRate) + mod_Tekniker.BNum(decTotRefusjon))
                End If

                .sID = strJournalID

                ' Renders the cover, so its page comes first. Line pages are appended after it in
                ' page order.
                .Run()

            End With

            ' intSummodDiv carries the next row number across line pages, while intRowCount
            ' restarts for each page and stops it at 16 rows.
            intSummodDiv = 1
            intRowCount = 0

            For intDraw = 1 To intCounter

                ' A new line-page report for each page. Its rendered pages are copied into
                ' rptPart1 once it has run.
                rptPart2 = New rptNoTRefusjon202
                intRowCount = 0

                With rptPart2
                    ' The part-payment and direct-payment boxes are repeated on every line page.
                    If bSluttOppgjor Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If

                    If bPayDir Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If

                    ' Marks these pages as copy I.
                    .imgCopyI.Visible = True
                    .imgCopyII.Visible = False

                    ' Starts where the previous page stopped. With 0 rows the loop body never
                    ' runs, but the page is still built, with empty rows.
                    For i As Integer = intSummodDiv To intRows

                        If intDraw > 1 Then
                            ' intSeq is the slot on the current page, from 1 to 16. For example,
                            ' row 20 on page 2 is slot 20 - 16 = 4. It picks controls named like
                            ' txtDate4, so the page layout must have 16 numbered sets of controls.
                            intSeq = i - (16 * (intDraw - 1))
                        Else
                            intSeq = i
                        End If

                        ' Rows with an empty date leave their date cell unbound.
                        If aDate(i) <> "" Then
                            ' Each cell is an added field bound to a detail control by name. A
                            ' missing control named with this slot number raises an error.
                            .Fields.Add("txtDate" & intSeq)
                            ' The date is parsed back with the current culture, so this relies on
                            ' the Short Date text written earlier in the same culture.
                            .Fields("txtDate" & intSeq).Value = Date.Parse(aDate(i).ToString).ToShortDateString
                            .Detail.Controls("txtDate" & intSeq).DataField = "txtDate" & intSeq
                        End If

                        .Fields.Add("txtTooth" & intSeq)
                        .Fields("txtTooth" & intSeq).Value = aTooth(i)
                        .Detail.Controls("txtTooth" & intSeq).DataField = "txtTooth" & intSeq

                        .Fields.Add("txtText" & intSeq)
                        .Fields("txtText" & intSeq).Value = aText(i)
                        .Detail.Controls("txtText" & intSeq).DataField = "txtText" & intSeq

                        ' The bill type chooses which columns a row fills. PerioA and SAMK show
                        ' refund and share. BittF at 100 shows the fee, and other BittF shows the
                        ' refund. The PerioB group shows the refund, and all other types show the
                        ' fee.
                        Select Case iRegType
                            Case OpusNRefType15.PerioA, _
                                 OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & intSeq)
                                .Fields("txtRefund" & intSeq).Value = aRateHon(i)
                                .Detail.Controls("txtRefund" & intSeq).DataField = "txtRefund" & intSeq
                                .Fields.Add("txtOwnRisk" & intSeq)
                                .Fields("txtOwnRisk" & intSeq).Value = aRateHonDiff(i)
                                .Detail.Controls("txtOwnRisk" & intSeq).DataField = "txtOwnRisk" & intSeq
                            Case OpusNRefType15.BittF
                                If iRefusjonOrto = 100 Then
                                    .Fields.Add("txtRate" & intSeq)
                                    .Fields("txtRate" & intSeq).Value = aRateBel(i)
                                    .Detail.Controls("txtRate" & intSeq).DataField = "txtRate" & intSeq
                                Else
                                    .Fields.Add("txtRefund" & intSeq)
                                    .Fields("txtRefund" & intSeq).Value = aRateHon(i)
                                    .Detail.Controls("txtRefund" & intSeq).DataField = "txtRefund" & intSeq
                                End If

                            Case OpusNRefType15.PerioB, _
                                OpusNRefType15.Attrisjon, _
                                OpusNRefType15.Hypo, _
                                OpusNRefType15.Allergi, _
                                OpusNRefType15.TannskadeA, _
                                OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & intSeq)
                                .Fields("txtRefund" & intSeq).Value = aRateHon(i)
                                .Detail.Controls("txtRefund" & intSeq).DataField = "txtRefund" & intSeq
                            Case Else
                                .Fields.Add("txtRate" & intSeq)
                                .Fields("txtRate" & intSeq).Value = aRateBel(i)
                                .Detail.Controls("txtRate" & intSeq).DataField = "txtRate" & intSeq
                        End Select

                        ' The count column is filled only for rows that use a count above 1.
                        If mod_Tekniker.BNum(aFactorX(i)) > 1 Then
                            .Fields.Add("txtAntall" & intSeq)
                            .Fields("txtAntall" & intSeq).Value = aFactorX(i)
                            .Detail.Controls("txtAntall" & intSeq).DataField = "txtAntall" & intSeq
                        End If
                        ' Both counters move together. intSummodDiv keeps the position across
                        ' pages, and intRowCount ends this page after 16 rows.
                        intSummodDiv = intSummodDiv + 1
                        intRowCount = intRowCount + 1
                        If intRowCount = 16 Then Exit For
                    Next i

                    ' The column sums are written only on the last line page. A claim with more
                    ' than 16 rows therefore has its totals on its final page.
                    If intDraw = intCounter Then
                        With rptPart2
                            ' The sum written matches the column the rows filled for this bill
                            ' type.
                            Select Case iRegType
                                Case OpusNRefType15.PerioA, _
                                     OpusNRefType15.SAMK
                                    .txtSumRefund.Text = decTotRate
                                    .txtSumOwnRisk.Text = decTotRefusjon
                                Case OpusNRefType15.BittF
                                    If iRefusjonOrto = 100 Then
                                        .txtSumHonorar.Text = decSumHonorar
                                    Else
                                        .txtSumRefund.Text = decTotRate
                                    End If
                                Case OpusNRefType15.PerioB, _
                                     OpusNRefType15.Attrisjon, _
                                     OpusNRefType15.Hypo, _
                                     OpusNRefType15.Allergi, _
                                     OpusNRefType15.TannskadeA, _
                                     OpusNRefType15.RøntgenLege
                                    .txtSumRefund.Text = decTotRate
                                Case OpusNRefType15.YrkesSkade
                                    .txtSumHonorar.Text = decSumHonorar
                                Case OpusNRefType15.sMT
                                    .txtSumHonorar.Text = decSumHonorar
                                Case OpusNRefType15.Tanntap
                                    .txtSumHonorar.Text = decSumHonorar
                                Case Else
                                    .txtSumHonorar.Text = decSumHonorar
                            End Select

                            ' The grand total is printed only when a frikort date exists. It is
                            ' the refund total plus the share total.
                            If bPrevExamShort Then
                                ' BittF gets a grand total only at orto 0. Other types need
                                ' IsFrikortRef15 to be True.
                                If IsFrikortRef15(iRegType, "") And iRegType <> OpusNRefType15.BittF Then
                                    .txtSumTotal.Text = (decTotRate + decTotRefusjon)
                                ElseIf iRegType = OpusNRefType15.BittF And iRefusjonOrto = 0 Then
                                    .txtSumTotal.Text = (decTotRate + decTotRefusjon)
                                End If
                            End If
                        End With
                    End If

                    ' Footer details repeat on every line page of copy I.
                    .lblDate.Text = strJournalDate
                    .lblDentistName.Text = strDentistName
                    .lblDentistTel.Text = strDentistTel
                    .lblDentistAddress.Text = strDentistAdr
                    .lblDentistPostOffice.Text = strDentistPostPlace
                    .lblID.Text = "ID: " & strJournalID
                    ' A blank form prints no HPR number, because WkrPrint was never initialized
                    ' for it.
                    .lblHprNumber.Text = If(jrID > 0, UpgradeSupport.WkrPrint.ProviderID, "")
                    ' Only copy I's line pages show the Merknad text.
                    .Label155.Text = strMerknad

                    ' The page must be rendered before its pages can be appended to the cover
                    ' report.
                    .Run()
                    rptPart1.Document.Pages.AddRange(rptPart2.Document.Pages)
                End With

            Next

            SkrivNoTrygdSkjema20 = rptPart1

            If PrintRpt = True Then
                ' The print title ends with the claim ID written straight after "Del I".
                PrintUI.PrintReport(rptPart1, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & strJournalID, CType(7000, PrintType))
            End If

            ' This lets the UI process pending messages after the report is built or printed.
            System.Windows.Forms.Application.DoEvents()

        End If

        If Not bTUFReg Then Exit Function

        'Trygderefusjonsskjema Del II
        rptPart1 = New rptNoTRefusjon201
        With rptPart1

            .ID = strJournalID
            .Detail.Tag = TOCItem

            .lblName.Text = strPatientName
            .lblSSN.Text = strPtPersonalNo
            .lblAddress.Text = strPatientNameAdr
            .lblDiagnosis.Text = strAt
            .lblICD10.Text = strICD10

            .lblIssueDate.Text = strPrevDent
            .lblIssuedBy.Text = strPrevExamShort

            ' The same checkboxes are ticked as on copy I, from the same values.
            If jrID > 0 Then

                If iRegType = OpusNRefType15.Bitt Then
                    If bOrtoGiveRate Then
                        .Image33.Visible = True
                    Else
                        .Image34.Visible = True
                    End If
                End If

                If bPenSmoBegin Then
                    .Image35.Visible = True
                Else
                    .Image36.Visible = True
                End If

                Select Case iRegType
                    Case OpusNRefType15.sMT
                        .txtListedSmtCode.Text = strNoRListedSmtCode
                        .ImageMedTilstand.Visible = True
                    Case OpusNRefType15.LKGSpalte
                        .ImageLeppeKjeveGane.Visible = True
                    Case OpusNRefType15.Kreft
                        .ImageSvulster.Visible = True
                    Case OpusNRefType15.IB
                        .ImageInfektionsForebygg.Visible = True
                    Case OpusNRefType15.SAMK
                        .ImageAnomali.Visible = True
                    Case OpusNRefType15.PerioA
                        .ImagePerdoA.Visible = True
                    Case OpusNRefType15.PerioB
                        .ImagePerdoB.Visible = True
                    Case OpusNRefType15.TUF, OpusNRefType15.TUFKjort
                        .ImageTUF.Visible = True
                    Case OpusNRefType15.BittF
                        .ImageBittAnomaliExam.Visible = True
                    Case OpusNRefType15.Bitt
                        Select Case iRefusjonOrto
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
                    Case OpusNRefType15.Attrisjon
                        .ImageAttrition.Visible = True
                    Case OpusNRefType15.Hypo
                        .ImageHypoSaliv.Visible = True
                    Case OpusNRefType15.Allergi
                        .ImageAllergi.Visible = True
                    Case OpusNRefType15.YrkesSkade
                        .ImageYrkesskade.Visible = True
                        .txtTeethNav.Text = strTenner
                        .txtVedtaktsDatoNav.Text = strTilsagnDato
                    Case OpusNRefType15.Krigspensjon
                        .imgKrigsPension.Visible = True
                    Case OpusNRefType15.TannskadeA
                        .ImageOlyckeOmfattande.Visible = True
                    Case OpusNRefType15.TannskadeB
                        .ImageTannskadeTrauma.Visible = True
                    Case OpusNRefType15.MEvne
                        .ImageEgenOmsorg.Visible = True
                    Case OpusNRefType15.ErklYrkesskade
                        .imgTadlegeErklaringYrkesskade.Visible = True
                    Case OpusNRefType15.RøntgenLege
                        .imgXray.Visible = True
                    Case OpusNRefType15.Tanntap
                        .imgTanntap.Visible = True
                End Select

                .lblTannlegeHpr.Text = strHPR
            End If

            ' The document name labels this copy as Del II.
            .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"

            ' As on copy I, one of the branches below replaces this tag.
            .CanvasTag = strPatientName & ", kr " & strTempRate

            If IsRefTakst16(iRegType) Then

                If iRegType = OpusNRefType15.BittF Then
                    If iRefusjonOrto = 100 Then
                        .CanvasTag = strPatientName & ", kr " & (mod_Tekniker.BNum(decSumHonorar) + mod_Tekniker.BNum(decTotRate) + mod_Tekniker.BNum(decTotRefusjon))
                    Else
                        If bPrevExamShort Then
                            .CanvasTag = strPatientName & ", kr " & (mod_Tekniker.BNum(decTotRate) + mod_Tekniker.BNum(decTotRefusjon))
                        Else
                            .CanvasTag = strPatientName & ", kr " & (mod_Tekniker.BNum(decTotRate))
                        End If
                    End If

                Else
                    If bPrevExamShort Then
                        .CanvasTag = strPatientName & ", kr " & (mod_Tekniker.BNum(decTotRate) + mod_Tekniker.BNum(decTotRefusjon))
                    Else
                        .CanvasTag = strPatientName & ", kr " & (mod_Tekniker.BNum(decTotRate))
                    End If
                End If
            Else

                .CanvasTag = strPatientName & ", kr " & (mod_Tekniker.BNum(decSumHonorar) + mod_Tekniker.BNum(decTotRate) + mod_Tekniker.BNum(decTotRefusjon))

            End If

            .sID = strJournalID

            ' Renders the copy II cover, which comes before its line pages.
            .Run()

        End With

        ' The counters are reset so copy II prints the rows again from row 1.
        intSummodDiv = 1
        intRowCount = 0

        For intDraw = 1 To intCounter

            rptPart2 = New rptNoTRefusjon202
            intRowCount = 0

            With rptPart2
                If bSluttOppgjor Then
                    .imgDeloppgjorJa.Visible = True
                Else
                    .imgDeloppgjorNei.Visible = True
                End If

                If bPayDir Then
                    .imgDirektOppgjorJa.Visible = True
                Else
                    .imgDirektOppgjorNei.Visible = True
                End If

                ' Marks these pages as copy II. They are otherwise filled from the same values as
                ' copy I.
                .imgCopyI.Visible = False
                .imgCopyII.Visible = True

                ' Copy II fills its rows with the same slot arithmetic and cell rules as copy I.
                For i As Integer = intSummodDiv To intRows

                    If intDraw > 1 Then
                        intSeq = i - (16 * (intDraw - 1))
                    Else
                        intSeq = i
                    End If

                    If aDate(i) <> "" Then

                        .Fields.Add("txtDate" & intSeq)
                        .Fields("txtDate" & intSeq).Value = Date.Parse(aDate(i).ToString).ToShortDateString
                        .Detail.Controls("txtDate" & intSeq).DataField = "txtDate" & intSeq
                    End If

                    .Fields.Add("txtTooth" & intSeq)
                    .Fields("txtTooth" & intSeq).Value = aTooth(i)
                    .Detail.Controls("txtTooth" & intSeq).DataField = "txtTooth" & intSeq
                    .Fields.Add("txtText" & intSeq)
                    .Fields("txtText" & intSeq).Value = aText(i)
                    .Detail.Controls("txtText" & intSeq).DataField = "txtText" & intSeq

                    Select Case iRegType
                        Case OpusNRefType15.PerioA, _
                            OpusNRefType15.SAMK
                            .Fields.Add("txtRefund" & intSeq)
                            .Fields("txtRefund" & intSeq).Value = aRateHon(i)
                            .Detail.Controls("txtRefund" & intSeq).DataField = "txtRefund" & intSeq
                            .Fields.Add("txtOwnRisk" & intSeq)
                            .Fields("txtOwnRisk" & intSeq).Value = aRateHonDiff(i)
                            .Detail.Controls("txtOwnRisk" & intSeq).DataField = "txtOwnRisk" & intSeq
                        Case OpusNRefType15.BittF
                            If iRefusjonOrto = 100 Then
                                .Fields.Add("txtRate" & intSeq)
                                .Fields("txtRate" & intSeq).Value = aRateBel(i)
                                .Detail.Controls("txtRate" & intSeq).DataField = "txtRate" & intSeq
                            Else
                                .Fields.Add("txtRefund" & intSeq)
                                .Fields("txtRefund" & intSeq).Value = aRateHon(i)
                                .Detail.Controls("txtRefund" & intSeq).DataField = "txtRefund" & intSeq
                            End If
                        Case OpusNRefType15.PerioB, _
                            OpusNRefType15.Attrisjon, _
                            OpusNRefType15.Hypo, _
                            OpusNRefType15.Allergi, _
                            OpusNRefType15.TannskadeA, _
                            OpusNRefType15.RøntgenLege
                            .Fields.Add("txtRefund" & intSeq)
                            .Fields("txtRefund" & intSeq).Value = aRateHon(i)
                            .Detail.Controls("txtRefund" & intSeq).DataField = "txtRefund" & intSeq
                        Case Else
                            .Fields.Add("txtRate" & intSeq)
                            .Fields("txtRate" & intSeq).Value = aRateBel(i)
                            .Detail.Controls("txtRate" & intSeq).DataField = "txtRate" & intSeq
                    End Select

                    If mod_Tekniker.BNum(aFactorX(i)) > 1 Then
                        .Fields.Add("txtAntall" & intSeq)
                        .Fields("txtAntall" & intSeq).Value = aFactorX(i)
                        .Detail.Controls("txtAntall" & intSeq).DataField = "txtAntall" & intSeq
                    End If

                    intSummodDiv = intSummodDiv + 1
                    intRowCount = intRowCount + 1
                    If intRowCount = 16 Then Exit For
                Next i

                ' The copy II sums and grand total follow the same rules as on copy I.
                If intDraw = intCounter Then
                    With rptPart2

                        Select Case iRegType
                            Case OpusNRefType15.PerioA, _
                                OpusNRefType15.SAMK
                                .txtSumRefund.Text = decTotRate
                                .txtSumOwnRisk.Text = decTotRefusjon
                            Case OpusNRefType15.BittF
                                If iRefusjonOrto = 100 Then
                                    .txtSumHonorar.Text = decSumHonorar
                                Else
                                    .txtSumRefund.Text = decTotRate
                                End If
                            Case OpusNRefType15.PerioB, _
                                 OpusNRefType15.Attrisjon, _
                                 OpusNRefType15.Hypo, _
                                 OpusNRefType15.Allergi, _
                                 OpusNRefType15.TannskadeA, _
                                 OpusNRefType15.RøntgenLege
                                .txtSumRefund.Text = decTotRate
                            Case OpusNRefType15.YrkesSkade
                                .txtSumHonorar.Text = decSumHonorar
                            Case OpusNRefType15.sMT
                                .txtSumHonorar.Text = decSumHonorar
                            Case OpusNRefType15.Tanntap
                                .txtSumHonorar.Text = decSumHonorar
                            Case Else
                                .txtSumHonorar.Text = decSumHonorar
                        End Select

                        If bPrevExamShort Then
                            If IsFrikortRef15(iRegType, "") And iRegType <> OpusNRefType15.BittF Then
                                .txtSumTotal.Text = (decTotRate + decTotRefusjon)
                            ElseIf iRegType = OpusNRefType15.BittF And iRefusjonOrto = 0 Then
                                .txtSumTotal.Text = (decTotRate + decTotRefusjon)
                            End If

                        End If

                    End With
                End If

                .lblDate.Text = strJournalDate
                .lblDentistName.Text = strDentistName
                .lblDentistTel.Text = strDentistTel
                .lblDentistAddress.Text = strDentistAdr
                .lblDentistPostOffice.Text = strDentistPostPlace
                .lblID.Text = "ID: " & strJournalID
                .lblHprNumber.Text = If(jrID > 0, UpgradeSupport.WkrPrint.ProviderID, "")

                .Run()

                ' Appends each copy II line page after the copy II cover.
                rptPart1.Document.Pages.AddRange(rptPart2.Document.Pages)

            End With
        Next

        If bShowTotal = True And PrintRpt = False Then
            SkrivNoTrygdSkjema20.Document.Pages.AddRange(rptPart1.Document.Pages)
        Else
            SkrivNoTrygdSkjema20 = rptPart1
        End If

        If PrintRpt = True Then
            ' Copy II is printed separately from copy I. Its title ends with the claim ID written
            ' straight after "Del II".
            PrintUI.PrintReport(rptPart1, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & strJournalID, CType(7000, PrintType))
        End If

        System.Windows.Forms.Application.DoEvents()

        ' Stops a normal run from falling through into the error handler.
        Exit Function

' The error is shown and cleared here, and the function then returns.
ErrorHandler:
        ' Closes the recordset only if it exists and is still open, so an error during any query
        ' leaves no open cursor.
        If Not rsAP Is Nothing AndAlso rsAP.State = ADODB.ObjectStateEnum.adStateOpen Then rsAP.Close()
        ' Shows the error under this function's name. The return value stays as last assigned.
        ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema20")
        Err.Clear()

    End Function

End Module
