' Builds the SQL text that lists the patients for the report from the filters chosen on the form:
' the list of providers, accounts or organisations, sex, school or municipality area, age cohort
' or health group, home, section and patient group. Before composing the query it zeroes the
' form-level distribution arrays, so counts from an earlier run do not carry over. The lstBRO
' selection yields BROSql, returned to the caller through ByRef, plus internal fragments. The
' active tab and options then decide whether the period is restricted through
' GetPIDStringTears2011 or GetPIDString, or whether a #TMPUsActor temporary table is filled before
' the select and dropped after it. The returned text is TopGrpSpor, then the query, then BroSpor.
Option Strict Off
Option Explicit On
Imports System.Text
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRptTHD
	Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Creates the patientlist sql
    ''' </summary>
    ''' <param name="Dato1">The dato1.</param>
    ''' <param name="Dato2">The dato2.</param>
    ''' <param name="USDato1">The usdato1.</param>
    ''' <param name="USDato2">The usdato2.</param>
    ''' <param name="BROSql">The brosql.</param>
    ''' <param name="GrenseMT">The grense mt.</param>
    ''' <param name="KretsStr">The krets STR.</param>
    ''' <param name="USFDato1">The usfdato1.</param>
    ''' <param name="USFDato2">The usfdato2.</param>
    ''' <param name="ageGroup">1 to 5 year age group. Zero if want all</param>
    ''' <returns></returns>
    Private Function CreatePatientListSql(ByVal Dato1 As DateTime, ByVal Dato2 As DateTime, ByVal USDato1 As String, _
       ByVal USDato2 As String, ByRef BROSql As String, ByRef GrenseMT As Integer, ByVal KretsStr As String, _
           ByVal USFDato1 As String, ByVal USFDato2 As String, ByVal ageGroup As Integer) As String

        ' TmpTableCreateSQL collects the responsible-actor clause and TempTableSql the BID/RID
        ' list handed to the GetPID functions. TopSQL and DropTableSql wrap the final query with
        ' the creation and removal of #TMPUsActor. TimeCrawlSQL closes the responsible clause with
        ' an OR on that table.
        Dim TmpTableCreateSQL As String = ""
        Dim TempTableSql As String = ""
        Dim TopSQL As String = ""
        Dim TimeCrawlSQL As String = ""
        Dim DropTableSql As String = ""
        Dim NewSql As String
        Dim Recordset1 As ADODB.Recordset
        Dim SexStr As String
        Dim i As Integer
        Dim KlasseStr As String
        Dim TopGrpSpor As String
        Dim BroSpor As String

        ' Cleared first, so the caller gets an empty string whenever no filter option is checked
        ' or lstBRO is empty.
        BROSql = ""
        If optBehandler.Checked Or optRegnskap.Checked Or optOrganisasjon.Checked Then
            If lstBRO.Items.Count > 0 Then
                ' On tab index 3 and above, except tabLagByClinic and tabFissureSealing, only the
                ' BID/RID lists are started. The temp-table fragments stay empty there.
                If SSTab.SelectedIndex >= 3 And SSTab.SelectedTab.Name <> tabLagByClinic.Name And SSTab.SelectedTab.Name <> tabFissureSealing.Name Then
                    If optBehandler.Checked Then
                        BROSql = " AND BID IN ("
                        TmpTableCreateSQL = ""
                        TempTableSql = " AND BID IN ("
                    ElseIf optRegnskap.Checked Then
                        BROSql = " AND RID IN ("
                        TmpTableCreateSQL = ""
                        TempTableSql = " AND RID IN ("
                    ElseIf optOrganisasjon.Checked Then
                        BROSql = " AND RID IN ("
                        TmpTableCreateSQL = ""
                        TempTableSql = " AND RID IN ("
                    End If
                Else
                    ' On the other tabs a patient also qualifies by a responsible employee or
                    ' business in the list, or by a PID in #TMPUsActor. That table holds distinct
                    ' PIDs from Journal rows with Kode 24000 or 4000, Status 'U' and Dato between
                    ' USDato1 and USDato2 for the chosen IDs. USDato1 and USDato2 are pasted in as
                    ' text, so they must already be SQL date literals.
                    If optBehandler.Checked Then
                        BROSql = " AND BID IN ("
                        ' The two opening parentheses are closed later: the list gets ") " after
                        ' the loop, and TimeCrawlSQL adds the OR branch and the final ")".
                        TmpTableCreateSQL = " AND ((RespEmployee_ID IN ("
                        TopSQL = "SELECT DISTINCT PID INTO #TMPUsActor FROM Journal WHERE Kode IN(24000, 4000) AND Status = 'U' AND Dato BETWEEN " & USDato1 & " AND " & USDato2 & " AND BID IN("
                        TimeCrawlSQL = " ) OR (ActorID IN (SELECT PID FROM #TMPUsActor)))"
                        DropTableSql = " DROP Table #TMPUsActor"
                    ElseIf optRegnskap.Checked Then
                        BROSql = " AND RID IN ("
                        TmpTableCreateSQL = " AND ((RespBusiness_ID IN ("
                        TopSQL = "SELECT DISTINCT PID INTO #TMPUsActor FROM Journal WHERE KODE IN(24000, 4000) AND Status = 'U' AND Dato BETWEEN " & USDato1 & " AND " & USDato2 & " AND RID IN("
                        TimeCrawlSQL = " ) OR (ActorID IN (SELECT PID FROM #TMPUsActor)))"
                        DropTableSql = " DROP Table #TMPUsActor"
                    ElseIf optOrganisasjon.Checked Then
                        BROSql = " AND RID IN ("
                        TmpTableCreateSQL = " AND ((RespBusiness_ID IN ("
                        TopSQL = "SELECT DISTINCT PID INTO #TMPUsActor FROM Journal WHERE Kode IN(24000, 4000) AND Status = 'U' AND Dato BETWEEN " & USDato1 & " AND " & USDato2 & " AND RID IN("
                        TimeCrawlSQL = " ) OR (ActorID IN (SELECT PID FROM #TMPUsActor)))"
                        DropTableSql = " DROP Table #TMPUsActor"
                    End If
                End If

                ' Each item adds its ItemData value followed by a comma. The trailing comma is
                ' removed after the loop.
                For i = 0 To lstBRO.Items.Count - 1
                    If optBehandler.Checked Then
                        BROSql = BROSql & VB6.GetItemData(lstBRO, i) & ","
                        TempTableSql = TempTableSql & VB6.GetItemData(lstBRO, i) & ","
                        TopSQL = TopSQL & VB6.GetItemData(lstBRO, i) & ","
                        ' The item holds an EmployeeLicenseID, but the RespEmployee_ID clause
                        ' compares against ActorID values, so the matching Employee actors are
                        ' looked up and appended.
                        Recordset1 = New ADODB.Recordset

                        Recordset1.Open("SELECT ActorID, EmployeeLicenseID FROM Employee WHERE (EmployeeLicenseID = " & BNum(VB6.GetItemData(lstBRO, i)) & ")", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                        If Not Recordset1.EOF Then
                            Do While Not Recordset1.EOF = True
                                TmpTableCreateSQL = TmpTableCreateSQL & Recordset1.Fields("ActorID").Value & ","
                                Recordset1.MoveNext()
                            Loop
                            Recordset1.Close()
                        End If

                    ElseIf optRegnskap.Checked Then
                        BROSql = BROSql & VB6.GetItemData(lstBRO, i) & ","
                        TempTableSql = TempTableSql & VB6.GetItemData(lstBRO, i) & ","
                        TopSQL = TopSQL & VB6.GetItemData(lstBRO, i) & ","
                        Recordset1 = New ADODB.Recordset

                        ' Same mapping for accounts: the BusinessLicenseID of the item gives the
                        ' Business ActorIDs used against RespBusiness_ID.
                        Recordset1.Open("SELECT BusinessLicenseID, ActorID FROM Business WHERE (BusinessLicenseID = " & BNum(VB6.GetItemData(lstBRO, i)) & ")", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

                        If Not Recordset1.EOF Then
                            Do While Not Recordset1.EOF = True
                                TmpTableCreateSQL = TmpTableCreateSQL & Recordset1.Fields("ActorID").Value & ","
                                Recordset1.MoveNext()
                            Loop
                            Recordset1.Close()
                        End If

                    ElseIf optOrganisasjon.Checked Then

                        ' For an organisation the item is an Enterprise_ID. Its businesses'
                        ' BusinessLicenseIDs fill the RID lists, and its BusinessActor ActorIDs
                        ' fill the responsible list, so one item can add several entries or none.
                        Recordset1 = New ADODB.Recordset
                        Recordset1.Open("SELECT Business.BusinessLicenseID, Business.Enterprise_ID FROM Enterprise INNER JOIN Business ON Enterprise.ActorID = Business.Enterprise_ID WHERE (Business.Enterprise_ID = " & BNum(VB6.GetItemData(lstBRO, i)) & ")", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not Recordset1.EOF Then
                            Do While Not Recordset1.EOF = True
                                BROSql = BROSql & Recordset1.Fields("BusinessLicenseID").Value & ","
                                TempTableSql = TempTableSql & Recordset1.Fields("BusinessLicenseID").Value & ","
                                TopSQL = TopSQL & Recordset1.Fields("BusinessLicenseID").Value & ","
                                Recordset1.MoveNext()
                            Loop
                            Recordset1.Close()
                        End If

                        Recordset1 = New ADODB.Recordset
                        Recordset1.Open("SELECT ActorID, Enterprise_ID FROM BusinessActor WHERE (Enterprise_ID = " & BNum(VB6.GetItemData(lstBRO, i)) & ")", AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not Recordset1.EOF Then
                            Do While Not Recordset1.EOF = True
                                TmpTableCreateSQL = TmpTableCreateSQL & Recordset1.Fields("ActorID").Value & ","
                                Recordset1.MoveNext()
                            Loop
                            Recordset1.Close()
                        End If
                    End If
                Next
                ' Appending ") " and then replacing ",) " with ") " strips the last comma. For
                ' example, " AND BID IN (12,15," becomes " AND BID IN (12,15) ".
                BROSql = BROSql & ") "
                BROSql = Replace(BROSql, ",) ", ") ")
                TmpTableCreateSQL = TmpTableCreateSQL & ") "
                TmpTableCreateSQL = Replace(TmpTableCreateSQL, ",) ", ") ")
                TempTableSql = TempTableSql & ") "
                TempTableSql = Replace(TempTableSql, ",) ", ") ")
                TopSQL = TopSQL & ") "
                TopSQL = Replace(TopSQL, ",) ", ") ")
            End If
        End If

        ' ***** set up distributions and statistics arrays ****************
        For i = 0 To 32
            ' The bounds are inclusive, so 33, 65 and 161 elements are reset. Each array must be
            ' at least that long.
            DistDMFST(i) = 0
            DistDMFT(i) = 0
            DistDFT(i) = 0
            DistDFST(i) = 0
            DistFT(i) = 0
            DistMT(i) = 0
            DistDT(i) = 0
            DistST(i) = 0
        Next i

        For i = 0 To 64
            DistDFSa(i) = 0
            DistDSa(i) = 0
            DistFSa(i) = 0
        Next i

        For i = 0 To 160
            DistSS(i) = 0
            DistDS(i) = 0
            DistMS(i) = 0
            DistFS(i) = 0
            DistDFS(i) = 0
            DistDMFS(i) = 0
            DistDMFSS(i) = 0
        Next i

        ' Index 1 and 2 filter on Sex 1 or 2. Index 0, or no selection, adds no sex condition.
        Select Case cboKjonn.SelectedIndex
            Case 1
                SexStr = " AND Sex = 1"
            Case 2
                SexStr = " AND Sex = 2"
            Case Else
                SexStr = ""
        End Select

        'grense for "Minst 1 År" Norge
        If GrenseMT = 0 Then
            ' GrenseMT is ByRef, so a zero from the caller is replaced by the global default, and
            ' the caller sees the new value.
            GrenseMT = MainOpus.GLBGrenseMT
        End If

        ' Replaces the KretsStr argument outright. A patient matches if the current school matches
        ' and RevDate is on or before Dato2. Failing that, the patient matches if RevDate is after
        ' Dato2 and a CustomerHistory row registered between Dato1 and RevDate matches the
        ' schools.
        If lstSchool.Items.Count > 0 Then
            KretsStr = String.Format("AND ((" & GetSchoolQuery("") & " AND CONVERT(DATE, p.RevDate) <= {0})", DataKonv.sqlDato(Dato2, False, ""))

            Dim query As StringBuilder = New StringBuilder()
            query.AppendLine(" OR EXISTS (")
            query.AppendLine(" SELECT NULL FROM CustomerHistory CH")
            query.AppendLine(" WHERE CH.Customer_ID = ActorID")
            query.AppendLine(String.Format(" AND CH.RegDate >= {0}", DataKonv.sqlDato(Dato1, False, "")))
            query.AppendLine(" AND CH.RegDate < p.RevDate")
            query.AppendLine(GetSchoolQueryHistory())
            query.AppendLine(String.Format(" AND CONVERT(DATE, p.RevDate) > {0}", DataKonv.sqlDato(Dato2, False, "")))

            ' In order to count the proper changes, we need to use open history school sql.
            query.AppendLine(" AND " & GetSchoolQuery("CH") & ")")
            ' The closing ")" ends the "AND ((" group, so the current-school test and the history
            ' test form one OR.
            KretsStr = KretsStr & query.ToString() & ")"
        End If

        ' Appended to KretsStr, so when both the school and municipality lists are filled, both
        ' groups must hold. IDs are joined as "3, 7" and mapped to postal codes through
        ' Postadresseregister.
        If lstMunicipality.Items.Count > 0 Then
            Dim lst As List(Of Integer) = New List(Of Integer)
            For Each municipality As UI.General.CboItemOpus In lstMunicipality.Items
                lst.Add(municipality.ID)
            Next
            Dim str As String = String.Join(", ", lst)
            KretsStr = KretsStr & String.Format(" AND ((PostalCode IN (SELECT Postnr FROM Postadresseregister WHERE KommuneKode IN (" & str & ")) AND CONVERT(DATE, p.RevDate) <= {0})", DataKonv.sqlDato(Dato2, False, ""))

            Dim query As StringBuilder = New StringBuilder()
            ' Follows the same current-or-history pattern as the school filter. Here a history row
            ' matches through its own PostalCode lying in the chosen municipalities.
            query.AppendFormat(" OR EXISTS (SELECT NULL FROM CustomerHistory CH WHERE Customer_ID = ActorID AND CONVERT(DATE, CH.RegDate) >= {0}", DataKonv.sqlDato(Dato1, False, ""))
            query.AppendLine(" AND CH.RegDate < p.RevDate")
            query.AppendLine(String.Format(" AND CONVERT(Date, p.RevDate) > {0}", DataKonv.sqlDato(Dato2, False, "")))
            query.AppendFormat(" AND CH.PostalCode IN (SELECT Postnr FROM Postadresseregister WHERE KommuneKode IN ({0})))", str)

            ' support for opened schoolkrets when change address
            query.AppendLine(" OR EXISTS (SELECT NULL FROM Postadresseregister ")
            query.AppendLine(" WHERE Kommunekode IN (")
            query.AppendLine(" SELECT Kommunekode FROM Skolekretser WHERE Nr IN (")

            query.AppendLine(" SELECT NULL FROM CustomerHistory CH")
            query.AppendLine(" WHERE CH.Customer_ID = ActorID")
            query.AppendLine(String.Format(" AND CONVERT(DATE, CH.RegDate) >= {0}", DataKonv.sqlDato(Dato1, False, "")))
            query.AppendLine(" AND CH.RegDate < p.RevDate")
            query.AppendLine(GetSchoolQueryHistory())
            query.AppendLine(String.Format(" AND CONVERT(DATE, p.RevDate) > {0}))", DataKonv.sqlDato(Dato2, False, "")))
            query.AppendFormat(" AND Kommunekode IN ({0}))", str)

            ' The final ")" closes the group opened by " AND ((PostalCode".
            KretsStr = KretsStr & query.ToString() & ")"
        End If

        ' Both start empty and are passed only to the GetHealthGroup calls. On every other branch
        ' the query is returned without anything before or after it.
        TopGrpSpor = ""
        BroSpor = ""

        ' ***** find clients age  *************************************************

        If KlasseOpt.Checked Then
            'Class
            KlasseStr = " AND Class = '" & Replace(KlasseT.Text, "'", "''") & "'"

        ElseIf Kull3Opt.Checked = True Then
            ' Each cohort option passes Dato2 and an entry of IndKull to BirthDateSelection, which
            ' returns the complete birth-date condition.
            KlasseStr = BirthDateSelection(Dato2, IndKull(0))

        ElseIf Kull5Opt.Checked = True Then
            KlasseStr = BirthDateSelection(Dato2, IndKull(1))

        ElseIf Kull12Opt.Checked = True Then
            KlasseStr = BirthDateSelection(Dato2, IndKull(2))

        ElseIf Kull15Opt.Checked = True Then
            KlasseStr = BirthDateSelection(Dato2, IndKull(4))

        ElseIf Kull18Opt.Checked = True Then
            KlasseStr = BirthDateSelection(Dato2, IndKull(3))

        ElseIf Kull21Opt.Checked = True Then
            KlasseStr = BirthDateSelection(Dato2, IndKull(4))

        ElseIf btnLibrettoAllAges.Enabled And btnLibrettoAllAges.Checked Then
            'Selected when changing to EPI
            If SSTab.SelectedTab.Name = _SSTab_TabPage4.Name Then

                'from Previous year to 31 desember this year', last group for EPI.
                KlasseStr = " AND ( " & Year(Dato2) & " - " & AgeSelectionChild2011EPI(Dato2) & ")"

            ElseIf SSTab.SelectedTab.Name = tabSymfoni.Name Then

                ' USFDato1 is a ByVal parameter reused as scratch, so the caller's value is
                ' overwritten here and in the branches below. With Dato2 in year Y and
                ' AgeChild2011US returning N, only patients born before 1 January of Y−N are kept.
                USFDato1 = DataKonv.sqlDato(DataKonv.MakeDate(Year(Dato2) - AgeChild2011US(Dato2), "01", "01"), False, "")
                KlasseStr = " AND (P.BirthDate < " & USFDato1 & ")"

            Else
                '2010 - 2011 -> last group only, all children

                USFDato1 = DataKonv.sqlDato(DataKonv.MakeDate(Year(Dato2) - AgeChild2011US(Dato2), "01", "01"), False, "")
                ' Covers everyone born from 1 January of Y − AgeChild2011US(Dato2) through 31
                ' December of Y−1, that is, all children up to that age who were born before
                ' Dato2's year.
                USFDato2 = DataKonv.sqlDato(DataKonv.MakeDate(Year(Dato2) - 1, "12", "31"), False, "")

                KlasseStr = " AND (P.BirthDate BETWEEN " & USFDato1 & " AND " & USFDato2 & ")"
            End If
        ElseIf AnnenAlderOpt.Checked Then
            'Other age
            USFDato1 = DataKonv.sqlDato(DataKonv.MakeDate(Year(Dato2) - CShort(AlderT.Text), "01", "01"), False, "")
            ' Selects one whole birth year, Y minus the age typed in AlderT. For example, age 6
            ' gives Y−6. CShort throws if AlderT is not numeric.
            USFDato2 = DataKonv.sqlDato(DataKonv.MakeDate(Year(Dato2) - CShort(AlderT.Text), "12", "31"), False, "")
            KlasseStr = " AND BirthDate BETWEEN " & USFDato1 & " AND " & USFDato2
        ElseIf GruppeOpt.Checked And GruppeCbo.Text = "B" Or GruppeCbo.Text = "C1" Or GruppeCbo.Text = "C2" Or GruppeCbo.Text = "C3" Or GruppeCbo.Text = "E" Or GruppeCbo.Text = "E1" Or GruppeCbo.Text = "E2" Or GruppeCbo.Text = "E3" Or GruppeCbo.Text = "E4" _
        Or GruppeCbo.Text = "E5" Or GruppeCbo.Text = "E6" Or GruppeCbo.Text = "E7" Or GruppeCbo.Text = "E8" Or GruppeCbo.Text = "E9" _
        Or GruppeCbo.Text = "G" Or GruppeCbo.Text = "G1" Or GruppeCbo.Text = "G2" Or GruppeCbo.Text = "G3" Or GruppeCbo.Text = "G4" Or GruppeCbo.Text = "G5" Or GruppeCbo.Text = "T" Or GruppeCbo.Text = "T1" Or GruppeCbo.Text = "T2" Or GruppeCbo.Text = "V2" Then
            ' NTH
            KlasseStr = " AND " & GetHealthGroup(GruppeCbo.Text & wC, USDato2, False, TopGrpSpor, BroSpor)

        ElseIf GruppeOpt.Checked AndAlso _isNorwayPublicSector AndAlso GruppeCbo.Text = "F" Then
            'Norway Public Sector
            KlasseStr = " AND " & GetHealthGroup(GruppeCbo.Text & wC, USDato2, False, TopGrpSpor, BroSpor)
        Else
            'Groups A, D, F, V
            If GruppeCbo.Text = "A" Then
                ' Each group takes a birth-date window from StartDate and StopDate, using Dato2
                ' and an age limit. The larger age gives the start of the window. If the text
                ' matches none of these groups, USFDato1 and USFDato2 keep their incoming values.
                USFDato1 = StartDate(Dato2, MaxA)
                USFDato2 = StopDate(Dato2, MinA)
            ElseIf GruppeCbo.Text = "A1" Then
                USFDato1 = StartDate(Dato2, 2)
                USFDato2 = StopDate(Dato2, MinA)
            ElseIf GruppeCbo.Text = "A2" Then
                USFDato1 = StartDate(Dato2, MaxA)
                USFDato2 = StopDate(Dato2, 3)
            ElseIf GruppeCbo.Text = "D" Then
                USFDato1 = StartDate(Dato2, MaxD)
                USFDato2 = StopDate(Dato2, 19)
            ElseIf GruppeCbo.Text = "D1" Then
                USFDato1 = StartDate(Dato2, 20)
                USFDato2 = StopDate(Dato2, 19)
            ElseIf GruppeCbo.Text = "D2" Then
                USFDato1 = StartDate(Dato2, 24)
                USFDato2 = StopDate(Dato2, 21)
            ElseIf GruppeCbo.Text = "D3" Then
                USFDato1 = StartDate(Dato2, MaxD)
                USFDato2 = StopDate(Dato2, 25)
            ElseIf GruppeCbo.Text = "F" OrElse (_isNorwayPublicSector AndAlso GruppeCbo.Text = "V") Then
                USFDato1 = StartDate(Dato2, MaxF)
                USFDato2 = StopDate(Dato2, MinF)
            End If

            ' GetHealthGroup is called with True, and "OR HealthGroup IS NULL" is added, so
            ' patients without a health group inside the age window are also counted.
            KlasseStr = " AND BirthDate BETWEEN " & USFDato1 & " AND " & USFDato2 & " AND ( " & GetHealthGroup(GruppeCbo.Text, USDato2, True, TopGrpSpor, BroSpor) & " OR HealthGroup IS NULL)"
        End If

        ' The user is doing the statistics on a particular age group.
        If ageGroup <> 0 Then
            ' first Jan 1
            USFDato1 = DataKonv.sqlDato(DataKonv.MakeDate(Year(Dato2) - ageGroup, "01", "01"), False, "")
            ' last Des 31
            USFDato2 = DataKonv.sqlDato(DataKonv.MakeDate(Year(Dato2) - ageGroup, "12", "31"), False, "")
            ' When ageGroup is set, it overrides every age, class or health-group condition built
            ' above. For example, ageGroup 3 with Dato2 in year Y keeps patients born during Y−3.
            KlasseStr = " AND (BirthDate BETWEEN " & USFDato1 & " AND " & USFDato2 & ")"
        End If

        ' We need the Social security number for the jounal page else for the excel export.
        Dim getSocialNumber As Boolean = showLibretto AndAlso SSTab.SelectedTab.Name = _SSTab_TabPage3.Name

        Dim fields As String = "P.ActorID, P.CustomerNo, P.BirthDate, P.PersonalNo, P.LastName, P.FirstName, P.RegQuitted, P.RegMoved, P.RegDeceased, P.AddressProtection "
        Dim responseBusiness As String = "(SELECT TOP 1 BusinessLicenseID FROM Business WHERE Business.ActorID = P.RespBusiness_ID) AS FilterID "

        If getSocialNumber Then
            ' On the journal tab with showLibretto set, an empty NationalRegistryId column is
            ' added to the selected columns.
            fields = fields & ", '' AS NationalRegistryId "
        End If

        ' FilterID is the responsible business's BusinessLicenseID by default, Enterprise_ID for
        ' organisations and EmployeeLicenseID for Behandler. These are the same kinds of ID that
        ' each option puts in lstBRO.
        If optOrganisasjon.Checked Then
            responseBusiness = "(SELECT TOP 1 Enterprise_ID FROM Business WHERE Business.ActorID = p.RespBusiness_ID) AS FilterID"
        ElseIf optBehandler.Checked Then
            responseBusiness = "(SELECT TOP 1 EmployeeLicenseID FROM Employee WHERE (ActorID = p.RespEmployee_ID)) AS FilterID"
        End If

        ' SisteRecall is the latest NextRecall among the patient's Recall rows whose EventValue is
        ' null or 0. The trailing comma lets responseBusiness follow directly.
        Dim recall As String = ", (SELECT MAX(NextRecall) FROM Recall WHERE Patient_ID = p.ActorID AND (Recall.EventValue IS NULL OR (Recall.EventValue IS NOT NULL AND Recall.EventValue = 0))) AS SisteRecall, "

        Dim homeConditions As String = ""
        If lstHome.Items.Count > 0 Then
            Dim homes As New List(Of Integer)
            For Each home As UI.General.CboItemOpus In lstHome.Items
                ' Several items can share one Home ID, one per section, so duplicates are skipped.
                If Not homes.Contains(home.ID) Then
                    homes.Add(home.ID)
                End If
            Next
            homeConditions = " AND Home_ID IN (" & String.Join(", ", homes) & ")"

        End If

        Dim sectionConditions As String = ""
        ' Reads lstHome again. Section IDs come from IdHelpString, and items without one add no
        ' section. If no item has one, there is no section condition.
        If lstHome.Items.Count > 0 Then

            Dim sections As New List(Of Integer)
            For Each section As UI.General.CboItemOpus In lstHome.Items
                If Not section.IdHelpString Is Nothing Then
                    sections.Add(CInt(section.IdHelpString))
                End If
            Next
            If sections.Count > 0 Then
                sectionConditions = " AND Section_ID IN (" & String.Join(", ", sections) & ")"
            End If
        End If

        Dim patientGroupConditions As String = ""
        If lstPatientGroup.Items.Count > 0 Then
            Dim patientGroups As New List(Of Integer)
            For Each patientGroup As UI.General.CboItemOpus In lstPatientGroup.Items
                patientGroups.Add(patientGroup.ID)
            Next
            ' Patient groups are matched through lnkActorGroup rows, using ActorGroup_ID.
            patientGroupConditions = " AND ActorID IN (SELECT Actor_ID FROM lnkActorGroup WHERE ActorGroup_ID IN (" & String.Join(", ", patientGroups) & "))"
        End If

        ' Every fragment is either empty or starts with " AND", so they can follow an existing
        ' WHERE condition in any combination.
        Dim filteredSql As String = SexStr & " " & KretsStr & " " & KlasseStr & " " & homeConditions & " " & sectionConditions & " " & patientGroupConditions

        ' Tab index 4 and above, except tabLagByClinic, restrict the period through
        ' GetPIDStringTears2011 over Dato1 to Dato2 with the BID/RID list.
        If SSTab.SelectedIndex >= 4 And SSTab.SelectedTab.Name <> tabLagByClinic.Name Then
            NewSql = "SELECT " & fields & recall & responseBusiness & _
                " FROM Patient p WHERE CustomerNo > 0 AND " & GetPIDStringTears2011(Dato1, Dato2, TempTableSql) & filteredSql & " ORDER BY CustomerNo"
        ElseIf getSocialNumber OrElse SSTab.SelectedIndex = 3 And SSTab.SelectedTab.Name <> tabLagByClinic.Name And SSTab.SelectedTab.Name <> tabFissureSealing.Name Then
            ' And binds tighter than OrElse, so getSocialNumber alone is enough to take this
            ' branch. Otherwise tab 3, unless it is tabLagByClinic or tabFissureSealing, takes it.
            NewSql = "SELECT " & fields & recall & responseBusiness & _
                " FROM Patient p WHERE CustomerNo > 0 AND " & GetPIDString(Dato1, Dato2, TempTableSql) & filteredSql & " ORDER BY CustomerNo"
        Else
            ' If chkSluttet is checked, or the tab is 3 but not tabFissureSealing, the period
            ' comes from GetPIDString with no list. Otherwise only patients with no quit, moved or
            ' deceased date are kept. Either way the responsible-actor clause follows.
            If chkSluttet.CheckState = CheckState.Checked Or SSTab.SelectedIndex = 3 And SSTab.SelectedTab.Name <> tabFissureSealing.Name Then
                NewSql = "SELECT " & fields & recall & responseBusiness & _
                        " FROM Patient p WHERE CustomerNo > 0 AND " & GetPIDString(Dato1, Dato2, "") & filteredSql & " " & TmpTableCreateSQL & TimeCrawlSQL & " ORDER BY CustomerNo"
            Else
                NewSql = "SELECT " & fields & recall & responseBusiness & _
                       " FROM Patient p WHERE CustomerNo > 0 AND RegQuitted IS NULL And RegDeceased IS NULL AND RegMoved IS NULL " & filteredSql & " " & TmpTableCreateSQL & TimeCrawlSQL & " ORDER BY CustomerNo"
            End If
            ' TopSQL fills #TMPUsActor before the select, and DropTableSql drops it afterwards,
            ' all in one batch. The temporary table is session-scoped, so the batch must run on
            ' one connection. When no list applies, both are empty and NewSql is the select alone.
            NewSql = TopSQL & NewSql & DropTableSql
        End If

        ' The returned text is TopGrpSpor, then NewSql, then BroSpor.
        CreatePatientListSql = TopGrpSpor & NewSql & BroSpor

    End Function

End Class
