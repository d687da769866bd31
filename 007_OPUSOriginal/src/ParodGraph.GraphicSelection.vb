' Moves the current-tooth cursor to the right across the periodontal chart and lays out the
' rectangles for each examination band of one tooth row. MoveRight reads and rewrites the shared
' objCurrentTooth (examination type, cell, tooth number, row and tooth name), following step rules
' that differ by examination type. The DesignGraphic routines write y1, y2, x1 to x4 and
' ExamineType into the per-tooth, per-type entries of objGraphicTeeth. Each takes sngBeginY by
' reference, fills a band starting there and moves it down, so calling them in turn stacks the
' bands vertically. MoveDown and MoveUp hand off to tooth-by-tooth movers,
' GetCurrentExaminePosToothByTooth turns the row and type into one ordinal, and SetNewCell brings
' the cell index back into range.
Option Explicit On

Imports Infragistics.Win.Misc
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.Original.cGen

Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Vertical size of one examination band, in the same units as the tooth coordinates: each
    ''' band's end is its sngBeginY plus this value, and sngBeginY advances by it.
    ''' </summary>
    Private Const constSngCellHeight As Single = 200

#Region "GraphicSelection"
    ''' <summary>
    ''' Steps objCurrentTooth one position to the right using a rule chosen by the examination type;
    ''' in every case the tooth name is then read again so it matches the new tooth number. Errors
    ''' jump to CatchError and are reported through ActiveXControlError rather than thrown.
    ''' </summary>
    Private Sub MoveRight()
        On Error GoTo CatchError

        Dim intNumberOfCells As Short

        With objCurrentTooth

            ' PLI and GI each have eight positions. Positions 1 to 3 and 5 to 7 simply increment,
            ' while position 4 or 8 switches to the other type at the start of the same half.
            ' Example: PLI at 4 becomes GI at 1, and GI at 8 becomes PLI at 5.
            Select Case .intCExamineType
                Case EnumExamine.opExPLI, EnumExamine.opExGI
                    If Not (.intCPLIGIPos = 4) And Not (.intCPLIGIPos = 8) Then
                        .intCPLIGIPos += 1%
                    ElseIf .intCPLIGIPos = 4 Then
                        If .intCExamineType = EnumExamine.opExPLI Then
                            .intCExamineType = EnumExamine.opExGI
                        Else
                            .intCExamineType = EnumExamine.opExPLI
                        End If
                        .intCPLIGIPos = 1
                    Else
                        If .intCExamineType = EnumExamine.opExPLI Then
                            .intCExamineType = EnumExamine.opExGI
                        Else
                            .intCExamineType = EnumExamine.opExPLI
                        End If
                        .intCPLIGIPos = 5
                    End If
                ' Only the six molars per jaw take part here. Cell 1 jumps to cell 3 on the same
                ' tooth. Cell 2 keeps its cell and walks 18, 17, 16, 26, 27, 28 or 48, 47, 46, 36,
                ' 37, 38, wrapping from the last tooth back to the first.
                Case EnumExamine.opExInv
                    Select Case .intCCell
                        Case 1
                            .intCCell = 3
                            .intCToothNr = .intCToothNr
                        Case 2
                            Select Case .intCToothNr
                                Case 17, 18, 47, 48
                                    .intCToothNr -= 1
                                Case 16
                                    .intCToothNr = 26
                                Case 26, 27, 36, 37
                                    .intCToothNr += 1
                                Case 46
                                    .intCToothNr = 36
                                Case 28
                                    .intCToothNr = 18
                                Case 38
                                    .intCToothNr = 48
                            End Select
                        Case Else
                            ' Any cell other than 1 or 2 returns to cell 1 and advances along the
                            ' upper molar sequence only; a lower tooth keeps its number, so only
                            ' the cell changes.
                            .intCCell = 1

                            Select Case .intCToothNr
                                Case 17 To 18
                                    .intCToothNr -= 1
                                Case 16
                                    .intCToothNr = 26
                                Case 26 To 27
                                    .intCToothNr += 1
                                Case 28
                                    .intCToothNr = 18
                            End Select
                    End Select
                ' Same cell pattern as opExInv, but cell 2 walks only the lower molars 48, 47, 46,
                ' 36, 37, 38, and the wrap to cell 1 walks the upper sequence that includes
                ' premolars 15, 14, 24 and 25.
                Case EnumExamine.opExAdvInv
                    Select Case .intCCell
                        Case 1
                            .intCCell = 3
                            .intCToothNr = .intCToothNr
                        Case 2
                            Select Case .intCToothNr
                                Case 47, 48
                                    .intCToothNr -= 1
                                Case 36, 37
                                    .intCToothNr += 1
                                Case 46
                                    .intCToothNr = 36
                                Case 38
                                    .intCToothNr = 48
                            End Select
                        Case Else
                            .intCCell = 1

                            ' Teeth 15 and 25 are visited only when ShowFurc1525 is set; otherwise
                            ' 16 jumps to 14 and 24 to 26. Example with ShowFurc1525 off: 17, 16,
                            ' 14, 24, 26, 27, 28, then back to 18.
                            Select Case .intCToothNr
                                Case 14
                                    .intCToothNr = 24
                                Case 24
                                    If ShowFurc1525 Then
                                        .intCToothNr = 25
                                    Else
                                        .intCToothNr = 26
                                    End If
                                Case 16
                                    If ShowFurc1525 Then
                                        .intCToothNr = 15
                                    Else
                                        .intCToothNr = 14
                                    End If
                                Case 17 To 18, 15
                                    .intCToothNr -= 1
                                Case 25 To 27
                                    .intCToothNr += 1
                                Case 28
                                    .intCToothNr = 18
                            End Select
                    End Select
                ' These types move straight to the next tooth in chart order without touching the
                ' cell. The upper row runs 18 down to 11, crosses to 21, climbs to 28 and wraps to
                ' 18. The lower row runs 48 down to 41, crosses to 31, climbs to 38 and wraps to
                ' 48.
                Case EnumExamine.opExMob, EnumExamine.opExSubCalculus, EnumExamine.opExSupraCalculus
                    intNumberOfCells = GetNumberOfCells(.intCExamineType)
                    Select Case .intCToothNr
                        Case 12 To 18, 42 To 48
                            .intCToothNr -= 1
                        Case 21 To 27, 31 To 37
                            .intCToothNr += 1
                        Case 11
                            .intCToothNr = 21
                        Case 28
                            .intCToothNr = 18
                        Case 38
                            .intCToothNr = 48
                        Case 41
                            .intCToothNr = 31
                    End Select
                ' Multi-cell types step through the current tooth's cells first. Only when the
                ' index passes the count from GetNumberOfCells does it wrap to 1 and the tooth
                ' advance, in the same chart order as above. Example with three cells: tooth 12,
                ' cell 3 becomes tooth 11, cell 1.
                Case Else
                    intNumberOfCells = GetNumberOfCells(.intCExamineType)
                    .intCCell += 1
                    If .intCCell = (intNumberOfCells + 1) Then
                        .intCCell = 1
                    End If
                    If .intCCell = 1 Then
                        Select Case .intCToothNr
                            Case 12 To 18, 42 To 48
                                .intCToothNr -= 1
                            Case 21 To 27, 31 To 37
                                .intCToothNr += 1
                            Case 11
                                .intCToothNr = 21
                            Case 28
                                .intCToothNr = 18
                            Case 38
                                .intCToothNr = 48
                            Case 41
                                .intCToothNr = 31
                        End Select
                    Else
                        .intCToothNr = .intCToothNr
                    End If
            End Select

            'Der Zahnname muss immer aktualisiert werden
            .strCToothName = objGraphicTeeth(objCurrentTooth.intCRow)(GetToothIndex(objCurrentTooth.intCToothNr)).ToothName

        End With
        Exit Sub
CatchError:
        ' Reports the failure with the control name, the method name and the Err object; any
        ' objCurrentTooth fields changed before the error keep their new values.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "MoveRight", Err))
    End Sub
    ''' <summary>
    ''' Lays out the opExInv band for the six molars of the row: row 1 takes the upper list and any
    ''' other row the lower list. Each rectangle spans the full tooth width from ToothBeginX and
    ''' reaches 50 below the band end. Because On Error Resume Next is active, a failing statement
    ''' is skipped and the loop carries on.
    ''' </summary>
    Private Sub DesignGraphicInv2(ByRef sngBeginY As Single, ByVal intRow As Short)
        On Error Resume Next

        Dim intIndex As Short
        Dim sngTmpToothBeginX As Single
        Dim intTmpToothIndex As Short

        Dim arrTeeth() As Object

        '------ Finished
        If intRow = 1 Then
            ' The same six molars that MoveRight steps through for opExInv.
            arrTeeth = New Object() {18, 17, 16, 26, 27, 28}
        Else
            arrTeeth = New Object() {48, 47, 46, 36, 37, 38}
        End If

        Dim sngEndY As Single

        sngEndY = sngBeginY + constSngCellHeight

        With objGraphicTeeth(intRow)
            ' UBound ties the loop to the list length, so both the upper and lower lists are
            ' covered without a fixed count.
            For intIndex = 0 To UBound(arrTeeth)
                ' GetToothIndex turns the tooth number into its position in the row collection.
                ' That position then supplies both the tooth's ToothBeginX and its entry keyed by
                ' the examination type as a string.
                intTmpToothIndex = GetToothIndex(arrTeeth(intIndex))
                sngTmpToothBeginX = .Item(intTmpToothIndex).ToothBeginX
                With .Item(intTmpToothIndex)(CStr(EnumExamine.opExInv))
                    .y1 = sngBeginY
                    .y2 = sngEndY + 50
                    .x1 = sngTmpToothBeginX
                    .x4 = .x1 + sngToothWidth
                    .ExamineType = EnumExamine.opExInv
                End With
            Next intIndex

            ' Passes the band end back through the ByRef parameter, so the caller's next layout
            ' routine starts 200 lower. The 50 overhang above therefore overlaps the top of that
            ' next band.
            sngBeginY = sngEndY
        End With
    End Sub
    ''' <summary>
    ''' Lays out the opExAdvInv band: ten upper teeth or six lower molars. Upper rectangles are
    ''' shifted 30 down and get the x2 to x4 split points, while lower ones are a narrower strip
    ''' inside the tooth and set no x2 or x3.
    ''' </summary>
    Private Sub DesignGraphicAdvInv2(ByRef sngBeginY As Single, ByVal intRow As Short)
        On Error Resume Next

        Dim intIndex As Short
        Dim sngTmpToothBeginX As Single
        Dim intTmpToothIndex As Short

        Dim arrTeeth() As Object

        '------ Finished
        If intRow = 1 Then
            ' Holds every upper tooth that MoveRight can reach for opExAdvInv, including 15 and
            ' 25, which are only visited when ShowFurc1525 is set.
            arrTeeth = New Object() {18, 17, 16, 15, 14, 24, 25, 26, 27, 28}
        Else
            arrTeeth = New Object() {48, 47, 46, 36, 37, 38}
        End If

        Dim sngEndY As Single

        sngEndY = sngBeginY + constSngCellHeight

        Dim sngCellWidth As Single
        Dim sngOneTwipCell As Single

        With objGraphicTeeth(intRow)

            ' Width of one opExAdvInv cell: the tooth width, minus sngOneTwipCell for each gap
            ' between neighbouring cells, divided by the cell count.
            sngCellWidth = (sngToothWidth - ((sngOneTwipCell * (GetNumberOfCells(clsGraphicTeeth.EnumExamineType.opExAdvInv) - 1)))) / GetNumberOfCells(clsGraphicTeeth.EnumExamineType.opExAdvInv)

            For intIndex = 0 To UBound(arrTeeth)
                intTmpToothIndex = GetToothIndex(arrTeeth(intIndex))
                sngTmpToothBeginX = .Item(intTmpToothIndex).ToothBeginX
                With .Item(intTmpToothIndex)(CStr(EnumExamine.opExAdvInv))
                    ' x3 works out to x1 plus one cell width plus 10, so it sits 10 right of x2.
                    ' Example: with a tooth width of 600 and a cell width of 200, x2 = x1 + 200,
                    ' x3 = x1 + 210 and x4 = x1 + 500.
                    If intRow = 1 Then
                        .y1 = sngBeginY + 30
                        .y2 = sngEndY + 30
                        .x1 = sngTmpToothBeginX
                        .x2 = .x1 + sngCellWidth
                        .x3 = .x1 + (sngCellWidth * 2) - sngCellWidth + 10
                        .x4 = .x1 + sngCellWidth + (sngToothWidth / 2)
                    Else
                        ' Lower molars get a strip set into the tooth that ends 40 above the band
                        ' end. Example with a tooth width of 600: x1 = ToothBeginX + 120 and x4 =
                        ' x1 + 320.
                        .y1 = sngBeginY
                        .y2 = sngEndY - 40
                        .x1 = sngTmpToothBeginX + sngToothWidth / 3 - 80
                        .x4 = .x1 + sngToothWidth / 3 + 120
                    End If
                    .ExamineType = EnumExamine.opExAdvInv
                End With
            Next intIndex

            sngBeginY = sngEndY
        End With
    End Sub

    ''' <summary>
    ''' Places the PLI and GI boxes side by side around the horizontal centre of picParod, each 400
    ''' high starting at sngBeginY. intRow is not read: both boxes are stored on the tooth-18 entry
    ''' of row 1, and each loop pass writes that same entry with the same values.
    ''' </summary>
    Private Sub DesignGraphicPLIGI(ByRef sngBeginY As Single, ByVal intRow As Short)
        On Error Resume Next

        Dim intIndex As Short
        Dim intTmpToothIndex As Short

        With objGraphicTeeth(1)
            For intIndex = 0 To 5
                intTmpToothIndex = GetToothIndex(18)
                With .Item(intTmpToothIndex)(CStr(EnumExamine.opExPLI))
                    .y1 = sngBeginY
                    .y2 = sngBeginY + 400
                    ' Spans from the centre minus 1100 to the centre minus 100, a 1000-wide box
                    ' ending 100 left of centre. Example: if picParod is 12000 twips wide, the PLI
                    ' box runs from 4900 to 5900.
                    .x1 = (PixelsToTwipsX(picParod.Width) / 2) - 1000 - 100
                    .x2 = (PixelsToTwipsX(picParod.Width) / 2) - 100
                    .ExamineType = EnumExamine.opExPLI
                End With
            Next intIndex
        End With

        With objGraphicTeeth(1)
            For intIndex = 0 To 5
                intTmpToothIndex = GetToothIndex(18)
                With .Item(intTmpToothIndex)(CStr(EnumExamine.opExGI))
                    .y1 = sngBeginY
                    .y2 = sngBeginY + 400
                    ' The -1000 and +1000 cancel, so the GI box mirrors the PLI box: from the
                    ' centre plus 100 to the centre plus 1100. For the same 12000-twip width it
                    ' runs from 6100 to 7100.
                    .x1 = (PixelsToTwipsX(picParod.Width) / 2) - 1000 + 1000 + 100
                    .x2 = (PixelsToTwipsX(picParod.Width) / 2) + 1000 + 100
                    .ExamineType = EnumExamine.opExGI
                End With
            Next intIndex
        End With

        ' Every branch advances by 500, which leaves 100 of space below the 400-high boxes before
        ' the next band.
        If Not HalfSize Then
            sngBeginY = sngBeginY + 500
        ElseIf UpperJaw Then
            sngBeginY = sngBeginY + 500
        Else
            sngBeginY = sngBeginY + 500
        End If
    End Sub
    ''' <summary>
    ''' Lays out the opExMob band for all 16 teeth of the row in chart order, at full tooth width
    ''' and reaching 50 below the band end like the opExInv band. The loop runs a fixed 0 to 15, so
    ''' both tooth lists must keep exactly 16 entries.
    ''' </summary>
    Private Sub DesignGraphicMob(ByRef sngBeginY As Single, ByVal intRow As Short)
        On Error Resume Next

        Dim intIndex As Short
        Dim sngTmpToothBeginX As Single
        Dim intTmpToothIndex As Short

        Dim arrTeeth() As Object

        If intRow = 1 Then
            ' Left-to-right chart order, matching the sequence MoveRight steps through for
            ' single-cell types.
            arrTeeth = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
        Else
            arrTeeth = New Object() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
        End If

        Dim sngEndY As Single

        sngEndY = sngBeginY + constSngCellHeight


        With objGraphicTeeth(intRow)
            For intIndex = 0 To 15
                intTmpToothIndex = GetToothIndex(arrTeeth(intIndex))
                sngTmpToothBeginX = .Item(intTmpToothIndex).ToothBeginX
                With .Item(intTmpToothIndex)(CStr(EnumExamine.opExMob))
                    .y1 = sngBeginY
                    .y2 = sngEndY + 50
                    .x1 = sngTmpToothBeginX
                    .x4 = .x1 + sngToothWidth
                    .ExamineType = EnumExamine.opExMob
                End With
            Next intIndex

            sngBeginY = sngEndY
        End With
    End Sub
    ''' <summary>
    ''' Lays out the opExSubCalculus band over the middle third of each tooth, ending exactly at the
    ''' band end. Example with a tooth width of 600: x1 = ToothBeginX + 200 and x4 = ToothBeginX +
    ''' 400.
    ''' </summary>
    Private Sub DesignGraphicSubCalculus(ByRef sngBeginY As Single, ByVal intRow As Short)
        On Error Resume Next

        Dim intIndex As Short
        Dim sngTmpToothBeginX As Single
        Dim intTmpToothIndex As Short

        Dim arrTeeth() As Object

        If intRow = 1 Then
            arrTeeth = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
        Else
            arrTeeth = New Object() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
        End If

        Dim sngEndY As Single

        sngEndY = sngBeginY + constSngCellHeight


        With objGraphicTeeth(intRow)
            For intIndex = 0 To 15
                intTmpToothIndex = GetToothIndex(arrTeeth(intIndex))
                sngTmpToothBeginX = .Item(intTmpToothIndex).ToothBeginX
                With .Item(intTmpToothIndex)(CStr(EnumExamine.opExSubCalculus))
                    .y1 = sngBeginY
                    .y2 = sngEndY
                    .x1 = sngTmpToothBeginX + sngToothWidth / 3
                    .x4 = .x1 + sngToothWidth / 3
                    .ExamineType = EnumExamine.opExSubCalculus
                End With
            Next intIndex

            sngBeginY = sngEndY
        End With
    End Sub
    ''' <summary>
    ''' Same geometry as the subgingival calculus band, written to the opExSupraCalculus entries.
    ''' The two bands differ only in the sngBeginY each one is called with.
    ''' </summary>
    Private Sub DesignGraphicSupraCalculus(ByRef sngBeginY As Single, ByVal intRow As Short)
        On Error Resume Next

        Dim intIndex As Short
        Dim sngTmpToothBeginX As Single
        Dim intTmpToothIndex As Short

        Dim arrTeeth() As Object

        If intRow = 1 Then
            arrTeeth = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
        Else
            arrTeeth = New Object() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
        End If

        Dim sngEndY As Single

        sngEndY = sngBeginY + constSngCellHeight


        With objGraphicTeeth(intRow)
            For intIndex = 0 To 15
                intTmpToothIndex = GetToothIndex(arrTeeth(intIndex))
                sngTmpToothBeginX = .Item(intTmpToothIndex).ToothBeginX
                With .Item(intTmpToothIndex)(CStr(EnumExamine.opExSupraCalculus))
                    .y1 = sngBeginY
                    .y2 = sngEndY
                    .x1 = sngTmpToothBeginX + sngToothWidth / 3
                    .x4 = .x1 + sngToothWidth / 3
                    .ExamineType = EnumExamine.opExSupraCalculus
                End With
            Next intIndex

            sngBeginY = sngEndY
        End With
    End Sub
    ''' <summary>
    ''' Lays out the opExPlaque band across the full tooth width, with x2 and x3 as inner cell
    ''' boundaries that take the pixel gaps into account.
    ''' </summary>
    Private Sub DesignGraphicPlaque(ByRef sngBeginY As Single, ByVal intRow As Short)
        On Error Resume Next

        Dim intIndex As Short
        Dim sngTmpToothBeginX As Single
        Dim intTmpToothIndex As Short
        Dim sngCellWidth As Single
        Dim sngOneTwipCell As Single
        Dim arrTeeth() As Object

        ' Width of one screen pixel converted to twips, used as the gap between neighbouring cells
        ' in the width calculation and in x3.
        sngOneTwipCell = PixelsToTwipsX(1)

        If intRow = 1 Then
            arrTeeth = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
        Else
            arrTeeth = New Object() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
        End If

        '------ Finished

        Dim sngEndY As Single

        sngEndY = sngBeginY + constSngCellHeight

        With objGraphicTeeth(intRow)

            ' Example: a tooth width of 600, a pixel of 15 twips and three cells give (600 - 30) /
            ' 3 = 190, so x2 = x1 + 190, x3 = x1 + 395 and x4 = x1 + 600.
            sngCellWidth = (sngToothWidth - ((sngOneTwipCell * (GetNumberOfCells(clsGraphicTeeth.EnumExamineType.opExPlaque) - 1)))) / GetNumberOfCells(clsGraphicTeeth.EnumExamineType.opExPlaque)

            For intIndex = 0 To 15
                intTmpToothIndex = GetToothIndex(arrTeeth(intIndex))
                sngTmpToothBeginX = .Item(intTmpToothIndex).ToothBeginX
                With .Item(intTmpToothIndex)(CStr(EnumExamine.opExPlaque))
                    .y1 = sngBeginY
                    .y2 = sngEndY
                    .x1 = sngTmpToothBeginX
                    .x4 = .x1 + sngToothWidth
                    .x2 = .x1 + sngCellWidth
                    .x3 = .x1 + (sngCellWidth * 2) + sngOneTwipCell
                    .ExamineType = EnumExamine.opExPlaque
                End With
            Next intIndex

            sngBeginY = sngEndY
        End With
    End Sub
    ''' <summary>
    ''' Same band shape as plaque, but the cell width comes from GetToothCellWidth for opExPocket,
    ''' so x2 and x3 follow the pocket cell width rather than a count for opExBleeding.
    ''' </summary>
    Private Sub DesignGraphicBleeding(ByRef sngBeginY As Single, ByVal intRow As Short)
        On Error Resume Next

        Dim intIndex As Short
        Dim sngTmpToothBeginX As Single
        Dim intTmpToothIndex As Short
        Dim sngCellWidth As Single
        Dim sngOneTwipCell As Single
        Dim arrTeeth() As Object

        sngOneTwipCell = PixelsToTwipsX(1)

        If intRow = 1 Then
            arrTeeth = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
        Else
            arrTeeth = New Object() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
        End If

        Dim sngEndY As Single

        sngEndY = sngBeginY + constSngCellHeight


        With objGraphicTeeth(intRow)

            sngCellWidth = GetToothCellWidth(clsGraphicTeeth.EnumExamineType.opExPocket)

            For intIndex = 0 To 15
                intTmpToothIndex = GetToothIndex(arrTeeth(intIndex))
                sngTmpToothBeginX = .Item(intTmpToothIndex).ToothBeginX
                With .Item(intTmpToothIndex)(CStr(EnumExamine.opExBleeding))
                    .y1 = sngBeginY
                    .y2 = sngEndY
                    .x1 = sngTmpToothBeginX
                    .x4 = .x1 + sngToothWidth
                    .x2 = .x1 + sngCellWidth
                    .x3 = .x1 + (sngCellWidth * 2) + sngOneTwipCell
                    .ExamineType = EnumExamine.opExBleeding
                End With
            Next intIndex

            sngBeginY = sngEndY
        End With
    End Sub
    ''' <summary>
    ''' Same layout as the bleeding band, written to the opExRet entries and also using the pocket
    ''' cell width for x2 and x3.
    ''' </summary>
    Private Sub DesignGraphicRet(ByRef sngBeginY As Single, ByVal intRow As Short)
        On Error Resume Next

        Dim intIndex As Short
        Dim sngTmpToothBeginX As Single
        Dim intTmpToothIndex As Short
        Dim sngCellWidth As Single
        Dim sngOneTwipCell As Single
        Dim arrTeeth() As Object

        sngOneTwipCell = PixelsToTwipsX(1)

        If intRow = 1 Then
            arrTeeth = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
        Else
            arrTeeth = New Object() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
        End If

        Dim sngEndY As Single

        sngEndY = sngBeginY + constSngCellHeight


        With objGraphicTeeth(intRow)

            sngCellWidth = GetToothCellWidth(clsGraphicTeeth.EnumExamineType.opExPocket)

            For intIndex = 0 To 15
                intTmpToothIndex = GetToothIndex(arrTeeth(intIndex))
                sngTmpToothBeginX = .Item(intTmpToothIndex).ToothBeginX
                With .Item(intTmpToothIndex)(CStr(EnumExamine.opExRet))
                    .y1 = sngBeginY
                    .y2 = sngEndY
                    .x1 = sngTmpToothBeginX
                    .x4 = .x1 + sngToothWidth
                    .x2 = .x1 + sngCellWidth
                    .x3 = .x1 + (sngCellWidth * 2) + sngOneTwipCell
                    .ExamineType = EnumExamine.opExRet
                End With
            Next intIndex

            sngBeginY = sngEndY
        End With
    End Sub
    ''' <summary>
    ''' Same layout as the bleeding and recession bands, written to the opExSuppuration entries with
    ''' the pocket cell width.
    ''' </summary>
    Private Sub DesignGraphicSuppuration(ByRef sngBeginY As Single, ByVal intRow As Short)
        On Error Resume Next

        Dim intIndex As Short
        Dim sngTmpToothBeginX As Single
        Dim intTmpToothIndex As Short
        Dim sngCellWidth As Single
        Dim sngOneTwipCell As Single
        Dim arrTeeth() As Object

        sngOneTwipCell = PixelsToTwipsX(1)

        If intRow = 1 Then
            arrTeeth = New Object() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
        Else
            arrTeeth = New Object() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
        End If

        Dim sngEndY As Single

        sngEndY = sngBeginY + constSngCellHeight


        With objGraphicTeeth(intRow)

            sngCellWidth = GetToothCellWidth(clsGraphicTeeth.EnumExamineType.opExPocket)

            For intIndex = 0 To 15
                intTmpToothIndex = GetToothIndex(arrTeeth(intIndex))
                sngTmpToothBeginX = .Item(intTmpToothIndex).ToothBeginX
                With .Item(intTmpToothIndex)(CStr(EnumExamine.opExSuppuration))
                    .y1 = sngBeginY
                    .y2 = sngEndY
                    .x1 = sngTmpToothBeginX
                    .x4 = .x1 + sngToothWidth
                    .x2 = .x1 + sngCellWidth
                    .x3 = .x1 + (sngCellWidth * 2) + sngOneTwipCell
                    .ExamineType = EnumExamine.opExSuppuration
                End With
            Next intIndex

            sngBeginY = sngEndY
        End With
    End Sub
    ''' <summary>
    ''' Hands off to MoveDownToothByTooth; bCheckMaxCells is accepted but not passed on.
    ''' </summary>
    Private Sub MoveDown(Optional ByVal bCheckMaxCells As Short = 0)
        MoveDownToothByTooth()
    End Sub
    ''' <summary>
    ''' Hands off to MoveUpToothByTooth with no further logic.
    ''' </summary>
    Private Sub MoveUp()
        MoveUpToothByTooth()
    End Sub

    ''' <summary>
    ''' Maps the current row and examination type to one ordinal from 1 to 30. Row 1 numbers opExInv
    ''' through opExPocket as 1 to 10, and row 4 lists the same ten types in reverse as 21 to 30.
    ''' Rows 2 and 3 cover five types each, row 3 in the reverse order of row 2. Any unlisted pair
    ''' leaves intPos as the caller passed it, because the parameter is ByRef and never cleared.
    ''' </summary>
    Private Sub GetCurrentExaminePosToothByTooth(ByRef intPos As Short)
        On Error Resume Next

        Select Case objCurrentTooth.intCRow
            Case 1
                Select Case objCurrentTooth.intCExamineType
                    Case EnumExamine.opExInv
                        intPos = 1
                    Case EnumExamine.opExAdvInv
                        intPos = 2
                    Case EnumExamine.opExMob
                        intPos = 3
                    Case EnumExamine.opExSubCalculus
                        intPos = 4
                    Case EnumExamine.opExSupraCalculus
                        intPos = 5
                    Case EnumExamine.opExPlaque
                        intPos = 6
                    Case EnumExamine.opExRet
                        intPos = 7
                    Case EnumExamine.opExSuppuration
                        intPos = 8
                    Case EnumExamine.opExBleeding
                        intPos = 9
                    Case EnumExamine.opExPocket
                        intPos = 10
                End Select
            Case 2
                Select Case objCurrentTooth.intCExamineType
                    Case EnumExamine.opExPocket
                        intPos = 11
                    Case EnumExamine.opExBleeding
                        intPos = 12
                    Case EnumExamine.opExSuppuration
                        intPos = 13
                    Case EnumExamine.opExRet
                        intPos = 14
                    Case EnumExamine.opExPlaque
                        intPos = 15
                End Select
            Case 3
                Select Case objCurrentTooth.intCExamineType
                    Case EnumExamine.opExPlaque
                        intPos = 16
                    Case EnumExamine.opExRet
                        intPos = 17
                    Case EnumExamine.opExSuppuration
                        intPos = 18
                    Case EnumExamine.opExBleeding
                        intPos = 19
                    Case EnumExamine.opExPocket
                        intPos = 20
                End Select
            Case 4
                Select Case objCurrentTooth.intCExamineType
                    Case EnumExamine.opExPocket
                        intPos = 21
                    Case EnumExamine.opExBleeding
                        intPos = 22
                    Case EnumExamine.opExSuppuration
                        intPos = 23
                    Case EnumExamine.opExRet
                        intPos = 24
                    Case EnumExamine.opExPlaque
                        intPos = 25
                    Case EnumExamine.opExSupraCalculus
                        intPos = 26
                    Case EnumExamine.opExSubCalculus
                        intPos = 27
                    Case EnumExamine.opExMob
                        intPos = 28
                    Case EnumExamine.opExAdvInv
                        intPos = 29
                    Case EnumExamine.opExInv
                        intPos = 30
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Brings the cell index back into range. Single-cell types always go to cell 1. Other types
    ''' reset to 1 only when the cell exceeds the count for opExamine, which defaults to opExPocket
    ''' and is not the current type. Example: cell 3 against a two-cell count becomes 1, while cell
    ''' 2 stays.
    ''' </summary>
    Private Sub SetNewCell(Optional ByVal opExamine As clsGraphicTeeth.EnumExamineType = clsGraphicTeeth.EnumExamineType.opExPocket)
        On Error Resume Next

        With objCurrentTooth
            Select Case .intCExamineType
                Case EnumExamine.opExInv, EnumExamine.opExSupraCalculus, EnumExamine.opExSubCalculus, EnumExamine.opExMob, EnumExamine.opExAdvInv, EnumExamine.opExPLI, EnumExamine.opExGI
                    .intCCell = 1
                Case Else
                    If .intCCell > GetNumberOfCells(opExamine) Then
                        .intCCell = 1
                    End If
            End Select
        End With
    End Sub

#End Region

End Class
