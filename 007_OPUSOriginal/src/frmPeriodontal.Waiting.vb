' Left out: members of frmPeriodontal moved unchanged out of its pieces (the file each names); each waits for the first error named above it.
' Re-checked s8-clinical2 (with the other version's enum members and ParodGraph.MoveTo written, ParodGraph's waiting members back): 20 wait, all on BPerios.SaveData2 (BPerios.7.Forms.vb), which waits for SnomedCTStat (issue 37): SaveData calls it; the rest call SaveData directly or through HandleDirtyData/Save (ChangeView, TabStrip1_ClickEvent, FormActivate and the form's Load, PrintParod, the view buttons ...).
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.11.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    ''' <summary>
    ''' Loads the chart settings and picks the starting view from ParodPrintType. It then builds the
    ''' tabs and closes the form when there is nothing to show.
    ''' </summary>
    Private Sub frmPeriodontal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Any error jumps to ShowMessage, and the rest of Load does not run.
        On Error GoTo ErrorHandler

        bLoaded = True

        objPreDef = New clsUOPreDefText()
        PerioCol = New BPerios()

        With PerioCol
            .IniConnection2(OPUS.Original.modPeriodontal.objUOPeriodontal.Con)
            If CBool(.MyParodSettings(ParodSettings.eShowDifference).Value) = True Then
                tsShowDifference.Checked = True
            End If
            If CBool(.MyParodSettings(ParodSettings.eShowRed).Value) = True Then
                tsShowRed.Checked = True
            End If
            If CBool(.MyParodSettings(ParodSettings.eViewShowOneJaw).Value) = True Then
                mnuViewShowOneJaw.Checked = True
            End If
        End With

        mnuToolsAutomaticHalf.Checked = CBool(PerioCol.MyParodSettings(ParodSettings.eAutomaticHalf).Value)
        mnuToolsShowButtonPress.Checked = CBool(PerioCol.MyParodSettings(ParodSettings.eShowButtonPress).Value)

        ' The stored setting must be a valid index into tsScaleStart's items. Otherwise setting
        ' SelectedIndex throws and the error handler runs.
        tsScaleStart.SelectedIndex = CInt(PerioCol.MyParodSettings(ParodSettings.eAlwaysStartScalingAt).Value)

        Select Case modPeriodontal.objUOPeriodontal.ParodPrintType
            Case clsUOPeriodontal.EnumParodPrintType.opEpicriseVisualTeeth
                modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opVisualTeeth
                tsVisualteeth.Checked = True

            Case Else
                modPeriodontal.objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart
                tsBarchart.Checked = True

        End Select
        If modPeriodontal.objUOPeriodontal.ShowDeleted = True Then
            tsDeleted.Checked = True
        End If
        Translate() 'On Load

        ' ReDim (256) gives 257 slots, 0 to 256.
        ReDim strCompareData(256)
        ReDim strData(256)

        Select Case PrepareTabs()
            Case 2 'No perio exists yet
                ' This is set before Close so it is already in effect while the form closes.
                modPeriodontal.objUOPeriodontal.DontShowUnloadMessage = True
                MsgBox(UpgradeSupport.LoadResString("parod_252"), MsgBoxStyle.OkOnly)
                Me.Close()
                ' Exit Sub right after Close keeps the remaining load steps from running on a
                ' closing form.
                Exit Sub
            Case 0 'User cancel
                modPeriodontal.objUOPeriodontal.DontShowUnloadMessage = True
                MsgBox(UpgradeSupport.LoadResString("parod_253"), MsgBoxStyle.OkOnly)
                Me.Close()
                Exit Sub
        End Select

        If modPeriodontal.objUOPeriodontal.EpikrisPerioSpecialist > 0 Then
            ' For a referral letter the data is shown at once. Other cases rely on FormActivate.
            ShowData(True, True, True, True)
        End If
        FormActivate()
        Exit Sub

ErrorHandler:
        ShowMessage(Err, "Form_Load")
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    Public Sub FormActivate()
        Dim intSheetName As String
        On Error GoTo errHandler
        ' Only the first activation selects a tab and positions the cursor. Later activations
        ' reload only when the options were changed.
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
                    ' Tooth-by-tooth pocket entry and the perio probe start at the first position.
                    ' Every other method moves to the next one.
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
                ' With no examinations, NewPerioID is reset to 0 and the view is redrawn without
                ' resizing.
                objUOPeriodontal.NewPerioID = 0
                ShowData(True, False, True, True)
            Else
                ShowData()
            End If

        End If

        If Not PerioCol Is Nothing Then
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
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    ''' <summary>
    ''' Writes the current examination through PerioCol, creating it when the first tab still holds
    ''' "-1".
    ''' </summary>
    Private Sub SaveData()
        On Error GoTo ErrSaveData
        With objUOPeriodontal
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If IsPerioNew() = True Then
                ' Create a new Examination '
                .NewPerioID = PerioCol.SaveData2(IsPerioNew(), lngCurrentPerioIndex)
                ' The returned ID replaces the tab's "-1" Tag and becomes the current index, so
                ' the next save updates instead of inserting again.
                TabStrip1.TabPages.Item(intTabIndex).Tag = CStr(.NewPerioID)
                lngCurrentPerioIndex = .NewPerioID
            Else
                ' Update the current Examination '
                PerioCol.SaveData2(IsPerioNew(), lngCurrentPerioIndex)
            End If

            'Reset Dirty to false for all items of all instances of BPerio.
            For Each ob As BPerio In PerioCol
                ' Flags are cleared only after SaveData2 returns. If it raises, the handler runs
                ' and every item keeps its dirty flag.
                ob.IsDirty = False
                For Each o As BTooth In ob
                    o.IsDirty = False
                Next o
            Next ob
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End With
        Exit Sub
ErrSaveData:
        ShowMessage(Err, "SaveData")
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    Private Sub mnuToolsOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuToolsOptions.Click
        Dim oFrm As frmPeriodontalOptions
        Dim strPerioID As String
        Dim bIsDirty As Boolean

        bOptions = True
        SetFormOnTopStatus(False)
        oFrm = New frmPeriodontalOptions
        oFrm.bOptions = bOptions
        oFrm.PerioCol = PerioCol
        ' The bar, numbers and visual-teeth views use the selected tab's registration type. Other
        ' views use the first item in PerioCol.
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
        ' Pending changes are handled first, and the result decides whether the type options stay
        ' editable.
        bIsDirty = HandleDirtyData()
        If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then
            ' Registration type and examination depth can be changed only in the bar chart, on an
            ' unsaved ("-1") registration with no pending changes. Every other view locks them.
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

        ShowData(True, True, True, True)
        ' The view is redrawn again only when the dialog ends with OK.
        If oFrm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ShowData(True, True, True, True)
        End If
        bOptions = oFrm.bOptions
        ' Drops the dialog's reference to the shared collection once the dialog is done with it.
        oFrm.PerioCol = Nothing
        oFrm = Nothing
        SetFormOnTopStatus(True)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    Private Sub tsDeleted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsDeleted.Click
        If tsDeleted.Checked = False Then
            tsDeleted.Checked = True
            objUOPeriodontal.ShowDeleted = True
        Else
            tsDeleted.Checked = False
            objUOPeriodontal.ShowDeleted = False
        End If
        ' Pending changes are dealt with before the tabs are rebuilt under the new filter.
        HandleDirtyData()
        Select Case PrepareTabs()
            Case modPeriodontal.enumPrepareTabs.NR_NO_PERIODONTITIS
                ShowData(True, False, False, True)
            ' If the new filter leaves only deleted registrations, the user is told and
            ' ShowDeleted and the button flip back. The tabs are not prepared again.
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
End Class

Partial Friend Class frmPeriodontal
    ' From RALLAVIK/Original/frmPeriodontal.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
	''' <summary>
	''' Returns True only when changes were found and the user chose to save. It returns False when
	''' nothing is dirty, when changes are discarded, or on an error.
	''' </summary>
	Private Function HandleDirtyData() As Boolean
		'Purpose : Check if there is any unsaved data
		'         and ask if we want to discard before reading in new data
		On Error GoTo Err_Renamed
		Dim i As Short
		Dim obj As BPerio
		Dim m As BPerios
    Dim iperio As Integer
    Dim bIsDirty As Boolean
    m = PerioCol
    For iperio = 1 To m.Count
      obj = m.Item(iperio)
      If obj.IsDirty Then
        bIsDirty = True
      Else
        i = 1
        ' The tooth items 1 to 32 are checked, and the loop stops at the first dirty one.
        Do While i <= 32 And bIsDirty = False
          If obj.Item(i).IsDirty Then
            bIsDirty = True
          End If
          i = i + 1
        Loop
      End If
      obj = Nothing
      ' One dirty record is enough to ask, so the rest are not scanned.
      If bIsDirty = True Then Exit For
    Next iperio
    m = Nothing

    If bIsDirty = False Then Exit Function

    'Unsaved data
    SetFormOnTopStatus(False)
    ' CStr of the result gives its number, so Val compares it with Yes.
    If Val(CStr(VB.MsgBox(UpgradeSupport.LoadResString("parod_237"), CType(VB.MsgBoxStyle.YesNo + VB.MsgBoxStyle.Question, VB.MsgBoxStyle), Nothing))) = MsgBoxResult.Yes Then
      SaveData()
      HandleDirtyData = True
    Else
      ' Answering No clears every dirty flag, so the same changes are not asked about again.
      For Each obj In PerioCol
        obj.IsDirty = False
        Dim objTooth As BTooth
        For Each objTooth In obj
          objTooth.IsDirty = False
        Next objTooth
      Next obj
    End If
    SetFormOnTopStatus(True)
		Exit Function
Err_Renamed: 
		ShowMessage(Err, "HandleDirtyData")

	End Function
End Class

Partial Friend Class frmPeriodontal
    ' From RALLAVIK/Original/frmPeriodontal.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
	Private Sub ChangeView(ByVal bButtonChecked As Boolean, ByVal opEnumView As clsUOPeriodontal.EnumView)
		On Error GoTo Err_Renamed

		'Purpose : Change to selected view
		'Input   : bButtonChecked
		'          or opEnumView
		'
		HandleDirtyData()

		objUOPeriodontal.ParodView = opEnumView
    If bButtonChecked = True Then
      Select Case opEnumView
        Case clsUOPeriodontal.EnumView.opLineChart, clsUOPeriodontal.EnumView.opVisualTeeth

          ' Line chart, visual teeth and tooth history show no provider and disable the label.
          tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": []"
          tsProvider.Enabled = False

        Case clsUOPeriodontal.EnumView.opNrChart

          tsProvider.Enabled = True
          ' The row is the selected perio tab and column 2 is passed to GetEmployeeNo. With no tab
          ' selected or a missing row, the error goes to ShowMessage.
          tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": [" & GetEmployeeNo(CInt(varPerioIDDateArray(CStr(TabStrip1.SelectedIndex), 2))) & "]"
        Case clsUOPeriodontal.EnumView.opToothHistory


          tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": []"
          tsProvider.Enabled = False

        Case Else

          tsProvider.Enabled = True
          tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": [" & GetEmployeeNo(CInt(varPerioIDDateArray(CStr(TabStrip1.SelectedIndex), 2))) & "]"
      End Select

      EnableControls(bButtonChecked, objUOPeriodontal.ParodView)
      ShowControls(objUOPeriodontal.ParodView, True)
      ShowData(True, True, True, True)
    Else
      ' When unchecking, only the controls are updated; the data is not redrawn.
      EnableControls(bButtonChecked, objUOPeriodontal.ParodView)
      ShowControls(objUOPeriodontal.ParodView, False)
    End If
    Exit Sub

Err_Renamed:
    ShowMessage(Err, "ChangeView")

  End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    Private Sub frmPeriodontal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' Opens help topic "129" and skips all other key handling.
            OPUS.BusinessLogic.Controllers.HelpActivator.ShowHelp(Me, "129")
            Exit Sub
        End If
        If (e.KeyCode = System.Windows.Forms.Keys.Tab) Then
            ' Tab always reaches the input handler, even when the view is 0. CShort(e.Shift) is -1
            ' when Shift is held and 0 otherwise.
            UserInputData(-1, CShort(e.KeyCode), CShort(e.Shift))
        ElseIf objUOPeriodontal.ParodView And ts0.Enabled And Not e.Control Then
            ' Pressing Shift alone does nothing, so it does not count as an entry.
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
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.6.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    ''' <summary>
    ''' Handles the tab being left where allowed, loads the new examination in the current view, and
    ''' sets the provider label. The notes are editable only when the examination's notes are not
    ''' locked.
    ''' </summary>
    Private Sub TabStrip1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TabStrip1.Click

        PerformanceLogger.Instance.FeatureStarted("Periodontic chart - tab", "TabStrip1_ClickEvent")

        On Error GoTo pErr

        Me.Cursor = Cursors.WaitCursor

        ' Until it is reset below, intTabIndex refers to the tab being left, so its unsaved data
        ' is handled before the new tab is loaded.
        If Not PreviousTab Is Nothing Then intTabIndex = CShort(PreviousTab.TabIndex)

        If objUOPeriodontal.ParodView = clsUOPeriodontal.EnumView.opBarChart Then

            ' Unsaved changes are handled only when that examination's notes are not locked. The
            ' tab text must parse as a date, or CDate raises and the handler jumps to pErr.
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

            ' Row i of varPerioIDDateArray must belong to tab i. Column 2 holds the value passed
            ' to GetEmployeeNo.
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

        If bParodNotes = True Then

            If IsNotesLocked2(CDate(TabStrip1.SelectedTab.Text)) = False Then
                rtb.ReadOnly = False
                rtb.BackColor = System.Drawing.Color.White
                cmdGetText.Enabled = True
            Else
                rtb.ReadOnly = True
                ' &H8000000F is the system button-face colour, shown while the notes are
                ' read-only.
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
            ' While the teeth window is minimized, only its caption is updated with the
            ' examination date.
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

pErr:
        ' Keeps intTabIndex on the current selection even after a failure.
        intTabIndex = CShort(Me.TabStrip1.SelectedIndex)
        Dim s As String = "TabStrip1_Click"
        ShowMessage(Err, s)
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    Private Sub tsSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSaveClose.Click
        ' Only SaveData runs here, with no reload, because the form closes straight after.
        SaveData()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Every close path sets okToClose before calling Close.
        okToClose = True
        Close()
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    ''' <summary>
    ''' Saves, then reloads the registration list so tab Tags and PerioCol match the stored data.
    ''' </summary>
    Private Sub Save()

        SaveData()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim lngToActivate As Integer
        With objUOPeriodontal
            PerioCol.GetIDDateEmployeeID3(varPerioIDDateArray, objUOPeriodontal.CustomerID, objUOPeriodontal.EmployeeID, objUOPeriodontal.OnlyShow, 0)
            ' Once a new examination is stored, the first tab gets its real ID instead of "-1", so
            ' IsPerioNew turns False.
            TabStrip1.TabPages(0).Tag = CStr(varPerioIDDateArray(0, 0))
            ' The tab to the right of the selected one is loaded alongside it. With a single
            ' registration, or the last tab selected, -1 is passed so nothing extra is loaded.
            If PerioCol.Count > 1 And TabStrip1.SelectedIndex + 1 < TabStrip1.TabPages.Count Then
                lngToActivate = TabStrip1.TabPages(TabStrip1.SelectedIndex + 1).Tag
            Else
                lngToActivate = "-1"
            End If
            PerioCol.GetData(.CustomerID, .EmployeeID, True, CStr(TabStrip1.SelectedTab.Tag), lngToActivate, -1, objUOPeriodontal.ToothSystem)

            'Reset some variables later used
            OverRideToothStatus()

            SetText()
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    Private Sub ControlKeyDown(ByVal KeyCode As System.Windows.Forms.Keys, ByVal Shift As System.Windows.Forms.Keys)
        Select Case KeyCode
            Case System.Windows.Forms.Keys.S 'save
                Save()
            Case System.Windows.Forms.Keys.U 'print
                PrintView()
        End Select
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.12.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    Private Sub frmPeriodontal_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel

        On Error GoTo errHandler

        ' Lets pending window messages finish before state is torn down.
        System.Windows.Forms.Application.DoEvents()

        ' Must be set before HandleDirtyData, so that PrepareTabs will not rebuild the tabs while
        ' the form is closing.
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
        ' Array.Clear zeroes the elements but keeps the arrays allocated. The string arrays are
        ' released instead.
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
        MsgBox(Err.Description & " frmPeriodontal: Form_QueryUnload")
        Err.Clear()
        ' Cancel holds the value the event arrived with, so an error during cleanup does not stop
        ' the form from closing.
        eventArgs.Cancel = Cancel
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.6.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    ''' <summary>
    ''' -1 prints every tab. Otherwise only tabs whose Tag equals lngPerioID are printed, and tabs
    ''' tagged "-1" are skipped. The selection stays on the last tab loaded.
    ''' </summary>
    Public Sub PrintParod(Optional ByRef lngPerioID As Integer = -1)
        'If PerioID is chosen then that one is printed, default: all are printed
        Dim i As Short

        With TabStrip1

            For i = 0 To .TabPages.Count - 1
                If lngPerioID = -1 Then
                    intTabIndex = i
                    .SelectedIndex = i
                    ' Setting SelectedIndex does not raise Click, so the handler is called
                    ' directly to load the examination before PrintView.
                    TabStrip1_ClickEvent(.TabPages(i), New System.EventArgs())
                    PrintView()
                ElseIf .TabPages(i).Tag <> "-1" And .TabPages(i).Tag = lngPerioID Then
                    .SelectedIndex = i
                    TabStrip1_ClickEvent(.TabPages(i), New System.EventArgs())
                    PrintView()
                End If
            Next i
        End With
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    ''' <summary>
    ''' Close buttons are disabled for the whole save and reload so the form cannot be closed
    ''' halfway through.
    ''' </summary>
    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click, tsSave.Click
        tsSaveClose.Enabled = False
        tsClose.Enabled = False
        Save()
        tsClose.Enabled = True
        tsSaveClose.Enabled = True
    End Sub
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
    Private Sub tsBarchart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBarchart.Click
        ' The view buttons act as a radio group. Clicking the active one unchecks it, and
        ' ChangeView then gets False for that view.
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
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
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
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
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
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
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
End Class

Partial Friend Class frmPeriodontal
    ' From frmPeriodontal.frm.vb; waits for: BPerios.SaveData2 (SnomedCTStat), itself or through SaveData (second line).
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
