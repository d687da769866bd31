' Sets which menus and toolbar buttons of the periodontal form are usable, and fills several of
' its displays. EnableControls builds view, edit, chart and numbers flags from the chosen view,
' deleted mode, locks, owner and the selected date tab. CreateToothDeep and ShowLineChart turn
' PerioCol's deepest-value strings into Short arrays for the tooth picture and the two jaw charts,
' and SetChartLabels names the teeth. The two grid FetchCellStyle handlers colour number cells
' against strCompareData through the shared counter TDB1IntPos, and ShowDiff decides whether that
' comparison applies. PrintDates fills the tooth-history labels, and cmdGetText_Click picks
' predefined text that objPreDef_TextChosen adds to rtb.
Option Strict Off
Option Explicit On
Imports OPUS.Original.Parod
Imports OPUS.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form
#Region "Declarations"
#End Region

#Region "Variables"

    'Ge teeth special colours:

#End Region

    'Function is to mark cells in the grid in red.
#Region "TDBNumbersChart_FetchCellStyle, TDBNumbersChart2_FetchCellStyle"

#End Region



    ''' <summary>
    ''' Builds four flags that all start False, so when bButtonChecked is False every control below
    ''' ends disabled; the flags are then applied, and a final date check can disable the editing
    ''' controls again.
    ''' </summary>
    Private Sub EnableControls(ByVal bButtonChecked As Boolean, ByVal opEnumView As clsUOPeriodontal.EnumView)
        On Error Resume Next
        Dim bGeneral, bEdit, bChart, bNumbers As Boolean
        Dim dtSelected As Date
        If bButtonChecked Then
            Select Case opEnumView
                Case clsUOPeriodontal.EnumView.opLineChart, clsUOPeriodontal.EnumView.opVisualTeeth
                    bGeneral = True
                Case clsUOPeriodontal.EnumView.opNrChart
                    bGeneral = True
                    bNumbers = True
                Case clsUOPeriodontal.EnumView.opToothHistory
                    bGeneral = True
                Case Else
                    bGeneral = True
                    bChart = True
                    bNumbers = True
                    ' Editing is granted only in the views that reach this Else branch, and only
                    ' when registration is not locked and the current employee equals the ID in
                    ' column 2 of varPerioIDDateArray for the selected tab index.
                    If Not IsRegistrationLocked() And objUOPeriodontal.EmployeeID = CInt(varPerioIDDateArray(CStr(TabStrip1.SelectedIndex), 2)) Then
                        bEdit = True
                    End If
            End Select
            ' Deleted mode overrides the view: even an owner's own chart loses editing and the
            ' numbers tools.
            If objUOPeriodontal.ShowDeleted Then
                bEdit = False
                bNumbers = False
            End If
        End If
        mnuFilePrint.Enabled = bGeneral
        tsDeleted.Enabled = bGeneral
        mnuView.Enabled = bGeneral
        mnuTools.Enabled = bGeneral
        ts0.Enabled = bEdit
        ts1.Enabled = bEdit
        ts2.Enabled = bEdit
        ts3.Enabled = bEdit
        ts4.Enabled = bEdit
        ts5.Enabled = bEdit
        ts6.Enabled = bEdit
        ts7.Enabled = bEdit
        ts8.Enabled = bEdit
        ts9.Enabled = bEdit
        ts10.Enabled = bEdit
        ts11.Enabled = bEdit
        ts12.Enabled = bEdit
        tsCopy.Enabled = bEdit
        ' Both conditions are needed: edit rights and the Bleeding setting; the settings
        ' collection is zero-based, hence the enum value minus 1.
        If bEdit And PerioCol.MyParodSettings.Item(ParodSettings.Bleeding - 1).Value Then
            tsBlood.Enabled = True
        Else
            tsBlood.Enabled = False
        End If
        ' Without edit rights, saving still stays possible unless IsNotesLocked2 reports the
        ' selected tab's date as locked; with edit rights, save simply follows bEdit.
        If Not bEdit Then
            If Not IsNotesLocked2(CDate(TabStrip1.SelectedTab.Text)) Then
                mnuFileSave.Enabled = True
                tsSaveClose.Enabled = True
            Else
                mnuFileSave.Enabled = bEdit
                tsSaveClose.Enabled = bEdit
            End If
        Else
            mnuFileSave.Enabled = bEdit
            tsSaveClose.Enabled = bEdit
        End If
        mnuFileCopy.Enabled = bEdit
        tsToothDeep.Enabled = bNumbers
        mnuViewParodNotes.Enabled = bChart
        tsExtIntoral.Enabled = bChart
        mnuViewShowOneJaw.Enabled = bChart
        tsShowRed.Enabled = bNumbers
        tsShowDifference.Enabled = bNumbers
        tsScaleStart.Enabled = bChart
        ' Final override: any tab whose date is not today turns save, copy, bleeding and ts0 to
        ' ts12 off, whatever the flags gave; a tab from yesterday with bEdit True still ends
        ' read-only. If the tab text fails to parse, dtSelected keeps its default date, which also
        ' differs from today.
        dtSelected = System.Convert.ToDateTime(TabStrip1.SelectedTab.Text)
        If dtSelected <> Date.Today Then
            mnuFileSave.Enabled = False
            tsSaveClose.Enabled = False
            mnuFileCopy.Enabled = False
            tsBlood.Enabled = False
            ts0.Enabled = False
            ts1.Enabled = False
            ts2.Enabled = False
            ts3.Enabled = False
            ts4.Enabled = False
            ts5.Enabled = False
            ts6.Enabled = False
            ts7.Enabled = False
            ts8.Enabled = False
            ts9.Enabled = False
            ts10.Enabled = False
            ts11.Enabled = False
            ts12.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Uses objPreDef.SelectedText, not strText; an empty or all-blank box is replaced, otherwise
    ''' the text is appended on a new line.
    ''' </summary>
    Private Sub objPreDef_TextChosen(ByRef strText As String) Handles objPreDef.TextChosen
        On Error Resume Next
        If Len(Trim(rtb.Text)) > 0 Then
            rtb.Text = rtb.Text & vbCrLf & objPreDef.SelectedText
        Else
            rtb.Text = objPreDef.SelectedText
        End If
    End Sub

    ''' <summary>
    ''' Gets the deepest value for all 32 teeth of the selected examination, whose ID is the tab's
    ''' Tag, and paints them on the frmTeeth form with the date in its caption. A blank value is
    ''' drawn as 0. The form gets a reference back to this one before it is shown, and the form is
    ''' then set to stay on top. Any error goes to ShowMessage, and the form is not shown.
    ''' </summary>
    Public Sub CreateToothDeep()
        On Error GoTo ErrorHandler
        Dim strID As String
        Dim intDeep(32) As Short
        Dim strDeep(32) As String
        Dim intCount As Short
        With Me.frmTeeth
            strID = CStr(TabStrip1.SelectedTab.Tag)
            ' Output slot i belongs to the i-th tooth argument: slots 0 to 7 are 18 down to 11, 8
            ' to 15 are 21 to 28, 16 to 23 are 48 down to 41, and 24 to 31 are 31 to 38.
            PerioCol.PickOutDeepestValue2(strID, strDeep, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38)
            ' The arrays are declared 0 to 32, but only slots 0 to 31 carry teeth.
            For intCount = 0 To 31
                If strDeep(intCount) = "" Then
                    intDeep(intCount) = 0
                Else
                    intDeep(intCount) = CShort(strDeep(intCount))
                End If
            Next
            .Teeth1.Left = 0
            .Teeth1.Top = 0
            .Size = New System.Drawing.Size(525, 275)
            .Teeth1.PaintDeepestDeep(intDeep)
            .Text = VB6.Format(TabStrip1.TabPages(TabStrip1.SelectedIndex).Text, objUOPeriodontal.GLBDateFormat)
        End With
        Me.frmTeeth.frmPeriodontal = Me
        Me.frmTeeth.Show()
        SetFormOnTopStatus(True)
        strDeep = Nothing
        Exit Sub
ErrorHandler:
        strDeep = Nothing
        ShowMessage(Err, "CreateToothDeep")
    End Sub

    ''' <summary>
    ''' Lays out six history dates in two pairs of labels: lblDate1 shows the numbers 1 to 3 beside
    ''' lblDate2 with strDataDate(0) to (2), and lblDate3 shows 4 to 6 beside lblDate4 with (3) to
    ''' (5). The array must hold at least six entries. The colours come from ParodGraph1 as strings
    ''' holding OLE colour integers, converted with CInt.
    ''' </summary>
    Private Sub PrintDates(ByRef strDataDate() As String, ByVal intToothNr As Short)
        On Error GoTo ErrorHandler
        Dim strBackColour As String = ParodGraph1.ToothHistoryBackColour
        Dim strText As String
        Dim strTextColour As String = ParodGraph1.ToothHistoryTextColour
        lblDate1.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(strBackColour))
        lblDate1.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strTextColour))
        strText = "1." & vbCrLf & vbCrLf & "2." & vbCrLf & vbCrLf & "3."
        lblDate1.Text = strText
        lblDate2.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(strBackColour))
        lblDate2.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strTextColour))
        strText = strDataDate(0) & vbCrLf & vbCrLf & strDataDate(1) & vbCrLf & vbCrLf & strDataDate(2)
        lblDate2.Text = strText
        lblDate3.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(strBackColour))
        lblDate3.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strTextColour))
        strText = "4." & vbCrLf & vbCrLf & "5." & vbCrLf & vbCrLf & "6."
        lblDate3.Text = strText
        lblDate4.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(strBackColour))
        lblDate4.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(strTextColour))
        strText = strDataDate(3) & vbCrLf & vbCrLf & strDataDate(4) & vbCrLf & vbCrLf & strDataDate(5)
        lblDate4.Text = strText
        Exit Sub
ErrorHandler:
        ShowMessage(Err, "PrintDates")
    End Sub

    ''' <summary>
    ''' Draws one line per examination on each jaw chart, capped at 30 examinations, with a date for
    ''' each line.
    ''' </summary>
    Private Sub ShowLineChart()
        Dim strLabels() As String
        Dim strDates() As String
        On Error GoTo ErrorHandler
        Dim intDeep(15) As Short
        Dim intIndex, intJaw, intCount, intPerio As Short
        Dim strID As String
        Dim strDateFormat As String = objUOPeriodontal.GLBDateFormat
        ' The label order must match the tooth order passed to PickOutDeepestValue2 below, so that
        ' label i and value i belong to the same tooth.
        SetChartLabels(strLabels, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28)
        _ChartJaw_0.SetLabels(strLabels)
        SetChartLabels(strLabels, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38)
        _ChartJaw_1.SetLabels(strLabels)
        Dim strDeep(15) As String
        intCount = PerioCol.Count
        If intCount > 30 Then
            intCount = 30
        End If
        Dim intTooth As Short
        With PerioCol
            For intJaw = 0 To 1
                ' intIndex is the zero-based series slot, always intPerio - 1, so the first
                ' examination goes to series 0 and the 30th to series 29.
                intIndex = -1
                For intPerio = 1 To intCount
                    intIndex += 1
                    strID = CStr(.Item(intPerio).PeriodontalExID)
                    If intJaw = 0 Then
                        .PickOutDeepestValue2(strID, strDeep, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28)
                    Else
                        .PickOutDeepestValue2(strID, strDeep, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38)
                    End If
                    For intTooth = 0 To 15
                        If strDeep(intTooth) = "" Then
                            intDeep(intTooth) = 0
                        Else
                            intDeep(intTooth) = CShort(strDeep(intTooth))
                        End If
                    Next
                    If intJaw = 0 Then
                        _ChartJaw_0.SetData(intDeep, intIndex)
                    Else
                        _ChartJaw_1.SetData(intDeep, intIndex)
                    End If
                    ' The list grows by one each pass; .Item(intIndex + 1) is the same examination
                    ' as .Item(intPerio).
                    ReDim Preserve strDates(intIndex)
                    strDates(intIndex) = VB6.Format(.Item(intIndex + 1).PDate, strDateFormat)
                Next
                If intJaw = 0 Then
                    _ChartJaw_0.Display(strDates)
                Else
                    _ChartJaw_1.Display(strDates)
                End If
                ' Cleared so the lower jaw rebuilds its own date list from index 0.
                strDates = Nothing
            Next
        End With
        strDeep = Nothing
        Exit Sub
ErrorHandler:
        strDeep = Nothing
        ShowMessage(Err, "ShowLineChart")
    End Sub

    ''' <summary>
    ''' Sizes strLabel to the ParamArray's length (16 teeth give slots 0 to 15) and fills each slot
    ''' with GetToothName for the current ToothSystem. An entry whose lookup fails is skipped by
    ''' Resume Next and stays empty.
    ''' </summary>
    Private Sub SetChartLabels(ByRef strLabel() As String, ByVal ParamArray intTeeth() As Object)
        On Error Resume Next
        Erase strLabel
        Dim intUpper As Short = UBound(intTeeth, 1)
        ReDim strLabel(intUpper)
        Dim intCount As Short
        Dim intToothSystem As Short = objUOPeriodontal.ToothSystem
        With PerioCol
            For intCount = 0 To intUpper
                strLabel(intCount) = .GetToothName(CShort(intTeeth(intCount)), Val(CStr(intToothSystem)))
            Next
        End With
    End Sub


    ''' <summary>
    ''' The grid calls this for each cell, and TDB1IntPos picks the strCompareData entry for that
    ''' cell, so the colours depend on fetch order. The counter resets at row 0, column 1 and
    ''' advances after every cell in columns 1 to 16, "X" and "-" cells included. When rows are
    ''' fetched in order, row 0 uses positions 0 to 15 and row 1 starts at 16.
    ''' </summary>
    Private Sub TDBNumbersChart_FetchCellStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs) Handles TDBNumbersChart.FetchCellStyle
		Dim C1Col As C1.Win.C1TrueDBGrid.C1DataColumn
		Dim intCompareVal As Short

		If e.Col = 1 And e.Row = 0 Then
			TDB1IntPos = 0
		End If

		' Columns 0 and 17 return before the counter moves, so they use up no comparison slot.
		If e.Col = 0 Or e.Col = 17 Then
			'1 before deepest value, than don't mark anything.
			Exit Sub
		End If

		C1Col = TDBNumbersChart.Columns(e.Col)

		If C1Col.CellValue(e.Row) = "X" Then
			e.CellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrForeColour))
		ElseIf C1Col.CellValue(e.Row) = "-" Then 
			e.CellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrForeColour))
		Else 
			' NR1 is checked before NR3. Under NR1 a cell of 5 against a stored 3 takes the worse
			' colour, 2 against 3 the improvement colour, and an equal value the normal colour. A
			' blank comparison counts as 0, so any positive reading shows as worse.
			If PerioCol.MyParodSettings.Item(ParodSettings.NR1 - 1).Value Then
				If strCompareData(TDB1IntPos) = "" Then
					intCompareVal = 0
				Else 
					intCompareVal = CShort(Val(strCompareData(TDB1IntPos)))
				End If

				If Val(C1Col.CellValue(e.Row)) > intCompareVal Then
                    e.CellStyle.ForeColor = constStrWorseColour
                ElseIf Val(C1Col.CellValue(e.Row)) < intCompareVal Then
					e.CellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(constStrImpColour)
				Else 
					e.CellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrForeColour))
				End If
			ElseIf PerioCol.MyParodSettings.Item(ParodSettings.NR3 - 1).Value Then 
				If (Val(C1Col.CellValue(e.Row)) > 3) Then
                    e.CellStyle.ForeColor = constStrPileBiggerThan
                Else
                    e.CellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrForeColour))
                End If
            Else
                e.CellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrForeColour))
            End If
		End If

		C1Col = Nothing
		TDB1IntPos += 1
	End Sub

	''' <summary>
	''' Same colouring rules as TDBNumbersChart, sharing TDB1IntPos and strCompareData with it, so
	''' the counter is reset whenever either grid fetches its row 0, column 1 cell.
	''' </summary>
	Private Sub TDBNumbersChart2_FetchCellStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs) Handles TDBNumbersChart2.FetchCellStyle
		Dim C1Col As C1.Win.C1TrueDBGrid.C1DataColumn
		Dim intCompareVal As Short
		
		If e.Col = 1 And e.Row = 0 Then
			TDB1IntPos = 0
		End If

		If e.Col = 0 Or e.Col = 17 Then
			'1 before deepest value, than don't mark anything.
			Exit Sub
		End If

        C1Col = TDBNumbersChart2.Columns(e.Col)

        If C1Col.CellValue(e.Row) = "X" Then
            e.CellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrForeColour))
        ElseIf C1Col.CellValue(e.Row) = "-" Then
            e.CellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrForeColour))
        Else
            If PerioCol.MyParodSettings.Item(ParodSettings.NR1 - 1).Value Then
                If strCompareData(TDB1IntPos) = "" Then
                    intCompareVal = 0
                Else
                    intCompareVal = CShort(Val(strCompareData(TDB1IntPos)))
                End If

                If Val(C1Col.CellValue(e.Row)) > intCompareVal Then
					e.CellStyle.ForeColor = constStrWorseColour
				ElseIf Val(C1Col.CellValue(e.Row)) < intCompareVal Then 
					e.CellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(constStrImpColour)
                Else
                    e.CellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrForeColour))
                End If
            ElseIf PerioCol.MyParodSettings.Item(ParodSettings.NR3 - 1).Value Then 
                If (Val(C1Col.CellValue(e.Row)) > 3) Then
                    e.CellStyle.ForeColor = constStrPileBiggerThan
                Else
                    e.CellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrForeColour))
                End If
            Else
                e.CellStyle.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(constStrForeColour))
            End If
        End If

        C1Col = Nothing
		TDB1IntPos += 1
	End Sub

    ''' <summary>
    ''' Returns True only when the NR1 setting is on, deleted mode and the red view are off, a next
    ''' tab with a Tag exists, and both examinations have the same PType. The next tab, at
    ''' SelectedIndex + 1, is the examination compared against. A last tab or a missing Tag gives
    ''' intNextID = -1, and the result stays at its default False.
    ''' </summary>
    Private Function ShowDiff() As Boolean
        On Error Resume Next
        Dim intCurrentID, intNextID As Integer
        With TabStrip1
            If .TabCount > 0 Then
                If Not .SelectedTab.Tag Is Nothing Then
                    intCurrentID = CInt(.SelectedTab.Tag)
                End If
                If .SelectedIndex < .TabPages.Count - 1 Then
                    If Not .TabPages(.SelectedIndex + 1).Tag Is Nothing Then
                        intNextID = CInt(.TabPages(.SelectedIndex + 1).Tag)
                    Else
                        intNextID = -1
                    End If
                Else
                    intNextID = -1
                End If
            End If
            If .SelectedIndex = .TabPages.Count Then
                ShowDiff = False
            ElseIf objUOPeriodontal.ShowDeleted Or tsShowRed.Checked Then
                ShowDiff = False
            ElseIf intNextID <> -1 Then
                If PerioCol(CStr(intCurrentID)).PType = PerioCol(CStr(intNextID)).PType Then
                    ShowDiff = PerioCol.MyParodSettings.Item(ParodSettings.NR1 - 1).Value
                Else
                    ShowDiff = False
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' Maps the notes tab index 2 to 8 to a predefined-text category; any other index leaves
    ''' opCategory at its zero default.
    ''' </summary>
    Private Sub cmdGetText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetText.Click
        Dim opCategory As clsUOPreDefText.EnumPreDefCategory
        On Error GoTo ErrorHandler
        With objPreDef
            Select Case TabStrip2.SelectedIndex
                Case 2
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodXray
                Case 3
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodDiagnose
                Case 4
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodTreatPlan
                Case 5
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodSurgery
                Case 6
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodMedTreat
                Case 7
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodPrognose
                Case 8
                    opCategory = clsUOPreDefText.EnumPreDefCategory.opParodComments
            End Select
            ' The on-top state is dropped while the picker runs on this form's connection and
            ' employee, and set again after Display3 returns.
            SetFormOnTopStatus(False)
            .IniConnection2(objUOPeriodontal.Con)
            .Display3(clsUOPreDefText.EnumParentArea.opParod, opCategory, objUOPeriodontal.EmployeeID)
            SetFormOnTopStatus(True)
        End With
        Exit Sub
ErrorHandler:
        ShowMessage(Err, "cmdGetText_Click")
    End Sub
End Class
