Imports OPUS.Main

Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form

#Region "Form Handling"
    ''' <summary>
    ''' Resets every view-specific control to hidden, then shows only the set for the requested
    ''' view. TabStrip1, VisualTeeth1, TabStrip2, rtb, VScroll1 and cmdGetText are not in this
    ''' reset, so each view branch must set them itself. Errors from any control are skipped by On
    ''' Error Resume Next.
    ''' </summary>
    Private Sub ShowControls(ByVal opEnumView As clsUOPeriodontal.EnumView, ByVal bShow As Boolean)
        On Error Resume Next
        ' These are hidden even when bShow is False, so hiding one view also hides the others'
        ' charts.
        ParodGraph1.Visible = False
        _ChartJaw_0.Visible = False
        _ChartJaw_1.Visible = False
        TDBNumbersChart.Visible = False
        TDBNumbersChart2.Visible = False
        Frame1.Visible = False
        Teeth1.Visible = False
        cmdPrevious.Visible = False
        cmdNext.Visible = False

        Select Case opEnumView
            Case clsUOPeriodontal.EnumView.opVisualTeeth
                TabStrip1.Visible = bShow
                VisualTeeth1.Visible = bShow
                VisualTeeth1.BringToFront()
                If bShow = True Then
                    ' Notes are shown only when the notes toggle (menu or ext/intoral button) has
                    ' set bParodNotes.
                    If bParodNotes = True Then
                        TabStrip2.Visible = bShow
                        rtb.Visible = bShow
                        rtb.BringToFront()
                        ' cmdGetText stays hidden on notes tabs 0 and 1, the tabs chosen for
                        ' ExtOral and IntOral text; it appears only on the later tabs.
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
                    ' The scrollbar is shown only when bShowScroll is set, but it is always hidden
                    ' when the bar chart is hidden.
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
                ' Matches lblDate1's background so the frame sits with the date labels.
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
    ''' An unsaved examination is marked by "-1" in the first tab's Tag. Only tab 0 is checked, so a
    ''' new examination must always sit in the first tab.
    ''' </summary>
    Private Function IsPerioNew() As Boolean
        If TabStrip1.TabPages.Item(0).Tag = "-1" Then
            IsPerioNew = True
        Else
            IsPerioNew = False
        End If
    End Function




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













    Private Sub tsToothDeep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsToothDeep.Click
        ' A new frmTeeth is created on every switch-on. Switching off closes it and drops the
        ' reference.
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


    Private Sub mnuToolsAutomaticHalf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsAutomaticHalf.Click
        ' Flips the menu check, stores it as the AutomaticHalf setting and persists the whole
        ' settings group.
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
End Class
