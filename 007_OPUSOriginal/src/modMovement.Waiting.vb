' Left out: members of modMovement moved unchanged out of its pieces (the file each names); each waits for the first error named above it.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: DoMove: BC30456 'opExBop' is not a member of 'clsGraphicTeeth.EnumExamineType'.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Module modMovement
    ' From modMovement.vb; waits for: BC30456: 'opExBop' is not a member of 'clsGraphicTeeth.EnumExamineType'.
	''' <summary>
	''' Moves the cursor and copies the entry at the new position into the ByRef arguments. opLeft,
	''' opRight, opDown and opUp are not handled here: the index stays put and the current entry is
	''' re-read.
	''' </summary>
	Sub DoMove(ByRef m As EnumMovement, ByRef intCell As Short, ByRef intExamineType As clsGraphicTeeth.EnumExamineType, ByRef intPLIGIPos As Short, ByRef intRow As Short, ByRef intToothNo As Short)
		
		On Error GoTo eTrap
		
        Select Case m
            Case EnumMovement.opFirst
                lngCurrentMeasure = 0
            Case EnumMovement.opNext
                lngCurrentMeasure = lngCurrentMeasure + 1
            Case EnumMovement.opPrev
                lngCurrentMeasure = lngCurrentMeasure - 1
            Case EnumMovement.opSelected
                ' Leta upp tanden!
                Dim i As Integer
                Dim blnFound As Boolean
                i = 0
                ' Takes the first entry matching tooth, row and examine type. BOP and PLI then
                ' match on intPLIGIPos; all other types match on intCell.
                Do Until blnFound Or i > UBound(MeasureArr)
                    If MeasureArr(i).intToothNo = intToothNo Then
                        If MeasureArr(i).intRow = intRow Then
                            If MeasureArr(i).intExamineType = intExamineType Then
                                Select Case intExamineType
                                    Case clsGraphicTeeth.EnumExamineType.opExBop, clsGraphicTeeth.EnumExamineType.opExPli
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
                ' With no match, the index and all ByRef arguments stay unchanged.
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
            ' Error 9 is an index out of range. Stepping to -1 wraps to the last entry, and any
            ' other bad index wraps to 0; for example, 192 in a 6-point order becomes 0. Resume
            ' then retries the line that failed.
            Case 9
                If lngCurrentMeasure = -1 Then
                    lngCurrentMeasure = UBound(MeasureArr)
                Else
                    lngCurrentMeasure = 0
                End If
                Err.Clear()
                Resume
        End Select
        ' Any other error is reported under the name "Move".
        ParentCtrl.RaiseErrorEvent("modMovement", "Move", Err)
    End Sub
End Module
