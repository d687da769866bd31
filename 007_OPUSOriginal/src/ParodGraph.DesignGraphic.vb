' Builds an in-memory chart of four rows of sixteen teeth in objGraphicTeeth, lays it out on
' picParod and fills its pocket cells from measurement values. Each tooth holds one coordinate
' cell per examination type that the Row* flags and BPLIGI switch on. CreateGraphicClass must
' build the model first. SetToothWidth then gives each tooth a horizontal start,
' DesignGraphicPocket turns those starts into pocket rectangles, and UpdateCurrentTooth copies a
' selected cell's rectangle into objCurrentTooth and objLastTooth. PaintPile2 redraws the one
' selected pocket value, while PaintAllDeeps2 feeds a flat array of values through CalcDeeps for
' every tooth and then redraws once.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

#Region "Variable declarations"

#End Region
#Region "CreateGraphicClass"
    ''' <summary>
    ''' Rebuilds objGraphicTeeth from scratch, so any coordinates or statuses held by the previous
    ''' model are discarded; rows 1 and 2 carry teeth 18..11 then 21..28, and rows 3 and 4 carry
    ''' 48..41 then 31..38.
    ''' </summary>
    Private Sub CreateGraphicClass()
        ' intToothLength holds the tooth number being built, not a length; it is stepped after
        ' each tooth by the Select Case at the end of the inner loop.
        Dim intTCounter, intRCounter, intToothLength As Short

        ' Any failure jumps to ERR_Renamed, which reports it through the ActiveXControlError event
        ' instead of throwing, leaving the model partly built.
        On Error GoTo ERR_Renamed
        objGraphicTeeth = Nothing

        objGraphicTeeth = New clsGraphicTeeth

        ' Rows 1 and 2 start numbering at 18 and rows 3 and 4 at 48.
        For intRCounter = 1 To 4
            If intRCounter = 1 Or intRCounter = 2 Then
                intToothLength = 18
            Else
                intToothLength = 48
            End If

            objGraphicToothRow = New clsGraphicToothRow
            objGraphicToothRow.ToothRow = intRCounter

            For intTCounter = 1 To 16

                objGraphicTooth = New clsGraphicTooth

                objGraphicTooth.ToothNumber = intToothLength

                ' Involvement cells exist only in the outer rows 1 and 4, and only for the tooth
                ' numbers listed in each Case.
                If RowInv And (intRCounter = 1 Or intRCounter = 4) Then

                    Select Case intToothLength
                        Case 16, 17, 18, 26, 27, 28, 36, 37, 38, 46, 47, 48
                            objCoordinates = New clsCoordinates
                            objCoordinates.ExamineType = EnumExamine.opExInv
                            objGraphicTooth.Add(objCoordinates, 5)
                            objCoordinates = Nothing
                    End Select

                    Select Case intToothLength
                        Case 14, 15, 16, 17, 18, 24, 25, 26, 27, 28, 36, 37, 38, 46, 47, 48
                            ' The advanced involvement cell also needs RowInv, because this test
                            ' sits inside the RowInv block.
                            If InvolmAdvanced Then
                                objCoordinates = New clsCoordinates
                                objCoordinates.ExamineType = EnumExamine.opExAdvInv
                                objGraphicTooth.Add(objCoordinates, 6)
                                objCoordinates = Nothing
                            End If
                    End Select
                End If

                ' BPLIGI chooses the layout: when it is False, separate bleeding and plaque cells
                ' are added in every row; when it is True, they are replaced by a PLI/GI pair that
                ' appears only in row 1.
                If RowBleeding And BPLIGI = False Then
                    objCoordinates = New clsCoordinates
                    objCoordinates.ExamineType = EnumExamine.opExBleeding
                    objGraphicTooth.Add(objCoordinates, 3)
                    objCoordinates = Nothing
                End If

                If (RowPlaque Or RowBleeding) And BPLIGI = True And intRCounter = 1 Then
                    objCoordinates = New clsCoordinates
                    objCoordinates.ExamineType = EnumExamine.opExPLI
                    objGraphicTooth.Add(objCoordinates, 8)
                    objCoordinates = Nothing

                    objCoordinates = New clsCoordinates
                    objCoordinates.ExamineType = EnumExamine.opExGI
                    objGraphicTooth.Add(objCoordinates, 9)
                    objCoordinates = Nothing
                End If

                ' Mobility, like sub- and supra-calculus below, is added only to rows 1 and 4.
                If RowMob And (intRCounter = 1 Or intRCounter = 4) Then
                    objCoordinates = New clsCoordinates
                    objCoordinates.ExamineType = EnumExamine.opExMob
                    objGraphicTooth.Add(objCoordinates, 7)
                    objCoordinates = Nothing
                End If

                If RowPlaque And BPLIGI = False Then
                    objCoordinates = New clsCoordinates
                    objCoordinates.ExamineType = EnumExamine.opExPlaque
                    objGraphicTooth.Add(objCoordinates, 2)
                    objCoordinates = Nothing
                End If

                If RowRet = True Then
                    objCoordinates = New clsCoordinates
                    objCoordinates.ExamineType = EnumExamine.opExRet
                    objGraphicTooth.Add(objCoordinates, 4)
                    objCoordinates = Nothing
                End If

                If RowSubCalculus = True And (intRCounter = 1 Or intRCounter = 4) Then
                    objCoordinates = New clsCoordinates
                    objCoordinates.ExamineType = EnumExamine.opExSubCalculus
                    objGraphicTooth.Add(objCoordinates, 13)
                    objCoordinates = Nothing
                End If

                If RowSuppuration = True Then
                    objCoordinates = New clsCoordinates
                    objCoordinates.ExamineType = EnumExamine.opExSuppuration
                    objGraphicTooth.Add(objCoordinates, 12)
                    objCoordinates = Nothing
                End If

                If RowSupraCalculus = True And (intRCounter = 1 Or intRCounter = 4) Then
                    objCoordinates = New clsCoordinates
                    objCoordinates.ExamineType = EnumExamine.opExSupraCalculus
                    objGraphicTooth.Add(objCoordinates, 14)
                    objCoordinates = Nothing
                End If

                ' The pocket cell is added unconditionally under key 1, so every tooth has one;
                ' DesignGraphicPocket looks it up by that key, and PaintPile2 and PaintAllDeeps2
                ' rely on finding it.
                objCoordinates = New clsCoordinates
                objCoordinates.ExamineType = EnumExamine.opExPocket
                objGraphicTooth.Add(objCoordinates, 1)
                objCoordinates = Nothing

                objGraphicToothRow.Add(objGraphicTooth)
                objGraphicTooth = Nothing

                ' Steps to the next tooth number: 12..18 and 42..48 count down, 11 jumps to 21, 41
                ' jumps to 31, and 21..28 and 31..38 count up. For example 12 becomes 11, then 21,
                ' then 22; after 28 the value becomes 29, but the loop has already made its
                ' sixteen teeth.
                Select Case intToothLength
                    Case 12 To 18, 42 To 48
                        intToothLength -= 1
                    Case 11
                        intToothLength = 21
                    Case 41
                        intToothLength = 31
                    Case 21 To 28, 31 To 38
                        intToothLength += 1
                End Select
            Next intTCounter

            ' add the row to the collection
            objGraphicTeeth.Add(objGraphicToothRow)
            ' destroy the row
            objGraphicToothRow = Nothing

        Next intRCounter

        Exit Sub
' Passes the control name, the routine name and the Err object to any handler of
' ActiveXControlError.
ERR_Renamed:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "CreateGraphicClass", Err))
    End Sub
#End Region
#Region "SetToothWidth"
    ''' <summary>
    ''' Gives every tooth a ToothBeginX so that each upper tooth and the lower tooth below it share
    ''' one column; it needs objGraphicTeeth from CreateGraphicClass.
    ''' </summary>
    Private Sub SetToothWidth()
        Dim sngSetupToothWidth As Single
        Dim sngMyX As Single

        Dim i As Short
        Dim y As Short

        ' Errors are ignored, so a missing row or tooth leaves that column's start unset instead
        ' of stopping the loop.
        On Error Resume Next
        sngSetupToothWidth = VB6.PixelsToTwipsX(1)
        sngMyX = 500 + (sngSetupToothWidth * 2)
        ' The margin is 500 twips plus two pixels on each side, and the rest of picParod's width
        ' is split into sixteen columns. For example, at 15 twips per pixel sngMyX is 530, and an
        ' 800-pixel picture (12000 twips) gives (12000 - 1060) / 16 = 683.75 twips per tooth.
        sngToothWidth = (VB6.PixelsToTwipsX(picParod.Width) - (sngMyX * 2)) / 16

        With objGraphicTeeth
            ' The left half runs 18 down to 11 in rows 1 and 2; i + 30 maps it to 48 down to 41 in
            ' rows 3 and 4.
            For i = 18 To 11 Step -1
                y = GetToothIndex(i)
                .Item(1).Item(y).ToothBeginX = sngMyX
                .Item(2).Item(y).ToothBeginX = sngMyX

                y = GetToothIndex(i + 30)
                .Item(3).Item(y).ToothBeginX = sngMyX
                .Item(4).Item(y).ToothBeginX = sngMyX

                sngMyX = sngMyX + sngToothWidth
            Next i

            ' The right half runs 21 to 28 above; i + 10 maps it to 31 to 38 below, continuing
            ' from the X reached by the first loop.
            For i = 21 To 28
                y = GetToothIndex(i)

                .Item(1).Item(y).ToothBeginX = sngMyX
                .Item(2).Item(y).ToothBeginX = sngMyX

                y = GetToothIndex(i + 10)

                .Item(3).Item(y).ToothBeginX = sngMyX
                .Item(4).Item(y).ToothBeginX = sngMyX

                sngMyX = sngMyX + sngToothWidth
            Next i
        End With
    End Sub
#End Region
#Region "DesignGraphicPocket"
    ''' <summary>
    ''' Sets the pocket rectangle of each of the sixteen teeth in one row to a band of height
    ''' sngHeight starting at sngBeginY. It returns the band's bottom through the ByRef sngBeginY so
    ''' the caller can stack the next band beneath it. It reads the ToothBeginX values that
    ''' SetToothWidth assigns.
    ''' </summary>
    Private Sub DesignGraphicPocket(ByRef sngBeginY As Single, ByVal intRow As Short, ByVal sngHeight As Single)
        Dim intTNumbers() As Object
        Dim sngTemp, sngWidth, sngLine, sngMyY2 As Single

        Dim intY As Short
        Dim celll As clsGraphicToothRow


        ' Errors are ignored, so a missing tooth or pocket cell is skipped silently.
        On Error Resume Next

        sngLine = VB6.PixelsToTwipsX(1)


        ' Row 1 uses the upper sequence 18..11, 21..28; any other row number uses the lower
        ' sequence 48..41, 31..38.
        If intRow = 1 Then
            intTNumbers = New Object(15) {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
        Else
            intTNumbers = New Object(15) {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
        End If


        ' Draw the pocket
        sngMyY2 = sngBeginY + sngHeight

        celll = objGraphicTeeth.Item(intRow)

        ' sngWidth is the width of one pocket subcell, taken from GetToothCellWidth.
        sngWidth = GetToothCellWidth(clsGraphicTeeth.EnumExamineType.opExPocket)

        Dim x As Short
        For x = 0 To 15
            intY = GetToothIndex(CShort(intTNumbers(x)))

            sngTemp = celll.Item(intY).ToothBeginX
            ' Key "1" selects the pocket cell that CreateGraphicClass added under key 1.
            With celll.Item(intY).Item("1")
                .y1 = sngBeginY : .y2 = sngMyY2
                ' x1 and x4 span the whole tooth column, while x2 and x3 split it: x2 is one
                ' subcell width in and x3 two widths plus one pixel in. For example, with x1 =
                ' 530, sngWidth = 200 and a 15-twip pixel, x2 = 730, x3 = 945 and x4 = 530 +
                ' 683.75 = 1213.75.
                .x1 = sngTemp : .x4 = .x1 + sngToothWidth
                .x2 = .x1 + sngWidth : .x3 = .x1 + (sngWidth * 2) + sngLine
                .ExamineType = EnumExamine.opExPocket


                ' Find Min Value X on jaw, used for labels
                If x = 0 Then
                    ' The first tooth in the sequence is the leftmost column, so its smallest
                    ' corner gives the jaw's left edge.
                    _jawImageXMin = (New Single() {.x1, .x2, .x3, .x4}).Min(Function(value) value)
                End If

                ' Find Max Value X on jaw, used for labels
                If x = 15 Then
                    ' The sixteenth tooth is the rightmost column, so its right edge x4 gives the
                    ' jaw's right edge.
                    _jawImageXMax = .x4
                End If
            End With
        Next x

        sngBeginY = sngMyY2
    End Sub

#End Region
#Region "DesignGraphic"
#End Region
#Region "UpdateCurrentTooth"
    ''' <summary>
    ''' Refreshes the stored rectangle and tooth name of both objCurrentTooth and objLastTooth from
    ''' the current model, for example after the layout has been recomputed.
    ''' </summary>
    Private Sub UpdateCurrentTooth()
        On Error GoTo ERR_Renamed
        Dim m As Short
        Dim PCurrentTooth As CurrentTooth
        Dim i As Short
        ' Pass 1 handles objCurrentTooth and pass 2 handles objLastTooth through the same working
        ' copy; the Select Case after the update writes the copy back to its source.
        For i = 1 To 2
            Select Case i
                Case 1
                    PCurrentTooth = objCurrentTooth
                Case 2
                    PCurrentTooth = objLastTooth
            End Select
            'UPGRADE_WARNING: Couldn't resolve default property of object PCurrentTooth.intCToothNr. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If PCurrentTooth.intCToothNr > 0 Then
                ' Searches the selected tooth's cells for the one whose ExamineType matches the
                ' stored intCExamineType; a tooth number of 0 or less means nothing is selected,
                ' and that entry is left untouched.
                For m = 1 To objGraphicTeeth.Item(PCurrentTooth.intCRow).Item(GetToothIndex(PCurrentTooth.intCToothNr)).Count
                    'UPGRADE_WARNING: Couldn't resolve default property of object PCurrentTooth. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    With objGraphicTeeth.Item(PCurrentTooth.intCRow).Item(GetToothIndex(PCurrentTooth.intCToothNr)).Item(m)
                        If .ExamineType = PCurrentTooth.intCExamineType Then
                            ' Setting m to Count makes this the last iteration, so only the first
                            ' matching cell is copied.
                            m = objGraphicTeeth.Item(PCurrentTooth.intCRow).Item(GetToothIndex(PCurrentTooth.intCToothNr)).Count
                            'UPGRADE_WARNING: Couldn't resolve default property of object PCurrentTooth. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            PCurrentTooth.sngCX1 = .x1
                            'UPGRADE_WARNING: Couldn't resolve default property of object PCurrentTooth. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            PCurrentTooth.sngCX2 = .x2
                            'UPGRADE_WARNING: Couldn't resolve default property of object PCurrentTooth. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            PCurrentTooth.sngCX3 = .x3
                            'UPGRADE_WARNING: Couldn't resolve default property of object PCurrentTooth. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            PCurrentTooth.sngCX4 = .x4
                            'UPGRADE_WARNING: Couldn't resolve default property of object PCurrentTooth. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            PCurrentTooth.sngCY1 = .y1
                            'UPGRADE_WARNING: Couldn't resolve default property of object PCurrentTooth. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            PCurrentTooth.sngCY2 = .y2
                        End If
                    End With
                Next m
                'UPGRADE_WARNING: Couldn't resolve default property of object PCurrentTooth. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                PCurrentTooth.strCToothName = objGraphicTeeth.Item(PCurrentTooth.intCRow).Item(GetToothIndex(PCurrentTooth.intCToothNr)).ToothName
            End If
            ' Assigning the copy back stores the updated values in the field it came from, whether
            ' CurrentTooth is copied by value or by reference.
            Select Case i
                Case 1
                    objCurrentTooth = PCurrentTooth
                Case 2
                    objLastTooth = PCurrentTooth
            End Select
        Next i
        Exit Sub
ERR_Renamed:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "UpdateCurrentTooth", Err))
    End Sub
#End Region
#Region "PaintPile2"
#End Region
#Region "PaintAllDeeps2"


#End Region

    ''' <summary>
    ''' Recomputes one pocket value for the selected cell, intCurrentToothCell of tooth
    ''' intCurrentToothNumber in row intCurrentToothRow, and redraws that jaw's graph.
    ''' </summary>
    Public Sub PaintPile2(ByVal varKeyascii As Object, ByVal strCompareData As String, ByVal bCompare As Boolean)
        Dim IntervallInPixels As Single
        Dim ValueInPixels As Single
        Dim intTemp As Short
        Dim bFound As Boolean

        On Error GoTo ERR_Renamed
        ' bAll = False marks single-cell painting; PaintAllDeeps2 sets it True before its bulk
        ' pass.
        bAll = False

        ' A cell index of 0 means no cell is selected, so nothing is calculated or drawn.
        If intCurrentToothCell = 0 Then Exit Sub

        Dim tempChild As clsCoordinates

        Dim tempToothRow As clsGraphicToothRow = objGraphicTeeth.Item(intCurrentToothRow)
        Dim tempTooth As clsGraphicTooth
        Dim intToothCounter, intCellCounter As Short

        ' bFound stops both loops after the first matching pocket cell, so at most one CalcDeeps
        ' call and one redraw happen.
        For intToothCounter = 1 To 16
            If bFound Then Exit For

            tempTooth = tempToothRow.Item(intToothCounter)

            ' Only teeth whose Status is 0, 4, 5 or 6 are painted; a selected tooth with any other
            ' status leaves the graph unchanged.
            If (tempTooth.Status = 0 Or tempTooth.Status = 4 Or tempTooth.Status = 5 Or tempTooth.Status = 6) AndAlso tempTooth.ToothNumber = intCurrentToothNumber Then
                For intCellCounter = 1 To tempTooth.Count
                    If bFound Then Exit For

                    tempChild = tempTooth.Item(intCellCounter)

                    If tempChild.ExamineType = EnumExamine.opExPocket Then

                        bFound = True
                        ValueInPixels = tempChild.y2 - tempChild.y1
                        ' The pocket band's height is divided into 12 - ScaleStart units. For
                        ' example, a 1200-twip band with ScaleStart = 2 gives 120 per unit.
                        IntervallInPixels = ValueInPixels / (12 - ScaleStart)

                        ' A space keystroke is treated as the value 0.
                        If varKeyascii.ToString = " " Then varKeyascii = 0
                        ' An empty compare string means 0; otherwise Val reads the leading number,
                        ' so "5x" gives 5 and non-numeric text gives 0.
                        If strCompareData = "" Then
                            intTemp = 0
                        Else
                            intTemp = Val(strCompareData)
                        End If

                        CalcDeeps(tempChild.x1, _
                                          tempChild.x2, _
                                          tempChild.x3, _
                                          tempChild.x4, _
                                           tempChild.y1, _
                                          tempChild.y2, _
                                          ValueInPixels, _
                                          intCurrentToothCell, _
                                          varKeyascii, IntervallInPixels, bCompare, intTemp, _
                                          intCurrentToothRow, _
                                          intCurrentToothNumber)

                        ' Rows 1 and 2 are the upper jaw and rows 3 and 4 the lower, so only the
                        ' graph that changed is redrawn.
                        If intCurrentToothRow < 3 Then
                            DrawToothUpperGraph(bCompare)
                        Else
                            DrawToothLowerGraph(bCompare)
                        End If

                    End If
                Next
            End If
        Next

        Exit Sub
ERR_Renamed:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PaintPile2", Err))
    End Sub

    ''' <summary>
    ''' Fills every pocket value from strData and, when bCompare is set, the matching strCompare
    ''' entries, then redraws all graphs once. Both arrays are read as one flat sequence in row
    ''' order and tooth order, with GetNumberOfCells entries per tooth.
    ''' </summary>
    Public Sub PaintAllDeeps2(ByVal bCompare As Boolean, ByRef strData() As String, ByRef strCompare() As String)
        Dim IntervallInPixels As Single
        Dim ValueInPixels As Single
        Dim tempChild As clsCoordinates
        Dim tempTooth As clsGraphicTooth
        Dim LNumberOfCells As Short
        Dim LCellToCalc As Short
        Dim TmpValue As Short
        Dim tmpbool As Boolean
        ' This local hides the field of the same name that PaintPile2 uses, so the bulk pass
        ' leaves the current selection untouched.
        Dim intCurrentToothRow As Short
        Dim intCompareData As Short
        Dim intSeq As Short
        Dim intToothCounter As Short
        Dim intCellCounter As Short

        On Error GoTo ERR_Renamed

        bAll = True

        ' The For Each loops use the fields objGraphicToothRow and objGraphicTooth as loop
        ' variables, so after the loops they hold the last row and tooth visited.
        For Each objGraphicToothRow In objGraphicTeeth
            intCurrentToothRow = objGraphicToothRow.ToothRow
            intToothCounter = 1

            For Each objGraphicTooth In objGraphicToothRow
                tmpbool = False
                intCellCounter = 1
                tempTooth = objGraphicTooth
                ' Teeth with Status 0, 4, 5 or 6 consume and draw their values; the Else branch
                ' skips the same number of entries for other teeth so that later teeth stay
                ' aligned with their array positions.
                If tempTooth.Status = 0 Or tempTooth.Status = 4 Or tempTooth.Status = 5 Or tempTooth.Status = 6 Then

                    For intCellCounter = intCellCounter To tempTooth.Count
                        If tmpbool Then Exit For

                        tempChild = tempTooth.Item(intCellCounter)
                        If tempChild.ExamineType = EnumExamine.opExPocket Then
                            LNumberOfCells = GetNumberOfCells(CType(tempChild.ExamineType, clsGraphicTeeth.EnumExamineType))
                            tmpbool = True
                            ' Each subcell of the pocket consumes the next entry. For example, if
                            ' GetNumberOfCells returns 3, the first tooth reads indexes 0 to 2 and
                            ' the second reads 3 to 5.
                            For LCellToCalc = 1 To LNumberOfCells
                                ValueInPixels = tempChild.y2 - tempChild.y1
                                IntervallInPixels = ValueInPixels / (12 - ScaleStart)
                                ' Empty strings become 0; other text is converted implicitly under
                                ' Option Strict Off, so a non-numeric or too-short array raises an
                                ' error and jumps to ERR_Renamed before any redraw.
                                If strData(intSeq) = "" Then
                                    TmpValue = 0
                                Else
                                    TmpValue = strData(intSeq)
                                End If
                                If strCompare(intSeq) = "" Then
                                    intCompareData = 0
                                Else
                                    intCompareData = strCompare(intSeq)
                                End If

                                CalcDeeps(tempChild.x1, tempChild.x2, tempChild.x3, tempChild.x4, tempChild.y1, tempChild.y2, _
                                    ValueInPixels, LCellToCalc, TmpValue, IntervallInPixels, bCompare, intCompareData, intCurrentToothRow, objGraphicTooth.ToothNumber)
                                intSeq += 1

                            Next
                        End If
                    Next

                Else

                    For intCellCounter = intCellCounter To tempTooth.Count
                        If tmpbool Then Exit For

                        tempChild = tempTooth.Item(intCellCounter)
                        If tempChild.ExamineType = EnumExamine.opExPocket Then
                            LNumberOfCells = GetNumberOfCells(CType(tempChild.ExamineType, clsGraphicTeeth.EnumExamineType))
                            ' Advances intSeq past this tooth's entries without calculating them.
                            intSeq += LNumberOfCells
                            tmpbool = True
                        End If
                    Next

                End If

                intToothCounter += 1
            Next
        Next

        ' Redraws once after all values are calculated, instead of once per cell as PaintPile2
        ' does.
        DrawToothGraphs(bCompare)
        Exit Sub
ERR_Renamed:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PaintAllDeeps2", Err))
    End Sub

    ''' <summary>
    ''' Rebuilds the whole chart: it configures movement, recreates the tooth model, lays it out,
    ''' and then restores the selection if there is one.
    ''' </summary>
    Private Sub DesignGraphic()
        Call SetupMovement(mopEnumRegisterMethod, mopEnumTypeOfRegistration)

        ' The model must exist before DesignGraphicToothByTooth can place its cells, because
        ' CreateGraphicClass replaces objGraphicTeeth.
        CreateGraphicClass()

        DesignGraphicToothByTooth()

        ' A nonzero tooth number means a tooth was selected before the rebuild, so MovePosition
        ' with opSelected moves back to it in the new model.
        If objCurrentTooth.intCToothNr <> 0 Then
            Call MovePosition("", EnumMove.opSelected)
        End If
    End Sub
End Class
