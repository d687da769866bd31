' Hit-tests a pointer position against the tooth chart geometry held in objGraphicTeeth and makes
' the cell it lands in the current selection. LocateTooth first checks the PLI and GI cells of the
' first tooth in row group 1. It then scans every row group: the first tooth's cells decide which
' examine row contains the y value, and the cells of that type on every tooth in the group decide
' the x match. GetToothCellWidth supplies the width used to split a generic cell into sides. The
' search reads and replaces the shared objCurrentTooth and objLastTooth, respects bResize, and
' ends by refreshing current values, moving the selection and repainting picParod.
Option Strict Off
Option Explicit On

Imports OPUS.Original.clsGraphicTeeth
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Splits sngToothWidth into equal cells with a one-pixel gap, in twips, between neighbours.
    ''' Example: width 900 twips, 15 twips per pixel, 3 cells gives (900 - 15 * 2) / 3 = 290.
    ''' Because of On Error Resume Next, an error raised while computing the value leaves the result
    ''' at 0 instead of propagating.
    ''' </summary>
    Private Function GetToothCellWidth(Optional ByVal opEnumExamine As clsGraphicTeeth.EnumExamineType = clsGraphicTeeth.EnumExamineType.opExPocket) As Single
        ' get width for a cell
        Dim intHelp As Single
        On Error Resume Next
        ' Horizontal size of one screen pixel in twips, used as the gap between adjacent cells.
        intHelp = VB6.PixelsToTwipsX(1)
        GetToothCellWidth = (Me.sngToothWidth - intHelp * (Me.GetNumberOfCells(opEnumExamine) - 1)) / Me.GetNumberOfCells(opEnumExamine)
    End Function


    ''' <summary>
    ''' Returns the selected tooth's name on a hit, previousToothName when the hit is on a tooth
    ''' missing or extracted today, and "" when nothing is hit. It updates objCurrentTooth as a side
    ''' effect. bDoExit stops every nested loop as soon as a cell matches.
    ''' </summary>
    Public Function LocateTooth(ByVal sngX As Single, ByVal sngY As Single, Optional ByVal previousToothName As String = "") As String
        ' locates the tooth and updates current tooth values,
        ' row y1,y2 - column x1-x4
        Dim bDoExit As Boolean
        Dim intSide As Short
        Dim bToothSurface As Boolean

        ' Any runtime error jumps to PROC_ERR. That path skips SetCurrentValues and the repaint,
        ' and returns Nothing.
        On Error GoTo PROC_ERR

        ' During a resize the current tooth is kept rather than moved into objLastTooth, so the
        ' recalculation does not lose the previous selection.
        If Not bResize Then
            Me.objLastTooth = Me.objCurrentTooth
            ResetobjCurrentTooth()
        End If

        Dim intRowPos As Short
        Dim intRows As Short
        Dim intColumnPos As Short
        intRowPos = 1
        ' Loop bound is the number of cells of tooth 1 in row group 1. Only those cells are tested
        ' in this first pass.
        intRows = CShort(Me.objGraphicTeeth.Item(intRowPos).Item(1).Count)
        intColumnPos = 1
        Do While intColumnPos <= intRows And Not bDoExit
            Dim objClickedTooth As clsCoordinates
            Dim sngY1, sngY2, sngX1, sngX2 As Single

            objClickedTooth = Me.objGraphicTeeth.Item(intRowPos).Item(1).Item(intColumnPos)

            ' PLI and GI cells here get an eight-way split: the top half maps to sides 1-4 and the
            ' bottom half to sides 5-8, each half cut into four equal x bands.
            If objClickedTooth.ExamineType = EnumExamine.opExPLI Or objClickedTooth.ExamineType = EnumExamine.opExGI Then
                sngY1 = objClickedTooth.y1
                sngY2 = objClickedTooth.y2
                ' The y test is strict and the x test inclusive. A click exactly on y1 or y2 falls
                ' through to the row-group scan below.
                If sngY > sngY1 And sngY < sngY2 Then
                    sngX1 = objClickedTooth.x1
                    sngX2 = objClickedTooth.x2
                    If sngX >= sngX1 And sngX <= sngX2 Then
                        bDoExit = True
                        ' Example: x1 = 100, x2 = 500, y1 = 0, y2 = 40. The click (260, 30) is in
                        ' the bottom half (30 >= 20), and 260 is in the second band (200 to 300),
                        ' so side 6.
                        If sngY < sngY1 + (sngY2 - sngY1) / 2 Then
                            If sngX < sngX1 + (sngX2 - sngX1) / 4 Then
                                intSide = 1
                            ElseIf sngX < sngX1 + (sngX2 - sngX1) / 4 * 2 Then
                                intSide = 2
                            ElseIf sngX < sngX1 + (sngX2 - sngX1) / 4 * 3 Then
                                intSide = 3
                            Else
                                intSide = 4
                            End If
                        ElseIf sngX < sngX1 + (sngX2 - sngX1) / 4 Then
                            intSide = 5
                        ElseIf sngX < sngX1 + (sngX2 - sngX1) / 4 * 2 Then
                            intSide = 6
                        ElseIf sngX < sngX1 + (sngX2 - sngX1) / 4 * 3 Then
                            intSide = 7
                        Else
                            intSide = 8
                        End If

                        ' Tooth number 18 and the status of the tooth at GetToothIndex(18) are
                        ' passed whatever cell was clicked. intSide goes in the fifth argument
                        ' here, while the later call passes it third.
                        Me.objGraphicTeeth.UpdateSelectedTooth(Me.objCurrentTooth, CType(Me.objGraphicTeeth.Item(intRowPos).Item(Me.GetToothIndex(18)).Status, clsGraphicTeeth.ToothStatusType), 1, objClickedTooth.ExamineType, intSide, intRowPos, 18, objClickedTooth.x1, objClickedTooth.x2, objClickedTooth.x3, objClickedTooth.x4, objClickedTooth.y1, objClickedTooth.y2, Me.objGraphicTeeth.Item(intRowPos).Item(Me.GetToothIndex(18)).ToothName)

                        ' Unlike the row-group scan below, this path always prints the tooth
                        ' number after a hit.
                        Me.PrintToothNumber()
                    End If
                End If
            End If
            objClickedTooth = Nothing
            intColumnPos = intColumnPos + 1
        Loop 'intColumnPos
        Dim intPos, intMax As Short
        ' Second pass: each row group in objGraphicTeeth is visited in order until a hit sets
        ' bDoExit.
        If Not bDoExit Then
            intPos = 1
            intMax = CShort(Me.objGraphicTeeth.Count)
            Do While intPos <= intMax And Not bDoExit
                intColumnPos = 1
                intRows = CShort(Me.objGraphicTeeth.Item(intPos).Item(1).Count)
                Do While intColumnPos <= intRows And Not bDoExit
                    ' GM and GMCrown rows are never hit-tested, so clicks on them fall through to
                    ' the no-hit branch.
                    Select Case Me.objGraphicTeeth.Item(intPos).Item(1).Item(intColumnPos).ExamineType
                        Case EnumExamine.opExGM, EnumExamine.opExGMCrown
                        Case Else
                            Dim sngY1, sngY2 As Single
                            With Me.objGraphicTeeth.Item(intPos).Item(1)
                                sngY1 = .Item(intColumnPos).y1
                                sngY2 = .Item(intColumnPos).y2
                            End With

                            ' The y range is half-open. A y on a shared boundary belongs to the
                            ' row starting there, and the row's bounds come from the group's first
                            ' tooth only.
                            If sngY < sngY2 And sngY >= sngY1 Then
                                Dim intCellType, Side, intSides, intCells As Short

                                intCellType = Me.objGraphicTeeth.Item(intPos).Item(1).Item(intColumnPos).ExamineType
                                Side = 1
                                ' Each item of the row group is a tooth, carrying Status,
                                ' ToothNumber, ToothBeginX and its own cells. Only cells whose
                                ' type equals the matched row type are compared.
                                intSides = CShort(Me.objGraphicTeeth.Item(intPos).Count)
                                Do While Side <= intSides And Not bDoExit
                                    intRowPos = 1
                                    intCells = CShort(Me.objGraphicTeeth.Item(intPos).Item(Side).Count)
                                    Do While intRowPos <= intCells And Not bDoExit
                                        Dim objCell As clsCoordinates
                                        objCell = Me.objGraphicTeeth.Item(intPos).Item(Side).Item(intRowPos)
                                        'only compare selected tooth
                                        If intCellType = objCell.ExamineType Then
                                            Select Case intCellType
                                                Case EnumExamine.opExPMSR

                                                    ' PMSR cells are hit-tested on both axes, and a hit
                                                    ' on any tooth always selects side 2.
                                                    If sngY >= objCell.y1 And sngY <= objCell.y2 Then
                                                        If sngX >= objCell.x1 And sngX <= objCell.x4 Then
                                                            ' Only normal, implant, implant-with-crown and
                                                            ' missing-or-extracted-today teeth accept a hit. A
                                                            ' tooth in any other status is passed over and the
                                                            ' search continues.
                                                            If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                                If intPos = 1 Then
                                                                    intSide = 2
                                                                Else
                                                                    intSide = 2
                                                                End If
                                                                bDoExit = True
                                                            End If
                                                        End If
                                                    End If
                                                Case EnumExamine.opExIM
                                                    Dim bShowSurface As Boolean
                                                    bShowSurface = False
                                                    ' Teeth 15 and 25 accept IM clicks only when
                                                    ' ShowFurc1525 is set. Every other tooth always
                                                    ' accepts them.
                                                    Select Case Me.objGraphicTeeth.Item(intPos).Item(Side).ToothNumber
                                                        Case 15, 25
                                                            If Me.ShowFurc1525 Then
                                                                bShowSurface = True
                                                            End If
                                                        Case Else
                                                            bShowSurface = True
                                                    End Select
                                                    If bShowSurface Then
                                                        If sngY >= objCell.y1 And sngY <= objCell.y2 Then
                                                            If intPos = 1 Then
                                                                ' In row group 1, a cell with both x2 and x3
                                                                ' positive has two targets: x1..x2 gives side 1 and
                                                                ' x3..x4 gives side 3. A click between x2 and x3 is
                                                                ' no hit. Otherwise the whole x1..x4 span gives side
                                                                ' 2.
                                                                If objCell.x2 > 0 And objCell.x3 > 0 Then
                                                                    If sngX >= objCell.x1 And sngX <= objCell.x2 Then
                                                                        If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                                            intSide = 1
                                                                            bDoExit = True
                                                                        End If
                                                                    ElseIf sngX >= objCell.x3 And sngX <= objCell.x4 Then
                                                                        If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                                            intSide = 3
                                                                            bDoExit = True
                                                                        End If
                                                                    End If
                                                                ElseIf sngX >= objCell.x1 And sngX <= objCell.x4 Then
                                                                    If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                                        intSide = 2
                                                                        bDoExit = True
                                                                    End If
                                                                End If
                                                            ElseIf sngX >= objCell.x1 And sngX <= objCell.x4 Then
                                                                If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                                    intSide = 2
                                                                    bDoExit = True
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                ' PLI and description rows take no y check of their
                                                ' own, because the row was already matched on y. Any
                                                ' x inside x1..x4 of an eligible tooth selects side
                                                ' 2.
                                                Case EnumExamine.opExPLI, EnumExamine.opExDesc1, EnumExamine.opExDesc2

                                                    Dim sngX11, sngX12, sngX13, sngX14 As Single
                                                    sngX11 = objCell.x1
                                                    sngX12 = objCell.x4
                                                    sngX13 = 0
                                                    sngX14 = 0
                                                    If (sngX >= sngX11 And sngX <= sngX12) Or (sngX >= sngX13 And sngX <= sngX14 And sngX13 <> 0 And sngX14 <> 0) Then
                                                        If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                            bDoExit = True
                                                            intSide = 2
                                                        End If
                                                    End If
                                                    Exit Select
                                                ' Every other examine type is split into sides by
                                                ' position from the tooth's left edge, using the
                                                ' plaque cell width for plaque rows and the pocket
                                                ' cell width otherwise.
                                                Case Else
                                                    Dim sngX11, sngX12, sngX13, sngX14 As Single
                                                    sngX11 = objCell.x1
                                                    sngX12 = objCell.x4
                                                    sngX13 = 0
                                                    sngX14 = 0
                                                    If (sngX >= sngX11 And sngX <= sngX12) Or (sngX >= sngX13 And sngX <= sngX14 And sngX13 <> 0 And sngX14 <> 0) Then
                                                        If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opNormal Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                            bDoExit = True
                                                            Dim sngCellWidth As Single
                                                            If objCell.ExamineType = EnumExamine.opExPlaque Then
                                                                sngCellWidth = GetToothCellWidth(EnumExamineType.opExPlaque)
                                                            Else
                                                                sngCellWidth = GetToothCellWidth(EnumExamineType.opExPocket)
                                                            End If

                                                            If sngX >= sngX13 And sngX13 <> 0 Then
                                                                intSide = 3
                                                            ElseIf sngX13 > 0 Then
                                                                intSide = 1
                                                            ElseIf sngX >= (Me.objGraphicTeeth.Item(intPos).Item(Side).ToothBeginX + sngCellWidth * 2) Then
                                                                intSide = 3
                                                            ElseIf sngX >= Me.objGraphicTeeth.Item(intPos).Item(Side).ToothBeginX + sngCellWidth Or sngX >= (Me.sngToothWidth - Me.objGraphicTeeth.Item(intPos).Item(Side).ToothBeginX) / 3 + Me.objGraphicTeeth.Item(intPos).Item(Side).ToothBeginX And Me.intExamineType = EnumExamine.opExInv Then
                                                                intSide = 2
                                                            Else
                                                                intSide = 1
                                                            End If
                                                        End If
                                                    End If

                                            End Select
                                            ' For generic row types, the side is clamped to the
                                            ' number of cells that type has. With two cells, a
                                            ' computed side 3 becomes 2. The enum is converted
                                            ' through its numeric value to the clsGraphicTeeth
                                            ' type.
                                            If intCellType <> EnumExamine.opExPMSR And intCellType <> EnumExamine.opExPLI And intCellType <> EnumExamine.opExIM And intCellType <> EnumExamine.opExDesc1 And intCellType <> EnumExamine.opExDesc2 And intCellType <> EnumExamine.opExGM And intCellType <> EnumExamine.opExGMCrown Then
                                                If intSide > Me.GetNumberOfCells(CType(Val(CStr(intCellType)), clsGraphicTeeth.EnumExamineType)) Then
                                                    intSide = Me.GetNumberOfCells(CType(Val(CStr(intCellType)), clsGraphicTeeth.EnumExamineType))
                                                End If
                                            End If
                                            If bDoExit Then
                                                ' Normal teeth are recorded with opNormal, and
                                                ' implants keep their own status. A tooth missing or
                                                ' extracted today is not written to objCurrentTooth
                                                ' at all.
                                                If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = clsGraphicTeeth.ToothStatusType.opNormal Then
                                                    Me.objGraphicTeeth.UpdateSelectedTooth(Me.objCurrentTooth, clsGraphicTeeth.ToothStatusType.opNormal, intSide, objCell.ExamineType, 1, intPos, Me.objGraphicTeeth.Item(intPos).Item(Side).ToothNumber, objCell.x1, objCell.x2, objCell.x3, objCell.x4, objCell.y1, objCell.y2, Me.objGraphicTeeth.Item(intPos).Item(Side).ToothName)
                                                ElseIf Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplant Or Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opImplantWithCrown Then
                                                    Me.objGraphicTeeth.UpdateSelectedTooth(Me.objCurrentTooth, Me.objGraphicTeeth.Item(intPos).Item(Side).Status, intSide, objCell.ExamineType, 1, intPos, Me.objGraphicTeeth.Item(intPos).Item(Side).ToothNumber, objCell.x1, objCell.x2, objCell.x3, objCell.x4, objCell.y1, objCell.y2, Me.objGraphicTeeth.Item(intPos).Item(Side).ToothName)
                                                End If
                                                ' A hit on a missing-or-extracted-today tooth sets
                                                ' bToothSurface and skips printing the number. The
                                                ' caller then gets the previous selection back.
                                                If Me.objGraphicTeeth.Item(intPos).Item(Side).Status = ToothStatus.opMissingOrExtractedToday Then
                                                    bToothSurface = True
                                                Else
                                                    Me.PrintToothNumber()
                                                End If
                                            End If
                                        End If
                                        objCell = Nothing
                                        intRowPos = intRowPos + 1
                                    Loop  'intRowPos
                                    Side = Side + 1
                                Loop  'intSide
                            End If
                    End Select
                    intColumnPos = intColumnPos + 1
                Loop  'intColumnPos
                intPos = intPos + 1
            Loop  'intPos
        End If


        ' With no hit, the last tooth's number is repainted if that tooth was selectable and real
        ' and no resize is running. Tooth numbers below 31 use the first number baseline in
        ' sngToothNrY and the rest use the second.
        If Not bDoExit Then
            If (Me.objLastTooth.enumCStatus = ToothStatus.opNormal Or Me.objLastTooth.enumCStatus = ToothStatus.opImplant Or Me.objLastTooth.enumCStatus = ToothStatus.opImplantWithCrown Or Me.objLastTooth.enumCStatus = ToothStatus.opMissingOrExtractedToday) And Me.objLastTooth.intCToothNr <> 0 And Not Me.bResize Then
                If Me.objLastTooth.intCToothNr < 31 Then
                    Me.PaintToothNumber(Me.objLastTooth.intCToothNr, Me.objLastTooth.strCToothName, Me.objGraphicTeeth.Item(Me.objLastTooth.intCRow).Item(Me.GetToothIndex(Me.objLastTooth.intCToothNr)).ToothBeginX, Me.sngToothNrY(0))
                Else
                    Me.PaintToothNumber(Me.objLastTooth.intCToothNr, Me.objLastTooth.strCToothName, Me.objGraphicTeeth.Item(Me.objLastTooth.intCRow).Item(Me.GetToothIndex(Me.objLastTooth.intCToothNr)).ToothBeginX, Me.sngToothNrY(1))
                End If
            End If
            ' Clearing the tooth number marks that nothing is selected, which also suppresses
            ' MovePosition below.
            Me.objCurrentTooth.intCToothNr = 0
            LocateTooth = ""
        Else
            ' For the missing-tooth case the earlier selection is restored, so the click leaves
            ' both state and result unchanged.
            If bToothSurface Then
                Me.objCurrentTooth = Me.objLastTooth
                LocateTooth = previousToothName
            Else
                LocateTooth = Me.GetSelectedToothName()
            End If
        End If

        ' Runs on every successful path, hit or not, so derived values follow objCurrentTooth.
        SetCurrentValues()

        ' Only a real selection, with a non-zero tooth number, moves the position marker.
        If Not Me.objCurrentTooth.intCToothNr = 0 Then
            Me.MovePosition("", EnumMove.opSelected)
        End If
        ' Repaints the chart on every successful path so highlight changes become visible.
        Me.picParod.Invalidate()
        Exit Function

' Errors are reported through ActiveXControlError with the control name, the method name and the
' Err object, rather than thrown to the caller.
PROC_ERR:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "LocateTooth", Err()))

    End Function
    End Class
