' Builds the two-part reimbursement claim form for one journal entry as an ActiveReports document
' and, on request, prints it. Work runs in three stages: ADO queries load the patient, the TKassen
' claim header and the claim's treatment lines. A per-line pass then turns each line into display
' strings in parallel arrays (date, tooth, code, count, fee, refund, own share) while building
' three totals. Finally one or two copies are rendered, each a first-part report with detail pages
' of up to 16 lines appended to it. The claim type in NrReimbType drives both the amount rules and
' which checkbox images and columns appear, and the shared WkrPrint object is filled while loading
' and read again when detail pages are rendered.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Imports OPUS.UI.General.PrintUI
Imports OPUS.BusinessLogic
Imports DataDynamics.ActiveReports
Partial Public Module Norsk



    ''' <summary>
    ''' Returns an ActiveReport for journal jrID; with PrintRpt each rendered copy is also sent to
    ''' PrintUI.PrintReport. When jrID is zero or negative no data is read: both copies are produced
    ''' with blank fields and one empty detail page each, because Antxt stays 0 and the line loop
    ''' never runs. bForce makes the first copy appear whatever the settlement mode. TOCItem goes
    ''' into each first-part report's Detail.Tag. Which copies come back depends on bMultiple and
    ''' bMultipage, which are set once the totals are known.
    ''' </summary>
    Public Function SkrivNoTrygdSkjema19(ByVal jrID As Integer, ByVal PrintRpt As Boolean, Optional ByVal bForce As Boolean = False, Optional ByVal TOCItem As String = "") As DataDynamics.ActiveReports.ActiveReport

        ' Any runtime error in loading, computing or rendering jumps to err, which reports it and
        ' closes the open recordset. The caller then gets whatever report was last assigned to the
        ' function name, at least the empty one created below.
        On Error GoTo err

        Dim i As Long 'Loop variable
        Dim j As Long 'Used to store TKassen.id number
        Dim g As Integer
        Dim k As String
        Dim m As Recordset
        Dim Antxt As Integer
        Dim Ant As Integer
        Dim l As Long

        ' Parallel per-line arrays, filled from index 1 up to the line count; index 0 is never
        ' filled. All of them hold strings, so amounts are stored as text and read back through
        ' BNum, and a blank string marks a cell that should print empty.
        Dim dDato() As String
        Dim dTann() As String
        Dim dt() As String
        Dim ds() As String
        ' Totals built in the line loop: SumRate adds each dt value, SumRef each dv value and
        ' SumOwnRisk each ds value. After the loop the sums are chosen per claim type for the page
        ' footer and the CanvasTag amount.
        Dim SumRate As Decimal
        Dim SumRef As Decimal
        Dim SumOwnRisk As Decimal
        Dim dv() As String
        Dim iCount As Integer
        Dim dr() As String
        Dim dAntall() As String
        ' Set from the header's DirekteOppgjor. In most branches it picks the one-column fee FKHon
        ' over FKHon1, and it ticks the direct-settlement Ja box on every detail page.
        Dim bNoDbleTabell As Boolean
        ' Set only when the header has a non-empty PasFrikortDato. It adds SumRef into the printed
        ' totals and selects the alternate refund formulas in the line loop.
        Dim ErTRetter As Boolean
        Dim bRettighet As Boolean
        Dim bBittHighRate As Boolean
        Dim bDelOppgjor As Boolean
        Dim bNyPasient As Boolean
        Dim bDirekteGiro As Boolean
        ' iRefPercent is the header's RefusjonOrto code and drives the Bitt percentage boxes and
        ' the BittF 100 test. iLineRefPercent is each line's Refusjon code with any offset of 75
        ' removed. A value of 6 halves the refund and cuts amounts to whole numbers in several
        ' branches.
        Dim iRefPercent As Integer
        Dim iLineRefPercent As Integer

        Dim sPatName As String = ""
        Dim sPatAddr As String = ""
        Dim sPatSsn As String = ""
        Dim sPatDiag As String = ""
        Dim sPatICD10 As String = ""
        Dim sIssueDate As String = ""
        Dim sIssuedBy As String = ""
        Dim sDateNoRef As String = ""
        ' Starts as "0" so CLng(sID) still works on the blank form. For a real claim it becomes
        ' the TKassen ID and is used for the report ID, the ID label and the print job name.
        Dim sID As String = "0"
        Dim sPatForrigeTannlege As String
        Dim sDelOppgjorNr As String

        'Added 09.11
        Dim sDateOfDentalProvision As String = ""
        Dim sDentistName As String = ""
        Dim sDentistTel As String = ""
        Dim sDentistAddress As String = ""
        Dim sDentistPostOffice As String = ""
        Dim sRefTypeText As String = ""
        Dim sHPRNr As String = ""
        Dim sTenner As String = ""
        Dim sSykdomsListepunkt As String
        Dim sVedtaksmerknad As String
        Dim sMerknader As String

        ' bMultiple requests the first copy (imgCopyI) and bMultipage the second copy (imgCopyII).
        ' Both start False and are set only after the totals are known.
        Dim bMultiple As Boolean
        Dim bMultipage As Boolean

        'NoRef v1.2 2022.1110
        Dim NrReimbType As OpusNRefType15

        ' rpt1 is the first-part report that every detail page of a copy is appended to; rpt2 is
        ' created anew for each block of 16 lines.
        Dim rpt1 As rptNoTRefusjon191
        Dim rpt2 As rptNoTRefusjon192

        ' Starting with an empty report means an empty document is returned when neither copy is
        ' requested, or when an error happens before a copy is assigned.
        SkrivNoTrygdSkjema19 = New DataDynamics.ActiveReports.ActiveReport

        If jrID > 0 Then
            'SSN
            m = New Recordset
            ' Only the first returned row is read. If no patient matches, the name, number and
            ' address labels stay empty.
            k = "SELECT Patient.* FROM Patient LEFT JOIN Journal ON Patient.ActorID = Journal.PID WHERE Journal.ID = " & jrID
            m.Open(k, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If m.EOF = False Then
                sPatName = DataKonv.IkkeNull(m.Fields("Lastname").Value) & ", " & DataKonv.IkkeNull(m.Fields("Firstname").Value)
                ' The printed identity number is the birth date formatted ddmmyy, then a space,
                ' then PersonalNo.
                sPatSsn = VB6.Format(DataKonv.IkkeNull(m.Fields("BirthDate").Value), "ddmmyy") & " " & DataKonv.IkkeNull(m.Fields("PersonalNo").Value)
                sPatAddr = DataKonv.IkkeNull(m.Fields("Address1").Value) & " " & DataKonv.IkkeNull(m.Fields("PostalCode").Value) & " " & m.Fields("City").Value
                'Denne henter ikkje nytt Kommune nr menmå  åpne tabellen fgå etter ny kommune nr.
                If Not IsDBNull(m.Fields("MunicipalityCode").Value) Then
                    ' The municipality lookup uses the stored municipality code when it is present
                    ' and falls back to the postal code. Nothing either call returns is kept in
                    ' this function.
                    Call POST.KommNavnAvKommnr(m.Fields("MunicipalityCode").Value)
                Else
                    Call POST.KommNavnAvPostnr(DataKonv.IkkeNull(m.Fields("PostalCode").Value))
                End If
            End If

            ' The same variable m is reused for every query, so each recordset is closed before
            ' the next one is opened.
            m.Close()

            'TKassen, for LegeDiagnose, DirekteOppgjor, TannBeh. og NyPasient
            m = New Recordset
            ' The claim header is reached through the journal entry's TVRID. The same row also
            ' supplies the journal's BID and RID for the dentist and its Dato for the form date.
            k = "SELECT TKassen.*, Journal.BID, Journal.RID, Journal.Dato FROM TKassen LEFT JOIN Journal ON TKassen.ID = Journal.TVRID WHERE Journal.ID = " & jrID
            m.Open(k, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            If m.EOF = False Then
                ' j keeps the TKassen ID for the line queries below and stays 0 when no header
                ' exists, in which case the line loop is skipped. j is later reused as the page
                ' loop counter, so the ID has to be copied to sID before that.
                j = DataKonv.IkkeNullTall(m.Fields("ID").Value)
                sDateOfDentalProvision = VB6.Format(DataKonv.IkkeNull(m.Fields("Dato").Value), "Short Date")
                ' IniWorker loads the treating worker into the shared WkrPrint object. Its
                ' properties are read here for the dentist block and again for ProviderID on each
                ' detail page, so WkrPrint must not be reinitialised in between.
                WkrPrint.IniWorker(m.Fields("BID").Value, m.Fields("RID").Value)
                sDentistName = WkrPrint.WkrFullName
                If Not WkrPrint.Tel1 = "" Then sDentistTel = "Tlf: " & WkrPrint.Tel1
                ' When both address lines exist they are joined with ", "; otherwise whichever one
                ' is set is used, and if neither is set the label stays blank.
                If Not WkrPrint.Adr1 = "" Then
                    sDentistAddress = WkrPrint.Adr1
                    If Not WkrPrint.Adr2 = "" Then
                        sDentistAddress = WkrPrint.Adr1 & ", " & WkrPrint.Adr2
                    End If
                ElseIf Not WkrPrint.Adr2 = "" Then
                    sDentistAddress = WkrPrint.Adr2
                End If
                ' The post office line is the postal number and the place name separated by a
                ' space.
                sDentistPostOffice = WkrPrint.PostNo & " " & WkrPrint.PostAdr

                sPatDiag = DataKonv.IkkeNull(m.Fields("PasDiagnose").Value)
                sPatICD10 = DataKonv.IkkeNull(m.Fields("PasICD10").Value)
                bNyPasient = m.Fields("NyPasient").Value
                sPatForrigeTannlege = DataKonv.IkkeNull(m.Fields("PasForrigeTannlege").Value)
                sIssueDate = DataKonv.IkkeNull(m.Fields("PasFrikortDato").Value)
                ' A frikort issue date is what switches the form into ErTRetter mode; the issuing
                ' office is read alongside it.
                If sIssueDate <> "" Then ErTRetter = True
                sIssuedBy = DataKonv.IkkeNull(m.Fields("PasFrikortTrygdekontor").Value)
                bNoDbleTabell = m.Fields("DirekteOppgjor").Value
                sRefTypeText = NoRefTypeLangTekst15(DataKonv.IkkeNullTall(m.Fields("Regningtype").Value))
                bRettighet = m.Fields("Rettighet").Value
                NrReimbType = mod_Tekniker.BNum(m.Fields("Regningtype").Value)
                iRefPercent = mod_Tekniker.BNum(m.Fields("RefusjonOrto").Value)
                sSykdomsListepunkt = m.Fields("Sykdomslistepunkt").Value
                ' Only Bitt claims get the percentage appended to the type text and the high-rate
                ' flag. Codes 4 and 5 set bBittHighRate, which ticks Image33 instead of Image34 on
                ' the first part.
                If NrReimbType = OpusNRefType15.Bitt Then
                    sRefTypeText = sRefTypeText & " - " & SettRefProsent(DataKonv.IkkeNullTall(m.Fields("RefusjonOrto").Value)) & "%"
                    If iRefPercent = 4 Or iRefPercent = 5 Then
                        bBittHighRate = True
                    Else
                        bBittHighRate = False
                    End If
                Else
                    bBittHighRate = False
                End If
                ' The decision date is formatted only for YrkesSkade claims, and only when the
                ' field is recognised as a date; otherwise sVedtaksmerknad is left unassigned.
                If NrReimbType = OpusNRefType15.YrkesSkade AndAlso IsDate(m.Fields("TilsagnDato").Value) Then
                    sVedtaksmerknad = Format(m.Fields("TilsagnDato").Value, "Short Date").ToString()
                End If
                bDirekteGiro = m.Fields("DirekteGiro").Value
                sHPRNr = BStr(m.Fields("HPR").Value)
                ' The partial-settlement box is ticked only when DelOppgjorNr is above 0 and
                ' Sluttregning is 0. For example, number 2 with Sluttregning 1 counts as the final
                ' bill and ticks Nei.
                If BNum(m.Fields("DelOppgjorNr").Value) > 0 Then
                    If BNum(m.Fields("Sluttregning").Value) <> 0 Then
                        bDelOppgjor = False
                    Else
                        bDelOppgjor = True
                    End If
                    sDelOppgjorNr = BStr(m.Fields("DelOppgjorNr").Value)
                Else
                    bDelOppgjor = False
                End If
                If NrReimbType = OpusNRefType15.YrkesSkade Then
                    sTenner = BStr(m.Fields("Tenner").Value)
                End If
                sMerknader = BStr(m.Fields("Merknad").Value)
            End If

            'Count no of records
            k = "SELECT COUNT(*) FROM Journal WHERE Journal.TVRID = " & j & " AND Kode NOT IN (32000,32001,22400)"
            ' The COUNT uses the same TVRID and Kode filter as the line query below, so the arrays
            ' are sized for the rows the loop reads. Changing one filter without the other breaks
            ' that match.
            Dim iCtp As Long = modODBC.sqlGet(k, True, Nothing)

            ' Each detail page holds 16 lines, so the page count rounds up. 20 lines give 2 pages,
            ' 16 give 1, and 0 give 0, in which case only the first part of each copy is rendered.
            iCount = Math.Ceiling(iCtp / 16)
            g = iCtp

            Antxt = g

            ' ReDim takes the upper bound, so each array gets Antxt+1 slots. Filling starts at
            ' index 1, so index Antxt holds the last line.
            ReDim dDato(Antxt)
            ReDim dTann(Antxt)
            ReDim dr(Antxt)
            ReDim ds(Antxt)
            ReDim dt(Antxt)
            ReDim dv(Antxt)
            ReDim dAntall(Antxt)

            'Data elements
            'dt() Refund
            'ds() Total
            'dr() Txt
            'dv() OwnRisk

            m.Close()
            ' Lines are read forward-only, and they print in the order the rows come back.
            m = New Recordset
            k = "SELECT * FROM Journal WHERE Journal.TVRID = " & j & " AND Kode NOT IN (32000,32001,22400)"
            m.Open(k, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            SumRate = 0
            SumRef = 0

            ' i is the array slot for the current line and advances by one per row read.
            i = 1
            ' Keeps the claim-level type, because the loop overwrites NrReimbType for each line
            ' and has to restore it for lines without the 75 offset.
            Dim NrReimbTypeOppgj As OpusNRefType15 = NrReimbType
            Do While j > 0 AndAlso Not m.EOF

                ' A Refusjon of 75 or more marks the line as TUFKjort, and the remainder is the
                ' line's own code. For example, Refusjon 81 gives iLineRefPercent 6 with TUFKjort
                ' handling, while a plain 6 keeps the claim type.
                If BNum(m.Fields("Refusjon").Value) >= 75 Then
                    'Check for 'tilskudd utenfor tann. fellesskap' and temporary add refund amount for display purposes b4 regularization
                    iLineRefPercent = m.Fields("Refusjon").Value - 75
                    ' NrReimbType is TUFKjort for this line only. The next line, the sums and the
                    ' ticked boxes use the claim's type again.
                    NrReimbType = OpusNRefType15.TUFKjort
                Else
                    ' Lines below 75 use their Refusjon value as is and go back to the claim type
                    ' saved before the loop.
                    iLineRefPercent = m.Fields("Refusjon").Value
                    NrReimbType = NrReimbTypeOppgj
                End If

                'Found faulty dates
                If Not IsDBNull(m.Fields("BehDato").Value) Then
                    ' BehDato is preferred and the journal Dato is the fallback. Both are stored
                    ' in Short Date format and parsed back with DateTime.Parse when the page is
                    ' filled.
                    dDato(i) = Format(DataKonv.IkkeNull(m.Fields("BehDato").Value), "Short Date")
                Else
                    dDato(i) = Format(DataKonv.IkkeNull(m.Fields("Dato").Value), "Short Date")
                End If
                ' The tooth cell shows the tooth number followed by the surface text that
                ' JOURNAL1.Flater builds from FL1 to FL5.
                dTann(i) = BStr(m.Fields("Tann").Value) & " " & JOURNAL1.Flater(BNum(m.Fields("Tann").Value), m.Fields("FL1").Value, m.Fields("FL2").Value, m.Fields("FL3").Value, m.Fields("FL4").Value, m.Fields("FL5").Value, 0, 0)
                ' dr holds TakstIDRef. It is printed in the text column, and the later special
                ' cases test it against the codes 501, 423, 504 and the Perio and YrkesSkade code
                ' lists.
                dr(i) = DataKonv.IkkeNull(m.Fields("TakstIDRef").Value)

                'CodeX V1.2023.1120
                If JOURNAL1.RateUsesNoOf(DataKonv.IkkeNullTall(m.Fields("Kode").Value)) And DataKonv.IkkeNullTall(m.Fields("CodeX").Value) > 1 Then
                    ' A count above 1 is kept only for codes that RateUsesNoOf accepts; every
                    ' other line counts as 1. The count multiplies RefBel and RefHon in several
                    ' refund formulas and is printed only when it is above 1.
                    dAntall(i) = m.Fields("CodeX").Value
                Else
                    dAntall(i) = 1
                End If

                'Ver 101 2023.0411 handling for Ordinar type 
                If NrReimbType = OpusNRefType15.Bitt Then
                    ' Bitt lines, and BittF lines at 100, only put the fee into ds: FKHon with
                    ' direct settlement, FKHon1 otherwise. dt is not set in this branch.
                    If bNoDbleTabell = True Then
                        ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value)
                    Else
                        ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon1").Value)
                    End If
                ElseIf NrReimbType = OpusNRefType15.BittF And iRefPercent = 100 Then
                    If bNoDbleTabell = True Then
                        ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value)
                    Else
                        ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon1").Value)
                    End If
                ElseIf NrReimbType = OpusNRefType15.BittF And Not iRefPercent = 100 Then
                    ' BittF below 100 takes the FKHon2 fee as ds. With direct settlement and a
                    ' frikort, dt is FKHon when ds is below it, and otherwise RefBel times the
                    ' count, halved for code 6; RefBel 400, count 3 and code 6 give 600. Without a
                    ' frikort dt is FKHon, and without direct settlement it is FKHon1.
                    ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value)
                    If bNoDbleTabell = True Then '1 colomns
                        If ErTRetter Then
                            If BNum(ds(i)) < BNum(m.Fields("FKHon").Value) Then 'regularized
                                If iLineRefPercent = 6 Then
                                    dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value) 'One per Typeabrasion x 2 
                                Else
                                    dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value) 'One per Typeabrasion 
                                End If
                            Else
                                If iLineRefPercent = 6 Then
                                    dt(i) = DataKonv.IkkeNullTall(m.Fields("RefBel").Value) * BNum(dAntall(i)) / 2 'One per Typeabrasion x 2 
                                Else
                                    dt(i) = DataKonv.IkkeNullTall(m.Fields("RefBel").Value) * BNum(dAntall(i)) 'One per Typeabrasion 
                                End If
                            End If
                        Else
                            dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value)
                        End If
                    Else '2 colomns
                        dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon1").Value)
                    End If
                Else
                    ' Every other claim type, including the per-line TUFKjort override, is handled
                    ' by this Select.
                    Select Case NrReimbType
                        ' TUFKjort lines show the full fee in ds and no refund, so the remainder
                        ' step below turns the whole fee into dv (its integer part for code 6).
                        Case OpusNRefType15.TUFKjort
                            If bNoDbleTabell = True Then
                                ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value)
                            Else
                                ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon1").Value)
                            End If
                            dt(i) = 0
                        ' For these types ds is always FKHon2; the branches differ only in how dt
                        ' is computed.
                        Case OpusNRefType15.PerioB, OpusNRefType15.PerioA, OpusNRefType15.SAMK, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.MEvne, OpusNRefType15.RøntgenLege
                            'Ny typ 1 over 2 til pasienten
                            If iLineRefPercent = 6 Then
                                If NrReimbType = OpusNRefType15.PerioB Then
                                    dv(i) = 0
                                Else
                                    dv(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value) - Int(CDec(DataKonv.IkkeNullTall(m.Fields("FKHon2").Value)))
                                End If
                                ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value)
                            Else
                                ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value)
                            End If
                            ' One-column rule: dt is RefHon times the count, or for code 6 half of
                            ' that cut to whole units; RefHon 255, count 1 and code 6 give
                            ' Int(127.5) = 127. The only other result is FKHon, used without a
                            ' frikort when ds is below RefHon and the code is not 6.
                            If bNoDbleTabell = True Then '1 colomns
                                If ErTRetter Then
                                    If BNum(ds(i)) < BNum(m.Fields("RefHon").Value) Then
                                        If iLineRefPercent = 6 Then
                                            dt(i) = Int(CDec(DataKonv.IkkeNullTall(m.Fields("RefHon").Value) * BNum(dAntall(i)) / 2)) 'One per Typeabrasion x 2
                                        Else
                                            dt(i) = DataKonv.IkkeNullTall(m.Fields("RefHon").Value) * BNum(dAntall(i))
                                        End If
                                    Else
                                        If iLineRefPercent = 6 Then
                                            dt(i) = Int(CDec(DataKonv.IkkeNullTall(m.Fields("RefHon").Value) * BNum(dAntall(i)) / 2)) 'One per Typeabrasion x 2
                                        Else
                                            dt(i) = DataKonv.IkkeNullTall(m.Fields("RefHon").Value) * BNum(dAntall(i))
                                        End If
                                    End If
                                Else
                                    If BNum(ds(i)) < BNum(m.Fields("RefHon").Value) Then
                                        If iLineRefPercent = 6 Then
                                            dt(i) = Int(CDec(DataKonv.IkkeNullTall(m.Fields("RefHon").Value) * BNum(dAntall(i)) / 2)) 'One per Typeabrasion x 2
                                        Else
                                            dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value)
                                        End If
                                    Else
                                        If iLineRefPercent = 6 Then
                                            dt(i) = Int(CDec(DataKonv.IkkeNullTall(m.Fields("RefHon").Value) * BNum(dAntall(i)) / 2)) 'One per Typeabrasion x 2
                                        Else
                                            dt(i) = DataKonv.IkkeNullTall(m.Fields("RefHon").Value) * BNum(dAntall(i))
                                        End If
                                    End If
                                End If
                            Else '2 colomns
                                ' Two-column rule: code 6 halves RefHon times the count as above.
                                ' Otherwise dt is FKHon1 when ds is below RefHon, and RefHon times
                                ' the count when it is not.
                                If iLineRefPercent = 6 Then
                                    dt(i) = Int(CDec(DataKonv.IkkeNullTall(m.Fields("RefHon").Value) * BNum(dAntall(i)) / 2)) 'One per Typeabrasion x 2
                                Else
                                    If ds(i) < DataKonv.IkkeNullTall(m.Fields("RefHon").Value) Then
                                        dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon1").Value)
                                    Else
                                        dt(i) = DataKonv.IkkeNullTall(m.Fields("RefHon").Value) * BNum(dAntall(i))
                                    End If
                                End If
                            End If
                        ' Types not listed take the integer part of FKHon2 as ds, so 1234.56
                        ' becomes 1234. They take the FKHon or FKHon1 fee as dt, depending on
                        ' direct settlement.
                        Case Else
                            'WATCH FOR AND THIS NEW CLAIM TYPE - 1 over 2
                            ds(i) = Int(CDec(DataKonv.IkkeNullTall(m.Fields("FKHon2").Value)))
                            If bNoDbleTabell Then
                                dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value)
                            Else
                                dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon1").Value)
                            End If
                    End Select
                End If

                'New claim type - 1 over 2 to pasient v1.23.1127
                If BNum(ds(i)) < 0 And BNum(dt(i)) < 0 Then
                    ' When both ds and dt are negative, dv is ds minus dt, except for PerioB where
                    ' it is 0. For example, ds -500 and dt -400 give dv -100.
                    If NrReimbType = OpusNRefType15.PerioB Then
                        dv(i) = 0
                    Else
                        dv(i) = BNum(ds(i)) - BNum(dt(i))
                    End If
                ElseIf BNum(ds(i)) < BNum(dt(i)) Then
                    ' When the refund exceeds the fee, the refund is capped at the fee and the
                    ' patient share is 0. ds 500 with dt 620 becomes dt 500 and dv 0.
                    dt(i) = BNum(ds(i))
                    dv(i) = 0
                Else
                    ' Otherwise dv is the remainder ds minus dt, or 0 for PerioB. Code 6 subtracts
                    ' integer parts, so ds 800.50 and dt 600.75 give 800 - 600 = 200 rather than
                    ' 199.75.
                    If iLineRefPercent = 6 Then
                        If NrReimbType = OpusNRefType15.PerioB Then
                            dv(i) = 0
                        Else
                            dv(i) = Int(CDec(BNum(ds(i)))) - Int(CDec(BNum(dt(i))))
                        End If
                    Else
                        If NrReimbType = OpusNRefType15.PerioB Then
                            dv(i) = 0
                        Else
                            dv(i) = BNum(ds(i)) - BNum(dt(i))
                        End If
                    End If
                End If

                'V1.2024.0208
                'If insurance definition Bitt - 'ExamPreventative' - Need refunded amount in one box.
                If dr(i) = "501" Then
                    ' Code 501 is changed only with direct settlement and an IsRefTakst16 type. ds
                    ' is blanked, and with a frikort dt becomes RefHon and dv the FKHon2
                    ' remainder, replacing the values from the remainder step above. The
                    ' two-column path changes nothing.
                    If bNoDbleTabell Then
                        If IsRefTakst16(NrReimbType) Then
                            ds(i) = "" 'V1.2023.1101 Not in use now
                            If ErTRetter Then
                                dt(i) = BNum(m.Fields("RefHon").Value)
                                dv(i) = BNum(m.Fields("FKHon2").Value) - BNum(m.Fields("RefHon").Value)
                            End If
                        End If
                    Else
                        If IsRefTakst16(NrReimbType) Then
                        End If
                    End If
                End If

                'V1.2023.0607, external oral control adj.
                If dr(i) = "423" Or dr(i) = "504" Then
                    ' Codes 423 and 504 replace the earlier amounts with a fixed split of FKHon2:
                    ' 80 percent refund and 20 percent own share. FKHon2 1000 gives dt 800 and dv
                    ' 200, with dv 0 for PerioB. For IsRefTakst16 types ds is blanked on every
                    ' path.
                    If IsRefTakst16(NrReimbType) Then
                        If IsFrikortRef15(NrReimbType, "") Then
                            If ErTRetter Then
                                ds(i) = ""
                                If bNoDbleTabell Then
                                    dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value) / 100 * 80
                                    If NrReimbType = OpusNRefType15.PerioB Then
                                        dv(i) = 0
                                    Else
                                        dv(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                Else
                                    dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value) / 100 * 80
                                    If NrReimbType = OpusNRefType15.PerioB Then
                                        dv(i) = 0
                                    Else
                                        dv(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value) / 100 * 20
                                    End If
                                End If
                            Else
                                ds(i) = ""
                                dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value) / 100 * 80
                                If NrReimbType = OpusNRefType15.PerioB Then
                                    dv(i) = 0
                                Else
                                    dv(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value) / 100 * 20
                                End If
                            End If
                        Else
                            ds(i) = ""
                            dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value) / 100 * 80
                            If NrReimbType = OpusNRefType15.PerioB Then
                                dv(i) = 0
                            Else
                                dv(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value) / 100 * 20
                            End If
                        End If
                    Else
                        ' Outside IsRefTakst16, a frikort type with a frikort date gets the same
                        ' 80/20 split. Without the date the line shows only the FKHon fee, with dt
                        ' and dv blank.
                        If IsFrikortRef15(NrReimbType, "") Then
                            If ErTRetter Then
                                dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value) / 100 * 80
                                If NrReimbType = OpusNRefType15.PerioB Then
                                    dv(i) = 0
                                Else
                                    dv(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value) / 100 * 20
                                End If
                            Else
                                ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value)  '04.04.2018
                                dt(i) = ""
                                dv(i) = ""
                            End If
                        Else
                            ' Types that are neither IsRefTakst16 nor frikort types show the full
                            ' fee (FKHon or FKHon1 by settlement mode) with dt and dv set to 0.
                            ' The zero blanking below then prints those two cells as empty.
                            If bNoDbleTabell Then
                                If NrReimbType = OpusNRefType15.TUF OrElse NrReimbType = OpusNRefType15.TUFKjort Then
                                    dt(i) = 0
                                    ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value)
                                Else
                                    ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value)
                                    dt(i) = 0
                                End If
                            Else
                                If NrReimbType = OpusNRefType15.TUF OrElse NrReimbType = OpusNRefType15.TUFKjort Then
                                    dt(i) = 0
                                    ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon1").Value)
                                Else
                                    ds(i) = DataKonv.IkkeNullTall(m.Fields("FKHon1").Value)
                                    dt(i) = 0
                                End If
                            End If
                            dv(i) = 0
                        End If
                    End If
                End If

                ' For PerioA and PerioB, the listed codes take the full fee as dt. This runs after
                ' dv has been computed, so dv keeps the value derived from the earlier dt and is
                ' not recomputed.
                Select Case NrReimbType
                    Case OpusNRefType15.PerioB, OpusNRefType15.PerioA
                        Select Case dr(i)
                            Case "201", "202", "203", "204"
                                If bNoDbleTabell Then
                                    dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value)
                                Else
                                    dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon1").Value)
                                End If
                            Case "210", "211", "212"
                                If bNoDbleTabell Then
                                    dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value)
                                Else
                                    dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon1").Value)
                                End If
                            Case "301", "302", "303", "304", "306"
                                If bNoDbleTabell Then
                                    dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon").Value)
                                Else
                                    dt(i) = DataKonv.IkkeNullTall(m.Fields("FKHon1").Value)
                                End If
                        End Select
                End Select

                ' For YrkesSkade and ErklYrkesskade, dv is replaced by FKHon2 minus FKHon, times
                ' the count, whenever Hon is below (RefBel minus RefHon) times the count, halved
                ' for code 6. Otherwise the earlier dv stays.
                Select Case NrReimbType
                    Case OpusNRefType15.YrkesSkade, OpusNRefType15.ErklYrkesskade
                        If iLineRefPercent = 6 Then
                            If BNum(m.Fields("Hon").Value) < (m.Fields("RefBel").Value - m.Fields("RefHon").Value) / 2 * BNum(dAntall(i)) Then
                                dv(i) = (BNum(m.Fields("FKHon2").Value) - BNum(m.Fields("FKHon").Value)) * BNum(dAntall(i)) 'This is wrong. Should be the remaining debt to be collected
                            End If
                        Else
                            If BNum(m.Fields("Hon").Value) < (m.Fields("RefBel").Value - m.Fields("RefHon").Value) * BNum(dAntall(i)) Then
                                dv(i) = (BNum(m.Fields("FKHon2").Value) - BNum(m.Fields("FKHon").Value)) * BNum(dAntall(i)) 'This is wrong. Should be the remaining debt to be collected
                            End If
                        End If
                End Select

                'ErklYrkesskade, Erklring for yrkeskadeskader, 705, 706, 707
                'Ver 104, 2023.0808, #A3399 show to the 'forsikringsselskap 
                'Ver 103, 2023.0628, #A3399 shadowed fields. 705, 706, 707 does not belong to the patient. 

                Select Case NrReimbType
                    ' PerioB lines print no own share, except code 501 with a Refusjon of exactly
                    ' 10. That case moves the whole FKHon2 fee into dv and sets ds and dt to 0.
                    Case OpusNRefType15.PerioB
                        dv(i) = "" 'Ver 103, 2023.0628, #A3399 
                        If dr(i) = "501" And m.Fields("Refusjon").Value = 10 Then
                            ds(i) = 0
                            dt(i) = 0
                            dv(i) = DataKonv.IkkeNullTall(m.Fields("FKHon2").Value)
                        End If
                    Case OpusNRefType15.YrkesSkade, OpusNRefType15.ErklYrkesskade
                        If dr(i) = "705" OrElse dr(i) = "706" OrElse dr(i) = "707" Then
                            dv(i) = "" 'Holde fram med denne til T-Retter, 1998.02.
                        End If
                End Select

                ' The totals are taken after every change to the line, so they match the values
                ' placed in the cells.
                SumRate += BNum(dt(i))
                SumRef += BNum(dv(i)) 'dv = OwnRisk
                SumOwnRisk += BNum(ds(i)) 'ds = Rate

                ' Zeros are blanked only after summing, so they still count in the totals but
                ' print as empty cells. Only the exact text "0" is replaced.
                If dt(i) = "0" Then dt(i) = ""
                If dv(i) = "0" Then dv(i) = ""
                If ds(i) = "0" Then ds(i) = ""
                i = i + 1
                m.MoveNext()
            Loop

            m.Close()
            m = Nothing
            ' Restores the claim type, because the last line may have left it as TUFKjort.
            ' Everything after this, including the ticked boxes, the column choice and the
            ' footers, relies on the claim-level value.
            NrReimbType = NrReimbTypeOppgj

            ' SumRef is cleared for every type outside IsRefTakst16, and also for the types listed
            ' below and for BittF. Only the remaining types carry an own-share total into the
            ' footer and CanvasTag.
            If Not IsRefTakst16(NrReimbType) Then
                If NrReimbType = OpusNRefType15.PerioB Then
                    SumRef = 0
                Else
                    SumRef = 0
                End If
            End If

            Select Case NrReimbType
                Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.MEvne, OpusNRefType15.RøntgenLege
                    If NrReimbType = OpusNRefType15.PerioB Then
                        SumRef = 0
                    Else
                        SumRef = 0
                    End If
                Case OpusNRefType15.TannskadeB
                Case OpusNRefType15.ErklYrkesskade
            End Select

            Select Case NrReimbType
                Case OpusNRefType15.BittF
                    SumRef = 0
            End Select

            'sumrate is not in use by OpusNRefType15.BittF             
            If ErTRetter Then
                ' sDateNoRef is a text total. With a frikort it adds SumRef, so SumRate 1200 and
                ' SumRef 300 give "1500"; without one it is SumRate alone. It serves as the
                ' default CanvasTag amount before the per-type choice.
                sDateNoRef = SumRate + SumRef
            Else
                sDateNoRef = SumRate
            End If
            ' sID must be taken from j here, because j becomes the line counter in both page
            ' loops.
            sID = CStr(j)

            '1. Pasient   kopi

            If objPas.ContactType = -32000 Then
                ' Copy selection: ContactType -32000 or bForce always adds the first copy.
                ' Otherwise a frikort claim gets the first copy only without direct settlement,
                ' and never the second. A claim without a frikort gets the second copy when SumRef
                ' is above 0, plus the first copy when not directly settled. With bForce, the
                ' second copy needs SumRef above 0 and no frikort.
                bMultiple = True
            ElseIf bForce = False Then
                If ErTRetter Then
                    If bNoDbleTabell = False Then bMultiple = True
                Else
                    If bNoDbleTabell Then
                        If SumRef > 0 Then
                            bMultipage = True
                        End If
                    Else
                        bMultiple = True
                        If SumRef > 0 Then
                            bMultipage = True
                        End If
                    End If
                End If
            Else
                bMultiple = True
                If ErTRetter Then
                    bMultipage = False
                Else
                    If SumRef > 0 Then
                        bMultipage = True
                    End If
                End If
            End If

        Else
            ' The blank form requests both copies, each with one empty detail page.
            bMultiple = True
            bMultipage = True
            iCount = 1
        End If

        'Denne kan ikkje bli lagt til grunn refusjon men må være pasient andel her.
        If NrReimbType = OpusNRefType15.PerioB Then SumRef = 0

        ' When neither flag is set, both rendering blocks are skipped and the empty report created
        ' at the start is returned.
        If bMultiple = True Then
            'Klargjøre den første rapporten
            rpt1 = New rptNoTRefusjon191

            ' Header fields for the first copy. The name label drops to 9 point when the name is
            ' longer than 30 characters; the second copy does not repeat that step.
            With rpt1
                If sPatName.Length > 30 Then
                    .lblName.Font = New Font(.lblName.Font.Name, 9, .lblName.Font.Style, .lblName.Font.Unit)
                End If

                .ID = CLng(sID)
                .Detail.Tag = TOCItem
                .lblName.Text = sPatName
                .lblSSN.Text = sPatSsn
                .lblAddress.Text = sPatAddr
                .lblDiagnosis.Text = sPatDiag
                .lblICD10.Text = sPatICD10
                .lblIssueDate.Text = sIssueDate
                .lblIssuedBy.Text = sIssuedBy

                ' Claim-type boxes and the HPR label are filled only for a real claim, because the
                ' flags behind them come from the claim header.
                If jrID > 0 Then

                    ' A Bitt claim ticks one of two rate boxes and, further down, the box for its
                    ' exact code from 1 to 5. A code outside 1 to 5 ticks no code box.
                    If NrReimbType = OpusNRefType15.Bitt Then
                        If bBittHighRate Then
                            .Image33.Visible = True
                        Else
                            .Image34.Visible = True
                        End If
                    End If

                    ' Exactly one of Image35 and Image36 is shown, chosen by the header's
                    ' Rettighet flag.
                    If bRettighet Then
                        .Image35.Visible = True
                    Else
                        .Image36.Visible = True
                    End If

                    ' Each claim type makes its own checkbox image visible. sMT also prints the
                    ' listed condition point, and YrkesSkade prints the tooth list and decision
                    ' date read from the header. A type with no case here ticks no type box.
                    Select Case NrReimbType
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = sSykdomsListepunkt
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
                            Select Case iRefPercent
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
                            .txtTeethNav.Text = sTenner
                            .txtVedtaktsDatoNav.Text = sVedtaksmerknad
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
                    .lblTannlegeHpr.Text = sHPRNr
                End If

                ' The document name marks this as the first part; the second copy uses the Del II
                ' name.
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del I"

                'PÅ CANVAS FOR LATER REFERANCE I Journal.Temp

                .CanvasTag = sPatName & ", kr " & sDateNoRef
                ' CanvasTag holds the patient name and an amount. IsRefTakst16 types use the
                ' refund total, plus SumRef with a frikort; BittF at 100 percent and all other
                ' types add fee, refund and own share together. Example: SumOwnRisk 2000, SumRate
                ' 1500 and SumRef 500 give "kr 4000" for a type outside IsRefTakst16.
                If IsRefTakst16(NrReimbType) Then 'Resten betalt av pasient
                    If NrReimbType = OpusNRefType15.BittF Then
                        If iRefPercent = 100 Then
                            .CanvasTag = sPatName & ", kr " & (BNum(SumOwnRisk) + BNum(SumRate) + BNum(SumRef))
                        Else
                            If ErTRetter Then
                                .CanvasTag = sPatName & ", kr " & (BNum(SumRate) + BNum(SumRef))
                            Else
                                .CanvasTag = sPatName & ", kr " & BNum(SumRate)
                            End If
                        End If
                    Else
                        If ErTRetter Then
                            .CanvasTag = sPatName & ", kr " & (BNum(SumRate) + BNum(SumRef))
                        Else
                            .CanvasTag = sPatName & ", kr " & BNum(SumRate) 'Ver 1.0.105
                        End If
                    End If
                Else
                    .CanvasTag = sPatName & ", kr " & (BNum(SumOwnRisk) + BNum(SumRate) + BNum(SumRef))
                End If

                .sID = CLng(sID)  '1 av 1

                ' Run renders the first part before any detail pages are appended, so every header
                ' value has to be set above this point.
                .Run()

            End With 'rpt

            ' g is the next array slot to print and carries over from page to page; Ant counts the
            ' lines on the current page.
            g = 1
            Ant = 0

            For i = 1 To iCount

                ' Each page is a new rptNoTRefusjon192 whose controls carry the suffixes 1 to 16.
                ' It is rendered and its pages are appended to rpt1.
                rpt2 = New rptNoTRefusjon192 'New visual

                Ant = 0
                With rpt2
                    ' The partial-settlement and direct-settlement flags each tick their Ja or Nei
                    ' image on every page.
                    If bDelOppgjor Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If
                    If bNoDbleTabell Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If

                    ' Marks this pass as the first copy; the second pass shows imgCopyII instead.
                    .imgCopyI.Visible = True
                    .imgCopyII.Visible = False

                    'I kopi
                    For j = g To Antxt
                        ' l maps the array slot to the control suffix on the current page. On page
                        ' 2, slot 17 maps to 1 and slot 20 to 4. This relies on every earlier page
                        ' having taken exactly 16 lines.
                        If i > 1 Then
                            'Control array used on same report, 16 per page
                            l = j - 16 * (i - 1)
                        Else
                            l = j
                        End If

                        ' Dates are added only when present. Each field is created with Fields.Add
                        ' and bound by setting the control's DataField to the same name, so a
                        ' control with that suffixed name has to exist on the report.
                        If dDato(j) <> "" Then
                            .Fields.Add("txtDate" & l)
                            .Fields("txtDate" & l).Value = DateTime.Parse(dDato(j).ToString()).ToShortDateString()
                            .Detail.Controls("txtDate" & l).DataField = "txtDate" & l
                        End If

                        .Fields.Add("txtTooth" & l)
                        .Fields("txtTooth" & l).Value = dTann(j)
                        .Detail.Controls("txtTooth" & l).DataField = "txtTooth" & l

                        .Fields.Add("txtText" & l)
                        .Fields("txtText" & l).Value = dr(j)
                        .Detail.Controls("txtText" & l).DataField = "txtText" & l

                        ' The amount column depends on the claim type. PerioA and SAMK show refund
                        ' and own share. BittF shows the fee at 100 percent and the refund
                        ' otherwise. The listed PerioB group shows the refund. Every other type
                        ' shows the fee from ds.
                        Select Case NrReimbType
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                'Amount to be paid by the patient 
                                .Fields.Add("txtRefund" & l)
                                .Fields("txtRefund" & l).Value = dt(j)
                                .Detail.Controls("txtRefund" & l).DataField = "txtRefund" & l

                                .Fields.Add("txtOwnRisk" & l)
                                .Fields("txtOwnRisk" & l).Value = dv(j)
                                .Detail.Controls("txtOwnRisk" & l).DataField = "txtOwnRisk" & l

                            Case OpusNRefType15.BittF
                                If iRefPercent = 100 Then
                                    .Fields.Add("txtRate" & l)
                                    .Fields("txtRate" & l).Value = ds(j)
                                    .Detail.Controls("txtRate" & l).DataField = "txtRate" & l
                                Else
                                    'Regularized amount
                                    .Fields.Add("txtRefund" & l)
                                    .Fields("txtRefund" & l).Value = dt(j)
                                    .Detail.Controls("txtRefund" & l).DataField = "txtRefund" & l
                                End If

                            Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & l)
                                .Fields("txtRefund" & l).Value = dt(j)
                                .Detail.Controls("txtRefund" & l).DataField = "txtRefund" & l

                            Case Else

                                .Fields.Add("txtRate" & l)
                                .Fields("txtRate" & l).Value = ds(j)
                                .Detail.Controls("txtRate" & l).DataField = "txtRate" & l
                        End Select
                        ' The count column is filled only for counts above 1, so single items
                        ' print blank.
                        If BNum(dAntall(j)) > 1 Then
                            .Fields.Add("txtAntall" & l)
                            .Fields("txtAntall" & l).Value = dAntall(j)
                            .Detail.Controls("txtAntall" & l).DataField = "txtAntall" & l
                        End If
                        g = g + 1
                        Ant = Ant + 1
                        ' Stops after 16 lines. g has already advanced, so the next page starts at
                        ' the following slot.
                        If Ant = 16 Then Exit For
                    Next j

                    ' Totals print only on the last page and follow the same type rules as the
                    ' columns. YrkesSkade, sMT and Tanntap use the fee total, just like the
                    ' default case.
                    If i = iCount Then 'Siste del
                        Select Case NrReimbType
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .txtSumRefund.Text = SumRate
                                .txtSumOwnRisk.Text = SumRef
                            Case OpusNRefType15.BittF
                                If iRefPercent = 100 Then
                                    .txtSumHonorar.Text = SumOwnRisk
                                Else
                                    .txtSumRefund.Text = SumRate
                                End If
                            Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .txtSumRefund.Text = SumRate
                            Case OpusNRefType15.YrkesSkade
                                .txtSumHonorar.Text = SumOwnRisk
                            Case OpusNRefType15.sMT
                                .txtSumHonorar.Text = SumOwnRisk
                            Case OpusNRefType15.Tanntap
                                .txtSumHonorar.Text = SumOwnRisk
                            Case Else
                                .txtSumHonorar.Text = SumOwnRisk
                        End Select

                        ' The grand total prints only with a frikort: for frikort types other than
                        ' BittF, or for BittF with code 0. For example, SumRate 1200 and SumRef
                        ' 300 print 1500.
                        If ErTRetter Then
                            If IsFrikortRef15(NrReimbType, "") And Not NrReimbType = OpusNRefType15.BittF Then
                                .txtSumTotal.Text = SumRate + SumRef
                            Else
                                If NrReimbType = OpusNRefType15.BittF And iRefPercent = 0 Then
                                    .txtSumTotal.Text = SumRate + SumRef
                                End If
                            End If
                        End If
                    End If

                    .lblDate.Text = sDateOfDentalProvision
                    .lblDentistName.Text = sDentistName
                    .lblDentistTel.Text = sDentistTel
                    .lblDentistAddress.Text = sDentistAddress
                    .lblDentistPostOffice.Text = sDentistPostOffice

                    .lblID.Text = "ID: " & sID
                    ' ProviderID comes from the WkrPrint state set while loading, so it is left
                    ' blank on the blank form, where this function never calls IniWorker.
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                    ' Remarks print only on the first copy's detail pages.
                    .Label155.Text = sMerknader

                    .Run()

                    ' Appending rpt2's pages leaves rpt1 holding the first part followed by every
                    ' detail page of this copy.
                    rpt1.Document.Pages.AddRange(rpt2.Document.Pages)

                End With 'rpt2

            Next i

            ' The first copy becomes the return value. The second-copy block below relies on this
            ' reference still pointing at it after rpt1 is replaced.
            SkrivNoTrygdSkjema19 = rpt1

            If PrintRpt = True Then
                'Ver 1.0.105
                Call PrintUI.PrintReport(rpt1, "Trygderefusjonsskjema NAV 05-06.20 - Del I" & sID, CType(7000, OPUS.UI.General.PrintType))
            End If
            ' DoEvents lets the UI process pending messages once the first copy has been rendered
            ' or printed.
            System.Windows.Forms.Application.DoEvents()
        End If 'MULTI

        ' The second copy repeats the first copy's build with imgCopyII ticked. It keeps the
        ' default name font and leaves the remarks label empty.
        If bMultipage = True Then

            'Ver 103 2023.0328 ny type code for 2022.1106, nrtype - #A3351
            rpt1 = New rptNoTRefusjon191
            With rpt1
                .ID = CLng(sID)
                .Detail.Tag = TOCItem
                .lblName.Text = sPatName
                .lblSSN.Text = sPatSsn
                .lblAddress.Text = sPatAddr
                .lblDiagnosis.Text = sPatDiag
                .lblICD10.Text = sPatICD10
                .lblIssueDate.Text = sIssueDate
                .lblIssuedBy.Text = sIssuedBy

                If jrID > 0 Then
                    If NrReimbType = OpusNRefType15.Bitt Then
                        If bBittHighRate Then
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

                    Select Case NrReimbType
                        Case OpusNRefType15.sMT
                            .txtListedSmtCode.Text = sSykdomsListepunkt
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
                            Select Case iRefPercent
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
                            .txtTeethNav.Text = sTenner
                            .txtVedtaktsDatoNav.Text = sVedtaksmerknad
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
                    .lblTannlegeHpr.Text = sHPRNr
                End If

                'PÅ CANVAS FOR LATER REFERANCE I Journal.Temp
                .Document.Name = "Trygderefusjonsskjema NAV 05-06.20 - Del II"
                ' The CanvasTag amount follows the same rules as the first copy, under the
                ' second-part document name.
                .CanvasTag = sPatName & ", kr " & sDateNoRef

                If IsRefTakst16(NrReimbType) Then 'Resten betalt av pasient
                    If NrReimbType = OpusNRefType15.BittF Then
                        If iRefPercent = 100 Then
                            .CanvasTag = sPatName & ", kr " & (BNum(SumOwnRisk) + BNum(SumRate) + BNum(SumRef))
                        Else
                            If ErTRetter Then
                                .CanvasTag = sPatName & ", kr " & (BNum(SumRate) + BNum(SumRef))
                            Else
                                .CanvasTag = sPatName & ", kr " & BNum(SumRate) 'Ver 1.0.105
                            End If
                        End If
                    Else
                        If ErTRetter Then
                            .CanvasTag = sPatName & ", kr " & (BNum(SumRate) + BNum(SumRef))
                        Else
                            .CanvasTag = sPatName & ", kr " & BNum(SumRate) 'Ver 1.0.105
                        End If
                    End If
                Else
                    .CanvasTag = sPatName & ", kr " & (BNum(SumOwnRisk) + BNum(SumRate) + BNum(SumRef))
                End If

                .sID = CLng(sID)
                .Run()

            End With

            ' g and Ant restart so the second copy prints the same lines again from slot 1.
            g = 1
            Ant = 0

            For i = 1 To iCount

                rpt2 = New rptNoTRefusjon192
                Ant = 0

                With rpt2
                    If bDelOppgjor Then
                        .imgDeloppgjorJa.Visible = True
                    Else
                        .imgDeloppgjorNei.Visible = True
                    End If
                    If bNoDbleTabell Then
                        .imgDirektOppgjorJa.Visible = True
                    Else
                        .imgDirektOppgjorNei.Visible = True
                    End If

                    .imgCopyI.Visible = False
                    .imgCopyII.Visible = True

                    'I original
                    For j = g To Antxt

                        If i > 1 Then
                            l = j - 16 * (i - 1)
                        Else
                            l = j
                        End If

                        If dDato(j) <> "" Then
                            .Fields.Add("txtDate" & l)
                            .Fields("txtDate" & l).Value = DateTime.Parse(dDato(j).ToString()).ToShortDateString()
                            .Detail.Controls("txtDate" & l).DataField = "txtDate" & l
                        End If

                        .Fields.Add("txtTooth" & l)
                        .Fields("txtTooth" & l).Value = dTann(j)
                        .Detail.Controls("txtTooth" & l).DataField = "txtTooth" & l

                        .Fields.Add("txtText" & l)
                        .Fields("txtText" & l).Value = dr(j)
                        .Detail.Controls("txtText" & l).DataField = "txtText" & l


                        Select Case NrReimbType
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .Fields.Add("txtRefund" & l)
                                .Fields("txtRefund" & l).Value = dt(j)
                                .Detail.Controls("txtRefund" & l).DataField = "txtRefund" & l

                                .Fields.Add("txtOwnRisk" & l)
                                .Fields("txtOwnRisk" & l).Value = dv(j)
                                .Detail.Controls("txtOwnRisk" & l).DataField = "txtOwnRisk" & l

                            Case OpusNRefType15.BittF
                                If iRefPercent = 100 Then
                                    .Fields.Add("txtRate" & l)
                                    .Fields("txtRate" & l).Value = ds(j)
                                    .Detail.Controls("txtRate" & l).DataField = "txtRate" & l
                                Else
                                    .Fields.Add("txtRefund" & l)
                                    .Fields("txtRefund" & l).Value = dt(j)
                                    .Detail.Controls("txtRefund" & l).DataField = "txtRefund" & l
                                End If

                            Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .Fields.Add("txtRefund" & l)
                                .Fields("txtRefund" & l).Value = dt(j)
                                .Detail.Controls("txtRefund" & l).DataField = "txtRefund" & l

                            Case Else

                                .Fields.Add("txtRate" & l)
                                .Fields("txtRate" & l).Value = ds(j)
                                .Detail.Controls("txtRate" & l).DataField = "txtRate" & l

                        End Select

                        If BNum(dAntall(j)) > 1 Then
                            .Fields.Add("txtAntall" & l)
                            .Fields("txtAntall" & l).Value = dAntall(j)
                            .Detail.Controls("txtAntall" & l).DataField = "txtAntall" & l
                        End If

                        g = g + 1
                        Ant = Ant + 1
                        If Ant = 16 Then Exit For

                    Next j

                    If i = iCount Then 'Siste del
                        Select Case NrReimbType
                            Case OpusNRefType15.PerioA, OpusNRefType15.SAMK
                                .txtSumRefund.Text = SumRate
                                .txtSumOwnRisk.Text = SumRef
                            Case OpusNRefType15.BittF
                                If iRefPercent = 100 Then
                                    .txtSumHonorar.Text = SumOwnRisk
                                Else
                                    .txtSumRefund.Text = SumRate
                                End If
                            Case OpusNRefType15.PerioB, OpusNRefType15.Attrisjon, OpusNRefType15.Hypo, OpusNRefType15.Allergi, OpusNRefType15.TannskadeA, OpusNRefType15.RøntgenLege
                                .txtSumRefund.Text = SumRate
                            Case OpusNRefType15.YrkesSkade
                                .txtSumHonorar.Text = SumOwnRisk
                            Case OpusNRefType15.sMT
                                .txtSumHonorar.Text = SumOwnRisk
                            Case OpusNRefType15.Tanntap
                                .txtSumHonorar.Text = SumOwnRisk
                            Case Else
                                .txtSumHonorar.Text = SumOwnRisk
                        End Select
                        If ErTRetter Then
                            If IsFrikortRef15(NrReimbType, "") And Not NrReimbType = OpusNRefType15.BittF Then
                                .txtSumTotal.Text = SumRate + SumRef
                            Else
                                If NrReimbType = OpusNRefType15.BittF And iRefPercent = 0 Then
                                    .txtSumTotal.Text = SumRate + SumRef
                                End If
                            End If
                        End If
                    End If

                    .lblDate.Text = sDateOfDentalProvision
                    .lblDentistName.Text = sDentistName
                    .lblDentistTel.Text = sDentistTel
                    .lblDentistAddress.Text = sDentistAddress
                    .lblDentistPostOffice.Text = sDentistPostOffice

                    .lblID.Text = "ID: " & sID
                    .lblHprNumber.Text = If(jrID > 0, WkrPrint.ProviderID, "")
                    .Run()

                    rpt1.Document.Pages.AddRange(rpt2.Document.Pages)
                End With
            Next i

            ' When the first copy was built and not printed, the second copy's pages are added to
            ' the first copy's report, which is still held in the return value, giving one
            ' document with both copies. When printing, or when there is no first copy, the second
            ' copy alone is returned.
            If bMultiple = True And PrintRpt = False Then
                SkrivNoTrygdSkjema19.Document.Pages.AddRange(rpt1.Document.Pages)
            Else
                SkrivNoTrygdSkjema19 = rpt1
            End If

            ' Printing sends each copy as its own job, which is why the combined document is built
            ' only when PrintRpt is False.
            If PrintRpt = True Then
                'Ver 1.0.105
                Call PrintUI.PrintReport(rpt1, "Trygderefusjonsskjema NAV 05-06.20 - Del II" & sID, CType(7000, OPUS.UI.General.PrintType))
            End If
            System.Windows.Forms.Application.DoEvents()

        End If 'MULTIPAGE
        ' A normal exit skips the error handler.
        Exit Function
err:
        ' VisErr reports the failure under this function's name; the error is then cleared and the
        ' recordset is closed if it is still open.
        Call VisErr("Norsk.SkrivNoTrygdSkjema19")
        Err.Clear()
        ' m is set to Nothing after the line loop, so this check keeps the handler from failing
        ' again on a released recordset.
        If Not m Is Nothing Then
            If m.State <> ObjectStateEnum.adStateClosed Then m.Close()
        End If

    End Function

End Module
