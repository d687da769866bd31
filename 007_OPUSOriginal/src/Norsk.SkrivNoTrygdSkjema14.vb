Option Strict Off
Option Explicit On
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module Norsk



    Public Function SkrivNoTrygdSkjema14(ByVal jrID As Integer,
                                ByVal PrintRpt As Boolean,
                                Optional ByVal bForce As Boolean = False,
                                Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport

        Rem isPasient: sjekk for pseudoDentistNo (TVforsikerKassenr=996)
        Rem            er sjekket i NAV_ProdusereTrygdeSkjemaForPasient

        On Error GoTo Err_Renamed
        ' CopyI and CopyII decide which copies are built. Both are set once, either from the claim
        ' data or in the blank-form branch, before any report object is created.
        Dim CopyI As Boolean
        Dim CopyII As Boolean
        Dim rCopyI As rptNoTRefusjon141
        Dim rCopyII As rptNoTRefusjon142
        '----------------- Pas ID
        Dim Navn As String = ""
        ' SSN holds the birth date as ddmmyy, a space and the personal number, so a birth date of
        ' 5 March 1980 gives "050380 " followed by the number.
        Dim SSN As String = ""
        Dim Adresse As String = ""
        Dim PasDiagnose As String = ""
        Dim PasICD10 As String = ""
        Dim PasAttestert As Boolean
        ' PasSistStatusDato has no initial value and is set only when a TKassen row is found.
        Dim PasSistStatusDato As String
        Dim PasFrikortDato As String = ""
        Dim PasFrikortTrygdekontor As String = ""
        '----------------- Dentist ID
        Dim DentistName As String = ""
        ' The dentist fields stay empty when jrID is 0 or less or no TKassen row exists, so the
        ' matching part II labels print blank.
        Dim DentistTel As String = ""
        Dim DentistAdresse As String = ""
        Dim DentistPostAdresse As String = ""
        Dim DentistRHF As String = ""
        '----------------- Journal Variables
        Dim TotalRefund As String = ""
        ' RecordNo starts as "0" and is set from TVFkasseID only for a real journal row, so a
        ' blank form shows "ID: 0" on part II.
        Dim RecordNo As String = "0"
        Dim VedtaksDato As String = ""
        ' DirekteOppgjor chooses between the FKHon and FKHon1 amounts throughout the row loop,
        ' takes part in the copy choice and ticks the direct-settlement Yes or No box on every
        ' part II page.
        Dim DirekteOppgjor As Boolean
        Dim xDirektOppgJaNei As Boolean
        Dim OwnRiskPay As Boolean
        ' UseEgenandel only chooses between Image33 and Image34 on part I, and only for Bitt
        ' claims.
        Dim UseEgenandel As Boolean
        Dim Regningstype As String = ""
        ' RefProst holds RefusjonOrto as a number. For BittF, 100 switches to fee-only columns and
        ' 0 lets the grand total print; for Bitt, 1 to 5 tick a percentage box.
        Dim RefProst As Integer
        Dim NoDeloppgj As Boolean
        Dim sDeloppgjorNr As String
        Dim PtRetirement As Boolean
        ' OpusNRefType starts as the claim's type. Inside the row loop it is overwritten per row
        ' with TUFKjort or the saved claim type, and it is reset to the claim type after the loop.
        Dim OpusNRefType As OpusNRefType14
        Dim ListedSmtCode As String
        '====== Vedtaksdato fra Trygdekontoret
        Dim TrygdekontorVedtaksDato As String
        Dim sTannlKostn As String = ""
        ' rsP is reused for all three queries. Each recordset is closed before the next one opens,
        ' and the error handler closes it if it is still open.
        Dim rsP As ADODB.Recordset
        ' TVFkasseID stays 0 until a TKassen row is found. It keys both journal queries and
        ' becomes the form ID.
        Dim TVFkasseID As Long
        Dim sSQL As String
        ' Zcount is the number of counted rows and the upper bound of both part II row loops. For
        ' a blank form it stays 0, so the single page gets no rows.
        Dim Zcount As Integer
        Dim AntallSider As Integer
        ' Z is first the 1-based row index while rows are collected, and is then reused as the
        ' slot number on a part II page.
        Dim Z As Long
        ' These arrays run in parallel: index i of each one describes the i-th journal row in the
        ' order the row query returned it.
        Dim fraDato() As String
        Dim fraTann() As String
        Dim fraTekst() As String
        Dim fraTakstIDRef() As String
        Dim fraHon() As String
        Dim fraHon1() As String
        Dim fraHon3() As String
        Dim EkstraTenner() As String
        ' fraRefusjon is the row's refund code with any 75 offset removed. Only the value 6
        ' changes the formulas below.
        Dim fraRefusjon As Integer
        ' SumHonorar totals the refund column (fraHon1), SumEgenandel the patient share column
        ' (fraHon3) and Totalsum the fee column (fraHon), in spite of their names.
        Dim SumHonorar As Decimal
        Dim SumEgenandel As Decimal
        Dim Totalsum As Decimal
        Dim ZPage As Integer
        ' Zteller counts the rows placed on the current part II page, and zFraZ is the next row to
        ' place.
        Dim Zteller As Integer
        Dim zFraZ As Integer
        Dim X As Integer

        ' The default result is an empty report, returned when neither copy is produced.
        SkrivNoTrygdSkjema14 = New DataDynamics.ActiveReports.ActiveReport

        ' jrID of 0 or less produces a blank form: both copies, one page, no patient or treatment
        ' data.
        If jrID > 0 Then
            rsP = New ADODB.Recordset
            ' Finds the patient of journal row jrID through Journal.PID. With no match, every
            ' patient field keeps its empty default.
            sSQL = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            rsP.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If rsP.EOF = False Then
                ' The ", " separator is added even when a name part is empty.
                Navn = IkkeNull(rsP.Fields("Lastname").Value) & ", " & IkkeNull(rsP.Fields("Firstname").Value)
                SSN = VB6.Format(IkkeNull(rsP.Fields("BirthDate").Value), "ddmmyy") & " " & IkkeNull(rsP.Fields("PersonalNo").Value)
                ' The address line is Address1, postal code and city joined by single spaces.
                Adresse = IkkeNull(rsP.Fields("Address1").Value) & " " & IkkeNull(rsP.Fields("PostalCode").Value) & " " & rsP.Fields("City").Value
                ' The municipality is looked up by MunicipalityCode when one is present, and by
                ' postal code only when that code is null.
                If Not IsDBNull(rsP.Fields("MunicipalityCode").Value) Then
                    KommNavnAvKommnr(rsP.Fields("MunicipalityCode").Value)
                Else
                    KommNavnAvPostnr(IkkeNull(rsP.Fields("PostalCode").Value))
                End If
            End If
            rsP.Close()
            ' The second query reads the TKassen claim row that journal row jrID points to through
            ' TVRID, plus that journal row's BID, RID and Dato.
            rsP = New ADODB.Recordset
            sSQL = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            rsP.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            '===================================== Behandler
            If rsP.EOF = False Then
                TVFkasseID = IkkeNullTall(rsP.Fields("ID").Value)
                ' VedtaksDato is the journal row's Dato in short-date form and is printed as
                ' lblDate on every part II page of both copies.
                VedtaksDato = VB6.Format(IkkeNull(rsP.Fields("Dato").Value), "Short Date")
                ' WkrPrint keeps this dentist for the rest of the function, because part II reads
                ' WkrPrint.ProviderID for the HPR label. When jrID is 0 or less it is not loaded
                ' here.
                WkrPrint.IniWorker(rsP.Fields("BID").Value, rsP.Fields("RID").Value)
                DentistName = WkrPrint.WkrFullName
                ' The phone label gets its "Tlf: " prefix only when a number exists, otherwise it
                ' stays empty.
                If WkrPrint.Tel1 <> "" Then DentistTel = "Tlf: " & WkrPrint.Tel1
                ' Adr1 and Adr2 are joined as "Adr1, Adr2" when both are set. When only one is set
                ' it is used alone, and with neither the address stays empty.
                If WkrPrint.Adr1 <> "" Then
                    DentistAdresse = WkrPrint.Adr1
                    If WkrPrint.Adr2 <> "" Then DentistAdresse = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                Else
                    If WkrPrint.Adr2 <> "" Then DentistAdresse = WkrPrint.Adr2
                End If
                DentistPostAdresse = WkrPrint.PostNo & " " & WkrPrint.PostAdr
                '
                PasDiagnose = IkkeNull(rsP.Fields("PasDiagnose").Value)
                PasICD10 = IkkeNull(rsP.Fields("PasICD10").Value)
                '
                PasAttestert = rsP.Fields("NyPasient").Value
                PasSistStatusDato = IkkeNull(rsP.Fields("PasForrigeTannlege").Value)
                PasFrikortDato = IkkeNull(rsP.Fields("PasFrikortDato").Value)
                ' Any frikort date marks the patient as frikort (PtRetirement). This changes the
                ' refund formulas, adds the share into the claimed total and affects which copies
                ' are made.
                If PasFrikortDato <> "" Then PtRetirement = True
                PasFrikortTrygdekontor = IkkeNull(rsP.Fields("PasFrikortTrygdekontor").Value)

                ' DirekteOppgjor, Rettighet and DirekteGiro are read straight into Booleans. Under
                ' Option Strict Off a stored value is converted, while a DBNull raises an error
                ' that sends control to Err_Renamed.
                DirekteOppgjor = rsP.Fields("DirekteOppgjor").Value
                ' Regningstype is the long text for the bill type code, from NoRefTypeLangTekst13.
                Regningstype = NoRefTypeLangTekst13(IkkeNullTall(rsP.Fields("Regningtype").Value))
                OwnRiskPay = rsP.Fields("Rettighet").Value

                ' The same Regningtype column is also read as the claim type enum, and
                ' RefusjonOrto becomes RefProst.
                OpusNRefType = BNum(rsP.Fields("Regningtype").Value)
                RefProst = BNum(rsP.Fields("RefusjonOrto").Value)
                ListedSmtCode = rsP.Fields("Sykdomslistepunkt").Value

                '---- % REFUSJONSVERDI TANNPROTESEBEHANDLING %
                If OpusNRefType = OpusNRefType14.Bitt Then
                    ' For Bitt claims the percentage from SettRefProsent is appended to the bill
                    ' type text as " - N%".
                    Regningstype = Regningstype & " - " & SettRefProsent(IkkeNullTall(rsP.Fields("RefusjonOrto").Value)) & "%"

                    ' Only RefProst 4 or 5 on a Bitt claim sets UseEgenandel. Every other claim
                    ' type clears it.
                    If RefProst = 4 Or RefProst = 5 Then UseEgenandel = True Else UseEgenandel = False
                Else
                    UseEgenandel = False
                End If

                ' For YrkesSkade the NAV decision date comes from TilsagnDato, and only when
                ' IsDate accepts it.
                If OpusNRefType = OpusNRefType14.YrkesSkade Then
                    If IsDate(rsP.Fields("TilsagnDato").Value) Then
                        TrygdekontorVedtaksDato = Format(rsP.Fields("TilsagnDato").Value, "Short Date").ToString
                    End If
                End If

                xDirektOppgJaNei = rsP.Fields("DirekteGiro").Value

                ' DentistRHF is the HPR value stored on the claim and is printed on part I. Part
                ' II prints WkrPrint.ProviderID instead.
                DentistRHF = BStr(rsP.Fields("HPR").Value)

                ' NoDeloppgj is True only when there is a part-payment number above 0 and the row
                ' is not the final bill. It ticks the part-payment Yes box on part II.
                If BNum(rsP.Fields("DelOppgjorNr").Value) > 0 Then
                    If BNum(rsP.Fields("Sluttregning").Value) Then NoDeloppgj = False Else NoDeloppgj = True

                    sDeloppgjorNr = BStr(rsP.Fields("DelOppgjorNr").Value)
                Else
                    NoDeloppgj = False
                End If
                '---------------------------------------- Tenner for yrkesskade

                If OpusNRefType = OpusNRefType14.YrkesSkade Then
                    ' For YrkesSkade the Tenner text is kept for the txtTeethNav field on part I.
                    sTannlKostn = BStr(rsP.Fields("Tenner").Value)
                End If

            End If

            ' The count must use the same filter as the row query below. The arrays are sized from
            ' it, and rows are stored from index 1, so index 0 stays unused. With no TKassen row,
            ' TVFkasseID is 0 and no row is read below.
            sSQL = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & TVFkasseID & " AND Kode NOT IN (32000,32001,22400)"
            ' This one scalar count drives both the array sizes and the part II page count.
            Dim nJournal As Long = sqlGet(sSQL, True, Nothing)

            ' 16 rows per page: 16 rows give 1 page and 17 give 2. No rows give 0 pages, so no
            ' part II page is added.
            AntallSider = CInt(System.Math.Ceiling(nJournal / 16))
            Zcount = nJournal

            ' ReDim creates nJournal + 1 elements (0 to nJournal), so with no rows each array
            ' holds only the unused index 0.
            ReDim fraDato(nJournal)
            ReDim fraTann(nJournal)
            ReDim fraTekst(nJournal)
            ReDim fraTakstIDRef(nJournal)
            ReDim fraHon(nJournal)
            ReDim fraHon1(nJournal)
            ReDim fraHon3(nJournal)
            ReDim EkstraTenner(nJournal)

            rsP.Close()
            rsP = New ADODB.Recordset
            ' The query has no ORDER BY, so rows appear on the form in the order the database
            ' returns them.
            sSQL = "SELECT * FROM Journal WHERE Journal.TVRID = " & TVFkasseID & " AND Kode NOT IN (32000,32001,22400)"
            rsP.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            SumHonorar = 0 '-- akkumulativ
            SumEgenandel = 0 '-- akkumulativ
            ' Rows are stored from index 1 to match the part II loops, which start at zFraZ = 1.
            Z = 1
            ' OpusNRefTypeOppgj keeps the claim's type, so a row marked TUFKjort does not change
            ' the type used for the next row.
            Dim OpusNRefTypeOppgj As OpusNRefType14 = OpusNRefType

            ' The TVFkasseID check keeps the loop from reading rows when no claim row was found.
            While TVFkasseID > 0 AndAlso Not rsP.EOF

                ' A Refusjon value of 75 or more marks a TUFKjort entry, and 75 is taken off to
                ' get the base code: 81 gives 6. TUFKjort holds for that row only; the next row,
                ' the totals and the page layout use the claim's type again.
                If BNum(rsP.Fields("Refusjon").Value) >= 75 Then
                    fraRefusjon = rsP.Fields("Refusjon").Value - 75
                    OpusNRefType = OpusNRefType14.TUFKjort
                Else
                    fraRefusjon = rsP.Fields("Refusjon").Value
                    OpusNRefType = OpusNRefTypeOppgj
                End If

                ' BehDato is preferred, and Dato is used only when BehDato is null.
                If Not IsDBNull(rsP.Fields("BehDato").Value) Then
                    fraDato(Z) = Format(IkkeNull(rsP.Fields("BehDato").Value), "Short Date")
                Else
                    fraDato(Z) = Format(IkkeNull(rsP.Fields("Dato").Value), "Short Date")
                End If

                '======================================= Tekst og tann
                fraTann(Z) = BStr(rsP.Fields("Tann").Value) & " " & Flater(BNum(rsP.Fields("Tann").Value), rsP.Fields("FL1").Value, rsP.Fields("FL2").Value, rsP.Fields("FL3").Value, rsP.Fields("FL4").Value, rsP.Fields("FL5").Value, 0, 0)
                ' TakstIDRef is printed in the text column and selects the special cases "501",
                ' "423", "504" and the YrkesSkade list below. It is compared as text.
                fraTakstIDRef(Z) = IkkeNull(rsP.Fields("TakstIDRef").Value)

                ' The treatment count is used only when the rate is per unit and CodeX is above 1.
                ' Otherwise it is 1, and it multiplies RefHon in the refund formulas.
                If RateUsesNoOf(IkkeNullTall(rsP.Fields("Kode").Value)) And IkkeNullTall(rsP.Fields("CodeX").Value) > 1 Then
                    EkstraTenner(Z) = rsP.Fields("CodeX").Value
                Else
                    EkstraTenner(Z) = 1
                End If

                ' Per row, fraHon fills the fee column (txtRate), fraHon1 the refund column
                ' (txtRefund) and fraHon3 the patient share column (txtOwnRisk). They are String
                ' arrays, so numbers are stored as text and read back through BNum. An empty
                ' string means a blank cell.
                If OpusNRefType = OpusNRefType14.Bitt Then
                    ' Bitt takes the fee from FKHon with direct settlement and from FKHon1
                    ' otherwise, and sets no refund here. The share step below works from what is
                    ' left.
                    If DirekteOppgjor = True Then
                        fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon").Value)
                    Else
                        fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon1").Value)
                    End If
                ElseIf OpusNRefType = OpusNRefType14.BittF And RefProst = 100 Then
                    If DirekteOppgjor Then
                        fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon").Value)
                    Else
                        fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon1").Value)
                    End If
                ElseIf OpusNRefType = OpusNRefType14.BittF And Not (RefProst = 100) Then
                    ' A BittF claim below 100 percent takes the fee from FKHon2 and works out the
                    ' refund separately.
                    fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon2").Value)

                    ' For BittF below 100 percent, the refund is FKHon1 without direct settlement
                    ' and FKHon with direct settlement but no frikort.
                    If DirekteOppgjor Then
                        If PtRetirement Then
                            ' Frikort with direct settlement: a fee below RefHon refunds FKHon.
                            ' Otherwise the refund is RefHon × count, halved for code 6.
                            If BNum(fraHon(Z)) < BNum(rsP.Fields("RefHon").Value) Then
                                If fraRefusjon = 6 Then
                                    fraHon1(Z) = IkkeNullTall(rsP.Fields("FKHon").Value)
                                Else
                                    fraHon1(Z) = IkkeNullTall(rsP.Fields("FKHon").Value)
                                End If
                            Else
                                If fraRefusjon = 6 Then
                                    ' Refund code 6 halves the rate per tooth: RefHon 300 with 2
                                    ' teeth gives 300 × 2 / 2 = 300.
                                    fraHon1(Z) = IkkeNullTall(rsP.Fields("RefHon").Value) * BNum(EkstraTenner(Z)) / 2
                                Else
                                    fraHon1(Z) = IkkeNullTall(rsP.Fields("RefHon").Value) * BNum(EkstraTenner(Z))
                                End If
                            End If
                        Else
                            fraHon1(Z) = IkkeNullTall(rsP.Fields("FKHon").Value)
                        End If
                    Else
                        fraHon1(Z) = IkkeNullTall(rsP.Fields("FKHon1").Value)
                    End If

                Else
                    ' The listed types take the fee from FKHon2 and work out the refund from
                    ' RefHon, the fee and the refund code.
                    Select Case OpusNRefType
                        Case OpusNRefType14.PerioB, OpusNRefType14.PerioA, OpusNRefType14.SAMK, OpusNRefType14.Attrisjon, OpusNRefType14.Hypo, OpusNRefType14.Allergi, OpusNRefType14.TannskadeA, OpusNRefType14.RøntgenLege

                            If fraRefusjon = 6 Then
                                If OpusNRefType = OpusNRefType14.PerioB Then
                                    fraHon3(Z) = 0
                                Else
                                    ' Keeps only the fraction that Decimal.Round drops: FKHon2
                                    ' 412.40 gives 0.40.
                                    fraHon3(Z) = IkkeNullTall(rsP.Fields("FKHon2").Value) - Decimal.Round(New Decimal(IkkeNullTall(rsP.Fields("FKHon2").Value)))
                                End If
                                fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon2").Value)
                            Else
                                fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon2").Value)
                            End If

                            If DirekteOppgjor Then
                                ' With frikort and direct settlement, the refund is RefHon ×
                                ' count, halved and rounded for code 6, on either side of the
                                ' fee-below-RefHon test.
                                If PtRetirement Then
                                    If BNum(fraHon(Z)) < BNum(rsP.Fields("RefHon").Value) Then
                                        If fraRefusjon = 6 Then
                                            ' Decimal.Round uses banker's rounding by default:
                                            ' RefHon 125, one tooth, code 6 gives 62.5 and rounds
                                            ' to 62, while 375 × 1 / 2 = 187.5 rounds to 188.
                                            fraHon1(Z) = Decimal.Round(New Decimal(IkkeNullTall(rsP.Fields("RefHon").Value) * BNum(EkstraTenner(Z)) / 2))
                                        Else
                                            fraHon1(Z) = IkkeNullTall(rsP.Fields("RefHon").Value) * BNum(EkstraTenner(Z))
                                        End If
                                    Else
                                        If fraRefusjon = 6 Then
                                            fraHon1(Z) = Decimal.Round(New Decimal(IkkeNullTall(rsP.Fields("RefHon").Value) * BNum(EkstraTenner(Z)) / 2))
                                        Else
                                            fraHon1(Z) = IkkeNullTall(rsP.Fields("RefHon").Value) * BNum(EkstraTenner(Z))
                                        End If
                                    End If
                                Else
                                    ' With direct settlement and no frikort, a fee below RefHon
                                    ' refunds FKHon unless the code is 6. Every other case uses
                                    ' RefHon × count, halved and rounded for code 6.
                                    If BNum(fraHon(Z)) < BNum(rsP.Fields("RefHon").Value) Then
                                        If fraRefusjon = 6 Then
                                            fraHon1(Z) = Decimal.Round(New Decimal(IkkeNullTall(rsP.Fields("RefHon").Value) * BNum(EkstraTenner(Z)) / 2))
                                        Else
                                            fraHon1(Z) = IkkeNullTall(rsP.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If fraRefusjon = 6 Then
                                            fraHon1(Z) = Decimal.Round(New Decimal(IkkeNullTall(rsP.Fields("RefHon").Value) * BNum(EkstraTenner(Z)) / 2))
                                        Else
                                            fraHon1(Z) = IkkeNullTall(rsP.Fields("RefHon").Value) * BNum(EkstraTenner(Z))
                                        End If
                                    End If
                                End If
                            Else
                                ' Without direct settlement, code 6 halves the rate. A fee below
                                ' RefHon takes FKHon1, and otherwise the refund is RefHon × count.
                                If fraRefusjon = 6 Then
                                    fraHon1(Z) = Decimal.Round(New Decimal(IkkeNullTall(rsP.Fields("RefHon").Value) * BNum(EkstraTenner(Z)) / 2))
                                ElseIf fraHon(Z) < IkkeNullTall(rsP.Fields("RefHon").Value) Then
                                    fraHon1(Z) = IkkeNullTall(rsP.Fields("FKHon1").Value)
                                Else
                                    fraHon1(Z) = IkkeNullTall(rsP.Fields("RefHon").Value) * BNum(EkstraTenner(Z))
                                End If
                            End If

                        ' TUFKjort rows show the fee only and no refund.
                        Case OpusNRefType14.TUFKjort
                            If DirekteOppgjor Then
                                fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon").Value)
                            Else
                                fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon1").Value)
                            End If
                            fraHon1(Z) = 0

                        Case Else
                            ' For these claim types the fee is rounded to whole kroner.
                            fraHon(Z) = Decimal.Round(New Decimal(IkkeNullTall(rsP.Fields("FKHon2").Value)))
                            ' The refund is FKHon with direct settlement and FKHon1 without.
                            If DirekteOppgjor Then
                                fraHon1(Z) = IkkeNullTall(rsP.Fields("FKHon").Value)
                            Else
                                fraHon1(Z) = IkkeNullTall(rsP.Fields("FKHon1").Value)
                            End If
                    End Select
                End If

                ' Patient share rules. When fee and refund are both negative, share = fee -
                ' refund. When the refund exceeds the fee, the refund is capped at the fee and the
                ' share is 0: fee 500, refund 650 gives refund 500, share 0. Refund code 6 takes
                ' the difference of the rounded values. PerioB always has share 0. Otherwise fee
                ' 800 and refund 600 give share 200.
                If BNum(fraHon(Z)) < 0 And BNum(fraHon1(Z)) < 0 Then
                    If OpusNRefType = OpusNRefType14.PerioB Then
                        fraHon3(Z) = 0
                    Else
                        fraHon3(Z) = BNum(fraHon(Z)) - BNum(fraHon1(Z))
                    End If
                ElseIf BNum(fraHon(Z)) < BNum(fraHon1(Z)) Then
                    fraHon1(Z) = BNum(fraHon(Z))
                    fraHon3(Z) = 0
                ElseIf fraRefusjon = 6 Then
                    If OpusNRefType = OpusNRefType14.PerioB Then
                        fraHon3(Z) = 0
                    Else
                        fraHon3(Z) = Decimal.Round(New Decimal(BNum(fraHon(Z)))) - Decimal.Round(New Decimal(BNum(fraHon1(Z))))
                    End If
                ElseIf OpusNRefType = OpusNRefType14.PerioB Then
                    fraHon3(Z) = 0
                Else
                    fraHon3(Z) = BNum(fraHon(Z)) - BNum(fraHon1(Z))
                End If

                '-----------------------------------------------------------------------Totalbeløp
                If fraTakstIDRef(Z) = "501" Then
                    ' Takst 501 with direct settlement and a refund type blanks the fee cell. For
                    ' frikort it then sets refund RefHon and share FKHon2 - RefHon, so FKHon2 900
                    ' and RefHon 600 give 600 and 300. Without frikort, refund and share keep
                    ' their values from the share step.
                    If DirekteOppgjor Then
                        If IsRefTakst14(OpusNRefType) Then
                            fraHon(Z) = ""
                            If PtRetirement Then
                                fraHon1(Z) = BNum(rsP.Fields("RefHon").Value)
                                fraHon3(Z) = BNum(rsP.Fields("FKHon2").Value) - BNum(rsP.Fields("RefHon").Value)
                            End If
                        End If
                    Else
                        IsRefTakst14(OpusNRefType)
                    End If
                End If

                ' Takster 423 and 504 split FKHon2 80/20 between refund and patient share: FKHon2
                ' 1250 gives refund 1000 and share 250, and the fee cell is blanked. Without a
                ' refund type, frikort patients who are not retired instead show only the fee.
                ' Other claims without a refund type show only the fee, with refund and share 0.
                If fraTakstIDRef(Z) = "423" Or fraTakstIDRef(Z) = "504" Then
                    ' With a refund type, every branch here gives the same cells: fee blank,
                    ' refund 80 percent and share 20 percent of FKHon2, with share 0 for PerioB.
                    If IsRefTakst14(OpusNRefType) Then
                        If IsFrikortRef14(OpusNRefType, "") Then
                            If PtRetirement Then
                                fraHon(Z) = ""
                                If DirekteOppgjor Then
                                    fraHon1(Z) = (IkkeNullTall(rsP.Fields("FKHon2").Value) / 100) * 80
                                    If OpusNRefType = OpusNRefType14.PerioB Then
                                        fraHon3(Z) = 0
                                    Else
                                        fraHon3(Z) = (IkkeNullTall(rsP.Fields("FKHon2").Value) / 100) * 20
                                    End If
                                Else
                                    fraHon1(Z) = (IkkeNullTall(rsP.Fields("FKHon2").Value) / 100) * 80
                                    If OpusNRefType = OpusNRefType14.PerioB Then
                                        fraHon3(Z) = 0
                                    Else
                                        fraHon3(Z) = (IkkeNullTall(rsP.Fields("FKHon2").Value) / 100) * 20
                                    End If
                                End If
                            Else
                                fraHon(Z) = ""
                                fraHon1(Z) = (IkkeNullTall(rsP.Fields("FKHon2").Value) / 100) * 80
                                If OpusNRefType = OpusNRefType14.PerioB Then
                                    fraHon3(Z) = 0
                                Else
                                    fraHon3(Z) = (IkkeNullTall(rsP.Fields("FKHon2").Value) / 100) * 20
                                End If
                            End If
                        Else  '-- end if IsFrikortRef14
                            fraHon(Z) = ""
                            fraHon1(Z) = (IkkeNullTall(rsP.Fields("FKHon2").Value) / 100) * 80
                            If OpusNRefType = OpusNRefType14.PerioB Then
                                fraHon3(Z) = 0
                            Else
                                fraHon3(Z) = (IkkeNullTall(rsP.Fields("FKHon2").Value) / 100) * 20
                            End If
                        End If
                    ElseIf IsFrikortRef14(OpusNRefType, "") Then
                        ' When IsFrikortRef14 holds but IsRefTakst14 does not, a patient with a
                        ' frikort date gets the 80/20 split and keeps the fee already set.
                        ' Otherwise the fee becomes FKHon and the refund and share cells are
                        ' blank.
                        If PtRetirement Then
                            fraHon1(Z) = (IkkeNullTall(rsP.Fields("FKHon2").Value) / 100) * 80
                            If OpusNRefType = OpusNRefType14.PerioB Then
                                fraHon3(Z) = 0
                            Else
                                fraHon3(Z) = (IkkeNullTall(rsP.Fields("FKHon2").Value) / 100) * 20
                            End If
                        Else
                            fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon").Value)
                            fraHon1(Z) = ""
                            fraHon3(Z) = ""
                        End If
                    Else
                        ' When neither check holds, the fee is FKHon with direct settlement and
                        ' FKHon1 without, and refund and share are 0. The TUF branches give the
                        ' same result.
                        If DirekteOppgjor Then
                            If OpusNRefType = OpusNRefType14.TUF OrElse OpusNRefType = OpusNRefType14.TUFKjort Then
                                fraHon1(Z) = 0
                                fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon").Value)
                            Else
                                fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon").Value)
                                fraHon1(Z) = 0
                            End If
                        ElseIf OpusNRefType = OpusNRefType14.TUF OrElse OpusNRefType = OpusNRefType14.TUFKjort Then
                            fraHon1(Z) = 0
                            fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon1").Value)
                        Else
                            fraHon(Z) = IkkeNullTall(rsP.Fields("FKHon1").Value)
                            fraHon1(Z) = 0
                        End If
                        fraHon3(Z) = 0
                    End If
                End If

                ' These takster get their refund replaced after the share was worked out above, so
                ' the share is not recomputed from the new refund.
                Select Case OpusNRefType
                    ' For YrkesSkade and Krigspensjon, the listed takster show the full FKHon or
                    ' FKHon1 amount as the refund.
                    Case OpusNRefType14.YrkesSkade, OpusNRefType14.Krigspensjon
                        Select Case fraTakstIDRef(Z)
                            Case "201", "202", "203", "204", "210", "211", "212", "301", "302", "303", "304", "306"
                                If DirekteOppgjor Then
                                    fraHon1(Z) = IkkeNullTall(rsP.Fields("FKHon").Value)
                                Else
                                    fraHon1(Z) = IkkeNullTall(rsP.Fields("FKHon1").Value)
                                End If
                        End Select
                End Select

                ' When the billed fee Hon is below (RefBel - RefHon) × teeth, halved for code 6,
                ' the share becomes (FKHon2 - FKHon) × teeth. For example, RefBel 1000, RefHon 400
                ' and one tooth give a limit of 600, so Hon 500 triggers it.
                Select Case OpusNRefType
                    Case OpusNRefType14.PerioA, OpusNRefType14.SAMK, OpusNRefType14.BittF
                        If fraRefusjon = 6 Then
                            If BNum(rsP.Fields("Hon").Value) < (rsP.Fields("RefBel").Value - rsP.Fields("RefHon").Value) / 2 * BNum(EkstraTenner(Z)) Then
                                fraHon3(Z) = (BNum(rsP.Fields("FKHon2").Value) - BNum(rsP.Fields("FKHon").Value)) * BNum(EkstraTenner(Z))
                            End If
                        ElseIf BNum(rsP.Fields("Hon").Value) < (rsP.Fields("RefBel").Value - rsP.Fields("RefHon").Value) * BNum(EkstraTenner(Z)) Then
                            fraHon3(Z) = (BNum(rsP.Fields("FKHon2").Value) - BNum(rsP.Fields("FKHon").Value)) * BNum(EkstraTenner(Z))
                        End If
                End Select

                ' PerioB leaves the share cell blank. Takst 501 with Refusjon 10 instead puts all
                ' of FKHon2 in the share, with fee and refund 0.
                If OpusNRefType = OpusNRefType14.PerioB Then
                    fraHon3(Z) = ""
                    If fraTakstIDRef(Z) = "501" And rsP.Fields("Refusjon").Value = 10 Then
                        fraHon(Z) = 0
                        fraHon1(Z) = 0
                        fraHon3(Z) = IkkeNullTall(rsP.Fields("FKHon2").Value)
                    End If
                ElseIf OpusNRefType = OpusNRefType14.SAMK Then
                    Select Case fraTakstIDRef(Z)
                        ' SAMK takster 705, 706 and 707 leave the share cell empty.
                        Case "705", "706", "707"
                            fraHon3(Z) = ""
                    End Select
                End If

                ' The sums are taken before zero cells are blanked below. Later blanking or
                ' overwriting of a cell does not change them.
                SumHonorar = SumHonorar + BNum(fraHon1(Z))
                SumEgenandel = SumEgenandel + BNum(fraHon3(Z))
                Totalsum = Totalsum + BNum(fraHon(Z))

                ' Only the exact text "0" is turned into an empty cell.
                If fraHon1(Z) = "0" Then fraHon1(Z) = ""
                If fraHon3(Z) = "0" Then fraHon3(Z) = ""
                If fraHon(Z) = "0" Then fraHon(Z) = ""

                ' After the loop, Z is one more than the number of rows read.
                Z = Z + 1

                rsP.MoveNext()
            End While
            rsP.Close()
            rsP = Nothing
            ' The last row may have set TUFKjort, and the totals, copy choice and layout after
            ' this point all read OpusNRefType, so the claim type is restored.
            OpusNRefType = OpusNRefTypeOppgj

            ' The patient share total is zeroed after the loop for these claim types. The per-row
            ' share cells already filled stay on the page.
            If Not IsRefTakst14(OpusNRefType) Then
                If OpusNRefType = OpusNRefType14.PerioB Then
                    SumEgenandel = 0
                Else
                    SumEgenandel = 0
                End If
            End If

            ' These six types end with a share total of 0 whatever IsRefTakst14 returned above.
            Select Case OpusNRefType
                Case OpusNRefType14.PerioB, OpusNRefType14.YrkesSkade, OpusNRefType14.Krigspensjon, OpusNRefType14.TannskadeA, OpusNRefType14.TannskadeB, OpusNRefType14.RøntgenLege
                    If OpusNRefType = OpusNRefType14.PerioB Then
                        SumEgenandel = 0
                    Else
                        SumEgenandel = 0
                    End If
            End Select

            ' BittF at 100 percent also drops the share total, in line with its fee-only columns.
            If OpusNRefType = OpusNRefType14.BittF Then
                If RefProst = 100 Then
                    SumEgenandel = 0
                End If
            End If

            ' Frikort patients claim refund plus patient share, and others claim the refund only.
            ' TotalRefund is text and is used as the default amount in CanvasTag.
            If PtRetirement Then
                ' The Decimal sum becomes text through the conversion that Option Strict Off
                ' allows: refund 1200 and share 300 give "1500".
                TotalRefund = SumHonorar + SumEgenandel
            Else
                TotalRefund = SumHonorar
            End If
            ' The form ID is the TKassen ID, and 0 when no TKassen row was found.
            RecordNo = TVFkasseID

            If UpgradeSupport.objPas.ContactType = -32000 Then
                CopyI = True
            ElseIf Not bForce Then
                If PtRetirement Then
                    ' -------------------------------------------- Copy I -> Kasse, Copy II -> Pasient
                    If DirekteOppgjor = False Then
                        CopyI = True
                    End If
                ElseIf DirekteOppgjor Then
                    If SumEgenandel > 0 Then CopyII = True
                Else
                    CopyI = True
                    If SumEgenandel > 0 Then CopyII = True
                End If
            Else
                CopyI = True
                If PtRetirement Then
                    CopyII = False
                ElseIf SumEgenandel > 0 Then
                    CopyII = True
                End If
            End If

        Else
            ' A blank form gets both copies with one empty part II page each.
            CopyI = True
            CopyII = True
            AntallSider = 1
        End If

        ' PerioB claims never carry a patient share total, whichever path was taken above.
        If OpusNRefType = OpusNRefType14.PerioB Then
            SumEgenandel = 0
        End If

        If CopyI Then
            rCopyI = New rptNoTRefusjon141

            With rCopyI
                .ID = RecordNo
                ' TOCItem goes into the Detail.Tag of part I.
                .Detail.Tag = TOCItem

                .lblName.Text = Navn
                .lblSSN.Text = SSN
                .lblAddress.Text = Adresse
                .lblDiagnosis.Text = PasDiagnose
                .lblICD10.Text = PasICD10
                .lblIssueDate.Text = PasFrikortDato
                .lblIssuedBy.Text = PasFrikortTrygdekontor
                ' For a blank form no type or right box is ticked and the HPR label stays empty.
                If jrID > 0 Then
                    If OpusNRefType = OpusNRefType14.Bitt Then
                        ' Bitt ticks one of two boxes from UseEgenandel: RefProst 4 or 5 gives
                        ' Image33 and any other value gives Image34.
                        If UseEgenandel Then .Image33.Visible = True Else .Image34.Visible = True
                    End If

                    ' Rettighet ticks Image35 when set and Image36 otherwise, for every claim
                    ' type.
                    If OwnRiskPay Then .Image35.Visible = True Else .Image36.Visible = True

                    ' Each listed claim type ticks its own box, and a type not listed here ticks
                    ' none.
                    Select Case OpusNRefType

                        Case OpusNRefType14.sMT
                            .txtListedSmtCode.Text = ListedSmtCode
                            .ImageMedTilstand.Visible = True

                        Case OpusNRefType14.LKGSpalte
                            .ImageLeppeKjeveGane.Visible = True

                        Case OpusNRefType14.Kreft
                            .ImageSvulster.Visible = True

                        Case OpusNRefType14.IB
                            .ImageInfektionsForebygg.Visible = True

                        Case OpusNRefType14.SAMK
                            .ImageAnomali.Visible = True

                        Case OpusNRefType14.PerioA
                            .ImagePerdoA.Visible = True

                        Case OpusNRefType14.PerioB
                            .ImagePerdoB.Visible = True

                        Case OpusNRefType14.TUF, OpusNRefType14.TUFKjort
                            .ImageTUF.Visible = True

                        Case OpusNRefType14.BittF
                            .ImageBittAnomaliExam.Visible = True

                        Case OpusNRefType14.Bitt
                            ' Only RefProst 1 to 5 tick a prosthetic-percent box. Any other value
                            ' leaves all of them unticked.
                            Select Case RefProst
                                Case 3 : .Image11.Visible = True
                                Case 5 : .Image18.Visible = True
                                Case 2 : .Image13.Visible = True
                                Case 4 : .Image19.Visible = True
                                Case 1 : .Image15.Visible = True
                            End Select

                        Case OpusNRefType14.Attrisjon
                            .ImageAttrition.Visible = True

                        Case OpusNRefType14.Hypo
                            .ImageHypoSaliv.Visible = True

                        Case OpusNRefType14.Allergi
                            .ImageAllergi.Visible = True

                        Case OpusNRefType14.YrkesSkade
                            .ImageYrkesskade.Visible = True

                            ' YrkesSkade also fills the teeth text and the NAV decision date.
                            .txtTeethNav.Text = sTannlKostn
                            .txtVedtaktsDatoNav.Text = TrygdekontorVedtaksDato

                        Case OpusNRefType14.Krigspensjon
                            .imgKrigsPension.Visible = True

                        Case OpusNRefType14.TannskadeA
                            .ImageOlyckeOmfattande.Visible = True

                        Case OpusNRefType14.TannskadeB
                            .ImageTannskadeTrauma.Visible = True

                        Case OpusNRefType14.MEvne
                            .ImageEgenOmsorg.Visible = True

                        Case OpusNRefType14.ErklYrkesskade
                            .imgTadlegeErklaringYrkesskade.Visible = True

                        Case OpusNRefType14.RøntgenLege
                            .imgXray.Visible = True

                        Case OpusNRefType14.Tanntap
                            .imgTanntap.Visible = True

                    End Select

                    .lblTannlegeHpr.Text = DentistRHF
                End If

                '----------------------------------------------------------
                ' NAV Del I
                '----------------------------------------------------------
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"
                ' CanvasTag holds "name, kr amount". Refund types use refund or refund plus share.
                ' Other types add fee, refund and share: fee 1000 with refund and share 0 gives
                ' "kr 1000".
                .CanvasTag = Navn & ", kr " & TotalRefund
                ' Every branch below replaces the default tag, so the amount always comes from
                ' these sums. For a refund type other than BittF and no frikort, SumHonorar 900
                ' gives "Navn, kr 900".
                If IsRefTakst14(OpusNRefType) Then
                    If OpusNRefType = OpusNRefType14.BittF Then
                        If RefProst = 100 Then
                            .CanvasTag = Navn & ", kr " & (BNum(Totalsum) + BNum(SumHonorar) + BNum(SumEgenandel))
                        ElseIf PtRetirement Then
                            .CanvasTag = Navn & ", kr " & (BNum(SumHonorar) + BNum(SumEgenandel))
                        Else
                            .CanvasTag = Navn & ", kr " & BNum(SumHonorar)
                        End If
                    ElseIf PtRetirement Then
                        .CanvasTag = Navn & ", kr " & (BNum(SumHonorar) + BNum(SumEgenandel))
                    Else
                        .CanvasTag = Navn & ", kr " & BNum(SumHonorar)
                    End If
                Else
                    .CanvasTag = Navn & ", kr " & (BNum(Totalsum) + BNum(SumHonorar) + BNum(SumEgenandel))
                End If
                .sID = RecordNo
                .Run()
            End With

            ' zFraZ carries across pages, so each page starts at the row after the last one
            ' placed.
            zFraZ = 1
            Zteller = 0
            For ZPage = 1 To AntallSider
                ' Each page is its own part II report, and its fields are added at runtime.
                rCopyII = New rptNoTRefusjon142
                Zteller = 0
                With rCopyII
                    ' The part-payment and direct-settlement boxes are repeated on every page.
                    If NoDeloppgj Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If
                    If DirekteOppgjor Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If
                    ' Marks the page as copy I. The copy II loop sets the reverse.
                    .imgCopyI.Visible = True
                    .imgCopyII.Visible = False

                    ' On page 2 with 20 rows, X runs from 17 and stops after row 20 because Zcount
                    ' is the upper bound.
                    For X = zFraZ To Zcount
                        If ZPage > 1 Then
                            ' X indexes the rows and Z the slot on the page: row 35 on page 3 goes
                            ' to slot 35 - 32 = 3.
                            Z = X - 16 * (ZPage - 1)
                        Else
                            Z = X
                        End If
                        ' fraDato was written in the current culture's short-date format, so
                        ' DateTime.Parse reads it back with the same culture before it is
                        ' formatted again.
                        If fraDato(X) <> "" Then
                            ' Field and control names are built from Z, so Z has to stay within
                            ' the 1 to 16 slots of the part II layout.
                            .Fields.Add("txtDate" & Z)
                            .Fields("txtDate" & Z).Value = DateTime.Parse(fraDato(X).ToString).ToShortDateString
                            .Detail.Controls("txtDate" & Z).DataField = "txtDate" & Z
                        End If
                        ' Each slot needs controls named txtTooth1 to txtTooth16 (and likewise for
                        ' the other columns) in Detail. Fields.Add creates the field and DataField
                        ' binds the control to it.
                        .Fields.Add("txtTooth" & Z)
                        .Fields("txtTooth" & Z).Value = fraTann(X)
                        .Detail.Controls("txtTooth" & Z).DataField = "txtTooth" & Z
                        .Fields.Add("txtText" & Z)
                        .Fields("txtText" & Z).Value = fraTakstIDRef(X)
                        .Detail.Controls("txtText" & Z).DataField = "txtText" & Z
                        ' The printed columns match the claim type. PerioA and SAMK show refund
                        ' and share, and BittF shows the fee at 100 percent and refund and share
                        ' below it. The six refund-only types show the refund, and every other
                        ' type shows the fee.
                        Select Case OpusNRefType
                            Case OpusNRefType14.PerioA, OpusNRefType14.SAMK
                                .Fields.Add("txtRefund" & Z)
                                .Fields("txtRefund" & Z).Value = fraHon1(X)
                                .Detail.Controls("txtRefund" & Z).DataField = "txtRefund" & Z
                                .Fields.Add("txtOwnRisk" & Z)
                                .Fields("txtOwnRisk" & Z).Value = fraHon3(X)
                                .Detail.Controls("txtOwnRisk" & Z).DataField = "txtOwnRisk" & Z
                            Case OpusNRefType14.BittF
                                If RefProst = 100 Then
                                    .Fields.Add("txtRate" & Z)
                                    .Fields("txtRate" & Z).Value = fraHon(X)
                                    .Detail.Controls("txtRate" & Z).DataField = "txtRate" & Z
                                Else
                                    .Fields.Add("txtRefund" & Z)
                                    .Fields("txtRefund" & Z).Value = fraHon1(X)
                                    .Detail.Controls("txtRefund" & Z).DataField = "txtRefund" & Z
                                    .Fields.Add("txtOwnRisk" & Z)
                                    .Fields("txtOwnRisk" & Z).Value = fraHon3(X)
                                    .Detail.Controls("txtOwnRisk" & Z).DataField = "txtOwnRisk" & Z
                                End If
                            Case OpusNRefType14.PerioB, OpusNRefType14.Attrisjon, OpusNRefType14.Hypo, OpusNRefType14.Allergi, OpusNRefType14.TannskadeA, OpusNRefType14.RøntgenLege
                                .Fields.Add("txtRefund" & Z)
                                .Fields("txtRefund" & Z).Value = fraHon1(X)
                                .Detail.Controls("txtRefund" & Z).DataField = "txtRefund" & Z
                            Case Else
                                .Fields.Add("txtRate" & Z)
                                .Fields("txtRate" & Z).Value = fraHon(X)
                                .Detail.Controls("txtRate" & Z).DataField = "txtRate" & Z
                        End Select
                        ' The count is printed only when more than one unit was billed.
                        If BNum(EkstraTenner(X)) > 1 Then
                            .Fields.Add("txtAntall" & Z)
                            .Fields("txtAntall" & Z).Value = EkstraTenner(X)
                            .Detail.Controls("txtAntall" & Z).DataField = "txtAntall" & Z
                        End If
                        ' With 20 rows, page 1 stops after 16 rows with zFraZ at 17, so page 2
                        ' starts at row 17.
                        zFraZ = zFraZ + 1
                        Zteller = Zteller + 1
                        ' A page takes at most 16 rows, and zFraZ already points past the last one
                        ' placed.
                        If Zteller = 16 Then Exit For
                    Next X

                    ' Column totals are printed on the last page only.
                    If ZPage = AntallSider Then
                        With rCopyII
                            ' Only the total fields that match the columns printed above are
                            ' filled.
                            Select Case OpusNRefType
                                Case OpusNRefType14.PerioA, OpusNRefType14.SAMK
                                    .txtSumRefund.Text = SumHonorar
                                    .txtSumOwnRisk.Text = SumEgenandel
                                Case OpusNRefType14.BittF
                                    If RefProst = 100 Then
                                        .txtSumHonorar.Text = Totalsum
                                    Else
                                        .txtSumRefund.Text = SumHonorar
                                        .txtSumOwnRisk.Text = SumEgenandel
                                    End If
                                Case OpusNRefType14.PerioB, OpusNRefType14.Attrisjon, OpusNRefType14.Hypo, OpusNRefType14.Allergi, OpusNRefType14.TannskadeA, OpusNRefType14.RøntgenLege
                                    .txtSumRefund.Text = SumHonorar
                                Case OpusNRefType14.YrkesSkade
                                    .txtSumHonorar.Text = Totalsum
                                Case OpusNRefType14.sMT
                                    .txtSumHonorar.Text = Totalsum
                                Case OpusNRefType14.Tanntap
                                    .txtSumHonorar.Text = Totalsum
                                Case Else
                                    .txtSumHonorar.Text = Totalsum
                            End Select
                            ' The grand total line is filled only for frikort patients, and for
                            ' BittF only when RefProst is 0.
                            If PtRetirement Then
                                If IsFrikortRef14(OpusNRefType, "") And Not (OpusNRefType = OpusNRefType14.BittF) Then
                                    .txtSumTotal.Text = SumHonorar + SumEgenandel
                                ElseIf OpusNRefType = OpusNRefType14.BittF And RefProst = 0 Then
                                    .txtSumTotal.Text = SumHonorar + SumEgenandel
                                End If
                            End If
                        End With
                    End If
                    ' The dentist and ID labels are set on every page. The HPR number comes from
                    ' WkrPrint only for a real claim.
                    .lblDate.Text = VedtaksDato
                    .lblDentistName.Text = DentistName
                    .lblDentistTel.Text = DentistTel
                    .lblDentistAddress.Text = DentistAdresse
                    .lblDentistPostOffice.Text = DentistPostAdresse
                    .lblID.Text = "ID: " & RecordNo
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                    .Run()
                    rCopyI.Document.Pages.AddRange(rCopyII.Document.Pages)
                End With
            Next ZPage
            SkrivNoTrygdSkjema14 = rCopyI
            If PrintRpt Then
                ' The print title has RecordNo appended with no separator, so RecordNo 57 ends the
                ' title with "Del I57".
                PrintUI.PrintReport(rCopyI, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & RecordNo, PrintType.Trygdeskjema)
            End If
            ' Lets the UI process events between the copies and after printing.
            Application.DoEvents()
        End If

        If Not CopyII Then Exit Function

        rCopyI = New rptNoTRefusjon141
        With rCopyI
            .ID = RecordNo
            .Detail.Tag = TOCItem

            .lblName.Text = Navn
            .lblSSN.Text = SSN
            .lblAddress.Text = Adresse
            .lblDiagnosis.Text = PasDiagnose
            .lblICD10.Text = PasICD10
            .lblIssueDate.Text = PasFrikortDato
            .lblIssuedBy.Text = PasFrikortTrygdekontor
            If jrID > 0 Then
                If OpusNRefType = OpusNRefType14.Bitt Then
                    If UseEgenandel Then .Image33.Visible = True Else .Image34.Visible = True
                End If

                If OwnRiskPay Then .Image35.Visible = True Else .Image36.Visible = True

                Select Case OpusNRefType

                    Case OpusNRefType14.sMT
                        .txtListedSmtCode.Text = ListedSmtCode
                        .ImageMedTilstand.Visible = True

                    Case OpusNRefType14.LKGSpalte
                        .ImageLeppeKjeveGane.Visible = True

                    Case OpusNRefType14.Kreft
                        .ImageSvulster.Visible = True

                    Case OpusNRefType14.IB
                        .ImageInfektionsForebygg.Visible = True

                    Case OpusNRefType14.SAMK
                        .ImageAnomali.Visible = True

                    Case OpusNRefType14.PerioA
                        .ImagePerdoA.Visible = True

                    Case OpusNRefType14.PerioB
                        .ImagePerdoB.Visible = True

                    Case OpusNRefType14.TUF, OpusNRefType14.TUFKjort
                        .ImageTUF.Visible = True

                    Case OpusNRefType14.BittF
                        .ImageBittAnomaliExam.Visible = True

                    Case OpusNRefType14.Bitt
                        Select Case RefProst
                            Case 3 : .Image11.Visible = True
                            Case 5 : .Image18.Visible = True
                            Case 2 : .Image13.Visible = True
                            Case 4 : .Image19.Visible = True
                            Case 1 : .Image15.Visible = True
                        End Select

                    Case OpusNRefType14.Attrisjon
                        .ImageAttrition.Visible = True

                    Case OpusNRefType14.Hypo
                        .ImageHypoSaliv.Visible = True

                    Case OpusNRefType14.Allergi
                        .ImageAllergi.Visible = True

                    Case OpusNRefType14.YrkesSkade
                        .ImageYrkesskade.Visible = True

                        .txtTeethNav.Text = sTannlKostn
                        .txtVedtaktsDatoNav.Text = TrygdekontorVedtaksDato

                    Case OpusNRefType14.Krigspensjon
                        .imgKrigsPension.Visible = True

                    Case OpusNRefType14.TannskadeA
                        .ImageOlyckeOmfattande.Visible = True

                    Case OpusNRefType14.TannskadeB
                        .ImageTannskadeTrauma.Visible = True

                    Case OpusNRefType14.MEvne
                        .ImageEgenOmsorg.Visible = True

                    Case OpusNRefType14.ErklYrkesskade
                        .imgTadlegeErklaringYrkesskade.Visible = True

                    Case OpusNRefType14.RøntgenLege
                        .imgXray.Visible = True

                    Case OpusNRefType14.Tanntap
                        .imgTanntap.Visible = True

                End Select

                .lblTannlegeHpr.Text = DentistRHF
            End If

            '----------------------------------------------------------
            ' NAV Del II
            '----------------------------------------------------------
            .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
            ' CanvasTag follows the same rules as in copy I.
            .CanvasTag = Navn & ", kr " & TotalRefund
            If IsRefTakst14(OpusNRefType) Then
                If OpusNRefType = OpusNRefType14.BittF Then
                    If RefProst = 100 Then
                        .CanvasTag = Navn & ", kr " & (BNum(Totalsum) + BNum(SumHonorar) + BNum(SumEgenandel))
                    ElseIf PtRetirement Then
                        .CanvasTag = Navn & ", kr " & (BNum(SumHonorar) + BNum(SumEgenandel))
                    Else
                        .CanvasTag = Navn & ", kr " & BNum(SumHonorar)
                    End If
                ElseIf PtRetirement Then
                    .CanvasTag = Navn & ", kr " & (BNum(SumHonorar) + BNum(SumEgenandel))
                Else
                    .CanvasTag = Navn & ", kr " & BNum(SumHonorar)
                End If
            Else
                .CanvasTag = Navn & ", kr " & (BNum(Totalsum) + BNum(SumHonorar) + BNum(SumEgenandel))
            End If
            .sID = RecordNo
            .Run()
        End With

        ' zFraZ and Zteller restart, so copy II lays out all rows again from row 1.
        zFraZ = 1
        Zteller = 0
        For ZPage = 1 To AntallSider
            rCopyII = New rptNoTRefusjon142
            Zteller = 0
            With rCopyII
                If NoDeloppgj Then
                    .imgDeloppgjorJa.Visible = True
                Else
                    .imgDeloppgjorNei.Visible = True
                End If
                If DirekteOppgjor Then
                    .imgDirektOppgjorJa.Visible = True
                Else
                    .imgDirektOppgjorNei.Visible = True
                End If
                ' Marks these pages as copy II.
                .imgCopyI.Visible = False
                .imgCopyII.Visible = True

                ' Rows go into slots with the same arithmetic as in copy I.
                For X = zFraZ To Zcount
                    If ZPage > 1 Then
                        Z = X - 16 * (ZPage - 1)
                    Else
                        Z = X
                    End If
                    If fraDato(X) <> "" Then
                        .Fields.Add("txtDate" & Z)
                        .Fields("txtDate" & Z).Value = DateTime.Parse(fraDato(X).ToString).ToShortDateString
                        .Detail.Controls("txtDate" & Z).DataField = "txtDate" & Z
                    End If
                    .Fields.Add("txtTooth" & Z)
                    .Fields("txtTooth" & Z).Value = fraTann(X)
                    .Detail.Controls("txtTooth" & Z).DataField = "txtTooth" & Z
                    .Fields.Add("txtText" & Z)
                    .Fields("txtText" & Z).Value = fraTakstIDRef(X)
                    .Detail.Controls("txtText" & Z).DataField = "txtText" & Z
                    Select Case OpusNRefType
                        Case OpusNRefType14.PerioA, OpusNRefType14.SAMK
                            .Fields.Add("txtRefund" & Z)
                            .Fields("txtRefund" & Z).Value = fraHon1(X)
                            .Detail.Controls("txtRefund" & Z).DataField = "txtRefund" & Z
                            .Fields.Add("txtOwnRisk" & Z)
                            .Fields("txtOwnRisk" & Z).Value = fraHon3(X)
                            .Detail.Controls("txtOwnRisk" & Z).DataField = "txtOwnRisk" & Z
                        Case OpusNRefType14.BittF
                            If RefProst = 100 Then
                                .Fields.Add("txtRate" & Z)
                                .Fields("txtRate" & Z).Value = fraHon(X)
                                .Detail.Controls("txtRate" & Z).DataField = "txtRate" & Z
                            Else
                                .Fields.Add("txtRefund" & Z)
                                .Fields("txtRefund" & Z).Value = fraHon1(X)
                                .Detail.Controls("txtRefund" & Z).DataField = "txtRefund" & Z
                                .Fields.Add("txtOwnRisk" & Z)
                                .Fields("txtOwnRisk" & Z).Value = fraHon3(X)
                                .Detail.Controls("txtOwnRisk" & Z).DataField = "txtOwnRisk" & Z
                            End If
                        Case OpusNRefType14.PerioB, OpusNRefType14.Attrisjon, OpusNRefType14.Hypo, OpusNRefType14.Allergi, OpusNRefType14.TannskadeA, OpusNRefType14.RøntgenLege
                            .Fields.Add("txtRefund" & Z)
                            .Fields("txtRefund" & Z).Value = fraHon1(X)
                            .Detail.Controls("txtRefund" & Z).DataField = "txtRefund" & Z
                        Case Else
                            .Fields.Add("txtRate" & Z)
                            .Fields("txtRate" & Z).Value = fraHon(X)
                            .Detail.Controls("txtRate" & Z).DataField = "txtRate" & Z
                    End Select
                    If BNum(EkstraTenner(X)) > 1 Then
                        .Fields.Add("txtAntall" & Z)
                        .Fields("txtAntall" & Z).Value = EkstraTenner(X)
                        .Detail.Controls("txtAntall" & Z).DataField = "txtAntall" & Z
                    End If
                    zFraZ = zFraZ + 1
                    Zteller = Zteller + 1
                    If Zteller = 16 Then Exit For
                Next X

                ' As in copy I, totals are printed on the last page only.
                If ZPage = AntallSider Then
                    With rCopyII
                        Select Case OpusNRefType
                            Case OpusNRefType14.PerioA, OpusNRefType14.SAMK
                                .txtSumRefund.Text = SumHonorar
                                .txtSumOwnRisk.Text = SumEgenandel
                            Case OpusNRefType14.BittF
                                If RefProst = 100 Then
                                    .txtSumHonorar.Text = Totalsum
                                Else
                                    .txtSumRefund.Text = SumHonorar
                                    .txtSumOwnRisk.Text = SumEgenandel
                                End If
                            Case OpusNRefType14.PerioB, OpusNRefType14.Attrisjon, OpusNRefType14.Hypo, OpusNRefType14.Allergi, OpusNRefType14.TannskadeA, OpusNRefType14.RøntgenLege
                                .txtSumRefund.Text = SumHonorar
                            Case OpusNRefType14.YrkesSkade
                                .txtSumHonorar.Text = Totalsum
                            Case OpusNRefType14.sMT
                                .txtSumHonorar.Text = Totalsum
                            Case OpusNRefType14.Tanntap
                                .txtSumHonorar.Text = Totalsum
                            Case Else
                                .txtSumHonorar.Text = Totalsum
                        End Select
                        If PtRetirement Then
                            If IsFrikortRef14(OpusNRefType, "") And Not (OpusNRefType = OpusNRefType14.BittF) Then
                                .txtSumTotal.Text = SumHonorar + SumEgenandel
                            ElseIf OpusNRefType = OpusNRefType14.BittF And RefProst = 0 Then
                                .txtSumTotal.Text = SumHonorar + SumEgenandel
                            End If
                        End If
                    End With
                End If
                .lblDate.Text = VedtaksDato
                .lblDentistName.Text = DentistName
                .lblDentistTel.Text = DentistTel
                .lblDentistAddress.Text = DentistAdresse
                .lblDentistPostOffice.Text = DentistPostAdresse
                .lblID.Text = "ID: " & RecordNo
                .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                .Run()
                rCopyI.Document.Pages.AddRange(rCopyII.Document.Pages)
            End With
        Next ZPage
        ' With both copies made, the returned document is copy II, or without PrintRpt copy I
        ' followed by copy II.
        If CopyI And Not PrintRpt Then
            SkrivNoTrygdSkjema14.Document.Pages.AddRange(rCopyI.Document.Pages)
        Else
            SkrivNoTrygdSkjema14 = rCopyI
        End If
        If PrintRpt Then
            ' Copy II is printed under the "Del II" title with RecordNo appended.
            PrintUI.PrintReport(rCopyI, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & RecordNo, PrintType.Trygdeskjema)
        End If
        Application.DoEvents()
        Exit Function

' Reports the error and clears it. The function then returns whatever result was assigned last:
' the empty report or copy I.
Err_Renamed:
        ' ErrMod.VisErr reports the error before the recordset is cleaned up.
        ErrMod.VisErr("Norsk.SkrivNoTrygdSkjema13")
        ' rsP can be Nothing here: it is never created for a blank form, and it is set to Nothing
        ' after the row loop.
        If Not rsP Is Nothing Then
            If rsP.State <> ADODB.ObjectStateEnum.adStateClosed Then rsP.Close()
        End If
        ' After Err.Clear, execution reaches End Function and returns normally to the caller.
        Err.Clear()

    End Function

End Module
