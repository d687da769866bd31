
' Moves the control's single input cursor one step through the chart on each call. The cursor
' lives in objCurrentTooth as a tooth number, row, cell, examine type and PLI/GI position.
' MoveToothByTooth picks its step from the current examine type. Per-tooth rows walk a fixed tooth
' order and, at the end, hand over to the first row whose flag is set. Cell-based rows walk the
' cells of one tooth before moving on, and the PLI/GI rows count eight positions each.
' MovePocketToothByTooth walks only the pocket rows. Both use the Row* flags, TypeOfRegistration,
' BPLIGI, GetNextExamineStandard, GetNumberOfCells and GetNextToothNrStandard, start at tooth 18,
' row 1, cell 1 when no tooth is set, and report runtime errors through the ActiveXControlError
' event.
Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Advances objCurrentTooth by one step, and callers see only the changed fields. The branch is
    ''' chosen by the current examine type, so the same tooth number can lead to different next
    ''' positions in different rows. When the tooth number is zero or less, the cursor is placed at
    ''' its start position instead of being moved.
    ''' </summary>
    Private Function MoveToothByTooth()
        'The code below is used to move the outline around the various cells of all rows and the designated teeth of a particular cell from the left to the right (each tooth from upper right to bottom right then upper left to bottom left)
        'and back the other way (from the bottom left to the top right)

        Dim blnChange As Boolean = True
        ' Working copies. intNextToothNr is changed by the branches and written back at the end of
        ' each tooth-walking case. intCurrentCell keeps the cell as it was on entry, so tests
        ' still see the old cell after .intCCell has been reassigned.
        Dim intNextToothNr As Short, intCurrentCell As Short

        ' Any runtime error jumps to UnexpectedError. Fields already assigned before the failure
        ' keep their new values, so the cursor can be left partly moved.
        On Error GoTo UnexpectedError


        With objCurrentTooth
            ' A positive tooth number means the cursor is already on the chart and gets advanced.
            ' Otherwise the Else branch at the end places it at its first position.
            If .intCToothNr > 0 Then
                intNextToothNr = .intCToothNr
                intCurrentCell = .intCCell

                ' Each examine type has its own walk. Inv, AdvInv, Mob and the two calculus rows
                ' move tooth by tooth, Plaque and Pocket move cell by cell inside one tooth, and
                ' PLI/GI count positions without moving.
                Select Case .intCExamineType
                    Case EnumExamine.opExInv

                        ' With InvolmAdvanced set, the upper walk is 18, 17, 16, 26, 27, 28, and
                        ' on 28 the type switches to opExAdvInv at cell 3. The lower walk, entered
                        ' from opExAdvInv at 48, is 48, 47, 46, 36, 37, 38, and on 38 it switches
                        ' to opExAdvInv again. Only these twelve teeth are visited in this row.
                        If InvolmAdvanced Then
                            Select Case intNextToothNr
                                Case 17, 18, 47, 48
                                    intNextToothNr = intNextToothNr - 1
                                ' 16 jumps across to 26, so the upper walk continues on the other
                                ' side without visiting the teeth in between.
                                Case 16
                                    intNextToothNr = 26
                                Case 26, 27, 36, 37
                                    intNextToothNr = intNextToothNr + 1
                                Case 28, 38

                                    ' InvolmAdvanced holds in this branch, so the Else part runs.
                                    ' The tooth stays 28, the type becomes opExAdvInv, and cell 3
                                    ' is where the next call begins.
                                    If intNextToothNr = 28 Then
                                        If Not InvolmAdvanced Then
                                            .intCCell = 2
                                            .intCRow = 4
                                            intNextToothNr = 38
                                        Else
                                            .intCExamineType = EnumExamine.opExAdvInv
                                            If intNextToothNr = 28 Then
                                                .intCCell = 3
                                            End If
                                        End If
                                    Else
                                        ' Reached on 38, the end of the lower walk. Select Case
                                        ' True takes the first Case that is True, so the order of
                                        ' the Cases is the row priority: advanced rows, Mob,
                                        ' SubCalculus, SupraCalculus, 6-point plaque, then the
                                        ' standard choice. With InvolmAdvanced set, the first Case
                                        ' wins and the tooth stays 38.
                                        Select Case True
                                            Case InvolmAdvanced
                                                .intCExamineType = EnumExamine.opExAdvInv
                                            Case RowMob
                                                .intCExamineType = EnumExamine.opExMob
                                                .intCRow = 1
                                                intNextToothNr = 18
                                            Case RowSubCalculus
                                                .intCExamineType = EnumExamine.opExSubCalculus
                                                .intCRow = 1
                                                intNextToothNr = 18
                                            Case RowSupraCalculus
                                                .intCExamineType = EnumExamine.opExSupraCalculus
                                                .intCRow = 1
                                                intNextToothNr = 18
                                            ' Plaque is taken only for 6-point registration with
                                            ' RowPlaque set and BPLIGI off. The same three-part
                                            ' test recurs wherever plaque is a possible next row.
                                            Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                                                intNextToothNr = 18
                                                .intCCell = 1
                                                .intCRow = 1
                                                .intCExamineType = EnumExamine.opExPlaque
                                            Case Else
                                                ' GetNextExamineStandard picks the type. The next
                                                ' three lines overwrite any cell, row or tooth it
                                                ' may leave, so the new row starts at tooth 18, row
                                                ' 1, cell 1.
                                                GetNextExamineStandard()
                                                .intCCell = 1
                                                .intCRow = 1
                                                intNextToothNr = 18

                                        End Select


                                    End If
                                ' 46 minus ten gives 36, so the lower walk goes 48, 47, 46 and
                                ' then 36, 37, 38.
                                Case 46
                                    intNextToothNr = intNextToothNr - 10
                            End Select
                        Else
                            ' Without the advanced rows, the walk is 18, 17, 16, 26, 27, 28, then
                            ' row 4 at 38, 37, 36, 46, 47, 48. On 48 the next row is chosen.
                            Select Case intNextToothNr
                                Case 17, 18, 37, 38
                                    intNextToothNr = intNextToothNr - 1

                                Case 16
                                    intNextToothNr = 26
                                Case 26, 27, 46, 47
                                    intNextToothNr = intNextToothNr + 1
                                Case 36
                                    ' 36 plus ten gives 46, crossing to the other side of the
                                    ' lower row.
                                    intNextToothNr = intNextToothNr + 10
                                Case 28, 48
                                    If intNextToothNr = 28 Then
                                        ' InvolmAdvanced is False in this branch, so the Else part
                                        ' runs and the walk crosses to tooth 38 in row 4, cell 2.
                                        If blnChange = InvolmAdvanced Then
                                            .intCExamineType = EnumExamine.opExAdvInv
                                            If intNextToothNr = 28 Then
                                                .intCCell = 3
                                            End If
                                        Else
                                            .intCCell = 2
                                            .intCRow = 4
                                            intNextToothNr = 38
                                        End If
                                    Else
                                        ' Reached on 48. The Cases are tried in order, so the
                                        ' first set flag decides the next row, which then starts
                                        ' on tooth 18, row 1.
                                        Select Case True
                                            Case InvolmAdvanced
                                                .intCExamineType = EnumExamine.opExAdvInv
                                            Case RowMob
                                                .intCExamineType = EnumExamine.opExMob
                                                .intCRow = 1
                                                intNextToothNr = 18
                                            Case RowSubCalculus
                                                .intCExamineType = EnumExamine.opExSubCalculus
                                                .intCRow = 1
                                                intNextToothNr = 18
                                            Case RowSupraCalculus
                                                .intCExamineType = EnumExamine.opExSupraCalculus
                                                .intCRow = 1
                                                intNextToothNr = 18
                                            Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                                                intNextToothNr = 18
                                                .intCCell = 1
                                                .intCRow = 1
                                                .intCExamineType = EnumExamine.opExPlaque
                                            Case Else
                                                GetNextExamineStandard()
                                                .intCCell = 1
                                                .intCRow = 1
                                                intNextToothNr = 18
                                        End Select
                                    End If
                            End Select
                        End If

                        ' Writes the working number back. A tooth not listed in the Cases above
                        ' keeps its number.
                        .intCToothNr = intNextToothNr

                    ' The advanced rows visit each upper tooth twice. A call on cell 3 only moves
                    ' to cell 1 on the same tooth, and a call on cell 1 moves to the next tooth at
                    ' cell 3. Lower teeth stay on cell 2 and move on with every call.
                    Case EnumExamine.opExAdvInv

                        ' Only the cell changes here. The tooth number is not written back, so it
                        ' stays the same.
                        If intCurrentCell = 3 Then
                            .intCCell = 1
                        Else
                            ' Upper walk is 28, 27, 26, then 25 or straight to 24 depending on
                            ' ShowFurc1525, then 24 jumps to 14, then 15 or straight to 16, then
                            ' 17 and 18. Example with ShowFurc1525 off: 26, 24, 14, 16, 17, 18.
                            ' With it on: 26, 25, 24, 14, 15, 16, 17, 18.
                            Select Case intNextToothNr
                                Case 26
                                    If ShowFurc1525 Then
                                        intNextToothNr = 25
                                    Else
                                        intNextToothNr = 24
                                    End If
                                    .intCCell = 3
                                Case 14
                                    If ShowFurc1525 Then
                                        intNextToothNr = 15
                                    Else
                                        intNextToothNr = 16
                                    End If
                                    .intCCell = 3
                                Case 25, 27, 28
                                    intNextToothNr = intNextToothNr - 1
                                    .intCCell = 3
                                ' Lower walk of the advanced rows is 38, 37, 36, then 36 plus ten
                                ' gives 46, then 47 and 48, all on cell 2.
                                Case 37, 38
                                    intNextToothNr = intNextToothNr - 1
                                    .intCCell = 2
                                Case 24
                                    intNextToothNr = 14
                                    .intCCell = 3
                                Case 15, 16, 17
                                    intNextToothNr = intNextToothNr + 1
                                    .intCCell = 3
                                ' 18 ends the upper walk. The cursor goes back to the plain Inv
                                ' row at tooth 48, row 4, cell 2. From there Inv walks 48, 47, 46,
                                ' 36, 37, 38 and returns to opExAdvInv on 38.
                                Case 18
                                    .intCRow = 4
                                    intNextToothNr = 48
                                    .intCExamineType = EnumExamine.opExInv
                                    .intCCell = 2
                                Case 36
                                    intNextToothNr = intNextToothNr + 10
                                    .intCCell = 2
                                ' These numbers leave the tooth and cell as they are.
                                Case 19 To 23, 29 To 35
                                Case 46, 47
                                    intNextToothNr = intNextToothNr + 1
                                    .intCCell = 2
                                ' 48 ends the advanced rows. Tooth 18 is set first, then the first
                                ' set flag picks the next row. Mob and the calculus rows start at
                                ' cell 2 here, while plaque and the standard choice start at cell
                                ' 1.
                                Case 48
                                    intNextToothNr = 18
                                    Select Case True
                                        Case RowMob
                                            .intCExamineType = EnumExamine.opExMob
                                            .intCRow = 1
                                            .intCCell = 2
                                        Case RowSubCalculus
                                            .intCExamineType = EnumExamine.opExSubCalculus
                                            .intCRow = 1
                                            .intCCell = 2
                                        Case RowSupraCalculus
                                            .intCExamineType = EnumExamine.opExSupraCalculus
                                            .intCRow = 1
                                            .intCCell = 2
                                        Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                                            intNextToothNr = 18
                                            .intCCell = 1
                                            .intCRow = 1
                                            .intCExamineType = EnumExamine.opExPlaque
                                        Case Else
                                            ' Row and cell are set after GetNextExamineStandard,
                                            ' so they override whatever it leaves, and tooth 18 is
                                            ' written below.
                                            GetNextExamineStandard()
                                            .intCRow = 1
                                            .intCCell = 1
                                    End Select
                            End Select

                            .intCToothNr = intNextToothNr
                        End If
                    ' Mob walks every tooth in four runs: 18 down to 11, 21 up to 28, row 4 from
                    ' 38 down to 31, then 41 up to 48. The jumps add ten: 11 becomes 21, 28
                    ' becomes 38 and 31 becomes 41. The cell is never changed in this row.
                    Case EnumExamine.opExMob

                        Select Case intNextToothNr
                            Case 12 To 18, 32 To 38
                                intNextToothNr = intNextToothNr - 1
                            Case 28
                                ' 28 is the last upper tooth, so the cursor moves to row 4 before
                                ' jumping to 38.
                                .intCRow = 4
                                intNextToothNr = intNextToothNr + 10
                            Case 11, 31
                                intNextToothNr = intNextToothNr + 10
                            Case 21 To 27, 41 To 47
                                intNextToothNr = intNextToothNr + 1
                            Case 48
                                intNextToothNr = 18
                                ' At 48 the walk is complete. The Cases list only rows that follow
                                ' Mob, in priority order, and the new row starts at tooth 18, row
                                ' 1.
                                Select Case True
                                    Case RowSubCalculus
                                        .intCExamineType = EnumExamine.opExSubCalculus
                                        .intCRow = 1
                                        intNextToothNr = 18
                                    Case RowSupraCalculus
                                        .intCExamineType = EnumExamine.opExSupraCalculus
                                        .intCRow = 1
                                        intNextToothNr = 18
                                    Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                                        intNextToothNr = 18
                                        .intCCell = 1
                                        .intCRow = 1
                                        .intCExamineType = EnumExamine.opExPlaque
                                    Case Else
                                        GetNextExamineStandard()
                                        .intCCell = 1
                                        .intCRow = 1
                                End Select

                        End Select

                        .intCToothNr = intNextToothNr

                    ' Same full walk as Mob: 18 to 11, 21 to 28, 38 to 31, 41 to 48.
                    Case EnumExamine.opExSubCalculus

                        Select Case intNextToothNr
                            Case 12 To 18, 32 To 38
                                intNextToothNr = intNextToothNr - 1
                            Case 28
                                .intCRow = 4
                                intNextToothNr = intNextToothNr + 10
                            Case 11, 31
                                intNextToothNr = intNextToothNr + 10
                            Case 21 To 27, 41 To 47
                                intNextToothNr = intNextToothNr + 1
                            Case 48
                                intNextToothNr = 18
                                ' blnChange is True, so the first Case whose Boolean is True is
                                ' taken. SupraCalculus comes before 6-point plaque, and the
                                ' standard choice is last.
                                Select Case blnChange
                                    Case RowSupraCalculus
                                        .intCExamineType = EnumExamine.opExSupraCalculus
                                        .intCRow = 1
                                        intNextToothNr = 18
                                    Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                                        intNextToothNr = 18
                                        .intCCell = 1
                                        .intCRow = 1
                                        .intCExamineType = EnumExamine.opExPlaque
                                    Case Else
                                        GetNextExamineStandard()
                                        .intCCell = 1
                                        .intCRow = 1
                                End Select

                        End Select
                        .intCToothNr = intNextToothNr


                    ' Same full walk again. At 48 the only choices left are 6-point plaque or the
                    ' standard next type.
                    Case EnumExamine.opExSupraCalculus

                        Select Case intNextToothNr
                            Case 12 To 18, 32 To 38
                                intNextToothNr = intNextToothNr - 1
                            Case 28
                                .intCRow = 4
                                intNextToothNr = intNextToothNr + 10
                            Case 11, 31
                                intNextToothNr = intNextToothNr + 10
                            Case 21 To 27, 41 To 47
                                intNextToothNr = intNextToothNr + 1
                            Case 48
                                If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                    intNextToothNr = 18
                                    .intCCell = 1
                                    .intCRow = 1
                                    .intCExamineType = EnumExamine.opExPlaque
                                Else
                                    intNextToothNr = 18
                                    GetNextExamineStandard()
                                    .intCCell = 1
                                    .intCRow = 1
                                End If
                        End Select

                        .intCToothNr = intNextToothNr

                    ' Plaque stays on one tooth and walks its cells. The tooth number is never
                    ' changed here, and when a row's cells run out, GetNextExamineStandard picks
                    ' what follows.
                    Case EnumExamine.opExPlaque

                        ' Rows 1 and 3 go left to right from cell 1 to the last cell. Rows 2 and 4
                        ' go right to left down to cell 1.
                        If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point Then
                            Select Case .intCRow
                                Case 1, 3
                                    ' GetNumberOfCells is asked about the plaque type, since the
                                    ' type has not changed yet. On the last cell, the cell is
                                    ' reset to 1 before the next type is chosen.
                                    If intCurrentCell = GetNumberOfCells(.intCExamineType) Then
                                        .intCCell = 1
                                        GetNextExamineStandard()
                                    Else
                                        .intCCell = intCurrentCell + 1
                                    End If
                                Case 2, 4
                                    If intCurrentCell = 1 Then
                                        ' Order matters here. The next type is chosen first, so
                                        ' the cell is set to the last cell of the new type, where
                                        ' a right-to-left row starts.
                                        GetNextExamineStandard()
                                        .intCCell = GetNumberOfCells(.intCExamineType)
                                    Else
                                        .intCCell = intCurrentCell - 1
                                    End If
                            End Select
                        Else
                            ' Outside 6-point registration, plaque has no cells to walk, so
                            ' control passes straight on.
                            GetNextExamineStandard()
                        End If

                    ' Pocket rows snake through a tooth. In the upper jaw it is row 1 left to
                    ' right, then row 2 right to left, then the next tooth. In the lower jaw it is
                    ' row 4 right to left, then row 3 left to right, then the next tooth. After
                    ' each step the type for the next call is set by the plaque test or by
                    ' GetNextExamineStandard.
                    Case EnumExamine.opExPocket
                        Select Case .intCRow
                            Case 1
                                ' Example with a type of three cells: row 1 goes 1, 2, 3, row 2
                                ' then goes 3, 2, 1, and the next tooth begins at row 1, cell 1.
                                If intCurrentCell = GetNumberOfCells(.intCExamineType) Then
                                    If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                        .intCExamineType = EnumExamine.opExPlaque
                                    Else
                                        GetNextExamineStandard()
                                    End If
                                    .intCRow = 2
                                    ' The cell count is read after the type may have changed, so
                                    ' row 2 starts at the last cell of the type now current.
                                    .intCCell = GetNumberOfCells(.intCExamineType)
                                Else
                                    .intCCell = intCurrentCell + 1
                                    GetNextExamineStandard()
                                End If
                            Case 2
                                If intCurrentCell = 1 Then
                                    ' 28 is the last upper tooth, so the cursor crosses directly
                                    ' to tooth 38 in row 4 instead of asking
                                    ' GetNextToothNrStandard.
                                    If intNextToothNr = 28 Then
                                        .intCRow = 4
                                        If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                            .intCExamineType = EnumExamine.opExPlaque
                                        Else
                                            GetNextExamineStandard()
                                        End If
                                        .intCCell = GetNumberOfCells(.intCExamineType)
                                        .intCToothNr = 38
                                    Else
                                        If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                            .intCExamineType = EnumExamine.opExPlaque
                                        Else
                                            GetNextExamineStandard()
                                        End If
                                        .intCRow = 1
                                        .intCCell = 1
                                        ' Called after row and cell are reset.
                                        ' GetNextToothNrStandard sets the tooth itself, and
                                        ' intNextToothNr plays no part here.
                                        GetNextToothNrStandard()
                                    End If
                                Else
                                    .intCCell = intCurrentCell - 1
                                    GetNextExamineStandard()
                                End If
                            Case 3

                                If intCurrentCell = GetNumberOfCells(.intCExamineType) Then
                                    ' intNextToothNr still equals the current tooth. 48 is the
                                    ' last lower tooth, so the whole chart wraps to tooth 18, row
                                    ' 1, cell 1. The first set flag then picks the starting row,
                                    ' as in the start branch but without the 6-point plaque Case.
                                    If intNextToothNr = 48 Then
                                        .intCCell = 1
                                        .intCRow = 1
                                        .intCToothNr = 18
                                        Select Case True
                                            Case BPLIGI And (RowPlaque Or RowBleeding)

                                                .intCExamineType = EnumExamine.opExPLI
                                                .intCPLIGIPos = 1

                                            Case RowInv
                                                .intCExamineType = EnumExamine.opExInv
                                                .intCCell = 2
                                            Case RowMob
                                                .intCExamineType = EnumExamine.opExMob
                                                .intCRow = 1
                                                .intCCell = 2
                                            Case RowSubCalculus
                                                .intCExamineType = EnumExamine.opExSubCalculus
                                                .intCRow = 1
                                                .intCCell = 2
                                            Case RowSupraCalculus
                                                .intCExamineType = EnumExamine.opExSupraCalculus
                                                .intCRow = 1
                                                .intCCell = 2
                                            Case Else
                                                GetNextExamineStandard()
                                        End Select

                                    Else
                                        If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                            .intCExamineType = EnumExamine.opExPlaque
                                        Else
                                            GetNextExamineStandard()
                                        End If
                                        .intCCell = GetNumberOfCells(.intCExamineType)
                                        .intCRow = 4
                                        ' Moves on to the next lower tooth, which is entered in
                                        ' row 4 at its last cell.
                                        GetNextToothNrStandard()
                                    End If
                                Else
                                    .intCCell = intCurrentCell + 1
                                    GetNextExamineStandard()
                                End If
                            Case 4
                                ' Row 4 finished on cell 1, so the same tooth continues in row 3
                                ' from cell 1 upward.
                                If intCurrentCell = 1 Then
                                    .intCCell = 1
                                    .intCRow = 3
                                    If TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                                        .intCExamineType = EnumExamine.opExPlaque
                                    Else
                                        GetNextExamineStandard()
                                    End If
                                Else
                                    .intCCell = intCurrentCell - 1
                                    GetNextExamineStandard()
                                End If
                        End Select

                    ' PLI and GI share intCPLIGIPos, which counts 1 to 8 for each type: PLI 1 to
                    ' 8, then GI 1 to 8, then the next row, sixteen calls in all. Tooth and row do
                    ' not move here, and the cell changes only when Inv comes next.
                    Case EnumExamine.opExGI, EnumExamine.opExPLI

                        If .intCPLIGIPos = 8 Then
                            If .intCExamineType = EnumExamine.opExPLI Then
                                .intCExamineType = EnumExamine.opExGI
                            Else

                                Dim intSwitchTemp As Short
                                ' Priority order of the row after GI. With no flag set, plaque is
                                ' chosen whether or not RowPlaque is set.
                                Select Case True
                                    Case RowInv
                                        intSwitchTemp = EnumExamine.opExInv
                                        objCurrentTooth.intCCell = 2
                                    Case RowMob
                                        intSwitchTemp = EnumExamine.opExMob
                                    Case RowSubCalculus
                                        intSwitchTemp = EnumExamine.opExSubCalculus
                                    Case RowSupraCalculus
                                        intSwitchTemp = EnumExamine.opExSupraCalculus
                                    Case RowSuppuration
                                        intSwitchTemp = EnumExamine.opExSuppuration
                                    Case RowRet
                                        intSwitchTemp = EnumExamine.opExRet
                                    Case Else
                                        intSwitchTemp = EnumExamine.opExPlaque
                                End Select

                                ' intSwitchTemp is a Short, so its value is converted back to
                                ' EnumExamine before it is stored.
                                .intCExamineType = CType(intSwitchTemp, EnumExamine)
                            End If
                            ' Resets the count so the new type starts at position 1.
                            .intCPLIGIPos = 1
                        Else
                            .intCPLIGIPos = .intCPLIGIPos + 1
                        End If

                    ' Any examine type without its own Case above, such as suppuration or
                    ' retention, is left to GetNextExamineStandard.
                    Case Else
                        GetNextExamineStandard()
                End Select
                ' Refreshes the tooth name from objGraphicTeeth, indexed by row and by
                ' GetToothIndex of the tooth number, so both must hold valid values by now. The
                ' start branch below does not run this line.
                .strCToothName = objGraphicTeeth(objCurrentTooth.intCRow)(GetToothIndex(objCurrentTooth.intCToothNr)).ToothName
            Else
                ' Start position when no tooth is set: tooth 18, row 1, cell 1. The first row is
                ' picked by priority: PLI when BPLIGI is set with plaque or bleeding, then Inv,
                ' Mob, SubCalculus, SupraCalculus, 6-point plaque, else the standard choice. The
                ' per-tooth rows begin at cell 2.
                .intCCell = 1
                .intCRow = 1
                .intCToothNr = 18
                Select Case True
                    Case BPLIGI And (RowPlaque Or RowBleeding)

                        .intCExamineType = EnumExamine.opExPLI
                        .intCPLIGIPos = 1

                    Case RowInv
                        .intCExamineType = EnumExamine.opExInv
                        .intCCell = 2
                    Case RowMob
                        .intCExamineType = EnumExamine.opExMob
                        .intCRow = 1
                        .intCCell = 2
                    Case RowSubCalculus
                        .intCExamineType = EnumExamine.opExSubCalculus
                        .intCRow = 1
                        .intCCell = 2
                    Case RowSupraCalculus
                        .intCExamineType = EnumExamine.opExSupraCalculus
                        .intCRow = 1
                        .intCCell = 2
                    Case TypeOfRegistration = EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI
                        intNextToothNr = 18
                        .intCCell = 1
                        .intCRow = 1
                        .intCExamineType = EnumExamine.opExPlaque
                    Case Else
                        GetNextExamineStandard()
                End Select
            End If
        End With

        Exit Function

UnexpectedError:
        ' Reports the error to the host with the control name, the method name and the Err object
        ' instead of rethrowing, and the function then ends.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "MoveToothByTooth", Err))

    End Function

    ''' <summary>
    ''' Pocket-only walk through the four pocket rows that never switches to another examine type.
    ''' If the cursor is on any other type, it is moved to the first pocket cell instead.
    ''' </summary>
    Private Function MovePocketToothByTooth()
        'The code below is used to move the outline around the various cells of all rows and the designated teeth of a particular cell from the left to the right (each tooth from upper right to bottom right then upper left to bottom left)
        'and back the other way (from the bottom left to the top right)

        Dim intNextToothNr As Short, intCurrentCell As Short

        On Error GoTo UnexpectedError

        With objCurrentTooth
            If .intCToothNr > 0 Then
                intNextToothNr = .intCToothNr
                intCurrentCell = .intCCell

                ' Any other current type is replaced by the pocket start at tooth 18, row 1, cell
                ' 1.
                If .intCExamineType = EnumExamine.opExPocket Then
                    ' Same snake as in MoveToothByTooth. In the upper jaw it is row 1 up, row 2
                    ' down, next tooth. In the lower jaw it is row 4 down, row 3 up, next tooth.
                    Select Case .intCRow
                        Case 1
                            If intCurrentCell = GetNumberOfCells(.intCExamineType) Then
                                .intCRow = 2
                                .intCCell = GetNumberOfCells(.intCExamineType)
                            Else
                                .intCCell = intCurrentCell + 1
                            End If
                        Case 2
                            If intCurrentCell = 1 Then
                                ' 28 ends the upper jaw, so the cursor jumps to the last cell of
                                ' row 4 on tooth 38.
                                If intNextToothNr = 28 Then
                                    .intCRow = 4
                                    .intCCell = GetNumberOfCells(.intCExamineType)
                                    .intCToothNr = 38
                                Else
                                    .intCRow = 1
                                    .intCCell = 1
                                    ' GetNextToothNrStandard chooses the next tooth after row and
                                    ' cell are reset to the start of row 1.
                                    GetNextToothNrStandard()
                                End If
                            Else
                                .intCCell = intCurrentCell - 1
                            End If
                        Case 3
                            If intCurrentCell = GetNumberOfCells(.intCExamineType) Then
                                ' After the last cell of row 3 on 48, the walk wraps to tooth 18,
                                ' row 1, cell 1 and keeps going in the pocket rows.
                                If intNextToothNr = 48 Then
                                    .intCCell = 1
                                    .intCRow = 1
                                    .intCToothNr = 18
                                Else
                                    .intCCell = GetNumberOfCells(.intCExamineType)
                                    .intCRow = 4
                                    GetNextToothNrStandard()
                                End If
                            Else
                                .intCCell = intCurrentCell + 1
                            End If
                        Case 4
                            ' Row 4 ends on cell 1, and the same tooth continues in row 3 from
                            ' cell 1.
                            If intCurrentCell = 1 Then
                                .intCCell = 1
                                .intCRow = 3
                            Else
                                .intCCell = intCurrentCell - 1
                            End If

                    End Select
                Else
                    .intCCell = 1
                    .intCRow = 1
                    .intCToothNr = 18
                    .intCExamineType = EnumExamine.opExPocket
                End If

                ' Also runs after the reset from another type, so the name matches tooth 18 in row
                ' 1.
                .strCToothName = objGraphicTeeth(objCurrentTooth.intCRow)(GetToothIndex(objCurrentTooth.intCToothNr)).ToothName
            Else
                ' No tooth is set yet, so the cursor starts at the first pocket cell. The tooth
                ' name is not refreshed in this branch.
                .intCCell = 1
                .intCRow = 1
                .intCToothNr = 18
                .intCExamineType = EnumExamine.opExPocket
            End If
        End With
        Exit Function

UnexpectedError:
        ' Same reporting as in MoveToothByTooth, with this method's name.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "MovePocketToothByTooth", Err))

    End Function


End Class
