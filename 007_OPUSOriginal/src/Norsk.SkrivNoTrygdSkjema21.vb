' Builds a two-part refund claim form for the bill linked to one journal entry and returns it as
' an ActiveReports report, printing each part too when asked. It first reads the patient, the bill
' header and the treating worker, and loads the worker into the shared WkrPrint object, which the
' form footers read later. It then reads the bill's journal lines into parallel string arrays,
' deriving each line's fee, refund and own-risk amounts from the bill category, the
' direct-settlement and frikort flags and the line's own fields, and keeps running totals. Flags
' derived from those values and from objPas.ContactType choose Part I, Part II or both. Each part
' is a rptNoTRefusjon201 header page followed by rptNoTRefusjon202 pages of up to 16 lines, whose
' pages are appended to the header report.
Option Strict Off
Option Explicit On

Imports OPUS.Rome
Imports OPUS.Rome.Service
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.GalbemexLink
Imports OPUS.Helfo
Imports Rallavik.ERecept
Imports OPUS.Kassa
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk



    ''' <summary>
    ''' jrID selects the journal entry whose bill is printed; zero or a negative value skips every
    ''' query and yields a blank form of both parts with no lines. PrintRpt prints each part as soon
    ''' as it is built and also changes what is returned at the end. bForce changes which parts are
    ''' chosen, and TOCItem is stored in the Detail tag of each header report.
    ''' </summary>
    Function SkrivNoTrygdSkjema21(ByVal jrID As Integer, ByVal PrintRpt As Boolean, _
                                  Optional ByVal bForce As Boolean = False, _
                                  Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport

        ' Any runtime error from here on jumps to errHndl, which reports it and returns whatever
        ' rpt holds at that moment; nothing after the failing statement runs.
        On Error GoTo errHndl

        ' rpt starts as an empty report, so every exit returns a report object: the error path,
        ' and the case where neither part is chosen.
        Dim rpt As New DataDynamics.ActiveReports.ActiveReport
        Dim strSQL As String
        Dim rs As ADODB.Recordset
        Dim nPat As String = ""
        Dim strComment As String = ""
        Dim rptA As rptNoTRefusjon201, rptB As rptNoTRefusjon202
        ' nPatID stays "0" on the blank-form path, so the footers then read "ID: 0".
        Dim nPatID As String = "0"
        Dim strDate10 As String = ""
        Dim strDentName As String = ""
        Dim strDentTel As String = ""
        Dim strDentAddr As String = ""
        Dim strDentPostNr As String = ""
        Dim strDiagnose As String = ""
        Dim IDK10 As String = ""
        Dim strFrikortDate As String = ""
        Dim strFrikortTK As String = ""
        ' True exactly when the bill has a non-empty PasFrikortDato. It steers several refund
        ' formulas, whether the printed total includes own risk, and which parts are built.
        Dim bDiv594Plakett4 As Boolean = False
        Dim strNavStatus As String = ""
        ' Holds the bill's category, but inside the line loop it is overwritten per row and
        ' restored after the loop, so code after the loop sees the bill's value again.
        Dim nRefTakst As Norsk.OpusNRefType15
        Dim nRefusjonOrto As Integer
        Dim bDirektOppgjor As Boolean = False
        Dim bDirekteGiro As Boolean = False
        Dim strDelOppgjorNr As String = ""

        Dim i As Integer
        ' j first holds the TKassen bill ID that filters the journal lines. The page loops then
        ' reuse it as the 1-to-16 slot on a form page, so nPatID copies the ID before those loops
        ' run.
        Dim j As Long

        ' xSplitPerDate is the index of the next journal line to print. It survives from page to
        ' page, so each page continues where the previous one stopped. PartNo counts the lines
        ' already placed on the current page.
        Dim xSplitPerDate As Integer
        Dim PartNo As Integer
        Dim PageNo As Integer

        ' First receives the line count from the COUNT query, then serves as the 1-based write
        ' index while the arrays are filled.
        Dim lantall As Long
        Dim mPatSSN As String = ""
        Dim mPatAddr As String = ""
        Dim strTotal As String = ""

        Dim bNavIssueA As Boolean = False
        Dim bOwnRiskAvoided As Boolean = False
        Dim myRefBel As Integer
        Dim bSluttregning As Boolean = False
        Dim strTannskadeDatoNav As String = ""
        Dim strTeethNav As String = ""
        Dim myHPR As String = ""
        Dim strMerknad As String = ""
        Dim strMerknadTekst As String = ""
        Dim bMedTilstand As Boolean = False

        ' The per-line arrays below are strings so that a cell can be printed blank (""), which is
        ' different from an amount of 0. Every write and every print uses indexes 1 to
        ' nTreatmentCount.
        Dim nTreatmentCount As Integer
        Dim nTotalRefund As Decimal
        Dim nTotalHon As Decimal
        Dim nTotalOwnRisk As Decimal
        Dim nTreatmentDate() As String
        Dim nTreatmentTooth() As String
        Dim nTreatmentText() As String
        Dim nTreatmentHonorar() As String
        Dim nTreatmentFKQuota() As String
        Dim nTreatmentRefund() As String
        Dim nTreatmentOwnRisk() As String

        Dim cntNoTr As Integer

        Dim nul201 As Boolean
        Dim nul202 As Boolean

        If jrID > 0 Then
            rs = New ADODB.Recordset
            ' Only the first matching patient row is read. If none matches, name, SSN and address
            ' stay empty and the form is still built.
            strSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            'Åpner opp resultatsettet
            rs.Open(strSQL, adoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            'Finner aktiv pasient i adresseboka...
            If Not rs.EOF Then
                nPat = DataKonv.IkkeNull(rs.Fields("Lastname").Value) & ", " & DataKonv.IkkeNull(rs.Fields("Firstname").Value)
                ' Birth date and personal number are joined by one space. For example, 5 March
                ' 1980 with personal number 12345 gives "050380 12345".
                mPatSSN = VB6.Format(DataKonv.IkkeNull(rs.Fields("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(rs.Fields("PersonalNo").Value)
                mPatAddr = DataKonv.IkkeNull(rs.Fields("Address1").Value) & " " & DataKonv.IkkeNull(rs.Fields("PostalCode").Value) & " " & rs.Fields("City").Value
                ' The municipality lookup uses the stored municipality code when the column is not
                ' null, and falls back to the patient's postal code otherwise.
                If Not IsDBNull(rs.Fields("MunicipalityCode").Value) Then
                    KommNavnAvKommnr(rs.Fields("MunicipalityCode").Value)
                Else
                    KommNavnAvPostnr(DataKonv.IkkeNull(rs.Fields("PostalCode").Value))
                End If

            End If
            'Finner første journalrecord samt den sist utskrevne behndlingen for pasienten
            rs.Close()
            rs = New ADODB.Recordset
            ' If no TKassen row matches, j stays 0 and no journal line is read below.
            strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            rs.Open(strSQL, adoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            If Not rs.EOF Then

                j = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
                ' This date is printed in the footer of every line page of both parts.
                strDate10 = VB6.Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
                'Henter tannleges navn og adresse
                WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
                strDentName = WkrPrint.WkrFullName
                ' The telephone gets the "Tlf: " prefix only when one exists, so a missing number
                ' leaves the label empty rather than showing the bare prefix.
                If WkrPrint.Tel1 <> "" Then
                    strDentTel = "Tlf: " & WkrPrint.Tel1
                End If
                ' The address is "Adr1, Adr2" when both lines exist, otherwise whichever one is
                ' non-empty, otherwise empty.
                If WkrPrint.Adr1 <> "" Then
                    strDentAddr = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then
                        strDentAddr = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                    End If
                Else
                    If WkrPrint.Adr2 <> "" Then
                        strDentAddr = WkrPrint.Adr2
                    End If
                End If
                strDentPostNr = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                'Merker og relevant info fra pasient behandlingen...
                strDiagnose = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                IDK10 = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                bNavIssueA = rs.Fields("NyPasient").Value
                strComment = DataKonv.IkkeNull(rs.Fields("PasForrigeTannlege").Value)
                strFrikortDate = DataKonv.IkkeNull(rs.Fields("PasFrikortDato").Value)
                ' Any non-empty frikort date counts, and its content is not checked.
                If strFrikortDate <> "" Then bDiv594Plakett4 = True
                strFrikortTK = DataKonv.IkkeNull(rs.Fields("PasFrikortTrygdekontor").Value)
                bDirektOppgjor = rs.Fields("DirekteOppgjor").Value
                strNavStatus = NoRefTypeLangTekst15(DataKonv.IkkeNullTall(rs.Fields("Regningtype").Value))
                bMedTilstand = rs.Fields("Rettighet").Value
                nRefTakst = BNum(rs.Fields("Regningtype").Value)
                nRefusjonOrto = BNum(rs.Fields("RefusjonOrto").Value)

                strMerknad = rs.Fields("Sykdomslistepunkt").Value

                ' bOwnRiskAvoided is true only for Bitt bills whose RefusjonOrto is 4 or 5. It
                ' decides whether Image33 or Image34 is ticked on the header page.
                If nRefTakst = Norsk.OpusNRefType15.Bitt Then
                    strNavStatus = strNavStatus & " - " & SettRefProsent(DataKonv.IkkeNullTall(rs.Fields("RefusjonOrto").Value)) & "%"
                    If nRefusjonOrto = 4 Or nRefusjonOrto = 5 Then
                        bOwnRiskAvoided = True
                    Else
                        bOwnRiskAvoided = False
                    End If
                Else
                    bOwnRiskAvoided = False
                End If
                ' The decision date is filled only for YrkesSkade bills, and only when the stored
                ' value is a valid date; otherwise the header field stays empty.
                If nRefTakst = Norsk.OpusNRefType15.YrkesSkade Then
                    If IsDate(rs.Fields("TilsagnDato").Value) Then
                        strTannskadeDatoNav = Format(rs.Fields("TilsagnDato").Value, "Short Date").ToString
                    End If

                End If

                bDirekteGiro = rs.Fields("DirekteGiro").Value
                myHPR = BStr(rs.Fields("HPR").Value)

                ' bSluttregning is true only when DelOppgjorNr is above 0 and Sluttregning is 0.
                ' For example, DelOppgjorNr 2 with Sluttregning 0 ticks imgDeloppgjorJa, while
                ' Sluttregning 1, or DelOppgjorNr 0, ticks imgDeloppgjorNei.
                If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then
                    If BNum(rs.Fields("Sluttregning").Value) <> 0 Then
                        bSluttregning = False
                    Else
                        bSluttregning = True
                    End If
                    strDelOppgjorNr = BStr(rs.Fields("DelOppgjorNr").Value)
                Else
                    bSluttregning = False
                End If


                ' The teeth text for the header is read only for YrkesSkade bills, the only
                ' category whose header prints it.
                If nRefTakst = Norsk.OpusNRefType15.YrkesSkade Then
                    strTeethNav = BStr(rs.Fields("Tenner").Value)
                End If

                strMerknadTekst = BStr(rs.Fields("Merknad").Value)

            End If

            'Finner aktuelle journalinnslag
            strSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & j & " AND Kode NOT IN (32000,32001,22400)"
            ' This count and the row query below use the same filter. If they ever differ and the
            ' row query returns more rows than were counted, the array writes run past the bounds
            ' and control goes to errHndl.
            lantall = sqlGet(strSQL, True, Nothing)

            ' Sixteen lines fit on one form page. For example, 20 lines give Ceiling(1.25) = 2
            ' pages and 16 give 1. With 0 lines no line page is built, and each part consists of
            ' its header page only.
            cntNoTr = CInt(Math.Ceiling(lantall / 16))

            nTreatmentCount = CInt(lantall)
            ' ReDim with the count gives bounds 0 to lantall. Writes start at 1, so the last line
            ' lands exactly at index lantall and index 0 is never used.
            ReDim nTreatmentDate(lantall)
            ReDim nTreatmentTooth(lantall)
            ReDim nTreatmentText(lantall)
            ReDim nTreatmentHonorar(lantall)
            ReDim nTreatmentFKQuota(lantall)
            ReDim nTreatmentRefund(lantall)
            ReDim nTreatmentOwnRisk(lantall)

            rs.Close()
            rs = New ADODB.Recordset
            strSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & j & " AND Kode NOT IN (32000,32001,22400)"
            'Åpner opp resultatsettet
            rs.Open(strSQL, adoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            nTotalRefund = 0
            nTotalOwnRisk = 0
            lantall = 1
            ' BillType keeps the bill's category so that a row switched to TUFKjort can go back to
            ' the bill's category on the next row.
            Dim BillType As Norsk.OpusNRefType15 = nRefTakst
            ' The j > 0 test skips the loop when no bill row was found, even though the query
            ' itself still ran with TVRID = 0.
            Do While j > 0 AndAlso Not rs.EOF

                ' myRefBel is Refusjon with 75 taken off when Refusjon is 75 or more. Refusjon 81
                ' gives 6 and marks the row TUFKjort, Refusjon 6 gives 6 and keeps the bill's
                ' category, and Refusjon 2 stays 2. A value of 6 halves the refund or threshold in
                ' several formulas below.
                If BNum(rs.Fields("Refusjon").Value) >= 75 Then
                    myRefBel = rs.Fields("Refusjon").Value - 75
                    ' The switch to TUFKjort holds for this row only. The other rows and the
                    ' choices made after the loop (own-risk totals, ticked boxes, columns and
                    ' sums) keep the bill's category.
                    nRefTakst = OpusNRefType15.TUFKjort
                Else
                    myRefBel = rs.Fields("Refusjon").Value
                    nRefTakst = BillType
                End If

                ' The line's own treatment date is preferred; the journal entry date is used only
                ' when BehDato is null.
                If Not IsDBNull(rs.Fields("BehDato").Value) Then
                    nTreatmentDate(lantall) = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
                Else
                    nTreatmentDate(lantall) = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
                End If

                ' The tooth cell is the tooth number, a space, and then the text Flater builds
                ' from the tooth and the five surface fields.
                nTreatmentTooth(lantall) = BStr(rs.Fields("Tann").Value) & " " & Flater(BNum(rs.Fields("Tann").Value), rs.Fields("FL1").Value, rs.Fields("FL2").Value, rs.Fields("FL3").Value, rs.Fields("FL4").Value, rs.Fields("FL5").Value, 0, 0)

                nTreatmentText(lantall) = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)

                ' The quantity is CodeX only when RateUsesNoOf accepts the code and CodeX is above
                ' 1; otherwise it is 1. For example, CodeX 3 gives 3 and CodeX 0 gives 1, so the
                ' multiplications below never use a quantity of 0 or less.
                If RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) And DataKonv.IkkeNullTall(rs.Fields("CodeX").Value) > 1 Then
                    nTreatmentFKQuota(lantall) = (rs.Fields("CodeX").Value)
                Else
                    nTreatmentFKQuota(lantall) = 1
                End If

                ' For Bitt, and for BittF at RefusjonOrto 100, only the fee is set here: FKHon
                ' with direct settlement, FKHon1 without. The refund cell is not written by this
                ' branch.
                If nRefTakst = Norsk.OpusNRefType15.Bitt Then

                    If bDirektOppgjor Then
                        nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                    Else
                        nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If

                ElseIf nRefTakst = Norsk.OpusNRefType15.BittF And nRefusjonOrto = 100 Then

                    If bDirektOppgjor Then
                        nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                    Else
                        nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If

                ElseIf nRefTakst = Norsk.OpusNRefType15.BittF And Not (nRefusjonOrto = 100) Then

                    nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                    If bDirektOppgjor Then
                        If bDiv594Plakett4 Then
                            If BNum(nTreatmentHonorar(lantall)) < BNum(rs.Fields("FKHon").Value) Then
                                If myRefBel = 6 Then
                                    nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                Else
                                    nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                End If
                            ElseIf myRefBel = 6 Then
                                nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("RefBel").Value) * BNum(nTreatmentFKQuota(lantall)) / 2
                            Else
                                nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("RefBel").Value) * BNum(nTreatmentFKQuota(lantall))
                            End If
                        Else
                            nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                        End If
                    Else
                        nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If

                Else
                    Select Case nRefTakst
                        Case Norsk.OpusNRefType15.TUFKjort

                            If bDirektOppgjor Then
                                nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                            Else
                                nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            End If

                            nTreatmentRefund(lantall) = 0

                        Case Norsk.OpusNRefType15.PerioB, Norsk.OpusNRefType15.PerioA, Norsk.OpusNRefType15.SAMK, _
                         Norsk.OpusNRefType15.Attrisjon, Norsk.OpusNRefType15.Hypo, Norsk.OpusNRefType15.Allergi, _
                         Norsk.OpusNRefType15.TannskadeA, Norsk.OpusNRefType15.MEvne, Norsk.OpusNRefType15.RøntgenLege

                            If myRefBel = 6 Then
                                If nRefTakst = Norsk.OpusNRefType15.PerioB Then
                                    nTreatmentOwnRisk(lantall) = 0
                                Else
                                    nTreatmentOwnRisk(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) - Decimal.Floor(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
                                End If
                            End If

                            ' For this group the fee is FKHon2. At myRefBel 6 every path below
                            ' gives Floor(RefHon × quantity / 2), so RefHon 355 with quantity 1
                            ' gives 177. Otherwise the refund is RefHon × quantity, except when
                            ' FKHon2 is below RefHon without frikort: then it is FKHon with direct
                            ' settlement and FKHon1 without.
                            nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                            'Egenandel

                            If bDirektOppgjor Then
                                If bDiv594Plakett4 Then
                                    'Takst uten egenandel
                                    If BNum(nTreatmentHonorar(lantall)) < BNum(rs.Fields("RefHon").Value) Then
                                        If myRefBel = 6 Then
                                            nTreatmentRefund(lantall) = Decimal.Floor(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(nTreatmentFKQuota(lantall)) / 2)
                                        Else
                                            nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(nTreatmentFKQuota(lantall))
                                        End If
                                    Else
                                        'Takst med egenandel
                                        If myRefBel = 6 Then
                                            nTreatmentRefund(lantall) = Decimal.Floor(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(nTreatmentFKQuota(lantall)) / 2)
                                        Else
                                            nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(nTreatmentFKQuota(lantall))
                                        End If

                                    End If
                                Else
                                    If BNum(nTreatmentHonorar(lantall)) < BNum(rs.Fields("RefHon").Value) Then
                                        'Takst uten egenandel og ikke frikort
                                        If myRefBel = 6 Then
                                            nTreatmentRefund(lantall) = Decimal.Floor(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(nTreatmentFKQuota(lantall)) / 2)
                                        Else
                                            nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                        End If
                                    Else    'Takst med egenandel
                                        If myRefBel = 6 Then
                                            nTreatmentRefund(lantall) = Decimal.Floor(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(nTreatmentFKQuota(lantall)) / 2)
                                        Else
                                            nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(nTreatmentFKQuota(lantall))
                                        End If
                                    End If
                                End If
                            Else
                                If myRefBel = 6 Then
                                    nTreatmentRefund(lantall) = Decimal.Floor(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(nTreatmentFKQuota(lantall)) / 2)
                                Else
                                    If CDbl(nTreatmentHonorar(lantall)) < DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) Then
                                        nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                                    Else
                                        nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(nTreatmentFKQuota(lantall))
                                    End If
                                End If
                            End If


                        ' Other categories get the fee rounded down to whole units, so 812.40
                        ' becomes 812. The refund is FKHon with direct settlement, else FKHon1.
                        Case Else
                            nTreatmentHonorar(lantall) = Decimal.Floor(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
                            If bDirektOppgjor Then
                                nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                            Else
                                nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            End If
                    End Select
                End If

                ' Runs for every row after the category step. If fee and refund are both negative,
                ' own risk is fee minus refund (-500 and -400 give -100). If the fee is below the
                ' refund, the refund is cut to the fee and own risk is 0 (300 and 400 give refund
                ' 300). Otherwise own risk is fee minus refund, using whole units at myRefBel 6.
                ' PerioB always gets 0.
                If BNum(nTreatmentHonorar(lantall)) < 0 And BNum(nTreatmentRefund(lantall)) < 0 Then
                    If nRefTakst = Norsk.OpusNRefType15.PerioB Then
                        nTreatmentOwnRisk(lantall) = 0
                    Else
                        nTreatmentOwnRisk(lantall) = BNum(nTreatmentHonorar(lantall)) - BNum(nTreatmentRefund(lantall))
                    End If

                ElseIf BNum(nTreatmentHonorar(lantall)) < BNum(nTreatmentRefund(lantall)) Then
                    nTreatmentRefund(lantall) = BNum(nTreatmentHonorar(lantall))
                    nTreatmentOwnRisk(lantall) = 0
                Else

                    If myRefBel = 6 Then
                        If nRefTakst = Norsk.OpusNRefType15.PerioB Then
                            nTreatmentOwnRisk(lantall) = 0
                        Else
                            nTreatmentOwnRisk(lantall) = Decimal.Floor(BNum(nTreatmentHonorar(lantall))) - Decimal.Floor(BNum(nTreatmentRefund(lantall)))
                        End If

                    Else
                        If nRefTakst = Norsk.OpusNRefType15.PerioB Then
                            nTreatmentOwnRisk(lantall) = 0
                        Else
                            nTreatmentOwnRisk(lantall) = BNum(nTreatmentHonorar(lantall)) - BNum(nTreatmentRefund(lantall))
                        End If
                    End If
                End If

                ' Code "501" on a direct-settlement bill of an IsRefTakst16 category prints no
                ' fee. With frikort, the refund becomes RefHon and own risk becomes FKHon2 minus
                ' RefHon, replacing the values computed above.
                If nTreatmentText(lantall) = "501" Then
                    If bDirektOppgjor Then
                        If IsRefTakst16(nRefTakst) Then
                            nTreatmentHonorar(lantall) = ""
                            If bDiv594Plakett4 Then
                                nTreatmentRefund(lantall) = BNum(rs.Fields("RefHon").Value)
                                nTreatmentOwnRisk(lantall) = BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("RefHon").Value)
                            End If
                        End If
                    End If
                End If

                ' For codes "423" and "504" in IsRefTakst16 categories, every path below blanks
                ' the fee and splits FKHon2 80/20 into refund and own risk (own risk 0 for
                ' PerioB). For example, FKHon2 650 gives 520 and 130.
                If nTreatmentText(lantall) = "423" Or nTreatmentText(lantall) = "504" Then
                    If IsRefTakst16(nRefTakst) Then
                        If IsFrikortRef15(nRefTakst, "") Then
                            If bDiv594Plakett4 Then
                                nTreatmentHonorar(lantall) = ""
                                If bDirektOppgjor Then
                                    nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                    If nRefTakst = Norsk.OpusNRefType15.PerioB Then
                                        nTreatmentOwnRisk(lantall) = 0
                                    Else
                                        nTreatmentOwnRisk(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                    End If

                                Else
                                    nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                    If nRefTakst = Norsk.OpusNRefType15.PerioB Then
                                        nTreatmentOwnRisk(lantall) = 0
                                    Else
                                        nTreatmentOwnRisk(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                    End If

                                End If
                            Else
                                nTreatmentHonorar(lantall) = ""
                                nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                If nRefTakst = Norsk.OpusNRefType15.PerioB Then
                                    nTreatmentOwnRisk(lantall) = 0
                                Else
                                    nTreatmentOwnRisk(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                End If

                            End If
                        Else
                            nTreatmentHonorar(lantall) = ""
                            nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                            If nRefTakst = Norsk.OpusNRefType15.PerioB Then
                                nTreatmentOwnRisk(lantall) = 0
                            Else
                                nTreatmentOwnRisk(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                            End If

                        End If
                    Else
                        ' Outside IsRefTakst16, a frikort-type category with a frikort date gets
                        ' the same 80/20 split but keeps its fee. Without a frikort date, the fee
                        ' becomes FKHon and refund and own risk are blanked. Other categories get
                        ' refund 0 and own risk 0, with the fee taken from FKHon when settlement
                        ' is direct and from FKHon1 otherwise.
                        If IsFrikortRef15(nRefTakst, "") Then
                            If bDiv594Plakett4 Then
                                nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                If nRefTakst = Norsk.OpusNRefType15.PerioB Then
                                    nTreatmentOwnRisk(lantall) = 0
                                Else
                                    nTreatmentOwnRisk(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                End If

                            Else
                                nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                nTreatmentRefund(lantall) = ""
                                nTreatmentOwnRisk(lantall) = ""
                            End If
                        Else
                            If bDirektOppgjor Then
                                If nRefTakst = Norsk.OpusNRefType15.TUF Or nRefTakst = Norsk.OpusNRefType15.TUFKjort Then
                                    nTreatmentRefund(lantall) = 0
                                    nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                Else
                                    nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                    nTreatmentRefund(lantall) = 0
                                End If
                            Else
                                If nRefTakst = Norsk.OpusNRefType15.TUF Or nRefTakst = Norsk.OpusNRefType15.TUFKjort Then
                                    nTreatmentRefund(lantall) = 0
                                    nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                                Else
                                    nTreatmentHonorar(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                                    nTreatmentRefund(lantall) = 0
                                End If
                            End If

                            nTreatmentOwnRisk(lantall) = 0
                        End If

                    End If
                End If

                ' For these two categories, the listed treatment codes get a refund of FKHon with
                ' direct settlement and FKHon1 without, regardless of the earlier steps.
                If nRefTakst = Norsk.OpusNRefType15.Readmition Or nRefTakst = Norsk.OpusNRefType15.[ReadOnly] Then

                    Select Case nTreatmentText(lantall)
                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                            If bDirektOppgjor Then
                                nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                            Else
                                nTreatmentRefund(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            End If
                    End Select
                End If

                ' For TUFKjort and MEvne, own risk becomes (FKHon2 − FKHon) × quantity when Hon is
                ' below (RefBel − RefHon) × quantity, with that threshold halved at myRefBel 6.
                ' For example, RefBel 800, RefHon 300, quantity 1 and myRefBel 6 give a threshold
                ' of 250, so Hon 200 qualifies.
                If nRefTakst = Norsk.OpusNRefType15.TUFKjort Or nRefTakst = Norsk.OpusNRefType15.MEvne Then
                    If myRefBel = 6 Then
                        If BNum(rs.Fields("Hon").Value) < (rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) / 2 * BNum(nTreatmentFKQuota(lantall)) Then
                            nTreatmentOwnRisk(lantall) = (BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("FKHon").Value)) * BNum(nTreatmentFKQuota(lantall))
                        End If

                    Else

                        If BNum(rs.Fields("Hon").Value) < (rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) * BNum(nTreatmentFKQuota(lantall)) Then
                            nTreatmentOwnRisk(lantall) = (BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("FKHon").Value)) * BNum(nTreatmentFKQuota(lantall))
                        End If

                    End If

                End If

                ' PerioB rows always print a blank own-risk cell, except code "501" with Refusjon
                ' exactly 10, which prints fee 0, refund 0 and own risk FKHon2. For TUFKjort and
                ' MEvne, codes 705 to 707 print a blank own-risk cell.
                If nRefTakst <> Norsk.OpusNRefType15.PerioB Then
                    If nRefTakst = Norsk.OpusNRefType15.TUFKjort Or nRefTakst = Norsk.OpusNRefType15.MEvne Then
                        Select Case nTreatmentText(lantall)
                            Case "705", "706", "707"
                                nTreatmentOwnRisk(lantall) = ""
                        End Select
                    End If
                Else
                    nTreatmentOwnRisk(lantall) = ""
                    If nTreatmentText(lantall) = "501" And rs.Fields("Refusjon").Value = 10 Then
                        nTreatmentHonorar(lantall) = 0
                        nTreatmentRefund(lantall) = 0
                        nTreatmentOwnRisk(lantall) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                    End If
                End If

                ' The totals are added before zero cells are blanked, so blanking changes only
                ' what is printed. BNum turns each cell string back into a number for the sums.
                nTotalRefund = nTotalRefund + BNum(nTreatmentRefund(lantall))
                nTotalOwnRisk = nTotalOwnRisk + BNum(nTreatmentOwnRisk(lantall))
                nTotalHon = nTotalHon + BNum(nTreatmentHonorar(lantall))

                ' A cell holding exactly "0" is printed empty, so zero amounts leave blank boxes
                ' on the form.
                If nTreatmentRefund(lantall) = "0" Then nTreatmentRefund(lantall) = ""
                If nTreatmentOwnRisk(lantall) = "0" Then nTreatmentOwnRisk(lantall) = ""
                If nTreatmentHonorar(lantall) = "0" Then nTreatmentHonorar(lantall) = ""

                lantall = lantall + 1

                rs.MoveNext()
            Loop
            rs.Close()
            rs = Nothing
            ' Restores the bill's category after any row switched it to TUFKjort, so the totals,
            ' ticked boxes, columns and sums below use the bill's category.
            nRefTakst = BillType

            ' After these steps the own-risk total survives only for IsRefTakst16 categories that
            ' are not in the list below and are not BittF; every other category ends with a total
            ' of 0.
            If Not IsRefTakst16(nRefTakst) Then
                If nRefTakst = Norsk.OpusNRefType15.PerioB Then
                    nTotalOwnRisk = 0
                Else

                    nTotalOwnRisk = 0
                End If
            End If

            Select Case nRefTakst
                Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, _
                     Norsk.OpusNRefType15.PerioB, OpusNRefType15.MEvne, OpusNRefType15.RøntgenLege

                    If nRefTakst = Norsk.OpusNRefType15.PerioB Then
                        nTotalOwnRisk = 0

                    Else
                        nTotalOwnRisk = 0
                    End If

                Case Norsk.OpusNRefType15.TannskadeB

                Case Norsk.OpusNRefType15.ErklYrkesskade


            End Select

            If nRefTakst = OpusNRefType15.BittF Then nTotalOwnRisk = 0

            ' strTotal includes own risk only when there is a frikort date, for example refund
            ' 1200 plus own risk 300 gives "1500"; without one it is the refund total alone.
            If bDiv594Plakett4 Then
                strTotal = CStr(nTotalRefund + nTotalOwnRisk)
            Else
                strTotal = nTotalRefund
            End If
            ' Copies the bill ID for the header and footer labels before j is reused as a page
            ' slot number.
            nPatID = CStr(j)
            If objPas.ContactType = -32000 Then
                nul201 = True
            Else
                If bForce = False Then

                    If bDiv594Plakett4 Then
                        If bDirektOppgjor = False Then
                            nul201 = True
                        End If
                    Else
                        If bDirektOppgjor Then
                            If nTotalOwnRisk > 0 Then

                                nul202 = True

                            End If
                        Else
                            nul201 = True
                            If nTotalOwnRisk > 0 Then
                                nul202 = True

                            End If
                        End If

                    End If
                Else
                    nul201 = True
                    If bDiv594Plakett4 Then
                        nul202 = False
                    Else

                        If nTotalOwnRisk > 0 Then
                            nul202 = True

                        End If
                    End If

                End If
            End If
        Else
            ' The blank-form path builds both parts with one line page each. nTreatmentCount is 0
            ' there, so the line loops never touch the arrays, which were never dimensioned on
            ' this path.
            nul201 = True
            nul202 = True

            cntNoTr = 1
        End If

        ' This runs on both paths, so a PerioB bill never carries an own-risk total into the sums
        ' or the header amount.
        If nRefTakst = OpusNRefType15.PerioB Then nTotalOwnRisk = 0

        If nul201 = True Then

            rptA = New rptNoTRefusjon201
            With rptA
                If nPat.Length > 30 Then
                    .lblName.Font = New System.Drawing.Font(.lblName.Font.Name, 9.0F, .lblName.Font.Style, .lblName.Font.Unit)
                End If
                .ID = nPatID
                .Detail.Tag = TOCItem
                'Hente behandlinskalkulasjons informasjoner
                .lblName.Text = nPat
                .lblSSN.Text = mPatSSN
                .lblAddress.Text = mPatAddr
                'diagnose Legemelding Pasient
                .lblDiagnosis.Text = strDiagnose
                .lblICD10.Text = IDK10


                .lblIssueDate.Text = strFrikortDate
                .lblIssuedBy.Text = strFrikortTK

                ' The category and condition boxes and the HPR label are filled only when there is
                ' a real bill; the blank form leaves them all empty.
                If jrID > 0 Then

                    If nRefTakst = Norsk.OpusNRefType15.Bitt Then

                        ' Only Bitt bills tick one of these two boxes, chosen by bOwnRiskAvoided.
                        If bOwnRiskAvoided Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True ' Egenandel er betalt
                        End If

                    End If

                    ' Exactly one of these two boxes is ticked on every non-blank header,
                    ' depending on the bill's Rettighet flag.
                    If bMedTilstand Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    ' Each listed category ticks one box. Categories without a Case leave all
                    ' boxes unticked, and for Bitt only RefusjonOrto values 1 to 5 tick a box.
                    Select Case nRefTakst
                        Case OpusNRefType15.sMT

                            .txtListedSmtCode.Text = strMerknad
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
                            'TUF
                            .ImageTUF.Visible = True

                        Case Norsk.OpusNRefType15.BittF
                            'Bitt med anomali ekste læger
                            .ImageBittAnomaliExam.Visible = True

                        Case Norsk.OpusNRefType15.Bitt
                            Select Case nRefusjonOrto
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

                        Case Norsk.OpusNRefType15.Attrisjon
                            .ImageAttrition.Visible = True

                        Case Norsk.OpusNRefType15.Hypo
                            .ImageHypoSaliv.Visible = True

                        Case Norsk.OpusNRefType15.Allergi
                            .ImageAllergi.Visible = True

                        Case Norsk.OpusNRefType15.YrkesSkade
                            .ImageYrkesskade.Visible = True

                            .txtTeethNav.Text = strTeethNav
                            .txtVedtaktsDatoNav.Text = strTannskadeDatoNav
                        Case Norsk.OpusNRefType15.Krigspensjon
                            .imgKrigsPension.Visible = True

                        Case Norsk.OpusNRefType15.TannskadeA
                            .ImageOlyckeOmfattande.Visible = True

                        Case Norsk.OpusNRefType15.TannskadeB
                            .ImageTannskadeTrauma.Visible = True

                        Case Norsk.OpusNRefType15.MEvne
                            .ImageEgenOmsorg.Visible = True

                        Case Norsk.OpusNRefType15.ErklYrkesskade
                            .imgTadlegeErklaringYrkesskade.Visible = True

                        Case Norsk.OpusNRefType15.RøntgenLege
                            .imgXray.Visible = True
                        Case OpusNRefType15.Tanntap

                            .imgTanntap.Visible = True

                    End Select

                    .lblTannlegeHpr.Text = myHPR

                End If
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"
                .CanvasTag = nPat & ", kr " & strTotal

                ' The amount after ", kr " depends on the category and the frikort flag. Because &
                ' binds looser than +, the amounts are added before joining: fee 1000, refund 800
                ' and own risk 200 give "…, kr 2000". In IsRefTakst16 categories other than BittF
                ' at 100, only refund and own risk are added, and own risk is added only with a
                ' frikort date.
                If Not IsRefTakst16(nRefTakst) Then
                    .CanvasTag = nPat & ", kr " & BNum(nTotalHon) + BNum(nTotalRefund) + BNum(nTotalOwnRisk)
                Else

                    If nRefTakst = OpusNRefType15.BittF Then
                        If nRefusjonOrto = 100 Then
                            .CanvasTag = nPat & ", kr " & BNum(nTotalHon) + BNum(nTotalRefund) + BNum(nTotalOwnRisk)
                        ElseIf bDiv594Plakett4 Then

                            .CanvasTag = nPat & ", kr " & BNum(nTotalRefund) + BNum(nTotalOwnRisk)
                        Else
                            .CanvasTag = nPat & ", kr " & CStr(BNum(nTotalRefund))
                        End If
                    Else
                        If bDiv594Plakett4 Then
                            .CanvasTag = nPat & ", kr " & CStr(BNum(nTotalRefund) + BNum(nTotalOwnRisk))
                        Else
                            .CanvasTag = nPat & ", kr " & CStr(BNum(nTotalRefund))
                        End If
                    End If
                End If

                .sID = nPatID
                ' Run renders the header page first, so the line pages added below follow it in
                ' the document.
                .Run()
            End With

            'Stega gjennomklaring av 16 paralell rader i skjema
            xSplitPerDate = 1
            PartNo = 0
            ' Each form page is a fresh rptNoTRefusjon202 report, and the lines continue from
            ' xSplitPerDate, which carries over from the previous page.
            For PageNo = 1 To cntNoTr
                rptB = New rptNoTRefusjon202
                PartNo = 0
                With rptB
                    ' Every line page repeats the partial-settlement and direct-settlement ticks
                    ' taken from the bill header.
                    If bSluttregning Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If

                    If bDirektOppgjor Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If

                    .imgCopyI.Visible = True
                    .imgCopyII.Visible = False


                    For i = xSplitPerDate To nTreatmentCount

                        If PageNo > 1 Then
                            j = i - (16 * (PageNo - 1))
                        Else
                            j = i
                        End If

                        'Skrive ut data på siktelige plasser i skjema
                        If nTreatmentDate(i) <> "" Then
                            ' Each value becomes a report field bound by name to a Detail control,
                            ' so the form must have controls with suffixes 1 to 16; a missing name
                            ' ends in errHndl.
                            .Fields.Add("txtDate" & j)
                            .Fields("txtDate" & j).Value = Date.Parse(nTreatmentDate(i).ToString).ToShortDateString()

                            .Detail.Controls.Item("txtDate" & j).DataField = "txtDate" & j
                        End If

                        .Fields.Add("txtTooth" & j) 'Tanndata
                        .Fields("txtTooth" & j).Value = nTreatmentTooth(i)
                        .Detail.Controls.Item("txtTooth" & j).DataField = "txtTooth" & j

                        .Fields.Add("txtText" & j) 'Behandlings tekst
                        .Fields("txtText" & j).Value = nTreatmentText(i)
                        .Detail.Controls.Item("txtText" & j).DataField = "txtText" & j

                        ' The column chosen here must match the category's sum field on the last
                        ' page: refund and own risk for PerioA and SAMK, refund or rate for BittF
                        ' depending on RefusjonOrto, refund for the listed group, and the rate
                        ' (fee) column for the rest.
                        Select Case nRefTakst
                            Case Norsk.OpusNRefType15.PerioA, Norsk.OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & j) 'Refusjons-beløp
                                .Fields("txtRefund" & j).Value = nTreatmentRefund(i)
                                .Detail.Controls.Item("txtRefund" & j).DataField = "txtRefund" & j
                                .Fields.Add("txtOwnRisk" & j) 'Egenandel
                                .Fields("txtOwnRisk" & j).Value = nTreatmentOwnRisk(i)
                                .Detail.Controls.Item("txtOwnRisk" & j).DataField = "txtOwnRisk" & j
                            Case Norsk.OpusNRefType15.BittF
                                If nRefusjonOrto = 100 Then
                                    .Fields.Add("txtRate" & j) 'FK-Quota
                                    .Fields("txtRate" & j).Value = nTreatmentHonorar(i)
                                    .Detail.Controls.Item("txtRate" & j).DataField = "txtRate" & j
                                Else
                                    .Fields.Add("txtRefund" & j) 'Refusjons-beløp
                                    .Fields("txtRefund" & j).Value = nTreatmentRefund(i)
                                    .Detail.Controls.Item("txtRefund" & j).DataField = "txtRefund" & j
                                End If

                            Case Norsk.OpusNRefType15.PerioB, Norsk.OpusNRefType15.Attrisjon, Norsk.OpusNRefType15.Hypo, Norsk.OpusNRefType15.Allergi, Norsk.OpusNRefType15.TannskadeA, Norsk.OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & j) 'Refusjons-beløp
                                .Fields("txtRefund" & j).Value = nTreatmentRefund(i)
                                .Detail.Controls.Item("txtRefund" & j).DataField = "txtRefund" & j
                            Case Else
                                .Fields.Add("txtRate" & j) 'FK-Quota
                                .Fields("txtRate" & j).Value = nTreatmentHonorar(i)
                                .Detail.Controls.Item("txtRate" & j).DataField = "txtRate" & j
                        End Select

                        ' The quantity column is filled only when the quantity is above 1, so
                        ' single items leave it blank.
                        If BNum(nTreatmentFKQuota(i)) > 1 Then
                            .Fields.Add("txtAntall" & j) 'FK antall
                            .Fields("txtAntall" & j).Value = nTreatmentFKQuota(i)
                            .Detail.Controls.Item("txtAntall" & j).DataField = "txtAntall" & j
                        End If

                        xSplitPerDate = xSplitPerDate + 1
                        PartNo = PartNo + 1

                        ' Stops after 16 lines. xSplitPerDate has already moved past the last
                        ' printed line, so the next page starts on the following line.
                        If PartNo = 16 Then
                            Exit For
                        End If
                    Next

                    ' The sum fields are filled only on the last page of the part, and they use
                    ' the same category split as the columns above.
                    If PageNo = cntNoTr Then

                        Select Case nRefTakst


                            Case Norsk.OpusNRefType15.PerioA, Norsk.OpusNRefType15.SAMK

                                .txtSumRefund.Text = nTotalRefund
                                .txtSumOwnRisk.Text = nTotalOwnRisk
                            Case Norsk.OpusNRefType15.BittF
                                If nRefusjonOrto = 100 Then
                                    .txtSumHonorar.Text = nTotalHon
                                Else
                                    .txtSumRefund.Text = nTotalRefund
                                End If
                            Case Norsk.OpusNRefType15.PerioB, Norsk.OpusNRefType15.Attrisjon, Norsk.OpusNRefType15.Hypo, Norsk.OpusNRefType15.Allergi, Norsk.OpusNRefType15.TannskadeA, Norsk.OpusNRefType15.RøntgenLege
                                .txtSumRefund.Text = nTotalRefund
                            Case Norsk.OpusNRefType15.YrkesSkade
                                .txtSumHonorar.Text = nTotalHon
                            Case Norsk.OpusNRefType15.sMT
                                .txtSumHonorar.Text = nTotalHon
                            Case Norsk.OpusNRefType15.Tanntap
                                .txtSumHonorar.Text = nTotalHon
                            Case Else
                                .txtSumHonorar.Text = nTotalHon
                        End Select

                        ' A grand total of refund plus own risk is printed only with a frikort
                        ' date, and only for frikort-type categories other than BittF, or for
                        ' BittF with RefusjonOrto 0.
                        If bDiv594Plakett4 Then
                            If IsFrikortRef15(nRefTakst, "") And Not (nRefTakst = OpusNRefType15.BittF) Then

                                .txtSumTotal.Text = nTotalRefund + nTotalOwnRisk
                            ElseIf nRefTakst = OpusNRefType15.BittF And nRefusjonOrto = 0 Then

                                .txtSumTotal.Text = nTotalRefund + nTotalOwnRisk
                            End If
                        End If

                    End If

                    .lblDate.Text = strDate10
                    .lblDentistName.Text = strDentName
                    .lblDentistTel.Text = strDentTel
                    .lblDentistAddress.Text = strDentAddr
                    .lblDentistPostOffice.Text = strDentPostNr
                    .lblID.Text = "ID: " & nPatID
                    ' The HPR number comes from the worker loaded into WkrPrint earlier, and is
                    ' empty on the blank form.
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                    .Label155.Text = strMerknadTekst
                    .Run()
                    rptA.Document.Pages.AddRange(rptB.Document.Pages)
                End With


            Next

            ' rpt now holds the finished Part I, so a later error or an early return yields at
            ' least this part.
            rpt = rptA
            ' Printing happens per part. DoEvents then lets the window process pending messages
            ' before any further work.
            If PrintRpt Then PrintUI.PrintReport(rptA, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & nPatID, PrintType.Rasterize_Trygdeskjema)
            System.Windows.Forms.Application.DoEvents()

        End If
        If nul202 = False Then Return rpt
        ' The Part II header is built from the same values as Part I, but without the long-name
        ' font change and under its own document name.
        rptA = New rptNoTRefusjon201
        With rptA
            .ID = nPatID
            .Detail.Tag = TOCItem
            'Hente behandlinskalkulasjons informasjoner
            .lblName.Text = nPat
            .lblSSN.Text = mPatSSN
            .lblAddress.Text = mPatAddr
            'diagnose Legemelding Pasient
            .lblDiagnosis.Text = strDiagnose
            .lblICD10.Text = IDK10


            .lblIssueDate.Text = strFrikortDate
            .lblIssuedBy.Text = strFrikortTK

            If jrID > 0 Then
                If nRefTakst = Norsk.OpusNRefType15.Bitt Then

                    If bOwnRiskAvoided Then
                        .Image33.Visible = True
                    Else
                        .Image34.Visible = True ' Egenandel er betalt
                    End If

                End If
                If bMedTilstand Then
                    .Image35.Visible = True
                Else
                    .Image36.Visible = True
                End If
                Select Case nRefTakst
                    Case OpusNRefType15.sMT
                        .txtListedSmtCode.Text = strMerknad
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
                        'TUF
                        .ImageTUF.Visible = True

                    Case Norsk.OpusNRefType15.BittF
                        'Bitt med anomali ekste læger
                        .ImageBittAnomaliExam.Visible = True

                    Case Norsk.OpusNRefType15.Bitt
                        Select Case nRefusjonOrto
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
                    Case Norsk.OpusNRefType15.Attrisjon
                        .ImageAttrition.Visible = True
                    Case Norsk.OpusNRefType15.Hypo
                        .ImageHypoSaliv.Visible = True

                    Case Norsk.OpusNRefType15.Allergi
                        .ImageAllergi.Visible = True

                    Case Norsk.OpusNRefType15.YrkesSkade
                        .ImageYrkesskade.Visible = True

                        .txtTeethNav.Text = strTeethNav
                        .txtVedtaktsDatoNav.Text = strTannskadeDatoNav
                    Case Norsk.OpusNRefType15.Krigspensjon
                        .imgKrigsPension.Visible = True

                    Case Norsk.OpusNRefType15.TannskadeA
                        .ImageOlyckeOmfattande.Visible = True

                    Case Norsk.OpusNRefType15.TannskadeB
                        .ImageTannskadeTrauma.Visible = True

                    Case Norsk.OpusNRefType15.MEvne
                        .ImageEgenOmsorg.Visible = True

                    Case Norsk.OpusNRefType15.ErklYrkesskade
                        .imgTadlegeErklaringYrkesskade.Visible = True

                    Case Norsk.OpusNRefType15.RøntgenLege
                        .imgXray.Visible = True

                    Case OpusNRefType15.Tanntap
                        .imgTanntap.Visible = True

                End Select

                .lblTannlegeHpr.Text = myHPR
            End If
            .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
            .CanvasTag = nPat & ", kr " & strTotal
            If Not IsRefTakst16(nRefTakst) Then
                .CanvasTag = nPat & ", kr " & BNum(nTotalHon) + BNum(nTotalRefund) + BNum(nTotalOwnRisk)
            Else
                If nRefTakst = OpusNRefType15.BittF Then
                    If nRefusjonOrto = 100 Then
                        .CanvasTag = nPat & ", kr " & BNum(nTotalHon) + BNum(nTotalRefund) + BNum(nTotalOwnRisk)
                    ElseIf bDiv594Plakett4 Then

                        .CanvasTag = nPat & ", kr " & BNum(nTotalRefund) + BNum(nTotalOwnRisk)
                    Else
                        .CanvasTag = nPat & ", kr " & CStr(BNum(nTotalRefund))
                    End If
                Else
                    If bDiv594Plakett4 Then
                        .CanvasTag = nPat & ", kr " & (BNum(nTotalRefund) + BNum(nTotalOwnRisk))
                    Else
                        .CanvasTag = nPat & ", kr " & BNum(nTotalRefund)
                    End If
                End If
            End If
            .sID = nPatID
            .Run()
        End With

        'Stega gjennomklaring av 16 paralell rader i skjema
        xSplitPerDate = 1
        PartNo = 0
        For PageNo = 1 To cntNoTr
            rptB = New rptNoTRefusjon202
            PartNo = 0
            With rptB
                If bSluttregning Then
                    .imgDeloppgjorJa.Visible = True
                Else
                    .imgDeloppgjorNei.Visible = True
                End If

                If bDirektOppgjor Then
                    .imgDirektOppgjorJa.Visible = True
                Else
                    .imgDirektOppgjorNei.Visible = True
                End If

                ' Marks these pages as copy II.
                .imgCopyI.Visible = False
                .imgCopyII.Visible = True

                For i = xSplitPerDate To nTreatmentCount

                    If PageNo > 1 Then
                        j = i - (16 * (PageNo - 1))
                    Else
                        j = i
                    End If

                    'Skrive ut data på siktelige plasser i skjema
                    If nTreatmentDate(i) <> "" Then
                        .Fields.Add("txtDate" & j)
                        .Fields("txtDate" & j).Value = Date.Parse(nTreatmentDate(i).ToString).ToShortDateString()

                        .Detail.Controls.Item("txtDate" & j).DataField = "txtDate" & j
                    End If

                    .Fields.Add("txtTooth" & j) 'Tanndata
                    .Fields("txtTooth" & j).Value = nTreatmentTooth(i)
                    .Detail.Controls.Item("txtTooth" & j).DataField = "txtTooth" & j

                    .Fields.Add("txtText" & j) 'Behandlings tekst
                    .Fields("txtText" & j).Value = nTreatmentText(i)
                    .Detail.Controls.Item("txtText" & j).DataField = "txtText" & j

                    Select Case nRefTakst
                        Case Norsk.OpusNRefType15.PerioA, Norsk.OpusNRefType15.SAMK
                            .Fields.Add("txtRefund" & j) 'Refusjons-beløp
                            .Fields("txtRefund" & j).Value = nTreatmentRefund(i)
                            .Detail.Controls.Item("txtRefund" & j).DataField = "txtRefund" & j
                            .Fields.Add("txtOwnRisk" & j) 'Egenandel
                            .Fields("txtOwnRisk" & j).Value = nTreatmentOwnRisk(i)
                            .Detail.Controls.Item("txtOwnRisk" & j).DataField = "txtOwnRisk" & j
                        Case Norsk.OpusNRefType15.BittF
                            If nRefusjonOrto = 100 Then
                                .Fields.Add("txtRate" & j) 'FK-Quota
                                .Fields("txtRate" & j).Value = nTreatmentHonorar(i)
                                .Detail.Controls.Item("txtRate" & j).DataField = "txtRate" & j
                            Else
                                .Fields.Add("txtRefund" & j) 'Refusjons-beløp
                                .Fields("txtRefund" & j).Value = nTreatmentRefund(i)
                                .Detail.Controls.Item("txtRefund" & j).DataField = "txtRefund" & j
                            End If

                        Case Norsk.OpusNRefType15.PerioB, Norsk.OpusNRefType15.Attrisjon, Norsk.OpusNRefType15.Hypo, Norsk.OpusNRefType15.Allergi, Norsk.OpusNRefType15.TannskadeA, Norsk.OpusNRefType15.RøntgenLege
                            .Fields.Add("txtRefund" & j) 'Refusjons-beløp
                            .Fields("txtRefund" & j).Value = nTreatmentRefund(i)
                            .Detail.Controls.Item("txtRefund" & j).DataField = "txtRefund" & j
                        Case Else
                            .Fields.Add("txtRate" & j) 'FK-Quota
                            .Fields("txtRate" & j).Value = nTreatmentHonorar(i)
                            .Detail.Controls.Item("txtRate" & j).DataField = "txtRate" & j
                    End Select

                    If BNum(nTreatmentFKQuota(i)) > 1 Then
                        .Fields.Add("txtAntall" & j) 'FK antall
                        .Fields("txtAntall" & j).Value = nTreatmentFKQuota(i)
                        .Detail.Controls.Item("txtAntall" & j).DataField = "txtAntall" & j
                    End If

                    xSplitPerDate = xSplitPerDate + 1
                    PartNo = PartNo + 1

                    If PartNo = 16 Then
                        Exit For
                    End If
                Next

                If PageNo = cntNoTr Then

                    Select Case nRefTakst
                        Case Norsk.OpusNRefType15.PerioA, Norsk.OpusNRefType15.SAMK
                            .txtSumRefund.Text = nTotalRefund
                            .txtSumOwnRisk.Text = nTotalOwnRisk
                        Case Norsk.OpusNRefType15.BittF
                            If nRefusjonOrto = 100 Then
                                .txtSumHonorar.Text = nTotalHon
                            Else
                                .txtSumRefund.Text = nTotalRefund
                            End If
                        Case Norsk.OpusNRefType15.PerioB, Norsk.OpusNRefType15.Attrisjon, Norsk.OpusNRefType15.Hypo, Norsk.OpusNRefType15.Allergi, Norsk.OpusNRefType15.TannskadeA, Norsk.OpusNRefType15.RøntgenLege
                            .txtSumRefund.Text = nTotalRefund
                        Case Norsk.OpusNRefType15.YrkesSkade
                            .txtSumHonorar.Text = nTotalHon
                        Case Norsk.OpusNRefType15.sMT
                            .txtSumHonorar.Text = nTotalHon
                        Case Norsk.OpusNRefType15.Tanntap
                            .txtSumHonorar.Text = nTotalHon
                        Case Else
                            .txtSumHonorar.Text = nTotalHon
                    End Select

                    If bDiv594Plakett4 Then
                        If IsFrikortRef15(nRefTakst, "") And Not (nRefTakst = OpusNRefType15.BittF) Then

                            .txtSumTotal.Text = nTotalRefund + nTotalOwnRisk
                        ElseIf nRefTakst = OpusNRefType15.BittF And nRefusjonOrto = 0 Then

                            .txtSumTotal.Text = nTotalRefund + nTotalOwnRisk
                        End If
                    End If

                End If

                .lblDate.Text = strDate10
                .lblDentistName.Text = strDentName
                .lblDentistTel.Text = strDentTel
                .lblDentistAddress.Text = strDentAddr
                .lblDentistPostOffice.Text = strDentPostNr
                .lblID.Text = "ID: " & nPatID
                .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                .Run()
                rptA.Document.Pages.AddRange(rptB.Document.Pages)
            End With
        Next

        If nul201 And Not PrintRpt Then
            rpt.Document.Pages.AddRange(rptA.Document.Pages)
        Else
            rpt = rptA
        End If

        ' Prints Part II separately from Part I, under its own title followed by the bill ID.
        If PrintRpt Then PrintUI.PrintReport(rptA, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & nPatID, PrintType.Rasterize_Trygdeskjema)
        System.Windows.Forms.Application.DoEvents()

        Return rpt
' rpt is the empty report from the top, a finished Part I, a finished Part II, or without PrintRpt
' both parts. The pages of a part that failed midway are never returned, because rpt is assigned
' only after a part's loop completes.
errHndl:
        ' Reports the failure under this function's name, then clears the error so the caller
        ' receives the report without an exception.
        ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema21")
        Err.Clear()

        Return rpt
    End Function

End Module
