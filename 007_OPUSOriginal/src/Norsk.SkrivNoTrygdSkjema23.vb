Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.UI.Main
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.ePhorte
Imports GalbemexLink
Imports GalbemexLink.Client
Imports OPUS.ERecept
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk

#Region "NAV"

#End Region

    ''' <summary>
    ''' Builds the dental refund form for journal jrID: a header report with patient, dentist and
    ''' category, then one line report per 16 treatment lines, appended as pages. It returns the
    ''' last copy built (both copies when PrintRpt is off), or an empty report. PrintRpt also prints
    ''' each built copy. bForce sets aside the frikort and direct-settlement rules that pick the
    ''' copies. TOCItem goes into the header's Detail.Tag.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema23(jrID As Integer, PrintRpt As Boolean, Optional bForce As Boolean = False, Optional TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Any error ends the function through Feil. It then returns whatever the function value
        ' holds at that point: the empty report created below, or a copy that was already
        ' assigned.
        On Error GoTo Feil

        Dim sSQL As String
        Dim rsRef As ADODB.Recordset
        Dim sPnavn, sSnr, sAdr As String
        Dim sDiagnoseTekst, sPasICD10, sFrikortDato, sTrygdekontor, sDato As String
        Dim lTKID As Long
        Dim sNavn, sAdr1, sPostSted, sTlf, sRegType As String
        Dim sDirekte As Boolean
        Dim sTannlegeHpr As String
        ' sant is the number of treatment lines, iCnt the next array index to place across pages,
        ' and iSidetall the number of line pages. Page slots hold 16 lines each.
        Dim sant, iCnt, iSidetall As Integer
        Dim i As Long
        Dim iAnt As Long
        Dim DoPrint1, DoPrint2 As Boolean
        Dim sRettighet As Boolean
        Dim sDeloppgjor As Boolean
        Dim nRefType As OpusNRefType15
        Dim nRefusion As Integer
        Dim sListedSMTCode As String
        Dim sVedtaktsDatoNav As String
        Dim sTeethNav As String
        Dim sBem As String
        Dim bNyPasient As Boolean

        ' These are parallel arrays with one slot per treatment line. The loop fills them from
        ' index 1, so slot 0 is never written. Amounts are kept as text so that a cell can be
        ' blanked with an empty string. BNum turns them back into numbers for comparisons and
        ' sums.
        Dim arrDato() As String
        Dim arrTann() As String
        Dim arrTakstID() As String
        Dim arrTakstTekst() As String
        Dim arrHonorar() As String
        Dim arrRefusjon() As String
        Dim arrEgenandel() As String
        Dim arrAntall() As String

        ' The running totals are added up before any cell is blanked. They are later reduced by
        ' category, so the printed sums can differ from a plain sum of the visible cells.
        Dim sumRef As Decimal
        Dim sumEgen As Decimal
        Dim sumHon As Decimal

        ' This becomes True only when the bill row has a non-empty PasFrikortDato. It changes the
        ' refund formulas, the total shown and which copies are built.
        Dim sharedFrikort As Boolean
        Dim sharedTKID As String

        Dim sharedOver18 As String

        Dim sharedBF50 As Boolean
        Dim bVisArtisteSelvstendigeNaringsdrivende As Boolean
        Dim Teeth As Integer
        Dim sumTotal As String
        Dim iDelNo As Integer
        Dim iOffset As Integer
        Dim oRptA As rptNoTRefusjon202

        sPnavn = ""
        sSnr = ""
        sAdr = ""
        sDiagnoseTekst = ""
        sPasICD10 = ""
        sFrikortDato = ""
        sTrygdekontor = ""
        sumTotal = ""
        ' It starts as "0", so when no bill is read the header ID and the "ID:" label on the line
        ' pages show 0.
        sharedTKID = "0"
        sDato = ""
        sNavn = ""
        sTlf = ""
        sAdr1 = ""
        sPostSted = ""
        sRegType = ""
        sTannlegeHpr = ""
        sTeethNav = ""
        ' This empty report is what the caller gets back when neither copy is built, for example
        ' for a direct-settled frikort bill without bForce.
        SkrivNoTrygdSkjema23 = New DataDynamics.ActiveReports.ActiveReport

        ' A jrID of zero or less skips all database reads. Both copies are then built with one
        ' line page each, no lines and zero sums, which gives a blank form.
        If jrID > 0 Then
            rsRef = New ADODB.Recordset
            ' The WHERE on Journal.ID means only the patient tied to that journal row can come
            ' back. With no match the patient labels stay empty.
            sSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & CStr(jrID)
            rsRef.Open(sSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rsRef.EOF = False Then
                sPnavn = DataKonv.IkkeNull(rsRef.Fields.Item("Lastname").Value) & ", " & DataKonv.IkkeNull(rsRef.Fields.Item("Firstname").Value)
                ' The birth date is printed as day, month and two-digit year, followed by the
                ' stored personal number. For example, 3 April 1985 gives "030485 " and then that
                ' number.
                sSnr = VB6.Format(DataKonv.IkkeNull(rsRef.Fields.Item("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(rsRef.Fields.Item("PersonalNo").Value)
                sAdr = DataKonv.IkkeNull(rsRef.Fields.Item("Address1").Value) _
                     & " " & DataKonv.IkkeNull(rsRef.Fields.Item("PostalCode").Value) & " " & rsRef.Fields.Item("City").Value
                If IsDBNull(rsRef.Fields.Item("MunicipalityCode").Value) = False Then
                    POST.KommNavnAvKommnr(rsRef.Fields.Item("MunicipalityCode").Value)
                Else
                    POST.KommNavnAvPostnr(DataKonv.IkkeNull(rsRef.Fields.Item("PostalCode").Value))
                End If
            End If
            rsRef.Close()
            rsRef = New ADODB.Recordset
            ' The bill is found through the journal's TVRID. The journal's BID and RID are also
            ' read in the same query so that IniWorker can load the dentist shown on the line
            ' pages.
            sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & CStr(jrID)
            rsRef.Open(sSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rsRef.EOF = False Then
                ' If no TKassen row matches, lTKID stays 0, and no line is read below.
                lTKID = DataKonv.IkkeNullTall(rsRef.Fields.Item("ID").Value)
                sDato = VB6.Format(DataKonv.IkkeNull(rsRef.Fields.Item("Dato").Value), "Short Date")
                ' IniWorker fills the shared WkrPrint object. The name, phone, address, postal
                ' lines and later ProviderID are all read from it, so this call must come before
                ' those reads.
                UpgradeSupport.WkrPrint.IniWorker(rsRef.Fields.Item("BID").Value, rsRef.Fields.Item("RID").Value)
                sNavn = UpgradeSupport.WkrPrint.WkrFullName
                If UpgradeSupport.WkrPrint.Tel1 <> "" Then sTlf = "Tlf: " & UpgradeSupport.WkrPrint.Tel1
                ' The two dentist address lines are joined with ", " when both exist. When only
                ' one exists it is used alone. When neither exists sAdr1 stays empty.
                If UpgradeSupport.WkrPrint.Adr1 <> "" Then
                    sAdr1 = UpgradeSupport.WkrPrint.Adr1
                    If UpgradeSupport.WkrPrint.Adr2 <> "" Then sAdr1 = UpgradeSupport.WkrPrint.Adr1 & ", " & UpgradeSupport.WkrPrint.Adr2
                Else
                    If UpgradeSupport.WkrPrint.Adr2 <> "" Then sAdr1 = UpgradeSupport.WkrPrint.Adr2
                End If
                sPostSted = UpgradeSupport.WkrPrint.PostNo & " " & UpgradeSupport.WkrPrint.PostAdr

                sDiagnoseTekst = DataKonv.IkkeNull(rsRef.Fields.Item("PasDiagnose").Value)
                sPasICD10 = DataKonv.IkkeNull(rsRef.Fields.Item("PasICD10").Value)
                bNyPasient = rsRef.Fields.Item("NyPasient").Value
                sharedOver18 = DataKonv.IkkeNull(rsRef.Fields.Item("PasForrigeTannlege").Value)
                sFrikortDato = DataKonv.IkkeNull(rsRef.Fields.Item("PasFrikortDato").Value)
                If sFrikortDato <> "" Then sharedFrikort = True
                sTrygdekontor = DataKonv.IkkeNull(rsRef.Fields.Item("PasFrikortTrygdekontor").Value)
                sDirekte = rsRef.Fields.Item("DirekteOppgjor").Value
                sRegType = NoRefTypeLangTekst15(DataKonv.IkkeNullTall(rsRef.Fields.Item("Regningtype").Value))
                sRettighet = rsRef.Fields.Item("Rettighet").Value
                ' sharedBF50 is True only for a Bitt bill whose RefusjonOrto is 4 or 5. It chooses
                ' between Image33 and Image34 on the header.
                nRefType = BNum(rsRef.Fields.Item("Regningtype").Value)
                nRefusion = BNum(rsRef.Fields.Item("RefusjonOrto").Value)
                sListedSMTCode = rsRef.Fields.Item("Sykdomslistepunkt").Value
                If nRefType = OpusNRefType15.Bitt Then
                    sRegType = sRegType & " - " & SettRefProsent(DataKonv.IkkeNullTall(rsRef.Fields.Item("RefusjonOrto").Value)) & "%"
                    If nRefusion = 4 Or nRefusion = 5 Then sharedBF50 = True Else sharedBF50 = False
                Else
                    sharedBF50 = False
                End If
                ' The decision date is read only for YrkesSkade bills and only when TilsagnDato
                ' holds a valid date. Otherwise the field on the header stays blank.
                If nRefType = OpusNRefType15.YrkesSkade AndAlso IsDate(rsRef.Fields.Item("TilsagnDato").Value) = True Then
                    sVedtaktsDatoNav = Format(rsRef.Fields.Item("TilsagnDato").Value, "Short Date").ToString
                End If
                bVisArtisteSelvstendigeNaringsdrivende = rsRef.Fields.Item("DirekteGiro").Value
                sTannlegeHpr = BStr(rsRef.Fields.Item("HPR").Value)
                ' A bill counts as a partial settlement when DelOppgjorNr is above 0 and
                ' Sluttregning is not set. For example, number 2 without Sluttregning gives True,
                ' while number 2 with Sluttregning gives False.
                If BNum(rsRef.Fields.Item("DelOppgjorNr").Value) > 0 Then
                    If BNum(rsRef.Fields.Item("Sluttregning").Value) Then
                        sDeloppgjor = False
                    Else
                        sDeloppgjor = True
                    End If
                    Call BStr(rsRef.Fields.Item("DelOppgjorNr").Value)
                Else
                    sDeloppgjor = False
                End If
                If nRefType = OpusNRefType15.YrkesSkade Then
                    sTeethNav = BStr(rsRef.Fields.Item("Tenner").Value)
                End If

                sBem = BStr(rsRef.Fields.Item("Merknad").Value)
            End If
            ' The count uses the same filter as the line query below, so the loop fills exactly
            ' indices 1 to iAnt. Codes 32000, 32001 and 22400 are left out of both the count and
            ' the form.
            sSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & CStr(lTKID) & " AND Kode NOT IN (32000,32001,22400)"
            iAnt = CLng(modODBC.sqlGet(sSQL, True, Nothing))
            ' Each line page holds 16 lines. For example, 17 lines give Ceiling(1.0625) = 2 pages
            ' and 33 lines give 3 pages. With 0 lines the page count is 0, so only the header page
            ' is built.
            iSidetall = CInt(Math.Ceiling(iAnt / 16))
            sant = CInt(iAnt)
            ' ReDim to iAnt gives indices 0 to iAnt, which leaves room for the 1-based filling.
            ReDim arrDato(iAnt)
            ReDim arrTann(iAnt)
            ReDim arrTakstID(iAnt)
            ReDim arrTakstTekst(iAnt)
            ReDim arrHonorar(iAnt)
            ReDim arrRefusjon(iAnt)
            ReDim arrEgenandel(iAnt)
            ReDim arrAntall(iAnt)
            rsRef.Close()
            rsRef = New ADODB.Recordset
            sSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & CStr(lTKID) & " AND Kode NOT IN (32000,32001,22400)"
            rsRef.Open(sSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            sumRef = 0
            sumEgen = 0
            Dim iRefusjon As Integer
            i = 1
            ' BillType keeps the bill's own Regningtype so that nRefType can be switched per line
            ' inside the loop and restored afterwards.
            Dim BillType As OpusNRefType15 = nRefType
            Do While lTKID > 0 AndAlso rsRef.EOF = False
                ' For example, a Refusjon of 81 gives an iRefusjon of 6 and marks the line as
                ' TUFKjort. A Refusjon of 6 keeps iRefusjon at 6 and keeps the bill's type.
                If BNum(rsRef.Fields.Item("Refusjon").Value) >= 75 Then
                    iRefusjon = (rsRef.Fields.Item("Refusjon").Value - 75)
                    ' Any line whose Refusjon is 75 or more is handled as TUFKjort. The other lines,
                    ' the totals, the copy choice and the category image keep Regningtype.
                    nRefType = OpusNRefType15.TUFKjort
                Else
                    iRefusjon = rsRef.Fields.Item("Refusjon").Value
                    nRefType = BillType
                End If
                ' The treatment date BehDato is preferred. The journal Dato is used only when
                ' BehDato is null.
                If IsDBNull(rsRef.Fields.Item("BehDato").Value) = False Then
                    arrDato(i) = Format(DataKonv.IkkeNull(rsRef.Fields.Item("BehDato").Value), "Short Date")
                Else
                    arrDato(i) = Format(DataKonv.IkkeNull(rsRef.Fields.Item("Dato").Value), "Short Date")
                End If
                ' The tooth cell joins the tooth number with the surface text that JOURNAL1.Flater
                ' builds from the five surface flags FL1 to FL5.
                arrTann(i) = BStr(rsRef.Fields.Item("Tann").Value) & " " & JOURNAL1.Flater(BNum(rsRef.Fields.Item("Tann").Value),
                                                                                                 CBool(rsRef.Fields.Item("FL1").Value),
                                                                                                 CBool(rsRef.Fields.Item("FL2").Value),
                                                                                                 CBool(rsRef.Fields.Item("FL3").Value),
                                                                                                 CBool(rsRef.Fields.Item("FL4").Value),
                                                                                                 CBool(rsRef.Fields.Item("FL5").Value),
                                                                                                 0, 0)
                arrTakstID(i) = DataKonv.IkkeNull(rsRef.Fields.Item("TakstIDRef").Value)
                ' The count is taken from CodeX only when the rate for this Kode uses a count and
                ' CodeX is above 1. Every other line counts as 1. The count multiplies RefHon or
                ' RefBel in the refund formulas below.
                If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(rsRef.Fields.Item("Kode").Value)) _
                   And DataKonv.IkkeNullTall(rsRef.Fields.Item("CodeX").Value) > 1 Then
                    arrAntall(i) = rsRef.Fields.Item("CodeX").Value
                Else
                    arrAntall(i) = 1
                End If
                ' Throughout this block, FKHon is the source when the bill is direct-settled and
                ' FKHon1 when it is not. This applies to both honorar and refund.
                If nRefType = OpusNRefType15.Bitt Then
                    If sDirekte = True Then
                        arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon").Value)
                    Else
                        arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon1").Value)
                    End If
                ElseIf nRefType = OpusNRefType15.BittF And nRefusion = 100 Then
                    If sDirekte = True Then
                        arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon").Value)
                    Else
                        arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon1").Value)
                    End If
                ElseIf nRefType = OpusNRefType15.BittF And nRefusion <> 100 Then  'FRIKORT konstant og IKKE TUF eller TUF-kjort 
                    ' For BittF below 100, the honorar is FKHon2. The refund is FKHon when FKHon2
                    ' is below FKHon. Otherwise it is RefBel times the count, halved when
                    ' iRefusjon is 6. For example, RefBel 400 with a count of 2 and iRefusjon 6
                    ' gives 400.
                    arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon2").Value)
                    If sDirekte = True Then
                        If sharedFrikort = True Then
                            If BNum(arrHonorar(i)) < BNum(rsRef.Fields.Item("FKHon").Value) Then
                                If iRefusjon = 6 Then
                                    arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon").Value)
                                Else
                                    arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon").Value)
                                End If
                            Else
                                If iRefusjon = 6 Then
                                    arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("RefBel").Value) * BNum(arrAntall(i)) / 2
                                Else
                                    arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("RefBel").Value) * BNum(arrAntall(i))
                                End If
                            End If
                        Else
                            arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon").Value)
                        End If
                    Else
                        arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon1").Value)
                    End If
                Else
                    ' Every other type takes its amounts here. Bitt and BittF with 100 set only
                    ' honorar above and leave the refund cell unset at this point.
                    Select Case nRefType
                        ' A TUFKjort line gets no refund here. Its refund may still be set later,
                        ' by the takst 423/504 rules or the TUF takst list.
                        Case OpusNRefType15.TUFKjort
                            If sDirekte = True Then
                                arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon").Value)
                            Else
                                arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon1").Value)
                            End If
                            arrRefusjon(i) = 0
                        ' These types bill FKHon2 as the honorar and base the refund on RefHon
                        ' times the count. When iRefusjon is 6, the refund is half of that,
                        ' rounded down. For example, RefHon 301 with a count of 1 gives
                        ' Floor(150.5) = 150.
                        Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK,
                             OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi,
                             OpusNRefType15.TannskadeA, OpusNRefType15.MEvne, OpusNRefType15.RøntgenLege
                            If iRefusjon = 6 Then  'Egenandel uten-dental-org
                                If nRefType = OpusNRefType15.PerioB Then
                                    arrEgenandel(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon2").Value) - Decimal.Floor(DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon2").Value))
                                Else
                                    arrEgenandel(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon2").Value) - Decimal.Floor(DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon2").Value))
                                End If
                                arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon2").Value)
                            Else
                                arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon2").Value)
                            End If

                            ' For a direct-settled frikort bill, both inner branches end in the
                            ' same RefHon-based refund. A direct bill without frikort uses FKHon
                            ' instead when the honorar is below RefHon. For example, FKHon2 600
                            ' and RefHon 450 give a refund of 450 and later an own share of 150.
                            If sDirekte = True Then
                                If sharedFrikort = True Then
                                    If BNum(arrHonorar(i)) < BNum(rsRef.Fields.Item("RefHon").Value) Then
                                        If iRefusjon = 6 Then 'Egenandel uten-dental-org
                                            arrRefusjon(i) = Decimal.Floor(DataKonv.IkkeNullTall(rsRef.Fields.Item("RefHon").Value) * BNum(arrAntall(i)) / 2) 'Egenandel uten-dental-org
                                        Else
                                            arrRefusjon(i) = (DataKonv.IkkeNullTall(rsRef.Fields.Item("RefHon").Value) * BNum(arrAntall(i)))
                                        End If
                                    Else
                                        If iRefusjon = 6 Then 'Egenandel uten-dental-org
                                            arrRefusjon(i) = Decimal.Floor(DataKonv.IkkeNullTall(rsRef.Fields.Item("RefHon").Value) * BNum(arrAntall(i)) / 2)
                                        Else
                                            arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("RefHon").Value) * BNum(arrAntall(i))
                                        End If
                                    End If
                                Else
                                    If BNum(arrHonorar(i)) < BNum(rsRef.Fields.Item("RefHon").Value) Then
                                        If iRefusjon = 6 Then 'Egenandel uten-dental-org
                                            arrRefusjon(i) = Decimal.Floor(DataKonv.IkkeNullTall(rsRef.Fields.Item("RefHon").Value) * BNum(arrAntall(i)) / 2)
                                        Else
                                            arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon").Value)
                                        End If
                                    Else
                                        If iRefusjon = 6 Then 'Egenandel uten-dental-org
                                            arrRefusjon(i) = Decimal.Floor(DataKonv.IkkeNullTall(rsRef.Fields.Item("RefHon").Value) * BNum(arrAntall(i)) / 2)
                                        Else
                                            arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("RefHon").Value) * BNum(arrAntall(i))
                                        End If
                                    End If
                                End If
                            Else
                                ' For a bill that is not direct-settled, the fallback when the
                                ' honorar is below RefHon is FKHon1 rather than FKHon.
                                If iRefusjon = 6 Then 'Egenandel uten-dental-org
                                    arrRefusjon(i) = Decimal.Floor(DataKonv.IkkeNullTall(rsRef.Fields.Item("RefHon").Value) * BNum(arrAntall(i)) / 2)
                                Else
                                    If arrHonorar(i) < DataKonv.IkkeNullTall(rsRef.Fields.Item("RefHon").Value) Then
                                        arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon1").Value)
                                    Else
                                        arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("RefHon").Value) * BNum(arrAntall(i))
                                    End If
                                End If
                            End If
                        ' For any other type, the honorar is FKHon2 rounded down, and the refund
                        ' is taken straight from FKHon or FKHon1.
                        Case Else
                            arrHonorar(i) = Decimal.Floor(DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon2").Value))
                            If sDirekte = True Then
                                arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon").Value)
                            Else
                                arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon1").Value)
                            End If
                    End Select
                End If

                ' This is the own share of the line. When both amounts are negative, the share is
                ' their difference. When the refund exceeds the honorar, the refund is capped at
                ' the honorar and the share is 0. For example, honorar 500 and refund 620 give
                ' refund 500 and share 0. Otherwise the share is the honorar minus the refund.
                If BNum(arrHonorar(i)) < 0 And BNum(arrRefusjon(i)) < 0 Then
                    If nRefType = OpusNRefType15.PerioB Then
                        arrEgenandel(i) = BNum(arrHonorar(i)) - BNum(arrRefusjon(i))
                    Else
                        arrEgenandel(i) = BNum(arrHonorar(i)) - BNum(arrRefusjon(i))
                    End If
                ElseIf BNum(arrHonorar(i)) < BNum(arrRefusjon(i)) Then
                    arrRefusjon(i) = BNum(arrHonorar(i))
                    arrEgenandel(i) = 0
                Else
                    ' When iRefusjon is 6, both amounts are rounded down before subtracting. For
                    ' example, honorar 450.6 and refund 225 give 450 − 225 = 225.
                    If iRefusjon = 6 Then 'Egenandel uten-dental-org
                        If nRefType = OpusNRefType15.PerioB Then
                            arrEgenandel(i) = Decimal.Subtract(Decimal.Floor(BNum(arrHonorar(i))), Decimal.Floor(BNum(arrRefusjon(i))))
                        Else
                            arrEgenandel(i) = Decimal.Subtract(Decimal.Floor(BNum(arrHonorar(i))), Decimal.Floor(BNum(arrRefusjon(i))))
                        End If
                    Else
                        If nRefType = OpusNRefType15.PerioB Then
                            arrEgenandel(i) = BNum(arrHonorar(i)) - BNum(arrRefusjon(i))
                        Else
                            arrEgenandel(i) = BNum(arrHonorar(i)) - BNum(arrRefusjon(i))
                        End If
                    End If
                End If

                ' Takst 501 on a direct-settled bill of a refund-takst category shows no honorar.
                ' With frikort it shows RefHon as the refund and FKHon2 minus RefHon as the own
                ' share, replacing the values computed above.
                If arrTakstID(i) = "501" Then
                    If sDirekte = True Then
                        If IsRefTakst16(nRefType) Then
                            arrHonorar(i) = ""
                            If sharedFrikort = True Then
                                arrRefusjon(i) = BNum(rsRef.Fields.Item("RefHon").Value)
                                arrEgenandel(i) = BNum(rsRef.Fields.Item("FKHon2").Value) - BNum(rsRef.Fields.Item("RefHon").Value)
                            End If
                        End If
                    Else
                        If IsRefTakst16(nRefType) Then
                        End If
                    End If
                End If

                ' Takst 423 and 504 use a fixed 80/20 split of FKHon2. For refund-takst categories
                ' every path blanks the honorar and rounds the refund down and the share up, so
                ' together they give back the whole amount. For example, FKHon2 1234 gives a
                ' refund of 987 and a share of 247.
                If arrTakstID(i) = "423" Or arrTakstID(i) = "504" Then
                    If IsRefTakst16(nRefType) Then
                        If IsFrikortRef15(nRefType, "") Then
                            If sharedFrikort Then
                                arrHonorar(i) = ""
                                If sDirekte = True Then
                                    arrRefusjon(i) = Math.Floor(BNum(rsRef.Fields.Item("FKHon2").Value) / 100 * 80)
                                    If nRefType = OpusNRefType15.PerioB Then
                                        arrEgenandel(i) = Math.Ceiling(BNum(rsRef.Fields.Item("FKHon2").Value) / 100 * 20)
                                    Else
                                        arrEgenandel(i) = Math.Ceiling(BNum(rsRef.Fields.Item("FKHon2").Value) / 100 * 20)
                                    End If
                                Else
                                    arrRefusjon(i) = Math.Floor(BNum(rsRef.Fields.Item("FKHon2").Value) / 100 * 80)
                                    If nRefType = OpusNRefType15.PerioB Then
                                        arrEgenandel(i) = Math.Ceiling(BNum(rsRef.Fields.Item("FKHon2").Value) / 100 * 20)
                                    Else
                                        arrEgenandel(i) = Math.Ceiling(BNum(rsRef.Fields.Item("FKHon2").Value) / 100 * 20)
                                    End If
                                End If
                            Else
                                arrHonorar(i) = ""
                                arrRefusjon(i) = Math.Floor(BNum(rsRef.Fields.Item("FKHon2").Value) / 100 * 80)
                                If nRefType = OpusNRefType15.PerioB Then
                                    arrEgenandel(i) = Math.Ceiling(BNum(rsRef.Fields.Item("FKHon2").Value) / 100 * 20)
                                Else
                                    arrEgenandel(i) = Math.Ceiling(BNum(rsRef.Fields.Item("FKHon2").Value) / 100 * 20)
                                End If
                            End If
                        Else
                            arrHonorar(i) = ""
                            arrRefusjon(i) = Math.Floor(BNum(rsRef.Fields.Item("FKHon2").Value) / 100 * 80)
                            If nRefType = OpusNRefType15.PerioB Then
                                arrEgenandel(i) = Math.Ceiling(BNum(rsRef.Fields.Item("FKHon2").Value) / 100 * 20)
                            Else
                                arrEgenandel(i) = Math.Ceiling(BNum(rsRef.Fields.Item("FKHon2").Value) / 100 * 20)
                            End If
                        End If
                    Else
                        ' For other categories, a frikort-type bill with frikort gets the
                        ' unrounded split, so 1234 gives 987.2 and 246.8. Without frikort it shows
                        ' only the FKHon honorar and leaves the refund and share blank.
                        ' Non-frikort types show the honorar with a refund and share of 0.
                        If IsFrikortRef15(nRefType, "") Then
                            If sharedFrikort Then
                                arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon2").Value) / 100 * 80
                                If nRefType = OpusNRefType15.PerioB Then
                                    arrEgenandel(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon2").Value) / 100 * 20
                                Else
                                    arrEgenandel(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon2").Value) / 100 * 20
                                End If
                            Else
                                arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon").Value)
                                arrRefusjon(i) = ""
                                arrEgenandel(i) = ""
                            End If
                        Else
                            If sDirekte = True Then
                                If nRefType = OpusNRefType15.TUF OrElse nRefType = OpusNRefType15.TUFKjort Then
                                    arrRefusjon(i) = 0
                                    arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon").Value)
                                Else
                                    arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon").Value)
                                    arrRefusjon(i) = 0
                                End If
                            Else
                                If nRefType = OpusNRefType15.TUF OrElse nRefType = OpusNRefType15.TUFKjort Then
                                    arrRefusjon(i) = 0
                                    arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon1").Value)
                                Else
                                    arrHonorar(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon1").Value)
                                    arrRefusjon(i) = 0
                                End If
                            End If
                            arrEgenandel(i) = 0
                        End If
                    End If
                End If

                ' For TUF and TUFKjort lines with these takst IDs, the refund is set from FKHon or
                ' FKHon1. This runs after the cap at the own-share step, so that cap is not
                ' applied to these values.
                If nRefType = OpusNRefType15.TUF Or nRefType = OpusNRefType15.TUFKjort Then
                    Select Case arrTakstID(i)
                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                            If sDirekte = True Then
                                arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon").Value)
                            Else
                                arrRefusjon(i) = DataKonv.IkkeNullTall(rsRef.Fields.Item("FKHon1").Value)
                            End If
                    End Select
                End If


                ' The own share of a TUF line becomes (FKHon2 − FKHon) × count only when Hon is
                ' below (RefBel − RefHon) × count, which is halved for iRefusjon 6. For example,
                ' Hon 100, RefBel 500 and RefHon 200 give 100 < 150 when iRefusjon is 6, so the
                ' share is replaced.
                If nRefType = OpusNRefType15.TUFKjort Or nRefType = OpusNRefType15.TUF Then
                    If iRefusjon = 6 Then
                        If BNum(rsRef.Fields.Item("Hon").Value) < (rsRef.Fields.Item("RefBel").Value - rsRef.Fields.Item("RefHon").Value) / 2 * BNum(arrAntall(i)) Then
                            arrEgenandel(i) = (BNum(rsRef.Fields.Item("FKHon2").Value) - BNum(rsRef.Fields.Item("FKHon").Value)) * BNum(arrAntall(i)) 'Egenandel uten-dental-org
                        End If
                    Else
                        If BNum(rsRef.Fields.Item("Hon").Value) < (rsRef.Fields.Item("RefBel").Value - rsRef.Fields.Item("RefHon").Value) * BNum(arrAntall(i)) Then
                            arrEgenandel(i) = (BNum(rsRef.Fields.Item("FKHon2").Value) - BNum(rsRef.Fields.Item("FKHon").Value)) * BNum(arrAntall(i))
                        End If
                    End If
                End If

                ' For TUF takst 705, 706 and 707 only the honorar is kept, so the own-share cell
                ' is blanked.
                If nRefType <> OpusNRefType15.PerioB Then
                    If nRefType = OpusNRefType15.TUFKjort Or nRefType = OpusNRefType15.TUF Then
                        Select Case arrTakstID(i)
                            Case "705", "706", "707"  'TUF : Kun honorar tas med.
                                arrEgenandel(i) = ""
                        End Select
                    End If
                End If

                ' The sums are taken here, before zero cells are turned into blanks. Cells that
                ' were already set to an empty string add whatever BNum returns for an empty
                ' value.
                sumRef = sumRef + BNum(arrRefusjon(i))
                sumEgen = sumEgen + BNum(arrEgenandel(i))
                sumHon = sumHon + BNum(arrHonorar(i))

                ' A cell that is exactly "0" is printed empty rather than as 0.
                If arrRefusjon(i) = "0" Then arrRefusjon(i) = ""
                If arrEgenandel(i) = "0" Then arrEgenandel(i) = ""
                If arrHonorar(i) = "0" Then arrHonorar(i) = ""

                i = i + 1
                rsRef.MoveNext()
            Loop
            rsRef.Close()
            rsRef = Nothing
            ' Restoring the bill type here means the totals, the copy choice and the header images
            ' ignore the per-line TUFKjort switch.
            nRefType = BillType
            ' nRefType here is the bill's Regningtype. Egenandel stays in the
            ' total only for refund-takst categories and PerioB. The Select below also zeroes it
            ' for the other listed categories, and BittF always does. Copy II is chosen only when
            ' sumEgen is above 0, so zeroing here also drops copy II.
            If IsRefTakst16(nRefType) = False AndAlso nRefType <> OpusNRefType15.PerioB Then
                sumEgen = 0
            End If

            Select Case nRefType
                Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo,
                     OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.MEvne,
                     OpusNRefType15.RøntgenLege
                    If nRefType <> OpusNRefType15.PerioB Then
                        sumEgen = 0
                    End If

                Case OpusNRefType15.TannskadeB

                Case OpusNRefType15.ErklYrkesskade

            End Select
            'ingen prosent utregning for frikort.
            If nRefType = OpusNRefType15.BittF Then sumEgen = 0

            ' With frikort, the header total includes the own share. For example, refunds of 800
            ' and an own share of 200 give "1000". Without frikort only the refund sum is used.
            If sharedFrikort Then
                sumTotal = sumRef + sumEgen
            Else
                sumTotal = sumRef
            End If

            sharedTKID = lTKID
            If UpgradeSupport.objPas.ContactType = -32000 Then
                DoPrint1 = True
            ElseIf bForce = False Then
                If sharedFrikort Then
                    If sDirekte = False Then DoPrint1 = True
                Else
                    If sDirekte Then
                        If sumEgen > 0 Then DoPrint2 = True
                    Else
                        DoPrint1 = True
                        If sumEgen > 0 Then DoPrint2 = True
                    End If
                End If
            Else
                DoPrint1 = True
                If sharedFrikort Then
                    DoPrint2 = False
                Else
                    If sumEgen > 0 Then DoPrint2 = True
                End If
            End If
        Else
            DoPrint1 = True
            DoPrint2 = True
            iSidetall = 1
        End If

        Dim oRptB As rptNoTRefusjon201
        If DoPrint1 Then

            oRptB = New rptNoTRefusjon201

            With oRptB
                ' A patient name longer than 30 characters is drawn at 9 points in the same font
                ' family and style, so that it fits the name box.
                If sPnavn.Length > 30 Then .lblName.Font = New Drawing.Font(.lblName.Font.Name, 9, .lblName.Font.Style, .lblName.Font.Unit)
                .ID = sharedTKID
                .Detail.Tag = TOCItem
                .lblName.Text = sPnavn
                .lblSSN.Text = sSnr
                .lblAddress.Text = sAdr
                .lblDiagnosis.Text = sDiagnoseTekst
                .lblICD10.Text = sPasICD10
                .lblIssueDate.Text = sFrikortDato
                .lblIssuedBy.Text = sTrygdekontor

                ' The category images are set only when a journal was given. A blank form (jrID of
                ' zero or less) leaves all of them hidden. Exactly one of Image35 and Image36 is
                ' shown, chosen by Rettighet.
                If jrID > 0 Then
                    If nRefType = OpusNRefType15.Bitt Then
                        If sharedBF50 = True Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If
                    If sRettighet = True Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    ' For Bitt, the image is picked by RefusjonOrto codes 1 to 5. Any other code
                    ' shows none of these five images.
                    Select Case nRefType
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = sListedSMTCode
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
                            Select Case nRefusion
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
                            .txtTeethNav.Text = sTeethNav
                            .txtVedtaktsDatoNav.Text = sVedtaktsDatoNav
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
                    .lblTannlegeHpr.Text = sTannlegeHpr
                End If

                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"
                .CanvasTag = sPnavn & ", kr " & sumTotal

                ' The CanvasTag replaces the default set just above. Refund-takst categories show
                ' refunds, plus the own share with frikort. BittF with 100 adds the honorar as
                ' well. Every other category shows the honorar, refund and own share added
                ' together.
                If IsRefTakst16(nRefType) Then
                    If nRefType = OpusNRefType15.BittF Then
                        If nRefusion = 100 Then
                            .CanvasTag = sPnavn & ", kr " & (BNum(sumHon) + BNum(sumRef) + BNum(sumEgen))
                        Else
                            If sharedFrikort Then
                                .CanvasTag = sPnavn & ", kr " & (BNum(sumRef) + BNum(sumEgen))
                            Else
                                .CanvasTag = sPnavn & ", kr " & (BNum(sumRef))
                            End If
                        End If
                    Else
                        If sharedFrikort Then
                            .CanvasTag = sPnavn & ", kr " & (BNum(sumRef) + BNum(sumEgen))
                        Else
                            .CanvasTag = sPnavn & ", kr " & (BNum(sumRef))
                        End If
                    End If
                Else
                    .CanvasTag = sPnavn & ", kr " & (BNum(sumHon) + BNum(sumRef) + BNum(sumEgen))
                End If
                .sID = sharedTKID
                ' Run renders the header before any line pages are appended, so the header is
                ' always the first page of the copy.
                Call .Run()
            End With
            iCnt = 1
            iOffset = 0
            ' iCnt carries across pages, so each page continues where the previous one stopped.
            ' iOffset restarts at 0 for each page and stops the inner loop after 16 lines.
            For iDelNo = 1 To iSidetall

                oRptA = New rptNoTRefusjon202
                iOffset = 0

                With oRptA
                    If sDeloppgjor Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If

                    If sDirekte = True Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If

                    .imgCopyI.Visible = True
                    .imgCopyII.Visible = False

                    For Teeth = iCnt To sant
                        If iDelNo > 1 Then
                            i = Teeth - (16 * (iDelNo - 1))
                        Else
                            i = Teeth
                        End If
                        ' Each value is added as a report field named after the Detail control
                        ' with the same name and slot number. The line report must have controls
                        ' txtDate1 to txtDate16 and the other columns up to 16. A missing control
                        ' name raises an error that ends in Feil.
                        If arrDato(Teeth) <> "" Then
                            .Fields.Add("txtDate" & i)
                            ' The stored short date is parsed and formatted again. This only works
                            ' when the text was written with the same culture settings that parse
                            ' it.
                            .Fields("txtDate" & i).Value = Date.Parse(arrDato(Teeth).ToString).ToShortDateString
                            .Detail.Controls("txtDate" & i).DataField = "txtDate" & i
                        End If
                        .Fields.Add("txtTooth" & i)
                        .Fields("txtTooth" & i).Value = arrTann(Teeth)
                        .Detail.Controls("txtTooth" & i).DataField = "txtTooth" & i

                        .Fields.Add("txtText" & i)
                        .Fields("txtText" & i).Value = arrTakstID(Teeth)
                        .Detail.Controls("txtText" & i).DataField = "txtText" & i

                        ' The column is chosen from the bill type. PerioB, PerioA and SAMK fill
                        ' refund and own share. BittF fills honorar at 100 and refund otherwise.
                        ' The next group fills refund only. All others fill the honorar column.
                        Select Case nRefType
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & i)
                                .Fields("txtRefund" & i).Value = arrRefusjon(Teeth)
                                .Detail.Controls("txtRefund" & i).DataField = "txtRefund" & i
                                .Fields.Add("txtOwnRisk" & i)
                                .Fields("txtOwnRisk" & i).Value = arrEgenandel(Teeth)
                                .Detail.Controls("txtOwnRisk" & i).DataField = "txtOwnRisk" & i
                            Case OpusNRefType15.BittF
                                If nRefusion = 100 Then
                                    .Fields.Add("txtRate" & i)
                                    .Fields("txtRate" & i).Value = arrHonorar(Teeth)
                                    .Detail.Controls("txtRate" & i).DataField = "txtRate" & i
                                Else
                                    .Fields.Add("txtRefund" & i)
                                    .Fields("txtRefund" & i).Value = arrRefusjon(Teeth)
                                    .Detail.Controls("txtRefund" & i).DataField = "txtRefund" & i
                                End If
                            Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & i)
                                .Fields("txtRefund" & i).Value = arrRefusjon(Teeth)
                                .Detail.Controls("txtRefund" & i).DataField = "txtRefund" & i
                            Case Else
                                .Fields.Add("txtRate" & i)
                                .Fields("txtRate" & i).Value = arrHonorar(Teeth)
                                .Detail.Controls("txtRate" & i).DataField = "txtRate" & i
                        End Select

                        ' The count column is filled only for lines with a count above 1, so
                        ' single lines leave it empty.
                        If BNum(arrAntall(Teeth)) > 1 Then
                            .Fields.Add("txtAntall" & i)
                            .Fields("txtAntall" & i).Value = arrAntall(Teeth)
                            .Detail.Controls("txtAntall" & i).DataField = "txtAntall" & i
                        End If

                        iCnt = iCnt + 1
                        iOffset = iOffset + 1
                        If iOffset = 16 Then Exit For
                    Next Teeth

                    ' The sums appear only on the last line page. Their column follows the same
                    ' category choice as the line cells.
                    If iDelNo = iSidetall Then
                        With oRptA
                            Select Case nRefType
                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                    .txtSumRefund.Text = sumRef
                                    .txtSumOwnRisk.Text = sumEgen
                                Case OpusNRefType15.BittF
                                    If nRefusion = 100 Then
                                        .txtSumHonorar.Text = sumHon
                                    Else
                                        .txtSumRefund.Text = sumRef
                                    End If
                                Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                    .txtSumRefund.Text = sumRef
                                Case OpusNRefType15.YrkesSkade
                                    .txtSumHonorar.Text = sumHon
                                Case OpusNRefType15.sMT
                                    .txtSumHonorar.Text = sumHon
                                Case OpusNRefType15.Tanntap
                                    .txtSumHonorar.Text = sumHon
                                Case Else
                                    .txtSumHonorar.Text = sumHon
                            End Select
                            ' The grand total is printed only with frikort. It is the refund plus
                            ' the own share for frikort-type categories other than BittF. For
                            ' BittF it is printed only when RefusjonOrto is 0.
                            If sharedFrikort Then
                                If IsFrikortRef15(nRefType, "") = True And nRefType <> OpusNRefType15.BittF Then
                                    .txtSumTotal.Text = sumRef + sumEgen
                                Else
                                    If nRefType = OpusNRefType15.BittF Then
                                        If nRefusion = 0 Then
                                            .txtSumTotal.Text = sumRef + sumEgen
                                        End If
                                    End If
                                End If
                            End If
                        End With
                    End If

                    .lblDate.Text = sDato               'Dato
                    .lblDentistName.Text = sNavn        'Tannlegens navn
                    .lblDentistTel.Text = sTlf          'Tlf: 
                    .lblDentistAddress.Text = sAdr1     'Adresse på journalen / Clinic's address
                    .lblDentistPostOffice.Text = sPostSted  'Postnr
                    ' The dentist block and ID are written on every line page, not just the last
                    ' one.
                    .lblID.Text = "ID: " & sharedTKID
                    ' ProviderID comes from the worker that IniWorker loaded at the start. A blank
                    ' form gets an empty HPR label instead.
                    .lblHprNumber.Text = If(jrID > 0, UpgradeSupport.WkrPrint.ProviderID, "")
                    .Label155.Text = sBem                    'Bem for deloppgjør
                    Call .Run()
                End With
                ' Pages are appended after Run, so the line pages follow the header in page order.
                oRptB.Document.Pages.AddRange(oRptA.Document.Pages)

            Next iDelNo

            SkrivNoTrygdSkjema23 = oRptB
            ' The print job name is the form title with the bill ID appended directly after it.
            ' DoEvents then lets pending window messages run before the next copy is built.
            If PrintRpt = True Then OPUS.UI.General.PrintUI.PrintReport(oRptB, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & sharedTKID, PrintType.CustomerPrint)
            Application.DoEvents()
        End If
        ' Copy II fills the same header fields, images and CanvasTag rules as copy I. It leaves
        ' out the long-name font change.
        If DoPrint2 = True Then

            oRptB = New rptNoTRefusjon201

            With oRptB

                .ID = sharedTKID
                .Detail.Tag = TOCItem
                .lblName.Text = sPnavn
                .lblSSN.Text = sSnr
                .lblAddress.Text = sAdr
                .lblDiagnosis.Text = sDiagnoseTekst
                .lblICD10.Text = sPasICD10
                .lblIssueDate.Text = sFrikortDato
                .lblIssuedBy.Text = sTrygdekontor
                If jrID > 0 Then
                    If nRefType = OpusNRefType15.Bitt Then
                        If sharedBF50 = True Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If
                    If sRettighet = True Then .Image35.Visible = True Else .Image36.Visible = True
                    Select Case nRefType
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = sListedSMTCode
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
                            Select Case nRefusion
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
                            .txtTeethNav.Text = sTeethNav
                            .txtVedtaktsDatoNav.Text = sVedtaktsDatoNav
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
                    .lblTannlegeHpr.Text = sTannlegeHpr
                End If

                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
                .CanvasTag = sPnavn & ", kr " & sumTotal

                If IsRefTakst16(nRefType) Then
                    If nRefType = OpusNRefType15.BittF Then
                        If nRefusion = 100 Then
                            .CanvasTag = sPnavn & ", kr " & (BNum(sumHon) + BNum(sumRef) + BNum(sumEgen))
                        Else
                            If sharedFrikort Then
                                .CanvasTag = sPnavn & ", kr " & (BNum(sumRef) + BNum(sumEgen))
                            Else
                                .CanvasTag = sPnavn & ", kr " & (BNum(sumRef))
                            End If
                        End If
                    Else
                        If sharedFrikort Then
                            .CanvasTag = sPnavn & ", kr " & (BNum(sumRef) + BNum(sumEgen))
                        Else
                            .CanvasTag = sPnavn & ", kr " & (BNum(sumRef))
                        End If
                    End If
                Else
                    .CanvasTag = sPnavn & ", kr " & (BNum(sumHon) + BNum(sumRef) + BNum(sumEgen))
                End If
                .sID = sharedTKID
                Call .Run()
            End With
            iCnt = 1
            iOffset = 0
            For iDelNo = 1 To iSidetall

                oRptA = New rptNoTRefusjon202
                iOffset = 0

                With oRptA

                    If sDeloppgjor Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If

                    If sDirekte = True Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If

                    ' Copy II line pages show the copy II mark instead of copy I. Unlike copy I,
                    ' they leave Label155 without the Merknad text.
                    .imgCopyI.Visible = False
                    .imgCopyII.Visible = True

                    For Teeth = iCnt To sant
                        If iDelNo > 1 Then
                            i = Teeth - (16 * (iDelNo - 1))
                        Else
                            i = Teeth
                        End If

                        If arrDato(Teeth) <> "" Then
                            .Fields.Add("txtDate" & i)
                            .Fields("txtDate" & i).Value = Date.Parse(arrDato(Teeth).ToString).ToShortDateString
                            .Detail.Controls("txtDate" & i).DataField = "txtDate" & i
                        End If
                        .Fields.Add("txtTooth" & i)
                        .Fields("txtTooth" & i).Value = arrTann(Teeth)
                        .Detail.Controls("txtTooth" & i).DataField = "txtTooth" & i

                        .Fields.Add("txtText" & i)
                        .Fields("txtText" & i).Value = arrTakstID(Teeth)
                        .Detail.Controls("txtText" & i).DataField = "txtText" & i

                        Select Case nRefType
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & i)
                                .Fields("txtRefund" & i).Value = arrRefusjon(Teeth)
                                .Detail.Controls("txtRefund" & i).DataField = "txtRefund" & i
                                .Fields.Add("txtOwnRisk" & i)
                                .Fields("txtOwnRisk" & i).Value = arrEgenandel(Teeth)
                                .Detail.Controls("txtOwnRisk" & i).DataField = "txtOwnRisk" & i
                            Case OpusNRefType15.BittF
                                If nRefusion = 100 Then
                                    .Fields.Add("txtRate" & i)
                                    .Fields("txtRate" & i).Value = arrHonorar(Teeth)
                                    .Detail.Controls("txtRate" & i).DataField = "txtRate" & i
                                Else
                                    .Fields.Add("txtRefund" & i)
                                    .Fields("txtRefund" & i).Value = arrRefusjon(Teeth)
                                    .Detail.Controls("txtRefund" & i).DataField = "txtRefund" & i
                                End If
                            Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & i)
                                .Fields("txtRefund" & i).Value = arrRefusjon(Teeth)
                                .Detail.Controls("txtRefund" & i).DataField = "txtRefund" & i
                            Case Else
                                .Fields.Add("txtRate" & i)
                                .Fields("txtRate" & i).Value = arrHonorar(Teeth)
                                .Detail.Controls("txtRate" & i).DataField = "txtRate" & i
                        End Select

                        If BNum(arrAntall(Teeth)) > 1 Then
                            .Fields.Add("txtAntall" & i)
                            .Fields("txtAntall" & i).Value = arrAntall(Teeth)
                            .Detail.Controls("txtAntall" & i).DataField = "txtAntall" & i
                        End If

                        iCnt = iCnt + 1
                        iOffset = iOffset + 1
                        If iOffset = 16 Then Exit For
                    Next Teeth

                    If iDelNo = iSidetall Then
                        With oRptA
                            Select Case nRefType
                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                    .txtSumRefund.Text = sumRef
                                    .txtSumOwnRisk.Text = sumEgen
                                Case OpusNRefType15.BittF
                                    If nRefusion = 100 Then
                                        .txtSumHonorar.Text = sumHon
                                    Else
                                        .txtSumRefund.Text = sumRef
                                    End If
                                Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                    .txtSumRefund.Text = sumRef
                                Case OpusNRefType15.YrkesSkade
                                    .txtSumHonorar.Text = sumHon
                                Case OpusNRefType15.sMT
                                    .txtSumHonorar.Text = sumHon
                                Case OpusNRefType15.Tanntap
                                    .txtSumHonorar.Text = sumHon
                                Case Else
                                    .txtSumHonorar.Text = sumHon
                            End Select
                            If sharedFrikort Then
                                If IsFrikortRef15(nRefType, "") = True And nRefType <> OpusNRefType15.BittF Then
                                    .txtSumTotal.Text = sumRef + sumEgen
                                Else
                                    If nRefType = OpusNRefType15.BittF Then
                                        If nRefusion = 0 Then
                                            .txtSumTotal.Text = sumRef + sumEgen
                                        End If
                                    End If
                                End If
                            End If
                        End With
                    End If

                    .lblDate.Text = sDato               'Dato
                    .lblDentistName.Text = sNavn        'Tannlegens navn
                    .lblDentistTel.Text = sTlf          'Tlf: 
                    .lblDentistAddress.Text = sAdr1     'Adresse på journalen / Clinic's address
                    .lblDentistPostOffice.Text = sPostSted  'Postnr
                    .lblID.Text = "ID: " & sharedTKID
                    .lblHprNumber.Text = If(jrID > 0, UpgradeSupport.WkrPrint.ProviderID, "")
                    Call .Run()
                End With
                oRptB.Document.Pages.AddRange(oRptA.Document.Pages)

            Next iDelNo

            ' When both copies are built and nothing is printed, copy II's pages are appended
            ' after copy I's, so the caller gets both in one document. Otherwise the function
            ' returns copy II alone.
            If DoPrint1 = True And PrintRpt = False Then
                SkrivNoTrygdSkjema23.Document.Pages.AddRange(oRptB.Document.Pages)
            Else
                SkrivNoTrygdSkjema23 = oRptB
            End If
            If PrintRpt = True Then OPUS.UI.General.PrintUI.PrintReport(oRptB, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & sharedTKID, PrintType.CustomerPrint)
            Application.DoEvents()
        End If
        Exit Function
' The handler shows the error with the function's name, closes the recordset only if its state
' flags say it is open, and clears Err. The function then returns normally with its current value.
Feil:
        Call ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema23")
        If rsRef IsNot Nothing AndAlso (rsRef.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then rsRef.Close()
        Call Err.Clear()
    End Function

End Module
