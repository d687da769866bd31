Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Imports Rallavik.BusinessLogic.BusinessUtils

Partial Public Module Norsk



    ''' <summary>
    ''' Builds the refund claim for the claim attached to journal jrID. It returns the report of the
    ''' last part built, or an empty report when no part applies. PrintRpt also sends each part to
    ''' the printer, bForce always includes Part I, and TOCItem is stored in the form's Detail tag.
    ''' </summary>
    Function SkrivNoTrygdSkjema25(jrID As Integer, PrintRpt As Boolean, Optional bForce As Boolean = False, Optional TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport
        ' Error trapping covers the whole function, including the report building. There is no
        ' Resume, so after an error jumps to the handler the function ends there and returns
        ' whatever rptNoTrygdSkjema holds at that moment.
        On Error GoTo ErrorHandler

        Dim rptNoTrygdSkjema As DataDynamics.ActiveReports.ActiveReport
        Dim I, nrLoops, nrsteps, nrofrefs, intW, X As Integer
        ' nrIntLoop first indexes the line arrays while the rows are read. The page loops later
        ' reuse it as the slot number, 1 to 16, of a line on its page.
        Dim nrIntLoop As Long
        ' LID holds the claim ID from the TKassen row and selects the treatment lines. It stays 0
        ' when no claim row is found.
        Dim LID, nrJournals As Long
        Dim StrSQL As String
        Dim Rec1 As ADODB.Recordset
        Dim rptSchema As rptNoTRefusjon201
        Dim rptItems As rptNoTRefusjon202
        Dim Name As String = ""
        Dim SSN As String = ""
        Dim Address As String = ""
        Dim Diagnose As String = ""
        Dim PasICD10 As String = ""
        Dim FrikortDate As String = ""
        Dim FrikortTrygdOff As String = ""
        Dim RefundJa As String = ""
        Dim JournalID As String = "0"
        Dim dtsValue As String = ""
        Dim DentistName As String = ""
        Dim DentistTel As String = ""
        Dim DentistAddress As String = ""
        Dim DentistPostOffice As String = ""
        Dim Regningtype As String = ""
        Dim DentistHpr As String = ""
        Dim TeethNav As String = ""
        Dim ListedSmtCode As String
        Dim VedtaktsDatoNav As String
        Dim Remark As String
        ' All these flags start False. bHasVer is set when the claim has a frikort date, and
        ' Direkte and bHasRights come from the claim row. bPrintPartI and bPrintPartII are set
        ' only by the decision steps after the totals.
        Dim Direkte, bHasVer, bPrintPartI, bPrintPartII, bHasRights, bIsBittRefundCase, SluttRegning As Boolean
        ' oRegistryType holds the bill's category for most of the function. Inside the line loop
        ' it may hold TUFKjort for a single row, and it is set back to the bill's category after
        ' the loop.
        Dim oRegistryType As OpusNRefType15
        ' iRefund comes from RefusjonOrto. It picks the Bitt mark on the form. For BittF, the
        ' value 100 changes the pricing of each row and also which column and total are printed.
        Dim iRefund As Integer

        ' There is one entry per treatment line. Amounts are kept as text so that a zero cell can
        ' be blanked to an empty string before printing, and BNum reads them back as numbers for
        ' comparisons and totals.
        Dim treatmentDateBd(), ToothBd(), Tooth2(), DateRefund(), NrOfTreatments() As String
        Dim RefundPerio(), OwnRiskBd(), HonorarBd() As String
        ' The three totals are summed from the line cells before any blanking. Depending on the
        ' category, the own-risk total may be zeroed afterwards.
        Dim SumHonorar, SumRefund, SumOwnRisk As Decimal

        ' This empty report is what the function returns when neither part is built, for example
        ' for a frikort claim with direct settlement processed without bForce.
        rptNoTrygdSkjema = New DataDynamics.ActiveReports.ActiveReport

        If (jrID > 0) Then

            ' ***** Personens Data
            Rec1 = New ADODB.Recordset
            ' The WHERE clause on Journal.ID makes this LEFT JOIN behave as an inner join. With no
            ' matching row, the patient fields stay empty strings.
            StrSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & CStr(jrID)
            ' With a forward-only, read-only cursor, the patient row is read once, in order, and
            ' never written back.
            Rec1.Open(StrSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If (Not Rec1.EOF) Then
                ' The name is printed as "Lastname, Firstname", and its length decides the font
                ' size of the name label on Part I.
                Name = DataKonv.IkkeNull(Rec1("Lastname").Value) & ", " & DataKonv.IkkeNull(Rec1("Firstname").Value)
                ' SSN is the birth date as ddmmyy followed by a space and the personal number, for
                ' example "150380 12345".
                SSN = VB6.Format(DataKonv.IkkeNull(Rec1("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(Rec1("PersonalNo").Value)
                ' The address is one line made of street address, postal code and city, separated
                ' by spaces.
                Address = DataKonv.IkkeNull(Rec1("Address1").Value) & " " & DataKonv.IkkeNull(Rec1("PostalCode").Value) & " " & Rec1("City").Value

                ' The municipality lookup uses MunicipalityCode when that column is not NULL and
                ' falls back to the postal code otherwise.
                If (Not IsDBNull(Rec1("MunicipalityCode").Value)) Then
                    KommNavnAvKommnr((Rec1("MunicipalityCode").Value))
                Else
                    KommNavnAvPostnr((DataKonv.IkkeNull(Rec1("PostalCode").Value)))
                End If
            End If
            ' ***** Trygdekassen data
            Rec1.Close()
            Rec1 = New ADODB.Recordset
            ' The claim row is the TKassen record whose ID matches the journal's TVRID. The
            ' journal's BID, RID and Dato come along, so the dentist and the form date are filled
            ' from the same row.
            StrSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & CStr(jrID)
            Rec1.Open(StrSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            ' When no claim row is found, LID stays 0, and no line is read below.
            If (Not Rec1.EOF) Then
                ' LID is the TKassen ID of the claim. Both later queries for treatment lines
                ' filter on Journal.TVRID equal to this value, and the same value is printed as
                ' the form ID.
                LID = (DataKonv.IkkeNullTall(Rec1("ID").Value))

                ' The journal date is formatted once and printed on every items page of both
                ' parts.
                dtsValue = VB6.Format(DataKonv.IkkeNull(Rec1("Dato").Value), "Short Date")

                ' ***** The Dentists Data
                WkrPrint.IniWorker(Rec1("BID").Value, Rec1("RID").Value)
                ' The dentist values are read from WkrPrint after IniWorker has been called with
                ' the journal's BID and RID. WkrPrint.ProviderID is read again later for the HPR
                ' label on the items pages.
                DentistName = WkrPrint.WkrFullName
                ' The phone label gets the "Tlf: " prefix only when a number exists; otherwise it
                ' stays empty instead of showing a bare prefix.
                If (WkrPrint.Tel1 <> "") Then
                    DentistTel = "Tlf: " & WkrPrint.Tel1
                End If
                ' When both address lines are set, the result is "Adr1, Adr2". When only one is
                ' set, it is used alone, and with neither the dentist address stays empty.
                If (WkrPrint.Adr1 <> "") Then
                    DentistAddress = WkrPrint.Adr1
                    If (WkrPrint.Adr2 <> "") Then
                        DentistAddress = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                    End If
                Else
                    If (WkrPrint.Adr2 <> "") Then
                        DentistAddress = WkrPrint.Adr2
                    End If
                End If
                ' Postal number and place are joined with a single space and printed on every
                ' items page.
                DentistPostOffice = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                ' Diagnosis and ICD-10 text are printed as they stand on the form page of both
                ' parts.
                Diagnose = DataKonv.IkkeNull(Rec1("PasDiagnose").Value)
                PasICD10 = DataKonv.IkkeNull(Rec1("PasICD10").Value)
                Dim NyPat As Boolean = (Rec1("NyPasient").Value)
                Dim PrevDoc As String = DataKonv.IkkeNull(Rec1("PasForrigeTannlege").Value)
                FrikortDate = DataKonv.IkkeNull(Rec1("PasFrikortDato").Value)
                If (FrikortDate <> "") Then
                    bHasVer = True
                End If
                ' The frikort office is printed on both parts next to the issue date.
                FrikortTrygdOff = DataKonv.IkkeNull(Rec1("PasFrikortTrygdekontor").Value)
                ' These flag columns are converted directly. A NULL in any of them raises a
                ' runtime error, which jumps to ErrorHandler and ends the build there.
                Direkte = (Rec1("DirekteOppgjor").Value)
                ' The long category text is built from the same Regningtype column that is read
                ' into oRegistryType just below.
                Regningtype = NoRefTypeLangTekst15(CType(DataKonv.IkkeNullTall(Rec1("Regningtype").Value), OpusNRefType15))
                bHasRights = (Rec1("Rettighet").Value)
                ' oRegistryType is the bill's category. It drives the pricing branches, the form
                ' marks, which column each line fills and which totals are printed.
                oRegistryType = BNum(Rec1("Regningtype").Value)
                iRefund = BNum(Rec1("RefusjonOrto").Value)
                ' ListedSmtCode is assigned directly from the column and is placed on the form
                ' only for the sMT category.
                ListedSmtCode = Rec1("Sykdomslistepunkt").Value
                If (oRegistryType = OpusNRefType15.Bitt) Then
                    ' For Bitt, the category text gets a suffix made of " - ", the value
                    ' SettRefProsent returns for RefusjonOrto, and a percent sign.
                    Regningtype = Regningtype & " - " & SettRefProsent(DataKonv.IkkeNullTall(Rec1("RefusjonOrto").Value)) & "%"
                    ' Bitt refund classes 4 and 5 select Image33 on the form, and all other
                    ' classes select Image34.
                    If (iRefund = 4 Or iRefund = 5) Then
                        bIsBittRefundCase = True
                    Else
                        bIsBittRefundCase = False
                    End If
                Else
                    bIsBittRefundCase = False
                End If

                If (oRegistryType = OpusNRefType15.YrkesSkade) Then
                    ' The decision date is read only for YrkesSkade and only when the column holds
                    ' a valid date. Otherwise VedtaktsDatoNav stays unassigned and is printed only
                    ' in the YrkesSkade case.
                    If IsDate(Rec1("TilsagnDato").Value) Then
                        VedtaktsDatoNav = Format(Rec1("TilsagnDato").Value, "Short Date").ToString()
                    End If
                End If
                Dim bRefWithWarrant As Boolean = (Rec1("DirekteGiro").Value)
                ' The HPR value from the claim row goes on the form page of both parts when a
                ' journal is given.
                DentistHpr = BStr(Rec1("HPR").Value)
                ' SluttRegning is True only when a part-settlement number is set and the
                ' Sluttregning column is 0. It drives the Deloppgjør Ja/Nei marks.
                If (BNum(Rec1("DelOppgjorNr").Value) > 0) Then
                    If (BNum(Rec1("Sluttregning").Value) <> 0) Then
                        SluttRegning = False
                    Else
                        SluttRegning = True
                    End If
                    Dim DelOppgjorNr As String
                    DelOppgjorNr = BStr(Rec1("DelOppgjorNr").Value)
                Else
                    SluttRegning = False
                End If
                ' The teeth text is read only for YrkesSkade, which is also the only category
                ' whose form shows it.
                If (oRegistryType = OpusNRefType15.YrkesSkade) Then
                    TeethNav = BStr(Rec1("Tenner").Value)
                End If

                Remark = BStr(Rec1("Merknad").Value)
            End If

            ' ***** Treatment Data
            StrSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & LID & " AND Kode NOT IN (32000,32001,22400)"
            ' The count uses the same filter as the line query below and sizes the line arrays, so
            ' both filters must stay the same or the loop could read more rows than the arrays
            ' hold. Codes 32000, 32001 and 22400 are left out of both. When LID is 0, the count
            ' still runs for TVRID 0.
            nrJournals = CLng(modODBC.sqlGet(StrSQL, True, Nothing))

            ' An items page holds 16 treatment lines, so 35 lines give Ceiling(35 / 16) = 3 pages
            ' (16, 16 and 3 lines). With no lines the page loops below do not run, and only the
            ' form page is produced.
            nrLoops = CInt(System.Math.Ceiling((nrJournals / 16)))
            ' nrofrefs is both the array bound and the last line index that the page loops visit.
            nrofrefs = CInt(nrJournals)

            ' Each array gets slots 0 to nrofrefs. Rows are stored from index 1, so slot 0 is
            ' never filled.
            ReDim treatmentDateBd(nrofrefs)
            ' Every line array gets the same size, so one index X reads the date, tooth, code,
            ' count, fee, refund and own risk of the same row.
            ReDim ToothBd(nrofrefs)
            ReDim Tooth2(nrofrefs)
            ReDim DateRefund(nrofrefs)
            ReDim HonorarBd(nrofrefs)
            ReDim RefundPerio(nrofrefs)
            ReDim OwnRiskBd(nrofrefs)
            ReDim NrOfTreatments(nrofrefs)

            ' The claim recordset is closed before the same variable is reused for the treatment
            ' lines.
            Rec1.Close()
            Rec1 = New ADODB.Recordset
            StrSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & LID & " AND Kode NOT IN (32000,32001,22400)"
            ' The query has no ORDER BY, so rows come in the order the database returns them, and
            ' that order becomes the order of the printed lines.
            Rec1.Open(StrSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            ' SumHonorar is not set here; as a local Decimal it already starts at 0.
            SumRefund = 0
            SumOwnRisk = 0

            Dim Refund As Integer
            ' Lines are stored from index 1, so the first line lands in slot 1 on the first page.
            nrIntLoop = 1
            ' BillType keeps the bill's category, so each row can start from it again after an
            ' earlier row has switched oRegistryType to TUFKjort.
            Dim BillType As OpusNRefType15 = oRegistryType
            ' The LID test stops the loop when no claim row was found, even if the query returned
            ' rows for TVRID 0.
            Do While LID > 0 AndAlso Not Rec1.EOF
                ' A Refusjon value of 75 or more carries an offset of 75 on top of the base refund
                ' code, so 81 gives Refund 6. It also switches oRegistryType to TUFKjort for that
                ' row only; the other rows, the totals and both printed parts keep the bill's type.
                If (BNum(Rec1("Refusjon").Value) >= 75) Then
                    ' Refund now holds the base refund code of this row. The value 6 selects the
                    ' halving and flooring rules used below.
                    Refund = (Rec1("Refusjon").Value - 75)
                    oRegistryType = OpusNRefType15.TUFKjort
                Else
                    Refund = (Rec1("Refusjon").Value)
                    ' Restoring from BillType here matters. Without it, every row after a TUFKjort
                    ' row would also be priced as TUFKjort.
                    oRegistryType = BillType
                End If
                ' The treatment date prefers BehDato and falls back to the journal date when
                ' BehDato is NULL.
                If (Not IsDBNull(Rec1("BehDato").Value)) Then
                    treatmentDateBd(nrIntLoop) = Format(DataKonv.IkkeNull(Rec1("BehDato").Value), "Short Date")
                Else
                    treatmentDateBd(nrIntLoop) = Format(DataKonv.IkkeNull(Rec1("Dato").Value), "Short Date")
                End If
                ' The tooth cell is the tooth number followed by the surface text that Flater
                ' returns for the FL1 to FL5 flags. CBool on a NULL flag raises an error and ends
                ' the build in the handler.
                ToothBd(nrIntLoop) = BStr(Rec1("Tann").Value) & " " & Flater(BNum(Rec1("Tann").Value), CBool(Rec1("FL1").Value), CBool(Rec1("FL2").Value), CBool(Rec1("FL3").Value), CBool(Rec1("FL4").Value), CBool(Rec1("FL5").Value), 0, 0)
                ' DateRefund holds the row's TakstIDRef text. It is printed in the text column and
                ' compared below with codes such as "501", "423", "504" and "NPE1".
                DateRefund(nrIntLoop) = DataKonv.IkkeNull(Rec1("TakstIDRef").Value)
                ' CodeX is used as the treatment count only for rates that take a count and only
                ' when it is above 1. Every other row counts as 1.
                If (RateUsesNoOf(CInt(DataKonv.IkkeNullTall(Rec1("Kode").Value))) And DataKonv.IkkeNullTall(Rec1("CodeX").Value) > 1) Then
                    ' The count stays text, and BNum reads it back when RefBel or RefHon is
                    ' multiplied by it below.
                    NrOfTreatments(nrIntLoop) = Rec1("CodeX").Value
                Else
                    NrOfTreatments(nrIntLoop) = CStr(1)
                End If
                'Rate/own risk
                If (oRegistryType = OpusNRefType15.Bitt) Then
                    If (Direkte) Then
                        ' Throughout these branches, direct settlement reads the FKHon column and
                        ' indirect settlement reads FKHon1.
                        HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon").Value)
                    Else
                        HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon1").Value)
                    End If
                Else
                    ' BittF with iRefund 100 is priced like Bitt, with the full fee shown. Other
                    ' BittF classes use FKHon2 as the fee and work out a separate refund.
                    If (oRegistryType = OpusNRefType15.BittF And iRefund = 100) Then
                        If (Direkte) Then
                            HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon").Value)
                        Else
                            HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon1").Value)
                        End If
                    Else
                        If (oRegistryType = OpusNRefType15.BittF And iRefund <> 100) Then
                            ' For BittF below 100, the fee shown is FKHon2, and the refund is
                            ' chosen from the frikort and settlement flags.
                            HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon2").Value)
                            If (Direkte) Then
                                If (bHasVer) Then
                                    ' When FKHon2 is below FKHon, the refund is FKHon for every
                                    ' refund code, and the cap after this block then lowers it to
                                    ' the fee. For example, fee 700 and FKHon 900 give refund 700
                                    ' and own risk 0.
                                    If (BNum(HonorarBd(nrIntLoop)) < BNum(Rec1("FKHon").Value)) Then
                                        If (Refund = 6) Then
                                            RefundPerio(nrIntLoop) = (DataKonv.IkkeNullTall(Rec1("FKHon").Value))
                                        Else
                                            RefundPerio(nrIntLoop) = (DataKonv.IkkeNullTall(Rec1("FKHon").Value))
                                        End If
                                    Else
                                        If (Refund = 6) Then
                                            ' RefBel is multiplied by the count, and halved for
                                            ' refund code 6: RefBel 400 with count 3 gives 1200,
                                            ' or 600 with code 6.
                                            RefundPerio(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("RefBel").Value) * BNum(NrOfTreatments(nrIntLoop)) / 2
                                        Else
                                            RefundPerio(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("RefBel").Value) * BNum(NrOfTreatments(nrIntLoop))
                                        End If
                                    End If
                                Else
                                    ' Direct settlement without a frikort takes the refund
                                    ' straight from FKHon.
                                    RefundPerio(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon").Value)
                                End If
                            Else
                                ' Without direct settlement, BittF rows take the refund from
                                ' FKHon1.
                                RefundPerio(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon1").Value)
                            End If
                        Else
                            Select Case oRegistryType
                                ' A TUFKjort row shows its fee with a refund of 0, so its own risk
                                ' becomes the whole fee (fee 1200 gives own risk 1200) unless a
                                ' later code step replaces it. This includes any row whose
                                ' Refusjon is 75 or more.
                                Case OpusNRefType15.TUFKjort
                                    If (Direkte) Then
                                        HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon").Value)
                                    Else
                                        HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon1").Value)
                                    End If
                                    RefundPerio(nrIntLoop) = (0)
                                ' These categories use FKHon2 as the fee and RefHon times the
                                ' count as the refund. Refund code 6 halves that amount and rounds
                                ' it down: RefHon 333 with count 3 gives 999, and with code 6 it
                                ' gives Floor(499.5) = 499.
                                Case OpusNRefType15.Attrisjon, OpusNRefType15.Allergi, OpusNRefType15.Hypo, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege, OpusNRefType15.SAMK, OpusNRefType15.PerioA, OpusNRefType15.PerioB, OpusNRefType15.MEvne
                                    If (Refund = 6) Then
                                        If (oRegistryType = OpusNRefType15.PerioB) Then
                                            OwnRiskBd(nrIntLoop) = (DataKonv.IkkeNullTall(Rec1("FKHon2").Value) - System.Convert.ToDouble(System.Math.Floor(CDec(DataKonv.IkkeNullTall(Rec1("FKHon2").Value)))))
                                        Else
                                            OwnRiskBd(nrIntLoop) = (DataKonv.IkkeNullTall(Rec1("FKHon2").Value) - System.Convert.ToDouble(System.Math.Floor(CDec(DataKonv.IkkeNullTall(Rec1("FKHon2").Value)))))
                                        End If
                                        HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon2").Value)
                                    Else
                                        HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon2").Value)
                                    End If
                                    ' With direct settlement and a frikort, the refund is RefHon
                                    ' times the count on both sides of the fee comparison, halved
                                    ' and floored for code 6.
                                    If (Direkte) Then
                                        If (bHasVer) Then
                                            If (BNum(HonorarBd(nrIntLoop)) < BNum(Rec1("RefHon").Value)) Then
                                                If (Refund = 6) Then
                                                    RefundPerio(nrIntLoop) = (System.Math.Floor(CDec(DataKonv.IkkeNullTall(Rec1("RefHon").Value) * BNum(NrOfTreatments(nrIntLoop)) / 2)))
                                                Else
                                                    RefundPerio(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("RefHon").Value) * BNum(NrOfTreatments(nrIntLoop))
                                                End If
                                            Else
                                                If (Refund = 6) Then
                                                    RefundPerio(nrIntLoop) = (System.Math.Floor(CDec(DataKonv.IkkeNullTall(Rec1("RefHon").Value) * BNum(NrOfTreatments(nrIntLoop)) / 2)))
                                                Else
                                                    RefundPerio(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("RefHon").Value) * BNum(NrOfTreatments(nrIntLoop))
                                                End If
                                            End If
                                        Else
                                            ' With direct settlement and no frikort, a fee below
                                            ' RefHon takes FKHon as the refund unless the code is
                                            ' 6. Every other case uses RefHon times the count,
                                            ' halved and floored for code 6.
                                            If (BNum(HonorarBd(nrIntLoop)) < BNum(Rec1("RefHon").Value)) Then
                                                If (Refund = 6) Then
                                                    RefundPerio(nrIntLoop) = (System.Math.Floor(CDec(DataKonv.IkkeNullTall(Rec1("RefHon").Value) * BNum(NrOfTreatments(nrIntLoop)) / 2)))
                                                Else
                                                    RefundPerio(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon").Value)
                                                End If
                                            Else
                                                If (Refund = 6) Then
                                                    RefundPerio(nrIntLoop) = (System.Math.Floor(CDec(DataKonv.IkkeNullTall(Rec1("RefHon").Value) * BNum(NrOfTreatments(nrIntLoop)) / 2)))
                                                Else
                                                    RefundPerio(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("RefHon").Value) * BNum(NrOfTreatments(nrIntLoop))
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' Without direct settlement, code 6 rows get half of
                                        ' RefHon times the count, floored, whatever the fee is.
                                        If (Refund = 6) Then
                                            RefundPerio(nrIntLoop) = (System.Math.Floor(CDec(DataKonv.IkkeNullTall(Rec1("RefHon").Value) * BNum(NrOfTreatments(nrIntLoop)) / 2)))
                                        Else
                                            ' Without direct settlement, a fee below RefHon takes
                                            ' its refund from FKHon1 instead of RefHon times the
                                            ' count.
                                            If (CDbl(HonorarBd(nrIntLoop)) < DataKonv.IkkeNullTall(Rec1("RefHon").Value)) Then
                                                RefundPerio(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon1").Value)
                                            Else
                                                RefundPerio(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("RefHon").Value) * BNum(NrOfTreatments(nrIntLoop))
                                            End If
                                        End If
                                    End If
                                Case Else
                                    If (DateRefund(nrIntLoop).ToString.ToUpper = "NPE1".ToUpper) Then
                                        HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon2").Value)
                                    Else
                                        ' The fee is floored to whole kroner, so 412.50 becomes
                                        ' 412. Rows whose code text is NPE1, in any case, keep
                                        ' their decimals.
                                        HonorarBd(nrIntLoop) = CDec(System.Math.Floor(CDec(DataKonv.IkkeNullTall(Rec1("FKHon2").Value))))
                                    End If
                                    ' The refund for the remaining categories is FKHon with direct
                                    ' settlement and FKHon1 otherwise. The cap below keeps it at
                                    ' or under the fee, so fee 412 and FKHon 500 give refund 412
                                    ' and own risk 0.
                                    If (Direkte) Then
                                        RefundPerio(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon").Value)
                                    Else
                                        RefundPerio(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon1").Value)
                                    End If
                            End Select
                        End If
                    End If
                End If
                ' Own risk is fee minus refund. When the refund is higher than the fee, the refund
                ' is capped to the fee and own risk is 0: fee 800 and refund 950 give refund 800
                ' and own risk 0. When both are negative, the difference is kept as it is.
                If (BNum(HonorarBd(nrIntLoop)) < 0 And BNum(RefundPerio(nrIntLoop)) < 0) Then
                    If (oRegistryType = OpusNRefType15.PerioB) Then
                        OwnRiskBd(nrIntLoop) = (BNum(HonorarBd(nrIntLoop)) - BNum(RefundPerio(nrIntLoop)))
                    Else
                        OwnRiskBd(nrIntLoop) = (BNum(HonorarBd(nrIntLoop)) - BNum(RefundPerio(nrIntLoop)))
                    End If
                Else
                    If (BNum(HonorarBd(nrIntLoop)) < BNum(RefundPerio(nrIntLoop))) Then
                        RefundPerio(nrIntLoop) = (BNum(HonorarBd(nrIntLoop)))
                        OwnRiskBd(nrIntLoop) = (0)
                    Else
                        ' For refund code 6, both amounts are floored before subtracting: 800.60
                        ' minus 500.40 gives 800 - 500 = 300.
                        If (Refund = 6) Then
                            If oRegistryType = OpusNRefType15.PerioB Then
                                OwnRiskBd(nrIntLoop) = Decimal.Subtract(System.Math.Floor(CDec(BNum(HonorarBd(nrIntLoop)))), System.Math.Floor(CDec(BNum(RefundPerio(nrIntLoop)))))
                            Else
                                OwnRiskBd(nrIntLoop) = Decimal.Subtract(System.Math.Floor(CDec(BNum(HonorarBd(nrIntLoop)))), System.Math.Floor(CDec(BNum(RefundPerio(nrIntLoop)))))
                            End If
                        Else
                            If oRegistryType = OpusNRefType15.PerioB Then
                                OwnRiskBd(nrIntLoop) = (BNum(HonorarBd(nrIntLoop)) - BNum(RefundPerio(nrIntLoop)))
                            Else
                                OwnRiskBd(nrIntLoop) = (BNum(HonorarBd(nrIntLoop)) - BNum(RefundPerio(nrIntLoop)))
                            End If
                        End If
                    End If
                End If

                ' -- RÖNTGEN --
                If DateRefund(nrIntLoop) = "501" Then
                    If (Direkte) Then
                        If (IsRefTakst16(oRegistryType) = True) Then
                            HonorarBd(nrIntLoop) = ""
                            If (bHasVer) Then
                                RefundPerio(nrIntLoop) = BNum(Rec1("RefHon").Value)
                                OwnRiskBd(nrIntLoop) = BNum(Rec1("FKHon2").Value) - BNum(Rec1("RefHon").Value)
                            End If

                        End If

                    Else
                        IsRefTakst16(oRegistryType)
                    End If

                End If

                ' - TANNREPARASJON / DEKNING AVFALL --
                If (DateRefund(nrIntLoop) = "423") Or (DateRefund(nrIntLoop) = "504") Then
                    If IsRefTakst16(oRegistryType) Then
                        If (IsFrikortRef24(oRegistryType, "")) Then
                            If bHasVer Then
                                HonorarBd(nrIntLoop) = ""
                                If Direkte Then
                                    RefundPerio(nrIntLoop) = Math.Floor((BNum(Rec1("FKHon2").Value) / 100) * 80)

                                    If (oRegistryType = OpusNRefType15.PerioB) Then
                                        OwnRiskBd(nrIntLoop) = Math.Ceiling((BNum(Rec1("FKHon2").Value) / 100) * 20)
                                    Else
                                        OwnRiskBd(nrIntLoop) = Math.Ceiling((BNum(Rec1("FKHon2").Value) / 100) * 20)
                                    End If
                                Else
                                    RefundPerio(nrIntLoop) = Math.Floor((BNum(Rec1("FKHon2").Value) / 100) * 80)

                                    If (oRegistryType = OpusNRefType15.PerioB) Then
                                        OwnRiskBd(nrIntLoop) = Math.Ceiling((BNum(Rec1("FKHon2").Value) / 100) * 20)
                                    Else
                                        OwnRiskBd(nrIntLoop) = Math.Ceiling((BNum(Rec1("FKHon2").Value) / 100) * 20)
                                    End If
                                End If
                            Else
                                HonorarBd(nrIntLoop) = ""
                                RefundPerio(nrIntLoop) = Math.Floor((BNum(Rec1("FKHon2").Value) / 100) * 80)

                                If (oRegistryType = OpusNRefType15.PerioB) Then
                                    OwnRiskBd(nrIntLoop) = Math.Ceiling((BNum(Rec1("FKHon2").Value) / 100) * 20)
                                Else
                                    OwnRiskBd(nrIntLoop) = Math.Ceiling((BNum(Rec1("FKHon2").Value) / 100) * 20)
                                End If
                            End If
                        Else
                            HonorarBd(nrIntLoop) = ""
                            RefundPerio(nrIntLoop) = Math.Floor((BNum(Rec1("FKHon2").Value) / 100) * 80)
                            If (oRegistryType = OpusNRefType15.PerioB) Then
                                OwnRiskBd(nrIntLoop) = Math.Ceiling((BNum(Rec1("FKHon2").Value) / 100) * 20)
                            Else
                                OwnRiskBd(nrIntLoop) = Math.Ceiling((BNum(Rec1("FKHon2").Value) / 100) * 20)
                            End If
                        End If
                    Else
                        ' Outside refund-tariff categories, a frikort category with a frikort date
                        ' splits FKHon2 into 80 and 20 percent with decimals kept, and the fee
                        ' cell keeps its earlier value.
                        If IsFrikortRef24(oRegistryType, "") Then
                            If (bHasVer) Then
                                RefundPerio(nrIntLoop) = ((DataKonv.IkkeNullTall(Rec1("FKHon2").Value) / 100) * 80)

                                If (oRegistryType = OpusNRefType15.PerioB) Then
                                    OwnRiskBd(nrIntLoop) = ((DataKonv.IkkeNullTall(Rec1("FKHon2").Value) / 100) * 20)
                                Else
                                    OwnRiskBd(nrIntLoop) = ((DataKonv.IkkeNullTall(Rec1("FKHon2").Value) / 100) * 20)
                                End If
                            Else
                                ' Without a frikort, only the fee is shown, and the refund and
                                ' own-risk cells stay empty.
                                HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon").Value)
                                RefundPerio(nrIntLoop) = ""
                                OwnRiskBd(nrIntLoop) = ""
                            End If
                        Else
                            ' Here the refund and own risk are 0, so the cells end up blank after
                            ' the zero check below. Only the fee remains, taken from FKHon or
                            ' FKHon1.
                            If (Direkte) Then
                                If (oRegistryType = OpusNRefType15.TUF OrElse oRegistryType = OpusNRefType15.TUFKjort) Then
                                    RefundPerio(nrIntLoop) = (0)
                                    HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon").Value)
                                Else
                                    HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon").Value)
                                    RefundPerio(nrIntLoop) = (0)
                                End If
                            Else
                                If (oRegistryType = OpusNRefType15.TUF OrElse oRegistryType = OpusNRefType15.TUFKjort) Then
                                    RefundPerio(nrIntLoop) = (0)
                                    HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon1").Value)
                                Else
                                    HonorarBd(nrIntLoop) = DataKonv.IkkeNullTall(Rec1("FKHon1").Value)
                                    RefundPerio(nrIntLoop) = (0)
                                End If
                            End If

                            OwnRiskBd(nrIntLoop) = (0)
                        End If
                    End If
                End If

                ' -- Tannfylling, rotfylling eller ekstraksjoner under tillegg G --
                If oRegistryType = OpusNRefType15.Tillegg_G OrElse oRegistryType = OpusNRefType15.exc_Tillegg_G Then
                    Select Case DateRefund(nrIntLoop)
                        Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                            If (Direkte) Then
                                RefundPerio(nrIntLoop) = (DataKonv.IkkeNullTall(Rec1("FKHon").Value))
                            Else
                                RefundPerio(nrIntLoop) = (DataKonv.IkkeNullTall(Rec1("FKHon1").Value))
                            End If
                    End Select
                End If

                ' -- Open Code 705/706/707 Bær beregning
                If (oRegistryType = OpusNRefType15.PerioB Or oRegistryType = OpusNRefType15.PerioA) Then
                    If (Refund = 6) Then
                        If BNum(Rec1("Hon").Value) < (((Rec1("RefBel").Value) - (Rec1("RefHon").Value)) / 2) * BNum(NrOfTreatments(nrIntLoop)) Then
                            OwnRiskBd(nrIntLoop) = (BNum(Rec1("FKHon2").Value) - BNum(Rec1("FKHon").Value)) * BNum(NrOfTreatments(nrIntLoop))
                        End If
                    Else
                        If BNum(Rec1("Hon").Value) < ((Rec1("RefBel").Value) - (Rec1("RefHon").Value)) * BNum(NrOfTreatments(nrIntLoop)) Then
                            OwnRiskBd(nrIntLoop) = (BNum(Rec1("FKHon2").Value) - BNum(Rec1("FKHon").Value)) * BNum(NrOfTreatments(nrIntLoop))
                        End If
                    End If
                End If

                ' *** Siste Bær Beregning
                If (oRegistryType <> OpusNRefType15.PerioB) Then
                    If ((oRegistryType = OpusNRefType15.PerioB) Or (oRegistryType = OpusNRefType15.PerioA)) Then
                        Select Case (DateRefund(nrIntLoop))
                            Case "705", "706", "707"
                                OwnRiskBd(nrIntLoop) = ""
                        End Select
                    End If
                End If

                ' Totals are taken before zero cells are blanked, so blanking only changes what is
                ' printed. Only the exact text "0" is blanked.
                SumRefund = (SumRefund + BNum(RefundPerio(nrIntLoop)))
                SumOwnRisk = (SumOwnRisk + BNum(OwnRiskBd(nrIntLoop)))
                SumHonorar = (SumHonorar + BNum(HonorarBd(nrIntLoop)))
                If (RefundPerio(nrIntLoop) = "0") Then
                    RefundPerio(nrIntLoop) = ""
                End If
                If (OwnRiskBd(nrIntLoop) = "0") Then
                    OwnRiskBd(nrIntLoop) = ""
                End If
                If (HonorarBd(nrIntLoop) = "0") Then
                    HonorarBd(nrIntLoop) = ""
                End If
                ' The row index advances before MoveNext, so each row keeps the slot it was read
                ' into.
                nrIntLoop = (nrIntLoop + 1)

                Rec1.MoveNext()
            Loop
            Rec1.Close()
            Rec1 = Nothing
            ' The last row may have switched oRegistryType to TUFKjort, so the bill's category is
            ' restored before the totals, form marks and printed columns use it.
            oRegistryType = BillType

            ' Zeroing the own-risk total here affects RefundJa, the printed totals and the Part II
            ' decision. The per-line cells are not changed. The test uses the bill's oRegistryType.
            If (Not IsRefTakst16(oRegistryType) AndAlso oRegistryType <> OpusNRefType15.PerioB) Then
                SumOwnRisk = 0
            End If

            ' For these categories the own-risk total drops to 0, except for PerioB. TannskadeB
            ' and ErklYrkesskade keep their totals unchanged.
            Select Case oRegistryType
                Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.MEvne, OpusNRefType15.RøntgenLege
                    If (Not oRegistryType = OpusNRefType15.PerioB) Then
                        SumOwnRisk = 0
                    End If
                Case OpusNRefType15.TannskadeB
                Case OpusNRefType15.ErklYrkesskade
            End Select

            ' BittF always ends with a zero own-risk total, so with a frikort its RefundJa is the
            ' refund alone.
            If (oRegistryType = OpusNRefType15.BittF) Then
                SumOwnRisk = 0
            End If

            ' With a frikort, the claimed amount is refund plus own risk, so 3000 + 600 gives
            ' 3600. Otherwise it is the refund alone.
            If (bHasVer) Then
                ' RefundJa is text built from the Decimal sum and forms the default caption of
                ' both parts.
                RefundJa = Decimal.Add(SumRefund, SumOwnRisk)
            Else
                RefundJa = SumRefund
            End If

            ' JournalID holds the claim ID, not jrID. It is printed as "ID: " on the items pages,
            ' set on the forms' ID and sID, and appended to the print titles.
            JournalID = LID

            If (objPas.ContactType = -32000) Then
                bPrintPartI = True
            Else
                If (bForce = False) Then
                    If (bHasVer) Then
                        If (Direkte = False) Then
                            bPrintPartI = True
                        End If
                    Else
                        If (Direkte = True) Then
                            If (SumOwnRisk > 0) Then
                                bPrintPartII = True
                            End If
                        Else
                            bPrintPartI = True
                            If (SumOwnRisk > 0) Then
                                bPrintPartII = True
                            End If
                        End If
                    End If
                Else
                    bPrintPartI = True
                    If (bHasVer) Then
                        bPrintPartII = False
                    Else
                        If (SumOwnRisk > 0) Then
                            bPrintPartII = True
                        End If
                    End If
                End If
            End If
        Else
            ' A journal ID of zero or less builds a blank form with both parts and one items page.
            ' nrofrefs stays 0, so no lines are filled and the unsized arrays are never indexed.
            bPrintPartI = True
            bPrintPartII = True
            nrLoops = 1
        End If

        ' *********************************** REFUSJON ******************************************
        ' *********************************** REFUSJON ******************************************
        ' *********************************** REFUSJON ******************************************
        ' ******************************* REFUSJON PART I / 1 ***********************************
        ' *********************************** REFUSJON ******************************************
        ' *********************************** REFUSJON ******************************************
        ' *********************************** REFUSJON ******************************************

        If (bPrintPartI) Then
            rptSchema = New rptNoTRefusjon201
            With rptSchema

                ' ******************************* The Pasient Part ********************************
                ' ******************************* The Pasient Part ********************************
                If (Len(Name) > 30) Then
                    .lblName.Font = New Font(.lblName.Font.Name, 9, .lblName.Font.Style, .lblName.Font.Unit)
                End If
                ' ID and Detail.Tag are set before Run, so the form carries the claim ID and the
                ' caller's TOC item.
                .ID = JournalID
                .Detail.Tag = TOCItem

                .lblName.Text = Name
                .lblSSN.Text = SSN
                .lblAddress.Text = Address
                .lblDiagnosis.Text = Diagnose
                .lblICD10.Text = PasICD10
                .lblIssueDate.Text = FrikortDate
                .lblIssuedBy.Text = FrikortTrygdOff

                ' *********************************** END Pasient Part ******************************** 
                If (jrID > 0) Then
                    If (oRegistryType = OpusNRefType15.Bitt) Then
                        If (bIsBittRefundCase) Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If
                    ' Exactly one of Image35 and Image36 is shown, chosen by the Rettighet flag.
                    If (bHasRights) Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If
                    ' *********************************** Refusjonstype ajourført 09.02.2011
                    ' ************************************************************************
                    Select Case oRegistryType

                        ' At most one case runs here, so this block gives a category at most one
                        ' mark. A category without a Case here, such as Tillegg_G, gets none. sMT
                        ' also prints ListedSmtCode, and YrkesSkade prints the teeth and the
                        ' decision date.
                        Case OpusNRefType15.sMT

                            .txtListedSmtCode.Text = ListedSmtCode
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
                            ' Bitt shows one image for each refund class from 1 to 5; any other
                            ' class shows no class mark.
                            Select Case iRefund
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
                            .txtTeethNav.Text = TeethNav
                            .txtVedtaktsDatoNav.Text = VedtaktsDatoNav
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

                    ' The HPR label on the form page uses the claim row's HPR column, while the
                    ' items pages use WkrPrint.ProviderID.
                    .lblTannlegeHpr.Text = DentistHpr
                End If

                ' The document name is fixed for Part I, and the print title adds JournalID to the
                ' same text.
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"
                ' This default caption is replaced below. Refund-tariff categories show refund,
                ' plus own risk when there is a frikort, and BittF at 100 or any other category
                ' shows fee plus refund plus own risk.
                .CanvasTag = Name & ", kr " & RefundJa
                If IsRefTakst16(oRegistryType) Then
                    If (oRegistryType = OpusNRefType15.BittF) Then
                        If (iRefund = 100) Then
                            ' Because + binds tighter than &, the three BNum values are added
                            ' before the text is joined. Fee 2000, refund 1000 and own risk 600
                            ' give ", kr 3600".
                            .CanvasTag = Name & ", kr " & BNum(SumHonorar) + BNum(SumRefund) + BNum(SumOwnRisk)
                        Else
                            If (bHasVer) Then
                                ' BittF below 100 uses refund plus own risk with a frikort and the
                                ' refund alone without one. Since the BittF own-risk total was
                                ' zeroed, both give the refund total.
                                .CanvasTag = Name & ", kr " & BNum(SumRefund) + BNum(SumOwnRisk)
                            Else
                                .CanvasTag = Name & ", kr " & BNum(SumRefund)
                            End If
                        End If
                    Else
                        If (bHasVer) Then
                            .CanvasTag = Name & ", kr " & BNum(SumRefund) + BNum(SumOwnRisk)
                        Else
                            .CanvasTag = Name & ", kr " & BNum(SumRefund)
                        End If
                    End If

                Else
                    .CanvasTag = Name & ", kr " & BNum(SumHonorar) + BNum(SumRefund) + BNum(SumOwnRisk)
                End If

                .sID = JournalID
                ' Run lays out the form page into rptSchema.Document, and this must happen before
                ' the items pages are appended to it.
                .Run()
            End With

            ' ******************************* REFUSJON PART II / 2 ********************************
            ' ******************************* REFUSJON PART II / 2 ********************************
            ' ******************************* REFUSJON PART II / 2 ********************************
            intW = 1

            nrsteps = 0
            ' intW holds the next row to print across all pages, and nrsteps counts the lines on
            ' the current page and stops at 16.
            For I = 1 To nrLoops
                ' Each page is a new items report, so fields added for one page do not carry over
                ' to the next.
                rptItems = New rptNoTRefusjon202
                ' nrsteps restarts at 0 on each page, while intW keeps counting across pages.
                nrsteps = 0
                With rptItems

                    ' ******************************* The Dentist PartNyPas ********************************
                    ' ******************************* The Dentist Part ********************************
                    ' ******************************* The Dentist Part ********************************
                    ' ******************************* The Dentist Part ********************************

                    If (SluttRegning = True) Then
                        ' SluttRegning picks the Deloppgjør Ja mark and otherwise Nei, and Direkte
                        ' picks the direct-settlement Ja or Nei mark. Both marks are repeated on
                        ' every items page.
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If
                    If (Direkte = True) Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If
                    ' Marks this set of pages as copy I; the Part II block marks copy II.
                    .imgCopyI.Visible = True
                    .imgCopyII.Visible = False

                    For X = intW To nrofrefs
                        If (I > 1) Then
                            ' This maps the overall row X to its slot 1 to 16 on the page, so row
                            ' 20 on page 2 fills slot 20 - 16 = 4. Controls named txtDate1 to
                            ' txtDate16, and so on, must exist on the items report.
                            nrIntLoop = (X - (16 * (I - 1)))
                        Else
                            ' On the first page the slot equals the line number, which is at most
                            ' 16 because the loop exits after 16 lines.
                            nrIntLoop = X
                        End If

                        ' A line with no date gets no date field, so its date box stays empty.
                        ' Date.Parse reads the stored text with the current culture, and text it
                        ' cannot parse raises an error that ends the build in the handler.
                        If (treatmentDateBd(X) <> "") Then
                            .Fields.Add("txtDate" + CStr(nrIntLoop))
                            .Fields("txtDate" + CStr(nrIntLoop)).Value = Date.Parse(treatmentDateBd(X).ToString()).ToShortDateString
                            ' The field is added first and the control's DataField is then pointed
                            ' at it. The control name looked up here must exist on the items
                            ' report.
                            .Detail.Controls("txtDate" + CStr(nrIntLoop)).DataField = "txtDate" + CStr(nrIntLoop)
                        End If
                        ' Tooth and code text fields are added for every line, even when their
                        ' text is empty.
                        .Fields.Add("txtTooth" + CStr(nrIntLoop))
                        .Fields("txtTooth" + CStr(nrIntLoop)).Value = ToothBd(X)
                        .Detail.Controls("txtTooth" + CStr(nrIntLoop)).DataField = "txtTooth" + CStr(nrIntLoop)

                        .Fields.Add("txtText" + CStr(nrIntLoop))
                        .Fields("txtText" + CStr(nrIntLoop)).Value = DateRefund(X)
                        .Detail.Controls("txtText" + CStr(nrIntLoop)).DataField = "txtText" + CStr(nrIntLoop)

                        ' Which column a row fills depends on the category. It must match the
                        ' total chosen at 784, or a total would print under an empty column.
                        Select Case (oRegistryType)
                            ' PerioB, PerioA and SAMK lines fill both the refund and own-risk
                            ' columns. BittF fills the fee column at 100 and the refund column
                            ' otherwise. The five listed categories fill the refund column, and
                            ' all others fill the fee column.
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" + CStr(nrIntLoop))
                                .Fields("txtRefund" + CStr(nrIntLoop)).Value = RefundPerio(X)
                                .Detail.Controls("txtRefund" + CStr(nrIntLoop)).DataField = "txtRefund" + CStr(nrIntLoop)

                                .Fields.Add("txtOwnRisk" + CStr(nrIntLoop))
                                .Fields("txtOwnRisk" + CStr(nrIntLoop)).Value = OwnRiskBd(X)
                                .Detail.Controls("txtOwnRisk" + CStr(nrIntLoop)).DataField = "txtOwnRisk" + CStr(nrIntLoop)

                            Case OpusNRefType15.BittF
                                If (iRefund = 100) Then
                                    .Fields.Add("txtRate" + CStr(nrIntLoop))
                                    .Fields("txtRate" + CStr(nrIntLoop)).Value = HonorarBd(X)
                                    .Detail.Controls("txtRate" + CStr(nrIntLoop)).DataField = "txtRate" + CStr(nrIntLoop)
                                Else
                                    .Fields.Add("txtRefund" + CStr(nrIntLoop))
                                    .Fields("txtRefund" + CStr(nrIntLoop)).Value = RefundPerio(X)
                                    .Detail.Controls("txtRefund" + CStr(nrIntLoop)).DataField = "txtRefund" + CStr(nrIntLoop)
                                End If

                            Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" + CStr(nrIntLoop))
                                .Fields("txtRefund" + CStr(nrIntLoop)).Value = RefundPerio(X)
                                .Detail.Controls("txtRefund" + CStr(nrIntLoop)).DataField = "txtRefund" + CStr(nrIntLoop)

                            Case Else
                                .Fields.Add("txtRate" + CStr(nrIntLoop))
                                .Fields("txtRate" + CStr(nrIntLoop)).Value = HonorarBd(X)
                                .Detail.Controls("txtRate" + CStr(nrIntLoop)).DataField = "txtRate" + CStr(nrIntLoop)
                        End Select

                        ' The count column is filled only for counts above 1, so single treatments
                        ' show no count.
                        If BNum(NrOfTreatments(X)) > 1 Then
                            .Fields.Add("txtAntall" + CStr(nrIntLoop))
                            .Fields("txtAntall" + CStr(nrIntLoop)).Value = NrOfTreatments(X)
                            .Detail.Controls("txtAntall" + CStr(nrIntLoop)).DataField = "txtAntall" + CStr(nrIntLoop)
                        End If

                        intW += 1
                        nrsteps += 1
                        ' After 16 lines the page is full. intW already points at the next line,
                        ' which is where the next page starts.
                        If (nrsteps = 16) Then
                            Exit For
                        End If
                    Next
                    ' Totals are printed only on the last items page.
                    If (I = nrLoops) Then
                        ' The totals follow the same category split as the line columns, so a
                        ' total prints only under the column the lines filled.
                        With rptItems
                            Select Case (oRegistryType)
                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                    ' The Decimal totals go straight into the text boxes as text,
                                    ' so for PerioB, PerioA and SAMK the own-risk total prints
                                    ' even when it is 0.
                                    .txtSumRefund.Text = SumRefund
                                    .txtSumOwnRisk.Text = SumOwnRisk
                                Case OpusNRefType15.BittF
                                    If (iRefund = 100) Then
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

                            ' With a frikort, the grand total is refund plus own risk for frikort
                            ' categories other than BittF. For BittF it is printed only when
                            ' iRefund is 0.
                            If bHasVer = True Then
                                ' Without a frikort, no grand total is set.
                                If (IsFrikortRef24(oRegistryType, "") And Not oRegistryType = OpusNRefType15.BittF) Then
                                    .txtSumTotal.Text = Decimal.Add(SumRefund, SumOwnRisk)
                                ElseIf oRegistryType = OpusNRefType15.BittF And iRefund = 0 Then
                                    .txtSumTotal.Text = Decimal.Add(SumRefund, SumOwnRisk)
                                End If
                            End If
                        End With
                    End If
                    ' The dentist and date labels are set on every items page, not only the last
                    ' one.
                    .lblDate.Text = dtsValue ' All reports have same date
                    .lblDentistName.Text = DentistName
                    .lblDentistTel.Text = DentistTel
                    .lblDentistAddress.Text = DentistAddress
                    .lblDentistPostOffice.Text = DentistPostOffice
                    .lblID.Text = "ID: " & JournalID
                    ' The HPR label stays empty for a blank form, because WkrPrint is not loaded
                    ' for it in this call.
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                    .Label155.Text = Remark
                    ' Run lays out this items page before its pages are copied into the form
                    ' document.
                    .Run()
                    ' The items pages are appended to the form document, so each part is one
                    ' document: the form page followed by its line pages.
                    rptSchema.Document.Pages.AddRange(rptItems.Document.Pages)
                End With
            Next

            rptNoTrygdSkjema = rptSchema

            If PrintRpt Then
                PrintUI.PrintReport(rptNoTrygdSkjema, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & JournalID, PrintType.Normal)
            End If

            ' Lets pending window messages run before the next part is built.
            System.Windows.Forms.Application.DoEvents()
        End If

        If (bPrintPartII) Then

            ' *********************************** REFUSJON   / 2 ************************************
            ' *********************************** REFUSJON  / 2 ************************************
            ' *********************************** REFUSJON  / 2 ************************************
            ' ******************************* REFUSJON PART III / 3 *********************************
            ' *********************************** REFUSJON  / 3 ************************************
            ' *********************************** REFUSJON  / 3 ************************************

            rptSchema = New rptNoTRefusjon201

            With rptSchema

                ' ******************************* The Pasient Part ********************************

                .ID = JournalID
                .Detail.Tag = TOCItem
                .lblName.Text = Name
                .lblSSN.Text = SSN
                .lblAddress.Text = Address
                .lblDiagnosis.Text = Diagnose
                .lblICD10.Text = PasICD10
                .lblIssueDate.Text = FrikortDate
                .lblIssuedBy.Text = FrikortTrygdOff

                If (jrID > 0) Then
                    If (oRegistryType = OpusNRefType15.Bitt) Then
                        If (bIsBittRefundCase) Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If

                    If (bHasRights) Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    Select Case oRegistryType
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = ListedSmtCode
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
                            Select Case iRefund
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
                            .txtTeethNav.Text = TeethNav
                            .txtVedtaktsDatoNav.Text = VedtaktsDatoNav
                        Case OpusNRefType15.Krigspensjon
                            .imgKrigsPension.Visible = True
                        Case OpusNRefType15.TannskadeA
                            .ImageOlyckeOmfattande.Visible = True
                        Case OpusNRefType15.TannskadeB
                            .ImageTannskadeTrauma.Visible = True
                        Case OpusNRefType15.MEvne 'MEVNE
                            .ImageEgenOmsorg.Visible = True
                        Case OpusNRefType15.ErklYrkesskade
                            .imgTadlegeErklaringYrkesskade.Visible = True
                        Case OpusNRefType15.RøntgenLege
                            .imgXray.Visible = True
                        Case OpusNRefType15.Tanntap
                            .imgTanntap.Visible = True
                    End Select

                    .lblTannlegeHpr.Text = DentistHpr
                End If

                ' *********************************** END Pasient Part ******************************** 

                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
                ' The caption follows the same rules as in Part I, including the precedence of +
                ' over &.
                .CanvasTag = Name & ", kr " & RefundJa
                If IsRefTakst16(oRegistryType) Then
                    If (oRegistryType = OpusNRefType15.BittF) Then
                        If (iRefund = 100) Then
                            .CanvasTag = Name & ", kr " & BNum(SumHonorar) + BNum(SumRefund) + BNum(SumOwnRisk)
                        Else
                            If (bHasVer) Then
                                .CanvasTag = Name & ", kr " & BNum(SumRefund) + BNum(SumOwnRisk)
                            Else
                                .CanvasTag = Name & ", kr " & BNum(SumRefund)
                            End If
                        End If
                    Else
                        If (bHasVer) Then
                            .CanvasTag = Name & ", kr " & BNum(SumRefund) + BNum(SumOwnRisk)
                        Else
                            .CanvasTag = Name & ", kr " & BNum(SumRefund)
                        End If
                    End If

                Else
                    .CanvasTag = Name & ", kr " & BNum(SumHonorar) + BNum(SumRefund) + BNum(SumOwnRisk)
                End If


                .sID = JournalID
                .Run()
            End With

            ' intW and nrsteps restart, so Part II lists every line again from the first one.
            intW = 1
            nrsteps = 0
            ' Part II uses the same page count and the same 16-line paging as Part I, each page on
            ' a new items report.
            For I = 1 To nrLoops
                rptItems = New rptNoTRefusjon202
                nrsteps = 0
                With rptItems

                    ' ******************************* The Dentist Part ********************************

                    If (SluttRegning = True) Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If
                    If (Direkte = True) Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If

                    .imgCopyI.Visible = False
                    .imgCopyII.Visible = True

                    For X = intW To nrofrefs
                        If (I > 1) Then
                            nrIntLoop = (X - (16 * (I - 1)))
                        Else
                            nrIntLoop = X
                        End If

                        If (treatmentDateBd(X) <> "") Then
                            .Fields.Add("txtDate" + CStr(nrIntLoop))
                            .Fields("txtDate" + CStr(nrIntLoop)).Value = Date.Parse(treatmentDateBd(X).ToString()).ToShortDateString
                            .Detail.Controls("txtDate" + CStr(nrIntLoop)).DataField = "txtDate" + CStr(nrIntLoop)
                        End If

                        .Fields.Add("txtTooth" + CStr(nrIntLoop))
                        .Fields("txtTooth" + CStr(nrIntLoop)).Value = ToothBd(X)
                        .Detail.Controls("txtTooth" + CStr(nrIntLoop)).DataField = "txtTooth" + CStr(nrIntLoop)

                        .Fields.Add("txtText" + CStr(nrIntLoop))
                        .Fields("txtText" + CStr(nrIntLoop)).Value = DateRefund(X)
                        .Detail.Controls("txtText" + CStr(nrIntLoop)).DataField = "txtText" + CStr(nrIntLoop)

                        Select Case (oRegistryType)
                            Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" + CStr(nrIntLoop))
                                .Fields("txtRefund" + CStr(nrIntLoop)).Value = RefundPerio(X)
                                .Detail.Controls("txtRefund" + CStr(nrIntLoop)).DataField = "txtRefund" + CStr(nrIntLoop)

                                .Fields.Add("txtOwnRisk" + CStr(nrIntLoop))
                                .Fields("txtOwnRisk" + CStr(nrIntLoop)).Value = OwnRiskBd(X)
                                .Detail.Controls("txtOwnRisk" + CStr(nrIntLoop)).DataField = "txtOwnRisk" + CStr(nrIntLoop)
                            Case OpusNRefType15.BittF
                                If (iRefund = 100) Then
                                    .Fields.Add("txtRate" + CStr(nrIntLoop))
                                    .Fields("txtRate" + CStr(nrIntLoop)).Value = HonorarBd(X)
                                    .Detail.Controls("txtRate" + CStr(nrIntLoop)).DataField = "txtRate" + CStr(nrIntLoop)
                                Else
                                    .Fields.Add("txtRefund" + CStr(nrIntLoop))
                                    .Fields("txtRefund" + CStr(nrIntLoop)).Value = RefundPerio(X)
                                    .Detail.Controls("txtRefund" + CStr(nrIntLoop)).DataField = "txtRefund" + CStr(nrIntLoop)
                                End If
                            Case OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" + CStr(nrIntLoop))
                                .Fields("txtRefund" + CStr(nrIntLoop)).Value = RefundPerio(X)
                                .Detail.Controls("txtRefund" + CStr(nrIntLoop)).DataField = "txtRefund" + CStr(nrIntLoop)
                            Case Else
                                .Fields.Add("txtRate" + CStr(nrIntLoop))
                                .Fields("txtRate" + CStr(nrIntLoop)).Value = HonorarBd(X)
                                .Detail.Controls("txtRate" + CStr(nrIntLoop)).DataField = "txtRate" + CStr(nrIntLoop)
                        End Select

                        If BNum(NrOfTreatments(X)) > 1 Then
                            .Fields.Add("txtAntall" + CStr(nrIntLoop))
                            .Fields("txtAntall" + CStr(nrIntLoop)).Value = NrOfTreatments(X)
                            .Detail.Controls("txtAntall" + CStr(nrIntLoop)).DataField = "txtAntall" + CStr(nrIntLoop)
                        End If

                        intW += 1
                        nrsteps += 1
                        If (nrsteps = 16) Then
                            Exit For
                        End If
                    Next

                    ' As in Part I, totals go only on the last page, chosen by the same category
                    ' rules.
                    If (I = nrLoops) Then
                        With rptItems
                            Select Case (oRegistryType)
                                Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                    .txtSumRefund.Text = SumRefund
                                    .txtSumOwnRisk.Text = SumOwnRisk
                                Case OpusNRefType15.BittF
                                    If (iRefund = 100) Then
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

                            If bHasVer = True Then
                                If (IsFrikortRef24(oRegistryType, "") And Not oRegistryType = OpusNRefType15.BittF) Then
                                    .txtSumTotal.Text = Decimal.Add(SumRefund, SumOwnRisk)
                                ElseIf oRegistryType = OpusNRefType15.BittF And iRefund = 0 Then
                                    .txtSumTotal.Text = Decimal.Add(SumRefund, SumOwnRisk)
                                End If
                            End If
                        End With
                    End If

                    .lblDate.Text = dtsValue ' All reports have same date
                    .lblDentistName.Text = DentistName
                    .lblDentistTel.Text = DentistTel
                    .lblDentistAddress.Text = DentistAddress
                    .lblDentistPostOffice.Text = DentistPostOffice
                    .lblID.Text = "ID: " & JournalID
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                    .Run()
                    rptSchema.Document.Pages.AddRange(rptItems.Document.Pages)
                End With
            Next

            If bPrintPartI And Not PrintRpt Then
                rptNoTrygdSkjema.Document.Pages.AddRange(rptSchema.Document.Pages)
            Else
                rptNoTrygdSkjema = rptSchema
            End If

            If PrintRpt Then
                PrintUI.PrintReport(rptNoTrygdSkjema, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & JournalID, PrintType.Normal)
            End If

            ' Pending window messages run again after Part II, before control returns to the
            ' caller.
            System.Windows.Forms.Application.DoEvents()
        End If

        ' Without errors the function returns here, so the normal path never reaches the handler.
        Return rptNoTrygdSkjema

' Any runtime error in the function lands here. It is reported through VisErr, and whatever report
' had been built so far is returned, which may be empty or partly filled.
ErrorHandler:
        ' VisErr is given this routine's name, so the error it reports identifies where the build
        ' stopped.
        VisErr("Norsk.SkrivNoTrygdSkjema25")
        ' The recordset may be Nothing after the line loop, or already closed, so it is closed
        ' only when it is still open.
        If Not Rec1 Is Nothing AndAlso Rec1.State = ADODB.ObjectStateEnum.adStateOpen Then Rec1.Close()
        ' Err.Clear resets the Err object, so a caller that checks Err afterwards sees no error.
        Err.Clear()
        ' Once the empty report has been created, an error still returns a report object, holding
        ' whatever parts were built before it.
        Return rptNoTrygdSkjema
    End Function

End Module
