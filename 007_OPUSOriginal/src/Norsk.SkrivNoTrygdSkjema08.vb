Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.Original.mod_Tekniker
Imports OPUS.Original.DataKonv
Imports OPUS.Original.ErrMod
Imports OPUS.Original.FeilMld
Imports System.Data.Odbc
Imports DataDynamics.ActiveReports
Imports OPUS.UI.General
Imports OPUS.UI.General.PrintUI
Imports OPUS.Original.KONTAKT
Imports OPUS.Original.modODBC
Imports OPUS.Original.Norsk.GlobVar
Imports ADODB

Partial Public Module Norsk



    ''' <summary>
    ''' jrID selects the journal row whose patient and claim are printed; zero or less gives blank
    ''' forms. PrintRpt also sends each finished copy to PrintUI.PrintReport. bForce changes which
    ''' copies are produced. TOCItem is stored in Detail.Tag.
    ''' </summary>
    Function SkrivNoTrygdSkjema08(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Any runtime error jumps to ErrorHandler, which reports it and returns normally. The
        ' caller then receives whatever report was last assigned as the return value.
        On Error GoTo ErrorHandler
        ' n, o and p hold the running refund, own-share and fee totals over the treatment lines. i
        ' is the 1-based line slot, shared by the read loop and both fill loops.
        Dim i As Long, newPage As Boolean = False, nLoops As Long, n As Decimal, o As Decimal, p As Decimal, lngMainID As Long
        Dim sSQL As String, lastDateOdd As Boolean, lastDateEven As Boolean, bPrinted1 As Boolean, bPrinted2 As Boolean, rs As Recordset
        Dim PatName As String, PatSSN As String, PatAdr1 As String, iSection As Integer, bNyPasient As Boolean, bRettighet As Boolean, PatForrDentistname As String
        Dim PatDiagnose As String, PatICD10 As String, PatIssueDate As String, bDirekteOpp As Boolean, bDirekteGiro As Boolean, bBittGiro As Boolean, PatIssueBy As String, PatHPR As String, bNegativeFrikort As Boolean
        Dim PatDelOppgjorNr As String = ""
        Dim sSumKr As String = ""
        Dim PatRefType As OpusNRefType08, iRefValue As Integer

        ' Each array has slots 0 to 30, but only slots 1 to 30 are used, one per treatment line.
        ' Both copies read the same arrays, whatever the Odd/Even suffix says.
        Dim sDateOdd(30) As String, sToothOdd(30) As String, sToothEven(30) As String, sTakstOdd(30) As String
        Dim sRefundEven(30) As String, sOwnShareEven(30) As String, sHonorarEven(30) As String, sCodeX(30) As String

        ' RefKontor is the prefix of the report document name and of the print job name for both
        ' copies.
        Const RefKontor As String = "Trygderefusjonsskjema"

        ' ID stays "0" when jrID is not positive. Otherwise it is set from lngMainID after the
        ' loop, which is 0 if no claim row was found.
        Dim ID As String = "0"
        Dim DentistDate As String = "", DentistName As String = "", DentistAddress As String = "", DentistAddress2 As String = "", DentistAddress3 As String = ""

        ' This default return value means the caller still gets a report object when neither copy
        ' is produced or an error happens before a copy runs.
        SkrivNoTrygdSkjema08 = New DataDynamics.ActiveReports.ActiveReport

        ' Only a positive jrID triggers the database reads. Without one, both copies are built
        ' with the data and amount fields left empty.
        If jrID > 0 Then
            rs = New Recordset
            sSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not rs.EOF Then
                ' The name is shown as "Lastname, Firstname". The SSN is the birth date formatted
                ' ddmmyy, a space, then PersonalNo; a birth date of 3 February 1985 gives 030285
                ' followed by the number.
                PatName = IkkeNull(rs("Lastname").Value) & ", " & IkkeNull(rs("Firstname").Value)
                PatSSN = VB6.Format(IkkeNull(rs("BirthDate").Value), "ddmmyy") & " " & IkkeNull(rs("PersonalNo").Value)
                PatAdr1 = IkkeNull(rs("Address1").Value) & " " & IkkeNull(rs("PostalCode").Value) & " " & rs("City").Value
                ' The municipality lookup uses MunicipalityCode when it is present and falls back
                ' to the postal code when the code is DBNull.
                If Not IsDBNull(rs("MunicipalityCode").Value) Then
                    KommNavnAvKommnr(rs("MunicipalityCode").Value)
                Else
                    KommNavnAvPostnr(IkkeNull(rs("PostalCode").Value))
                End If
            End If

            rs.Close()
            rs = New Recordset
            ' The claim header is the TKassen row that the journal entry points to through TVRID.
            ' BID, RID and Dato come from the journal row itself.
            sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            ' With no claim row, lngMainID stays 0 and no line is read below.
            If Not rs.EOF Then
                ' lngMainID is the claim key that selects the treatment lines below and becomes
                ' the form ID.
                lngMainID = IkkeNullTall(rs("ID").Value)
                DentistDate = VB6.Format(IkkeNull(rs("Dato").Value), "Short Date")

                ' WkrPrint is loaded for the journal row's BID and RID. Its name, phone and
                ' address properties then fill the dentist block of the form.
                WkrPrint.IniWorker(rs("BID").Value, rs("RID").Value)
                DentistName = WkrPrint.WkrFullName

                If WkrPrint.Tel1 <> "" Then
                    DentistAddress = "Tlf: " & WkrPrint.Tel1
                End If
                ' Adr1 and Adr2 are joined with ", " when both are set, either one is used alone
                ' otherwise, and the field stays empty when neither is set. For example, "Storgata
                ' 1" and "2. etg" give "Storgata 1, 2. etg".
                If WkrPrint.Adr1 <> "" Then
                    DentistAddress2 = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then
                        DentistAddress2 = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                    End If
                Else
                    If WkrPrint.Adr2 <> "" Then
                        DentistAddress2 = WkrPrint.Adr2
                    End If
                End If
                DentistAddress3 = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                PatDiagnose = IkkeNull(rs("PasDiagnose").Value)
                PatICD10 = IkkeNull(rs("PasICD10").Value)
                bNyPasient = rs("NyPasient").Value
                PatForrDentistname = IkkeNull(rs("PasForrigeTannlege").Value)
                PatIssueDate = IkkeNull(rs("PasFrikortDato").Value)
                ' Any non-empty PasFrikortDato sets bNegativeFrikort. That flag later changes
                ' refund amounts, the 424 handling, the totals shown and which copies are
                ' produced.
                If PatIssueDate <> "" Then bNegativeFrikort = True
                PatIssueBy = IkkeNull(rs("PasFrikortTrygdekontor").Value)
                bDirekteOpp = rs("DirekteOppgjor").Value
                Dim sPasRegType As String = NoRefTypeLangTekst08(IkkeNullTall(rs("Regningtype").Value))
                bRettighet = rs("Rettighet").Value
                ' PatRefType and iRefValue, taken from Regningtype and RefusjonOrto, drive almost
                ' all of the branching in the amount calculation and in the form layout.
                PatRefType = BNum(rs("Regningtype").Value)
                iRefValue = BNum(rs("RefusjonOrto").Value)
                ' bBittGiro is true only for the Bitt type when RefusjonOrto is 4 or 5. It chooses
                ' between Image33 and Image34 on the form.
                If PatRefType = OpusNRefType08.Bitt Then
                    sPasRegType = sPasRegType & " - " & SettRefProsent(IkkeNullTall(rs("RefusjonOrto").Value)) & "%"
                    If iRefValue = 4 Or iRefValue = 5 Then
                        bBittGiro = True
                    Else
                        bBittGiro = False
                    End If
                Else
                    bBittGiro = False
                End If
                bDirekteGiro = rs("DirekteGiro").Value

                Dim sTmpHpr As String = ""
                sTmpHpr = BStr(rs("HPR").Value)

                PatHPR = sTmpHpr
                ' DelOppgjorNr is kept as text only when it is positive. An empty value later
                ' ticks Image28 instead of Image27 and leaves Label126 blank.
                If BNum(rs("DelOppgjorNr").Value) > 0 Then
                    PatDelOppgjorNr = BStr(rs("DelOppgjorNr").Value)
                Else
                    PatDelOppgjorNr = ""
                End If
            End If

            sSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & lngMainID & " AND Kode NOT IN (32000,32001,22400)"
            nLoops = (CLng(sqlGet(sSQL)) - 1) \ 30 + 1

            rs.Close()
            rs = New Recordset
            ' Lines with Kode 32000, 32001 or 22400 are excluded, so they get no slot and add
            ' nothing to the totals. Rows are taken in the order the provider returns them,
            ' because the query has no ORDER BY.
            sSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & lngMainID & " AND Kode NOT IN (32000,32001,22400)"
            rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            n = 0
            o = 0
            i = 1
            ' The lngMainID guard skips the loop when no claim row was found. The i > 30 check
            ' shows a message and stops at the 30th line, so any further lines are left off the
            ' form and out of the totals.
            Do While lngMainID > 0 AndAlso Not rs.EOF
                If i > 30 Then
                    MsgBox("Flere enn " & 30 & " behandlingslinjer funnet", MsgBoxStyle.Exclamation)
                    Exit Do
                End If
                ' The treatment date BehDato is used when set; otherwise the journal Dato fills
                ' the date column.
                If Not IsDBNull(rs("BehDato").Value) Then
                    sDateOdd(i) = Format(IkkeNull(rs("BehDato").Value), "Short Date")
                Else
                    sDateOdd(i) = Format(IkkeNull(rs("Dato").Value), "Short Date")
                End If

                ' The tooth column is the tooth number, a space, then the surface text that
                ' JOURNAL1.Flater builds from FL1 to FL5.
                sToothOdd(i) = BStr(rs("Tann").Value) & " " & JOURNAL1.Flater(BNum(rs("Tann").Value), rs("FL1").Value, rs("FL2").Value, rs("FL3").Value, rs("FL4").Value, rs("FL5").Value)

                sTakstOdd(i) = IkkeNull(rs("TakstIDRef").Value)
                ' The quantity is CodeX only when RateUsesNoOf accepts the Kode and CodeX is above
                ' 1; otherwise it is 1. For example, Kode accepted and CodeX 3 gives 3, while
                ' CodeX 0 gives 1. It multiplies RefHon in the refund formulas and is shown in the
                ' quantity column only when above 1.
                If JOURNAL1.RateUsesNoOf(IkkeNullTall(rs("Kode").Value)) And IkkeNullTall(rs("CodeX").Value) > 1 Then
                    sCodeX(i) = rs("CodeX").Value
                Else
                    sCodeX(i) = 1
                End If

                ' For Bitt, and for BittF with RefusjonOrto 100, only the fee is set here. It
                ' comes from FKHon under direct settlement and from FKHon1 otherwise, and the
                ' refund slot is not set in these branches.
                If PatRefType = OpusNRefType08.Bitt Then
                    If bDirekteOpp = True Then
                        sHonorarEven(i) = IkkeNullTall(rs("FKHon").Value)
                    Else
                        sHonorarEven(i) = IkkeNullTall(rs("FKHon1").Value)
                    End If
                ElseIf (PatRefType = OpusNRefType08.BittF) And iRefValue = 100 Then
                    If bDirekteOpp = True Then
                        sHonorarEven(i) = IkkeNullTall(rs("FKHon").Value)
                    Else
                        sHonorarEven(i) = IkkeNullTall(rs("FKHon1").Value)
                    End If
                ElseIf PatRefType = OpusNRefType08.BittF And iRefValue <> 100 Then
                    sHonorarEven(i) = IkkeNullTall(rs("FKHon2").Value)
                    If bDirekteOpp = True Then
                        If bNegativeFrikort = True Then
                            If BNum(sHonorarEven(i)) < BNum(rs("RefHon").Value) Then
                                If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    sRefundEven(i) = IkkeNullTall(rs("FKHon").Value)
                                Else
                                    sRefundEven(i) = IkkeNullTall(rs("FKHon").Value)
                                End If
                            Else
                                If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    sRefundEven(i) = IkkeNullTall(rs("RefHon").Value) * BNum(sCodeX(i)) / 2
                                Else
                                    sRefundEven(i) = IkkeNullTall(rs("RefHon").Value) * BNum(sCodeX(i))
                                End If
                            End If
                        Else
                            sRefundEven(i) = IkkeNullTall(rs("FKHon").Value)
                        End If
                    Else
                        sRefundEven(i) = IkkeNullTall(rs("FKHon1").Value)
                    End If
                Else
                    ' The listed types take the fee from FKHon2. The refund is RefHon times
                    ' quantity, halved and rounded for Ref50. Decimal.Round rounds to even, so
                    ' RefHon 251 at quantity 1 gives 126 while RefHon 249 gives 124 (124.5 rounds
                    ' to 124). RefHon 250 at quantity 3 gives 375.
                    Select Case PatRefType
                        Case OpusNRefType08.SAMK, OpusNRefType08.PerioB, OpusNRefType08.PerioA, _
                        OpusNRefType08.Attrisjon, OpusNRefType08.Hypo, OpusNRefType08.Allergi, OpusNRefType08.TannskadeA, OpusNRefType08.MEvne
                            If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                sOwnShareEven(i) = IkkeNullTall(rs("FKHon2").Value) - Decimal.Round(IkkeNullTall(rs("FKHon2").Value))
                                sHonorarEven(i) = IkkeNullTall(rs("FKHon2").Value)
                            Else
                                sHonorarEven(i) = IkkeNullTall(rs("FKHon2").Value)
                            End If

                            If bDirekteOpp = True Then
                                If bNegativeFrikort = True Then
                                    If BNum(sHonorarEven(i)) < BNum(rs("RefHon").Value) Then
                                        If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            sRefundEven(i) = Decimal.Round(IkkeNullTall(rs("RefHon").Value) * BNum(sCodeX(i)) / 2)
                                        Else
                                            sRefundEven(i) = IkkeNullTall(rs("RefHon").Value) * BNum(sCodeX(i))
                                        End If
                                    Else
                                        If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            sRefundEven(i) = Decimal.Round(IkkeNullTall(rs("RefHon").Value) * BNum(sCodeX(i)) / 2)
                                        Else
                                            sRefundEven(i) = IkkeNullTall(rs("RefHon").Value) * BNum(sCodeX(i))
                                        End If
                                    End If
                                Else
                                    ' Under direct settlement without a frikort date, a non-Ref50
                                    ' line whose fee is below RefHon takes its refund from FKHon
                                    ' instead of RefHon times quantity.
                                    If BNum(sHonorarEven(i)) < BNum(rs("RefHon").Value) Then
                                        If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            sRefundEven(i) = Decimal.Round(IkkeNullTall(rs("RefHon").Value) * BNum(sCodeX(i)) / 2)
                                        Else
                                            sRefundEven(i) = IkkeNullTall(rs("FKHon").Value)
                                        End If
                                    Else
                                        If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                            sRefundEven(i) = Decimal.Round(IkkeNullTall(rs("RefHon").Value) * BNum(sCodeX(i)) / 2)
                                        Else
                                            sRefundEven(i) = IkkeNullTall(rs("RefHon").Value) * BNum(sCodeX(i))
                                        End If
                                    End If

                                End If
                            Else
                                If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                                    sRefundEven(i) = Decimal.Round(IkkeNullTall(rs("RefHon").Value) * BNum(sCodeX(i)) / 2)
                                Else
                                    ' Without direct settlement, a non-Ref50 line whose fee is
                                    ' below RefHon takes its refund from FKHon1; otherwise the
                                    ' refund is RefHon times quantity.
                                    If sHonorarEven(i) < IkkeNullTall(rs("RefHon").Value) Then
                                        sRefundEven(i) = IkkeNullTall(rs("FKHon1").Value)
                                    Else
                                        sRefundEven(i) = IkkeNullTall(rs("RefHon").Value) * BNum(sCodeX(i))
                                    End If
                                End If
                            End If
                        ' Remaining types show the rounded FKHon2 as the fee. The refund is FKHon
                        ' under direct settlement and FKHon1 otherwise.
                        Case Else
                            sHonorarEven(i) = Decimal.Round(IkkeNullTall(rs("FKHon2").Value))
                            If bDirekteOpp = True Then
                                sRefundEven(i) = IkkeNullTall(rs("FKHon").Value)
                            Else
                                sRefundEven(i) = IkkeNullTall(rs("FKHon1").Value)
                            End If

                    End Select
                End If

                ' Own share is derived from the fee and refund just set. When both are negative it
                ' is fee minus refund, so -200 and -150 give -50. When the fee is below the
                ' refund, the refund is capped to the fee and own share is 0, so fee 300 and
                ' refund 320 give refund 300. Otherwise it is fee minus refund, with both rounded
                ' first for Ref50: 500.4 and 250.6 give 500 - 251 = 249.
                If BNum(sHonorarEven(i)) < 0 And BNum(sRefundEven(i)) < 0 Then
                    sOwnShareEven(i) = BNum(sHonorarEven(i)) - BNum(sRefundEven(i))
                ElseIf BNum(sHonorarEven(i)) < BNum(sRefundEven(i)) Then
                    sRefundEven(i) = BNum(sHonorarEven(i))
                    sOwnShareEven(i) = 0
                Else
                    If rs("Refusjon").Value = OpusNRefusion.Ref50 Then
                        sOwnShareEven(i) = Decimal.Round(BNum(sHonorarEven(i))) - Decimal.Round(BNum(sRefundEven(i)))
                    Else
                        sOwnShareEven(i) = BNum(sHonorarEven(i)) - BNum(sRefundEven(i))
                    End If
                End If

                ' Lines whose TakstIDRef is "424" replace the amounts worked out above. For
                ' reimbursed types (IsRefTakst08), the fee is blanked and FKHon2 is split 80/20
                ' into refund and own share, so 250 gives 200 and 50.
                If sTakstOdd(i) = "424" Then
                    If IsRefTakst08(PatRefType) Then
                        If IsFrikortRef08(PatRefType) Then
                            If bNegativeFrikort Then
                                sHonorarEven(i) = ""
                                If bDirekteOpp Then
                                    sRefundEven(i) = IkkeNullTall(rs("FKHon2").Value) / 100 * 80
                                    sOwnShareEven(i) = IkkeNullTall(rs("FKHon2").Value) / 100 * 20
                                Else
                                    sRefundEven(i) = IkkeNullTall(rs("FKHon2").Value) / 100 * 80
                                    sOwnShareEven(i) = IkkeNullTall(rs("FKHon2").Value) / 100 * 20
                                End If
                            Else
                                sHonorarEven(i) = ""
                                sRefundEven(i) = IkkeNullTall(rs("FKHon2").Value) / 100 * 80
                                sOwnShareEven(i) = IkkeNullTall(rs("FKHon2").Value) / 100 * 20
                            End If
                        Else
                            sHonorarEven(i) = ""
                            sRefundEven(i) = IkkeNullTall(rs("FKHon2").Value) / 100 * 80
                            sOwnShareEven(i) = IkkeNullTall(rs("FKHon2").Value) / 100 * 20
                        End If
                    Else
                        ' Non-reimbursed frikort types get the 80/20 split when a frikort date is
                        ' present. Without one, they show FKHon as the fee and leave refund and
                        ' own share empty.
                        If IsFrikortRef08(PatRefType) Then
                            If bNegativeFrikort Then
                                sRefundEven(i) = IkkeNullTall(rs("FKHon2").Value) / 100 * 80
                                sOwnShareEven(i) = IkkeNullTall(rs("FKHon2").Value) / 100 * 20
                            Else
                                sHonorarEven(i) = IkkeNullTall(rs("FKHon").Value)
                                sRefundEven(i) = ""
                                sOwnShareEven(i) = ""
                            End If
                        Else
                            ' Other non-reimbursed types show FKHon, or FKHon1 without direct
                            ' settlement, as the fee with refund 0. TUF moves that amount to the
                            ' refund and sets the fee to 0. In both cases own share is 0.
                            If bDirekteOpp = True Then
                                If PatRefType = OpusNRefType08.TUF Then
                                    sRefundEven(i) = IkkeNullTall(rs("FKHon").Value)
                                    sHonorarEven(i) = 0
                                Else
                                    sHonorarEven(i) = IkkeNullTall(rs("FKHon").Value)
                                    sRefundEven(i) = 0
                                End If
                            Else
                                If PatRefType = OpusNRefType08.TUF Then
                                    sRefundEven(i) = IkkeNullTall(rs("FKHon1").Value)
                                    sHonorarEven(i) = 0
                                Else
                                    sHonorarEven(i) = IkkeNullTall(rs("FKHon1").Value)
                                    sRefundEven(i) = 0
                                End If
                            End If
                            sOwnShareEven(i) = 0
                        End If

                    End If
                End If

                ' The totals are summed after the 424 replacement, so they match the per-line
                ' values written to the form.
                n = n + BNum(sRefundEven(i))
                o = o + BNum(sOwnShareEven(i))
                p = p + BNum(sHonorarEven(i))

                i = i + 1
                rs.MoveNext()
            Loop

            rs.Close()
            rs = Nothing

            ' The own-share total is cleared for types that IsRefTakst08 rejects and for the
            ' listed reimbursed types. It is kept for other reimbursed types such as PerioA and
            ' SAMK. It is also cleared below for BittF with RefusjonOrto 100.
            If Not IsRefTakst08(PatRefType) Then
                o = 0
            Else
                Select Case PatRefType
                    Case OpusNRefType08.PerioB, OpusNRefType08.TUF, OpusNRefType08.Attrisjon, OpusNRefType08.Hypo, OpusNRefType08.Allergi, OpusNRefType08.TannskadeA, OpusNRefType08.MEvne
                        o = 0
                    Case Else
                End Select
            End If

            If PatRefType = OpusNRefType08.BittF AndAlso iRefValue = 100 Then
                o = 0
            End If

            If bNegativeFrikort = True Then
                sSumKr = n + o
            Else
                sSumKr = n
            End If

            ID = lngMainID

            If objPas.ContactType = -32000 Then
                lastDateOdd = True
            ElseIf Not bForce Then
                If bNegativeFrikort Then
                    If Not bDirekteOpp Then
                        lastDateOdd = True
                    End If
                ElseIf bDirekteOpp Then
                    If o > 0 Then
                        lastDateEven = True
                    End If
                Else
                    lastDateOdd = True
                    If o > 0 Then
                        lastDateEven = True
                    End If
                End If
            Else
                lastDateOdd = True
                If bNegativeFrikort Then
                    lastDateEven = False
                ElseIf o > 0 Then
                    lastDateEven = True
                End If
            End If
        Else
            ' Without a journal entry both copies are produced, giving blank forms with only the
            ' fixed layout, the ID "0" and the copy marks.
            lastDateOdd = True
            lastDateEven = True
        End If

        ' Rpt1 ----------------------------------------------------------------
        Dim rpt1 = New rptNoTRefusjon08
        ' Both report instances are created here; rpt2 is only filled when lastDateEven is set.
        Dim rpt2 = New rptNoTRefusjon08
        If lastDateOdd Then

            With rpt1
                .ID = ID

                ' Set Tag-property in Detail to an anchor:
                .Detail.Tag = TOCItem

                .lblName.Text = PatName
                .lblSSN.Text = PatSSN
                .lblAddress.Text = PatAdr1
                .lblDiagnosis.Text = PatDiagnose
                .lblICD10.Text = PatICD10
                .lblIssueDate.Text = PatIssueDate
                .lblIssuedBy.Text = PatIssueBy

                ' The checkbox images are ticked only for a real journal entry. The Rettighet flag
                ' picks Image35 or Image36, and the type picks one image. For Bitt, RefusjonOrto 1
                ' to 5 selects the image; other values tick none.
                If jrID > 0 Then
                    If PatRefType = OpusNRefType08.Bitt Then
                        If bBittGiro Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If

                    If bRettighet Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    Select Case PatRefType
                        Case OpusNRefType08.SMT
                            .Image1.Visible = True
                        Case OpusNRefType08.LKGSpalte
                            .Image2.Visible = True
                        Case OpusNRefType08.Kreft
                            .Image3.Visible = True
                        Case OpusNRefType08.IB
                            .Image4.Visible = True
                        Case OpusNRefType08.SAMK
                            .Image6.Visible = True
                        Case OpusNRefType08.PerioA
                            .Image5.Visible = True
                        Case OpusNRefType08.PerioB
                            .Image7.Visible = True
                        Case OpusNRefType08.TUF
                            .Image9.Visible = True
                        Case OpusNRefType08.BittF
                            .Image12.Visible = True
                        Case OpusNRefType08.Bitt
                            Select Case iRefValue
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

                        Case OpusNRefType08.Attrisjon
                            .Image17.Visible = True
                        Case OpusNRefType08.Hypo
                            .Image20.Visible = True
                        Case OpusNRefType08.Allergi
                            .Image21.Visible = True
                        Case OpusNRefType08.Yrkesskade
                            .Image22.Visible = True
                        Case OpusNRefType08.Krigspensjon
                            .Image23.Visible = True
                        Case OpusNRefType08.TannskadeA
                            .Image24.Visible = True
                        Case OpusNRefType08.TannskadeB
                            .Image25.Visible = True
                        Case OpusNRefType08.MEvne
                            .Image26.Visible = True
                    End Select
                    ' The HPR number goes into Label124. A positive partial-settlement number
                    ' ticks Image27 and is printed in Label126; otherwise Image28 is ticked.
                    .Label124.Text = PatHPR

                    If BNum(PatDelOppgjorNr) > 0 Then
                        .Image27.Visible = True
                    Else
                        .Image28.Visible = True
                    End If
                    .Label126.Text = PatDelOppgjorNr

                    ' Direct settlement ticks Image29. Otherwise Image30 is ticked, plus Image31
                    ' or Image32 depending on DirekteGiro.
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

                ' All 30 slots are bound, including unused ones, so the txtTooth, txtText and
                ' amount controls 1 to 30 must exist on the report or the lookup raises an error.
                ' A date field is added only when a date exists, because DateTime.Parse of an
                ' empty string throws. The date is reparsed and reformatted with the current
                ' culture.
                For i = 1 To 30

                    If sDateOdd(i) <> "" Then
                        .Fields.Add("txtDate" & i)
                        .Fields("txtDate" & i).Value = DateTime.Parse(sDateOdd(i).ToString).ToShortDateString
                        .Detail.Controls("txtDate" & i).DataField = "txtDate" & i
                    End If

                    .Fields.Add("txtTooth" & i)
                    .Fields("txtTooth" & i).Value = sToothOdd(i)
                    .Detail.Controls("txtTooth" & i).DataField = "txtTooth" & i

                    .Fields.Add("txtText" & i)
                    .Fields("txtText" & i).Value = sTakstOdd(i)
                    .Detail.Controls("txtText" & i).DataField = "txtText" & i

                    ' The amount columns follow the same type grouping as the totals. PerioA and
                    ' SAMK show refund and own share, and BittF shows the fee at 100 or refund and
                    ' own share otherwise. The listed types show refund only, and the rest show
                    ' the fee.
                    Select Case PatRefType
                        Case OpusNRefType08.PerioA, OpusNRefType08.SAMK
                            .Fields.Add("txtRefund" & i)
                            .Fields("txtRefund" & i).Value = sRefundEven(i)
                            .Detail.Controls("txtRefund" & i).DataField = "txtRefund" & i

                            .Fields.Add("txtOwnRisk" & i)
                            .Fields("txtOwnRisk" & i).Value = sOwnShareEven(i)
                            .Detail.Controls("txtOwnRisk" & i).DataField = "txtOwnRisk" & i
                        Case OpusNRefType08.BittF
                            If iRefValue = 100 Then
                                .Fields.Add("txtRate" & i)
                                .Fields("txtRate" & i).Value = sHonorarEven(i)
                                .Detail.Controls("txtRate" & i).DataField = "txtRate" & i
                            Else
                                .Fields.Add("txtRefund" & i)
                                .Fields("txtRefund" & i).Value = sRefundEven(i)
                                .Detail.Controls("txtRefund" & i).DataField = "txtRefund" & i

                                .Fields.Add("txtOwnRisk" & i)
                                .Fields("txtOwnRisk" & i).Value = sOwnShareEven(i)
                                .Detail.Controls("txtOwnRisk" & i).DataField = "txtOwnRisk" & i
                            End If
                        Case OpusNRefType08.PerioB, OpusNRefType08.TUF, OpusNRefType08.Attrisjon, OpusNRefType08.Hypo, OpusNRefType08.Allergi, OpusNRefType08.TannskadeA, OpusNRefType08.MEvne
                            .Fields.Add("txtRefund" & i)
                            .Fields("txtRefund" & i).Value = sRefundEven(i)
                            .Detail.Controls("txtRefund" & i).DataField = "txtRefund" & i
                        Case Else
                            .Fields.Add("txtRate" & i)
                            .Fields("txtRate" & i).Value = sHonorarEven(i)
                            .Detail.Controls("txtRate" & i).DataField = "txtRate" & i
                    End Select

                    ' The quantity column is filled only for lines with a quantity above 1, so
                    ' single items leave it blank.
                    If BNum(sCodeX(i)) > 1 Then
                        .Fields.Add("txtAntall" & i)
                        .Fields("txtAntall" & i).Value = sCodeX(i)
                        .Detail.Controls("txtAntall" & i).DataField = "txtAntall" & i
                    End If
                Next

                If jrID > 0 Then
                    Select Case PatRefType
                        Case OpusNRefType08.PerioA, OpusNRefType08.SAMK
                            .txtSumRefund.Text = n
                            .txtSumOwnRisk.Text = o
                        Case OpusNRefType08.BittF
                            If iRefValue = 100 Then
                                .txtSumHonorar.Text = p
                            Else
                                .txtSumRefund.Text = n
                                .txtSumOwnRisk.Text = o
                            End If
                        Case OpusNRefType08.PerioB, OpusNRefType08.TUF, OpusNRefType08.Attrisjon, OpusNRefType08.Hypo, OpusNRefType08.Allergi, OpusNRefType08.TannskadeA, OpusNRefType08.MEvne
                            .txtSumRefund.Text = n
                        Case Else
                            .txtSumHonorar.Text = p
                    End Select

                    ' A grand total of refund plus own share is shown only when a frikort date
                    ' exists. It applies to frikort types other than BittF, or to BittF with
                    ' RefusjonOrto 0; for example, n = 1200 and o = 300 give 1500.
                    If bNegativeFrikort Then
                        If IsFrikortRef08(PatRefType) And Not PatRefType = OpusNRefType08.BittF Then
                            .txtSumTotal.Text = n + o
                        ElseIf PatRefType = OpusNRefType08.BittF And iRefValue = 0 Then
                            .txtSumTotal.Text = n + o
                        End If
                    End If

                    .lblDate.Text = DentistDate
                    .lblDentistName.Text = DentistName
                    .lblDentistTel.Text = DentistAddress
                    .lblDentistAddress.Text = DentistAddress2
                    .lblDentistPostOffice.Text = DentistAddress3
                    .lblID.Text = "ID: " & ID
                End If

                ' The document name and the copy images mark this instance as Del I; the Del II
                ' block sets the opposite pair.
                .Document.Name = RefKontor & " NAV 05-06.20 - Del I"
                .imgCopyI.Visible = True
                .imgCopyII.Visible = False

                .CanvasTag = PatName & ", kr " & sSumKr

                ' CanvasTag becomes "Lastname, Firstname, kr" followed by a sum read back from the
                ' total boxes just filled. Because + binds tighter than &, the amounts are added
                ' before joining. BittF at 100 and non-reimbursed types use fee plus refund plus
                ' own share. With a frikort date, reimbursed types use refund plus own share;
                ' otherwise they use refund only.
                If IsRefTakst08(PatRefType) Then
                    If PatRefType = OpusNRefType08.BittF Then
                        If iRefValue = 100 Then
                            .CanvasTag = PatName & ", kr " & BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                        ElseIf bNegativeFrikort Then
                            .CanvasTag = PatName & ", kr " & BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                        Else
                            .CanvasTag = PatName & ", kr " & BNum(.txtSumRefund.Text)
                        End If
                    ElseIf bNegativeFrikort Then
                        .CanvasTag = PatName & ", kr " & BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                    Else
                        .CanvasTag = PatName & ", kr " & BNum(.txtSumRefund.Text)
                    End If
                Else
                    .CanvasTag = PatName & ", kr " & BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                End If

                .sID = ID

                ' Run lays out the pages before the report is returned or printed. The print job
                ' name has the ID appended directly after "Del I", with no space between them.
                .Run()
                SkrivNoTrygdSkjema08 = rpt1
                If PrintRpt Then PrintUI.PrintReport(rpt1, RefKontor & " NAV 05-06.20 - Del I" & ID, PrintType.LabelPrint)
            End With
            ' Clearing the local variable does not affect the report, which stays reachable
            ' through the function's return value. DoEvents lets the UI process pending messages
            ' before Del II is built.
            rpt1 = Nothing

            System.Windows.Forms.Application.DoEvents()
        End If
        ' When Del II is not wanted the function ends here, and rpt2 is discarded without being
        ' run.
        If Not lastDateEven Then Exit Function
        With rpt2
            .ID = ID

            ' Set Tag-property in Detail to an anchor:
            .Detail.Tag = TOCItem

            .lblName.Text = PatName
            .lblSSN.Text = PatSSN
            .lblAddress.Text = PatAdr1
            .lblDiagnosis.Text = PatDiagnose
            .lblICD10.Text = PatICD10
            .lblIssueDate.Text = PatIssueDate
            .lblIssuedBy.Text = PatIssueBy

            If jrID > 0 Then
                If PatRefType = OpusNRefType08.Bitt Then
                    If bBittGiro Then
                        .Image33.Visible = True
                    Else
                        .Image34.Visible = True
                    End If
                End If

                If bRettighet Then
                    .Image35.Visible = True
                Else
                    .Image36.Visible = True
                End If

                Select Case PatRefType
                    Case OpusNRefType08.SMT
                        .Image1.Visible = True
                    Case OpusNRefType08.LKGSpalte
                        .Image2.Visible = True
                    Case OpusNRefType08.Kreft
                        .Image3.Visible = True
                    Case OpusNRefType08.IB
                        .Image4.Visible = True
                    Case OpusNRefType08.SAMK
                        .Image6.Visible = True
                    Case OpusNRefType08.PerioA
                        .Image5.Visible = True
                    Case OpusNRefType08.PerioB
                        .Image7.Visible = True
                    Case OpusNRefType08.TUF
                        .Image9.Visible = True
                    Case OpusNRefType08.BittF
                        .Image12.Visible = True
                    Case OpusNRefType08.Bitt
                        Select Case iRefValue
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

                    Case OpusNRefType08.Attrisjon
                        .Image17.Visible = True
                    Case OpusNRefType08.Hypo
                        .Image20.Visible = True
                    Case OpusNRefType08.Allergi
                        .Image21.Visible = True
                    Case OpusNRefType08.Yrkesskade
                        .Image22.Visible = True
                    Case OpusNRefType08.Krigspensjon
                        .Image23.Visible = True
                    Case OpusNRefType08.TannskadeA
                        .Image24.Visible = True
                    Case OpusNRefType08.TannskadeB
                        .Image25.Visible = True
                    Case OpusNRefType08.MEvne
                        .Image26.Visible = True
                End Select
                .Label124.Text = PatHPR

                If BNum(PatDelOppgjorNr) > 0 Then
                    .Image27.Visible = True
                Else
                    .Image28.Visible = True
                End If

                .Label126.Text = PatDelOppgjorNr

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

            For i = 1 To 30

                If sDateOdd(i) <> "" Then
                    .Fields.Add("txtDate" & i)
                    .Fields("txtDate" & i).Value = DateTime.Parse(sDateOdd(i).ToString).ToShortDateString
                    .Detail.Controls("txtDate" & i).DataField = "txtDate" & i
                End If

                .Fields.Add("txtTooth" & i)
                .Fields("txtTooth" & i).Value = sToothOdd(i)
                .Detail.Controls("txtTooth" & i).DataField = "txtTooth" & i

                .Fields.Add("txtText" & i)
                .Fields("txtText" & i).Value = sTakstOdd(i)
                .Detail.Controls("txtText" & i).DataField = "txtText" & i

                Select Case PatRefType
                    Case OpusNRefType08.PerioA, OpusNRefType08.SAMK
                        .Fields.Add("txtRefund" & i)
                        .Fields("txtRefund" & i).Value = sRefundEven(i)
                        .Detail.Controls("txtRefund" & i).DataField = "txtRefund" & i

                        .Fields.Add("txtOwnRisk" & i)
                        .Fields("txtOwnRisk" & i).Value = sOwnShareEven(i)
                        .Detail.Controls("txtOwnRisk" & i).DataField = "txtOwnRisk" & i
                    Case OpusNRefType08.BittF
                        If iRefValue = 100 Then
                            .Fields.Add("txtRate" & i)
                            .Fields("txtRate" & i).Value = sHonorarEven(i)
                            .Detail.Controls("txtRate" & i).DataField = "txtRate" & i
                        Else
                            .Fields.Add("txtRefund" & i)
                            .Fields("txtRefund" & i).Value = sRefundEven(i)
                            .Detail.Controls("txtRefund" & i).DataField = "txtRefund" & i

                            .Fields.Add("txtOwnRisk" & i)
                            .Fields("txtOwnRisk" & i).Value = sOwnShareEven(i)
                            .Detail.Controls("txtOwnRisk" & i).DataField = "txtOwnRisk" & i
                        End If
                    Case OpusNRefType08.PerioB, OpusNRefType08.TUF, OpusNRefType08.Attrisjon, OpusNRefType08.Hypo, OpusNRefType08.Allergi, OpusNRefType08.TannskadeA, OpusNRefType08.MEvne
                        .Fields.Add("txtRefund" & i)
                        .Fields("txtRefund" & i).Value = sRefundEven(i)
                        .Detail.Controls("txtRefund" & i).DataField = "txtRefund" & i
                    Case Else
                        .Fields.Add("txtRate" & i)
                        .Fields("txtRate" & i).Value = sHonorarEven(i)
                        .Detail.Controls("txtRate" & i).DataField = "txtRate" & i
                End Select

                If BNum(sCodeX(i)) > 1 Then
                    .Fields.Add("txtAntall" & i)
                    .Fields("txtAntall" & i).Value = sCodeX(i)
                    .Detail.Controls("txtAntall" & i).DataField = "txtAntall" & i
                End If
            Next

            If jrID > 0 Then
                Select Case PatRefType
                    ' Unlike Del I, PerioB is grouped here with the types that also show the
                    ' own-share total. o has already been cleared for PerioB, so that box shows 0.
                    Case OpusNRefType08.PerioB, OpusNRefType08.PerioA, OpusNRefType08.SAMK
                        .txtSumRefund.Text = n
                        .txtSumOwnRisk.Text = o
                    Case OpusNRefType08.BittF
                        If iRefValue = 100 Then
                            .txtSumHonorar.Text = p
                        Else
                            .txtSumRefund.Text = n
                            .txtSumOwnRisk.Text = o
                        End If
                    Case OpusNRefType08.TUF, OpusNRefType08.Attrisjon, OpusNRefType08.Hypo, OpusNRefType08.Allergi, OpusNRefType08.TannskadeA, OpusNRefType08.MEvne
                        .txtSumRefund.Text = n
                    Case Else
                        .txtSumHonorar.Text = p
                End Select

                If bNegativeFrikort Then
                    If IsFrikortRef08(PatRefType) And Not PatRefType = OpusNRefType08.BittF Then
                        .txtSumTotal.Text = n + o
                    ElseIf PatRefType = OpusNRefType08.BittF And iRefValue = 0 Then
                        .txtSumTotal.Text = n + o
                    End If
                End If

                .lblDate.Text = DentistDate
                .lblDentistName.Text = DentistName
                .lblDentistTel.Text = DentistAddress
                .lblDentistAddress.Text = DentistAddress2
                .lblDentistPostOffice.Text = DentistAddress3
                .lblID.Text = "ID: " & ID
            End If

            .Document.Name = RefKontor & " NAV 05-06.20 - Del II"
            .imgCopyI.Visible = False
            .imgCopyII.Visible = True

            .CanvasTag = PatName & ", kr " & sSumKr

            If IsRefTakst08(PatRefType) Then
                If PatRefType = OpusNRefType08.BittF Then
                    If iRefValue = 100 Then
                        .CanvasTag = PatName & ", kr " & BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                    ElseIf bNegativeFrikort Then
                        .CanvasTag = PatName & ", kr " & BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                    Else
                        .CanvasTag = PatName & ", kr " & BNum(.txtSumRefund.Text)
                    End If
                ElseIf bNegativeFrikort Then
                    .CanvasTag = PatName & ", kr " & BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                Else
                    .CanvasTag = PatName & ", kr " & BNum(.txtSumRefund.Text)
                End If
            Else
                .CanvasTag = PatName & ", kr " & BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
            End If
            .sID = ID

            .Run()
            If Not lastDateOdd Then SkrivNoTrygdSkjema08 = rpt2
            If PrintRpt Then PrintUI.PrintReport(rpt2, RefKontor & " NAV 05-06.20 - Del II" & ID, PrintType.LabelPrint)
        End With
        rpt2 = Nothing
        System.Windows.Forms.Application.DoEvents()
        Exit Function

' VisErr reports the error under this routine's name. The recordset is closed only if it still
' exists and is open, since it is set to Nothing after the read loop. Err.Clear lets the function
' return normally with its current return value.
ErrorHandler:
        ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema08")
        If Not rs Is Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        Err.Clear()
    End Function

End Module
