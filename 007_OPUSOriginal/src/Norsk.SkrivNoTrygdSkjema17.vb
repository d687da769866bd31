Option Strict Off
Option Explicit On

Imports OPUS.UI.General.PrintUI
Imports OPUS.UI.General.BoldUI
Imports Opus.Common
Imports OPUS
Imports OPUS.Common.Journal
Imports system.collections.generic
Imports OPUS.Common.Patient
Imports System.data
Imports System.collections
Imports opus.classes.ctrl
Imports System.Linq
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Public Module Norsk




    Function SkrivNoTrygdSkjema17(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As ActiveReport
        ' Any runtime error jumps to VisFeil, and the function returns the report assigned last.
        On Error GoTo VisFeil

        Dim strSQL As String
        Dim strDeloppgjor As String
        Dim strPunktType As String

        Dim sysID As Long
        Dim lngID As Long

        ' Counts the claim's journal rows that are not excluded by the code filter. It bounds the
        ' array sizes and every row loop, so it stays 0 when there is no journal row.
        Dim lngAntTakster As Integer
        ' Number of Del II pages in each set. It is derived from lngAntTakster, and on the
        ' blank-form path it is forced to 1.
        Dim lngAntRader As Integer

        ' bDM and bEB both start False. They become True only in the set-choice block or on the
        ' blank-form path, and each one decides whether its set is built at all.
        Dim bDM As Boolean
        Dim bEB As Boolean
        Dim bDeloppgjor As Boolean

        Dim rs As ADODB.Recordset

        ' rptDelI first holds set one and is later replaced by a new report for set two. Each
        ' set's Del II pages are appended to whichever report it holds at that time.
        Dim rptDelI As rptNoTRefusjon171
        Dim rptDelII As rptNoTRefusjon172

        ' These fields start empty, so the blank form printed without a journal row shows empty
        ' labels instead of failing on unassigned strings.
        Dim strPatNavn As String = ""
        Dim strPatPersonnr As String = ""
        Dim strPatAdresse As String = ""
        Dim strDiagnose As String = ""
        Dim strICD10 As String = ""
        Dim strPasUtstedtAv As String = ""
        Dim strPasUtstedtDato As String = ""
        Dim strPasUtstedtTil As String = ""
        Dim strPatUtgSum As String = ""
        Dim strDato As String = ""
        ' strID is replaced by the claim ID only when a journal row is read. On the blank-form
        ' path, lblID therefore reads "ID: 0" and the print titles end in 0.
        Dim strID As String = "0"
        Dim strWkrName As String = ""
        Dim strWkrTel As String = ""
        Dim strWkrAdr As String = ""
        Dim strWkrPostnr As String = ""

        Dim strMerknad As String

        Dim bFastDato As Boolean
        Dim bFastProsent As Boolean
        ' bFrikort is set only from PasFrikortDato further down. Otherwise it keeps its default
        ' False.
        Dim bFrikort As Boolean

        Dim bNyPasient As Boolean
        Dim bSpecialDirekte As Boolean

        Dim strTextSmtListe As String = ""

        ' Holds the claim type from Regningtype. The row loop may switch it to TUFKjort for a
        ' single row, and the loop puts it back before the totals and the layout read it.
        Dim refusjonstype As OpusNRefType15
        ' Read from RefusjonOrto. For Bitt it picks the percentage mark on Del I, and for BittF it
        ' decides whether 100 puts the fee column in use instead of the refund column.
        Dim refusjonOrto As Integer

        Dim bDirekte As Boolean
        ' Despite the b prefix, this holds text: the HPR field of the claim, printed in
        ' lblTannlegeHpr on Del I.
        Dim bHPR As String = ""

        Dim strTennerNav As String = ""
        Dim strVedtaksDato As String

        ' These arrays run in parallel. Index i in the pricing loop and index j in the layout
        ' loops address the same journal row across all eight arrays.
        Dim strTBetaltDato() As String
        Dim strTTannkode() As String
        Dim strTBetaltTo() As String
        Dim strTKode() As String
        Dim dblTPris() As String
        Dim strTBetaltTekst() As String
        Dim dblTEgenandel() As String
        Dim strAntall() As String

        ' TotalBelop sums the refunds, TotalEgenandel sums the patient shares and TotalHonorar
        ' sums the fees. Each sum is built from the per-row text through BNum.
        Dim TotalBelop As Decimal
        Dim TotalEgenandel As Decimal
        Dim TotalHonorar As Decimal


        ' This is the default return value. When neither set is built, or an error occurs before a
        ' set is assigned, the caller gets this empty report.
        SkrivNoTrygdSkjema17 = New ActiveReport

        ' Data is read and rows are priced only for a positive journal ID. A zero or negative ID
        ' goes to the Else branch, which prints blank forms.
        If jrID > 0 Then
            '*******************************************************
            'Henter inn pasientens data
            rs = New ADODB.Recordset
            ' The patient is found through the journal row's PID. The recordset is forward-only,
            ' so only the first returned row is read.
            strSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            With rs
                If Not .EOF Then
                    ' The name is printed as "Lastname, Firstname".
                    strPatNavn = IkkeNull(.Fields("Lastname").Value) & ", " & IkkeNull(.Fields("Firstname").Value)
                    ' The birth date is written as ddmmyy, followed by a space and the personal
                    ' number.
                    strPatPersonnr = VB6.Format(IkkeNull(.Fields("BirthDate").Value), "ddmmyy") & " " & IkkeNull(.Fields("PersonalNo").Value)
                    ' The address line is Address1, the postal code and City, separated by single
                    ' spaces.
                    strPatAdresse = IkkeNull(.Fields("Address1").Value) & " " & IkkeNull(.Fields("PostalCode").Value) & " " & .Fields("City").Value

                    ' The municipality lookup takes MunicipalityCode when it has a value. When
                    ' that column is null, it falls back to the postal code.
                    If Not IsDBNull(.Fields("MunicipalityCode").Value) Then
                        KommNavnAvKommnr(.Fields("MunicipalityCode").Value)
                    Else
                        KommNavnAvPostnr(IkkeNull(.Fields("PostalCode").Value))
                    End If

                End If
            End With

            '*******************************************************
            'Henter inn trygdekassen sine data
            rs.Close()
            rs = New ADODB.Recordset
            ' The claim row in TKassen is found through the journal row's TVRID. BID, RID and Dato
            ' of that same journal row come back with it for the worker lookup and the form date.
            strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            With rs
                If Not .EOF Then
                    ' sysID is the claim ID that ties all journal rows of this claim together
                    ' through TVRID. With no claim row it stays 0.
                    sysID = IkkeNullTall(.Fields("ID").Value)
                    ' strDato fills lblDate on every Del II page of both sets.
                    strDato = VB6.Format(IkkeNull(.Fields("Dato").Value), "Short Date")

                    'Tannhelsearbeider
                    WkrPrint.IniWorker(.Fields("BID").Value, .Fields("RID").Value)
                    strWkrName = WkrPrint.WkrFullName
                    ' Without Tel1, strWkrTel stays empty, so the label is blank instead of
                    ' showing a bare "Tlf: ".
                    If WkrPrint.Tel1 <> "" Then strWkrTel = "Tlf: " & WkrPrint.Tel1

                    ' Adr1 "Gate 1" with Adr2 "Bygg B" gives "Gate 1, Bygg B". With only one of
                    ' them set, that one is used alone. With neither, the address stays empty.
                    If WkrPrint.Adr1 <> "" Then
                        strWkrAdr = WkrPrint.Adr1
                        If WkrPrint.Adr2 <> "" Then strWkrAdr = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                    ElseIf WkrPrint.Adr2 <> "" Then
                        strWkrAdr = WkrPrint.Adr2
                    End If

                    ' The postal number and postal place are joined with one space.
                    strWkrPostnr = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                    ' Diagnosis and ICD-10 text go to lblDiagnosis and lblICD10 on Del I.
                    strDiagnose = IkkeNull(.Fields("PasDiagnose").Value)
                    strICD10 = IkkeNull(.Fields("PasICD10").Value)
                    bNyPasient = .Fields("NyPasient").Value
                    strPasUtstedtAv = IkkeNull(.Fields("PasForrigeTannlege").Value)
                    strPasUtstedtDato = IkkeNull(.Fields("PasFrikortDato").Value)
                    ' Any non-empty PasFrikortDato sets bFrikort. That flag drives the amount
                    ' rules, the totals and which sets are made.
                    If strPasUtstedtDato <> "" Then bFrikort = True
                    ' Despite its name, strPasUtstedtTil holds PasFrikortTrygdekontor, which is
                    ' printed as lblIssuedBy, while PasFrikortDato is printed as lblIssueDate.
                    strPasUtstedtTil = IkkeNull(.Fields("PasFrikortTrygdekontor").Value)

                    ' bSpecialDirekte (DirekteOppgjor) picks between FKHon and FKHon1 in most
                    ' price rules. It also ticks the direct-settlement yes/no box on Del II and
                    ' steers the set choice.
                    bSpecialDirekte = .Fields("DirekteOppgjor").Value
                    strTextSmtListe = NoRefTypeLangTekst15(IkkeNullTall(.Fields("Regningtype").Value))

                    bFastDato = .Fields("Rettighet").Value
                    ' The numeric Regningtype is cast to OpusNRefType15. Every type-based rule
                    ' below compares against this value or its per-row override.
                    refusjonstype = BNum(.Fields("Regningtype").Value)
                    refusjonOrto = BNum(.Fields("RefusjonOrto").Value)
                    ' Sykdomslistepunkt is printed in txtListedSmtCode only when the claim type is
                    ' sMT.
                    strPunktType = .Fields("Sykdomslistepunkt").Value

                    ' Only Bitt with refusjonOrto 4 or 5 sets bFastProsent, which picks Image33
                    ' over Image34 on Del I.
                    If refusjonstype = OpusNRefType15.Bitt Then
                        strTextSmtListe = strTextSmtListe & " - " & SettRefProsent(IkkeNullTall(.Fields("RefusjonOrto").Value)) & "%"
                        ' refusjonOrto 4 or 5 gives Image33, and any other value, such as 3, gives
                        ' Image34.
                        If refusjonOrto = 4 Or refusjonOrto = 5 Then
                            bFastProsent = True
                        Else
                            bFastProsent = False
                        End If
                    Else
                        bFastProsent = False
                    End If

                    If refusjonstype = OpusNRefType15.YrkesSkade Then
                        ' strVedtaksDato is set only when TilsagnDato holds a valid date.
                        ' Otherwise txtVedtaktsDatoNav receives the unassigned value.
                        If IsDate(.Fields("TilsagnDato").Value) Then
                            strVedtaksDato = Format(.Fields("TilsagnDato").Value, "Short Date").ToString
                        End If
                    End If

                    bDirekte = .Fields("DirekteGiro").Value
                    bHPR = BStr(.Fields("HPR").Value)

                    ' A positive DelOppgjorNr marks a partial settlement unless Sluttregning is
                    ' non-zero. The Del II pages tick yes or no from this.
                    If BNum(.Fields("DelOppgjorNr").Value) > 0 Then
                        ' DelOppgjorNr 2 with Sluttregning 0 ticks "yes" for partial settlement.
                        ' DelOppgjorNr 2 with Sluttregning 1 ticks "no".
                        If BNum(.Fields("Sluttregning").Value) <> 0 Then
                            bDeloppgjor = False
                        Else
                            bDeloppgjor = True
                        End If

                        strDeloppgjor = BStr(.Fields("DelOppgjorNr").Value)
                    Else
                        bDeloppgjor = False
                    End If

                    ' Tenner, like TilsagnDato above, is read only for YrkesSkade and fills the
                    ' NAV fields on Del I.
                    If refusjonstype = OpusNRefType15.YrkesSkade Then
                        strTennerNav = BStr(.Fields("Tenner").Value)
                    End If

                    ' Merknad is printed in Label155 on set one's Del II pages only.
                    strMerknad = BStr(.Fields("Merknad").Value)

                End If
            End With

            '*******************************************************
            strSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & sysID & " AND Kode NOT IN (32000,32001,22400)"
            ' This filter must match the row query below exactly. The arrays are sized from this
            ' count, and a row returned there but not counted here would index past their end.
            lngAntTakster = CLng(SQLGet(strSQL, True, Nothing))

            ' One Del II page is made per started group of 16 rows. 16 codes give 1 page, 17 give
            ' 2, and 0 give none, so no row pages are added.
            lngAntRader = Math.Ceiling(lngAntTakster / 16)

            ' Arrays are sized count + 1 and filled from index 1, so index 0 stays unused. The
            ' dbl-prefixed arrays hold text as well. Amounts go back through BNum for arithmetic,
            ' and an empty string leaves the form cell blank.
            ReDim strTBetaltDato(lngAntTakster)
            ReDim strTTannkode(lngAntTakster)
            ReDim strTBetaltTo(lngAntTakster)
            ReDim strTKode(lngAntTakster)
            ReDim dblTPris(lngAntTakster)
            ReDim strTBetaltTekst(lngAntTakster)
            ReDim dblTEgenandel(lngAntTakster)
            ReDim strAntall(lngAntTakster)

            ' The claim recordset is closed before the row query reuses the variable.
            rs.Close()
            rs = New ADODB.Recordset
            ' No ORDER BY is given, so rows are priced and printed in the order the recordset
            ' returns them. Their position in that order decides their page and slot.
            strSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & sysID & " AND Kode NOT IN (32000,32001,22400)"
            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            With rs
                Dim intProsent As Integer
                Dim i As Long

                TotalBelop = 0
                TotalEgenandel = 0

                ' i is the 1-based array slot for the current row and advances once per row at the
                ' bottom of the loop.
                i = 1
                ' refusjonstypeOppgj keeps the claim's own type so that a row switched to TUFKjort
                ' can be put back on the next row and after the loop.
                Dim refusjonstypeOppgj As OpusNRefType15 = refusjonstype

                ' Each pass runs the rules in a fixed order: type price and refund, share, code
                ' overrides, Perio adjustments, totals and zero blanking. Later steps overwrite
                ' earlier values for the same row.
                Do While sysID > 0 AndAlso Not .EOF

                    ' Refusjon values of 75 or more carry an offset of 75, so 81 gives intProsent
                    ' 6. Such a row also switches refusjonstype to TUFKjort for that row only. The
                    ' next row, the totals and the form layout use the claim's type again.
                    If BNum(.Fields("Refusjon").Value) >= 75 Then
                        intProsent = .Fields("Refusjon").Value - 75
                        refusjonstype = OpusNRefType15.TUFKjort
                    Else
                        intProsent = .Fields("Refusjon").Value
                        refusjonstype = refusjonstypeOppgj
                    End If

                    ' The treatment date is used when present, and the journal date stands in when
                    ' it is empty.
                    If Not IsDBNull(.Fields("BehDato").Value) Then
                        ' The date is stored as Short Date text. The layout parses it back, so the
                        ' format must stay parseable under the current culture.
                        strTBetaltDato(i) = Format(IkkeNull(.Fields("BehDato").Value), "Short Date")
                    Else
                        strTBetaltDato(i) = Format(IkkeNull(.Fields("Dato").Value), "Short Date")
                    End If


                    ' The tooth cell is the Tann text, a space and the result of Flater for that
                    ' tooth and the surfaces FL1 to FL5.
                    strTTannkode(i) = BStr(.Fields("Tann").Value) & " " & Flater(BNum(.Fields("Tann").Value), .Fields("FL1").Value, .Fields("FL2").Value, .Fields("FL3").Value, .Fields("FL4").Value, .Fields("FL5").Value, 0, 0)
                    ' TakstIDRef is both the printed code text and the key for the code-specific
                    ' overrides below (501, 423, 504 and the BittF code list). A row whose code
                    ' matches none of them keeps the type rule's values.
                    strTKode(i) = IkkeNull(.Fields("TakstIDRef").Value)

                    'Velg refusjongrunnlag
                    If RateUsesNoOf(IkkeNullTall(.Fields("Kode").Value)) And IkkeNullTall(.Fields("CodeX").Value) > 1 Then
                        strAntall(i) = .Fields("CodeX").Value
                    Else
                        strAntall(i) = 1
                    End If

                    ' Throughout these rules, direct settlement (bSpecialDirekte) takes FKHon and
                    ' otherwise FKHon1. FKHon2 is the price for BittF below refusjonOrto 100, for
                    ' the listed Perio group, and, rounded, for all remaining types.
                    If refusjonstype = OpusNRefType15.Bitt Then
                        If bSpecialDirekte Then
                            dblTPris(i) = IkkeNullTall(.Fields("FKHon").Value)
                        Else
                            dblTPris(i) = IkkeNullTall(.Fields("FKHon1").Value)
                        End If
                    ElseIf refusjonstype = OpusNRefType15.BittF And refusjonOrto = 100 Then
                        If bSpecialDirekte Then
                            dblTPris(i) = IkkeNullTall(.Fields("FKHon").Value)
                        Else
                            dblTPris(i) = IkkeNullTall(.Fields("FKHon1").Value)
                        End If
                    ElseIf refusjonstype = OpusNRefType15.BittF And (Not refusjonOrto = 100) Then
                        ' For BittF below 100 the price is FKHon2. The refund comes from FKHon,
                        ' RefBel or FKHon1, depending on direct settlement, bFrikort and how
                        ' FKHon2 compares with FKHon.
                        dblTPris(i) = IkkeNullTall(.Fields("FKHon2").Value)

                        If bSpecialDirekte Then
                            If bFrikort Then
                                If BNum(dblTPris(i)) < BNum(.Fields("FKHon").Value) Then
                                    If intProsent = 6 Then
                                        strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon").Value)
                                    Else
                                        strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon").Value)
                                    End If
                                Else
                                    If intProsent = 6 Then
                                        ' With intProsent 6, the refund is half of RefBel times
                                        ' the quantity: RefBel 300 with quantity 3 gives 450. This
                                        ' branch does not round, unlike the Perio branch below.
                                        strTBetaltTekst(i) = IkkeNullTall(.Fields("RefBel").Value) * BNum(strAntall(i)) / 2
                                    Else
                                        strTBetaltTekst(i) = IkkeNullTall(.Fields("RefBel").Value) * BNum(strAntall(i))
                                    End If
                                End If
                            Else
                                ' Direct settlement without bFrikort takes FKHon as the refund
                                ' regardless of the price.
                                strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon").Value)
                            End If
                        Else
                            strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon1").Value)
                        End If
                    Else
                        Select Case refusjonstype
                            ' TUFKjort rows get refund 0, so the share rule below makes the whole
                            ' price the share: price 700 gives share 700.
                            Case OpusNRefType15.TUFKjort
                                If bSpecialDirekte Then
                                    dblTPris(i) = IkkeNullTall(.Fields("FKHon").Value)
                                Else
                                    dblTPris(i) = IkkeNullTall(.Fields("FKHon1").Value)
                                End If

                                strTBetaltTekst(i) = 0
                            Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.TannskadeA, OpusNRefType15.Hypo, OpusNRefType15.MEvne, OpusNRefType15.Attrisjon, OpusNRefType15.Allergi, OpusNRefType15.RøntgenLege
                                If intProsent = 6 Then
                                    If refusjonstype = OpusNRefType15.PerioB Then
                                        dblTEgenandel(i) = 0
                                    Else
                                        dblTEgenandel(i) = IkkeNullTall(.Fields("FKHon2").Value) - Decimal.Round(IkkeNullTall(.Fields("FKHon2").Value))
                                    End If

                                    ' In the Perio group the price is FKHon2 whatever intProsent
                                    ' is. Only the refund depends on intProsent.
                                    dblTPris(i) = IkkeNullTall(.Fields("FKHon2").Value)
                                Else
                                    dblTPris(i) = IkkeNullTall(.Fields("FKHon2").Value)
                                End If

                                ' With direct settlement, the refund in this group is RefHon times
                                ' the quantity, halved and rounded for intProsent 6. The one
                                ' exception is direct settlement without bFrikort, where a price
                                ' below RefHon and intProsent other than 6 take FKHon. Example:
                                ' RefHon 600 and quantity 2 give 1200, or 600 for intProsent 6.
                                If bSpecialDirekte Then
                                    If bFrikort Then
                                        If BNum(dblTPris(i)) < BNum(.Fields("RefHon").Value) Then
                                            If intProsent = 6 Then
                                                ' Decimal.Round rounds a half to the even whole
                                                ' number. RefHon 811 × 1 / 2 = 405.50 gives 406, and
                                                ' 406.50 also gives 406.
                                                strTBetaltTekst(i) = Decimal.Round(IkkeNullTall(.Fields("RefHon").Value) * BNum(strAntall(i)) / 2)
                                            Else
                                                strTBetaltTekst(i) = IkkeNullTall(.Fields("RefHon").Value) * BNum(strAntall(i))
                                            End If
                                        Else
                                            If intProsent = 6 Then
                                                strTBetaltTekst(i) = Decimal.Round(IkkeNullTall(.Fields("RefHon").Value) * BNum(strAntall(i)) / 2)
                                            Else
                                                strTBetaltTekst(i) = IkkeNullTall(.Fields("RefHon").Value) * BNum(strAntall(i))
                                            End If
                                        End If
                                    Else
                                        If BNum(dblTPris(i)) < BNum(.Fields("RefHon").Value) Then
                                            If intProsent = 6 Then
                                                strTBetaltTekst(i) = Decimal.Round(IkkeNullTall(.Fields("RefHon").Value) * BNum(strAntall(i)) / 2)
                                            Else
                                                strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon").Value)
                                            End If
                                        Else
                                            If intProsent = 6 Then
                                                strTBetaltTekst(i) = Decimal.Round(IkkeNullTall(.Fields("RefHon").Value) * BNum(strAntall(i)) / 2)
                                            Else
                                                strTBetaltTekst(i) = IkkeNullTall(.Fields("RefHon").Value) * BNum(strAntall(i))
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Without direct settlement, intProsent 6 takes half of RefHon
                                    ' times the quantity. Otherwise a price below RefHon takes
                                    ' FKHon1: price 400 against RefHon 500 does. Any other case
                                    ' takes RefHon times the quantity. The comparison here ignores
                                    ' the quantity.
                                    If intProsent = 6 Then
                                        strTBetaltTekst(i) = Decimal.Round(IkkeNullTall(.Fields("RefHon").Value) * BNum(strAntall(i)) / 2)
                                    ElseIf CDbl(dblTPris(i)) < IkkeNullTall(.Fields("RefHon").Value) Then
                                        strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon1").Value)
                                    Else
                                        strTBetaltTekst(i) = IkkeNullTall(.Fields("RefHon").Value) * BNum(strAntall(i))
                                    End If
                                End If
                            Case Else
                                ' Remaining types print FKHon2 rounded to a whole number with
                                ' Decimal.Round, so 812.5 gives 812 and 813.5 gives 814. The
                                ' refund is FKHon or FKHon1 by direct settlement.
                                dblTPris(i) = Decimal.Round(IkkeNullTall(.Fields("FKHon2").Value))

                                If bSpecialDirekte Then
                                    strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon").Value)
                                Else
                                    strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon1").Value)
                                End If
                        End Select
                    End If

                    ' Share = price − refund, under three rules. When both are negative, the
                    ' difference is kept as it is. When the refund exceeds the price, it is capped
                    ' at the price and the share is 0: price 500 with refund 600 gives refund 500,
                    ' share 0. Otherwise, for intProsent 6 both are rounded first: 812.40 and
                    ' 405.50 give 812 − 406 = 406. PerioB always gets 0.
                    If BNum(dblTPris(i)) < 0 And BNum(strTBetaltTekst(i)) < 0 Then
                        If refusjonstype = OpusNRefType15.PerioB Then
                            dblTEgenandel(i) = 0
                        Else
                            dblTEgenandel(i) = BNum(dblTPris(i)) - BNum(strTBetaltTekst(i))
                        End If
                    ElseIf BNum(dblTPris(i)) < BNum(strTBetaltTekst(i)) Then
                        strTBetaltTekst(i) = BNum(dblTPris(i))
                        dblTEgenandel(i) = 0
                    Else
                        If intProsent = 6 Then
                            If refusjonstype = OpusNRefType15.PerioB Then
                                dblTEgenandel(i) = 0
                            Else
                                dblTEgenandel(i) = Decimal.Subtract((Decimal.Round(BNum(dblTPris(i)))), (Decimal.Round(BNum(strTBetaltTekst(i)))))
                            End If
                        Else
                            If refusjonstype = OpusNRefType15.PerioB Then
                                dblTEgenandel(i) = 0
                            Else
                                dblTEgenandel(i) = BNum(dblTPris(i)) - BNum(strTBetaltTekst(i))
                            End If
                        End If
                    End If

                    'Alle 501-takstene skal vises
                    If strTKode(i) = "501" Then
                        If bSpecialDirekte Then
                            If IsRefTakst16(refusjonstype) Then
                                dblTPris(i) = ""

                                If bFrikort Then
                                    strTBetaltTekst(i) = BNum(.Fields("RefHon").Value)
                                    dblTEgenandel(i) = BNum(.Fields("FKHon2").Value) - BNum(.Fields("RefHon").Value)
                                End If
                            End If
                        Else
                            IsRefTakst16(refusjonstype)
                        End If
                    End If

                    ' Codes 423 and 504 split FKHon2 into 80 % refund and 20 % share, so 1000
                    ' gives 800 and 200, with the share 0 for PerioB. They differ only when
                    ' IsRefTakst16 is false. If IsFrikortRef15 is true without bFrikort, the fee
                    ' prints with refund and share blank. If neither test is true, the fee prints
                    ' with refund and share 0.
                    If strTKode(i) = "423" Or strTKode(i) = "504" Then
                        ' When IsRefTakst16 is true, every path below blanks the price and applies
                        ' the 80/20 split of FKHon2. Only PerioB differs, with a share of 0.
                        If IsRefTakst16(refusjonstype) Then
                            If IsFrikortRef15(refusjonstype, "") Then
                                If bFrikort Then
                                    dblTPris(i) = ""

                                    If bSpecialDirekte Then
                                        strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon2").Value) / 100 * 80
                                        If refusjonstype = OpusNRefType15.PerioB Then
                                            dblTEgenandel(i) = 0
                                        Else
                                            dblTEgenandel(i) = IkkeNullTall(.Fields("FKHon2").Value) / 100 * 20
                                        End If
                                    Else
                                        strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon2").Value) / 100 * 80
                                        If refusjonstype = OpusNRefType15.PerioB Then
                                            dblTEgenandel(i) = 0
                                        Else
                                            dblTEgenandel(i) = IkkeNullTall(.Fields("FKHon2").Value) / 100 * 20
                                        End If
                                    End If
                                Else
                                    dblTPris(i) = ""

                                    strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon2").Value) / 100 * 80
                                    If refusjonstype = OpusNRefType15.PerioB Then
                                        dblTEgenandel(i) = 0
                                    Else
                                        dblTEgenandel(i) = IkkeNullTall(.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                End If
                            Else
                                dblTPris(i) = ""

                                strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon2").Value) / 100 * 80

                                If refusjonstype = OpusNRefType15.PerioB Then
                                    dblTEgenandel(i) = 0
                                Else
                                    dblTEgenandel(i) = IkkeNullTall(.Fields("FKHon2").Value) / 100 * 20
                                End If
                            End If
                        Else
                            If IsFrikortRef15(refusjonstype, "") Then
                                If bFrikort Then

                                    ' In this path the price keeps the value set by the type rules
                                    ' above. Only the refund and the share are replaced.
                                    strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon2").Value) / 100 * 80

                                    If refusjonstype = OpusNRefType15.PerioB Then
                                        dblTEgenandel(i) = 0
                                    Else
                                        dblTEgenandel(i) = IkkeNullTall(.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                Else
                                    dblTPris(i) = IkkeNullTall(.Fields("FKHon").Value)
                                    strTBetaltTekst(i) = ""
                                    dblTEgenandel(i) = ""
                                End If
                            Else
                                ' With neither test true, the price is FKHon under direct
                                ' settlement and FKHon1 otherwise, and the refund is 0 for every
                                ' type.
                                If bSpecialDirekte Then
                                    If refusjonstype = OpusNRefType15.TUF OrElse refusjonstype = OpusNRefType15.TUFKjort Then
                                        strTBetaltTekst(i) = 0

                                        dblTPris(i) = IkkeNullTall(.Fields("FKHon").Value)
                                    Else
                                        dblTPris(i) = IkkeNullTall(.Fields("FKHon").Value)
                                        strTBetaltTekst(i) = 0
                                    End If
                                Else
                                    If refusjonstype = OpusNRefType15.TUF OrElse refusjonstype = OpusNRefType15.TUFKjort Then
                                        strTBetaltTekst(i) = 0

                                        dblTPris(i) = IkkeNullTall(.Fields("FKHon1").Value)
                                    Else
                                        dblTPris(i) = IkkeNullTall(.Fields("FKHon1").Value)
                                        strTBetaltTekst(i) = 0
                                    End If
                                End If
                                dblTEgenandel(i) = 0
                            End If

                        End If
                    End If

                    Dim tannNr As String
                    ' This runs after the share was computed. For these codes the refund is
                    ' replaced, while the share keeps the value worked out from the earlier
                    ' refund.
                    If refusjonstype = OpusNRefType15.BittF Or refusjonstype = OpusNRefType15.BittFSenior Then
                        ' For BittF and BittFSenior, the listed codes take FKHon (direct
                        ' settlement) or FKHon1 as the refund. This overrides whatever the type
                        ' and code rules set.
                        tannNr = strTKode(i)
                        Select Case tannNr
                            Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                If bSpecialDirekte Then
                                    strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon").Value)
                                Else
                                    strTBetaltTekst(i) = IkkeNullTall(.Fields("FKHon1").Value)
                                End If
                        End Select
                    End If

                    ' If Hon is below (RefBel − RefHon) times the quantity, halved for intProsent
                    ' 6, the share becomes (FKHon2 − FKHon) × quantity. This replaces the value
                    ' set above.
                    If refusjonstype = OpusNRefType15.PerioA Or refusjonstype = OpusNRefType15.PerioB Then
                        If intProsent = 6 Then
                            ' Example: RefBel 1000, RefHon 400 and quantity 2 give a threshold of
                            ' 1200. Hon 1000 is below it, so the share becomes (FKHon2 − FKHon) ×
                            ' 2, and FKHon2 900 with FKHon 700 gives 400.
                            If BNum(.Fields("Hon").Value) < (.Fields("RefBel").Value - .Fields("RefHon").Value) / 2 * BNum(strAntall(i)) Then
                                dblTEgenandel(i) = (BNum(.Fields("FKHon2").Value) - BNum(.Fields("FKHon").Value)) * BNum(strAntall(i))
                            End If
                        Else
                            If BNum(.Fields("Hon").Value) < (.Fields("RefBel").Value - .Fields("RefHon").Value) * BNum(strAntall(i)) Then
                                dblTEgenandel(i) = (BNum(.Fields("FKHon2").Value) - BNum(.Fields("FKHon").Value)) * BNum(strAntall(i))
                            End If
                        End If
                    End If

                    '# På grunn av oppdeling i flere verdifelt
                    If refusjonstype <> OpusNRefType15.PerioB Then
                        ' Only PerioA reaches this inner test, because PerioB is excluded by the
                        ' outer one. For PerioA, codes 705, 706 and 707 get a blank share cell.
                        If refusjonstype = OpusNRefType15.PerioA Or refusjonstype = OpusNRefType15.PerioB Then
                            Select Case strTKode(i)
                                Case "705", "706", "707"
                                    dblTEgenandel(i) = ""
                            End Select
                        End If
                    Else
                        ' PerioB rows never show a share, with one exception. Code 501 with
                        ' Refusjon 10 prints no price or refund and puts the whole FKHon2 into the
                        ' share.
                        dblTEgenandel(i) = ""

                        ' Refusjon is compared as stored, before the 75 offset is taken off, so a
                        ' stored value of 85 does not match 10.
                        If strTKode(i) = "501" And .Fields("Refusjon").Value = 10 Then
                            dblTPris(i) = 0
                            strTBetaltTekst(i) = 0
                            dblTEgenandel(i) = IkkeNullTall(.Fields("FKHon2").Value)
                        End If
                    End If

                    '------------------------------------------------------------------
                    'Summer opp
                    TotalBelop = TotalBelop + BNum(strTBetaltTekst(i))
                    TotalEgenandel = TotalEgenandel + BNum(dblTEgenandel(i))
                    TotalHonorar = TotalHonorar + BNum(dblTPris(i))

                    ' Zeros are blanked only after summing, so the totals are unaffected. The
                    ' check compares text, so only a value whose text is exactly "0" becomes
                    ' blank.
                    If strTBetaltTekst(i) = "0" Then strTBetaltTekst(i) = ""
                    If dblTEgenandel(i) = "0" Then dblTEgenandel(i) = ""
                    If dblTPris(i) = "0" Then dblTPris(i) = ""

                    i = i + 1

                    .MoveNext()
                Loop
                ' If the last row switched the type to TUFKjort, this restores the claim type
                ' before the total-share rules, the set choice and the layout read it.
                refusjonstype = refusjonstypeOppgj
            End With
            rs.Close()
            ' rs is set to Nothing here, so the error handler's Close check is skipped for any
            ' error raised after this point.
            rs = Nothing

            ' Only the total share is cleared here and in the steps below. The row shares already
            ' stored stay unchanged.
            If Not IsRefTakst16(refusjonstype) Then
                If refusjonstype = OpusNRefType15.PerioB Then
                    TotalEgenandel = 0
                Else
                    TotalEgenandel = 0
                End If
            End If

            Select Case refusjonstype
                Case OpusNRefType15.TannskadeB
                Case OpusNRefType15.ErklYrkesskade
                Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.RøntgenLege, OpusNRefType15.TannskadeA, OpusNRefType15.MEvne
                    If refusjonstype = OpusNRefType15.PerioB Then
                        TotalEgenandel = 0
                    Else
                        TotalEgenandel = 0
                    End If

            End Select

            ' BittF drops the total share at any refusjonOrto. At refusjonOrto 0 the printed total
            ' therefore equals the refund total.
            If refusjonstype = OpusNRefType15.BittF Then
                TotalEgenandel = 0
            End If

            ' Refund total 1200 with share total 300 gives "1500" with bFrikort and "1200"
            ' without. These are totals after the share resets above.
            If bFrikort Then
                strPatUtgSum = CStr(TotalBelop + TotalEgenandel)
            Else
                strPatUtgSum = CStr(TotalBelop)
            End If

            ' The claim ID becomes the text for lblID, the report ID fields and the print titles.
            strID = "" & sysID

            ' bDM builds the set marked imgCopyI and bEB the set marked imgCopyII. bEB tests
            ' TotalEgenandel after the resets above, so moving those resets changes which sets are
            ' made. Without bForce, a bFrikort patient with direct settlement gets neither set,
            ' and the empty report is returned. The same holds for a non-bFrikort direct
            ' settlement whose total share is 0.
            If objPas.ContactType = -32000 Then
                bDM = True
            ElseIf Not bForce Then

                ' bFrikort without direct settlement gives set one only.
                If bFrikort Then
                    If Not bSpecialDirekte Then
                        bDM = True
                    End If
                Else
                    ' Without bFrikort but with direct settlement, only set two can be made, and
                    ' only when the total share is above 0.
                    If bSpecialDirekte Then
                        If TotalEgenandel > 0 Then
                            bEB = True
                        End If
                    Else
                        '# EB om det er minimum 1 takst som går under EB-reglene
                        bDM = True
                        If TotalEgenandel > 0 Then bEB = True
                    End If
                End If
            Else
                '# EB om det er minimum 1 takst som går under EB-reglene
                bDM = True
                If bFrikort Then
                    bEB = False
                Else
                    If TotalEgenandel > 0 Then bEB = True
                End If
            End If
        Else
            ' With no journal row, both sets print blank. lngAntTakster stays 0, so the row loops
            ' never run and the unallocated arrays are never read. lngAntRader 1 still gives one
            ' Del II page per set.
            bDM = True
            bEB = True
            lngAntRader = 1
        End If
VidereUtskrift:

        ' PerioB's total share is cleared again on both paths before either set is laid out. Both
        ' sets' sums and CanvasTag therefore see 0.
        If refusjonstype = OpusNRefType15.PerioB Then
            TotalEgenandel = 0
        End If
        '********************************************************


        If bDM Then
            rptDelI = New rptNoTRefusjon171
            With rptDelI
                .ID = strID
                .Detail.Tag = TOCItem

                .lblName.Text = strPatNavn
                .lblSSN.Text = strPatPersonnr
                .lblAddress.Text = strPatAdresse
                .lblDiagnosis.Text = strDiagnose
                .lblICD10.Text = strICD10
                .lblIssueDate.Text = strPasUtstedtDato
                .lblIssuedBy.Text = strPasUtstedtTil

                ' Claim-type marks, the date mark and the HPR text are shown only when a journal
                ' row was read. The blank form leaves them hidden.
                If jrID > 0 Then
                    If refusjonstype = OpusNRefType15.Bitt Then
                        If bFastProsent Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If

                    If bFastDato Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    ' At most one type mark is shown per claim type. A type with no Case here,
                    ' such as BittFSenior, leaves every type mark hidden.
                    Select Case refusjonstype
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = strPunktType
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
                            ' Only refusjonOrto 1 to 5 has a mark. For Bitt with refusjonOrto 4,
                            ' Image19 is shown together with Image33.
                            Select Case refusjonOrto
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

                        ' For YrkesSkade the Tenner text and TilsagnDato read from the claim fill
                        ' the two NAV fields.
                        Case OpusNRefType15.YrkesSkade
                            .ImageYrkesskade.Visible = True
                            .txtTeethNav.Text = strTennerNav
                            .txtVedtaktsDatoNav.Text = strVedtaksDato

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
                    .lblTannlegeHpr.Text = bHPR
                End If

                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"

                .CanvasTag = strPatNavn & ", kr " & strPatUtgSum


                'Summerer for å fordele de ulike beløpene til riktige felt
                If IsRefTakst16(refusjonstype) Then
                    If refusjonstype = OpusNRefType15.BittF Then
                        If refusjonOrto = 100 Then
                            .CanvasTag = strPatNavn & ", kr " & CStr(BNum(TotalHonorar) + BNum(TotalBelop) + BNum(TotalEgenandel))

                        ElseIf bFrikort Then
                            .CanvasTag = strPatNavn & ", kr " & CStr(BNum(TotalBelop) + BNum(TotalEgenandel))

                        Else
                            .CanvasTag = strPatNavn & ", kr " & CStr(BNum(TotalBelop))
                        End If
                    Else
                        If bFrikort Then
                            .CanvasTag = strPatNavn & ", kr " & CStr(BNum(TotalBelop) + BNum(TotalEgenandel))

                        Else
                            .CanvasTag = strPatNavn & ", kr " & CStr(BNum(TotalBelop))
                        End If
                    End If
                Else
                    .CanvasTag = strPatNavn & ", kr " & CStr(BNum(TotalHonorar) + BNum(TotalBelop) + BNum(TotalEgenandel))
                End If

                .sID = strID
                .Run()
            End With

            ' intRow keeps counting across pages, so page i resumes at row 16 × (i − 1) + 1. lngID
            ' is the slot on the page: row 20 is slot 4 on page 2. The layout needs controls
            ' numbered 1 to 16 for each column; otherwise the Controls lookup raises an error and
            ' ends in VisFeil.
            Dim intRow As Integer = 1
            Dim intDtlRec As Integer = 0

            For i As Integer = 1 To lngAntRader

                ' A new Del II report is made for each page. Its rendered pages are appended to
                ' rptDelI after it runs.
                rptDelII = New rptNoTRefusjon172

                intDtlRec = 0
                With rptDelII

                    If bDeloppgjor Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If

                    'DirektOppgjor
                    If bSpecialDirekte Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If

                    ' The copy marks tell the sets apart: set one shows imgCopyI and hides
                    ' imgCopyII.
                    .imgCopyI.Visible = True
                    .imgCopyII.Visible = False

                    ' The loop starts where the previous page stopped. lngID maps the claim row to
                    ' slot 1–16 on this page.
                    For j As Integer = intRow To lngAntTakster
                        If i > 1 Then
                            lngID = j - (16 * (i - 1))
                        Else
                            lngID = j
                        End If

                        ' A row with no date leaves the txtDate slot unbound, so that cell stays
                        ' empty on the page.
                        If strTBetaltDato(j) <> "" Then
                            .Fields.Add("txtDate" & lngID)
                            ' The Short Date text is parsed back under the same current culture
                            ' that wrote it.
                            .Fields("txtDate" & lngID).Value = Date.Parse(strTBetaltDato(j).ToString).ToShortDateString ' F.eks 1.1.2009
                            ' Each value is added as a report field named after the column and
                            ' slot, and the matching Detail control is bound to it through
                            ' DataField.
                            .Detail.Controls("txtDate" & lngID).DataField = "txtDate" & lngID
                        End If
                        .Fields.Add("txtTooth" & lngID)
                        .Fields("txtTooth" & lngID).Value = strTTannkode(j)
                        .Detail.Controls("txtTooth" & lngID).DataField = "txtTooth" & lngID

                        .Fields.Add("txtText" & lngID)
                        .Fields("txtText" & lngID).Value = strTKode(j)
                        .Detail.Controls("txtText" & lngID).DataField = "txtText" & lngID


                        ' The column used for each type must match the foot sums below. PerioA and
                        ' SAMK fill refund and own risk. BittF fills the fee at refusjonOrto 100
                        ' and the refund otherwise. The PerioB group fills the refund, and every
                        ' other type fills the fee.
                        Select Case refusjonstype
                            ' PerioA and SAMK are the only types that also print a per-row
                            ' own-risk value.
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & lngID)
                                .Fields("txtRefund" & lngID).Value = strTBetaltTekst(j)
                                .Detail.Controls("txtRefund" & lngID).DataField = "txtRefund" & lngID

                                .Fields.Add("txtOwnRisk" & lngID)
                                .Fields("txtOwnRisk" & lngID).Value = dblTEgenandel(j)
                                .Detail.Controls("txtOwnRisk" & lngID).DataField = "txtOwnRisk" & lngID

                            Case OpusNRefType15.BittF
                                If refusjonOrto = 100 Then
                                    .Fields.Add("txtRate" & lngID)
                                    .Fields("txtRate" & lngID).Value = dblTPris(j)
                                    .Detail.Controls("txtRate" & lngID).DataField = "txtRate" & lngID
                                Else
                                    .Fields.Add("txtRefund" & lngID)
                                    .Fields("txtRefund" & lngID).Value = strTBetaltTekst(j)
                                    .Detail.Controls("txtRefund" & lngID).DataField = "txtRefund" & lngID
                                End If

                            Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & lngID)
                                .Fields("txtRefund" & lngID).Value = strTBetaltTekst(j)
                                .Detail.Controls("txtRefund" & lngID).DataField = "txtRefund" & lngID

                            Case Else
                                .Fields.Add("txtRate" & lngID)
                                .Fields("txtRate" & lngID).Value = dblTPris(j)
                                .Detail.Controls("txtRate" & lngID).DataField = "txtRate" & lngID

                        End Select

                        ' The quantity column is filled only when more than one unit is charged.
                        If BNum(strAntall(j)) > 1 Then
                            .Fields.Add("txtAntall" & lngID)
                            .Fields("txtAntall" & lngID).Value = strAntall(j)
                            .Detail.Controls("txtAntall" & lngID).DataField = "txtAntall" & lngID
                        End If

                        intRow = intRow + 1
                        intDtlRec = intDtlRec + 1
                        ' A page stops after 16 rows, and the next page continues from intRow.
                        If intDtlRec = 16 Then Exit For
                    Next

                    ' Sums and the total appear only on the last page.
                    If i = lngAntRader Then
                        With rptDelII
                            Select Case refusjonstype
                                ' YrkesSkade, sMT, Tanntap and every type not listed print
                                ' TotalHonorar as the sum.
                                Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                    .txtSumRefund.Text = CStr(TotalBelop)
                                    .txtSumOwnRisk.Text = CStr(TotalEgenandel)

                                Case OpusNRefType15.BittF
                                    If refusjonOrto = 100 Then
                                        .txtSumHonorar.Text = CStr(TotalHonorar)
                                    Else
                                        .txtSumRefund.Text = CStr(TotalBelop)
                                    End If

                                Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                    .txtSumRefund.Text = CStr(TotalBelop)

                                Case OpusNRefType15.YrkesSkade
                                    .txtSumHonorar.Text = CStr(TotalHonorar)

                                Case OpusNRefType15.sMT
                                    .txtSumHonorar.Text = CStr(TotalHonorar)

                                Case OpusNRefType15.Tanntap
                                    .txtSumHonorar.Text = CStr(TotalHonorar)

                                Case Else
                                    .txtSumHonorar.Text = CStr(TotalHonorar)

                            End Select

                            ' The total field is filled only with bFrikort, and for BittF only
                            ' when refusjonOrto is 0.
                            If bFrikort Then
                                ' Outside BittF, the total field also needs IsFrikortRef15 to be
                                ' true for the type. The printed total is refund plus share, for
                                ' example 1200 + 300 gives 1500.
                                If IsFrikortRef15(refusjonstype, "") And refusjonstype <> OpusNRefType15.BittF Then
                                    .txtSumTotal.Text = CStr(TotalBelop + TotalEgenandel)
                                ElseIf refusjonstype = OpusNRefType15.BittF And refusjonOrto = 0 Then
                                    .txtSumTotal.Text = CStr(TotalBelop + TotalEgenandel)
                                End If
                            End If
                        End With
                    End If

                    .lblDate.Text = strDato
                    .lblDentistName.Text = strWkrName
                    .lblDentistTel.Text = strWkrTel
                    .lblDentistAddress.Text = strWkrAdr
                    .lblDentistPostOffice.Text = strWkrPostnr
                    .lblID.Text = "ID: " & strID
                    ' The HPR number is read from WkrPrint only when a journal row was given. The
                    ' blank form leaves it empty.
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                    .Label155.Text = strMerknad
                    .Run()
                    ' Appending here keeps the page order Del I, Del II page 1, Del II page 2 and
                    ' so on.
                    rptDelI.Document.Pages.AddRange(rptDelII.Document.Pages)
                End With

            Next

            ' If bEB is also set, the second set is added to this value below when PrintRpt is
            ' off; with PrintRpt the caller receives the second set, and the first reaches paper
            ' here.
            SkrivNoTrygdSkjema17 = rptDelI

            If PrintRpt Then
                OPUS.UI.General.PrintUI.PrintReport(rptDelI, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & strID, CType(7000, OPUS.UI.General.PrintType))
            End If

            ' Lets pending window messages run before the next set is built.
            System.Windows.Forms.Application.DoEvents()
        End If

        ' Without bEB the function ends here and returns set one, or the empty default report when
        ' bDM was not set either.
        If Not bEB Then Exit Function

        ' This second set repeats the first field for field, apart from the copy marks and
        ' Label155. Any change to how the form is filled must be made in both places.
        rptDelI = New rptNoTRefusjon171
        With rptDelI
            .ID = strID
            .Detail.Tag = TOCItem

            .lblName.Text = strPatNavn
            .lblSSN.Text = strPatPersonnr
            .lblAddress.Text = strPatAdresse
            .lblDiagnosis.Text = strDiagnose
            .lblICD10.Text = strICD10
            .lblIssueDate.Text = strPasUtstedtDato
            .lblIssuedBy.Text = strPasUtstedtTil

            If jrID > 0 Then
                If refusjonstype = OpusNRefType15.Bitt Then
                    If bFastProsent Then
                        .Image33.Visible = True
                    Else
                        .Image34.Visible = True
                    End If
                End If

                If bFastDato Then
                    .Image35.Visible = True
                Else
                    .Image36.Visible = True
                End If

                Select Case refusjonstype
                    Case OpusNRefType15.sMT
                        .txtListedSmtCode.Text = strPunktType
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
                        Select Case refusjonOrto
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
                        .txtTeethNav.Text = strTennerNav
                        .txtVedtaktsDatoNav.Text = strVedtaksDato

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
                .lblTannlegeHpr.Text = bHPR
            End If

            .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"

            .CanvasTag = strPatNavn & ", kr " & strPatUtgSum


            'Summerer for å fordele de ulike beløpene til riktige felt
            If IsRefTakst16(refusjonstype) Then
                If refusjonstype = OpusNRefType15.BittF Then
                    If refusjonOrto = 100 Then
                        .CanvasTag = strPatNavn & ", kr " & CStr(BNum(TotalHonorar) + BNum(TotalBelop) + BNum(TotalEgenandel))

                    ElseIf bFrikort Then
                        .CanvasTag = strPatNavn & ", kr " & CStr(BNum(TotalBelop) + BNum(TotalEgenandel))

                    Else
                        .CanvasTag = strPatNavn & ", kr " & CStr(BNum(TotalBelop))
                    End If
                Else
                    If bFrikort Then
                        .CanvasTag = strPatNavn & ", kr " & CStr(BNum(TotalBelop) + BNum(TotalEgenandel))

                    Else
                        .CanvasTag = strPatNavn & ", kr " & CStr(BNum(TotalBelop))
                    End If
                End If
            Else
                .CanvasTag = strPatNavn & ", kr " & CStr(BNum(TotalHonorar) + BNum(TotalBelop) + BNum(TotalEgenandel))
            End If

            .sID = strID
            .Run()
        End With

        ' Separate counters start set two's rows again from claim row 1, so its pages hold the
        ' same rows as set one's.
        Dim intRowEB As Integer = 1
        Dim intDtlRecEB As Integer = 0

        For i As Integer = 1 To lngAntRader

            rptDelII = New rptNoTRefusjon172

            intDtlRecEB = 0
            With rptDelII

                If bDeloppgjor Then
                    .imgDeloppgjorJa.Visible = True
                Else
                    .imgDeloppgjorNei.Visible = True
                End If

                'DirektOppgjor
                If bSpecialDirekte Then
                    .imgDirektOppgjorJa.Visible = True
                Else
                    .imgDirektOppgjorNei.Visible = True
                End If
                ' Set two shows imgCopyII and hides imgCopyI. This is the only visible difference
                ' from set one's Del II apart from Label155.
                .imgCopyI.Visible = False
                .imgCopyII.Visible = True

                For j As Integer = intRowEB To lngAntTakster
                    If i > 1 Then
                        lngID = j - (16 * (i - 1))
                    Else
                        lngID = j
                    End If

                    If strTBetaltDato(j) <> "" Then
                        .Fields.Add("txtDate" & lngID)
                        .Fields("txtDate" & lngID).Value = Date.Parse(strTBetaltDato(j).ToString).ToShortDateString ' F.eks 1.1.2009
                        .Detail.Controls("txtDate" & lngID).DataField = "txtDate" & lngID
                    End If
                    .Fields.Add("txtTooth" & lngID)
                    .Fields("txtTooth" & lngID).Value = strTTannkode(j)
                    .Detail.Controls("txtTooth" & lngID).DataField = "txtTooth" & lngID

                    .Fields.Add("txtText" & lngID)
                    .Fields("txtText" & lngID).Value = strTKode(j)
                    .Detail.Controls("txtText" & lngID).DataField = "txtText" & lngID


                    Select Case refusjonstype
                        Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                            .Fields.Add("txtRefund" & lngID)
                            .Fields("txtRefund" & lngID).Value = strTBetaltTekst(j)
                            .Detail.Controls("txtRefund" & lngID).DataField = "txtRefund" & lngID

                            .Fields.Add("txtOwnRisk" & lngID)
                            .Fields("txtOwnRisk" & lngID).Value = dblTEgenandel(j)
                            .Detail.Controls("txtOwnRisk" & lngID).DataField = "txtOwnRisk" & lngID

                        Case OpusNRefType15.BittF
                            If refusjonOrto = 100 Then
                                .Fields.Add("txtRate" & lngID)
                                .Fields("txtRate" & lngID).Value = dblTPris(j)
                                .Detail.Controls("txtRate" & lngID).DataField = "txtRate" & lngID
                            Else
                                .Fields.Add("txtRefund" & lngID)
                                .Fields("txtRefund" & lngID).Value = strTBetaltTekst(j)
                                .Detail.Controls("txtRefund" & lngID).DataField = "txtRefund" & lngID
                            End If

                        Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                            .Fields.Add("txtRefund" & lngID)
                            .Fields("txtRefund" & lngID).Value = strTBetaltTekst(j)
                            .Detail.Controls("txtRefund" & lngID).DataField = "txtRefund" & lngID

                        Case Else
                            .Fields.Add("txtRate" & lngID)
                            .Fields("txtRate" & lngID).Value = dblTPris(j)
                            .Detail.Controls("txtRate" & lngID).DataField = "txtRate" & lngID

                    End Select

                    If BNum(strAntall(j)) > 1 Then
                        .Fields.Add("txtAntall" & lngID)
                        .Fields("txtAntall" & lngID).Value = strAntall(j)
                        .Detail.Controls("txtAntall" & lngID).DataField = "txtAntall" & lngID
                    End If

                    intRowEB = intRowEB + 1
                    intDtlRecEB = intDtlRecEB + 1
                    If intDtlRecEB = 16 Then Exit For
                Next

                If i = lngAntRader Then
                    With rptDelII
                        Select Case refusjonstype
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .txtSumRefund.Text = CStr(TotalBelop)
                                .txtSumOwnRisk.Text = CStr(TotalEgenandel)

                            Case OpusNRefType15.BittF
                                If refusjonOrto = 100 Then
                                    .txtSumHonorar.Text = CStr(TotalHonorar)
                                Else
                                    .txtSumRefund.Text = CStr(TotalBelop)
                                End If

                            Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .txtSumRefund.Text = CStr(TotalBelop)

                            Case OpusNRefType15.YrkesSkade
                                .txtSumHonorar.Text = CStr(TotalHonorar)

                            Case OpusNRefType15.sMT
                                .txtSumHonorar.Text = CStr(TotalHonorar)

                            Case OpusNRefType15.Tanntap
                                .txtSumHonorar.Text = CStr(TotalHonorar)

                            Case Else
                                .txtSumHonorar.Text = CStr(TotalHonorar)

                        End Select

                        If bFrikort Then
                            If IsFrikortRef15(refusjonstype, "") And refusjonstype <> OpusNRefType15.BittF Then
                                .txtSumTotal.Text = CStr(TotalBelop + TotalEgenandel)
                            ElseIf refusjonstype = OpusNRefType15.BittF And refusjonOrto = 0 Then
                                .txtSumTotal.Text = CStr(TotalBelop + TotalEgenandel)
                            End If
                        End If
                    End With
                End If

                .lblDate.Text = strDato
                .lblDentistName.Text = strWkrName
                .lblDentistTel.Text = strWkrTel
                .lblDentistAddress.Text = strWkrAdr
                .lblDentistPostOffice.Text = strWkrPostnr
                .lblID.Text = "ID: " & strID
                .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")

                .Run()
                ' Set two's pages are gathered into the new rptDelI in the same order as set one.
                rptDelI.Document.Pages.AddRange(rptDelII.Document.Pages)

            End With

        Next

        ' With bEB alone, the return value is still the empty default report, so set two replaces
        ' it. With both sets and no printing, set two's pages follow set one's in the returned
        ' report.
        If bDM And Not PrintRpt Then
            SkrivNoTrygdSkjema17.Document.Pages.AddRange(rptDelI.Document.Pages)
        Else
            SkrivNoTrygdSkjema17 = rptDelI
        End If

        If PrintRpt Then
            ' Set two is printed separately from set one, with a title that ends in "Del II"
            ' followed directly by strID.
            OPUS.UI.General.PrintUI.PrintReport(rptDelI, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & strID, CType(7000, OPUS.UI.General.PrintType))
        End If

        System.Windows.Forms.Application.DoEvents()

        ' Leaves the function before the error handler on the normal path.
        Exit Function
VisFeil:
        ' The error is shown and cleared here, not raised again.
        VisErr("Norsk.SkrivNoTrygdSkjema17")
        ' rs is closed only if it still exists and is open. After the rows have been read it is
        ' already Nothing, so nothing is closed.
        If Not rs Is Nothing Then
            If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        End If
        Err.Clear()
    End Function

End Module
