' Draws the stored examine values onto the tooth chart of the ParodGraph user control and tracks
' which examine cell is currently selected. PrintAllExamines2 walks every tooth row and every
' tooth in objGraphicTeeth, reads one flat strData array through several running index counters,
' and passes each value and the tooth's coordinates to CalculateExaminesCoordinates. The private
' helpers work on the shared objCurrentTooth selection: they step to the next examine type or next
' tooth, count the cells per tooth from TypeOfRegistration, build a display label, and clear the
' selection when its examine row is switched off. Most routines report failures through the
' ActiveXControlError event, passing their own name.
Option Strict Off
Option Explicit On

Imports log4net

Imports OPUS.UI.Main

Imports OPUS.UI
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports OPUS.Original.clsGraphicTeeth
Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

#Region "Public declares"
#End Region

#Region "Private declares"

#End Region

#Region "Private functions"

    ''' <summary>
    ''' Clears the current selection when it no longer fits the enabled examine rows or the cell
    ''' count of the current registration type; callers should run it after changing those settings
    ''' and before using objCurrentTooth.
    ''' </summary>
    Private Sub CheckIfCurrentStillExists()
        ' Each examine type has its own enable flag; a selection on a type whose flag is off is
        ' dropped. opExPocket and any type not listed here are never reset by this first check.
        Select Case objCurrentTooth.intCExamineType
            Case EnumExamine.opExAdvInv
                If Not InvolmAdvanced Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExInv
                If Not RowInv Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExMob
                If Not RowMob Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExSubCalculus
                If Not RowSubCalculus Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExSupraCalculus
                If Not RowSupraCalculus Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExSuppuration
                If Not RowSuppuration Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExRet
                If Not RowRet Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExPlaque
                If Not RowPlaque Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExBleeding
                If Not RowBleeding Then
                    ResetobjCurrentTooth()
                End If
            ' PLI and GI share the single BPLIGI flag, so turning it off drops a selection on
            ' either one.
            Case EnumExamine.opExPLI
                If Not BPLIGI Then
                    ResetobjCurrentTooth()
                End If
            Case EnumExamine.opExGI
                If Not BPLIGI Then
                    ResetobjCurrentTooth()
                End If
        End Select
        ' The cell bounds check runs only when a tooth is selected, and it reads intCExamineType
        ' again, so it uses the value left by any reset above.
        If intCurrentToothNumber > 0 Then
            Select Case objCurrentTooth.intCExamineType
                ' These types are stored per tooth or per fixed position, not per cell, so their
                ' intCCell is not held to the cell count.
                Case EnumExamine.opExMob, EnumExamine.opExInv, EnumExamine.opExAdvInv, EnumExamine.opExPLI, EnumExamine.opExGI, EnumExamine.opExSubCalculus, EnumExamine.opExSupraCalculus
                Case Else
                    ' Example: with TypeOfRegistration op2Point GetNumberOfCells returns 1, so a
                    ' selection left on cell 2 or 3 from a 3-cell layout is reset here.
                    If objCurrentTooth.intCCell > GetNumberOfCells(objCurrentTooth.intCExamineType) Then
                        ResetobjCurrentTooth()
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns the zero-based number of steps from intScaleStart up to intPileDeep on a scale
    ''' ending at 12. Example: start 3, pile 5 gives 3→0, 4→1, 5→2, so the result is 2. If
    ''' intPileDeep is below intScaleStart or above 12, the result is never assigned and the Short
    ''' default 0 is returned.
    ''' </summary>
    Private Function GetDeep(ByVal intPileDeep As Short, ByVal intScaleStart As Short) As Short
        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC/commoner?keyword="9B7D5ADD-D8FE-4819-A36C-6DEC3998A169"'
        On Error Resume Next
        Dim intCounter As Short
        Dim intDeep As Short

        intCounter = intScaleStart
        ' Starting at -1 makes the first step, where the counter equals intScaleStart, count as
        ' depth 0.
        intDeep = -1
        Do While intCounter <= 12
            intDeep = intDeep + 1
            If intCounter = intPileDeep Then
                GetDeep = intDeep
                ' Setting the counter to 13 ends the loop on the next test, since the loop only
                ' runs while it is at most 12.
                intCounter = 13
            End If
            intCounter = intCounter + 1
        Loop
    End Function

    ''' <summary>
    ''' Maps an examine type to its display label field. Pocket gets an empty label, and any type
    ''' not listed leaves the String result as Nothing.
    ''' </summary>
    Private Function GetExamineName(ByVal opEnumExamine As EnumExamine) As String
        Select Case opEnumExamine
            Case EnumExamine.opExPocket
                GetExamineName = ""
            Case EnumExamine.opExPlaque
                GetExamineName = Plaque
            Case EnumExamine.opExBleeding
                GetExamineName = Bleeding
            Case EnumExamine.opExRet
                GetExamineName = Ret
            Case EnumExamine.opExInv
                GetExamineName = Inv
            ' Advanced involvement uses the same label as plain involvement, so the two cannot be
            ' told apart by this name alone.
            Case EnumExamine.opExAdvInv
                GetExamineName = Inv
            Case EnumExamine.opExMob
                GetExamineName = Mob
            Case EnumExamine.opExSuppuration
                GetExamineName = Suppuration
            Case EnumExamine.opExSubCalculus
                GetExamineName = SubCalculus
            Case EnumExamine.opExSupraCalculus
                GetExamineName = SupraCalculus
            Case EnumExamine.opExPLI
                GetExamineName = PLI
            Case EnumExamine.opExGI
                GetExamineName = GI
        End Select
    End Function

    ''' <summary>
    ''' Moves objCurrentTooth to the next enabled examine type in the fixed cycle plaque, retention,
    ''' suppuration, bleeding, pocket. The cycle slots are numbered 1 to 5, and intTemp starts at
    ''' the slot after the current type, so the current type itself is tried last.
    ''' </summary>
    Private Sub GetNextExamineStandard()
        Dim bDone As Boolean
        Dim intTemp As Short

        On Error GoTo GetNextExamineStandard_Error

        With objCurrentTooth
            ' Outside 6-point registration, the current type picks the following slot: plaque→2,
            ' retention→3, suppuration→4, bleeding→5, and pocket or any other type→1.
            If TypeOfRegistration <> EnumTypeOfPerioRegistration.op6Point Then
                Select Case .intCExamineType
                    Case EnumExamine.opExPlaque
                        intTemp = 2
                    Case EnumExamine.opExRet
                        intTemp = 3
                    Case EnumExamine.opExSuppuration
                        intTemp = 4
                    Case EnumExamine.opExBleeding
                        intTemp = 5
                    Case Else
                        intTemp = 1
                End Select
            Else
                ' In 6-point registration plaque has no own slot and falls into Case Else, but
                ' slot 1 rejects plaque in 6-point anyway, so plaque is never chosen there.
                Select Case .intCExamineType
                    Case EnumExamine.opExRet
                        intTemp = 3
                    Case EnumExamine.opExSuppuration
                        intTemp = 4
                    Case EnumExamine.opExBleeding
                        intTemp = 5
                    Case Else
                        intTemp = 1
                End Select
            End If

            ' The loop always ends within five passes, because slot 5 selects pocket with no
            ' condition. Example: current type retention, RowSuppuration off, RowBleeding on and
            ' BPLIGI off gives slot 3 rejected, slot 4 accepted, and the result is bleeding.
            Do While Not bDone
                Select Case intTemp
                    Case 1
                        ' Plaque needs a registration other than 6-point, its row enabled, and
                        ' PLI/GI mode off.
                        If TypeOfRegistration <> EnumTypeOfPerioRegistration.op6Point And RowPlaque And Not BPLIGI Then
                            bDone = True
                            .intCExamineType = EnumExamine.opExPlaque
                        End If
                    Case 2
                        If RowRet Then
                            bDone = True
                            .intCExamineType = EnumExamine.opExRet
                        End If
                    Case 3
                        If RowSuppuration Then
                            bDone = True
                            .intCExamineType = EnumExamine.opExSuppuration
                        End If

                    Case 4
                        ' Bleeding, like plaque, is skipped while PLI/GI mode is on.
                        If RowBleeding And Not BPLIGI Then
                            bDone = True
                            .intCExamineType = EnumExamine.opExBleeding
                        End If
                    ' Pocket is the fallback, so the cycle always lands somewhere even when every
                    ' optional row is disabled.
                    Case 5
                        bDone = True
                        .intCExamineType = EnumExamine.opExPocket
                End Select
                ' After slot 5 the counter wraps to 1, so starting from a late slot still reaches
                ' the earlier slots.
                If intTemp = 5 Then
                    intTemp = 0
                End If
                intTemp = intTemp + 1
            Loop
        End With

        On Error GoTo 0
        Exit Sub

GetNextExamineStandard_Error:

        ' Any runtime error is reported through the event, and objCurrentTooth keeps whatever type
        ' was set before the failure.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "GetNextExamineStandard", Err))
    End Sub

    ''' <summary>
    ''' Moves objCurrentTooth.intCToothNr to the next tooth along its chart row, using two-digit
    ''' tooth numbers whose first digit is the quadrant 1 to 4. Numbers that match no case for the
    ''' row, and any row other than 1 to 4, leave the tooth unchanged.
    ''' </summary>
    Private Sub GetNextToothNrStandard()
        Dim intTemp As Short
        On Error GoTo GetNextToothNumber_Error

        intTemp = objCurrentTooth.intCToothNr

        Select Case objCurrentTooth.intCRow
            ' Row 1 walks 18→17…12→11, crosses 11→21, then 21→22…27→28; 28 stays put as the end of
            ' the row.
            Case 1
                Select Case intTemp
                    Case 12 To 18
                        intTemp = intTemp - 1
                    Case 11
                        intTemp = intTemp + 10
                    Case 21 To 27
                        intTemp = intTemp + 1
                    Case 28
                        intTemp = intTemp
                End Select
            ' Row 2 walks the other way, 28→27…22→21, crosses 21→11, then 11→12…17→18, and from 18
            ' jumps to 48.
            Case 2
                Select Case intTemp
                    Case 18
                        intTemp = 48
                    Case 22 To 28
                        intTemp = intTemp - 1
                    Case 11 To 17
                        intTemp = intTemp + 1
                    Case 21
                        intTemp = intTemp - 10
                End Select
            ' Row 3 walks 48→47…42→41, crosses 41→31, then 31→…38; 38 stays put.
            Case 3
                Select Case intTemp
                    Case 42 To 48
                        intTemp = intTemp - 1
                    Case 31 To 37
                        intTemp = intTemp + 1
                    Case 41
                        intTemp = intTemp - 10
                    Case 38
                        intTemp = intTemp
                End Select
            ' Row 4 walks 38→37…32→31, crosses 31→41, then 41→…48, and from 48 jumps back to 18.
            Case 4
                Select Case intTemp
                    Case 31
                        intTemp = intTemp + 10
                    Case 32 To 38
                        intTemp = intTemp - 1
                    Case 41 To 47
                        intTemp = intTemp + 1
                    Case 48
                        intTemp = 18
                End Select
        End Select

        ' Only the tooth number is written; intCRow is left as it was, even after the 18→48 and
        ' 48→18 jumps.
        objCurrentTooth.intCToothNr = intTemp
        Exit Sub

GetNextToothNumber_Error:

        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "GetNextToothNrStandard", Err))
    End Sub

    ''' <summary>
    ''' Cells per tooth depend only on TypeOfRegistration: 1 for op2Point, 2 for op4Point, 3 for any
    ''' other value. The opExamine argument is not read, so every examine type gets the same count.
    ''' </summary>
    Private Function GetNumberOfCells(Optional ByVal opExamine As EnumExamineType = EnumExamineType.opExPocket) As Short
        Select Case TypeOfRegistration
            Case EnumTypeOfPerioRegistration.op2Point
                GetNumberOfCells = 1
            Case EnumTypeOfPerioRegistration.op4Point
                GetNumberOfCells = 2
            Case Else
                GetNumberOfCells = 3
        End Select
    End Function

    ''' <summary>
    ''' Builds the caption for the current selection from objCurrentTooth. On error the event is
    ''' raised and the String result is Nothing.
    ''' </summary>
    Private Function GetSelectedToothName() As String
        On Error GoTo GetSelectedToothName_Error

        With objCurrentTooth
            Select Case .intCExamineType
                Case EnumExamine.opExPLI, EnumExamine.opExGI
                    ' PLI and GI are shown by position number, not by tooth, for example the GI
                    ' label, a space, then intCPLIGIPos.
                    GetSelectedToothName = GetExamineName(.intCExamineType) & " " & .intCPLIGIPos
                Case EnumExamine.opExMob, EnumExamine.opExSubCalculus, EnumExamine.opExSupraCalculus
                    ' Per-tooth examines show the tooth name and the examine label, with no
                    ' surface.
                    GetSelectedToothName = .strCToothName & " " & GetExamineName(.intCExamineType)
                Case Else
                    ' Per-cell examines add the surface name, worked out from cell, row and tooth
                    ' number, between the tooth name and the label; two spaces follow the tooth
                    ' name.
                    GetSelectedToothName = .strCToothName & "  " & GetSurfaceName(.intCExamineType, .intCCell, .intCRow, .intCToothNr) & " " & GetExamineName(.intCExamineType)
            End Select
        End With

        On Error GoTo 0
        Exit Function

GetSelectedToothName_Error:

        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "GetSelectedToothName", Err))
    End Function
#End Region

    ''' <summary>
    ''' Draws every value of one examine type by walking all tooth rows and teeth in chart order and
    ''' reading strData with separate running indexes. Every tooth consumes its share of entries,
    ''' even when it is not drawn, so the values stay aligned with the teeth. When a resize is
    ''' pending it afterwards refreshes strToothName, which is ByRef so the caller receives it, for
    ''' the selected cell.
    ''' </summary>
    Sub PrintAllExamines2(ByRef strData() As String, ByRef opEnumExamine As EnumExamine, ByRef strToothName As String)
        Dim intROWCOUNT As Short
        Dim intPOSCOUNT As Short
        Dim intToothNumber As Short
        Dim intCOUNT As Short
        ' intCounted indexes per-cell data from 0; the MOB, INV and ADV counters index the
        ' per-tooth data of those examine types in the same array, each from 0.
        Dim intCounted As Short
        Dim intCountedMOB As Short
        Dim intCountedINV As Short
        Dim intCountedADV As Short
        Dim intINVPOSCOUNT As Short
        Dim lngCOUNT As Short
        Dim lngROWCOUNT As Short
        Dim intNumberOfCells As Short
        Dim bHit As Boolean

        'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC/commoner?keyword="9B7D5ADD-D8FE-4819-A36C-6DEC3998A169"'
        On Error GoTo PrintAllExamines2_Error

        ' objGraphicToothRow and objGraphicTooth are class-level variables, so the loop leaves
        ' them pointing at the last row and tooth it visited.
        For Each objGraphicToothRow In objGraphicTeeth
            ' intROWCOUNT is the tooth's 1-based position inside its row, while lngROWCOUNT holds
            ' the row number 1 to 4 from ToothRow.
            intROWCOUNT = 1
            'UPGRADE_WARNING: Couldn't resolve default property of object objGraphicToothRow.ToothRow. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            lngROWCOUNT = objGraphicToothRow.ToothRow
            For Each objGraphicTooth In objGraphicToothRow
                With objGraphicTooth
                    intToothNumber = .ToothNumber
                    'UPGRADE_WARNING: Couldn't resolve default property of object opEnumExamine. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    intNumberOfCells = GetNumberOfCells(opEnumExamine)
                    ' bHit limits drawing to the first item on this tooth whose ExamineType
                    ' matches.
                    bHit = False
                    lngCOUNT = 1
                    ' Only these tooth statuses get values drawn; any other status goes to the
                    ' Else branch, which still advances the counters.
                    If .Status = eStatus.opATooth Or .Status = eStatus.opACoreTooth Or .Status = eStatus.opABridgeSupportTooth Or .Status = eStatus.opABridgeTooth Then
                        Do While lngCOUNT <= .Count And Not bHit
                            With .Item(lngCOUNT)
                                If .ExamineType = opEnumExamine Then
                                    bHit = True
                                    ' For per-cell types each pass uses one strData entry. Example
                                    ' with 3 cells: the first tooth reads strData(0) to (2) and
                                    ' the second reads (3) to (5).
                                    For intCOUNT = 1 To intNumberOfCells
                                        If opEnumExamine = EnumExamine.opExMob Or opEnumExamine = EnumExamine.opExSubCalculus Or opEnumExamine = EnumExamine.opExSupraCalculus Then
                                            ' Mobility and calculus values exist only for rows 1
                                            ' and 4, one per tooth, taken on the first cell and
                                            ' drawn at position 2 across the full tooth width x4 -
                                            ' x1.
                                            If lngROWCOUNT = 1 Or lngROWCOUNT = 4 Then
                                                If intCOUNT = 1 Then

                                                    If strData(intCountedMOB) <> "" Then CalculateExaminesCoordinates(intROWCOUNT, _
                                                                                                                   strData(intCountedMOB), _
                                                                                                                    .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x1, _
                                                                                                                    2, _
                                                                                                                    lngROWCOUNT, _
                                                                                                                    intToothNumber, _
                                                                                                                    intPOSCOUNT, _
                                                                                                                    opEnumExamine)

                                                    ' The index moves on even when the entry is empty,
                                                    ' so a blank value still uses up its tooth's slot.
                                                    intCountedMOB = intCountedMOB + 1

                                                End If
                                            End If
                                        ElseIf opEnumExamine = EnumExamine.opExInv Or opEnumExamine = EnumExamine.opExAdvInv And InvolmAdvanced Then
                                            ' And binds tighter than Or here, so plain involvement
                                            ' always enters this branch while advanced involvement
                                            ' enters only when InvolmAdvanced is set. Advanced
                                            ' involvement with the flag off draws nothing, because
                                            ' the last ElseIf also excludes it.
                                            If intCOUNT = 1 Then
                                                For intINVPOSCOUNT = 1 To 3
                                                    Select Case opEnumExamine
                                                        Case EnumExamine.opExInv
                                                            ' Plain involvement has one value per molar (x6 to
                                                            ' x8 in every quadrant), drawn at the middle
                                                            ' position 2 over the full tooth width.
                                                            If intINVPOSCOUNT = 2 Then
                                                                Select Case intToothNumber
                                                                    Case 16, 17, 18, 26, 27, 28, 36, 37, 38, 46, 47, 48
                                                                        If strData(intCountedINV) <> "" Then
                                                                            CalculateExaminesCoordinates _
                                                                            (intROWCOUNT, _
                                                                             strData(intCountedINV), _
                                                                             .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x1, _
                                                                             intINVPOSCOUNT, _
                                                                             lngROWCOUNT, _
                                                                             intToothNumber, _
                                                                             intPOSCOUNT, _
                                                                             opEnumExamine)
                                                                        End If
                                                                        ' The INV index moves on for each molar whether or
                                                                        ' not its entry is empty.
                                                                        intCountedINV = intCountedINV + 1
                                                                End Select
                                                            End If
                                                        Case Else
                                                            Select Case intToothNumber
                                                                ' Upper 14, 16 to 18, 24 and 26 to 28 carry two
                                                                ' advanced values, at positions 1 and 3. Position 1
                                                                ' uses the left cell width x2 - x1 and position 3
                                                                ' uses the right cell width x4 - x3, and each value
                                                                ' takes its own ADV entry.
                                                                Case 14, 16, 17, 18, 24, 26, 27, 28
                                                                    If intINVPOSCOUNT = 1 Or intINVPOSCOUNT = 3 Then
                                                                        If strData(intCountedADV) <> "" Then
                                                                            If intINVPOSCOUNT = 1 Then
                                                                                CalculateExaminesCoordinates _
                                                                                (intROWCOUNT, _
                                                                                 strData(intCountedADV), _
                                                                                 .x1, .x2, .x3, .x4, .y1, .y2, .x2 - .x1, _
                                                                                 intINVPOSCOUNT, _
                                                                                 lngROWCOUNT, _
                                                                                 intToothNumber, _
                                                                                 intPOSCOUNT, _
                                                                                 opEnumExamine)
                                                                            ElseIf intINVPOSCOUNT = 2 Then
                                                                                CalculateExaminesCoordinates _
                                                                                (intROWCOUNT, _
                                                                                 strData(intCountedADV), _
                                                                                 .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x1, _
                                                                                 intINVPOSCOUNT, _
                                                                                 lngROWCOUNT, _
                                                                                 intToothNumber, _
                                                                                 intPOSCOUNT, _
                                                                                 opEnumExamine)
                                                                            Else
                                                                                CalculateExaminesCoordinates _
                                                                                (intROWCOUNT, _
                                                                                 strData(intCountedADV), _
                                                                                 .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x3, _
                                                                                 intINVPOSCOUNT, _
                                                                                 lngROWCOUNT, _
                                                                                 intToothNumber, _
                                                                                 intPOSCOUNT, _
                                                                                 opEnumExamine)
                                                                            End If
                                                                        End If
                                                                        ' Two increments per tooth here match the +2 the
                                                                        ' missing-tooth branch adds for the same teeth.
                                                                        intCountedADV = intCountedADV + 1
                                                                    End If
                                                                ' Lower molars carry a single advanced value at
                                                                ' position 2, drawn over the full tooth width.
                                                                Case 36, 37, 38, 46, 47, 48
                                                                    If intINVPOSCOUNT = 2 Then
                                                                        If strData(intCountedADV) <> "" Then
                                                                            If intINVPOSCOUNT = 1 Then
                                                                                CalculateExaminesCoordinates _
                                                                                (intROWCOUNT, _
                                                                                 strData(intCountedADV), _
                                                                                 .x1, .x2, .x3, .x4, .y1, .y2, .x2 - .x1, _
                                                                                 intINVPOSCOUNT, _
                                                                                 lngROWCOUNT, _
                                                                                 intToothNumber, _
                                                                                 intPOSCOUNT, _
                                                                                 opEnumExamine)
                                                                            ElseIf intINVPOSCOUNT = 2 Then
                                                                                CalculateExaminesCoordinates _
                                                                                (intROWCOUNT, _
                                                                                 strData(intCountedADV), _
                                                                                 .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x1, _
                                                                                 intINVPOSCOUNT, _
                                                                                 lngROWCOUNT, _
                                                                                 intToothNumber, _
                                                                                 intPOSCOUNT, _
                                                                                 opEnumExamine)
                                                                            Else
                                                                                CalculateExaminesCoordinates _
                                                                                (intROWCOUNT, _
                                                                                 strData(intCountedADV), _
                                                                                 .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x3, _
                                                                                 intINVPOSCOUNT, _
                                                                                 lngROWCOUNT, _
                                                                                 intToothNumber, _
                                                                                 intPOSCOUNT, _
                                                                                 opEnumExamine)
                                                                            End If
                                                                        End If
                                                                        intCountedADV = intCountedADV + 1
                                                                    End If
                                                                ' Teeth 15 and 25 take two entries at positions 1
                                                                ' and 3 like the other upper group, but they are
                                                                ' drawn only when ShowFurc1525 is set.
                                                                Case 15, 25
                                                                    If intINVPOSCOUNT = 1 Or intINVPOSCOUNT = 3 Then
                                                                        If ShowFurc1525 Then
                                                                            If strData(intCountedADV) <> "" Then
                                                                                If intINVPOSCOUNT = 1 Then
                                                                                    CalculateExaminesCoordinates _
                                                                                    (intROWCOUNT, _
                                                                                     strData(intCountedADV), _
                                                                                     .x1, .x2, .x3, .x4, .y1, .y2, .x2 - .x1, _
                                                                                     intINVPOSCOUNT, _
                                                                                     lngROWCOUNT, _
                                                                                     intToothNumber, _
                                                                                     intPOSCOUNT, _
                                                                                     opEnumExamine)
                                                                                ElseIf intINVPOSCOUNT = 2 Then
                                                                                    CalculateExaminesCoordinates _
                                                                                    (intROWCOUNT, _
                                                                                     strData(intCountedADV), _
                                                                                     .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x1, _
                                                                                     intINVPOSCOUNT, _
                                                                                     lngROWCOUNT, _
                                                                                     intToothNumber, _
                                                                                     intPOSCOUNT, _
                                                                                     opEnumExamine)
                                                                                Else
                                                                                    CalculateExaminesCoordinates _
                                                                                    (intROWCOUNT, _
                                                                                     strData(intCountedADV), _
                                                                                     .x1, .x2, .x3, .x4, .y1, .y2, .x4 - .x3, _
                                                                                     intINVPOSCOUNT, _
                                                                                     lngROWCOUNT, _
                                                                                     intToothNumber, _
                                                                                     intPOSCOUNT, _
                                                                                     opEnumExamine)
                                                                                End If
                                                                            End If
                                                                        End If
                                                                        ' This increment sits outside the ShowFurc1525 test,
                                                                        ' so the two entries are used up even when they are
                                                                        ' hidden, and later teeth keep their indexes.
                                                                        intCountedADV = intCountedADV + 1
                                                                    End If
                                                            End Select
                                                    End Select
                                                Next
                                            End If
                                        ElseIf opEnumExamine = EnumExamine.opExPLI Or opEnumExamine = EnumExamine.opExGI Then
                                            ' PLI/GI values are drawn once, from the first tooth
                                            ' of row 1 on its first cell. The jaw test reads as
                                            ' (HalfSize And UpperJaw) Or Not HalfSize, so a
                                            ' half-size chart showing the lower jaw draws none.
                                            If lngROWCOUNT = 1 AndAlso (HalfSize And UpperJaw Or Not HalfSize) AndAlso intROWCOUNT = 1 AndAlso intCOUNT = 1 Then
                                                ' strData(1) to (8) are the eight PLI/GI positions,
                                                ' anchored to this tooth's geometry with the pocket
                                                ' cell width; intPOSCOUNT tells
                                                ' CalculateExaminesCoordinates which position is
                                                ' being drawn.
                                                For intPOSCOUNT = 1 To 8
                                                    If strData(intPOSCOUNT) <> "" Then
                                                        CalculateExaminesCoordinates _
                                                        (intROWCOUNT, _
                                                         strData(intPOSCOUNT), _
                                                         .x1, .x2, .x3, .x4, .y1, .y2, _
                                                         GetToothCellWidth(EnumExamineType.opExPocket), _
                                                         intCOUNT, _
                                                         lngROWCOUNT, _
                                                         intToothNumber, _
                                                         intPOSCOUNT, _
                                                         opEnumExamine)
                                                    End If
                                                Next
                                            End If
                                        ElseIf opEnumExamine <> EnumExamine.opExAdvInv AndAlso (strData(intCounted) <> "" And Not opEnumExamine = EnumExamine.opExPocket Or opEnumExamine = EnumExamine.opExPocket) Then
                                            ' Pocket cells are drawn even when their entry is
                                            ' empty, while other per-cell types are drawn only
                                            ' when non-empty. Plaque uses its own cell width and
                                            ' every other type uses the pocket width.
                                            Dim sngWidth As Single
                                            If opEnumExamine = EnumExamine.opExPlaque Then
                                                sngWidth = GetToothCellWidth(EnumExamineType.opExPlaque)
                                            Else
                                                sngWidth = GetToothCellWidth(EnumExamineType.opExPocket)
                                            End If
                                            CalculateExaminesCoordinates(intROWCOUNT, strData(intCounted), .x1, .x2, .x3, .x4, .y1, .y2, sngWidth, intCOUNT, lngROWCOUNT, intToothNumber, intPOSCOUNT, opEnumExamine)
                                        End If
                                        ' intCounted moves on for every cell of a matched tooth,
                                        ' whatever the examine type, so per-cell indexes keep in
                                        ' step with the tooth order.
                                        intCounted = intCounted + 1
                                    Next intCOUNT
                                End If
                            End With
                            lngCOUNT = lngCOUNT + 1
                        Loop
                    Else
                        ' A tooth with any other status draws no per-cell values but still uses up
                        ' one entry per cell.
                        For intCOUNT = 1 To intNumberOfCells
                            intCounted = intCounted + 1
                        Next
                        Select Case opEnumExamine
                            ' PLI/GI positions are still drawn from the first tooth of row 1 even
                            ' when that tooth has another status, because those values belong to
                            ' the chart, not to the tooth.
                            Case EnumExamine.opExPLI, EnumExamine.opExGI
                                lngCOUNT = 1
                                Do While lngCOUNT <= .Count And Not bHit
                                    With .Item(lngCOUNT)
                                        If .ExamineType = opEnumExamine Then
                                            bHit = True
                                            For intCOUNT = 1 To intNumberOfCells
                                                If lngROWCOUNT = 1 AndAlso (HalfSize And UpperJaw Or Not HalfSize) AndAlso intROWCOUNT = 1 AndAlso intCOUNT = 1 Then
                                                    For intPOSCOUNT = 1 To 8
                                                        If strData(intPOSCOUNT) <> "" Then
                                                            CalculateExaminesCoordinates _
                                                            (intROWCOUNT, _
                                                             strData(intPOSCOUNT), _
                                                             .x1, .x2, .x3, .x4, .y1, .y2, _
                                                             GetToothCellWidth(EnumExamineType.opExPocket), _
                                                             intCOUNT, _
                                                             lngROWCOUNT, _
                                                             intToothNumber, _
                                                             intPOSCOUNT, _
                                                             opEnumExamine)
                                                        End If
                                                    Next
                                                End If
                                            Next
                                        End If
                                    End With
                                    lngCOUNT = lngCOUNT + 1
                                Loop

                            ' The per-tooth counters move on by the same amount the present-tooth
                            ' branch would have used for rows 1 and 4: one per tooth for mobility
                            ' and calculus.
                            Case EnumExamine.opExMob, EnumExamine.opExSubCalculus, EnumExamine.opExSupraCalculus
                                If lngROWCOUNT = 1 Or lngROWCOUNT = 4 Then
                                    intCountedMOB = intCountedMOB + 1
                                End If
                            ' One involvement entry is used per molar in rows 1 and 4.
                            Case EnumExamine.opExInv
                                Select Case intToothNumber
                                    Case 16, 17, 18, 26, 27, 28, 36, 37, 38, 46, 47, 48
                                        If lngROWCOUNT = 1 Or lngROWCOUNT = 4 Then
                                            intCountedINV = intCountedINV + 1
                                        End If
                                End Select
                            Case EnumExamine.opExAdvInv
                                Select Case intToothNumber
                                    ' Two advanced entries are used per upper premolar or molar,
                                    ' and for 15 and 25 whether or not ShowFurc1525 is set.
                                    Case 14, 16, 17, 18, 24, 26, 27, 28
                                        If lngROWCOUNT = 1 Or lngROWCOUNT = 4 Then
                                            intCountedADV = intCountedADV + 2
                                        End If
                                    Case 15, 25
                                        If lngROWCOUNT = 1 Or lngROWCOUNT = 4 Then
                                            intCountedADV = intCountedADV + 2
                                        End If
                                    ' One advanced entry is used per lower molar.
                                    Case 36, 37, 38, 46, 47, 48
                                        If lngROWCOUNT = 1 Or lngROWCOUNT = 4 Then
                                            intCountedADV = intCountedADV + 1
                                        End If
                                End Select
                        End Select
                    End If
                    intROWCOUNT = intROWCOUNT + 1
                End With
            Next
        Next

        ' The error handler is switched off here, so any error in the reselection below goes to
        ' the caller instead of being raised as the event.
        On Error GoTo 0

        ' After a resize the tooth geometry has changed, so the selected cell's screen point is
        ' computed again and passed to LocateTooth to refresh strToothName. Both the selected row
        ' and the tooth number must be nonzero.
        If (bResize And intCurrentToothRow <> 0) AndAlso intCurrentToothNumber <> 0 Then
            'UPGRADE_WARNING: Couldn't resolve default property of object intCurrentToothRow. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object intCurrentToothNumber. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            With objGraphicTeeth.Item(intCurrentToothRow).Item(GetToothIndex(intCurrentToothNumber))
                bHit = False
                lngCOUNT = 1
                Do While lngCOUNT <= .Count And Not bHit
                    With .Item(lngCOUNT)
                        If .ExamineType = intExamineType Then
                            bHit = True

                            ' Per-tooth types, and advanced involvement in row 4, use the tooth's
                            ' top-left corner x1, y1.
                            If intExamineType = EnumExamine.opExMob Or intExamineType = EnumExamine.opExInv Or intExamineType = EnumExamine.opExSubCalculus Or intExamineType = EnumExamine.opExSupraCalculus Or (intExamineType = EnumExamine.opExAdvInv And intCurrentToothRow = 4) Then
                                'UPGRADE_WARNING: Couldn't resolve default property of object intCurrentToothRow. Click for more: 'ms-help://MS.VSCC/commoner?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                strToothName = LocateTooth(.x1, .y1, "")
                            ElseIf intExamineType = EnumExamine.opExAdvInv Then
                                ' Upper advanced involvement picks the left part at x1 for cell 1
                                ' and the right part at x3 for any other cell.
                                If intCurrentToothCell = 1 Then
                                    strToothName = LocateTooth(.x1, .y1, "")
                                Else
                                    strToothName = LocateTooth(.x3, .y1, "")
                                End If
                            Else
                                ' Per-cell types use the horizontal centre of the selected cell.
                                ' Example: sngToothWidth 30 with 3 cells and cell 2 gives x1 + 10
                                ' * 1.5 = x1 + 15.
                                strToothName = LocateTooth(.x1 + sngToothWidth / GetNumberOfCells(intExamineType) * (intCurrentToothCell - 0.5), .y1, "")
                            End If
                        End If
                    End With
                    lngCOUNT = lngCOUNT + 1
                Loop
            End With
        End If
        ' Exit Sub keeps the normal path from falling into the error handler below.
        Exit Sub

PrintAllExamines2_Error:

        ' Errors in the drawing loops land here and are raised as the event; drawing stops at the
        ' failing tooth, and strToothName is not refreshed.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PrintAllExamines2", Err))
    End Sub
End Class
