' Fills the date list lstDato from the Journal table and refreshes the settlement view when
' chkFrikort08 or the selected date changes. VisDatoer09 and VisDatoer14 build a SQL Server query
' that groups journal lines by day of BehDato, shown as dd.mm.yyyy text through CONVERT style 104,
' add every non-null day to lstDato and select the first entry. VisDatoer14 also applies an upper
' date bound and can append instead of clearing; VisDatoer14and20 relies on that when it chains a
' second loader. chkFrikort08_CheckedChanged chooses the loader and the VisData routine by
' InsuranceSystem. The lstDato handlers store the chosen day in _treatmentDate and pass the same
' text on to VisData.
Imports OPUS.Global
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmNOTrygdRegning
	Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Set only by the lstDato handlers, as "yyyy-MM-dd", or as "yyyy-MM-dd HH:mm" when Click sees
    ''' an entry longer than ten characters.
    ''' </summary>
    Private _treatmentDate As String


   
    Private Sub cboEgenandelDato_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEgenandelDato.DropDown
        ' When the picker has no value, it is given today's date before it opens, so the dropdown
        ' starts on the current day instead of an empty or default date.
        If cboEgenandelDato.Value = Nothing Then
            cboEgenandelDato.Value = Today
        End If
    End Sub

    Private Sub optRettighet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRettighet.Click

    End Sub




    ''' <summary>
    ''' Loads lstDato with the distinct days that have qualifying journal lines. With TVRID = 0 the
    ''' Frikort, Regntype, line-type, BID, RID, PID and InsuranceSystem filters are all applied.
    ''' With any other TVRID only that TVRID is matched, so the filters built below are ignored. The
    ''' list is always cleared first.
    ''' </summary>
    Private Sub VisDatoer09(ByVal Regntype As Integer, ByVal Frikort As Boolean, Optional ByVal _Dato As String = "")
        Dim RS As ADODB.Recordset
        Dim SqlStr As String = ""
        Dim SqlStr2 As String = ""
        Dim SqlStr3 As String = ""
        ' Frikort True keeps only lines debited 'F' that also have an FKHon value. False keeps
        ' only lines debited 'D'.
        If Frikort = True Then
            SqlStr2 = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
        Else
            SqlStr2 = " AND Debitering IN ('D')"
        End If
        ' Only Regntype 7 and 18 get an extra filter from a coverage list. For example, Regntype 7
        ' with item data 50 on the selected entry adds " AND Refusjon=50". Any other Regntype
        ' leaves SqlStr3 empty.
        If Regntype = 7 Then
            SqlStr3 = " AND Refusjon=" & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
        ElseIf Regntype = 18 Then
            ' For Regntype 18, item data of exactly 100 keeps lines with a non-zero ForhojdErs.
            ' Any other value, including 0, keeps only lines where it is zero.
            Select Case VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex)
                Case 100
                    SqlStr3 = " AND ForhojdErs <> 0"
                Case Else
                    SqlStr3 = " AND ForhojdErs = 0"
            End Select
        End If
        ' Clearing leaves SelectedIndex at -1. The later assignment of 0 is therefore a real
        ' change, and it raises SelectedIndexChanged.
        lstDato.Items.Clear()
        RS = New ADODB.Recordset
        If TVRID = 0 Then
            Dim OrgKodeStr As String = ""

            ' A TaMedLinjer value that matches none of the cases leaves OrgKodeStr empty, which
            ' behaves like Begge.
            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    OrgKodeStr = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    OrgKodeStr = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    OrgKodeStr = " AND (NOT (OrgKode IS NULL)) "
            End Select
            Dim gBID As String
            gBID = ""
            ' The BID condition is added only for a positive lBID. For example, 12 gives "WHERE
            ' BID = 12 AND (RID = ...". Zero or a negative value drops it.
            If lBID > 0 Then gBID = " BID = " & lBID & " AND "
            ' Grouping on the converted text yields one row per calendar day, whatever the time
            ' part of BehDato. Lines with status P or STP, lines already tied to a TVRID, and
            ' lines without Hon are excluded.
            SqlStr = "SELECT CONVERT(nchar(10), BehDato, 104) AS BehDato " &
                     "FROM Journal " &
                     "WHERE " & gBID & "(RID = " & lRid & ")" & " AND " &
                     "(PID = " & GLBPID & ") AND " &
                     "(Kode > 0) AND " &
                     "(Fordeling = '" & Regntype & "')" & SqlStr2 & SqlStr3 &
                     " AND (NOT Status IN('P','STP')) AND (TVRID IS NULL) AND " &
                     " (InsuranceSystem =" & InsuranceSystem & ") AND (NOT (Hon IS NULL))" & OrgKodeStr &
                     "GROUP BY CONVERT(nchar(10), BehDato, 104) " & _
                     "ORDER BY CONVERT(nchar(10), BehDato, 104)"
        Else
            ' With a TVRID set, every day that has any journal line for that TVRID is listed, with
            ' no status, debit or coverage filtering.
            SqlStr = "SELECT CONVERT(nchar(10), BehDato, 104) AS BehDato " & _
                     "FROM Journal " & _
                     "WHERE (TVRID = " & TVRID & ") " & _
                     "GROUP BY CONVERT(nchar(10), BehDato, 104) " & _
                     "ORDER BY CONVERT(nchar(10), BehDato, 104)"
        End If

        RS.Open(SqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        ' If the query returns no rows, lstDato stays empty with no selection. Callers check
        ' Items.Count before reading SelectedItem.
        If Not RS.EOF Then
            Do While Not RS.EOF
                ' Null days are skipped, so the list can hold fewer entries than the recordset has
                ' rows.
                If Not IsDBNull(RS.Fields("BehDato").Value) Then
                    lstDato.Items.Add((RS.Fields("BehDato").Value))
                End If
                RS.MoveNext()
            Loop
            ' Selecting the first day raises lstDato_SelectedIndexChanged. That handler already
            ' runs the VisData routine for the current InsuranceSystem before control returns to
            ' the caller.
            lstDato.SelectedIndex = 0
        End If
        ' Lets pending window messages run, so the refilled list repaints before the caller goes
        ' on to load data.
        System.Windows.Forms.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Same query as VisDatoer09, except that only days before Norsk.HelfoTimeRegDato are returned,
    ''' in both the TVRID and the non-TVRID branch. _clearList False keeps the entries already in
    ''' lstDato and appends to them. VisDatoer14and20 uses this by calling it with True and then
    ''' calling a second loader.
    ''' </summary>
    Private Sub VisDatoer14(ByVal Regntype As Integer, ByVal Frikort As Boolean, Optional ByVal _Dato As String = "", Optional ByVal _clearList As Boolean = True)
        Dim RS As ADODB.Recordset
        Dim SqlStr As String = ""
        Dim SqlStr2 As String = ""
        Dim SqlStr3 As String = ""
        If Frikort = True Then
            SqlStr2 = " AND (Debitering IN ('F') AND NOT FKHon IS NULL)"
        Else
            SqlStr2 = " AND Debitering IN ('D')"
        End If
        If Regntype = 7 Then
            SqlStr3 = " AND Refusjon=" & VB6.GetItemData(lstDekningsgrad08, lstDekningsgrad08.SelectedIndex)
        ElseIf Regntype = 18 Then
            Select Case VB6.GetItemData(lstDekningsgrad08F, lstDekningsgrad08F.SelectedIndex)
                Case 100
                    SqlStr3 = " AND ForhojdErs <> 0"
                Case Else
                    SqlStr3 = " AND ForhojdErs = 0"
            End Select
        End If
        ' When the list is not cleared and the query finds rows, SelectedIndex is still reset to
        ' 0. If the first entry was already selected, no SelectedIndexChanged event is raised.
        If _clearList = True Then
            lstDato.Items.Clear()
        End If
        RS = New ADODB.Recordset
        If TVRID = 0 Then
            Dim OrgKodeStr As String = ""

            Select Case TaMedLinjer
                Case Norsk.LinjeTyper.Begge
                    OrgKodeStr = ""
                Case Norsk.LinjeTyper.IkkeTilbakefort
                    OrgKodeStr = " AND (OrgKode IS NULL) "
                Case Norsk.LinjeTyper.Tilbakefort
                    OrgKodeStr = " AND (NOT (OrgKode IS NULL)) "
            End Select

            Dim gBID As String
            gBID = ""
            If lBID > 0 Then gBID = " BID = " & lBID & " AND "
            ' The bound value is put into the SQL text in quotes and converted with style 104, so
            ' it must be a dd.mm.yyyy string for CONVERT to read it. BehDato is compared against
            ' that converted value.
            SqlStr = "SELECT CONVERT(nchar(10), BehDato, 104) AS BehDato " &
                     "FROM Journal " &
                     "WHERE BehDato < CONVERT(nchar(10), '" & Norsk.HelfoTimeRegDato & "', 104) AND " & gBID & "(RID = " & lRid & ")" & " AND " &
                     "(PID = " & GLBPID & ") AND " &
                     "(Kode > 0) AND " &
                     "(Fordeling = '" & Regntype & "')" & SqlStr2 & SqlStr3 &
                     " AND (NOT Status IN('P','STP')) AND (TVRID IS NULL) AND " &
                     " (InsuranceSystem =" & InsuranceSystem & ") AND (NOT (Hon IS NULL))" & OrgKodeStr &
                     "GROUP BY CONVERT(nchar(10), BehDato, 104) " &
                     "ORDER BY CONVERT(nchar(10), BehDato, 104)"
        Else
            ' The date bound applies here too, so with a TVRID set, days from the bound onward are
            ' not listed by this routine.
            SqlStr = "SELECT CONVERT(nchar(10), BehDato, 104) AS BehDato " &
                     "FROM Journal " &
                     "WHERE BehDato < CONVERT(nchar(10), '" & Norsk.HelfoTimeRegDato & "', 104) AND " &
                     "(TVRID = " & TVRID & ") " &
                     "GROUP BY CONVERT(nchar(10), BehDato, 104) " &
                     "ORDER BY CONVERT(nchar(10), BehDato, 104)"
        End If

        RS.Open(SqlStr, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If Not RS.EOF Then
            Do While Not RS.EOF
                If Not IsDBNull(RS.Fields("BehDato").Value) Then
                    lstDato.Items.Add((RS.Fields("BehDato").Value))
                End If
                RS.MoveNext()
            Loop
            lstDato.SelectedIndex = 0
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub



	''' <summary>
	''' Rebuilds the view when a box in the chkFrikort08 control array changes. GetIndex finds which
	''' box raised the event, and its Checked state is passed to the date loader as Frikort. Nothing
	''' happens until bLoaded is True, or when InsuranceSystem matches none of the cases.
	''' </summary>
	Private Sub chkFrikort08_CheckedChanged(ByVal eventSender As System.Object, ByVal e As System.EventArgs) Handles chkFrikort08.CheckedChanged
		Dim Index As Short = chkFrikort08.GetIndex(eventSender)


		' IS2008 has no date list: it only reloads the type and data views.
		If bLoaded Then
            Select Case InsuranceSystem
                Case Norsk.OpusNInsuranceSystem.IS2008
                    VisType08(m_RegnType)
                    VisData08(m_RegnType)
                ' From IS2009 on, the pattern is the same in every case. VisType runs first. With
                ' DirekteOppgjor, the date list is reloaded and VisData gets m_Fordeling, the
                ' first listed day (or "" when the list is empty) and True. Without it, VisData
                ' gets m_RegnType, "" and False, and lstDato is left as it was.
                Case Norsk.OpusNInsuranceSystem.IS2009, Norsk.OpusNInsuranceSystem.IS2010, Norsk.OpusNInsuranceSystem.IS2011
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer09(m_RegnType, chkFrikort08.Item(Index).Checked)
                        ' Reading SelectedItem is guarded by the count, because a loader that
                        ' found no rows leaves nothing selected.
                        If lstDato.Items.Count > 0 Then
                            VisData09(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData09(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData09(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2012
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer09(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData12(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
                        Else
                            VisData12(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData12(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2013
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer09(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData13(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData13(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData13(m_RegnType, InsuranceSystem, "", False)
                    End If
                ' IS2014 through IS2019 use VisDatoer14, so only days before
                ' Norsk.HelfoTimeRegDato are offered. The empty third argument keeps the default
                ' _Dato.
                Case Norsk.OpusNInsuranceSystem.IS2014
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14(m_RegnType, chkFrikort08.Item(Index).Checked, , True)
                        If lstDato.Items.Count > 0 Then
                            VisData14(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData14(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData14(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2015
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14(m_RegnType, chkFrikort08.Item(Index).Checked, , True)
                        If lstDato.Items.Count > 0 Then
                            VisData15(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData15(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData15(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2016
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14(m_RegnType, chkFrikort08.Item(Index).Checked, , True)
                        If lstDato.Items.Count > 0 Then
                            VisData16(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData16(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData16(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2017
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14(m_RegnType, chkFrikort08.Item(Index).Checked, , True)
                        If lstDato.Items.Count > 0 Then
                            VisData17(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData17(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData17(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2018
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14(m_RegnType, chkFrikort08.Item(Index).Checked, , True)
                        If lstDato.Items.Count > 0 Then
                            VisData18(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData18(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData18(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2019
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14(m_RegnType, chkFrikort08.Item(Index).Checked, , True)
                        If lstDato.Items.Count > 0 Then
                            VisData19(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData19(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData19(m_RegnType, InsuranceSystem, "", False)
                    End If
                ' IS2020 through IS2026 load dates through VisDatoer14and20. That call can add
                ' entries after the VisDatoer14 results, so the list may hold more than the days
                ' found by the base query.
                Case Norsk.OpusNInsuranceSystem.IS2020
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData20(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData20(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData20(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2021
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData21(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData21(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData21(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2022
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData22(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData22(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData22(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2023
                    VisType09(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData23(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData23(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData23(m_RegnType, InsuranceSystem, "", False)
                    End If
                ' IS2024 through IS2026 switch the type view to VisType24. The date and data steps
                ' keep the same pattern as the earlier years.
                Case Norsk.OpusNInsuranceSystem.IS2024
                    VisType24(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData24(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData24(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData24(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2025
                    VisType24(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData25(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData25(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData25(m_RegnType, InsuranceSystem, "", False)
                    End If
                Case Norsk.OpusNInsuranceSystem.IS2026
                    VisType24(m_RegnType)
                    If DirekteOppgjor = True Then
                        VisDatoer14and20(m_RegnType, chkFrikort08.Item(Index).Checked)
                        If lstDato.Items.Count > 0 Then
                            VisData26(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString(), True)
                        Else
                            VisData26(m_Fordeling, InsuranceSystem, "", True)
                        End If
                    Else
                        VisData26(m_RegnType, InsuranceSystem, "", False)
                    End If
            End Select
        End If

	End Sub

    ''' <summary>
    ''' Stores the clicked entry and reloads the data view for it. Ten-character entries such as
    ''' "05.03.2024" are parsed by CDate under the current culture and stored without a time, for
    ''' example "2024-03-05" where dd.MM.yyyy is the culture's order. Longer entries keep hours and
    ''' minutes.
    ''' </summary>
    Private Sub lstDato_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDato.Click
        If lstDato.SelectedItem Is Nothing Then Exit Sub
        If Len(lstDato.SelectedItem.ToString()) = 10 Then
            _treatmentDate = CDate(lstDato.SelectedItem.ToString()).ToString("yyyy-MM-dd")
        Else
            _treatmentDate = CDate(lstDato.SelectedItem.ToString()).ToString("yyyy-MM-dd HH:mm")
        End If


        ' Only IS2011 and later refresh on a date pick. For IS2008, IS2009 and IS2010 the click
        ' only updates _treatmentDate.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2011
                VisData09(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2012
                VisData12(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2013
                VisData13(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2014
                VisData14(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2015
                VisData15(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2016
                VisData16(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2017
                VisData17(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2018
                VisData18(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2019
                VisData19(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2020
                VisData20(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2021
                VisData21(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2022
                VisData22(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2023
                VisData23(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2024
                VisData24(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2025
                VisData25(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2026
                VisData26(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
        End Select
    End Sub

    ''' <summary>
    ''' Runs whenever the selection moves, including the SelectedIndex = 0 assignment made by the
    ''' date loaders. This path always stores _treatmentDate as a date only, even for entries that
    ''' carry a time.
    ''' </summary>
    Private Sub lstDato_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDato.SelectedIndexChanged
        If lstDato.SelectedItem Is Nothing Then Exit Sub
        _treatmentDate = CDate(lstDato.SelectedItem.ToString()).ToString("yyyy-MM-dd")
        ' Same dispatch as lstDato_Click. Each case passes m_Fordeling, the selected text
        ' unchanged and True to the VisData routine for the current InsuranceSystem.
        Select Case InsuranceSystem
            Case Norsk.OpusNInsuranceSystem.IS2011
                VisData09(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2012
                VisData12(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2013
                VisData13(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2014
                VisData14(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2015
                VisData15(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2016
                VisData16(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2017
                VisData17(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2018
                VisData18(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2019
                VisData19(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2020
                VisData20(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2021
                VisData21(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2022
                VisData22(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2023
                VisData23(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2024
                VisData24(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2025
                VisData25(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
            Case Norsk.OpusNInsuranceSystem.IS2026
                VisData26(m_Fordeling, InsuranceSystem, lstDato.SelectedItem.ToString, True)
        End Select
    End Sub

    ''' <summary>
    ''' Fills lstDato in two steps. VisDatoer14 first clears the list and loads the days before the
    ''' bound. A second loader is then called with False as its fourth argument, and the calling
    ''' code relies on it to add to the list rather than replace it. That second loader is
    ''' VisDatoer23 only when InsuranceSystem is at least 202301 and the active employee's actor row
    ''' marks IndependentPractitioner as true. In every other case it is VisDatoer20. _Dato is not
    ''' passed on.
    ''' </summary>
    Private Sub VisDatoer14and20(ByVal Regntype As Integer, ByVal Frikort As Boolean, Optional ByVal _Dato As String = "")
        If InsuranceSystem >= 202301 Then
            ' DataKonv.IkkeNullBool reads the IndependentPractitioner field of the active
            ' employee's actor row. A True result selects VisDatoer23, which is also given True as
            ' a fifth argument.
            If DataKonv.IkkeNullBool(OpusGlobal.Instance().ActiveEmployee.drActor.Item("IndependentPractitioner")) Then
                VisDatoer14(Regntype, Frikort, , True)
                VisDatoer23(Regntype, Frikort, , False, True)
            Else
                VisDatoer14(Regntype, Frikort, , True)
                VisDatoer20(Regntype, Frikort, , False)
            End If

        Else
            ' Below 202301 the practitioner flag is not read, and the VisDatoer14 then VisDatoer20
            ' sequence is always used.
            VisDatoer14(Regntype, Frikort, , True)
            VisDatoer20(Regntype, Frikort, , False)
        End If

    End Sub

End Class
