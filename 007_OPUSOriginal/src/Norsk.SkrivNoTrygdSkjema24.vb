Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General
Imports DataDynamics.ActiveReports
Imports OPUS.Helfo.RTF
Imports OPUS.Original.JOURNAL1
Imports OPUS.BusinessRule
Imports OPUS.BusinessRule.AutoReader

Partial Module Norsk

#Region "NAV Refusjonsblankett"



#End Region


    ''' <summary>
    ''' Builds the refund form for one journal entry as an ActiveReport. It reads the patient, the
    ''' bill header in TKassen and the journal lines that share its TVRID. It works out fee, refund
    ''' and patient share per line into parallel string arrays, then builds part I, part II or both.
    ''' Each part is a front page (rptNoTRefusjon201) followed by continuation pages
    ''' (rptNoTRefusjon202) of up to 16 lines, appended to the front page's document. With jrID 0 or
    ''' below both parts are built blank. PrintRpt prints each part when it is finished, and bForce
    ''' changes which parts are made.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema24(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As ActiveReport
        ' Any run-time error, whether from a query, a field read or Date.Parse on a line date,
        ' jumps to ErrHandler at the end. The function ends there, so later parts are neither
        ' built nor printed.
        On Error GoTo ErrHandler

        ' Single-element arrays used as holders. rpt(0) holds part I's front page and is later
        ' replaced by part II's, while rptForts(0) is replaced for every continuation page.
        Dim rpt(0) As rptNoTRefusjon201
        Dim rptForts(0) As rptNoTRefusjon202

        ' Header strings start empty so the blank form (jrID 0 or below) prints empty labels.
        Dim PasName As String = ""
        Dim PasSSN As String = ""
        Dim PasAddr As String = ""
        Dim PasDiag As String = ""
        Dim PasICD10 As String = ""
        Dim PasIssueDate As String = ""
        Dim PasIssuer As String = ""
        Dim PasTrygdeKontor As String = ""
        Dim DentistName As String = ""
        Dim DentistTel As String = ""
        Dim DentistAddr As String = ""
        Dim DentistPostOff As String = ""
        Dim PrintDate As String = ""
        ' Number of continuation pages per part; each page holds up to 16 journal lines.
        Dim iSidTot As Integer
        ' Parallel arrays indexed by journal line. arrHPR holds each line's TakstIDRef code, which
        ' is printed in the text column and tested below for 501, 423, 504, NPE1 and the TUF and
        ' 705 to 707 code lists.
        Dim arrTeeth(), arrDates(), arrText() As String
        Dim arrHPR() As String
        ' The bill's type from Regningtype. Inside the line loop it is switched per row and
        ' restored from BillType afterwards; it then drives totals, images, columns and the part
        ' choice.
        Dim refType As OpusNRefType15
        ' True when the bill has a PasFrikortDato.
        Dim bUka As Boolean
        Dim bNyPasient As Boolean
        ' Shown as "ID: ..." on continuation pages, set as the report's ID and sID, and appended
        ' to the print names. It stays "0" for the blank form.
        Dim strID As String = "0"
        ' ID of the TKassen bill row; journal lines belong to the bill through Journal.TVRID.
        Dim TVRID As Long
        Dim strAddInfo As String = ""
        Dim i As Integer
        Dim iNo As Long
        Dim iLine As Integer
        ' k is the next line to print and carries over between continuation pages. j counts lines
        ' on the current page, and lcount is the number of lines.
        Dim j, k, lcount As Integer
        Dim bDirect As Boolean
        ' Money columns are kept as strings so a cell can be set to "" and print empty. BNum is
        ' applied to them for comparisons and totals.
        Dim arrRefund(), arrRate(), arrOwnRisk() As String
        Dim arrAntall() As String
        Dim sMT As Boolean
        Dim sSMT As Boolean
        Dim str70B As String = ""
        Dim bGiro As Boolean
        Dim strDentistHPR As String = ""
        ' RefusjonOrto of the bill. It picks the Bitt image (values 1 to 5) and, for BittF,
        ' whether the fee column (100) or the refund column is printed.
        Dim nNoProc As Integer
        Dim sTannListe As String

        ' Running totals over all lines. They are printed on the last continuation page and used
        ' for the CanvasTag amount and the part choice.
        Dim SumRefund As Decimal
        Dim SumOwnRisk As Decimal
        Dim SumHonorar As Decimal
        Dim strTennerYrke As String = ""
        Dim strVedtakDato As String
        Dim strMerknad As String
        ' True for a partial settlement; it ticks imgDeloppgjorJa instead of imgDeloppgjorNei on
        ' every continuation page.
        Dim bDeloppgjor As Boolean
        Dim sDeloppgjorNr As String
        ' Which of the two parts are built. Both start False, so a case that sets neither returns
        ' the empty default report.
        Dim FirstPart As Boolean
        Dim SecondPart As Boolean

        ' Default result, so an error before any part is built, or a case with no part selected,
        ' still returns an empty report rather than Nothing.
        SkrivNoTrygdSkjema24 = New ActiveReport
        'Print new or recent version
        If jrID > 0 Then
            Dim rsPas As New ADODB.Recordset
            Dim strSQL As String
            ' Only the first matching patient row is read; with none, the patient fields stay
            ' empty.
            strSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID " & _
                      "WHERE Journal.ID = " & jrID
            ' Forward-only, read-only cursor: each row is read once and never updated.
            rsPas.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rsPas.EOF = False Then
                PasName = DataKonv.IkkeNull(rsPas("Lastname").Value) & ", " & DataKonv.IkkeNull(rsPas("Firstname").Value)
                ' Birth date as ddmmyy followed by the personal number.
                PasSSN = VB6.Format(DataKonv.IkkeNull(rsPas("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(rsPas("PersonalNo").Value)
                PasAddr = DataKonv.IkkeNull(rsPas("Address1").Value) & " " & DataKonv.IkkeNull(rsPas("PostalCode").Value) & " " & rsPas("City").Value
                ' The municipality lookup uses the stored municipality code when present and falls
                ' back to the postal code otherwise.
                If IsDBNull(rsPas("MunicipalityCode").Value) = False Then
                    POST.KommNavnAvKommnr(rsPas("MunicipalityCode").Value)
                Else
                    POST.KommNavnAvPostnr(DataKonv.IkkeNull(rsPas("PostalCode").Value))
                End If
            End If
            ' Each query gets a fresh Recordset after the previous one is closed.
            rsPas.Close()
            rsPas = New ADODB.Recordset
            ' Joins the bill row to the journal entry whose TVRID points at it. BID, RID and Dato
            ' come from that journal entry.
            strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID " & _
                     "WHERE Journal.ID = " & jrID
            rsPas.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rsPas.EOF = False Then
                ' If no TKassen row matches, TVRID stays 0 and the line queries below select
                ' no rows.
                TVRID = DataKonv.IkkeNullTall(rsPas("ID").Value)
                ' Printed as the date on every continuation page.
                PrintDate = VB6.Format(DataKonv.IkkeNull(rsPas("Dato").Value), "Short Date")
                ' Loads the worker from BID and RID. Its name, phone, address, post number and
                ' ProviderID feed the dentist block and HPR label of the continuation pages.
                WkrPrint.IniWorker(rsPas("BID").Value, rsPas("RID").Value)
                DentistName = WkrPrint.WkrFullName
                ' The "Tlf: " prefix is added only when a phone number exists, so no bare prefix
                ' is printed.
                If WkrPrint.Tel1 <> "" Then
                    DentistTel = "Tlf: " & WkrPrint.Tel1
                End If
                ' Address lines are joined with ", " only when both exist. Lines A and B give "A,
                ' B", A alone gives "A", and B alone gives "B".
                If WkrPrint.Adr1 <> "" Then
                    DentistAddr = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then DentistAddr = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                ElseIf WkrPrint.Adr2 <> "" Then
                    DentistAddr = WkrPrint.Adr2
                End If
                DentistPostOff = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                ' Diagnosis, ICD-10 code, issuing office and date are copied straight to the front
                ' page labels below.
                PasDiag = DataKonv.IkkeNull(rsPas("PasDiagnose").Value)
                PasICD10 = DataKonv.IkkeNull(rsPas("PasICD10").Value)
                bNyPasient = rsPas("NyPasient").Value
                PasIssuer = DataKonv.IkkeNull(rsPas("PasForrigeTannlege").Value)
                PasIssueDate = DataKonv.IkkeNull(rsPas("PasFrikortDato").Value)
                ' A filled PasFrikortDato sets bUka, which changes refunds, totals and which parts
                ' are made.
                If PasIssueDate <> "" Then bUka = True
                PasTrygdeKontor = DataKonv.IkkeNull(rsPas("PasFrikortTrygdekontor").Value)
                ' Direct settlement picks FKHon over FKHon1 for most amounts below and is part of
                ' the part choice.
                bDirect = rsPas("DirekteOppgjor").Value
                ' The same Regningtype gives both the long type text and the enum used everywhere
                ' below.
                str70B = NoRefTypeLangTekst15(DataKonv.IkkeNullTall(rsPas("Regningtype").Value))
                ' Rettighet picks Image35 when set, otherwise Image36, on the front page.
                sSMT = rsPas("Rettighet").Value
                refType = BNum(rsPas("Regningtype").Value)
                ' Kept as a number for the nNoProc tests on both front pages and in the
                ' continuation columns.
                nNoProc = BNum(rsPas("RefusjonOrto").Value)
                ' Printed in txtListedSmtCode, only for sMT bills.
                sTannListe = rsPas("Sykdomslistepunkt").Value
                ' For Bitt the refund percentage is appended to the type text. nNoProc 4 or 5 sets
                ' sMT, which picks Image33 over Image34 on the front page.
                If refType = OpusNRefType15.Bitt Then
                    ' For Bitt the type text gets " - ", the percent text SettRefProsent returns
                    ' for RefusjonOrto, and "%".
                    str70B = str70B & " - " & SettRefProsent(DataKonv.IkkeNullTall(rsPas("RefusjonOrto").Value)) & "%"
                    If nNoProc = 4 Or nNoProc = 5 Then
                        sMT = True
                    Else
                        sMT = False
                    End If
                Else
                    sMT = False
                End If
                ' The decision date is set only for YrkesSkade bills with a valid TilsagnDato;
                ' otherwise txtVedtaktsDatoNav receives an unset string.
                If refType = OpusNRefType15.YrkesSkade Then
                    If IsDate(rsPas("TilsagnDato").Value) Then
                        strVedtakDato = Format(rsPas("TilsagnDato").Value, "Short Date").ToString
                    End If
                End If
                bGiro = rsPas("DirekteGiro").Value
                ' Printed in lblTannlegeHpr on each front page; the continuation pages print
                ' WkrPrint.ProviderID instead.
                strDentistHPR = BStr(rsPas("HPR").Value)
                ' Partial settlement is marked only while DelOppgjorNr is above 0 and Sluttregning
                ' is 0; a final invoice is marked as not partial.
                If BNum(rsPas("DelOppgjorNr").Value) > 0 Then
                    If BNum(rsPas("Sluttregning").Value) = 0 Then
                        bDeloppgjor = True
                    Else
                        bDeloppgjor = False
                    End If
                    sDeloppgjorNr = BStr(rsPas("DelOppgjorNr").Value)
                Else
                    bDeloppgjor = False
                End If
                ' Printed in txtTeethNav for YrkesSkade bills.
                If refType = OpusNRefType15.YrkesSkade Then
                    strTennerYrke = BStr(rsPas("Tenner").Value)
                End If
                strMerknad = BStr(rsPas("Merknad").Value)
            End If
            ' Rows with Kode 32000, 32001 or 22400 are left off the form; the row query below
            ' repeats this filter.
            strSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & TVRID & _
                     " AND Journal.TVRID <> 0 AND Kode NOT IN (32000,32001,22400)"
            Dim jCount As Long
            ' The count returned for this query sizes the arrays and the page count below.
            jCount = sqlGet(strSQL, True, Nothing)
            ' One continuation page per started block of 16 lines. VB's / keeps the fraction
            ' before rounding up, so 33 lines give 3 pages and 32 give 2. With no lines iSidTot is
            ' 0 and no continuation page is made.
            iSidTot = Math.Ceiling(jCount / 16)
            ' Upper bound of both print loops.
            lcount = jCount
            ' Indexes 1 to jCount are filled and index 0 stays unused. The arrays are sized from
            ' this count, so the count query and the row query below must keep the same filter.
            ReDim arrTeeth(jCount), arrDates(jCount), arrHPR(jCount), arrText(jCount), arrRefund(jCount), arrRate(jCount)
            ' The share and count arrays are sized the same way, with index 0 unused.
            ReDim arrOwnRisk(jCount), arrAntall(jCount)
            rsPas.Close()
            rsPas = New ADODB.Recordset
            ' There is no ORDER BY, so lines are processed and printed in the order the database
            ' returns them.
            strSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & TVRID & _
                     " AND Journal.TVRID <> 0 AND Kode NOT IN (32000,32001,22400)"
            rsPas.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            ' SumHonorar is not reset here; as a local Decimal it starts at 0 on each call.
            SumRefund = 0
            SumOwnRisk = 0
            Dim beh As Integer
            ' Row counter, starting at 1 to match the arrays' used range.
            i = 1
            ' Saves the bill's type so each row can start from it and it can be restored after the
            ' loop.
            Dim BillType As OpusNRefType15 = refType
            ' Each journal row goes through these steps in order: type switch, date, tooth, code
            ' and count, fee and refund by type, patient share, overrides for codes 501, 423/504,
            ' the TUF list and PerioA/SAMK, totals, then blanking. Later steps overwrite earlier
            ' values, so reordering them changes the amounts.
            Do While rsPas.EOF = False
                ' Refusjon of 75 or more is stored with 75 added. The remainder gives beh (81
                ' gives 6), and refType is switched to TUFKjort for that row only. The other rows,
                ' the totals, the part choice and the form layout keep the bill's type.
                If BNum(rsPas("Refusjon").Value) >= 75 Then
                    beh = rsPas("Refusjon").Value - 75
                    refType = OpusNRefType15.TUFKjort
                Else
                    ' Rows below 75 take Refusjon as beh and reset refType to the bill's type,
                    ' undoing a switch made for an earlier row.
                    beh = rsPas("Refusjon").Value
                    refType = BillType
                End If
                ' The treatment date is preferred; without it the journal entry's Dato is used.
                If IsDBNull(rsPas("BehDato").Value) = False Then
                    arrDates(i) = Format(DataKonv.IkkeNull(rsPas("BehDato").Value), "Short Date")
                Else
                    arrDates(i) = Format(DataKonv.IkkeNull(rsPas("Dato").Value), "Short Date")
                End If
                ' Tooth column: the tooth number followed by the surfaces text that Flater builds
                ' from FL1 to FL5.
                arrTeeth(i) = BStr(rsPas("Tann").Value) & " " & Flater(BNum(rsPas("Tann").Value), rsPas("FL1").Value, rsPas("FL2").Value, rsPas("FL3").Value, rsPas("FL4").Value, rsPas("FL5").Value, 0, 0)
                ' TakstIDRef is the rate code for the line and is printed in the text column.
                arrHPR(i) = DataKonv.IkkeNull(rsPas("TakstIDRef").Value)

                ' The count applies only when the rate code is counted (RateUsesNoOf) and CodeX is
                ' above 1. Otherwise it is 1, so the multiplications below leave amounts
                ' unchanged.
                If RateUsesNoOf(DataKonv.IkkeNullTall(rsPas("Kode").Value)) = True And DataKonv.IkkeNullTall(rsPas("CodeX").Value) > 1 Then
                    ' CodeX is copied as the line's count.
                    arrAntall(i) = rsPas("CodeX").Value
                Else
                    ' A count of 1 is still stored, but the count column prints only for values
                    ' above 1.
                    arrAntall(i) = 1
                End If

                ' Direct settlement takes FKHon, otherwise FKHon1; the same choice recurs for the
                ' other types below.
                If refType = OpusNRefType15.Bitt Then
                    If bDirect = True Then
                        arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon").Value)
                    Else
                        arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon1").Value)
                    End If
                ElseIf refType = OpusNRefType15.BittF And nNoProc = 100 Then
                    If bDirect = True Then
                        arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon").Value)
                    Else
                        arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon1").Value)
                    End If
                ElseIf refType = OpusNRefType15.BittF And nNoProc <> 100 Then
                    ' BittF with nNoProc other than 100 shows FKHon2 as fee. With direct
                    ' settlement and PasFrikortDato, the refund is FKHon when that fee is below
                    ' FKHon, otherwise RefBel times the count, halved for beh 6.
                    arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon2").Value)
                    If bDirect = True Then
                        If bUka = True Then
                            If BNum(arrRate(i)) < BNum(rsPas("FKHon").Value) Then
                                If beh = 6 Then
                                    arrRefund(i) = DataKonv.IkkeNullTall(rsPas("FKHon").Value)
                                Else
                                    arrRefund(i) = DataKonv.IkkeNullTall(rsPas("FKHon").Value)
                                End If
                            Else
                                If beh = 6 Then
                                    ' RefBel 600 with count 2 gives 600 for beh 6 and 1200 for any
                                    ' other beh.
                                    arrRefund(i) = DataKonv.IkkeNullTall(rsPas("RefBel").Value) * BNum(arrAntall(i)) / 2
                                Else
                                    arrRefund(i) = DataKonv.IkkeNullTall(rsPas("RefBel").Value) * BNum(arrAntall(i))
                                End If
                            End If
                        Else
                            arrRefund(i) = DataKonv.IkkeNullTall(rsPas("FKHon").Value)
                        End If
                    Else
                        ' Without direct settlement the refund is FKHon1, whether or not there is
                        ' a PasFrikortDato.
                        arrRefund(i) = DataKonv.IkkeNullTall(rsPas("FKHon1").Value)
                    End If
                ElseIf refType = OpusNRefType15.TUFKjort Then
                    If bDirect = True Then
                        arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon").Value)
                    Else
                        arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon1").Value)
                    End If
                    arrRefund(i) = 0
                ElseIf refType = OpusNRefType15.PerioB Or refType = OpusNRefType15.PerioA Or refType = OpusNRefType15.SAMK Or refType = OpusNRefType15.Attrisjon Or refType = OpusNRefType15.Hypo Or refType = OpusNRefType15.Allergi Or refType = OpusNRefType15.TannskadeA Or refType = OpusNRefType15.MEvne Or refType = OpusNRefType15.RøntgenLege Then
                    If beh = 6 Then
                        If refType = OpusNRefType15.PerioB Then
                            arrOwnRisk(i) = DataKonv.IkkeNullTall(rsPas("FKHon2").Value) - Int(CDec(DataKonv.IkkeNullTall(rsPas("FKHon2").Value)))
                        Else
                            arrOwnRisk(i) = DataKonv.IkkeNullTall(rsPas("FKHon2").Value) - Int(CDec(DataKonv.IkkeNullTall(rsPas("FKHon2").Value)))
                        End If
                        arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon2").Value)
                    Else
                        arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon2").Value)
                    End If
                    If bDirect = True Then
                        If bUka = True Then
                            ' With direct settlement and PasFrikortDato, both sides of this fee
                            ' test give the same refund: RefHon times the count, or half of it cut
                            ' to whole kroner for beh 6.
                            If BNum(arrRate(i)) < BNum(rsPas("RefHon").Value) Then
                                If beh = 6 Then
                                    ' beh 6 halves the refund and drops the fraction: RefHon 455
                                    ' with count 1 gives 227.5, stored as 227.
                                    arrRefund(i) = Int(CDec(DataKonv.IkkeNullTall(rsPas("RefHon").Value) * BNum(arrAntall(i)) / 2))
                                Else
                                    ' RefHon 300 with count 3 gives 900. The patient share step
                                    ' below caps it at the fee when the fee is smaller.
                                    arrRefund(i) = DataKonv.IkkeNullTall(rsPas("RefHon").Value) * BNum(arrAntall(i))
                                End If
                            Else
                                If beh = 6 Then
                                    arrRefund(i) = Int(CDec(DataKonv.IkkeNullTall(rsPas("RefHon").Value) * BNum(arrAntall(i)) / 2))
                                Else
                                    arrRefund(i) = DataKonv.IkkeNullTall(rsPas("RefHon").Value) * BNum(arrAntall(i))
                                End If
                            End If
                        Else
                            ' Direct settlement without PasFrikortDato: when the fee is below
                            ' RefHon, a row with beh other than 6 takes FKHon as refund; otherwise
                            ' the refund is RefHon times the count.
                            If BNum(arrRate(i)) < BNum(rsPas("RefHon").Value) Then
                                If beh = 6 Then
                                    arrRefund(i) = Int(CDec(DataKonv.IkkeNullTall(rsPas("RefHon").Value) * BNum(arrAntall(i)) / 2))
                                Else
                                    arrRefund(i) = DataKonv.IkkeNullTall(rsPas("FKHon").Value)
                                End If
                            Else
                                If beh = 6 Then
                                    arrRefund(i) = Int(CDec(DataKonv.IkkeNullTall(rsPas("RefHon").Value) * BNum(arrAntall(i)) / 2))
                                Else
                                    arrRefund(i) = DataKonv.IkkeNullTall(rsPas("RefHon").Value) * BNum(arrAntall(i))
                                End If
                            End If
                        End If
                    Else
                        ' Without direct settlement, beh 6 takes half of RefHon times the count.
                        ' Other rows take FKHon1 when the fee is below RefHon, and RefHon times
                        ' the count otherwise.
                        If beh = 6 Then
                            arrRefund(i) = Int(CDec(DataKonv.IkkeNullTall(rsPas("RefHon").Value) * BNum(arrAntall(i)) / 2))
                        Else
                            If arrRate(i) < DataKonv.IkkeNullTall(rsPas("RefHon").Value) Then
                                arrRefund(i) = DataKonv.IkkeNullTall(rsPas("FKHon1").Value)
                            Else
                                arrRefund(i) = DataKonv.IkkeNullTall(rsPas("RefHon").Value) * BNum(arrAntall(i))
                            End If
                        End If
                    End If
                Else
                    ' NPE1 keeps the fee with decimals; all other codes are cut to whole kroner,
                    ' so 512.40 becomes 512.
                    If arrHPR(i).ToString.ToUpper = "NPE1".ToUpper Then
                        arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon2").Value)
                    Else
                        arrRate(i) = Int(CDec(DataKonv.IkkeNullTall(rsPas("FKHon2").Value)))
                    End If
                    ' For these remaining types the refund is FKHon or FKHon1 as stored, not
                    ' multiplied by the count.
                    If bDirect = True Then
                        arrRefund(i) = DataKonv.IkkeNullTall(rsPas("FKHon").Value)
                    Else
                        arrRefund(i) = DataKonv.IkkeNullTall(rsPas("FKHon1").Value)
                    End If
                End If
                ' Patient share per line, overwriting any share set above. When rate and refund
                ' are both negative, the difference is kept as is. Otherwise the refund is capped
                ' at the rate: rate 500 and refund 600 give refund 500 and share 0. For beh 6 the
                ' share uses whole kroner: rate 512.40 and refund 227 give 285. In all other cases
                ' it is the plain difference: 800 - 600 gives 200.
                If BNum(arrRate(i)) < 0 And BNum(arrRefund(i)) < 0 Then
                    If refType = OpusNRefType15.PerioB Then
                        arrOwnRisk(i) = BNum(arrRate(i)) - BNum(arrRefund(i))
                    Else
                        arrOwnRisk(i) = BNum(arrRate(i)) - BNum(arrRefund(i))
                    End If
                ElseIf BNum(arrRate(i)) < BNum(arrRefund(i)) Then
                    arrRefund(i) = BNum(arrRate(i))
                    arrOwnRisk(i) = 0
                ElseIf beh = 6 Then
                    If refType = OpusNRefType15.PerioB Then
                        arrOwnRisk(i) = Int(CDec(BNum(arrRate(i)))) - Int(CDec(BNum(arrRefund(i))))
                    Else
                        arrOwnRisk(i) = Int(CDec(BNum(arrRate(i)))) - Int(CDec(BNum(arrRefund(i))))
                    End If
                ElseIf refType = OpusNRefType15.PerioB Then
                    arrOwnRisk(i) = BNum(arrRate(i)) - BNum(arrRefund(i))
                Else
                    arrOwnRisk(i) = BNum(arrRate(i)) - BNum(arrRefund(i))
                End If
                ' Code 501 under direct settlement with an IsRefTakst16 type shows no fee. With
                ' PasFrikortDato, its refund becomes RefHon and its share FKHon2 minus RefHon.
                If arrHPR(i) = "501" Then
                    ' Only direct settlement changes a 501 row.
                    If bDirect = True Then
                        If IsRefTakst16(refType) = True Then
                            arrRate(i) = ""
                            ' Without PasFrikortDato, the refund and share computed above stay and
                            ' only the fee cell is blanked.
                            If bUka = True Then
                                arrRefund(i) = BNum(rsPas("RefHon").Value)
                                arrOwnRisk(i) = BNum(rsPas("FKHon2").Value) - BNum(rsPas("RefHon").Value)
                            End If
                        End If
                    Else
                        IsRefTakst16(refType)
                    End If
                End If
                ' Codes 423 and 504 split FKHon2 80/20, rounding the refund down and the share up.
                ' For a whole-kroner fee the two then add back to it: 1234 gives 987 and 247.
                If arrHPR(i) = "423" Or arrHPR(i) = "504" Then
                    ' Every IsRefTakst16 path below gives the same result whatever PasFrikortDato
                    ' or direct settlement: a blank fee, a refund of FKHon2 times 80/100 rounded
                    ' down, and a share of FKHon2 times 20/100 rounded up.
                    If IsRefTakst16(refType) = True Then
                        If IsFrikortRef24(refType, "") = True Then
                            If bUka = True Then
                                arrRate(i) = ""
                                If bDirect = True Then
                                    arrRefund(i) = Math.Floor(BNum(rsPas("FKHon2").Value) / 100 * 80)
                                    If refType = OpusNRefType15.PerioB Then
                                        arrOwnRisk(i) = Math.Ceiling(BNum(rsPas("FKHon2").Value) / 100 * 20)
                                    Else
                                        arrOwnRisk(i) = Math.Ceiling(BNum(rsPas("FKHon2").Value) / 100 * 20)
                                    End If
                                Else
                                    arrRefund(i) = Math.Floor(BNum(rsPas("FKHon2").Value) / 100 * 80)
                                    If refType = OpusNRefType15.PerioB Then
                                        arrOwnRisk(i) = Math.Ceiling(BNum(rsPas("FKHon2").Value) / 100 * 20)
                                    Else
                                        arrOwnRisk(i) = Math.Ceiling(BNum(rsPas("FKHon2").Value) / 100 * 20)
                                    End If
                                End If
                            Else
                                arrRate(i) = ""
                                arrRefund(i) = Math.Floor(BNum(rsPas("FKHon2").Value) / 100 * 80)
                                If refType = OpusNRefType15.PerioB Then
                                    arrOwnRisk(i) = Math.Ceiling(BNum(rsPas("FKHon2").Value) / 100 * 20)
                                Else
                                    arrOwnRisk(i) = Math.Ceiling(BNum(rsPas("FKHon2").Value) / 100 * 20)
                                End If
                            End If

                        Else
                            arrRate(i) = ""
                            arrRefund(i) = Math.Floor(BNum(rsPas("FKHon2").Value) / 100 * 80)
                            If refType = OpusNRefType15.PerioB Then
                                arrOwnRisk(i) = Math.Ceiling(BNum(rsPas("FKHon2").Value) / 100 * 20)
                            Else
                                arrOwnRisk(i) = Math.Ceiling(BNum(rsPas("FKHon2").Value) / 100 * 20)
                            End If

                        End If
                    Else
                        ' For types outside IsRefTakst16 that pass IsFrikortRef24: with
                        ' PasFrikortDato the 80/20 split keeps decimals; without it only the fee
                        ' FKHon is shown and refund and share are blank. All other such types get
                        ' refund and share 0 and show only the fee.
                        If IsFrikortRef24(refType, "") = True Then
                            If bUka = True Then
                                ' Here 1234 gives 987.2 and 246.8, with no rounding.
                                arrRefund(i) = DataKonv.IkkeNullTall(rsPas("FKHon2").Value) / 100 * 80
                                If refType = OpusNRefType15.PerioB Then
                                    arrOwnRisk(i) = DataKonv.IkkeNullTall(rsPas("FKHon2").Value) / 100 * 20
                                Else
                                    arrOwnRisk(i) = DataKonv.IkkeNullTall(rsPas("FKHon2").Value) / 100 * 20
                                End If
                            Else
                                ' The fee shown is FKHon, with or without direct settlement.
                                arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon").Value)
                                arrRefund(i) = ""
                                arrOwnRisk(i) = ""
                            End If
                        Else
                            ' The fee is FKHon with direct settlement and FKHon1 otherwise. Refund
                            ' and share are 0, which print as empty cells.
                            If bDirect = True Then
                                If refType = OpusNRefType15.TUF OrElse refType = OpusNRefType15.TUFKjort Then
                                    arrRefund(i) = 0
                                    arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon").Value)
                                Else
                                    arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon").Value)
                                    arrRefund(i) = 0
                                End If
                            Else
                                If refType = OpusNRefType15.TUF OrElse refType = OpusNRefType15.TUFKjort Then
                                    arrRefund(i) = 0
                                    arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon1").Value)
                                Else
                                    arrRate(i) = DataKonv.IkkeNullTall(rsPas("FKHon1").Value)
                                    arrRefund(i) = 0
                                End If
                            End If
                            arrOwnRisk(i) = 0
                        End If
                    End If
                End If
                ' For TUF and TUFKjort, the listed codes get the full FKHon (direct) or FKHon1 as
                ' refund, overriding the zero set above.
                If refType = OpusNRefType15.TUF Or refType = OpusNRefType15.TUFKjort Then
                    Select Case (arrHPR(i))
                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                            ' The full FKHon, or FKHon1 without direct settlement, becomes the
                            ' refund. The share is not recalculated and keeps its earlier value.
                            If bDirect = True Then
                                arrRefund(i) = DataKonv.IkkeNullTall(rsPas("FKHon").Value)
                            Else
                                arrRefund(i) = DataKonv.IkkeNullTall(rsPas("FKHon1").Value)
                            End If
                    End Select
                End If
                'Honorar ikke over mulig egenandelsfond
                If refType = OpusNRefType15.PerioA Or refType = OpusNRefType15.SAMK Then
                    If beh = 6 Then
                        ' When the fee Hon is below the allowed share, the share becomes FKHon2
                        ' minus FKHon, times the count. The allowed share is RefBel minus RefHon,
                        ' halved for beh 6, times the count.
                        If BNum(rsPas("Hon").Value) < ((rsPas("RefBel").Value - rsPas("RefHon").Value) / 2) * BNum(arrAntall(i)) Then
                            ' Example: RefBel 1000, RefHon 600 and count 1 give an allowed share
                            ' of 200 for beh 6. A Hon of 150 is below that, so the share becomes
                            ' (FKHon2 - FKHon) times 1.
                            arrOwnRisk(i) = ((BNum(rsPas("FKHon2").Value) - BNum(rsPas("FKHon").Value)) * BNum(arrAntall(i)))
                        End If
                    Else
                        ' Same test without halving: with RefBel 1000, RefHon 600 and count 2 the
                        ' allowed share is 800.
                        If BNum(rsPas("Hon").Value) < (rsPas("RefBel").Value - rsPas("RefHon").Value) * BNum(arrAntall(i)) Then
                            arrOwnRisk(i) = ((BNum(rsPas("FKHon2").Value) - BNum(rsPas("FKHon").Value)) * BNum(arrAntall(i)))
                        End If
                    End If
                End If
                If refType <> OpusNRefType15.PerioB Then
                    If refType = OpusNRefType15.PerioA Or refType = OpusNRefType15.SAMK Then
                        ' For PerioA and SAMK bills, rows with codes 705, 706 and 707 get an empty
                        ' share cell. This happens before the totals, so the empty value is what
                        ' gets summed.
                        Select Case (arrHPR(i))
                            Case "705", "706", "707"
                                arrOwnRisk(i) = ""
                        End Select
                    End If
                End If
                ' Totals are summed before zero cells are blanked, so blanking only changes what
                ' is printed.
                SumRefund = SumRefund + BNum(arrRefund(i))
                SumOwnRisk = SumOwnRisk + BNum(arrOwnRisk(i))
                SumHonorar = SumHonorar + BNum(arrRate(i))
                ' A zero amount prints as an empty cell.
                If (arrRefund(i) = "0") Then
                    arrRefund(i) = ""
                End If
                If (arrOwnRisk(i) = "0") Then
                    arrOwnRisk(i) = ""
                End If
                If (arrRate(i) = "0") Then
                    arrRate(i) = ""
                End If
                ' After the loop, i - 1 is the number of rows read. It must not exceed jCount,
                ' which sized the arrays.
                i = i + 1
                rsPas.MoveNext()
            Loop
            rsPas.Close()
            rsPas = Nothing
            ' The last row may have switched refType to TUFKjort; everything below works on the
            ' bill's type.
            refType = BillType
            ' The total patient share is kept only for PerioB and for IsRefTakst16 types not
            ' cleared below. Attrisjon, Hypo, Allergi, TannskadeA, MEvne, RøntgenLege and BittF
            ' always end with 0. Part selection tests SumOwnRisk > 0, so these resets also decide
            ' whether part II is made.
            If IsRefTakst16(refType) = False AndAlso refType <> OpusNRefType15.PerioB Then
                SumOwnRisk = 0
            End If
            Select Case refType
                Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.MEvne, OpusNRefType15.RøntgenLege
                    If refType <> OpusNRefType15.PerioB Then
                        SumOwnRisk = 0
                    End If
                ' TannskadeB and ErklYrkesskade leave SumOwnRisk as the test above left it.
                Case OpusNRefType15.TannskadeB
                Case OpusNRefType15.ErklYrkesskade
            End Select
            If refType = OpusNRefType15.BittF Then SumOwnRisk = 0
            If bUka = True Then
                strAddInfo = SumRefund + SumOwnRisk
            Else
                strAddInfo = SumRefund
            End If
            ' The bill ID becomes the form's ID text.
            strID = TVRID
            If objPas.ContactType = -32000 Then
                FirstPart = True
            ElseIf bForce = False Then
                If bUka = True Then
                    If bDirect = False Then
                        FirstPart = True
                    End If
                Else
                    If bDirect = True Then
                        If SumOwnRisk > 0 Then
                            SecondPart = True
                        End If
                    Else
                        FirstPart = True
                        If SumOwnRisk > 0 Then
                            SecondPart = True
                        End If
                    End If
                End If
            Else 'FORCE
                ' bForce always gives part I, and part II only without PasFrikortDato and with a
                ' positive SumOwnRisk.
                FirstPart = True
                If bUka = True Then
                    SecondPart = False
                Else
                    If SumOwnRisk > 0 Then
                        SecondPart = True
                    End If
                End If
            End If
        Else 'Print old version - no Journal ID.
            ' Empty form. lcount is 0, so the line loop never runs and the unallocated arrays are
            ' never read; one continuation page is still added.
            FirstPart = True
            SecondPart = True
            iSidTot = 1
        End If

        ' Part I: a front page, then its continuation pages appended to it.
        If FirstPart = True Then
            rpt(0) = New rptNoTRefusjon201
            With rpt(0)
                'lengde på pasientens navn og chars...
                If PasName.Length > 30 Then
                    .lblName.Font = New Drawing.Font(.lblName.Font.Name, 9, .lblName.Font.Style, .lblName.Font.Unit)
                End If

                ' The same strID is set as ID here and as sID just before Run.
                .ID = strID
                ' TOCItem is carried on the Detail section's Tag.
                .Detail.Tag = TOCItem
                .lblName.Text = PasName
                .lblSSN.Text = PasSSN
                .lblAddress.Text = PasAddr
                .lblDiagnosis.Text = PasDiag
                .lblICD10.Text = PasICD10
                .lblIssueDate.Text = PasIssueDate
                .lblIssuedBy.Text = PasTrygdeKontor
                ' The blank form (jrID 0 or below) shows no tick images and no HPR.
                If jrID > 0 Then
                    ' Only Bitt bills show Image33 or Image34, chosen by sMT.
                    If refType = OpusNRefType15.Bitt Then
                        If sMT = True Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If
                    ' Exactly one of Image35 and Image36 is shown.
                    If sSMT = True Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    ' One image per bill type; types not listed show none. For Bitt the image
                    ' follows nNoProc values 1 to 5, and any other value shows none.
                    Select Case refType
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = sTannListe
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
                            Select Case nNoProc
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
                            ' YrkesSkade bills also print the teeth text and the decision date.
                            .txtTeethNav.Text = strTennerYrke
                            .txtVedtaktsDatoNav.Text = strVedtakDato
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
                    .lblTannlegeHpr.Text = strDentistHPR
                End If

                ' The document name identifies part I; CanvasTag carries the patient name and an
                ' amount.
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"
                .CanvasTag = PasName & ", kr " & strAddInfo
                '
                ' Special case for calculating Additional info:
                '
                If IsRefTakst16(refType) Then
                    ' For IsRefTakst16 types the CanvasTag amount is SumRefund plus SumOwnRisk
                    ' with PasFrikortDato, or SumRefund alone without it. BittF with nNoProc 100
                    ' and all other types use fee plus refund plus share, so SumHonorar 1000 with
                    ' zero refund and share gives "kr 1000".
                    If refType = OpusNRefType15.BittF Then
                        If nNoProc = 100 Then
                            .CanvasTag = PasName & ", kr " & CStr(BNum(SumHonorar) + BNum(SumRefund) + BNum(SumOwnRisk))
                        Else
                            If bUka = True Then
                                .CanvasTag = PasName & ", kr " & CStr(BNum(SumRefund) + BNum(SumOwnRisk))
                            Else
                                .CanvasTag = PasName & ", kr " & CStr(BNum(SumRefund))
                            End If
                        End If
                    Else
                        If bUka = True Then
                            .CanvasTag = PasName & ", kr " & CStr(BNum(SumRefund) + BNum(SumOwnRisk))
                        Else
                            .CanvasTag = PasName & ", kr " & CStr(BNum(SumRefund))
                        End If
                    End If
                Else
                    .CanvasTag = PasName & ", kr " & CStr(BNum(SumHonorar) + BNum(SumRefund) + BNum(SumOwnRisk))
                End If
                ' The same ID as above, set as sID.
                .sID = strID
                '
                ' Make a report.
                '
                .Run()

            End With
            '
            ' Make multiple parts for each decline with a total of 16 lines of details.
            '
            k = 1
            j = 0
            For i = 1 To iSidTot
                ' A fresh continuation report per page.
                rptForts(0) = New rptNoTRefusjon202

                ' j counts lines on this page only.
                j = 0
                With rptForts(0)
                    ' Partial and direct settlement each tick exactly one of their yes or no boxes
                    ' on every page.
                    If bDeloppgjor = True Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If
                    If bDirect = True Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If
                    ' Marks these pages as copy I.
                    .imgCopyI.Visible = True
                    .imgCopyII.Visible = False
                    ' Runs from the first unprinted line towards the end, leaving after 16 lines.
                    For iLine = k To lcount Step 1
                        If i > 1 Then
                            iNo = (iLine - (16 * (i - 1)))
                        Else
                            iNo = iLine
                        End If
                        ' Lines without a date leave their date slot unbound. Date.Parse reads
                        ' back the short date written earlier, in the current culture.
                        If arrDates(iLine) <> "" Then
                            ' Each cell is a new field on the report, bound through DataField to
                            ' the Detail control of the same name.
                            .Fields.Add("txtDate" & iNo)
                            .Fields("txtDate" & iNo).Value = Date.Parse(arrDates(iLine).ToString).ToShortDateString()
                            .Detail.Controls("txtDate" & iNo).DataField = "txtDate" & iNo
                        End If
                        ' Tooth and code columns are filled for every line.
                        .Fields.Add("txtTooth" & iNo)
                        .Fields("txtTooth" & iNo).Value = arrTeeth(iLine)
                        .Detail.Controls("txtTooth" & iNo).DataField = "txtTooth" & iNo
                        .Fields.Add("txtText" & iNo)
                        .Fields("txtText" & iNo).Value = arrHPR(iLine)
                        .Detail.Controls("txtText" & iNo).DataField = "txtText" & iNo
                        ' The money column chosen per type must match the totals chosen for the
                        ' last page.
                        Select Case (refType)
                            ' PerioB, PerioA and SAMK print refund and share. BittF prints the fee
                            ' for nNoProc 100 and the refund otherwise. The five listed types
                            ' print the refund, and all other types print the fee.
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & iNo)
                                .Fields("txtRefund" & iNo).Value = arrRefund(iLine)
                                .Detail.Controls("txtRefund" & iNo).DataField = "txtRefund" & iNo
                                .Fields.Add("txtOwnRisk" & iNo)
                                .Fields("txtOwnRisk" & iNo).Value = arrOwnRisk(iLine)
                                .Detail.Controls("txtOwnRisk" & iNo).DataField = "txtOwnRisk" & iNo
                            Case OpusNRefType15.BittF
                                If nNoProc = 100 Then
                                    .Fields.Add("txtRate" & iNo)
                                    .Fields("txtRate" & iNo).Value = arrRate(iLine)
                                    .Detail.Controls("txtRate" & iNo).DataField = "txtRate" & iNo
                                Else
                                    .Fields.Add("txtRefund" & iNo)
                                    .Fields("txtRefund" & iNo).Value = arrRefund(iLine)
                                    .Detail.Controls("txtRefund" & iNo).DataField = "txtRefund" & iNo
                                End If
                            Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & iNo)
                                .Fields("txtRefund" & iNo).Value = arrRefund(iLine)
                                .Detail.Controls("txtRefund" & iNo).DataField = "txtRefund" & iNo
                            Case Else
                                .Fields.Add("txtRate" & iNo)
                                .Fields("txtRate" & iNo).Value = arrRate(iLine)
                                .Detail.Controls("txtRate" & iNo).DataField = "txtRate" & iNo
                        End Select
                        ' The count column is filled only when above 1.
                        If BNum(arrAntall(iLine)) > 1 Then
                            .Fields.Add("txtAntall" & iNo)
                            .Fields("txtAntall" & iNo).Value = arrAntall(iLine)
                            .Detail.Controls("txtAntall" & iNo).DataField = "txtAntall" & iNo
                        End If
                        ' k advances for every printed line, so the next page starts right after
                        ' it.
                        k = k + 1
                        j = j + 1
                        ' A full page ends here; k already points at the first line of the next
                        ' page.
                        If j = 16 Then Exit For
                    Next iLine

                    ' Totals are printed on the last continuation page only.
                    If i = iSidTot Then
                        With rptForts(0)
                            Select Case (refType)
                                ' The total fields follow the same type choice as the line
                                ' columns.
                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                    .txtSumRefund.Text = SumRefund
                                    .txtSumOwnRisk.Text = SumOwnRisk
                                Case OpusNRefType15.BittF
                                    If nNoProc = 100 Then
                                        .txtSumHonorar.Text = SumHonorar
                                    Else
                                        .txtSumRefund.Text = SumRefund
                                    End If
                                Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                    .txtSumRefund.Text = SumRefund
                                Case OpusNRefType15.YrkesSkade
                                    .txtSumHonorar.Text = SumHonorar
                                Case OpusNRefType15.sMT
                                    .txtSumHonorar.Text = SumHonorar
                                Case OpusNRefType15.Tanntap
                                    .txtSumHonorar.Text = SumHonorar
                                Case Else
                                    .txtSumHonorar.Text = SumHonorar
                            End Select
                            ' The total box is filled only with PasFrikortDato, as refund plus
                            ' patient share.
                            If bUka = True Then
                                ' With PasFrikortDato, refund plus share goes in txtSumTotal for
                                ' IsFrikortRef24 types other than BittF, and for BittF only when
                                ' nNoProc is 0. For example, 987 plus 247 prints 1234.
                                If IsFrikortRef24(refType, "") = True And refType <> OpusNRefType15.BittF Then
                                    .txtSumTotal.Text = SumRefund + SumOwnRisk
                                ElseIf refType = OpusNRefType15.BittF And nNoProc = 0 Then
                                    .txtSumTotal.Text = SumRefund + SumOwnRisk
                                End If
                            End If
                        End With

                    End If
                    ' The date, dentist block, ID and HPR print on every continuation page.
                    .lblDate.Text = PrintDate
                    .lblDentistName.Text = DentistName
                    .lblDentistTel.Text = DentistTel
                    .lblDentistAddress.Text = DentistAddr
                    .lblDentistPostOffice.Text = DentistPostOff
                    .lblID.Text = "ID: " & strID

                    ' WkrPrint is loaded above only when a journal ID is given.
                    If jrID > 0 Then
                        .lblHprNumber.Text = WkrPrint.ProviderID
                    Else
                        .lblHprNumber.Text = ""
                    End If

                    .Label155.Text = strMerknad
                    ' Run renders the page so its pages can be copied onto the front page's
                    ' document.
                    .Run()
                End With
                ' Continuation pages are appended to the front page's document, so one report
                ' holds the whole part.
                rpt(0).Document.Pages.AddRange(rptForts(0).Document.Pages)
            Next
            '
            ' End of form.
            '
            SkrivNoTrygdSkjema24 = rpt(0)
            If PrintRpt = True Then Call PrintUI.PrintReport(rpt(0), "Trygderefusjonsskjema NAV 05-06.20 - Del I" & strID)
            System.Windows.Forms.Application.DoEvents()
        End If

        If SecondPart = False Then
            Exit Function
        End If

        ' Part II reuses rpt(0). When both parts are made, the caller receives part II, or
        ' without PrintRpt part I followed by part II.
        rpt(0) = New rptNoTRefusjon201
        ' Part II's front page repeats part I's fields, but a long name's font is not shrunk here.
        With rpt(0)
            .ID = strID
            .Detail.Tag = TOCItem
            .lblName.Text = PasName
            .lblSSN.Text = PasSSN
            .lblAddress.Text = PasAddr
            .lblDiagnosis.Text = PasDiag
            .lblICD10.Text = PasICD10
            .lblIssueDate.Text = PasIssueDate
            .lblIssuedBy.Text = PasTrygdeKontor

            ' Same tick images as part I.
            If jrID > 0 Then
                If refType = OpusNRefType15.Bitt Then
                    If sMT = True Then
                        .Image33.Visible = True
                    Else
                        .Image34.Visible = True
                    End If
                End If
                If sSMT = True Then
                    .Image35.Visible = True
                Else
                    .Image36.Visible = True
                End If

                ' Same one-image-per-type choice as part I.
                Select Case refType
                    Case OpusNRefType15.sMT
                        .txtListedSmtCode.Text = sTannListe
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
                        Select Case nNoProc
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
                        .txtTeethNav.Text = strTennerYrke
                        .txtVedtaktsDatoNav.Text = strVedtakDato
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
                .lblTannlegeHpr.Text = strDentistHPR
            End If

            ' The document name identifies part II.
            .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
            .CanvasTag = PasName & ", kr " & strAddInfo
            '
            ' Special case for calculating Additional info:
            '
            If IsRefTakst16(refType) Then
                ' Same CanvasTag amount rules as part I.
                If refType = OpusNRefType15.BittF Then
                    If nNoProc = 100 Then
                        .CanvasTag = PasName & ", kr " & CStr(BNum(SumHonorar) + BNum(SumRefund) + BNum(SumOwnRisk))
                    Else
                        If bUka = True Then
                            .CanvasTag = PasName & ", kr " & CStr(BNum(SumRefund) + BNum(SumOwnRisk))
                        Else
                            .CanvasTag = PasName & ", kr " & CStr(BNum(SumRefund))
                        End If
                    End If
                Else
                    If bUka = True Then
                        .CanvasTag = PasName & ", kr " & CStr(BNum(SumRefund) + BNum(SumOwnRisk))
                    Else
                        .CanvasTag = PasName & ", kr " & CStr(BNum(SumRefund))
                    End If
                End If
            Else
                .CanvasTag = PasName & ", kr " & CStr(BNum(SumHonorar) + BNum(SumRefund) + BNum(SumOwnRisk))
            End If
            ' The same ID, set as sID, as on part I.
            .sID = strID
            '
            ' Make a report.
            '
            .Run()
        End With
        '
        ' Make multiple parts for each decline with a total of 16 lines of details.
        '
        k = 1
        ' k restarts at 1, so part II lists every line again.
        j = 0
        For i = 1 To iSidTot
            ' A fresh continuation report per page, as for part I.
            rptForts(0) = New rptNoTRefusjon202
            With rptForts(0)
                j = 0
                ' Same settlement boxes as part I.
                If bDeloppgjor = True Then
                    .imgDeloppgjorJa.Visible = True
                Else
                    .imgDeloppgjorNei.Visible = True
                End If
                If bDirect = True Then
                    .imgDirektOppgjorJa.Visible = True
                Else
                    .imgDirektOppgjorNei.Visible = True
                End If
                ' Marks these pages as copy II.
                .imgCopyI.Visible = False
                .imgCopyII.Visible = True
                ' Same 16-line paging and slot numbering as part I.
                For iLine = k To lcount Step 1
                    If i > 1 Then
                        iNo = (iLine - (16 * (i - 1)))
                    Else
                        iNo = iLine
                    End If
                    ' Same date handling as part I.
                    If arrDates(iLine) <> "" Then
                        .Fields.Add("txtDate" & iNo)
                        .Fields("txtDate" & iNo).Value = Date.Parse(arrDates(iLine).ToString).ToShortDateString()
                        .Detail.Controls("txtDate" & iNo).DataField = "txtDate" & iNo
                    End If
                    .Fields.Add("txtTooth" & iNo)
                    .Fields("txtTooth" & iNo).Value = arrTeeth(iLine)
                    .Detail.Controls("txtTooth" & iNo).DataField = "txtTooth" & iNo
                    .Fields.Add("txtText" & iNo)
                    .Fields("txtText" & iNo).Value = arrHPR(iLine)
                    .Detail.Controls("txtText" & iNo).DataField = "txtText" & iNo
                    ' Same column choice by bill type as part I.
                    Select Case (refType)
                        Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                            .Fields.Add("txtRefund" & iNo)
                            .Fields("txtRefund" & iNo).Value = arrRefund(iLine)
                            .Detail.Controls("txtRefund" & iNo).DataField = "txtRefund" & iNo
                            .Fields.Add("txtOwnRisk" & iNo)
                            .Fields("txtOwnRisk" & iNo).Value = arrOwnRisk(iLine)
                            .Detail.Controls("txtOwnRisk" & iNo).DataField = "txtOwnRisk" & iNo
                        Case OpusNRefType15.BittF
                            If nNoProc = 100 Then
                                .Fields.Add("txtRate" & iNo)
                                .Fields("txtRate" & iNo).Value = arrRate(iLine)
                                .Detail.Controls("txtRate" & iNo).DataField = "txtRate" & iNo
                            Else
                                .Fields.Add("txtRefund" & iNo)
                                .Fields("txtRefund" & iNo).Value = arrRefund(iLine)
                                .Detail.Controls("txtRefund" & iNo).DataField = "txtRefund" & iNo
                            End If
                        Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                            .Fields.Add("txtRefund" & iNo)
                            .Fields("txtRefund" & iNo).Value = arrRefund(iLine)
                            .Detail.Controls("txtRefund" & iNo).DataField = "txtRefund" & iNo
                        Case Else
                            .Fields.Add("txtRate" & iNo)
                            .Fields("txtRate" & iNo).Value = arrRate(iLine)
                            .Detail.Controls("txtRate" & iNo).DataField = "txtRate" & iNo
                    End Select
                    ' The count column, filled only for counts above 1.
                    If BNum(arrAntall(iLine)) > 1 Then
                        .Fields.Add("txtAntall" & iNo)
                        .Fields("txtAntall" & iNo).Value = arrAntall(iLine)
                        .Detail.Controls("txtAntall" & iNo).DataField = "txtAntall" & iNo
                    End If
                    k = k + 1
                    j = j + 1
                    If j = 16 Then Exit For
                Next iLine

                ' Totals again only on the last page, with the same type choice and total box rule
                ' as part I.
                If i = iSidTot Then
                    With rptForts(0)
                        Select Case (refType)
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .txtSumRefund.Text = SumRefund
                                .txtSumOwnRisk.Text = SumOwnRisk
                            Case OpusNRefType15.BittF
                                If nNoProc = 100 Then
                                    .txtSumHonorar.Text = SumHonorar
                                Else
                                    .txtSumRefund.Text = SumRefund
                                End If
                            Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .txtSumRefund.Text = SumRefund
                            Case OpusNRefType15.YrkesSkade
                                .txtSumHonorar.Text = SumHonorar
                            Case OpusNRefType15.sMT
                                .txtSumHonorar.Text = SumHonorar
                            Case OpusNRefType15.Tanntap
                                .txtSumHonorar.Text = SumHonorar
                            Case Else
                                .txtSumHonorar.Text = SumHonorar
                        End Select
                        If bUka = True Then
                            If IsFrikortRef24(refType, "") = True And refType <> OpusNRefType15.BittF Then
                                .txtSumTotal.Text = SumRefund + SumOwnRisk
                            ElseIf refType = OpusNRefType15.BittF And nNoProc = 0 Then
                                .txtSumTotal.Text = SumRefund + SumOwnRisk
                            End If
                        End If
                    End With

                End If
                ' Footer as in part I, except that Label155 is not set on these pages.
                .lblDate.Text = PrintDate
                .lblDentistName.Text = DentistName
                .lblDentistTel.Text = DentistTel
                .lblDentistAddress.Text = DentistAddr
                .lblDentistPostOffice.Text = DentistPostOff
                .lblID.Text = "ID: " & strID

                If jrID > 0 Then
                    .lblHprNumber.Text = WkrPrint.ProviderID
                Else
                    .lblHprNumber.Text = ""
                End If

                ' Renders the page before its pages are copied.
                .Run()
            End With
            ' These pages go onto part II's front page document.
            rpt(0).Document.Pages.AddRange(rptForts(0).Document.Pages)
        Next
        '
        ' End of form.
        '
        If FirstPart = True And PrintRpt = False Then
            SkrivNoTrygdSkjema24.Document.Pages.AddRange(rpt(0).Document.Pages)
        Else
            SkrivNoTrygdSkjema24 = rpt(0)
        End If
        ' Printed with the part II name and the ID appended directly.
        If PrintRpt = True Then Call PrintUI.PrintReport(rpt(0), "Trygderefusjonsskjema NAV 05-06.20 - Del II" & strID)
        System.Windows.Forms.Application.DoEvents()

        ' Normal end, skipping the error handler.
        Exit Function

' Shows the error and returns whatever report was last assigned, without building or printing the
' rest.
ErrHandler:
        ' VisErr receives the procedure's name; Err.Clear then resets the Err object before the
        ' function returns.
        ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema24")
        Err.Clear()

    End Function

End Module
