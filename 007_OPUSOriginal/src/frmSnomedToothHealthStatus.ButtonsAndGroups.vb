' Classifies patients for a recall-lag statistic and handles the buttons, option groups, export
' and printing of the SNOMED statistics form. GetLagByClinicValues reads the current row of a
' patient recordset and sets one category flag, mostly through THStatBas checks. Those checks are
' filtered by the clinic, treater or organisation option the user picked on the form. GetPIDString
' and GetPIDStringTears2011 build SQL predicate fragments for other queries, and RegDød and RegUt
' run single-patient journal counts. The print routines lay out ActiveReports pages around
' gridSNOMEDStatistics, and PrintgridSNOMEDStatistics widens grid columns before printing and
' shrinks them again afterwards.
Imports Microsoft.VisualBasic.Compatibility
Imports OPUS.UI.General

Partial Friend Class frmSnomedToothHealthStatus
    Inherits OPUS.UI.General.frmBase

#Region "Fields"

#End Region
#Region "Methods"
    ''' <summary>
    ''' Reads only the current row of rs and never moves the cursor, so the caller must position it
    ''' and call once per patient. Each category output ends as 0 or 1, so the caller can add them
    ''' up across rows. patientCount is not reset; it is only set to -1 in two branches. businessID
    ''' is read but never changed, despite being ByRef.
    ''' </summary>
    Private Sub GetLagByClinicValues(ByVal rs As ADODB.Recordset, ByRef businessID As String, ByVal dateFrom As Date, ByVal dateTo As Date, _
                                     ByRef patientCount As Integer, _
                                     ByRef planned As Integer, ByRef noThanks As Integer, ByRef failedToCome As Integer, _
                                     ByRef finished As Integer, ByRef lag As Integer, ByRef notUnderSurveilance As Integer, _
                                     ByRef examined As Integer, _
                                     ByRef examinedLastThreeYears As Integer, _
                                     ByRef examinationLater As Integer, _
                                     ByRef notUnderSurveilanceOtherReason As Integer, _
                                     ByRef lagLessThanTwoMonths As Integer, ByRef lagBetweenTwoAndSixMonths As Integer, _
                                     ByRef lagLargerThanSixMonths As Integer)
        Dim datestring As String
        Dim sDate As String
        Dim eDate As String
        Dim lastRecallDate As String
        Dim dateOfBirth As Date
        Dim pidList As ArrayList
        Dim businessIDFilter As String

        ' Any runtime error jumps to ErrorHandler, which reports it and returns with whatever
        ' counters were already set.
        On Error GoTo ErrorHandler
        'initialising all values
        planned = 0
        finished = 0
        examined = 0
        examinedLastThreeYears = 0
        lag = 0
        failedToCome = 0
        noThanks = 0
        examinationLater = 0
        notUnderSurveilanceOtherReason = 0
        notUnderSurveilance = 0
        lagLessThanTwoMonths = 0
        lagBetweenTwoAndSixMonths = 0
        ' patientCount is deliberately left out of this reset, so it keeps the caller's value
        ' unless a later branch sets it to -1.
        lagLargerThanSixMonths = 0

        'if no patients then skip
        If rs.BOF And rs.EOF Then Exit Sub
        'setting variables to be used in each iteration
        sDate = DataKonv.sqlDato(DataKonv.MakeDate("1900", "01", "01"), False, "00:00:01")
        ' The period runs from dateFrom at 00:00:01 to dateTo at 23:59:59. sDate anchors a second
        ' window from 1900-01-01 to the same end, used to ask whether an examination ever happened
        ' up to the end of the period.
        eDate = DataKonv.sqlDato(dateFrom, False, "00:00:01")
        datestring = DataKonv.sqlDato(dateTo, False, "23:59:59")
        lastRecallDate = String.Empty

        'setting businessID filter for queries filtering for businessID
        If Not businessID.Equals("Total") Then
            ' With "Total" no filter is built and businessIDFilter stays Nothing. businessID goes
            ' straight into IN (...), so it may be a comma list: "12,15" with optRegnskap gives "
            ' AND RID IN (12,15) ". The organisation option maps an enterprise id to its business
            ' licence ids through a subquery.
            If optRegnskap.Checked Then
                businessIDFilter = String.Format(" AND RID IN ({0}) ", businessID)
            ElseIf optBehandler.Checked Then
                businessIDFilter = String.Format(" AND BID IN ({0})", businessID)

            ElseIf optOrganisasjon.Checked Then
                businessIDFilter = String.Format(" AND RID IN (SELECT BusinessLicenseID FROM Business WHERE Business.Enterprise_ID = {0})", _
                                                 businessID)
            End If
        End If

        If Not IsDBNull(rs.Fields("BirthDate").Value) Then dateOfBirth = rs.Fields("BirthDate").Value

        ' The last recall is passed on as a string to SettFerdig and SettUs. A null becomes
        ' whatever DataKonv.IkkeNull returns for it.
        lastRecallDate = CStr(DataKonv.IkkeNull(rs.Fields("SisteRecall").Value))
        ' Early exit: a patient counted here gets no other flag, and the three-year examination
        ' count at the end is skipped, leaving it 0.
        If THStatBas.RegNeiTakk(rs.Fields("ActorID").Value, dateTo) Then
            noThanks = 1
            Exit Sub
        End If
        ' Checked on its own, outside the chain below, so failedToCome can be 1 together with any
        ' other category.
        If THStatBas.SettIkkeMøtt(rs.Fields("ActorID").Value, eDate, datestring, False, businessIDFilter) Then
            failedToCome = 1
        End If

        ' First match wins, so the order is the priority. For example, a patient who is finished
        ' and also in a recall period counts only as finished, never as lag.
        If THStatBas.SettFerdig(rs.Fields("ActorID").Value, eDate, datestring, lastRecallDate, businessIDFilter) Then
            finished = 1

        ElseIf THStatBas.SettUs(rs.Fields("ActorID").Value, eDate, datestring, lastRecallDate, businessIDFilter) Then

            ' Examined only in the period, and only when the finished check above failed.
            examined = 1

        ElseIf Not IsDBNull(rs.Fields("RegDeceased").Value) Or Not IsDBNull(rs.Fields("RegQuitted").Value) Then
            'the following coding block takes care of recall patients in lag where dead or quitted
            patientCount = -1
        ElseIf THStatBas.RegSenere(rs.Fields("ActorID").Value, dateTo) Then

            ' Like the deceased/quitted branch, this sets patientCount to -1 and leaves every
            ' category flag at 0.
            patientCount = -1
        ElseIf THStatBas.RegRecPeriode(rs.Fields("ActorID").Value, dateFrom, dateTo, rs.Fields("SisteRecall").Value) Then

            ' In lag for the period; the sub-bucket is picked from the age of the last recall
            ' below.
            lag = 1

            Dim sisteRecall As Date?
            Dim months As Integer = 0
            ' A null SisteRecall leaves sisteRecall as Nothing, so lag stays 1 but no sub-bucket
            ' is set.
            sisteRecall = If(IsDBNull(rs.Fields("SisteRecall").Value), Nothing, CType(rs.Fields("SisteRecall").Value, Date?))
            If (sisteRecall IsNot Nothing) Then
                months = GetLagInMonths(sisteRecall.Value)
                ' Boundaries as coded: 2 months falls in the first bucket, 3 to 5 months in the
                ' middle one, and 6 or more in the last. Any value reaching the final ElseIf is at
                ' least 6, so one bucket is always set when a date exists.
                If (months <= 2) Then
                    lagLessThanTwoMonths = 1
                ElseIf months > 2 And months < 6 Then
                    lagBetweenTwoAndSixMonths = 1
                ElseIf months >= 6 Then
                    lagLargerThanSixMonths = 1
                End If
            End If
        ElseIf THStatBas.RegRecSenere(rs.Fields("ActorID").Value, dateTo, rs.Fields("SisteRecall").Value) Then
            'patient with recall later than selected period
            'these patients are either planned back within period or is moved out of period
            If THStatBas.SettUs(rs.Fields("ActorID").Value, sDate, datestring, lastRecallDate, businessIDFilter) Then
                ' Recall lies after the period. An examination any time up to the period end
                ' counts as planned; otherwise the patient counts as examinationLater.
                planned = 1
            Else
                examinationLater = 1
            End If
        ElseIf THStatBas.SettTimeavtale(rs.Fields("ActorID").Value, dateTo) Then
            'patient with future appointment in period of selected period
            If THStatBas.SettUs(rs.Fields("ActorID").Value, sDate, datestring, lastRecallDate, businessIDFilter) Then
                ' Same split as the recall-later branch, but reached only through the appointment
                ' check.
                planned = 1
            Else
                examinationLater = 1
            End If
        Else
            'patient not planned within period
            notUnderSurveilanceOtherReason = 1
        End If

        'checking number of US last three years
        pidList = New ArrayList
        ' GetNoOfUSLastThreeYears takes a list, so a one-element list with this patient's ActorID
        ' as text is built. Its result overwrites examinedLastThreeYears for every branch except
        ' noThanks.
        pidList.Add((rs.Fields("ActorID").Value).ToString())
        examinedLastThreeYears = GetNoOfUSLastThreeYears(pidList)


        ' Keeps the normal path out of the error handler.
        Exit Sub
ErrorHandler:
        ' Reports and clears the error; outputs set before the failure are kept.
        ErrMod.VisErr("frmRptTHD, GetLagByClinicValues")
        Err.Clear()

    End Sub
    ''' <summary>
    ''' Builds a WHERE fragment: the patient is active (not quitted, deceased or moved) OR has a
    ''' journal row with Status 'U' and Kode 24000 or 4000 dated from d1 up to d2 at 23:59:59.
    ''' strJournal is spliced in after Status = 'U', so it must be empty or start with AND. Trailing
    ''' spaces let callers append more SQL.
    ''' </summary>
    Private Function GetPIDString(ByVal d1 As Date, ByVal d2 As Date, ByVal strJournal As String) As String
        GetPIDString = " ((RegQuitted IS NULL And RegDeceased IS NULL And RegMoved IS null) OR (ActorID in(SELECT PID FROM Journal WHERE Status = 'U' " & strJournal & " AND Kode IN (24000, 4000) "
        GetPIDString = GetPIDString & " AND Dato >= " & DataKonv.sqlDato(d1, False, "") & " AND Dato < " & DataKonv.sqlDato(d2, False, "23:59:59") & ")))  "

    End Function
    ''' <summary>
    ''' Same fragment as GetPIDString but joined with AND, so the patient must be active and also
    ''' have a matching journal row in the window.
    ''' </summary>
    Private Function GetPIDStringTears2011(ByVal d1 As Date, ByVal d2 As Date, ByVal strJournal As String) As String
        GetPIDStringTears2011 = " ((RegQuitted IS NULL And RegDeceased IS NULL And RegMoved IS null) AND (ActorID in(SELECT PID FROM Journal WHERE Status = 'U' " & strJournal & " AND Kode IN (24000, 4000) "
        GetPIDStringTears2011 = GetPIDStringTears2011 & " AND Dato >= " & DataKonv.sqlDato(d1, False, "") & " AND Dato < " & DataKonv.sqlDato(d2, False, "23:59:59") & ")))  "

    End Function
    ''' <summary>
    ''' CheckedChanged fires on unchecking as well, so focus moves to the group combo only when the
    ''' option becomes checked. eventSender.Checked is resolved late-bound.
    ''' </summary>
    Private Sub GruppeOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GruppeOpt.CheckedChanged
        If eventSender.Checked Then
            If GruppeOpt.Checked Then
                GruppeCbo.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands the whole statistics grid to modTDBGrid for Excel export.
    ''' </summary>
    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        modTDBGrid.TDBExportExcel(gridSNOMEDStatistics)
    End Sub
    ''' <summary>
    ''' On becoming checked, focuses the class text box and passes it to selText.
    ''' </summary>
    Private Sub KlasseOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles KlasseOpt.CheckedChanged
        If eventSender.Checked Then
            If KlasseOpt.Checked Then
                KlasseT.Focus()
                selText(KlasseT)
            End If
        End If
    End Sub
    ''' <summary>
    ''' While HenterData is True the button only sets Stopped and the form stays open; it closes
    ''' only when no data fetch is flagged.
    ''' </summary>
    Private Sub LukkPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LukkPB.Click
        If HenterData Then
            Stopped = True
        Else
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Returns -1 when Død is true and the patient has no journal row with Kode 5100 dated on or
    ''' before USDato2; otherwise it returns 0. USDato2 is spliced in raw, so it must already be an
    ''' SQL date literal such as DataKonv.sqlDato produces. A PID that CLng cannot convert goes to
    ''' the handler and returns 0.
    ''' </summary>
    Private Function RegDød(ByRef PID As Object, ByRef Død As Object, ByRef USDato2 As String) As Short
        Dim rs As ADODB.Recordset
        Dim strSQL As String

        On Error GoTo ErrorHandler

        rs = New ADODB.Recordset

        If CBool(Død) Then
            strSQL = "SELECT count(*) as noJr " & "FROM Journal WHERE PID = " & CStr(CLng(PID)) & " AND Kode = 5100 AND Dato <= " & USDato2
            rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            ' A count of 0 makes the condition true and gives -1.
            If Not rs.Fields("noJr").Value > 0 Then
                RegDød = -1
            End If
            rs.Close()

        End If

        rs = Nothing

        Exit Function

ErrorHandler:
        ErrMod.VisErr("frmRptTHD, RegDød")
        Err.Clear()
        Exit Function
    End Function


    ''' <summary>
    ''' Returns -1 when the patient has any journal row with Kode from 5200 to 5299 dated strictly
    ''' before USDato2, else 0. This compares with &lt;, where RegDød uses &lt;=. USDato2 must be a
    ''' ready SQL date literal.
    ''' </summary>
    Private Function RegUt(ByRef PID As Object, ByRef USDato2 As String) As Short

        Dim rs As ADODB.Recordset
        Dim strSQL As String

        On Error GoTo ErrorHandler

        rs = New ADODB.Recordset

        strSQL = "SELECT count(*) as noJr " & "FROM Journal WHERE PID = " & CStr(CLng(PID)) & " AND Kode >= 5200 AND Kode < 5300 AND Dato < " & USDato2
        rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If rs.Fields("noJr").Value > 0 Then RegUt = -1
        rs.Close()

        Exit Function

ErrorHandler:
        ErrMod.VisErr("frmRptTHD, RegUt")
        Err.Clear()
        Exit Function
    End Function
    ''' <summary>
    ''' Offers a save dialog with a default file name and exports all grid rows to a delimited file.
    ''' Any exception, including from the export, ends in a single critical message box.
    ''' </summary>
    Private Sub SavePB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SavePB.Click
        Dim dig As New SaveFileDialog
        Try

            dig.Title = LoadResString(4656)
            dig.OverwritePrompt = True
            dig.Filter = LoadResString(4650)
            dig.FileName = "OPUSRAPP.RP1"
            If dig.ShowDialog() = DialogResult.OK Then
                If dig.FileName <> "" Then gridSNOMEDStatistics.ExportToDelimitedFile(dig.FileName, C1.Win.C1TrueDBGrid.RowSelectorEnum.AllRows)
            End If
        Catch ex As Exception
            MsgBox(LoadResString(4657), MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Adds nine resource strings and selects the first. Items are not cleared first, so calling
    ''' this twice duplicates the list.
    ''' </summary>
    Private Sub SettGruppe()
        On Error GoTo ErrorHandler
        GruppeCbo.Items.Add(LoadResString(4731))
        GruppeCbo.Items.Add(LoadResString(4658))
        GruppeCbo.Items.Add(LoadResString(4659))
        GruppeCbo.Items.Add(LoadResString(4660))
        GruppeCbo.Items.Add(LoadResString(4661))
        GruppeCbo.Items.Add(LoadResString(4662))
        GruppeCbo.Items.Add(LoadResString(4663))
        GruppeCbo.Items.Add(LoadResString(4664))
        GruppeCbo.Items.Add(LoadResString(4665))
        GruppeCbo.SelectedIndex = 0
        Exit Sub
ErrorHandler:
        ErrMod.VisErr("frmRptTHD, SettGruppe")
        Err.Clear()
    End Sub
    Private Sub SkrivPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkrivPB.Click
        PrintgridSNOMEDStatistics()
    End Sub
    ''' <summary>
    ''' Prints the grid with a one-line title describing the current filters. Without VisFormelChk
    ''' the page is portrait, and columns 1, 3, 4 and 5 are widened only for the print.
    ''' </summary>
    Private Sub PrintgridSNOMEDStatistics()
        On Error GoTo ErrorHandler

        Dim x As New rptTrueDBGrid
        Dim sTitle As String
        Dim bWidened As Boolean
        With x
            .bOrientationLandscape = VisFormelChk.Checked : .bAlignCenter = True
            .ReportHeader.Height = 0

            ' Widens the columns by 135, 100, 150 and 50. bWidened records this so the error
            ' handler can undo it.
            If Not VisFormelChk.Checked Then
                With gridSNOMEDStatistics.Splits(0).DisplayColumns(1) : .Width = .Width + 135 : End With
                With gridSNOMEDStatistics.Splits(0).DisplayColumns(3) : .Width = .Width + 100 : End With
                With gridSNOMEDStatistics.Splits(0).DisplayColumns(4) : .Width = .Width + 150 : End With
                With gridSNOMEDStatistics.Splits(0).DisplayColumns(5) : .Width = .Width + 50 : End With
                bWidened = True
            End If

            sTitle = "SNOMED Statistics"
            ' Select Case True takes the first checked age/class/group option, in this order, and
            ' appends its text.
            Select Case True
                Case Kull3Opt.Checked : sTitle &= Kull3Opt.Text
                Case Kull5Opt.Checked : sTitle &= Kull5Opt.Text
                Case Kull12Opt.Checked : sTitle &= Kull12Opt.Text
                Case Kull18Opt.Checked : sTitle &= Kull18Opt.Text
                Case AnnenAlderOpt.Checked : sTitle &= AlderT.Text & "-" & LoadResString(4668)
                Case KlasseOpt.Checked : sTitle &= KlasseOpt.Text & " " & KlasseT.Text
                Case GruppeOpt.Checked : sTitle &= GruppeOpt.Text & " " & GruppeCbo.Text
            End Select
            ' Val reads leading digits, so "12abc" gives 12. Zero, blank or non-numeric input
            ' falls back to GLBGrenseMT in the title.
            If Val(txtGrenseMT.Text) > 0 Then
                sTitle &= ", " & lblGrenseMT.Text & " " & txtGrenseMT.Text & "-" & LoadResString(4668)
            Else
                sTitle &= ", " & lblGrenseMT.Text & " " & CStr(GLBGrenseMT) & "-" & LoadResString(4668)
            End If

            ' Index 0 adds no gender text; only indexes 1 and 2 extend the title.
            Select Case cboKjonn.SelectedIndex
                Case 1 : sTitle &= ", " & LoadResString(4647) & ": " & LoadResString(4642)
                Case 2 : sTitle &= ", " & LoadResString(4647) & ": " & LoadResString(4643)
            End Select
            ' The period text is either the from–to dates or the chosen year, and either way it is
            ' followed by today's date.
            If optFromTom.Checked Then
                sTitle &= ", " & LoadResString(4669) & ": " & _cboDato_0.Value & " - " & _cboDato_1.Value & ", " & LoadResString(4670) & ": " & VB6.Format(Today, "Short Date")
            Else
                sTitle &= ", " & LoadResString(4522) & ": " & cboYear.Text & ", " & LoadResString(4670) & ": " & VB6.Format(Today, "Short Date")
            End If

            .PageSettings.Margins.Left = 0.6
            .PageSettings.Margins.Top = 0.6
            .PageSettings.Margins.Right = 0.2
            .PageSettings.Margins.Bottom = 0.2
            ' The grid is assigned after widening, so the report sees the widened column widths.
            .Grid = gridSNOMEDStatistics
            .ReportHeader.Height = 2
            .lblHeader.Font = New Font("Arial", 9, System.Drawing.FontStyle.Bold)
            .lblHeader.Left = 0
            .lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            .lblHeader.Width = .PrintWidth
            .lblHeader.Text = sTitle
            PrintUI.PrintReport(x, PrintType.BasisUtskrift)
            ' Shrinks the columns by exactly the amounts added and clears bWidened, so the error
            ' handler cannot shrink them a second time.
            If Not VisFormelChk.Checked Then
                With gridSNOMEDStatistics.Splits(0).DisplayColumns(1) : .Width = .Width - 135 : End With
                With gridSNOMEDStatistics.Splits(0).DisplayColumns(3) : .Width = .Width - 100 : End With
                With gridSNOMEDStatistics.Splits(0).DisplayColumns(4) : .Width = .Width - 150 : End With
                With gridSNOMEDStatistics.Splits(0).DisplayColumns(5) : .Width = .Width - 50 : End With
                bWidened = False
            End If
        End With

        Exit Sub
ErrorHandler:
        ErrMod.VisErr("frmRptTHD, PrintgridSNOMEDStatistics")
        Err.Clear()
        ' Restores widths only if the error came between widening and the normal restore.
        If bWidened Then
            With gridSNOMEDStatistics.Splits(0).DisplayColumns(1) : .Width = .Width - 135 : End With
            With gridSNOMEDStatistics.Splits(0).DisplayColumns(3) : .Width = .Width - 100 : End With
            With gridSNOMEDStatistics.Splits(0).DisplayColumns(4) : .Width = .Width - 150 : End With
            With gridSNOMEDStatistics.Splits(0).DisplayColumns(5) : .Width = .Width - 50 : End With
        End If

    End Sub
    ''' <summary>
    ''' Landscape print of the grid through rptTDH, resizing the grid before and after printing.
    ''' With GlbSuperBin the title is the worker id and name, a tab, then the clinic name; otherwise
    ''' it is a tab followed by the company name label.
    ''' </summary>
    Private Sub PrintC1TDBGRID()
        On Error GoTo ErrorHandler

        Dim rptListe As New rptTDH, strTitle As String
        With rptListe
            .bOrientationLandscape = True
            .bDontShowGrid = False
            .bAlternate = True
            .bAlignCenter = True
            .bShowTableCaption = True
            ResizeC1TDBGrid(True)
            If GlbSuperBin Then
                strTitle = CStr(pubWID) & " " & FinnBehNavn(pubWID) & Chr(9) & FinnKlinikkNavn(pubCID)
            Else
                strTitle = Chr(9) & LoadResString(4667) & ": " & objWkr.CompName
            End If
            .ReportHeader.Height = 2
            .lblHeader.Font = New Font("Arial", 10, System.Drawing.FontStyle.Bold)
            .lblHeader.Left = 0
            .lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            .lblHeader.Width = .PrintWidth
            .lblHeader.Text = strTitle
            PrintUI.PrintReport(rptListe, PrintType.BasisUtskrift)
            ResizeC1TDBGrid(False)
        End With

        Exit Sub
ErrorHandler:
        ErrMod.VisErr("frmRptTHD, PrintC1TDBGRID")
        Err.Clear()

    End Sub
    ''' <summary>
    ''' Prints an rptTrueDBGrid in landscape with fixed margins and a bold header, and shows the
    ''' wait cursor first.
    ''' </summary>
    Private Sub PrintC1TDBGRID1()
        On Error GoTo ErrorHandler

        ' Standard utskrift

        Dim rptListe As New rptTrueDBGrid
        Dim strTitle As String
        With rptListe
            .bOrientationLandscape = True
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            .PageSettings.Margins.Left = 0.6
            .PageSettings.Margins.Top = 0.6
            .PageSettings.Margins.Right = 0.2
            .PageSettings.Margins.Bottom = 0.2
            .ReportHeader.Height = 2
            .lblHeader.Font = New Font("Arial", 10, System.Drawing.FontStyle.Bold)
            .lblHeader.Left = 0
            .lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            .lblHeader.Width = .PrintWidth
            .lblHeader.Text = strTitle
            PrintUI.PrintReport(rptListe, PrintType.BasisUtskrift)
        End With

        Exit Sub
ErrorHandler:
        ErrMod.VisErr("frmRptTHD, imgPrint_Click")
        Err.Clear()

    End Sub
    ''' <summary>
    ''' Same layout and flow as PrintC1TDBGRID1: a landscape rptTrueDBGrid with a bold header and
    ''' fixed margins.
    ''' </summary>
    Private Sub PrintC1TDBGRIDLibretto()
        On Error GoTo ErrorHandler

        ' Standard utskrift

        Dim rptListe As New rptTrueDBGrid
        Dim strTitle As String
        With rptListe
            .bOrientationLandscape = True
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            .PageSettings.Margins.Left = 0.6
            .PageSettings.Margins.Top = 0.6
            .PageSettings.Margins.Right = 0.2
            .PageSettings.Margins.Bottom = 0.2
            .ReportHeader.Height = 2
            .lblHeader.Font = New Font("Arial", 10, System.Drawing.FontStyle.Bold)
            .lblHeader.Left = 0
            .lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            .lblHeader.Width = .PrintWidth
            .lblHeader.Text = strTitle
            PrintUI.PrintReport(rptListe, PrintType.BasisUtskrift)
        End With

        Exit Sub
ErrorHandler:
        ErrMod.VisErr("frmRptTHD, imgPrint_Click")
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Same as the other plain print routines, except the page is portrait.
    ''' </summary>
    Private Sub PrintBarn2011(isUS As Boolean)
        On Error GoTo ErrorHandler
        ' Standard utskrift
        Dim rptListe As New rptTrueDBGrid
        Dim strTitle As String
        With rptListe
            .bOrientationLandscape = False
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            .PageSettings.Margins.Left = 0.6
            .PageSettings.Margins.Top = 0.6
            .PageSettings.Margins.Right = 0.2
            .PageSettings.Margins.Bottom = 0.2
            .ReportHeader.Height = 2
            .lblHeader.Font = New Font("Arial", 10, System.Drawing.FontStyle.Bold)
            .lblHeader.Left = 0
            .lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            .lblHeader.Width = .PrintWidth
            .lblHeader.Text = strTitle
            PrintUI.PrintReport(rptListe, PrintType.BasisUtskrift)
        End With

        Exit Sub
ErrorHandler:
        ErrMod.VisErr("frmRptTHD, PrintBarn2011")
        Err.Clear()

    End Sub

#End Region


End Class
