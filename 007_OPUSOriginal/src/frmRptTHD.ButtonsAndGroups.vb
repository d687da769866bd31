' Works out report figures for each patient and builds SQL filter fragments from the Journal
' table, and handles the form's print, export, save, close and option events. GetLagByClinicValues
' reads one recordset row and runs a fixed series of THStatBas checks. It returns its result by
' setting ByRef counters to 1, and some outcomes end the series early. The print and Excel buttons
' branch on the selected SSTab page name and call the routine for that page's grid. RegDød and
' RegUt count Journal rows and return -1 as their true flag.
#Region "Imports"

Imports ADODB
Imports DataDynamics.ActiveReports
Imports OPUS.UI.General

#End Region

Partial Friend Class frmRptTHD
    Inherits OPUS.UI.General.frmBase

#Region "Methods"

    ''' <summary>
    ''' Classifies the patient in the current row of rs for the lag-by-clinic grid. businessID is
    ''' either "Total", which means no clinic filter, or an ID list that is pasted unchanged into an
    ''' SQL IN clause. For this reason it must already be valid SQL, such as "12,14".
    ''' </summary>
    Private Sub GetLagByClinicValues(rs As Recordset, ByRef businessID As String, _
                                     dateFrom As Date, dateTo As Date, _
                                     ByRef patientCount As Integer, ByRef planned As Integer, ByRef noThanks As Integer, ByRef failedToCome As Integer, ByRef finished As Integer, ByRef lag As Integer, _
                                     ByRef notUnderSurveilance As Integer, ByRef examined As Integer, ByRef examinedLastThreeYears As Integer, ByRef examinationLater As Integer, ByRef notUnderSurveilanceOtherReason As Integer, _
                                     ByRef lagLessThanTwoMonths As Integer, ByRef lagBetweenTwoAndSixMonths As Integer, ByRef lagLargerThanSixMonths As Integer)
        On Error GoTo ErrorHandler

        '--- gets all values needed to build the grid

        planned = 0 : finished = 0 : examined = 0 : examinedLastThreeYears = 0 : lag = 0 : failedToCome = 0 : noThanks = 0 : examinationLater = 0 : notUnderSurveilanceOtherReason = 0 : notUnderSurveilance = 0
        lagLessThanTwoMonths = 0 : lagBetweenTwoAndSixMonths = 0 : lagLargerThanSixMonths = 0
        ' An empty recordset returns with all flags at 0 and patientCount untouched.
        If rs.BOF And rs.EOF Then Exit Sub
        ' The 1900-01-01 lower bound lets the planned/later checks below search all history up to
        ' dateTo. The time parts make the period run from the first second of dateFrom to the last
        ' second of dateTo.
        Dim fromTodayString As String = DataKonv.sqlDato(DataKonv.MakeDate("1900", "01", "01"), False, "00:00:01")
        Dim fromDateString As String = DataKonv.sqlDato(dateFrom, False, "00:00:01")
        Dim toDateString As String = DataKonv.sqlDato(dateTo, False, "23:59:59")
        Dim strRecall As String = String.Empty
        Dim clinicSql As String = String.Empty

        ' If none of the three grouping options is checked, clinicSql stays empty and the
        ' THStatBas checks run without a clinic filter, just as they do for "Total".
        If Not businessID.Equals("Total") Then
            If optRegnskap.Checked Then
                clinicSql = String.Format(" AND RID IN ({0}) ", businessID)
            ElseIf optBehandler.Checked Then
                clinicSql = String.Format(" AND BID IN ({0})", businessID)
            ElseIf optOrganisasjon.Checked Then
                ' In organisation mode, businessID is an enterprise ID, which the subquery maps to
                ' its business licence IDs.
                clinicSql = String.Format(" AND RID IN (SELECT BusinessLicenseID FROM Business WHERE Business.Enterprise_ID = {0})", businessID)
            End If
        End If

        Dim BirthDate As Date
        If Not IsDBNull(rs.Fields("BirthDate").Value) Then
            BirthDate = CDate(rs.Fields("BirthDate").Value)
        End If

        strRecall = CStr(DataKonv.IkkeNull(rs.Fields("SisteRecall").Value))

        ''--- check if there is a DEC code on NO THANKS child in the period selected
        If THStatBas.RegNeiTakk(CInt(rs.Fields("ActorID").Value), dateTo) Then
            noThanks = 1
            Exit Sub
        End If

        ''--- check if there is a INU code in the period selected
        If THStatBas.SettIkkeMøtt(CInt(rs.Fields("ActorID").Value), fromDateString, toDateString, False, clinicSql) Then failedToCome = 1

        ''--- check if there is an STA/STZ B code on FINISHED child in the period selected
        If THStatBas.SettFerdig(CInt(rs.Fields("ActorID").Value), fromDateString, toDateString, strRecall, clinicSql) Then
            ' Failed-to-come is set without exiting, so it can coexist with finished, examined or
            ' any later outcome. Finished and examined exit before the three-year count.
            finished = 1
            Exit Sub
        End If

        ''--- check if there is an UND code in the period + examined the last three years selected
        If THStatBas.SettUs(CInt(rs.Fields("ActorID").Value), fromDateString, toDateString, strRecall, clinicSql) Then
            examined = 1
            Exit Sub
        End If

        ''--- check if not under surveilance if deceased / quitted
        If Not IsDBNull(rs.Fields("RegDeceased").Value) Or Not IsDBNull(rs.Fields("RegQuitted").Value) Then
            ' Deceased or quitted patients, and those caught by the later RegSenere check, get no
            ' outcome flag. They are only marked through patientCount = -1.
            patientCount = -1
        ElseIf THStatBas.RegSenere(CInt(rs.Fields("ActorID").Value), dateTo) Then
            patientCount = -1
        ElseIf THStatBas.RegRecPeriode(CInt(rs.Fields("ActorID").Value), dateFrom, dateTo, rs.Fields("SisteRecall").Value) Then
            ' Lag is set before the recall date is examined. A null SisteRecall therefore still
            ' counts as lag but lands in no lag bucket.
            lag = 1

            Dim _strRecall As Date? = If(IsDBNull(rs.Fields("SisteRecall").Value), Nothing, CType(rs.Fields("SisteRecall").Value, Date?))
            Dim lagInMonths As Integer = 0

            If _strRecall.HasValue Then
                ' Bucket bounds as coded: 0–2 months goes to lagLessThanTwoMonths (2 is included),
                ' 3–5 goes to between, and 6 or more goes to larger. For example, 2 sets only the
                ' first flag, 5 only the second, 6 only the third.
                lagInMonths = GetLagInMonths(_strRecall)
                If lagInMonths <= 2 Then lagLessThanTwoMonths = 1
                If lagInMonths > 2 And lagInMonths < 6 Then lagBetweenTwoAndSixMonths = 1
                If lagInMonths >= 6 Then lagLargerThanSixMonths = 1
            End If

        ElseIf THStatBas.RegRecSenere(CInt(rs.Fields("ActorID").Value), dateTo, rs.Fields("SisteRecall").Value) Then
            ' The recall falls after the period. An examination found from 1900 up to dateTo
            ' counts as planned; otherwise the patient counts as examination later.
            If THStatBas.SettUs(CInt(rs.Fields("ActorID").Value), fromTodayString, toDateString, strRecall, clinicSql) Then
                planned = 1
            Else
                examinationLater = 1
            End If
        ElseIf THStatBas.SettTimeavtale(CInt(rs.Fields("ActorID").Value), dateTo) Then
            ' Same split as the recall-later branch, applied when THStatBas.SettTimeavtale matches
            ' instead.
            If THStatBas.SettUs(CInt(rs.Fields("ActorID").Value), fromTodayString, toDateString, strRecall, clinicSql) Then
                planned = 1
            Else
                examinationLater = 1
            End If
        Else
            ' Reached only when no earlier check matched and the patient has no deceased or
            ' quitted mark.
            notUnderSurveilanceOtherReason = 1
        End If

        ' Every path that gets here, including the patientCount = -1 paths, receives the
        ' three-year examination count for this single actor.
        Dim actorList As New List(Of Integer)
        actorList.Add(CInt(rs.Fields("ActorID").Value))
        examinedLastThreeYears = GetNoOfUSLastYears(actorList, 3)

Finalize:
        Exit Sub

' On error, the message is shown and the routine returns normally. Flags already set keep their
' values, and the rest stay at 0.
ErrorHandler:
        ErrMod.VisErr("frmRptTHD, GetLagByClinicValues")
        Err.Clear()
        GoTo Finalize
    End Sub

    ''' <summary>
    ''' Returns a WHERE fragment for patients aliased as P. It matches those not quitted, deceased
    ''' or moved, OR those with a status 'U' Journal entry with code 24000 or 4000. That entry's
    ''' COALESCE(BehDato, Dato) must fall from d1 up to, but not including, d2 23:59:59. strJournal
    ''' is spliced into the subquery as is, so it must be empty or begin with AND.
    ''' </summary>
    Private Function GetPIDString(d1 As Date, d2 As Date, strJournal As String) As String

        Dim retStr As String = " ((P.RegQuitted IS NULL" & _
                               " AND P.RegDeceased IS NULL" & _
                               " AND P.RegMoved IS NULL) OR (P.ActorID IN (SELECT PID FROM Journal WHERE Status = 'U' " & strJournal & " AND Kode IN (24000, 4000) "
        retStr &= " AND COALESCE(BehDato, Dato) >= " & _
                          DataKonv.sqlDato(d1) & _
                          " AND COALESCE(BehDato, Dato) < " & _
                          DataKonv.sqlDato(d2, False, "23:59:59") & ")))  "

        GetPIDString = retStr

    End Function

    ''' <summary>
    ''' Same Journal subquery as GetPIDString, but the columns have no P alias and the two parts are
    ''' joined with AND. A patient must be active and also have a qualifying entry.
    ''' </summary>
    Private Function GetPIDStringTears2011(d1 As Date, d2 As Date, strJournal As String) As String

        Dim retStr As String = " ((RegQuitted IS NULL" & _
                               " And RegDeceased IS NULL" & _
                               " And RegMoved IS null) AND (ActorID in(SELECT PID FROM Journal WHERE Status = 'U' " & strJournal & " AND Kode IN (24000, 4000) "
        retStr &= " AND COALESCE(BehDato, Dato) >= " & _
                          DataKonv.sqlDato(d1) & _
                          " AND COALESCE(BehDato, Dato) < " & _
                          DataKonv.sqlDato(d2, False, "23:59:59") & ")))  "

        GetPIDStringTears2011 = retStr
    End Function

    Private Sub GruppeOpt_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles GruppeOpt.CheckedChanged
        ' The handler also fires when the option is cleared, so focus moves only on the change to
        ' checked.
        If eventSender.Checked Then
            If GruppeOpt.Checked Then
                GruppeCbo.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports the grid on the visible tab to Excel. Tabs with no matching case do nothing.
    ''' </summary>
    Private Sub cmdExcel_Click(sender As Object, e As EventArgs) Handles cmdExcel.Click

        Dim skjema As String = SSTab.SelectedTab.Name
        Select Case skjema
            Case _SSTab_TabPage0.Name
                modTDBGrid.TDBExportExcel(C1TDBGrid0)
            Case _SSTab_TabPage1.Name
                modTDBGrid.TDBExportExcel(C1TDBGrid)
            Case _SSTab_TabPage2.Name
                ' Column 0 of this grid is hidden on screen. It is shown only for the export so
                ' that it appears in the file, then hidden again.
                C1TDBGrid1.Splits(0).DisplayColumns(0).Visible = True
                modTDBGrid.TDBExportExcel(C1TDBGrid1)
                C1TDBGrid1.Splits(0).DisplayColumns(0).Visible = False
            Case _SSTab_TabPage3.Name
                ' Same temporary unhide of column 0 as for C1TDBGrid1.
                C1TDBGridLibretto.Splits(0).DisplayColumns(0).Visible = True
                modTDBGrid.TDBExportExcel(C1TDBGridLibretto)
                C1TDBGridLibretto.Splits(0).DisplayColumns(0).Visible = False
            Case _SSTab_TabPage4.Name
                modTDBGrid.TDBExportExcel(C1TDBGridChild2011EPI)
            Case _SSTab_TabPage5.Name
                modTDBGrid.TDBExportExcel(C1TDBGridChild2011US)

            Case tabLagByClinic.Name
                modTDBGrid.TDBExportExcel(gridLagByClinic)

            Case tabFissureSealing.Name
                modTDBGrid.TDBExportExcel(gridFissureSealing)
        End Select

    End Sub

    Private Sub KlasseOpt_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles KlasseOpt.CheckedChanged
        ' When the class option becomes checked, focus moves to the class box and its text is
        ' selected so a new value can be typed over it.
        If eventSender.Checked Then
            If KlasseOpt.Checked Then
                KlasseT.Focus()
                modControl.selText(KlasseT)
            End If
        End If
    End Sub

    Private Sub LukkPB_Click(eventSender As Object, eventArgs As EventArgs) Handles LukkPB.Click

        ' While data is being fetched, the button only sets Stopped and the form stays open. A
        ' second click after the fetch ends closes it.
        If HenterData Then
            Stopped = True
        Else
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' If Død is truthy, counts Journal rows for PID with code 5100 dated on or before USDato2. It
    ''' returns -1 when there are none and 0 otherwise. USDato2 is concatenated unchanged, so it
    ''' must already be an SQL date literal. If Død is falsy, no query runs and the result is 0.
    ''' </summary>
    Private Function RegDød(ByRef PID As Object, ByRef Død As Object, ByRef USDato2 As String) As Short
        On Error GoTo ErrorHandler

        Dim tempRecordSet As New ADODB.Recordset
        Dim strSQL As String

        If Død Then
            strSQL = "SELECT count(*) as noJr FROM Journal" & " WHERE PID = " & PID & " AND Kode = 5100" & " AND Dato <= " & USDato2
            tempRecordSet.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Not tempRecordSet.Fields("noJr").Value > 0 Then RegDød = -1
            tempRecordSet.Close()
        End If

        tempRecordSet = Nothing
        Exit Function

ErrorHandler:
        ErrMod.VisErr("frmRptTHD, RegDød")
        Err.Clear()
        ' On error, the function returns 0, the same as the no-match result.
        RegDød = Nothing

    End Function

    ''' <summary>
    ''' Returns -1 when PID has any Journal row with a code from 5200 up to, but not including,
    ''' 5300, dated strictly before USDato2, and 0 otherwise or on error.
    ''' </summary>
    Private Function RegUt(ByRef PID As Object, ByRef USDato2 As String) As Short
        On Error GoTo ErrorHandler

        Dim strSQL As String
        Dim tempRecordSet As New ADODB.Recordset

        strSQL = "SELECT count(*) as noJr FROM Journal" & " WHERE PID = " & PID & " AND Kode >= 5200" & " AND Kode < 5300" & " AND Dato < " & USDato2
        tempRecordSet.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If tempRecordSet.Fields("noJr").Value > 0 Then RegUt = -1
        tempRecordSet.Close()

        Exit Function

ErrorHandler:
        ErrMod.VisErr("frmRptTHD, RegUt")
        Err.Clear()
        RegUt = Nothing

    End Function

    ''' <summary>
    ''' Saves C1TDBGrid0 as a delimited file, whichever tab is selected. Cancelling the dialog or
    ''' leaving the file name empty writes nothing.
    ''' </summary>
    Private Sub SavePB_Click(eventSender As Object, eventArgs As EventArgs) Handles SavePB.Click

        Dim dlg As New SaveFileDialog

        Try
            dlg.Title = UpgradeSupport.LoadResString(4656) '"Save Grid File"
            dlg.OverwritePrompt = True
            dlg.Filter = UpgradeSupport.LoadResString(4650) '"OPUS RAPP *.rp1|*.rpt|OPUS Tekst file *.txt|*.txt"
            dlg.FileName = "OPUSRAPP.RP1"

            ' Exit Sub inside the Try block leaves the routine without reaching the Catch block.
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub

            If dlg.FileName <> "" Then
                C1TDBGrid0.ExportToDelimitedFile(dlg.FileName)
            End If
        Catch ex As Exception
            MsgBox(UpgradeSupport.LoadResString(4657), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly) '"Kan ikke lagre filen"
        End Try

    End Sub

    Private Sub SettGruppe()
        On Error GoTo ErrorHandler

        ' The public-sector list adds the extended subgroups and ends with a literal "V2" item.
        ' The other list has only the main groups.
        If _isNorwayPublicSector Then
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupA)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupA1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupA2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupB)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupC1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupC2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupC3)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupD)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupD1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupD2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupD3)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE3)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE4)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE5)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE6)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE7)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE8)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE9)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupF)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupG)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupG1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupG2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupG3)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupG4)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupG5)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupT)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupT1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupT2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupV)
            GruppeCbo.Items.Add("V2")
        Else
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupA)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupA1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupA2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupB)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupC1)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupC2)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupD)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupE)
            GruppeCbo.Items.Add(ProjectResources.frmRptTHD_GroupF)
        End If

        ' Both branches add items, so index 0 always exists on the normal path.
        GruppeCbo.SelectedIndex = 0

Finalize:
        Exit Sub

ErrorHandler:
        ErrMod.VisErr("frmRptTHD, SettGruppe")
        Err.Clear()
        GoTo Finalize

    End Sub

    ''' <summary>
    ''' Prints the grid on the visible tab. Both 2011 child tabs share PrintBarn2011, and the flag
    ''' picks the US variant for tab 5.
    ''' </summary>
    Private Sub SkrivPB_Click(sender As Object, e As EventArgs) Handles SkrivPB.Click

        Dim skjema As String = SSTab.SelectedTab.Name
        Select Case skjema
            Case _SSTab_TabPage0.Name
                PrintC1TDBGRID0()
            Case _SSTab_TabPage1.Name
                PrintC1TDBGRID()
            Case _SSTab_TabPage2.Name
                PrintC1TDBGRID1()
            Case _SSTab_TabPage3.Name
                PrintC1TDBGRIDLibretto()
            Case _SSTab_TabPage4.Name
                PrintBarn2011(False)
            Case _SSTab_TabPage5.Name
                PrintBarn2011(True)

            Case tabLagByClinic.Name
                PrintLagByClinicGrid()

            Case tabFissureSealing.Name
                PrintFissureSealingGrid()
        End Select

    End Sub

    ''' <summary>
    ''' Prints C1TDBGrid0 through rptTrueDBGrid with a multi-line header built from the current
    ''' filter choices.
    ''' </summary>
    Private Sub PrintC1TDBGRID0()


        On Error GoTo ErrorHandler

        Dim strHead As String
        Dim rptTrueDBGrid As New rptTrueDBGrid

        rptTrueDBGrid.bOrientationLandscape = VisFormelChk.Checked
        rptTrueDBGrid.bAlignCenter = True
        rptTrueDBGrid.ReportHeader.Height = 0

        ' In portrait mode, columns 1, 3, 4 and 5 are widened by 135, 100, 150 and 50 for
        ' printing. Finalize subtracts the same amounts, so the grid on screen returns to its
        ' widths after printing or after an error.
        If VisFormelChk.Checked = False Then
            With C1TDBGrid0.Splits(0)
                .DisplayColumns(1).Width = .DisplayColumns(1).Width + 135
                .DisplayColumns(3).Width = .DisplayColumns(3).Width + 100
                .DisplayColumns(4).Width = .DisplayColumns(4).Width + 150
                .DisplayColumns(5).Width = .DisplayColumns(5).Width + 50
            End With
        End If


        strHead = LoadResString(4667) & ": " & objWkr.CompName
        strHead = strHead & " - " & LoadResString(4534) & " " & CreateSchoolNamesString()

        strHead = strHead & vbCrLf

        ' Select Case True uses the first checked option to describe the patient selection. If
        ' none is checked, the header gets no selection text.
        Select Case True
            Case Kull3Opt.Checked
                strHead = strHead & Kull3Opt.Text
            Case Kull5Opt.Checked
                strHead = strHead & Kull5Opt.Text
            Case Kull12Opt.Checked
                strHead = strHead & Kull12Opt.Text
            Case Kull18Opt.Checked
                strHead = strHead & Kull18Opt.Text
            Case Kull21Opt.Checked
                strHead = strHead & Kull21Opt.Text
            Case AnnenAlderOpt.Checked
                strHead = strHead & AlderT.Text & "-" & LoadResString(4668)
            Case KlasseOpt.Checked
                strHead = strHead & KlasseOpt.Text & " " & KlasseT.Text
            Case GruppeOpt.Checked
                strHead = strHead & GruppeOpt.Text & " " & GruppeCbo.Text
        End Select

        ' A typed limit is used only when Val gives a positive number. For example, blank or "0"
        ' gives 0, so the global GLBGrenseMT is shown instead.
        If Val(txtGrenseMT.Text) > 0 Then
            strHead = strHead & ", " & lblGrenseMT.Text & " " & txtGrenseMT.Text & "-" & LoadResString(4668)
        Else
            strHead = strHead & ", " & lblGrenseMT.Text & " " & GLBGrenseMT & "-" & LoadResString(4668)
        End If

        ' Index 0 adds no gender text. Indexes 1 and 2 add the label with the matching gender
        ' resource.
        Select Case cboKjonn.SelectedIndex
            Case 1
                strHead = strHead & ", " & LoadResString(4647) & ": " & LoadResString(4642)
            Case 2
                strHead = strHead & ", " & LoadResString(4647) & ": " & LoadResString(4643)
        End Select

        ' The header shows either the from/to dates or the selected year, followed by today's date
        ' in short format.
        If optFromTom.Checked Then
            strHead = strHead & ", " & LoadResString(4669) & ": " & _cboDato_0.Value & " - " & _cboDato_1.Value & ", " & LoadResString(4670) & ": " & Format(Today, "Short Date")
        Else
            strHead = strHead & ", " & LoadResString(4522) & ": " & cboYear.Text & ", " & LoadResString(4670) & ": " & Format(Today, "Short Date")
        End If


        rptTrueDBGrid.PageSettings.Margins.Left = 0.6
        rptTrueDBGrid.PageSettings.Margins.Top = 0.6
        rptTrueDBGrid.PageSettings.Margins.Right = 0.2
        rptTrueDBGrid.PageSettings.Margins.Bottom = 0.2
        rptTrueDBGrid.Grid = C1TDBGrid0

        ' The header height was zeroed at the start and is set here, once the text is known.
        ' Making the label as wide as PrintWidth lets the long text wrap within the page.
        rptTrueDBGrid.ReportHeader.Height = 2
        rptTrueDBGrid.lblHeader.Font = New Font("Arial", 9, FontStyle.Bold)
        rptTrueDBGrid.lblHeader.Left = 0
        rptTrueDBGrid.lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
        rptTrueDBGrid.lblHeader.Width = rptTrueDBGrid.PrintWidth()
        rptTrueDBGrid.lblHeader.Text = strHead

        PrintUI.PrintReport(rptTrueDBGrid, PrintType.Smart)
Finalize:
        If VisFormelChk.Checked = False Then
            With C1TDBGrid0.Splits(0)
                .DisplayColumns(1).Width = .DisplayColumns(1).Width - 135
                .DisplayColumns(3).Width = .DisplayColumns(3).Width - 100
                .DisplayColumns(4).Width = .DisplayColumns(4).Width - 150
                .DisplayColumns(5).Width = .DisplayColumns(5).Width - 50
            End With
        End If
        Exit Sub

' Errors show a message and then jump to Finalize, so the column widths are still put back.
ErrorHandler:
        ErrMod.VisErr("frmRptTHD, PrintC1TDBGRID0")
        Err.Clear()
        GoTo Finalize

    End Sub

#End Region

End Class
