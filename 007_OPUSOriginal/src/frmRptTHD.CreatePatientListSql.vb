' Builds the SQL text for a patient list report from the form's current controls. It reads the
' checked options, the list boxes and the selected tab, and turns each into a SQL fragment:
' employee, business or enterprise scope, sex, school or municipality, age or health group, home,
' section and patient group. It then joins these onto a SELECT from Patient. The selected tab
' decides the base predicate (GetPIDStringTears2011, GetPIDString, or a test for active
' registration). It also decides whether a temporary table #TMPUsActor is created before the
' SELECT and dropped after it. Along the way it clears the form-level Dist* tally arrays and
' passes BROSql and GrenseMT back to the caller by reference.
Imports ADODB
Imports OPUS.Kassa
Imports OPUS.UI.General
Imports System.Text
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRptTHD
    Inherits UI.General.frmBase

    ''' <summary>
    ''' Returns the complete statement; BROSql comes back as an " AND BID IN (...)" or " AND RID IN
    ''' (...)" list, or empty. USDato1 and USDato2 are pasted directly into SQL, so they must
    ''' already be formatted date literals. KretsStr, USFDato1 and USFDato2 are ByVal and only serve
    ''' as local working strings here.
    ''' </summary>
    Private Function CreatePatientListSql(Dato1 As Date, Dato2 As Date, USDato1 As String, USDato2 As String, ByRef BROSql As String, ByRef GrenseMT As Integer, KretsStr As String, USFDato1 As String, USFDato2 As String, ageGroup As Integer) As String
        ' Cleared first so the caller gets an empty string when no scope option is checked or
        ' lstBRO is empty.
        BROSql = ""
        Dim i As Integer
        Dim KjonnStr As String
        Dim KlasseStr As String
        Dim BROStr As String = ""
        Dim BROStr2 As String = ""
        Dim LegeStr As String = ""
        Dim LegeStr2 As String = ""
        Dim rsBR As Recordset
        Dim GroupFilterOpenHealth As String = ""
        Dim RecSlutt As String
        Dim librettoSelected As Boolean
        Dim SelectStr As String
        Dim WhereStr As String
        Dim HomeSql As String
        Dim SectionSql As String
        Dim GroupSql As String
        Dim AllFilters As String

        'Avdelingsuttrekk
        If optBehandler.Checked = True Or optRegnskap.Checked = True Or optOrganisasjon.Checked Then
            ' With an empty lstBRO every scope string stays empty, and the query is not limited to
            ' any employee, business or enterprise.
            If lstBRO.Items.Count > 0 Then
                ' On these tabs the scope reaches the query only through BROStr2, which is passed
                ' to GetPIDString/GetPIDStringTears2011, so BROStr stays empty and no temp table
                ' is built. The Else branch instead builds an OR filter: responsible actor in the
                ' list, or the patient found in #TMPUsActor.
                If SSTab.SelectedIndex >= 3 And SSTab.SelectedTab.Name <> tabLagByClinic.Name And SSTab.SelectedTab.Name <> tabFissureSealing.Name Then
                    If optBehandler.Checked Then
                        BROSql = " AND BID IN ("
                        BROStr = ""
                        BROStr2 = " AND BID IN ("
                    ElseIf optRegnskap.Checked Then
                        BROSql = " AND RID IN ("
                        BROStr = ""
                        BROStr2 = " AND RID IN ("
                    ElseIf optOrganisasjon.Checked Then
                        BROSql = " AND RID IN ("
                        BROStr = ""
                        BROStr2 = " AND RID IN ("
                    End If
                Else
                    If optBehandler.Checked Then
                        BROSql = " AND BID IN ("
                        BROStr = " AND ((RespEmployee_ID IN ("
                        ' LegeStr starts a SELECT INTO that fills #TMPUsActor with PIDs from
                        ' Journal rows with Kode 24000 or 4000, Status 'U' and a date in the
                        ' USDato range. The loop below appends the ID list. LegeStr2 closes the
                        ' double parenthesis opened in BROStr, and GroupFilterOpenHealth later
                        ' drops the table.
                        LegeStr = "SELECT DISTINCT PID INTO #TMPUsActor FROM Journal WHERE Kode IN(24000, 4000) AND Status = 'U' AND Dato BETWEEN " & USDato1 & " AND " & USDato2 & " AND BID IN("
                        LegeStr2 = " ) OR (ActorID IN (SELECT PID FROM #TMPUsActor)))"
                        GroupFilterOpenHealth = " DROP Table #TMPUsActor"
                    ElseIf optRegnskap.Checked Then
                        BROSql = " AND RID IN ("
                        BROStr = " AND ((RespBusiness_ID IN ("
                        LegeStr = "SELECT DISTINCT PID INTO #TMPUsActor FROM Journal WHERE KODE IN(24000, 4000) AND Status = 'U' AND Dato BETWEEN " & USDato1 & " AND " & USDato2 & " AND RID IN("
                        LegeStr2 = " ) OR (ActorID IN (SELECT PID FROM #TMPUsActor)))"
                        GroupFilterOpenHealth = " DROP Table #TMPUsActor"
                    ElseIf optOrganisasjon.Checked Then
                        BROSql = " AND RID IN ("
                        BROStr = " AND ((RespBusiness_ID IN ("
                        LegeStr = "SELECT DISTINCT PID INTO #TMPUsActor FROM Journal WHERE Kode IN(24000, 4000) AND Status = 'U' AND Dato BETWEEN " & USDato1 & " AND " & USDato2 & " AND RID IN("
                        LegeStr2 = " ) OR (ActorID IN (SELECT PID FROM #TMPUsActor)))"
                        GroupFilterOpenHealth = " DROP Table #TMPUsActor"
                    End If
                End If

                ' Each pass appends an ID followed by a comma. The trailing comma is stripped
                ' after the loop.
                For i = 0 To lstBRO.Items.Count - 1
                    If optBehandler.Checked Then
                        BROSql = (BROSql & VB6.GetItemData(lstBRO, i) & ",")
                        BROStr2 = (BROStr2 & VB6.GetItemData(lstBRO, i) & ",")
                        LegeStr = (LegeStr & VB6.GetItemData(lstBRO, i) & ",")
                        rsBR = New Recordset
                        ' The list item's data is an EmployeeLicenseID, which goes straight into
                        ' BROSql, BROStr2 and LegeStr. BROStr needs the matching ActorIDs instead,
                        ' because it is compared with RespEmployee_ID.
                        rsBR.Open("SELECT ActorID, EmployeeLicenseID FROM Employee WHERE (EmployeeLicenseID = " & BNum(VB6.GetItemData(lstBRO, i)) & ")", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If rsBR.EOF = False Then
                            Do While rsBR.EOF = False
                                BROStr = BROStr & rsBR.Fields("ActorID").Value & ","
                                rsBR.MoveNext()
                            Loop
                            rsBR.Close()
                        End If
                    ElseIf optRegnskap.Checked Then
                        BROSql = (BROSql & VB6.GetItemData(lstBRO, i) & ",")
                        BROStr2 = (BROStr2 & VB6.GetItemData(lstBRO, i) & ",")
                        LegeStr = (LegeStr & VB6.GetItemData(lstBRO, i) & ",")
                        rsBR = New Recordset
                        ' Same pattern for businesses: BusinessLicenseID for the RID lists,
                        ' ActorID for the RespBusiness_ID test.
                        rsBR.Open("SELECT BusinessLicenseID, ActorID FROM Business WHERE (BusinessLicenseID = " & BNum(VB6.GetItemData(lstBRO, i)) & ")", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If rsBR.EOF = False Then
                            Do While rsBR.EOF = False
                                BROStr = BROStr & rsBR.Fields("ActorID").Value & ","
                                rsBR.MoveNext()
                            Loop
                            rsBR.Close()
                        End If
                    ElseIf optOrganisasjon.Checked Then
                        ' For the organisation option the item data is an Enterprise_ID. It is
                        ' expanded to the BusinessLicenseIDs of that enterprise's businesses for
                        ' the RID lists. A second query fetches the BusinessActor ActorIDs for
                        ' BROStr.
                        rsBR = New Recordset
                        rsBR.Open("SELECT Business.BusinessLicenseID, Business.Enterprise_ID FROM Enterprise INNER JOIN Business ON Enterprise.ActorID = Business.Enterprise_ID WHERE (Business.Enterprise_ID = " & BNum(VB6.GetItemData(lstBRO, i)) & ")", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If rsBR.EOF = False Then
                            Do While rsBR.EOF = False
                                BROSql = (BROSql & rsBR.Fields("BusinessLicenseID").Value & ",")
                                BROStr2 = (BROStr2 & rsBR.Fields("BusinessLicenseID").Value & ",")
                                LegeStr = (LegeStr & rsBR.Fields("BusinessLicenseID").Value & ",")
                                rsBR.MoveNext()
                            Loop
                            rsBR.Close()
                        End If
                        rsBR = New Recordset
                        rsBR.Open("SELECT ActorID, Enterprise_ID FROM BusinessActor WHERE (Enterprise_ID = " & BNum(VB6.GetItemData(lstBRO, i)) & ")", AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
                        If rsBR.EOF = False Then
                            Do While rsBR.EOF = False
                                BROStr = BROStr & rsBR.Fields("ActorID").Value & ","
                                rsBR.MoveNext()
                            Loop
                            rsBR.Close()
                        End If
                    End If
                Next
                ' Removes the last comma. For example, " AND BID IN (5,7," becomes " AND BID IN
                ' (5,7,) " and then " AND BID IN (5,7) ".
                BROSql = (BROSql & ") ")
                BROSql = Replace(BROSql, ",) ", ") ", 1, -1, CompareMethod.Binary)
                BROStr = (BROStr & ") ")
                BROStr = Replace(BROStr, ",) ", ") ", 1, -1, CompareMethod.Binary)
                BROStr2 = (BROStr2 & ") ")
                BROStr2 = Replace(BROStr2, ",) ", ") ", 1, -1, CompareMethod.Binary)
                LegeStr = (LegeStr & ") ")
                LegeStr = Replace(LegeStr, ",) ", ") ", 1, -1, CompareMethod.Binary)
            End If
        End If

        'Oppsett
        For i = 0 To 32
            ' Clears the shared Dist* arrays before each build: indices 0–32 here, 0–64 and 0–160
            ' in the next two loops.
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

        ' Index 1 and 2 map to Sex = 1 and Sex = 2; any other index adds no sex condition.
        Select Case cboKjonn.SelectedIndex
            Case 1
                KjonnStr = " AND Sex = 1"
            Case 2
                KjonnStr = " AND Sex = 2"
            Case Else
                KjonnStr = ""
        End Select

        ' Zero means no limit was given, so the global GLBGrenseMT is used, and the caller sees
        ' the new value through ByRef.
        If GrenseMT = 0 Then
            GrenseMT = GLBGrenseMT
        End If

        If lstSchool.Items.Count > 0 Then
            ' Replaces the incoming KretsStr. A patient matches if the current school query holds
            ' and RevDate is on or before Dato2. A patient revised after Dato2 also matches if a
            ' CustomerHistory row, registered from Dato1 up to RevDate, meets the school query on
            ' CH.
            KretsStr = String.Format("AND ((" & GetSchoolQuery("") & " AND CONVERT(DATE, p.RevDate) <= {0})", sqlDato(Dato2, False, ""))
            Dim sb As New StringBuilder()
            sb.AppendLine(" OR EXISTS (")
            sb.AppendLine(" SELECT NULL FROM CustomerHistory CH")
            sb.AppendLine(" WHERE CH.Customer_ID = ActorID")
            sb.AppendLine(String.Format(" AND CH.RegDate >= {0}", sqlDato(Dato1, False, "")))
            sb.AppendLine(" AND CH.RegDate < p.RevDate")
            sb.AppendLine(GetSchoolQueryHistory)
            sb.AppendLine(String.Format(" AND CONVERT(DATE, p.RevDate) > {0}", sqlDato(Dato2, False, "")))
            sb.AppendLine(" AND " & GetSchoolQuery("CH") & ")")
            KretsStr = KretsStr & sb.ToString & ")"
        End If

        If lstMunicipality.Items.Count > 0 Then
            ' Collects the municipality IDs. Postal codes are matched to them through
            ' Postadresseregister.KommuneKode.
            Dim cbList As New List(Of Integer)
            For Each item As CboItemOpus In lstMunicipality.Items
                cbList.Add(item.ID)
            Next item

            Dim cbstr = String.Join(", ", cbList)
            ' Appended with &=, so when both lists have items the municipality condition is ANDed
            ' to the school condition.
            KretsStr &= String.Format(" AND ((PostalCode IN (SELECT Postnr FROM Postadresseregister WHERE KommuneKode IN (" & cbstr & ")) AND CONVERT(DATE, p.RevDate) <= {0})", sqlDato(Dato2, False, ""))
            Dim sb As New StringBuilder()
            ' History branch: a CustomerHistory row registered between Dato1 and RevDate, with a
            ' postal code in the chosen municipalities, counts for patients whose RevDate is after
            ' Dato2.
            sb.AppendFormat(" OR EXISTS (SELECT NULL FROM CustomerHistory CH WHERE Customer_ID = ActorID AND CONVERT(DATE, CH.RegDate) >= {0}", sqlDato(Dato1, False, ""))
            sb.AppendLine(" AND CH.RegDate < p.RevDate")
            sb.AppendLine(String.Format(" AND CONVERT(Date, p.RevDate) > {0}", sqlDato(Dato2, False, "")))
            sb.AppendFormat(" AND CH.PostalCode IN (SELECT Postnr FROM Postadresseregister WHERE KommuneKode IN ({0})))", cbstr)
            sb.AppendLine(" OR EXISTS (SELECT NULL FROM Postadresseregister ")
            sb.AppendLine(" WHERE Kommunekode IN (")
            sb.AppendLine(" SELECT Kommunekode FROM Skolekretser WHERE Nr IN (")
            sb.AppendLine(" SELECT NULL FROM CustomerHistory CH")
            sb.AppendLine(" WHERE CH.Customer_ID = ActorID")
            sb.AppendLine(String.Format(" AND CONVERT(DATE, CH.RegDate) >= {0}", sqlDato(Dato1, False, "")))
            sb.AppendLine(" AND CH.RegDate < p.RevDate")
            sb.AppendLine(GetSchoolQueryHistory)
            sb.AppendLine(String.Format(" AND CONVERT(DATE, p.RevDate) > {0}))", sqlDato(Dato2, False, "")))
            sb.AppendFormat(" AND Kommunekode IN ({0}))", cbstr)
            KretsStr &= sb.ToString & ")"
        End If

        SelectStr = ""
        WhereStr = ""
        'Kull Alderstilvalg
        If KlasseOpt.Checked = True Then
            ' Single quotes in the class text are doubled so the value stays inside the SQL
            ' literal.
            KlasseStr = " AND Class = '" & Replace(KlasseT.Text, "'", "''") & "'"
        ElseIf Kull3Opt.Checked = True Then
            ' Each birth-year option passes Dato2 and one IndKull entry to BirthDateSelection,
            ' which supplies the whole condition.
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
        ElseIf btnLibrettoAllAges.Enabled And btnLibrettoAllAges.Checked = True Then
            ' The all-ages choice depends on the tab. On the EPI page the condition is built from
            ' Year(Dato2) and AgeSelectionChild2011EPI.
            If SSTab.SelectedTab.Name = _SSTab_TabPage4.Name Then 'EPI
                KlasseStr = " AND ( " & Year(Dato2) & " - " & AgeSelectionChild2011EPI(Dato2) & ")"
            ElseIf SSTab.SelectedTab.Name = tabSymfoni.Name Then
                ' Only an upper bound here. With Dato2 in 2023 and AgeChild2011US returning 18,
                ' the condition is BirthDate before 1 Jan 2005.
                USFDato1 = sqlDato(MakeDate(CStr(Year(Dato2) - AgeChild2011US(Dato2)), "01", "01"), False, "")
                KlasseStr = " AND (P.BirthDate < " & USFDato1 & ")"
            Else 'US
                ' Range from 1 Jan of Year(Dato2) minus AgeChild2011US up to 31 Dec of the year
                ' before Dato2.
                USFDato1 = sqlDato(MakeDate(CStr(Year(Dato2) - AgeChild2011US(Dato2)), "01", "01"), False, "")
                USFDato2 = sqlDato(MakeDate(CStr(Year(Dato2) - 1), "12", "31"), False, "")
                KlasseStr = " AND (P.BirthDate BETWEEN " & USFDato1 & " AND " & USFDato2 & ")"
            End If
        ElseIf AnnenAlderOpt.Checked = True Then
            ' A single birth year. With Dato2 in 2024 and AlderT "12", the range is 1 Jan to 31
            ' Dec 2012. CShort throws if AlderT is not numeric.
            USFDato1 = sqlDato(MakeDate(CStr(Year(Dato2) - CShort(AlderT.Text)), "01", "01"), False, "")
            USFDato2 = sqlDato(MakeDate(CStr(Year(Dato2) - CShort(AlderT.Text)), "12", "31"), False, "")
            KlasseStr = " AND BirthDate BETWEEN " & USFDato1 & " AND " & USFDato2
        ElseIf (GruppeOpt.Checked And GruppeCbo.Text = "B") Or GruppeCbo.Text = "C1" Or GruppeCbo.Text = "C2" Or GruppeCbo.Text = "C3" Or
            GruppeCbo.Text = "E" Or GruppeCbo.Text = "E1" Or GruppeCbo.Text = "E2" Or GruppeCbo.Text = "E3" Or GruppeCbo.Text = "E4" Or GruppeCbo.Text = "E5" Or
            GruppeCbo.Text = "E6" Or GruppeCbo.Text = "E7" Or GruppeCbo.Text = "E8" Or GruppeCbo.Text = "E9" Or
             GruppeCbo.Text = "G" Or GruppeCbo.Text = "G1" Or GruppeCbo.Text = "G2" Or GruppeCbo.Text = "G3" Or GruppeCbo.Text = "G4" Or GruppeCbo.Text = "G5" Or
             GruppeCbo.Text = "T" Or GruppeCbo.Text = "T1" Or GruppeCbo.Text = "T2" Or
             GruppeCbo.Text = "V2" Then
            ' Only "B" also needs GruppeOpt checked; the other listed codes enter this branch from
            ' the combo text alone. GetHealthGroup receives the code with wC appended and may fill
            ' SelectStr and WhereStr by reference; these wrap the final statement.
            KlasseStr = " AND " & GetHealthGroup(GruppeCbo.Text & wC, USDato2, False, SelectStr, WhereStr)
        ElseIf GruppeOpt.Checked AndAlso _isNorwayPublicSector AndAlso GruppeCbo.Text = "F" Then
            KlasseStr = " AND " & GetHealthGroup(GruppeCbo.Text & wC, USDato2, False, SelectStr, WhereStr)
        Else
            ' Other groups get a birth-date window from StartDate/StopDate plus the health-group
            ' test. Rows with HealthGroup NULL are also accepted. If the text matches none of
            ' these codes, USFDato1 and USFDato2 keep the values passed in.
            If GruppeCbo.Text = "A" Then
                USFDato1 = StartDate(Dato2, MaxA)
                USFDato2 = StopDate(Dato2, MinA)
            ElseIf GruppeCbo.Text = "A1" Then
                USFDato1 = StartDate(Dato2, 2)
                USFDato2 = StopDate(Dato2, MinA)
            ElseIf GruppeCbo.Text = "A2" Then
                ' Overwrites the form-level MaxA, so a later choice of "A" uses this age as its
                ' upper bound.
                MaxA = AgeChild2011US(Dato2)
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
            ElseIf GruppeCbo.Text = "F" Or (_isNorwayPublicSector AndAlso GruppeCbo.Text = "V") Then
                USFDato1 = StartDate(Dato2, MaxF)
                USFDato2 = StopDate(Dato2, MinF)
            End If
            KlasseStr = " AND BirthDate BETWEEN " & USFDato1 & " AND " & USFDato2 & " AND ( " & GetHealthGroup(GruppeCbo.Text, USDato2, True, SelectStr, WhereStr) & " OR HealthGroup IS NULL)"
        End If
        ' A nonzero ageGroup replaces whatever age or group condition was chosen above with a
        ' one-year birth window, as in the AnnenAlder case.
        If ageGroup <> 0 Then
            USFDato1 = sqlDato(MakeDate(CStr(Year(Dato2) - ageGroup), "01", "01"), False, "")
            USFDato2 = sqlDato(MakeDate(CStr(Year(Dato2) - ageGroup), "12", "31"), False, "")
            KlasseStr = " AND (BirthDate BETWEEN " & USFDato1 & " AND " & USFDato2 & ")"
        End If

        ' The empty NationalRegistryId column is added only when the flag is on and the third tab
        ' page is showing.
        librettoSelected = showLibretto AndAlso SSTab.SelectedTab.Name = _SSTab_TabPage3.Name

        Dim PatSelect As String = "P.ActorID, P.CustomerNo, P.BirthDate, P.PersonalNo, P.LastName, P.FirstName, P.RegQuitted, P.RegMoved, P.RegDeceased, P.AddressProtection "
        ' FilterID returns the patient's responsible unit in the same ID space as the lstBRO
        ' items: business license by default, Enterprise_ID for the organisation option,
        ' EmployeeLicenseID for the employee option.
        Dim BusinessSelect As String = "(SELECT TOP 1 BusinessLicenseID FROM Business WHERE Business.ActorID = P.RespBusiness_ID) AS FilterID "

        If librettoSelected Then
            PatSelect = PatSelect & ", '' AS NationalRegistryId "
        End If

        If optOrganisasjon.Checked Then
            BusinessSelect = "(SELECT TOP 1 Enterprise_ID FROM Business WHERE Business.ActorID = p.RespBusiness_ID) AS FilterID"
        ElseIf optBehandler.Checked Then
            BusinessSelect = "(SELECT TOP 1 EmployeeLicenseID FROM Employee WHERE (ActorID = p.RespEmployee_ID)) AS FilterID"
        End If
        ' SisteRecall is the latest NextRecall among the patient's recalls whose EventValue is
        ' NULL or 0. The trailing comma lets BusinessSelect follow directly.
        RecSlutt = ", (SELECT MAX(NextRecall) FROM Recall WHERE Patient_ID = p.ActorID AND (Recall.EventValue IS NULL OR (Recall.EventValue IS NOT NULL AND Recall.EventValue = 0))) AS SisteRecall, "
        HomeSql = ""
        If lstHome.Items.Count > 0 Then
            Dim cbList As New List(Of Integer)
            ' Duplicate home IDs are skipped before building the IN list.
            For Each item As CboItemOpus In lstHome.Items
                If Not cbList.Contains(item.ID) Then
                    cbList.Add(item.ID)
                End If
            Next item
            Dim cbstr = String.Join(", ", cbList)
            HomeSql = " AND Home_ID IN (" & cbstr & ")"
        End If

        SectionSql = ""
        ' Section IDs come from IdHelpString on the same home items; items without one are
        ' skipped. CInt throws on non-numeric text. SectionSql stays empty if no item has one.
        If lstHome.Items.Count > 0 Then
            Dim cbList As New List(Of Integer)
            For Each item As CboItemOpus In lstHome.Items
                If item.IdHelpString IsNot Nothing Then
                    cbList.Add(CInt(item.IdHelpString))
                End If
            Next item
            If cbList.Count > 0 Then
                Dim cbstr = String.Join(", ", cbList)
                SectionSql = " AND Section_ID IN (" & cbstr & ")"
            End If
        End If

        GroupSql = ""
        If lstPatientGroup.Items.Count > 0 Then
            Dim cbList As New List(Of Integer)
            ' Patient group membership is tested through lnkActorGroup.
            For Each item As CboItemOpus In lstPatientGroup.Items
                cbList.Add(item.ID)
            Next
            Dim cbstr As String = String.Join(", ", cbList)
            GroupSql = " AND ActorID IN (SELECT Actor_ID FROM lnkActorGroup WHERE ActorGroup_ID IN (" & cbstr & "))"
        End If

        ' Empty pieces leave only extra spaces. Each non-empty piece starts with AND, so they
        ' chain after any preceding predicate.
        AllFilters = KjonnStr & " " & KretsStr & " " & KlasseStr & " " & HomeSql & " " & SectionSql & " " & GroupSql

        ' Tabs at index 4 or above, except tabLagByClinic, use GetPIDStringTears2011, with the
        ' scope applied through BROStr2.
        If SSTab.SelectedIndex >= 4 And SSTab.SelectedTab.Name <> tabLagByClinic.Name Then
            CreatePatientListSql = "SELECT " & PatSelect & RecSlutt & BusinessSelect & " FROM Patient p WHERE CustomerNo > 0 AND " & GetPIDStringTears2011(Dato1, Dato2, BROStr2) & AllFilters & " ORDER BY CustomerNo"
        ElseIf librettoSelected OrElse (SSTab.SelectedIndex = 3 And SSTab.SelectedTab.Name <> tabLagByClinic.Name And SSTab.SelectedTab.Name <> tabFissureSealing.Name) Then
            ' The libretto page and tab 3 (outside lag-by-clinic and fissure sealing) use
            ' GetPIDString with BROStr2 as the scope.
            CreatePatientListSql = "SELECT " & PatSelect & RecSlutt & BusinessSelect & " FROM Patient p WHERE CustomerNo > 0 AND " & GetPIDString(Dato1, Dato2, BROStr2) & AllFilters & " ORDER BY CustomerNo"
        Else
            ' With chkSluttet checked, GetPIDString runs without scope, and the scope comes from
            ' BROStr and LegeStr2. Otherwise only patients with RegQuitted, RegDeceased and
            ' RegMoved all NULL are listed.
            If chkSluttet.CheckState = CheckState.Checked Or (SSTab.SelectedIndex = 3 And SSTab.SelectedTab.Name <> tabFissureSealing.Name) Then
                CreatePatientListSql = "SELECT " & PatSelect & RecSlutt & BusinessSelect & " FROM Patient p WHERE CustomerNo > 0 AND " & GetPIDString(Dato1, Dato2, "") & AllFilters & " " & BROStr & LegeStr2 & " ORDER BY CustomerNo"
            Else
                CreatePatientListSql = "SELECT " & PatSelect & RecSlutt & BusinessSelect & " FROM Patient p WHERE CustomerNo > 0 AND RegQuitted IS NULL And RegDeceased IS NULL AND RegMoved IS NULL " & AllFilters & " " & BROStr & LegeStr2 & " ORDER BY CustomerNo"
            End If
            ' Only this branch may form a batch: the temp table is created first, the SELECT reads
            ' it through LegeStr2, then it is dropped. When no scope was built, LegeStr and
            ' GroupFilterOpenHealth are empty and nothing is added.
            CreatePatientListSql = LegeStr & CreatePatientListSql & GroupFilterOpenHealth
        End If
        ' SelectStr and WhereStr are empty unless GetHealthGroup set them. When set, they surround
        ' the whole statement.
        CreatePatientListSql = SelectStr & CreatePatientListSql & WhereStr
    End Function

End Class
