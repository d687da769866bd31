Imports Microsoft.VisualBasic.Compatibility

Partial Public Module Norsk



    Public Function SkrivNoTrygdSkjema11(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' From here on any runtime error jumps to ErrorHandler, so a failing query, an unexpected
        ' field value or an unparsable treatment date ends the whole function, not just one line.
        On Error GoTo ErrorHandler
        Dim i As Long
        Dim strSQL As String
        Dim rs As ADODB.Recordset

        Dim rpt As rptNoTRefusjon09
        Dim rp As rptNoTRefusjon09
        ' Starts as the claim's Regningtype. The first treatment line with Refusjon of 75 or more
        ' switches it to TUFKjort, and that switched value then governs the remaining lines, the
        ' totals and both copies.
        Dim iRegType As OpusNRefType09
        ' Stays zero unless a line has Refusjon of 75 or more. It is never reset between lines, so
        ' later lines keep the last value set, and the value 6 selects the halved refund rules.
        Dim iFrikortPct As Integer

        'Variables used to identify a patient
        Dim strPatName As String = ""
        Dim strAddress As String = ""

        'Variables used to identify a dentist/clinic
        Dim strDentistName As String = ""
        Dim strDentistTel As String = ""
        Dim strDentistAddress As String = ""
        Dim strDentistPostOffice As String = ""
        Dim strDate As String = ""
        Dim strDiagnosisText As String = ""
        Dim strDiagnosisCode As String = ""
        ' Set only when the claim row has a non-empty PasFrikortDato. The refund rules, the copy
        ' decision, the printed grand total and the CanvasTag amount all test it.
        Dim bPasientNy As Boolean
        Dim bNyPasient As Boolean
        Dim strPasReferrer As String
        Dim dtPasientFK As String = ""
        Dim strPasientFKAvdeling As String = ""
        Dim bDirekteOpp As Boolean
        Dim bDirekteGiro As Boolean
        Dim strTypeRekv As String = ""
        Dim bHarRett As Boolean

        Dim strtempDelOpp As String = ""
        Dim iOrtoRef As Integer
        ' True only for a Bitt claim whose RefusjonOrto is 4 or 5; it chooses Image33 over Image34
        ' on each copy.
        Dim bOrtoHyRefusjonEffect As Boolean

        'Variables for one treatment
        Dim strTreatDate(30) As String
        ' These per-line slots run from 0 to 30 but are used from index 1, one for each of the
        ' form's 30 detail rows. Amounts are kept as strings so that a zero can later print as a
        ' blank, and all arithmetic on them goes back through BNum.
        Dim numTreatTooth(30) As String
        Dim strTreatCode(30) As String
        ' curRefFrik feeds the txtRefund column and curTotalRef, curRefFritt feeds the txtRate
        ' column and curTotalHon, and curTotal feeds the txtOwnRisk column and curTotalOwnRisk.
        Dim curRefFrik(30) As String
        Dim curRefFritt(30) As String
        Dim curTotal(30) As String
        ' Shown in the txtAntall column and used as the multiplier for RefHon. It is 1 unless the
        ' code's rate uses a count and CodeX exceeds 1.
        Dim numAntallFMKB(30) As String

        'Total for claim
        Dim curTotalRef As Decimal
        ' The three claim totals are summed from the per-line strings before zeros are blanked,
        ' then adjusted by claim type after the loop. They fill the sum boxes and, through them,
        ' the CanvasTag amount.
        Dim curTotalOwnRisk As Decimal
        Dim curTotalHon As Decimal

        'Output data separated from variables above
        Dim strClaimNo As String = "0"
        Dim strClientSSN As String = ""
        Dim strHPR As String = ""
        Dim i2 As Long
        ' Amount text used as the first CanvasTag value on both copies: refund plus own share when
        ' bPasientNy is set, otherwise the refund alone.
        Dim strDateClosing1 As String = ""

        Dim bCreateOK As Boolean
        Dim bCreatePart2 As Boolean
        Dim bHasPerioA As Boolean = False

        ' The result is never Nothing. If neither copy is made, or an error occurs before one is
        ' assigned, callers get this empty report.
        SkrivNoTrygdSkjema11 = New DataDynamics.ActiveReports.ActiveReport

        ' With no journal ID the whole read-and-calculate block is skipped and both copies are
        ' made as blank forms.
        If jrID > 0 Then

            'Get stuff
            rs = New ADODB.Recordset
            ' The WHERE on Journal.ID limits the join to the patient who owns the given journal
            ' entry. When no row comes back, every patient label stays empty.
            strSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID " &
                    "WHERE Journal.ID = " & jrID
            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rs.EOF = False Then
                ' The name prints as Lastname, a comma and a space, then Firstname.
                strPatName = (DataKonv.IkkeNull(rs.Fields("Lastname").Value) & ", " & DataKonv.IkkeNull(rs.Fields("Firstname").Value))
                ' The printed identifier is FHNumber when HasFHNumber is set. Otherwise it is
                ' BirthDate formatted as day, month and two-digit year, then a space and
                ' PersonalNo; for example, 3 March 1985 starts the text with 030385.
                If DataKonv.IkkeNull(rs.Fields("HasFHNumber").Value) Then
                    strClientSSN =
                           DataKonv.IkkeNull(rs.Fields("FHNumber").Value)

                Else
                    ' In the VB6 format string, mm that does not follow an hour part means month,
                    ' so ddmmyy yields six digits of date with no separators.
                    strClientSSN = VB6.Format(DataKonv.IkkeNull(rs.Fields("BirthDate").Value), "ddmmyy") & " " &
                            DataKonv.IkkeNull(rs.Fields("PersonalNo").Value)
                End If


                'Get address if any
                strAddress = DataKonv.IkkeNull(rs.Fields("Address1").Value) & " " &
                            DataKonv.IkkeNull(rs.Fields("PostalCode").Value) & " " & rs.Fields("City").Value
                If IsDBNull(rs.Fields("MunicipalityCode").Value) = False Then
                    Call POST.KommNavnAvKommnr(rs.Fields("MunicipalityCode").Value)
                Else
                    Call POST.KommNavnAvPostnr(DataKonv.IkkeNull(rs.Fields("PostalCode").Value))
                End If
            End If


            rs.Close()
            rs = New ADODB.Recordset

            ' The claim is the TKassen row that the journal entry points to through TVRID. The
            ' same row carries BID and RID, which pick the treating worker, and Dato, the claim
            ' date.
            strSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID " &
                    "WHERE Journal.ID = " & jrID
            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rs.EOF = False Then
                ' The claim ID becomes the claim number and the filter for the treatment lines.
                ' With no claim row it stays 0 and no line is read.
                i = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
                ' Short Date follows the current regional settings; this text is printed in
                ' lblDate on both copies.
                strDate = VB6.Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")

                'Get the name and address of the worker who did the treatment
                WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
                ' WkrPrint holds the worker loaded by IniWorker just above, so these reads give
                ' that worker's data only after that call.
                strDentistName = WkrPrint.WkrFullName
                ' The telephone text gets its prefix only when a number exists, so a missing
                ' number leaves the line blank.
                If WkrPrint.Tel1 <> "" Then strDentistTel = "Tlf: " & WkrPrint.Tel1
                ' When both address lines exist they are joined as Adr1, comma, Adr2. Either one
                ' alone is used as is, and when neither exists the address stays empty.
                If WkrPrint.Adr1 <> "" Then
                    strDentistAddress = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then strDentistAddress = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                ElseIf WkrPrint.Adr2 <> "" Then
                    strDentistAddress = WkrPrint.Adr2
                End If
                ' Post number and post place are joined with a space, so both missing still gives
                ' a single space.
                strDentistPostOffice = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                'Get the diagnosis and free card details of the patient
                strDiagnosisText = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                strDiagnosisCode = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                bNyPasient = rs.Fields("NyPasient").Value
                strPasReferrer = DataKonv.IkkeNull(rs.Fields("PasForrigeTannlege").Value)
                dtPasientFK = DataKonv.IkkeNull(rs.Fields("PasFrikortDato").Value)
                If dtPasientFK <> "" Then
                    bPasientNy = True
                End If
                strPasientFKAvdeling = DataKonv.IkkeNull(rs.Fields("PasFrikortTrygdekontor").Value)

                'Get the type of claim
                bDirekteOpp = rs.Fields("DirekteOppgjor").Value
                strTypeRekv = NoRefTypeLangTekst08(DataKonv.IkkeNullTall(rs.Fields("Regningtype").Value))
                bHarRett = rs.Fields("Rettighet").Value
                ' iOrtoRef 100 makes a BittF claim use the plain-fee rules and columns, while
                ' values 1 to 5 choose which Bitt image is ticked.
                iRegType = BNum(rs.Fields("Regningtype").Value)
                iOrtoRef = BNum(rs.Fields("RefusjonOrto").Value)
                ' Only Bitt claims append the refund percentage to the type text and can set
                ' bOrtoHyRefusjonEffect; every other type clears the flag.
                If iRegType = OpusNRefType09.Bitt Then
                    strTypeRekv = strTypeRekv & " - " & SettRefProsent(DataKonv.IkkeNullTall(rs.Fields("RefusjonOrto").Value)) & "%"
                    If iOrtoRef = 4 Or iOrtoRef = 5 Then
                        bOrtoHyRefusjonEffect = True
                    Else
                        bOrtoHyRefusjonEffect = False
                    End If
                Else
                    bOrtoHyRefusjonEffect = False
                End If
                ' DirekteGiro matters only when settlement is not direct, where it picks Image31
                ' over Image32.
                bDirekteGiro = rs.Fields("DirekteGiro").Value
                strHPR = BStr(rs.Fields("HPR").Value)
                ' A DelOppgjorNr above zero is kept as text for Label126 and ticks Image27; zero
                ' or missing gives an empty string and ticks Image28.
                If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then
                    strtempDelOpp = BStr(rs.Fields("DelOppgjorNr").Value)
                Else
                    strtempDelOpp = ""
                End If

            End If

            'Get info about treatment done
            strSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & i & " AND Kode NOT IN (32000,32001,22400)"
            Dim lngTreat As Long = (CLng(modODBC.sqlGet(strSQL, True, Nothing)) - 1) \ 30 + 1

            rs.Close()
            rs = New ADODB.Recordset

            ' Uses the same filter as the count above: the claim's lines excluding codes 32000,
            ' 32001 and 22400. With no ORDER BY, the rows fill the slots in whatever order the
            ' database returns them.
            strSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & i & " AND Kode NOT IN (32000,32001,22400)"
            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            ' curTotalHon is not reset here; it relies on its declared default of zero.
            curTotalRef = 0
            curTotalOwnRisk = 0
            ' i2 is the next free slot, counting from 1.
            i2 = 1
            Do While i > 0 AndAlso Not rs.EOF
                ' A 31st line shows a warning and ends the loop, so only the first 30 lines are
                ' printed and counted in the totals.
                If i2 > 30 Then
                    MsgBox("Flere enn " & 30 & " behandlingslinjer funnet", MsgBoxStyle.Exclamation)
                    Exit Do
                End If

                ' A Refusjon of 75 or more switches the claim to TUFKjort from this line on and
                ' stores the excess in iFrikortPct; for example, Refusjon 81 gives 6.
                If BNum(rs.Fields("Refusjon").Value) >= 75 Then
                    iFrikortPct = rs.Fields("Refusjon").Value - 75
                    iRegType = OpusNRefType09.TUFKjort
                End If

                ' BehDato is used when present, otherwise the journal Dato, so every line that is
                ' read gets a date.
                If IsDBNull(rs.Fields("BehDato").Value) = False Then
                    strTreatDate(i2) = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
                Else
                    strTreatDate(i2) = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
                End If

                ' The tooth number is followed by a space and the surface text that
                ' JOURNAL1.Flater builds from FL1 to FL5.
                numTreatTooth(i2) = BStr(rs.Fields("Tann").Value) & " " & JOURNAL1.Flater(BNum(rs.Fields("Tann").Value), rs.Fields("FL1").Value, rs.Fields("FL2").Value, rs.Fields("FL3").Value, rs.Fields("FL4").Value, rs.Fields("FL5").Value, 0, 0)

                ' The type-specific rules below compare this code as text, for example "501",
                ' "424", or "1" to "4".
                strTreatCode(i2) = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
                ' For PerioB, any line coded 1 to 4 marks the claim as having an own share to keep
                ' and print.
                If iRegType = OpusNRefType09.PerioB Then
                    Select Case strTreatCode(i2)
                        Case "1", "2", "3", "4"
                            bHasPerioA = True
                    End Select
                End If

                ' Example: a code whose rate uses a count, with CodeX 3, stores 3. CodeX of 0 or
                ' 1, or a code whose rate does not use a count, stores 1.
                If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) And DataKonv.IkkeNullTall(rs.Fields("CodeX").Value) > 1 Then
                    numAntallFMKB(i2) = rs.Fields("CodeX").Value
                Else
                    numAntallFMKB(i2) = 1
                End If

                'Retrieve honorar
                If iRegType = OpusNRefType09.Bitt Then
                    If bDirekteOpp Then
                        curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                    Else
                        curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                ElseIf iRegType = OpusNRefType09.BittF And iOrtoRef = 100 Then
                    If bDirekteOpp Then
                        curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                    Else
                        curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                ElseIf iRegType = OpusNRefType09.BittF And iOrtoRef <> 100 Then 'Do we have honorar set up?
                    curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                    If bDirekteOpp Then
                        ' Direct settlement with a free-card date: a fee below RefHon refunds
                        ' FKHon. Otherwise the refund is RefHon times the count, halved when
                        ' iFrikortPct is 6; for example, RefHon 300 and count 2 give 600, or 300
                        ' at 6.
                        If bPasientNy Then
                            If BNum(curRefFritt(i2)) < BNum(rs.Fields("RefHon").Value) Then
                                'Set it to remaining amount
                                If iFrikortPct = 6 Then
                                    curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                Else
                                    curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                End If
                            Else
                                If iFrikortPct = 6 Then
                                    curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(numAntallFMKB(i2)) / 2
                                Else
                                    curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(numAntallFMKB(i2))
                                End If
                            End If
                        Else
                            ' Direct settlement without a free-card date refunds FKHon, and
                            ' non-direct settlement refunds FKHon1.
                            curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                        End If
                    Else
                        curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                Else
                    Select Case iRegType
                        ' TUFKjort gets a fee from FKHon or FKHon1 and an explicit zero refund, so
                        ' its lines add nothing to curTotalRef.
                        Case OpusNRefType09.TUFKjort
                            If bDirekteOpp Then
                                curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                            Else
                                curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            End If
                            curRefFrik(i2) = 0
                        ' These types always take the fee from FKHon2. The refund depends on
                        ' settlement mode, on bPasientNy and on whether the fee is below RefHon,
                        ' and at iFrikortPct 6 it is RefHon times the count, halved and rounded.
                        Case OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                            If iFrikortPct = 6 Then
                                If iRegType = OpusNRefType09.PerioB Then
                                    Select Case strTreatCode(i2)
                                        Case "1", "2", "3", "4"
                                            curTotal(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) - Decimal.Round(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
                                    End Select
                                Else
                                    curTotal(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) - Decimal.Round(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
                                End If
                                curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                            Else
                                curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                            End If

                            If bDirekteOpp Then
                                If bPasientNy Then
                                    If BNum(curRefFritt(i2)) < BNum(rs.Fields("RefHon").Value) Then
                                        'Set it to remaining amount
                                        If iFrikortPct = 6 Then
                                            ' Decimal.Round rounds halves to the even whole
                                            ' number. RefHon 155 with count 1 halves to 77.5 and
                                            ' becomes 78, while 145 halves to 72.5 and becomes 72.
                                            curRefFrik(i2) = Decimal.Round(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(numAntallFMKB(i2)) / 2)
                                        Else
                                            curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(numAntallFMKB(i2))
                                        End If

                                    Else
                                        If iFrikortPct = 6 Then
                                            curRefFrik(i2) = Decimal.Round(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(numAntallFMKB(i2)) / 2)
                                        Else
                                            curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(numAntallFMKB(i2))
                                        End If
                                    End If
                                Else
                                    ' Direct settlement without a free-card date: a fee below
                                    ' RefHon refunds FKHon unless iFrikortPct is 6. Every other
                                    ' case refunds RefHon times the count, halved and rounded at
                                    ' 6.
                                    If BNum(curRefFritt(i2)) < BNum(rs.Fields("RefHon").Value) Then
                                        If iFrikortPct = 6 Then
                                            curRefFrik(i2) = Decimal.Round(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(numAntallFMKB(i2)) / 2)
                                        Else
                                            curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If iFrikortPct = 6 Then
                                            curRefFrik(i2) = Decimal.Round(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(numAntallFMKB(i2)) / 2)
                                        Else
                                            curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(numAntallFMKB(i2))
                                        End If
                                    End If

                                End If
                            Else
                                ' Non-direct settlement: at iFrikortPct 6 the refund is the halved
                                ' RefHon. Otherwise it is FKHon1 when the fee is below RefHon, and
                                ' RefHon times the count when it is not.
                                If iFrikortPct = 6 Then
                                    curRefFrik(i2) = Decimal.Round(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(numAntallFMKB(i2)) / 2)
                                Else
                                    If curRefFritt(i2) < DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) Then
                                        curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                                    Else
                                        curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(numAntallFMKB(i2))
                                    End If
                                End If

                            End If

                        ' Remaining types take the rounded FKHon2 as fee and refund FKHon or
                        ' FKHon1 by settlement mode.
                        Case Else
                            curRefFritt(i2) = Decimal.Round(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
                            If bDirekteOpp Then
                                curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                            Else
                                curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)

                            End If

                    End Select
                End If

                ' When fee and refund are both negative, the own share is fee minus refund; for
                ' example, -200 and -150 give -50. A fee below the refund cuts the refund to the
                ' fee and sets the own share to 0, so 500 and 600 give a refund of 500. Otherwise
                ' the own share is fee minus refund, so 900 and 600 give 300, and at iFrikortPct 6
                ' both are rounded first. PerioB fills the own share only for codes 1 to 4.
                If BNum(curRefFritt(i2)) < 0 And BNum(curRefFrik(i2)) < 0 Then
                    If iRegType = OpusNRefType09.PerioB Then
                        Select Case strTreatCode(i2)
                            Case "1", "2", "3", "4"
                                curTotal(i2) = BNum(curRefFritt(i2)) - BNum(curRefFrik(i2))
                        End Select

                    Else
                        curTotal(i2) = BNum(curRefFritt(i2)) - BNum(curRefFrik(i2))
                    End If

                ElseIf BNum(curRefFritt(i2)) < BNum(curRefFrik(i2)) Then
                    curRefFrik(i2) = BNum(curRefFritt(i2))
                    curTotal(i2) = 0
                Else

                    If iFrikortPct = 6 Then
                        If iRegType = OpusNRefType09.PerioB Then
                            Select Case strTreatCode(i2)
                                Case "1", "2", "3", "4"
                                    curTotal(i2) = Decimal.Round(BNum(curRefFritt(i2))) - Decimal.Round(BNum(curRefFrik(i2)))
                            End Select
                        Else
                            curTotal(i2) = Decimal.Round(BNum(curRefFritt(i2))) - Decimal.Round(BNum(curRefFrik(i2)))
                        End If

                    Else
                        If iRegType = OpusNRefType09.PerioB Then
                            Select Case strTreatCode(i2)
                                Case "1", "2", "3", "4"
                                    curTotal(i2) = BNum(curRefFritt(i2)) - BNum(curRefFrik(i2))
                            End Select
                        Else
                            curTotal(i2) = BNum(curRefFritt(i2)) - BNum(curRefFrik(i2))
                        End If
                    End If
                End If

                ' Code 501 under direct settlement on a refund type loses its fee. With a
                ' free-card date, the refund becomes RefHon and the own share FKHon2 minus RefHon;
                ' for example, 700 and 500 give 200. This runs after the capping step, so the
                ' result is not capped.
                If strTreatCode(i2) = "501" Then
                    If bDirekteOpp Then
                        If IsRefTakst09(iRegType) Then
                            curRefFritt(i2) = ""
                            If bPasientNy Then
                                curRefFrik(i2) = BNum(rs.Fields("RefHon").Value)
                                curTotal(i2) = BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("RefHon").Value)
                            End If
                        End If
                    Else
                        If IsRefTakst09(iRegType) Then
                        End If
                    End If
                End If

                ' On a refund type, every path for code 424 drops the fee and splits FKHon2 80/20
                ' into refund and own share; for example, 1000 gives 800 and 200.
                If strTreatCode(i2) = "424" Then
                    If IsRefTakst09(iRegType) Then
                        If IsFrikortRef09(iRegType, "") Then
                            If bPasientNy Then
                                curRefFritt(i2) = ""
                                If bDirekteOpp Then
                                    curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                    If iRegType = OpusNRefType09.PerioB Then
                                        Select Case strTreatCode(i2)
                                            Case "1", "2", "3", "4"
                                                curTotal(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                        End Select
                                    Else
                                        curTotal(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                    End If

                                Else
                                    curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                    curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                    If iRegType = OpusNRefType09.PerioB Then
                                        Select Case strTreatCode(i2)
                                            Case "1", "2", "3", "4"
                                                curTotal(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                        End Select
                                    Else
                                        curTotal(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                    End If

                                End If

                            Else
                                curRefFritt(i2) = ""
                                curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                If iRegType = OpusNRefType09.PerioB Then
                                    Select Case strTreatCode(i2)
                                        Case "1", "2", "3", "4"
                                            curTotal(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                    End Select
                                Else
                                    curTotal(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                End If

                            End If
                        Else
                            curRefFritt(i2) = ""
                            curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                            If iRegType = OpusNRefType09.PerioB Then
                                Select Case strTreatCode(i2)
                                    Case "1", "2", "3", "4"
                                        curTotal(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                End Select
                            Else
                                curTotal(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                            End If

                        End If
                    Else
                        ' On a non-refund type with free-card status, a stored free-card date
                        ' keeps the fee and splits FKHon2 80/20. Without the date, the fee becomes
                        ' FKHon and the refund and own share are blanked. All other types keep
                        ' only a fee (FKHon, or FKHon1 for non-direct types other than TUF and
                        ' TUFKjort), with refund and own share set to 0.
                        If IsFrikortRef09(iRegType, "") Then
                            If bPasientNy Then
                                curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80
                                If iRegType = OpusNRefType09.PerioB Then
                                    Select Case strTreatCode(i2)
                                        Case "1", "2", "3", "4"
                                            curTotal(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                    End Select
                                Else
                                    curTotal(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20
                                End If

                            Else
                                curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                curRefFrik(i2) = ""
                                curTotal(i2) = ""
                            End If

                        Else
                            If bDirekteOpp Then
                                If iRegType = OpusNRefType09.TUF OrElse iRegType = OpusNRefType09.TUFKjort Then
                                    curRefFrik(i2) = 0
                                    curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                Else
                                    curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                    curRefFrik(i2) = 0
                                End If
                            Else
                                If iRegType = OpusNRefType09.TUF OrElse iRegType = OpusNRefType09.TUFKjort Then
                                    curRefFrik(i2) = 0
                                    curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                Else
                                    curRefFritt(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                                    curRefFrik(i2) = 0
                                End If
                            End If
                            curTotal(i2) = 0
                        End If

                    End If
                End If

                ' Attrisjon and Hypo lines with the listed codes get their refund reset to FKHon
                ' or FKHon1 after the own share was worked out, and the own share is not
                ' recomputed from the new refund.
                Select Case iRegType
                    Case OpusNRefType09.Attrisjon, OpusNRefType09.Hypo
                        Select Case strTreatCode(i2)
                            Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                If bDirekteOpp Then
                                    curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                Else
                                    curRefFrik(i2) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                                End If
                        End Select
                End Select

                ' Totals are summed before zeros are blanked, so the blanking below changes only
                ' what is printed.
                curTotalRef = curTotalRef + BNum(curRefFrik(i2))
                curTotalOwnRisk = curTotalOwnRisk + BNum(curTotal(i2))
                curTotalHon = curTotalHon + BNum(curRefFritt(i2))

                ' A refund, own share or fee whose text is exactly "0" prints as an empty cell.
                If curRefFrik(i2) = "0" Then curRefFrik(i2) = ""
                If curTotal(i2) = "0" Then curTotal(i2) = ""
                If curRefFritt(i2) = "0" Then curRefFritt(i2) = ""
                ' Moving on only after the slot is complete keeps slot i2 matched to the current
                ' row.
                i2 = i2 + 1
                rs.MoveNext()
            Loop

            ' rs is Nothing from here on, so an error after this point skips the recordset cleanup
            ' in ErrorHandler.
            rs.Close()
            rs = Nothing

            ' For non-refund types the own-share total is dropped, except for PerioB claims that
            ' have a line coded 1 to 4.
            If IsRefTakst09(iRegType) = False Then
                If iRegType = OpusNRefType09.PerioB Then
                    If bHasPerioA = False Then curTotalOwnRisk = 0
                Else
                    curTotalOwnRisk = 0
                End If

            End If

            ' The listed types drop the own share again even when they are refund types, once more
            ' keeping it for PerioB only when a line is coded 1 to 4. After this, BittF with
            ' iOrtoRef 100 drops it as well.
            Select Case iRegType
                Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                    If iRegType = OpusNRefType09.PerioB Then
                        If bHasPerioA = False Then curTotalOwnRisk = 0
                    Else
                        curTotalOwnRisk = 0
                    End If
                Case OpusNRefType09.TannskadeB
                Case OpusNRefType09.ErklYrkesskade
            End Select
            If iRegType = OpusNRefType09.BittF AndAlso iOrtoRef = 100 Then curTotalOwnRisk = 0


            ' Example: a refund total of 800 and an own share of 200 give "1000" with a free-card
            ' date and "800" without one.
            If bPasientNy = True Then
                strDateClosing1 = CStr(curTotalRef + curTotalOwnRisk)
            Else
                strDateClosing1 = curTotalRef
            End If

            'For part 1 of the form
            strClaimNo = i
            If objPas.ContactType = -32000 Then
                bCreateOK = True
            Else
                If bForce = False Then
                    If bPasientNy Then
                        If bDirekteOpp = False Then bCreateOK = True
                    Else
                        If bDirekteOpp Then
                            If curTotalOwnRisk > 0 Then bCreatePart2 = True
                        Else
                            bCreateOK = True
                            If curTotalOwnRisk > 0 Then bCreatePart2 = True
                        End If
                    End If
                Else
                    ' bForce always makes Del I; Del II follows only when there is no free-card
                    ' date and the own share is above zero.
                    bCreateOK = True
                    If bPasientNy Then
                        bCreatePart2 = False
                    Else
                        If curTotalOwnRisk > 0 Then bCreatePart2 = True
                    End If
                End If
            End If
        Else
            ' Blank forms make both copies, and strClaimNo keeps its initial "0", so ID and sID
            ' read "0".
            bCreateOK = True
            bCreatePart2 = True
        End If

        ' Runs for blank forms too, and after the decision, so it cannot change which copies are
        ' made; it affects only the printed own share.
        If iRegType = OpusNRefType09.PerioB Then
            If bHasPerioA = False Then curTotalOwnRisk = 0
        End If

        ' Both copies are created here, but each is filled, run and returned only if its flag is
        ' set.
        rpt = New rptNoTRefusjon09
        rp = New rptNoTRefusjon09


        ' Every field and control must be set before Run, which lays out the pages from them.
        If bCreateOK Then
            With rpt
                .ID = strClaimNo
                .Detail.Tag = TOCItem
                .lblName.Text = strPatName
                .lblSSN.Text = strClientSSN
                .lblAddress.Text = strAddress
                .lblDiagnosis.Text = strDiagnosisText
                .lblICD10.Text = strDiagnosisCode
                .lblIssueDate.Text = dtPasientFK
                .lblIssuedBy.Text = strPasientFKAvdeling

                'Check checkboxes
                If jrID > 0 Then
                    ' This block only ever sets Visible to True, so each choice shows its own
                    ' image and leaves every other image as the report defines it.
                    If iRegType = OpusNRefType09.Bitt Then
                        If bOrtoHyRefusjonEffect Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If
                    If bHarRett Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    ' Each claim type maps to one image. Bitt picks one by iOrtoRef 1 to 5, so
                    ' another iOrtoRef value, or a type not listed, shows no image from this
                    ' block.
                    Select Case iRegType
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
                            Select Case iOrtoRef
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
                        Case OpusNRefType09.TannskadeA 'Bekrefter utført arbeid
                            .Image24.Visible = True
                        Case OpusNRefType09.TannskadeB 'Henvisning
                            .Image25.Visible = True
                        Case OpusNRefType09.MEvne
                            .Image26.Visible = True
                        Case OpusNRefType09.ErklYrkesskade
                            .Image37.Visible = True
                        Case OpusNRefType09.RøntgenLege
                            .Image38.Visible = True
                    End Select
                    ' Label124 shows the HPR text from the claim row.
                    .Label124.Text = strHPR

                    If BNum(strtempDelOpp) > 0 Then
                        .Image27.Visible = True
                    Else
                        .Image28.Visible = True
                    End If
                    .Label126.Text = strtempDelOpp

                    ' Direct settlement ticks Image29. Otherwise Image30 is ticked together with
                    ' Image31 or Image32 according to DirekteGiro.
                    If bDirekteOpp Then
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

                ' All 30 rows get tooth and code fields even when empty, each bound to the detail
                ' control of the same name, such as txtTooth7. The date field is added only for
                ' filled slots, because an unset slot compares equal to "" in VB and would fail
                ' Date.Parse.
                For i2 = 1 To 30
                    If strTreatDate(i2) <> "" Then
                        .Fields.Add("txtDate" & i2)
                        ' The stored short date is parsed and reformatted with the current
                        ' culture, so it must parse in that culture; if it does not, control goes
                        ' to ErrorHandler.
                        .Fields("txtDate" & i2).Value = Date.Parse(strTreatDate(i2).ToString).ToShortDateString
                        .Detail.Controls.Item("txtDate" & i2).DataField = "txtDate" & i2
                    End If
                    .Fields.Add("txtTooth" & i2)
                    .Fields("txtTooth" & i2).Value = numTreatTooth(i2)
                    .Detail.Controls("txtTooth" & i2).DataField = "txtTooth" & i2
                    .Fields.Add("txtText" & i2)
                    .Fields("txtText" & i2).Value = strTreatCode(i2)
                    .Detail.Controls("txtText" & i2).DataField = "txtText" & i2

                    ' PerioA and SAMK fill refund and own share. BittF fills the fee at iOrtoRef
                    ' 100 and refund plus own share otherwise. The listed refund types fill the
                    ' refund, and the own share only for PerioB codes 1 to 4. Every other type
                    ' fills the fee alone.
                    Select Case iRegType
                        Case OpusNRefType09.PerioA, OpusNRefType09.SAMK
                            .Fields.Add("txtRefund" & i2)
                            .Fields("txtRefund" & i2).Value = curRefFrik(i2)
                            .Detail.Controls("txtRefund" & i2).DataField = "txtRefund" & i2
                            .Fields.Add("txtOwnRisk" & i2)
                            .Fields("txtOwnRisk" & i2).Value = curTotal(i2)
                            .Detail.Controls("txtOwnRisk" & i2).DataField = "txtOwnRisk" & i2

                        Case OpusNRefType09.BittF
                            If iOrtoRef = 100 Then
                                .Fields.Add("txtRate" & i2)
                                .Fields("txtRate" & i2).Value = curRefFritt(i2)
                                .Detail.Controls("txtRate" & i2).DataField = "txtRate" & i2
                            Else
                                .Fields.Add("txtRefund" & i2)
                                .Fields("txtRefund" & i2).Value = curRefFrik(i2)
                                .Detail.Controls("txtRefund" & i2).DataField = "txtRefund" & i2
                                .Fields.Add("txtOwnRisk" & i2)
                                .Fields("txtOwnRisk" & i2).Value = curTotal(i2)
                                .Detail.Controls("txtOwnRisk" & i2).DataField = "txtOwnRisk" & i2
                            End If

                        Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                            .Fields.Add("txtRefund" & i2)
                            .Fields("txtRefund" & i2).Value = curRefFrik(i2)
                            .Detail.Controls("txtRefund" & i2).DataField = "txtRefund" & i2
                            If iRegType = OpusNRefType09.PerioB Then
                                Select Case strTreatCode(i2)
                                    Case "1", "2", "3", "4"
                                        .Fields.Add("txtOwnRisk" & i2)
                                        .Fields("txtOwnRisk" & i2).Value = curTotal(i2)
                                        .Detail.Controls("txtOwnRisk" & i2).DataField = "txtOwnRisk" & i2
                                        bHasPerioA = True
                                End Select
                            End If

                        Case Else
                            .Fields.Add("txtRate" & i2)
                            .Fields("txtRate" & i2).Value = curRefFritt(i2)
                            .Detail.Controls("txtRate" & i2).DataField = "txtRate" & i2
                    End Select
                    'Check add.f.-kode
                    If BNum(numAntallFMKB(i2)) > 1 Then
                        ' The count column is filled only when the count is above 1.
                        .Fields.Add("txtAntall" & i2)
                        .Fields("txtAntall" & i2).Value = numAntallFMKB(i2)
                        .Detail.Controls("txtAntall" & i2).DataField = "txtAntall" & i2
                    End If
                Next i2

                'Set totals
                If jrID > 0 Then
                    ' The sum boxes follow the same choice as the line columns. bHasPerioA is only
                    ' ever set on PerioB claims, so the other types in that list never show an
                    ' own-share sum on Del I.
                    Select Case iRegType
                        Case OpusNRefType09.PerioA, OpusNRefType09.SAMK
                            .txtSumRefund.Text = curTotalRef
                            .txtSumOwnRisk.Text = curTotalOwnRisk
                        Case OpusNRefType09.BittF
                            If iOrtoRef = 100 Then
                                .txtSumHonorar.Text = curTotalHon
                            Else
                                .txtSumRefund.Text = curTotalRef
                                .txtSumOwnRisk.Text = curTotalOwnRisk
                            End If
                        Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                            .txtSumRefund.Text = curTotalRef
                            If bHasPerioA Then .txtSumOwnRisk.Text = curTotalOwnRisk
                        Case Else
                            .txtSumHonorar.Text = curTotalHon
                    End Select

                    ' With a free-card date, txtSumTotal shows refund plus own share for free-card
                    ' types other than BittF, and for BittF only when iOrtoRef is 0; in every
                    ' other case it is left unset.
                    If bPasientNy = True Then
                        If IsFrikortRef09(iRegType, "") = True And iRegType <> OpusNRefType09.BittF Then
                            .txtSumTotal.Text = CStr(curTotalRef + curTotalOwnRisk)
                        ElseIf iRegType = OpusNRefType09.BittF And iOrtoRef = 0 Then
                            .txtSumTotal.Text = CStr(curTotalRef + curTotalOwnRisk)
                        End If
                    End If

                    .lblDate.Text = strDate
                    .lblDentistName.Text = strDentistName
                    .lblDentistTel.Text = strDentistTel
                    .lblDentistAddress.Text = strDentistAddress
                    .lblDentistPostOffice.Text = strDentistPostOffice
                    .lblID.Text = "ID: " & strClaimNo
                End If

                ' The document name marks this as Del I, and imgCopyI and imgCopyII show which
                ' copy it is.
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"
                .imgCopyI.Visible = True
                .imgCopyII.Visible = False

                ' CanvasTag starts as the name plus strDateClosing1 and is then replaced by a sum
                ' of the filled sum boxes. In these expressions + binds tighter than &, so the
                ' BNum values are added before being appended; a refund of 800 and an own share of
                ' 200 give ", kr 1000".
                .CanvasTag = strPatName & ", kr " & strDateClosing1

                ' Refund types sum only refund and own share, or the refund alone without a
                ' free-card date. BittF at iOrtoRef 100, and every non-refund type, add all three
                ' boxes.
                If IsRefTakst09(iRegType) Then
                    If iRegType = OpusNRefType09.BittF Then
                        If iOrtoRef = 100 Then
                            .CanvasTag = strPatName & ", kr " & BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                        ElseIf bPasientNy Then
                            .CanvasTag = strPatName & ", kr " & BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                        Else
                            .CanvasTag = strPatName & ", kr " & BNum(.txtSumRefund.Text)
                        End If
                    ElseIf bPasientNy Then
                        .CanvasTag = strPatName & ", kr " & BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                    Else
                        .CanvasTag = strPatName & ", kr " & BNum(.txtSumRefund.Text)
                    End If
                Else
                    .CanvasTag = strPatName & ", kr " & BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                End If


                ' ID and sID both carry the claim number.
                .sID = strClaimNo

                ' The copy becomes the result only after it has run, so an error inside Run leaves
                ' the empty report as the result.
                .Run()
                SkrivNoTrygdSkjema11 = rpt

                ' The print title is the copy name with the claim number appended directly, so
                ' claim 123 ends in "Del I123".
                If PrintRpt Then OPUS.UI.General.PrintUI.PrintReport(rpt, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & strClaimNo)

            End With
            ' Clearing rpt releases only the local reference; the function result still holds the
            ' report.
            rpt = Nothing
            ' DoEvents lets pending Windows Forms messages be processed before Del II is built.
            System.Windows.Forms.Application.DoEvents()
        End If

        If bCreatePart2 = False Then Exit Function

        'For part 2 of the form

        With rp
            .ID = strClaimNo
            .Detail.Tag = TOCItem
            .lblName.Text = strPatName
            .lblSSN.Text = strClientSSN
            .lblAddress.Text = strAddress
            .lblDiagnosis.Text = strDiagnosisText
            .lblICD10.Text = strDiagnosisCode
            .lblIssueDate.Text = dtPasientFK
            .lblIssuedBy.Text = strPasientFKAvdeling

            'Check checkboxes
            If jrID > 0 Then
                ' Same checkbox rules as Del I, read from the same flags, so both copies show the
                ' same ticks.
                If iRegType = OpusNRefType09.Bitt Then
                    If bOrtoHyRefusjonEffect Then
                        .Image33.Visible = True
                    Else
                        .Image34.Visible = True
                    End If
                End If
                If bHarRett Then
                    .Image35.Visible = True
                Else
                    .Image36.Visible = True
                End If

                Select Case iRegType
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
                        Select Case iOrtoRef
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
                    Case OpusNRefType09.TannskadeA 'Bekrefter utført arbeid
                        .Image24.Visible = True
                    Case OpusNRefType09.TannskadeB 'Henvisning
                        .Image25.Visible = True
                    Case OpusNRefType09.MEvne
                        .Image26.Visible = True
                    Case OpusNRefType09.ErklYrkesskade
                        .Image37.Visible = True
                    Case OpusNRefType09.RøntgenLege
                        .Image38.Visible = True
                End Select
                .Label124.Text = strHPR

                If BNum(strtempDelOpp) > 0 Then
                    .Image27.Visible = True
                Else
                    .Image28.Visible = True
                End If
                .Label126.Text = strtempDelOpp

                If bDirekteOpp Then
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

            For i2 = 1 To 30
                If strTreatDate(i2) <> "" Then
                    .Fields.Add("txtDate" & i2)
                    .Fields("txtDate" & i2).Value = Date.Parse(strTreatDate(i2).ToString).ToShortDateString
                    .Detail.Controls.Item("txtDate" & i2).DataField = "txtDate" & i2
                End If
                .Fields.Add("txtTooth" & i2)
                .Fields("txtTooth" & i2).Value = numTreatTooth(i2)
                .Detail.Controls("txtTooth" & i2).DataField = "txtTooth" & i2
                .Fields.Add("txtText" & i2)
                .Fields("txtText" & i2).Value = strTreatCode(i2)
                .Detail.Controls("txtText" & i2).DataField = "txtText" & i2

                Select Case iRegType
                    Case OpusNRefType09.PerioA, OpusNRefType09.SAMK
                        .Fields.Add("txtRefund" & i2)
                        .Fields("txtRefund" & i2).Value = curRefFrik(i2)
                        .Detail.Controls("txtRefund" & i2).DataField = "txtRefund" & i2
                        .Fields.Add("txtOwnRisk" & i2)
                        .Fields("txtOwnRisk" & i2).Value = curTotal(i2)
                        .Detail.Controls("txtOwnRisk" & i2).DataField = "txtOwnRisk" & i2

                    Case OpusNRefType09.BittF
                        If iOrtoRef = 100 Then
                            .Fields.Add("txtRate" & i2)
                            .Fields("txtRate" & i2).Value = curRefFritt(i2)
                            .Detail.Controls("txtRate" & i2).DataField = "txtRate" & i2
                        Else
                            .Fields.Add("txtRefund" & i2)
                            .Fields("txtRefund" & i2).Value = curRefFrik(i2)
                            .Detail.Controls("txtRefund" & i2).DataField = "txtRefund" & i2
                            .Fields.Add("txtOwnRisk" & i2)
                            .Fields("txtOwnRisk" & i2).Value = curTotal(i2)
                            .Detail.Controls("txtOwnRisk" & i2).DataField = "txtOwnRisk" & i2
                        End If

                    Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                        .Fields.Add("txtRefund" & i2)
                        .Fields("txtRefund" & i2).Value = curRefFrik(i2)
                        .Detail.Controls("txtRefund" & i2).DataField = "txtRefund" & i2
                        If iRegType = OpusNRefType09.PerioB Then
                            Select Case strTreatCode(i2)
                                Case "1", "2", "3", "4"
                                    .Fields.Add("txtOwnRisk" & i2)
                                    .Fields("txtOwnRisk" & i2).Value = curTotal(i2)
                                    .Detail.Controls("txtOwnRisk" & i2).DataField = "txtOwnRisk" & i2
                                    bHasPerioA = True
                            End Select
                        End If

                    Case Else
                        .Fields.Add("txtRate" & i2)
                        .Fields("txtRate" & i2).Value = curRefFritt(i2)
                        .Detail.Controls("txtRate" & i2).DataField = "txtRate" & i2
                End Select

                If BNum(numAntallFMKB(i2)) > 1 Then
                    .Fields.Add("txtAntall" & i2)
                    .Fields("txtAntall" & i2).Value = numAntallFMKB(i2)
                    .Detail.Controls("txtAntall" & i2).DataField = "txtAntall" & i2
                End If
            Next i2

            'Set totals
            If jrID > 0 Then
                'For part 2 of the form
                Select Case iRegType
                    ' Unlike Del I, PerioB is grouped here with PerioA and SAMK, so Del II always
                    ' prints its own-share sum, even when it was zeroed for lacking a line coded 1
                    ' to 4.
                    Case OpusNRefType09.PerioB, OpusNRefType09.PerioA, OpusNRefType09.SAMK
                        .txtSumRefund.Text = curTotalRef
                        .txtSumOwnRisk.Text = curTotalOwnRisk
                    Case OpusNRefType09.BittF
                        If iOrtoRef = 100 Then
                            .txtSumHonorar.Text = curTotalHon
                        Else
                            .txtSumRefund.Text = curTotalRef
                            .txtSumOwnRisk.Text = curTotalOwnRisk
                        End If
                    ' For these types the own-share sum again depends on bHasPerioA, which is
                    ' never set outside PerioB.
                    Case OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege
                        .txtSumRefund.Text = curTotalRef
                        If bHasPerioA Then .txtSumOwnRisk.Text = curTotalOwnRisk
                    Case Else
                        .txtSumHonorar.Text = curTotalHon
                End Select
                ' The grand total follows the same free-card and BittF rules as on Del I.
                If bPasientNy = True Then
                    If IsFrikortRef09(iRegType, "") = True And iRegType <> OpusNRefType09.BittF Then
                        .txtSumTotal.Text = CStr(curTotalRef + curTotalOwnRisk)
                    ElseIf iRegType = OpusNRefType09.BittF And iOrtoRef = 0 Then
                        .txtSumTotal.Text = CStr(curTotalRef + curTotalOwnRisk)
                    End If
                End If

                .lblDate.Text = strDate
                .lblDentistName.Text = strDentistName
                .lblDentistTel.Text = strDentistTel
                .lblDentistAddress.Text = strDentistAddress
                .lblDentistPostOffice.Text = strDentistPostOffice

                .lblID.Text = "ID: " & strClaimNo
            End If

            ' The document name and copy image mark this as Del II.
            .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
            .imgCopyI.Visible = False
            .imgCopyII.Visible = True

            ' CanvasTag is built the same way as on Del I, from this copy's own sum boxes, which
            ' can differ for PerioB.
            .CanvasTag = strPatName & ", kr " & strDateClosing1

            If IsRefTakst09(iRegType) Then
                If iRegType = OpusNRefType09.BittF Then
                    If iOrtoRef = 100 Then
                        .CanvasTag = strPatName & ", kr " & BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                    ElseIf bPasientNy Then
                        .CanvasTag = strPatName & ", kr " & BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                    Else
                        .CanvasTag = strPatName & ", kr " & BNum(.txtSumRefund.Text)
                    End If
                ElseIf bPasientNy Then
                    .CanvasTag = strPatName & ", kr " & BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                Else
                    .CanvasTag = strPatName & ", kr " & BNum(.txtSumRefund.Text)
                End If
            Else
                .CanvasTag = strPatName & ", kr " & BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
            End If


            .sID = strClaimNo

            .Run()
            If Not bCreateOK Then SkrivNoTrygdSkjema11 = rp
            ' The print title appends the claim number directly after Del II, in the same way as
            ' for Del I.
            If PrintRpt Then OPUS.UI.General.PrintUI.PrintReport(rp, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & strClaimNo)
        End With
        ' Releases only the local reference; a result already assigned still holds the report.
        rp = Nothing
        System.Windows.Forms.Application.DoEvents()

        Exit Function
ErrorHandler:
        ' The recordset is closed only if it still exists and is open; once it has been set to
        ' Nothing, this check skips it.
        If Not rs Is Nothing Then
            If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        End If
        ' Any error shows a message and returns whatever result was set so far: the empty report
        ' or the part made.
        ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema11")
        ' Clearing Err before leaving means the caller does not see this error in Err.
        Call Err.Clear()
        Exit Function
    End Function

End Module
