' Builds the order in which measuring positions are visited during a periodontal registration,
' then steps a cursor through that order. SetupMovement must run first: it fills the private
' MeasureArr with one entry per tooth, row and cell for the chosen method and point count. DoMove
' then moves lngCurrentMeasure to the first, next or previous entry, or to a matching one. It
' copies the entry it lands on into its ByRef arguments and wraps at both ends. ParentCtrl must be
' set before any error occurs, because the error handlers report through it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module modMovement
	
	''' <summary>
	''' One stop in the visiting order. Neither setup routine assigns intPLIGIPos, so it stays 0 in
	''' every entry built here.
	''' </summary>
	Private Structure CurrentMeasure
		Dim intToothNo As Short
		Dim intExamineType As ParodGraph.EnumExamine
		Dim intRow As Short
		Dim intCell As Short
		Dim intPLIGIPos As Short
	End Structure
	
	''' <summary>
	''' Rebuilt by each setup call. Its upper bound is the last valid value of lngCurrentMeasure.
	''' </summary>
	Private MeasureArr() As CurrentMeasure
	''' <summary>
	''' Index of the current stop in MeasureArr. It is public, so it can also be changed outside
	''' this module.
	''' </summary>
	Public lngCurrentMeasure As Integer
	Public ParentCtrl As ParodGraph
	
	''' <summary>
	''' Method values other than the two handled here leave MeasureArr as it was.
	''' </summary>
	Sub SetupMovement(ByRef m As ParodGraph.EnumRegisterMethod, ByRef r As ParodGraph.EnumTypeOfPerioRegistration)
		
		Select Case m
			Case ParodGraph.EnumRegisterMethod.opPocketToothByTooth
				SetupMovementPocketToothByTooth(r)
			Case ParodGraph.EnumRegisterMethod.opPerioProbe
				SetupMovementPerioProbe(r)
		End Select
		
	End Sub
	
	''' <summary>
	''' Visits each tooth completely before moving to the next. An upper tooth gets row 1 with cells
	''' ascending, then row 2 with cells descending. A lower tooth gets row 4 descending, then row 3
	''' ascending. The path therefore goes out and back around each tooth.
	''' </summary>
	Private Sub SetupMovementPocketToothByTooth(ByRef r As ParodGraph.EnumTypeOfPerioRegistration)
		
		On Error GoTo eTrap
		
		' Reset
		MeasureArr = Nothing
		
		Dim intMaxCell As Short
		
		' Measure arr
		Select Case r
			' Size is 32 teeth × 2 rows × cells per row, so 6-point gives 192 entries (0..191),
			' 4-point 128 and 2-point 64. Any other value leaves intMaxCell at 0, so no loop body
			' runs and MeasureArr stays Nothing.
			Case ParodGraph.EnumTypeOfPerioRegistration.op6Point
				ReDim MeasureArr(191)
				intMaxCell = 3
			Case ParodGraph.EnumTypeOfPerioRegistration.op4Point
				ReDim MeasureArr(127)
				intMaxCell = 2
			Case ParodGraph.EnumTypeOfPerioRegistration.op2Point
				ReDim MeasureArr(63)
				intMaxCell = 1
		End Select
		
		
		Dim c As Integer
		Dim intToothPos, intToothNo, intCell, intRow As Short
		Dim intExamineType As ParodGraph.EnumExamine
		Dim tmpMeasure As CurrentMeasure
		
		c = 0
		
		intExamineType = ParodGraph.EnumExamine.opExPocket
		
		' c counts the entries written and ends at exactly the array length. The 16 teeth of each
		' jaw run across the arch, with the upper jaw going 18..11 and then 21..28.
		For intRow = 1 To 2
			For intToothPos = 1 To 16
				Select Case intRow
					Case 1
						' ** TOP JAW **
						intToothNo = Choose(intToothPos, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28)
						
						' tandkontur
						For intCell = 1 To intMaxCell
							
							With tmpMeasure
							.intToothNo = intToothNo
							.intCell = intCell
							.intExamineType = intExamineType
							.intRow = 1
							End With
							' Field-by-field copy into slot c. tmpMeasure is reused for every
							' entry, so all four fields are set each time.
							With MeasureArr(c)
							.intToothNo = tmpMeasure.intToothNo
							.intCell = tmpMeasure.intCell
							.intExamineType = tmpMeasure.intExamineType
							.intRow = tmpMeasure.intRow
							End With
							
							c = c + 1
						Next intCell
						
						' fickbottnar
						For intCell = intMaxCell To 1 Step -1
															
							With tmpMeasure
							.intToothNo = intToothNo
							.intCell = intCell
							.intExamineType = intExamineType
							.intRow = 2
							End With
													
							With MeasureArr(c)
							.intToothNo = tmpMeasure.intToothNo
							.intCell = tmpMeasure.intCell
							.intExamineType = tmpMeasure.intExamineType
							.intRow = tmpMeasure.intRow
							End With
							
							c = c + 1
						Next intCell
						
					' The lower jaw runs 38..31 and then 41..48, taking rows 4 and 3 in the
					' reverse order of the upper jaw's rows 1 and 2.
					Case 2
						' ** BOTTOM JAW **
						intToothNo = Choose(intToothPos, 38, 37, 36, 35, 34, 33, 32, 31, 41, 42, 43, 44, 45, 46, 47, 48)
						
						' fickbottnar
						For intCell = intMaxCell To 1 Step -1
							
							With tmpMeasure
							.intToothNo = intToothNo
							.intCell = intCell
							.intExamineType = intExamineType
							.intRow = 4
							End With
													
							With MeasureArr(c)
							.intToothNo = tmpMeasure.intToothNo
							.intCell = tmpMeasure.intCell
							.intExamineType = tmpMeasure.intExamineType
							.intRow = tmpMeasure.intRow
							End With
							
							c = c + 1
						Next intCell
						
						' tandkontur
						For intCell = 1 To intMaxCell
							
							With tmpMeasure
							.intToothNo = intToothNo
							.intCell = intCell
							.intExamineType = intExamineType
							.intRow = 3
							End With
							
							With MeasureArr(c)
							.intToothNo = tmpMeasure.intToothNo
							.intCell = tmpMeasure.intCell
							.intExamineType = tmpMeasure.intExamineType
							.intRow = tmpMeasure.intRow
							End With
							
							c = c + 1
						Next intCell
						
				End Select
				
			Next intToothPos
		Next intRow
		
		Exit Sub
eTrap: 
		ParentCtrl.RaiseErrorEvent("modMovement", "SetupMovementPocketToothByTooth", Err)
	End Sub
	
	''' <summary>
	''' Goes side by side across the jaw instead of tooth by tooth. There are four passes of 16
	''' teeth, one row per pass, alternating direction so the path snakes back. Row 1 runs from 18
	''' to 28 with cells ascending, row 2 returns from 28 to 18 with cells descending, and rows 3
	''' and 4 do the same on the lower teeth. For 6-point this gives 4×16×3 = 192 entries.
	''' </summary>
	Private Sub SetupMovementPerioProbe(ByRef r As ParodGraph.EnumTypeOfPerioRegistration)
		
		On Error GoTo eTrap
		
		' Reset
		MeasureArr = Nothing
		
		Dim intStartCell, intEndCell, intStep, intCell, intMaxCell As Short
		
		
        ' Measure arr
        Select Case r
            Case ParodGraph.EnumTypeOfPerioRegistration.op6Point
                ReDim MeasureArr(191)
                intMaxCell = 3
            Case ParodGraph.EnumTypeOfPerioRegistration.op4Point
                ReDim MeasureArr(127)
                intMaxCell = 2
            Case ParodGraph.EnumTypeOfPerioRegistration.op2Point
                ReDim MeasureArr(63)
                intMaxCell = 1
        End Select

        Dim c As Integer
        Dim intToothPos, intToothNo, intRow As Short
        Dim intExamineType As ParodGraph.EnumExamine
        Dim tmpMeasure As CurrentMeasure

        c = 0
		
		intExamineType = ParodGraph.EnumExamine.opExPocket
		intRow = 1
		
		' intRow is both the pass counter and the row number stored in each entry.
		Do Until intRow > 4
			
			For intToothPos = 1 To 16
				
				Select Case intRow
					Case 1
						
						' vestibulär, tand 18 .. 11 & 21 .. 28
						intToothNo = Choose(intToothPos, 18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28)
						
						
						intStep = 1
						
						intStartCell = 1
						
						intEndCell = intMaxCell
						
					Case 2
						
						' vestibulär, tand 28 .. 21 & 11 .. 18
						intToothNo = Choose(intToothPos, 28, 27, 26, 25, 24, 23, 22, 21, 11, 12, 13, 14, 15, 16, 17, 18)
						
						
						intStep = -1
						
						intStartCell = intMaxCell
						
						intEndCell = 1
						
					Case 3
						
						' oral, tand 48 .. 41 & 31 .. 38
						intToothNo = Choose(intToothPos, 48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38)
						
						
						intStep = 1
						
						intStartCell = 1
						
						intEndCell = intMaxCell
						
					Case 4
						
						' oral, tand 38 .. 31 & 41 .. 48
						intToothNo = Choose(intToothPos, 38, 37, 36, 35, 34, 33, 32, 31, 41, 42, 43, 44, 45, 46, 47, 48)
						
						
						intStep = -1
						
						intStartCell = intMaxCell
						
						intEndCell = 1
						
				End Select
				
				' With intStep = -1 and intStartCell = intMaxCell, the cells come out as 3, 2, 1
				' for 6-point. For 2-point both bounds are 1, which gives a single cell in either
				' direction.
				For intCell = intStartCell To intEndCell Step intStep
					
					
					With tmpMeasure
					.intToothNo = intToothNo
					.intCell = intCell
					.intExamineType = intExamineType
					.intRow = intRow
					End With
					
					
					With MeasureArr(c)
					.intToothNo = tmpMeasure.intToothNo
					.intCell = tmpMeasure.intCell
					.intExamineType = tmpMeasure.intExamineType
					.intRow = tmpMeasure.intRow
					End With
					c = c + 1
				Next intCell
				
			Next intToothPos
			
			intRow = intRow + 1
		Loop 
		
		Exit Sub
eTrap: 
		ParentCtrl.RaiseErrorEvent("modMovement", "SetupMovementPerioProbe", Err)
	End Sub
	
	Enum EnumMovement
		opFirst
		opNext
		opPrev
		opLeft
		opRight
		opDown
		opUp
		opSelected
	End Enum

	''' <summary>
	''' Moves the cursor according to m and writes the stop it lands on into the ByRef arguments.
	''' opLeft, opRight, opDown and opUp match no Case here, so they leave the index unchanged and
	''' only reload the current stop.
	''' </summary>
	Sub DoMove(ByRef m As EnumMovement, ByRef intCell As Short, ByRef intExamineType As clsGraphicTeeth.EnumExamineType, ByRef intPLIGIPos As Short, ByRef intRow As Short, ByRef intToothNo As Short)
		
		On Error GoTo eTrap
		
        Select Case m
            Case EnumMovement.opFirst
                lngCurrentMeasure = 0
            Case EnumMovement.opNext
                ' Running past either end is not checked here. The out-of-range read below raises
                ' error 9, and the handler turns that into a wrap-around.
                lngCurrentMeasure = lngCurrentMeasure + 1
            Case EnumMovement.opPrev
                lngCurrentMeasure = lngCurrentMeasure - 1
            Case EnumMovement.opSelected
                ' Leta upp tanden!
                Dim i As Integer
                Dim blnFound As Boolean
                i = 0
                ' Linear search for the first entry with the same tooth, row and examine type. The
                ' two examine types come from different enums and are compared by their numeric
                ' values, which Option Strict Off permits. Bleeding and PLI entries must then
                ' match on intPLIGIPos, and all others on cell.
                Do Until blnFound Or i > UBound(MeasureArr)
                    If MeasureArr(i).intToothNo = intToothNo Then
                        If MeasureArr(i).intRow = intRow Then
                            If MeasureArr(i).intExamineType = intExamineType Then
                                Select Case intExamineType
                                    ' BOP, bleeding on probing, is clsGraphicTeeth's opExBleeding.
                                    Case clsGraphicTeeth.EnumExamineType.opExBleeding, clsGraphicTeeth.EnumExamineType.opExPli
                                        If MeasureArr(i).intPLIGIPos = intPLIGIPos Then
                                            lngCurrentMeasure = i
                                            blnFound = True
                                        End If
                                    Case Else
                                        If MeasureArr(i).intCell = intCell Then
                                            lngCurrentMeasure = i
                                            blnFound = True
                                        End If
                                End Select
                            End If
                        End If
                    End If
                    i = i + 1
                Loop
                ' When there is no match, lngCurrentMeasure and all ByRef arguments stay
                ' unchanged.
                If Not blnFound Then Exit Sub
        End Select
        With MeasureArr(lngCurrentMeasure)
            intCell = .intCell
            intExamineType = .intExamineType
            intPLIGIPos = .intPLIGIPos
            intRow = .intRow
            intToothNo = .intToothNo
        End With
        Exit Sub
eTrap: 
        Select Case Err.Number
            ' Error 9 is subscript out of range. With 64 entries, opPrev at index 0 gives -1,
            ' which wraps to 63, and opNext at 63 gives 64, which wraps to 0. Resume then reruns
            ' the failing statement with the valid index.
            Case 9
                If lngCurrentMeasure = -1 Then
                    lngCurrentMeasure = UBound(MeasureArr)
                Else
                    lngCurrentMeasure = 0
                End If
                Err.Clear()
                Resume
        End Select
        ' Any other error is reported without a retry.
        ParentCtrl.RaiseErrorEvent("modMovement", "Move", Err)
    End Sub
	
    
End Module
