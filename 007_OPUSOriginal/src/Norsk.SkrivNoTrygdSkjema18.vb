Imports Opus.DataAccess
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf
Imports System.IO
Imports OPUS.UI.General
Imports System.ComponentModel.TypeConverter
Imports System.Math
Imports System.Reflection
Imports ADODB
Imports OPUS.Rome.Service.EncounterAgent
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module Norsk



    ''' <summary>
    ''' Builds the refund claim for the treatment account of journal row jrID and returns it as an
    ''' ActiveReport, printing each part when PrintRpt is set. bForce always includes part I.
    ''' TOCItem goes to each front page through the Detail section Tag.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema18(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional bForce As Boolean = False, _
    Optional ByVal TOCItem As String = "") As ActiveReport
        ' Any runtime error below, whether a failed query, a bad cast or an array index past
        ' maxTeeth, jumps to feil at the end. The rest of the steps are skipped, so a part may be
        ' left half built. The caller then gets whatever report was last assigned to the function
        ' name.
        On Error GoTo feil

        ' Set from the TKassen row that the journal row points to. It stays 0 when no such row
        ' exists. The count and row queries then filter on TVRID 0, and the loop guard reads no
        ' rows.
        Dim iTvrID As Long
        ' The row count from the COUNT query. It sizes every row array and sets the page count, so
        ' it must describe the same rows the later row query returns.
        Dim iRecNo As Long
        Dim sSQL As String
        Dim rs As Recordset
        Dim Rpt As rptNoTRefusjon181
        ' A row page holding up to 16 treatment rows. A new instance is made for each page, and
        ' its pages are added to the front page's document.
        Dim rpt2 As rptNoTRefusjon182
        '
        Dim sPasName As String = ""
        Dim sPasSSN As String = ""
        Dim sPasAddress As String = ""
        Dim sPasDiagnosis As String = ""
        Dim sPasICD10 As String = ""
        Dim sPasPrevI As String = ""
        Dim sPasPrevC As String = ""
        Dim sPasFrikortDato As String = ""
        Dim sPasFrikortTrygdekontor As String = ""
        Dim sSum As String = ""
        ' Starts as "0" so the CLng calls, the "ID: " label and the print title still work on the
        ' blank form. On a real account it becomes the TKassen ID.
        Dim sID As String = "0"
        ' Filled from the Journal date of the jrID row and printed as lblDate on every row page of
        ' both parts.
        Dim sDato As String = "" '"17. Dato og tannlegens signatur"
        Dim sTannlege As String = ""
        Dim sTannlegeTlf As String = ""
        Dim sTannlegeAdr As String = ""
        Dim sTannlegePostnr As String = ""
        Dim sRegType As String = ""
        '
        Dim bNyPas As Boolean
        Dim bPasFrikort As Boolean
        Dim bDirekte As Boolean
        Dim bPrintA As Boolean = False
        Dim bPrintB As Boolean = False
        ' True only for a partial settlement that is not the final bill. It ticks either the Ja
        ' box or the Nei box on every row page.
        Dim bDeloppgjor As Boolean
        Dim bRettighet As Boolean
        ' Decides between Image33 and Image34. These images are shown on the front pages of Bitt
        ' bills only.
        Dim bRefusjonBarne23 As Boolean
        Dim bDirekteGiro As Boolean
        ' Holds the bill type read from TKassen. The row loop may switch it for a single row and
        ' restores it afterwards. Every choice after the loop therefore follows the account's own
        ' type.
        Dim iRegningstype As OpusNRefType15
        ' RefusjonOrto picks the Bitt percentage text and the Bitt checkbox image. A value of 100
        ' also switches BittF bills to the fee column and the fee total.
        Dim iRefusjonOrto As Integer
        '
        Dim sSykdomslistepunkt As String
        Dim sHPR As String = ""
        Dim sTvrID As String
        Dim sVedtaksDato As String
        Dim sTenner As String = ""
        Dim sMerknad As String
        '
        Dim iPages As Integer
        Dim maxTeeth As Integer
        ' Used in two ways. While rows are read it is the write index into the row arrays. While
        ' pages are printed it is the slot number, 1 to 16, on the current page.
        Dim iTeeth As Long
        ' The row arrays run in parallel. One index holds one journal row's date, tooth and
        ' surfaces, rate code text, own share (sTk), refund (sOR), fee (sKS) and count (strCodeX).
        Dim sDate() As String
        Dim iJrnr() As String
        Dim sTooth() As String
        Dim sText() As String
        Dim sTk() As String
        Dim sOR() As String
        Dim sKS() As String
        Dim strCodeX() As String
        ' These three totals sum the refund, own-share and fee columns over every row read. They
        ' feed the total boxes, the CanvasTag amount and the choice of part II.
        Dim iSumRefund As Decimal
        Dim iSumOwnRisk As Decimal
        Dim iSumHonorar As Decimal

        ' This placeholder gives the caller a report even when neither part is chosen or an error
        ' comes before one is built.
        SkrivNoTrygdSkjema18 = New ActiveReport
        ' The row index used by the paging loops. It walks the row arrays, while iTeeth gives the
        ' slot on the page.
        Dim i As Integer

        ' A positive jrID reads a real account. Any other value takes the blank-form branch at the
        ' end of this If.
        If jrID > 0 Then
            ' One Recordset variable serves all three queries. Each query's recordset is closed
            ' before the next New, and the error handler closes whichever one is still open.
            rs = New Recordset
            ' The WHERE on Journal.ID makes this LEFT JOIN act as an inner join. Without a match,
            ' name, SSN and address stay empty.
            sSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & CStr(jrID)
            ' Every query here opens forward-only and read-only, because each row is read once, in
            ' order.
            rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If Not rs.EOF Then
                ' The name prints in lblName on both front pages as the last name, a comma and a
                ' space, then the first name.
                sPasName = DataKonv.IkkeNull(rs.Fields("Lastname").Value) & ", " & DataKonv.IkkeNull(rs.Fields("Firstname").Value)
                ' Six digits of birth date (day, month, two-digit year), a space, then the
                ' personal number.
                sPasSSN = VB6.Format(DataKonv.IkkeNull(rs.Fields("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(rs.Fields("PersonalNo").Value)
                ' Address, postal code and city are joined with single spaces: "Storgata 1",
                ' "0155" and "Oslo" give "Storgata 1 0155 Oslo".
                sPasAddress = DataKonv.IkkeNull(rs.Fields("Address1").Value) & " " & DataKonv.IkkeNull(rs.Fields("PostalCode").Value) & " " & rs.Fields("City").Value
                ' The municipality lookup uses MunicipalityCode when that column holds a value,
                ' and the postal code otherwise.
                If Not IsDBNull(rs.Fields("MunicipalityCode").Value) Then
                    POST.KommNavnAvKommnr(rs.Fields("MunicipalityCode").Value)
                Else
                    POST.KommNavnAvPostnr(DataKonv.IkkeNull(rs.Fields("PostalCode").Value))
                End If
            End If
            ' The patient recordset is closed before the account query reuses the variable.
            rs.Close()
            rs = New Recordset
            ' Without a TKassen row iTvrID stays 0, and no row is read below.
            sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & CStr(jrID)
            rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            ' All account data is read only when the joined row exists. Without it, flags stay
            ' False, strings keep their starting values and iRegningstype keeps its default.
            If Not rs.EOF Then
                iTvrID = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
                ' Dato comes from the Journal side of the join. It is therefore the date of the
                ' jrID row, not the date of each treatment row.
                sDato = VB6.Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
                '
                WkrPrint.IniWorker(rs.Fields("BID").Value, rs.Fields("RID").Value)
                sTannlege = WkrPrint.WkrFullName
                ' The "Tlf: " prefix is added only when a number exists, so a missing number
                ' leaves the phone label empty.
                If WkrPrint.Tel1 <> "" Then sTannlegeTlf = "Tlf: " & WkrPrint.Tel1
                ' If both address lines are set, they are joined as "Adr1, Adr2". If only one is
                ' set, it is used alone. If neither is set, the address stays empty.
                If WkrPrint.Adr1 <> "" Then
                    sTannlegeAdr = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then sTannlegeAdr = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                ElseIf WkrPrint.Adr2 <> "" Then
                    sTannlegeAdr = WkrPrint.Adr2
                End If
                ' Postal number and place are joined by one space. When both are empty, the label
                ' holds a single space.
                sTannlegePostnr = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                '
                ' Her kommer de data som man finner på blanketten.
                sPasDiagnosis = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                sPasICD10 = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                bNyPas = CBool(rs.Fields("NyPasient").Value)
                sPasPrevI = "x"
                sPasPrevC = DataKonv.IkkeNull(rs.Fields("PasForrigeTannlege").Value)
                ' The frikort date prints as lblIssueDate. The same text decides bPasFrikort just
                ' below.
                sPasFrikortDato = DataKonv.IkkeNull(rs.Fields("PasFrikortDato").Value)
                ' Any non-empty frikort date counts as frikort; its content is not checked.
                If sPasFrikortDato <> "" Then
                    bPasFrikort = True
                End If
                sPasFrikortTrygdekontor = DataKonv.IkkeNull(rs.Fields("PasFrikortTrygdekontor").Value)
                ' Direct settlement picks FKHon over FKHon1 in most of the fee and refund rules
                ' below. It also ticks the direct-settlement Ja box on the row pages.
                bDirekte = CBool(rs.Fields("DirekteOppgjor").Value)
                ' The long type text comes from the numeric Regningtype. For Bitt bills, a dash
                ' and the refund percentage with a percent sign are appended below.
                sRegType = NoRefTypeLangTekst15(DataKonv.IkkeNullTall(rs.Fields("Regningtype").Value))
                '
                bRettighet = CBool(rs.Fields("Rettighet").Value)
                iRegningstype = BNum(rs.Fields("Regningtype").Value)
                iRefusjonOrto = BNum(rs.Fields("RefusjonOrto").Value)
                sSykdomslistepunkt = CStr(rs.Fields("Sykdomslistepunkt").Value)

                ' The flag only chooses between Image33 and Image34 on Bitt bills. No birth date
                ' is read here; only RefusjonOrto decides, and every other case sets the flag
                ' False explicitly.
                If iRegningstype = OpusNRefType15.Bitt Then
                    sRegType = sRegType & " - " & CStr(SettRefProsent(DataKonv.IkkeNullTall(rs.Fields("RefusjonOrto").Value))) & "%"
                    ' sjekker også på pasientens alder, må være under 23 år på fødselsdagen.
                    If iRefusjonOrto = OpusNRefusion.VoksneTK80 Or iRefusjonOrto = OpusNRefusion.VoksneTK65 Then
                        bRefusjonBarne23 = True
                    Else
                        bRefusjonBarne23 = False
                    End If
                Else
                    bRefusjonBarne23 = False
                End If

                ' The decision date is kept only for YrkesSkade bills, and only when TilsagnDato
                ' holds a date. Otherwise sVedtaksDato is never assigned.
                If iRegningstype = OpusNRefType15.YrkesSkade Then
                    If IsDate(rs.Fields("TilsagnDato").Value) Then sVedtaksDato = Format(rs.Fields("TilsagnDato").Value, "Short Date").ToString()
                End If
                bDirekteGiro = CBool(rs.Fields("DirekteGiro").Value)
                ' This HPR value prints on the front pages. The row pages take their HPR from
                ' WkrPrint.ProviderID instead.
                sHPR = BStr(rs.Fields("HPR").Value)
                ' A partial settlement number above 0 marks a partial bill unless Sluttregning is
                ' non-zero, which marks the final one.
                If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then
                    If BNum(rs.Fields("Sluttregning").Value) <> 0 Then
                        bDeloppgjor = False
                    Else
                        bDeloppgjor = True
                    End If
                    sTvrID = BStr(rs.Fields("DelOppgjorNr").Value)
                Else
                    bDeloppgjor = False
                End If
                ' The teeth text is read only for YrkesSkade bills. That is the only type whose
                ' front page prints it, in txtTeethNav.
                If iRegningstype = OpusNRefType15.YrkesSkade Then
                    sTenner = BStr(rs.Fields("Tenner").Value)
                End If
                sMerknad = BStr(rs.Fields("Merknad").Value)
            End If
            ' This filter must stay identical to the one at 182. The count sizes the row arrays
            ' and the page count, so a row the second query returns beyond the count overruns the
            ' arrays and ends in the error handler.
            sSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & CStr(iTvrID) & " AND Kode NOT IN (32000,32001,22400)"
            ' sqlGet returns the single value of the COUNT query. An error raised here reaches the
            ' handler before any report exists, so only the placeholder is returned.
            iRecNo = sqlGet(sSQL, True, Nothing)
            ' The division is floating, so Ceiling rounds up to whole pages of 16 rows: 16 rows
            ' give 1 page, 17 give 2, 33 give 3. With no rows the page count is 0, and each part
            ' gets only its front page.
            iPages = CInt(Math.Ceiling(iRecNo / 16))
            ' The arrays are sized to the count itself. Because index 0 is left unused, they hold
            ' exactly iRecNo rows.
            maxTeeth = iRecNo
            ' Index 0 is never filled. Rows go into 1 to maxTeeth, so the row number is the array
            ' index when paging.
            ReDim sDate(maxTeeth)
            ReDim iJrnr(maxTeeth)
            ReDim sTooth(maxTeeth)
            ReDim sText(maxTeeth)
            ReDim sTk(maxTeeth)
            ReDim sOR(maxTeeth)
            ReDim sKS(maxTeeth)
            ReDim strCodeX(maxTeeth)
            ' The account recordset stays open through the count query and is closed only here.
            rs.Close()
            rs = New Recordset
            ' Uses the same filter as the count. With no ORDER BY, the provider decides the row
            ' order, and that order is the order the rows print on the pages.
            sSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & CStr(iTvrID) & " AND Kode NOT IN (32000,32001,22400)"
            rs.Open(sSQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            '
            iSumRefund = 0
            iSumOwnRisk = 0
            ' Writing starts at index 1, matching the unused index 0.
            iTeeth = 1
            ' Saved so that each row can fall back to the account type after an earlier row with
            ' an offset Refusjon switched it.
            Dim iRegningstypeOppgj As OpusNRefType15 = iRegningstype
            ' The iTvrID > 0 test stops rows from being read when no account row was found, even
            ' if journal rows with TVRID 0 exist.
            While iTvrID > 0 AndAlso Not rs.EOF
                Dim iRefusion As Integer
                ' A Refusjon value of 75 or more carries an offset of 75 on top of the refusion
                ' code, so 81 is read as code 6. Such a row switches iRegningstype to TUFKjort for
                ' itself only. Every other row, the totals, the print choice and the layout keep
                ' the type read from TKassen.
                If BNum(rs.Fields("Refusjon").Value) >= 75 Then
                    iRefusion = CInt(rs.Fields("Refusjon").Value - 75)
                    iRegningstype = OpusNRefType15.TUFKjort
                Else
                    iRefusion = CInt(rs.Fields("Refusjon").Value)
                    iRegningstype = iRegningstypeOppgj
                End If
                ' The treatment date wins, and the journal Dato is used only when BehDato is null.
                ' The date is stored as Short Date text and parsed back when printed.
                If Not IsDBNull(rs.Fields("BehDato").Value) Then
                    sDate(iTeeth) = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
                Else
                    sDate(iTeeth) = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
                End If
                ' The column text is the tooth number, a space, and the surface text that
                ' JOURNAL1.Flater builds from FL1 to FL5.
                sTooth(iTeeth) = BStr(rs.Fields("Tann").Value) & " " & JOURNAL1.Flater(BNum(rs.Fields("Tann").Value), rs.Fields("FL1").Value, rs.Fields("FL2").Value, rs.Fields("FL3").Value, rs.Fields("FL4").Value, rs.Fields("FL5").Value, 0, 0)
                ' TakstIDRef is the rate code text the rest of the loop tests against, for example
                ' "501", "423", "504" and "705" to "707".
                sText(iTeeth) = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)
                ' The count is used only for rates that take a number and only when CodeX is above
                ' 1. Otherwise it is "1", so the multiplications below leave amounts unchanged and
                ' no count is printed.
                If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) And DataKonv.IkkeNullTall(rs.Fields("CodeX").Value) > 1 Then
                    strCodeX(iTeeth) = CStr(rs.Fields("CodeX").Value)
                Else
                    strCodeX(iTeeth) = CStr(1)
                End If
                '
                If iRegningstype = OpusNRefType15.Bitt Then
                    If bDirekte Then
                        sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value))
                    Else
                        sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value))
                    End If
                ElseIf iRegningstype = OpusNRefType15.BittF And iRefusjonOrto = 100 Then
                    If bDirekte Then
                        sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value))
                    Else
                        sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value))
                    End If
                ElseIf iRegningstype = OpusNRefType15.BittF And Not iRefusjonOrto = 100 Then
                    sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
                    If bDirekte Then
                        If bPasFrikort Then
                            If BNum(sKS(iTeeth)) < BNum(rs.Fields("FKHon").Value) Then
                                If iRefusion = 6 Then
                                    sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value))
                                Else
                                    sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value))
                                End If
                            Else
                                If iRefusion = 6 Then
                                    ' Code 6 halves the refund, unrounded here: RefBel 600 with
                                    ' count 2 gives 600 instead of 1200.
                                    sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("RefBel").Value) * BNum(strCodeX(iTeeth)) / 2)
                                Else
                                    sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("RefBel").Value) * BNum(strCodeX(iTeeth)))
                                End If
                            End If
                        Else
                            sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value))
                        End If
                    Else
                        sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value))
                    End If
                Else
                    Select Case iRegningstype
                        ' A row switched to TUFKjort by its Refusjon offset takes FKHon or FKHon1
                        ' as the fee and 0 as the refund. A plain TUF bill is not listed here and
                        ' falls to Case Else.
                        Case OpusNRefType15.TUFKjort
                            If bDirekte Then
                                sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value))
                            Else
                                sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value))
                            End If
                            sOR(iTeeth) = "0"
                        ' For these types the fee is always FKHon2. Under code 6 the refund is
                        ' always half of RefHon times the count, rounded, whatever the settlement
                        ' or frikort.
                        Case OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.SAMK, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.MEvne, OpusNRefType15.RøntgenLege
                            If iRefusion = 6 Then
                                If iRegningstype = OpusNRefType15.PerioB Then
                                    sTk(iTeeth) = "0"
                                Else
                                    sTk(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))))
                                End If
                                sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
                            Else
                                sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
                            End If
                            ' Without code 6, the refund depends on settlement and frikort. Direct
                            ' with frikort gives RefHon times the count. Direct without frikort
                            ' gives FKHon when the fee is below RefHon, else RefHon times the
                            ' count. Not direct gives FKHon1 under the same test.
                            If bDirekte Then
                                If bPasFrikort Then
                                    ' Under code 6 the refund is half of RefHon times the count,
                                    ' rounded to whole units: RefHon 355 with count 1 gives 177.5,
                                    ' stored as 178. Without code 6 it is RefHon times the count,
                                    ' unrounded.
                                    If BNum(sKS(iTeeth)) < BNum(rs.Fields("RefHon").Value) Then
                                        If iRefusion = 6 Then
                                            sOR(iTeeth) = CStr(Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(strCodeX(iTeeth)) / 2)))
                                        Else
                                            sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(strCodeX(iTeeth)))
                                        End If
                                    Else
                                        If iRefusion = 6 Then
                                            sOR(iTeeth) = CStr(Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(strCodeX(iTeeth)) / 2)))
                                        Else
                                            sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(strCodeX(iTeeth)))
                                        End If
                                    End If
                                Else
                                    If BNum(sKS(iTeeth)) < BNum(rs.Fields("RefHon").Value) Then
                                        If iRefusion = 6 Then
                                            sOR(iTeeth) = CStr(Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(strCodeX(iTeeth)) / 2)))
                                        Else
                                            sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value))
                                        End If
                                    Else
                                        If iRefusion = 6 Then
                                            sOR(iTeeth) = CStr(Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(strCodeX(iTeeth)) / 2)))
                                        Else
                                            sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(strCodeX(iTeeth)))
                                        End If
                                    End If
                                End If
                            Else
                                ' Trace for not direct, no code 6, fee 500, RefHon 400 and count
                                ' 2. The fee is not below RefHon, so the refund becomes 800. The
                                ' cap below then lowers it to the fee: refund 500, share 0.
                                If iRefusion = 6 Then
                                    sOR(iTeeth) = CStr(Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(strCodeX(iTeeth)) / 2)))
                                Else
                                    If CDbl(sKS(iTeeth)) < DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) Then
                                        sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value))
                                    Else
                                        sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(strCodeX(iTeeth)))
                                    End If
                                End If
                            End If
                        ' TUF and every type not listed above land here. The refund is the
                        ' unrounded FKHon when direct and FKHon1 otherwise.
                        Case Else
                            ' Outside the listed types the fee is rounded to whole units.
                            sKS(iTeeth) = CStr(Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))))
                            If bDirekte Then
                                sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value))
                            Else
                                sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value))
                            End If
                    End Select
                End If
                ' Both amounts negative marks a credit line, and the share keeps the sign: fee
                ' -500 and refund -300 give -200. Otherwise the refund is capped at the fee (fee
                ' 400 and refund 500 give refund 400 and share 0), and the share is fee minus
                ' refund. Under PerioB the share is 0.
                If BNum(sKS(iTeeth)) < 0 And BNum(sOR(iTeeth)) < 0 Then
                    If iRegningstype = OpusNRefType15.PerioB Then
                        sTk(iTeeth) = "0"
                    Else
                        sTk(iTeeth) = CStr(BNum(sKS(iTeeth)) - BNum(sOR(iTeeth)))
                    End If
                ElseIf BNum(sKS(iTeeth)) < BNum(sOR(iTeeth)) Then
                    ' korrekt forsikringsgiver
                    sOR(iTeeth) = CStr(BNum(sKS(iTeeth)))
                    sTk(iTeeth) = "0"
                Else
                    If iRefusion = 6 Then
                        If iRegningstype = OpusNRefType15.PerioB Then
                            sTk(iTeeth) = "0"
                        Else
                            ' Under code 6 both amounts are rounded before subtracting.
                            ' Decimal.Round sends halves to the even neighbour, so 177.5 becomes
                            ' 178 and 176.5 becomes 176.
                            sTk(iTeeth) = CStr(Decimal.Round(CDec(BNum(sKS(iTeeth)))) - Decimal.Round(CDec(BNum(sOR(iTeeth)))))
                        End If
                    Else
                        If iRegningstype = OpusNRefType15.PerioB Then
                            sTk(iTeeth) = "0"
                        Else
                            sTk(iTeeth) = CStr(BNum(sKS(iTeeth)) - BNum(sOR(iTeeth)))
                        End If
                    End If
                End If
                '
                ' Skal 501 Halstatt med x-ray utgå?
                If sText(iTeeth) = "501" Then
                    ' For code 501 on a directly settled bill the fee column is cleared. With
                    ' frikort, the refund becomes RefHon and the share becomes FKHon2 minus
                    ' RefHon.
                    If bDirekte Then
                        ' Only types that IsRefTakst16 accepts are changed for 501. Without
                        ' frikort, only the fee is cleared, and the refund and share from the cap
                        ' above remain.
                        If IsRefTakst16(iRegningstype) Then
                            sKS(iTeeth) = ""
                            If bPasFrikort Then
                                sOR(iTeeth) = CStr(BNum(rs.Fields("RefHon").Value))
                                ' Trace: FKHon2 1000 and RefHon 700 give a refund of 700 and a
                                ' share of 300, with the fee column left empty.
                                sTk(iTeeth) = CStr(BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("RefHon").Value))
                            End If
                        End If
                    Else
                        If IsRefTakst16(iRegningstype) Then
                        End If
                    End If
                End If
                '
                If sText(iTeeth) = "423" Or sText(iTeeth) = "504" Then
                    ' Dual coded, first removal then reconstruction.
                    If IsRefTakst16(iRegningstype) Then
                        ' Hvis refusjonsberettiget ReKonstruksjon så printes denne linjen ut.
                        If IsFrikortRef15(iRegningstype, "") Then
                            ' Frikort
                            If bPasFrikort Then
                                ' For codes 423 and 504 the fee column is cleared and FKHon2 is
                                ' split 80/20 between refund and share: 1000 gives 800 and 200.
                                ' PerioB keeps a share of 0.
                                sKS(iTeeth) = ""
                                If bDirekte Then
                                    ' The split is computed in floating point and never rounded:
                                    ' FKHon2 1234 gives a refund of 987.2 and a share of 246.8.
                                    sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80)
                                    If iRegningstype = OpusNRefType15.PerioB Then
                                        sTk(iTeeth) = CStr(0)
                                    Else
                                        sTk(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20)
                                    End If
                                Else
                                    sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80)
                                    If iRegningstype = OpusNRefType15.PerioB Then
                                        sTk(iTeeth) = CStr(0)
                                    Else
                                        sTk(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20)
                                    End If
                                End If
                            Else
                                sKS(iTeeth) = ""
                                sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80)
                                If iRegningstype = OpusNRefType15.PerioB Then
                                    sTk(iTeeth) = CStr(0)
                                Else
                                    sTk(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20)
                                End If
                            End If
                        Else
                            sKS(iTeeth) = ""
                            sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80)
                            If iRegningstype = OpusNRefType15.PerioB Then
                                sTk(iTeeth) = CStr(0)
                            Else
                                sTk(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20)
                            End If
                        End If
                    Else ' Ikke refusjonsberettiget.
                        ' Not refundable, but a frikort type with a frikort patient. Refund and
                        ' share are split 80/20 from FKHon2, but unlike the refundable case the
                        ' fee column keeps its earlier value.
                        If IsFrikortRef15(iRegningstype, "") Then
                            ' Frikort
                            If bPasFrikort Then
                                sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 80)
                                If iRegningstype = OpusNRefType15.PerioB Then
                                    sTk(iTeeth) = CStr(0)
                                Else
                                    sTk(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100 * 20)
                                End If
                            Else
                                ' A patient without frikort on a frikort-type bill gets the fee
                                ' alone; refund and share stay empty.
                                sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value))
                                sOR(iTeeth) = ""
                                sTk(iTeeth) = ""
                            End If
                        Else
                            ' For other types the fee is FKHon when direct and FKHon1 otherwise,
                            ' with refund 0 and share 0. The TUF test gives the same values in
                            ' both of its arms.
                            If bDirekte Then
                                If iRegningstype = OpusNRefType15.TUF Or iRegningstype = OpusNRefType15.TUFKjort Then
                                    sOR(iTeeth) = CStr(0)
                                    sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value))
                                Else
                                    sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value))
                                    sOR(iTeeth) = CStr(0)
                                End If
                            Else
                                If iRegningstype = OpusNRefType15.TUF Or iRegningstype = OpusNRefType15.TUFKjort Then
                                    sOR(iTeeth) = CStr(0)
                                    sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value))
                                Else
                                    sKS(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value))
                                    sOR(iTeeth) = CStr(0)
                                End If
                            End If
                            sTk(iTeeth) = CStr(0)
                        End If
                    End If
                End If
                '
                Select Case iRegningstype
                    ' This runs after the cap at 320. For these codes the refund becomes the whole
                    ' FKHon (direct) or FKHon1 value and is not limited by the fee column.
                    Case OpusNRefType15.RøntgenLege, OpusNRefType15.Tanntap
                        ' Rate codes not in this list keep the refund from the rules above. A
                        ' listed code can end with a refund above the fee column, because no cap
                        ' is applied after this point.
                        Select Case sText(iTeeth)
                            Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                If bDirekte Then
                                    sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon").Value))
                                Else
                                    sOR(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value))
                                End If
                        End Select
                End Select

                Select Case iRegningstype
                    Case OpusNRefType15.TUF, OpusNRefType15.TUFKjort 'TUF
                        If iRefusion = 6 Then
                            ' For TUF bills the share is recomputed when Hon falls below (RefBel -
                            ' RefHon) times the count, halved under code 6. The share is then
                            ' (FKHon2 - FKHon) times the count: FKHon2 900, FKHon 600 and count 2
                            ' give 600.
                            If BNum(rs.Fields("Hon").Value) < (rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) / 2 * BNum(strCodeX(iTeeth)) Then
                                sTk(iTeeth) = CStr((BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("FKHon").Value)) * BNum(strCodeX(iTeeth)))
                            End If
                        Else
                            ' Trace without code 6: Hon 500, RefBel 800, RefHon 200, count 1. 500
                            ' is below 600, so the share becomes (FKHon2 - FKHon) times 1. With
                            ' Hon 700, the share from the cap rules stays.
                            If BNum(rs.Fields("Hon").Value) < (rs.Fields("RefBel").Value - rs.Fields("RefHon").Value) * BNum(strCodeX(iTeeth)) Then
                                sTk(iTeeth) = CStr((BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("FKHon").Value)) * BNum(strCodeX(iTeeth)))
                            End If
                        End If
                End Select

                ' PerioB never shows a per-line share. The exception is code 501 with a raw
                ' Refusjon of 10, before the offset is removed: there fee and refund are 0 and the
                ' whole FKHon2 is the share. For TUF bills, codes 705, 706 and 707 print no share.
                If iRegningstype <> OpusNRefType15.PerioB Then
                    Select Case iRegningstype
                        Case OpusNRefType15.TUF, OpusNRefType15.TUFKjort
                            If sText(iTeeth) = "705" Or sText(iTeeth) = "706" Or sText(iTeeth) = "707" Then
                                ' This clearing runs after the TUF recomputation, so these three
                                ' codes print no share even when one was just computed.
                                sTk(iTeeth) = ""
                            End If
                    End Select
                Else
                    sTk(iTeeth) = ""
                    If sText(iTeeth) = "501" And rs.Fields("Refusjon").Value = 10 Then
                        sKS(iTeeth) = CStr(0)
                        sOR(iTeeth) = CStr(0)
                        sTk(iTeeth) = CStr(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value))
                    End If
                End If
                ' Totals are taken before zeros are blanked, so a "0" adds nothing and then prints
                ' as an empty cell. Credit lines subtract from the totals.
                iSumRefund = iSumRefund + BNum(sOR(iTeeth))
                iSumOwnRisk = iSumOwnRisk + BNum(sTk(iTeeth))
                iSumHonorar = iSumHonorar + BNum(sKS(iTeeth))
                ' Only the exact text "0" is blanked. Because the totals are already taken,
                ' blanking changes the print only, not the sums.
                If sOR(iTeeth) = "0" Then sOR(iTeeth) = ""
                If sTk(iTeeth) = "0" Then sTk(iTeeth) = ""
                If sKS(iTeeth) = "0" Then sKS(iTeeth) = ""
                ' Moves to the next write slot. A row beyond the counted rows makes the next
                ' assignment exceed the arrays.
                iTeeth += 1
                rs.MoveNext()
            End While
            ' The recordset is released. The error handler's Nothing test covers this state.
            rs.Close()
            rs = Nothing
            ' The last row may have switched the type to TUFKjort. Without this restore, the
            ' images, columns, totals and part choice below would follow that row instead of the
            ' account.
            iRegningstype = iRegningstypeOppgj
            ' The own-risk total is zeroed here and at 492 and 500, before the print choice below.
            ' For these bill types own risk therefore never asks for part II on a real account.
            ' The own-risk total printed on the form and used in CanvasTag is then 0.
            If Not IsRefTakst16(iRegningstype) Then
                If iRegningstype = OpusNRefType15.PerioB Then
                    iSumOwnRisk = 0
                Else
                    iSumOwnRisk = 0
                End If
            End If
            ' Together with the check above and the BittF check, own risk survives only for types
            ' that IsRefTakst16 accepts, that are outside this list, and that are not BittF.
            Select Case iRegningstype
                Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.MEvne, OpusNRefType15.RøntgenLege
                    If iRegningstype = OpusNRefType15.PerioB Then
                        iSumOwnRisk = 0
                    Else
                        iSumOwnRisk = 0
                    End If
            End Select
            If iRegningstype = OpusNRefType15.BittF Then 'Del H
                iSumOwnRisk = 0
            End If

            If bPasFrikort Then
                ' With frikort the summary amount is refund plus own risk; otherwise it is the
                ' refund alone.
                sSum = iSumRefund + iSumOwnRisk
            Else
                sSum = CStr(iSumRefund)
            End If
            ' sID now carries the TKassen ID. It is used as the report ID, in the "ID: " label and
            ' as the suffix of the print title.
            sID = iTvrID
            If objPas.ContactType = -32000 Then
                bPrintA = True
            Else
                ' Without bForce, frikort with direct settlement gives no part at all. Frikort
                ' without direct gives part I. No frikort with direct gives part II only when own
                ' risk is above 0. No frikort without direct gives part I, plus part II when own
                ' risk is above 0. Example: own risk 150, neither frikort nor direct, gives both
                ' parts.
                If bForce = False Then
                    If bPasFrikort Then
                        If Not bDirekte Then bPrintA = True
                    Else
                        If bDirekte Then
                            If iSumOwnRisk > 0 Then bPrintB = True 'Del II
                        Else
                            bPrintA = True 'Del I
                            If iSumOwnRisk > 0 Then bPrintB = True 'Del II
                        End If
                    End If
                Else
                    ' bForce always gives part I. Part II follows only for a patient without
                    ' frikort whose own-risk total is above 0.
                    bPrintA = True
                    If bPasFrikort Then
                        bPrintB = False
                    Else
                        If iSumOwnRisk > 0 Then bPrintB = True
                    End If
                End If
            End If
        Else
            ' Without an account (jrID 0 or below) a blank form is built: both parts, one page, no
            ' rows, ID 0 and iRegningstype at its default.
            bPrintA = True
            bPrintB = True
            iPages = 1
        End If

        ' This also covers the blank-form path, which skips the zeroing above.
        If iRegningstype = OpusNRefType15.PerioB Then
            iSumOwnRisk = 0
        End If

        If bPrintA Then
            Rpt = New rptNoTRefusjon181
            ' ID and sID both receive CLng(sID), which is 0 on the blank form. The Detail Tag
            ' carries TOCItem.
            With Rpt
                .ID = CLng(sID)
                CType(.Detail, DataDynamics.ActiveReports.Detail).Tag = TOCItem
                .lblName.Text = sPasName
                .lblSSN.Text = sPasSSN
                .lblAddress.Text = sPasAddress
                .lblDiagnosis.Text = sPasDiagnosis
                .lblICD10.Text = sPasICD10
                .lblIssueDate.Text = sPasFrikortDato
                .lblIssuedBy.Text = sPasFrikortTrygdekontor

                ' Checkbox images are set only for a real account, so the blank form prints with
                ' none ticked.
                If jrID > 0 Then
                    ' The age-group images appear only on Bitt bills: Image33 when
                    ' bRefusjonBarne23 is set, Image34 otherwise.
                    If iRegningstype = OpusNRefType15.Bitt Then
                        If bRefusjonBarne23 Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If

                    ' On a real account, exactly one of Image35 and Image36 shows, following
                    ' Rettighet.
                    If bRettighet Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If
                    ' Each bill type shows its own checkbox image, and TUF and TUFKjort share
                    ' ImageTUF. Types not listed here, and Bitt bills with an unlisted
                    ' RefusjonOrto, show none.
                    Select Case iRegningstype
                        Case OpusNRefType15.sMT
                            ' The sMT type also prints the list point read from TKassen.
                            .txtListedSmtCode.Text = sSykdomslistepunkt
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
                                Case OpusNRefusion.BarnaTK18
                                    .Image11.Visible = True
                                Case OpusNRefusion.VoksneTK65
                                    .Image18.Visible = True
                                Case OpusNRefusion.BarnaTK30
                                    .Image13.Visible = True
                                Case OpusNRefusion.VoksneTK80
                                    .Image19.Visible = True
                                Case OpusNRefusion.BarnaTK100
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
                            ' YrkesSkade also prints the teeth and the decision date read earlier.
                            ' Both are set only for this type.
                            .txtTeethNav.Text = sTenner
                            .txtVedtaktsDatoNav.Text = sVedtaksDato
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
                    .lblTannlegeHpr.Text = sHPR
                End If

                ' Sets file name before PDF export.
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"

                ' Experimental way to set the file name in a more controlled way.
                .CanvasTag = sPasName & ", kr " & sSum

                ' The CanvasTag amount follows these rules. It is fee plus refund plus own risk
                ' for bills IsRefTakst16 rejects and for BittF with iRefusjonOrto 100. It is
                ' refund plus own risk with frikort, and the refund alone otherwise.
                If IsRefTakst16(iRegningstype) Then
                    If iRegningstype = OpusNRefType15.BittF Then
                        If iRefusjonOrto = 100 Then
                            ' Trace: a fee total of 1000, a refund total of 600 and an own-risk
                            ' total of 0 give the name followed by ", kr 1600".
                            .CanvasTag = sPasName & ", kr " & CStr(BNum(iSumHonorar) + BNum(iSumRefund) + BNum(iSumOwnRisk))
                        ElseIf bPasFrikort Then
                            .CanvasTag = sPasName & ", kr " & CStr(BNum(iSumRefund) + BNum(iSumOwnRisk))
                        Else
                            .CanvasTag = sPasName & ", kr " & CStr(BNum(iSumRefund))
                        End If
                    ElseIf bPasFrikort Then
                        .CanvasTag = sPasName & ", kr " & CStr(BNum(iSumRefund) + BNum(iSumOwnRisk))
                    Else
                        .CanvasTag = sPasName & ", kr " & CStr(BNum(iSumRefund))
                    End If
                Else
                    .CanvasTag = sPasName & ", kr " & CStr(BNum(iSumHonorar) + BNum(iSumRefund) + BNum(iSumOwnRisk))
                End If
                .sID = CLng(sID)
                ' The front page is run first so the row pages appended below follow it in the
                ' document.
                .Run()
            End With

            Dim iTooth1 As Integer
            Dim iTooth2 As Integer
            Dim iPage As Integer

            ' iTooth1 is the next row to place, and iTooth2 counts the rows placed on the current
            ' page.
            iTooth1 = 1
            iTooth2 = 0
            ' iTooth1 carries over between pages, so each page resumes at the row after the last
            ' one placed.
            For iPage = 1 To iPages
                ' A new row-page report is made for each page. Each one is run once, and its pages
                ' are then added to Rpt.
                rpt2 = New rptNoTRefusjon182

                ' Reset on each page so that the 16-row limit counts only this page's rows.
                iTooth2 = 0
                With rpt2
                    ' The partial-settlement and direct-settlement boxes are ticked on every page,
                    ' as Ja or Nei.
                    If bDeloppgjor Then .imgDeloppgjorJa.Visible = True Else .imgDeloppgjorNei.Visible = True
                    If bDirekte Then .imgDirektOppgjorJa.Visible = True Else .imgDirektOppgjorNei.Visible = True
                    .imgCopyI.Visible() = True
                    .imgCopyII.Visible() = False
                    ' Starts at the first row not yet placed. On the blank form maxTeeth is 0, so
                    ' its single page prints with no rows.
                    For i = iTooth1 To maxTeeth
                        If iPage > 1 Then
                            ' The slot is the row minus 16 for each earlier page: row 17 fills
                            ' slot 1 on page 2, row 33 slot 1 on page 3. Field and control names
                            ' use the slot, so rptNoTRefusjon182 needs controls numbered 1 to 16
                            ' for each column.
                            iTeeth = i - (16 * (iPage - 1))
                        Else
                            iTeeth = i
                        End If
                        ' A row whose date text is empty gets no date field, so that slot's date
                        ' control stays unbound.
                        If sDate(i) <> "" Then
                            .Fields.Add("txtDate" & CStr(iTeeth))
                            ' The date was stored as Short Date text and is parsed back under the
                            ' current culture. Both steps must use the same culture, or Date.Parse
                            ' raises and the error handler takes over.
                            .Fields("txtDate" & CStr(iTeeth)).Value = Date.Parse(sDate(i).ToString()).ToShortDateString()
                            CType(.Detail, Detail).Controls("txtDate" & CStr(iTeeth)).DataField = "txtDate" & CStr(iTeeth)
                        End If
                        ' Each column follows one pattern. A report field named after the control
                        ' is added, its value is set, and the Detail control with that name is
                        ' bound to it through DataField. The names carry the slot number, so each
                        ' page reuses the same names on a new report.
                        .Fields.Add("txtTooth" & CStr(iTeeth))
                        .Fields("txtTooth" & CStr(iTeeth)).Value = sTooth(i)
                        CType(.Detail, Detail).Controls("txtTooth" & CStr(iTeeth)).DataField = "txtTooth" & CStr(iTeeth)
                        .Fields.Add("txtText" & CStr(iTeeth))
                        .Fields("txtText" & CStr(iTeeth)).Value = sText(i)
                        CType(.Detail, Detail).Controls("txtText" & CStr(iTeeth)).DataField = "txtText" & CStr(iTeeth)
                        ' The column chosen per bill type must match the total chosen at 727, so
                        ' each total sits under the column it sums.
                        Select Case iRegningstype
                            ' PerioA and SAMK print refund and own share. BittF prints the fee
                            ' when RefusjonOrto is 100 and the refund otherwise. The listed refund
                            ' types print the refund only, and every other type prints the fee.
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & CStr(iTeeth))
                                .Fields("txtRefund" & CStr(iTeeth)).Value = sOR(i)
                                CType(.Detail, Detail).Controls("txtRefund" & CStr(iTeeth)).DataField = "txtRefund" & CStr(iTeeth)
                                .Fields.Add("txtOwnRisk" & CStr(iTeeth))
                                .Fields("txtOwnRisk" & CStr(iTeeth)).Value = sTk(i)
                                CType(.Detail, Detail).Controls("txtOwnRisk" & CStr(iTeeth)).DataField = "txtOwnRisk" & CStr(iTeeth)
                            Case OpusNRefType15.BittF
                                If iRefusjonOrto = 100 Then
                                    .Fields.Add("txtRate" & CStr(iTeeth))
                                    .Fields("txtRate" & CStr(iTeeth)).Value = sKS(i)
                                    CType(.Detail, Detail).Controls("txtRate" & CStr(iTeeth)).DataField = "txtRate" & CStr(iTeeth)
                                Else
                                    .Fields.Add("txtRefund" & CStr(iTeeth))
                                    .Fields("txtRefund" & CStr(iTeeth)).Value = sOR(i)
                                    CType(.Detail, Detail).Controls("txtRefund" & CStr(iTeeth)).DataField = "txtRefund" & CStr(iTeeth)
                                End If
                            Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & CStr(iTeeth))
                                .Fields("txtRefund" & CStr(iTeeth)).Value = sOR(i)
                                CType(.Detail, Detail).Controls("txtRefund" & CStr(iTeeth)).DataField = "txtRefund" & CStr(iTeeth)
                            Case Else
                                .Fields.Add("txtRate" & CStr(iTeeth))
                                .Fields("txtRate" & CStr(iTeeth)).Value = sKS(i)
                                CType(.Detail, Detail).Controls("txtRate" & CStr(iTeeth)).DataField = "txtRate" & CStr(iTeeth)
                        End Select
                        ' A count is printed only when it is above 1.
                        If BNum(strCodeX(i)) > 1 Then
                            ' Slots with a count of 1 leave txtAntall unbound, so no count appears
                            ' for them.
                            .Fields.Add("txtAntall" & CStr(iTeeth))
                            .Fields("txtAntall" & CStr(iTeeth)).Value = strCodeX(i)
                            CType(.Detail, Detail).Controls("txtAntall" & CStr(iTeeth)).DataField = "txtAntall" & CStr(iTeeth)
                        End If
                        ' Trace for 20 rows. Page 1 places rows 1 to 16 and ends with iTooth1 at
                        ' 17. Page 2 places rows 17 to 20 in slots 1 to 4.
                        iTooth1 = iTooth1 + 1
                        iTooth2 = iTooth2 + 1
                        ' A page holds at most 16 rows; iTooth1 has already moved past the last
                        ' row placed.
                        If iTooth2 = 16 Then Exit For
                    Next
                    ' Totals go on the last page only.
                    If iPage = iPages Then
                        ' Each total goes in the box over the column printed for that type.
                        ' YrkesSkade, sMT, Tanntap and every other unlisted type total the fee.
                        Select Case iRegningstype
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .txtSumRefund.Text = CStr(iSumRefund)
                                .txtSumOwnRisk.Text = CStr(iSumOwnRisk)
                            Case OpusNRefType15.BittF
                                If iRefusjonOrto = 100 Then
                                    .txtSumHonorar.Text = CStr(iSumHonorar)
                                Else
                                    .txtSumRefund.Text = CStr(iSumRefund)
                                End If
                            Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .txtSumRefund.Text = CStr(iSumRefund)
                            Case OpusNRefType15.YrkesSkade
                                .txtSumHonorar.Text = CStr(iSumHonorar)
                            Case OpusNRefType15.sMT
                                .txtSumHonorar.Text = CStr(iSumHonorar)
                            Case OpusNRefType15.Tanntap
                                .txtSumHonorar.Text = CStr(iSumHonorar)
                            Case Else
                                .txtSumHonorar.Text = CStr(iSumHonorar)
                        End Select
                        ' The grand total box is filled only for frikort patients, and for BittF
                        ' only when iRefusjonOrto is 0.
                        If bPasFrikort Then
                            If IsFrikortRef15(iRegningstype, "") And Not iRegningstype = OpusNRefType15.BittF Then
                                .txtSumTotal.Text = CStr(iSumRefund + iSumOwnRisk)
                            ElseIf iRegningstype = OpusNRefType15.BittF And iRefusjonOrto = 0 Then
                                .txtSumTotal.Text = CStr(iSumRefund + iSumOwnRisk)
                            End If
                        End If
                    End If
                    ' The dentist block and the ID are written on every page, not only on the last
                    ' one.
                    .lblDate.Text = sDato
                    .lblDentistName.Text = sTannlege
                    .lblDentistTel.Text = sTannlegeTlf
                    .lblDentistAddress.Text = sTannlegeAdr
                    .lblDentistPostOffice.Text = sTannlegePostnr
                    .lblID.Text = "ID: " & sID
                    ' On the blank form this function never initialises WkrPrint, so the HPR label
                    ' stays empty instead of reading it.
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                    .Label155.Text = sMerknad
                    ' Running the row page renders it. Its pages are then added to Rpt so the
                    ' whole part forms one document.
                    .Run()
                    Rpt.Document.Pages.AddRange(rpt2.Document.Pages)
                End With
            Next
            SkrivNoTrygdSkjema18 = Rpt
            If PrintRpt Then
                ' The print title is the part name with the account ID appended directly: ID 123
                ' gives "... - Del I123".
                PrintUI.PrintReport(Rpt, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & sID, CType(7000, PrintType))
            End If
            ' DoEvents lets the window handle pending messages before the next part is built.
            System.Windows.Forms.Application.DoEvents()
        End If
        '
        '
        '
        If bPrintB Then
            Rpt = New rptNoTRefusjon181
            With Rpt
                .ID = CLng(sID)
                CType(.Detail, DataDynamics.ActiveReports.Detail).Tag = TOCItem
                .lblName.Text = sPasName
                .lblSSN.Text = sPasSSN
                .lblAddress.Text = sPasAddress
                .lblDiagnosis.Text = sPasDiagnosis
                .lblICD10.Text = sPasICD10
                .lblIssueDate.Text = sPasFrikortDato
                .lblIssuedBy.Text = sPasFrikortTrygdekontor

                ' Same checkbox rules as part I. The blank form again prints with no box ticked.
                If jrID > 0 Then
                    If iRegningstype = OpusNRefType15.Bitt Then
                        If bRefusjonBarne23 Then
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
                    Select Case iRegningstype
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = sSykdomslistepunkt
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
                                Case OpusNRefusion.BarnaTK18
                                    .Image11.Visible = True
                                Case OpusNRefusion.VoksneTK65
                                    .Image18.Visible = True
                                Case OpusNRefusion.BarnaTK30
                                    .Image13.Visible = True
                                Case OpusNRefusion.VoksneTK80
                                    .Image19.Visible = True
                                Case OpusNRefusion.BarnaTK100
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
                            .txtTeethNav.Text = sTenner
                            .txtVedtaktsDatoNav.Text = sVedtaksDato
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
                    .lblTannlegeHpr.Text = sHPR
                End If

                ' Sets file name before PDF export.
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"

                ' Experimental way to set the file name in a more controlled way.
                .CanvasTag = sPasName & ", kr " & sSum

                ' Same CanvasTag amount rules as part I, so both parts carry the same name and
                ' amount.
                If IsRefTakst16(iRegningstype) Then
                    If iRegningstype = OpusNRefType15.BittF Then
                        If iRefusjonOrto = 100 Then
                            .CanvasTag = sPasName & ", kr " & CStr(BNum(iSumHonorar) + BNum(iSumRefund) + BNum(iSumOwnRisk))
                        ElseIf bPasFrikort Then
                            .CanvasTag = sPasName & ", kr " & CStr(BNum(iSumRefund) + BNum(iSumOwnRisk))
                        Else
                            .CanvasTag = sPasName & ", kr " & CStr(BNum(iSumRefund))
                        End If
                    ElseIf bPasFrikort Then
                        .CanvasTag = sPasName & ", kr " & CStr(BNum(iSumRefund) + BNum(iSumOwnRisk))
                    Else
                        .CanvasTag = sPasName & ", kr " & CStr(BNum(iSumRefund))
                    End If
                Else
                    .CanvasTag = sPasName & ", kr " & CStr(BNum(iSumHonorar) + BNum(iSumRefund) + BNum(iSumOwnRisk))
                End If
                .sID = CLng(sID)
                .Run()
            End With

            Dim iTooth1 As Integer
            Dim iTooth2 As Integer
            Dim iPage As Integer

            iTooth1 = 1
            iTooth2 = 0
            ' iTooth1 was reset above, so part II lists every row again from row 1, with the same
            ' 16-row pages.
            For iPage = 1 To iPages
                rpt2 = New rptNoTRefusjon182

                iTooth2 = 0
                With rpt2
                    If bDeloppgjor Then .imgDeloppgjorJa.Visible = True Else .imgDeloppgjorNei.Visible = True
                    If bDirekte Then .imgDirektOppgjorJa.Visible = True Else .imgDirektOppgjorNei.Visible = True
                    ' Part II pages show the copy II marker in place of copy I.
                    .imgCopyI.Visible() = False
                    .imgCopyII.Visible() = True
                    For i = iTooth1 To maxTeeth
                        If iPage > 1 Then
                            ' Same slot arithmetic as part I: row 17 lands in slot 1 on page 2,
                            ' and row 33 in slot 1 on page 3.
                            iTeeth = i - (16 * (iPage - 1))
                        Else
                            iTeeth = i
                        End If
                        ' As in part I, an empty date leaves the slot's date control unbound, and
                        ' a date text that the current culture cannot parse sends control to the
                        ' handler.
                        If sDate(i) <> "" Then
                            .Fields.Add("txtDate" & CStr(iTeeth))
                            .Fields("txtDate" & CStr(iTeeth)).Value = Date.Parse(sDate(i).ToString()).ToShortDateString()
                            CType(.Detail, Detail).Controls("txtDate" & CStr(iTeeth)).DataField = "txtDate" & CStr(iTeeth)
                        End If
                        ' Tooth and rate code are bound the same way as in part I, through a field
                        ' named after the control.
                        .Fields.Add("txtTooth" & CStr(iTeeth))
                        .Fields("txtTooth" & CStr(iTeeth)).Value = sTooth(i)
                        CType(.Detail, Detail).Controls("txtTooth" & CStr(iTeeth)).DataField = "txtTooth" & CStr(iTeeth)
                        .Fields.Add("txtText" & CStr(iTeeth))
                        .Fields("txtText" & CStr(iTeeth)).Value = sText(i)
                        CType(.Detail, Detail).Controls("txtText" & CStr(iTeeth)).DataField = "txtText" & CStr(iTeeth)
                        ' The column choice per type must stay identical to part I, so both copies
                        ' show the same column under the same total box.
                        Select Case iRegningstype
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & CStr(iTeeth))
                                .Fields("txtRefund" & CStr(iTeeth)).Value = sOR(i)
                                CType(.Detail, Detail).Controls("txtRefund" & CStr(iTeeth)).DataField = "txtRefund" & CStr(iTeeth)
                                .Fields.Add("txtOwnRisk" & CStr(iTeeth))
                                .Fields("txtOwnRisk" & CStr(iTeeth)).Value = sTk(i)
                                CType(.Detail, Detail).Controls("txtOwnRisk" & CStr(iTeeth)).DataField = "txtOwnRisk" & CStr(iTeeth)
                            Case OpusNRefType15.BittF
                                If iRefusjonOrto = 100 Then
                                    .Fields.Add("txtRate" & CStr(iTeeth))
                                    .Fields("txtRate" & CStr(iTeeth)).Value = sKS(i)
                                    CType(.Detail, Detail).Controls("txtRate" & CStr(iTeeth)).DataField = "txtRate" & CStr(iTeeth)
                                Else
                                    .Fields.Add("txtRefund" & CStr(iTeeth))
                                    .Fields("txtRefund" & CStr(iTeeth)).Value = sOR(i)
                                    CType(.Detail, Detail).Controls("txtRefund" & CStr(iTeeth)).DataField = "txtRefund" & CStr(iTeeth)
                                End If
                            Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & CStr(iTeeth))
                                .Fields("txtRefund" & CStr(iTeeth)).Value = sOR(i)
                                CType(.Detail, Detail).Controls("txtRefund" & CStr(iTeeth)).DataField = "txtRefund" & CStr(iTeeth)
                            Case Else
                                .Fields.Add("txtRate" & CStr(iTeeth))
                                .Fields("txtRate" & CStr(iTeeth)).Value = sKS(i)
                                CType(.Detail, Detail).Controls("txtRate" & CStr(iTeeth)).DataField = "txtRate" & CStr(iTeeth)
                        End Select
                        ' A count appears only when it is above 1, as in part I.
                        If BNum(strCodeX(i)) > 1 Then
                            .Fields.Add("txtAntall" & CStr(iTeeth))
                            .Fields("txtAntall" & CStr(iTeeth)).Value = strCodeX(i)
                            CType(.Detail, Detail).Controls("txtAntall" & CStr(iTeeth)).DataField = "txtAntall" & CStr(iTeeth)
                        End If
                        iTooth1 = iTooth1 + 1
                        iTooth2 = iTooth2 + 1
                        If iTooth2 = 16 Then Exit For
                    Next
                    ' Totals go on the last page only, using the same per-type boxes and the same
                    ' frikort rule for the grand total as part I.
                    If iPage = iPages Then
                        Select Case iRegningstype
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .txtSumRefund.Text = CStr(iSumRefund)
                                .txtSumOwnRisk.Text = CStr(iSumOwnRisk)
                            Case OpusNRefType15.BittF
                                If iRefusjonOrto = 100 Then
                                    .txtSumHonorar.Text = CStr(iSumHonorar)
                                Else
                                    .txtSumRefund.Text = CStr(iSumRefund)
                                End If
                            Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .txtSumRefund.Text = CStr(iSumRefund)
                            Case OpusNRefType15.YrkesSkade
                                .txtSumHonorar.Text = CStr(iSumHonorar)
                            Case OpusNRefType15.sMT
                                .txtSumHonorar.Text = CStr(iSumHonorar)
                            Case OpusNRefType15.Tanntap
                                .txtSumHonorar.Text = CStr(iSumHonorar)
                            Case Else
                                .txtSumHonorar.Text = CStr(iSumHonorar)
                        End Select
                        If bPasFrikort Then
                            If IsFrikortRef15(iRegningstype, "") And Not iRegningstype = OpusNRefType15.BittF Then
                                .txtSumTotal.Text = CStr(iSumRefund + iSumOwnRisk)
                            ElseIf iRegningstype = OpusNRefType15.BittF And iRefusjonOrto = 0 Then
                                .txtSumTotal.Text = CStr(iSumRefund + iSumOwnRisk)
                            End If
                        End If
                    End If
                    ' The dentist block and the ID are repeated on every part II page; Label155 is
                    ' not set here.
                    .lblDate.Text = sDato
                    .lblDentistName.Text = sTannlege
                    .lblDentistTel.Text = sTannlegeTlf
                    .lblDentistAddress.Text = sTannlegeAdr
                    .lblDentistPostOffice.Text = sTannlegePostnr
                    .lblID.Text = "ID: " & sID
                    ' Keeps the HPR empty on the blank form, where WkrPrint was not loaded.
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                    .Run()

                    ' Part II's row pages follow its front page in one document.
                    Rpt.Document.Pages.AddRange(rpt2.Document.Pages)
                End With
            Next
            If bPrintA And Not PrintRpt Then
                SkrivNoTrygdSkjema18.Document.Pages.AddRange(Rpt.Document.Pages)
            Else
                SkrivNoTrygdSkjema18 = Rpt 'Added to return the report Part II in special cases.
            End If
            If PrintRpt Then
                ' Part II is printed as its own job, titled "Del II" with the account ID appended.
                PrintUI.PrintReport(Rpt, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & sID, CType(7000, PrintType))
            End If
            System.Windows.Forms.Application.DoEvents()
        End If
        ' Keeps the normal path from running into the error handler below.
        Exit Function

' Err is cleared after ErrMod.VisErr, and the function returns whatever was last assigned to it.
' That is the empty placeholder, or a report that may be only partly filled.
feil:
        ' rs may be Nothing after the loop, or still open after a failed step. AndAlso keeps State
        ' from being read on Nothing.
        If Not rs Is Nothing AndAlso rs.State = ObjectStateEnum.adStateOpen Then rs.Close()
        ' VisErr reports the error under this routine's name before Err is cleared.
        Call ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema18")
        Err.Clear()
    End Function

End Module
