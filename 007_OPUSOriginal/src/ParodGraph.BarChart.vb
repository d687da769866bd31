' Moves the current cell held in objCurrentTooth up and down through the examination rows of a
' periodontal bar chart, and paints that chart into the picParod image. Each move routine steps
' through a ring of 30 positions spread over four rows. It skips positions whose row is switched
' off by the Row… flags and changes the tooth number when the walk crosses between the 1x/2x and
' 3x/4x teeth. PLI and GI cells only swap between their two halves. PaintGraphic2 rebuilds the
' bitmap, names every tooth, draws each cell through DrawCell or the furcation painters, then
' hands the status data to both jaw graphs and refreshes the current tooth. Errors in the move and
' paint routines are reported through the ActiveXControlError event instead of being thrown.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Drawing.Imaging

#End Region

Partial Public Class ParodGraph
    Inherits UserControl

#Region "MoveUpDown"

    ''' <summary>
    ''' Steps the current cell one position downward. For PLI/GI it flips between positions 1–4 and
    ''' 5–8. Otherwise it walks forward from the current position through 1..30, wrapping 30 to 1,
    ''' until it reaches a position whose row is enabled. It then looks up the tooth name for the
    ''' resulting row and tooth. Positions 10, 11, 20 and 21 are always accepted, so the loop stops
    ''' within 30 steps whichever flags are off.
    ''' </summary>
    Private Sub MoveDownToothByTooth()
        On Error GoTo ErrHandler

        ' Set only inside the loop; the Do Until exits on the first position that is accepted.
        Dim blnFirstCellFound As Boolean
        Dim shtCurrentPosF As Short
        Dim shtNewPosF As Short

        ' PLI and GI cells use their own 1–8 position instead of the 30-position ring.
        Select Case objCurrentTooth.intCExamineType
            Case EnumExamine.opExPLI, EnumExamine.opExGI
                ' Both halves are four wide, so 3 becomes 7 and 6 becomes 2; a value outside 1..8
                ' is left unchanged.
                Select Case objCurrentTooth.intCPLIGIPos
                    Case 1, 2, 3, 4
                        objCurrentTooth.intCPLIGIPos = objCurrentTooth.intCPLIGIPos + 4
                    Case 5, 6, 7, 8
                        objCurrentTooth.intCPLIGIPos = objCurrentTooth.intCPLIGIPos - 4
                End Select
            Case Else
                ' The ring position for the current examine type comes back in shtCurrentPosF, and
                ' the search starts one after it.
                GetCurrentExaminePosToothByTooth(shtCurrentPosF)

                shtNewPosF = shtCurrentPosF + 1

                ' Wrap so that moving down from the last position, 30, continues at position 1 of
                ' row 1.
                If shtNewPosF = 31 Then shtNewPosF = 1

                Do Until blnFirstCellFound

                    ' Each case is one ring position. A position is accepted only when its row
                    ' flag allows it, and for some positions also BPLIGI, InvolmAdvanced,
                    ' ShowFurc1525 or the tooth number. Rejected positions fall through to the
                    ' increment below.
                    Select Case shtNewPosF
                        Case 1
                            ' Reaching position 1 means the walk wrapped back to the top row, so a
                            ' 3x/4x tooth is mapped to the matching 1x/2x tooth: 46 becomes 16 and
                            ' 35 becomes 25.
                            objCurrentTooth.intCRow = 1
                            If objCurrentTooth.intCToothNr >= 41 And objCurrentTooth.intCToothNr <= 48 Then
                                objCurrentTooth.intCToothNr = objCurrentTooth.intCToothNr - 30
                            ElseIf objCurrentTooth.intCToothNr >= 31 And objCurrentTooth.intCToothNr <= 38 Then
                                objCurrentTooth.intCToothNr = objCurrentTooth.intCToothNr - 10
                            End If

                            ' The top simple furcation cell is offered only for 16–18 and 26–28
                            ' and only when RowInv is on; other teeth keep searching.
                            If (objCurrentTooth.intCToothNr >= 16 And objCurrentTooth.intCToothNr <= 18) Or _
                            (objCurrentTooth.intCToothNr >= 26 And objCurrentTooth.intCToothNr <= 28) Then
                                If RowInv = True Then
                                    blnFirstCellFound = True
                                    objCurrentTooth.intCExamineType = EnumExamine.opExInv
                                    objCurrentTooth.intCCell = 2
                                End If
                            End If


                        ' Advanced furcation needs both RowInv and InvolmAdvanced. Teeth 14,
                        ' 16–18, 24 and 26–28 qualify directly, while 15 and 25 also need
                        ' ShowFurc1525. These are the same teeth PaintFullFurcationCells draws.
                        Case 2
                            If objCurrentTooth.intCToothNr = 14 Or _
                            (objCurrentTooth.intCToothNr >= 16 And objCurrentTooth.intCToothNr <= 18) Or _
                            objCurrentTooth.intCToothNr = 24 Or _
                            (objCurrentTooth.intCToothNr >= 26 And objCurrentTooth.intCToothNr <= 28) Then
                                If RowInv = True And InvolmAdvanced = True Then
                                    blnFirstCellFound = True
                                    objCurrentTooth.intCExamineType = EnumExamine.opExAdvInv
                                    ' Cell 1 here, unlike the cell 2 used by the other rows that
                                    ' set intCCell directly.
                                    objCurrentTooth.intCCell = 1
                                End If
                            ElseIf objCurrentTooth.intCToothNr = 15 Or _
                            objCurrentTooth.intCToothNr = 25 Then
                                If RowInv = True And InvolmAdvanced = True And ShowFurc1525 Then
                                    blnFirstCellFound = True
                                    objCurrentTooth.intCExamineType = EnumExamine.opExAdvInv
                                    objCurrentTooth.intCCell = 1
                                End If
                            End If

                        Case 3
                            If RowMob = True Then
                                blnFirstCellFound = True
                                objCurrentTooth.intCExamineType = EnumExamine.opExMob
                                objCurrentTooth.intCCell = 2
                            End If

                        Case 4
                            If RowSubCalculus = True Then
                                blnFirstCellFound = True
                                objCurrentTooth.intCExamineType = EnumExamine.opExSubCalculus
                                objCurrentTooth.intCCell = 2
                            End If

                        Case 5
                            If RowSupraCalculus = True Then
                                blnFirstCellFound = True
                                objCurrentTooth.intCExamineType = EnumExamine.opExSupraCalculus
                                objCurrentTooth.intCCell = 2
                            End If

                        Case 6
                            ' Plaque and bleeding positions are skipped whenever BPLIGI is set,
                            ' even if their row flag is on.
                            If RowPlaque = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                ' Plaque and pocket-type rows let SetNewCell choose the cell for
                                ' the given examine type, instead of forcing intCCell as the
                                ' calculus, mobility and furcation rows do.
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPlaque)
                                objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                            End If

                        Case 7
                            If RowRet = True Then
                                blnFirstCellFound = True
                                ' The RowRet, suppuration and bleeding rows all call SetNewCell
                                ' with the pocket type, so they share the pocket's cell placement.
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExRet
                            End If

                        Case 8
                            If RowSuppuration = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExSuppuration
                            End If

                        Case 9
                            If RowBleeding = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExBleeding
                            End If

                        ' Position 10 has no flag test. The pocket row is always available, which
                        ' is what ends the search.
                        Case 10
                            blnFirstCellFound = True
                            SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                            objCurrentTooth.intCExamineType = EnumExamine.opExPocket

                        Case 11
                            ' Position 11 starts row 2, so the row changes here. The tooth number
                            ' is kept because rows 1 and 2 use the same 1x/2x teeth.
                            objCurrentTooth.intCRow = 2
                            blnFirstCellFound = True
                            SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                            objCurrentTooth.intCExamineType = EnumExamine.opExPocket

                        Case 12
                            If RowBleeding = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExBleeding
                            End If

                        Case 13
                            If RowSuppuration = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExSuppuration
                            End If

                        Case 14
                            If RowRet = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExRet
                            End If

                        Case 15
                            If RowPlaque = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPlaque)
                                objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                            End If

                        Case 16
                            ' Position 16 starts row 3, so the tooth is mapped to the lower
                            ' numbers: 16 becomes 46 and 25 becomes 35. This runs before the
                            ' plaque test, so later positions in rows 3–4 see the lower number
                            ' even when plaque is off.
                            objCurrentTooth.intCRow = 3

                            If objCurrentTooth.intCToothNr >= 11 And objCurrentTooth.intCToothNr <= 18 Then
                                objCurrentTooth.intCToothNr = objCurrentTooth.intCToothNr + 30
                            ElseIf objCurrentTooth.intCToothNr >= 21 And objCurrentTooth.intCToothNr <= 28 Then
                                objCurrentTooth.intCToothNr = objCurrentTooth.intCToothNr + 10
                            End If

                            If RowPlaque = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPlaque)
                                objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                            End If

                        Case 17
                            If RowRet = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExRet
                            End If

                        Case 18
                            If RowSuppuration = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExSuppuration
                            End If

                        Case 19
                            If RowBleeding = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExBleeding
                            End If

                        ' Position 20, the row-3 pocket cell, is always accepted, like position
                        ' 10.
                        Case 20
                            blnFirstCellFound = True
                            SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                            objCurrentTooth.intCExamineType = EnumExamine.opExPocket

                        Case 21
                            ' Position 21 starts row 4; the tooth number needs no change since
                            ' rows 3 and 4 share it.
                            objCurrentTooth.intCRow = 4
                            blnFirstCellFound = True
                            SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                            objCurrentTooth.intCExamineType = EnumExamine.opExPocket

                        Case 22
                            If RowBleeding = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExBleeding
                            End If

                        Case 23
                            If RowSuppuration = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExSuppuration
                            End If

                        Case 24
                            If RowRet = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExRet
                            End If

                        Case 25
                            If RowPlaque = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPlaque)
                                objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                            End If

                        Case 26
                            ' From here the row-4 positions repeat row 1 in reverse order:
                            ' RowSupraCalculus, RowSubCalculus, RowMob, then the two furcation
                            ' cells.
                            If RowSupraCalculus = True Then
                                blnFirstCellFound = True
                                objCurrentTooth.intCExamineType = EnumExamine.opExSupraCalculus
                                objCurrentTooth.intCCell = 2
                            End If

                        Case 27
                            If RowSubCalculus = True Then
                                blnFirstCellFound = True
                                objCurrentTooth.intCExamineType = EnumExamine.opExSubCalculus
                                objCurrentTooth.intCCell = 2
                            End If

                        Case 28
                            If RowMob = True Then
                                blnFirstCellFound = True
                                objCurrentTooth.intCExamineType = EnumExamine.opExMob
                                objCurrentTooth.intCCell = 2
                            End If

                        Case 29
                            ' The bottom furcation positions exist only for 36–38 and 46–48. For
                            ' other teeth both are skipped and the walk wraps to position 1.
                            If (objCurrentTooth.intCToothNr >= 36 And objCurrentTooth.intCToothNr <= 38) Or _
                            (objCurrentTooth.intCToothNr >= 46 And objCurrentTooth.intCToothNr <= 48) Then
                                If RowInv = True And InvolmAdvanced = True Then
                                    blnFirstCellFound = True
                                    objCurrentTooth.intCExamineType = EnumExamine.opExAdvInv
                                    objCurrentTooth.intCCell = 2
                                End If
                            End If

                        Case 30
                            ' Position 30 is the last in the ring. If it is skipped, the increment
                            ' wraps to 1 and the walk continues in the top row.
                            If (objCurrentTooth.intCToothNr >= 36 And objCurrentTooth.intCToothNr <= 38) Or _
                            (objCurrentTooth.intCToothNr >= 46 And objCurrentTooth.intCToothNr <= 48) Then
                                If RowInv = True Then
                                    blnFirstCellFound = True
                                    objCurrentTooth.intCExamineType = EnumExamine.opExInv
                                    objCurrentTooth.intCCell = 2
                                End If
                            End If
                    End Select

                    ' Advances even after a match; the value is not used once the loop exits.
                    shtNewPosF = shtNewPosF + 1
                    If shtNewPosF = 31 Then shtNewPosF = 1
                Loop
        End Select

        ' Runs for both branches, so the name follows any change of row or tooth number. For a
        ' PLI/GI move only intCPLIGIPos changed, so the name is simply looked up again.
        objCurrentTooth.strCToothName = objGraphicTeeth.Item(objCurrentTooth.intCRow). _
                                        Item(GetToothIndex(objCurrentTooth.intCToothNr)).ToothName
        Exit Sub
' On Error GoTo sends any runtime error here. Earlier changes are not undone, so objCurrentTooth
' may hold a partly updated row or tooth when the event fires.
ErrHandler:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "MoveDownToothByTooth", Err))
    End Sub

    ''' <summary>
    ''' Walks the ring backward from the current position, wrapping 1 to 30, and accepts the first
    ''' enabled position. Going upward, the row changes at positions 10, 15, 20 and 30 instead of 1,
    ''' 11, 16 and 21. Positions 10, 11, 20 and 21 are again always accepted, so the loop ends.
    ''' </summary>
    Private Sub MoveUpToothByTooth()
        On Error GoTo ErrHandler

        Dim blnFirstCellFound As Boolean
        Dim shtCurrentPosF As Short
        Dim shtNewPosF As Short

        Select Case objCurrentTooth.intCExamineType
            Case EnumExamine.opExPLI, EnumExamine.opExGI
                ' Same two-half flip as the downward move, so up and down act the same for PLI and
                ' GI.
                Select Case objCurrentTooth.intCPLIGIPos
                    Case 1, 2, 3, 4
                        objCurrentTooth.intCPLIGIPos = objCurrentTooth.intCPLIGIPos + 4
                    Case 5, 6, 7, 8
                        objCurrentTooth.intCPLIGIPos = objCurrentTooth.intCPLIGIPos - 4
                End Select
            Case Else
                ' Same starting position as the downward move; here the search begins one before
                ' it.
                GetCurrentExaminePosToothByTooth(shtCurrentPosF)

                shtNewPosF = shtCurrentPosF - 1

                ' Moving up from position 1 wraps to the last bottom-row position, 30.
                If shtNewPosF = 0 Then shtNewPosF = 30

                Do Until blnFirstCellFound

                    Select Case shtNewPosF
                        Case 1
                            If (objCurrentTooth.intCToothNr >= 16 And objCurrentTooth.intCToothNr <= 18) Or _
                            (objCurrentTooth.intCToothNr >= 26 And objCurrentTooth.intCToothNr <= 28) Then
                                If RowInv = True Then
                                    blnFirstCellFound = True
                                    objCurrentTooth.intCExamineType = EnumExamine.opExInv
                                    objCurrentTooth.intCCell = 2
                                End If
                            End If

                        Case 2
                            If objCurrentTooth.intCToothNr = 14 Or _
                            (objCurrentTooth.intCToothNr >= 16 And objCurrentTooth.intCToothNr <= 18) Or _
                            objCurrentTooth.intCToothNr = 24 Or _
                            (objCurrentTooth.intCToothNr >= 26 And objCurrentTooth.intCToothNr <= 28) Then
                                If RowInv = True And InvolmAdvanced = True Then
                                    blnFirstCellFound = True
                                    objCurrentTooth.intCExamineType = EnumExamine.opExAdvInv
                                    objCurrentTooth.intCCell = 1
                                End If
                            ElseIf objCurrentTooth.intCToothNr = 15 Or _
                            objCurrentTooth.intCToothNr = 25 Then
                                If RowInv = True And InvolmAdvanced = True And ShowFurc1525 Then
                                    blnFirstCellFound = True
                                    objCurrentTooth.intCExamineType = EnumExamine.opExAdvInv
                                    objCurrentTooth.intCCell = 1
                                End If
                            End If

                        Case 3
                            If RowMob = True Then
                                blnFirstCellFound = True
                                objCurrentTooth.intCExamineType = EnumExamine.opExMob
                                objCurrentTooth.intCCell = 2
                            End If

                        Case 4
                            If RowSubCalculus = True Then
                                blnFirstCellFound = True
                                objCurrentTooth.intCExamineType = EnumExamine.opExSubCalculus
                                objCurrentTooth.intCCell = 2
                            End If

                        Case 5
                            If RowSupraCalculus = True Then
                                blnFirstCellFound = True
                                objCurrentTooth.intCExamineType = EnumExamine.opExSupraCalculus
                                objCurrentTooth.intCCell = 2
                            End If

                        Case 6
                            If RowPlaque = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPlaque)
                                objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                            End If

                        Case 7
                            If RowRet = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExRet
                            End If

                        Case 8
                            If RowSuppuration = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExSuppuration
                            End If

                        Case 9
                            If RowBleeding = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExBleeding
                            End If

                        Case 10
                            ' Position 10 is the first row-1 position met going up from row 2, so
                            ' the row switches back to 1. The tooth number is unchanged because
                            ' rows 1 and 2 share it.
                            objCurrentTooth.intCRow = 1
                            blnFirstCellFound = True
                            SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                            objCurrentTooth.intCExamineType = EnumExamine.opExPocket

                        Case 11
                            blnFirstCellFound = True
                            SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                            objCurrentTooth.intCExamineType = EnumExamine.opExPocket

                        Case 12
                            If RowBleeding = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExBleeding
                            End If

                        Case 13
                            If RowSuppuration = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExSuppuration
                            End If

                        Case 14
                            If RowRet = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExRet
                            End If

                        Case 15
                            ' Going up past position 16 leaves row 3 for row 2, so a lower tooth
                            ' is mapped to its upper counterpart before the plaque test: 43
                            ' becomes 13 and 37 becomes 27.
                            objCurrentTooth.intCRow = 2

                            If objCurrentTooth.intCToothNr >= 41 And objCurrentTooth.intCToothNr <= 48 Then
                                objCurrentTooth.intCToothNr = objCurrentTooth.intCToothNr - 30
                            ElseIf objCurrentTooth.intCToothNr >= 31 And objCurrentTooth.intCToothNr <= 38 Then
                                objCurrentTooth.intCToothNr = objCurrentTooth.intCToothNr - 10
                            End If

                            If RowPlaque = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPlaque)
                                objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                            End If

                        Case 16
                            If RowPlaque = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPlaque)
                                objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                            End If

                        Case 17
                            If RowRet = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExRet
                            End If

                        Case 18
                            If RowSuppuration = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExSuppuration
                            End If

                        Case 19
                            If RowBleeding = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExBleeding
                            End If

                        Case 20
                            ' Position 20 is where the upward walk enters row 3 from row 4; no
                            ' tooth change is needed.
                            objCurrentTooth.intCRow = 3
                            blnFirstCellFound = True
                            SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                            objCurrentTooth.intCExamineType = EnumExamine.opExPocket

                        Case 21
                            blnFirstCellFound = True
                            SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                            objCurrentTooth.intCExamineType = EnumExamine.opExPocket

                        Case 22
                            If RowBleeding = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExBleeding
                            End If

                        Case 23
                            If RowSuppuration = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExSuppuration
                            End If

                        Case 24
                            If RowRet = True Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPocket)
                                objCurrentTooth.intCExamineType = EnumExamine.opExRet
                            End If

                        Case 25
                            If RowPlaque = True And BPLIGI = False Then
                                blnFirstCellFound = True
                                SetNewCell(clsGraphicTeeth.EnumExamineType.opExPlaque)
                                objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                            End If

                        Case 26
                            If RowSupraCalculus = True Then
                                blnFirstCellFound = True
                                objCurrentTooth.intCExamineType = EnumExamine.opExSupraCalculus
                                objCurrentTooth.intCCell = 2
                            End If

                        Case 27
                            If RowSubCalculus = True Then
                                blnFirstCellFound = True
                                objCurrentTooth.intCExamineType = EnumExamine.opExSubCalculus
                                objCurrentTooth.intCCell = 2
                            End If

                        Case 28
                            If RowMob = True Then
                                blnFirstCellFound = True
                                objCurrentTooth.intCExamineType = EnumExamine.opExMob
                                objCurrentTooth.intCCell = 2
                            End If

                        Case 29

                            If (objCurrentTooth.intCToothNr >= 36 And objCurrentTooth.intCToothNr <= 38) Or _
                            (objCurrentTooth.intCToothNr >= 46 And objCurrentTooth.intCToothNr <= 48) Then
                                If RowInv = True And InvolmAdvanced = True Then
                                    blnFirstCellFound = True
                                    objCurrentTooth.intCExamineType = EnumExamine.opExAdvInv
                                    objCurrentTooth.intCCell = 2
                                End If
                            End If

                        Case 30
                            ' Wrapping from position 1 to 30 moves from the top row to row 4, so
                            ' an upper tooth is mapped down: 14 becomes 44 and 22 becomes 32. For
                            ' teeth outside 36–38 and 46–48, the walk continues at 29 and upward
                            ' with the new number.
                            objCurrentTooth.intCRow = 4

                            If objCurrentTooth.intCToothNr >= 11 And objCurrentTooth.intCToothNr <= 18 Then
                                objCurrentTooth.intCToothNr = objCurrentTooth.intCToothNr + 30
                            ElseIf objCurrentTooth.intCToothNr >= 21 And objCurrentTooth.intCToothNr <= 28 Then
                                objCurrentTooth.intCToothNr = objCurrentTooth.intCToothNr + 10
                            End If

                            ' The check uses the tooth number just mapped, so a 16 arriving here
                            ' becomes 46 and qualifies.
                            If (objCurrentTooth.intCToothNr >= 36 And objCurrentTooth.intCToothNr <= 38) Or _
                            (objCurrentTooth.intCToothNr >= 46 And objCurrentTooth.intCToothNr <= 48) Then
                                If RowInv = True Then
                                    blnFirstCellFound = True
                                    objCurrentTooth.intCExamineType = EnumExamine.opExInv
                                    objCurrentTooth.intCCell = 2
                                End If
                            End If
                    End Select

                    ' Steps backward and wraps 0 to 30 so the ring has no end.
                    shtNewPosF = shtNewPosF - 1
                    If shtNewPosF = 0 Then shtNewPosF = 30
                Loop
        End Select

        objCurrentTooth.strCToothName = objGraphicTeeth.Item(objCurrentTooth.intCRow). _
                                        Item(GetToothIndex(objCurrentTooth.intCToothNr)).ToothName
        Exit Sub
ErrHandler:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "MoveUpToothByTooth", Err))
    End Sub

#End Region

    ''' <summary>
    ''' Lets other code raise ActiveXControlError with its own source and routine names. The
    ''' arguments are only passed on to the event args.
    ''' </summary>
    Sub RaiseErrorEvent(ByRef strSource As String, ByRef strSub As String, ByRef Err_Renamed As ErrObject)
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs(strSource, strSub, Err_Renamed))
    End Sub

#Region "PaintGraphic"

#Region "PaintGraphic2"


#End Region

#End Region




#Region "DrawParodBarChart"

    ''' <summary>
    ''' Draws a simple furcation box only for 16–18, 26–28, 36–38 and 46–48; other teeth get
    ''' nothing. The box is filled with the tooth's bar-chart colour and framed. Dividers are added
    ''' at x2 and x3 when the examine type has more than one or two cells.
    ''' </summary>
    Private Sub PaintSimpleFurcationCells(ByVal opEnumExamine As EnumExamine, ByVal intToothNr As Short, _
                                          ByVal sngX1 As Single, ByVal sngX2 As Single, ByVal sngX3 As Single, _
                                          ByVal sngX4 As Single, ByVal sngY1 As Single, ByVal sngY2 As Single)
        Dim blnFurcTooth As Boolean

        Select Case intToothNr
            Case 16 To 18, 26 To 28, 36 To 38, 46 To 48
                blnFurcTooth = True

        End Select

        If blnFurcTooth = True Then
            ' GetBarChartColourCells gives an OLE colour value, converted to a Color through CInt
            ' and ColorTranslator.FromOle.
            DrawParodRectangleFilled(sngX1, sngY1, sngX4, sngY2, _
                                     ColorTranslator.FromOle(CInt(GetBarChartColourCells(intToothNr))))
            ' The frame is drawn after the fill so the fill does not cover it; the frame passes 2
            ' and the dividers pass 1 as the last argument.
            DrawParodRectangle(sngX1, sngY1, sngX4, sngY2, 2)

            ' An inner x of 0 means no divider. With three cells both lines appear; with two cells
            ' only the x2 line appears.
            If sngX2 > 0 Then
                If GetNumberOfCells(opEnumExamine) > 1 Then
                    DrawParodLine(sngX2, sngY1, sngX2, sngY2, 1)
                End If
            End If
            If sngX3 > 0 Then
                If GetNumberOfCells(opEnumExamine) > 2 Then
                    DrawParodLine(sngX3, sngY1, sngX3, sngY2, 1)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Paints advanced furcation cells for 14, 16–18, 24 and 26–28, and for 15 and 25 only when
    ''' ShowFurc1525 is set. This matches the teeth the move routines accept at position 2.
    ''' </summary>
    Private Sub PaintFullFurcationCells(ByVal intToothNr As Short, _
                                         ByVal sngX1 As Single, ByVal sngX2 As Single, ByVal sngX3 As Single, _
                                         ByVal sngX4 As Single, ByVal sngY1 As Single, ByVal sngY2 As Single)
        Dim blnFurcTooth As Boolean

        Select Case intToothNr
            Case 14, 16 To 18, 24, 26 To 28
                blnFurcTooth = True
            Case 15, 25
                If ShowFurc1525 = True Then
                    blnFurcTooth = True
                End If
        End Select

        If blnFurcTooth = True Then
            ' With both inner x values set, two separate boxes are drawn, x1..x2 and x3..x4, and
            ' the strip between x2 and x3 is left unpainted. For example, x1=0, x2=40, x3=60,
            ' x4=100 gives boxes 0–40 and 60–100.
            If sngX2 > 0 And sngX3 > 0 Then
                DrawParodRectangleFilled(sngX1, sngY1, sngX2, sngY2, _
                                         ColorTranslator.FromOle(CInt(GetBarChartColourCells(intToothNr))))
                DrawParodRectangleFilled(sngX3, sngY1, sngX4, sngY2, _
                                         ColorTranslator.FromOle(CInt(GetBarChartColourCells(intToothNr))))
                If sngX2 > 0 Then
                    DrawParodRectangle(sngX1, sngY1, sngX2, sngY2, 2)
                End If
                If sngX3 > 0 Then
                    DrawParodRectangle(sngX3, sngY1, sngX4, sngY2, 2)
                End If
            Else
                ' Falls back to a single box spanning x1..x4 when either inner x is 0.
                DrawParodRectangleFilled(sngX1, sngY1, sngX4, sngY2, _
                                         ColorTranslator.FromOle(CInt(GetBarChartColourCells(intToothNr))))
                DrawParodRectangle(sngX1, sngY1, sngX4, sngY2, 2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' General cell painter for every examine type without special handling. It uses the same fill,
    ''' frame and dividers as PaintSimpleFurcationCells but has no tooth filter.
    ''' </summary>
    Private Sub DrawCell(ByVal opEnumExamine As EnumExamine, ByVal intToothNr As Short, _
                          ByVal sngX1 As Single, ByVal sngX2 As Single, ByVal sngX3 As Single, _
                          ByVal sngX4 As Single, ByVal sngY1 As Single, ByVal sngY2 As Single)

        DrawParodRectangleFilled(sngX1, sngY1, sngX4, sngY2, _
                                 ColorTranslator.FromOle(CInt(GetBarChartColourCells(intToothNr))))
        DrawParodRectangle(sngX1, sngY1, sngX4, sngY2, 2)

        If sngX2 > 0 Then
            If GetNumberOfCells(opEnumExamine) > 1 Then
                DrawParodLine(sngX2, sngY1, sngX2, sngY2, 1)
            End If
        End If
        If sngX3 > 0 Then
            If GetNumberOfCells(opEnumExamine) > 2 Then
                DrawParodLine(sngX3, sngY1, sngX3, sngY2, 1)
            End If
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Paints the upper-jaw tooth graph onto the current picParod image. picParod.Image must
    ''' already exist, which PaintGraphic2 arranges by assigning a new bitmap.
    ''' </summary>
    Private Sub DrawToothUpperGraph(ByVal showPreviousPocketValues As Boolean)
        Dim gr As System.Drawing.Graphics

        With _toothGraphUpperJaw
            ' GraphArea is set in twips, converted from the stored image location, before
            ' painting.
            .GraphArea = GraphUtils.TranslateToTwips(_upperJawImageLocation)
            .ShowPreviousPocketValues = showPreviousPocketValues
            ' A Graphics is created for each call and disposed right after painting, so no drawing
            ' handle outlives the call.
            gr = Graphics.FromImage(picParod.Image)
            _toothGraphUpperJaw.Paint(gr)
            gr.Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Same as DrawToothUpperGraph for the lower jaw; both draw into the same bitmap.
    ''' </summary>
    Private Sub DrawToothLowerGraph(ByVal showPreviousPocketValues As Boolean)
        Dim gr As System.Drawing.Graphics

        With _toothGraphLowerJaw
            .GraphArea = GraphUtils.TranslateToTwips(_lowerJawImageLocation)
            .ShowPreviousPocketValues = showPreviousPocketValues
            gr = Graphics.FromImage(picParod.Image)
            _toothGraphLowerJaw.Paint(gr)
            gr.Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Upper jaw first, then lower; both use the same previous-pocket setting.
    ''' </summary>
    Private Sub DrawToothGraphs(ByVal showPreviousPocketValues As Boolean)
        DrawToothUpperGraph(showPreviousPocketValues)
        DrawToothLowerGraph(showPreviousPocketValues)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole bar chart. It lays out the graphic, applies strData as tooth status and
    ''' replaces picParod's bitmap with a blank one the size of the control. It then paints every
    ''' cell of every tooth. varArrayToothNames is consumed in iteration order across all rows.
    ''' strData is also passed to both jaw graphs, and strToothName is only written when no tooth is
    ''' current.
    ''' </summary>
    Public Sub PaintGraphic2(ByRef varArrayToothNames() As String, ByRef strToothName As String, ByRef strData() As String)
        Dim enumEx As EnumExamine
        Dim shtTooth As Short
        Dim shtRow As Short
        Dim shtToothIndex As Short

        Dim sngX1 As Single 'constant left margin
        Dim sngX2 As Single 'cell 1
        Dim sngX3 As Single 'cell 2
        Dim sngX4 As Single 'cell 3
        Dim sngY1 As Single 'constant top margin
        Dim sngY2 As Single 'bottom margin

        On Error GoTo ErrHandler

        ' DesignGraphic and SetToothStatus run before the loop because the loop reads each graphic
        ' tooth's coordinates and Status.
        DesignGraphic()
        SetToothStatus(strData)

        ' BarChartBackColour is an OLE colour value, converted the same way as the cell colours.
        picParod.BackColor = ColorTranslator.FromOle(CInt(BarChartBackColour))

        ' The new bitmap is assigned before the old one is disposed, so picParod never holds a
        ' disposed image; everything drawn earlier is discarded.
        Dim bmp As Image = New Bitmap(picParod.Width, picParod.Height)
        Dim oldImage As Image = picParod.Image
        picParod.Image = bmp
        If oldImage IsNot Nothing Then oldImage.Dispose()


        ' shtToothIndex runs across all rows without resetting, so varArrayToothNames needs one
        ' entry per tooth of every row in this order. A shorter array makes the index fail, and
        ' the error goes to ErrHandler.
        For Each objGraphicToothRow In objGraphicTeeth
            shtRow = objGraphicToothRow.ToothRow
            For Each objGraphicTooth In objGraphicToothRow
                shtTooth = objGraphicTooth.ToothNumber
                objGraphicTooth.ToothName = varArrayToothNames(shtToothIndex)

                ' Status 0, 4, 5 and 6 get every cell painted. Any other status falls to the
                ' branch below, which paints only the PLI/GI block.
                If objGraphicTooth.Status = 0 Or objGraphicTooth.Status = 4 _
                Or objGraphicTooth.Status = 5 Or objGraphicTooth.Status = 6 Then
                    ' Each coordinates entry is one examine row of this tooth with its cell
                    ' boundaries.
                    For Each objCoordinates In objGraphicTooth
                        With objCoordinates
                            enumEx = .ExamineType
                            sngX1 = .x1
                            sngX2 = .x2
                            sngX3 = .x3
                            sngX4 = .x4
                            sngY1 = .y1
                            sngY2 = .y2
                        End With
                        With picParod
                            If ((enumEx <> EnumExamine.opExPlaque) Or (enumEx <> EnumExamine.opExBleeding)) And BPLIGI Or _
                                (enumEx <> EnumExamine.opExInv) Or _
                                (enumEx <> EnumExamine.opExAdvInv) Or _
                                (enumEx <> EnumExamine.opExMob) Then
                                'hvis status gi eller pli, plu eller gingivitt
                                If enumEx = EnumExamine.opExPLI Or _
                                enumEx = EnumExamine.opExGI Then
                                    ' The PLI and GI block is drawn once, at tooth 18's
                                    ' coordinates, not once per tooth.
                                    If shtTooth = 18 Then
                                        PaintPLIGI(sngX1, sngX2, sngX3, sngX4, sngY1, sngY2, enumEx)
                                    End If
                                ElseIf enumEx = EnumExamine.opExAdvInv And shtRow = 1 Then
                                    ' Advanced furcation uses the full-cell painter only in row 1;
                                    ' in other rows it falls through to DrawCell.
                                    PaintFullFurcationCells(shtTooth, sngX1, sngX2, sngX3, sngX4, sngY1, sngY2)
                                ElseIf enumEx = EnumExamine.opExInv Then
                                    ' Simple furcation is passed on for any row, but
                                    ' PaintSimpleFurcationCells draws only for 16–18, 26–28, 36–38
                                    ' and 46–48.
                                    PaintSimpleFurcationCells(enumEx, shtTooth, sngX1, sngX2, sngX3, _
                                                 sngX4, sngY1, sngY2)
                                Else
                                    ' Every remaining type gets a plain filled, framed and divided
                                    ' cell.
                                    DrawCell(enumEx, shtTooth, sngX1, sngX2, sngX3, _
                                             sngX4, sngY1, sngY2)
                                End If
                            End If
                        End With
                    Next objCoordinates
                Else
                    ' For status values other than 0, 4, 5 and 6, all other cells of the tooth
                    ' stay blank on the new bitmap.
                    For Each objCoordinates In objGraphicTooth
                        'Teeth that are not in ToothStatus 0 only paint PLI and GI and Pocket value 18
                        With objCoordinates
                            enumEx = .ExamineType
                            sngX1 = .x1
                            sngX2 = .x2
                            sngX3 = .x3
                            sngX4 = .x4
                            sngY1 = .y1
                            sngY2 = .y2
                        End With
                        If ((enumEx <> EnumExamine.opExPlaque) Or (enumEx <> EnumExamine.opExBleeding)) And BPLIGI Or _
                                    (enumEx <> EnumExamine.opExInv) Or _
                                    (enumEx <> EnumExamine.opExAdvInv) Or _
                                    (enumEx <> EnumExamine.opExMob) Then
                            If enumEx = EnumExamine.opExPLI Or _
                            enumEx = EnumExamine.opExGI Then
                                If shtTooth = 18 Then
                                    PaintPLIGI(sngX1, sngX2, sngX3, sngX4, sngY1, sngY2, enumEx)
                                End If
                            End If
                        End If
                    Next objCoordinates
                End If
                ' Incremented once per tooth regardless of status, so the name array stays aligned
                ' with the iteration order.
                shtToothIndex = shtToothIndex + 1
            Next objGraphicTooth
        Next objGraphicToothRow

        ' Both jaw graphs receive the same status strings; they are not painted by this routine.
        _toothGraphUpperJaw.StatusData = strData
        _toothGraphLowerJaw.StatusData = strData

        ' Runs after the loop has assigned every tooth name.
        UpdateCurrentTooth()

        ' When no tooth is current (number 0), the caller's name is cleared; otherwise
        ' strToothName is left as passed in.
        If objCurrentTooth.intCToothNr = 0 Then strToothName = ""

        Exit Sub
ErrHandler:
        ' An error in layout, status, naming or painting ends the routine here, and the bitmap may
        ' be only partly painted.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PaintGraphic2", Err))
    End Sub
End Class
