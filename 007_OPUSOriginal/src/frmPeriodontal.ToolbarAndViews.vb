' Backs the periodontal chart form's toolbar, tab strips and view switching. Each numbered toolbar
' button checks the graph's status, selected tooth and examination type. When those allow it, the
' button stays visibly pressed for about half a second and then passes a key code to
' ValidateKeyPress, so a click is handled the same way as a typed key. Before ChangeView switches
' the view it calls HandleDirtyData, which either saves unsaved exam records or clears their dirty
' flags. ChangeView then sets the provider label, enables and shows the controls for the view, and
' redraws the data.
Option Strict Off
Option Explicit On

Imports OPUS.Original
Imports VB = Microsoft.VisualBasic

Namespace Global.OPUS.Original
Partial Friend Class frmPeriodontal
  Inherits System.Windows.Forms.Form

	''' <summary>
	''' Numbers the eight tooth surfaces from 1 to 8, so a surface can be used directly as a small
	''' integer index.
	''' </summary>
	Private Enum EnumSurface
		opDB = 1
		opB = 2
		opMB = 3
		opDL = 4
		opL = 5
		opML = 6
		opD = 7
		opM = 8
	End Enum
	''' <summary>
	''' The toolbar handlers below compare against ParodGraph.EnumExamine rather than this enum, so
	''' changing values here does not affect those checks.
	''' </summary>
	Public Enum EnumExamine
		opExPocket = 1
		opExPlaque = 2
		opExBleeding = 3
		opExRet = 4
		opExInv = 5
		opExAdvInv = 6
		opExMob = 7
		opExPLI = 8
		opExGI = 9
		opExStatus = 10
		opExToothName = 11
		opExSuppuration = 12
		opExSubCalculus = 13
		opExSupraCalculus = 14
		' Dental findings of another version that GetSurface and ValidateSpeech read; no chart cell of this
		' version carries them: the next free values.
		opExExtraction = 15
		opExCariesDentine = 16
		opExRoot = 17
		opExPin = 18
		opExPontic = 19
		opExCalculus = 20
		opExFistula = 21
	End Enum










	Private Sub TabStrip2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabStrip2.SelectedIndexChanged
		On Error Resume Next

		'--------------------------------------------------
		'Purpose: Let user choose at which row he wants to
		'         replace text in perio tabstrip
		'Input  : None
		Select Case TabStrip2.SelectedIndex
			' The first two tabs do not offer the get-text button. Every later tab shows it and
			' brings it in front of any control that overlaps it.
			Case 0, 1
				cmdGetText.Visible = False
			Case Else
				cmdGetText.Visible = True
				cmdGetText.BringToFront()
		End Select

		' SetText runs for every tab after the button is set up. Because On Error Resume Next is
		' active, any failure here or below is skipped silently.
		SetText()

    ' Focus only moves to the text box when it is visible and editable.
    If CType(rtb.Visible, Boolean) And Not rtb.ReadOnly Then
			rtb.Focus()
		End If

	End Sub


	Private Sub txtSpeech_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpeech.Leave
		txtSpeech.Text = ""
	End Sub

	''' <summary>
	''' Marking Tab as an input key makes the graph control receive the Tab keystroke itself,
	''' instead of WinForms moving focus to the next control.
	''' </summary>
	Private Sub PreviewKeyDownParod(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles ParodGraph1.PreviewKeyDown
		Dim KeyCode As Keys = e.KeyCode
		Select Case KeyCode
			Case System.Windows.Forms.Keys.Tab
				e.IsInputKey = True
		End Select
	End Sub

	Private Sub TabStrip1_Deselected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabStrip1.Deselected
		' Remembers the tab being left, so later code can compare it with the newly selected tab.
		PreviousTab = e.TabPage
	End Sub

	Private Sub ts7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts7.Click
		' And binds tighter than Or here. The button acts when the status is unprotected, missing
		' or bridge and a tooth is selected (number not 0). It also acts when the exam type is PLI
		' or GI and the current tooth number is 18.
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			ts7.Checked = True
			Dim dTimer As Object
			' Spins for half a second on the Timer clock so the checked state stays visible before
			' it is cleared. The form does not process other events during this wait.
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			ts7.Checked = False
			' The values 103 to 105 sent by ts7 to ts9 equal Keys.NumPad7 to NumPad9, so these
			' buttons act like keypad digits.
			ValidateKeyPress(103, -1)
		End If
	End Sub

	Private Sub ts8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts8.Click
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			ts8.Checked = True
			Dim dTimer As Object
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			ts8.Checked = False
			ValidateKeyPress(104, -1)
		End If
	End Sub

	Private Sub ts9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts9.Click
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			ts9.Checked = True
			Dim dTimer As Object
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			ts9.Checked = False
			ValidateKeyPress(105, -1)
		End If
	End Sub

	Private Sub ts10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts10.Click
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			ts10.Checked = True
			Dim dTimer As Object
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			ts10.Checked = False
			' ts10 to ts12 send the letters A to C, with the same -1 second argument as the digit
			' buttons.
			ValidateKeyPress(Keys.A, -1)
		End If
	End Sub

	Private Sub ts11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts11.Click
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			ts11.Checked = True
			Dim dTimer As Object
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			ts11.Checked = False
			ValidateKeyPress(Keys.B, -1)
		End If
	End Sub

	Private Sub ts12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts12.Click
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			ts12.Checked = True
			Dim dTimer As Object
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			ts12.Checked = False
			ValidateKeyPress(Keys.C, -1)
		End If
	End Sub

	Private Sub tsBlood_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBlood.Click
		If (ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.eGraphUnprotected Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphMissing Or ParodGraph1.intCurrentStatus = ParodGraph.EnumGraphStatus.EGraphBridge) And ParodGraph1.intCurrentToothNumber <> 0 Or (ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExPLI Or ParodGraph1.intExamineType = ParodGraph.EnumExamine.opExGI) And ParodGraph1.intCurrentToothNumber = 18 Then
			tsBlood.Checked = True
			Dim dTimer As Object
			dTimer = VB.Timer
			Do While VB.Timer <= dTimer + 0.5
			Loop 
			tsBlood.Checked = False
			' Sends the same key as ts11 (B) but with 1 as the second argument instead of -1, so
			' ValidateKeyPress can tell the two buttons apart.
			ValidateKeyPress(Keys.B, 1)
		End If
	End Sub

	Private Sub tsScaleStart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsScaleStart.SelectedIndexChanged
		On Error Resume Next

		'Saving selected value in settings
		'---------------------------------
		If bIsFinishLoading Then
			' The scale is stored as the selected combo index itself and is also copied to the
			' graph as a Short. The combo order must therefore match the graph's ScaleStart
			' values.
			Me.PerioCol.MyParodSettings.Item(ParodSettings.pocketMeasurmentSystem).Value = Me.tsScaleStart.SelectedIndex

			ParodGraph1.ScaleStart = CShort(Me.tsScaleStart.SelectedIndex)
			ShowData(False, False, True, False)


			PerioCol.Setting.SaveSettingGroup(PerioCol.MyParodSettings)

			ParodSetFocus()
		End If

	End Sub

	''' <summary>
	''' Returns True only when unsaved data was found and the user chose to save it. It returns
	''' False when nothing is dirty, when the user declines, or when an error occurs.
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
    ' A record counts as dirty if its own flag is set or any of its teeth 1 to 32 is dirty. The
    ' tooth scan is skipped when the record is already dirty, and the search stops at the first
    ' dirty record.
    For iperio = 1 To m.Count
      obj = m.Item(iperio)
      If obj.IsDirty Then
        bIsDirty = True
      Else
        i = 1
        Do While i <= 32 And bIsDirty = False
          If obj.Item(i).IsDirty Then
            bIsDirty = True
          End If
          i = i + 1
        Loop
      End If
      obj = Nothing
      If bIsDirty = True Then Exit For
    Next iperio
    m = Nothing

    If bIsDirty = False Then Exit Function

    'Unsaved data
    SetFormOnTopStatus(False)
    ' MsgBox returns a MsgBoxResult. CStr then Val turn it into its number, which is compared with
    ' Yes.
    If Val(CStr(VB.MsgBox(UpgradeSupport.LoadResString("parod_237"), CType(VB.MsgBoxStyle.YesNo + VB.MsgBoxStyle.Question, VB.MsgBoxStyle), Nothing))) = MsgBoxResult.Yes Then
      SaveData()
      HandleDirtyData = True
    Else
      ' Declining keeps the edits in memory but clears every record and tooth flag, so the same
      ' prompt will not appear again.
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

	Private Sub ChangeView(ByVal bButtonChecked As Boolean, ByVal opEnumView As clsUOPeriodontal.EnumView)
		On Error GoTo Err_Renamed

		'Purpose : Change to selected view
		'Input   : bButtonChecked
		'          or opEnumView
		'
		HandleDirtyData()

		' The view is stored before the branch, so an unchecked button also records it.
		objUOPeriodontal.ParodView = opEnumView
    If bButtonChecked = True Then
      Select Case opEnumView
        ' The line chart, visual teeth and tooth history views show an empty provider tag and
        ' disable the provider button.
        Case clsUOPeriodontal.EnumView.opLineChart, clsUOPeriodontal.EnumView.opVisualTeeth

          tsProvider.Text = UpgradeSupport.LoadResString("parod_244") & ": []"
          tsProvider.Enabled = False

        Case clsUOPeriodontal.EnumView.opNrChart

          tsProvider.Enabled = True
          ' The provider number comes from column 2 of varPerioIDDateArray, looked up by the
          ' selected exam tab's index as a string, and is passed to GetEmployeeNo.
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
      ' Only a checked button reloads all data. An unchecked button just updates control state and
      ' visibility.
      ShowData(True, True, True, True)
    Else
      EnableControls(bButtonChecked, objUOPeriodontal.ParodView)
      ShowControls(objUOPeriodontal.ParodView, False)
    End If
    Exit Sub

Err_Renamed:
    ShowMessage(Err, "ChangeView")

  End Sub
End Class
End Namespace
