Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General

Partial Public Module Norsk

#Region "--- Trygderefusjon"


#End Region


    Function SkrivNoTrygdSkjema12(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As ActiveReport
        On Error GoTo ErrHandler
        Dim rcJRNO As Long, blnNyPas As Boolean, salgsMok As String

        Dim sSQL As String

        Dim txtPerson As String = ""
        Dim txtPersonNr As String = ""
        Dim txtAdr As String = ""
        Dim txtDiag As String = ""
        Dim txtIcpc As String = ""
        Dim txtGodkjentDato As String = ""
        Dim txtRTekst As String = ""

        ' Each slot array is declared with upper bound 30, so indexes 0 to 30 exist. Only slots 1
        ' to 30 are filled and read, and index 0 stays unused. A slot left as an empty string
        ' prints as an empty cell.
        Dim dteDatoer(30) As String
        Dim strTann(30) As String
        Dim strTakst(30) As String

        ' Amounts are held as strings so that a cell can be blanked with "" rather than printed as
        ' 0. Under Option Strict Off, numbers assigned here are turned into text, and arithmetic
        ' on them goes through BNum.
        Dim curTakst(30) As String
        Dim curRef(30) As String
        Dim curEget(30) As String
        Dim dblAntall(30) As String
        ' Starts as the header's Regningtype. Any line with Refusjon of 75 or more switches it to
        ' TUFKjort for the rest of the loop, the totals and the boxes ticked on the form.
        Dim spesNorRef As Norsk.OpusNRefType09
        Dim curHonorar As Decimal
        Dim curRefusjon As Decimal
        Dim curEgenAndel As Decimal
        Dim curTotalt As String = ""
        Dim dblFullTUF As Boolean
        ' Stays "0" when no header row is found or jrID is not positive, so the form then shows
        ' "ID: 0".
        Dim sPid As String = "0"
        Dim DentistName As String = ""
        Dim DentistTel As String = ""
        Dim DentistAddress As String = ""
        Dim DentistPostOffice As String = ""
        Dim sDato As String = ""
        Dim LabRef As String = ""
        Dim sSykdomspunkt As String = ""
        Dim nRefFKtype As Integer
        Dim dblSamlebetaling As Boolean
        Dim bSamlebetaling As Boolean
        Dim dblFrikortRef As Boolean
        Dim dblDH As Boolean
        Dim sHpr As String = ""
        Dim sDelOppg As String = ""
        Dim bValidateRTekst As Boolean
        Dim bValidateEAndel As Boolean
        Dim rs As ADODB.Recordset
        Dim i As Long

        ' This default is returned when no copy is built. One example is a free-card date with
        ' DirekteOppgjor set and bForce off.
        SkrivNoTrygdSkjema12 = New ActiveReport

        ' Without a positive jrID, all patient, header and line fields stay empty and both copies
        ' are marked to be built.
        If jrID > 0 Then

            rs = New ADODB.Recordset
            ' The WHERE on Journal.ID keeps only patients linked to that journal row. With no
            ' match, EOF is true and the patient fields stay empty.
            sSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rs.EOF Then

                txtPerson = DataKonv.IkkeNull(rs.Fields("Lastname").Value) & ", " & DataKonv.IkkeNull(rs.Fields("Firstname").Value)
                ' The birth date is formatted as day, month and two-digit year, then a space and
                ' the personal number. A birth date of 5 March 1980 gives "050380" followed by the
                ' number.
                txtPersonNr = VB6.Format(DataKonv.IkkeNull(rs.Fields("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(rs.Fields("PersonalNo").Value)
                txtAdr = DataKonv.IkkeNull(rs.Fields("Address1").Value) & " " & DataKonv.IkkeNull(rs.Fields("PostalCode").Value) & " " & rs.Fields("City").Value

                ' The municipality name is looked up by MunicipalityCode when the field is not
                ' null, and by PostalCode otherwise.
                If Not IsDBNull(rs.Fields("MunicipalityCode").Value) Then
                    POST.KommNavnAvKommnr(rs.Fields("MunicipalityCode").Value)
                Else
                    POST.KommNavnAvPostnr(DataKonv.IkkeNull(rs.Fields("PostalCode").Value))
                End If

            End If

            rs.Close()
            rs = New ADODB.Recordset
            ' The TKassen row is the claim header the journal row points to through TVRID, and its
            ' ID is used to fetch every line of the claim. If no header is found, rcJRNO stays 0
            ' and no line is read.
            sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not rs.EOF Then

                ' rcJRNO is the header ID. It filters the line count, the line query and the loop
                ' guard, and later becomes sPid.
                rcJRNO = DataKonv.IkkeNullTall(rs.Fields("ID").Value)
                sDato = VB6.Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")

                ' IniWorker loads the treater given by the journal's BID and RID into WkrPrint,
                ' and the next lines read the name, phone and address from there. The address
                ' joins Adr1 and Adr2 with ", " when both are set, and uses whichever one is set
                ' otherwise.
                WkrPrint.IniWorker(rs.Fields("BID").Value, CInt(rs.Fields("RID").Value))
                DentistName = WkrPrint.WkrFullName
                If WkrPrint.Tel1 <> "" Then DentistTel = "Tlf: " & WkrPrint.Tel1
                If WkrPrint.Adr1 <> "" Then
                    DentistAddress = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then DentistAddress = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                ElseIf WkrPrint.Adr2 <> "" Then
                    DentistAddress = WkrPrint.Adr2
                End If
                DentistPostOffice = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                txtDiag = DataKonv.IkkeNull(rs.Fields("PasDiagnose").Value)
                ' Only when Regningtype is 3 is a "Sykdomslistepunkt" line added to the diagnosis.
                ' It goes on its own line when a diagnosis text already exists, and the label is
                ' printed even if the point itself is empty.
                If BNum(rs.Fields("Regningtype").Value) = 3 Then
                    If BStr(rs.Fields("Sykdomslistepunkt").Value) <> "" Then sSykdomspunkt = rs.Fields("Sykdomslistepunkt").Value
                    If txtDiag = "" Then
                        txtDiag = "Sykdomslistepunkt: " & sSykdomspunkt
                    Else
                        txtDiag = txtDiag & vbCrLf & "Sykdomslistepunkt: " & sSykdomspunkt
                    End If
                End If
                txtIcpc = DataKonv.IkkeNull(rs.Fields("PasICD10").Value)
                blnNyPas = rs.Fields("NyPasient").Value
                salgsMok = DataKonv.IkkeNull(rs.Fields("PasForrigeTannlege").Value)
                txtGodkjentDato = DataKonv.IkkeNull(rs.Fields("PasFrikortDato").Value)
                ' A non-empty free-card date sets bSamlebetaling. Later this decides which copies
                ' are built, whether totals include the own share, and the refund rules for
                ' several line codes.
                If txtGodkjentDato <> "" Then bSamlebetaling = True
                txtRTekst = DataKonv.IkkeNull(rs.Fields("PasFrikortTrygdekontor").Value)
                dblDH = CBool(rs.Fields("DirekteOppgjor").Value)
                LabRef = NoRefTypeLangTekst08(DataKonv.IkkeNullTall(rs.Fields("Regningtype").Value))
                dblFullTUF = CBool(rs.Fields("Rettighet").Value)
                ' The numeric Regningtype becomes the refund type, and RefusjonOrto becomes
                ' nRefFKtype. For Bitt, only RefusjonOrto 4 or 5 sets dblSamlebetaling, which
                ' later ticks Image33 instead of Image34. For every other type it is false.
                spesNorRef = BNum(rs.Fields("Regningtype").Value)
                nRefFKtype = BNum(rs.Fields("RefusjonOrto").Value)
                If spesNorRef = Norsk.OpusNRefType09.Bitt Then
                    LabRef = LabRef & " - " & SettRefProsent(DataKonv.IkkeNullTall(rs.Fields("RefusjonOrto").Value)) & "%"
                    If nRefFKtype = 4 Or nRefFKtype = 5 Then
                        dblSamlebetaling = True
                    Else
                        dblSamlebetaling = False
                    End If
                Else
                    dblSamlebetaling = False
                End If
                dblFrikortRef = CBool(rs.Fields("DirekteGiro").Value)

                sHpr = BStr(rs.Fields("HPR").Value)
                ' The partial settlement number is kept only when it is above zero. An empty
                ' sDelOppg ticks Image28 instead of Image27 and leaves Label126 blank.
                If BNum(rs.Fields("DelOppgjorNr").Value) > 0 Then sDelOppg = BStr(rs.Fields("DelOppgjorNr").Value) Else sDelOppg = ""
            End If

            'Query for datadynamics report - using arrays for each detail line
            sSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & rcJRNO & " AND Kode NOT IN (32000,32001,22400)"
            ' This uses the same filter as the line query, so pCount matches the rows read. pSide
            ' is the number of 30-line pages: 30 rows give 1, 31 give 2, and 0 rows give 1,
            ' because (0 - 1) \ 30 truncates to 0.
            Dim pCount As Long = modODBC.sqlGet(sSQL, True, Nothing)
            Dim pSide As Long = ((pCount - 1) \ 30) + 1

            'Reads from detail rows in journal
            rs.Close()
            rs = New ADODB.Recordset
            ' When no header was found, rcJRNO is 0. The query still opens, but the loop guard
            ' below reads no rows.
            sSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & rcJRNO & " AND Kode NOT IN (32000,32001,22400)"
            rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Dim rRefusjon As Integer

            ' curHonorar is not reset here. It starts at zero from its declaration because this is
            ' a fresh call.
            curRefusjon = 0
            curEgenAndel = 0
            i = 1

            ' i is the 1-based slot that the current row fills.
            Do While rcJRNO > 0 AndAlso rs.EOF = False

                ' A 31st row shows a warning and stops the loop. Only the first 30 lines reach the
                ' form and the totals.
                If i > 30 Then
                    MsgBox("Flere enn " & 30 & " behandlingslinjer funnet", MsgBoxStyle.Exclamation)
                    Exit Do
                End If

                ' Refusjon values of 75 or more are reduced by 75 before the later checks. For
                ' example, 81 becomes 6 and so takes the rRefusjon = 6 rules. Such a row also
                ' switches the whole claim to TUFKjort.
                If BNum(rs.Fields("Refusjon").Value) >= 75 Then
                    rRefusjon = rs.Fields("Refusjon").Value - 75
                    spesNorRef = Norsk.OpusNRefType09.TUFKjort
                Else
                    rRefusjon = rs.Fields("Refusjon").Value
                End If
                ' The line uses its own BehDato. If that field is null, it falls back to the
                ' journal row's Dato.
                If Not IsDBNull(rs.Fields("BehDato").Value) Then
                    dteDatoer(i) = Format(DataKonv.IkkeNull(rs.Fields("BehDato").Value), "Short Date")
                Else
                    dteDatoer(i) = Format(DataKonv.IkkeNull(rs.Fields("Dato").Value), "Short Date")
                End If
                ' The tooth number is followed by the surfaces that Flater builds from the five FL
                ' flags.
                strTann(i) = BStr(rs.Fields("Tann").Value) & " " & Flater(BNum(rs.Fields("Tann").Value), CBool(rs.Fields("FL1").Value), CBool(rs.Fields("FL2").Value), CBool(rs.Fields("FL3").Value), CBool(rs.Fields("FL4").Value), CBool(rs.Fields("FL5").Value), 0, 0)
                strTakst(i) = DataKonv.IkkeNull(rs.Fields("TakstIDRef").Value)

                ' A count above 1 is printed only when the rate uses a count. Otherwise each line
                ' counts as 1. The count multiplies RefHon in the refund rules below.
                If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rs.Fields("Kode").Value)) And (DataKonv.IkkeNullTall(rs.Fields("CodeX").Value) > 1) Then
                    dblAntall(i) = rs.Fields("CodeX").Value
                Else
                    dblAntall(i) = 1
                End If

                ' The fee column depends on the refund type and on DirekteOppgjor. FKHon is used
                ' when DirekteOppgjor is set and FKHon1 when it is not, for Bitt, TUFKjort and
                ' BittF with nRefFKtype 100. BittF with another nRefFKtype, and the listed special
                ' types, use FKHon2.
                If spesNorRef = Norsk.OpusNRefType09.Bitt Then
                    If dblDH Then
                        curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                    Else
                        curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                ElseIf spesNorRef = Norsk.OpusNRefType09.BittF And nRefFKtype = 100 Then
                    If dblDH Then
                        curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                    Else
                        curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                ElseIf spesNorRef = Norsk.OpusNRefType09.BittF And nRefFKtype <> 100 Then
                    curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                    If dblDH Then
                        If bSamlebetaling Then
                            If BNum(curTakst(i)) < BNum(rs.Fields("RefHon").Value) Then
                                If rRefusjon = 6 Then
                                    curRef(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                Else
                                    curRef(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                End If
                            Else
                                If rRefusjon = 6 Then
                                    ' With rRefusjon 6, the refund is half of RefHon times the
                                    ' count, without rounding. For example, RefHon 400 and a count
                                    ' of 2 give 400.
                                    curRef(i) = (DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(dblAntall(i))) / 2
                                Else
                                    curRef(i) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(dblAntall(i))
                                End If
                            End If
                        Else
                            curRef(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                        End If
                    Else
                        curRef(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    End If
                Else
                    Select Case spesNorRef
                        Case Norsk.OpusNRefType09.TUFKjort
                            If dblDH Then
                                curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                            Else
                                curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            End If
                            curRef(i) = 0
                        ' For these types the fee is always FKHon2. The refund is usually RefHon
                        ' times the count, and halved and rounded when rRefusjon is 6. FKHon
                        ' replaces it in one case: DirekteOppgjor set, no free-card date and fee
                        ' below RefHon. FKHon1 replaces it in another: no DirekteOppgjor,
                        ' rRefusjon not 6 and fee below RefHon.
                        Case Norsk.OpusNRefType09.PerioB, Norsk.OpusNRefType09.PerioA, Norsk.OpusNRefType09.SAMK, _
                            Norsk.OpusNRefType09.Attrisjon, Norsk.OpusNRefType09.Hypo, Norsk.OpusNRefType09.Allergi, Norsk.OpusNRefType09.TannskadeA, Norsk.OpusNRefType09.MEvne, Norsk.OpusNRefType09.RøntgenLege
                            If rRefusjon = 6 Then
                                If spesNorRef = Norsk.OpusNRefType09.PerioB Then
                                    curEget(i) = 0
                                Else
                                    curEget(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) - Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)))
                                End If
                                curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                            Else
                                curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                            End If
                            If dblDH Then
                                If bSamlebetaling Then
                                    If BNum(curTakst(i)) < BNum(rs.Fields("RefHon").Value) Then
                                        If rRefusjon = 6 Then
                                            ' Decimal.Round uses banker's rounding. RefHon 301
                                            ' with a count of 1 gives 150.5, which rounds to 150,
                                            ' while 303 gives 151.5, which rounds to 152.
                                            curRef(i) = Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(dblAntall(i)) / 2))
                                        Else
                                            curRef(i) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(dblAntall(i))
                                        End If
                                    Else
                                        If rRefusjon = 6 Then
                                            curRef(i) = Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(dblAntall(i)) / 2))
                                        Else
                                            curRef(i) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(dblAntall(i))
                                        End If
                                    End If
                                Else
                                    If BNum(curTakst(i)) < BNum(rs.Fields("RefHon").Value) Then
                                        If rRefusjon = 6 Then
                                            curRef(i) = Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(dblAntall(i)) / 2))
                                        Else
                                            curRef(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If rRefusjon = 6 Then
                                            curRef(i) = Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(dblAntall(i)) / 2))
                                        Else
                                            curRef(i) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(dblAntall(i))
                                        End If
                                    End If
                                End If
                            Else
                                If rRefusjon = 6 Then
                                    curRef(i) = Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(dblAntall(i)) / 2))
                                Else
                                    If curTakst(i) < DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) Then
                                        curRef(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                                    Else
                                        curRef(i) = DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) * BNum(dblAntall(i))
                                    End If
                                End If
                            End If
                        ' All other types show FKHon2 rounded to a whole amount as the fee. The
                        ' refund is FKHon with DirekteOppgjor and FKHon1 without it.
                        Case Else
                            curTakst(i) = Decimal.Round(CDec(DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)))

                            If dblDH Then
                                curRef(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                            Else
                                curRef(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            End If
                    End Select
                End If

                ' The own share is the fee minus the refund, with three adjustments. When both are
                ' negative the plain difference is kept, and PerioB gets 0. When the fee is below
                ' the refund, the refund is capped at the fee and the own share is 0: fee 500 and
                ' refund 600 give refund 500 and own share 0. With rRefusjon 6, both are rounded
                ' first: 500.40 and 249.60 give 500 - 250 = 250.
                If BNum(curTakst(i)) < 0 And BNum(curRef(i)) < 0 Then
                    If spesNorRef = Norsk.OpusNRefType09.PerioB Then
                        curEget(i) = 0
                    Else
                        curEget(i) = BNum(curTakst(i)) - BNum(curRef(i))
                    End If
                ElseIf BNum(curTakst(i)) < BNum(curRef(i)) Then
                    curRef(i) = BNum(curTakst(i))
                    curEget(i) = 0
                Else
                    If rRefusjon = 6 Then
                        If spesNorRef = Norsk.OpusNRefType09.PerioB Then
                            curEget(i) = 0
                        Else
                            curEget(i) = Decimal.Round(CDec(BNum(curTakst(i)))) - Decimal.Round(CDec(BNum(curRef(i))))
                        End If
                    Else
                        If spesNorRef = Norsk.OpusNRefType09.PerioB Then
                            curEget(i) = 0
                        Else
                            curEget(i) = BNum(curTakst(i)) - BNum(curRef(i))
                        End If
                    End If
                End If

                ' Code 501 under DirekteOppgjor, for a refund type that IsRefTakst09 accepts,
                ' prints no fee. With a free-card date, the refund becomes RefHon and the own
                ' share becomes FKHon2 minus RefHon.
                If strTakst(i) = "501" Then
                    If dblDH Then
                        If IsRefTakst09(spesNorRef) Then
                            curTakst(i) = ""
                            If bSamlebetaling Then
                                curRef(i) = BNum(rs.Fields("RefHon").Value)
                                curEget(i) = BNum(rs.Fields("FKHon2").Value) - BNum(rs.Fields("RefHon").Value)
                            End If
                        End If
                    End If
                End If

                ' Codes 423 and 504 replace the amounts found above. For refund types, FKHon2 is
                ' split 80/20, so 1000 gives refund 800 and own share 200, and PerioB gets own
                ' share 0. For other types, a free-card type with a free-card date gets the same
                ' split. Without the date it shows FKHon as the fee and blanks the other two.
                ' Non-free-card types show a fee, refund 0 and own share 0.
                If strTakst(i) = "423" Or strTakst(i) = "504" Then
                    If IsRefTakst09(spesNorRef) Then
                        If IsFrikortRef09(spesNorRef, "") Then
                            If bSamlebetaling Then
                                curTakst(i) = ""
                                If dblDH Then
                                    curRef(i) = (DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100) * 80
                                    If spesNorRef = Norsk.OpusNRefType09.PerioB Then
                                        curEget(i) = 0
                                    Else
                                        curEget(i) = (DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100) * 20
                                    End If
                                Else
                                    curRef(i) = (DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100) * 80
                                    curRef(i) = (DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100) * 80
                                    If spesNorRef = Norsk.OpusNRefType09.PerioB Then
                                        curEget(i) = 0
                                    Else
                                        curEget(i) = (DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100) * 20
                                    End If
                                End If
                            Else
                                curTakst(i) = ""
                                curRef(i) = (DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100) * 80
                                If spesNorRef = Norsk.OpusNRefType09.PerioB Then
                                    curEget(i) = 0
                                Else
                                    curEget(i) = (DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100) * 20
                                End If
                            End If
                        Else
                            curTakst(i) = ""
                            curRef(i) = (DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100) * 80
                            If spesNorRef = Norsk.OpusNRefType09.PerioB Then
                                curEget(i) = 0
                            Else
                                curEget(i) = (DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100) * 20
                            End If
                        End If
                    Else
                        If IsFrikortRef09(spesNorRef, "") Then
                            If bSamlebetaling Then
                                curRef(i) = (DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100) * 80
                                If spesNorRef = Norsk.OpusNRefType09.PerioB Then
                                    curEget(i) = 0
                                Else
                                    curEget(i) = (DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value) / 100) * 20
                                End If
                            Else
                                curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                curRef(i) = ""
                                curEget(i) = ""
                            End If
                        Else
                            If dblDH Then
                                If spesNorRef = Norsk.OpusNRefType09.TUF OrElse spesNorRef = Norsk.OpusNRefType09.TUFKjort Then
                                    curRef(i) = 0
                                    curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                Else
                                    curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                    curRef(i) = 0
                                End If
                            Else
                                If spesNorRef = Norsk.OpusNRefType09.TUF OrElse spesNorRef = Norsk.OpusNRefType09.TUFKjort Then
                                    curRef(i) = 0
                                    curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                                Else
                                    curTakst(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                                    curRef(i) = 0
                                End If
                            End If
                            curEget(i) = 0
                        End If
                    End If
                End If

                ' For these types, codes 201 to 212 and 301 to 306 take FKHon or FKHon1 as the
                ' refund. This runs after the own share was worked out, so the own share keeps its
                ' earlier value.
                If spesNorRef = Norsk.OpusNRefType09.Attrisjon Or spesNorRef = Norsk.OpusNRefType09.Hypo Or spesNorRef = Norsk.OpusNRefType09.Allergi Or _
                    spesNorRef = Norsk.OpusNRefType09.TannskadeA Or spesNorRef = Norsk.OpusNRefType09.MEvne Or spesNorRef = Norsk.OpusNRefType09.RøntgenLege Then
                    Select Case strTakst(i)
                        Case "201", "202", "203", "204", "210", "211", "212", _
                             "301", "302", "303", "304", "306"
                            If dblDH Then
                                curRef(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon").Value)
                            Else
                                curRef(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                            End If
                    End Select
                End If

                'Periodontal egenandel
                If spesNorRef <> Norsk.OpusNRefType09.PerioB Then
                    If spesNorRef = Norsk.OpusNRefType09.SAMK Then
                        Select Case strTakst(i)
                            Case "705", "706", "707"
                                curEget(i) = ""
                        End Select
                    End If
                Else
                    curEget(i) = ""
                    If strTakst(i) = "501" And rs.Fields("Refusjon").Value = 10 Then
                        curTakst(i) = 0
                        curRef(i) = 0
                        curEget(i) = DataKonv.IkkeNullTall(rs.Fields("FKHon2").Value)
                    End If
                End If

                ' Totals are added before zeros are blanked, so a blanked cell still counts as 0
                ' in the sums.
                curRefusjon += BNum(curRef(i))
                curEgenAndel += BNum(curEget(i))
                curHonorar += BNum(curTakst(i))

                ' Only a cell that reads exactly "0" is blanked. Other texts that equal zero, such
                ' as a decimal zero, stay visible.
                If curRef(i) = "0" Then curRef(i) = ""
                If curEget(i) = "0" Then curEget(i) = ""
                If curTakst(i) = "0" Then curTakst(i) = ""

                ' After the loop, i - 1 is the number of filled slots. The remaining slots keep
                ' empty strings.
                i += 1
                rs.MoveNext()
            Loop

            rs.Close()
            rs = Nothing

            ' For types that IsRefTakst09 rejects, and for the listed special types, the own share
            ' total is zeroed. The same applies to BittF with nRefFKtype 100. The copy choice
            ' below uses curEgenAndel, so zeroing it here can stop copy II from being built.
            If Not IsRefTakst09(spesNorRef) Then
                If spesNorRef = Norsk.OpusNRefType09.PerioB Then
                    curEgenAndel = 0
                Else
                    curEgenAndel = 0
                End If
            End If
            Select Case spesNorRef
                Case Norsk.OpusNRefType09.PerioB, Norsk.OpusNRefType09.Attrisjon, Norsk.OpusNRefType09.Hypo, Norsk.OpusNRefType09.Allergi, Norsk.OpusNRefType09.TannskadeA, Norsk.OpusNRefType09.MEvne, Norsk.OpusNRefType09.RøntgenLege
                    If spesNorRef = Norsk.OpusNRefType09.PerioB Then
                        curEgenAndel = 0
                    Else
                        curEgenAndel = 0
                    End If
            End Select
            If spesNorRef = Norsk.OpusNRefType09.BittF Then
                If nRefFKtype = 100 Then
                    curEgenAndel = 0
                End If
            End If

            ' curTotalt is the default amount in the report's CanvasTag. With a free-card date,
            ' refund 800 plus own share 200 gives "1000". Without one, it is the refund alone.
            If bSamlebetaling Then
                curTotalt = curRefusjon + curEgenAndel
            Else
                curTotalt = curRefusjon
            End If

            ' The header ID becomes the report ID, the printed "ID:" label and part of the print
            ' job name.
            sPid = CStr(rcJRNO)

            ' These flags choose the copies. bValidateRTekst builds and returns copy I;
            ' bValidateEAndel builds copy II, which is returned when copy I is not built. A
            ' ContactType of -32000 always gives copy I. bForce always gives copy I, and drops
            ' copy II when a free-card date is set.
            If objPas.ContactType = -32000 Then
                bValidateRTekst = True
            ElseIf Not bForce Then
                If bSamlebetaling Then
                    If Not dblDH Then bValidateRTekst = True
                Else
                    If dblDH Then
                        If curEgenAndel > 0 Then bValidateEAndel = True
                    Else
                        bValidateRTekst = True
                        If curEgenAndel > 0 Then bValidateEAndel = True
                    End If
                End If
            Else
                bValidateRTekst = True
                If bSamlebetaling Then
                    bValidateEAndel = False
                Else
                    If curEgenAndel > 0 Then bValidateEAndel = True
                End If
            End If
        Else
            bValidateRTekst = True
            bValidateEAndel = True
        End If

        If spesNorRef = Norsk.OpusNRefType09.PerioB Then
            curEgenAndel = 0
        End If

        ' Two separate report instances are used, so each copy gets its own fields, marks and run,
        ' and can be printed alone.
        Dim rpt As New rptNoTRefusjon09
        Dim rpt2 As New rptNoTRefusjon09

        If bValidateRTekst Then

            'Field mapping
            With rpt
                ' Both the report ID and sID are set to the header ID. The TOC text goes into
                ' Detail.Tag.
                .ID = sPid
                .Detail.Tag = TOCItem

                .lblName.Text = txtPerson
                .lblSSN.Text = txtPersonNr
                .lblAddress.Text = txtAdr
                .lblDiagnosis.Text = txtDiag
                .lblICD10.Text = txtIcpc
                .lblIssueDate.Text = txtGodkjentDato
                .lblIssuedBy.Text = txtRTekst

                ' The boxes are ticked only when a journal row was given. Each branch makes one
                ' image visible to mark the refund type, the rights, partial settlement and direct
                ' settlement on the form. Bitt also marks its RefusjonOrto case 1 to 5. Any other
                ' value leaves that group unmarked.
                If jrID > 0 Then
                    If spesNorRef = Norsk.OpusNRefType09.Bitt Then
                        If dblSamlebetaling Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If

                    If dblFullTUF Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    Select Case spesNorRef
                        Case Norsk.OpusNRefType09.SMT : .Image1.Visible = True
                        Case Norsk.OpusNRefType09.LKGSpalte : .Image2.Visible = True
                        Case Norsk.OpusNRefType09.Kreft : .Image3.Visible = True
                        Case Norsk.OpusNRefType09.IB : .Image4.Visible = True
                        Case Norsk.OpusNRefType09.SAMK : .Image6.Visible = True
                        Case Norsk.OpusNRefType09.PerioA : .Image5.Visible = True
                        Case Norsk.OpusNRefType09.PerioB : .Image7.Visible = True
                        Case Norsk.OpusNRefType09.TUF, Norsk.OpusNRefType09.TUFKjort : .Image9.Visible = True
                        Case Norsk.OpusNRefType09.BittF : .Image12.Visible = True
                        Case Norsk.OpusNRefType09.Bitt
                            Select Case nRefFKtype
                                Case 3 : .Image11.Visible = True
                                Case 5 : .Image18.Visible = True
                                Case 2 : .Image13.Visible = True
                                Case 4 : .Image19.Visible = True
                                Case 1 : .Image15.Visible = True
                            End Select
                        Case Norsk.OpusNRefType09.Attrisjon : .Image17.Visible = True
                        Case Norsk.OpusNRefType09.Hypo : .Image20.Visible = True
                        Case Norsk.OpusNRefType09.Allergi : .Image21.Visible = True
                        Case Norsk.OpusNRefType09.Yrkesskade : .Image22.Visible = True
                        Case Norsk.OpusNRefType09.Krigspensjon : .Image23.Visible = True
                        Case Norsk.OpusNRefType09.TannskadeA : .Image24.Visible = True
                        Case Norsk.OpusNRefType09.TannskadeB : .Image25.Visible = True
                        Case Norsk.OpusNRefType09.MEvne : .Image26.Visible = True
                        Case Norsk.OpusNRefType09.ErklYrkesskade : .Image37.Visible = True
                        Case Norsk.OpusNRefType09.RøntgenLege : .Image38.Visible = True
                    End Select
                    .Label124.Text = sHpr

                    If BNum(sDelOppg) > 0 Then  '#5352
                        .Image27.Visible = True
                    Else
                        .Image28.Visible = True
                    End If

                    .Label126.Text = sDelOppg

                    ' DirekteOppgjor ticks Image29. Without it, Image30 is ticked, together with
                    ' Image31 or Image32 depending on DirekteGiro.
                    If dblDH Then
                        .Image29.Visible = True
                    Else
                        .Image30.Visible = True
                        If dblFrikortRef Then .Image31.Visible = True Else .Image32.Visible = True

                    End If
                End If

                ' Each slot is bound by name: a report field is added, given its value and tied to
                ' the Detail control with the same name. A missing control such as txtRate30
                ' raises an error and goes to ErrHandler. Tooth and text are bound even when
                ' empty, and the date only when present.
                For i = 1 To 30
                    If dteDatoer(i) <> "" Then
                        .Fields.Add("txtDate" & i)
                        ' The short-date text is reformatted as day.month.two-digit year. A 5
                        ' March date becomes "05.03" followed by the year's last two digits.
                        .Fields("txtDate" & i).Value = VB6.Format(dteDatoer(i), "dd.mm.yy")
                        .Detail.Controls("txtDate" & i).DataField = ("txtDate" & i)
                    End If

                    .Fields.Add("txtTooth" & i)
                    .Fields("txtTooth" & i).Value = strTann(i)
                    .Detail.Controls("txtTooth" & i).DataField = ("txtTooth" & i)

                    .Fields.Add("txtText" & i)
                    .Fields("txtText" & i).Value = strTakst(i)
                    .Detail.Controls("txtText" & i).DataField = ("txtText" & i)

                    ' The amount columns follow the refund type. PerioA and SAMK show refund and
                    ' own share. BittF shows the fee when nRefFKtype is 100, and refund with own
                    ' share otherwise. The listed special types show refund only, and every other
                    ' type shows the fee.
                    Select Case spesNorRef
                        Case OpusNRefType09.PerioA, OpusNRefType09.SAMK
                            .Fields.Add("txtRefund" & i)
                            .Fields("txtRefund" & i).Value = curRef(i)
                            .Detail.Controls("txtRefund" & i).DataField = ("txtRefund" & i)

                            .Fields.Add("txtOwnRisk" & i)
                            .Fields("txtOwnRisk" & i).Value = curEget(i)
                            .Detail.Controls("txtOwnRisk" & i).DataField = ("txtOwnRisk" & i)
                        Case OpusNRefType09.BittF
                            If nRefFKtype = 100 Then
                                .Fields.Add("txtRate" & i)
                                .Fields("txtRate" & i).Value = curTakst(i)
                                .Detail.Controls("txtRate" & i).DataField = ("txtRate" & i)
                            Else
                                .Fields.Add("txtRefund" & i)
                                .Fields("txtRefund" & i).Value = curRef(i)
                                .Detail.Controls("txtRefund" & i).DataField = ("txtRefund" & i)

                                .Fields.Add("txtOwnRisk" & i)
                                .Fields("txtOwnRisk" & i).Value = curEget(i)
                                .Detail.Controls("txtOwnRisk" & i).DataField = ("txtOwnRisk" & i)
                            End If
                        Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, _
                            OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege

                            .Fields.Add("txtRefund" & i)
                            .Fields("txtRefund" & i).Value = curRef(i)
                            .Detail.Controls("txtRefund" & i).DataField = ("txtRefund" & i)

                        Case Else

                            .Fields.Add("txtRate" & i)
                            .Fields("txtRate" & i).Value = curTakst(i)
                            .Detail.Controls("txtRate" & i).DataField = ("txtRate" & i)
                    End Select

                    ' A count cell is filled only for counts above 1, so single lines leave it
                    ' blank.
                    If BNum(dblAntall(i)) > 1 Then
                        .Fields.Add("txtAntall" & i)
                        .Fields("txtAntall" & i).Value = dblAntall(i)
                        .Detail.Controls("txtAntall" & i).DataField = ("txtAntall" & i)

                    End If

                Next i

                ' The sum boxes match the columns bound above, so each printed total sits under
                ' the column it adds up.
                If jrID > 0 Then
                    Select Case spesNorRef
                        Case Norsk.OpusNRefType09.PerioA, Norsk.OpusNRefType09.SAMK
                            .txtSumRefund.Text = curRefusjon
                            .txtSumOwnRisk.Text = CStr(curEgenAndel)
                        Case Norsk.OpusNRefType09.BittF
                            If nRefFKtype = 100 Then
                                .txtSumHonorar.Text = curHonorar
                            Else
                                .txtSumRefund.Text = curRefusjon
                                .txtSumOwnRisk.Text = CStr(curEgenAndel)
                            End If
                        Case Norsk.OpusNRefType09.PerioB, Norsk.OpusNRefType09.Attrisjon, Norsk.OpusNRefType09.Hypo, _
                             Norsk.OpusNRefType09.Allergi, Norsk.OpusNRefType09.TannskadeA, Norsk.OpusNRefType09.MEvne, Norsk.OpusNRefType09.RøntgenLege

                            .txtSumRefund.Text = curRefusjon

                        Case Else
                            .txtSumHonorar.Text = curHonorar
                    End Select

                    'Samletotalt
                    If bSamlebetaling Then
                        If IsFrikortRef09(spesNorRef, "") And spesNorRef <> Norsk.OpusNRefType09.BittF Then
                            .txtSumTotal.Text = curRefusjon + curEgenAndel
                        ElseIf spesNorRef = Norsk.OpusNRefType09.BittF And nRefFKtype = 0 Then 'Bitt med 100% egenandel
                            .txtSumTotal.Text = curRefusjon + curEgenAndel
                        End If
                    End If

                    .lblDate.Text = sDato
                    .lblDentistName.Text = DentistName
                    .lblDentistTel.Text = DentistTel
                    .lblDentistAddress.Text = DentistAddress
                    .lblDentistPostOffice.Text = DentistPostOffice

                    .lblID.Text = "ID: " & sPid
                End If

            End With

            ' The document name and the visible copy marker show this is copy I.
            rpt.Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"
            rpt.imgCopyI.Visible = True
            rpt.imgCopyII.Visible = False

            ' The tag starts from curTotalt. For refund types it is then rebuilt from the printed
            ' sums. For BittF that is not 100, with a free-card date, refund 800 and own share 200
            ' give "name, kr 1000". Sums left empty are read through BNum.
            rpt.CanvasTag = txtPerson & ", kr " & curTotalt

            If IsRefTakst09(spesNorRef) Then
                If spesNorRef = OpusNRefType09.BittF Then
                    If nRefFKtype = 100 Then
                        rpt.CanvasTag = txtPerson & ", kr " & BNum(rpt.txtSumHonorar.Text) + BNum(rpt.txtSumRefund.Text) + BNum(rpt.txtSumOwnRisk.Text)
                    ElseIf bSamlebetaling Then
                        rpt.CanvasTag = txtPerson & ", kr " & BNum(rpt.txtSumRefund.Text) + BNum(rpt.txtSumOwnRisk.Text)
                    Else
                        rpt.CanvasTag = txtPerson & ", kr " & BNum(rpt.txtSumRefund.Text)
                    End If
                Else
                    If bSamlebetaling Then
                        rpt.CanvasTag = txtPerson & ", kr " & BNum(rpt.txtSumRefund.Text) + BNum(rpt.txtSumOwnRisk.Text)
                    Else
                        rpt.CanvasTag = txtPerson & ", kr " & BNum(rpt.txtSumRefund.Text)
                    End If
                End If
            Else
                rpt.CanvasTag = txtPerson & ", kr " & BNum(rpt.txtSumHonorar.Text) + BNum(rpt.txtSumRefund.Text) + BNum(rpt.txtSumOwnRisk.Text)
            End If

            rpt.sID = sPid
            rpt.Run()
            SkrivNoTrygdSkjema12 = rpt

            If PrintRpt Then 'Copy I, original
                PrintUI.PrintReport(rpt, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & sPid, PrintType.ptPrint)
            End If

            ' DoEvents lets the window process pending messages between the two copies.
            rpt = Nothing
            System.Windows.Forms.Application.DoEvents()
        End If

        If bValidateEAndel Then

            'Field mapping
            With rpt2

                .ID = sPid
                .Detail.Tag = TOCItem

                .lblName.Text = txtPerson
                .lblSSN.Text = txtPersonNr
                .lblAddress.Text = txtAdr
                .lblDiagnosis.Text = txtDiag
                .lblICD10.Text = txtIcpc
                .lblIssueDate.Text = txtGodkjentDato
                .lblIssuedBy.Text = txtRTekst

                If jrID > 0 Then
                    If spesNorRef = Norsk.OpusNRefType09.Bitt Then
                        If dblSamlebetaling Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If

                    If dblFullTUF Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    Select Case spesNorRef
                        Case Norsk.OpusNRefType09.SMT : .Image1.Visible = True
                        Case Norsk.OpusNRefType09.LKGSpalte : .Image2.Visible = True
                        Case Norsk.OpusNRefType09.Kreft : .Image3.Visible = True
                        Case Norsk.OpusNRefType09.IB : .Image4.Visible = True
                        Case Norsk.OpusNRefType09.SAMK : .Image6.Visible = True
                        Case Norsk.OpusNRefType09.PerioA : .Image5.Visible = True
                        Case Norsk.OpusNRefType09.PerioB : .Image7.Visible = True
                        Case Norsk.OpusNRefType09.TUF, Norsk.OpusNRefType09.TUFKjort : .Image9.Visible = True
                        Case Norsk.OpusNRefType09.BittF : .Image12.Visible = True
                        Case Norsk.OpusNRefType09.Bitt
                            Select Case nRefFKtype
                                Case 3 : .Image11.Visible = True
                                Case 5 : .Image18.Visible = True
                                Case 2 : .Image13.Visible = True
                                Case 4 : .Image19.Visible = True
                                Case 1 : .Image15.Visible = True
                            End Select
                        Case Norsk.OpusNRefType09.Attrisjon : .Image17.Visible = True
                        Case Norsk.OpusNRefType09.Hypo : .Image20.Visible = True
                        Case Norsk.OpusNRefType09.Allergi : .Image21.Visible = True
                        Case Norsk.OpusNRefType09.Yrkesskade : .Image22.Visible = True
                        Case Norsk.OpusNRefType09.Krigspensjon : .Image23.Visible = True
                        Case Norsk.OpusNRefType09.TannskadeA : .Image24.Visible = True
                        Case Norsk.OpusNRefType09.TannskadeB : .Image25.Visible = True
                        Case Norsk.OpusNRefType09.MEvne : .Image26.Visible = True
                        Case Norsk.OpusNRefType09.ErklYrkesskade : .Image37.Visible = True
                        Case Norsk.OpusNRefType09.RøntgenLege : .Image38.Visible = True
                    End Select
                    .Label124.Text = sHpr

                    If BNum(sDelOppg) > 0 Then '#5352
                        .Image27.Visible = True
                    Else
                        .Image28.Visible = True
                    End If

                    .Label126.Text = sDelOppg

                    If dblDH Then
                        .Image29.Visible = True
                    Else
                        .Image30.Visible = True
                        If dblFrikortRef Then .Image31.Visible = True Else .Image32.Visible = True
                    End If

                End If

                For i = 1 To 30
                    If dteDatoer(i) <> "" Then
                        .Fields.Add("txtDate" & i)
                        .Fields("txtDate" & i).Value = VB6.Format(dteDatoer(i), "dd.mm.yy")
                        .Detail.Controls("txtDate" & i).DataField = ("txtDate" & i)
                    End If

                    .Fields.Add("txtTooth" & i)
                    .Fields("txtTooth" & i).Value = strTann(i)
                    .Detail.Controls("txtTooth" & i).DataField = ("txtTooth" & i)

                    .Fields.Add("txtText" & i)
                    .Fields("txtText" & i).Value = strTakst(i)
                    .Detail.Controls("txtText" & i).DataField = ("txtText" & i)

                    Select Case spesNorRef
                        Case OpusNRefType09.PerioA, OpusNRefType09.SAMK
                            .Fields.Add("txtRefund" & i)
                            .Fields("txtRefund" & i).Value = curRef(i)
                            .Detail.Controls("txtRefund" & i).DataField = ("txtRefund" & i)

                            .Fields.Add("txtOwnRisk" & i)
                            .Fields("txtOwnRisk" & i).Value = curEget(i)
                            .Detail.Controls("txtOwnRisk" & i).DataField = ("txtOwnRisk" & i)
                        Case OpusNRefType09.BittF
                            If nRefFKtype = 100 Then
                                .Fields.Add("txtRate" & i)
                                .Fields("txtRate" & i).Value = curTakst(i)
                                .Detail.Controls("txtRate" & i).DataField = ("txtRate" & i)
                            Else
                                .Fields.Add("txtRefund" & i)
                                .Fields("txtRefund" & i).Value = curRef(i)
                                .Detail.Controls("txtRefund" & i).DataField = ("txtRefund" & i)

                                .Fields.Add("txtOwnRisk" & i)
                                .Fields("txtOwnRisk" & i).Value = curEget(i)
                                .Detail.Controls("txtOwnRisk" & i).DataField = ("txtOwnRisk" & i)
                            End If
                        Case OpusNRefType09.PerioB, OpusNRefType09.Attrisjon, OpusNRefType09.Hypo, OpusNRefType09.Allergi, _
                            OpusNRefType09.TannskadeA, OpusNRefType09.MEvne, OpusNRefType09.RøntgenLege

                            .Fields.Add("txtRefund" & i)
                            .Fields("txtRefund" & i).Value = curRef(i)
                            .Detail.Controls("txtRefund" & i).DataField = ("txtRefund" & i)

                        Case Else

                            .Fields.Add("txtRate" & i)
                            .Fields("txtRate" & i).Value = curTakst(i)
                            .Detail.Controls("txtRate" & i).DataField = ("txtRate" & i)
                    End Select

                    If BNum(dblAntall(i)) > 1 Then
                        .Fields.Add("txtAntall" & i)
                        .Fields("txtAntall" & i).Value = dblAntall(i)
                        .Detail.Controls("txtAntall" & i).DataField = ("txtAntall" & i)
                    End If

                Next i

                If jrID > 0 Then
                    Select Case spesNorRef
                        ' Unlike copy I, PerioB here fills the own share sum as well. PerioB's own
                        ' share total is 0 by this point, so that box prints 0.
                        Case Norsk.OpusNRefType09.PerioB, Norsk.OpusNRefType09.PerioA, Norsk.OpusNRefType09.SAMK
                            .txtSumRefund.Text = curRefusjon
                            .txtSumOwnRisk.Text = CStr(curEgenAndel)
                        Case Norsk.OpusNRefType09.BittF
                            If nRefFKtype = 100 Then
                                .txtSumHonorar.Text = curHonorar
                            Else
                                .txtSumRefund.Text = curRefusjon
                                .txtSumOwnRisk.Text = CStr(curEgenAndel)
                            End If
                        Case Norsk.OpusNRefType09.Attrisjon, Norsk.OpusNRefType09.Hypo, Norsk.OpusNRefType09.Allergi, _
                             Norsk.OpusNRefType09.TannskadeA, Norsk.OpusNRefType09.MEvne, Norsk.OpusNRefType09.RøntgenLege

                            .txtSumRefund.Text = curRefusjon

                        Case Else
                            .txtSumHonorar.Text = curHonorar
                    End Select

                    If bSamlebetaling Then
                        If IsFrikortRef09(spesNorRef, "") And spesNorRef <> Norsk.OpusNRefType09.BittF Then
                            .txtSumTotal.Text = curRefusjon + curEgenAndel
                        ElseIf spesNorRef = Norsk.OpusNRefType09.BittF And nRefFKtype = 0 Then 'Bitt med 100% egenandel
                            .txtSumTotal.Text = curRefusjon + curEgenAndel
                        End If
                    End If

                    .lblDate.Text = sDato
                    .lblDentistName.Text = DentistName
                    .lblDentistTel.Text = DentistTel
                    .lblDentistAddress.Text = DentistAddress
                    .lblDentistPostOffice.Text = DentistPostOffice

                    .lblID.Text = "ID: " & sPid

                End If

            End With

            ' The document name ends in "Del II", and only the copy II marker is shown.
            rpt2.Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
            rpt2.imgCopyI.Visible = False
            rpt2.imgCopyII.Visible = True

            rpt2.CanvasTag = txtPerson & ", kr " & curTotalt

            If IsRefTakst09(spesNorRef) Then
                If spesNorRef = OpusNRefType09.BittF Then
                    If nRefFKtype = 100 Then
                        rpt2.CanvasTag = txtPerson & ", kr " & BNum(rpt2.txtSumHonorar.Text) + BNum(rpt2.txtSumRefund.Text) + BNum(rpt2.txtSumOwnRisk.Text)
                    ElseIf bSamlebetaling Then
                        rpt2.CanvasTag = txtPerson & ", kr " & BNum(rpt2.txtSumRefund.Text) + BNum(rpt2.txtSumOwnRisk.Text)
                    Else
                        rpt2.CanvasTag = txtPerson & ", kr " & BNum(rpt2.txtSumRefund.Text)
                    End If
                Else
                    If bSamlebetaling Then
                        rpt2.CanvasTag = txtPerson & ", kr " & BNum(rpt2.txtSumRefund.Text) + BNum(rpt2.txtSumOwnRisk.Text)
                    Else
                        rpt2.CanvasTag = txtPerson & ", kr " & BNum(rpt2.txtSumRefund.Text)
                    End If
                End If
            Else
                rpt2.CanvasTag = txtPerson & ", kr " & BNum(rpt2.txtSumHonorar.Text) + BNum(rpt2.txtSumRefund.Text) + BNum(rpt2.txtSumOwnRisk.Text)
            End If

            rpt2.sID = sPid
            rpt2.Run()
            If Not bValidateRTekst Then SkrivNoTrygdSkjema12 = rpt2

            If PrintRpt Then
                PrintUI.PrintReport(rpt2, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & sPid, PrintType.ptPrint)
            End If
            rpt2 = Nothing
            System.Windows.Forms.Application.DoEvents()

        End If


        Exit Function

' Reports the error through VisErr and clears it, then closes the recordset if one is still open.
' The function then returns whatever report was assigned before the error.
ErrHandler:
        VisErr("Norsk.SkrivNoTrygdSkjema11")
        Err.Clear()
        If Not rs Is Nothing Then
            If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        End If

    End Function

End Module
