' Fills a report grid with footer totals, captions, widths and visibility, and builds SQL
' fragments that filter patients by health group, birth year and school. It also runs the form's
' school and municipality list boxes and sets up the fissure-sealing counters and grid.
' TranslateGrid takes its totals from its arguments and from THStatBas. Which columns it shows
' depends on chkNavn, VisDMFSChk and OpusLang. The school list is filled from a MessageBroker
' request plus a web-service lookup, and its items later drive GetSchoolQuery and
' CreateSchoolNamesString. GetHealthGroup returns a WHERE fragment and, in one branch, also a
' setup prefix and a cleanup suffix through ByRef arguments, which must wrap the query that uses
' the fragment.
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.Types
Imports OPUS.Main
Imports OPUS.Windows.Imports
Imports OPUS.BusinessLogic
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.Helpers
Imports OPUS.BusinessLogic.Coordinators
Imports OPUS.BusinessLogic.EventArg.OpenView
Partial Friend Class frmRptTHD
	Inherits OPUS.UI.General.frmBase
	
	
	''' <summary>
	''' The ByRef counts are only read here and become footer text. Footers come first, then
	''' captions and widths, then visibility, and each step addresses columns by fixed index. Moving
	''' a column in the grid's layout therefore means updating every index below.
	''' </summary>
	Private Sub TranslateGrid(ByRef grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByRef Patients As Long, ByRef Treated As Long, ByRef TreatedReady As Long, ByRef NoThanks As Long, ByRef NotShowedUp As Integer)
		
		Dim resStr As String
		
		With grid
			' The label goes in column 2's footer so that it sits beside the patient total written
			' to column 3.
			.Columns(2).FooterText = LoadResString(35) & ":"
			.Columns(3).FooterText = CStr(Patients)
			.Columns(8).FooterText = CStr(Treated)
			.Columns(9).FooterText = CStr(TreatedReady)
			.Columns(6).FooterText = CStr(NoThanks)
			.Columns(7).FooterText = CStr(NotShowedUp)
			.Columns(17).FooterText = CStr(THStatBas.BSI)
			' Column 18 sums all four THStatBas counters: with DT=2, MT=1, FT=3, ST=4 its footer
			' reads "10".
			.Columns(18).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT + THStatBas.ST)
			.Columns(19).FooterText = CStr(THStatBas.ST)
			.Columns(20).FooterText = CStr(THStatBas.DT)
			.Columns(21).FooterText = CStr(THStatBas.MT)
			.Columns(22).FooterText = CStr(THStatBas.FT)
			' This total leaves out ST, so with the numbers above it reads "6", which is column 18
			' minus column 19.
			.Columns(23).FooterText = CStr(THStatBas.DT + THStatBas.MT + THStatBas.FT)
			.Columns(24).FooterText = CStr(THStatBas.D0)
			.Columns(25).FooterText = CStr(THStatBas.D1)
			.Columns(26).FooterText = CStr(THStatBas.D2)
			.Columns(27).FooterText = CStr(THStatBas.D3)
			.Columns(28).FooterText = CStr(THStatBas.D4)
			.Columns(29).FooterText = CStr(THStatBas.D5)
			.Columns(30).FooterText = CStr(THStatBas.D6)
			.Columns(31).FooterText = CStr(THStatBas.D_F_APROX)
			.Columns(32).FooterText = CStr(THStatBas.D1_D2_APROX)
			.Columns(33).FooterText = CStr(THStatBas.DS)
			.Columns(34).FooterText = CStr(THStatBas.MS)
			.Columns(35).FooterText = CStr(THStatBas.FS)
			.Columns(36).FooterText = CStr(THStatBas.DMFS)
			.Columns(37).FooterText = CStr(THStatBas.FSa)
			.Columns(38).FooterText = CStr(THStatBas.DSa)
			
			
			' Columns 0 and 1 get fixed captions and zero width, and further down they are also
			' made invisible.
			.Columns(0).Caption = "RID"
			.Splits(0).DisplayColumns(0).Width = 0
			.Columns(1).Caption = "PID"
			.Splits(0).DisplayColumns(1).Width = 0
			.Columns(2).Caption = LoadResString(4864)
			' Widths are MINCOLWIDTH multiplied by a factor and rounded by CInt: for a MINCOLWIDTH
			' of 40, the factor 1.3 gives 52 and 2.6 gives 104.
			.Splits(0).DisplayColumns(2).Width = CInt(MINCOLWIDTH * 1.3)
			.Columns(3).Caption = LoadResString(4875)
			.Splits(0).DisplayColumns(3).Width = CInt(MINCOLWIDTH * 2.6)
			.Columns(4).Caption = LoadResString(4865)
			.Splits(0).DisplayColumns(4).Width = CInt(MINCOLWIDTH * 2.8)
			.Columns(5).Caption = LoadResString(4866)
			.Splits(0).DisplayColumns(5).Width = CInt(MINCOLWIDTH * 2.8)
			.Columns(6).Caption = LoadResString(4876)
			.Splits(0).DisplayColumns(6).Width = MINCOLWIDTH
			.Columns(7).Caption = LoadResString(4877)
			.Splits(0).DisplayColumns(7).Width = MINCOLWIDTH
			.Columns(8).Caption = LoadResString(4896)
			.Splits(0).DisplayColumns(8).Width = CInt(MINCOLWIDTH * 1.8)
			.Columns(9).Caption = LoadResString(4878)
			.Splits(0).DisplayColumns(9).Width = CInt(MINCOLWIDTH * 1.8)
			.Columns(10).Caption = LoadResString(4869)
			.Splits(0).DisplayColumns(10).Width = CInt(MINCOLWIDTH * 1.8)
			.Columns(11).Caption = LoadResString(4881)
			.Splits(0).DisplayColumns(11).Width = MINCOLWIDTH
			
			' The caption of column 12 depends on OpusLang, but the column is hidden further down
			' in every case.
			resStr = If(OpusLang = 1, LoadResString(4894), LoadResString(4746))
			.Columns(12).Caption = resStr
			.Splits(0).DisplayColumns(12).Width = MINCOLWIDTH
			.Columns(13).Caption = LoadResString(4747)
			.Splits(0).DisplayColumns(13).Width = MINCOLWIDTH
			.Columns(14).Caption = LoadResString(4732)
			.Splits(0).DisplayColumns(14).Width = MINCOLWIDTH
			.Columns(15).Caption = LoadResString(4897)
			.Splits(0).DisplayColumns(15).Width = MINCOLWIDTH
			.Columns(16).Caption = LoadResString(7203)
			.Splits(0).DisplayColumns(16).Width = MINCOLWIDTH
			' Column 17 is skipped here and receives its "BSI" caption near the end of the block.
			' Each column is set once, so the order of these assignments does not change the
			' result.
			.Columns(18).Caption = LoadResString(4749)
			.Splits(0).DisplayColumns(18).Width = MINCOLWIDTH
			.Columns(19).Caption = LoadResString(4883)
			.Splits(0).DisplayColumns(19).Width = MINCOLWIDTH
			.Columns(20).Caption = LoadResString(4884)
			.Splits(0).DisplayColumns(20).Width = MINCOLWIDTH
			.Columns(21).Caption = LoadResString(4885)
			.Splits(0).DisplayColumns(21).Width = MINCOLWIDTH
			.Columns(22).Caption = LoadResString(4886)
			.Splits(0).DisplayColumns(22).Width = MINCOLWIDTH
			.Columns(23).Caption = LoadResString(4887)
			.Splits(0).DisplayColumns(23).Width = MINCOLWIDTH
			
			' GetDColumnHeader must return at least six entries, because indexes 0 to 5 are read.
			' A shorter list throws and ends TranslateGrid before the visibility settings below
			' run. Column 30 takes a resource caption instead of a seventh entry.
			Dim scolumnTitles As List(Of String) = GetDColumnHeader
			.Columns(24).Caption = scolumnTitles(0)
			.Splits(0).DisplayColumns(24).Width = MINCOLWIDTH
			.Columns(25).Caption = scolumnTitles(1)
			.Splits(0).DisplayColumns(25).Width = MINCOLWIDTH
			.Columns(26).Caption = scolumnTitles(2)
			.Splits(0).DisplayColumns(26).Width = MINCOLWIDTH
			.Columns(27).Caption = scolumnTitles(3)
			.Splits(0).DisplayColumns(27).Width = MINCOLWIDTH
			.Columns(28).Caption = scolumnTitles(4)
			.Splits(0).DisplayColumns(28).Width = MINCOLWIDTH
			.Columns(29).Caption = scolumnTitles(5)
			.Splits(0).DisplayColumns(29).Width = MINCOLWIDTH
			
			
			
			.Columns(30).Caption = LoadResString(4760)
			.Splits(0).DisplayColumns(30).Width = MINCOLWIDTH
			.Columns(31).Caption = LoadResString(4608)
			.Splits(0).DisplayColumns(31).Width = MINCOLWIDTH
			.Columns(32).Caption = LoadResString(4761)
			.Splits(0).DisplayColumns(32).Width = MINCOLWIDTH
			.Columns(33).Caption = "DS"
			.Splits(0).DisplayColumns(33).Width = MINCOLWIDTH
			.Columns(34).Caption = "MS"
			.Splits(0).DisplayColumns(34).Width = MINCOLWIDTH
			.Columns(35).Caption = "FS"
			.Splits(0).DisplayColumns(35).Width = MINCOLWIDTH
			.Columns(36).Caption = "DMFS"
			.Splits(0).DisplayColumns(36).Width = MINCOLWIDTH
			' Column 39 reuses the same caption resource as column 2.
			.Columns(39).Caption = LoadResString(4864)
			.Splits(0).DisplayColumns(39).Width = MINCOLWIDTH
			.Columns(37).Caption = "FS-a"
			.Splits(0).DisplayColumns(37).Width = MINCOLWIDTH
			.Columns(38).Caption = "DS-a"
			.Splits(0).DisplayColumns(38).Width = MINCOLWIDTH
			.Columns(40).Caption = "DFS"
			.Splits(0).DisplayColumns(40).Width = MINCOLWIDTH
			.Columns(41).Caption = "DFT"
			.Splits(0).DisplayColumns(41).Width = MINCOLWIDTH
			.Columns(17).Caption = "BSI"
			.Splits(0).DisplayColumns(17).Width = MINCOLWIDTH
			.Columns(42).Caption = ProjectResources.frmTannlanradex_TMDS
			.Splits(0).DisplayColumns(42).Width = MINCOLWIDTH
			' maxCol is set with the other columns, at four times the minimum width. If maxCol
			' equals any index set above, this caption and width overwrite the earlier ones.
			.Columns(maxCol).Caption = ProjectResources.frmTannlanradex_SelfPerceivedOralHealth
			.Splits(0).DisplayColumns(maxCol).Width = MINCOLWIDTH * 4
	
			
			.Splits(0).DisplayColumns(0).Visible = False
			.Splits(0).DisplayColumns(1).Visible = False
			' Columns 4 and 5 show only while chkNavn is checked.
			If chkNavn.CheckState = System.Windows.Forms.CheckState.Checked Then
				.Splits(0).DisplayColumns(4).Visible = True
				.Splits(0).DisplayColumns(5).Visible = True
			Else
				.Splits(0).DisplayColumns(4).Visible = False
				.Splits(0).DisplayColumns(5).Visible = False
			End If
			.Splits(0).DisplayColumns(12).Visible = False
			' Columns 14 and 29 swap places depending on OpusLang, so exactly one of them is
			' visible.
			If OpusLang = 1 Then
				.Splits(0).DisplayColumns(14).Visible = True
				.Splits(0).DisplayColumns(29).Visible = False
			Else
				.Splits(0).DisplayColumns(14).Visible = False
				.Splits(0).DisplayColumns(29).Visible = True
			End If
			' VisDMFSChk switches only the DS, MS, FS and DMFS columns (33 to 36). The FS-a and
			' DS-a columns (37 and 38) stay visible either way.
			If VisDMFSChk.CheckState = System.Windows.Forms.CheckState.Checked Then
				.Splits(0).DisplayColumns(33).Visible = True
				.Splits(0).DisplayColumns(34).Visible = True
				.Splits(0).DisplayColumns(35).Visible = True
				.Splits(0).DisplayColumns(36).Visible = True
			Else
				.Splits(0).DisplayColumns(33).Visible = False
				.Splits(0).DisplayColumns(34).Visible = False
				.Splits(0).DisplayColumns(35).Visible = False
				.Splits(0).DisplayColumns(36).Visible = False
			End If
			' Columns 40 and 41 get captions and widths above but are always hidden.
			.Splits(0).DisplayColumns(40).Visible = False
			.Splits(0).DisplayColumns(41).Visible = False
			
			' Users cannot drag or select columns in split 0, and the rightmost column is
			' stretched to fill the remaining width.
			.Splits(0).AllowColMove = False
			.Splits(0).AllowColSelect = False
			.Splits(0).ExtendRightColumn = True
			' set the alternating row feature so we can read easily
			.Splits(0).AlternatingRowStyle = True
		End With
		
	End Sub
	
	Private Sub C1TDBGrid1_FetchCellTips(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellTipsEventArgs) Handles C1TDBGrid1.FetchCellTips
	End Sub
	
	''' <summary>
	''' Returns a condition on the patient's health group as of strDato. strDato is inserted without
	''' quoting, so it must already be a SQL date expression. healthGroup is used with LIKE, so any
	''' wildcard characters in it apply. When age is True, rows with a NULL health group also match.
	''' </summary>
	Private Function GetHealthGroup(healthGroup As String, strDato As String, age As Boolean, ByRef sqlStart As String, ByRef sqlEnd As String) As String
		
		' Doubles single quotes so the value stays inside its SQL literal, for example O'Neil
		' becomes O''Neil.
		healthGroup = Replace(healthGroup, "'", "''")
		Dim sql As System.Text.StringBuilder
		sql = New System.Text.StringBuilder()
		' Only this branch writes sqlStart and sqlEnd. In the other branch they keep whatever
		' values the caller passed in.
		If OpusLang = 0 Then
			Dim addIfNullAge As String = ""
			Dim addIfNullAgeCHWP As String = ""
			If age Then
				addIfNullAge = " OR P.HealthGroup IS NULL"
				addIfNullAgeCHWP = " OR CHWP.HealthGroup IS NULL"
			End If
			sql.AppendLine("SELECT ActorID ")
			sql.AppendLine("INTO #TMPCustomerHistoryWithPeriods ")
			sql.AppendLine("FROM CustomerHistoryWithPeriods CHWP ")
			sql.AppendLine("WHERE (CHWP.HealthGroup LIKE '" & healthGroup & "'" & addIfNullAgeCHWP & ") ")
			' With SQL precedence, an open period (ToDate NULL) matches when strDato is on or
			' after FromDate. A closed period matches when strDato is on or before ToDate and not
			' before FromDate, or FromDate is NULL.
			sql.AppendLine("    AND ((CHWP.ToDate IS NULL AND " & strDato & " >= CHWP.FromDate) ")
			sql.AppendLine("        OR (CHWP.ToDate IS NOT NULL AND " & strDato & " <= CHWP.ToDate) ")
			sql.AppendLine("           AND (CHWP.FromDate IS NULL OR NOT(" & strDato & " < CHWP.FromDate))) ")

			' sqlStart is taken before Clear because the same builder is reused for the returned
			' fragment. sqlStart fills #TMPCustomerHistoryWithPeriods, which the fragment reads,
			' so the caller's SQL must run sqlStart first and sqlEnd last.
			sqlStart = sql.ToString
			sqlEnd = " DROP TABLE #TMPCustomerHistoryWithPeriods "

			' The fragment expects the patient table under the alias P. A patient with no
			' CustomerHistory row is judged by P.HealthGroup. A patient with history rows is
			' judged only by whether they appear in the temp table.
			sql.Clear()
			sql.AppendLine("((NOT EXISTS (SELECT TOP 1 CH.CustomerHistoryID FROM CustomerHistory CH WHERE CH.Customer_ID = P.ActorID) ")
			sql.AppendLine("    AND (P.HealthGroup LIKE '" & healthGroup & "'" & addIfNullAge & ")) ")
			sql.AppendLine("OR (EXISTS (SELECT TOP 1 CH.CustomerHistoryID FROM CustomerHistory CH WHERE CH.Customer_ID = P.ActorID) ")
			sql.AppendLine("    AND EXISTS (SELECT TOP 1 TMP.ActorID FROM #TMPCustomerHistoryWithPeriods TMP WHERE TMP.ActorID = P.ActorID )))")
		Else
			' For each customer this branch takes the newest CustomerHistory row (highest
			' CustomerHistoryID) registered on or before strDato. It then adds, through UNION,
			' patients whose current group matches and who have no history registered after
			' strDato. ActorID is unqualified here, so it resolves against the caller's FROM
			' clause.
			If age Then
				sql.AppendLine(" (ActorID IN (select customer_ID from customerhistory where (HealthGroup Like '" & healthGroup & "' OR HealthGroup IS NULL) AND CustomerHistoryID in(")
				sql.AppendLine(" select MAX(CustomerHistoryID) from CustomerHistory where regdate <= " & strDato & " group by Customer_ID) ")
				sql.AppendLine(" UNION ")
				sql.AppendLine(" SELECT ActorID from Patient where (HealthGroup Like '" & healthGroup & "' OR HealthGroup IS NULL)  ")
				sql.AppendLine(" and not ActorID IN (Select Customer_ID from customerhistory where regdate > " & strDato & " ))) ")
			Else
				sql.AppendLine(" (ActorID IN (select customer_ID from customerhistory where HealthGroup Like '" & healthGroup & "' AND CustomerHistoryID in(")
				sql.AppendLine(" select MAX(CustomerHistoryID) from CustomerHistory where regdate <= " & strDato & " group by Customer_ID) ")
				sql.AppendLine(" UNION ")
				sql.AppendLine(" SELECT ActorID from Patient where HealthGroup Like '" & healthGroup & "'  ")
				sql.AppendLine(" and not ActorID IN (Select Customer_ID from customerhistory where regdate > " & strDato & " ))) ")
			End If

		End If
		
		' The fragment has no leading AND, so the caller supplies the connector.
		Return sql.ToString
	End Function
	
	''' <summary>
	''' Searches ages 1 to 23 for the one whose calendar year, counted back from Dato2's year,
	''' contains the birth date. Example: Dato2 in 2020 and a birth date of 3 May 2012 stop the loop
	''' at 8, so age becomes 8 and the result is True. A birth year equal to Dato2's year, or more
	''' than 23 years earlier, leaves age unchanged and returns False.
	''' </summary>
	Public Function CheckPatientStatForLibretto(Dato1 As Date, Dato2 As Date, dBirthDate As Date, ByRef age As Integer) As Boolean
		Dim start, ending As Date
		Dim tmpAge As Integer
		For tmpAge = 1 To 23
			start = MakeDate(CStr(Year(Dato2) - tmpAge), "01", "01")
			ending = MakeDate(CStr(Year(Dato2) - tmpAge), "12", "31")
			If dBirthDate >= start And dBirthDate <= ending Then
				CheckPatientStatForLibretto = True
				age = tmpAge
				Exit For
			End If
		Next tmpAge
	End Function
	
	''' <summary>
	''' Checks one given age with the same whole-calendar-year test: for age 8 and Dato2 in 2020,
	''' any birth date from 1 January to 31 December 2012 returns True.
	''' </summary>
	Private Function CheckPatientForLibretto(ByRef Dato1 As Date, ByRef Dato2 As Date, ByRef dBirthDate As Date, ByRef age As Integer) As Boolean
		
		Dim start, ending As Date
		start = MakeDate(CStr(Year(Dato2) - age), "01", "01")
		ending = MakeDate(CStr(Year(Dato2) - age), "12", "31")
		If dBirthDate >= start And dBirthDate <= ending Then
			CheckPatientForLibretto = True
		End If
		
	End Function
	
	Private Sub _cboDato_0_ValueChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles _cboDato_0.ValueChanged
	End Sub
	
	Private Sub _cboDato_1_ValueChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles _cboDato_1.ValueChanged
	End Sub
	
    ''' <summary>
    ''' F1 posts help request "105" only when the selected tab's hash code equals that of
    ''' _SSTab_TabPage3. On other tabs the key does nothing here.
    ''' </summary>
    Private Sub SSTab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SSTab.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            If SSTab.SelectedTab.GetHashCode = _SSTab_TabPage3.GetHashCode Then
                MessageBroker.Instance.PostMessage(Me, New BusinessLogic.EventArg.HelpRequestedEventArgs("105"))
            End If

        End If

    End Sub

    ''' <summary>
    ''' Sends the ids of the municipalities in lstMunicipality with the school request. ResultList
    ''' is read as soon as PostMessage returns, so the handler must fill it during that call.
    ''' </summary>
    Private Sub btnLstSchoolAdd_Click(sender As Object, e As EventArgs) Handles btnLstSchoolAdd.Click
        Try
            Dim choosenSchools As New OpenSchoolsEventArgs
            choosenSchools.MultipleSchools = True
            Dim municipalityIds As New List(Of Integer)
            For Each item As UI.General.CboItemOpus In lstMunicipality.Items
                municipalityIds.Add(item.ID)
            Next
            choosenSchools.SelectedMunicipalityIds = municipalityIds
            MessageBroker.Instance.PostMessage(Me, choosenSchools, CType(0, MessageQueues))
            ' If nothing was chosen, the method returns before the web-service call, and the
            ' remove button keeps its current state.
            If choosenSchools.ResultList.Count = 0 Then Exit Sub
            ' All schools are fetched, then each row is compared with each chosen school.
            Dim schoolData = _opusGlb.MainWebService.GetSchoolsWithMunicipality
            For Each row As DataRow In schoolData.Tables("School").Rows
                For Each school As SchoolType In choosenSchools.ResultList
                    ' A row matches only when both Nr and ImportedFromPRIVILIX agree with the chosen
                    ' school.
                    If school.Id = CType(row("Nr"), Integer) AndAlso school.ImportedFromPRIVILIX = CType(row("ImportedFromPRIVILIX"), Boolean) Then
                        ' Adds the item to list only if it does not exist
                        Dim item As UI.General.CboItemOpus = New UI.General.CboItemOpus(CType(row("Nr"), Integer), row("Tekst").ToString(), row("SchoolDistrictArea").ToString())
                        ' Duplicates are detected by ID together with IdHelpString. IdHelpString
                        ' holds the SchoolDistrictArea text, so the same number with a different
                        ' area counts as a separate entry.
                        Dim exists As Boolean = False
                        For Each existingItem As UI.General.CboItemOpus In lstSchool.Items
                            If existingItem.ID = item.ID AndAlso existingItem.IdHelpString = item.IdHelpString Then
                                exists = True
                                Exit For
                            End If
                        Next
                        If Not exists Then
                            lstSchool.Items.Add(item)
                            ' Leaves the inner loop once the row is added, so each data row adds
                            ' at most one list item.
                            Exit For
                        End If
                    End If
                Next
            Next
            btnLstSchoolRemove.Enabled = (lstSchool.Items.Count > 0)
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Without a selection, the user is asked whether to empty the whole list. With a selection,
    ''' only that item is removed. The button is disabled once the list is empty.
    ''' </summary>
    Private Sub btnLstSchoolRemove_Click(sender As Object, e As EventArgs) Handles btnLstSchoolRemove.Click
        Try
            If lstSchool.SelectedIndex = -1 Then
                If UI.General.UserMessage.ShowQuestion(UI.General.Properties.Resources.frmArchiveList_Empty) = DialogResult.Yes Then
                    lstSchool.Items.Clear()
                End If
            ElseIf lstSchool.SelectedIndex > -1 Then
                lstSchool.Items.Remove(lstSchool.SelectedItem)
            End If
            If lstSchool.Items.Count <= 0 Then btnLstSchoolRemove.Enabled = False
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the display names with ", " and then cuts the trailing separator: "A, B, " becomes "A,
    ''' B". An empty list returns "".
    ''' </summary>
    Private Function CreateSchoolNamesString() As String
        Dim str As String = ""

        If lstSchool.Items.Count > 0 Then
            For Each item As UI.General.CboItemOpus In lstSchool.Items
                str = str & item.DisplayedName & ", "
            Next
            str = str.Remove(str.Length - 2)
        End If

        Return str
    End Function

    ''' <summary>
    ''' Builds the same comma-separated text from lstBRO through GetItemString: one item "X" gives
    ''' "X, ", which is trimmed to "X". An empty list returns an empty string.
    ''' </summary>
    Private Function CreateFilteredNamesString() As String
        Dim ret As String = String.Empty

        For i As Integer = 0 To lstBRO.Items.Count - 1
            ret &= GetItemString(lstBRO, i) & ", "
        Next

        If ret.Length > 2 Then
            ret = ret.Remove(ret.Length - 2)
        End If
        Return ret
    End Function

    ''' <summary>
    ''' A municipality id of 0 from OpenMunicipalityForm counts as no choice. An id whose lookup
    ''' returns no rows adds nothing. An id already in the list is not added again, but the delete
    ''' button is still re-enabled.
    ''' </summary>
    Private Sub cmdAddMunicipality_Click(sender As Object, e As EventArgs) Handles cmdAddMunicipality.Click
        Try
            Dim exist As Boolean = False
            Dim muniID As Integer = 0
            Dim ds As DataSet
            Dim row As DataRow

            Dim openform As New Service
            muniID = openform.OpenMunicipalityForm
            If muniID <> 0 Then
                ds = _opusGlb.MainWebService.GetMunicipalityByID(muniID)
                If ds.Tables("Municipality").Rows.Count > 0 Then
                    row = ds.Tables("Municipality").Rows(0)
                    exist = False
                    For Each item As UI.General.CboItemOpus In lstMunicipality.Items
                        If item.ID = muniID Then
                            exist = True
                            Exit For
                        End If
                    Next
                    If exist = False Then lstMunicipality.Items.Add(New UI.General.CboItemOpus(muniID, row("KommuneNavn").ToString))
                    If lstMunicipality.Items.Count <= 0 Then cmdDeleteMunicipality.Enabled = False Else cmdDeleteMunicipality.Enabled = True
                End If
            End If
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Without a selection nothing is removed. The button is disabled only when the list ends up
    ''' empty.
    ''' </summary>
    Private Sub cmdDeleteMunicipality_Click(sender As Object, e As EventArgs) Handles cmdDeleteMunicipality.Click
        Try
            If lstMunicipality.SelectedIndex > -1 Then lstMunicipality.Items.Remove(lstMunicipality.SelectedItem)
            If lstMunicipality.Items.Count <= 0 Then cmdDeleteMunicipality.Enabled = False
        Catch ex As Exception
            HandleError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Maps the year of the given date to a fixed age: 2016 and earlier give 19, 2017 gives 21,
    ''' 2018 gives 22, 2019 to 2024 give 23, and 2025 onward give 19. For example, 2020 returns 23.
    ''' </summary>
    Private Function AgeChild2011US(today As Date) As Integer

        Dim year = Microsoft.VisualBasic.Year(today)

        If year <= 2016 Then
            Return 19
        ElseIf year = 2017 Then
            Return 21
        ElseIf year = 2018 Then
            Return 22
        ElseIf year >= 2025 Then
            Return 19
        Else
            Return 23
        End If
    End Function

    ''' <summary>
    ''' Uses the same year thresholds as AgeChild2011US and returns a SQL condition whose upper
    ''' bound matches that age. The exception is 2016 and earlier, which use a fixed list of values
    ''' instead of a range.
    ''' </summary>
    Private Function AgeSelectionChild2011EPI(today As Date) As String

        Dim year = Microsoft.VisualBasic.Year(today)

        If year <= 2016 Then
            Return "DATEPART(YEAR, Birthdate) IN (3,6,12,15,19)"
        ElseIf year = 2017 Then
            Return "DATEPART(YEAR, Birthdate) BETWEEN 3 AND 21"
        ElseIf year = 2018 Then
            Return "DATEPART(YEAR, Birthdate) BETWEEN 3 AND 22"
        ElseIf year >= 2025 Then
            Return "DATEPART(YEAR, Birthdate) BETWEEN 3 AND 19"
        Else
            Return "DATEPART(YEAR, Birthdate) BETWEEN 3 AND 23"
        End If
    End Function

    ''' <summary>
    ''' Returns a fragment with a leading " AND " for appending to an existing WHERE clause. For a
    ''' date in 2020 and age 8, it covers 1 January through 31 December 2012, each formatted by
    ''' sqlDato.
    ''' </summary>
    Private Function BirthDateSelection(today As Date, age As Integer) As String
        Dim bstart As String = StartDate(today, age)
        Dim bstop As String = StopDate(today, age)
        Return " AND BirthDate BETWEEN " & bstart & " AND " & bstop
    End Function

    Private Function StartDate(today As Date, age As Integer) As String
        Return sqlDato(MakeDate(CStr(Year(today) - age), "01", "01"), False, "")
    End Function

    Private Function StopDate(today As Date, age As Integer) As String
        Return sqlDato(MakeDate(CStr(Year(today) - age), "12", "31"), False, "")
    End Function

    ''' <summary>
    ''' An empty or whitespace table name leaves the columns unqualified. Example: table "P", school
    ''' ids 4 and 7, and area North give "(P.School_ID IN (4, 7) OR (P.SchoolDistrictArea IN
    ''' ('North') AND P.ImportedFromPRIVILIX = 1))". An empty lstSchool yields "()", so the fragment
    ''' is only usable when the list has items.
    ''' </summary>
    Private Function GetSchoolQuery(table As String) As String
        If Not String.IsNullOrWhiteSpace(table) Then
            table = table & "."
        End If
        Dim schoolIdList As New List(Of Integer)
        Dim schoolDistrictAreaList As New List(Of String)
        For Each item As UI.General.CboItemOpus In lstSchool.Items
            ' Check if the school item is from "Bydels", sets its value as there is no number.
            If String.IsNullOrWhiteSpace(item.IdHelpString) Then
                schoolIdList.Add(item.ID)
            Else
                ' Area names are quoted, with embedded single quotes doubled, because they go into
                ' SQL as literals.
                schoolDistrictAreaList.Add("'" & Replace(item.IdHelpString, "'", "''") & "'")
            End If
        Next

        Dim expression As New List(Of String)

        If schoolIdList.Count <> 0 Then
            expression.Add(table & "School_ID IN (" & String.Join(", ", schoolIdList) & ")")
        End If

        If schoolDistrictAreaList.Count <> 0 Then
            expression.Add("(" & table & "SchoolDistrictArea IN (" & String.Join(", ", schoolDistrictAreaList) & ") AND " & table & "ImportedFromPRIVILIX = 1)")
        End If

        Return "(" & String.Join(" OR ", expression) & ")"
    End Function

    ''' <summary>
    ''' The fragment expects the aliases CH and P and keeps history rows whose school differs from
    ''' the patient's current one.
    ''' </summary>
    Private Function GetSchoolQueryHistory() As String
        Return " AND CH.School_ID <> P.School_ID"
    End Function

    Private Function IsNorway() As Boolean
        Return (_opusGlb.App.Country = 4)
    End Function

#Region "fissureSealingGrid"

    ''' <summary>
    ''' Fills indexes 0 through _fissureSealingAge inclusive, so _fsData needs _fissureSealingAge +
    ''' 1 slots. Each slot's age group is its index plus 6, so for a _fissureSealingAge of 10 the
    ''' groups run from 6 to 16.
    ''' </summary>
    Private Sub ResetFSData()
        For ii As Int16 = 0 To _fissureSealingAge
            _fsData(ii) = New FissureSealingData()
            _fsData(ii).AgeGroup = ii + 6
            _fsData(ii).PatientCount = 0
            _fsData(ii).ExamCount = 0
            _fsData(ii).ToothCount = 0
            _fsData(ii).SurfaceCount = 0
        Next
    End Sub


    ''' <summary>
    ''' AppendRows adds a row at the end, and the values are written to row index. They land in the
    ''' new row only when index equals the row count before the append.
    ''' </summary>
    Private Sub AddFissureSealingGridRow(index As Int16, age As String, sum As String, patientCount As String, examCount As String, toothCount As String, surfaceCount As String)
        _fissureSealingGrid.AppendRows()
        _fissureSealingGrid(index, 0) = age
        _fissureSealingGrid(index, 1) = sum
        _fissureSealingGrid(index, 2) = patientCount
        _fissureSealingGrid(index, 3) = examCount
        _fissureSealingGrid(index, 4) = toothCount
        _fissureSealingGrid(index, 5) = surfaceCount
    End Sub

#End Region

    Private Sub InitializeGridFissureSealing()
        ResetFSData()
        DisplayFissureSealingRows(False)
        TranslateGridFissureSealingHeader()
    End Sub

End Class
