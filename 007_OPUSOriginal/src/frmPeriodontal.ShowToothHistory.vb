' Builds and paints the history of the marked tooth on the periodontal form, covering up to six
' examinations from PerioCol. ShowToothHistory asks GetNoOfEachUsedSurface for the surface order
' of the first examination. It then walks the examinations in collection order and fills a 10 by
' 36 string grid, in which each examination owns a fixed band of columns in every row. The grid
' goes to ParodGraph1.PaintGraphicToothHistory, the tooth label is coloured and named, and the
' collected examination dates are passed to PrintDates when requested. Both routines send any
' runtime error to ShowMessage instead of raising it.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmPeriodontal
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' ShowToothHistory uses only the surface list in varArray; it passes a literal for the ByRef
	''' count, so the count written here is discarded on that path.
	''' </summary>
	Private Sub GetNoOfEachUsedSurface(ByVal strPerioID As String, ByRef intNoOfSurfaces As Short, ByRef varArray() As Object)
		'**************************************************************************************************
		'* Description : Get No Of each used surface, and sets an array with the correct surfaces
		'*                according to the Periodontal Registration type.
		'* Arguments   : strPerioID          Periodontal ID
		'*               intNoOfSurfaces     No of total used surfaces
		'*               varArray()          Returnarray with all different surfaces
		'* Assumptions : None
		'* Returns     : Nothing
		'**************************************************************************************************
		On Error GoTo ErrorHandler

		' Based on type of registration, set up
		' number of surfaces
		Select Case PerioCol.Item(strPerioID).PType

			' PType 2 yields opD then opM, so varArray ends with UBound 1.
			Case 2 ' 2 Points
				varArray = New Object() {EnumSurface.opD, EnumSurface.opM}
				intNoOfSurfaces = 2
			Case 4 ' 4 Points
				varArray = New Object() {EnumSurface.opD, EnumSurface.opB, EnumSurface.opL, EnumSurface.opM}
				intNoOfSurfaces = 4
			' Any PType other than 2 or 4, including an unexpected value, falls through to the
			' six-surface list.
			Case Else '6 point registration
				varArray = New Object() {EnumSurface.opDB, EnumSurface.opB, EnumSurface.opMB, EnumSurface.opDL, EnumSurface.opL, EnumSurface.opML}
				intNoOfSurfaces = 6
		End Select

		Exit Sub
ErrorHandler:
		' On failure varArray and the count keep whatever they held on entry, so a caller may
		' receive an unassigned array.
		ShowMessage(Err, "GetNoOfEachUsedSurface")
	End Sub

	''' <summary>
	''' Works from the form-level intMarkTooth and PerioCol; the grid is local and rebuilt on each
	''' call, so showing another tooth leaves no values from the previous one.
	''' </summary>
	Private Sub ShowToothHistory(ByVal bPrintDates As Boolean)
		'**************************************************************************************************
		'* Description : Displays No Of each used surface, and set up ToothHistory-array for showing.
		'* Arguments   : bPrintDates         Whether the examination dates are printed
		'* Assumptions : None
		'* Returns     : Nothing
		'**************************************************************************************************
		On Error GoTo ErrorHandler

		' Date texts for up to six examinations, indexed 0 to 5 in the same order as the grid's
		' column bands.
		Dim strArray(5) As String
		Dim varArray() As Object

		Dim strTextArray(144) As String
		Dim strToothHistory(,) As String
		Dim intLoop, intDateNo, intNoOfPerios As Short
		Dim intInvpos, intAdvInv As Short
		Dim intPlakePos, intPlakeAndSupPos As Short

		Dim objPerio As BPerio

		' Rows 0 to 3 hold one column per examination, row 4 two, row 5 four and rows 6 to 9 six.
		' Six examinations times six columns need indices 0 to 35, hence the second bound. Cells
		' never written stay Nothing.
		ReDim strToothHistory(9, 35)

		' intMarkTooth is form state; when no tooth is marked yet it becomes 18, and that value
		' remains for later calls.
		If intMarkTooth = 0 Then
			intMarkTooth = 18
		End If

		Teeth1.MarkTooth(intMarkTooth)

		' Caps the history at six examinations, the number of bands the grid and the date array
		' can hold; only the first six in collection order are shown.
		If PerioCol.Count < 6 Then
			intNoOfPerios = PerioCol.Count
		Else
			intNoOfPerios = 6
		End If

		' The surface order comes from the first examination only and is applied to every
		' examination in the six-point branch below. This relies on PerioCol holding at least one
		' examination.
		GetNoOfEachUsedSurface(CStr(PerioCol.Item(1).PeriodontalExID), 1, varArray)

		' Get each Periodontal Examination
		With PerioCol
			' Each pass fills one examination's band; for example the third pass (intLoop = 3)
			' writes column 2 of rows 0 to 3, columns 4 and 5 of row 4, columns 8 to 11 of row 5
			' and columns 12 to 17 of rows 6 to 9.
			For intLoop = 1 To intNoOfPerios

				objPerio = .Item(intLoop)

				' Set up array for printing toothstatus
				Select Case objPerio.Item(CStr(intMarkTooth)).Status
					' An extracted tooth fills the whole band with X whatever the registration
					' type, so all six columns of rows 6 to 9 are marked even for 2- or 4-point
					' data.
					Case BTooth.EnumToothStatus.opExtraction
						strToothHistory(4, intAdvInv) = "X"
						strToothHistory(4, intAdvInv + 1) = "X"
						strToothHistory(0, intInvpos) = "X"
						strToothHistory(1, intInvpos) = "X"
						strToothHistory(2, intInvpos) = "X"
						strToothHistory(3, intInvpos) = "X"

						strToothHistory(5, intPlakePos) = "X"
						strToothHistory(5, intPlakePos + 1) = "X"
						strToothHistory(5, intPlakePos + 2) = "X"
						strToothHistory(5, intPlakePos + 3) = "X"

						strToothHistory(6, intPlakeAndSupPos) = "X"
						strToothHistory(6, intPlakeAndSupPos + 1) = "X"
						strToothHistory(6, intPlakeAndSupPos + 2) = "X"
						strToothHistory(6, intPlakeAndSupPos + 3) = "X"
						strToothHistory(6, intPlakeAndSupPos + 4) = "X"
						strToothHistory(6, intPlakeAndSupPos + 5) = "X"

						strToothHistory(7, intPlakeAndSupPos) = "X"
						strToothHistory(7, intPlakeAndSupPos + 1) = "X"
						strToothHistory(7, intPlakeAndSupPos + 2) = "X"
						strToothHistory(7, intPlakeAndSupPos + 3) = "X"
						strToothHistory(7, intPlakeAndSupPos + 4) = "X"
						strToothHistory(7, intPlakeAndSupPos + 5) = "X"

						strToothHistory(8, intPlakeAndSupPos) = "X"
						strToothHistory(8, intPlakeAndSupPos + 1) = "X"
						strToothHistory(8, intPlakeAndSupPos + 2) = "X"
						strToothHistory(8, intPlakeAndSupPos + 3) = "X"
						strToothHistory(8, intPlakeAndSupPos + 4) = "X"
						strToothHistory(8, intPlakeAndSupPos + 5) = "X"

						strToothHistory(9, intPlakeAndSupPos) = "X"
						strToothHistory(9, intPlakeAndSupPos + 1) = "X"
						strToothHistory(9, intPlakeAndSupPos + 2) = "X"
						strToothHistory(9, intPlakeAndSupPos + 3) = "X"
						strToothHistory(9, intPlakeAndSupPos + 4) = "X"
						strToothHistory(9, intPlakeAndSupPos + 5) = "X"

					' A missing tooth gets the same full-band pattern, with a dash instead of X.
					Case BTooth.EnumToothStatus.opMissing
						strToothHistory(4, intAdvInv) = "-"
						strToothHistory(4, intAdvInv + 1) = "-"
						strToothHistory(0, intInvpos) = "-"
						strToothHistory(1, intInvpos) = "-"
						strToothHistory(2, intInvpos) = "-"
						strToothHistory(3, intInvpos) = "-"

						strToothHistory(5, intPlakePos) = "-"
						strToothHistory(5, intPlakePos + 1) = "-"
						strToothHistory(5, intPlakePos + 2) = "-"
						strToothHistory(5, intPlakePos + 3) = "-"

						strToothHistory(6, intPlakeAndSupPos) = "-"
						strToothHistory(6, intPlakeAndSupPos + 1) = "-"
						strToothHistory(6, intPlakeAndSupPos + 2) = "-"
						strToothHistory(6, intPlakeAndSupPos + 3) = "-"
						strToothHistory(6, intPlakeAndSupPos + 4) = "-"
						strToothHistory(6, intPlakeAndSupPos + 5) = "-"

						strToothHistory(7, intPlakeAndSupPos) = "-"
						strToothHistory(7, intPlakeAndSupPos + 1) = "-"
						strToothHistory(7, intPlakeAndSupPos + 2) = "-"
						strToothHistory(7, intPlakeAndSupPos + 3) = "-"
						strToothHistory(7, intPlakeAndSupPos + 4) = "-"
						strToothHistory(7, intPlakeAndSupPos + 5) = "-"

						strToothHistory(8, intPlakeAndSupPos) = "-"
						strToothHistory(8, intPlakeAndSupPos + 1) = "-"
						strToothHistory(8, intPlakeAndSupPos + 2) = "-"
						strToothHistory(8, intPlakeAndSupPos + 3) = "-"
						strToothHistory(8, intPlakeAndSupPos + 4) = "-"
						strToothHistory(8, intPlakeAndSupPos + 5) = "-"

						strToothHistory(9, intPlakeAndSupPos) = "-"
						strToothHistory(9, intPlakeAndSupPos + 1) = "-"
						strToothHistory(9, intPlakeAndSupPos + 2) = "-"
						strToothHistory(9, intPlakeAndSupPos + 3) = "-"
						strToothHistory(9, intPlakeAndSupPos + 4) = "-"
						strToothHistory(9, intPlakeAndSupPos + 5) = "-"

					Case Else

						Select Case intMarkTooth
							' For teeth 24 to 28 the two AdvInv values go into swapped columns,
							' AdvInv2 on the left; every other tooth keeps AdvInv1 in the left
							' column.
							Case 24 To 28 'rotated teeth

								strToothHistory(4, intAdvInv + 1) = PerioCol.ConvValFromDB(objPerio.AdvInv1(intMarkTooth))
								strToothHistory(4, intAdvInv) = PerioCol.ConvValFromDB(objPerio.AdvInv2(intMarkTooth))
							Case Else
								strToothHistory(4, intAdvInv) = PerioCol.ConvValFromDB(objPerio.AdvInv1(intMarkTooth))
								strToothHistory(4, intAdvInv + 1) = PerioCol.ConvValFromDB(objPerio.AdvInv2(intMarkTooth))
						End Select

						' Inv and AdvInv are read from the examination by tooth number, while the
						' remaining values come from the tooth object keyed by the tooth number as
						' a string.
						strToothHistory(0, intInvpos) = PerioCol.ConvValFromDB(objPerio.Inv(intMarkTooth))

						With objPerio.Item(CStr(intMarkTooth))
							strToothHistory(1, intInvpos) = PerioCol.ConvValFromDB(.Mob)
							' Calculus flags are stored as the text 1 or 0 so that every cell in
							' the grid remains a string.
							If .SubCalculus Then
								strToothHistory(2, intInvpos) = "1"
							Else
								strToothHistory(2, intInvpos) = "0"
							End If
							If .SupraCalculus Then
								strToothHistory(3, intInvpos) = "1"
							Else
								strToothHistory(3, intInvpos) = "0"
							End If

							' Plaque always takes four columns in the fixed order opM, opB, opD,
							' opL, independent of the registration type.
							strToothHistory(5, intPlakePos) = PerioCol.ConvValFromDB(.Plaque(CInt(Val(CStr(BTooth.EnumSurface.opM)))))
							strToothHistory(5, intPlakePos + 1) = PerioCol.ConvValFromDB(.Plaque(CInt(Val(CStr(BTooth.EnumSurface.opB)))))
							strToothHistory(5, intPlakePos + 2) = PerioCol.ConvValFromDB(.Plaque(CInt(Val(CStr(BTooth.EnumSurface.opD)))))
							strToothHistory(5, intPlakePos + 3) = PerioCol.ConvValFromDB(.Plaque(CInt(Val(CStr(BTooth.EnumSurface.opL)))))


							' The layout of rows 6 to 9 follows the graph control's registration
							' type, not each examination's own PType, so all examinations are
							' shown with the same column count.
							Select Case ParodGraph1.TypeOfRegistration

								' Two-point shows opM and opL in the first two columns of the
								' band; the other four columns stay Nothing.
								Case ParodGraph.EnumTypeOfPerioRegistration.op2Point '2 point registration
									' 2 Points
									strToothHistory(6, intPlakeAndSupPos + 0) = PerioCol.ConvValFromDB(.Ret(CInt(Val(CStr(BTooth.EnumSurface.opM)))))
									strToothHistory(6, intPlakeAndSupPos + 1) = PerioCol.ConvValFromDB(.Ret(CInt(Val(CStr(BTooth.EnumSurface.opL)))))
									If .Suppuration(CInt(Val(CStr(BTooth.EnumSurface.opM)))) Then
										strToothHistory(7, intPlakeAndSupPos + 0) = "1"
									Else
										strToothHistory(7, intPlakeAndSupPos + 0) = "0"
									End If
									If .Suppuration(CInt(Val(CStr(BTooth.EnumSurface.opL)))) Then
										strToothHistory(7, intPlakeAndSupPos + 1) = "1"
									Else
										strToothHistory(7, intPlakeAndSupPos + 1) = "0"
									End If
									strToothHistory(8, intPlakeAndSupPos + 0) = PerioCol.ConvValFromDB(.Bleeding(CInt(Val(CStr(BTooth.EnumSurface.opM)))))
									strToothHistory(8, intPlakeAndSupPos + 1) = PerioCol.ConvValFromDB(.Bleeding(CInt(Val(CStr(BTooth.EnumSurface.opL)))))
									strToothHistory(9, intPlakeAndSupPos + 0) = PerioCol.ConvValFromDB(.Depth(CInt(Val(CStr(BTooth.EnumSurface.opM)))))
									strToothHistory(9, intPlakeAndSupPos + 1) = PerioCol.ConvValFromDB(.Depth(CInt(Val(CStr(BTooth.EnumSurface.opL)))))

								' Four-point uses opM, opB, opD, opL, the same order as the plaque
								' row, and leaves columns 4 and 5 of the band empty.
								Case ParodGraph.EnumTypeOfPerioRegistration.op4Point '4 point registration
									' 4 Points
									strToothHistory(6, intPlakeAndSupPos + 0) = PerioCol.ConvValFromDB(.Ret(CInt(Val(CStr(BTooth.EnumSurface.opM)))))
									strToothHistory(6, intPlakeAndSupPos + 1) = PerioCol.ConvValFromDB(.Ret(CInt(Val(CStr(BTooth.EnumSurface.opB)))))
									strToothHistory(6, intPlakeAndSupPos + 2) = PerioCol.ConvValFromDB(.Ret(CInt(Val(CStr(BTooth.EnumSurface.opD)))))
									strToothHistory(6, intPlakeAndSupPos + 3) = PerioCol.ConvValFromDB(.Ret(CInt(Val(CStr(BTooth.EnumSurface.opL)))))

									If .Suppuration(CInt(Val(CStr(BTooth.EnumSurface.opM)))) Then
										strToothHistory(7, intPlakeAndSupPos + 0) = "1"
									Else
										strToothHistory(7, intPlakeAndSupPos + 0) = "0"
									End If
									If .Suppuration(CInt(Val(CStr(BTooth.EnumSurface.opB)))) Then
										strToothHistory(7, intPlakeAndSupPos + 1) = "1"
									Else
										strToothHistory(7, intPlakeAndSupPos + 1) = "0"
									End If
									If .Suppuration(CInt(Val(CStr(BTooth.EnumSurface.opD)))) Then
										strToothHistory(7, intPlakeAndSupPos + 2) = "1"
									Else
										strToothHistory(7, intPlakeAndSupPos + 2) = "0"
									End If
									If .Suppuration(CInt(Val(CStr(BTooth.EnumSurface.opL)))) Then
										strToothHistory(7, intPlakeAndSupPos + 3) = "1"
									Else
										strToothHistory(7, intPlakeAndSupPos + 3) = "0"
									End If

									strToothHistory(8, intPlakeAndSupPos + 0) = PerioCol.ConvValFromDB(.Bleeding(CInt(Val(CStr(BTooth.EnumSurface.opM)))))
									strToothHistory(8, intPlakeAndSupPos + 1) = PerioCol.ConvValFromDB(.Bleeding(CInt(Val(CStr(BTooth.EnumSurface.opB)))))
									strToothHistory(8, intPlakeAndSupPos + 2) = PerioCol.ConvValFromDB(.Bleeding(CInt(Val(CStr(BTooth.EnumSurface.opD)))))
									strToothHistory(8, intPlakeAndSupPos + 3) = PerioCol.ConvValFromDB(.Bleeding(CInt(Val(CStr(BTooth.EnumSurface.opL)))))

									strToothHistory(9, intPlakeAndSupPos + 0) = PerioCol.ConvValFromDB(.Depth(CInt(Val(CStr(BTooth.EnumSurface.opM)))))
									strToothHistory(9, intPlakeAndSupPos + 1) = PerioCol.ConvValFromDB(.Depth(CInt(Val(CStr(BTooth.EnumSurface.opB)))))
									strToothHistory(9, intPlakeAndSupPos + 2) = PerioCol.ConvValFromDB(.Depth(CInt(Val(CStr(BTooth.EnumSurface.opD)))))
									strToothHistory(9, intPlakeAndSupPos + 3) = PerioCol.ConvValFromDB(.Depth(CInt(Val(CStr(BTooth.EnumSurface.opL)))))

								' The columns follow varArray's order: DB, B, MB, DL, L, ML when
								' the first examination is registered with 6 points, and also when
								' its surface list holds fewer than six entries.
								Case Else  '6 point registration
									' When the first examination was 2- or 4-point, varArray has
									' UBound 1 or 3, so it is replaced with the six-point list
									' before indices up to 5 are read; the replacement persists
									' for the remaining passes.
									If UBound(varArray) < 5 Then
										varArray = New Object() {EnumSurface.opDB, EnumSurface.opB, EnumSurface.opMB, EnumSurface.opDL, EnumSurface.opL, EnumSurface.opML}
									End If

									' Each varArray entry is converted through Val and CInt to the
									' surface index passed to Ret, Suppuration, Bleeding and
									' Depth.
									strToothHistory(6, intPlakeAndSupPos + 0) = PerioCol.ConvValFromDB(.Ret(CInt(Val(varArray(0)))))
									strToothHistory(6, intPlakeAndSupPos + 1) = PerioCol.ConvValFromDB(.Ret(CInt(Val(varArray(1)))))
									strToothHistory(6, intPlakeAndSupPos + 2) = PerioCol.ConvValFromDB(.Ret(CInt(Val(varArray(2)))))
									strToothHistory(6, intPlakeAndSupPos + 3) = PerioCol.ConvValFromDB(.Ret(CInt(Val(varArray(3)))))
									strToothHistory(6, intPlakeAndSupPos + 4) = PerioCol.ConvValFromDB(.Ret(CInt(Val(varArray(4)))))
									strToothHistory(6, intPlakeAndSupPos + 5) = PerioCol.ConvValFromDB(.Ret(CInt(Val(varArray(5)))))

									' Suppuration is a flag and is written as 1 or 0, like the
									' calculus rows.
									If .Suppuration(CInt(Val(varArray(0)))) Then
										strToothHistory(7, intPlakeAndSupPos + 0) = "1"
									Else
										strToothHistory(7, intPlakeAndSupPos + 0) = "0"
									End If
									If .Suppuration(CInt(Val(varArray(1)))) Then
										strToothHistory(7, intPlakeAndSupPos + 1) = "1"
									Else
										strToothHistory(7, intPlakeAndSupPos + 1) = "0"
									End If
									If .Suppuration(CInt(Val(varArray(2)))) Then
										strToothHistory(7, intPlakeAndSupPos + 2) = "1"
									Else
										strToothHistory(7, intPlakeAndSupPos + 2) = "0"
									End If
									If .Suppuration(CInt(Val(varArray(3)))) Then
										strToothHistory(7, intPlakeAndSupPos + 3) = "1"
									Else
										strToothHistory(7, intPlakeAndSupPos + 3) = "0"
									End If
									If .Suppuration(CInt(Val(varArray(4)))) Then
										strToothHistory(7, intPlakeAndSupPos + 4) = "1"
									Else
										strToothHistory(7, intPlakeAndSupPos + 4) = "0"
									End If
									If .Suppuration(CInt(Val(varArray(5)))) Then
										strToothHistory(7, intPlakeAndSupPos + 5) = "1"
									Else
										strToothHistory(7, intPlakeAndSupPos + 5) = "0"
									End If

									strToothHistory(8, intPlakeAndSupPos + 0) = PerioCol.ConvValFromDB(.Bleeding(CInt(Val(varArray(0)))))
									strToothHistory(8, intPlakeAndSupPos + 1) = PerioCol.ConvValFromDB(.Bleeding(CInt(Val(varArray(1)))))
									strToothHistory(8, intPlakeAndSupPos + 2) = PerioCol.ConvValFromDB(.Bleeding(CInt(Val(varArray(2)))))
									strToothHistory(8, intPlakeAndSupPos + 3) = PerioCol.ConvValFromDB(.Bleeding(CInt(Val(varArray(3)))))
									strToothHistory(8, intPlakeAndSupPos + 4) = PerioCol.ConvValFromDB(.Bleeding(CInt(Val(varArray(4)))))
									strToothHistory(8, intPlakeAndSupPos + 5) = PerioCol.ConvValFromDB(.Bleeding(CInt(Val(varArray(5)))))

									strToothHistory(9, intPlakeAndSupPos + 0) = PerioCol.ConvValFromDB(.Depth(CInt(Val(varArray(0)))))
									strToothHistory(9, intPlakeAndSupPos + 1) = PerioCol.ConvValFromDB(.Depth(CInt(Val(varArray(1)))))
									strToothHistory(9, intPlakeAndSupPos + 2) = PerioCol.ConvValFromDB(.Depth(CInt(Val(varArray(2)))))
									strToothHistory(9, intPlakeAndSupPos + 3) = PerioCol.ConvValFromDB(.Depth(CInt(Val(varArray(3)))))
									strToothHistory(9, intPlakeAndSupPos + 4) = PerioCol.ConvValFromDB(.Depth(CInt(Val(varArray(4)))))
									strToothHistory(9, intPlakeAndSupPos + 5) = PerioCol.ConvValFromDB(.Depth(CInt(Val(varArray(5)))))

							End Select

						End With

				End Select
				' With at most six passes intDateNo stays within 0 to 5, so this guard keeps the
				' write inside strArray.
				If intDateNo < 6 Then
					strArray(intDateNo) = VB6.Format(objPerio.PDate, modPeriodontal.objUOPeriodontal.GLBDateFormat)
				End If
				' Releases the reference before the next examination is fetched into objPerio.
				objPerio = Nothing

				' Advances every band offset by its row's column width, so the next examination
				' writes beside this one instead of over it.
				intInvpos = intInvpos + 1
				intAdvInv = intAdvInv + 2
				intPlakePos = intPlakePos + 4
				intPlakeAndSupPos = intPlakeAndSupPos + 6
				intDateNo = intDateNo + 1
			Next intLoop
		End With
		' With fewer than six examinations, slots intNoOfPerios + 1 through 5 are set to empty
		' strings, and slot intNoOfPerios keeps its initial Nothing; for example three
		' examinations fill slots 0 to 2 and clear slots 4 and 5.
		If intNoOfPerios < 6 Then
			For intLoop = intNoOfPerios + 1 To 5
				strArray(intLoop) = ""
			Next intLoop
		End If

		' Show tooth history graphic
		ParodGraph1.PaintGraphicToothHistory(intMarkTooth, strToothHistory)

		'Set the ToothHistory BackColour by using the UO setting
		Me.lblTooth.BackColor = ColorTranslator.FromOle(ParodGraph1.ToothHistoryBackColour)
		' Both label colours are held as OLE colour values on the graph control and are converted
		' with ColorTranslator.FromOle before use.
		Me.lblTooth.ForeColor = ColorTranslator.FromOle(ParodGraph1.ToothHistoryTextColour)
		' Show tooth name on label box
		lblTooth.Text = UpgradeSupport.LoadResString("parod_236") & ": " & PerioCol.GetToothName(intMarkTooth, CType(modPeriodontal.objUOPeriodontal.ToothSystem, BPerios.EnumToothSystem))

		' Dates are printed only on request; the graphic and the label above are refreshed either
		' way.
		If bPrintDates Then
			PrintDates(strArray, intMarkTooth)
		End If
		Exit Sub

ErrorHandler:
		' An error anywhere in the body ends up here, so painting, labelling and date printing are
		' skipped for the rest of that call.
		ShowMessage(Err, "ShowToothHistory")
	End Sub
End Class
