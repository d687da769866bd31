Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase
#Region "Private Methods"
    ''' <summary>
    ''' Collects and displays the statistics for the selected tab and period. PASIENTER, FERDIG,
    ''' UNDERSØKT and OI3 are reset at the start and returned through ByRef. bPutInGrin False fills
    ''' only these counters and shows nothing. A non-zero ageGroup also fills the _fsData slot for
    ''' that age.
    ''' </summary>
    Private Sub HentData(Optional ByRef bPutInGrin As Boolean = True, Optional ByRef PASIENTER As Long = 0, Optional ByRef FERDIG As Long = 0, Optional ByRef UNDERSØKT As Long = 0, Optional ByRef OI3 As Long = 0, Optional ByRef GrenseMT As Integer = 0, Optional ByRef ageGroup As Integer = 0)
        ' Attendance tallies for the summary grid. Being locals, they start at zero on every call;
        ' the patient loop only ever adds to them, and they are read once, after the loop, when
        ' the summary rows are written.
        Dim antNeiTakk, antIkkeMott, antRecallUs, antUs, antRecallPeriode, antKontroll, antRecall As Long
        ' CPITN tallies by code 0 to 4, filled in the clinical block. The summary shows codes 1 to
        ' 3 when OpusLang is 1, and codes 0 to 4 for any other value.
        Dim CpitnFrisk, CpitnBlodning, CpitnStein, CpitnEmalje, CpitnPocket As Long
        ' One tally per BSI value 0 to 8. A value outside that range is still written to grid
        ' column 22 but lands in no tally, so these nine rows can add up to less than the patient
        ' count.
        Dim BSI0, BSI1, BSI2, BSI3, BSI4, BSI5, BSI6, BSI7, BSI8 As Long
        ' Tobacco tallies, filled only while TaMedTobakk is on. TobakkIkkeSpurt is counted but
        ' never printed; the summary shows codes 1 to 4, and only when OpusLang is 1.
        Dim TobakkIkkeSpurt, TobakkIngen, TobakkTilDels, TobakkRokerIkke, TobakkRoker As Long
        ' Risk tallies from SettRisiko. Code 4 is added to FOrisikoHoy as well, and FOrisikoUkjent
        ' is counted but not printed.
        Dim FOrisikoUkjent, FOrisikoLav, FOrisikoMiddels, FOrisikoHoy As Long
        ' Values handed back by SjekkPasient for each patient. pasVerdi1 and pasVerdi2 become grid
        ' columns 37 and 38, and pasVerdi5 becomes column 19.
        Dim pasVerdi1, pasVerdi2, pasVerdi3, pasVerdi4, pasVerdi6 As Long
        ' Surface counts for the current patient from SjekkPasient. DS, MS and FS feed columns 39
        ' to 42 and 47, while DSa and FSa also go into the THStatBas totals.
        Dim pasDS, pasMS, pasFS, pasDSa, pasFSa As Long
        ' Running tooth totals over every patient who reached the clinical block. After each
        ' patient they are copied into THStatBas.ST, DT, MT and FT, which the summary later
        ' divides by FERDIG.
        Dim sumST, sumDT, sumMT, sumFT As Long
        ' Index of the arrGrid row for the current patient. It is -1 before the first patient, and
        ' a dropped patient steps it back by one so the row is handed to the next patient.
        Dim LastRow As Long
        ' True while the row at LastRow was given back by a dropped patient and still holds no
        ' kept data. It tells the next patient to reuse that row, and tells the code after the
        ' loop to remove it.
        Dim noRows As Boolean
        ' Passed first to CreatePatientListSql and then, as is, to every THStatBas status check.
        ' Whatever the list builder leaves in it governs those checks as well.
        Dim sqlPullOutDate As String
        ' From here on, any runtime error jumps to ErrorHandler at the end of the method. Only the
        ' Swedish personal-number line switches briefly to Resume Next and then restores this
        ' handler.
        On Error GoTo ErrorHandler
        ' KommuneNr, MedNr and temp are passed only to CreatePatientListSql. This method does not
        ' read them again afterwards.
        Dim KommuneNr As String = ""
        ' TT is the birth date as a Date. It feeds the DateDiff age test in the not-attended
        ' branch and CheckPatientStatForLibretto.
        Dim TT As Date
        ' DatumB and DatumS are the period start and end as SQL date text. They are built once,
        ' after the period is known, and passed to every per-patient THStatBas query.
        Dim DatumB As String = ""
        Dim DatumS As String = ""
        ' Dato1 and Dato2 are the period bounds as Date values. They go to the checks that take a
        ' Date, to SjekkPasient and to the web-service calls.
        Dim Dato1, Dato2 As Date
        Dim MedNr As String = ""
        Dim temp As String = ""
        Dim DatumFra1900 As String = ""
        ' PasientePluss is set once after the loop as antRecall minus antIkkeMott, and the summary
        ' uses it as a correction term.
        Dim PasientePluss As Long
        ' Per-patient codes from the THStatBas lookups. A value of -1 or below is written to the
        ' grid as a blank cell (or 0 on some tabs) and matches no tally.
        Dim CpitnVerdi, FO_BSI, TobakkRisk, FOrisiko As Long
        Dim pasFT, pasMT, pasDT, pasST As Long
        ' Per-patient counts of teeth by caries grade D0 to D6, zeroed at the start of each
        ' clinical block and then filled by SjekkPasient.
        Dim pasD5, pasD3, pasD1, pasD0, pasD2, pasD4, pasD6, pasVerdi5 As Long
        ' Per-patient fissure counts. They are zeroed before SjekkPasient in every clinical block,
        ' so a patient for whom SjekkPasient is skipped adds nothing.
        Dim fissureTeeth, fissureSurfaces As Integer
        ' Slot in _fsData, offset by 6. Example: ageGroup 12 uses slot 6. The index is used only
        ' when ageGroup is not 0.
        Dim ageGroupIndex As Short = CShort(ageGroup - 6)
        ' dato_ext1 and dato_ext2 receive the dates that SettFerdig and the SettUs variants hand
        ' back. They are formatted into grid columns 11 and 10.
        Dim dato_ext1 As String = ""
        Dim dato_ext2 As String = ""
        ' AnnenMetode and TestGjelderAlders come back from SettUsLibretto. They are written to
        ' column maxCol and column 53 of the Libretto and Symfoni grids.
        Dim AnnenMetode As String = ""
        Dim TestGjelderAlders As String = ""
        ' Form-level flags, set on every run before any query. Nothing else in this method reads
        ' them.
        blnVelg = True
        blnManuell = False
        ' DU holds the personal-number text used to build column 3 outside Sweden.
        Dim DU As String
        ' OKstatus is the SettOI code. It goes to column 15, and only the value 3 is counted into
        ' OI3.
        Dim OKstatus As Short
        ' debAdd and debText are chosen after the loop from chkUS and are spliced into the formula
        ' texts of every average and percentage row.
        Dim debAdd As Object
        Dim debText As String
        ' Per-patient D1+D2 and D3+D4+D5 tooth sums. They are recomputed for each patient before
        ' being added to the form-level totals.
        Dim teethD1D2 As Integer = 0
        Dim teethD3D4D5 As Integer = 0
        ' dmftValues holds one DMFT number per patient who reached the clinical block, in loop
        ' order. CalculateSiCIndex reads it once, after the loop.
        Dim dmftValues As New ArrayList
        ' The caller's values are discarded so the counters start from zero.
        PASIENTER = 0
        FERDIG = 0
        UNDERSØKT = 0
        OI3 = 0

        ' Reset before the loop because the summary reads these totals after it. This method
        ' itself only adds to ST, DT, MT, FT, FSa, DSa, D0 to D6, BSI and the fissure totals.
        THStatBas.DMFST = 0
        THStatBas.ST = 0
        THStatBas.DT = 0
        THStatBas.MT = 0
        THStatBas.FT = 0
        ' D1_ant and D2_ant are the current patient's D1 and D2 tooth counts. They go to columns
        ' 20 and 21 and drive the DMFT-0 initial-caries mark.
        Dim D1_ant, D2_ant As Integer
        ' Dtmft0 is the current patient's DMFT without ST. It is overwritten in each clinical
        ' block before it is used.
        Dim Dtmft0 As Integer = 0
        ' The DT, DMFT, approximal, OBS and DT0MFT1PLUSS bands are zeroed here but never added to
        ' in this method. The summary prints whatever THStatBas holds in them once the loop has
        ' finished.
        THStatBas.DT0 = 0
        THStatBas.DT1TIL2 = 0
        THStatBas.DT3TIL4 = 0
        THStatBas.DT5PLUSS = 0
        THStatBas.DMFT0 = 0
        THStatBas.DMFT1TIL4 = 0
        THStatBas.DMFT5TIL9 = 0
        THStatBas.DMFT10TIL14 = 0
        THStatBas.DMFT15PLUSS = 0
        THStatBas.DMFT1PLUSS = 0
        THStatBas.FLATERFYLT = 0
        THStatBas.D_F_APROX0 = 0
        THStatBas.D_F_APROX1PLUSS = 0
        THStatBas.D_F_APROX = 0
        THStatBas.OBSFL0 = 0
        THStatBas.OBSFL1PLUSS = 0
        THStatBas.OBSFL = 0
        THStatBas.OBSTENNER0 = 0
        THStatBas.OBSTENNER1TIL4 = 0
        THStatBas.OBSTENNER5TIL9 = 0
        THStatBas.OBSTENNER10PLUSS = 0
        THStatBas.OBSTENNER = 0
        THStatBas.DT0MFT1PLUSS = 0
        THStatBas.D1_D2_APROX1PLUSS = 0
        THStatBas.D1_D2_APROX = 0
        ' These fissure locals are zeroed again inside the clinical block for each patient. This
        ' first reset only matters if no patient reaches that block.
        fissureTeeth = 0
        fissureSurfaces = 0
        ' D0 to D6 are summed from the per-patient pasD values in the clinical block. They are not
        ' printed in the summary shown here.
        THStatBas.D0 = 0
        THStatBas.D1 = 0
        THStatBas.D2 = 0
        THStatBas.D3 = 0
        THStatBas.D4 = 0
        THStatBas.D5 = 0
        THStatBas.D6 = 0
        ' DFT, the approximal totals and the surface totals DS, MS, FS, DFS, DMFS and DMFSS are
        ' zeroed here. Of these, only DMFS and the approximal totals are read later, in the
        ' summary.
        THStatBas.DFT = 0
        THStatBas.D_APROX = 0
        THStatBas.F_APROX = 0
        THStatBas.D_APROX0 = 0
        THStatBas.F_APROX0 = 0
        THStatBas.D_APROX1PLUSS = 0
        THStatBas.F_APROX1PLUSS = 0
        THStatBas.DS = 0
        THStatBas.MS = 0
        THStatBas.FS = 0
        THStatBas.DFS = 0
        THStatBas.DMFS = 0
        THStatBas.DMFSS = 0
        THStatBas.FSa = 0
        THStatBas.DSa = 0
        ' BSI is the sum of the positive BSI values of all patients in the clinical block. The
        ' per-value counts BSI0 to BSI8 are kept separately as locals.
        THStatBas.BSI = 0

        ' Either the explicit from and to dates, or the whole calendar year in cboYear, from 1
        ' January to 31 December.
        If optFromTom.Checked Then
            ' The two pickers are taken as they stand. DatumB and DatumS below replace their time
            ' of day with fixed start and end times.
            Dato1 = _cboDato_0.Value
            Dato2 = _cboDato_1.Value
        Else
            ' Year mode: cboYear.Text is passed to MakeDate as the year. Example: 2020 gives 1
            ' January 2020 to 31 December 2020.
            Dato1 = DataKonv.MakeDate(cboYear.Text, "01", "01")
            Dato2 = DataKonv.MakeDate(cboYear.Text, "12", "31")
        End If
        ' A fixed early lower bound, so the recall checks below can find any examination ever made
        ' up to the period end.
        DatumFra1900 = DataKonv.sqlDato(DataKonv.MakeDate("1900", "01", "01"), False, "00:00:01")
        ' Start and end carry times, so the range runs from 00:00:01 on the first day through
        ' 23:59:59 on the last.
        DatumB = DataKonv.sqlDato(Dato1, False, "00:00:01")
        DatumS = DataKonv.sqlDato(Dato2, False, "23:59:59")

        ' One SQL text for the patient list, built from the period, GrenseMT, ageGroup and the
        ' ByRef helpers. The loop below takes each returned row as a candidate and decides per
        ' patient whether to keep it.
        Dim pasientliste As String = CreatePatientListSql(Dato1, Dato2, DatumB, DatumS, sqlPullOutDate, GrenseMT, KommuneNr, MedNr, temp, ageGroup)
        ' The lag-by-clinic tab is built from the same patient SQL by its own routine and returns
        ' here. The grids, the summary and the ByRef counters are left untouched, and the counters
        ' stay 0.
        If _hasAccessToExtendedStatistics AndAlso SSTab.SelectedTab Is tabLagByClinic Then
            GetLagByClinicData(pasientliste, Dato1, Dato2)
            Exit Sub
        End If
        ' DoEvents lets the form repaint after the query, which may take long.
        Dim dsPatients As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(pasientliste, Nothing, Nothing, Nothing, 300, CommandType.Text)
        System.Windows.Forms.Application.DoEvents()

        ' Both arrays start with one blank row. The loop writes the first patient into that row
        ' and appends rows only for later patients.
        arrGrid1.Clear()
        ' arrGrid1 is sized to maxCol on every tab, because it only ever receives columns 0 to 2
        ' and 46.
        arrGrid1.ReDim(0, 0, 0, maxCol)
        arrGrid1.AppendRows()
        arrGrid.Clear()
        ' The selected tab decides the width of arrGrid: Libretto and Symfoni use maxColLibretto,
        ' and the other tabs use maxCol. Only the footers of the grid that will be shown are
        ' cleared.
        If showLibretto And SSTab.SelectedTab.Name = _SSTab_TabPage3.Name Then
            arrGrid.ReDim(0, 0, 0, maxColLibretto)
            For Col As Integer = 0 To maxColLibretto
                C1TDBGridLibretto.Columns(Col).FooterText = ""
            Next
        ElseIf showChild2011 And SSTab.SelectedTab.Name = _SSTab_TabPage4.Name Then
            arrGrid.ReDim(0, 0, 0, maxCol)
            For Col As Integer = 0 To maxCol
                C1TDBGridChild2011EPI.Columns(Col).FooterText = ""
            Next
        ElseIf showChild2011 And SSTab.SelectedTab.Name = _SSTab_TabPage5.Name Then
            arrGrid.ReDim(0, 0, 0, maxCol)
            For Col As Integer = 0 To maxCol
                C1TDBGridChild2011US.Columns(Col).FooterText = ""
            Next
        ElseIf _showTabSymfoni And SSTab.SelectedTab.Name = tabSymfoni.Name Then
            arrGrid.ReDim(0, 0, 0, maxColLibretto)
            For Col As Integer = 0 To maxColLibretto
                gridSymfoni.Columns(Col).FooterText = ""
            Next
        Else
            ' Remaining tabs, including the main statistics tabs, fall here and use C1TDBGrid1.
            arrGrid.ReDim(0, 0, 0, maxCol)
            ' The bound is the smaller of maxCol and the grid's real column count, minus one, so
            ' it never indexes past the last column.
            For Col As Integer = 0 To Math.Min(maxCol, C1TDBGrid1.Columns.Count - 1)
                C1TDBGrid1.Columns(Col).FooterText = ""
            Next
        End If
        ' This AppendRows gives arrGrid its blank row 0, matching arrGrid1 above. The first
        ' patient is written into that row.
        arrGrid.AppendRows()

        ' These form fields build up across the loop and are read by the initial-caries summary
        ' rows. Zeroing them here stops a second run from adding onto the first.
        _teethWithCariesD1 = 0
        _teethWithCariesD2 = 0
        _teethWithCariesD1AndD2 = 0
        _teethWithCariesD3ToD5 = 0
        _patientCountWithInitialCariesD1 = 0
        _patientCountWithInitialCariesD2 = 0
        _patientCountWithInitialCariesD1OrD2AndDMFT0 = 0
        ' The fluorine and referral totals are built from web-service answers inside the clinical
        ' block.
        _sumFluorineCoated = 0
        _countReferralFromHeathCenter = 0

        ' With no fetched rows the loop is skipped, LastRow stays -1, and arrGrid is cleared
        ' before display.
        With dsPatients.Tables(0)
            ' With zero rows, the whole loop is skipped. PASIENTER and the other counters stay at
            ' 0, and LastRow stays -1.
            If .Rows.Count > 0 Then
                ' The bar runs from 0 to the number of fetched rows and is reset to 0 after the
                ' grids have been drawn.
                PBar.Minimum = 0
                ' The bar advances once per fetched row, including dropped patients.
                PBar.Maximum = .Rows.Count
                PBar.Value = 0
                ' PASIENTER was already set to 0 at the top. This second reset changes nothing,
                ' but keeps the count local to the loop.
                PASIENTER = 0

                ' After a patient is dropped, the next patient reuses that row instead of
                ' appending one. Dropping steps LastRow back and sets noRows, so the next patient
                ' lands on the same index and skips AppendRows. Example: rows 0 and 1 are filled
                ' and the third patient is dropped. LastRow goes back to 1, and the fourth patient
                ' is written to row 2.
                LastRow = -1
                ' The row values are held as Object so that DBNull reaches IsDBNull and the
                ' DataKonv helpers unchanged.
                Dim ActorID, Kommune, RecallDate, BirthDate, RegDeceased, RegQuitted, PersonalNo As Object
                ' Patients are visited in the order the SQL returns them, which is also their
                ' order in arrGrid.
                For Each cRow As DataRow In .Rows
                    ' Stopped is checked for each patient, so a cancel leaves the loop at once;
                    ' grid output is then skipped below.
                    If Stopped Then Exit For
                    ' ActorID is the key passed to every THStatBas check, to SjekkPasient and to
                    ' the web-service calls for this patient.
                    ActorID = cRow.Item("ActorID")
                    ' CustomerNo is read into Kommune and written to columns 2 and 46 of both
                    ' arrays.
                    Kommune = cRow.Item("CustomerNo")
                    RecallDate = cRow.Item("SisteRecall")
                    BirthDate = cRow.Item("BirthDate")
                    RegDeceased = cRow.Item("RegDeceased")
                    RegQuitted = cRow.Item("RegQuitted")
                    PersonalNo = cRow.Item("PersonalNo")
                    ' IkkeNull turns a null name into text before the address-protection call and
                    ' the writes to columns 4 and 5.
                    Dim sLastName As String = DataKonv.IkkeNull(cRow.Item("LastName"))
                    Dim sFirstName As String = DataKonv.IkkeNull(cRow.Item("FirstName"))

                    ' The protection code decides both the name order below and whether column 3
                    ' receives the personal number.
                    Dim addressProtectionCode As Byte = OPUS.General.OpusConvertDBNull.NullToByte(cRow.Item("AddressProtection"))
                    ' Called before columns 4 and 5 are written, so the grid shows the names as
                    ' they stand after this call.
                    OPUS.BusinessLogic.Helpers.AddressProtection.GetPatientNamesReverseOrder(sFirstName, sLastName, addressProtectionCode)

                    ' Each patient gets a fresh array of seven slots, indices 0 to 6, so the
                    ' previous patient's caries counts cannot leak in. A patient who never reaches
                    ' the clinical block leaves it all zero.
                    THStatBas.TeethWithCariesByCategory = New Short(6) {}
                    ' Every fetched row is counted here first. Branches that drop or exclude a
                    ' patient subtract one again, so PASIENTER ends as the number of kept
                    ' patients.
                    PASIENTER = PASIENTER + 1

                    LastRow = LastRow + 1
                    ' Row 0 already exists from the setup, so only LastRow 1 or more may need a
                    ' new row. Example: patient 1 writes row 0, patient 2 appends row 1, and
                    ' patient 3 appends row 2.
                    If LastRow > 0 Then
                        ' The freed row is now taken, so the flag is cleared and nothing is
                        ' appended. The new patient overwrites the cells it writes.
                        If noRows Then
                            noRows = False
                        Else
                            ' Both arrays grow together, so the same LastRow addresses the same
                            ' patient in each.
                            arrGrid1.AppendRows()
                            arrGrid.AppendRows()
                        End If
                    Else
                        ' Nulles ut første gang
                        noRows = False
                    End If

                    ' Columns 0 to 2 and 46 are written to both arrays. Every later column is
                    ' written to arrGrid only.
                    arrGrid1(LastRow, 0) = UpgradeSupport.pubCID
                    arrGrid1(LastRow, 1) = DataKonv.IkkeNullTall(ActorID)
                    arrGrid1(LastRow, 2) = DataKonv.IkkeNull(Kommune)
                    arrGrid1(LastRow, 46) = DataKonv.IkkeNull(Kommune)

                    arrGrid(LastRow, 0) = UpgradeSupport.pubCID
                    arrGrid(LastRow, 1) = DataKonv.IkkeNullTall(ActorID)
                    arrGrid(LastRow, 2) = DataKonv.IkkeNull(Kommune)
                    arrGrid(LastRow, 46) = DataKonv.IkkeNull(Kommune)

                    ' Fødselsdato eller pnr
                    Dim sBirthDate As String = DataKonv.IkkeNull(BirthDate)
                    ' A null birth date leaves TT as Nothing, the minimum Date, so the year
                    ' difference below is not a real age.
                    If IsDBNull(BirthDate) Then
                        TT = Nothing
                    Else
                        TT = CDate(BirthDate)
                    End If
                    ' With an empty birth date, column 3 is not written at all for this patient.
                    If sBirthDate <> "" Then
                        ' The personal number is shown only without address protection; protected
                        ' patients get a blank column 3.
                        If OPUS.BusinessLogic.Helpers.AddressProtection.HasAddressProtection(addressProtectionCode) = False Then
                            ' DU is read only in the non-Swedish branch, where an empty personal
                            ' number drops the hyphen.
                            DU = DataKonv.IkkeNull(PersonalNo)
                            ' OpusLang 1 builds the number with the Swedish routine; any other
                            ' value uses the plain date-and-number join.
                            Select Case UpgradeSupport.OpusLang
                                Case 1
                                    ' Svenske regler
                                    On Error Resume Next
                                    arrGrid(LastRow, 3) = Svensk.SkapaPnr(CDate(VB6.Format(BirthDate, "Short Date")), PersonalNo, True, True)
                                    On Error GoTo ErrorHandler
                                Case Else
                                    ' Dots are removed from the birth date, and the personal
                                    ' number, when present, is joined with a hyphen. Example:
                                    ' dd.mm.yy with nnnnn gives ddmmyy-nnnnn.
                                    arrGrid(LastRow, 3) = sBirthDate.Replace(".", "") & IIf(DU <> "", "-" & DU, "")
                            End Select
                        Else
                            arrGrid(LastRow, 3) = ""
                        End If
                    End If
                    ' Names are written on every path, including for patients who are dropped
                    ' later.
                    arrGrid(LastRow, 4) = sLastName
                    arrGrid(LastRow, 5) = sFirstName
                    Dim sSisteRecall As String = DataKonv.IkkeNull(RecallDate)

                    ' The last recall date is written only when present. Otherwise column 12 keeps
                    ' whatever value the row already had.
                    If sSisteRecall <> "" Then
                        arrGrid(LastRow, 12) = sSisteRecall
                    End If

                    ' Declined (NeiTakk) is tested first and wins: such a patient skips every
                    ' other status check and the clinical block, but still counts in PASIENTER.
                    If THStatBas.RegNeiTakk(ActorID, Dato2) Then
                        antNeiTakk = antNeiTakk + 1
                        arrGrid(LastRow, 6) = "X"
                        arrGrid(LastRow, 13) = "I"
                    Else
                        ' SettIkkeMøtt is queried for every non-declining patient, whatever the
                        ' tab.
                        Dim regIkkeMott As Boolean = THStatBas.SettIkkeMøtt(ActorID, DatumB, DatumS, False, sqlPullOutDate)
                        Dim hasFerdigBehandlet As Boolean = False

                        ' regIkkeMott is cleared after counting so the general check below does
                        ' not count the same patient a second time. DateDiff by year counts
                        ' calendar-year boundaries, not full years of age. A birth on the last day
                        ' of a year and a Dato2 on the first day twelve years later give 12,
                        ' though the patient is 11 years and one day old.
                        If regIkkeMott Then
                            ' On the first tab, only patients whose DateDiff age matches one of
                            ' IndKull(1) to IndKull(3) are counted here. Any other age falls
                            ' through to the general count below.
                            If SSTab.SelectedTab.Name = _SSTab_TabPage1.Name Then
                                Select Case DateDiff(DateInterval.Year, TT, Dato2)
                                    Case IndKull(1), IndKull(2), IndKull(3)
                                        antIkkeMott = antIkkeMott + 1
                                        arrGrid(LastRow, 7) = "X"
                                        arrGrid(LastRow, 13) = "I"
                                        regIkkeMott = False
                                End Select
                            End If
                        End If

                        ' This general count catches not-attended patients on every other tab, and
                        ' on the first tab those outside the IndKull ages. Example: on another
                        ' tab, a not-attended patient skips the block above and is counted here
                        ' once.
                        If regIkkeMott Then
                            antIkkeMott = antIkkeMott + 1
                            arrGrid(LastRow, 7) = "X"
                            arrGrid(LastRow, 13) = "I"
                        End If

                        ' The completed flag is reset before the checks that can set it, either
                        ' directly or through chkUS.
                        hasFerdigBehandlet = False

                        ' This check also runs for a patient just counted as not attended, and it
                        ' overwrites column 13 with F. Such a patient stays in antIkkeMott and is
                        ' also counted in FERDIG.
                        If THStatBas.SettFerdig(ActorID, DatumB, DatumS, dato_ext1, sqlPullOutDate) Then
                            hasFerdigBehandlet = True
                            FERDIG = FERDIG + 1
                            ' Column 11 gets the completion date, and column 13 ends as F whatever
                            ' was written to it earlier.
                            arrGrid(LastRow, 11) = VB6.Format(dato_ext1, "Short Date")
                            arrGrid(LastRow, 13) = "F"
                            ' On the Libretto and Symfoni tabs, a completed patient without a
                            ' Libretto examination is subtracted from PASIENTER. The row stays,
                            ' and the clinical block still runs for that patient.
                            If SSTab.SelectedTab.Name = _SSTab_TabPage3.Name OrElse SSTab.SelectedTab.Name = tabSymfoni.Name Then
                                If THStatBas.SettUsLibretto(ActorID, DatumB, DatumS, dato_ext2, AnnenMetode, TestGjelderAlders, sqlPullOutDate) Then
                                    arrGrid(LastRow, 10) = VB6.Format(dato_ext2, "Short Date")
                                    arrGrid(LastRow, maxCol) = AnnenMetode
                                    arrGrid(LastRow, 53) = TestGjelderAlders
                                    antUs = antUs + 1
                                Else
                                    ' Only the count is lowered: LastRow is not stepped back and
                                    ' noRows is not set. The row stays in the grid, and the
                                    ' patient still enters the clinical block.
                                    PASIENTER = PASIENTER - 1
                                End If
                            ElseIf SSTab.SelectedTab.Name = _SSTab_TabPage3.Name OrElse SSTab.SelectedTab.Name = tabSymfoni.Name Then
                                If THStatBas.SettUsLibretto(ActorID, DatumB, DatumS, dato_ext2, AnnenMetode, TestGjelderAlders, sqlPullOutDate) Then
                                    arrGrid(LastRow, 10) = VB6.Format(dato_ext2, "Short Date")
                                    arrGrid(LastRow, maxCol) = AnnenMetode
                                    arrGrid(LastRow, 53) = TestGjelderAlders
                                    antUs = antUs + 1
                                Else
                                    PASIENTER = PASIENTER - 1
                                End If
                            ElseIf THStatBas.SettUs(ActorID, DatumB, DatumS, dato_ext2, sqlPullOutDate) Then
                                arrGrid(LastRow, 10) = VB6.Format(dato_ext2, "Short Date")
                                antUs = antUs + 1
                            End If
                        Else
                            ' On the Libretto and Symfoni tabs, only a Libretto examination counts
                            ' as examined. A match jumps past the recall checks straight to the
                            ' clinical block.
                            If SSTab.SelectedTab.Name = _SSTab_TabPage3.Name OrElse SSTab.SelectedTab.Name = tabSymfoni.Name Then
                                ' A Libretto examination found here makes the patient examined
                                ' with status U, whatever else applies.
                                If THStatBas.SettUsLibretto(ActorID, DatumB, DatumS, dato_ext2, AnnenMetode, TestGjelderAlders, sqlPullOutDate) Then
                                    UNDERSØKT = UNDERSØKT + 1
                                    antUs = antUs + 1
                                    ' With chkUS checked, examined patients enter the clinical
                                    ' block as if completed.
                                    If chkUS.CheckState = CheckState.Checked Then hasFerdigBehandlet = True

                                    arrGrid(LastRow, 10) = VB6.Format(dato_ext2, "Short Date")
                                    arrGrid(LastRow, maxCol) = AnnenMetode
                                    arrGrid(LastRow, 53) = TestGjelderAlders
                                    arrGrid(LastRow, 13) = "U"
                                    ' The jump skips the deceased, later-registered and recall
                                    ' checks below. An examined patient is never dropped or
                                    ' counted as a recall.
                                    GoTo BlindRecallStudent
                                End If
                            End If
                            ' And evaluates both sides, so SettUs is still queried on the Libretto
                            ' tab even though its result is not used there.
                            If SSTab.SelectedTab.Name <> _SSTab_TabPage3.Name And THStatBas.SettUs(ActorID, DatumB, DatumS, dato_ext2, sqlPullOutDate) Then
                                UNDERSØKT = UNDERSØKT + 1
                                antUs = antUs + 1
                                If chkUS.CheckState = CheckState.Checked Then hasFerdigBehandlet = True

                                arrGrid(LastRow, 10) = VB6.Format(dato_ext2, "Short Date")
                                arrGrid(LastRow, 13) = "U"
                            ElseIf Not IsDBNull(RegDeceased) Or Not IsDBNull(RegQuitted) Then
                                PASIENTER = PASIENTER - 1
                                LastRow = LastRow - 1
                                noRows = True
                            ElseIf THStatBas.RegSenere(ActorID, Dato2) Then
                                PASIENTER = PASIENTER - 1
                                LastRow = LastRow - 1
                                noRows = True
                            ElseIf THStatBas.RegRecPeriode(ActorID, Dato1, Dato2, RecallDate) Then
                                antRecallPeriode = antRecallPeriode + 1
                                arrGrid(LastRow, 13) = "E"
                            ElseIf THStatBas.RegRecSenere(ActorID, Dato2, RecallDate) Then
                                If THStatBas.SettUs(ActorID, DatumFra1900, DatumS, dato_ext2, sqlPullOutDate) Then
                                    antRecallUs = antRecallUs + 1
                                    arrGrid(LastRow, 13) = "R"
                                Else
                                    arrGrid(LastRow, 13) = "I"
                                    antKontroll = antKontroll + 1
                                End If
                            ElseIf THStatBas.SettTimeavtale(ActorID, Dato2) Then
                                If THStatBas.SettUs(ActorID, DatumFra1900, DatumS, dato_ext2, sqlPullOutDate) Then
                                    antRecallUs = antRecallUs + 1
                                    arrGrid(LastRow, 13) = "R"
                                Else
                                    arrGrid(LastRow, 13) = "I"
                                    antKontroll = antKontroll + 1
                                End If
                            Else
                                arrGrid(LastRow, 13) = "I"
                                antRecall = antRecall + 1
                            End If
                        End If
' This label is reached by falling through from the status checks and by the GoTo from the
' Libretto examined branch.
BlindRecallStudent:
                        ' Clinical figures are gathered only for completed patients, or also for
                        ' examined ones when chkUS is checked. These values are zeroed first, so a
                        ' patient skipped by the Libretto check contributes zeros.
                        If hasFerdigBehandlet Then
                            ' Every per-patient value is zeroed first, so values from the previous
                            ' patient cannot pass into this one when SjekkPasient is skipped.
                            pasST = 0
                            pasDT = 0
                            pasMT = 0
                            pasFT = 0
                            pasD0 = 0
                            pasD1 = 0
                            pasD2 = 0
                            pasD3 = 0
                            pasD4 = 0
                            pasD5 = 0
                            pasD6 = 0
                            pasVerdi5 = 0
                            fissureTeeth = 0
                            fissureSurfaces = 0
                            ' chkFirst starts True, so on every tab except Libretto SjekkPasient
                            ' always runs for a patient in this block.
                            Dim chkFirst As Boolean = True
                            Dim alderUS As Integer = 0
                            ' On the Libretto tab, this check decides whether SjekkPasient runs.
                            ' It also sets alderUS, which is used later for the oral-health
                            ' column.
                            If SSTab.SelectedTab.Name = _SSTab_TabPage3.Name Then
                                chkFirst = CheckPatientStatForLibretto(Dato1, Dato2, TT, alderUS)
                            End If

                            If chkFirst Then
                                ' Every pas value read below comes from this call. The literal 0,
                                ' 0, "", Nothing and False arguments are the same for every
                                ' patient.
                                THStatBas.SjekkPasient(CInt(ActorID), _
                                                        Dato1, _
                                                        Dato2, _
                                                        BirthDate, _
                                                        pasST, _
                                                        pasDT, _
                                                        pasMT, _
                                                        pasFT, _
                                                        pasVerdi1, _
                                                        pasVerdi2, _
                                                        pasVerdi3, _
                                                        pasVerdi4, _
                                                        pasD0, _
                                                        pasD1, _
                                                        pasD2, _
                                                        pasD3, _
                                                        pasD4, _
                                                        pasD5, _
                                                        pasD6, _
                                                        pasVerdi5, _
                                                        pasVerdi6, _
                                                        pasDS, _
                                                        pasMS, _
                                                        pasFS, _
                                                        pasDSa, _
                                                        pasFSa, _
                                                        GrenseMT, _
                                                        0, _
                                                        0, _
                                                        "", _
                                                        Nothing, _
                                                        False, _
                                                        fissureTeeth, _
                                                        fissureSurfaces)

                                ' The per-age-group exam count needs both an age group and an
                                ' examination date.
                                If ageGroup <> 0 AndAlso dato_ext2 <> "" Then _fsData(ageGroupIndex).ExamCount += 1
                            End If
                            ' Fissure totals are added even when SjekkPasient was skipped; in that
                            ' case they are zero.
                            THStatBas.FissureSealedTeeth += fissureTeeth
                            ' The THStatBas fissure totals are not zeroed in this method, so they
                            ' keep whatever they held before this call.
                            THStatBas.FissureSealedSurfaces += fissureSurfaces
                            ' With an age group, the fissure counts also go into that group's
                            ' _fsData slot.
                            If ageGroup <> 0 Then
                                _fsData(ageGroupIndex).ToothCount += fissureTeeth
                                _fsData(ageGroupIndex).SurfaceCount += fissureSurfaces
                            End If

                            ' THStatBas.ST, DT, MT and FT always hold the running totals so far;
                            ' they are overwritten for each patient.
                            sumST = sumST + pasST
                            sumDT = sumDT + pasDT
                            sumMT = sumMT + pasMT
                            sumFT = sumFT + pasFT
                            ' Copying the sums after each patient leaves the THStatBas totals
                            ' matching the locals when the loop ends or is stopped.
                            THStatBas.ST = sumST
                            THStatBas.DT = sumDT
                            THStatBas.MT = sumMT
                            THStatBas.FT = sumFT
                            ' FSa and DSa are added directly, with no local sum.
                            THStatBas.FSa = THStatBas.FSa + pasFSa
                            THStatBas.DSa = THStatBas.DSa + pasDSa

                            ' Categories 1 and 2 are counted separately as initial caries.
                            ' Categories 3 to 5 are grouped together.
                            _teethWithCariesD1 += THStatBas.TeethWithCariesByCategory(1)
                            _teethWithCariesD2 += THStatBas.TeethWithCariesByCategory(2)
                            ' Example: grade 1 on two teeth and grade 2 on one tooth give
                            ' teethD1D2 3; grades 3, 4 and 5 on one tooth each give teethD3D4D5 3.
                            teethD1D2 = THStatBas.TeethWithCariesByCategory(1) + THStatBas.TeethWithCariesByCategory(2)
                            teethD3D4D5 = THStatBas.TeethWithCariesByCategory(3) + THStatBas.TeethWithCariesByCategory(4) + THStatBas.TeethWithCariesByCategory(5)

                            ' These form fields collect the per-patient sums for the
                            ' initial-caries section.
                            _teethWithCariesD1AndD2 += teethD1D2
                            _teethWithCariesD3ToD5 += teethD3D4D5

                            ' A patient counts once for each grade that is present, however many
                            ' teeth have it.
                            If THStatBas.TeethWithCariesByCategory(1) > 0 Then _patientCountWithInitialCariesD1 += 1
                            If THStatBas.TeethWithCariesByCategory(2) > 0 Then _patientCountWithInitialCariesD2 += 1

                            ' Patient DMFT excludes ST. Example: DT 2, MT 0 and FT 3 give 5. Every
                            ' patient reaching this block adds one value to the list, a zero for a
                            ' skipped patient, and the list feeds the SiC index.
                            Dtmft0 = CInt(pasDT + pasMT + pasFT)
                            dmftValues.Add(Dtmft0)

                            ' The grade totals are summed over all patients in the clinical block.
                            THStatBas.D0 = THStatBas.D0 + pasD0
                            THStatBas.D1 = THStatBas.D1 + pasD1
                            THStatBas.D2 = THStatBas.D2 + pasD2
                            THStatBas.D3 = THStatBas.D3 + pasD3
                            THStatBas.D4 = THStatBas.D4 + pasD4
                            THStatBas.D5 = THStatBas.D5 + pasD5
                            THStatBas.D6 = THStatBas.D6 + pasD6

                            ' Column 19 is pasVerdi5 as SjekkPasient returned it.
                            arrGrid(LastRow, 19) = pasVerdi5
                            D1_ant = THStatBas.TeethWithCariesByCategory(1)
                            D2_ant = THStatBas.TeethWithCariesByCategory(2)
                            ' Columns 20 and 21 hold the patient's D1 and D2 tooth counts.
                            arrGrid(LastRow, 20) = D1_ant
                            arrGrid(LastRow, 21) = D2_ant

                            ' Column 9 marks patients with DMFT 0 who still have D1 or D2 initial
                            ' caries.
                            If Dtmft0 = 0 AndAlso (D1_ant > 0 Or D2_ant > 0) Then
                                arrGrid(LastRow, 9) = "X"
                                _patientCountWithInitialCariesD1OrD2AndDMFT0 += 1
                            End If

                            ' Column 23 adds ST to DMFT, while column 28 is DMFT alone. Example:
                            ' ST 1 and DMFT 5 give 6.
                            arrGrid(LastRow, 23) = pasST + Dtmft0
                            arrGrid(LastRow, 24) = pasST
                            arrGrid(LastRow, 25) = pasDT
                            arrGrid(LastRow, 26) = pasMT
                            arrGrid(LastRow, 27) = pasFT
                            arrGrid(LastRow, 28) = Dtmft0
                            ' Column 29 is fissure-sealed teeth; column 45 below is the matching
                            ' surface count.
                            arrGrid(LastRow, 29) = fissureTeeth

                            arrGrid(LastRow, 30) = pasD0
                            arrGrid(LastRow, 31) = pasD1
                            arrGrid(LastRow, 32) = pasD2
                            arrGrid(LastRow, 33) = pasD3
                            arrGrid(LastRow, 34) = pasD4
                            arrGrid(LastRow, 35) = pasD5
                            arrGrid(LastRow, 36) = pasD6

                            arrGrid(LastRow, 37) = pasVerdi1
                            arrGrid(LastRow, 38) = pasVerdi2
                            arrGrid(LastRow, 39) = pasDS
                            arrGrid(LastRow, 40) = pasMS
                            arrGrid(LastRow, 41) = pasFS
                            ' Column 42 is DMFS built from the surface counts. Columns 47 and 48
                            ' are DFS and DFT.
                            arrGrid(LastRow, 42) = pasDS + pasMS + pasFS
                            arrGrid(LastRow, 43) = pasFSa
                            arrGrid(LastRow, 44) = pasDSa
                            arrGrid(LastRow, 45) = fissureSurfaces

                            ' Example: DS 3 and FS 2 give DFS 5 in column 47; DT 2 and FT 1 give
                            ' DFT 3 in column 48.
                            arrGrid(LastRow, 47) = pasDS + pasFS
                            arrGrid(LastRow, 48) = pasDT + pasFT

                            ' These are two web service calls per patient in the clinical block,
                            ' so run time grows with the number of completed patients.
                            Dim isReferralFromHealthCenter As Boolean = _opusGlb.DentalWebService.IsReferralFromHealthCenter(ActorID, Dato1, Dato2)
                            ' A referral marks column 8 with X and adds one to the form-level
                            ' referral count.
                            If isReferralFromHealthCenter Then
                                arrGrid(LastRow, 8) = "X"
                                _countReferralFromHeathCenter += 1
                            End If

                            ' The fluorine count for the period goes to column 18 and into the
                            ' running fluorine sum.
                            Dim fluorineCoatedCount As Integer = _opusGlb.DentalWebService.GetFluorineCoatedCount(ActorID, Dato1, Dato2)

                            arrGrid(LastRow, 18) = fluorineCoatedCount
                            _sumFluorineCoated += fluorineCoatedCount

                            ' The tobacco block also holds the Libretto brushing and oral-health
                            ' columns, so those stay empty when TaMedTobakk is off. Codes outside
                            ' 0 to 4 are shown but not counted.
                            If TaMedTobakk = True Then
                                ' SettTobakk is queried only while tobacco is included, so the
                                ' tobacco tallies stay 0 otherwise.
                                TobakkRisk = THStatBas.SettTobakk(ActorID, Dato2, sqlPullOutDate)

                                ' Example: a code of 3 adds to TobakkRokerIkke, and -1 adds to
                                ' nothing.
                                Select Case TobakkRisk
                                    Case 0 'Ukjent
                                        TobakkIkkeSpurt = TobakkIkkeSpurt + 1
                                    Case 1 'Ingen
                                        TobakkIngen = TobakkIngen + 1
                                    Case 2 'Til dels
                                        TobakkTilDels = TobakkTilDels + 1
                                    Case 3
                                        TobakkRokerIkke = TobakkRokerIkke + 1
                                    Case 4
                                        TobakkRoker = TobakkRoker + 1
                                End Select

                                If SSTab.SelectedTab.Name = _SSTab_TabPage4.Name Then
                                    ' This tab shows a flag: codes 1 to 4 become 1, and 0 or -1
                                    ' become 0.
                                    arrGrid(LastRow, 16) = IIf(TobakkRisk > 0, 1, 0)
                                Else
                                    ' Negative codes show as blank.
                                    arrGrid(LastRow, 16) = IIf(TobakkRisk > -1, TobakkRisk, "")
                                End If
                                If SSTab.SelectedTab.Name = _SSTab_TabPage3.Name Then
                                    ' The brushing-frequency code goes to column 51, and a
                                    ' negative code shows as blank.
                                    Dim borsteFrekvensCode As Short = THStatBas.SetTMDS(ActorID, Dato2)
                                    arrGrid(LastRow, 51) = IIf(borsteFrekvensCode > -1, borsteFrekvensCode, "")
                                    Dim oralHelseCode As Short = THStatBas.SetSelfPerceivedOralHealth(ActorID, Dato2)
                                    ' Self-perceived oral health is shown only when alderUS is 18
                                    ' or more; younger patients get a blank.
                                    If alderUS >= 18 Then
                                        arrGrid(LastRow, maxColLibretto) = IIf(oralHelseCode > -1, oralHelseCode, "")
                                    Else
                                        arrGrid(LastRow, maxColLibretto) = ""
                                    End If
                                End If
                            End If

                            'FO Risiko
                            FOrisiko = THStatBas.SettRisiko(ActorID, Dato2)

                            ' The risk tallies are kept for every tab and OpusLang value, but the
                            ' summary shows them only when OpusLang is 1.
                            Select Case FOrisiko
                                Case 0 'Ukjent
                                    FOrisikoUkjent = FOrisikoUkjent + 1
                                Case 1 'Lav
                                    FOrisikoLav = FOrisikoLav + 1
                                Case 2 'Middels
                                    FOrisikoMiddels = FOrisikoMiddels + 1
                                Case 3 'Høy
                                    FOrisikoHoy = FOrisikoHoy + 1
                                ' Extreme high risk (4) is counted together with high.
                                Case 4 'Ekstrem høy
                                    FOrisikoHoy = FOrisikoHoy + 1
                            End Select
                            If SSTab.SelectedTab.Name = _SSTab_TabPage5.Name Then
                                ' This tab caps risk at 3 and shows unknown (-1) as 0. Example: a
                                ' risk of 4 is shown as 3.
                                arrGrid(LastRow, 17) = IIf(FOrisiko > -1, Math.Min(FOrisiko, 3L), 0)
                            Else
                                ' On every tab except the examination-data tab, the risk code is
                                ' shown as is, and unknown shows as blank.
                                arrGrid(LastRow, 17) = IIf(FOrisiko > -1, FOrisiko, "")
                            End If

                            ' The CPITN code goes to column 14, and a negative code is left blank.
                            CpitnVerdi = THStatBas.SettCPITN(ActorID, Dato2, sqlPullOutDate)
                            arrGrid(LastRow, 14) = IIf(CpitnVerdi > -1, CpitnVerdi, "")

                            ' Codes outside 0 to 4 are shown in the grid but counted nowhere.
                            Select Case CpitnVerdi
                                Case 0 '0=Frisk parodontium
                                    CpitnFrisk = CpitnFrisk + 1
                                Case 1 '1=Blødning
                                    CpitnBlodning = CpitnBlodning + 1
                                Case 2 '2=Tannstein
                                    CpitnStein = CpitnStein + 1
                                Case 3
                                    CpitnEmalje = CpitnEmalje + 1
                                Case 4
                                    CpitnPocket = CpitnPocket + 1
                            End Select

                            ' BSI goes to column 22 and is then both summed and counted by value.
                            FO_BSI = THStatBas.SettBSI(ActorID, Dato2)
                            arrGrid(LastRow, 22) = IIf(FO_BSI > -1, FO_BSI, "")
                            ' Only positive BSI values are summed, so -1 never lowers the total.
                            If FO_BSI > 0 Then THStatBas.BSI += FO_BSI

                            ' Example: a BSI of 3 adds 3 to THStatBas.BSI and one to BSI3.
                            Select Case FO_BSI
                                Case 0
                                    BSI0 = BSI0 + 1
                                Case 1
                                    BSI1 = BSI1 + 1
                                Case 2
                                    BSI2 = BSI2 + 1
                                Case 3
                                    BSI3 = BSI3 + 1
                                Case 4
                                    BSI4 = BSI4 + 1
                                Case 5
                                    BSI5 = BSI5 + 1
                                Case 6
                                    BSI6 = BSI6 + 1
                                Case 7
                                    BSI7 = BSI7 + 1
                                Case 8
                                    BSI8 = BSI8 + 1
                            End Select

                            ' The OI code goes to column 15, and a negative code is left blank.
                            OKstatus = THStatBas.SettOI(ActorID, Dato2, sqlPullOutDate)
                            arrGrid(LastRow, 15) = IIf(OKstatus > -1, OKstatus, "")
                            ' Only OI status 3 is counted.
                            If OKstatus = 3 Then OI3 = OI3 + 1
                        ElseIf SSTab.SelectedTab.Name = _SSTab_TabPage3.Name And Not noRows Then
                            PASIENTER = PASIENTER - 1
                            ' The whole row up to maxColLibretto is blanked, so it can be told
                            ' apart from kept rows when the grid is filtered.
                            For sw As Integer = 0 To maxColLibretto
                                arrGrid(LastRow, sw) = ""
                            Next
                        ElseIf SSTab.SelectedIndex > 3 And Not noRows Then
                            PASIENTER = PASIENTER - 1
                            For sw As Integer = 0 To maxCol
                                arrGrid(LastRow, sw) = ""
                            Next
                        End If
                    End If
                    ' This is overwritten for every patient, so after the loop it holds the final
                    ' PASIENTER.
                    If ageGroup <> 0 Then _fsData(ageGroupIndex).PatientCount = PASIENTER
                    ' The bar steps once per fetched row, whatever happened to the patient.
                    PBar.Value = PBar.Value + 1
                    System.Windows.Forms.Application.DoEvents()
                Next
                ' If noRows is still True after the last patient, the final appended row was given
                ' back by a dropped patient and holds no kept data, so it is removed here.
                If noRows Then
                    ' Nulles ut
                    arrGrid.DeleteRows(arrGrid.UpperBound - 1)
                End If
            End If
        End With

        ' The counters are returned through ByRef even when nothing is displayed.
        If bPutInGrin And Not Stopped Then

            ' LastRow is -1 when nothing was fetched or every patient was dropped. Example: two
            ' patients both dropped take LastRow 0 to -1, then 0 to -1 again.
            If LastRow = -1 Then
                arrGrid.Clear()
            End If
            ' Nullstill og skriv til gridtabell
            If SSTab.SelectedIndex < 3 Or SSTab.SelectedTab.Name = tabLagByClinic.Name Then
                C1TDBGrid1.Caption = sHeading
                C1TDBGrid1.DataSource = arrGrid.DataTable
                C1TDBGrid1.Rebind(True)
                ' PASIENTER is passed here before any chkUS adjustment to FERDIG, so the grid sees
                ' the separate counts.
                TranslateGrid(C1TDBGrid1, PASIENTER, antUs, FERDIG, antNeiTakk, antIkkeMott)
            End If

            If SSTab.SelectedTab.Name = _SSTab_TabPage3.Name Then
                ' sHeading is a form field, so the text is removed from it for good. Checking
                ' first makes repeated runs harmless.
                If sHeading.IndexOf(UpgradeSupport.LoadResString(4757)) > -1 Then
                    ' Only the first occurrence of the resource text is removed, and sHeading
                    ' keeps that change for later tabs and runs.
                    sHeading = sHeading.Remove(sHeading.IndexOf(UpgradeSupport.LoadResString(4757)), UpgradeSupport.LoadResString(4757).Length)
                End If
                ' Colons are stripped from the heading in the caption.
                C1TDBGridLibretto.Caption = "Libretto" & sHeading.Replace(":", "")
                C1TDBGridLibretto.DataSource = arrGrid.DataTable
                ' Fjerne tomme rader
                Dim dtArr As DataTable = C1TDBGridLibretto.DataSource
                Dim filteredrows As DataRow()
                ' Rows blanked in the loop have '' in column 8 and are left out. Clone copies only
                ' the schema and ImportRow copies the rows, so arrGrid's own table is unchanged.
                filteredrows = dtArr.Select("[8] <> ''")
                dtArr = dtArr.Clone()
                For Each row As DataRow In filteredrows
                    dtArr.ImportRow(row)
                Next
                ' Binding the filtered clone leaves arrGrid intact for any later rebind.
                C1TDBGridLibretto.DataSource = dtArr
                ' Slutt fjerning
                C1TDBGridLibretto.Rebind(True)
                ' TranslateLibrettoGrid gets the same five counters as TranslateGrid.
                TranslateLibrettoGrid(PASIENTER, antUs, FERDIG, antNeiTakk, antIkkeMott)
            End If

            ' The EPI tab filters straight from arrGrid.DataTable instead of first binding the
            ' grid.
            If SSTab.SelectedTab.Name = _SSTab_TabPage4.Name Then
                If sHeading.IndexOf(UpgradeSupport.LoadResString(4757)) > -1 Then
                    sHeading = sHeading.Remove(sHeading.IndexOf(UpgradeSupport.LoadResString(4757)), UpgradeSupport.LoadResString(4757).Length)
                End If
                ' The caption is built from a fixed text and the cleaned heading, with the colons
                ' stripped.
                C1TDBGridChild2011EPI.Caption = "Barn 2011 EPI" & sHeading.Replace(":", "")
                ' Fjerne tomme rader
                Dim dtArr As DataTable = arrGrid.DataTable
                Dim filteredrows As DataRow()
                filteredrows = dtArr.Select("[8] <> ''")
                dtArr = dtArr.Clone()
                For Each row As DataRow In filteredrows
                    dtArr.ImportRow(row)
                Next
                C1TDBGridChild2011EPI.DataSource = dtArr
                ' Slutt fjerning
                C1TDBGridChild2011EPI.Rebind(True)
                ' Both child 2011 tabs finish through the same translate routine.
                TranslateChild2011Grids(PASIENTER, antUs, FERDIG, antNeiTakk, antIkkeMott)
            End If

            If SSTab.SelectedTab.Name = _SSTab_TabPage5.Name Then
                If sHeading.IndexOf(UpgradeSupport.LoadResString(4757)) > -1 Then
                    sHeading = sHeading.Remove(sHeading.IndexOf(UpgradeSupport.LoadResString(4757)), UpgradeSupport.LoadResString(4757).Length)
                End If
                ' This tab follows the same steps as the EPI tab, with its own caption and grid.
                C1TDBGridChild2011US.Caption = "Barn 2011 USdata" & sHeading.Replace(":", "")
                ' Fjerne tomme rader
                Dim dtArr As DataTable = arrGrid.DataTable
                Dim filteredrows As DataRow()
                filteredrows = dtArr.Select("[8] <> ''")
                dtArr = dtArr.Clone()
                For Each row As DataRow In filteredrows
                    dtArr.ImportRow(row)
                Next
                C1TDBGridChild2011US.DataSource = dtArr
                ' Slutt fjerning
                C1TDBGridChild2011US.Rebind(True)
                TranslateChild2011Grids(PASIENTER, antUs, FERDIG, antNeiTakk, antIkkeMott)
            End If

            ' The Symfoni tab filters like the others, but its translate routine takes no
            ' counters.
            If SSTab.SelectedTab.Name = tabSymfoni.Name Then
                If sHeading.IndexOf(UpgradeSupport.LoadResString(4757)) > -1 Then
                    sHeading = sHeading.Remove(sHeading.IndexOf(UpgradeSupport.LoadResString(4757)), UpgradeSupport.LoadResString(4757).Length)
                End If
                gridSymfoni.Caption = "Symfoni" & sHeading.Replace(":", "")
                ' Fjerne tomme rader
                Dim dtArr As DataTable = arrGrid.DataTable
                Dim filteredrows As DataRow()
                filteredrows = dtArr.Select("[8] <> ''")
                dtArr = dtArr.Clone()
                For Each row As DataRow In filteredrows
                    dtArr.ImportRow(row)
                Next
                gridSymfoni.DataSource = dtArr
                ' Slutt fjerning
                gridSymfoni.Rebind(True)
                TranslateSymfoniGrid()
            End If

            ' The bar is reset only after every grid has been bound.
            PBar.Value = 0
            System.Windows.Forms.Application.DoEvents()

            If chkUS.CheckState = CheckState.Unchecked Then
                ' debAdd and debText name the divisor in the formula text: completed only, or
                ' completed plus examined when chkUS is checked.
                debAdd = LoadResString(4538) & " "
                debText = LoadResString(4539)
            Else
                debAdd = LoadResString(4540) & " "
                debText = LoadResString(4541)
            End If

            ' This can be negative. Example: 5 plain recalls and 8 not attended give -3.
            PasientePluss = antRecall - antIkkeMott

            ' Summary layout: column 1 is the label, 2 the count, 3 and 6 the formula text, 4 the
            ' basis, and 5 the value. A "Y" in column 0 marks a section title row.
            Dim iRow As Integer = C1TDBGrid0.AddRows(1)
            ' Summary rows are appended to C1TDBGrid0 one by one, so their order on screen is the
            ' order of these calls.
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4542) & ":"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4543)
            ' PASIENTER here is the kept count after every drop and subtraction in the loop.
            C1TDBGrid0(iRow, 2) = CStr(PASIENTER)
            C1TDBGrid0(iRow, 3) = LoadResString(4544)

            ' Rows added and left empty act as spacers.
            iRow = C1TDBGrid0.AddRows(1)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4545)
            ' antRecallUs counts later recalls and appointments for patients examined at some
            ' point up to the end of the period.
            C1TDBGrid0(iRow, 2) = CStr(antRecallUs)
            C1TDBGrid0(iRow, 3) = LoadResString(4546)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4547)
            ' FERDIG is still the plain completed count here; the chkUS adjustment comes later.
            C1TDBGrid0(iRow, 2) = CStr(FERDIG)
            C1TDBGrid0(iRow, 3) = LoadResString(4539)

            iRow = C1TDBGrid0.AddRows(1)

            ' With chkUS checked, examined patients are listed here and included in the coverage
            ' total. Unchecked, they are listed later among those not seen and added to that total
            ' instead.
            If chkUS.CheckState = CheckState.Checked Then
                C1TDBGrid0(iRow, 1) = LoadResString(4548)
                C1TDBGrid0(iRow, 2) = CStr(UNDERSØKT)
                C1TDBGrid0(iRow, 3) = LoadResString(4549)

                iRow = C1TDBGrid0.AddRows(1)

                C1TDBGrid0(iRow, 1) = LoadResString(4768)
                ' Example: 40 completed and 10 examined show 50 on this row.
                C1TDBGrid0(iRow, 2) = CStr(FERDIG + UNDERSØKT)
                C1TDBGrid0(iRow, 3) = LoadResString(4541)

                iRow = C1TDBGrid0.AddRows(1)

                C1TDBGrid0(iRow, 1) = "Undersøkt siste 2 år"
                ' This receives the whole fetched table, including patients dropped from the grid.
                C1TDBGrid0(iRow, 2) = GetExaminedTreatmentLastYears(dsPatients.Tables(0), 2)
                C1TDBGrid0(iRow, 3) = ""

                iRow = C1TDBGrid0.AddRows(1)

                C1TDBGrid0(iRow, 1) = LoadResString(4769)
                C1TDBGrid0(iRow, 2) = CStr(antRecallPeriode)
                C1TDBGrid0(iRow, 3) = LoadResString(4770)

                iRow = C1TDBGrid0.AddRows(1)
                C1TDBGrid0(iRow, 1) = LoadResString(4550)
                C1TDBGrid0(iRow, 2) = CStr(antRecallUs + antRecallPeriode + FERDIG + UNDERSØKT)
                C1TDBGrid0(iRow, 3) = LoadResString(4551)
                C1TDBGrid0(iRow, 4) = LoadResString(4553)
                ' Coverage in percent. Example: 10 + 5 + 60 + 15 = 90 out of 120 patients gives
                ' 75.0.
                C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(antRecallUs + antRecallPeriode + FERDIG + UNDERSØKT, PASIENTER) * 100, "0.0")
                C1TDBGrid0(iRow, 6) = LoadResString(4554)
            Else
                ' Without chkUS, the examined row is left out here and printed further down among
                ' those not seen.
                iRow = C1TDBGrid0.AddRows(1)

                C1TDBGrid0(iRow, 1) = "Undersøkt siste 2 år"
                C1TDBGrid0(iRow, 2) = GetExaminedTreatmentLastYears(dsPatients.Tables(0), 2)
                C1TDBGrid0(iRow, 3) = ""

                iRow = C1TDBGrid0.AddRows(1)

                C1TDBGrid0(iRow, 1) = LoadResString(4769)
                C1TDBGrid0(iRow, 2) = CStr(antRecallPeriode)
                C1TDBGrid0(iRow, 3) = LoadResString(4770)

                iRow = C1TDBGrid0.AddRows(1)

                C1TDBGrid0(iRow, 1) = LoadResString(4550)
                ' Example: 10 recall-examined, 5 recall in period and 60 completed give 75; over
                ' 120 patients that is 62.5.
                C1TDBGrid0(iRow, 2) = CStr(antRecallUs + antRecallPeriode + FERDIG)
                C1TDBGrid0(iRow, 3) = LoadResString(4552)
                C1TDBGrid0(iRow, 4) = LoadResString(4553)
                ' Same coverage ratio, but without UNDERSØKT in the numerator.
                C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(antRecallUs + antRecallPeriode + FERDIG, PASIENTER) * 100, "0.0")
                C1TDBGrid0(iRow, 6) = LoadResString(4554)
            End If

            iRow = C1TDBGrid0.AddRows(1)

            iRow = C1TDBGrid0.AddRows(1)
            ' antIkkeMott includes any not-attended patient later marked completed, since both
            ' counts were kept.
            C1TDBGrid0(iRow, 1) = LoadResString(4557)
            C1TDBGrid0(iRow, 2) = CStr(antIkkeMott)
            C1TDBGrid0(iRow, 3) = LoadResString(4558)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4559)
            C1TDBGrid0(iRow, 2) = CStr(antNeiTakk)
            C1TDBGrid0(iRow, 3) = LoadResString(4560)

            ' The Then branch is empty: the examined row is added only when chkUS is unchecked.
            If chkUS.CheckState = CheckState.Checked Then
            Else
                iRow = C1TDBGrid0.AddRows(1)
                C1TDBGrid0(iRow, 1) = LoadResString(4548)
                C1TDBGrid0(iRow, 2) = CStr(UNDERSØKT)
                C1TDBGrid0(iRow, 3) = LoadResString(4549)
            End If

            iRow = C1TDBGrid0.AddRows(1)
            ' antKontroll counts later recalls and appointments for patients never examined up to
            ' the end of the period.
            C1TDBGrid0(iRow, 1) = LoadResString(4771)
            C1TDBGrid0(iRow, 2) = CStr(antKontroll)
            C1TDBGrid0(iRow, 3) = LoadResString(4772)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4773)
            ' PasientePluss is printed as it is, negative or not.
            C1TDBGrid0(iRow, 2) = CStr(PasientePluss)
            C1TDBGrid0(iRow, 3) = LoadResString(4774)
            iRow = C1TDBGrid0.AddRows(1)

            If chkUS.CheckState = CheckState.Checked Then
                C1TDBGrid0(iRow, 1) = LoadResString(4561)
                ' The non-attending groups are summed here. A negative PasientePluss lowers this
                ' total.
                C1TDBGrid0(iRow, 2) = CStr(antIkkeMott + antNeiTakk + antKontroll + PasientePluss)
                C1TDBGrid0(iRow, 3) = LoadResString(4562)
                C1TDBGrid0(iRow, 4) = LoadResString(4553)
                ' Example: 8 not attended, 3 declined, 4 control and -3 give 12; over 120 patients
                ' that is 10.0.
                C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(antIkkeMott + antNeiTakk + antKontroll + PasientePluss, PASIENTER) * 100, "0.0")
                C1TDBGrid0(iRow, 6) = LoadResString(4563)
            Else
                C1TDBGrid0(iRow, 1) = LoadResString(4561)
                ' Example: 8 + 3 + 10 examined + 4 + (-3) gives 22 when chkUS is unchecked.
                C1TDBGrid0(iRow, 2) = CStr(antIkkeMott + antNeiTakk + UNDERSØKT + antKontroll + PasientePluss)
                C1TDBGrid0(iRow, 3) = LoadResString(4775)
                C1TDBGrid0(iRow, 4) = LoadResString(4553)
                C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(antIkkeMott + antNeiTakk + UNDERSØKT + antKontroll + PasientePluss, PASIENTER) * 100, "0.0")
                C1TDBGrid0(iRow, 6) = LoadResString(4563)
            End If

            If chkUS.CheckState = CheckState.Checked Then
                ' From here on, when chkUS is checked, FERDIG includes UNDERSØKT. Every average
                ' and percentage below then divides by completed plus examined patients. Example:
                ' 40 completed and 10 examined give a divisor of 50. The attendance rows above
                ' still use the separate counts, so this step has to stay after them.
                FERDIG = FERDIG + UNDERSØKT
            End If

            ' This spacer row is added before the main-figures check, so it appears in both
            ' layouts.
            iRow = C1TDBGrid0.AddRows(1)

            ' With main figures only, the clinical sections are skipped. FERDIG has already been
            ' adjusted for the caller.
            If chkVisHovedtall.Checked Then
                ' Return skips every clinical section. The ByRef counters already hold their final
                ' values, FERDIG included.
                Return
            End If

            iRow = C1TDBGrid0.AddRows(1)

            ' The initial-caries block is shown only when OpusLang is 0.
            If UpgradeSupport.OpusLang = 0 Then
                C1TDBGrid0(iRow, 0) = "Y"
                C1TDBGrid0(iRow, 1) = "Initialkaries:"

                iRow = C1TDBGrid0.AddRows(1)
                ' Patients with DMFT 0 who still have D1 or D2 caries, counted in the loop.
                C1TDBGrid0(iRow, 1) = "Totalt antall pasienter med DMFT=0 med initialkaries"
                C1TDBGrid0(iRow, 2) = CStr(_patientCountWithInitialCariesD1OrD2AndDMFT0)

                iRow = C1TDBGrid0.AddRows(1)
                C1TDBGrid0(iRow, 1) = "DT D1"
                C1TDBGrid0(iRow, 2) = CStr(_teethWithCariesD1)

                iRow = C1TDBGrid0.AddRows(1)
                C1TDBGrid0(iRow, 1) = "DT D2"
                C1TDBGrid0(iRow, 2) = CStr(_teethWithCariesD2)

                iRow = C1TDBGrid0.AddRows(1)

                iRow = C1TDBGrid0.AddRows(1)
            End If

            ' Whichever branch ran, iRow points at an empty row here, which becomes the section
            ' title.
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4564) & ":"
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4565)
            ' Example: 60 DMFT plus 10 ST over 50 patients gives 1.4.
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST)
            C1TDBGrid0(iRow, 3) = LoadResString(4566)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' The average includes ST. Example: DT 30, MT 5, FT 25 and ST 10 over 50 patients
            ' gives 1.4.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4565) & " / " & debText

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4569)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.ST)
            C1TDBGrid0(iRow, 3) = LoadResString(4569)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Example: 10 ST over 50 patients gives 0.2.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.ST, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4569) & " / " & debText

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4570)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DT)
            C1TDBGrid0(iRow, 3) = LoadResString(4570)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Decayed teeth per patient. Example: 30 over 50 gives 0.6.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4570) & " / " & debText

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4571)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.MT)
            C1TDBGrid0(iRow, 3) = LoadResString(4571)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Missing teeth per patient over the same divisor.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.MT, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4571) & " / " & debText

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4572)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.FT)
            C1TDBGrid0(iRow, 3) = LoadResString(4572)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Filled teeth per patient over the same divisor.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.FT, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4572) & " / " & debText

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "DFT"
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DT + THStatBas.FT)
            C1TDBGrid0(iRow, 3) = "DFT = DT + FT"
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Example: DT 30 and FT 25 over 50 patients give 55 and an average of 1.1.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT + THStatBas.FT, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = "DFT / " & debText

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4573)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT)
            C1TDBGrid0(iRow, 3) = "DMFT = DT + MT + FT"
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' DMFT without ST. Example: 60 over 50 patients gives 1.2.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT + THStatBas.MT + THStatBas.FT, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4573) & " / " & debText
            ' The list holds one DMFT value per patient who reached the clinical block, including
            ' zeros for patients skipped by the Libretto check.
            Dim sic As Double = Convert.ToDouble(CalculateSiCIndex(dmftValues))

            iRow = C1TDBGrid0.AddRows(1)
            ' The same SiC value is shown in both the count and the value column.
            C1TDBGrid0(iRow, 1) = "SiC Index"
            C1TDBGrid0(iRow, 2) = CStr(sic)
            C1TDBGrid0(iRow, 3) = ""
            C1TDBGrid0(iRow, 4) = ""
            C1TDBGrid0(iRow, 5) = CStr(sic)
            C1TDBGrid0(iRow, 6) = ""

            iRow = C1TDBGrid0.AddRows(1)

            ' The DMFS section appears only while VisDMFSChk is ticked.
            If VisDMFSChk.CheckState = CheckState.Checked Then
                iRow = C1TDBGrid0.AddRows(1)
                C1TDBGrid0(iRow, 0) = "Y"
                C1TDBGrid0(iRow, 1) = LoadResString(4716) & ":"
                iRow = C1TDBGrid0.AddRows(1)
                C1TDBGrid0(iRow, 1) = "DMFS"
                ' THStatBas.DMFS is zeroed at the start but not added to in this method, so this
                ' row shows what THStatBas holds after the loop.
                C1TDBGrid0(iRow, 2) = CStr(THStatBas.DMFS)
                C1TDBGrid0(iRow, 3) = "DMFS = DS + MS + FS"
                C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
                C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFS, FERDIG), "0.0")
                C1TDBGrid0(iRow, 6) = "DMFS / " & debText

                iRow = C1TDBGrid0.AddRows(1)
            End If

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4575) & ":"
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4576)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.FLATERFYLT)
            C1TDBGrid0(iRow, 3) = LoadResString(4577)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Filled surfaces per patient over FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.FLATERFYLT, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4577) & " / " & debText

            iRow = C1TDBGrid0.AddRows(1)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4578) & ":"
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4579)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DMFT0)
            C1TDBGrid0(iRow, 3) = LoadResString(4580)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' Example: 20 DMFT-0 patients out of 50 give 40.0.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFT0, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4580) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4582)
            ' The four DMFT bands are added together to give the DMFT 1-or-more count.
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DMFT1TIL4 + THStatBas.DMFT5TIL9 + THStatBas.DMFT10TIL14 + THStatBas.DMFT15PLUSS)
            C1TDBGrid0(iRow, 3) = LoadResString(4583)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' Example: 30 patients in the bands over 50 gives 60.0.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFT1TIL4 + THStatBas.DMFT5TIL9 + THStatBas.DMFT10TIL14 + THStatBas.DMFT15PLUSS, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4584) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4585)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DMFT1TIL4)
            C1TDBGrid0(iRow, 3) = LoadResString(4586)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' The DMFT 1 to 4 band as a percentage of FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFT1TIL4, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4586) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4587)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DMFT5TIL9)
            C1TDBGrid0(iRow, 3) = LoadResString(4588)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' The DMFT 5 to 9 band, same divisor.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFT5TIL9, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4588) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4589)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DMFT10TIL14)
            C1TDBGrid0(iRow, 3) = LoadResString(4590)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' The DMFT 10 to 14 band, same divisor.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFT10TIL14, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4590) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4591)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DMFT15PLUSS)
            C1TDBGrid0(iRow, 3) = LoadResString(4592)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' The DMFT 15-or-more band, same divisor.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DMFT15PLUSS, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4592) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4593) & ":"
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4594)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DT0)
            C1TDBGrid0(iRow, 3) = LoadResString(4595)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' DT bands: patients with DT 0 as a percentage of FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT0, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4595) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4596)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DT1TIL2)
            C1TDBGrid0(iRow, 3) = LoadResString(4597)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' The DT 1 to 2 band.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT1TIL2, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4597) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4598)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DT3TIL4)
            C1TDBGrid0(iRow, 3) = LoadResString(4599)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' The DT 3 to 4 band.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT3TIL4, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4599) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4600)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DT5PLUSS)
            C1TDBGrid0(iRow, 3) = LoadResString(4601)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' The DT 5-or-more band.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT5PLUSS, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4601) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4602) & ":"
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4603)
            ' Patients without approximal D or F. Example: 50 patients, of whom 12 have approximal
            ' D or F, leaves 38, shown as 76.0.
            C1TDBGrid0(iRow, 2) = CStr(FERDIG - THStatBas.D_F_APROX1PLUSS)
            C1TDBGrid0(iRow, 3) = LoadResString(4604)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(FERDIG - THStatBas.D_F_APROX1PLUSS, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4605) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4606)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.D_F_APROX1PLUSS)
            C1TDBGrid0(iRow, 3) = LoadResString(4607)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' Example: 12 out of 50 gives 24.0, the complement of the row above.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D_F_APROX1PLUSS, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4607) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4609) & ":"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "DS-a"
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.D_APROX)
            C1TDBGrid0(iRow, 3) = "D_APROX"
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Approximal decayed surfaces per patient, over FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D_APROX, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = "D_APROX / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "FS-a"
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.F_APROX)
            C1TDBGrid0(iRow, 3) = "F_APROX"
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Approximal filled surfaces per patient, over FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.F_APROX, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = "F_APROX / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4608)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.D_F_APROX)
            C1TDBGrid0(iRow, 3) = LoadResString(4610)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Approximal D plus F surfaces per patient over FERDIG. The next row shows the same
            ' count over a different divisor.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D_F_APROX, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4605) & " / " & debText

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4608)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.D_F_APROX)
            C1TDBGrid0(iRow, 3) = LoadResString(4610)
            C1TDBGrid0(iRow, 4) = LoadResString(4611)
            ' This row divides by the patients with at least one approximal D or F instead of by
            ' all patients. Example: 30 surfaces over 12 patients give 2.5.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D_F_APROX, THStatBas.D_F_APROX1PLUSS), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4605) & " / " & LoadResString(4607)

            iRow = C1TDBGrid0.AddRows(1)
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4722) & ":"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4723)
            ' Patients without approximal D1 or D2. Example: 50 patients of whom 8 have some gives
            ' 42, or 84.0.
            C1TDBGrid0(iRow, 2) = CStr(FERDIG - THStatBas.D1_D2_APROX1PLUSS)
            C1TDBGrid0(iRow, 3) = LoadResString(4727)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(FERDIG - THStatBas.D1_D2_APROX1PLUSS, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4728) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4724)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.D1_D2_APROX1PLUSS)
            C1TDBGrid0(iRow, 3) = LoadResString(4729)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' Patients with approximal D1 or D2, as a percentage of FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D1_D2_APROX1PLUSS, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4729) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4725) & ":"
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4726)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.D1_D2_APROX)
            C1TDBGrid0(iRow, 3) = LoadResString(4730)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Approximal D1 or D2 surfaces per patient over FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D1_D2_APROX, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4730) & " / " & debText

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4726)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.D1_D2_APROX)
            C1TDBGrid0(iRow, 3) = LoadResString(4730)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' This row divides by the patients with at least one approximal D1 or D2 instead of by
            ' all patients.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.D1_D2_APROX, THStatBas.D1_D2_APROX1PLUSS), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4730) & " / " & LoadResString(4729)

            iRow = C1TDBGrid0.AddRows(1)
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4612) & ":"
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4613)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.OBSFL0)
            C1TDBGrid0(iRow, 3) = LoadResString(4614)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' OBSFL0 as a percentage of FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSFL0, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4614) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4615)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.OBSFL1PLUSS)
            C1TDBGrid0(iRow, 3) = LoadResString(4616)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' OBSFL1PLUSS as a percentage of FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSFL1PLUSS, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4730) & " / " & LoadResString(4729) & " * 100"

            iRow = C1TDBGrid0.AddRows(1)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4617) & ":"
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4613)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.OBSFL)
            C1TDBGrid0(iRow, 3) = LoadResString(4618)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Observation surfaces per patient over FERDIG, not multiplied by 100.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSFL, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4618) & " / " & debText

            iRow = C1TDBGrid0.AddRows(1)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4619) & ":"
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4620)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.OBSTENNER0)
            C1TDBGrid0(iRow, 3) = LoadResString(4621)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Observation-tooth bands follow, each as a percentage of FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSTENNER0, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4621) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4622)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.OBSTENNER1TIL4)
            C1TDBGrid0(iRow, 3) = LoadResString(4623)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSTENNER1TIL4, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4623) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4624)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.OBSTENNER5TIL9)
            C1TDBGrid0(iRow, 3) = LoadResString(4625)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSTENNER5TIL9, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4625) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4626)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.OBSTENNER10PLUSS)
            C1TDBGrid0(iRow, 3) = LoadResString(4627)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSTENNER10PLUSS, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4627) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4628) & ":"
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4628)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.OBSTENNER)
            C1TDBGrid0(iRow, 3) = LoadResString(4629)
            C1TDBGrid0(iRow, 4) = LoadResString(4567) & " " & debAdd & LoadResString(4568)
            ' Observation teeth per patient over FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.OBSTENNER, FERDIG), "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4629) & " / " & debText

            iRow = C1TDBGrid0.AddRows(1)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4630) & ":"
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4631)
            ' OI3 is also handed back through ByRef. Example: 5 out of 50 gives 10.0.
            C1TDBGrid0(iRow, 2) = CStr(OI3)
            C1TDBGrid0(iRow, 3) = LoadResString(4632)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(OI3, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4632) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4644) & ":"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4645)
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DT0MFT1PLUSS)
            C1TDBGrid0(iRow, 3) = LoadResString(4646)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' DT0MFT1PLUSS as a percentage of FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DT0MFT1PLUSS, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4646) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"

            C1TDBGrid0(iRow, 1) = LoadResString(4762)
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4763)
            ' Only the first slot of DistDFST is shown.
            C1TDBGrid0(iRow, 2) = CStr(THStatBas.DistDFST(0))
            C1TDBGrid0(iRow, 3) = LoadResString(4646)
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DistDFST(0), FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4646) & " / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"

            C1TDBGrid0(iRow, 1) = LoadResString(4641)
            ' M serves first as the loop value and then as the sum of the tail slots.
            Dim M As Integer = 0

            ' DistDFT is read at indices 0 to 32, and the surface distributions at 0 to 64, so
            ' each array needs at least that many slots. Values 0 to 24 get their own row, and the
            ' rest are summed into one ">24" row.
            For M = 0 To 24
                iRow = C1TDBGrid0.AddRows(1)
                ' One row per DFT value 0 to 24, each as a share of FERDIG.
                C1TDBGrid0(iRow, 1) = LoadResString(4640) & " = " & M
                C1TDBGrid0(iRow, 2) = CStr(THStatBas.DistDFT(M))
                C1TDBGrid0(iRow, 3) = LoadResString(4640) & M
                C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DistDFT(M), FERDIG) * 100, "0.0")
                C1TDBGrid0(iRow, 6) = LoadResString(4640) & M & " / " & debText & " * 100"
            Next M

            ' M switches from loop counter to the sum of the tail slots.
            M = 0
            ' Example: slots 25 to 32 holding 1, 2 and 0s give a >24 row of 3.
            For i As Integer = 25 To 32
                M = M + THStatBas.DistDFT(i)
            Next i

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4640) & " > 24"
            C1TDBGrid0(iRow, 2) = CStr(M)
            C1TDBGrid0(iRow, 3) = LoadResString(4640) & ">24"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(M, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4640) & ">24 / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            iRow = C1TDBGrid0.AddRows(1)

            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4765)

            ' The DS-a distribution follows the same pattern, with a tail from 25 to 64.
            For M = 0 To 24
                iRow = C1TDBGrid0.AddRows(1)
                C1TDBGrid0(iRow, 1) = "DS-a = " & CStr(M)
                C1TDBGrid0(iRow, 2) = CStr(THStatBas.DistDSa(M))
                C1TDBGrid0(iRow, 3) = "DS-a" & M
                C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DistDSa(M), FERDIG) * 100, "0.0")
                C1TDBGrid0(iRow, 6) = "DS-a" & M & " / " & debText & " * 100"
            Next M

            M = 0

            ' Slots 25 to 64 are summed into the >24 row.
            For i As Integer = 25 To 64
                M = M + THStatBas.DistDSa(i)
            Next i

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "DS-a > 24"
            C1TDBGrid0(iRow, 2) = CStr(M)
            C1TDBGrid0(iRow, 3) = "DS-a>24"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            ' The tail count as a share of FERDIG.
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(M, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = "DS-a>24 / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            iRow = C1TDBGrid0.AddRows(1)

            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4766)

            ' The FS-a distribution, laid out like DS-a.
            For M = 0 To 24
                iRow = C1TDBGrid0.AddRows(1)
                C1TDBGrid0(iRow, 1) = "FS-a = " & CStr(M)
                C1TDBGrid0(iRow, 2) = CStr(THStatBas.DistFSa(M))
                C1TDBGrid0(iRow, 3) = "FS-a" & M
                C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DistFSa(M), FERDIG) * 100, "0.0")
                C1TDBGrid0(iRow, 6) = "FS-a" & M & " / " & debText & " * 100"
            Next M

            M = 0

            ' Slots 25 to 64 are summed into the FS-a >24 row.
            For i As Integer = 25 To 64
                M = M + THStatBas.DistFSa(i)
            Next i

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "FS-a > 24"
            C1TDBGrid0(iRow, 2) = CStr(M)
            C1TDBGrid0(iRow, 3) = "FS-a>24"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(M, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = "FS-a>24 / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            iRow = C1TDBGrid0.AddRows(1)

            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = LoadResString(4602)

            ' The approximal D+F distribution, with the same layout.
            For M = 0 To 24
                iRow = C1TDBGrid0.AddRows(1)
                C1TDBGrid0(iRow, 1) = LoadResString(4608) & " = " & CStr(M)
                C1TDBGrid0(iRow, 2) = CStr(THStatBas.DistDFSa(M))
                C1TDBGrid0(iRow, 3) = LoadResString(4608) & M
                C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DistDFSa(M), FERDIG) * 100, "0.0")
                C1TDBGrid0(iRow, 6) = LoadResString(4608) & M & " / " & debText & " * 100"
            Next M

            M = 0
            ' Slots 25 to 64 are summed into the D+F >24 row.
            For i As Integer = 25 To 64
                M = M + THStatBas.DistDFSa(i)
            Next i
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = LoadResString(4608) & " > 24"
            C1TDBGrid0(iRow, 2) = CStr(M)
            C1TDBGrid0(iRow, 3) = LoadResString(4608) & ">24"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(M, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = LoadResString(4608) & ">24 / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)

            ' The DMFS distribution appears only with VisDMFSChk ticked, like the DMFS total
            ' above.
            If VisDMFSChk.CheckState = CheckState.Checked Then
                iRow = C1TDBGrid0.AddRows(1)
                C1TDBGrid0(iRow, 0) = "Y"

                C1TDBGrid0(iRow, 1) = LoadResString(4717)

                For M = 0 To 24
                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = "DMFS = " & CStr(M)
                    C1TDBGrid0(iRow, 2) = CStr(THStatBas.DistDMFS(M))
                    C1TDBGrid0(iRow, 3) = "DMFS" & M
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(THStatBas.DistDMFS(M), FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = "DMFS" & M & " / " & debText & " * 100"
                Next M

                M = 0
                ' Slots 25 to 64 are summed into the DMFS >24 row.
                For i As Integer = 25 To 64
                    M = M + THStatBas.DistDMFS(i)
                Next i

                iRow = C1TDBGrid0.AddRows(1)
                C1TDBGrid0(iRow, 1) = "DMFS > 24"
                C1TDBGrid0(iRow, 2) = CStr(M)
                C1TDBGrid0(iRow, 3) = "DMFS>24"
                C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(M, FERDIG) * 100, "0.0")
                C1TDBGrid0(iRow, 6) = "DMFS>24 / " & debText & " * 100"

                iRow = C1TDBGrid0.AddRows(1)
            End If

            ' OpusLang 1 shows CPITN 1 to 3 together with the tobacco and risk rows. Any other
            ' value shows CPITN 0 to 4 and no tobacco or risk rows, although both were counted in
            ' the loop.
            Select Case UpgradeSupport.OpusLang

                ' OpusLang 1 prints CPITN codes 1 to 3, tobacco codes 1 to 4 and risk codes 1 to
                ' 3, where risk 3 includes extreme high.
                Case 1
                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 0) = "Y"

                    C1TDBGrid0(iRow, 1) = LoadResString(4634) & ":"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4636)
                    C1TDBGrid0(iRow, 2) = CStr(CpitnBlodning)
                    C1TDBGrid0(iRow, 3) = LoadResString(4639) & "1"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(CpitnBlodning, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4639) & "1 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4637)
                    C1TDBGrid0(iRow, 2) = CStr(CpitnStein)
                    C1TDBGrid0(iRow, 3) = LoadResString(4639) & "2"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(CpitnStein, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4639) & "2 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4638)
                    C1TDBGrid0(iRow, 2) = CStr(CpitnEmalje)
                    C1TDBGrid0(iRow, 3) = LoadResString(4639) & "3"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(CpitnEmalje, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4639) & "3 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 0) = "Y"
                    C1TDBGrid0(iRow, 1) = LoadResString(4732) & ":"

                    ' Tobacco rows start at code 1, so TobakkIkkeSpurt is not shown.
                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4735)
                    C1TDBGrid0(iRow, 2) = CStr(TobakkIngen)
                    C1TDBGrid0(iRow, 3) = LoadResString(4733) & "1"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(TobakkIngen, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4733) & "1 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4736)
                    C1TDBGrid0(iRow, 2) = CStr(TobakkTilDels)
                    C1TDBGrid0(iRow, 3) = LoadResString(4733) & "2"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(TobakkTilDels, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4733) & "2 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4737)
                    C1TDBGrid0(iRow, 2) = CStr(TobakkRokerIkke)
                    C1TDBGrid0(iRow, 3) = LoadResString(4733) & "3"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(TobakkRokerIkke, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4733) & "3 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4738)
                    C1TDBGrid0(iRow, 2) = CStr(TobakkRoker)
                    C1TDBGrid0(iRow, 3) = LoadResString(4733) & "4"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(TobakkRoker, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4733) & "4 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 0) = "Y"
                    C1TDBGrid0(iRow, 1) = LoadResString(4739) & ":"

                    ' Risk rows start at low, so FOrisikoUkjent is not shown.
                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4742)
                    C1TDBGrid0(iRow, 2) = CStr(FOrisikoLav)
                    C1TDBGrid0(iRow, 3) = LoadResString(4740) & "1"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(FOrisikoLav, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4740) & "1 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4743)
                    C1TDBGrid0(iRow, 2) = CStr(FOrisikoMiddels)
                    C1TDBGrid0(iRow, 3) = LoadResString(4740) & "2"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(FOrisikoMiddels, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4740) & "2 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4744)
                    C1TDBGrid0(iRow, 2) = CStr(FOrisikoHoy)
                    C1TDBGrid0(iRow, 3) = LoadResString(4740) & "3"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(FOrisikoHoy, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4740) & "3 / " & debText & " * 100"
                ' Any other OpusLang prints all five CPITN codes and leaves out the tobacco and
                ' risk sections.
                Case Else
                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 0) = "Y"
                    C1TDBGrid0(iRow, 1) = LoadResString(4633) & ":"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4633) & " = 0"
                    C1TDBGrid0(iRow, 2) = CStr(CpitnFrisk)
                    C1TDBGrid0(iRow, 3) = LoadResString(4639) & "0"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(CpitnFrisk, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4639) & "0 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4633) & " = 1"
                    C1TDBGrid0(iRow, 2) = CStr(CpitnBlodning)
                    C1TDBGrid0(iRow, 3) = LoadResString(4639) & "1"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(CpitnBlodning, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4639) & "1 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4633) & " = 2"
                    C1TDBGrid0(iRow, 2) = CStr(CpitnStein)
                    C1TDBGrid0(iRow, 3) = LoadResString(4639) & "2"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(CpitnStein, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4639) & "2 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4633) & " = 3"
                    C1TDBGrid0(iRow, 2) = CStr(CpitnEmalje)
                    C1TDBGrid0(iRow, 3) = LoadResString(4639) & "3"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(CpitnEmalje, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4639) & "3 / " & debText & " * 100"

                    iRow = C1TDBGrid0.AddRows(1)
                    C1TDBGrid0(iRow, 1) = LoadResString(4633) & " = 4"
                    C1TDBGrid0(iRow, 2) = CStr(CpitnPocket)
                    C1TDBGrid0(iRow, 3) = LoadResString(4639) & "4"
                    C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
                    C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(CpitnPocket, FERDIG) * 100, "0.0")
                    C1TDBGrid0(iRow, 6) = LoadResString(4639) & "4 / " & debText & " * 100"
            End Select

            ' The BSI section is printed for every OpusLang value.
            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 0) = "Y"
            C1TDBGrid0(iRow, 1) = "BSI:"

            iRow = C1TDBGrid0.AddRows(1)
            ' One row per BSI value, each as a share of FERDIG. Example: 5 of 50 gives 10.0.
            C1TDBGrid0(iRow, 1) = "BSI = 0"
            C1TDBGrid0(iRow, 2) = CStr(BSI0)
            C1TDBGrid0(iRow, 3) = "BSI0"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(BSI0, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = "BSI0 / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "BSI = 1"
            C1TDBGrid0(iRow, 2) = CStr(BSI1)
            C1TDBGrid0(iRow, 3) = "BSI1"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(BSI1, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = "BSI1 / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "BSI = 2"
            C1TDBGrid0(iRow, 2) = CStr(BSI2)
            C1TDBGrid0(iRow, 3) = "BSI2"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(BSI2, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = "BSI2 / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "BSI = 3"
            C1TDBGrid0(iRow, 2) = CStr(BSI3)
            C1TDBGrid0(iRow, 3) = "BSI3"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(BSI3, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = "BSI3 / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "BSI = 4"
            C1TDBGrid0(iRow, 2) = CStr(BSI4)
            C1TDBGrid0(iRow, 3) = "BSI4"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(BSI4, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = "BSI4 / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "BSI = 5"
            C1TDBGrid0(iRow, 2) = CStr(BSI5)
            C1TDBGrid0(iRow, 3) = "BSI5"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(BSI5, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = "BSI5 / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "BSI = 6"
            C1TDBGrid0(iRow, 2) = CStr(BSI6)
            C1TDBGrid0(iRow, 3) = "BSI6"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(BSI6, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = "BSI6 / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "BSI = 7"
            C1TDBGrid0(iRow, 2) = CStr(BSI7)
            C1TDBGrid0(iRow, 3) = "BSI7"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(BSI7, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = "BSI7 / " & debText & " * 100"

            iRow = C1TDBGrid0.AddRows(1)
            C1TDBGrid0(iRow, 1) = "BSI = 8"
            C1TDBGrid0(iRow, 2) = CStr(BSI8)
            C1TDBGrid0(iRow, 3) = "BSI8"
            C1TDBGrid0(iRow, 4) = LoadResString(4581) & " " & debAdd & LoadResString(4568)
            C1TDBGrid0(iRow, 5) = VB6.Format(THStatBas.NullDiv(BSI8, FERDIG) * 100, "0.0")
            C1TDBGrid0(iRow, 6) = "BSI8 / " & debText & " * 100"
        End If
        ' Exit Sub keeps normal runs from falling into the handler.
        Exit Sub
' Errors are reported with this location and then cleared. The method returns normally, leaving
' the grids and ByRef counters as far as they had got.
ErrorHandler:
        ' The error is only reported, not raised again, so a caller expecting counters gets
        ' whatever had been set before the failure.
        VisErr("frmRptTHD, HentData")
        Err.Clear()

    End Sub
#End Region
End Class
