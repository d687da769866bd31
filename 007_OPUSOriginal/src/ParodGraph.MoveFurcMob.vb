Option Strict Off
Option Explicit On
Imports OPUS.Original.clsGraphicTeeth

' For their callers (members of another version of the chart: frmPeriodontal's keypad buttons, ValidateKeyPress,
' ValidateSpeech and MovePosition; ParodGraph's PrintAllExamines2 and MovePosition), after the sibling code of this
' control (MovePosition, MoveRight/MoveUp/MoveDown, MovePocketToothByTooth).
Partial Public Class ParodGraph

    ' The statuses (intCurrentStatus, a ToothStatus) under which the keypad buttons enter a value, under the names
    ' of the two versions of the buttons: the numbers UserInputData accepts (0, 4 and 5: a tooth, an implant, an
    ' implant with crown).
    Public Enum EnumStatus
        opMarkDentalStatus = 0
        opToothDeep = 4
        opBleeding = 5
    End Enum

    Public Enum EnumGraphStatus
        eGraphUnprotected = 0
        EGraphMissing = 4
        EGraphBridge = 5
    End Enum

    ' The tooth statuses PrintAllExamines2 draws values for: the numbers this chart draws them for (0, 4, 5, 6 in
    ' PaintAllDeeps2 and MovePosition).
    Public Enum eStatus
        opATooth = 0
        opACoreTooth = 4
        opABridgeSupportTooth = 5
        opABridgeTooth = 6
    End Enum

    ' A tooth's cells in 6-point registration (GetSurface: cell 2 is the middle one; plaque starts at cell 1).
    Public Enum EnumExamineCell
        opMesial = 1
        opCenter = 2
        opCentral = 2
    End Enum

    ''' <summary>
    ''' Moves the cursor one cell left ("-"), right ("+"), down ("v") or up ("^"), as the arrow keys ask, and
    ''' returns the row it lands on (the half-size view scrolls by it). A tooth that takes no value is passed
    ''' in the same direction, as MovePosition passes it, unless bStopMoving is set; intCallAgain counts those
    ''' passes (0 from a key). With no tooth chosen yet the first position is taken.
    ''' </summary>
    Public Function MoveTo(ByVal strPosition As String, ByRef strToothName As String, Optional ByVal bStopMoving As Boolean = False, Optional ByVal intCallAgain As Short = 0) As Short
        On Error GoTo ErrorHandler
        CheckIfCurrentStillExists()
        If objCurrentTooth.intCToothNr = 0 Then Return MovePosition(strToothName, EnumMove.opFirst)
        If intCallAgain = 0 Then objLastTooth = objCurrentTooth

        Select Case strPosition
            Case "+"
                MoveRight()
            Case "-"
                MoveLeft()
            Case "v"
                MoveDown()
            Case "^"
                MoveUp()
        End Select

        With objCurrentTooth
            .enumCStatus = CType(objGraphicTeeth.Item(.intCRow).Item(GetToothIndex(.intCToothNr)).Status, ToothStatus)
            If .enumCStatus = ToothStatus.opNormal Or .enumCStatus = ToothStatus.opImplant Or .enumCStatus = ToothStatus.opImplantWithCrown _
               Or (.intCToothNr = 18 And (.intCExamineType = EnumExamine.opExInv Or .intCExamineType = EnumExamine.opExPLI Or .intCExamineType = EnumExamine.opExGI)) Then
                UpdateCurrentTooth()
                PrintToothNumber()
                strToothName = GetSelectedToothName()
                SetCurrentValues()
            ElseIf Not bStopMoving And intCallAgain < 64 Then
                MoveTo(strPosition, strToothName, False, CShort(intCallAgain + 1))
            End If
        End With
        MoveTo = objCurrentTooth.intCRow
        Exit Function

ErrorHandler:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "MoveTo", Err))
    End Function

    ''' <summary>
    ''' MoveRight's walk backwards: MoveRight steps round the row until the step that comes back to the start;
    ''' the position before that step is the one to the left. A start off MoveRight's walk stays where it is.
    ''' </summary>
    Private Sub MoveLeft()
        Dim objStart As CurrentTooth = objCurrentTooth
        Dim objBefore As CurrentTooth
        Dim i As Short
        For i = 1 To 200
            objBefore = objCurrentTooth
            MoveRight()
            With objCurrentTooth
                If .intCToothNr = objStart.intCToothNr And .intCCell = objStart.intCCell And .intCExamineType = objStart.intCExamineType And .intCPLIGIPos = objStart.intCPLIGIPos Then
                    objCurrentTooth = objBefore
                    Exit Sub
                End If
            End With
        Next
        objCurrentTooth = objStart
    End Sub

    ''' <summary>
    ''' The register method opFurcMobPocketToothByTooth (MovePosition): MovePocketToothByTooth's walk through the
    ''' pocket rows, where each tooth's furcation (when the furcation row is shown and the tooth is one of its
    ''' molars) and mobility (when its row is shown) follow the tooth's pocket cells, before the next tooth.
    ''' </summary>
    Private Function MoveFurcMobPocketToothByTooth()
        Dim intCurrentCell As Short

        On Error GoTo UnexpectedError

        With objCurrentTooth
            If .intCToothNr > 0 Then
                intCurrentCell = .intCCell
                Select Case .intCExamineType
                    Case EnumExamine.opExPocket
                        Select Case .intCRow
                            Case 1
                                If intCurrentCell = GetNumberOfCells(.intCExamineType) Then
                                    .intCRow = 2
                                Else
                                    .intCCell = intCurrentCell + 1
                                End If
                            Case 2
                                If intCurrentCell = 1 Then
                                    MoveFurcMobAfterPockets()
                                Else
                                    .intCCell = intCurrentCell - 1
                                End If
                            Case 3
                                If intCurrentCell = GetNumberOfCells(.intCExamineType) Then
                                    MoveFurcMobAfterPockets()
                                Else
                                    .intCCell = intCurrentCell + 1
                                End If
                            Case 4
                                If intCurrentCell = 1 Then
                                    .intCRow = 3
                                Else
                                    .intCCell = intCurrentCell - 1
                                End If
                        End Select
                    Case EnumExamine.opExInv
                        If RowMob Then
                            .intCExamineType = EnumExamine.opExMob
                        Else
                            MoveFurcMobNextTooth()
                        End If
                    Case EnumExamine.opExMob
                        MoveFurcMobNextTooth()
                    Case Else
                        .intCCell = 1
                        .intCRow = 1
                        .intCToothNr = 18
                        .intCExamineType = EnumExamine.opExPocket
                End Select

                .strCToothName = objGraphicTeeth(objCurrentTooth.intCRow)(GetToothIndex(objCurrentTooth.intCToothNr)).ToothName
            Else
                .intCCell = 1
                .intCRow = 1
                .intCToothNr = 18
                .intCExamineType = EnumExamine.opExPocket
            End If
        End With
        Exit Function

UnexpectedError:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "MoveFurcMobPocketToothByTooth", Err))
    End Function

    ' After a tooth's last pocket cell: its furcation, else its mobility, on the jaw's outer row (1 or 4) where
    ' those rows lie, at the whole-tooth cell 2; else the next tooth.
    Private Sub MoveFurcMobAfterPockets()
        With objCurrentTooth
            Dim bFurcation As Boolean
            Select Case .intCToothNr
                Case 16, 17, 18, 26, 27, 28, 36, 37, 38, 46, 47, 48
                    bFurcation = RowInv
            End Select
            If bFurcation Or RowMob Then
                .intCRow = IIf(.intCToothNr < 31, 1, 4)
                .intCCell = 2
                .intCExamineType = IIf(bFurcation, EnumExamine.opExInv, EnumExamine.opExMob)
            Else
                MoveFurcMobNextTooth()
            End If
        End With
    End Sub

    ' The next tooth's first pocket cell, in MovePocketToothByTooth's order: 18 to 28 on rows 1 and 2, then 38 to
    ' 48 on rows 4 and 3, then 18 again.
    Private Sub MoveFurcMobNextTooth()
        With objCurrentTooth
            .intCExamineType = EnumExamine.opExPocket
            If .intCToothNr < 31 Then
                If .intCToothNr = 28 Then
                    .intCRow = 4
                    .intCCell = GetNumberOfCells(.intCExamineType)
                    .intCToothNr = 38
                Else
                    .intCRow = 1
                    .intCCell = 1
                    GetNextToothNrStandard()
                End If
            ElseIf .intCToothNr = 48 Then
                .intCRow = 1
                .intCCell = 1
                .intCToothNr = 18
            Else
                .intCRow = 4
                .intCCell = GetNumberOfCells(.intCExamineType)
                GetNextToothNrStandard()
            End If
        End With
    End Sub
End Class
