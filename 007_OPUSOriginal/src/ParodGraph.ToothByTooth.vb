' Moves an input cursor through a periodontal chart shown tooth by tooth, and lays out that chart.
' MoveStandard2 advances the shared objCurrentTooth record one step, following a fixed tooth
' sequence for each examination and handing over to GetNextExamineStandard and
' GetNextToothNrStandard where they apply. The record holds tooth number, row, cell, examine type
' and PLI/GI position. DesignGraphicToothByTooth places rows 1 to 4 for the enabled Row flags, and
' stores the two jaw image rectangles and the tooth-number Y positions in sngToothNrY.
' PrintToothNumber reads those positions together with objGraphicTeeth to label objLastTooth and
' objCurrentTooth, so it relies on the layout having been drawn first.
Imports System.Math
Imports Opus.EnumSelection
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Spacing unit, in the same twips that PixelsToTwipsY produces. It serves as the left margin
    ''' and the gap after each single-row section, and, scaled by 1.5 to 3, as the gaps between
    ''' header, jaws and rows.
    ''' </summary>
    Private Const constSngSpace As Single = 100

    ''' <summary>
    ''' Advances objCurrentTooth by one step for its current examine type, changing tooth number,
    ''' row, cell, examine type or PLI/GI position, and then refreshes strCToothName from
    ''' objGraphicTeeth. Teeth are two-digit numbers, quadrant then position: 11 to 18 and 21 to 28
    ''' are upper, 31 to 38 and 41 to 48 lower. The return value is never assigned, so callers
    ''' receive Nothing. Errors are reported through the ActiveXControlError event rather than
    ''' thrown.
    ''' </summary>
    Private Function MoveStandard2() As Object
        On Error GoTo Err_Renamed
        Dim iTooth As Short
        Dim iCell As Short
        Dim iIndex As Short
        Dim vKExamineType As EnumExamine

        ' A tooth number of zero or less means there is no cursor yet. The Else branch at the end
        ' then places it on tooth 18, row 1, with the first enabled examination.
        If objCurrentTooth.intCToothNr > 0 Then
            iTooth = objCurrentTooth.intCToothNr
            iCell = objCurrentTooth.intCCell
            vKExamineType = objCurrentTooth.intCExamineType
            ' Most cases edit iTooth locally and write it back to intCToothNr at their end. The
            ' plaque, PLI/GI and pocket cases never write iTooth back, and leave tooth changes to
            ' GetNextToothNrStandard or to direct assignments.
            Select Case vKExamineType
                Case EnumExamine.opExInv
                    ' Involvement only visits molars. In advanced mode the walk is 18, 17, 16, 26,
                    ' 27, 28 and then switches to opExAdvInv on 28. Coming back from the advanced
                    ' pass at 48, it runs 48, 47, 46, 36, 37, 38 and switches again on 38.
                    If InvolmAdvanced Then
                        Select Case iTooth
                            Case 17, 18, 47, 48
                                iTooth = iTooth - 1
                            ' 16 is the last upper-right molar, so the walk jumps across to 26.
                            ' Likewise 46 jumps to 36 below.
                            Case 16
                                iTooth = iTooth + 10
                            Case 26, 27, 36, 37
                                iTooth = iTooth + 1
                            Case 28, 38
                                ' On 28 the tooth number is kept and only the examine type
                                ' changes, to opExAdvInv with cell 3. The next call therefore
                                ' continues on the same tooth in the advanced pass.
                                If iTooth = 28 Then
                                    Select Case True
                                        Case InvolmAdvanced
                                            objCurrentTooth.intCExamineType = EnumExamine.opExAdvInv
                                            If iTooth = 28 Then
                                                objCurrentTooth.intCCell = 3
                                            End If
                                        Case Not InvolmAdvanced
                                            objCurrentTooth.intCCell = 2
                                            objCurrentTooth.intCRow = 4
                                            iTooth = 38
                                    End Select
                                Else
                                    Select Case True
                                        Case InvolmAdvanced
                                            objCurrentTooth.intCExamineType = EnumExamine.opExAdvInv
                                        Case RowMob
                                            objCurrentTooth.intCExamineType = EnumExamine.opExMob
                                            objCurrentTooth.intCRow = 1
                                            iTooth = 18
                                        Case RowSubCalculus
                                            objCurrentTooth.intCExamineType = EnumExamine.opExSubCalculus
                                            objCurrentTooth.intCRow = 1
                                            iTooth = 18
                                        Case RowSupraCalculus
                                            objCurrentTooth.intCExamineType = EnumExamine.opExSupraCalculus
                                            objCurrentTooth.intCRow = 1
                                            iTooth = 18
                                        ' Plaque is entered as its own pass only when
                                        ' TypeOfRegistration is op6Point and BPLIGI is off. With
                                        ' BPLIGI on, plaque rows lead into the PLI/GI steps
                                        ' instead.
                                        Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                                            iTooth = 18
                                            objCurrentTooth.intCCell = 1
                                            objCurrentTooth.intCRow = 1
                                            objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                        Case Else
                                            GetNextExamineStandard()
                                            objCurrentTooth.intCCell = 1
                                            objCurrentTooth.intCRow = 1
                                            iTooth = 18
                                    End Select
                                End If
                            Case 46
                                iTooth = iTooth - 10
                        End Select
                    Else
                        ' Without advanced mode the walk is 18, 17, 16, 26, 27, 28. On 28 the
                        ' cursor moves to tooth 38 in row 4 with cell 2, then runs 37, 36, 46, 47,
                        ' 48. 48 ends the pass and picks the next row with the same priority as
                        ' the advanced branch.
                        Select Case iTooth
                            Case 17, 18, 37, 38
                                iTooth = iTooth - 1
                            Case 16
                                iTooth = 26
                            Case 26, 27, 46, 47
                                iTooth = iTooth + 1
                            Case 36
                                iTooth = iTooth + 10
                            Case 28, 48
                                If iTooth = 28 Then
                                    Select Case True
                                        Case InvolmAdvanced
                                            objCurrentTooth.intCExamineType = EnumExamine.opExAdvInv
                                            If iTooth = 28 Then
                                                objCurrentTooth.intCCell = 3
                                            End If
                                        Case Not InvolmAdvanced
                                            objCurrentTooth.intCCell = 2
                                            objCurrentTooth.intCRow = 4
                                            iTooth = 38
                                    End Select
                                Else
                                    Select Case True
                                        Case InvolmAdvanced
                                            objCurrentTooth.intCExamineType = EnumExamine.opExAdvInv
                                        Case RowMob
                                            objCurrentTooth.intCExamineType = EnumExamine.opExMob
                                            objCurrentTooth.intCRow = 1
                                            iTooth = 18
                                        Case RowSubCalculus
                                            objCurrentTooth.intCExamineType = EnumExamine.opExSubCalculus
                                            objCurrentTooth.intCRow = 1
                                            iTooth = 18
                                        Case RowSupraCalculus
                                            objCurrentTooth.intCExamineType = EnumExamine.opExSupraCalculus
                                            objCurrentTooth.intCRow = 1
                                            iTooth = 18
                                        Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                                            iTooth = 18
                                            objCurrentTooth.intCCell = 1
                                            objCurrentTooth.intCRow = 1
                                            objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                        Case Else
                                            GetNextExamineStandard()
                                            objCurrentTooth.intCCell = 1
                                            objCurrentTooth.intCRow = 1
                                            iTooth = 18
                                    End Select
                                End If
                        End Select
                    End If

                    ' Written back after the switches above, so a changed examine type, row or
                    ' cell goes with the tooth number stored here. On 28 in advanced mode, iTooth
                    ' is unchanged, so the tooth stays.
                    objCurrentTooth.intCToothNr = iTooth

                ' Advanced involvement. Upper teeth are entered with cell 3, and the next call
                ' only drops them to cell 1, so each upper tooth takes two steps; lower teeth use
                ' cell 2 and take one. Example with ShowFurc1525 off: 28 (cell 3), 28 (cell 1), 27
                ' (3), 27 (1), 26 (3), 26 (1), 24, 14, 16, 17, 18. Tooth 18 then hands over to
                ' tooth 48 in row 4 under opExInv.
                Case EnumExamine.opExAdvInv
                    ' Cell 3 only flips to cell 1 here. The tooth number is left alone, which is
                    ' why intCToothNr is not rewritten on this path.
                    If iCell = 3 Then
                        objCurrentTooth.intCCell = 1
                    Else
                        Select Case iTooth
                            Case 26
                                ' ShowFurc1525 decides whether 25 and 15 are part of the walk.
                                ' Without it, 26 goes straight to 24 and 14 straight to 16.
                                If ShowFurc1525 Then
                                    iTooth = 25
                                Else
                                    iTooth = 24
                                End If
                                objCurrentTooth.intCCell = 3
                            Case 14
                                If ShowFurc1525 Then
                                    iTooth = 15
                                Else
                                    iTooth = 16
                                End If
                                objCurrentTooth.intCCell = 3
                            Case 25
                                iTooth = 24
                                objCurrentTooth.intCCell = 3
                            Case 27, 28
                                iTooth = iTooth - 1
                                objCurrentTooth.intCCell = 3
                            Case 37, 38
                                iTooth = iTooth - 1
                                objCurrentTooth.intCCell = 2
                            Case 24
                                iTooth = 14
                                objCurrentTooth.intCCell = 3
                            Case 15, 16, 17
                                iTooth = iTooth + 1
                                objCurrentTooth.intCCell = 3
                            ' This ends the upper advanced pass. Control returns to plain opExInv
                            ' at tooth 48 in row 4, which walks 47, 46, 36, 37, 38 and re-enters
                            ' this case on 38.
                            Case 18
                                objCurrentTooth.intCRow = 4
                                iTooth = 48
                                objCurrentTooth.intCExamineType = EnumExamine.opExInv
                                objCurrentTooth.intCCell = 2
                            ' In the advanced pass the lower teeth run 38, 37, 36, 46, 47, 48, all
                            ' with cell 2.
                            Case 36
                                iTooth = iTooth + 10
                                objCurrentTooth.intCCell = 2
                            Case 46, 47
                                iTooth = iTooth + 1
                                objCurrentTooth.intCCell = 2
                            ' 48 closes involvement altogether. The next enabled row is chosen in
                            ' the same priority as elsewhere, and the cursor restarts on tooth 18.
                            Case 48
                                iTooth = 18
                                Select Case True
                                    Case RowMob
                                        objCurrentTooth.intCExamineType = EnumExamine.opExMob
                                        objCurrentTooth.intCRow = 1
                                        objCurrentTooth.intCCell = 2
                                    Case RowSubCalculus
                                        objCurrentTooth.intCExamineType = EnumExamine.opExSubCalculus
                                        objCurrentTooth.intCRow = 1
                                        objCurrentTooth.intCCell = 2
                                    Case RowSupraCalculus
                                        objCurrentTooth.intCExamineType = EnumExamine.opExSupraCalculus
                                        objCurrentTooth.intCRow = 1
                                        objCurrentTooth.intCCell = 2
                                    Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                                        iTooth = 18
                                        objCurrentTooth.intCCell = 1
                                        objCurrentTooth.intCRow = 1
                                        objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                    Case Else
                                        GetNextExamineStandard()
                                        objCurrentTooth.intCRow = 1
                                        objCurrentTooth.intCCell = 1
                                End Select
                        End Select
                        objCurrentTooth.intCToothNr = iTooth
                    End If
                ' The opExMob pass, and the two calculus passes below it, walk all 32 teeth in one
                ' serpentine. It runs 18 down to 11, then to 21 and up to 28. At 28 it moves to 38
                ' while switching to row 4, then runs down to 31, over to 41 and up to 48. 48 ends
                ' the pass.
                Case EnumExamine.opExMob
                    Select Case iTooth
                        Case 12 To 18, 32 To 38
                            iTooth = iTooth - 1
                        ' 28 is the only step that changes row, because the lower teeth are drawn
                        ' in row 4.
                        Case 28
                            objCurrentTooth.intCRow = 4
                            iTooth = iTooth + 10
                        Case 11, 31
                            iTooth = iTooth + 10
                        Case 21 To 27, 41 To 47
                            iTooth = iTooth + 1
                        ' Each pass hands over only to rows that come after it in the order
                        ' opExMob, opExSubCalculus, opExSupraCalculus, 6-point plaque. The list of
                        ' candidates therefore shrinks from one pass to the next.
                        Case 48
                            iTooth = 18
                            Select Case True
                                Case RowSubCalculus
                                    objCurrentTooth.intCExamineType = EnumExamine.opExSubCalculus
                                    objCurrentTooth.intCRow = 1
                                    iTooth = 18
                                Case RowSupraCalculus
                                    objCurrentTooth.intCExamineType = EnumExamine.opExSupraCalculus
                                    objCurrentTooth.intCRow = 1
                                    iTooth = 18
                                Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                                    iTooth = 18
                                    objCurrentTooth.intCCell = 1
                                    objCurrentTooth.intCRow = 1
                                    objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                Case Else
                                    GetNextExamineStandard()
                                    objCurrentTooth.intCCell = 1
                                    objCurrentTooth.intCRow = 1
                            End Select
                    End Select
                    objCurrentTooth.intCToothNr = iTooth
                Case EnumExamine.opExSubCalculus
                    Select Case iTooth
                        Case 12 To 18, 32 To 38
                            iTooth = iTooth - 1
                        Case 28
                            objCurrentTooth.intCRow = 4
                            iTooth = iTooth + 10
                        Case 11, 31
                            iTooth = iTooth + 10
                        Case 21 To 27, 41 To 47
                            iTooth = iTooth + 1
                        Case 48
                            iTooth = 18
                            Select Case True
                                Case RowSupraCalculus
                                    objCurrentTooth.intCExamineType = EnumExamine.opExSupraCalculus
                                    objCurrentTooth.intCRow = 1
                                    iTooth = 18
                                Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                                    iTooth = 18
                                    objCurrentTooth.intCCell = 1
                                    objCurrentTooth.intCRow = 1
                                    objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                Case Else
                                    GetNextExamineStandard()
                                    objCurrentTooth.intCCell = 1
                                    objCurrentTooth.intCRow = 1
                            End Select
                    End Select
                    objCurrentTooth.intCToothNr = iTooth
                Case EnumExamine.opExSupraCalculus
                    Select Case iTooth
                        Case 12 To 18, 32 To 38
                            iTooth = iTooth - 1
                        Case 28
                            objCurrentTooth.intCRow = 4
                            iTooth = iTooth + 10
                        Case 11, 31
                            iTooth = iTooth + 10
                        Case 21 To 27, 41 To 47
                            iTooth = iTooth + 1
                        ' Unlike the other passes, iTooth is set to 18 inside each branch here
                        ' rather than before the Select.
                        Case 48
                            Select Case True
                                Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                                    iTooth = 18
                                    objCurrentTooth.intCCell = 1
                                    objCurrentTooth.intCRow = 1
                                    objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                Case Else
                                    iTooth = 18
                                    GetNextExamineStandard()
                                    objCurrentTooth.intCCell = 1
                                    objCurrentTooth.intCRow = 1
                            End Select
                    End Select
                    objCurrentTooth.intCToothNr = iTooth
                ' In 6-point registration, plaque cells run forwards on rows 1 and 3 and backwards
                ' on rows 2 and 4. Reaching the last cell, or cell 1 on rows 2 and 4, resets the
                ' cell and leaves the rest of the move to GetNextExamineStandard. The tooth number
                ' is not touched here. Other registration types go straight to
                ' GetNextExamineStandard.
                Case EnumExamine.opExPlaque
                    If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point Then
                        Select Case objCurrentTooth.intCRow
                            Case 1, 3
                                If iCell <> GetNumberOfCells(objCurrentTooth.intCExamineType) Then
                                    objCurrentTooth.intCCell = iCell + 1
                                Else
                                    objCurrentTooth.intCCell = 1
                                    GetNextExamineStandard()
                                End If
                            Case 2, 4
                                If iCell <> 1 Then
                                    objCurrentTooth.intCCell = iCell - 1
                                Else
                                    ' GetNextExamineStandard runs first so that GetNumberOfCells
                                    ' counts cells for the examine type that is current after it.
                                    GetNextExamineStandard()
                                    objCurrentTooth.intCCell = GetNumberOfCells(objCurrentTooth.intCExamineType)
                                End If
                        End Select
                    Else
                        GetNextExamineStandard()
                    End If
                ' PLI and GI each step through positions 1 to 8 on the same tooth. After position
                ' 8 of PLI, GI starts. After position 8 of GI, the examine type becomes a numeric
                ' code picked by the first enabled row in the order RowInv, RowMob,
                ' RowSubCalculus, RowSupraCalculus, RowSuppuration, RowRet, with 1 as the
                ' fallback. The position is reset to 1 on either switch.
                Case EnumExamine.opExPLI, EnumExamine.opExGI
                    If objCurrentTooth.intCPLIGIPos <> 8 Then
                        objCurrentTooth.intCPLIGIPos = objCurrentTooth.intCPLIGIPos + 1
                    Else
                        If objCurrentTooth.intCExamineType = EnumExamine.opExPLI Then
                            objCurrentTooth.intCExamineType = EnumExamine.opExGI
                        Else
                            Select Case True
                                Case RowInv
                                    iIndex = 5
                                    ' Only the RowInv branch also sets the cell, to 2.
                                    objCurrentTooth.intCCell = 2
                                Case RowMob
                                    iIndex = 7
                                Case RowSubCalculus
                                    iIndex = 13
                                Case RowSupraCalculus
                                    iIndex = 14
                                Case RowSuppuration
                                    iIndex = 12
                                Case RowRet
                                    iIndex = 4
                                Case Else
                                    iIndex = 1
                            End Select
                            ' iIndex is stored directly as the EnumExamine value, so these numbers
                            ' have to line up with that enumeration.
                            objCurrentTooth.intCExamineType = iIndex
                        End If
                        objCurrentTooth.intCPLIGIPos = 1
                    End If
                ' On pocket rows 1 and 3 the cells step upward, and on rows 2 and 4 downward;
                ' every cell step also calls GetNextExamineStandard. At the end of a tooth,
                ' GetNextToothNrStandard moves on, except at the row ends. There, 28 on row 1
                ' turns into row 2 on the same tooth, 18 on row 2 jumps to 48 on row 3, 38 on row
                ' 3 turns into row 4, and 48 on row 4 wraps to 18 on row 1.
                Case EnumExamine.opExPocket
                    Select Case objCurrentTooth.intCRow
                        Case 1
                            If iCell <> GetNumberOfCells(objCurrentTooth.intCExamineType) Then
                                objCurrentTooth.intCCell = iCell + 1
                                GetNextExamineStandard()
                            Else
                                ' At 28 the tooth stays and only the row changes. The cell is set
                                ' to the last cell because row 2 is walked backwards.
                                If iTooth = 28 Then
                                    If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                        objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                    Else
                                        GetNextExamineStandard()
                                    End If
                                    ' The examine type is settled before GetNumberOfCells, so the
                                    ' cell count belongs to the examine type that follows.
                                    objCurrentTooth.intCCell = GetNumberOfCells(objCurrentTooth.intCExamineType)
                                    objCurrentTooth.intCRow = 2
                                Else
                                    ' The cell is reset to 1 before the tooth moves, so the next
                                    ' tooth starts at its first cell on this forward row.
                                    objCurrentTooth.intCCell = 1
                                    GetNextToothNrStandard()
                                    If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                        objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                    Else
                                        GetNextExamineStandard()
                                    End If
                                End If
                            End If
                        Case 2
                            If iCell <> 1 Then
                                objCurrentTooth.intCCell = iCell - 1
                                GetNextExamineStandard()
                            Else
                                ' Row 2 ends at 18, and row 3 begins at tooth 48 with cell 1.
                                If iTooth = 18 Then
                                    objCurrentTooth.intCCell = 1
                                    objCurrentTooth.intCRow = 3
                                    objCurrentTooth.intCToothNr = 48
                                    If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                        objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                    Else
                                        GetNextExamineStandard()
                                    End If
                                Else
                                    If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                        objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                    Else
                                        GetNextExamineStandard()
                                    End If
                                    ' Backward rows enter the next tooth at its last cell. The
                                    ' examine type is settled first so that GetNumberOfCells uses
                                    ' it.
                                    objCurrentTooth.intCCell = GetNumberOfCells(objCurrentTooth.intCExamineType)
                                    GetNextToothNrStandard()
                                End If
                            End If
                        Case 3
                            If iCell <> GetNumberOfCells(objCurrentTooth.intCExamineType) Then
                                objCurrentTooth.intCCell = iCell + 1
                                GetNextExamineStandard()
                            Else
                                If iTooth = 38 Then
                                    If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                        objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                    Else
                                        GetNextExamineStandard()
                                    End If
                                    objCurrentTooth.intCCell = GetNumberOfCells(objCurrentTooth.intCExamineType)
                                    objCurrentTooth.intCRow = 4
                                Else
                                    objCurrentTooth.intCCell = 1
                                    GetNextToothNrStandard()
                                    If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                        objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                    Else
                                        GetNextExamineStandard()
                                    End If
                                End If
                            End If
                        Case 4
                            If iCell <> 1 Then
                                objCurrentTooth.intCCell = iCell - 1
                                GetNextExamineStandard()
                            Else
                                ' 48 on row 4 finishes the pocket round. The cursor wraps to tooth
                                ' 18, row 1, and picks the first enabled examination with the same
                                ' priority as the no-cursor start below.
                                If iTooth = 48 Then
                                    objCurrentTooth.intCCell = 1
                                    objCurrentTooth.intCRow = 1
                                    objCurrentTooth.intCToothNr = 18
                                    Select Case True
                                        ' BPLIGI together with a plaque or bleeding row takes
                                        ' priority, starting PLI at position 1.
                                        Case BPLIGI And (RowPlaque Or RowBleeding)
                                            objCurrentTooth.intCExamineType = EnumExamine.opExPLI
                                            objCurrentTooth.intCPLIGIPos = 1
                                        Case RowInv
                                            objCurrentTooth.intCExamineType = EnumExamine.opExInv
                                            objCurrentTooth.intCCell = 2
                                        Case RowMob
                                            objCurrentTooth.intCExamineType = EnumExamine.opExMob
                                            objCurrentTooth.intCRow = 1
                                            objCurrentTooth.intCCell = 2
                                        Case RowSubCalculus
                                            objCurrentTooth.intCExamineType = EnumExamine.opExSubCalculus
                                            objCurrentTooth.intCRow = 1
                                            objCurrentTooth.intCCell = 2
                                        Case RowSupraCalculus
                                            objCurrentTooth.intCExamineType = EnumExamine.opExSupraCalculus
                                            objCurrentTooth.intCRow = 1
                                            objCurrentTooth.intCCell = 2
                                        Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                                            iTooth = 18
                                            objCurrentTooth.intCCell = 1
                                            objCurrentTooth.intCRow = 1
                                            objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                        Case Else
                                            GetNextExamineStandard()
                                    End Select
                                Else
                                    If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                        objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                                    Else
                                        GetNextExamineStandard()
                                    End If
                                    objCurrentTooth.intCCell = GetNumberOfCells(objCurrentTooth.intCExamineType)
                                    GetNextToothNrStandard()
                                End If
                            End If
                    End Select
                Case Else
                    GetNextExamineStandard()
            End Select
            ' Runs after every case. The name comes from the objGraphicTeeth entry for the new
            ' row, at the index GetToothIndex gives for the new tooth, so row and tooth number
            ' must agree before this line.
            objCurrentTooth.strCToothName = _
                    objGraphicTeeth.Item(objCurrentTooth.intCRow) _
                                        (GetToothIndex(objCurrentTooth.intCToothNr)).ToothName

            ' Leaves before the error label so the handler runs only on an error.
            Exit Function
        Else
            ' Start position when there is no cursor yet: tooth 18, row 1, cell 1. The examination
            ' is chosen by the same priority list as the wrap-around at tooth 48 on row 4.
            objCurrentTooth.intCCell = 1
            objCurrentTooth.intCRow = 1
            objCurrentTooth.intCToothNr = 18
            Select Case True
                Case BPLIGI And (RowPlaque Or RowBleeding)
                    objCurrentTooth.intCExamineType = EnumExamine.opExPLI
                    objCurrentTooth.intCPLIGIPos = 1
                Case RowInv
                    objCurrentTooth.intCExamineType = EnumExamine.opExInv
                    objCurrentTooth.intCCell = 2
                Case RowMob
                    objCurrentTooth.intCExamineType = EnumExamine.opExMob
                    objCurrentTooth.intCRow = 1
                    objCurrentTooth.intCCell = 2
                Case RowSubCalculus
                    objCurrentTooth.intCExamineType = EnumExamine.opExSubCalculus
                    objCurrentTooth.intCRow = 1
                    objCurrentTooth.intCCell = 2
                Case RowSupraCalculus
                    objCurrentTooth.intCExamineType = EnumExamine.opExSupraCalculus
                    objCurrentTooth.intCRow = 1
                    objCurrentTooth.intCCell = 2
                Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                    iTooth = 18
                    objCurrentTooth.intCCell = 1
                    objCurrentTooth.intCRow = 1
                    objCurrentTooth.intCExamineType = EnumExamine.opExPlaque
                Case Else
                    GetNextExamineStandard()
            End Select
            objCurrentTooth.strCToothName = _
                    objGraphicTeeth.Item(objCurrentTooth.intCRow) _
                                        (GetToothIndex(objCurrentTooth.intCToothNr)).ToothName
        End If

        Exit Function

' Any runtime error above jumps here and is raised as an ActiveXControlError event carrying the
' control name, the method name and Err. Fields of objCurrentTooth already changed before the
' error stay changed.
Err_Renamed:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "MoveStandard2", Err()))

    End Function

    ''' <summary>
    ''' Lays out the tooth-by-tooth chart in twips. It first sums the height of one jaw's enabled
    ''' rows into sglYEnd to derive sngCorrection, then draws rows 1 to 4 top to bottom, with each
    ''' lower row mirroring an upper one. Along the way it records both jaw image rectangles and the
    ''' tooth-number Y positions, and it finally calls UpdateCurrentTooth.
    ''' </summary>
    Private Sub DesignGraphicToothByTooth()

        ' On Error Resume Next skips a failing drawing call, so the rest of the layout is still
        ' produced.
        On Error Resume Next

        Dim sglYStart, sglX As Single
        Dim sglY, sglYEnd As Single
        Dim sngCorrection As Single
        Dim sngLowerPocketExtra As Single

        ' Full size starts at 50. In half size the upper jaw starts one space down. The lower jaw
        ' starts at 225 minus the control height, which is negative for any control taller than
        ' 225 twips, so the rows drawn first begin above the top edge.
        If Not HalfSize Then
            sglYStart = 50
        Else
            If UpperJaw Then
                sglYStart = constSngSpace
            Else
                sglYStart = 225 - VB6.PixelsToTwipsY(picParod.Height)
            End If
        End If

        sglY = sglYStart
        sglX = constSngSpace
        ' SetToothWidth runs before any drawing call, so every row is drawn with the current tooth
        ' width.
        SetToothWidth()
        sglYEnd = constSngSpace


        ' sglYEnd measures the height of one jaw: the header with tooth numbers, then each enabled
        ' section in cell heights plus spacing. It is used only to compute sngCorrection.
        If (RowPlaque Or RowBleeding) And BPLIGI Then
            sglYEnd = sglYEnd + constSngCellHeight * 2
            sglYEnd = sglYEnd + textHeight
            If HalfSize Then
                If UpperJaw Then
                    sglYEnd = sglYEnd + constSngSpace * 2
                Else
                    ' In half-size lower-jaw view the PLI/GI header gets 1.5 spaces. The lower
                    ' pocket rows 3 and 4 are also drawn two spaces taller through
                    ' sngLowerPocketExtra, which otherwise stays 0.
                    sglYEnd = sglYEnd + constSngSpace * 1.5
                    sngLowerPocketExtra = constSngSpace * 2
                End If
            End If
        Else
            sglYEnd = sglYEnd + constSngSpace + textHeight
        End If


        If RowInv Then
            sglYEnd = sglYEnd + constSngCellHeight
            If InvolmAdvanced Then
                sglYEnd = sglYEnd + constSngCellHeight
            End If
            sglYEnd = sglYEnd + constSngSpace
        End If
        If RowMob Then
            sglYEnd = sglYEnd + constSngCellHeight
            sglYEnd = sglYEnd + constSngSpace
        End If
        If RowSubCalculus Then
            sglYEnd = sglYEnd + constSngCellHeight
            sglYEnd = sglYEnd + constSngSpace
        End If
        If RowSupraCalculus Then
            sglYEnd = sglYEnd + constSngCellHeight
            sglYEnd = sglYEnd + constSngSpace
        End If

        If RowPlaque And Not BPLIGI Then
            sglYEnd = sglYEnd + constSngCellHeight * 2
        End If
        If RowBleeding And Not BPLIGI Then
            sglYEnd = sglYEnd + constSngCellHeight * 2
        End If
        If RowSuppuration Then
            sglYEnd = sglYEnd + constSngCellHeight * 2
        End If
        If RowRet Then
            sglYEnd = sglYEnd + constSngCellHeight * 2
        End If

        ' sngCorrection is half the vertical room left over. At full size half the control height
        ' holds one jaw, so a height of 6000 twips and sglYEnd of 1800 give (3000 - 1800) / 2 =
        ' 600. Half size uses the whole height. The lower-jaw expression ((-H + E) / 2) * -1
        ' equals (H - E) / 2, the same value as for the upper jaw.
        If Not HalfSize Then
            sglYEnd = sglYEnd + constSngSpace * 2.5
            sngCorrection = ((VB6.PixelsToTwipsY(picParod.Height) / 2 - sglYEnd) / 2)
        Else
            sglYEnd = sglYEnd + constSngSpace * 2.5
            If UpperJaw Then
                sngCorrection = ((VB6.PixelsToTwipsY(picParod.Height) - sglYEnd) / 2)
            Else
                sngCorrection = ((VB6.PixelsToTwipsY(picParod.Height) * -1 + sglYEnd) / 2) * -1

            End If
        End If

        ' sngToothNrY(0) is the Y at which PrintToothNumber paints upper tooth numbers. It is
        ' assigned again below once the header area has been placed.
        If HalfSize Then
            If UpperJaw Then
                sngToothNrY(0) = sglY
            Else
                sngToothNrY(0) = sglY - VB6.PixelsToTwipsY(picParod.Height)
            End If
        Else
            sngToothNrY(0) = sglY
        End If

        ' With BPLIGI, the PLI/GI grid for row 1 fills the header area. The tooth-number Y is then
        ' taken from sglY as it stands after that call.
        If (RowPlaque Or RowBleeding) And BPLIGI Then

            DesignGraphicPLIGI(sglY, 1)

            sngToothNrY(0) = sglY
            sglY = sglY + constSngSpace + textHeight

        Else
            sngToothNrY(0) = sglY
            sglY = sglY + constSngSpace + textHeight
        End If


        ' Upper sections go top down: RowInv with its advanced row, RowMob, RowSubCalculus and
        ' RowSupraCalculus, each followed by one space. Then come RowPlaque, RowRet,
        ' RowSuppuration and RowBleeding, and finally pocket row 1, which sits next to the jaw
        ' image.
        If RowInv Then
            DesignGraphicInv2(sglY, 1)
            If InvolmAdvanced Then
                DesignGraphicAdvInv2(sglY, 1)
            End If
            sglY = sglY + constSngSpace
        End If

        If RowMob Then
            DesignGraphicMob(sglY, 1)
            sglY = sglY + constSngSpace
        End If

        If RowSubCalculus Then
            DesignGraphicSubCalculus(sglY, 1)
            sglY = sglY + constSngSpace
        End If
        If RowSupraCalculus Then
            DesignGraphicSupraCalculus(sglY, 1)
            sglY = sglY + constSngSpace
        End If


        If RowPlaque And Not BPLIGI Then
            DesignGraphicPlaque(sglY, 1)
        End If
        If RowRet Then
            DesignGraphicRet(sglY, 1)
        End If
        If RowSuppuration Then
            DesignGraphicSuppuration(sglY, 1)
        End If
        If RowBleeding And Not BPLIGI Then
            DesignGraphicBleeding(sglY, 1)
        End If
        DesignGraphicPocket(sglY, 1, constSngCellHeight)


        ' The upper jaw image spans from the end of row 1 to the start of row 2, a height of one
        ' space plus twice sngCorrection minus two cell heights. With sngCorrection 600 and a cell
        ' height of, say, 150, that is 100 + 2 * 450 = 1000 twips.
        Dim jawBeginY1 As Single = sglY

        sglY = sglY + constSngSpace + 2 * (sngCorrection - constSngCellHeight)


        _upperJawImageLocation = New RectangleF(_jawImageXMin, jawBeginY1, _jawImageXMax - _jawImageXMin, sglY - jawBeginY1)


        ' Row 2 mirrors row 1: pockets sit nearest the image, followed outward by bleeding,
        ' suppuration, RowRet and plaque.
        DesignGraphicPocket(sglY, 2, constSngCellHeight)
        If RowBleeding And Not BPLIGI Then
            DesignGraphicBleeding(sglY, 2)
        End If
        If RowSuppuration Then
            DesignGraphicSuppuration(sglY, 2)
        End If
        If RowRet Then
            DesignGraphicRet(sglY, 2)
        End If
        If RowPlaque And Not BPLIGI Then
            DesignGraphicPlaque(sglY, 2)
        End If


        ' Gap between the upper and lower jaw groups: three spaces at full size, two in half size.
        If Not HalfSize Then
            sglY = sglY + constSngSpace * 3
        Else
            sglY = sglY + constSngSpace * 2
        End If

        ' Row 3 lists the same sections in row 1's order and ends with its pockets, so the pockets
        ' again face the jaw image.
        If RowPlaque And Not BPLIGI Then
            DesignGraphicPlaque(sglY, 3)
        End If
        If RowRet Then
            DesignGraphicRet(sglY, 3)
        End If
        If RowSuppuration Then
            DesignGraphicSuppuration(sglY, 3)
        End If
        If RowBleeding And Not BPLIGI Then
            DesignGraphicBleeding(sglY, 3)
        End If

        ' The pockets of rows 3 and 4 get the extra height only in half-size lower-jaw view.
        ' sngLowerPocketExtra is 0 unless the BPLIGI header branch set it.
        If HalfSize And Not UpperJaw Then
            DesignGraphicPocket(sglY, 3, constSngCellHeight + sngLowerPocketExtra)
        Else
            DesignGraphicPocket(sglY, 3, constSngCellHeight)
        End If


        ' The lower jaw image uses the same height formula as the upper one, so both images come
        ' out the same size.
        Dim jawBeginY2 As Single = sglY
        sglY = sglY + constSngSpace + 2 * (sngCorrection - constSngCellHeight)

        _lowerJawImageLocation = New RectangleF(_jawImageXMin, jawBeginY2, _jawImageXMax - _jawImageXMin, sglY - jawBeginY2)

        If HalfSize And Not UpperJaw Then
            DesignGraphicPocket(sglY, 4, constSngCellHeight + sngLowerPocketExtra)
        Else
            DesignGraphicPocket(sglY, 4, constSngCellHeight)
        End If


        ' Row 4 mirrors row 3, then adds the single-row sections in the reverse of the upper
        ' order, each after its own space, so RowInv ends at the bottom. The advanced involvement
        ' row is drawn before the basic one here.
        If RowBleeding And Not BPLIGI Then
            DesignGraphicBleeding(sglY, 4)
        End If
        If RowSuppuration Then
            DesignGraphicSuppuration(sglY, 4)
        End If
        If RowRet Then
            DesignGraphicRet(sglY, 4)
        End If
        If RowPlaque And Not BPLIGI Then
            DesignGraphicPlaque(sglY, 4)
        End If
        If RowSupraCalculus Then
            sglY = sglY + constSngSpace
            DesignGraphicSupraCalculus(sglY, 4)
        End If
        If RowSubCalculus Then
            sglY = sglY + constSngSpace
            DesignGraphicSubCalculus(sglY, 4)
        End If
        If RowMob Then
            sglY = sglY + constSngSpace
            DesignGraphicMob(sglY, 4)
        End If
        If RowInv Then
            sglY = sglY + constSngSpace
            If InvolmAdvanced Then
                DesignGraphicAdvInv2(sglY, 4)
            End If
            DesignGraphicInv2(sglY, 4)
        End If

        ' sngToothNrY(1) sits one space below the last lower section. PrintToothNumber uses it for
        ' teeth numbered 31 and up.
        sglY = sglY + constSngSpace

        If HalfSize Then
            If UpperJaw Then
                sngToothNrY(1) = sglY
            Else
                sngToothNrY(1) = sglY
            End If
        Else
            sngToothNrY(1) = sglY
        End If


        ' UpdateCurrentTooth runs last, after every row and position of this layout has been set.
        UpdateCurrentTooth()
    End Sub



    ''' <summary>
    ''' Repaints the tooth-number labels for the previous tooth and the current one. The X comes
    ''' from the tooth's entry in objGraphicTeeth and the Y from sngToothNrY, so
    ''' DesignGraphicToothByTooth must have run first.
    ''' </summary>
    Private Sub PrintToothNumber()
        Dim uToothRect As clsGraphicTooth

        ' Only teeth with status opNormal, opImplant, opImplantWithCrown or
        ' opMissingOrExtractedToday get a label. The last tooth is also skipped while bResize is
        ' set, or when its number is not above zero.
        If (objLastTooth.enumCStatus = ToothStatus.opNormal Or _
            objLastTooth.enumCStatus = ToothStatus.opImplant Or _
            objLastTooth.enumCStatus = ToothStatus.opImplantWithCrown Or _
            objLastTooth.enumCStatus = ToothStatus.opMissingOrExtractedToday) And _
            objLastTooth.intCToothNr > 0 And Not bResize Then

            uToothRect = _
                        objGraphicTeeth.Item(objLastTooth.intCRow) _
                                            (GetToothIndex(objLastTooth.intCToothNr))
            ' Numbers below 31 belong to quadrants 1 and 2 and use the upper Y, sngToothNrY(0).
            ' Numbers 31 and above use the lower Y, sngToothNrY(1).
            If objLastTooth.intCToothNr < 31 Then

                PaintToothNumber(objLastTooth.intCToothNr, objLastTooth.strCToothName, _
                        uToothRect.ToothBeginX, sngToothNrY(0))

            Else

                PaintToothNumber(objLastTooth.intCToothNr, objLastTooth.strCToothName, _
                        uToothRect.ToothBeginX, sngToothNrY(1))

            End If
            uToothRect = Nothing

        End If


        ' The current tooth is painted after the last one, so when both are the same tooth, the
        ' current tooth's paint is what stays on screen.
        If (objCurrentTooth.enumCStatus = ToothStatus.opNormal Or _
                objCurrentTooth.enumCStatus = ToothStatus.opImplant Or _
                objCurrentTooth.enumCStatus = ToothStatus.opImplantWithCrown Or _
                objCurrentTooth.enumCStatus = ToothStatus.opMissingOrExtractedToday) And _
                objCurrentTooth.intCToothNr > 0 Then

            uToothRect = _
                        objGraphicTeeth.Item(objCurrentTooth.intCRow) _
                                            (GetToothIndex(objCurrentTooth.intCToothNr))
            If objCurrentTooth.intCToothNr < 31 Then

                PaintToothNumber(objCurrentTooth.intCToothNr, objCurrentTooth.strCToothName, _
                        uToothRect.ToothBeginX, sngToothNrY(0))

            Else

                PaintToothNumber(objCurrentTooth.intCToothNr, objCurrentTooth.strCToothName, _
                        uToothRect.ToothBeginX, sngToothNrY(1))

            End If
            uToothRect = Nothing
        Else
            ' When the current tooth fails the status test, only tooth 18 during PLI or GI gets a
            ' mark, drawn through MarkTooth instead of PaintToothNumber.
            If objCurrentTooth.intCToothNr = 18 Then
                Select Case objCurrentTooth.intCExamineType
                    Case EnumExamine.opExPLI, EnumExamine.opExGI
                        uToothRect = _
                                    objGraphicTeeth.Item(objCurrentTooth.intCRow) _
                                                        (GetToothIndex(objCurrentTooth.intCToothNr))

                        MarkTooth(objCurrentTooth.intCToothNr, objCurrentTooth.strCToothName, _
                                  uToothRect.ToothBeginX, sngToothNrY(0))

                        uToothRect = Nothing

                End Select
            End If
        End If

    End Sub
End Class
