' Menu, toolbar and mouse handlers for the periodontal examination form: they toggle display
' options, switch between chart views, copy, save and close examinations. Most option toggles
' follow one pattern: flip the menu or toolbar check, copy it into an entry of
' PerioCol.MyParodSettings, redraw through ShowData and persist the whole settings group with
' SaveSettingGroup. The first tab's Tag holds the examination ID, and "-1" marks an examination
' not yet saved; IsPerioNew, SaveData, Save and the options dialog all read it. SaveData reports
' failure only through bSaveDataFailed, so Save and tsSaveClose_Click check that flag before going
' on.
Imports OPUS.Main

Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form

#Region "Form Handling"
    ''' <summary>
    ''' Hides every view-specific control first, then shows or hides only the controls for
    ''' opEnumView. A caller can therefore hide the old view and show the new one without leftovers.
    ''' On Error Resume Next makes any control that throws be skipped, and the rest of the layout
    ''' still runs.
    ''' </summary>
    Private Sub ShowControls(ByVal opEnumView As clsUOPeriodontal.EnumView, ByVal bShow As Boolean)
        On Error Resume Next
        ParodGraph1.Visible = False
        _ChartJaw_0.Visible = False
        _ChartJaw_1.Visible = False
        TDBNumbersChart.Visible = False
        TDBNumbersChart2.Visible = False
        Frame1.Visible = False
        Teeth1.Visible = False
        cmdPrevious.Visible = False
        cmdNext.Visible = False

        ' TabStrip1 is hidden for the line chart and tooth history views whatever bShow is. Those
        ' views do not use the examination tabs.
        Select Case opEnumView
            Case clsUOPeriodontal.EnumView.opVisualTeeth
                TabStrip1.Visible = bShow
                VisualTeeth1.Visible = bShow
                VisualTeeth1.BringToFront()
                ' When showing, the notes pane (TabStrip2, rtb) only appears if bParodNotes is
                ' set. When hiding, it is hidden unconditionally, so turning notes off never
                ' leaves the pane behind.
                If bShow = True Then
                    If bParodNotes = True Then
                        TabStrip2.Visible = bShow
                        rtb.Visible = bShow
                        rtb.BringToFront()
                        ' cmdGetText stays hidden on notes tabs 0 and 1, the tabs
                        ' tsExtIntoral_Click selects for the ExtOral and IntOral text. It only
                        ' shows on later tabs.
                        Select Case TabStrip2.SelectedIndex
                            Case 0, 1
                                cmdGetText.Visible = False
                            Case Else
                                cmdGetText.Visible = bShow
                                cmdGetText.BringToFront()
                        End Select
                    End If
                Else
                    TabStrip2.Visible = bShow
                    rtb.Visible = bShow
                    Select Case TabStrip2.SelectedIndex
                        Case 0, 1
                            cmdGetText.Visible = False
                        Case Else
                            cmdGetText.Visible = bShow
                            cmdGetText.BringToFront()
                    End Select
                End If

            Case clsUOPeriodontal.EnumView.opBarChart
                If bShow = True Then
                    TabStrip1.Visible = bShow
                    ParodGraph1.Visible = True
                    ParodGraph1.BringToFront()
                    ' The vertical scrollbar is shown only when bShowScroll is already set. Hiding
                    ' clears it regardless.
                    If bShowScroll = True Then
                        VScroll1.Visible = bShow
                        VScroll1.BringToFront()
                    End If
                    If bParodNotes = True Then
                        TabStrip2.Visible = bShow
                        rtb.Visible = bShow
                        rtb.BringToFront()
                        Select Case TabStrip2.SelectedIndex
                            Case 0, 1
                                cmdGetText.Visible = False
                            Case Else
                                cmdGetText.Visible = bShow
                                cmdGetText.BringToFront()
                        End Select
                    End If
                Else
                    ParodGraph1.Visible = bShow
                    TabStrip1.Visible = bShow
                    VScroll1.Visible = bShow
                    TabStrip2.Visible = bShow
                    rtb.Visible = bShow
                    Select Case TabStrip2.SelectedIndex
                        Case 0, 1
                            cmdGetText.Visible = False
                        Case Else
                            cmdGetText.Visible = bShow
                            cmdGetText.BringToFront()
                    End Select
                End If

            Case clsUOPeriodontal.EnumView.opLineChart
                _ChartJaw_0.Visible = bShow
                _ChartJaw_1.Visible = bShow
                TabStrip1.Visible = False
                _ChartJaw_0.BringToFront()
                _ChartJaw_1.BringToFront()
                VisualTeeth1.Visible = False

            Case clsUOPeriodontal.EnumView.opNrChart
                TabStrip1.Visible = bShow
                TDBNumbersChart.Visible = bShow
                TDBNumbersChart2.Visible = bShow
                TDBNumbersChart.BringToFront()
                TDBNumbersChart2.BringToFront()
                VisualTeeth1.Visible = False

            Case clsUOPeriodontal.EnumView.opToothHistory
                TabStrip1.Visible = False
                ParodGraph1.Visible = bShow
                ' Frame1 takes its background colour from lblDate1, so the tooth history frame
                ' matches the date label behind it.
                Frame1.BackColor = lblDate1.BackColor
                Frame1.Visible = bShow
                Teeth1.Visible = bShow
                cmdPrevious.Visible = bShow
                cmdNext.Visible = bShow
                ParodGraph1.BringToFront()
                Frame1.BringToFront()
                Teeth1.BringToFront()
                cmdPrevious.BringToFront()
                cmdNext.BringToFront()
        End Select
    End Sub






    ''' <summary>
    ''' Returns True only when the first tab's Tag is exactly "-1". Save replaces that Tag with a
    ''' real ID, so a saved examination no longer counts as new.
    ''' </summary>
    Private Function IsPerioNew() As Boolean
        If TabStrip1.TabPages.Item(0).Tag = "-1" Then
            IsPerioNew = True
        Else
            IsPerioNew = False
        End If
    End Function




    ''' <summary>
    ''' okToClose is raised before Close() for each of the three close paths. Logout and
    ''' close-windows also set their flag on objUOPeriodontal first, so the flag is already in place
    ''' while the form closes.
    ''' </summary>
    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click, tsClose.Click
        Me.Cursor = System.Windows.Forms.Cursors.Default
        okToClose = True
        Close()
    End Sub

    Private Sub mnuFileLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileLogout.Click
        Me.Cursor = System.Windows.Forms.Cursors.Default
        objUOPeriodontal.LogOut = True
        okToClose = True
        Close()
    End Sub

    Private Sub mnuFileCloseWindows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileCloseWindows.Click
        Me.Cursor = System.Windows.Forms.Cursors.Default
        objUOPeriodontal.CloseWindows = True
        okToClose = True
        Close()
    End Sub













    ''' <summary>
    ''' Toggles the tooth-depth window. Each time it is turned on, a new frmTeeth is built, and
    ''' bFrmTeeth records whether one is open. Turning it off closes that instance and drops the
    ''' reference.
    ''' </summary>
    Private Sub tsToothDeep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsToothDeep.Click
        If tsToothDeep.Checked = False Then
            tsToothDeep.Checked = True
            bFrmTeeth = True
            Me.frmTeeth = New frmTeeth
            CreateToothDeep()
        Else
            tsToothDeep.Checked = False
            bFrmTeeth = False
            Me.frmTeeth.Close()
            Me.frmTeeth = Nothing
        End If
    End Sub











#End Region


    ''' <summary>
    ''' Only flips the stored AutomaticHalf setting and saves it. The setting takes effect later,
    ''' when the notes pane is switched off in mnuViewParodNotes_Click or tsExtIntoral_Click.
    ''' </summary>
    Private Sub mnuToolsAutomaticHalf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsAutomaticHalf.Click
        If mnuToolsAutomaticHalf.Checked = True Then
            mnuToolsAutomaticHalf.Checked = False
            PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartAutomaticHalf).Value = False
        Else
            mnuToolsAutomaticHalf.Checked = True
            PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartAutomaticHalf).Value = True
        End If
        PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)
    End Sub

    Private Sub mnuToolsShowButtonPress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsShowButtonPress.Click
        If mnuToolsShowButtonPress.Checked = True Then
            mnuToolsShowButtonPress.Checked = False
            PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowButtonPress).Value = False
        Else
            mnuToolsShowButtonPress.Checked = True
            PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowButtonPress).Value = True
        End If
        PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)
    End Sub

    ''' <summary>
    ''' Turning notes on keeps the half-size jaw chart tied to the one-jaw menu check. Turning notes
    ''' off lets AutomaticHalf decide instead: with AutomaticHalf True, the chart is forced to one
    ''' jaw even if the menu is unchecked. The settings group is saved in both branches.
    ''' </summary>
    Private Sub mnuViewParodNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewParodNotes.Click, tsNotes.Click
        If mnuViewParodNotes.Checked = False Then
            bParodNotes = True
            mnuViewParodNotes.Checked = True
            tsNotes.Checked = True
            ' The one-jaw setting and ParodGraph1.HalfSize are set before ShowData, so the redraw
            ' uses the new size.
            PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = mnuViewShowOneJaw.Checked
            ParodGraph1.HalfSize = mnuViewShowOneJaw.Checked
            ShowData(False, True, True, False)
        Else
            bParodNotes = False
            mnuViewParodNotes.Checked = False
            tsNotes.Checked = False
            If PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartAutomaticHalf).Value Then
                PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = True
                ParodGraph1.HalfSize = True
            Else
                PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = False
                ParodGraph1.HalfSize = False
            End If
            ShowData(False, True, True, False)
        End If
        PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)
    End Sub

    ''' <summary>
    ''' Works like the notes toggle but keeps no menu item in step. After the redraw it opens notes
    ''' tab 0 when the examination under the selected tab has ExtOral text, otherwise tab 1 when it
    ''' has IntOral text. When both are empty, the current tab stays selected.
    ''' </summary>
    Private Sub tsExtIntoral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExtIntoral.Click
        If tsExtIntoral.Checked = False Then
            bParodNotes = True
            tsExtIntoral.Checked = True
            PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = mnuViewShowOneJaw.Checked
            ParodGraph1.HalfSize = mnuViewShowOneJaw.Checked
            ShowData(False, True, True, False)
            If PerioCol.Item(CStr(TabStrip1.SelectedTab.Tag)).ExtOral <> "" Then
                TabStrip2.SelectTab(0)
            ElseIf PerioCol.Item(CStr(TabStrip1.SelectedTab.Tag)).IntOral <> "" Then
                TabStrip2.SelectTab(1)
            End If
        Else
            bParodNotes = False
            tsExtIntoral.Checked = False
            If PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartAutomaticHalf).Value Then
                PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = True
                ParodGraph1.HalfSize = True
            Else
                PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = False
                ParodGraph1.HalfSize = False
            End If
            ShowData(False, True, True, False)
        End If
        PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)
    End Sub

    ''' <summary>
    ''' The menu item and toolbar button share this handler, and both checks are set to the same
    ''' state. The menu item's check is then the value stored and applied to HalfSize.
    ''' </summary>
    Private Sub mnuViewShowOneJaw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewShowOneJaw.Click, tsShowonejaw.Click
        If mnuViewShowOneJaw.Checked = False Then
            mnuViewShowOneJaw.Checked = True
            tsShowonejaw.Checked = True
        Else
            mnuViewShowOneJaw.Checked = False
            tsShowonejaw.Checked = False
        End If

        PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowOneJaw).Value = mnuViewShowOneJaw.Checked
        ParodGraph1.HalfSize = mnuViewShowOneJaw.Checked

        ShowData(False, True, True, False)

        PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)
    End Sub

    ''' <summary>
    ''' Show-difference and show-red are exclusive in the settings: turning either on or off first
    ''' clears the other's setting, then stores this button's state.
    ''' </summary>
    Private Sub tsShowDifference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsShowDifference.Click
        If tsShowDifference.Checked = False Then
            tsShowDifference.Checked = True
        Else
            tsShowDifference.Checked = False
        End If
        PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowRed).Value = False
        PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowDiffence).Value = tsShowDifference.Checked
        ShowData(True, True, True, False)

        PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)
    End Sub

    Private Sub tsShowRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsShowRed.Click
        If tsShowRed.Checked = False Then
            tsShowRed.Checked = True
        Else
            tsShowRed.Checked = False
        End If
        ' The mirror of tsShowDifference_Click: the difference setting is cleared before the red
        ' setting takes this button's state.
        PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowDiffence).Value = False
        PerioCol.MyParodSettings.Item(ParodSettings.opParodBarChartShowRed).Value = tsShowRed.Checked
        ShowData(True, True, True, False)

        PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)
    End Sub

    ''' <summary>
    ''' The guard reads as (status is mark dental status, tooth deep or bleeding, with a tooth
    ''' selected) Or (examine type PLI or GI with intCurrentToothNumber 18), because And binds
    ''' tighter than Or. For example, status bleeding with tooth 0 and type PLI with tooth 18 still
    ''' passes through the second half.
    ''' </summary>
    Private Sub ts0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts0.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts0.Checked = True
            ' Spins on Timer (seconds since midnight) until half a second has passed, keeping the
            ' button drawn checked for that time before it is cleared.
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts0.Checked = False
            ' 96 is Keys.NumPad0. The handlers ts0 to ts6 pass 96 to 102, so button n goes through
            ' the same ValidateKeyPress path as numeric-keypad key n.
            ValidateKeyPress(96, -1)
        End If
    End Sub

    ''' <summary>
    ''' Same guard and half-second checked state as ts0_Click; 97 is Keys.NumPad1.
    ''' </summary>
    Private Sub ts1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts1.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts1.Checked = True
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts1.Checked = False
            ValidateKeyPress(97, -1)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern; 98 is Keys.NumPad2.
    ''' </summary>
    Private Sub ts2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts2.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts2.Checked = True
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts2.Checked = False
            ValidateKeyPress(98, -1)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern; 99 is Keys.NumPad3.
    ''' </summary>
    Private Sub ts3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts3.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts3.Checked = True
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts3.Checked = False
            ValidateKeyPress(99, -1)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern; 100 is Keys.NumPad4.
    ''' </summary>
    Private Sub ts4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts4.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts4.Checked = True
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts4.Checked = False
            ValidateKeyPress(100, -1)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern; 101 is Keys.NumPad5.
    ''' </summary>
    Private Sub ts5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts5.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts5.Checked = True
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts5.Checked = False
            ValidateKeyPress(101, -1)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern; 102 is Keys.NumPad6.
    ''' </summary>
    Private Sub ts6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts6.Click
        If (ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opMarkDentalStatus Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opToothDeep Or ParodGraph1.intCurrentStatus = ParodGraph.EnumStatus.opBleeding) And ParodGraph1.intCurrentToothNumber <> 0 Or ((ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18) Then
            ts6.Checked = True
            Dim sStart As Object
            sStart = Microsoft.VisualBasic.DateAndTime.Timer
            Do While Microsoft.VisualBasic.DateAndTime.Timer <= sStart + 0.5
            Loop
            ts6.Checked = False
            ValidateKeyPress(102, -1)
        End If
    End Sub

    Private Sub ParodGraph1_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As ParodGraph.MouseDownEventArgs) Handles ParodGraph1.MouseDown
        On Error GoTo ErrParodGraph1_MouseDown
        ' Clicks only select a tooth in the bar chart view and when the registration is not
        ' locked. Otherwise the handler returns before the cursor changes.
        If IsRegistrationLocked() = True Or objUOPeriodontal.ParodView <> clsUOPeriodontal.EnumView.opBarChart Then Exit Sub
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        ' LocateTooth receives the previous strToothName along with the click point. Its result
        ' replaces the stored name, which ShowSelectedTooth then highlights.
        strToothName = ParodGraph1.LocateTooth(eventArgs.x, eventArgs.y, strToothName)

        ShowSelectedTooth(strToothName)
        ParodGraph1.Focus()
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Exit Sub
' Any error restores the default cursor before reporting, so a failed hit test does not leave the
' wait cursor on.
ErrParodGraph1_MouseDown:
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ShowMessage(Err, "ParodGraph1_MouseDown")
    End Sub

    ''' <summary>
    ''' Copies the registration under the next tab (SelectedIndex + 1) into the selected one. With
    ''' tabs at indexes 0 to 2 and tab 2 selected, 2 + 1 &gt;= 3 and nothing happens.
    ''' </summary>
    Private Sub CopyLatestRegistration()
        On Error GoTo ErrCopyLatestRegistration
        Dim intAnswer As Double
        Dim strCurrent As String
        Dim strFromID As String
        Dim bOKToCopy As Boolean
        If TabStrip1.SelectedIndex + 1 >= TabStrip1.TabPages.Count Then Exit Sub
        strCurrent = TabStrip1.TabPages.Item(TabStrip1.SelectedIndex).Tag
        strFromID = TabStrip1.TabPages.Item(TabStrip1.SelectedIndex + 1).Tag
        ' Style 52 is Yes/No buttons (4) plus the exclamation icon (48). Any answer other than Yes
        ' stops before anything is copied.
        intAnswer = Val(MsgBox(UpgradeSupport.LoadResString("parod_319"), 52))
        If intAnswer <> MsgBoxResult.Yes Then Exit Sub
        ' When both examinations have the same registration type, the copy goes ahead at once.
        ' Otherwise a second Yes/No prompt must also be answered Yes.
        If PerioCol.Item(strFromID).PType = PerioCol.Item(strCurrent).PType = True Then
            bOKToCopy = True
        Else
            intAnswer = Val(MsgBox(UpgradeSupport.LoadResString("parod_320") & " " & UpgradeSupport.LoadResString("parod_321"), 52))
            If intAnswer = MsgBoxResult.Yes Then
                bOKToCopy = True
            End If
        End If
        If bOKToCopy = True Then
            ' The collection does the copy, and ShowData then redraws the selected examination
            ' with the copied values.
            PerioCol.CopyLatestRegistration(strFromID, strCurrent)
            ShowData(False, True, True, False)
        End If
        Exit Sub
ErrCopyLatestRegistration:
        ShowMessage(Err, "CopyLatestRegistration")
    End Sub

    Private Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click, tsPrint.Click
        PrintView()
    End Sub

    Private Sub mnuFileCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileCopy.Click, tsCopy.Click
        CopyLatestRegistration()
    End Sub

    ''' <summary>
    ''' A new examination (Tag "-1") is inserted: SaveData2 returns its ID, which becomes the tab's
    ''' Tag and lngCurrentPerioIndex. An existing one is updated in place. IsPerioNew still returns
    ''' the same value on its second call because the Tag only changes after SaveData2.
    ''' </summary>
    Private Sub SaveData()
        On Error GoTo ErrSaveData
        ' Cleared at the start and raised only in the error handler, so callers see the result of
        ' this call alone.
        bSaveDataFailed = False
        With objUOPeriodontal
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If IsPerioNew() = True Then
                ' Create a new Examination '
                .NewPerioID = PerioCol.SaveData2(IsPerioNew(), lngCurrentPerioIndex)
                TabStrip1.TabPages.Item(intTabIndex).Tag = CStr(.NewPerioID)
                lngCurrentPerioIndex = .NewPerioID
            Else
                ' Update the current Examination '
                PerioCol.SaveData2(IsPerioNew(), lngCurrentPerioIndex)
            End If

            'Reset Dirty to false for all items of all instances of BPerio.
            For Each ob As BPerio In PerioCol
                ' Dirty flags are cleared on every examination and every tooth only after
                ' SaveData2 returns. If it raises an error, the loop is skipped and the data still
                ' counts as unsaved.
                ob.IsDirty = False
                For Each o As BTooth In ob
                    o.IsDirty = False
                Next o
            Next ob
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End With
        Exit Sub
ErrSaveData:
        bSaveDataFailed = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ShowMessage(Err, "SaveData")
    End Sub

    ''' <summary>
    ''' Set by SaveData; Save and tsSaveClose_Click stop when it is True.
    ''' </summary>
    Private bSaveDataFailed As Boolean

    ''' <summary>
    ''' Hands the shared PerioCol to the options dialog and presets its surface option from the
    ''' examination's registration type: Text selects option 0, Teeth option 1, any other type
    ''' option 2. The form is taken off top-most while the modal dialog is open and put back
    ''' afterwards.
    ''' </summary>
    Private Sub mnuToolsOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsOptions.Click
        Dim oFrm As frmPeriodontalOptions
        Dim strPerioID As String
        Dim bIsDirty As Boolean

        bOptions = True
        SetFormOnTopStatus(False)
        oFrm = New frmPeriodontalOptions
        oFrm.bOptions = bOptions
        oFrm.PerioCol = PerioCol
        ' In the bar, number and visual-teeth views the selected tab names the examination. Other
        ' views use PerioCol.Item(1).
        If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Or objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opNrChart Or objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opVisualTeeth Then
            strPerioID = TabStrip1.TabPages.Item(TabStrip1.SelectedIndex).Tag
        Else
            strPerioID = PerioCol.Item(1).PeriodontalExID
        End If
        If PerioCol.Item(strPerioID).PType = PerioCol.EnumRegistrationType.Text Then
            oFrm.optSurface(0).Checked = True
        ElseIf PerioCol.Item(strPerioID).PType = PerioCol.EnumRegistrationType.Teeth Then
            oFrm.optSurface(1).Checked = True
        Else 'Holdall.EnumRegistrationType.Surface
            oFrm.optSurface(2).Checked = True
        End If
        ' HandleDirtyData runs before the dialog opens, and its result feeds the lock below.
        bIsDirty = HandleDirtyData()
        If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then
            ' Examination depth and surface type stay editable only in the bar chart view, with
            ' HandleDirtyData returning False and the selected tab still an unsaved "-1"
            ' examination. Every other case disables them.
            If bIsDirty = True Or TabStrip1.TabPages.Item(TabStrip1.SelectedIndex).Tag.ToString <> "-1" Then
                oFrm.fraExamineDeep.Enabled = False
                oFrm.optSurface(0).Enabled = False
                oFrm.optSurface(1).Enabled = False
                oFrm.optSurface(2).Enabled = False
            End If
        Else
            oFrm.fraExamineDeep.Enabled = False
            oFrm.optSurface(0).Enabled = False
            oFrm.optSurface(1).Enabled = False
            oFrm.optSurface(2).Enabled = False
        End If

        ' The view is redrawn before the dialog and again only if the dialog returns OK. bOptions
        ' is read back from the dialog, and its PerioCol reference is cleared before disposing.
        ShowData(True, True, True, True)
        If oFrm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ShowData(True, True, True, True)
        End If
        bOptions = oFrm.bOptions
        oFrm.PerioCol = Nothing
        oFrm.Dispose()
        oFrm = Nothing
        SetFormOnTopStatus(True)
    End Sub

    ''' <summary>
    ''' Toggles whether deleted examinations are listed, handles unsaved data, then rebuilds the
    ''' tabs with PrepareTabs.
    ''' </summary>
    Private Sub tsDeleted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsDeleted.Click
        If tsDeleted.Checked = False Then
            tsDeleted.Checked = True
            objUOPeriodontal.ShowDeleted = True
        Else
            tsDeleted.Checked = False
            objUOPeriodontal.ShowDeleted = False
        End If
        HandleDirtyData()
        Select Case PrepareTabs()
            Case modPeriodontal.enumPrepareTabs.NR_NO_PERIODONTITIS
                ShowData(True, False, False, True)
            ' If the change would leave every examination deleted, a message is shown and the
            ' toggle is flipped back, so the check and ShowDeleted return to their earlier state.
            Case modPeriodontal.enumPrepareTabs.NR_ALL_DELETED
                MsgBox(UpgradeSupport.LoadResString("parod_252"))
                If tsDeleted.Checked = False Then
                    tsDeleted.Checked = True
                    objUOPeriodontal.ShowDeleted = True
                Else
                    tsDeleted.Checked = False
                    objUOPeriodontal.ShowDeleted = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A failed save leaves the form open so the data is not lost. okToClose is only raised after a
    ''' successful save.
    ''' </summary>
    Private Sub tsSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSaveClose.Click
        SaveData()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If bSaveDataFailed = True Then Exit Sub
        okToClose = True
        Close()
    End Sub

    ''' <summary>
    ''' Saves, then reloads the examinations from storage. The first tab gets the first ID from the
    ''' refreshed ID/date array, which replaces "-1" for a newly created examination.
    ''' </summary>
    Private Sub Save()

        SaveData()
        If bSaveDataFailed = True Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim lngToActivate As Integer
        With objUOPeriodontal
            PerioCol.GetIDDateEmployeeID3(varPerioIDDateArray, objUOPeriodontal.CustomerID, objUOPeriodontal.EmployeeID, objUOPeriodontal.OnlyShow, 0)
            TabStrip1.TabPages(0).Tag = CStr(varPerioIDDateArray(0, 0))
            ' The examination after the selected tab is passed to GetData as the one to activate,
            ' but only when the collection holds more than one examination and a later tab exists.
            ' Otherwise -1 is passed.
            If PerioCol.Count > 1 And TabStrip1.SelectedIndex + 1 < TabStrip1.TabPages.Count Then
                lngToActivate = TabStrip1.TabPages(TabStrip1.SelectedIndex + 1).Tag
            Else
                lngToActivate = "-1"
            End If
            ' GetData reloads using the selected tab's ID. The tooth status overrides and the form
            ' texts are then refreshed against the reloaded data.
            PerioCol.GetData(.CustomerID, .EmployeeID, True, CStr(TabStrip1.SelectedTab.Tag), lngToActivate, -1, objUOPeriodontal.ToothSystem)

            'Reset some variables later used
            OverRideToothStatus()

            SetText()
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Save-and-close and close are disabled while Save runs and enabled again afterwards, whether
    ''' or not the save succeeded.
    ''' </summary>
    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click, tsSave.Click
        tsSaveClose.Enabled = False
        tsClose.Enabled = False
        Save()
        tsClose.Enabled = True
        tsSaveClose.Enabled = True
    End Sub

    ''' <summary>
    ''' The five view buttons act as a group: checking one unchecks the other four. Clicking the
    ''' checked button unchecks it, and ChangeView then receives False for that view.
    ''' </summary>
    Private Sub tsBarchart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBarchart.Click
        If tsBarchart.Checked = False Then
            tsBarchart.Checked = True
            tsLinechart.Checked = False
            tsNumberschart.Checked = False
            tsVisualteeth.Checked = False
            tsToothHistory.Checked = False
        Else
            tsBarchart.Checked = False
        End If
        ChangeView(tsBarchart.Checked, clsUOPeriodontal.EnumView.opBarChart)
    End Sub

    ''' <summary>
    ''' Same group rule as tsBarchart_Click, for the line chart view.
    ''' </summary>
    Private Sub tsLinechart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsLinechart.Click
        If tsLinechart.Checked = False Then
            tsLinechart.Checked = True
            tsBarchart.Checked = False
            tsNumberschart.Checked = False
            tsVisualteeth.Checked = False
            tsToothHistory.Checked = False
        Else
            tsLinechart.Checked = False
        End If
        ChangeView(tsLinechart.Checked, clsUOPeriodontal.EnumView.opLineChart)
    End Sub

    ''' <summary>
    ''' Same group rule, for the numbers chart view.
    ''' </summary>
    Private Sub tsNumberschart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsNumberschart.Click
        If tsNumberschart.Checked = False Then
            tsNumberschart.Checked = True
            tsBarchart.Checked = False
            tsLinechart.Checked = False
            tsVisualteeth.Checked = False
            tsToothHistory.Checked = False
        Else
            tsNumberschart.Checked = False
        End If
        ChangeView(tsNumberschart.Checked, clsUOPeriodontal.EnumView.opNrChart)
    End Sub

    ''' <summary>
    ''' Same group rule, for the visual teeth view.
    ''' </summary>
    Private Sub tsVisualteeth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsVisualteeth.Click
        If tsVisualteeth.Checked = False Then
            tsVisualteeth.Checked = True
            tsBarchart.Checked = False
            tsLinechart.Checked = False
            tsNumberschart.Checked = False
            tsToothHistory.Checked = False
        Else
            tsVisualteeth.Checked = False
        End If
        ChangeView(tsVisualteeth.Checked, clsUOPeriodontal.EnumView.opVisualTeeth)
    End Sub

    ''' <summary>
    ''' Same group rule, for the tooth history view.
    ''' </summary>
    Private Sub tsToothHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsToothHistory.Click
        If tsToothHistory.Checked = False Then
            tsToothHistory.Checked = True
            tsBarchart.Checked = False
            tsLinechart.Checked = False
            tsNumberschart.Checked = False
            tsVisualteeth.Checked = False
        Else
            tsToothHistory.Checked = False
        End If
        ChangeView(tsToothHistory.Checked, clsUOPeriodontal.EnumView.opToothHistory)
    End Sub
End Class
