' Handles the Journal form's diagnosis buttons, treatment menus and toggle check boxes. Each
' diagnosis button and each menu handler passes a fixed numeric code to InitNyJrLn. The diagnosis
' buttons share one MouseDown handler that picks the code from the clicked control's Name and then
' refreshes every open Journal form. GLBLong is shared state: UtfM sets it to 1 and every
' diagnosis MouseDown resets it to 0 before dispatching. Menu Popup handlers forward to the
' matching Click handler, and the hover and check handlers change at most a control's colors.
Imports OPUS.Global

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase
#Region "Journal "


















    ''' <summary>
    ''' Sets the shared GLBLong to 1; cmdDiag_MouseDown sets it back to 0, so its value shows which
    ''' of the two ran last.
    ''' </summary>
    Friend Sub UtfM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UtfM.Click
        GLBLong = 1
    End Sub
    ''' <summary>
    ''' Opening the UtfM menu runs exactly the same code as clicking it.
    ''' </summary>
    Friend Sub UtfM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UtfM.Popup
        UtfM_Click(eventSender, eventArgs)
    End Sub


    ''' <summary>
    ''' sender is typed Object, so BackColor and ForeColor are resolved by late binding at run time;
    ''' a sender without those properties throws MissingMemberException here rather than failing to
    ''' compile. With no Handles clause, it runs only when attached with AddHandler or called
    ''' directly.
    ''' </summary>
    Private Sub cmdDiag_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = System.Drawing.SystemColors.ControlLightLight
        sender.ForeColor = System.Drawing.SystemColors.HotTrack
    End Sub

    ''' <summary>
    ''' Restores the system default colors set aside by cmdDiag_MouseEnter; both must touch the same
    ''' two properties, or a button keeps part of its hover highlight after the mouse leaves.
    ''' </summary>
    Private Sub cmdDiag_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = System.Drawing.SystemColors.Control
        sender.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub

    ''' <summary>
    ''' Same body and late binding as cmdDiag_MouseEnter, and likewise has no Handles clause.
    ''' </summary>
    Private Sub cmdUtf_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = System.Drawing.SystemColors.ControlLightLight
        sender.ForeColor = System.Drawing.SystemColors.HotTrack
    End Sub

    ''' <summary>
    ''' Undoes cmdUtf_MouseEnter by restoring the same two system colors.
    ''' </summary>
    Private Sub cmdUtf_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = System.Drawing.SystemColors.Control
        sender.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub
    ''' <summary>
    ''' One handler serves all seven chkVis1 boxes. Only CheckState.Checked takes the first branch,
    ''' so both unchecked and indeterminate boxes become transparent.
    ''' </summary>
    Private Sub chkVis1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVis1_1.CheckedChanged, chkVis1_2.CheckedChanged, chkVis1_3.CheckedChanged, chkVis1_4.CheckedChanged, chkVis1_5.CheckedChanged, chkVis1_6.CheckedChanged, chkVis1_7.CheckedChanged
        If sender.CheckState = System.Windows.Forms.CheckState.Checked Then
            sender.BackColor = System.Drawing.SystemColors.ControlDark
        Else
            sender.BackColor = System.Drawing.Color.Transparent
        End If
    End Sub

    Private Sub chkVis1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVis1_1.MouseEnter, chkVis1_2.MouseEnter, chkVis1_3.MouseEnter, chkVis1_4.MouseEnter, chkVis1_5.MouseEnter, chkVis1_6.MouseEnter, chkVis1_7.MouseEnter

    End Sub

    Private Sub chkVis1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVis1_1.MouseLeave, chkVis1_2.MouseLeave, chkVis1_3.MouseLeave, chkVis1_4.MouseLeave, chkVis1_5.MouseLeave, chkVis1_6.MouseLeave, chkVis1_7.MouseLeave

    End Sub
    ''' <summary>
    ''' Same coloring rule as chkVis1_CheckedChanged, applied to the sixteen chkVis2 boxes.
    ''' </summary>
    Private Sub chkVis2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVis2_1.CheckedChanged, chkVis2_2.CheckedChanged, chkVis2_3.CheckedChanged, chkVis2_4.CheckedChanged, chkVis2_5.CheckedChanged, chkVis2_6.CheckedChanged, chkVis2_7.CheckedChanged, chkVis2_8.CheckedChanged, chkVis2_9.CheckedChanged, chkVis2_10.CheckedChanged, chkVis2_11.CheckedChanged, chkVis2_12.CheckedChanged, chkVis2_13.CheckedChanged, chkVis2_14.CheckedChanged, chkVis2_15.CheckedChanged, chkVis2_16.CheckedChanged
        If sender.CheckState = System.Windows.Forms.CheckState.Checked Then
            sender.BackColor = System.Drawing.SystemColors.ControlDark
        Else
            sender.BackColor = System.Drawing.Color.Transparent
        End If
    End Sub

    Private Sub chkVis2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVis2_1.MouseEnter, chkVis2_2.MouseEnter, chkVis2_3.MouseEnter, chkVis2_4.MouseEnter, chkVis2_5.MouseEnter, chkVis2_6.MouseEnter, chkVis2_7.MouseEnter, chkVis2_8.MouseEnter, chkVis2_9.MouseEnter, chkVis2_10.MouseEnter, chkVis2_11.MouseEnter, chkVis2_12.MouseEnter, chkVis2_13.MouseEnter, chkVis2_14.MouseEnter, chkVis2_15.MouseEnter, chkVis2_16.MouseEnter

    End Sub

    Private Sub chkVis2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVis2_1.MouseLeave, chkVis2_2.MouseLeave, chkVis2_3.MouseLeave, chkVis2_4.MouseLeave, chkVis2_5.MouseLeave, chkVis2_6.MouseLeave, chkVis2_7.MouseLeave, chkVis2_8.MouseLeave, chkVis2_9.MouseLeave, chkVis2_10.MouseLeave, chkVis2_11.MouseLeave, chkVis2_12.MouseLeave, chkVis2_13.MouseLeave, chkVis2_14.MouseLeave, chkVis2_15.MouseLeave, chkVis2_16.MouseLeave

    End Sub

    Private Sub cmdFunn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFunn1.MouseEnter

    End Sub
    Private Sub cmdFunn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFunn1.MouseLeave

    End Sub
    Private Sub cmdTerapi_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTerapi1.MouseEnter

    End Sub
    Private Sub cmdTerapi_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTerapi1.MouseLeave

    End Sub


#End Region




    ''' <summary>
    ''' Dispatch is by the control's Name string, so a renamed cmdDiag button matches no Case
    ''' without any error. Such a button still resets GLBLong and still refreshes the Journal forms
    ''' below.
    ''' </summary>
    Private Sub cmdDiag_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdDiag7.MouseDown, cmdDiag6.MouseDown, cmdDiag5.MouseDown, cmdDiag4.MouseDown, cmdDiag3.MouseDown, cmdDiag2.MouseDown, cmdDiag16.MouseDown, cmdDiag15.MouseDown, cmdDiag14.MouseDown, cmdDiag13.MouseDown, cmdDiag12.MouseDown, cmdDiag11.MouseDown, cmdDiag10.MouseDown, cmdDiag9.MouseDown, cmdDiag8.MouseDown, cmdDiag1.MouseDown
        Dim TempForm As Form
        Try
            ' Reset on every press before any case runs, so GLBLong is 0 during the dispatched
            ' calls even if UtfM_Click set it to 1 earlier.
            GLBLong = 0
            ' Never changed below, so DoRefreshDentalForms runs once for each matching Journal
            ' form.
            Dim TailtUpdate As Boolean = True
            Select Case eventSender.Name
                Case "cmdDiag1"
                    InitNyJrLn(12600, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag2"
                    InitNyJrLn(12200, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag3"
                    InitNyJrLn(12300, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag4"
                    InitNyJrLn(12500, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag5"
                    InitNyJrLn(10400, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag6"
                    InitNyJrLn(25500, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag7"
                    InitNyJrLn(12400, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag8"
                    ' The TraumeUsesLHPR record setting picks the path: when false, 12100 goes to
                    ' InitNyJrLn like the other buttons; when true, Start_Traume gets 12101
                    ' instead.
                    If Not _recordSettings.Item(OPUS.Main.RecordSettings.TraumeUsesLHPR).ValueToBool() Then
                        InitNyJrLn(12100, 0, False, 0, Nothing, 0, 1, Nothing)
                    Else
                        Start_Traume(12101)
                    End If
                Case "cmdDiag9"
                    ' VB's And does not short-circuit, so ToothChoosen(10100) is evaluated on
                    ' every press, not only on right clicks. A right click with no tooth chosen
                    ' for 10100 calls SetNewTooth. A left click, or a right click when a tooth is
                    ' already chosen, falls through to InitNyJrLn.
                    If eventArgs.Button = System.Windows.Forms.MouseButtons.Right And Not JOURNAL1.ToothChoosen(10100) Then
                        JOURNAL1.SetNewTooth(10100)
                    Else
                        InitNyJrLn(10100, 0, False, 0, Nothing, 0, 1, Nothing)
                    End If
                    ' Runs after either branch, once the tooth state may have changed.
                    ResizeTeethBoxes()
                Case "cmdDiag10"
                    InitNyJrLn(10200, 0, False, 0, Nothing, 0, 1, Nothing)
                    ResizeTeethBoxes()
                Case "cmdDiag11"
                    ' In gradertKariesModus this button opens the KariesM menu instead of calling
                    ' InitNyJrLn directly.
                    If gradertKariesModus Then
                        If UpgradeSupport.OpusLang = 1 Then
                            _mKaries_5.Visible = False
                        End If
                        ' The menu is anchored at the button's right edge. For a button 80 pixels
                        ' wide it opens at (80, 0) in button coordinates, beside the top-right
                        ' corner.
                        KariesM.Show(cmdDiag11, New System.Drawing.Point(cmdDiag11.Width, 0))
                        System.Windows.Forms.Application.DoEvents()
                        ' Leaving here skips the refresh loop below, so no Journal form is redrawn
                        ' on this path.
                        Exit Sub
                    Else
                        InitNyJrLn(10000, 0, False, 0, Nothing, 0, 1, Nothing)
                    End If
                Case "cmdDiag12"
                    InitNyJrLn(11000, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag13"
                    InitNyJrLn(10500, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag14"
                    InitNyJrLn(10600, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag15"
                    InitNyJrLn(10300, 0, False, 0, Nothing, 0, 1, Nothing)
                Case "cmdDiag16"
                    InitNyJrLn(12000, 0, False, 0, Nothing, 0, 1, Nothing)
            End Select
            ' The body acts on each open form named Journal. Forms that need Invoke are
            ' skipped.
            For Each TempForm In System.Windows.Forms.Application.OpenForms
                With TempForm
                    If Not TempForm.InvokeRequired Then
                        If TempForm.Name = "Journal" Then
                            ' DirectCast assumes every form named Journal is of type Journal. Any
                            ' other form with that Name raises InvalidCastException, which is
                            ' caught below and passed to HandleError.
                            DirectCast(TempForm, Journal).VisTenner()
                            DirectCast(TempForm, Journal).VelgFraBase(True, False)
                            ' Passes Me, the form whose button was pressed, not TempForm, so with
                            ' several Journal forms open the same call repeats once per form.
                            If TailtUpdate Then OPUS.Global.OpusGlobal.Instance().DoRefreshDentalForms(Me, True, False)
                        End If
                    End If
                End With
            Next
        Catch myError As Exception
            ' Any exception from dispatch or refresh ends the handler here; steps already
            ' completed, such as the InitNyJrLn call, are not undone.
            HandleError(myError)
        End Try
    End Sub

    ''' <summary>
    ''' Each T menu Click handler passes one fixed code to InitNyJrLn with the same remaining
    ''' arguments the diagnosis buttons use. Unlike cmdDiag_MouseDown, it neither resets GLBLong nor
    ''' refreshes the open Journal forms.
    ''' </summary>
    Friend Sub TFasadeM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TFasadeM.Click
        InitNyJrLn(20200, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub TFissurM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TFissurM.Click
        InitNyJrLn(21100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub TGullM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TGullM.Click
        InitNyJrLn(20400, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub TImplantatM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TImplantatM.Click
        InitNyJrLn(20950, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub TKroneM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TKroneM.Click
        InitNyJrLn(20500, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub TMidlM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TMidlM.Click
        InitNyJrLn(21200, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub TPorsM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TPorsM.Click
        InitNyJrLn(20300, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Friend Sub TProteseM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TProteseM.Click
        InitNyJrLn(20800, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ''' <summary>
    ''' Uses the same code, 12100, as cmdDiag8 when TraumeUsesLHPR is false. This handler and the U
    ''' handlers below take no parameters and have no Handles clause, so they run only when called
    ''' directly.
    ''' </summary>
    Private Sub TraumeM_Click()
        InitNyJrLn(12100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Private Sub UDivM_Click()
        InitNyJrLn(24100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Private Sub UEndoM_Click()
        InitNyJrLn(29400, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Private Sub UFissM_Click()
        InitNyJrLn(25100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Private Sub UKirurgiM_Click()
        InitNyJrLn(28100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Private Sub UOralM_Click()
        InitNyJrLn(29000, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Private Sub UPerioM_Click()
        InitNyJrLn(27000, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Private Sub UsM_Click()
        InitNyJrLn(24000, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    Private Sub UTraumeM_Click()
        InitNyJrLn(24400, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

    ''' <summary>
    ''' Popup forwards to the Click handler, so merely opening TFasadeM calls InitNyJrLn with 20200,
    ''' the same as a click.
    ''' </summary>
    Friend Sub TFasadeM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TFasadeM.Popup
        TFasadeM_Click(eventSender, eventArgs)
    End Sub

    Friend Sub TFissurM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TFissurM.Popup
        TFissurM_Click(eventSender, eventArgs)
    End Sub

    Friend Sub TGullM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TGullM.Popup
        TGullM_Click(eventSender, eventArgs)
    End Sub

    Friend Sub TImplantatM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TImplantatM.Popup
        TImplantatM_Click(eventSender, eventArgs)
    End Sub

    Friend Sub TKroneM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TKroneM.Popup
        TKroneM_Click(eventSender, eventArgs)
    End Sub

    Friend Sub TMidlM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TMidlM.Popup
        TMidlM_Click(eventSender, eventArgs)
    End Sub

    Friend Sub TPorsM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TPorsM.Popup
        TPorsM_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Follows the same forwarding pattern as the other Popup handlers; opening TProteseM passes
    ''' 20800.
    ''' </summary>
    Friend Sub TProteseM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TProteseM.Popup
        TProteseM_Click(eventSender, eventArgs)
    End Sub
End Class
