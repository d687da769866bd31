' Loads a patient's periodontal examinations and draws them in the view selected by
' objUOPeriodontal.ParodView: bar chart, numbers chart, line chart, tooth history or visual teeth.
' PrepareTabs builds one tab per examination and stores each examination's ID in the tab's Tag.
' ShowData reads the selected tab's Tag and the next tab's Tag as the range to fetch into
' PerioCol, switches on the graph rows that hold data, then hands off to the view's painter. Key
' and mouse handlers pass input to UserInputData and refresh the selected tooth. Resize,
' FormActivate and FormClosing handle layout, the first draw, and releasing shared state and the
' database connection.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports OPUS.BusinessLogic
Imports OPUS.Global
Imports OPUS.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form
#Region "Declaration and Code"
	
    'Needed to unload frmTeeth

	'User needs data about previous teethx

#End Region



    Private Sub frmPeriodontal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If objUOPeriodontal.ParodView <> 0 Then
        End If
    End Sub




    Private Sub TabStrip1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabStrip1.GotFocus
        Me.ParodSetFocus()
    End Sub

    Private Sub frmPeriodontal_GotFocus(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.GotFocus

    End Sub



  



    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmT As New frmTest
        frmT.ShowDialog()
    End Sub

    ''' <summary>
    ''' Looks up the number of the employee with this license ID through DSControlFiller.
    ''' PrepareTabs uses it with column 2 of varPerioIDDateArray to build the provider label.
    ''' </summary>
    Private Function GetEmployeeNo(ByVal lngEmployeeID As Integer) As String
        Return OpusGlobal.Instance().DSControlFiller.GetEmployeeNoByEmployeeLicenseID(lngEmployeeID)
    End Function

    ''' <summary>
    ''' With the default arguments, ShowData redoes settings, layout and control visibility and
    ''' repaints from the data already in PerioCol. Only bGetData = True fetches again. The call
    ''' does nothing until bLoaded is set. Any error goes to ShowMessage with the procedure name.
    ''' </summary>
    Private Sub ShowData(Optional ByVal bSettings As Boolean = True, Optional ByVal bResize As Boolean = True, Optional ByVal bHideShowControls As Boolean = True, Optional ByVal bGetData As Boolean = False)
        Dim lngWeeksFrom As Integer
        Dim lngCurrentIndex As Integer

        On Error GoTo errHandler
        If Not bLoaded Then
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Controls are hidden while the view is rebuilt and shown again near the end, when
        ' bHideShowControls is set.
        If bHideShowControls Then
            ShowControls(objUOPeriodontal.ParodView, False)
        End If

        If bSettings Then
            Settings((objUOPeriodontal.ParodView))
        End If

        If bResize Then
            ResizeControls(objUOPeriodontal.ParodView)
        End If

        If bGetData Then

            ' Each tab's Tag holds an examination ID set by PrepareTabs. The selected tab gives
            ' lngCurrentIndex and the tab after it gives lngWeeksFrom, or -1 on the last tab. For
            ' example, with tabs tagged 57, 42 and 30 and tab 0 selected, the values are 57 and
            ' 42; with tab 2 selected they are 30 and -1. With no tabs, both stay 0.
            With Me.TabStrip1
                If .TabCount > 0 Then
                    If Not IsNothing(.SelectedTab.Tag) Then
                        lngCurrentIndex = CInt(.SelectedTab.Tag)
                    End If
                    If .SelectedIndex < .TabPages.Count - 1 Then
                        If Not IsNothing(.TabPages(.SelectedIndex + 1).Tag) Then
                            lngWeeksFrom = CInt(.TabPages(.SelectedIndex + 1).Tag)
                        Else
                            lngWeeksFrom = -1
                        End If
                    Else
                        lngWeeksFrom = -1
                    End If
                End If
            End With

            ' The deleted and normal branches differ only in calling GetDataCanceled instead of
            ' GetData. The arguments are the same.
            If objUOPeriodontal.ShowDeleted Then
                With objUOPeriodontal
                    Select Case objUOPeriodontal.ParodView

                        ' Single-examination views pass True and a week spread of -1.
                        Case clsUOPeriodontal.EnumView.opBarChart, clsUOPeriodontal.EnumView.opNrChart, clsUOPeriodontal.EnumView.opVisualTeeth
                            PerioCol.GetDataCanceled(.CustomerID, .EmployeeID, True, lngCurrentIndex, lngWeeksFrom, -1, _
                                                CType(.ToothSystem, BPerios.EnumToothSystem))
                        Case clsUOPeriodontal.EnumView.opLineChart, clsUOPeriodontal.EnumView.opToothHistory
                            ' The line chart asks for a 30-week spread and the tooth history for
                            ' 6, with the single-examination flag False. If that returns nothing,
                            ' a second call in single-examination form gives the view something to
                            ' draw.
                            Dim lngWeekDiff As Integer
                            If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opLineChart Then
                                lngWeekDiff = 30
                            Else
                                lngWeekDiff = 6
                            End If
                            PerioCol.GetDataCanceled(.CustomerID, .EmployeeID, False, lngCurrentIndex, lngWeeksFrom, lngWeekDiff, _
                                CType(.ToothSystem, BPerios.EnumToothSystem))

                            If PerioCol.Count = 0 Then
                                PerioCol.GetDataCanceled(.CustomerID, .EmployeeID, True, lngCurrentIndex, _
                                    lngWeeksFrom, -1, CType(.ToothSystem, BPerios.EnumToothSystem))
                            End If
                    End Select
                End With
            Else
                ' Marks the start of the database read for timing. The "Display results" mark
                ' further down follows it.
                PerformanceLogger.Instance.LogPerformance("DB select", "Start", "ShowData")
                With objUOPeriodontal
                    Select Case objUOPeriodontal.ParodView

                        Case clsUOPeriodontal.EnumView.opBarChart, clsUOPeriodontal.EnumView.opNrChart, clsUOPeriodontal.EnumView.opVisualTeeth
                            PerioCol.GetData(.CustomerID, .EmployeeID, True, lngCurrentIndex, _
                                            lngWeeksFrom, -1, CType(.ToothSystem, BPerios.EnumToothSystem))
                        Case clsUOPeriodontal.EnumView.opLineChart, clsUOPeriodontal.EnumView.opToothHistory
                            Dim lngWeekDiff As Integer
                            If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opLineChart Then
                                lngWeekDiff = 30
                            Else
                                lngWeekDiff = 6
                            End If
                            PerioCol.GetData(.CustomerID, .EmployeeID, False, lngCurrentIndex, lngWeeksFrom, _
                                lngWeekDiff, CType(.ToothSystem, BPerios.EnumToothSystem))

                            If PerioCol.Count = 0 Then
                                PerioCol.GetData(.CustomerID, .EmployeeID, True, lngCurrentIndex, _
                                                lngWeeksFrom, -1, CType(.ToothSystem, BPerios.EnumToothSystem))
                            End If
                    End Select
                End With
            End If

            PerformanceLogger.Instance.LogPerformance("Display results", "Start", "ShowData")

            ' PerioCol is indexed by the examination ID converted to a string for the bar and
            ' numbers charts, but by position 1 for tooth history.
            Select Case objUOPeriodontal.ParodView
                Case clsUOPeriodontal.EnumView.opBarChart
                    Settings(clsUOPeriodontal.EnumView.opBarChart)
                    ParodGraph1.TypeOfRegistration = PerioCol(CStr(lngCurrentIndex)).PType
                    With PerioCol(CStr(lngCurrentIndex))
                        ' Any PLI or GI text turns on both the PLI/GI rows and the bleeding row.
                        ' The loop below only ever sets row flags to True, one per kind of data
                        ' found on any tooth.
                        If .PLIString.Trim <> "" Or .GIString.Trim <> "" Then
                            ParodGraph1.BPLIGI = True
                            ParodGraph1.RowBleeding = True
                        End If
                        For Each objTooth As BTooth In .Tooths

                            If objTooth.BleedingString.Trim <> "" Then ParodGraph1.RowBleeding = True
                            If objTooth.PlaqueString.Trim <> "" Then ParodGraph1.RowPlaque = True
                            If objTooth.RetString.Trim <> "" Then ParodGraph1.RowRet = True

                            ' Only '0' characters are trimmed from the suppuration string. So
                            ' "000000" counts as empty, while "010000" turns the row on.
                            If objTooth.SuppurationString.Trim("0"c) <> "" Then ParodGraph1.RowSuppuration = True
                            If objTooth.Mob.Trim <> "" Then ParodGraph1.RowMob = True

                            If objTooth.SubCalculus Then ParodGraph1.RowSubCalculus = True
                            If objTooth.SupraCalculus Then ParodGraph1.RowSupraCalculus = True
                        Next objTooth
                    End With
                Case clsUOPeriodontal.EnumView.opNrChart
                    ParodGraph1.TypeOfRegistration = PerioCol(CStr(lngCurrentIndex)).PType
                Case clsUOPeriodontal.EnumView.opToothHistory
                    ParodGraph1.TypeOfRegistration = PerioCol(1).PType
            End Select
        End If

        ' Tooth status overrides are applied on every call, whether or not data was fetched.
        OverRideToothStatus()

        ParodGraph1.Label1.Visible = False 'OPUS 1348

        Select Case objUOPeriodontal.ParodView
            Case clsUOPeriodontal.EnumView.opVisualTeeth
                ShowVisualTeeth()
            Case clsUOPeriodontal.EnumView.opBarChart
                ShowBarChart()
            Case clsUOPeriodontal.EnumView.opLineChart
                ShowLineChart()
            Case clsUOPeriodontal.EnumView.opNrChart
                ShowNumbersChart()
            Case clsUOPeriodontal.EnumView.opToothHistory
                ' Tooth history receives bSettings, so a layout-only redraw (for example from
                ' Resize) tells it settings were not reapplied.
                If bSettings Then
                    ShowToothHistory(True)
                Else
                    ShowToothHistory(False)
                End If
        End Select

        If bHideShowControls Then
            ShowControls(objUOPeriodontal.ParodView, True)
        End If

        ' Records the selected tab's examination ID. CInt of a missing Tag gives 0.
        If TabStrip1.TabCount > 0 Then
            lngCurrentPerioIndex = CInt(TabStrip1.SelectedTab.Tag)
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default

        Exit Sub
errHandler:
        ShowMessage(Err, "ShowData")
    End Sub

    ''' <summary>
    ''' Paints the bar chart in layers: tooth status and names first, then pocket depths compared
    ''' against strCompareData when ShowDiff is set, then tooth labels, then eleven examination
    ''' rows. The selected tooth is refreshed afterwards.
    ''' </summary>
    Private Sub ShowBarChart()
        Dim intToothName(32) As Short
        Dim i As Short
        Dim strToothNames() As String
        Dim strTooths() As String
        Dim strTmp() As String

        On Error GoTo errHandler

        Dim intTooth(256) As Short

        ' The tooth label is reset to the "no tooth chosen" text before the redraw.
        ' ShowSelectedTooth then reads strToothName again.
        tsToothName.Text = strNoToothChoosen

        With ParodGraph1
            ReDim strTooths(32)
            ReDim strTmp(256)
            GetBarChartData(strTooths, frmPeriodontal.EnumExamine.opExStatus)
            MakeToothNameArray(strToothNames)
            .PaintGraphic2(strToothNames, strToothName, strTooths)
            GetBarChartData(strData, frmPeriodontal.EnumExamine.opExPocket)
            .PaintAllDeeps2(ShowDiff, strData, strCompareData)
            .PrintToothText(strToothNames)
            For i = 1 To 11
                ' Choose maps the loop counter to an examination kind: 1 is plaque, 2 bleeding, up
                ' to 11 GI. The same value is converted to ParodGraph.EnumExamine for printing.
                ' That conversion goes by numeric value, so the two enumerations' members must
                ' line up.
                GetBarChartData(strTmp, CType(Choose(i, frmPeriodontal.EnumExamine.opExPlaque, frmPeriodontal.EnumExamine.opExBleeding, frmPeriodontal.EnumExamine.opExSuppuration, frmPeriodontal.EnumExamine.opExRet, frmPeriodontal.EnumExamine.opExSupraCalculus, frmPeriodontal.EnumExamine.opExSubCalculus, frmPeriodontal.EnumExamine.opExMob, frmPeriodontal.EnumExamine.opExAdvInv, frmPeriodontal.EnumExamine.opExInv, frmPeriodontal.EnumExamine.opExPLI, frmPeriodontal.EnumExamine.opExGI), frmPeriodontal.EnumExamine))
                .PrintAllExamines2(strTmp, CType(Choose(i, frmPeriodontal.EnumExamine.opExPlaque, frmPeriodontal.EnumExamine.opExBleeding, frmPeriodontal.EnumExamine.opExSuppuration, frmPeriodontal.EnumExamine.opExRet, frmPeriodontal.EnumExamine.opExSupraCalculus, frmPeriodontal.EnumExamine.opExSubCalculus, frmPeriodontal.EnumExamine.opExMob, frmPeriodontal.EnumExamine.opExAdvInv, frmPeriodontal.EnumExamine.opExInv, frmPeriodontal.EnumExamine.opExPLI, frmPeriodontal.EnumExamine.opExGI), ParodGraph.EnumExamine), strToothName)

            Next i
            Erase strTooths, strTmp
            ' bGettingData is raised only while SetText runs.
            bGettingData = True

            SetText()
            bGettingData = False
        End With

        '' should we show tooth history for tooth clicked?
        ShowSelectedTooth(strToothName)

        Exit Sub
        
errHandler:
        Erase strTooths, strTmp
        ShowMessage(Err, "ShowBarChart")
    End Sub

    ''' <summary>
    ''' Hook the hotkeys in the ProcessCmdKey method of this window
    ''' Otherwise they get lost if a component has the focus (e.g. buttons)
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Dim bResult As Boolean
        Dim bHandled As Boolean

        bHandled = False

        If keyData = Keys.Right Then
            bHandled = True
        ElseIf keyData = Keys.Down Then
            bHandled = True
        ElseIf keyData = Keys.Left Then
            bHandled = True
        ElseIf keyData = Keys.Up Then
            bHandled = True
        End If

        ' When the rich text box has focus, arrows go to the base class so text editing keeps
        ' working. Otherwise they are reported as handled. With ParodView 0 they are swallowed
        ' with no effect.
        If bHandled And Not Me.rtb.Focused Then

            If objUOPeriodontal.ParodView <> 0 Then
                ' The speech text box gets the key first. Only if it declines does UserInputData
                ' move the position in the chart.
                If Not txtSpeechKeyDown(keyData, 0) Then
                    UserInputData(-1, CShort(keyData), CShort(0))
                    ShowSelectedTooth(strToothName)
                    Me.ParodSetFocus()
                End If
            End If

            bResult = True
        Else
            bResult = MyBase.ProcessCmdKey(msg, keyData)
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Fills TabStrip1 from the examination list and returns the count reported by PerioCol. Under
    ''' On Error Resume Next, a failing step is skipped and the next one runs.
    ''' </summary>
    Private Function PrepareTabs() As Integer

        On Error Resume Next
        Dim i As Short
        Dim j As Short
        Dim intMaxIndex As Short
        Dim strDateFormat As String
        Dim lngPerioID As Integer
        Dim intNoOfPerios As Integer
        Dim strProvider As String
        Dim bEnable As Boolean

        With objUOPeriodontal
            strDateFormat = .GLBDateFormat
            lngPerioID = .PerioID

            If objUOPeriodontal.ShowDeleted Then
                intNoOfPerios = PerioCol.GetIDDateEmployeeIDCanceled3(varPerioIDDateArray, .CustomerID, .EmployeeID, True, lngPerioID)
            Else
                intNoOfPerios = PerioCol.GetIDDateEmployeeID3(varPerioIDDateArray, .CustomerID, .EmployeeID, .OnlyShow, lngPerioID)
            End If

        End With

        ' Tabs are rebuilt only when the reported count is exactly 1 and the form is not closing.
        If intNoOfPerios <> 1 Then
        ElseIf Not bUnloadMe Then

            ' Every tab except the first is removed, and the first page is reused for row 0.
            With TabStrip1.TabPages
                i = CShort(.Count)
                Do While i > 1
                    .RemoveAt((i - 1))
                    i = CShort(.Count)
                Loop

                j = 0
                ' The row upper bound is capped at 200, so at most 201 tabs are built. Each new
                ' tab's text starts as its number and is then replaced by the formatted date from
                ' column 1.
                intMaxIndex = CShort(UBound(varPerioIDDateArray, 1))
                If intMaxIndex > 200 Then
                    intMaxIndex = 200
                End If
                For i = 0 To intMaxIndex
                    If i <> 0 Then
                        .Add(CStr(i))
                    End If
                    ' With lngPerioID = -1, every row overwrites intSelectedIndex, so the last tab
                    ' wins. Otherwise the tab whose ID matches is chosen. For example, with IDs
                    ' 57, 42 and 30, an ID of 42 gives 1 and -1 gives 2. With no match, the
                    ' previous value stays.
                    If lngPerioID = -1 Then
                        intSelectedIndex = j
                    ElseIf lngPerioID = CDbl(varPerioIDDateArray(i, 0)) Then
                        intSelectedIndex = j
                    End If
                    .Item(CInt(j)).Tag = varPerioIDDateArray(i, 0)
                    .Item(CInt(j)).Text = VB6.Format(varPerioIDDateArray(i, 1), strDateFormat)

                    j = j + 1
                Next i
            End With

            intTabIndex = intSelectedIndex


            Select Case objUOPeriodontal.ParodView
                Case clsUOPeriodontal.EnumView.opBarChart

                    ' Single-examination views show the provider of the row at
                    ' TabStrip1.SelectedIndex and enable the label. Multi-examination views show
                    ' empty brackets and disable it.
                    strProvider = UpgradeSupport.LoadResString("parod_244") & ": [" & Me.GetEmployeeNo(varPerioIDDateArray(CInt(TabStrip1.SelectedIndex), 2)) & "]"
                    bEnable = True
                    EnableControls(True, clsUOPeriodontal.EnumView.opBarChart)
                Case clsUOPeriodontal.EnumView.opNrChart

                    strProvider = UpgradeSupport.LoadResString("parod_244") & ": [" & Me.GetEmployeeNo(varPerioIDDateArray(CInt(TabStrip1.SelectedIndex), 2)) & "]"
                    bEnable = True
                    EnableControls(True, clsUOPeriodontal.EnumView.opNrChart)
                Case clsUOPeriodontal.EnumView.opLineChart

                    strProvider = UpgradeSupport.LoadResString("parod_244") & ": []"
                    bEnable = False
                    EnableControls(True, clsUOPeriodontal.EnumView.opLineChart)
                Case clsUOPeriodontal.EnumView.opToothHistory

                    strProvider = UpgradeSupport.LoadResString("parod_244") & ": []"
                    bEnable = False
                    EnableControls(True, clsUOPeriodontal.EnumView.opToothHistory)
                Case clsUOPeriodontal.EnumView.opVisualTeeth

                    strProvider = UpgradeSupport.LoadResString("parod_244") & ": []"
                    bEnable = False
                    EnableControls(True, clsUOPeriodontal.EnumView.opVisualTeeth)
            End Select

            Me.tsProvider.Text = strProvider
            Me.tsProvider.Enabled = bEnable
        End If
        PrepareTabs = intNoOfPerios
    End Function

    Private Sub ParodGraph1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ParodGraph1.DblClick
        If IsRegistrationLocked() Then
        Else
            ' A double-click is passed on as key code 32 (Space) with shift -1, unless
            ' registration is locked.
            UserInputData(-1, 32, -1)
        End If
    End Sub

    Private Sub frmPeriodontal_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        On Error GoTo errHandler

        Dim hWnd As Integer
        Dim bOnTop As Boolean 'OPUS-652

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' When the form is not minimized, frmTeeth is kept topmost. When it is minimized, topmost
        ' is released and bKeepDeactivated is set.
        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            Me.bKeepDeactivated = False

            If bFrmTeeth Then
                hWnd = Me.frmTeeth.Handle.ToInt32
                ' the handle every! time since Windows always can change it
                bOnTop = True
                FormOnTop(hWnd, bOnTop)
            End If

            If Me.WindowState <> System.Windows.Forms.FormWindowState.Maximized Then

                ' Only set Height if screenheight >= 600
                If (VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) >= 9600) Then
                    If VB6.PixelsToTwipsY(Me.Height) < 9600 Then
                        Me.Height = VB6.TwipsToPixelsY(9600)
                    End If
                Else
                    Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - 500)
                End If

                ' Changing Height or Width here raises Resize again. The nested call finds the
                ' minimums met, then recenters and redraws.
                If VB6.PixelsToTwipsX(Me.Width) < 10770 Then
                    Me.Width = VB6.TwipsToPixelsX(10770)
                End If
                ' Centering is done in twips. On a 1920 px screen with a 718 px form, (28800 −
                ' 10770) / 2 = 9015 twips, which places Left at 601 px.
                Me.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Me.Width)) / 2)
                Me.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Me.Height)) / 2)

            End If
            Me.ParodSetFocus()

            ' Redraws without reapplying settings and without fetching data.
            ShowData(False)
        Else
            Me.bKeepDeactivated = True
            If bFrmTeeth Then
                hWnd = Me.frmTeeth.Handle.ToInt32
                ' the handle every! time since Windows always can change it
                bOnTop = False
                FormOnTop(hWnd, bOnTop)
            End If
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Sub
errHandler:
        ShowMessage(Err, "Form_Resize")
    End Sub

    ''' <summary>
    ''' Called on activation. On the first pass it either replays a click on the preselected tab or
    ''' does a full fetch and draw. It then places the input cursor: the first position for
    ''' tooth-by-tooth pocket entry or the probe, the next position otherwise. An error skips the
    ''' line that sets bIsFinishLoading, so the first pass is tried again on the next activation.
    ''' </summary>
    Public Sub FormActivate()
        Dim intSheetName As String
        On Error GoTo errHandler
        If Not bIsFinishLoading Then
            If intSelectedIndex <> 0 Then
                intTabIndex = intSelectedIndex
                TabStrip1_ClickEvent(TabStrip1.TabPages.Item(intSelectedIndex), New EventArgs)
            Else
                intTabIndex = CShort(Me.TabStrip1.SelectedIndex)
                ShowData(True, True, True, True)
            End If
            If Me.ParodGraph1.Visible Then
                Select Case ParodGraph1.RegisterMethod
                    Case ParodGraph.EnumRegisterMethod.opPocketToothByTooth, ParodGraph.EnumRegisterMethod.opPerioProbe
                        MovePosition(ParodGraph.EnumMove.opFirst, intSheetName)
                    Case Else
                        MovePosition(ParodGraph.EnumMove.opNext, intSheetName)
                End Select
                ParodGraph1.BringToFront()
            End If
        ElseIf bOptions Then            'Database has been changed
            bOptions = False
            ' Let "not" show then data is incorrect

            If PerioCol.Count < 1 Then
                objUOPeriodontal.NewPerioID = 0
                ShowData(True, False, True, True)
            Else
                ShowData()
            End If

        End If

        If Not PerioCol Is Nothing Then
            ' The speech text box is shown and cleared only when the show-text-options setting is
            ' on.
            If CBool(PerioCol.MyParodSettings(OPUS.Main.ParodSettings.opShowTextOptions).Value) Then
                Me.txtSpeech.Visible = True
                Me.txtSpeech.Text = ""
            End If
        End If

        bIsFinishLoading = True
        PerformanceLogger.Instance.LogPerformance("Display results", "End", "FormActivate")
        Exit Sub
errHandler:
        ShowMessage(Err, "FormActivate")
    End Sub

    Private Sub frmPeriodontal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            OPUS.BusinessLogic.Controllers.HelpActivator.ShowHelp(Me, "129")
            Exit Sub
        End If
        ' Tab always reaches UserInputData. Other keys reach it only when ParodView is nonzero,
        ' ts0 is enabled and Ctrl is not held. A bare Shift key is ignored, and CShort(e.Shift)
        ' passes -1 or 0.
        If (e.KeyCode = System.Windows.Forms.Keys.Tab) Then
            UserInputData(-1, CShort(e.KeyCode), CShort(e.Shift))
        ElseIf objUOPeriodontal.ParodView And ts0.Enabled And Not e.Control Then
            If e.KeyCode = System.Windows.Forms.Keys.ShiftKey Then
            ElseIf Not txtSpeechKeyDown(e.KeyCode, e.Shift) And Not Me.rtb.Focused Then
                UserInputData(-1, CShort(e.KeyCode), CShort(e.Shift))
                ShowSelectedTooth(strToothName)
                Me.ParodSetFocus()

            End If
        ElseIf e.Control And (e.KeyCode = System.Windows.Forms.Keys.S Or e.KeyCode = System.Windows.Forms.Keys.U) Then
            'Save, Print
            ControlKeyDown(e.KeyCode, CType(e.Control, System.Windows.Forms.Keys))
        End If
        
    End Sub

    Private Sub ControlKeyDown(ByVal KeyCode As System.Windows.Forms.Keys, ByVal Shift As System.Windows.Forms.Keys)
        Select Case KeyCode
            Case System.Windows.Forms.Keys.S 'save
                Save()
            Case System.Windows.Forms.Keys.U 'print
                PrintView()
        End Select
    End Sub

    ''' <summary>
    ''' Pending messages are processed first. Then bUnloadMe is set so PrepareTabs stops rebuilding
    ''' tabs. Unsaved data is handled before any state is cleared.
    ''' </summary>
    Private Sub frmPeriodontal_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel

        On Error GoTo errHandler

        System.Windows.Forms.Application.DoEvents()

        bUnloadMe = True

        HandleDirtyData()

        'Unload frmTeeth
        If tsToothDeep.Checked Then
            Me.frmTeeth.Close()
        End If

        Me.tsToothName.Text = Me.strNoToothChoosen

        'Erases the database connection
        PerioCol.EraseConnection()

        varKeyCode1 = 0
        strNoToothChoosen = ""
        strPileGettingWorseColour = ""
        strImproveColour = ""
        strToothName = ""
        strNrChartBackColour = ""
        strNrChartBackColourCells = ""
        strNrChartTextColour = ""
        System.Array.Clear(intCompareData, 0, intCompareData.Length)
        strCompareData = Nothing
        varPerioIDDateArray = Nothing
        System.Array.Clear(intData, 0, intData.Length)
        strData = Nothing

        Call TabStrip1.TabPages.Clear()

        objPreDef = Nothing
        PerioCol = Nothing

        Exit Sub
errHandler:
        ' On error, a message is shown and Cancel goes back to its value on entry, so the close
        ' goes ahead unless it was already cancelled.
        MsgBox(Err.Description & " frmPeriodontal: Form_QueryUnload")
        Err.Clear()
        eventArgs.Cancel = Cancel
    End Sub
End Class
