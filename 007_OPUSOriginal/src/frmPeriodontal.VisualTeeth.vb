' Builds the visual-teeth view of a periodontal exam and keeps its note text in step with the exam
' data. The exam shown is the one whose key is in the selected TabStrip1 tab's Tag, and it is
' looked up in PerioCol. ShowVisualTeeth clears VisualTeeth1 and calls GetVisualTeethData once per
' exam type. Each call flattens that exam's values into a string array in the order the painter
' reads them, and each array goes to PaintTeeth2. The nine note tabs of TabStrip2 map by index to
' nine text fields of the exam: SetText copies the chosen field into rtb, rtb_TextChanged copies
' edits back, and the shared flag bGettingData keeps the two from feeding each other.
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


	Private Function GetSurfaceName(ByVal opEnumTypeOfRegistration As modPeriodontal.EnumSurfaceMeasurement, ByVal opEnumExamine As EnumExamine, ByVal intCell As Short, ByVal intRow As Short, ByVal intToothNo As Short) As String
		
		' Maps a grid cell to a localized surface label. The examine type is tested first, and the
		' registration type (2, 4 or 6 measuring points) decides only when the type is neither
		' plain nor advanced involvement. Any combination that no branch matches leaves the result
		' at Nothing. On a runtime error the message is shown and whatever was assigned so far is
		' returned.
		On Error GoTo ErrorGetSurfaceName
		
		Select Case opEnumExamine
			
			' Plain involvement has one label, whatever the cell, row or tooth.
			Case EnumExamine.opExInv
				GetSurfaceName = LoadResString("parod_" & "297")
				Exit Function
			Case EnumExamine.opExAdvInv
				' Advanced involvement picks by cell only, and cells outside 1 to 3 return
				' Nothing.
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
				' With two points only the row matters: rows 1 and 4 share one label, and every
				' other row gets the second.
				Select Case intRow
					Case 1, 4
						GetSurfaceName = LoadResString("parod_" & "305")
					Case Else
						GetSurfaceName = LoadResString("parod_" & "306")
				End Select
			Case EnumSurfaceMeasurement.op4Point
				' With four points, cell 1 and cell 2 swap their labels between teeth 11 to 18 and
				' 41 to 48 and all other teeth. For example, cell 1, row 2 gives parod_303 on
				' tooth 46 but parod_306 on tooth 36, while cell 2, row 2 gives the reverse.
				Select Case intCell
					Case 1
						Select Case intToothNo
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
				' With six points, cells 1 and 3 mirror each other across the same two tooth
				' groups, and cell 2 ignores the tooth number. For example, cell 1, row 1 on tooth
				' 16 gives parod_296, and so does cell 3, row 1 on tooth 26.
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
	
	
	''' <summary>
	''' Fills every menu, toolbar and tab caption from the resource table. With Resume Next, a
	''' missing string or control is skipped and the remaining captions are still set.
	''' </summary>
	Private Sub Translate()
		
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
        ' The notes button caption joins three strings, and parod_202 and parod_203 are also the
        ' captions of the first two note tabs below.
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
		
        ' Kept in a field so ShowVisualTeeth can reset the tooth label to it whenever the teeth
        ' are redrawn.
        strNoToothChoosen = LoadResString("parod_" & "223")
		tsToothName.Text = strNoToothChoosen
        cmdGetText.Text = LoadResString("parod_" & "224")
		
		' The order of these nine tabs must match the index-to-field mapping in rtb_TextChanged
		' and SetText, where indices 0 to 8 run from ExtOral to Comments.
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
	
	''' <summary>
	''' Writes the edited note back into the exam selected in TabStrip1, into the field chosen by
	''' the TabStrip2 index.
	''' </summary>
	Private Sub rtb_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtb.TextChanged
		
		' Done when text has changed
		' Note. When clicked TextChanged event is invoked also.
		On Error Resume Next
		
		Dim tPerioTab As BPerio
		Dim strText As String
		
		' While SetText is loading a field into rtb, bGettingData is True, so the load is not
		' written back as an edit.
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
		
		' Focus returns to rtb after every change, including changes ignored during loading.
		rtb.Focus()
	End Sub
	
	Private Sub SetText()
		
		' Set text in frmPeriodontals to the selected tooth on the selected tab.
		
		Dim tPerioTab As BPerio
        Dim strText As String
        Dim blnHasText As Boolean
		
		On Error Resume Next
		
		' Raising the flag first makes the rtb.Text assignment below invisible to rtb_TextChanged.
		bGettingData = True
		
		blnHasText = False
		
        tPerioTab = PerioCol(CStr(TabStrip1.SelectedTab.Tag))
		' The notes indicator depends only on the ExtOral and IntOral fields, not on the field
		' being shown, and either one being non-empty counts.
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
		
		' Assigning Text fires rtb_TextChanged, which skips the write-back because the flag is
		' still up.
		rtb.Text = strText
		
		bGettingData = False
		
		
		' ImageList1 image 0 marks that notes exist, and image 1 that both fields are empty.
		If blnHasText Then
			tsExtIntoral.Image = ImageList1.Images.Item(0)
		Else
			tsExtIntoral.Image = ImageList1.Images.Item(1)
		End If
	End Sub


	''' <summary>
	''' Flattens one exam type of the selected exam into strData, in place, in the order
	''' VisualTeeth1 reads it. The array must hold the largest layout, 128 entries. Types start at
	''' different indices: PLI and GI fill 1 to 8, Status fills 1 to 32, and the others start at 0.
	''' </summary>
	Private Sub GetVisualTeethData(ByRef strData() As String, ByVal opEnumExamine As EnumExamine)
		
		On Error GoTo ErrorGetVisualTeethData
		
		Dim tPerioTab As BPerio
		Dim TabIndex As Long
		Dim lngCnt As Long
		Dim i, j, k, l As Long
		Dim lngUbound As Long
		Dim vTempIndex As Long
		Dim vToothArr() As Object
		Dim obTooth As BTooth
		
        ' The selected tab's Tag is the key of the exam in PerioCol.
        TabIndex = CLng(CStr(TabStrip1.SelectedTab.Tag))

        Select Case opEnumExamine
            Case EnumExamine.opExPLI
                tPerioTab = PerioCol(TabIndex)
                ' PLI and GI hold eight values per exam, copied to indices 1 to 8 after
                ' ConvValFromDB.
                For lngCnt = 1 To 8
                    strData(lngCnt) = PerioCol.ConvValFromDB(tPerioTab.PLI(lngCnt))
                Next
                tPerioTab = Nothing
                Exit Sub
            Case EnumExamine.opExGI
                tPerioTab = PerioCol(TabIndex)
                For lngCnt = 1 To 8
                    strData(lngCnt) = PerioCol.ConvValFromDB(tPerioTab.GI(lngCnt))
                Next
                tPerioTab = Nothing
                Exit Sub
            Case EnumExamine.opExBleeding, EnumExamine.opExPocket, EnumExamine.opExPlaque, EnumExamine.opExRet
                tPerioTab = PerioCol(TabIndex)
                lngCnt = 0

                ' Four rows over sixteen teeth: rows 1 and 2 use the upper arch list and rows 3
                ' and 4 the lower one, because vToothArr is only replaced on rows 1 and 3.
                For I = 1 To 4
                    If I = 1 Then
                        vToothArr = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
                    ElseIf I = 3 Then
                        vToothArr = New Object() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
                    End If
                    ' With j = 1 the inner loop runs L = 0 and 1, so each tooth yields two entries
                    ' per row: 4 × 16 × 2 = 128 in all, at indices 0 to 127.
                    J = 1
                    lngUbound = VB.UBound(vToothArr)
                    For K = 0 To lngUbound
                        obTooth = tPerioTab.Item(vToothArr(K))
                        For L = 0 To j
                            ' GetSurface maps the examine type, point 1 or 2, the row and the
                            ' tooth to the index of the measurement in that tooth's arrays, always
                            ' with the four-point layout.
                            vTempIndex = GetSurface(opEnumExamine, (L + 1), i, vToothArr(k), ParodGraph.EnumTypeOfPerioRegistration.op4Point)
                            Select Case opEnumExamine
                                Case EnumExamine.opExPocket
                                    strData(lngCnt) = PerioCol.ConvValFromDB(obTooth.Pocket(CInt(Val(CStr(vTempIndex)))))

                                    'Check if to compare and get from Original DB.
                                    If PerioCol.Count > 1 And TabStrip1.SelectedIndex < TabStrip1.TabPages.Count - 1 Then
                                        ' The compare value comes from the same tooth and surface
                                        ' of the exam on the next tab to the right, and lands in
                                        ' strCompareData at the same index as in strData.
                                        strCompareData(lngCnt) = PerioCol.ConvValFromDB(PerioCol.Item(TabStrip1.TabPages.Item(TabStrip1.SelectedIndex + 1).Tag).Item(vToothArr(k)).Pocket(CInt(Val(CStr(vTempIndex)))))
                                    Else
                                        ' With only one exam, or on the last tab, the compare data equals the
                                        ' exam's own data, so no pocket differs.
                                        strCompareData(lngCnt) = strData(lngCnt)
                                    End If
                                Case EnumExamine.opExPlaque
                                    strData(lngCnt) = PerioCol.ConvValFromDB(obTooth.Plaque(CInt(Val(CStr(vTempIndex)))))
                                Case EnumExamine.opExRet
                                    strData(lngCnt) = PerioCol.ConvValFromDB(obTooth.Ret(CInt(Val(CStr(vTempIndex)))))
                                Case EnumExamine.opExBleeding
                                    strData(lngCnt) = PerioCol.ConvValFromDB(obTooth.Bleeding(CInt(Val(CStr(vTempIndex)))))
                            End Select

                            ' The counter advances once per entry, so an entry's position depends
                            ' only on row, tooth order and point.
                            lngCnt = lngCnt + 1
                        Next l
                        obTooth = Nothing
                    Next k

                Next i
                tPerioTab = Nothing
                Exit Sub
            Case Else
                Select Case opEnumExamine
                    Case EnumExamine.opExInv
                        lngCnt = 0
                        ' Involvement covers 12 teeth, one value each, at indices 0 to 11.
                        vToothArr = New Object() {18, 17, 16, 26, 27, 28, 48, 47, 46, 36, 37, 38}
                    Case EnumExamine.opExAdvInv
                        lngCnt = 0
                        vToothArr = New Object() {18, 17, 16, 15, 14, 24, 25, 26, 27, 28, 48, 47, 46, 36, 37, 38}
                    Case EnumExamine.opExStatus
                        ' Status starts at index 1 so its 32 values land at 1 to 32, the range
                        ' ShowVisualTeeth converts.
                        lngCnt = 1
                        vToothArr = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
                    Case EnumExamine.opExMob
                        lngCnt = 0
                        ' Mobility fills indices 0 to 31 in the same tooth order.
                        vToothArr = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
                End Select

                tPerioTab = PerioCol(TabIndex)
                lngUbound = VB.UBound(vToothArr)
                For I = 0 To lngUbound

                    Select Case opEnumExamine
                        Case EnumExamine.opExStatus
                            ' Status is stored as its plain string form, without ConvValFromDB.
                            strData(lngCnt) = CStr(tPerioTab(vToothArr(i)).Status)

                        Case EnumExamine.opExMob
                            strData(lngCnt) = PerioCol.ConvValFromDB(tPerioTab(vToothArr(i)).Mob)

                        Case EnumExamine.opExInv
                            strData(lngCnt) = PerioCol.ConvValFromDB(tPerioTab.Inv(vToothArr(i)))

                        Case EnumExamine.opExAdvInv
                            ' Teeth numbered above 28 here (48, 47, 46, 36, 37, 38) get one value,
                            ' AdvInv1, and the upper teeth get AdvInv1 and then AdvInv2. lngUbound
                            ' is reused as the inner bound, but the outer For fixed its end value
                            ' when it began, so the outer loop keeps its length.
                            If vToothArr(i) > 28 Then
                                lngUbound = 1
                            Else
                                lngUbound = 2
                            End If
                            J = 1
                            For K = 1 To lngUbound
                                'Temporary fix for the new strategy to use EnumTyperOfRegistration.op4Point
                                If J = 1 Then
                                    strData(lngCnt) = PerioCol.ConvValFromDB(tPerioTab.AdvInv1(vToothArr(i)))
                                Else
                                    strData(lngCnt) = PerioCol.ConvValFromDB(tPerioTab.AdvInv2(vToothArr(i)))
                                End If
                                J = 2
                                lngCnt = lngCnt + 1
                            Next
                            ' The inner loop advanced lngCnt once per value and the outer step
                            ' adds one more, so stepping back keeps the net step equal to the
                            ' values written. For example, tooth 18 fills 0 and 1 and tooth 17
                            ' fills 2 and 3; ten upper teeth and six lower ones give 26 entries, 0
                            ' to 25.
                            lngCnt = lngCnt - 1
                    End Select

                    lngCnt = lngCnt + 1
                Next
                tPerioTab = Nothing
                Exit Sub
        End Select
		
' Errors show a message, and strData keeps whatever was filled before the failure.
ErrorGetVisualTeethData: 
		ShowMessage(Err, "GetVisualTeethData")
	End Sub

    ''' <summary>
    ''' Redraws VisualTeeth1 for the selected exam: status and tooth names first, then each
    ''' measurement type, then the note text. The Boolean result is never assigned, so callers
    ''' always get False.
    ''' </summary>
    Private Function ShowVisualTeeth() As Boolean

        ' Show datasets in teeth

        On Error GoTo err_ShowVisualTeeth
        Dim vTypeOrderDescends As Boolean
        Dim vColNo As Short
        Dim s() As String
        ' Status arrays use indices 1 to 32, and data arrays sized 256 leave room for the 128
        ' surface entries.
        Dim vIntegerStatusArr(32) As Short
        Dim vIntegerDataArr(256) As Short
        Dim vToothnameArr() As String
        Dim vStringDataArr(256) As String
        Dim vStringStatusArr(32) As String

        ' Each redraw drops the tooth selection label back to the text loaded in Translate.
        tsToothName.Text = strNoToothChoosen

        ' Clean Teeth
        With VisualTeeth1

            .ClearPicture()

            ' Get Status
            GetVisualTeethData(vStringStatusArr, EnumExamine.opExStatus)

            ' Make array of Integers
            For vColNo = 1 To 32
                ' CShort raises on a status that isn't numeric, which jumps to the handler with
                ' the picture already cleared.
                vIntegerStatusArr(vColNo) = CShort(vStringStatusArr(vColNo))
            Next

            ' Make toothnames array
            MakeToothNameArray(vToothnameArr)

            ' Fill string array with Values for print
            .FillWithValues(vIntegerStatusArr, vToothnameArr)

            ' Make toothnames and status
            .PaintTeeth2(vStringDataArr, EnumExamine.opExStatus)
            .PaintTeeth2(vStringDataArr, EnumExamine.opExToothName) ' Land Tandnummer skrives her

            ' Fill DataArr (Pocket)
            GetVisualTeethData(strData, EnumExamine.opExPocket)
            ' Pocket data goes into the form-level strData, and the same fetch also fills the
            ' form-level strCompareData.
            .PaintTeeth2(strData, EnumExamine.opExPocket) ' Lomme tegnes her

            ' Choose is 1-based, so vColNo 1 to 7 picks Pocket, Plaque, Bleeding, Mob, Inv, PLI
            ' and GI. The same expression is used for fetch and paint, so each buffer is painted
            ' under the type it was filled for. Pocket is fetched again on the first pass, this
            ' time into the local buffer.
            For vColNo = 1 To 7
                GetVisualTeethData(vStringDataArr, CType(Choose(vColNo, EnumExamine.opExPocket, EnumExamine.opExPlaque, EnumExamine.opExBleeding, EnumExamine.opExMob, EnumExamine.opExInv, EnumExamine.opExPLI, EnumExamine.opExGI), EnumExamine))
                .PaintTeeth2(vStringDataArr, CType(Choose(vColNo, EnumExamine.opExPocket, EnumExamine.opExPlaque, EnumExamine.opExBleeding, EnumExamine.opExMob, EnumExamine.opExInv, EnumExamine.opExPLI, EnumExamine.opExGI), EnumExamine))
            Next
            ' Releases the local buffers, which the handler also does on failure.
            vStringDataArr = Nothing
            vStringStatusArr = Nothing

            ' SetText reloads the note for the selected exam and tab, and the flag keeps
            ' rtb_TextChanged from writing that load back.
            bGettingData = True
            SetText()
            bGettingData = False
        End With
        Exit Function

err_ShowVisualTeeth:

        vStringDataArr = Nothing
        vStringStatusArr = Nothing
        ShowMessage(Err, "ShowVisualTeeth")

    End Function
End Class
