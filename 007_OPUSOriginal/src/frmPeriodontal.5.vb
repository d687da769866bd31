Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports OPUS.Rome.Service.ChartOfAccounts
Imports OPUS.Rome.Service.Invoicing
Imports OPUS.Rome.Service.Practice
Imports OPUS.Rome.Service.Patients
Imports OPUS.Rome.Service.Statistics
Imports OPUS.Rome.Service.Scheduling
Partial Friend Class frmPeriodontal
    Inherits System.Windows.Forms.Form

	'************************************************************
	' All objects submitted are by reference passed.
	'************************************************************
	' Global class objects


	''' <summary>
	''' Returns the localized name of the surface for a cell and row of the chart. Combinations that
	''' match no case return Nothing.
	''' </summary>
	Private Function GetSurfaceName(ByVal opEnumTypeOfRegistration As modPeriodontal.EnumSurfaceMeasurement, ByVal opEnumExamine As EnumExamine, ByVal intCell As Short, ByVal intRow As Short, ByVal intToothNo As Short) As String
		
		On Error GoTo ErrorGetSurfaceName
		
		Select Case opEnumExamine
			
			' Investment and advanced investment have fixed names that do not depend on the
			' registration type.
			Case EnumExamine.opExInv
				GetSurfaceName = LoadResString("parod_" & "297")
				Exit Function
			Case EnumExamine.opExAdvInv
				Select Case intCell
					Case 1
						GetSurfaceName = LoadResString("parod_" & "296")
					Case 2
						GetSurfaceName = LoadResString("parod_" & "300")
					Case 3
						GetSurfaceName = LoadResString("parod_" & "298")
				End Select
				Exit Function
		End Select
		
		Select Case opEnumTypeOfRegistration
			Case EnumSurfaceMeasurement.op2Point
				Select Case intRow
					' Rows 1 and 4 share a name. Rows 2 and 3 are handled separately wherever they
					' differ.
					Case 1, 4
						GetSurfaceName = LoadResString("parod_" & "305")
					Case Else
						GetSurfaceName = LoadResString("parod_" & "306")
				End Select
			Case EnumSurfaceMeasurement.op4Point
				Select Case intCell
					Case 1
						Select Case intToothNo
							' Teeth 11 to 18 and 41 to 48 sit on the other side of the chart, so
							' cells 1 and 2 swap their names for them. With 6 points, cells 1 and
							' 3 swap instead.
							Case 11 To 18, 41 To 48
								Select Case intRow
									Case 1, 4
										GetSurfaceName = LoadResString("parod_" & "305")
									Case 2
										GetSurfaceName = LoadResString("parod_" & "303")
									Case 3
										GetSurfaceName = LoadResString("parod_" & "300")
								End Select
							Case Else
								Select Case intRow
									Case 1, 4
										GetSurfaceName = LoadResString("parod_" & "297")
									Case 2, 3
										GetSurfaceName = LoadResString("parod_" & "306")
								End Select
						End Select
					Case 2
						Select Case intToothNo
							Case 11 To 18, 41 To 48
								Select Case intRow
									Case 1, 4
										GetSurfaceName = LoadResString("parod_" & "297")
									Case 2, 3
										GetSurfaceName = LoadResString("parod_" & "306")
								End Select
							Case Else
								Select Case intRow
									Case 1, 4
										GetSurfaceName = LoadResString("parod_" & "305")
									Case 2
										GetSurfaceName = LoadResString("parod_" & "303")
									Case 3
										GetSurfaceName = LoadResString("parod_" & "300")
								End Select
						End Select
				End Select
			Case EnumSurfaceMeasurement.op6Point
				Select Case intCell
					Case 1
						Select Case intToothNo
							Case 11 To 18, 41 To 48
								Select Case intRow
									Case 1, 4
										GetSurfaceName = LoadResString("parod_" & "296")
									Case 2
										GetSurfaceName = LoadResString("parod_" & "302")
									Case 3
										GetSurfaceName = LoadResString("parod_" & "299")
								End Select
							Case Else
								Select Case intRow
									Case 1, 4
										GetSurfaceName = LoadResString("parod_" & "298")
									Case 2
										GetSurfaceName = LoadResString("parod_" & "304")
									Case 3
										GetSurfaceName = LoadResString("parod_" & "301")
								End Select
						End Select
					Case 2
						' With 6 points, the middle cell has the same names for every tooth.
						Select Case intRow
							Case 1, 4
								GetSurfaceName = LoadResString("parod_" & "297")
							Case 2
								GetSurfaceName = LoadResString("parod_" & "303")
							Case 3
								GetSurfaceName = LoadResString("parod_" & "300")
						End Select
					Case 3
						Select Case intToothNo
							Case 11 To 18, 41 To 48
								Select Case intRow
									Case 1, 4
										GetSurfaceName = LoadResString("parod_" & "298")
									Case 2
										GetSurfaceName = LoadResString("parod_" & "304")
									Case 3
										GetSurfaceName = LoadResString("parod_" & "301")
								End Select
							Case Else
								Select Case intRow
									Case 1, 4
										GetSurfaceName = LoadResString("parod_" & "296")
									Case 2
										GetSurfaceName = LoadResString("parod_" & "302")
									Case 3
										GetSurfaceName = LoadResString("parod_" & "299")
								End Select
						End Select
				End Select
		End Select
		
		Exit Function
		
ErrorGetSurfaceName: 
		ShowMessage(Err, "GetSurfaceName")
	End Function
	
	
	Private Sub Translate()
		
		' If a resource string or a tab page is missing, that one assignment is skipped and the
		' remaining texts are still set.
		On Error Resume Next
		
		mnuFile.Text = LoadResString("parod_" & "102")
		mnuView.Text = LoadResString("parod_" & "103")
		mnuTools.Text = LoadResString("parod_" & "104")
		mnuFileSave.Text = LoadResString("parod_" & "105") & " (Ctrl + S)"
		mnuFileCopy.Text = LoadResString("parod_" & "318")
		mnuFilePrint.Text = LoadResString("parod_" & "106") & " (Ctrl + U)"
		mnuFileClose.Text = LoadResString("parod_" & "246")
		mnuFileLogout.Text = LoadResString("parod_" & "118")
		mnuFileCloseWindows.Text = LoadResString("parod_" & "477")
		mnuToolsOptions.Text = LoadResString("parod_" & "109")
		mnuToolsAutomaticHalf.Text = LoadResString("parod_" & "207")
		mnuToolsShowButtonPress.Text = LoadResString("parod_" & "249")
		mnuViewParodNotes.Text = LoadResString("parod_" & "107")
		mnuViewShowOneJaw.Text = LoadResString("parod_" & "206")
		
        tsClose.Text = LoadResString("parod_" & "323")
        tsClose.ToolTipText = LoadResString("parod_" & "323")
        tsSave.Text = LoadResString("parod_" & "105")
        tsSave.ToolTipText = LoadResString("Parod_ToolTipText_Save")
        tsSaveClose.Text = LoadResString("parod_" & "274")
        tsSaveClose.ToolTipText = LoadResString("parod_" & "274")
        tsCopy.Text = LoadResString("parod_" & "318")
        tsCopy.ToolTipText = LoadResString("parod_" & "318")
        tsPrint.Text = LoadResString("parod_" & "106")
        tsPrint.ToolTipText = LoadResString("Parod_ToolTipText_Print")
        tsDeleted.Text = LoadResString("parod_" & "250")
        tsDeleted.ToolTipText = LoadResString("parod_" & "251")
        tsBarchart.Text = LoadResString("parod_" & "208")
        tsBarchart.ToolTipText = LoadResString("parod_" & "209")
        tsLinechart.Text = LoadResString("parod_" & "210")
        tsLinechart.ToolTipText = LoadResString("parod_" & "211")
        tsNumberschart.Text = LoadResString("parod_" & "212")
        tsNumberschart.ToolTipText = LoadResString("parod_" & "213")
        tsVisualteeth.Text = LoadResString("parod_" & "312")
        tsVisualteeth.ToolTipText = LoadResString("parod_" & "312")
        tsToothHistory.Text = LoadResString("parod_" & "214")
        tsToothHistory.ToolTipText = LoadResString("parod_" & "215")
        tsToothDeep.Text = LoadResString("parod_" & "216")
        tsToothDeep.ToolTipText = LoadResString("parod_" & "217")
        tsNotes.Text = LoadResString("parod_" & "107")
        tsNotes.ToolTipText = LoadResString("parod_" & "110")
        tsExtIntoral.Text = LoadResString("parod_" & "107") & " " & LoadResString("parod_" & "202") & " " & LoadResString("parod_" & "203")
        tsExtIntoral.ToolTipText = LoadResString("parod_" & "317")
        tsShowonejaw.ToolTipText = LoadResString("parod_" & "218")
        tsShowonejaw.Text = LoadResString("parod_" & "218")
        tslblScaleStart.Text = LoadResString("parod_" & "220") & ":"
        tslblScaleStart.ToolTipText = LoadResString("parod_" & "221")
        tsShowDifference.Text = LoadResString("parod_" & "222")
        tsShowDifference.ToolTipText = LoadResString("parod_" & "222")
        tsShowRed.Text = LoadResString("parod_" & "267")
        tsShowRed.ToolTipText = LoadResString("parod_" & "267")
        tsBlood.Text = LoadResString("parod_" & "204")
        tsBlood.ToolTipText = LoadResString("parod_" & "205")
        tsBlood.Image = ImageList2.Images.Item(0)
		
        ' ShowVisualTeeth resets the tooth label to this text, so Translate must run before it.
        strNoToothChoosen = LoadResString("parod_" & "223")
		tsToothName.Text = strNoToothChoosen
        cmdGetText.Text = LoadResString("parod_" & "224")
		
		' The nine tab pages must stay in the same order as the note fields in rtb_TextChanged and
		' SetText, which are ExtOral through Comments.
		With TabStrip2
            .TabPages.Item(0).Text = LoadResString("parod_" & "202")
            .TabPages.Item(1).Text = LoadResString("parod_" & "203")
            .TabPages.Item(2).Text = LoadResString("parod_" & "225")
            .TabPages.Item(3).Text = LoadResString("parod_" & "226")
            .TabPages.Item(4).Text = LoadResString("parod_" & "227")
            .TabPages.Item(5).Text = LoadResString("parod_" & "228")
            .TabPages.Item(6).Text = LoadResString("parod_" & "229")
            .TabPages.Item(7).Text = LoadResString("parod_" & "230")
            .TabPages.Item(8).Text = LoadResString("parod_" & "231")
		End With
	End Sub
	
	Private Sub rtb_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtb.TextChanged
		
		' Done when text has changed
		' Note. When clicked TextChanged event is invoked also.
		On Error Resume Next
		
		Dim tPerioTab As BPerio
		Dim strText As String
		
		' While SetText is loading a note into rtb, this guard stops that text from being written
		' back into the exam.
		If Not bGettingData Then
			strText = rtb.Text
			'******************************************************************
			' Set text in FrmPeriodontal.
			'******************************************************************
            tPerioTab = PerioCol(CStr(TabStrip1.SelectedTab.Tag))
			Select Case TabStrip2.SelectedIndex
				Case 0
					tPerioTab.ExtOral = strText
				Case 1
					tPerioTab.IntOral = strText
				Case 2
					tPerioTab.Xray = strText
				Case 3
					tPerioTab.Diagnose = strText
				Case 4
					tPerioTab.TreatPlan = strText
				Case 5
					tPerioTab.Surgery = strText
				Case 6
					tPerioTab.MedTreat = strText
				Case 7
					tPerioTab.Prognose = strText
				Case 8
					tPerioTab.Comments = strText
			End Select
			tPerioTab = Nothing
		End If
		
		' Focus is set even while the guard is active.
		rtb.Focus()
	End Sub
	
	Private Sub SetText()
		
		' Set text in frmPeriodontals to the selected tooth on the selected tab.
		
		Dim tPerioTab As BPerio
        Dim strText As String
        Dim blnHasText As Boolean
		
		On Error Resume Next
		
		' This is set before rtb.Text is assigned, so the TextChanged event raised by that
		' assignment is ignored.
		bGettingData = True
		
		blnHasText = False
		
        tPerioTab = PerioCol(CStr(TabStrip1.SelectedTab.Tag))
		' The note icon reflects only the extraoral and intraoral notes. The other seven notes do
		' not change it.
		If tPerioTab.ExtOral <> "" Then
            blnHasText = True
		End If
		If tPerioTab.IntOral <> "" Then
            blnHasText = True
		End If
		
		'******************************************************************
		' Set text from frmPeriodontals.
		'******************************************************************
		Select Case TabStrip2.SelectedIndex
			Case 0
				strText = tPerioTab.ExtOral
			Case 1
				strText = tPerioTab.IntOral
			Case 2
				strText = tPerioTab.Xray
			Case 3
				strText = tPerioTab.Diagnose
			Case 4
				strText = tPerioTab.TreatPlan
			Case 5
				strText = tPerioTab.Surgery
			Case 6
				strText = tPerioTab.MedTreat
			Case 7
				strText = tPerioTab.Prognose
			Case 8
				strText = tPerioTab.Comments
		End Select
		
        tPerioTab = Nothing
		
		' The Case indexes must match those in rtb_TextChanged, or a note would load into one
		' field and save into another.
		rtb.Text = strText
		
		bGettingData = False
		
		
		If blnHasText Then
			tsExtIntoral.Image = ImageList1.Images.Item(0)
		Else
			tsExtIntoral.Image = ImageList1.Images.Item(1)
		End If
	End Sub

End Class
