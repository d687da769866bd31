' Sets up a statistics report grid and builds the SQL text and list contents that feed the report
' on this form. TranslateGrid reads totals from its arguments, from the form's underscore fields
' and from THStatBas, so these must be filled before it runs; it then sets every caption, width
' and visibility by fixed column index, up to maxCol. GetHealthGroup and BirthDateSelection return
' SQL fragments that callers splice into larger queries, and GetHealthGroup can also hand back
' setup and teardown statements that must wrap that query. The school and municipality handlers
' maintain lstSchool and lstMunicipality; the municipalities chosen limit which schools the school
' picker offers, and CreateSchoolNamesString and CreateFilteredNamesString turn the lists into
' comma-separated text.
Option Strict Off
Option Explicit On
Imports OPUS.UI.General
Imports OPUS.BusinessLogic

Imports OPUS.Global.OpusGlobal
Imports OPUS.Rome.Service
Imports OPUS.BusinessLogic.DataKonv
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Highest column index TranslateGrid touches, so the grid must have at least 51 columns (0 to
    ''' 50) or Columns(maxCol) fails.
    ''' </summary>
    Private Const maxCol As Integer = 50

    ''' <summary>
    ''' Works in three passes: footer totals first, then captions and widths, then visibility and
    ''' split behaviour. The ByRef counts are only read here. With Option Strict Off, each numeric
    ''' footer value is turned into text on assignment.
    ''' </summary>
    Private Sub TranslateGrid(ByRef grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByRef Patients As Long, ByRef Treated As Long, ByRef TreatedReady As Long, ByRef NoThanks As Long, ByRef NotShowedUp As Integer)
        With grid
            ' Column 2 carries the label for the totals row, with a colon after it, so the totals
            ' to its right read as the footer line.
            .Columns(2).FooterText = LoadResString(35) & ":"
            .Columns(3).FooterText = Patients
            .Columns(10).FooterText = Treated
            .Columns(11).FooterText = TreatedReady
            .Columns(6).FooterText = NoThanks
            .Columns(8).FooterText = _countReferralFromHeathCenter
            .Columns(9).FooterText = _patientCountWithInitialCariesD1OrD2AndDMFT0
            .Columns(18).FooterText = _sumFluorineCoated
            .Columns(7).FooterText = NotShowedUp
            .Columns(22).FooterText = THStatBas.BSI
            ' Derived totals: column 23 adds ST to DT+MT+FT, and column 28 leaves it out; with DT
            ' 4, MT 1, FT 3 and ST 2, column 23 shows 10 and column 28 shows 8.
            .Columns(23).FooterText = THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST
            .Columns(24).FooterText = THStatBas.ST
            .Columns(25).FooterText = THStatBas.DT
            .Columns(20).FooterText = _teethWithCariesD1
            .Columns(21).FooterText = _teethWithCariesD2
            .Columns(26).FooterText = THStatBas.MT
            .Columns(27).FooterText = THStatBas.FT
            .Columns(28).FooterText = THStatBas.DT + THStatBas.MT + THStatBas.FT
            .Columns(29).FooterText = THStatBas.FissureSealedTeeth
            .Columns(30).FooterText = THStatBas.D0
            .Columns(31).FooterText = THStatBas.D1
            .Columns(32).FooterText = THStatBas.D2
            .Columns(33).FooterText = THStatBas.D3
            .Columns(34).FooterText = THStatBas.D4
            .Columns(35).FooterText = THStatBas.D5
            .Columns(36).FooterText = THStatBas.D6
            .Columns(37).FooterText = THStatBas.D_F_APROX
            .Columns(38).FooterText = THStatBas.D1_D2_APROX
            .Columns(39).FooterText = THStatBas.DS
            .Columns(40).FooterText = THStatBas.MS
            .Columns(41).FooterText = THStatBas.FS
            .Columns(42).FooterText = THStatBas.DMFS
            .Columns(43).FooterText = THStatBas.FSa
            .Columns(44).FooterText = THStatBas.DSa
            .Columns(45).FooterText = THStatBas.FissureSealedSurfaces
            ''End skoleundersøkelse

            .Columns(0).Caption = "RID"
            ' The identifier columns get zero width here and are also hidden further down, so they
            ' stay in the data but never take screen space.
            .Splits(0).DisplayColumns(0).Width = 0

            .Columns(1).Caption = "PID"
            .Splits(0).DisplayColumns(1).Width = 0

            .Columns(2).Caption = LoadResString(4864)
            ' Widths are multiples of MINCOLWIDTH; the fractional products are converted to the
            ' width type under Option Strict Off.
            .Splits(0).DisplayColumns(2).Width = MINCOLWIDTH * 1.3

            .Columns(3).Caption = LoadResString(4875)
            .Splits(0).DisplayColumns(3).Width = MINCOLWIDTH * 2.6

            .Columns(4).Caption = LoadResString(4865)
            .Splits(0).DisplayColumns(4).Width = MINCOLWIDTH * 2.8

            .Columns(5).Caption = LoadResString(4866)
            .Splits(0).DisplayColumns(5).Width = MINCOLWIDTH * 2.8


            .Columns(6).Caption = LoadResString(4876)
            .Splits(0).DisplayColumns(6).Width = MINCOLWIDTH

            .Columns(7).Caption = LoadResString(4877)
            .Splits(0).DisplayColumns(7).Width = MINCOLWIDTH

            .Columns(8).Caption = My.Resources.frmRptTHD_ReferralFromHealthCenter
            .Splits(0).DisplayColumns(8).Width = MINCOLWIDTH

            .Columns(9).Caption = My.Resources.frmTannlanradex_PatientsWithDMFT0AndInitialCaries
            .Splits(0).DisplayColumns(9).Width = MINCOLWIDTH

            .Columns(10).Caption = LoadResString(4896)
            .Splits(0).DisplayColumns(10).Width = MINCOLWIDTH * 1.8

            .Columns(11).Caption = LoadResString(4878)
            .Splits(0).DisplayColumns(11).Width = MINCOLWIDTH * 1.8

            .Columns(12).Caption = LoadResString(4869)
            .Splits(0).DisplayColumns(12).Width = MINCOLWIDTH * 1.8

            .Columns(13).Caption = LoadResString(4881)
            .Splits(0).DisplayColumns(13).Width = MINCOLWIDTH

            ' The guardian caption depends on OpusLang: value 1 takes one resource string and
            ' every other value takes another. Column 14 is hidden further down either way.
            Dim guardianStr As String
            Select Case UpgradeSupport.OpusLang
                Case 1 'NO
                    guardianStr = LoadResString(4894)
                Case Else
                    guardianStr = LoadResString(4746)
            End Select

            .Columns(14).Caption = guardianStr
            .Splits(0).DisplayColumns(14).Width = MINCOLWIDTH

            .Columns(15).Caption = LoadResString(4747)
            .Splits(0).DisplayColumns(15).Width = MINCOLWIDTH

            .Columns(16).Caption = LoadResString(4732)
            .Splits(0).DisplayColumns(16).Width = MINCOLWIDTH

            .Columns(17).Caption = LoadResString(4897)
            .Splits(0).DisplayColumns(17).Width = MINCOLWIDTH

            .Columns(18).Caption = My.Resources.frmTannlanradex_FluorineCoatedTreatment
            .Splits(0).DisplayColumns(18).Width = MINCOLWIDTH
            .Columns(19).Caption = LoadResString(7203)
            .Splits(0).DisplayColumns(19).Width = MINCOLWIDTH
            .Columns(20).Caption = "DT D1"
            .Splits(0).DisplayColumns(20).Width = MINCOLWIDTH
            .Columns(21).Caption = "DT D2"
            .Splits(0).DisplayColumns(21).Width = MINCOLWIDTH

            .Columns(23).Caption = LoadResString(4749)
            .Splits(0).DisplayColumns(23).Width = MINCOLWIDTH

            .Columns(24).Caption = LoadResString(4883) 'Skoleundersøkelse
            .Splits(0).DisplayColumns(24).Width = MINCOLWIDTH

            .Columns(25).Caption = LoadResString(4884) 'Skoleundersøkelse
            .Splits(0).DisplayColumns(25).Width = MINCOLWIDTH

            .Columns(26).Caption = LoadResString(4885) 'Skoleundersøkelse
            .Splits(0).DisplayColumns(26).Width = MINCOLWIDTH

            .Columns(27).Caption = LoadResString(4886) 'Skoleundersøkelse
            .Splits(0).DisplayColumns(27).Width = MINCOLWIDTH

            .Columns(28).Caption = LoadResString(4887) 'Skoleundersøkelse
            .Splits(0).DisplayColumns(28).Width = MINCOLWIDTH

            'Skoleundersøkelse
            .Columns(29).Caption = "FF"
            .Splits(0).DisplayColumns(29).Width = MINCOLWIDTH

            ' GetDColumnHeader must return at least six entries, because indexes 0 to 5 become the
            ' captions of columns 30 to 35; a shorter list throws when indexed.
            Dim l As List(Of String) = GetDColumnHeader()
            'Skoleundersøkelse
            .Columns(30).Caption = l(0)
            .Splits(0).DisplayColumns(30).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(31).Caption = l(1)
            .Splits(0).DisplayColumns(31).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(32).Caption = l(2)
            .Splits(0).DisplayColumns(32).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(33).Caption = l(3)
            .Splits(0).DisplayColumns(33).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(34).Caption = l(4)
            .Splits(0).DisplayColumns(34).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(35).Caption = l(5)
            .Splits(0).DisplayColumns(35).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(36).Caption = LoadResString(4760) ' D6
            .Splits(0).DisplayColumns(36).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(37).Caption = LoadResString(4608) ' D-F approx
            .Splits(0).DisplayColumns(37).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(38).Caption = LoadResString(4761) ' D1-D2 approx
            .Splits(0).DisplayColumns(38).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(39).Caption = "DS" ' DS
            .Splits(0).DisplayColumns(39).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(40).Caption = "MS" ' MS
            .Splits(0).DisplayColumns(40).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(41).Caption = "FS" ' FS
            .Splits(0).DisplayColumns(41).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(42).Caption = "DMFS" ' DMFS
            .Splits(0).DisplayColumns(42).Width = MINCOLWIDTH

            ' Column 46 is set out of numeric order. Each statement targets its own index, so the
            ' order of these assignments does not change the result.
            .Columns(46).Caption = LoadResString(4864) 'Skoleundersøkelse
            .Splits(0).DisplayColumns(46).Width = MINCOLWIDTH

            .Columns(43).Caption = "FS-a" ' FS-a
            .Splits(0).DisplayColumns(43).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(44).Caption = "DS-a" ' DS-a
            .Splits(0).DisplayColumns(44).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(45).Caption = "FFS" ' FFS
            .Splits(0).DisplayColumns(45).Width = MINCOLWIDTH

            .Columns(47).Caption = "DFS" 'Skoleundersøkelse
            .Splits(0).DisplayColumns(47).Width = MINCOLWIDTH

            .Columns(48).Caption = "DFT" 'Skoleundersøkelse
            .Splits(0).DisplayColumns(48).Width = MINCOLWIDTH
            'Skoleundersøkelse
            '' End skoleundersøkelse 

            .Columns(22).Caption = "BSI" 'Skoleundersøkelse
            .Splits(0).DisplayColumns(22).Width = MINCOLWIDTH
            'Skoleundersøkelse
            .Columns(49).Caption = My.Resources.frmTannlanradex_TMDS
            .Splits(0).DisplayColumns(49).Width = MINCOLWIDTH

            ' The last column is the widest, at four times MINCOLWIDTH.
            .Columns(maxCol).Caption = My.Resources.frmTannlanradex_SelfPerceivedOralHealth
            .Splits(0).DisplayColumns(maxCol).Width = MINCOLWIDTH * 4

            ' Hides the identifier columns that were already given zero width above.
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Visible = False

            ' Whether patient name columns 4 and 5 show depends only on chkNavn.
            If chkNavn.CheckState = System.Windows.Forms.CheckState.Checked Then
                'Patientens navn:
                .Splits(0).DisplayColumns(4).Visible = True
                .Splits(0).DisplayColumns(5).Visible = True
            Else
                'Patientens navn:
                .Splits(0).DisplayColumns(4).Visible = False
                .Splits(0).DisplayColumns(5).Visible = False
            End If

            'Pasientens gardian
            .Splits(0).DisplayColumns(14).Visible = False
            ' With OpusLang 1, column 16 is shown and column 35 hidden; any other value does the
            ' reverse, so exactly one of the two is visible.
            Select Case UpgradeSupport.OpusLang
                Case 1
                    .Splits(0).DisplayColumns(16).Visible = True ''Tilskudd
                    .Splits(0).DisplayColumns(35).Visible = False
                Case Else
                    .Splits(0).DisplayColumns(16).Visible = False  ''Tilskudd
                    .Splits(0).DisplayColumns(35).Visible = True
            End Select
            ' The surface columns 39 to 42 (DS, MS, FS, DMFS) appear only when VisDMFSChk is
            ' checked.
            If VisDMFSChk.CheckState = System.Windows.Forms.CheckState.Checked Then
                .Splits(0).DisplayColumns(39).Visible = True ''DS
                .Splits(0).DisplayColumns(40).Visible = True ''MS
                .Splits(0).DisplayColumns(41).Visible = True ''FS
                .Splits(0).DisplayColumns(42).Visible = True ''DMFS
            Else
                .Splits(0).DisplayColumns(39).Visible = False ''DS
                .Splits(0).DisplayColumns(40).Visible = False ''MS
                .Splits(0).DisplayColumns(41).Visible = False ''FS
                .Splits(0).DisplayColumns(42).Visible = False ''DMFS
            End If

            ' DFS and DFT get captions above but are hidden here whatever the options.
            .Splits(0).DisplayColumns(47).Visible = False ''DFS
            .Splits(0).DisplayColumns(48).Visible = False ''DFT

            ' Users cannot move or select columns, the last column stretches to fill the remaining
            ' width, and rows alternate in style.
            .Splits(0).AllowColMove = False
            .Splits(0).AllowColSelect = False
            .Splits(0).ExtendRightColumn = True
            .Splits(0).AlternatingRowStyle = True

        End With
    End Sub

    ''' <summary>
    ''' Only columns 20 and 21 get a cell tip; for other columns CellTip is not set in this handler.
    ''' </summary>
    Private Sub C1TDBGrid1_FetchCellTips(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellTipsEventArgs) Handles C1TDBGrid1.FetchCellTips
        If e.ColIndex = 20 Then
            e.CellTip = "Initialkaries 1"
        ElseIf e.ColIndex = 21 Then
            e.CellTip = "Initialkaries 2"
        End If
    End Sub

    ''' <summary>
    ''' Returns a WHERE fragment that limits patients to a health group as of strDato. strDato is
    ''' pasted in unchanged, so it must already be a SQL date literal, as StartDate and StopDate
    ''' produce. healthGroup is used with LIKE, so any wildcards in it take effect. Only when
    ''' OpusLang is 0 are sqlStart and sqlEnd set: the caller must run sqlStart before the query
    ''' using the returned fragment and sqlEnd after it, in the same session, because the fragment
    ''' reads the #TMPCustomerHistoryWithPeriods temporary table. In the other branch both ByRef
    ''' strings are left as passed in.
    ''' </summary>
    Private Function GetHealthGroup(ByVal healthGroup As String, ByVal strDato As String, ByVal age As Boolean, ByRef sqlStart As String, ByRef sqlEnd As String) As String
        Dim strSql As New Text.StringBuilder

        If UpgradeSupport.OpusLang = 0 Then

            Dim additionalInTemp As String = ""
            Dim additional As String = ""

            ' When age is True, a NULL health group also qualifies, both in the period table and
            ' on the patient row.
            If age Then
                additionalInTemp = " OR P.HealthGroup IS NULL"
                additional = " OR CHWP.HealthGroup IS NULL"
            End If

            strSql.AppendLine("SELECT ActorID ")
            strSql.AppendLine("INTO #TMPCustomerHistoryWithPeriods ")
            strSql.AppendLine("FROM CustomerHistoryWithPeriods CHWP ")
            strSql.AppendLine("WHERE (CHWP.HealthGroup LIKE '" & healthGroup & "'" & additional & ") ")
            ' Because AND binds tighter than OR, a period with no ToDate matches any date on or
            ' after its FromDate, and a period with a ToDate matches a date up to that ToDate if
            ' FromDate is NULL or not later than the date.
            strSql.AppendLine("    AND ((CHWP.ToDate IS NULL AND " & strDato & " >= CHWP.FromDate) ")
            strSql.AppendLine("        OR (CHWP.ToDate IS NOT NULL AND " & strDato & " <= CHWP.ToDate) ")
            strSql.AppendLine("           AND (CHWP.FromDate IS NULL OR NOT(" & strDato & " < CHWP.FromDate))) ")

            sqlStart = strSql.ToString
            sqlEnd = " DROP TABLE #TMPCustomerHistoryWithPeriods "

            strSql.Clear()

            ' Patients with no CustomerHistory rows are judged by their own P.HealthGroup;
            ' patients with history rows count only if they appear in the temporary period table.
            ' The fragment therefore expects the patient table under alias P.
            strSql.AppendLine("((NOT EXISTS (SELECT TOP 1 CH.CustomerHistoryID FROM CustomerHistory CH WHERE CH.Customer_ID = P.ActorID) ")
            strSql.AppendLine("    AND (P.HealthGroup LIKE '" & healthGroup & "'" & additionalInTemp & ")) ")
            strSql.AppendLine("OR (EXISTS (SELECT TOP 1 CH.CustomerHistoryID FROM CustomerHistory CH WHERE CH.Customer_ID = P.ActorID) ")
            strSql.AppendLine("    AND EXISTS (SELECT TOP 1 TMP.ActorID FROM #TMPCustomerHistoryWithPeriods TMP WHERE TMP.ActorID = P.ActorID )))")

        Else
            ' In this branch a patient qualifies through the history row with the highest
            ' CustomerHistoryID registered on or before strDato, or through the Patient row's own
            ' group when no history was registered after strDato. ActorID is left unqualified, so
            ' it binds to whatever table the caller's query uses.
            If age Then
                strSql.AppendLine(" (ActorID IN (select customer_ID from customerhistory where (HealthGroup Like '" & healthGroup & "' OR HealthGroup IS NULL) AND CustomerHistoryID in(")
                ' The subquery picks, for each customer, the largest CustomerHistoryID whose
                ' regdate is on or before the date; the outer filter then demands that this row
                ' has the matching group.
                strSql.AppendLine(" select MAX(CustomerHistoryID) from CustomerHistory where regdate <= " & strDato & " group by Customer_ID) ")
                strSql.AppendLine(" UNION ")
                strSql.AppendLine(" SELECT ActorID from Patient where (HealthGroup Like '" & healthGroup & "' OR HealthGroup IS NULL)  ")
                strSql.AppendLine(" and not ActorID IN (Select Customer_ID from customerhistory where regdate > " & strDato & " ))) ")
            Else

                strSql.AppendLine(" (ActorID IN (select customer_ID from customerhistory where HealthGroup Like '" & healthGroup & "' AND CustomerHistoryID in(")
                strSql.AppendLine(" select MAX(CustomerHistoryID) from CustomerHistory where regdate <= " & strDato & " group by Customer_ID) ")
                strSql.AppendLine(" UNION ")
                strSql.AppendLine(" SELECT ActorID from Patient where HealthGroup Like '" & healthGroup & "'  ")
                strSql.AppendLine(" and not ActorID IN (Select Customer_ID from customerhistory where regdate > " & strDato & " ))) ")
            End If
        End If

        Return strSql.ToString
    End Function


    ''' <summary>
    ''' Finds the age from 1 to 23 for which the birth date falls in the calendar year Year(Dato2)
    ''' minus that age, stores it in age and returns True. For a birth in year Y-7, where Y is the
    ''' year of Dato2, age becomes 7. A birth in year Y itself or before Y-23 returns False, and age
    ''' keeps its incoming value.
    ''' </summary>
    Public Function CheckPatientStatForLibretto(ByVal Dato1 As DateTime, ByVal Dato2 As DateTime, ByVal dBirthDate As DateTime, ByRef age As Integer) As Boolean
        Dim yearStart As DateTime
        Dim yearEnd As DateTime

        ' Ages are tried in increasing order. Each calendar year matches only one value, so Exit
        ' For stops at the single hit.
        For tmp As Integer = 1 To 23
            yearStart = MakeDate(Year(Dato2) - tmp, "01", "01")
            yearEnd = MakeDate(Year(Dato2) - tmp, "12", "31")
            If dBirthDate >= yearStart And dBirthDate <= yearEnd Then
                CheckPatientStatForLibretto = True
                age = tmp
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Unlike the function above, does not search: it only checks whether the birth date lies in
    ''' the calendar year Year(Dato2) minus the given age, and returns False otherwise.
    ''' </summary>
    Private Function CheckPatientForLibretto(ByRef Dato1 As DateTime, ByRef Dato2 As DateTime, ByRef dBirthDate As DateTime, ByRef age As Integer) As Boolean

        Dim yearStart As DateTime
        Dim yearEnd As DateTime

        yearStart = MakeDate(Year(Dato2) - age, "01", "01")
        yearEnd = MakeDate(Year(Dato2) - age, "12", "31")
        If dBirthDate >= yearStart And dBirthDate <= yearEnd Then
            CheckPatientForLibretto = True
        End If
    End Function

    Private Sub _cboDato_0_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cboDato_0.ValueChanged

    End Sub

    Private Sub _cboDato_1_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cboDato_1.ValueChanged

    End Sub

    ''' <summary>
    ''' F1 posts help request "105" only while the third tab page is selected. The selected tab is
    ''' compared with that page by hash code, and other tabs get no help request from this handler.
    ''' </summary>
    Private Sub SSTab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SSTab.KeyDown
        If e.KeyCode = Keys.F1 Then
            If SSTab.SelectedTab.GetHashCode() = Me._SSTab_TabPage3.GetHashCode() Then
                BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(Me, New BusinessLogic.EventArg.HelpRequestedEventArgs("105"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the school picker, limited to the municipalities now in lstMunicipality. ResultList is
    ''' read right after PostMessage, so the picker has to have filled it by the time the call
    ''' returns. Every school row from the web service is then matched against the chosen schools,
    ''' and each match not already in lstSchool is added.
    ''' </summary>
    Private Sub btnLstSchoolAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLstSchoolAdd.Click
        Try
            Dim eventArg As New BusinessLogic.EventArg.OpenView.OpenSchoolsEventArgs()
            eventArg.MultipleSchools = True

            Dim ints As New List(Of Integer)
            For Each cboItem As CboItemOpus In lstMunicipality.Items
                ints.Add(cboItem.ID)
            Next
            eventArg.SelectedMunicipalityIds = ints
            BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(Me, eventArg, BusinessLogic.Coordinators.MessageQueues.normal)

            If eventArg.ResultList.Count = 0 Then
                Exit Sub
            End If

            Dim ds As DataSet = _opusGlb.MainWebService.GetSchoolsWithMunicipality()
            For Each row As DataRow In ds.Tables("School").Rows
                For Each skole As EventArg.OpenView.SchoolType In eventArg.ResultList
                    ' A school matches only on both its number and its ImportedFromPRIVILIX flag. The
                    ' same number can therefore belong to two different schools.
                    If skole.Id = CInt(row("Nr")) _
                    AndAlso skole.ImportedFromPRIVILIX = CBool(row("ImportedFromPRIVILIX")) Then
                        ' The list item keeps the school number, its name and its district area;
                        ' the duplicate check below compares the ID and the IdHelpString of items.
                        Dim cboItm As New CboItemOpus(CInt(row("Nr")), row("Tekst").ToString, row("SchoolDistrictArea").ToString)

                        ' A school already in lstSchool with the same ID and IdHelpString is not
                        ' added a second time. Exit For after an addition moves on to the next row
                        ' instead of checking the rest of the chosen schools against the same row.
                        Dim exists As Boolean = False
                        For Each i As CboItemOpus In lstSchool.Items
                            If (i.ID = cboItm.ID AndAlso i.IdHelpString = cboItm.IdHelpString) Then
                                exists = True
                                Exit For
                            End If
                        Next
                        If Not exists Then
                            lstSchool.Items.Add(cboItm)
                            Exit For
                        End If
                    End If
                Next
            Next
            ' The remove button follows whether lstSchool has any entries after the additions.
            btnLstSchoolRemove.Enabled = (lstSchool.Items.Count > 0)

        Catch ex As Exception
            HandleError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' With nothing selected, the user is asked whether to empty the whole list; with a selection,
    ''' only that item is removed. The button is disabled once the list is empty.
    ''' </summary>
    Private Sub btnLstSchoolRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnLstSchoolRemove.Click
        Try
            If lstSchool.SelectedIndex = -1 Then
                If UserMessage.ShowQuestion(OPUS.UI.General.Properties.Resources.frmArchiveList_Empty) = Global.System.Windows.Forms.DialogResult.Yes Then
                    lstSchool.Items.Clear()
                End If
            ElseIf lstSchool.SelectedIndex > -1 Then
                lstSchool.Items.Remove(lstSchool.SelectedItem)
            End If

            If lstSchool.Items.Count <= 0 Then
                btnLstSchoolRemove.Enabled = False
            End If

        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Joins each school's DisplayedName with ", " and cuts the last two characters; schools A and
    ''' B give "A, B", and an empty list gives an empty string.
    ''' </summary>
    Private Function CreateSchoolNamesString() As String
        Dim str As String = ""
        If lstSchool.Items.Count > 0 Then
            For Each item As CboItemOpus In lstSchool.Items
                str &= item.DisplayedName & ", "
            Next
            str = str.Remove(str.Length - 2)
        End If
        Return str
    End Function
    ''' <summary>
    ''' Builds the same kind of comma-separated text from the lstBRO items. The length check keeps
    ''' Remove from running on an empty result.
    ''' </summary>
    Private Function CreateFilteredNamesString() As String
        Dim FilteredNamesStr As String = String.Empty
        Dim j As Integer
        For j = 0 To lstBRO.Items.Count - 1
            FilteredNamesStr = FilteredNamesStr & VB6.GetItemString(lstBRO, j) & ", "
        Next

        If FilteredNamesStr.Length > 2 Then
            FilteredNamesStr = FilteredNamesStr.Remove(FilteredNamesStr.Length - 2)
        End If
        Return FilteredNamesStr
    End Function

    ''' <summary>
    ''' OpenMunicipalityForm returning 0 means no municipality was picked. Otherwise the name is
    ''' fetched by ID, and the municipality is added only if no list item has that ID yet, so
    ''' picking the same one twice leaves a single entry.
    ''' </summary>
    Private Sub cmdAddMunicipality_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddMunicipality.Click
        Try
            Dim findID As Boolean = False
            Dim newID As Integer = 0
            newID = (New Service()).OpenMunicipalityForm

            If Not newID = 0 Then
                Dim ds As DataSet = _opusGlb.MainWebService.GetMunicipalityByID(newID)
                If ds.Tables("Municipality").Rows.Count > 0 Then
                    Dim row As DataRow = ds.Tables("Municipality").Rows(0)
                    findID = False
                    For Each i As CboItemOpus In Me.lstMunicipality.Items
                        If i.ID = newID Then
                            findID = True
                            Exit For
                        End If
                    Next
                    If Not findID Then
                        Me.lstMunicipality.Items.Add(New CboItemOpus(newID, row("KommuneNavn").ToString))
                    End If
                    If Me.lstMunicipality.Items.Count <= 0 Then
                        Me.cmdDeleteMunicipality.Enabled = False
                    Else
                        Me.cmdDeleteMunicipality.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            HandleError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Removes only the selected municipality; with no selection nothing changes, unlike the school
    ''' list, which offers to clear everything.
    ''' </summary>
    Private Sub cmdDeleteMunicipality_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteMunicipality.Click
        Try
            If Me.lstMunicipality.SelectedIndex > -1 Then
                Me.lstMunicipality.Items.Remove(Me.lstMunicipality.SelectedItem)
            End If
            If Me.lstMunicipality.Items.Count <= 0 Then
                Me.cmdDeleteMunicipality.Enabled = False
            End If
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Upper age for the report year: 19 up to 2016, 21 in 2017, 22 in 2018, 23 from 2019 to 2024
    ''' and 19 again from 2025.
    ''' </summary>
    Private Function AgeChild2011US(ByVal today As DateTime) As Integer
        Select Case Year(today)
            Case Is <= 2016 '3,6,12,15,19
                AgeChild2011US = 19
            Case 2017
                AgeChild2011US = 21
            Case 2018
                AgeChild2011US = 22
            Case Is >= 2025
                AgeChild2011US = 19
            Case Else
                AgeChild2011US = 23
        End Select
    End Function

    ''' <summary>
    ''' Returns SQL predicate text with the same year bands as AgeChild2011US, and the upper bound
    ''' in each band matches its result: a fixed list up to 2016, then ranges from 3 up to 21, 22,
    ''' 23 or 19.
    ''' </summary>
    Private Function AgeSelectionChild2011EPI(ByVal today As DateTime) As String
        Select Case Year(today)
            Case Is <= 2016
                AgeSelectionChild2011EPI = "DATEPART(YEAR, Birthdate) IN (3,6,12,15,19)"
            Case 2017
                AgeSelectionChild2011EPI = "DATEPART(YEAR, Birthdate) BETWEEN 3 AND 21"
            Case 2018
                AgeSelectionChild2011EPI = "DATEPART(YEAR, Birthdate) BETWEEN 3 AND 22"
            Case Is >= 2025
                AgeSelectionChild2011EPI = "DATEPART(YEAR, Birthdate) BETWEEN 3 AND 19"
            Case Else
                AgeSelectionChild2011EPI = "DATEPART(YEAR, Birthdate) BETWEEN 3 AND 23"
        End Select
    End Function


    ''' <summary>
    ''' Builds a clause that starts with " AND ", so the caller appends it to an existing WHERE. It
    ''' limits BirthDate to the whole calendar year Year(today) minus age; age 12 in year Y gives
    ''' January 1 to December 31 of Y-12, inclusive.
    ''' </summary>
    Private Function BirthDateSelection(ByVal today As DateTime, ByVal age As Integer) As String
        Dim startDateStr As String = StartDate(today, age)
        Dim stopDateStr As String = StopDate(today, age)

        Return " AND BirthDate BETWEEN " & startDateStr & " AND " & stopDateStr
    End Function

    ''' <summary>
    ''' StartDate and StopDate both go through DataKonv.sqlDato, so their output is in the form that
    ''' the BETWEEN clause above expects.
    ''' </summary>
    Private Function StartDate(ByVal today As DateTime, ByVal age As Integer) As String
        Return DataKonv.sqlDato(MakeDate(Year(today) - age, "01", "01"), False, "")
    End Function

    Private Function StopDate(ByVal today As DateTime, ByVal age As Integer) As String
        Return DataKonv.sqlDato(MakeDate(Year(today) - age, "12", "31"), False, "")
    End Function

End Class
