' Builds the two-part dental refund claim form (rptNoTRefusjon13) for one journal entry, and can
' also produce blank forms. The function reads the patient, then the settlement row in TKassen and
' the worker data through WkrPrint.IniWorker, then up to 16 treatment lines from Journal. For each
' line it works out fee, refund and own-share amounts into parallel 16-slot arrays and running
' totals. From the frikort and direct-settlement flags, bForce and the own-share total it decides
' whether part I, part II or both are made. Each part binds the arrays to report fields and is
' run, and optionally printed. WkrPrint must be initialised by IniWorker before its properties are
' read, and its ProviderID is read again while each part is filled.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Public Module Norsk


    Public Function SkrivNoTrygdSkjema13(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Any runtime error jumps to Feil, which reports it, closes an open recordset and returns
        ' whatever the function value holds at that moment.
        On Error GoTo Feil

        Dim rptX1 As rptNoTRefusjon13
        Dim rptX2 As rptNoTRefusjon13
        Dim TVR As Long
        Dim sSQL As String
        Dim oRs As ADODB.Recordset
        Dim sNavn As String = ""
        Dim sFodt As String = ""
        Dim sAdresse As String = ""
        Dim sDiag As String = ""
        Dim sICD10 As String = ""
        Dim bNyPas As Boolean
        Dim sForrige As String = ""
        Dim sFrikort As String = ""
        Dim sBehandler As String = ""
        Dim bDO As Boolean
        Dim bFK As Boolean
        Dim sType As String = ""
        Dim bRett As Boolean

        ' Slots 1 to 16 are the form's treatment rows and slot 0 is never used. The amount arrays
        ' are String so a cell can be printed blank. Numeric results are stored into them by
        ' implicit conversion and read back through BNum.
        Dim sDatoX(16) As String
        Dim sTanna(16) As String
        Dim nHonora(16) As String
        Dim nStornX(16) As String
        Dim nRefunda(16) As String
        Dim nEgenBetX(16) As String
        ' Holds the current line's Refusjon value, less 75 when that value is 75 or more. The
        ' value 6 selects the half-refund and rounded calculations below.
        Dim nRefsjonX As Integer
        Dim sSmtX(16) As String
        Dim nAntallX(16) As String
        Dim bTilskudd As Boolean
        Dim bDeloppg As Boolean
        Dim sDeloppgnr As String
        Dim sTilsDato As String

        Dim strAddr As String = ""

        Dim sPostNrSt As String = ""

        Dim sTannHpr As String = ""

        Dim nTilskTot As Decimal
        Dim nEgenBetTot As Decimal
        Dim nHonorTot As Decimal
        Dim nAnt As Long
        ' nRefTyp may change per line, for example to TUFKjort. nRefTypOppgj keeps the
        ' settlement's own type so each line starts from it, and so it can be restored after the
        ' loop.
        Dim nRefTyp As Norsk.OpusNRefType13
        Dim nRefTypOppgj As Norsk.OpusNRefType13
        Dim sSumTot As String = ""
        Dim bSkriv As Boolean
        Dim bSkrivKopi As Boolean
        Dim sKortUtl As String
        ' Stays "0" for blank forms. Otherwise it is set to the TVR settlement ID and later
        ' converted with CLng for the report ID and sID.
        Dim sNoterRef As String = "0"
        Dim bOrtoRef As Boolean
        Dim nOrtoRef As Integer
        Dim sLtrText As String
        Dim ListeSmt As String

        Dim sActDate As String = ""
        Dim sHVD As String = ""
        Dim sHPR As String = ""

        Dim nCountRowsInTVRID As Integer

        Dim sTenner As String = ""

        ' Default return value, used when no part is produced or an error occurs before a report
        ' is assigned.
        SkrivNoTrygdSkjema13 = New DataDynamics.ActiveReports.ActiveReport

        ' Only a positive journal ID loads data. The Else branch at the end marks both parts for
        ' printing with every field left empty.
        If jrID > 0 Then

            'Finn opplysninger om pasienten
            oRs = New ADODB.Recordset
            sSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            oRs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If oRs.EOF = False Then
                ' The name is shown as "Lastname, Firstname". The birth date is reformatted as
                ' ddmmyy and followed by the personal number.
                sNavn = IkkeNull(oRs.Fields("Lastname").Value) & ", " & IkkeNull(oRs.Fields("Firstname").Value)
                sFodt = VB6.Format(IkkeNull(oRs.Fields("BirthDate").Value), "ddmmyy") & " " & IkkeNull(oRs.Fields("PersonalNo").Value)
                sAdresse = IkkeNull(oRs.Fields("Address1").Value) & " " & IkkeNull(oRs.Fields("PostalCode").Value) & " " & oRs.Fields("City").Value
                ' The municipality lookup uses MunicipalityCode when it is present and falls back
                ' to the postal code when that column is null.
                If IsDBNull(oRs.Fields("MunicipalityCode").Value) = False Then
                    POST.KommNavnAvKommnr(oRs.Fields("MunicipalityCode").Value)
                Else
                    POST.KommNavnAvPostnr(IkkeNull(oRs.Fields("PostalCode").Value))
                End If
            End If

            'Finn opplysninger om oppgjøret
            oRs.Close()
            oRs = New ADODB.Recordset
            ' TVR stays 0 when no settlement row is found, and no line is read below.
            sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            oRs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If oRs.EOF = False Then
                ' TVR is the settlement ID. The line count and the line query below select Journal
                ' rows by it.
                TVR = CLng(IkkeNullTall(oRs.Fields("ID").Value))
                sActDate = VB6.Format(IkkeNull(oRs.Fields("Dato").Value), "Short Date")
                ' Loads the worker data for this journal row's BID and RID. Every WkrPrint
                ' property read here, and ProviderID read when the report is filled, depends on
                ' this call having run.
                WkrPrint.IniWorker(CInt(oRs.Fields("BID").Value), CInt(oRs.Fields("RID").Value))
                sHVD = WkrPrint.WkrFullName
                ' Despite its name, sHPR carries the phone text prefixed "Tlf: " and is shown in
                ' lblDentistTel. The HPR number itself comes from sTannHpr.
                If WkrPrint.Tel1 <> "" Then sHPR = "Tlf: " & WkrPrint.Tel1
                ' Builds the dentist's street line: "Adr1, Adr2" when both are present, whichever
                ' one is present otherwise, and empty when neither is.
                If WkrPrint.Adr1 <> "" Then
                    strAddr = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then
                        strAddr = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                    End If
                ElseIf WkrPrint.Adr2 <> "" Then
                    strAddr = WkrPrint.Adr2
                End If
                sPostNrSt = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                sDiag = IkkeNull(oRs.Fields("PasDiagnose").Value)
                sICD10 = IkkeNull(oRs.Fields("PasICD10").Value)
                bNyPas = oRs.Fields("NyPasient").Value
                sForrige = IkkeNull(oRs.Fields("PasForrigeTannlege").Value)
                'Trygd
                sFrikort = IkkeNull(oRs.Fields("PasFrikortDato").Value)
                ' Any non-empty frikort date marks the patient as a frikort holder. This flag
                ' drives the refund branches, the print decision and the total box.
                If sFrikort <> "" Then bFK = True
                sBehandler = IkkeNull(oRs.Fields("PasFrikortTrygdekontor").Value)
                bDO = oRs.Fields("DirekteOppgjor").Value
                sType = NoRefTypeLangTekst13(CType(CInt(IkkeNullTall(oRs.Fields("Regningtype").Value)), Norsk.OpusNRefType10))
                bRett = oRs.Fields("Rettighet").Value
                ' The settlement's bill type decides the refund rules, the category image and
                ' which sum columns are filled. It is converted through BNum and CInt from
                ' Regningtype.
                nRefTyp = CInt(mod_Tekniker.BNum(oRs.Fields("Regningtype").Value))
                nRefTypOppgj = nRefTyp
                ' RefusjonOrto selects the Bitt sub-image when it is 1 to 5. The value 100 marks
                ' full orthodontics for BittF, and 0 enables the BittF grand total.
                nOrtoRef = CInt(mod_Tekniker.BNum(oRs.Fields("RefusjonOrto").Value))
                ListeSmt = oRs.Fields("Sykdomslistepunkt").Value


                If nRefTyp = Norsk.OpusNRefType13.Bitt Then
                    sType = sType & " - " & SettRefProsent(CType(IkkeNullTall(oRs.Fields("RefusjonOrto").Value), Norsk.OpusNRefusion)) & "%"
                    ' Only the values 4 and 5 set bOrtoRef for Bitt. bOrtoRef then shows Image33
                    ' instead of Image34.
                    If nOrtoRef = 4 Or nOrtoRef = 5 Then
                        bOrtoRef = True
                    Else
                        bOrtoRef = False
                    End If
                Else
                    bOrtoRef = False
                End If

                ' The decision date is read only for YrkesSkade and is shown only in that
                ' category's boxes.
                If nRefTyp = Norsk.OpusNRefType13.YrkesSkade Then
                    If IsDate(oRs.Fields("TilsagnDato").Value) = True Then
                        sTilsDato = Format(oRs.Fields("TilsagnDato").Value, "Short Date").ToString
                    End If
                End If

                bTilskudd = oRs.Fields("DirekteGiro").Value
                sTannHpr = BStr(oRs.Fields("HPR").Value)
                ' The settlement is partial when DelOppgjorNr is above zero and Sluttregning is
                ' zero. For example, DelOppgjorNr 2 with Sluttregning 0 gives "Ja", while with
                ' Sluttregning 1 it gives "Nei".
                If BNum(oRs.Fields("DelOppgjorNr").Value) > 0.0# Then
                    If BNum(oRs.Fields("Sluttregning").Value) = 0.0# Then
                        bDeloppg = True
                    Else
                        bDeloppg = False
                    End If
                    sDeloppgnr = BStr(oRs.Fields("DelOppgjorNr").Value)
                Else
                    bDeloppg = False
                End If

                ' Teeth text is kept only for YrkesSkade, the same type that shows txtTeethNav.
                If nRefTyp = Norsk.OpusNRefType13.YrkesSkade Then
                    sTenner = BStr(oRs.Fields("Tenner").Value)
                End If
            End If

            sSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & TVR & " AND Kode NOT IN (32000,32001,22400)"
            ' Rounds the line count up to whole 16-row pages. For example, 17 lines give
            ' (17-1)\16+1 = 2 and 16 lines give 1. Because \ truncates toward zero, a count of 0
            ' gives (-1)\16+1 = 1.
            nCountRowsInTVRID = (CLng(sqlGet(sSQL, True, Nothing)) - 1) \ 16 + 1


            'Loop etter behandlingslinjene og legg inn første oppgjørsblankett
            oRs.Close()
            oRs = New ADODB.Recordset
            ' Uses the same code filter as the count query, so the excluded codes never reach the
            ' form rows or the totals.
            sSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & TVR & " AND Kode NOT IN (32000,32001,22400)"
            oRs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            nTilskTot = 0
            nEgenBetTot = 0
            nAnt = 1
            ' Skipped entirely when no settlement was found (TVR 0). After 16 lines it warns and
            ' stops, so later lines appear neither in the rows nor in the totals.
            Do While TVR > 0 AndAlso oRs.EOF = False
                If nAnt > 16 Then
                    MsgBox("Flere enn " & 16 & " behandlingslinjer funnet", MsgBoxStyle.Exclamation)
                    Exit Do
                End If


                'Få tak i andel Rikstrygden
                If mod_Tekniker.BNum(oRs.Fields("Refusjon").Value) >= 75.0# Then
                    nRefsjonX = oRs.Fields("Refusjon").Value - 75
                    nRefTyp = Norsk.OpusNRefType13.TUFKjort
                Else
                    nRefTyp = nRefTypOppgj
                    nRefsjonX = oRs.Fields("Refusjon").Value
                End If

                ' The treatment date BehDato is preferred, and the journal date is the fallback
                ' when BehDato is null.
                If IsDBNull(oRs.Fields("BehDato").Value) = False Then
                    sDatoX(nAnt) = Format(IkkeNull(oRs.Fields("BehDato").Value), "Short Date")
                Else
                    sDatoX(nAnt) = Format(IkkeNull(oRs.Fields("Dato").Value), "Short Date")
                End If
                ' Shows the tooth number followed by the surface text JOURNAL1.Flater builds from
                ' the five FL flags.
                sTanna(nAnt) = BStr(oRs.Fields("Tann").Value) & " " & _
                               JOURNAL1.Flater(CShort(mod_Tekniker.BNum(oRs.Fields("Tann").Value)), CBool(oRs.Fields("FL1").Value), CBool(oRs.Fields("FL2").Value), CBool(oRs.Fields("FL3").Value), CBool(oRs.Fields("FL4").Value), CBool(oRs.Fields("FL5").Value), 0, 0)
                ' The rate code drives the special-case adjustments below (501, 423, 504, the
                ' Allergi list, 705 to 707) and is printed in the text column.
                sSmtX(nAnt) = IkkeNull(oRs.Fields("TakstIDRef").Value)

                ' A count above 1 is kept only when the rate uses a count. Otherwise the row
                ' counts as 1, which multiplies RefHon below and hides the count column.
                If JOURNAL1.RateUsesNoOf(IkkeNullTall(oRs.Fields("Kode").Value)) And IkkeNullTall(oRs.Fields("CodeX").Value) > 1 Then
                    nAntallX(nAnt) = oRs.Fields("CodeX").Value
                Else
                    nAntallX(nAnt) = 1
                End If

                'Honorar
                If nRefTyp = Norsk.OpusNRefType13.Bitt Then
                    'Fordele honoraret
                    If bDO Then
                        nHonora(nAnt) = IkkeNullTall(oRs.Fields("FKHon").Value)
                    Else
                        nHonora(nAnt) = IkkeNullTall(oRs.Fields("FKHon1").Value)
                    End If
                ElseIf nRefTyp = Norsk.OpusNRefType13.BittF And nOrtoRef = 100 Then
                    'Bitt og Full Ortodonti: Fakturert honorar
                    If bDO Then
                        nHonora(nAnt) = IkkeNullTall(oRs.Fields("FKHon").Value)
                    Else
                        nHonora(nAnt) = IkkeNullTall(oRs.Fields("FKHon1").Value)
                    End If
                ElseIf nRefTyp = Norsk.OpusNRefType13.BittF And nOrtoRef <> 100 Then
                    'Bitt og ortodonti: Fakturert honorar = Honorar + Egenandel
                    nHonora(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value)
                    If bDO Then
                        'Rikstrygden med direkteoppgjør
                        If bFK Then
                            If BNum(nHonora(nAnt)) < BNum(oRs.Fields("RefHon").Value) Then
                                '-- Egenandel
                                If nRefsjonX = 6 Then
                                    nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon").Value)
                                Else
                                    nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon").Value)
                                End If
                            Else
                                If nRefsjonX = 6 Then
                                    nRefunda(nAnt) = IkkeNullTall(oRs.Fields("RefHon").Value) * BNum(nAntallX(nAnt)) / 2
                                Else
                                    nRefunda(nAnt) = IkkeNullTall(oRs.Fields("RefHon").Value) * BNum(nAntallX(nAnt))
                                End If
                            End If
                        Else
                            nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon").Value)
                        End If
                    Else
                        nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon1").Value)
                    End If
                ElseIf nRefTyp = Norsk.OpusNRefType13.PerioB Or nRefTyp = Norsk.OpusNRefType13.TUF Or nRefTyp = Norsk.OpusNRefType13.ErklYrkesskade Or nRefTyp = Norsk.OpusNRefType13.Attrisjon Or nRefTyp = Norsk.OpusNRefType13.Hypo Or nRefTyp = Norsk.OpusNRefType13.Allergi Or nRefTyp = Norsk.OpusNRefType13.TannskadeA Or nRefTyp = Norsk.OpusNRefType13.RøntgenLege Or nRefTyp = Norsk.OpusNRefType13.US75år Then
                    If nRefsjonX = 6 Then
                        If nRefTyp = Norsk.OpusNRefType13.PerioB Then
                            nEgenBetX(nAnt) = 0
                        Else
                            nEgenBetX(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value) - Math.Round(CDec(IkkeNullTall(oRs.Fields("FKHon2").Value)), 0)
                        End If
                    End If
                    nHonora(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value)
                    If bDO Then
                        'Rikstrygden med direkteoppgjør
                        If bFK Then
                            If BNum(nHonora(nAnt)) < BNum(oRs.Fields("RefHon").Value) Then
                                '-- Egenandel
                                If nRefsjonX = 6 Then
                                    ' The half refund is rounded with Math.Round on a Decimal,
                                    ' which rounds halves to even. For example, RefHon 301 with
                                    ' count 1 gives 150.5, which becomes 150, while 303 gives
                                    ' 151.5, which becomes 152.
                                    nRefunda(nAnt) = Math.Round(CDec(IkkeNullTall(oRs.Fields("RefHon").Value) * BNum(nAntallX(nAnt)) / 2))
                                Else
                                    nRefunda(nAnt) = IkkeNullTall(oRs.Fields("RefHon").Value) * BNum(nAntallX(nAnt))
                                End If
                            Else
                                If nRefsjonX = 6 Then
                                    nRefunda(nAnt) = Math.Round(CDec(IkkeNullTall(oRs.Fields("RefHon").Value) * BNum(nAntallX(nAnt)) / 2))
                                Else
                                    nRefunda(nAnt) = IkkeNullTall(oRs.Fields("RefHon").Value) * BNum(nAntallX(nAnt))
                                End If
                            End If
                        Else
                            If BNum(nHonora(nAnt)) < BNum(oRs.Fields("RefHon").Value) Then
                                If nRefsjonX = 6 Then
                                    nRefunda(nAnt) = Math.Round(CDec(IkkeNullTall(oRs.Fields("RefHon").Value) * BNum(nAntallX(nAnt)) / 2))
                                Else
                                    nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon").Value)
                                End If
                            Else
                                If nRefsjonX = 6 Then
                                    nRefunda(nAnt) = Math.Round(CDec(IkkeNullTall(oRs.Fields("RefHon").Value) * BNum(nAntallX(nAnt)) / 2))
                                Else
                                    nRefunda(nAnt) = IkkeNullTall(oRs.Fields("RefHon").Value) * BNum(nAntallX(nAnt))
                                End If
                            End If
                        End If
                    Else
                        ' Without direct settlement, nRefsjonX 6 always takes the rounded half of
                        ' RefHon times the count. Otherwise FKHon1 is the refund when the fee is
                        ' below RefHon, and RefHon times the count when it is not.
                        If nRefsjonX = 6 Then
                            nRefunda(nAnt) = Math.Round(CDec(IkkeNullTall(oRs.Fields("RefHon").Value) * BNum(nAntallX(nAnt)) / 2))
                        Else
                            If nHonora(nAnt) < IkkeNullTall(oRs.Fields("RefHon").Value) Then
                                nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon1").Value)
                            Else
                                nRefunda(nAnt) = IkkeNullTall(oRs.Fields("RefHon").Value) * BNum(nAntallX(nAnt))
                            End If
                        End If
                    End If
                ElseIf nRefTyp = Norsk.OpusNRefType13.TUFKjort Then
                    If bDO Then
                        nHonora(nAnt) = IkkeNullTall(oRs.Fields("FKHon").Value)
                    Else
                        nHonora(nAnt) = IkkeNullTall(oRs.Fields("FKHon1").Value)
                    End If
                    nRefunda(nAnt) = 0
                Else
                    ' Any other type shows FKHon2 rounded to whole units as the fee, and FKHon or
                    ' FKHon1 as the refund.
                    nHonora(nAnt) = Math.Round(CDec(IkkeNullTall(oRs.Fields("FKHon2").Value)))

                    If bDO Then
                        nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon").Value)
                    Else
                        nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon1").Value)
                    End If

                End If

                ' Own share is derived from fee and refund. When both are negative, it is their
                ' difference. When the refund exceeds the fee, the refund is capped at the fee and
                ' the own share is 0 (fee 300, refund 350 gives refund 300 and own 0). With
                ' nRefsjonX 6, it is the difference of the rounded values. Otherwise it is the
                ' plain difference. PerioB always gets 0.
                If BNum(nHonora(nAnt)) < 0.0# And BNum(nRefunda(nAnt)) < 0.0# Then
                    If nRefTyp = Norsk.OpusNRefType13.PerioB Then
                        nEgenBetX(nAnt) = 0
                    Else
                        nEgenBetX(nAnt) = mod_Tekniker.BNum(nHonora(nAnt)) - BNum(nRefunda(nAnt))
                    End If
                ElseIf BNum(nHonora(nAnt)) < BNum(nRefunda(nAnt)) Then
                    nRefunda(nAnt) = BNum(nHonora(nAnt))
                    nEgenBetX(nAnt) = 0
                ElseIf nRefsjonX = 6 Then
                    If nRefTyp = Norsk.OpusNRefType13.PerioB Then
                        nEgenBetX(nAnt) = 0
                    Else
                        nEgenBetX(nAnt) = Math.Round(CDec(BNum(nHonora(nAnt)))) - Math.Round(CDec(BNum(nRefunda(nAnt))))
                    End If
                Else
                    If nRefTyp = Norsk.OpusNRefType13.PerioB Then
                        nEgenBetX(nAnt) = 0
                    Else
                        nEgenBetX(nAnt) = BNum(nHonora(nAnt)) - BNum(nRefunda(nAnt))
                    End If
                End If

                'Justering av oppgave for spesielle takster type Henvisning til ikke refererbare regningtyper
                If sSmtX(nAnt) = "501" Then
                    If bDO Then
                        If IsRefTakst13(nRefTyp) Then
                            nHonora(nAnt) = ""
                            If bFK Then
                                'Refererbare takster og Frikort pasient
                                nRefunda(nAnt) = BNum(oRs.Fields("RefHon").Value)
                                nEgenBetX(nAnt) = BNum(oRs.Fields("FKHon2").Value) - BNum(oRs.Fields("RefHon").Value)
                            End If
                        End If
                    Else
                        If IsRefTakst13(nRefTyp) Then
                        End If
                    End If
                End If
                'Justering av oppgave for spesielle takster type Tannregulering
                If sSmtX(nAnt) = "423" Or sSmtX(nAnt) = "504" Then
                    If IsRefTakst13(nRefTyp) Then
                        If IsFrikortRef09(nRefTyp, "") Then
                            If bFK Then
                                '100% Frikort og Direkteoppgjør
                                nHonora(nAnt) = ""
                                If bDO Then
                                    nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value) / 100 * 80
                                    If nRefTyp = Norsk.OpusNRefType13.PerioB Then
                                        nEgenBetX(nAnt) = 0
                                    Else
                                        nEgenBetX(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                Else
                                    nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value) / 100 * 80
                                    nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value) / 100 * 80
                                    If nRefTyp = Norsk.OpusNRefType13.PerioB Then
                                        nEgenBetX(nAnt) = 0
                                    Else
                                        nEgenBetX(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                End If
                            Else
                                'Kun 100% Frikort
                                nHonora(nAnt) = ""
                                nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value) / 100 * 80
                                If nRefTyp = Norsk.OpusNRefType13.PerioB Then
                                    nEgenBetX(nAnt) = 0
                                Else
                                    nEgenBetX(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value) / 100 * 20
                                End If
                            End If
                        Else
                            'Refererbare takster 
                            nHonora(nAnt) = ""
                            nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value) / 100 * 80
                            If nRefTyp = Norsk.OpusNRefType13.PerioB Then
                                nEgenBetX(nAnt) = 0
                            Else
                                nEgenBetX(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value) / 100 * 20
                            End If
                        End If
                    Else
                        ' Non-referable frikort types: frikort patients get the 80/20 split, and
                        ' other patients show only FKHon as the fee with blank refund and own
                        ' share. Any other type shows the fee with refund 0 and own share 0.
                        If IsFrikortRef09(nRefTyp, "") Then
                            'Ikke Refereberbare takster og Frikort Pasient
                            If bFK Then
                                nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value) / 100 * 80
                                If nRefTyp = Norsk.OpusNRefType13.PerioB Then
                                    nEgenBetX(nAnt) = 0
                                Else
                                    nEgenBetX(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value) / 100 * 20
                                End If
                            Else
                                nHonora(nAnt) = (IkkeNullTall(oRs.Fields("FKHon").Value))
                                nRefunda(nAnt) = ""
                                nEgenBetX(nAnt) = ""
                            End If
                        Else
                            If bDO Then
                                If nRefTyp = Norsk.OpusNRefType13.TUF Or nRefTyp = Norsk.OpusNRefType13.TUFKjort Then
                                    nRefunda(nAnt) = 0
                                    nHonora(nAnt) = IkkeNullTall(oRs.Fields("FKHon").Value)
                                Else
                                    nHonora(nAnt) = IkkeNullTall(oRs.Fields("FKHon").Value)
                                    nRefunda(nAnt) = 0
                                End If
                            Else
                                If nRefTyp = Norsk.OpusNRefType13.TUF Or nRefTyp = Norsk.OpusNRefType13.TUFKjort Then
                                    nRefunda(nAnt) = 0
                                    nHonora(nAnt) = IkkeNullTall(oRs.Fields("FKHon1").Value)
                                Else
                                    nHonora(nAnt) = IkkeNullTall(oRs.Fields("FKHon1").Value)
                                    nRefunda(nAnt) = 0
                                End If
                            End If
                            nEgenBetX(nAnt) = 0
                        End If
                    End If
                End If
                'Justering av oppgave for spesielle takster type Allergi.
                If nRefTyp = Norsk.OpusNRefType13.Hypo OrElse nRefTyp = Norsk.OpusNRefType13.Allergi Then
                    sLtrText = sSmtX(nAnt)
                    Select Case sLtrText
                        Case "201", "202", "203", "204", "210", "211", "212", _
                              "301", "302", "303", "304", "306"

                            If bDO Then
                                nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon").Value)
                            Else
                                nRefunda(nAnt) = IkkeNullTall(oRs.Fields("FKHon1").Value)
                            End If

                        Case Else

                    End Select

                End If
                'Farge
                If nRefTyp = Norsk.OpusNRefType13.TUF Or nRefTyp = Norsk.OpusNRefType13.ErklYrkesskade Or nRefTyp = Norsk.OpusNRefType13.BittF Then
                    ' For these types, when Hon is below (RefBel − RefHon) times the count, the
                    ' own share becomes (FKHon2 − FKHon) times the count. For example, Hon 100,
                    ' RefBel 500, RefHon 300 and count 1 gives 100 < 200, so the own share is
                    ' FKHon2 − FKHon.
                    If mod_Tekniker.BNum(oRs.Fields("Hon").Value) < (oRs.Fields("RefBel").Value - oRs.Fields("RefHon").Value) * BNum(nAntallX(nAnt)) Then
                        nEgenBetX(nAnt) = (mod_Tekniker.BNum(oRs.Fields("FKHon2").Value) - mod_Tekniker.BNum(oRs.Fields("FKHon").Value)) * BNum(nAntallX(nAnt))
                    End If
                End If

                ' PerioB never shows an own share. Only rate 501 with Refusjon 10 moves the whole
                ' FKHon2 into own share and zeroes the fee and the refund.
                If nRefTyp = Norsk.OpusNRefType13.PerioB Then
                    nEgenBetX(nAnt) = ""
                    If sSmtX(nAnt) = "501" And oRs.Fields("Refusjon").Value = 10 Then
                        nHonora(nAnt) = 0
                        nRefunda(nAnt) = 0
                        nEgenBetX(nAnt) = IkkeNullTall(oRs.Fields("FKHon2").Value)
                    End If
                End If

                ' SAMK rates 705, 706 and 707 show no own share, and BNum then counts that empty
                ' cell in the own-share total.
                If nRefTyp = Norsk.OpusNRefType13.SAMK Then
                    sKortUtl = sSmtX(nAnt)
                    Select Case sKortUtl
                        Case "705"
                            nEgenBetX(nAnt) = ""
                        Case "706"
                            nEgenBetX(nAnt) = ""
                        Case "707"
                            nEgenBetX(nAnt) = ""
                    End Select
                End If

                'Dette er ett tilfelle av mange hvor Periobehandling er ulikt de andre i refusjonsordningen
                '10% egenandel er refundert, periobehandling er uten egenandel

                'Legger sammen egenandel og refusjon for Perioskjema B
                nTilskTot = New Decimal(CDbl(nTilskTot) + BNum(nRefunda(nAnt)))
                nEgenBetTot = New Decimal(CDbl(nEgenBetTot) + BNum(nEgenBetX(nAnt)))
                nHonorTot = New Decimal(CDbl(nHonorTot) + BNum(nHonora(nAnt)))

                'Fjerne 0 i arket som ikke blir summert
                If nRefunda(nAnt) = "0" Then nRefunda(nAnt) = ""
                If nEgenBetX(nAnt) = "0" Then nEgenBetX(nAnt) = ""
                If nHonora(nAnt) = "0" Then nHonora(nAnt) = ""
                nAnt += 1
                oRs.MoveNext()
            Loop
            oRs.Close()
            oRs = Nothing
            ' Restores the settlement's type, so a per-line TUFKjort switch does not affect the
            ' totals, the category image or the column choice.
            nRefTyp = nRefTypOppgj

            ' nRefTyp here is the type loaded from TKassen again. It decides the own-share total,
            ' the category box and which sum fields are filled.
            If Not IsRefTakst13(nRefTyp) Then
                If nRefTyp = Norsk.OpusNRefType13.PerioB Then
                    nEgenBetTot = CDec(0.0)
                Else
                    nEgenBetTot = CDec(0.0)
                End If
            End If

            ' These types get an own-share total of zero. The remaining listed cases keep the
            ' summed own share.
            Select Case nRefTyp
                Case Norsk.OpusNRefType13.PerioB, Norsk.OpusNRefType13.Attrisjon, Norsk.OpusNRefType13.Hypo, Norsk.OpusNRefType13.Allergi, Norsk.OpusNRefType13.TannskadeA, Norsk.OpusNRefType13.RøntgenLege, Norsk.OpusNRefType13.US75år
                    If nRefTyp = Norsk.OpusNRefType13.PerioB Then
                        nEgenBetTot = CDec(0.0)
                    Else
                        nEgenBetTot = CDec(0.0)

                    End If
                Case Norsk.OpusNRefType13.TannskadeB
                Case Norsk.OpusNRefType13.MEvne
                Case Norsk.OpusNRefType13.ErklYrkesskade
                Case Norsk.OpusNRefType13.TUFKjort
            End Select
            ' Full-orthodontics BittF shows only fees, so its own-share total is zeroed.
            If nRefTyp = Norsk.OpusNRefType13.BittF And nOrtoRef = 100 Then
                'Bitt og Full Ortodonti: Fkurt honorar
                nEgenBetTot = CDec(0.0)
            End If

            ' Default amount for the report's CanvasTag: refund plus own share for frikort
            ' patients, refund alone otherwise. The tag is usually recomputed from the sum boxes
            ' after the report is filled.
            If bFK = True Then
                sSumTot = nTilskTot + nEgenBetTot

            Else
                sSumTot = nTilskTot
            End If
            sNoterRef = TVR
            If UpgradeSupport.objPas.ContactType = -32000 Then
                bSkriv = True
            ElseIf bForce = False Then
                If bFK = True Then
                    If bDO = False Then
                        bSkriv = True
                    Else
                        bSkriv = False
                    End If
                Else
                    'Direkteoppgjor
                    If bDO = True Then
                        If nEgenBetTot > 0.0# Then
                            bSkrivKopi = True
                        End If
                    Else
                        bSkriv = True
                        If nEgenBetTot > 0.0# Then
                            bSkrivKopi = True
                        End If
                    End If
                End If
            Else
                bSkriv = True
                If bFK = True Then
                    bSkrivKopi = False
                Else
                    If nEgenBetTot > 0.0# Then
                        bSkrivKopi = True
                    End If
                End If
            End If
        Else
            bSkriv = True
            bSkrivKopi = True
        End If
        If nRefTyp = Norsk.OpusNRefType13.PerioB Then
            nEgenBetTot = 0.0#
        End If

        'Trykk utskriften del I
        If bSkriv = True Then
            ' Part I. Its ID and sID both come from sNoterRef, so a blank form carries 0.
            rptX1 = New rptNoTRefusjon13

            With rptX1
                .ID = CLng(sNoterRef)
                .Detail.Tag = TOCItem

                'Pasient
                .lblName.Text = sNavn
                .lblSSN.Text = sFodt
                .lblAddress.Text = sAdresse

                ' Diagnose
                .lblDiagnosis.Text = sDiag
                .lblICD10.Text = sICD10

                ' Trygd
                ' Fritak for selvbetaling
                ' Fra og med 100% stemplinger
                .lblIssueDate.Text = sFrikort
                .lblIssuedBy.Text = sBehandler
                ' Refusjonstype

                If jrID > 0 Then
                    If nRefTyp = Norsk.OpusNRefType13.Bitt Then
                        If bOrtoRef = True Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If
                    'Tilskudd ogsa tilskudd 
                    If bRett = True Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    Select Case nRefTyp
                        Case Norsk.OpusNRefType13.sMT
                            .ImageMedTilstand.Visible = True
                        Case Norsk.OpusNRefType13.LKGSpalte
                            .ImageLeppeKjeveGane.Visible = True
                        Case Norsk.OpusNRefType13.Kreft
                            .ImageSvulster.Visible = True
                        Case Norsk.OpusNRefType13.IB
                            .ImageInfektionsForebygg.Visible = True
                        Case Norsk.OpusNRefType13.SAMK
                            .ImageAnomali.Visible = True
                        Case Norsk.OpusNRefType13.PerioA
                            .ImagePerdoA.Visible = True
                        Case Norsk.OpusNRefType13.PerioB
                            .ImagePerdoB.Visible = True
                        Case Norsk.OpusNRefType13.TUF, Norsk.OpusNRefType13.TUFKjort
                            .ImageTUF.Visible = True
                        Case Norsk.OpusNRefType13.BittF
                            .ImageBittAnomaliExam.Visible = True
                        Case Norsk.OpusNRefType13.Bitt
                            ' Each RefusjonOrto value from 1 to 5 shows one sub-image under Bitt.
                            ' Any other value shows none.
                            Select Case nOrtoRef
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
                        Case Norsk.OpusNRefType13.Attrisjon
                            .ImageAttrition.Visible = True
                        Case Norsk.OpusNRefType13.Hypo
                            .ImageHypoSaliv.Visible = True
                        Case Norsk.OpusNRefType13.Allergi
                            .ImageAllergi.Visible = True
                        ' YrkesSkade is the only category that also fills the teeth and
                        ' decision-date text boxes.
                        Case Norsk.OpusNRefType13.YrkesSkade
                            .ImageYrkesskade.Visible = True
                            .txtTeethNav.Text = sTenner
                            .txtVedtaktsDatoNav.Text = sTilsDato
                        Case Norsk.OpusNRefType13.Krigspensjon
                            .imgKrigsPension.Visible = True
                        Case Norsk.OpusNRefType13.TannskadeA
                            .ImageOlyckeOmfattande.Visible = True
                        Case Norsk.OpusNRefType13.TannskadeB
                            .ImageTannskadeTrauma.Visible = True
                        Case Norsk.OpusNRefType13.MEvne
                            .ImageEgenOmsorg.Visible = True
                        Case Norsk.OpusNRefType13.ErklYrkesskade
                            .imgTadlegeErklaringYrkesskade.Visible = True
                        Case Norsk.OpusNRefType13.RøntgenLege
                            .imgXray.Visible = True
                        Case Norsk.OpusNRefType13.US75år
                            .imgUS75år.Visible = True
                    End Select
                End If
            End With

            With rptX1
                If jrID > 0 Then
                    ' Tannlege
                    .lblTannlegeHpr.Text = sTannHpr

                    'Delopgjør 
                    If bDeloppg = True Then
                        ' Exactly one of the Ja and Nei images is shown for partial settlement,
                        ' and likewise for direct settlement.
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If

                    If bDO = True Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If
                End If


                ' Binds all 16 rows, empty ones included. Each row adds a report field and points
                ' the control of the same name at it, so the layout must contain controls named
                ' txtDate1 to txtDate16, txtTooth1 to txtTooth16, and so on.
                nAnt = 1

                Do
                    ' The date field is bound only when the row has a date. The short-date text is
                    ' parsed again with the current culture before it is shown.
                    If sDatoX(nAnt) <> "" Then
                        .Fields.Add("txtDate" & nAnt)
                        .Fields("txtDate" & nAnt).Value = DateTime.Parse(sDatoX(nAnt).ToString()).ToShortDateString
                        .Detail.Controls.Item("txtDate" & nAnt).DataField = "txtDate" & nAnt
                    End If
                    .Fields.Add("txtTooth" & nAnt)
                    .Fields.Item("txtTooth" & nAnt).Value = sTanna(nAnt)

                    .Detail.Controls.Item("txtTooth" & nAnt).DataField = "txtTooth" & nAnt

                    .Fields.Add("txtText" & nAnt)
                    .Fields.Item("txtText" & nAnt).Value = sSmtX(nAnt)
                    .Detail.Controls.Item("txtText" & nAnt).DataField = "txtText" & nAnt

                    'Fjerner refusjonsbeløp og egenandel som ikke blir summert på linjene
                    Select Case nRefTyp
                        Case Norsk.OpusNRefType13.PerioA, Norsk.OpusNRefType13.SAMK
                            .Fields.Add("txtRefund" & nAnt)
                            .Fields.Item("txtRefund" & nAnt).Value = nRefunda(nAnt)
                            .Detail.Controls.Item("txtRefund" & nAnt).DataField = "txtRefund" & nAnt

                            .Fields.Add("txtOwnRisk" & nAnt)
                            .Fields.Item("txtOwnRisk" & nAnt).Value = nEgenBetX(nAnt)
                            .Detail.Controls.Item("txtOwnRisk" & nAnt).DataField = "txtOwnRisk" & nAnt

                        Case Norsk.OpusNRefType13.BittF
                            If nOrtoRef = 100 Then
                                'Bitt og Full Ortodonti: Fkurt honorar
                                .Fields.Add("txtRate" & nAnt)
                                .Fields.Item("txtRate" & nAnt).Value = nHonora(nAnt)
                                .Detail.Controls.Item("txtRate" & nAnt).DataField = "txtRate" & nAnt
                            Else
                                .Fields.Add("txtRefund" & nAnt)
                                .Fields.Item("txtRefund" & nAnt).Value = nRefunda(nAnt)
                                .Detail.Controls.Item("txtRefund" & nAnt).DataField = "txtRefund" & nAnt
                                .Fields.Add("txtOwnRisk" & nAnt)
                                .Fields.Item("txtOwnRisk" & nAnt).Value = nEgenBetX(nAnt)
                                .Detail.Controls.Item("txtOwnRisk" & nAnt).DataField = "txtOwnRisk" & nAnt
                            End If

                        Case Norsk.OpusNRefType13.PerioB, Norsk.OpusNRefType13.Attrisjon, Norsk.OpusNRefType13.Hypo, Norsk.OpusNRefType13.Allergi, Norsk.OpusNRefType13.TannskadeA, Norsk.OpusNRefType13.RøntgenLege
                            .Fields.Add("txtRefund" & nAnt)
                            .Fields.Item("txtRefund" & nAnt).Value = nRefunda(nAnt)
                            .Detail.Controls.Item("txtRefund" & nAnt).DataField = "txtRefund" & nAnt
                        Case Else
                            .Fields.Add("txtRate" & nAnt)
                            .Fields.Item("txtRate" & nAnt).Value = nHonora(nAnt)
                            .Detail.Controls.Item("txtRate" & nAnt).DataField = "txtRate" & nAnt
                    End Select

                    ' The count column is bound only when more than one unit was charged.
                    If mod_Tekniker.BNum(nAntallX(nAnt)) > 1 Then
                        .Fields.Add("txtAntall" & nAnt)
                        .Fields.Item("txtAntall" & nAnt).Value = nAntallX(nAnt)
                        .Detail.Controls.Item("txtAntall" & nAnt).DataField = "txtAntall" & nAnt
                    End If

                    nAnt = nAnt + 1
                Loop While nAnt <= 16


                If jrID > 0 Then

                    ' Honorar, Refusjon og Egenandel
                    Select Case nRefTyp
                        Case Norsk.OpusNRefType13.PerioA, Norsk.OpusNRefType13.SAMK
                            .txtSumRefund.Text = nTilskTot
                            .txtSumOwnRisk.Text = nEgenBetTot

                        Case Norsk.OpusNRefType13.BittF
                            If nOrtoRef = 100 Then
                                'Bitt og Full Ortodonti: Fkurt honorar

                                .txtSumHonorar.Text = nHonorTot
                            Else
                                .txtSumRefund.Text = nTilskTot
                                .txtSumOwnRisk.Text = nEgenBetTot

                            End If
                        Case Norsk.OpusNRefType13.PerioB, Norsk.OpusNRefType13.Attrisjon, Norsk.OpusNRefType13.Hypo, Norsk.OpusNRefType13.Allergi, Norsk.OpusNRefType13.TannskadeA, Norsk.OpusNRefType13.RøntgenLege
                            .txtSumRefund.Text = nTilskTot
                        Case Norsk.OpusNRefType13.YrkesSkade
                            .txtSumHonorar.Text = nHonorTot
                        Case Norsk.OpusNRefType13.sMT
                            .txtListedSmtCode.Text = ListeSmt
                            .txtSumHonorar.Text = nHonorTot
                        Case Else
                            .txtSumHonorar.Text = nHonorTot
                    End Select


                    ' The grand total box is filled only for frikort patients, either with a
                    ' frikort-referable type other than BittF, or with BittF and RefusjonOrto 0.
                    If bFK = True Then
                        'Sum totalt: forskling mellom Frikort og 100% frikort med Ortondi
                        If IsFrikortRef09(nRefTyp, "") And nRefTyp <> Norsk.OpusNRefType13.BittF Then
                            .txtSumTotal.Text = nTilskTot + nEgenBetTot
                        ElseIf nRefTyp = Norsk.OpusNRefType13.BittF And nOrtoRef = 0 Then
                            .txtSumTotal.Text = nTilskTot + nEgenBetTot
                        End If

                    End If

                    'adresse 
                    .lblDate.Text = sActDate

                    ' Tannlege
                    .lblDentistName.Text = sHVD

                    ' Tell.nr
                    .lblDentistTel.Text = sHPR

                    'gaten
                    .lblDentistAddress.Text = strAddr

                    '. postnr og stedes
                    .lblDentistPostOffice.Text = sPostNrSt

                    'Refnr ( TVR)
                    .lblID.Text = "ID: " & sNoterRef

                    'orgnr
                    .lblHprNumber.Text = WkrPrint.ProviderID
                End If


                ' Document name used for the generated document, alongside the print job name
                ' built from it plus the ID.
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"

                ' Shows the copy-I marker and hides the copy-II one. Part II reverses this.
                .imgCopyI.Visible = True
                .imgCopyII.Visible = False
                .CanvasTag = sNavn & ", kr " & sSumTot
                ' The tag amount is recomputed from the filled sum boxes. In VB, + binds tighter
                ' than &, so the BNum values are added before being joined to the name. For
                ' example, refund 800 and own share 200 for a frikort patient give "name, kr
                ' 1000". Non-referable types add all three boxes.
                If IsRefTakst13(nRefTyp) Then
                    'Endre sSumTot for BittF uten Ortodoni : BittF discount skal ikke påvirke retur beløp
                    If nRefTyp = Norsk.OpusNRefType13.BittF Then
                        If nOrtoRef = 100 Then
                            .CanvasTag = sNavn & ", kr " & BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                        ElseIf bFK = True Then
                            .CanvasTag = sNavn & ", kr " & BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                        Else
                            .CanvasTag = sNavn & ", kr " & BNum(.txtSumRefund.Text)
                        End If
                    Else
                        If bFK = True Then
                            .CanvasTag = sNavn & ", kr " & BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                        Else
                            .CanvasTag = sNavn & ", kr " & BNum(.txtSumRefund.Text)
                        End If
                    End If
                Else
                    .CanvasTag = sNavn & ", kr " & BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                End If
                .sID = CLng(sNoterRef)
                ' Run builds the pages. It must happen before the report is returned, printed, or
                ' has its pages copied.
                .Run()

                SkrivNoTrygdSkjema13 = rptX1


                ' Utskrift direkte til skriver
                If PrintRpt = True Then
                    PrintUI.PrintReport(rptX1, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & sNoterRef, PrintType.PRINTER_AUTO_END_DOCKED)
                End If
            End With
            rptX1 = Nothing
            ' Lets the UI process pending messages before part II is built.
            Application.DoEvents()
        End If 'END 1
        '-------

        If bSkrivKopi = True Then

            'Del II
            '-------
            rptX2 = New rptNoTRefusjon13

            With rptX2
                .ID = CLng(sNoterRef)
                .Detail.Tag = TOCItem

                'Pasient
                .lblName.Text = sNavn
                .lblSSN.Text = sFodt
                .lblAddress.Text = sAdresse

                ' Diagnose
                .lblDiagnosis.Text = sDiag
                .lblICD10.Text = sICD10

                ' Trygd
                ' Fritak for selvbetaling
                ' Fra og med 100% stemplinger
                .lblIssueDate.Text = sFrikort
                .lblIssuedBy.Text = sBehandler
                ' Refusjonstype


                If jrID > 0 Then
                    If nRefTyp = Norsk.OpusNRefType13.Bitt Then
                        If bOrtoRef = True Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If
                    'Tilskudd ogsa Tilskudd
                    If bRett = True Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    Select Case nRefTyp
                        Case Norsk.OpusNRefType13.sMT
                            .ImageMedTilstand.Visible = True
                        Case Norsk.OpusNRefType13.LKGSpalte
                            .ImageLeppeKjeveGane.Visible = True
                        Case Norsk.OpusNRefType13.Kreft
                            .ImageSvulster.Visible = True
                        Case Norsk.OpusNRefType13.IB
                            .ImageInfektionsForebygg.Visible = True
                        Case Norsk.OpusNRefType13.SAMK
                            .ImageAnomali.Visible = True
                        Case Norsk.OpusNRefType13.PerioA
                            .ImagePerdoA.Visible = True
                        Case Norsk.OpusNRefType13.PerioB
                            .ImagePerdoB.Visible = True
                        Case Norsk.OpusNRefType13.TUF, Norsk.OpusNRefType13.TUFKjort
                            .ImageTUF.Visible = True
                        Case Norsk.OpusNRefType13.BittF
                            .ImageBittAnomaliExam.Visible = True
                        Case Norsk.OpusNRefType13.Bitt
                            Select Case nOrtoRef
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
                        Case Norsk.OpusNRefType13.Attrisjon
                            .ImageAttrition.Visible = True
                        Case Norsk.OpusNRefType13.Hypo
                            .ImageHypoSaliv.Visible = True
                        Case Norsk.OpusNRefType13.Allergi
                            .ImageAllergi.Visible = True
                        Case Norsk.OpusNRefType13.YrkesSkade
                            .ImageYrkesskade.Visible = True
                            .txtTeethNav.Text = sTenner
                            .txtVedtaktsDatoNav.Text = sTilsDato
                        Case Norsk.OpusNRefType13.Krigspensjon
                            .imgKrigsPension.Visible = True
                        Case Norsk.OpusNRefType13.TannskadeA
                            .ImageOlyckeOmfattande.Visible = True
                        Case Norsk.OpusNRefType13.TannskadeB
                            .ImageTannskadeTrauma.Visible = True
                        Case Norsk.OpusNRefType13.MEvne
                            .ImageEgenOmsorg.Visible = True
                        Case Norsk.OpusNRefType13.ErklYrkesskade
                            .imgTadlegeErklaringYrkesskade.Visible = True
                        Case Norsk.OpusNRefType13.RøntgenLege
                            .imgXray.Visible = True
                        Case Norsk.OpusNRefType13.US75år
                            .imgUS75år.Visible = True
                    End Select
                End If
            End With


            With rptX2
                If jrID > 0 Then
                    ' Tannlege
                    .lblTannlegeHpr.Text = sTannHpr

                    'Delopgjør 
                    If bDeloppg = True Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If

                    If bDO = True Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If
                End If
            End With

            nAnt = 1

            Do

                With rptX2
                    If sDatoX(nAnt) <> "" Then
                        .Fields.Add("txtDate" & nAnt)
                        .Fields("txtDate" & nAnt).Value = DateTime.Parse(sDatoX(nAnt).ToString).ToShortDateString
                        .Detail.Controls.Item("txtDate" & nAnt).DataField = "txtDate" & nAnt
                    End If
                    .Fields.Add("txtTooth" & nAnt)
                    .Fields("txtTooth" & nAnt).Value = sTanna(nAnt)

                    .Detail.Controls.Item("txtTooth" & nAnt).DataField = "txtTooth" & nAnt

                    .Fields.Add("txtText" & nAnt)
                    .Fields("txtText" & nAnt).Value = sSmtX(nAnt)
                    .Detail.Controls.Item("txtText" & nAnt).DataField = "txtText" & nAnt

                    Select Case nRefTyp
                        Case Norsk.OpusNRefType13.PerioA, Norsk.OpusNRefType13.SAMK
                            .Fields.Add("txtRefund" & nAnt)
                            .Fields.Item("txtRefund" & nAnt).Value = nRefunda(nAnt)
                            .Detail.Controls.Item("txtRefund" & nAnt).DataField = "txtRefund" & nAnt
                            .Fields.Add("txtOwnRisk" & nAnt)
                            .Fields.Item("txtOwnRisk" & nAnt).Value = nEgenBetX(nAnt)
                            .Detail.Controls.Item("txtOwnRisk" & nAnt).DataField = "txtOwnRisk" & nAnt

                        Case Norsk.OpusNRefType13.BittF
                            If nOrtoRef = 100 Then
                                'Bitt og Full Ortodonti: Fkurt honorar
                                .Fields.Add("txtRate" & nAnt)
                                .Fields.Item("txtRate" & nAnt).Value = nHonora(nAnt)
                                .Detail.Controls.Item("txtRate" & nAnt).DataField = "txtRate" & nAnt
                            Else
                                .Fields.Add("txtRefund" & nAnt)
                                .Fields.Item("txtRefund" & nAnt).Value = nRefunda(nAnt)
                                .Detail.Controls.Item("txtRefund" & nAnt).DataField = "txtRefund" & nAnt
                                .Fields.Add("txtOwnRisk" & nAnt)
                                .Fields.Item("txtOwnRisk" & nAnt).Value = nEgenBetX(nAnt)
                                .Detail.Controls.Item("txtOwnRisk" & nAnt).DataField = "txtOwnRisk" & nAnt
                            End If

                        Case Norsk.OpusNRefType13.PerioB, Norsk.OpusNRefType13.Attrisjon, Norsk.OpusNRefType13.Hypo, Norsk.OpusNRefType13.Allergi, Norsk.OpusNRefType13.TannskadeA, Norsk.OpusNRefType13.RøntgenLege
                            .Fields.Add("txtRefund" & nAnt)
                            .Fields.Item("txtRefund" & nAnt).Value = nRefunda(nAnt)
                            .Detail.Controls.Item("txtRefund" & nAnt).DataField = "txtRefund" & nAnt
                        Case Else
                            .Fields.Add("txtRate" & nAnt)
                            .Fields.Item("txtRate" & nAnt).Value = nHonora(nAnt)
                            .Detail.Controls.Item("txtRate" & nAnt).DataField = "txtRate" & nAnt
                    End Select

                    If mod_Tekniker.BNum(nAntallX(nAnt)) > 1 Then
                        .Fields.Add("txtAntall" & nAnt)
                        .Fields.Item("txtAntall" & nAnt).Value = nAntallX(nAnt)
                        .Detail.Controls.Item("txtAntall" & nAnt).DataField = "txtAntall" & nAnt
                    End If
                End With

                nAnt = nAnt + 1
            Loop While nAnt <= 16

            If jrID > 0 Then
                Select Case nRefTyp

                    Case Norsk.OpusNRefType13.PerioB, Norsk.OpusNRefType13.PerioA, Norsk.OpusNRefType13.SAMK
                        rptX2.txtSumRefund.Text = nTilskTot
                        rptX2.txtSumOwnRisk.Text = nEgenBetTot

                    Case Norsk.OpusNRefType13.BittF
                        If nOrtoRef = 100 Then
                            'Bitt og Full Ortodonti: Fkurt honorar
                            rptX2.txtSumHonorar.Text = nHonorTot
                        Else
                            rptX2.txtSumRefund.Text = nTilskTot
                            rptX2.txtSumOwnRisk.Text = nEgenBetTot
                        End If
                    Case Norsk.OpusNRefType13.Attrisjon, Norsk.OpusNRefType13.Hypo, Norsk.OpusNRefType13.Allergi, Norsk.OpusNRefType13.TannskadeA, Norsk.OpusNRefType13.RøntgenLege
                        rptX2.txtSumRefund.Text = nTilskTot
                    Case Norsk.OpusNRefType13.YrkesSkade
                        rptX2.txtSumHonorar.Text = nHonorTot
                    Case Norsk.OpusNRefType13.sMT
                        rptX2.txtListedSmtCode.Text = ListeSmt
                        rptX2.txtSumHonorar.Text = nHonorTot
                    Case Else
                        rptX2.txtSumHonorar.Text = nHonorTot
                End Select

                If bFK = True Then
                    If IsFrikortRef09(nRefTyp, "") And nRefTyp <> Norsk.OpusNRefType13.BittF Then
                        rptX2.txtSumTotal.Text = nTilskTot + nEgenBetTot

                    ElseIf nRefTyp = Norsk.OpusNRefType13.BittF And nOrtoRef = 0 Then
                        rptX2.txtSumTotal.Text = nTilskTot + nEgenBetTot
                    End If
                End If

                ' adresse
                rptX2.lblDate.Text = sActDate


                ' Tannlege
                rptX2.lblDentistName.Text = sHVD

                ' Tell.nr
                rptX2.lblDentistTel.Text = sHPR

                ' gaten
                rptX2.lblDentistAddress.Text = strAddr

                '. postnr og stedes
                rptX2.lblDentistPostOffice.Text = sPostNrSt

                ' Refnr ( TVR)
                rptX2.lblID.Text = "ID: " & sNoterRef

                ' orgnr
                rptX2.lblHprNumber.Text = WkrPrint.ProviderID
            End If

            With rptX2
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"

                .imgCopyI.Visible = False
                .imgCopyII.Visible = True
                .CanvasTag = sNavn & ", kr " & sSumTot
                If IsRefTakst13(nRefTyp) Then
                    'Endre sSumTot for BittF uten Ortodoni : BittF discount skal ikke påvirke retur beløp
                    If nRefTyp = Norsk.OpusNRefType13.BittF Then
                        If nOrtoRef = 100 Then
                            .CanvasTag = sNavn & ", kr " & BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                        ElseIf bFK = True Then
                            .CanvasTag = sNavn & ", kr " & BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                        Else
                            .CanvasTag = sNavn & ", kr " & BNum(.txtSumRefund.Text)
                        End If
                    Else
                        If bFK = True Then
                            .CanvasTag = sNavn & ", kr " & BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                        Else
                            .CanvasTag = sNavn & ", kr " & BNum(.txtSumRefund.Text)
                        End If
                    End If
                Else
                    .CanvasTag = sNavn & ", kr " & BNum(.txtSumHonorar.Text) + BNum(.txtSumRefund.Text) + BNum(.txtSumOwnRisk.Text)
                End If
                .sID = CLng(sNoterRef)
                .Run()
            End With

            If PrintRpt = True Then
                PrintUI.PrintReport(rptX2, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & sNoterRef, PrintType.PRINTER_AUTO_END_DOCKED)
            ElseIf bSkriv = True Then
                SkrivNoTrygdSkjema13.Document.Pages.AddRange(rptX2.Document.Pages)
            Else
                SkrivNoTrygdSkjema13 = rptX2
            End If

            rptX2 = Nothing
            Application.DoEvents()
        End If 'End -- 2

        Exit Function

' The error path shows the error under this function's name and closes the recordset only if it
' still exists and is open. It then clears the error and returns the current function value, which
' may be the empty default report.
Feil:
        ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema13")
        If oRs IsNot Nothing AndAlso oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
        Err.Clear()
        Return SkrivNoTrygdSkjema13
    End Function

End Module
