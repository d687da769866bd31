#Region "Imports"

Imports System.Text
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

#End Region

Partial Friend Class frmSnomedToothHealthStatus
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Selects the patients for the chosen period and form filters. Each patient is classed as
    ''' declined, absent or completed. Index values for completed patients go into the patient grids
    ''' and the module totals. When bPutInGrin is True, the summary is written to
    ''' gridSNOMEDStatistics. PASIENTER, FERDIG, UNDERSØKT and OI3 return counts to the caller
    ''' through ByRef.
    ''' </summary>
    Private Sub HentData(Optional ByRef bPutInGrin As Boolean = True, Optional ByRef PASIENTER As Long = 0, Optional ByRef FERDIG As Long = 0, Optional ByRef UNDERSØKT As Long = 0, Optional ByRef OI3 As Long = 0, Optional ByRef GrenseMT As Integer = 0)

        ' Any runtime error in the filter building, the patient loop or the summary fill jumps to
        ' ErrorHandler at the end, which reports the error and returns. Only the personal-number
        ' formatting inside the loop switches to Resume Next for a moment, and it then hands
        ' control straight back to this handler.
        On Error GoTo ErrorHandler
        ' S1 is the SELECT column list, S2 holds the single class, cohort, age or group condition
        ' chosen below, and S3 holds the personal number text for grid column 3. The option
        ' branches form one If/ElseIf chain, so at most one such condition reaches the query.
        Dim S1 As String
        Dim S2 As String = ""
        Dim S3 As String
        ' intTid holds the values returned by SettTobakk, SettRisiko, SettCPITN and SettBSI for
        ' the current patient, one after another. Each value is read before the next call
        ' overwrites it. A value of -1 is shown as a blank cell.
        Dim intTid As Long
        ' iOI takes the value from SettOI. Unlike intTid it is a Short, and only the value 3 is
        ' counted from it.
        Dim iOI As Short
        Dim sConnDID As String

        ' sDate1 and sDate2 first hold the birth-date bounds that are written into S2. Inside the
        ' patient loop sDate1 is reused, first for the birth date text and then for the recall
        ' text. Its value from the filter step is therefore never read inside the loop.
        Dim sDate1 As String = ""
        Dim sDate2 As String = ""

        Dim TestDato As Date

        Dim iCount As Integer

        Dim rstPasienter As New ADODB.Recordset
        Dim strSQL As String = ""

        Dim sExtraBRO As String = ""

        ' These are the period bounds as SQL literals, at 00:00:01 on the first day and 23:59:59
        ' on the last. The same two strings go into the journal subquery of the patient filter and
        ' into every SettIkkeMøtt and SettFerdig call, so the query and the per-patient checks
        ' work on one period.
        Dim sDatoTekst1 As String = ""
        Dim sDatoTekst2 As String = ""
        Dim sDatoTekst As Object
        Dim sFerdigTekst As String

        ' These hold the selected period as dates. myDateTo also sets the reference year Y for
        ' every birth-year band. It is passed as the cut-off date to RegNeiTakk, SjekkPasient and
        ' each value lookup in the loop.
        Dim myDateFrom As Date
        Dim myDateTo As Date

        blnVelg = True
        blnManuell = False

        ' This is set True only after SettFerdig succeeds for the current patient. It gates the
        ' whole block that reads index values, so a patient who is only absent adds nothing to ST,
        ' DT, MT, FT or any value count.
        Dim bHarSkoleLog As Boolean

        ' REG counts declined patients and IKKEMØTT counts absent ones. All four are locals, so
        ' every call starts them at zero, and they fill the first rows of the summary grid.
        Dim REG As Long
        Dim IKKEMØTT As Long
        Dim IKKEMØTTAVTALE As Long
        Dim Ikkebekreftetdenttlfavtale As Long

        ' These count tobacco values 0 to 3, with value 4 counted in TobakkMeget. They change only
        ' when TaMedTobakk is set.
        Dim Tobakk0 As Long
        Dim Tobakk1 As Long
        Dim Tobakk2 As Long
        Dim Tobakk3 As Long
        Dim TobakkMeget As Long

        ' These count risk values 0, 1 and 2, and RisikoHøy takes values 3 and 4 together.
        Dim Risiko0 As Long
        Dim Risiko1 As Long
        Dim Risiko2 As Long
        Dim RisikoHøy As Long

        ' There is one count for each CPITN value from 0 to 4, filled in the loop from SettCPITN.
        Dim Cpitn0 As Long
        Dim Cpitn1 As Long
        Dim Cpitn2 As Long
        Dim Cpitn3 As Long
        Dim Cpitn4 As Long

        ' There is one count for each BSI value from 0 to 8. Each becomes its own percentage row
        ' at the end of the summary.
        Dim bssi0 As Long
        Dim bssi1 As Long
        Dim bssi2 As Long
        Dim bssi3 As Long
        Dim bssi4 As Long
        Dim bssi5 As Long
        Dim bssi6 As Long
        Dim bssi7 As Long
        Dim bssi8 As Long

        ' These are running totals of the four per-patient tooth counts. As locals with no
        ' initializer, they start at zero on each call. After every completed patient they are
        ' copied into the module fields ST, DT, MT and FT.
        Dim lngST As Long
        Dim lngDT As Long
        Dim lngMT As Long
        Dim lngFT As Long

        ' This is the row index shared by arrGrid1 and arrGrid for the patient being read. It
        ' advances once per patient, so the row at index n holds the (n+1)th patient in CustomerNo
        ' order.
        Dim returnGrense As Long
        Dim isNewRecord As Boolean
        ' This gets one number per completed patient, in the order the patients are read. It is
        ' handed to CalculateSiCIndex once the loop ends. A new list is made on each call, so an
        ' earlier run leaves nothing in it.
        Dim TotalFlaterFylt As New ArrayList

        ' The ByRef outputs are reset first, so a caller sees 0 when no patient matches.
        PASIENTER = 0
        FERDIG = 0
        UNDERSØKT = 0
        OI3 = 0

        ' The module-level totals are reset here so a second run on the same form does not add
        ' onto the first.
        DMFST = 0
        ST = 0
        DT = 0
        MT = 0
        FT = 0
        DMFT = 0

        ' The summary divides each of these band counters by FERDIG and multiplies by 100, so each
        ' is read as a number of completed patients in one band. Example: DMFT0 = 12 with FERDIG =
        ' 48 shows 25.0.
        DT0 = 0
        DT1TIL2 = 0
        DT3TIL4 = 0
        DT5PLUSS = 0
        DMFT0 = 0
        DMFT1TIL4 = 0
        DMFT5TIL9 = 0
        DMFT10TIL14 = 0
        DMFT15PLUSS = 0
        DMFT1PLUSS = 0

        ' FLATERFYLT and the approximal D/F fields are shown further down as values per completed
        ' patient. D_F_APROX1PLUSS is also the divisor of the second D_F_APROX row, and it is
        ' subtracted from FERDIG for the row of patients without such findings.
        FLATERFYLT = 0
        D_F_APROX0 = 0
        D_F_APROX1PLUSS = 0
        D_F_APROX = 0

        ' The OBSFL and OBSTENNER fields follow the same pattern. The band counts are shown as
        ' percentages of FERDIG, and the totals as averages per completed patient.
        OBSFL0 = 0
        OBSFL1PLUSS = 0
        OBSFL = 0
        OBSTENNER0 = 0
        OBSTENNER1TIL4 = 0
        OBSTENNER5TIL9 = 0
        OBSTENNER10PLUSS = 0
        OBSTENNER = 0

        ' DT0MFT1PLUSS is shown on its own count row in the summary.
        DT0MFT1PLUSS = 0

        'Toothsurface
        D1_D2_APROX1PLUSS = 0
        ' D1_D2_APROX is divided once by FERDIG and once by D1_D2_APROX1PLUSS. FERDIG minus
        ' D1_D2_APROX1PLUSS gives the count of patients without such a finding.
        D1_D2_APROX = 0
        ' D0 to D6 are summed in the loop from each patient's iD0MFT1PLUSS and iD1a to iD6a. D0
        ' takes iD0MFT1PLUSS, not iD0, because iD0 goes to ST.
        D0 = 0
        D1 = 0
        D2 = 0
        D3 = 0
        D4 = 0
        D5 = 0
        D6 = 0
        DFT = 0
        D_APROX = 0
        F_APROX = 0
        D_APROX0 = 0
        F_APROX0 = 0
        D_APROX1PLUSS = 0
        F_APROX1PLUSS = 0

        ' BSI collects the sum of the positive BSI values read in the loop. FSa and DSa collect
        ' each completed patient's iPF and ipa.
        DS = 0
        MS = 0
        FS = 0
        DFS = 0
        DMFS = 0
        DMFSS = 0
        FSa = 0
        DSa = 0
        BSI = 0

        'startdato
        If optFromTom.Checked Then
            ' With From/To checked, the two date pickers set the period and the year box is not
            ' read.
            myDateFrom = _cboDato_0.Value
            myDateTo = _cboDato_1.Value
        Else
            ' Without From/To, the period is 1 January to 31 December of the year in cboYear.
            myDateFrom = DataKonv.MakeDate(cboYear.Text, "01", "01")
            myDateTo = DataKonv.MakeDate(cboYear.Text, "12", "31")
        End If

        sConnDID = DataKonv.sqlDato(DataKonv.MakeDate("1900", "01", "01"), , "00:00:01")
        ' The end bound is set to 23:59:59 so entries timed during the last day still fall inside
        ' BETWEEN.
        sDatoTekst1 = DataKonv.sqlDato(myDateFrom, , "00:00:01")
        sDatoTekst2 = DataKonv.sqlDato(myDateTo, , "23:59:59")

        ' SubSkoleSQL gathers the school and municipality conditions. SubBehandlerSQL holds the
        ' licence-ID filter that is passed to the per-patient checks. SubRBedrSQL holds the
        ' responsibility filter that goes into the patient query. Each stays empty when nothing is
        ' selected, so it adds nothing to the SQL.
        Dim SubSkoleSQL As String = ""
        Dim SubBehandlerSQL As String = ""
        Dim SubRBedrSQL As String = ""

        ' This is the second half of the responsibility filter. It also lets in patients who have
        ' a matching journal entry in the period, and it is only ever placed straight after
        ' SubRBedrSQL.
        Dim sUnInneBehandler As String = ""
        ' One recordset variable is reused for every lookup in the selection loop. Each lookup
        ' assigns a new Recordset to it before opening.
        Dim ADOREGRBRO As ADODB.Recordset

        ' The clinician, clinic and organisation options share the same filter strings. When
        ' lstBRO is empty, the strings stay empty and no such filter is applied.
        If optBehandler.Checked Or optRegnskap.Checked Or optOrganisasjon.Checked Then
            ' This is cleared here so that only the keyword and the list built in this run remain.
            SubBehandlerSQL = ""
            If lstBRO.Items.Count > 0 Then
                ' Each option sets its three prefixes once, before any ID is appended. The loop
                ' below repeats the same option test to decide which table each selected item is
                ' looked up in.
                If optBehandler.Checked Then
                    SubBehandlerSQL = " AND BID IN ("
                    SubRBedrSQL = " AND ((RespEmployee_ID IN ("
                    ' The patient query only gets balanced brackets when SubRBedrSQL and
                    ' sUnInneBehandler are joined, in that order. After its list, SubRBedrSQL
                    ' leaves two brackets open. This fragment closes one and opens three more. The
                    ' list's own ")" and the final " ) ) ) " then close the four still open. Edit
                    ' one string and you must edit the other.
                    sUnInneBehandler = " )OR (ActorID IN (select distinct pid from journal where kode IN(24000, 4000) AND Status = 'U' AND Dato BETWEEN " & sDatoTekst1 & " AND " & sDatoTekst2 & " AND bid IN("
                ElseIf optRegnskap.Checked Then
                    SubBehandlerSQL = " AND RID IN ("
                    SubRBedrSQL = " AND ((RespBusiness_ID IN ("
                    ' This OR takes patients whose responsible employee or business is selected.
                    ' It also takes patients with a journal entry of code 24000 or 4000 and status
                    ' 'U' in the period, made under one of the selected IDs.
                    sUnInneBehandler = " )OR (ActorID IN (select distinct pid from journal where kode IN(24000, 4000) AND Status = 'U' AND Dato BETWEEN " & sDatoTekst1 & " AND " & sDatoTekst2 & " AND rid IN("
                ElseIf optOrganisasjon.Checked Then
                    SubBehandlerSQL = " AND RID IN ("
                    SubRBedrSQL = " AND ((RespBusiness_ID IN ("
                    sUnInneBehandler = " )OR (ActorID IN (select distinct pid from journal where kode IN(24000, 4000) AND Status = 'U' AND Dato BETWEEN " & sDatoTekst1 & " AND " & sDatoTekst2 & " AND rid IN("

                End If

                ' The list item data is compared with EmployeeLicenseID or BusinessLicenseID. The
                ' Patient filter in SubRBedrSQL needs ActorID values instead, so each selection is
                ' looked up to collect them.
                For iCount = 0 To lstBRO.Items.Count - 1
                    ' For a clinician, the list item data is the employee licence. It goes
                    ' unchanged into SubBehandlerSQL, sExtraBRO and the journal bid list. Only the
                    ' responsibility filter needs the Employee ActorID, which the lookup below
                    ' supplies.
                    If optBehandler.Checked Then
                        SubBehandlerSQL = SubBehandlerSQL & VB6.GetItemData(lstBRO, iCount) & ","
                        sExtraBRO = sExtraBRO & VB6.GetItemData(lstBRO, iCount) & ","
                        sUnInneBehandler = sUnInneBehandler & VB6.GetItemData(lstBRO, iCount) & ","
                        ADOREGRBRO = New ADODB.Recordset
                        ' Every Employee row with this licence adds its ActorID to SubRBedrSQL. A
                        ' licence with no Employee row adds nothing there, but it is still in the
                        ' other lists built above.
                        ADOREGRBRO.Open("SELECT ActorID, EmployeeLicenseID FROM Employee WHERE (EmployeeLicenseID = " & BNum(VB6.GetItemData(lstBRO, iCount)) & ")", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not ADOREGRBRO.EOF Then
                            While Not ADOREGRBRO.EOF
                                SubRBedrSQL = SubRBedrSQL & ADOREGRBRO.Fields("ActorID").Value & ","
                                ADOREGRBRO.MoveNext()
                            End While
                            ADOREGRBRO.Close()
                        End If
                    ElseIf optRegnskap.Checked Then
                        ' For a clinic, the item data is a business licence, and it goes unchanged
                        ' into the RID and journal rid lists.
                        SubBehandlerSQL = SubBehandlerSQL & VB6.GetItemData(lstBRO, iCount) & ","
                        sExtraBRO = sExtraBRO & VB6.GetItemData(lstBRO, iCount) & ","
                        sUnInneBehandler = sUnInneBehandler & VB6.GetItemData(lstBRO, iCount) & ","
                        ADOREGRBRO = New ADODB.Recordset
                        ' Each Business row with this licence adds its ActorID to the
                        ' responsibility list, the same way the Employee lookup does for
                        ' clinicians.
                        ADOREGRBRO.Open("SELECT BusinessLicenseID, ActorID FROM Business WHERE (BusinessLicenseID = " & BNum(VB6.GetItemData(lstBRO, iCount)) & ")", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not ADOREGRBRO.EOF Then
                            While Not ADOREGRBRO.EOF
                                SubRBedrSQL = SubRBedrSQL & ADOREGRBRO.Fields("ActorID").Value & ","
                                ADOREGRBRO.MoveNext()
                            End While
                            ADOREGRBRO.Close()
                        End If
                    ElseIf optOrganisasjon.Checked Then
                        ' For an organisation, the item data is an Enterprise_ID. The licence IDs
                        ' of all its businesses go into the RID lists. The actor IDs found in
                        ' BusinessActor go into the responsibility filter.
                        ADOREGRBRO = New ADODB.Recordset
                        ' Each business under the enterprise adds its BusinessLicenseID to the RID
                        ' list, sExtraBRO and the journal list, so one organisation item can add
                        ' many IDs. The enterprise ID itself is not put into these lists.
                        ADOREGRBRO.Open("SELECT Business.BusinessLicenseID, Business.Enterprise_ID FROM Enterprise INNER JOIN Business ON Enterprise.ActorID = Business.Enterprise_ID " & _
                                        "WHERE (Business.Enterprise_ID = " & BNum(VB6.GetItemData(lstBRO, iCount)) & ")", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not ADOREGRBRO.EOF Then
                            While Not ADOREGRBRO.EOF
                                SubBehandlerSQL = SubBehandlerSQL & ADOREGRBRO.Fields("BusinessLicenseID").Value & ","
                                sExtraBRO = sExtraBRO & ADOREGRBRO.Fields("BusinessLicenseID").Value & ","
                                sUnInneBehandler = sUnInneBehandler & ADOREGRBRO.Fields("BusinessLicenseID").Value & ","

                                ADOREGRBRO.MoveNext()
                            End While
                            ADOREGRBRO.Close()
                        End If
                        ADOREGRBRO = New ADODB.Recordset
                        ' For an organisation, the responsibility list comes from the
                        ' BusinessActor rows with this Enterprise_ID. This lookup is separate from
                        ' the licence IDs gathered just above.
                        ADOREGRBRO.Open("SELECT ActorID, Enterprise_ID FROM BusinessActor WHERE (Enterprise_ID = " & BNum(VB6.GetItemData(lstBRO, iCount)) & ")", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not ADOREGRBRO.EOF Then
                            While Not ADOREGRBRO.EOF
                                SubRBedrSQL = SubRBedrSQL & ADOREGRBRO.Fields("ActorID").Value & ","
                                ADOREGRBRO.MoveNext()
                            End While
                            ADOREGRBRO.Close()
                        End If
                    End If
                Next iCount

                ' Each ID was appended with a trailing comma. Adding ") " and then replacing ",) "
                ' removes the last comma. Example: " AND BID IN (12,34," becomes " AND BID IN
                ' (12,34) ".
                SubBehandlerSQL = SubBehandlerSQL & ") "
                SubBehandlerSQL = Replace(SubBehandlerSQL, ",) ", ") ")
                SubRBedrSQL = SubRBedrSQL & ") "
                SubRBedrSQL = Replace(SubRBedrSQL, ",) ", ") ")
                sExtraBRO = sExtraBRO & ") "
                sExtraBRO = Replace(sExtraBRO, ",) ", ") ")
                sUnInneBehandler = sUnInneBehandler & ") "
                sUnInneBehandler = Replace(sUnInneBehandler, ",) ", ") ")
                sUnInneBehandler = sUnInneBehandler & " ) ) ) "
            End If
        End If

        ' The distribution arrays are indexed by a patient's count. The bounds used here (32, 64
        ' and 160) must match the declared array bounds. As module fields, the arrays would
        ' otherwise keep the previous run's counts.
        For iCount = 0 To 32
            DistDMFST(iCount) = 0
            DistDMFT(iCount) = 0
            DistDFT(iCount) = 0
            DistDFST(iCount) = 0
            DistFT(iCount) = 0
            DistMT(iCount) = 0
            DistDT(iCount) = 0
            DistST(iCount) = 0
        Next iCount
        ' The approximal-surface arrays go up to 64. Their summary tail rows sum the counts from
        ' 25 to 64.
        For iCount = 0 To 64
            DistDFSa(iCount) = 0
            DistDSa(iCount) = 0
            DistFSa(iCount) = 0
        Next iCount
        ' The surface arrays have the largest bound of the three groups, 160.
        For iCount = 0 To 160
            DistSS(iCount) = 0
            DistDS(iCount) = 0
            DistMS(iCount) = 0
            DistFS(iCount) = 0
            DistDFS(iCount) = 0
            DistDMFS(iCount) = 0
            DistDMFSS(iCount) = 0
        Next iCount

        Dim strKjonn As String
        ' Index 1 and index 2 each add one Sex condition. Index 0, or any other index, leaves both
        ' sexes in the selection.
        Select Case CInt(Me.cboKjonn.SelectedIndex)
            Case 1 'Gutt
                strKjonn = " AND Sex = 1"
            Case 2 'Jente
                strKjonn = " AND Sex = 2"
            Case Else
                strKjonn = ""
        End Select

        ' A GrenseMT of 0 means GLBGrenseMT is used. Because the argument is ByRef, the caller's
        ' variable receives that value too.
        If GrenseMT = 0 Then
            ' GLBGrenseMT is used only when the caller passes 0 or leaves GrenseMT out. A non-zero
            ' value from the caller goes to SjekkPasient unchanged for every patient.
            GrenseMT = GLBGrenseMT
        End If

        ' An empty school list leaves SubSkoleSQL empty at this point. The municipality block
        ' below appends to it either way.
        If lstSchool.Items.Count > 0 Then
            Dim myItem As CboItemOpus
            Dim SbSkole As New StringBuilder
            Dim sSkoleFilter As String = ""
            ' Each item's ID is written as a bare number, so the IN list needs no quoting.
            For Each myItem In lstSchool.Items
                sSkoleFilter += myItem.ID.ToString + ", "
            Next
            ' Drops the trailing ", " left by the loop, so "5, 7, " becomes "5, 7". The Count > 0
            ' check keeps Remove from running on an empty string.
            sSkoleFilter = sSkoleFilter.Remove(sSkoleFilter.Length - 2)
            ' A patient matches the school filter in one of two ways. The first is current school,
            ' when the patient record was revised no later than the period end. The second is the
            ' EXISTS branch, which only applies to records revised after the period end. There, a
            ' CustomerHistory row from the period start onwards, older than the revision, naming a
            ' different school that is in the list, is what counts. A school change recorded after
            ' the period therefore does not move the patient out of the selected school's figures.
            ' CONVERT(DATE, ...) compares the date part only, so a revision later on the end day
            ' still counts as on or before it.
            SubSkoleSQL = String.Format("AND ((School_ID IN (" & sSkoleFilter & ")  AND CONVERT(DATE, p.RevDate) <= {0})", DataKonv.sqlDato(myDateTo))
            SbSkole.AppendLine(" OR EXISTS (")
            SbSkole.AppendLine(" SELECT NULL FROM CustomerHistory CH")
            SbSkole.AppendLine(" WHERE CH.Customer_ID = ActorID")
            ' This is the lower bound of the history search. Only CustomerHistory rows registered
            ' on or after the period start can place a patient in an earlier school.
            SbSkole.AppendLine(String.Format(" AND CH.RegDate >= {0}", DataKonv.sqlDato(myDateFrom)))
            ' Only history written before the current revision of the patient record counts. That
            ' history holds the school the patient had before the change.
            SbSkole.AppendLine(" AND CH.RegDate < p.RevDate")
            ' The history row must name a school other than the current one, so an unchanged
            ' school never takes this path.
            SbSkole.AppendLine(" AND CH.School_ID <> P.School_ID")
            SbSkole.AppendLine(String.Format(" AND CONVERT(DATE, p.RevDate) > {0}", DataKonv.sqlDato(myDateTo)))
            SbSkole.AppendLine(String.Format(" AND CH.School_ID IN ({0}))", sSkoleFilter))
            SubSkoleSQL += SbSkole.ToString
            ' Closes the bracket opened by "AND ((". This keeps the OR inside the school filter,
            ' so it cannot widen the rest of the WHERE clause.
            SubSkoleSQL += ")"
        End If

        ' An empty municipality list adds nothing. When the list has items, its condition is
        ' appended after any school condition already in SubSkoleSQL.
        If lstMunicipality.Items.Count > 0 Then
            Dim myItem As CboItemOpus
            Dim sKommuneFilter As String = ""
            For Each myItem In lstMunicipality.Items
                sKommuneFilter += myItem.ID.ToString + ", "
            Next
            ' This removes the trailing ", " in the same way as for schools. It cannot fail here,
            ' because the Count check ensures that at least one ID was written.
            sKommuneFilter = sKommuneFilter.Remove(sKommuneFilter.Length - 2)
            Dim sbKommune As New StringBuilder

            ' This uses the same pattern as the school filter, with postal codes mapped to
            ' municipality codes through Postadresseregister. It is added with AND. When both
            ' schools and municipalities are chosen, a patient must pass both filters.
            SubSkoleSQL += String.Format(" AND ((PostalCode IN (SELECT Postnr FROM Postadresseregister WHERE KommuneKode IN (" & sKommuneFilter & ")) AND CONVERT(DATE, p.RevDate) <= {0})", DataKonv.sqlDato(myDateTo))
            ' Here CH.RegDate is cut to its date part before the comparison with the period start.
            ' The school branch compares the full RegDate value.
            sbKommune.AppendFormat(" OR EXISTS (SELECT NULL FROM CustomerHistory CH WHERE Customer_ID = ActorID AND CONVERT(DATE, CH.RegDate) >= {0}", DataKonv.sqlDato(myDateFrom))
            sbKommune.AppendLine(" AND CH.RegDate < p.RevDate")
            ' The history row must name a postal code other than the current one, so only a change
            ' of postal code can qualify.
            sbKommune.AppendLine(" AND CH.PostalCode <> P.PostalCode")
            sbKommune.AppendLine(String.Format(" AND CONVERT(Date, p.RevDate) > {0}", DataKonv.sqlDato(myDateTo)))
            sbKommune.AppendFormat(" AND CH.PostalCode IN (SELECT Postnr FROM Postadresseregister WHERE KommuneKode IN ({0})))", sKommuneFilter)
            'Fullstendig skolefiltrering basert på kommunedata
            sbKommune.AppendLine(" OR EXISTS (SELECT NULL FROM Postadresseregister ")
            sbKommune.AppendLine(" WHERE Kommunekode IN (")
            sbKommune.AppendLine(" SELECT Kommunekode FROM Skolekretser WHERE Nr IN (")
            sbKommune.AppendLine(" SELECT NULL FROM CustomerHistory CH")
            sbKommune.AppendLine(" WHERE CH.Customer_ID = ActorID")
            sbKommune.AppendLine(String.Format(" AND CONVERT(DATE, CH.RegDate) >= {0}", DataKonv.sqlDato(myDateFrom)))
            sbKommune.AppendLine(" AND CH.RegDate < p.RevDate")
            sbKommune.AppendLine(" AND CH.School_ID <> P.School_ID")
            sbKommune.AppendLine(String.Format(" AND CONVERT(DATE, p.RevDate) > {0}))", DataKonv.sqlDato(myDateTo)))
            sbKommune.AppendFormat(" AND Kommunekode IN ({0}))", sKommuneFilter)

            SubSkoleSQL += sbKommune.ToString
            ' Closes the outer bracket of the municipality filter so its ORs stay local to it.
            SubSkoleSQL += ")"
        End If

        ' The class, cohort, age, all-ages and group options are tested in this order, and the
        ' first checked option decides S2.
        If KlasseOpt.Checked Then
            ' Single quotes are doubled so a class name with an apostrophe stays inside the SQL
            ' literal.
            S2 = " AND Class = '" & KlasseT.Text.Replace("'", "''") & "'"
        ElseIf Kull3Opt.Checked Then
            ' Each cohort option selects everyone born in one calendar year: the period's end year
            ' minus IndKull(n). Example: with end year Y and an offset of 12, birth dates run from
            ' 1 January to 31 December of Y-12.
            sDate1 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - IndKull(0)), "01", "01"), , "")
            sDate2 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - IndKull(0)), "12", "31"), , "")
            S2 = " AND BirthDate BETWEEN " & sDate1 & " AND " & sDate2
        ElseIf Kull5Opt.Checked Then
            ' The 5-year cohort builds the same one-year band as the 3-year cohort, using
            ' IndKull(1) as the offset. The 12 and 18 cohorts below use IndKull(2) and IndKull(3).
            sDate1 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - IndKull(1)), "01", "01"), , "")
            sDate2 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - IndKull(1)), "12", "31"), , "")
            S2 = " AND BirthDate BETWEEN " & sDate1 & " AND " & sDate2
        ElseIf Kull12Opt.Checked Then
            sDate1 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - IndKull(2)), "01", "01"), , "")
            sDate2 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - IndKull(2)), "12", "31"), , "")
            S2 = " AND BirthDate BETWEEN " & sDate1 & " AND " & sDate2
        ElseIf Kull18Opt.Checked Then
            sDate1 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - IndKull(3)), "01", "01"), , "")
            sDate2 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - IndKull(3)), "12", "31"), , "")
            S2 = " AND BirthDate BETWEEN " & sDate1 & " AND " & sDate2
        ElseIf btnLibrettoAllAges.Enabled And btnLibrettoAllAges.Checked Then
            ' All ages means born from the start of Y-19 to the end of Y-3, where Y is the end
            ' year of the period.
            sDate1 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - 19), "01", "01"), , "")
            ' Example: the range from Y-19 through Y-3 spans 17 birth years.
            sDate2 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - 3), "12", "31"), , "")
            S2 = " AND (BirthDate BETWEEN " & sDate1 & " AND " & sDate2 & ")"

        ElseIf AnnenAlderOpt.Checked Then 'Annen alder
            ' AlderT must hold a whole number. CShort raises an error otherwise, which goes to
            ' ErrorHandler and ends the run.
            sDate1 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - CShort(AlderT.Text)), "01", "01"), , "")
            ' Example: AlderT = 6 selects everyone born in the calendar year Y-6.
            sDate2 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - CShort(AlderT.Text)), "12", "31"), , "")
            S2 = " AND BirthDate BETWEEN " & sDate1 & " AND " & sDate2

        ElseIf GruppeOpt.Checked And GruppeCbo.Text = "B" Or GruppeCbo.Text = "C1" Or GruppeCbo.Text = "C2" Or GruppeCbo.Text = "E" Then
            ' The group condition comes from GetHealthGroup, called with the group text plus wC
            ' and the end-of-period literal. This branch adds no birth-date band.
            S2 = " AND " & GetHealthGroup(GruppeCbo.Text & wC, sDatoTekst2, False)

        Else
            'Gruppe A, C eller F
            If GruppeCbo.Text = "A" Then
                ' MaxA sets the earliest birth year and MinA the latest, so MaxA must not be
                ' smaller than MinA.
                sDate1 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - MaxA), "01", "01"), , "")
                ' If MaxA were 10 and MinA were 4, births from the start of Y-10 to the end of Y-4
                ' would match, which is seven birth years.
                sDate2 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - MinA), "12", "31"), , "")
            ElseIf GruppeCbo.Text = "A1" Then
                ' A1 covers the two birth years Y-2 and Y-1.
                sDate1 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - 2), "01", "01"), , "")
                sDate2 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - 1), "12", "31"), , "")
            ElseIf GruppeCbo.Text = "A2" Then
                ' A2 keeps MaxA as its earliest birth year but fixes the latest at Y-3.
                sDate1 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - MaxA), "01", "01"), , "")
                sDate2 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - 3), "12", "31"), , "")
            ElseIf GruppeCbo.Text = "D" Then
                ' D covers births in Y-20 and Y-19.
                sDate1 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - 20), "01", "01"), , "")
                sDate2 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - 19), "12", "31"), , "")
            ElseIf GruppeCbo.Text = "F" Then
                ' F uses MaxF and MinF the same way that A uses MaxA and MinA.
                sDate1 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - MaxF), "01", "01"), , "")
                sDate2 = DataKonv.sqlDato(DataKonv.MakeDate(CStr(Year(myDateTo) - MinF), "12", "31"), , "")
            End If
            ' Patients without a recorded HealthGroup are kept when their birth date falls in the
            ' band.
            S2 = " AND BirthDate BETWEEN " & sDate1 & " AND " & sDate2 & " AND " & "( " & GetHealthGroup(GruppeCbo.Text, sDatoTekst2, True) & " OR HealthGroup IS NULL)"

        End If

        ' This holds the FilterID expression that is added to the SELECT list. The loop below does
        ' not read that column.
        Dim myBehandlerFilter As String


        ' RegQuitted, RegMoved and RegDeceased are in the column list even though the WHERE clause
        ' requires all three to be NULL.
        S1 = "ActorID, CustomerNo, BirthDate, PersonalNo, LastName, FirstName, RegQuitted, RegMoved, RegDeceased"
        ' FilterID returns the selection key for the current option. The default is the business
        ' licence; organisation gives the enterprise and clinician gives the employee licence.
        myBehandlerFilter = "(SELECT TOP 1 BusinessLicenseID FROM Business WHERE Business.ActorID = p.RespBusiness_ID) AS FilterID"

        ' TOP 1 keeps each subquery to one value per patient even when several Business or
        ' Employee rows match.
        If optOrganisasjon.Checked Then
            myBehandlerFilter = "(SELECT TOP 1 Enterprise_ID FROM Business WHERE Business.ActorID = p.RespBusiness_ID) AS FilterID"
        ElseIf optBehandler.Checked Then
            myBehandlerFilter = "(SELECT TOP 1 EmployeeLicenseID FROM Employee WHERE (ActorID = p.RespEmployee_ID)) AS FilterID"
        End If

        ' ORDER BY CustomerNo fixes the row order of both patient grids. SubRBedrSQL and
        ' sUnInneBehandler must stay next to each other at the end of the WHERE clause.
        strSQL = "SELECT " & S1 & ", (select max(NextRecall) from Recall where Patient_ID = p.ActorID) as SisteRecall, " & myBehandlerFilter & " " &
                        "FROM Patient p " &
                        "WHERE CustomerNo > 0 AND " &
                        "RegQuitted IS NULL And RegDeceased IS NULL AND RegMoved IS NULL " & strKjonn & " " & SubSkoleSQL & " " &
                        S2 & " " & SubRBedrSQL & sUnInneBehandler & " ORDER BY CustomerNo"

        ' A client-side static cursor gives a usable RecordCount for the progress bar and lets the
        ' recordset be detached from the connection. Once it is detached, the per-patient lookups
        ' below can use AdoCon while this result set is walked.
        rstPasienter.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' CacheSize sets how many rows ADO keeps in local memory at a time.
        rstPasienter.CacheSize = 400
        ' The query runs as built, with no parameters. Every filter value has already been written
        ' into strSQL as text.
        rstPasienter.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        rstPasienter.ActiveConnection = Nothing

        ' This lets the form repaint and handle input after the query returns and before the grids
        ' are reset.
        Application.DoEvents()

        ' arrGrid1 is re-dimensioned to maxCol columns on every run, and one row is appended for
        ' the first patient.
        arrGrid1.Clear()
        arrGrid1.ReDim(0, 0, 0, maxCol)
        arrGrid1.AppendRows()

        arrGrid.Clear()
        ' arrGrid is cleared and given its first row in the same way as arrGrid1, but without a
        ' ReDim.
        arrGrid.AppendRows()

        ' With an empty result set the loop does not run. PBar keeps its old settings, and both
        ' grids keep only the single empty row appended above.
        If Not rstPasienter.EOF Then
            ' RecordCount is read only after MoveLast, and MoveFirst then returns to the first
            ' patient.
            rstPasienter.MoveLast()
            ' This is the number of patient rows. It is used as the progress bar maximum, so one
            ' step per patient fills the bar exactly.
            Dim nyLButton As Long = rstPasienter.RecordCount
            PBar.Minimum = 0
            PBar.Maximum = nyLButton
            PBar.Value = 0
            rstPasienter.MoveFirst()
            ' PASIENTER is reset again before counting, so it ends as the number of rows actually
            ' walked. When Stopped ends the loop early, PASIENTER is lower than RecordCount.
            PASIENTER = 0
            ' returnGrense starts at -1 so the first patient lands on row 0. It is still -1 after
            ' the loop only when no patient was read.
            returnGrense = -1
            ' Stopped can only change between patients because Application.DoEvents runs once per
            ' pass below.
            While Not rstPasienter.EOF And Not Stopped

                ' Every row counts here, whether declined, absent or completed. PASIENTER is the
                ' divisor of the attendance percentage in the summary.
                PASIENTER += 1
                returnGrense = returnGrense + 1
                ' Row 0 was appended before the loop. Each later patient therefore appends one row
                ' to both arrGrid1 and arrGrid. This keeps the two grids the same height, with
                ' returnGrense as the shared row index.
                If returnGrense > 0 Then
                    If isNewRecord Then
                        isNewRecord = False
                    Else
                        arrGrid1.AppendRows()
                        arrGrid.AppendRows()
                    End If
                Else
                    isNewRecord = False
                End If

                ' Columns 0 to 2 and 39 are filled for every patient read, declined ones included.
                arrGrid1(CInt(returnGrense), 0) = CStr(pubCID)
                ' The clinic ID, ActorID and customer number are written to both grids for every
                ' row, so the two grids can be matched row by row.
                arrGrid1(CInt(returnGrense), 1) = DataKonv.IkkeNullTall(rstPasienter.Fields("ActorID").Value)
                arrGrid1(CInt(returnGrense), 2) = DataKonv.IkkeNull(rstPasienter.Fields("CustomerNo").Value)
                ' Column 39 repeats the customer number from column 2.
                arrGrid1(CInt(returnGrense), 39) = DataKonv.IkkeNull(rstPasienter.Fields("CustomerNo").Value)

                arrGrid(CInt(returnGrense), 0) = CStr(pubCID)
                arrGrid(CInt(returnGrense), 1) = DataKonv.IkkeNullTall(rstPasienter.Fields("ActorID").Value)
                arrGrid(CInt(returnGrense), 2) = DataKonv.IkkeNull(rstPasienter.Fields("CustomerNo").Value)
                arrGrid(CInt(returnGrense), 39) = DataKonv.IkkeNull(rstPasienter.Fields("CustomerNo").Value)

                ' sDate1 now holds the birth date as text. The check against "" below treats an
                ' empty text as having no birth date.
                sDate1 = DataKonv.IkkeNull(rstPasienter.Fields("BirthDate").Value)
                If IsDBNull(rstPasienter.Fields("BirthDate").Value) Then

                Else

                    TestDato = rstPasienter.Fields("BirthDate").Value

                End If
                ' Column 3 is filled only when a birth date exists. For language 1 it comes from
                ' Svensk.SkapaPnr. Otherwise, dots are removed from the date text and the personal
                ' number is added after a hyphen when present.
                If sDate1 <> "" Then
                    ' S3 is the personal number text. When it is empty, column 3 shows only the
                    ' date part.
                    S3 = DataKonv.IkkeNull(rstPasienter.Fields("PersonalNo").Value)
                    ' Column 3 has two formats, one for OpusLang 1 and one for every other value.
                    Select Case UpgradeSupport.OpusLang
                        Case 1

                            ' An error from SkapaPnr or from the date conversion is skipped, and
                            ' column 3 is then not set for this patient. The next statement
                            ' switches back to the method's ErrorHandler.
                            On Error Resume Next

                            ' Formatting the birth date to a short date and converting it back
                            ' gives SkapaPnr a Date with no time of day.
                            arrGrid(CInt(returnGrense), 3) = Svensk.SkapaPnr(CDate(Microsoft.VisualBasic.Compatibility.VB6.Format(rstPasienter.Fields("BirthDate").Value, "Short Date")), rstPasienter.Fields("PersonalNo").Value, True, True)
                            On Error GoTo ErrorHandler
                        Case Else
                            ' Example: a date text "dd.mm.yyyy" with the personal number "12345"
                            ' becomes "ddmmyyyy-12345".
                            arrGrid(CInt(returnGrense), 3) = sDate1.Replace(".", "") & IIf(S3 <> "", "-" & S3, "")
                    End Select
                End If
                arrGrid(CInt(returnGrense), 4) = DataKonv.IkkeNull(rstPasienter.Fields("LastName").Value)
                arrGrid(CInt(returnGrense), 5) = DataKonv.IkkeNull(rstPasienter.Fields("FirstName").Value)

                ' Column 10 shows the latest NextRecall from the query, and stays empty when the
                ' patient has none.
                sDate1 = DataKonv.IkkeNull(rstPasienter.Fields("SisteRecall").Value)
                If sDate1 <> "" Then
                    arrGrid(CInt(returnGrense), 10) = sDate1
                End If

                ' A declined registration ends the checks for that patient. Such patients count
                ' only in REG and get no index values.
                If RegNeiTakk(CInt(rstPasienter.Fields("ActorID").Value), myDateTo) Then
                    ' Declined patients are never passed to SettIkkeMøtt or SettFerdig, so they
                    ' never appear in IKKEMØTT or FERDIG.
                    REG += 1
                    ' Column 6 marks a declined patient with X. Column 11 gets "I", the same code
                    ' that absent patients get.
                    arrGrid(CInt(returnGrense), 6) = CStr("X")
                    arrGrid(CInt(returnGrense), 11) = "I"
                Else
                    Dim isVisited As Boolean
                    ' Absence and completion are checked independently, so one patient can be
                    ' counted in both IKKEMØTT and FERDIG. In that case column 11 ends as "F",
                    ' because the completion check writes it last.
                    isVisited = SettIkkeMøtt(CInt(rstPasienter.Fields("ActorID").Value), sDatoTekst1, sDatoTekst2, False, SubBehandlerSQL)
                    bHarSkoleLog = False
                    If isVisited Then
                        ' Column 7 marks absence with X.
                        IKKEMØTT += 1
                        arrGrid(CInt(returnGrense), 7) = CStr("X")
                        arrGrid(CInt(returnGrense), 11) = "I"
                    End If

                    bHarSkoleLog = False
                    ' Only patients that SettFerdig reports as completed get index values below.
                    ' sDate1 still holds the recall text when it is passed in. Column 9 shows
                    ' whatever sDate1 holds after the call.
                    If SettFerdig(CInt(rstPasienter.Fields("ActorID").Value), sDatoTekst1, sDatoTekst2, sDate1, SubBehandlerSQL) Then
                        ' Completion opens the index block below. Unless SettFerdig returns True,
                        ' the patient gets no tooth counts or value columns.
                        bHarSkoleLog = True
                        FERDIG += 1
                        ' Column 9 is the text that SettFerdig leaves in sDate1, formatted as a
                        ' short date.
                        arrGrid(CInt(returnGrense), 9) = CStr(Microsoft.VisualBasic.Compatibility.VB6.Format(sDate1, "Short Date"))
                        arrGrid(CInt(returnGrense), 11) = "F"
                    End If

                    If bHarSkoleLog Then
                        Dim iD0 As Long
                        Dim iD1TIL2 As Long
                        Dim iD3TIL4 As Long
                        Dim iD5PLUSS As Long
                        Dim iM As Long
                        Dim [iF] As Long
                        Dim iMotivasjonMottatt As Long
                        Dim iMotivasjon As Long

                        Dim iMotivasjonSondering As Long
                        Dim iMotivasjonNORRADOR As Long
                        Dim iMotivasjonAndre As Long

                        Dim iD0MFT1PLUSS As Long

                        'Toothsurface
                        Dim iD1a As Long
                        Dim iD2a As Long
                        Dim iD3a As Long
                        Dim iD4a As Long
                        Dim iD5a As Long
                        Dim iD6a As Long
                        Dim id_d_APROX As Long
                        Dim id_f_APROX As Long

                        Dim iPF As Long
                        Dim ipa As Long

                        Dim bOK As Boolean

                        ' These locals are declared inside the loop body. VB.NET keeps such a
                        ' variable's value from the previous pass when it has no initializer. They
                        ' are zeroed here so one patient's counts do not leak into the next.
                        iD0 = 0
                        iD1TIL2 = 0
                        iD3TIL4 = 0
                        iD5PLUSS = 0
                        iD0MFT1PLUSS = 0
                        iD1a = 0
                        iD2a = 0
                        iD3a = 0
                        iD4a = 0
                        iD5a = 0
                        iD6a = 0
                        iMotivasjonMottatt = 0

                        bOK = True
                        If bOK Then

                            ' SjekkPasient receives the patient, the period, the birth date and
                            ' GrenseMT. The locals passed to it are read right after the call to
                            ' build the running totals, the SiC list and the patient grid columns.
                            ' Locals that were not zeroed above keep whatever value they hold when
                            ' SjekkPasient returns.
                            SjekkPasient(CInt(rstPasienter.Fields("ActorID").Value), myDateFrom, myDateTo, rstPasienter.Fields("BirthDate").Value, iD0, iD1TIL2, iD3TIL4, iD5PLUSS, id_d_APROX, id_f_APROX, iM, [iF], iD0MFT1PLUSS, iD1a, iD2a, iD3a, iD4a, iD5a, iD6a, iMotivasjonMottatt, iMotivasjon, iMotivasjonSondering, iMotivasjonNORRADOR, iMotivasjonAndre, ipa, iPF, GrenseMT)

                        End If

                        ' The four per-patient counts feed ST, DT, MT and FT in that order: iD0,
                        ' iD1TIL2, iD3TIL4, iD5PLUSS. The running totals are kept in lngST to
                        ' lngFT and copied to the module fields after each patient, so those
                        ' fields always hold the totals so far.
                        lngST = lngST + iD0
                        lngDT = lngDT + iD1TIL2
                        lngMT = lngMT + iD3TIL4
                        lngFT = lngFT + iD5PLUSS

                        ST = lngST
                        DT = lngDT
                        MT = lngMT
                        FT = lngFT

                        ' FSa adds iPF and DSa adds ipa. Columns 37 and 38 show the same two
                        ' values for each patient.
                        FSa = FSa + iPF
                        DSa = DSa + ipa

                        ' Each completed patient adds one entry to the list used for the SiC
                        ' index. The entry is the sum of that patient's DT, MT and FT counts.
                        ' Example: 2 + 1 + 3 adds 6.
                        TotalFlaterFylt.Add(iD1TIL2 + iD3TIL4 + iD5PLUSS)
                        ' D0 adds iD0MFT1PLUSS, and D1 to D6 add iD1a to iD6a one for one. The
                        ' same seven values appear in columns 24 to 30.
                        D0 = D0 + iD0MFT1PLUSS
                        D1 = D1 + iD1a
                        D2 = D2 + iD2a
                        D3 = D3 + iD3a
                        D4 = D4 + iD4a
                        D5 = D5 + iD5a
                        D6 = D6 + iD6a
                        ' Column 16 shows iMotivasjonMottatt, one of the locals zeroed before the
                        ' call.
                        arrGrid(CInt(returnGrense), 16) = iMotivasjonMottatt

                        ' Column 18 sums all four counts, while column 23 leaves out iD0. Example:
                        ' 20, 2, 1 and 3 give 26 and 6.
                        arrGrid(CInt(returnGrense), 18) = iD0 + iD1TIL2 + iD3TIL4 + iD5PLUSS
                        arrGrid(CInt(returnGrense), 19) = iD0
                        arrGrid(CInt(returnGrense), 20) = iD1TIL2
                        arrGrid(CInt(returnGrense), 21) = iD3TIL4
                        arrGrid(CInt(returnGrense), 22) = iD5PLUSS
                        arrGrid(CInt(returnGrense), 23) = iD1TIL2 + iD3TIL4 + iD5PLUSS

                        ' Columns 24 to 30 repeat the per-patient values summed into D0 to D6.
                        ' Columns 31 and 32 show the approximal D and F counts.
                        arrGrid(CInt(returnGrense), 24) = iD0MFT1PLUSS
                        arrGrid(CInt(returnGrense), 25) = iD1a
                        arrGrid(CInt(returnGrense), 26) = iD2a
                        arrGrid(CInt(returnGrense), 27) = iD3a
                        arrGrid(CInt(returnGrense), 28) = iD4a
                        arrGrid(CInt(returnGrense), 29) = iD5a
                        arrGrid(CInt(returnGrense), 30) = iD6a
                        arrGrid(CInt(returnGrense), 31) = id_d_APROX
                        arrGrid(CInt(returnGrense), 32) = id_f_APROX

                        ' Columns 33 to 35 hold the three separate counts that columns 36 and 40
                        ' sum.
                        arrGrid(CInt(returnGrense), 33) = iMotivasjonSondering
                        arrGrid(CInt(returnGrense), 34) = iMotivasjonNORRADOR
                        arrGrid(CInt(returnGrense), 35) = iMotivasjonAndre
                        ' Column 36 totals all three reasons. Column 40 below leaves out the NORRADOR
                        ' count.
                        arrGrid(CInt(returnGrense), 36) = iMotivasjonSondering + iMotivasjonNORRADOR + iMotivasjonAndre

                        ' Column 37 is iPF and column 38 is ipa, the same values that were added
                        ' to FSa and DSa.
                        arrGrid(CInt(returnGrense), 37) = iPF
                        arrGrid(CInt(returnGrense), 38) = ipa

                        arrGrid(CInt(returnGrense), 40) = iMotivasjonSondering + iMotivasjonAndre

                        ' The last column holds iD1TIL2 + iD5PLUSS, the patient's DT + FT.
                        arrGrid(CInt(returnGrense), maxCol) = iD1TIL2 + iD5PLUSS

                        ' Tobacco is read only when TaMedTobakk is set. Otherwise column 14 stays
                        ' empty and every tobacco count stays 0.
                        If TaMedTobakk Then

                            ' SettTobakk, like SettCPITN and SettOI, receives SubBehandlerSQL.
                            ' SettRisiko and SettBSI receive only the patient and the end date.
                            intTid = SettTobakk(CInt(rstPasienter.Fields("ActorID").Value), myDateTo, SubBehandlerSQL)
                            ' Only tobacco values 0 to 4 are counted. Any other value, such as -1,
                            ' falls through, and column 14 is left blank for negative values.
                            Select Case intTid
                                Case 0
                                    Tobakk0 += 1
                                Case 1
                                    Tobakk1 += 1
                                Case 2
                                    Tobakk2 += 1
                                Case 3
                                    Tobakk3 += 1
                                Case 4
                                    TobakkMeget += 1
                            End Select

                            ' IIf evaluates both arguments and returns either the value or "". A
                            ' -1 shows as a blank cell, while a 0 shows as 0.
                            arrGrid(CInt(returnGrense), 14) = IIf(intTid > -1, intTid, "")

                        End If

                        ' Risk is read for every completed patient, and no licence filter is
                        ' passed.
                        intTid = SettRisiko(CInt(rstPasienter.Fields("ActorID").Value), myDateTo)
                        Select Case intTid
                            Case 0
                                Risiko0 += 1
                            Case 1
                                Risiko1 += 1
                            Case 2
                                Risiko2 += 1
                            ' Risk levels 3 and 4 are counted together as high risk.
                            Case 3, 4
                                RisikoHøy += 1
                        End Select

                        ' Column 15 shows the raw risk value, so a patient counted as high risk
                        ' shows either 3 or 4 here.
                        arrGrid(CInt(returnGrense), 15) = IIf(intTid > -1, intTid, "")

                        ' The CPITN value is read with the same licence filter as the attendance
                        ' checks.
                        intTid = SettCPITN(CInt(rstPasienter.Fields("ActorID").Value), myDateTo, SubBehandlerSQL)

                        ' A CPITN value above 4 is shown in column 12 but falls in no count.
                        arrGrid(CInt(returnGrense), 12) = IIf(intTid > -1, intTid, "")
                        ' Example: a value of 2 adds one to Cpitn2 only, and -1 adds to no count.
                        If intTid = 0 Then
                            Cpitn0 += 1
                        ElseIf intTid = 1 Then
                            Cpitn1 += 1
                        ElseIf intTid = 2 Then
                            Cpitn2 += 1
                        ElseIf intTid = 3 Then
                            Cpitn3 += 1
                        ElseIf intTid = 4 Then
                            Cpitn4 += 1
                        End If

                        ' BSI is read with only the patient and the end date.
                        intTid = SettBSI(CInt(rstPasienter.Fields("ActorID").Value), myDateTo)
                        arrGrid(CInt(returnGrense), 17) = IIf(intTid > -1, intTid, "")
                        ' Positive BSI values are summed into BSI, but only 0 to 8 also get a
                        ' per-value count. A value above 8 raises BSI without appearing in any
                        ' distribution row.
                        If intTid > 0 Then BSI += intTid

                        ' Example: a BSI of 3 adds 3 to BSI above and 1 to bssi3 here. A BSI of 0
                        ' adds nothing to BSI but adds 1 to bssi0.
                        If intTid = 0 Then
                            bssi0 += 1
                        ElseIf intTid = 1 Then
                            bssi1 += 1
                        ElseIf intTid = 2 Then
                            bssi2 += 1
                        ElseIf intTid = 3 Then
                            bssi3 += 1
                        ElseIf intTid = 4 Then
                            bssi4 += 1
                        ElseIf intTid = 5 Then
                            bssi5 += 1
                        ElseIf intTid = 6 Then
                            bssi6 += 1
                        ElseIf intTid = 7 Then
                            bssi7 += 1
                        ElseIf intTid = 8 Then
                            bssi8 += 1
                        End If

                        ' SettOI receives the licence filter, as the tobacco and CPITN lookups do.
                        iOI = SettOI(CInt(rstPasienter.Fields("ActorID").Value), myDateTo, SubBehandlerSQL)
                        arrGrid(CInt(returnGrense), 13) = IIf(iOI > -1, iOI, "")
                        ' Only an OI value of 3 is counted. Other values appear only in column 13.
                        If iOI = 3 Then OI3 += 1
                    End If
                End If

                ' The bar moves one step per patient. With Maximum set to RecordCount, it is full
                ' on the last row unless the loop stops early.
                PBar.Value = PBar.Value + 1
                ' This is the only point in the loop where clicks are handled. A close request
                ' during the run sets Stopped here, and the While test then ends the loop before
                ' the next patient.
                Application.DoEvents()
                rstPasienter.MoveNext()
            End While

            If isNewRecord Then
                arrGrid.DeleteRows(arrGrid.UpperBound - 1)
            End If
        End If


        ' The summary grid is filled only when asked for and when the run was not stopped. If no
        ' patient was read, the patient grid is cleared.
        If bPutInGrin And Not Stopped Then
            If returnGrense = -1 Then arrGrid.Clear()
            ' TabRad holds the row index that AddRows returns. Each block writes to that row
            ' before asking for the next one.
            Dim TabRad As Integer
            ' The first AddRows leaves an empty spacer row above the first line.
            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            ' The first filled row is absent patients, with the label in column 1, the count in
            ' column 2 and the numerator name in column 3.
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4557))
            gridSNOMEDStatistics(TabRad, 2) = CStr(IKKEMØTT)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4558))

            TabRad = gridSNOMEDStatistics.AddRows(1)
            ' The next row counts declined patients in the same layout.
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4559))
            gridSNOMEDStatistics(TabRad, 2) = CStr(REG)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4560))

            ' With chkUS checked, UNDERSØKT stays out of the not-finished total. It is instead
            ' added to FERDIG further down.
            If chkUS.CheckState = CheckState.Checked Then
                'Ikke ta med underskred i ferdige
            Else
                TabRad = gridSNOMEDStatistics.AddRows(1)
                gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4548))
                gridSNOMEDStatistics(TabRad, 2) = CStr(UNDERSØKT)
                gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4549))
            End If

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4771))
            ' The appointment rows show IKKEMØTTAVTALE and Ikkebekreftetdenttlfavtale. Both are
            ' locals that start at zero on each call.
            gridSNOMEDStatistics(TabRad, 2) = CStr(IKKEMØTTAVTALE)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4772))

            TabRad = gridSNOMEDStatistics.AddRows(1) ' "Ikke bekreftet dent / tlf avtale"
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4773))
            gridSNOMEDStatistics(TabRad, 2) = CStr(Ikkebekreftetdenttlfavtale)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4774))

            TabRad = gridSNOMEDStatistics.AddRows(1)
            ' chkUS decides whether UNDERSØKT is part of the not-finished total in column 2 and
            ' the percentage in column 5.
            If chkUS.CheckState = CheckState.Checked Then
                gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4561))
                gridSNOMEDStatistics(TabRad, 2) = CStr(IKKEMØTT + REG + IKKEMØTTAVTALE + Ikkebekreftetdenttlfavtale)
                gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4562))
                gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4553))
                ' Percentage of all selected patients. Example: 12 of 80 gives "15.0".
                gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(IKKEMØTT + REG + IKKEMØTTAVTALE + Ikkebekreftetdenttlfavtale, PASIENTER) * 100, "0.0"))
                gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4563))
            Else
                gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4561))
                ' Example: IKKEMØTT 5, REG 3 and UNDERSØKT 2, with both appointment counts at 0,
                ' give 10. Over PASIENTER = 80 that shows 12.5.
                gridSNOMEDStatistics(TabRad, 2) = CStr(IKKEMØTT + REG + UNDERSØKT + IKKEMØTTAVTALE + Ikkebekreftetdenttlfavtale)
                gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4775))
                gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4553))
                gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(IKKEMØTT + REG + UNDERSØKT + IKKEMØTTAVTALE + Ikkebekreftetdenttlfavtale, PASIENTER) * 100, "0.0"))
                gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4563))
            End If

            ' This must come after the attendance rows above, which use FERDIG before the
            ' addition. Every average and percentage below divides by FERDIG with UNDERSØKT
            ' included.
            If chkUS.CheckState = CheckState.Checked Then
                'Ta med underskred i ferdige
                FERDIG = FERDIG + UNDERSØKT
            End If

            ' This is a spacer row before the index sections.
            TabRad = gridSNOMEDStatistics.AddRows(1) ' "Hovedtall :"

            ' With chkVisHovedtall checked, only the attendance block is shown and the index
            ' sections are skipped.
            If chkVisHovedtall.Checked Then
                ' Returning here leaves the attendance block as the whole summary. The ByRef
                ' counts are already final at this point, and FERDIG already includes UNDERSØKT
                ' when chkUS is checked.
                Exit Sub
            End If

            TabRad = gridSNOMEDStatistics.AddRows(1)
            ' Summary columns are: 1 label, 2 count, 3 numerator label, 4 description, 5 computed
            ' value, 6 formula text. "Y" in column 0 marks a heading row.
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            ' This is a section heading row, marked with "Y" in column 0 and with its label and a
            ' colon in column 1.
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4564) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            ' This is the total tooth count row. All four sums are added together and averaged
            ' over completed patients.
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4565)) 'Fremmøtte
            ' All four tooth counts summed, over completed patients. Example: 150 teeth over 30
            ' patients gives "5.0".
            gridSNOMEDStatistics(TabRad, 2) = CStr(DT + MT + FT + ST)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4566))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DT + MT + FT + ST, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4565) & " / " & sFerdigTekst)

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4569)) ' " S = Sunne tenner
            ' The next rows repeat one pattern: the count goes in column 2 and the count divided
            ' by FERDIG goes in column 5, to one decimal. Example: ST = 600 over FERDIG = 40 gives
            ' 15.0.
            gridSNOMEDStatistics(TabRad, 2) = CStr(ST)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4569))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(ST, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4569) & " / " & sFerdigTekst)

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4570)) ' " D = Decayed tenner (Dent < )
            ' DT holds the sum of each completed patient's iD1TIL2.
            gridSNOMEDStatistics(TabRad, 2) = CStr(DT)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4570))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DT, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4570) & " / " & sFerdigTekst)

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4571)) ' " M = Missing tenner
            ' MT holds the sum of each completed patient's iD3TIL4.
            gridSNOMEDStatistics(TabRad, 2) = CStr(MT)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4571))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(MT, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4571) & " / " & sFerdigTekst)

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4572)) ' " F = Filled (UPPFYLDE) tenner
            ' FT holds the sum of each completed patient's iD5PLUSS.
            gridSNOMEDStatistics(TabRad, 2) = CStr(FT)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4572))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(FT, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4572) & " / " & sFerdigTekst)


            TabRad = gridSNOMEDStatistics.AddRows(1)
            ' Example: DT 30 and FT 50 give a DFT of 80, which over FERDIG = 40 shows 2.0.
            gridSNOMEDStatistics(TabRad, 1) = CStr("DFT") ' " DFT = Sum av alle permanente tenner dvs. DT+FT m DPLUSM
            ' DFT leaves out missing teeth, while DMFT below includes them. Neither includes ST.
            gridSNOMEDStatistics(TabRad, 2) = CStr(DT + FT)
            gridSNOMEDStatistics(TabRad, 3) = CStr("DFT = DT + FT")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DT + FT, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("DFT / " & sFerdigTekst)

            TabRad = gridSNOMEDStatistics.AddRows(1)
            ' Example: DT 28, MT 10 and FT 50 give 88, which over FERDIG = 40 shows 2.2.
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4573)) ' " DMFT per indeksklient :"
            gridSNOMEDStatistics(TabRad, 2) = CStr(DT + MT + FT)
            gridSNOMEDStatistics(TabRad, 3) = CStr("DMFT = DT + MT + FT")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DT + MT + FT, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4573) & " / " & sFerdigTekst)

            'CalculateSiCIndex
            Dim _sic As Double = 0.0

            ' SiC is computed from the per-patient list, not from the totals, so it needs exactly
            ' one entry per completed patient. The result is written as CStr without the "0.0"
            ' format used by the other rows.
            _sic = CalculateSiCIndex(TotalFlaterFylt)

            ' The SiC row has no numerator name, description or formula text. It shows the
            ' unrounded value in both column 2 and column 5.
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("SiC Index")
            gridSNOMEDStatistics(TabRad, 2) = CStr(_sic)
            gridSNOMEDStatistics(TabRad, 3) = CStr("")
            gridSNOMEDStatistics(TabRad, 4) = CStr("")
            gridSNOMEDStatistics(TabRad, 5) = CStr(_sic)
            gridSNOMEDStatistics(TabRad, 6) = CStr("")

            ' This is a spacer row after the SiC row.
            TabRad = gridSNOMEDStatistics.AddRows(1)

            'DMFS
            If VisDMFSChk.CheckState = CheckState.Checked Then
                ' The DMFS block appears only when VisDMFSChk is checked. When it is unchecked,
                ' the next heading follows directly.
                TabRad = gridSNOMEDStatistics.AddRows(1)
                gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
                gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4716) & ":")

                TabRad = gridSNOMEDStatistics.AddRows(1)
                gridSNOMEDStatistics(TabRad, 1) = CStr("DMFS")
                ' DMFS is the module field reset at the start, and its average is DMFS divided by
                ' FERDIG.
                gridSNOMEDStatistics(TabRad, 2) = CStr(DMFS)
                gridSNOMEDStatistics(TabRad, 3) = CStr("DMFS = DS + MS + FS")
                gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DMFS, FERDIG), "0.0"))
                gridSNOMEDStatistics(TabRad, 6) = CStr("DMFS / " & sFerdigTekst)

                TabRad = gridSNOMEDStatistics.AddRows(1)
            End If

            ' The fillings section has one row, FLATERFYLT averaged per completed patient.
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4575) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4576))
            gridSNOMEDStatistics(TabRad, 2) = CStr(FLATERFYLT)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4577))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(FLATERFYLT, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4577) & " / " & sFerdigTekst)

            TabRad = gridSNOMEDStatistics.AddRows(1)

            ' This is the DMFT band section. Each row gives a count of completed patients and
            ' their share of FERDIG as a percentage.
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4578) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4579))
            gridSNOMEDStatistics(TabRad, 2) = CStr(DMFT0)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4580))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            ' Rows whose formula text ends in "* 100" show a percentage of completed patients.
            ' Example: 18 of 60 gives "30.0".
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DMFT0, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4580) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4582))
            ' Example: the bands 5, 3, 1 and 1 give 10 patients with a DMFT above 0, which over
            ' FERDIG = 40 shows 25.0.
            gridSNOMEDStatistics(TabRad, 2) = CStr(DMFT1TIL4 + DMFT5TIL9 + DMFT10TIL14 + DMFT15PLUSS)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4583))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DMFT1TIL4 + DMFT5TIL9 + DMFT10TIL14 + DMFT15PLUSS, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4584) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4585))
            ' The four band rows for 1–4, 5–9, 10–14 and 15 or more each follow the same layout as
            ' the row above.
            gridSNOMEDStatistics(TabRad, 2) = CStr(DMFT1TIL4)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4586))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DMFT1TIL4, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4586) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4587))
            gridSNOMEDStatistics(TabRad, 2) = CStr(DMFT5TIL9)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4588))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DMFT5TIL9, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4588) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4589))
            gridSNOMEDStatistics(TabRad, 2) = CStr(DMFT10TIL14)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4590))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DMFT10TIL14, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4590) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4591))
            gridSNOMEDStatistics(TabRad, 2) = CStr(DMFT15PLUSS)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4592))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DMFT15PLUSS, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4592) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4593) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4594))
            ' This is the DT band section: DT0, DT1TIL2, DT3TIL4 and DT5PLUSS as percentages of
            ' FERDIG.
            gridSNOMEDStatistics(TabRad, 2) = CStr(DT0)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4595))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DT0, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4595) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1) ' " DT1TIL2 = Dent 1-2"
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4596))
            gridSNOMEDStatistics(TabRad, 2) = CStr(DT1TIL2)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4597))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DT1TIL2, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4597) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4598))
            gridSNOMEDStatistics(TabRad, 2) = CStr(DT3TIL4)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4599))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DT3TIL4, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4599) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4600))
            gridSNOMEDStatistics(TabRad, 2) = CStr(DT5PLUSS)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4601))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DT5PLUSS, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4601) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4602) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4603))
            ' Completed patients without approximal D or F are FERDIG minus those with one or
            ' more. Example: 40 - 10 gives 30, shown as 75.0.
            gridSNOMEDStatistics(TabRad, 2) = CStr(FERDIG - D_F_APROX1PLUSS)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4604))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(FERDIG - D_F_APROX1PLUSS, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4605) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4606))
            ' This row counts patients with at least one approximal D or F, the same count
            ' subtracted from FERDIG in the row above.
            gridSNOMEDStatistics(TabRad, 2) = CStr(D_F_APROX1PLUSS)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4607))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(D_F_APROX1PLUSS, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4607) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4609) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("DS-a")
            ' DS-a shows D_APROX as an average per completed patient. Example: 20 over FERDIG = 40
            ' gives 0.5.
            gridSNOMEDStatistics(TabRad, 2) = CStr(D_APROX)
            gridSNOMEDStatistics(TabRad, 3) = CStr("D_APROX")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(D_APROX, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("D_APROX / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("FS-a")
            ' FS-a shows F_APROX in the same way as DS-a.
            gridSNOMEDStatistics(TabRad, 2) = CStr(F_APROX)
            gridSNOMEDStatistics(TabRad, 3) = CStr("F_APROX")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(F_APROX, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("F_APROX / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4608))
            ' This is the combined D and F approximal total, first averaged over all completed
            ' patients.
            gridSNOMEDStatistics(TabRad, 2) = CStr(D_F_APROX)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4610))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(D_F_APROX, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4605) & " / " & sFerdigTekst)

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4608))
            gridSNOMEDStatistics(TabRad, 2) = CStr(D_F_APROX)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4610))
            ' This second D_F_APROX row uses description 4611 in column 4 instead of the
            ' per-patient text.
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4611))
            ' The same total, divided by patients with at least one approximal lesion instead of
            ' by all completed patients. Example: 20 surfaces give 0.5 over 40 completed patients
            ' but 2.0 over 10 affected ones.
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(D_F_APROX, D_F_APROX1PLUSS), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4605) & " / " & UpgradeSupport.LoadResString(4607))

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4722) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            ' The D1/D2 approximal section uses the same layout as the D/F section above.
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4723))
            ' Completed patients with no D1/D2 approximal finding, i.e. FERDIG minus those with
            ' one or more.
            gridSNOMEDStatistics(TabRad, 2) = CStr(FERDIG - D1_D2_APROX1PLUSS)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4727))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(FERDIG - D1_D2_APROX1PLUSS, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4728) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4724))
            ' D1_D2_APROX1PLUSS is this row's count and also the divisor of the second D1_D2_APROX
            ' row.
            gridSNOMEDStatistics(TabRad, 2) = CStr(D1_D2_APROX1PLUSS)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4729))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(D1_D2_APROX1PLUSS, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4729) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4725) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4726))
            ' D1_D2_APROX is averaged over completed patients.
            gridSNOMEDStatistics(TabRad, 2) = CStr(D1_D2_APROX)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4730))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(D1_D2_APROX, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4730) & " / " & sFerdigTekst)

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4726))
            gridSNOMEDStatistics(TabRad, 2) = CStr(D1_D2_APROX)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4730))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            ' The same split as for D_F_APROX, but for D1_D2_APROX: the total divided by affected
            ' patients rather than by completed ones.
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(D1_D2_APROX, D1_D2_APROX1PLUSS), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4730) & " / " & UpgradeSupport.LoadResString(4729))

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4612) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4613))
            ' OBSFL0 is shown as a percentage of FERDIG, and so is OBSFL1PLUSS in the next row.
            gridSNOMEDStatistics(TabRad, 2) = CStr(OBSFL0)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4614))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(OBSFL0, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4614) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4615))
            gridSNOMEDStatistics(TabRad, 2) = CStr(OBSFL1PLUSS)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4616))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(OBSFL1PLUSS, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4730) & " / " & UpgradeSupport.LoadResString(4729) & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")

            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4617) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4613))
            ' The OBSFL total is averaged over completed patients.
            gridSNOMEDStatistics(TabRad, 2) = CStr(OBSFL)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4618))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(OBSFL, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4618) & " / " & sFerdigTekst)

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4619) & ":")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4620))
            ' The OBSTENNER bands 0, 1–4, 5–9 and 10 or more are shown as percentages of FERDIG.
            gridSNOMEDStatistics(TabRad, 2) = CStr(OBSTENNER0)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4621))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(OBSTENNER0, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4621) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4622))
            gridSNOMEDStatistics(TabRad, 2) = CStr(OBSTENNER1TIL4)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4623))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(OBSTENNER1TIL4, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4623) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4624))
            gridSNOMEDStatistics(TabRad, 2) = CStr(OBSTENNER5TIL9)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4625))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(OBSTENNER5TIL9, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4625) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4626))
            gridSNOMEDStatistics(TabRad, 2) = CStr(OBSTENNER10PLUSS)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4627))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(OBSTENNER10PLUSS, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4627) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4628) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4628))
            ' The OBSTENNER total is averaged per completed patient.
            gridSNOMEDStatistics(TabRad, 2) = CStr(OBSTENNER)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4629))
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4567) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(OBSTENNER, FERDIG), "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4629) & " / " & sFerdigTekst)

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4630) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4631))
            ' OI3 was counted in the loop for completed patients with an OI of 3, and it is also
            ' returned to the caller through ByRef.
            gridSNOMEDStatistics(TabRad, 2) = CStr(OI3)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4632))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(OI3, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4632) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4644) & ":")
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4645))
            ' Column 2 shows the DT0MFT1PLUSS total.
            gridSNOMEDStatistics(TabRad, 2) = CStr(DT0MFT1PLUSS)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4646))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(OI3, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4646) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4762))
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4763))
            ' Patients whose DFST count is 0, as a percentage of completed patients.
            gridSNOMEDStatistics(TabRad, 2) = CStr(DistDFST(0))
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4646))
            gridSNOMEDStatistics(TabRad, 4) = CStr(UpgradeSupport.LoadResString(4581)) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DistDFST(0), FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4646) & " / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1) ' vis dft-dft24-dft>24 intervall
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            ' The DFT distribution has one row per count from 0 to 24, then one tail row.
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4641))

            Dim iDFT As Integer
            Dim iTelle As Integer
            ' Counts 0 to 24 each get a row. The tail is summed into one "> 24" row below.
            For iDFT = 0 To 24  'Ikke vis 'Ukjent'
                ' Example: DistDFT(3) = 4 with FERDIG = 40 gives the row "= 3", showing 4 and
                ' 10.0.
                TabRad = gridSNOMEDStatistics.AddRows(1)
                gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4640) & " = " & iDFT)
                gridSNOMEDStatistics(TabRad, 2) = CStr(DistDFT(iDFT))
                gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4640) & iDFT)
                gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DistDFT(iDFT), FERDIG) * 100, "0.0"))
                gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4640) & iDFT & " / " & sFerdigTekst & " * 100")

            Next iDFT
            ' iDFT is reused as the accumulator once the row loop has ended. Example: DistDFT(25)
            ' = 1 and DistDFT(30) = 2 show 3.
            iDFT = 0
            For iTelle = 25 To 32
                iDFT = iDFT + DistDFT(iTelle)
            Next iTelle


            ' The tail row uses the sum just built in iDFT, which is a number of patients, not a
            ' DFT value.
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4640) & " > 24")
            gridSNOMEDStatistics(TabRad, 2) = CStr(iDFT)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4640) & ">24")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(iDFT, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4640) & ">24 / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1) ' vis DS-a-DS-a24-DS-a>24 intervall
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4765))

            ' The DS-a distribution comes from DistDSa, with the same rows for 0 to 24 and a tail
            ' row.
            For iDFT = 0 To 24  'Ikke vis 'Ukjent'
                TabRad = gridSNOMEDStatistics.AddRows(1)
                gridSNOMEDStatistics(TabRad, 1) = CStr("DS-a = " & iDFT)
                gridSNOMEDStatistics(TabRad, 2) = CStr(DistDSa(iDFT))
                gridSNOMEDStatistics(TabRad, 3) = CStr("DS-a" & iDFT)
                gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DistDSa(iDFT), FERDIG) * 100, "0.0"))
                gridSNOMEDStatistics(TabRad, 6) = CStr("DS-a" & iDFT & " / " & sFerdigTekst & " * 100")

            Next iDFT
            ' The approximal-surface tail runs from 25 to 64, matching the array bound.
            iDFT = 0
            For iTelle = 25 To 64
                iDFT = iDFT + DistDSa(iTelle)
            Next iTelle

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("DS-a > 24")
            gridSNOMEDStatistics(TabRad, 2) = CStr(iDFT)
            gridSNOMEDStatistics(TabRad, 3) = CStr("DS-a>24")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(iDFT, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("DS-a>24 / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4766))

            ' The FS-a distribution comes from DistFSa, in the same layout.
            For iDFT = 0 To 24  'Ikke vis 'Ukjent'
                TabRad = gridSNOMEDStatistics.AddRows(1)
                gridSNOMEDStatistics(TabRad, 1) = CStr("FS-a = " & iDFT)
                gridSNOMEDStatistics(TabRad, 2) = CStr(DistFSa(iDFT))
                gridSNOMEDStatistics(TabRad, 3) = CStr("FS-a" & iDFT)
                gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DistFSa(iDFT), FERDIG) * 100, "0.0"))
                gridSNOMEDStatistics(TabRad, 6) = CStr("FS-a" & iDFT & " / " & sFerdigTekst & " * 100")

            Next iDFT
            iDFT = 0
            For iTelle = 25 To 64
                iDFT = iDFT + DistFSa(iTelle)
            Next iTelle

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("FS-a > 24")
            gridSNOMEDStatistics(TabRad, 2) = CStr(iDFT)
            gridSNOMEDStatistics(TabRad, 3) = CStr("FS-a>24")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(iDFT, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("FS-a>24 / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4602))

            ' The DFS-a distribution comes from DistDFSa and is labelled with resource 4608.
            For iDFT = 0 To 24  'Ikke vis 'Ukjent'
                TabRad = gridSNOMEDStatistics.AddRows(1)
                gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4608) & " = " & iDFT)
                gridSNOMEDStatistics(TabRad, 2) = CStr(DistDFSa(iDFT))
                gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4608) & iDFT)
                gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DistDFSa(iDFT), FERDIG) * 100, "0.0"))
                gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4608) & iDFT & " / " & sFerdigTekst & " * 100")

            Next iDFT
            iDFT = 0
            For iTelle = 25 To 64
                iDFT = iDFT + DistDFSa(iTelle)
            Next iTelle

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4608) & " > 24")
            gridSNOMEDStatistics(TabRad, 2) = CStr(iDFT)
            gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4608) & ">24")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(iDFT, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4608) & ">24 / " & sFerdigTekst & " * 100")

            ' This is a spacer row.
            TabRad = gridSNOMEDStatistics.AddRows(1)

            If VisDMFSChk.CheckState = CheckState.Checked Then
                ' The DMFS distribution is shown only with VisDMFSChk checked, the same switch as
                ' the DMFS total row.
                TabRad = gridSNOMEDStatistics.AddRows(1) ' vis dmfs-dmfs24-dmfs>24 intervall
                gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
                gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4717))

                ' The DMFS distribution has rows for 0 to 24, taken from DistDMFS.
                For iDFT = 0 To 24  'Ikke vis 'Ukjent'
                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr("DMFS = " & iDFT)
                    gridSNOMEDStatistics(TabRad, 2) = CStr(DistDMFS(iDFT))
                    gridSNOMEDStatistics(TabRad, 3) = CStr("DMFS" & iDFT)
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(DistDMFS(iDFT), FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr("DMFS" & iDFT & " / " & sFerdigTekst & " * 100")
                Next iDFT
                iDFT = 0
                For iTelle = 25 To 64
                    iDFT = iDFT + DistDMFS(iTelle)
                Next iTelle

                ' This is the DMFS tail row.
                TabRad = gridSNOMEDStatistics.AddRows(1)
                gridSNOMEDStatistics(TabRad, 1) = CStr("DMFS > 24")
                gridSNOMEDStatistics(TabRad, 2) = CStr(iDFT)
                gridSNOMEDStatistics(TabRad, 3) = CStr("DMFS>24")
                gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(iDFT, FERDIG) * 100, "0.0"))
                gridSNOMEDStatistics(TabRad, 6) = CStr("DMFS>24 / " & sFerdigTekst & " * 100")

                TabRad = gridSNOMEDStatistics.AddRows(1)
            End If


            ' OpusLang 1 shows CPITN 1 to 3, tobacco 1 to 4, and risk 1, 2 and high. Every other
            ' language shows CPITN 0 to 4 and no tobacco or risk rows. The tobacco counts stay 0
            ' unless TaMedTobakk was set during the loop.
            Select Case UpgradeSupport.OpusLang
                ' This is the OpusLang 1 branch.
                Case 1 '12Årstall
                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4634) & ":")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    ' Each CPITN row labels its numerator with resource 4639 followed by the
                    ' value, here 1.
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4636))
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Cpitn1)

                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4639) & "1")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Cpitn1, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4639) & "1 / " & sFerdigTekst & " * 100")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4637))
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Cpitn2)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4639) & "2")

                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Cpitn2, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4639) & "2 / " & sFerdigTekst & " * 100")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4638))
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Cpitn3)

                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4639) & "3")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Cpitn3, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4639) & "3 / " & sFerdigTekst & " * 100")

                    'Engasjement
                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4732) & ":")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4735))
                    ' The tobacco rows start at 1. Tobakk0 is counted but has no row.
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Tobakk1)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4733) & "1")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Tobakk1, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4733) & "1 / " & sFerdigTekst & " * 100")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4736))
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Tobakk2)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4733) & "2")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Tobakk2, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4733) & "2 / " & sFerdigTekst & " * 100")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4737))
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Tobakk3)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4733) & "3")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Tobakk3, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4733) & "3 / " & sFerdigTekst & " * 100")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4738))
                    ' TobakkMeget is labelled 4, which matches the SettTobakk value that fills it.
                    gridSNOMEDStatistics(TabRad, 2) = CStr(TobakkMeget)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4733) & "4")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(TobakkMeget, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4733) & "4 / " & sFerdigTekst & " * 100")

                    'Risiko
                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4739) & ":")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4742))
                    ' The risk rows start at 1. Risiko0 is counted but has no row.
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Risiko1)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4740) & "1")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Risiko1, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4740) & "1 / " & sFerdigTekst & " * 100")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4743))
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Risiko2)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4740) & "2")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Risiko2, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4740) & "2 / " & sFerdigTekst & " * 100")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4744))
                    ' RisikoHøy is labelled 3 in its formula text, though it holds values 3 and 4
                    ' together.
                    gridSNOMEDStatistics(TabRad, 2) = CStr(RisikoHøy)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4740) & "3")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(RisikoHøy, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4740) & "3 / " & sFerdigTekst & " * 100")


                Case Else

                    ' For every other language, the CPITN heading uses resource 4633 and the rows
                    ' run from 0 to 4.
                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4633) & ":")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4633) & " = 0")
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Cpitn0)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4639) & "0")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Cpitn0, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4639) & "0 / " & sFerdigTekst & " * 100")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4633) & " = 1")
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Cpitn1)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4639) & "1")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Cpitn1, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4639) & "1 / " & sFerdigTekst & " * 100")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4633) & " = 2")
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Cpitn2)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4639) & "2")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Cpitn2, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4639) & "2 / " & sFerdigTekst & " * 100")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4633) & " = 3")
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Cpitn3)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4639) & "3")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Cpitn3, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4639) & "3 / " & sFerdigTekst & " * 100")

                    TabRad = gridSNOMEDStatistics.AddRows(1)
                    gridSNOMEDStatistics(TabRad, 1) = CStr(UpgradeSupport.LoadResString(4633) & " = 4")
                    ' Cpitn4 is the last CPITN value with its own count.
                    gridSNOMEDStatistics(TabRad, 2) = CStr(Cpitn4)
                    gridSNOMEDStatistics(TabRad, 3) = CStr(UpgradeSupport.LoadResString(4639) & "4")
                    gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
                    gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(Cpitn4, FERDIG) * 100, "0.0"))
                    gridSNOMEDStatistics(TabRad, 6) = CStr(UpgradeSupport.LoadResString(4639) & "4 / " & sFerdigTekst & " * 100")

            End Select

            'bssi0
            TabRad = gridSNOMEDStatistics.AddRows(1)
            ' The BSI section is shown for every language, after the CPITN block.
            gridSNOMEDStatistics(TabRad, 0) = CStr("Y")
            gridSNOMEDStatistics(TabRad, 1) = CStr("BSI:")

            ' BSI values 0 to 8 each get a row, as a percentage of completed patients.
            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("BSI = 0")
            ' Example: bssi0 = 8 with FERDIG = 40 shows 20.0.
            gridSNOMEDStatistics(TabRad, 2) = CStr(bssi0)
            gridSNOMEDStatistics(TabRad, 3) = CStr("BSI0")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(bssi0, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("BSI0 / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("BSI = 1")
            gridSNOMEDStatistics(TabRad, 2) = CStr(bssi1)
            gridSNOMEDStatistics(TabRad, 3) = CStr("BSI1")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(bssi1, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("BSI1 / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("BSI = 2")
            gridSNOMEDStatistics(TabRad, 2) = CStr(bssi2)
            gridSNOMEDStatistics(TabRad, 3) = CStr("BSI2")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(bssi2, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("BSI2 / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("BSI = 3")
            gridSNOMEDStatistics(TabRad, 2) = CStr(bssi3)
            gridSNOMEDStatistics(TabRad, 3) = CStr("BSI3")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(bssi3, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("BSI3 / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("BSI = 4")
            gridSNOMEDStatistics(TabRad, 2) = CStr(bssi4)
            gridSNOMEDStatistics(TabRad, 3) = CStr("BSI4")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(bssi4, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("BSI4 / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("BSI = 5")
            gridSNOMEDStatistics(TabRad, 2) = CStr(bssi5)
            gridSNOMEDStatistics(TabRad, 3) = CStr("BSI5")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(bssi5, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("BSI5 / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("BSI = 6")
            gridSNOMEDStatistics(TabRad, 2) = CStr(bssi6)
            gridSNOMEDStatistics(TabRad, 3) = CStr("BSI6")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(bssi6, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("BSI6 / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            gridSNOMEDStatistics(TabRad, 1) = CStr("BSI = 7")
            gridSNOMEDStatistics(TabRad, 2) = CStr(bssi7)
            gridSNOMEDStatistics(TabRad, 3) = CStr("BSI7")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(bssi7, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("BSI7 / " & sFerdigTekst & " * 100")

            TabRad = gridSNOMEDStatistics.AddRows(1)
            ' This is the last BSI row. Values above 8 appear only in the BSI sum, which has no
            ' row here.
            gridSNOMEDStatistics(TabRad, 1) = CStr("BSI = 8")
            gridSNOMEDStatistics(TabRad, 2) = CStr(bssi8)
            gridSNOMEDStatistics(TabRad, 3) = CStr("BSI8")
            gridSNOMEDStatistics(TabRad, 4) = UpgradeSupport.LoadResString(4581) & " " & sDatoTekst & UpgradeSupport.LoadResString(4568)
            gridSNOMEDStatistics(TabRad, 5) = CStr(VB6.Format(NullDiv(bssi8, FERDIG) * 100, "0.0"))
            gridSNOMEDStatistics(TabRad, 6) = CStr("BSI8 / " & sFerdigTekst & " * 100")

        End If

        ' State 0 means closed, so Close runs only on a recordset that is still open.
        If rstPasienter.State <> 0 Then rstPasienter.Close()
        ' This drops the reference once the recordset is closed.
        rstPasienter = Nothing

        If Not _hasAccessToExtendedStatistics Then
            Exit Sub
        End If

        Exit Sub

' Errors are reported under this tag and cleared, and the method then returns normally. The ByRef
' counts keep whatever was gathered before the error.
ErrorHandler:
        ' The tag text is shown with the error. The method then returns through End Sub.
        ErrMod.VisErr("frmRptTHD, HentData")
        Err.Clear()

    End Sub
End Class
