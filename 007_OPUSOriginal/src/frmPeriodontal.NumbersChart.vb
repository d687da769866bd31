' Fills and formats the periodontal numbers chart for the partial form frmPeriodontal. It also
' shows the value of the selected tooth in the status strip and handles jaw scrolling, tab changes
' and print requests. ShowNumbersChart builds two 18-column tables, one for the upper jaw and one
' for the lower. Each table has surface names in its first and last columns and one value per
' tooth in between, and is bound to one of the two grids. The selected tab's Tag is the key used
' to look up the chart in PerioCol, so the tab strip decides what every method reads.
' TabStrip1_ClickEvent refreshes the display for the selected tab, and PrintParod drives that
' handler tab by tab. intTabIndex is shared state: it holds the previously shown tab until the
' click handler replaces it with the selected one.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.BusinessLogic
Imports OPUS.Rome.Service
Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form

#Region "Properties"
#End Region






    ''' <summary>
    ''' Builds the upper and lower tables for the chart of the selected tab and binds them to
    ''' TDBNumbersChart and TDBNumbersChart2. Each row is one used surface: columns 0 and 17 both
    ''' hold the surface name, and columns 1 to 16 hold one value per tooth. Any runtime error jumps
    ''' to pErr and is reported through ShowMessage, so every step after the failing one is skipped.
    ''' </summary>
    Private Sub ShowNumbersChart()
        On Error GoTo pErr

        Dim NrChart As C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Dim TmpArray As OPUSXarrayDB
        Dim NoOfSurfaces As Short
        Dim Surfaces() As Object
        Dim ToothNo As Short

        Dim WidthFactor As Single
        Dim RI As Short 'RowIndex
        Dim CI As Short 'ColumnIndex
        Dim Jaw As Short
        ' Holds every tooth value of both jaws in fill order, at indices 0 to 256. Each used
        ' surface needs 32 slots (16 teeth in each jaw), so 8 surfaces use 256 of the 257 slots.
        Dim strChartValues(256) As String
        Dim Idx As Short
        Dim StrIdx As Short 'String Index
        Dim UserDefinedChart As String
        Dim Surface As Short
        Dim SurfIdx As Short
        Dim UpperData As OPUSXarrayDB
        Dim LowerData As OPUSXarrayDB
        Dim Tooth As Short
        Dim strData As String
        ' The tooth system is read once here and used only for the column captions at the end.
        Dim CurrentToothSystem As Short = CShort(objUOPeriodontal.ToothSystem)

        UserDefinedChart = CStr(Me.TabStrip1.SelectedTab.Tag) 'Gets current ParodId

        ' NoOfSurfaces sets the row count, and Surfaces supplies the surface codes read for each
        ' tooth. The fill loops below assume both describe the same surfaces.
        GetNoOfEachUsedSurface(UserDefinedChart, NoOfSurfaces, Surfaces) 'Returns no of surfaces with for example 18 bucco buxial surfaces it returns 2!

        UpperData = New OPUSXarrayDB
        LowerData = New OPUSXarrayDB
        ' Both tables get 18 columns: 0 and 17 for the surface names, 1 to 16 for the teeth.
        UpperData.[ReDim](0, NoOfSurfaces - 1, 0, 17)
        LowerData.[ReDim](0, NoOfSurfaces - 1, 0, 17)

        ' The value copy later walks TmpArray.Count rows and reads 16 values per row, so the row
        ' count built here must match the number of entries in Surfaces.
        For RI = 0 To NoOfSurfaces - 1
            UpperData.AppendRows()
            LowerData.AppendRows()
        Next RI

        ' Pass 1 handles the upper grid and, inside it, collects the values for both jaws. Pass 2
        ' only labels and lays out the lower grid.
        For Jaw = 1 To 2 'First do upper

            Select Case Jaw
                Case 1
                    NrChart = CType(Nothing, C1.Win.C1TrueDBGrid.C1TrueDBGrid)
                    NrChart = TDBNumbersChart
                    TmpArray = CType(Nothing, OPUSXarrayDB)
                    TmpArray = UpperData
                Case 2
                    NrChart = CType(Nothing, C1.Win.C1TrueDBGrid.C1TrueDBGrid)
                    NrChart = TDBNumbersChart2
                    TmpArray = CType(Nothing, OPUSXarrayDB)
                    TmpArray = LowerData
            End Select

            With NrChart

                .RecordSelectors = False

                .BackColor = ColorTranslator.FromOle(strNrChartBackColourCells)
                .ForeColor = ColorTranslator.FromOle(strNrChartTextColour)

                ' PType of the selected chart is passed as the first argument of every
                ' GetSurfaceName call below.
                Tooth = PerioCol.Item(UserDefinedChart).PType

                'Show surface names in number chart
                For RI = 0 To TmpArray.Count - 1
                    ' Rows are split in half by TmpArray.Count / 2, a floating-point division.
                    ' With 4 surfaces, rows 0 and 1 get surface numbers 1 and 2 with arguments 1
                    ' and 18. Rows 2 and 3 get 2-2+1=1 and 2 with arguments 2 and 18. With 3
                    ' surfaces, row 1 is below 1.5 and takes the first branch, and row 2 gets
                    ' CShort(1.5), which rounds to 2.
                    If Jaw = 1 Then
                        If RI < (TmpArray.Count / 2) Then
                            TmpArray.Value(CInt(RI), 0) = GetSurfaceName(CInt(VB.Val(CStr(CInt(Tooth)))), EnumExamine.opExPocket, CShort(RI + 1), 1, 18)
                            'start at tooth 18
                            TmpArray.Value(CInt(RI), 17) = TmpArray.Value(CInt(RI), 0) 'mirrored values
                        Else
                            TmpArray.Value(CInt(RI), 0) = GetSurfaceName(CInt(VB.Val(CStr(CInt(Tooth)))), EnumExamine.opExPocket, CShort(RI - (NoOfSurfaces / 2) + 1), 2, 18)
                            TmpArray.Value(CInt(RI), 17) = TmpArray.Value(CInt(RI), 0) 'mirrored values
                        End If
                    Else
                        ' The lower jaw uses the same split, with arguments 4 and 48 for the first
                        ' half and 3 and 48 for the second.
                        If RI < (TmpArray.Count / 2) Then
                            TmpArray.Value(CInt(RI), 0) = GetSurfaceName(CInt(VB.Val(CStr(CInt(Tooth)))), EnumExamine.opExPocket, CShort(RI + 1), 4, 48)
                            'start at tooth 48
                            TmpArray.Value(CInt(RI), 17) = TmpArray.Value(CInt(RI), 0) 'mirrored values
                        Else
                            TmpArray.Value(CInt(RI), 0) = GetSurfaceName(CInt(VB.Val(CStr(CInt(Tooth)))), EnumExamine.opExPocket, CShort(RI - (NoOfSurfaces / 2) + 1), 3, 48)
                            TmpArray.Value(CInt(RI), 17) = TmpArray.Value(CInt(RI), 0) 'mirrored values
                        End If
                    End If
                Next RI

                ' Only the upper pass collects values, for both jaws at once, so the lower table
                ' is already filled and bound before pass 2 writes its names.
                If Jaw = 1 Then
                    UpperData = TmpArray
                    StrIdx = 0
                    ' Jaw, the outer For counter, is reused here as a 1-to-2 loop counter. It ends
                    ' at 3 and is set back to 1 after the fill, so the outer loop continues with
                    ' pass 2.
                    Jaw = 1
                    With PerioCol.Item(UserDefinedChart)
                        Do While Jaw < 3
                            ' Fill order is jaw, then surface, then tooth from left to right in
                            ' FDI numbering. That makes StrIdx = ((jaw-1)*surfaces + surface)*16 +
                            ' position - 1. Example: with 2 surfaces, lower jaw, second surface,
                            ' tooth 31 (position 9) gives ((1*2)+1)*16+8 = 56.
                            For SurfIdx = 0 To UBound(Surfaces)
                                Idx = 1
                                Do While Idx < 17
                                    Surface = CShort(Surfaces(SurfIdx))
                                    Select Case Jaw
                                        Case 1
                                            ToothNo = CShort(VB.Choose(Idx, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28))
                                        Case 2
                                            ToothNo = CShort(VB.Choose(Idx, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38))
                                    End Select

                                    ' Extracted and missing teeth show "X" and "-" instead of a
                                    ' pocket value, in both the display and compare arrays.
                                    Select Case .Item(CStr(ToothNo)).Status
                                        Case BTooth.EnumToothStatus.opExtraction
                                            strChartValues(StrIdx) = "X"
                                            strCompareData(StrIdx) = "X"
                                        Case BTooth.EnumToothStatus.opMissing
                                            strChartValues(StrIdx) = "-"
                                            strCompareData(StrIdx) = "-"
                                        Case Else
                                            ' The pocket value for this surface code is converted
                                            ' for display by ConvValFromDB.
                                            strData = PerioCol.ConvValFromDB(.Item(CStr(ToothNo)).Pocket(VB.Val(CStr(Surface))))
                                            strChartValues(StrIdx) = strData
                                            ' strCompareData takes the same tooth and surface from
                                            ' the chart on the next tab, when more than one chart
                                            ' exists and a next tab is present. Otherwise it is
                                            ' derived from the current chart's displayed value.
                                            If PerioCol.Count > 1 And TabStrip1.SelectedIndex + 1 < TabStrip1.TabPages.Count Then
                                                strData = PerioCol.ConvValFromDB(PerioCol.Item(CStr(TabStrip1.TabPages(TabStrip1.SelectedIndex + 1).Tag)).Item(CStr(ToothNo)).Pocket(VB.Val(CStr(Surface))))
                                                strCompareData(StrIdx) = strData
                                            Else
                                                strCompareData(StrIdx) = PerioCol.ConvValFromDB(strChartValues(StrIdx))
                                            End If
                                    End Select
                                    StrIdx += 1
                                    Idx += 1
                                Loop
                            Next SurfIdx
                            Jaw += 1
                        Loop
                    End With

                    ' Values are copied back row by row in collection order, 16 per row. Row r of
                    ' the upper table takes indices r*16 to r*16+15, and the lower table continues
                    ' where the upper one stopped. This matches the collection order only when
                    ' each table has as many rows as Surfaces has entries.
                    StrIdx = 0
                    Jaw = 1
                    For Idx = 1 To 2
                        Select Case Idx
                            Case 1
                                TmpArray = UpperData
                            Case 2
                                TmpArray = LowerData
                        End Select

                        For RI = 0 To TmpArray.Count - 1
                            For CI = 1 To 16
                                TmpArray.Value(CInt(RI), CInt(CI)) = strChartValues(StrIdx)
                                StrIdx += 1
                            Next CI
                        Next RI

                        ' Each table is bound to its grid through its DataTable right after it is
                        ' filled.
                        Select Case Idx
                            Case 1
                                UpperData = CType(Nothing, OPUSXarrayDB)
                                UpperData = TmpArray
                                TDBNumbersChart.DataSource = UpperData.DataTable
                            Case 2
                                LowerData = CType(Nothing, OPUSXarrayDB)
                                LowerData = TmpArray
                                TDBNumbersChart2.DataSource = LowerData.DataTable
                        End Select

                        TmpArray = CType(Nothing, OPUSXarrayDB)
                    Next Idx
                Else
                    LowerData = TmpArray
                End If

                'Rebuild grid
                .Rebind()

                ' WidthFactor divides the grid width in twips by the column count plus one.
                ' Example: a grid 1900 twips wide with 18 columns gives 1900/19 = 100 twips per
                ' tooth column. Each name column then gets (1900 - 16.3*100)/2 = 135, so the
                ' columns use 1870 twips in total.
                WidthFactor = VB6.PixelsToTwipsX(.Width) / (.Columns.Count + 1)

                For CI = 0 To 17
                    With .Splits(0).DisplayColumns(CI)
                        If CI = 0 Or CI = 17 Then
                            .Width = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(NrChart.Width) - (NrChart.Columns.Count - 1.7) * WidthFactor) / 2)
                        Else
                            .Width = VB6.TwipsToPixelsX(WidthFactor)
                        End If
                    End With
                Next CI

                ' The grid height is shared among the surface rows plus a quarter row. For
                ' example, a height of 90 with 2 surfaces gives 90/2.25 = 40.
                .RowHeight = CShort(.Height / (NoOfSurfaces + 0.25))

            End With

            ' Jaw is 1 or 2 here because of the reset in pass 1, so each grid gets its own
            ' reference back.
            Select Case Jaw
                Case 1
                    TDBNumbersChart = NrChart
                Case 2
                    TDBNumbersChart2 = NrChart
            End Select

            NrChart = CType(Nothing, C1.Win.C1TrueDBGrid.C1TrueDBGrid)
            TmpArray = CType(Nothing, OPUSXarrayDB)

        Next Jaw
        UpperData = CType(Nothing, OPUSXarrayDB)
        LowerData = CType(Nothing, OPUSXarrayDB)

        'Add column headers
        With PerioCol

            ' The name columns lose their captions. The tooth columns get tooth names in the
            ' current tooth system, in the same left-to-right order as the values.
            TDBNumbersChart.Columns(0).Caption = ""   'Remove columnName

            TDBNumbersChart2.Columns(0).Caption = "" 'Remove columnName

            TDBNumbersChart.Columns(17).Caption = ""   'Remove columnName

            TDBNumbersChart2.Columns(17).Caption = "" 'Remove columnName

            For CI = 1 To 16
                TDBNumbersChart.Columns(CI).Caption = .GetToothName(CShort(VB.Choose(CI, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28)), CType(VB.Val(CStr(CInt(CurrentToothSystem))), BPerios.EnumToothSystem)) 'Add column headers
                TDBNumbersChart2.Columns(CI).Caption = .GetToothName(CShort(VB.Choose(CI, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38)), CType(VB.Val(CStr(CInt(CurrentToothSystem))), BPerios.EnumToothSystem)) 'Add column headers
            Next CI

        End With

        TDBNumbersChart.ExtendRightColumn = True
        TDBNumbersChart2.ExtendRightColumn = True


        ' One centred style is applied to all cells of both grids.
        Dim vsStyle As New C1.Win.C1TrueDBGrid.Style

        vsStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
        vsStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center

        TDBNumbersChart.AddCellStyle(C1.Win.C1TrueDBGrid.CellStyleFlag.AllCells, vsStyle)
        TDBNumbersChart2.AddCellStyle(C1.Win.C1TrueDBGrid.CellStyleFlag.AllCells, vsStyle)

        For CI = 0 To 17
            TDBNumbersChart.Splits(0).DisplayColumns(CI).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            TDBNumbersChart2.Splits(0).DisplayColumns(CI).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            ' FetchStyle makes the grid raise its FetchCellStyle event for each cell in these
            ' columns, so styles can be set per cell in a handler.
            TDBNumbersChart.Splits(0).DisplayColumns(CI).FetchStyle = True
            TDBNumbersChart2.Splits(0).DisplayColumns(CI).FetchStyle = True
        Next CI

        ' The name columns get a background separate from the value-cell BackColor set earlier.
        TDBNumbersChart.Splits(0).DisplayColumns(0).Style.BackColor = ColorTranslator.FromOle(strNrChartBackColour)
        TDBNumbersChart.Splits(0).DisplayColumns(17).Style.BackColor = ColorTranslator.FromOle(strNrChartBackColour)
        TDBNumbersChart2.Splits(0).DisplayColumns(0).Style.BackColor = ColorTranslator.FromOle(strNrChartBackColour)
        TDBNumbersChart2.Splits(0).DisplayColumns(17).Style.BackColor = ColorTranslator.FromOle(strNrChartBackColour)

        Exit Sub

pErr:
        Dim s As String = "ShowNumbersChart"
        ShowMessage(Err, s)
    End Sub

    ''' <summary>
    ''' Writes the tooth name and the current examination value into tsToothName as "name [value]",
    ''' using the chart on the selected tab. An empty name shows strNoToothChoosen instead. A name
    ''' with intCurrentToothNumber 0 shows empty brackets.
    ''' </summary>
    Private Sub ShowSelectedTooth(ByVal strToothName As String)

        On Error GoTo pErr

        Dim Surface As Short
        Dim strValue As String
        Dim strAIV1 As String
        Dim strAIV2 As String
        Dim UDChart As String
        Dim objPerio As BPerio


        If Len(strToothName) > 0 Then
            If ParodGraph1.intCurrentToothNumber <> 0 Then
                UDChart = CStr(Me.TabStrip1.SelectedTab.Tag) 'Gets current ParodId

                objPerio = PerioCol.Item(UDChart)

                Select Case ParodGraph1.intExamineType

                    Case ParodGraph.EnumExamine.opExPLI
                        strValue = objPerio.PLI(ParodGraph1.intCurrentPLIGIPos)
                    Case ParodGraph.EnumExamine.opExGI
                        strValue = objPerio.GI(ParodGraph1.intCurrentPLIGIPos)
                    Case ParodGraph.EnumExamine.opExInv
                        ' Stored codes 1, 2 and 3 are shown as Roman numerals I, II and III. Any
                        ' other code shows nothing.
                        Select Case objPerio.Inv(ParodGraph1.intCurrentToothNumber)
                            Case "3"
                                strValue = "III"
                            Case "2"
                                strValue = "II"
                            Case "1"
                                strValue = "I"
                            Case Else
                                strValue = ""
                        End Select
                    Case ParodGraph.EnumExamine.opExAdvInv
                        ' And binds tighter than Or, so AdvInv1 is read for cell 1 on any row and
                        ' for cell 2 on row 4. Every other cell and row combination reads AdvInv2.
                        If ParodGraph1.intCurrentToothCell = 1 Or ParodGraph1.intCurrentToothCell = 2 And ParodGraph1.intCurrentToothRow = 4 Then
                            strAIV1 = objPerio.AdvInv1(ParodGraph1.intCurrentToothNumber)
                            Select Case strAIV1
                                Case "3"
                                    strValue = "III"
                                Case "2"
                                    strValue = "II"
                                Case "1"
                                    strValue = "I"
                                Case Else
                                    strValue = ""
                            End Select
                        Else
                            strAIV2 = objPerio.AdvInv2(ParodGraph1.intCurrentToothNumber)
                            Select Case strAIV2
                                Case "3"
                                    strValue = "III"
                                Case "2"
                                    strValue = "II"
                                Case "1"
                                    strValue = "I"
                                Case Else
                                    strValue = ""
                            End Select
                        End If
                    Case ParodGraph.EnumExamine.opExMob
                        strValue = objPerio.Item(CStr(ParodGraph1.intCurrentToothNumber)).Mob
                    Case ParodGraph.EnumExamine.opExSubCalculus
                        If objPerio.Item(CStr(ParodGraph1.intCurrentToothNumber)).SubCalculus Then
                            strValue = UpgradeSupport.LoadResString("parod_265") '"Ja"
                        Else
                            strValue = UpgradeSupport.LoadResString("parod_266") '"Nej"
                        End If
                    Case ParodGraph.EnumExamine.opExSupraCalculus
                        If objPerio.Item(CStr(ParodGraph1.intCurrentToothNumber)).SupraCalculus Then
                            strValue = UpgradeSupport.LoadResString("parod_265") '"Ja"
                        Else
                            strValue = UpgradeSupport.LoadResString("parod_266") '"Nej"
                        End If
                    Case Else
                        ' GetSurface maps cell, row, tooth and registration type to the surface
                        ' index used by the readers below. For types with no matching inner case,
                        ' such as opExTooth, strValue stays empty.
                        Surface = GetSurface(CType(ParodGraph1.intExamineType, frmPeriodontal.EnumExamine), ParodGraph1.intCurrentToothCell, ParodGraph1.intCurrentToothRow, ParodGraph1.intCurrentToothNumber, ParodGraph1.TypeOfRegistration)

                        With objPerio.Item(CStr(ParodGraph1.intCurrentToothNumber))
                            Select Case ParodGraph1.intExamineType
                                Case ParodGraph.EnumExamine.opExPocket
                                    strValue = .Pocket(VB.Val(CStr(Surface)))
                                Case ParodGraph.EnumExamine.opExPlaque
                                    strValue = .Plaque(VB.Val(CStr(Surface)))
                                Case ParodGraph.EnumExamine.opExRet
                                    strValue = .Ret(VB.Val(CStr(Surface)))
                                Case ParodGraph.EnumExamine.opExSuppuration
                                    If .Suppuration(VB.Val(CStr(Surface))) = "1" Then
                                        strValue = UpgradeSupport.LoadResString("parod_265") '"Ja"
                                    Else
                                        strValue = UpgradeSupport.LoadResString("parod_266") '"Nej"
                                    End If
                                Case ParodGraph.EnumExamine.opExBleeding
                                    strValue = .Bleeding(VB.Val(CStr(Surface)))
                            End Select
                        End With
                End Select
                objPerio = Nothing

                ' Only per-surface values go through ConvValFromDB. The listed whole-tooth and
                ' index types are shown as read, or as the text already mapped above.
                Select Case ParodGraph1.intExamineType
                    Case ParodGraph.EnumExamine.opExTooth, ParodGraph.EnumExamine.opExInv, ParodGraph.EnumExamine.opExAdvInv, ParodGraph.EnumExamine.opExMob, ParodGraph.EnumExamine.opExSubCalculus, ParodGraph.EnumExamine.opExSupraCalculus, ParodGraph.EnumExamine.opExPLI, ParodGraph.EnumExamine.opExGI
                    Case Else
                        strValue = PerioCol.ConvValFromDB(strValue)
                End Select
            End If
            tsToothName.Text = strToothName & " [" & strValue & "]"
        Else
            tsToothName.Text = strNoToothChoosen
        End If

        Exit Sub

pErr:
        Dim s As String = "ShowSelectedTooth"
        ShowMessage(Err, s)
    End Sub

    ''' <summary>
    ''' Switches the graph between jaws: a value of 0 shows the upper jaw, any other value the
    ''' lower. It returns early when the requested jaw is already shown, so no redraw happens. On
    ''' Error Resume Next skips a failing ShowData or focus call without any message.
    ''' </summary>
    Private Sub VScroll1_Change(ByVal newScrollValue As Integer)
        'Up    = 0
        'Down  = 1
        On Error Resume Next

        If newScrollValue = 0 Then

            If ParodGraph1.UpperJaw Then Exit Sub

            ParodGraph1.UpperJaw = True
        Else

            If ParodGraph1.UpperJaw = False Then Exit Sub

            ParodGraph1.UpperJaw = False
        End If

        ShowData(False, True, True, False)

        ParodSetFocus()
    End Sub

    ''' <summary>
    ''' Refreshes the selected tab in the active view, then the notes box and the tooth-depth view.
    ''' Until it is reassigned, intTabIndex still points to the tab shown before the click, and the
    ''' bar-chart branch uses it for the lock check.
    ''' </summary>
    Private Sub TabStrip1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TabStrip1.Click

        PerformanceLogger.Instance.FeatureStarted("Periodontic chart - tab", "TabStrip1_ClickEvent")

        On Error GoTo pErr

        Me.Cursor = Cursors.WaitCursor

        ' When PreviousTab is set, its TabIndex replaces the stored index.
        If Not PreviousTab Is Nothing Then intTabIndex = CShort(PreviousTab.TabIndex)

        If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then

            ' Tab texts are parsed as dates with CDate, and HandleDirtyData runs only when the
            ' previous tab's date is not locked. A text that cannot be parsed raises an error and
            ' jumps to pErr.
            If Not IsNotesLocked2(CDate(TabStrip1.TabPages(intTabIndex).Text)) Then
                PerformanceLogger.Instance.LogPerformance("DB select", "Start", "TabStrip1_ClickEvent")
                HandleDirtyData()
            End If

            PerformanceLogger.Instance.LogPerformance("Display results", "Start", "TabStrip1_ClickEvent")
            intTabIndex = CShort(Me.TabStrip1.SelectedIndex)
            lngCurrentPerioIndex = CInt(TabStrip1.TabPages(intTabIndex).Tag)
            EnableControls((True), clsUOPeriodontal.EnumView.opBarChart)
            'Use showdata(true,true,true,true) when page is first loaded so that frmteeth doesn't re-calls this sub
            If bIsFinishLoading = False Then
                ShowData(True, True, True, True)
            Else
                ShowData(False, False, False, True)
            End If

            ' The provider shown is taken from the third column (index 2) of varPerioIDDateArray
            ' for the selected tab, passed through GetEmployeeNo.
            tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": [" & GetEmployeeNo(CInt(varPerioIDDateArray(CInt(Me.TabStrip1.SelectedIndex), 2))) & "]"

        ElseIf objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opVisualTeeth Then
            intTabIndex = CShort(Me.TabStrip1.SelectedIndex)
            ShowData(True, True, True, True)
            tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": [" & GetEmployeeNo(CInt(varPerioIDDateArray(CInt(Me.TabStrip1.SelectedIndex), 2))) & "]"
        ElseIf objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opNrChart Then
            intTabIndex = CShort(Me.TabStrip1.SelectedIndex)
            ShowData(True, True, True, True)
            tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": [" & GetEmployeeNo(CInt(varPerioIDDateArray(CInt(Me.TabStrip1.SelectedIndex), 2))) & "]"
        End If

        intTabIndex = CShort(Me.TabStrip1.SelectedIndex)

        ' Notes are editable only when the selected tab's date is not locked. A locked date makes
        ' them read-only, changes their background and disables cmdGetText. SetText runs in both
        ' cases.
        If bParodNotes = True Then

            If IsNotesLocked2(CDate(TabStrip1.SelectedTab.Text)) = False Then
                rtb.ReadOnly = False
                rtb.BackColor = System.Drawing.Color.White
                cmdGetText.Enabled = True
            Else
                rtb.ReadOnly = True
                rtb.BackColor = ColorTranslator.FromOle(&H8000000F)
                cmdGetText.Enabled = False
            End If
            SetText()
        End If

        '
        ' NOW CREATE TOOTH DEEP IF CHECKED
        '
        'This is done here because the radio butons for deep tooth is not default!
        If tsToothDeep.Checked Then
            ' When the teeth window is minimized, only its title is updated to the selected tab's
            ' date in GLBDateFormat, instead of rebuilding the view.
            If Me.frmTeeth.WindowState <> FormWindowState.Minimized Then
                CreateToothDeep()
            Else
                Me.frmTeeth.Text = VB6.Format(TabStrip1.TabPages(TabStrip1.SelectedIndex).Text, objUOPeriodontal.GLBDateFormat)
            End If
        End If

        'Too avoid flickering indata GUI
        intTabIndex = CShort(Me.TabStrip1.SelectedIndex)

        Me.Cursor = System.Windows.Forms.Cursors.Default

        ParodSetFocus()

        PerformanceLogger.Instance.FeatureEnded("TabStrip1_ClickEvent")

        Exit Sub

' The error path still moves the index to the selected tab, resets the cursor and closes the
' performance feature, so the started feature is always ended.
pErr:
        intTabIndex = CShort(Me.TabStrip1.SelectedIndex)
        Dim s As String = "TabStrip1_Click"
        Me.Cursor = System.Windows.Forms.Cursors.Default
        PerformanceLogger.Instance.FeatureEnded("TabStrip1_ClickEvent")
        ShowMessage(Err, s)
    End Sub

    ''' <summary>
    ''' Prints one chart per matching tab: it selects the tab, runs the click handler to refresh the
    ''' display, then calls PrintView. The default of -1 prints every tab; otherwise only tabs whose
    ''' Tag equals lngPerioID are printed, and tabs tagged "-1" never match. The last printed tab
    ''' stays selected afterwards.
    ''' </summary>
    Public Sub PrintParod(Optional ByRef lngPerioID As Integer = -1)
        'If PerioID is chosen then that one is printed, default: all are printed
        Dim i As Short

        With TabStrip1

            For i = 0 To .TabPages.Count - 1
                If lngPerioID = -1 Then
                    ' In print-all mode intTabIndex is set to the tab about to print before the
                    ' handler runs, so the bar-chart lock check uses that tab's date.
                    intTabIndex = i
                    .SelectedIndex = i
                    TabStrip1_ClickEvent(.TabPages(i), New System.EventArgs())
                    PrintView()
                ' The Tag is compared with the integer ID through implicit conversion, which
                ' Option Strict Off allows.
                ElseIf .TabPages(i).Tag <> "-1" And .TabPages(i).Tag = lngPerioID Then
                    .SelectedIndex = i
                    TabStrip1_ClickEvent(.TabPages(i), New System.EventArgs())
                    PrintView()
                End If
            Next i
        End With
    End Sub
End Class
