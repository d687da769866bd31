' Builds and prints a landscape grid report whose header spells out the current filter choices,
' and handles the grids and input boxes that feed it. The header text comes from the options, list
' boxes, threshold box, gender combo and period controls on the form. A separate path fills the
' shared table _lagByClinicTable. UpdateLagByClinicGrid resizes the grid and calls
' CreateLagByClinicDataTable to make a fresh table, and GetLagByClinicData then adds one
' statistics row per measure to that table. Most routines send errors to VisErr and clear them, so
' failures do not reach the caller.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports ADODB
Partial Friend Class frmSnomedToothHealthStatus
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' The header is built in a fixed order: title, filtered names, schools, a line break, the
    ''' population choice, the threshold, gender, the period and the print date. It is then placed
    ''' in a bold Arial label as wide as the print area, and the report is sent straight to the
    ''' printer.
    ''' </summary>
    Private Sub PrintLagByClinicGrid()

        On Error GoTo ErrorHandler

        Dim headerString As String
        Dim schoolNamesString As String

        Dim reportDefinition As rptTrueDBGrid = New rptTrueDBGrid()

        reportDefinition.bOrientationLandscape = True
        reportDefinition.bAlignCenter = True

        reportDefinition.ReportHeader.Height = 0

        reportDefinition.HasMultipleSplits = True

        ' Report header
        headerString = LoadResString(4667) 'Title
        ' The filtered names are added after a colon only when the string is not empty, and the
        ' school list is added only when lstSchool has items.
        schoolNamesString = CreateFilteredNamesString()
        If Not String.IsNullOrEmpty(schoolNamesString) Then
            headerString = headerString & ": " & schoolNamesString
        End If
        If lstSchool.Items.Count > 0 Then
            headerString = headerString & " - " & LoadResString(4534) & " " & CreateSchoolNamesString()
        End If

        headerString = headerString & vbCrLf

        ' Select Case True takes the first checked option in this order. If none is checked,
        ' nothing is added after the line break.
        Select Case True
            Case Kull3Opt.Checked : headerString = headerString & Kull3Opt.Text
            Case Kull5Opt.Checked : headerString = headerString & Kull5Opt.Text
            Case Kull12Opt.Checked : headerString = headerString & Kull12Opt.Text
            Case Kull18Opt.Checked : headerString = headerString & Kull18Opt.Text
            Case AnnenAlderOpt.Checked : headerString = headerString & AlderT.Text & "-" & LoadResString(4668)
            Case KlasseOpt.Checked : headerString = headerString & KlasseOpt.Text & " " & KlasseT.Text
            Case GruppeOpt.Checked : headerString = headerString & GruppeOpt.Text & " " & GruppeCbo.Text
        End Select

        ' Val gives 0 for empty or non-numeric text, so the global GLBGrenseMT is printed in that
        ' case. For example "7" prints 7, while "" or "0" prints the value of GLBGrenseMT.
        If Val(txtGrenseMT.Text) > 0 Then
            headerString = headerString & ", " & lblGrenseMT.Text & " " & txtGrenseMT.Text & "-" & LoadResString(4668)
        Else
            headerString = headerString & ", " & lblGrenseMT.Text & " " & CStr(GLBGrenseMT) & "-" & LoadResString(4668)
        End If

        ' Index 0 adds nothing. Indexes 1 and 2 add the gender label followed by resource 4642 or
        ' 4643.
        Select Case cboKjonn.SelectedIndex
            Case 1
                headerString = headerString & ", " & LoadResString(4647) & ": " & LoadResString(4642)
            Case 2
                headerString = headerString & ", " & LoadResString(4647) & ": " & LoadResString(4643)
        End Select

        ' There are two period modes. One shows the range from the two date pickers and the other
        ' shows the year from cboYear. Both end with today's date in short-date format.
        If optFromTom.Checked Then
            headerString = headerString & ", " & LoadResString(4669) & ": " _
            & _cboDato_0.Value & " - " & _cboDato_1.Value & ", " & _
            LoadResString(4670) & ": " & VB6.Format(Today, "Short Date")
        Else
            headerString = headerString & ", " & LoadResString(4522) & ": " & cboYear.Text & ", " & _
            LoadResString(4670) & ": " & VB6.Format(Today, "Short Date")
        End If

        reportDefinition.PageSettings.Margins.Bottom = 0.25F
        reportDefinition.PageSettings.Margins.Left = 0.25F
        reportDefinition.PageSettings.Margins.Right = 0.18F
        reportDefinition.PageSettings.Margins.Top = 0.32F

        reportDefinition.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        reportDefinition.PageSettings.PaperHeight = 11
        reportDefinition.PageSettings.PaperWidth = 8.5F
        reportDefinition.PrintWidth = 10.768F

        ' This later assignment replaces the zero height set above, so the header band is 2 high
        ' when printed.
        reportDefinition.ReportHeader.Height = 2

        reportDefinition.lblHeader.Font = New Font("Arial", 9, FontStyle.Bold)
        reportDefinition.lblHeader.Left = 0

        reportDefinition.lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Left

        reportDefinition.lblHeader.Width = reportDefinition.PrintWidth
        reportDefinition.lblHeader.Text = headerString

        PrintUI.PrintReport(reportDefinition, PrintType.Direct)
        Exit Sub

ErrorHandler:
        VisErr("frmRptTHD, PrintLagByClinicGrid")
        Err.Clear()

    End Sub


    ''' <summary>
    ''' Returns True when the run should stop. Age is checked only when AnnenAlderOpt is chosen.
    ''' Empty text shows warning 4673 and "0" shows warning 4672, and both return True. Any other
    ''' whole number, such as "12", returns False. With any other option checked the result is
    ''' False.
    ''' </summary>
    Private Function Stopp() As Boolean

        On Error GoTo ErrorHandler

        'bare sjekk alderen hvis ikke radioknapp er avchekket
        Stopp = False

        If AnnenAlderOpt.Checked Then
            If AlderT.Text <> "" Then
                ' CShort throws on text it cannot convert or that is outside the Short range. The
                ' handler then returns with Stopp set to True.
                If CShort(AlderT.Text) <> 0 Then
                    Exit Function
                Else
                    UserMessage.ShowWarning(Me, LoadResString(4672))
                    Stopp = True
                End If
            Else
                UserMessage.ShowWarning(Me, LoadResString(4673))
                Stopp = True
            End If
        End If

        Exit Function

ErrorHandler:
        VisErr("frmRptTHD, Stopp")
        Err.Clear()
        Stopp = True

    End Function


    Private Sub SSTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub


    ''' <summary>
    ''' This event runs per row because IniGridSNOMEDStatistics sets FetchRowStyles to True. A row
    ''' is painted yellow only when the text of its first column is exactly "Y".
    ''' </summary>
    Private Sub gridSNOMEDStatistics_FetchRowStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs)

        Dim cellvalue As String = gridSNOMEDStatistics.Columns(0).CellText(e.Row)

        If cellvalue = "Y" Then
            e.CellStyle.BackColor = System.Drawing.Color.Yellow
        End If

    End Sub

    Private Sub C1TDBGrid_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.OwnerDrawCellEventArgs)

        ' Only column 14 in rows 0 and 1 is drawn here. Setting Handled stops the grid from
        ' drawing its normal content over the hatch, and the Using block disposes the brush.
        If e.Col = 14 And (e.Row = 0 Or e.Row = 1) Then

            Using hatch As New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.WideUpwardDiagonal, Color.DarkGray, Color.White)
                e.Graphics.FillRectangle(hatch, e.CellRect)
            End Using

            e.Handled = True

        End If

    End Sub


    Private Sub C1TDBGrid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim ppid As Integer
        Dim mygrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid

        mygrid = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBGrid)

        ' The id is read from column 1 of the current row. Val turns empty or non-numeric text
        ' into 0, and such rows do not open anything.
        ppid = CInt(Val(mygrid.Columns(1).CellText(mygrid.Row)))

        If ppid <> 0 Then PasVelg(ppid, False)

    End Sub

    Private Sub txtGrenseMT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGrenseMT.TextChanged

        ' Any text that is not numeric is cleared while typing, including a lone "-" typed first.
        ' Empty text also counts as non-numeric, so the box simply stays empty until Leave fills
        ' it.
        If Not IsNumeric(txtGrenseMT.Text) Then txtGrenseMT.Text = ""

    End Sub

    Private Sub txtGrenseMT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGrenseMT.Leave

        ' On leaving, empty or non-numeric text is replaced by GLBGrenseMT - 1. For example, 20
        ' gives "19".
        If Not IsNumeric(txtGrenseMT.Text) Then txtGrenseMT.Text = CStr(GLBGrenseMT - 1)

    End Sub

    Private Sub txtGrenseMT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGrenseMT.Enter

        selText(txtGrenseMT)

    End Sub

    ''' <summary>
    ''' Compares whole days by dividing ticks by the ticks in one day, so the time of day is
    ''' ignored. For example, 23:59 and 00:00 on the same calendar day give equal day numbers and
    ''' return True.
    ''' </summary>
    Private Function dateIsLessOrEqual(ByVal d1 As Date, ByVal d2 As Date) As Boolean

        Dim d1Num As Long
        Dim d2Num As Long

        d1Num = d1.Ticks \ TimeSpan.TicksPerDay
        d2Num = d2.Ticks \ TimeSpan.TicksPerDay

        If d1Num <= d2Num Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub VelgPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VelgPB.Click
        HentData()
    End Sub

    Private Sub VisFormelChk_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VisFormelChk.CheckStateChanged

        On Error GoTo ErrorHandler

        ' Display columns 3 and 6 of the first split are shown only when the box is fully checked.
        ' Any other state hides them.
        If VisFormelChk.CheckState = CheckState.Checked Then
            gridSNOMEDStatistics.Splits(0).DisplayColumns(3).Visible = True
            gridSNOMEDStatistics.Splits(0).DisplayColumns(6).Visible = True
        Else
            gridSNOMEDStatistics.Splits(0).DisplayColumns(3).Visible = False
            gridSNOMEDStatistics.Splits(0).DisplayColumns(6).Visible = False
        End If

        Exit Sub

ErrorHandler:
        VisErr("frmRptTHD, VisFormelChk_Click")
        Err.Clear()

    End Sub

    Private Sub VisDMFSChk_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VisDMFSChk.CheckStateChanged

        On Error GoTo ErrorHandler

        If VisDMFSChk.CheckState = CheckState.Checked Then

        Else

        End If

        Exit Sub

ErrorHandler:
        VisErr("frmRptTHD, VisFormelChk_Click")
        Err.Clear()

    End Sub

    Private Sub IniGridSNOMEDStatistics()

        On Error GoTo ErrorHandler

        ' Enabling FetchRowStyles is what makes gridSNOMEDStatistics_FetchRowStyle run for each
        ' row. The remaining settings stop the user from adding rows, resizing rows, and selecting
        ' or moving rows and columns.
        gridSNOMEDStatistics.SetDataBinding()

        gridSNOMEDStatistics.FetchRowStyles = True

        gridSNOMEDStatistics.Caption = ""
        gridSNOMEDStatistics.Splits(0).RecordSelectors = False
        gridSNOMEDStatistics.Splits(0).ExtendRightColumn = False
        gridSNOMEDStatistics.AllowAddNew = False
        gridSNOMEDStatistics.AllowRowSelect = False
        gridSNOMEDStatistics.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        gridSNOMEDStatistics.AllowColSelect = False
        gridSNOMEDStatistics.AllowColMove = False

        Exit Sub

ErrorHandler:
        VisErr("frmRptTHD, InigridSNOMEDStatistics")
        Err.Clear()

    End Sub

    Private Sub IniC1TDBGrid()

        Dim Frist As Boolean

        On Error GoTo ErrorHandler

        ' ResizeC1TDBGrid receives a local flag that is set to False.
        Frist = False
        ResizeC1TDBGrid(Frist)

        Exit Sub

ErrorHandler:
        VisErr("frmRptTHD, IniC1TrueDbGrid")
        Err.Clear()

    End Sub

    Private Sub IniC1TDBGrid1()

        On Error GoTo ErrorHandler

        arrGrid.ReDim(0, 0, 0, maxCol)

        ' The resource id depends on OpusLang: value 1 uses 4894 and 4759, and any other value
        ' uses 4746 and 4754.
        Select Case OpusLang
            Case 1
                Call LoadResString(4894)
            Case Else
                Call LoadResString(4746)

        End Select

        Select Case OpusLang
            Case 1
                Call LoadResString(4759)
            Case Else
                Call LoadResString(4754)

        End Select


        Exit Sub

ErrorHandler:
        VisErr("frmRptTHD, IniC1TDBGrid1")
        Err.Clear()

    End Sub

    Private Sub RemoveSplitsFromLagByClinicGrid()
        Dim splitIndexesToRemove = New List(Of Integer)

        splitIndexesToRemove.OrderByDescending(Function(i) i).ToList()

    End Sub

    ''' <summary>
    ''' Steps run in order: remove splits, count splits, resize the grid, then create a fresh table.
    ''' splitCount starts at 1 and gains one per lstBRO item, so three items give 4.
    ''' </summary>
    Private Sub UpdateLagByClinicGrid()
        Dim splitCount = 1
        RemoveSplitsFromLagByClinicGrid()
        If lstBRO.Items.Count > 0 Then
            For i = 0 To lstBRO.Items.Count - 1
                splitCount = splitCount + 1
            Next
        End If
        ResizeLagByClinicGrid()
        CreateLagByClinicDataTable()
    End Sub

    Private Sub InitializeLagByClinicGrid()
        ' First setup runs the same path as a later refresh.
        UpdateLagByClinicGrid()
    End Sub

    Private Sub CreateLagByClinicDataTable()
        Dim myTable = New DataTable("Statistics")

        ' The old table's rows are cleared before the field points to the new table, and the split
        ' count goes back to 0. The new table has only the string columns Title and WhereOf.
        If _lagByClinicTable IsNot Nothing Then _lagByClinicTable.Clear()
        _lagByClinicSplitCount = 0

        myTable.Columns.Add("Title", GetType(System.String))
        myTable.Columns.Add("WhereOf", GetType(System.String))
        _lagByClinicTable = myTable
    End Sub

    ''' <summary>
    ''' Needs CreateLagByClinicDataTable to have run first, because every row comes from
    ''' _lagByClinicTable.NewRow. The recordset uses a client-side cursor and is forward-only and
    ''' read-only.
    ''' </summary>
    Private Sub GetLagByClinicData(ByVal sqlQuery As String, ByVal dateFrom As Date, ByVal dateTo As Date)
        On Error GoTo ErrorHandler

        Dim rsPat = New ADODB.Recordset
        With rsPat
            .CursorLocation = CursorLocationEnum.adUseClient
            .CacheSize = 400
            .Open(sqlQuery, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
        End With

        ' All rows are created before any is added, so they share the table's schema and can be
        ' filled in any order.
        Dim oneRow As DataRow = Me._lagByClinicTable.NewRow
        Dim twoRowVoksnaEll1aar As DataRow = Me._lagByClinicTable.NewRow
        Dim ArVoksennRBS As DataRow = Me._lagByClinicTable.NewRow
        Dim barnRBS As DataRow = Me._lagByClinicTable.NewRow
        Dim rboRBS As DataRow = Me._lagByClinicTable.NewRow
        Dim SNOMEDTitleRow As DataRow = Me._lagByClinicTable.NewRow
        Dim SNOMEDUndersTreAar As DataRow = Me._lagByClinicTable.NewRow
        Dim SNOMEDU1aar As DataRow = Me._lagByClinicTable.NewRow
        Dim agoOfUnderSurveilance As DataRow = Me._lagByClinicTable.NewRow
        Dim TannHTittelRow As DataRow = Me._lagByClinicTable.NewRow
        Dim TannHUndersTreAar As DataRow = Me._lagByClinicTable.NewRow
        Dim TannHU1aar As DataRow = Me._lagByClinicTable.NewRow
        Dim TannHUIkkeUnders As DataRow = Me._lagByClinicTable.NewRow
        Dim lagZero2Months As DataRow = Me._lagByClinicTable.NewRow
        Dim lag2Months6Months As DataRow = Me._lagByClinicTable.NewRow
        Dim lagGreaterThan6Months As DataRow = Me._lagByClinicTable.NewRow

        'Add titles for the Statistics-section
        oneRow("Title") = LoadResString(4543)
        twoRowVoksnaEll1aar("Title") = LoadResString(4545)
        ArVoksennRBS("Title") = LoadResString(4547)
        barnRBS("Title") = LoadResString(4548)
        rboRBS("Title") = LoadResString(4768)
        SNOMEDTitleRow("Title") = "Undersøkt siste tre år"
        SNOMEDUndersTreAar("Title") = LoadResString(4769)
        SNOMEDU1aar("Title") = LoadResString(4550)
        SNOMEDU1aar("WhereOf") = LoadResString(4553)
        agoOfUnderSurveilance("Title") = LoadResString(4557)
        TannHTittelRow("Title") = LoadResString(4559)
        TannHUndersTreAar("Title") = LoadResString(4771)
        TannHU1aar("Title") = LoadResString(4773)
        TannHUIkkeUnders("Title") = LoadResString(4561)
        TannHUIkkeUnders("WhereOf") = LoadResString(4553)
        lagZero2Months("Title") = ProjectResources.frmRptTHD_LagLessThanTwoMonths
        lagZero2Months("WhereOf") = ProjectResources.frmRptTHD_PercentOfUnderSurveilance
        lag2Months6Months("Title") = ProjectResources.frmRptTHD_LagBetweenTwoAndSixMonths
        lag2Months6Months("WhereOf") = ProjectResources.frmRptTHD_PercentOfUnderSurveilance
        lagGreaterThan6Months("Title") = ProjectResources.frmRptTHD_LagLargerThanSixMonths
        lagGreaterThan6Months("WhereOf") = ProjectResources.frmRptTHD_PercentOfUnderSurveilance

        ' MoveFirst runs only when the recordset is not before its first record.
        If Not rsPat.BOF Then rsPat.MoveFirst()

        If rsPat.BOF And rsPat.EOF Then
        End If

        ' Each percentage adds the listed rows' Total values, divides them by oneRow's Total
        ' through NullDiv, multiplies by 100 and formats with one decimal. For example, 45 of 60
        ' gives "75.0". When chkUS is checked, barnRBS's total is also counted in SNOMEDU1aar.
        If chkUS.Checked Then
            SNOMEDU1aar("TotalCalculation") = VB6.Format(NullDiv(CDbl(twoRowVoksnaEll1aar("Total") + SNOMEDUndersTreAar("Total") + ArVoksennRBS("Total") + barnRBS("Total")), CDbl(oneRow("Total"))) * 100, "0.0")
            TannHUIkkeUnders("TotalCalculation") = VB6.Format(NullDiv(CDbl(agoOfUnderSurveilance("Total") + TannHTittelRow("Total") + TannHUndersTreAar("Total") + TannHU1aar("Total")), CDbl(oneRow("Total"))) * 100, "0.0")
        Else
            SNOMEDU1aar("TotalCalculation") = VB6.Format(NullDiv(CDbl(twoRowVoksnaEll1aar("Total") + SNOMEDUndersTreAar("Total") + ArVoksennRBS("Total")), CDbl(oneRow("Total"))) * 100, "0.0")
            TannHUIkkeUnders("TotalCalculation") = VB6.Format(NullDiv(CDbl(agoOfUnderSurveilance("Total") + TannHTittelRow("Total") + TannHUndersTreAar("Total") + TannHU1aar("Total")), CDbl(oneRow("Total"))) * 100, "0.0")
        End If
        ' The three lag rows are each shown as a percent of SNOMEDU1aar's Total. For example, 12
        ' of 48 gives "25.0".
        lagZero2Months("TotalCalculation") = VB6.Format(NullDiv(CDbl(lagZero2Months("Total")), CDbl(SNOMEDU1aar("Total"))) * 100, "0.0")
        lag2Months6Months("TotalCalculation") = VB6.Format(NullDiv(CDbl(lag2Months6Months("Total")), CDbl(SNOMEDU1aar("Total"))) * 100, "0.0")
        lagGreaterThan6Months("TotalCalculation") = VB6.Format(NullDiv(CDbl(lagGreaterThan6Months("Total")), CDbl(SNOMEDU1aar("Total"))) * 100, "0.0")

        'Add data to datatable
        Me._lagByClinicTable.Rows.Add(oneRow)
        ' A new empty row is added as a blank separator. The same is done again after SNOMEDU1aar
        ' and at the end.
        Me._lagByClinicTable.Rows.Add(Me._lagByClinicTable.NewRow)
        Me._lagByClinicTable.Rows.Add(twoRowVoksnaEll1aar)
        Me._lagByClinicTable.Rows.Add(ArVoksennRBS)
        ' A DataRow can belong to a table only once, so barnRBS is placed either here or after
        ' TannHTittelRow, depending on chkUS. rboRBS is added only when chkUS is checked.
        If chkUS.Checked Then
            Me._lagByClinicTable.Rows.Add(barnRBS)
            Me._lagByClinicTable.Rows.Add(rboRBS)
        End If
        ' The SNOMED title row is added only when OpusLang is 0.
        If OpusLang = 0 Then
            Me._lagByClinicTable.Rows.Add(SNOMEDTitleRow)
        End If
        Me._lagByClinicTable.Rows.Add(SNOMEDUndersTreAar)
        Me._lagByClinicTable.Rows.Add(lagZero2Months)
        Me._lagByClinicTable.Rows.Add(lag2Months6Months)
        Me._lagByClinicTable.Rows.Add(lagGreaterThan6Months)
        Me._lagByClinicTable.Rows.Add(SNOMEDU1aar)
        Me._lagByClinicTable.Rows.Add(Me._lagByClinicTable.NewRow)
        Me._lagByClinicTable.Rows.Add(agoOfUnderSurveilance)
        Me._lagByClinicTable.Rows.Add(TannHTittelRow)
        If Not chkUS.Checked Then
            Me._lagByClinicTable.Rows.Add(barnRBS)
        End If
        Me._lagByClinicTable.Rows.Add(TannHUndersTreAar)
        Me._lagByClinicTable.Rows.Add(TannHU1aar)
        Me._lagByClinicTable.Rows.Add(TannHUIkkeUnders)
        Me._lagByClinicTable.Rows.Add(Me._lagByClinicTable.NewRow)

        AddDataToLagByClinicGrid()

        'Close the connection to recordset
        rsPat.Close()
        Exit Sub
ErrorHandler:
        ' The recordset is closed only if it exists and is still open, so an error raised after
        ' opening does not leave it open.
        If rsPat IsNot Nothing AndAlso rsPat.State = ObjectStateEnum.adStateOpen Then rsPat.Close()
        VisErr("frmRptTHD, GetLagByClinicData")
        Err.Clear()
    End Sub

    Private Sub AddDataToLagByClinicGrid()
    End Sub
End Class
