' Draws pocket-depth blocks, examination markers and values for one tooth cell onto the picParod
' picture box, and records the drawn pocket values in per-jaw arrays. CalcDeeps paints a cell
' through PaintDeep, using the colour from GetBarChartColourCells. When values are shown, it also
' prints the depth and stores it through GetCellIndex and AddPocketToArray. Those arrays must
' first be sized by InitializeArrayFromTypeOfRegistration; otherwise storing fails into the
' caller's error handler. ClearExamine repaints a single cell or sub-cell and redraws its outline,
' while CalculateExaminesCoordinates prints text or images chosen by examination type.
' SetCurrentValues copies the selected tooth from objCurrentTooth into the working fields read by
' ClearExamine and GetBarChartColourCells, and drawing errors surface as ActiveXControlError
' events.
#Region " Imports "

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

#Region " Text Font"

#End Region

#Region " Public Events "

    ''' <summary>
    ''' Shadows hides the inherited UserControl KeyDown, so subscribers receive this control's own
    ''' KeyDownEventArgs, built from a key code and the Shift state.
    ''' </summary>
    Public Shadows Event KeyDown As KeyDownEventHandler

    ''' <summary>
    ''' Likewise replaces the inherited KeyPress with one whose arguments carry a single key ascii
    ''' value.
    ''' </summary>
    Public Shadows Event KeyPress As KeyPressEventHandler

#End Region

#Region " Private Variables "

    ''Private Variable for scaling the graph
    ''' <summary>
    ''' Unlike the even and implant colours, the odd colour is fixed. All colours are OLE colour
    ''' strings, converted to a Color by ColorTranslator.FromOle.
    ''' </summary>
    Private Const constStrOddColour As String = "&HC0FFFF"
    ''Private Variable for SingleSpacte (After 1 sec, you type the next value there will be
    ''a space for the xTrapacze) used in CalcDeeps (Picture.paint function) and
    ''DrawParodString (Picture.Print)
#End Region

#Region " Private  Tooths Array"

#End Region

#Region "Private Methods "

    '''***********************************************************************************
    ''' Name : PaintDeep()
    ''' When : 7/30/2003, original version
    ''' What : Painting the deep representative block
    '''***********************************************************************************
    Private Sub PaintDeep(ByVal sngx1 As Single, ByVal sngX2 As Single, ByVal sngX3 As Single, ByVal sngx4 As Single, ByVal sngY1 As Single, ByVal sngY2 As Single, ByVal sngDeep As Single, ByVal strColour As String, ByVal intToothCell As Short)  ' private version

        ' Fills the part of one cell that represents a depth, outlines that cell, and then
        ' outlines the whole tooth span from sngx1 to sngx4 between sngY1 and sngY2. Cell 1 spans
        ' sngx1 to sngX2 and cell 2 spans sngX2 to sngX3; any other number, including 0, falls to
        ' the third span. The block grows upward from the bottom edge sngY2 by sngDeep.
        Dim Picture As PictureBox ''Picture gets the picParod PictureBox
        Dim Bounds As Single      ''Bounds are the scalefactores of a pixel. They are defined as 1 pixel of the screen.
        ''Because the VB control is set to twip. 1 pixel have approx. 14 twips

        On Error GoTo ERROR_Renamed

        Picture = picParod ''Picture gets the picParod PictureBox
        ' PixelsToTwipsX(1) gives the twips in one horizontal screen pixel, 1440 / 96 = 15 at 96
        ' dots per inch; the same value is used below as a vertical offset.
        Bounds = VB6.PixelsToTwipsX(1) ''returns the control's width and height in main scale units.

        Select Case intToothCell
            Case 1 ''First Cell
                ' The fill stops one pixel above sngY2 while the cell outline reaches sngY2. With
                ' sngY2 = 1000, sngDeep = 300 and 15 twips per pixel, the fill covers 700 to 985
                ' and the outline 700 to 1000.
                DrawParodRectangleFilled(sngx1, sngY2 - sngDeep, sngX2, sngY2 - Bounds, System.Drawing.ColorTranslator.FromOle(strColour))
                DrawParodRectangle(sngx1, sngY2 - sngDeep, sngX2, sngY2, 1)
            Case 2 ''Second Cell 
                DrawParodRectangleFilled(sngX2, sngY2 - sngDeep, sngX3, sngY2 - Bounds, System.Drawing.ColorTranslator.FromOle(strColour))
                DrawParodRectangle(sngX2, sngY2 - sngDeep, sngX3, sngY2, 1)
            Case Else ''Third Cell 
                DrawParodRectangleFilled(sngX3, sngY2 - sngDeep, sngx4, sngY2 - Bounds, System.Drawing.ColorTranslator.FromOle(strColour))
                DrawParodRectangle(sngX3, sngY2 - sngDeep, sngx4, sngY2, 1)
        End Select
        ' The tooth outline is drawn after the cell outline, so it lies over their shared edges.
        DrawParodRectangle(sngx1, sngY1, sngx4, sngY2, 2)
        Exit Sub
ERROR_Renamed:
        ' A failure in drawing is reported to the host as an event instead of propagating, so the
        ' caller carries on.
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PaintDeep", VB.Err))
    End Sub

    '''************************************************************************************
    ''' Name : CalcDeeps()
    ''' When : 7/30/2003, original version
    ''' Calculate the deep value and draw it. Call PaintDeep to draw the deep block
    '''************************************************************************************
    Private Sub CalcDeeps(ByVal sngx1 As Single, ByVal sngX2 As Single, ByVal sngX3 As Single, ByVal sngx4 As Single, ByVal sngY As Single, ByVal sngY2 As Single, ByVal cellHeight As Single, ByVal intCell As Short, ByVal intThisToothDeep As Short, ByVal sngTempScaleHeight As Single, ByVal bCompare As Boolean, ByVal intobjLastToothDeep As Short, ByVal intRow As Short, ByVal intToothNo As Short) ''sngTempScaleHeight = The Scaleheight of the temp control (twips)

        ' Draws the cell block and, when allowed, its depth number, then records the value in the
        ' pocket arrays. The block is always painted with height cellHeight, whatever the depth
        ' value is. The number is centred on the chosen cell and placed a third of the way down
        ' the row.
        Dim intDeep As Short
        Dim sngPosition As Single
        Dim sngCellRangeX1 As Single
        Dim sngCellRangeX2 As Single
        Dim sngDCX1 As Single
        Dim sngDCY1 As Single
        Dim cellIndex As Integer
        Dim fontValue As System.Drawing.Font

        On Error GoTo ERROR_Renamed

        PaintDeep(sngx1, sngX2, sngX3, sngx4, sngY, sngY2, cellHeight, GetBarChartColourCells(intToothNo), intCell)

        ' A depth of -1 leaves here after painting, skipping both the text and AddPocketToArray,
        ' so the entry already stored for this cell is kept.
        If intThisToothDeep = -1 Then Exit Sub
        ' The test that follows lets every cell through when bAll is off. When bAll is on, a cell
        ' is labelled and stored only if its current or previous value is nonzero. With ShowValue
        ' off nothing is stored either, since AddPocketToArray sits inside that test.
        intDeep = GetDeep(intThisToothDeep, ScaleStart)

        ''Condition to add the value deep
        If ShowValue AndAlso ((bAll And intThisToothDeep <> 0) Or (bAll And intobjLastToothDeep <> 0) Or (Not bAll)) Then

            With picParod

                Select Case intCell
                    Case 1
                        ' The text is anchored at the midpoint of the chosen cell; for example,
                        ' sngx1 = 100 and sngX2 = 400 give 250 for cell 1.
                        sngCellRangeX1 = (sngX2 - sngx1) / 2 + sngx1
                    Case 2
                        sngCellRangeX1 = (sngX3 - sngX2) / 2 + sngX2
                    Case Else
                        sngCellRangeX1 = (sngx4 - sngX3) / 2 + sngX3
                End Select

                ' The tooth number is passed as its decimal string. GetCellIndex reads two digits
                ' from it, so a number below 10 raises an error that is handled below.
                cellIndex = GetCellIndex(intToothNo.ToString(), intCell)
                ''draw the deep. The position is relative to the textwidth (textwidth / 3) not text height (textheight / 2).
                If intThisToothDeep < 10 Then
                    ' Single digits are shifted left by a third of textWidth, and two or more
                    ' digits by textWidth / 2.5. With textWidth = 90 and a midpoint of 250, this
                    ' gives 220 and 214.
                    sngPosition = sngCellRangeX1 - textWidth / 3
                    sngDCX1 = textWidth / 3
                    ''Only draw the value if it´s greater than zero
                    If intThisToothDeep > 0 Then
                        fontValue = New System.Drawing.Font(strFontFamily, 9, Drawing.FontStyle.Regular)
                        ' The vertical position is a third of the way from sngY to sngY2, raised
                        ' by constSngSpace; with sngY = 0 and sngY2 = 300 it is 100 minus
                        ' constSngSpace.
                        DrawParodString((intThisToothDeep & ""), fontValue, System.Drawing.ColorTranslator.FromOle(Me.BarChartTextColour), sngPosition, ((sngY2 - sngY) / 3 + sngY - constSngSpace))   ''constSngSpace is a single space for the trapacza (picture moves upwards)else there would'nt be any space
                        fontValue.Dispose()
                    End If
                    ' Zero values are stored although they are not printed, so the arrays still
                    ' hold this cell's zero together with its previous value.
                    AddPocketToArray(cellIndex, intThisToothDeep, intobjLastToothDeep, intRow)
                Else
                    sngPosition = CSng(sngCellRangeX1 - (textWidth / 2.5))
                    sngDCX1 = CSng(sngCellRangeX1 + (textWidth / 2.5))
                    ''Only draw the value if it´s greater than zero
                    If intThisToothDeep > 0 Then
                        fontValue = New System.Drawing.Font(strFontFamily, 9, Drawing.FontStyle.Regular)
                        DrawParodString((intThisToothDeep & ""), fontValue, System.Drawing.ColorTranslator.FromOle(Me.BarChartTextColour), sngPosition, ((sngY2 - sngY) / 3 + sngY - constSngSpace))
                        fontValue.Dispose()
                    End If
                    AddPocketToArray(cellIndex, intThisToothDeep, intobjLastToothDeep, intRow)
                End If

            End With
        End If
        Exit Sub
ERROR_Renamed:
        ' Releases the font when an error struck between its creation and its own Dispose, then
        ' reports the failure as an event.
        If fontValue IsNot Nothing Then fontValue.Dispose()
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "CalcDeeps", VB.Err))
    End Sub

    ''' <summary>
    ''' Sizes all eight pocket arrays to hold every cell of 16 teeth and sets each entry to zero;
    ''' each jaw has current and previous values for both of its rows. With 3 pocket cells per
    ''' tooth, count is 48 and indices run from 0 to 47, the range GetCellIndex produces with the
    ''' same cell count. Calling it again discards every stored value.
    ''' </summary>
    Private Sub InitializeArrayFromTypeOfRegistration()
        Dim count As Integer
        Dim i As Integer

        count = 16 * GetNumberOfCells(clsGraphicTeeth.EnumExamineType.opExPocket)

        ' Upper jaw
        With _toothGraphUpperJaw
            ReDim .PocketValuesUpperRow(count - 1)
            ReDim .PocketValuesLowerRow(count - 1)
            ReDim .PreviousPocketValuesUpperRow(count - 1)
            ReDim .PreviousPocketValuesLowerRow(count - 1)
        End With

        ' Lower jaw
        With _toothGraphLowerJaw
            ReDim .PocketValuesUpperRow(count - 1)
            ReDim .PocketValuesLowerRow(count - 1)
            ReDim .PreviousPocketValuesUpperRow(count - 1)
            ReDim .PreviousPocketValuesLowerRow(count - 1)
        End With

        For i = 0 To count - 1
            With _toothGraphUpperJaw
                .PocketValuesUpperRow(i) = 0
                .PocketValuesLowerRow(i) = 0
                .PreviousPocketValuesUpperRow(i) = 0
                .PreviousPocketValuesLowerRow(i) = 0
            End With
            With _toothGraphLowerJaw
                .PocketValuesUpperRow(i) = 0
                .PocketValuesLowerRow(i) = 0
                .PreviousPocketValuesUpperRow(i) = 0
                .PreviousPocketValuesLowerRow(i) = 0
            End With
        Next
    End Sub

    ''' <summary>
    ''' Maps a tooth number and a 1-based cell to a position across one 16-tooth row, with the first
    ''' digit choosing the half. For first digits 1 and 4, teeth 8 down to 1 fill the first eight
    ''' slots; for any other digit, teeth 1 up to 8 fill the next eight. With 3 cells per tooth,
    ''' tooth 18 cell 1 gives 0, tooth 11 cell 3 gives 23, tooth 21 cell 1 gives 24 and tooth 28
    ''' cell 3 gives 47.
    ''' </summary>
    Private Function GetCellIndex(ByVal toothNumber As String, ByVal cellNumber As Integer) As Integer
        Dim cellIndex As Integer
        Dim row As Integer
        Dim toothIndex As Integer

        ' Substring throws for strings shorter than two characters and Integer.Parse throws on a
        ' non-digit. There is no handler here, so the caller's handler receives the error.
        row = Integer.Parse(toothNumber.Substring(0, 1))
        toothIndex = Integer.Parse(toothNumber.Substring(1, 1))

        If row = 1 Or row = 4 Then
            cellIndex = ((8 - toothIndex) * GetNumberOfCells(clsGraphicTeeth.EnumExamineType.opExPocket)) - 1 + cellNumber
        Else
            cellIndex = ((7 + toothIndex) * GetNumberOfCells(clsGraphicTeeth.EnumExamineType.opExPocket)) - 1 + cellNumber
        End If

        Return cellIndex

    End Function

    ''' <summary>
    ''' Stores a value and its previous value at cellIndex in the array chosen by row. Rows 1 and 2
    ''' are the upper and lower rows of the upper jaw, and rows 3 and 4 those of the lower jaw. Any
    ''' other row number stores nothing, and an index outside the sized arrays raises an error to
    ''' the caller.
    ''' </summary>
    Private Sub AddPocketToArray(ByVal cellIndex As Integer, ByVal pocket As Integer, ByVal previousPocket As Integer, ByVal row As Integer)

        Select Case row
            Case 1
                _toothGraphUpperJaw.PocketValuesUpperRow(cellIndex) = pocket
                _toothGraphUpperJaw.PreviousPocketValuesUpperRow(cellIndex) = previousPocket
            Case 2
                _toothGraphUpperJaw.PocketValuesLowerRow(cellIndex) = pocket
                _toothGraphUpperJaw.PreviousPocketValuesLowerRow(cellIndex) = previousPocket
            Case 3
                _toothGraphLowerJaw.PocketValuesUpperRow(cellIndex) = pocket
                _toothGraphLowerJaw.PreviousPocketValuesUpperRow(cellIndex) = previousPocket
            Case 4
                _toothGraphLowerJaw.PocketValuesLowerRow(cellIndex) = pocket
                _toothGraphLowerJaw.PreviousPocketValuesLowerRow(cellIndex) = previousPocket
        End Select
    End Sub

    ''' *************************************************************************************
    ''' Name : ClearExamine() is called when a Pocket changes to empty. The current cell
    ''' will be cleared, and if the deep was showed, the value is cleared
    ''' *************************************************************************************
    Private Sub ClearExamine(ByVal sngXTemp1 As Single, ByVal sngXTemp2 As Single, ByVal sngYTemp1 As Single, ByVal sngYTemp2 As Single, ByVal sngx1 As Single, ByVal sngX2 As Single, ByVal sngX3 As Single, ByVal sngx4 As Single, ByVal sngY1 As Single, ByVal sngY2 As Single, ByVal intCToothCell As Short, ByVal intNrCells As Short, ByVal intToothNo As Short)
        ' Repaints the fill of the current cell in its tooth colour and redraws the outline around
        ' it. For PLI and GI the cell is a grid of four columns by two rows, with positions 1 to 4
        ' on top and 5 to 8 below; only that sub-cell is filled and outlined. Other examination
        ' types fill the whole area from sngXTemp1 to sngXTemp2 and choose the outline by type and
        ' cell.
        Dim sngTempPLIGIImageXWidth As Single
        Dim sngTempPLIGIImageYWidth As Single
        Dim strTextColour As String

        On Error GoTo ERROR_Renamed

        strTextColour = Me.BarChartTextColour
        If intExamineType = EnumExamine.opExPLI Or intExamineType = EnumExamine.opExGI Then 'for PLI and GI

            ' For example, sngXTemp1 = 0, sngXTemp2 = 800 and position 6 give a quarter width of
            ' 200, so the sub-cell starts at x = 200 in the lower half.
            sngTempPLIGIImageXWidth = (sngXTemp2 - sngXTemp1) / 4
            sngTempPLIGIImageYWidth = (sngYTemp2 - sngYTemp1) / 2
            If intCurrentPLIGIPos < 5 Then
                sngXTemp1 = sngXTemp1 + (sngTempPLIGIImageXWidth * (intCurrentPLIGIPos - 1))
                sngYTemp2 = sngTempPLIGIImageYWidth
            Else ' ((intCurrentPLIGIPos > 4) then
                sngXTemp1 = sngXTemp1 + (sngTempPLIGIImageXWidth * (intCurrentPLIGIPos - 5))
                sngYTemp1 = sngTempPLIGIImageYWidth + sngYTemp1
            End If

            ' From here the two values hold the right and bottom coordinates of one sub-cell.
            sngXTemp2 = sngXTemp1 + sngTempPLIGIImageXWidth
            sngYTemp2 = sngYTemp1 + sngTempPLIGIImageYWidth

            ' The fill is inset by 20 on the left and 30 on top. PLI and GI take 60 off the right
            ' and bottom edges, and other types take 30.
            DrawParodRectangleFilled(sngXTemp1 + 20, sngYTemp1 + 30, sngXTemp2 - 60, sngYTemp2 - 60, System.Drawing.ColorTranslator.FromOle(GetBarChartColourCells(intToothNo)))
        Else
            DrawParodRectangleFilled(sngXTemp1 + 20, sngYTemp1 + 30, sngXTemp2 - 30, sngYTemp2 - 30, System.Drawing.ColorTranslator.FromOle(GetBarChartColourCells(intToothNo)))
        End If

        ''Additonal Code to draw the Rectangle black again
        picParod.ForeColor = System.Drawing.ColorTranslator.FromOle(strTextColour)

        ''Tooth Cells are cleared
        Dim i As Short, sngY As Single

        If intExamineType = EnumExamine.opExPLI Or intExamineType = EnumExamine.opExGI Then ' for PLI and GI
            ' The loop steps sngY, which holds an x coordinate here, across quarter widths of the
            ' first cell starting at sngx1. At the matching column it outlines the sub-cell in the
            ' top or bottom half and forces i to 4, which ends the loop. Position 7, for example,
            ' matches at i = 3, with sngY equal to sngx1 plus two quarters.
            i = 1
            sngY = sngx1
            Do While i <= 4
                If i = intCurrentPLIGIPos Or i = (intCurrentPLIGIPos - 4) Then
                    i = 4
                    If intCurrentPLIGIPos < 5 Then
                        DrawParodRectangle(sngY, sngY1, sngY + ((sngX2 - sngx1) / 4), ((sngY2 - sngY1) / 2) + sngY1, 2)
                    Else ' (intCurrentPLIGIPos > 4)
                        DrawParodRectangle(sngY, ((sngY2 - sngY1) / 2) + sngY1, sngY + ((sngX2 - sngx1) / 4), sngY2, 2)
                    End If
                End If
                sngY = sngY + ((sngX2 - sngx1) / 4)
                i = i + 1
            Loop
        ElseIf intExamineType = EnumExamine.opExInv Or intExamineType = EnumExamine.opExMob Or intExamineType = EnumExamine.opExSubCalculus Or intExamineType = EnumExamine.opExSupraCalculus Or intExamineType = EnumExamine.opExAdvInv And intCToothCell = 2 Then
            DrawParodRectangle(sngx1, sngY1, sngx4, sngY2, 2)
        ElseIf intExamineType = EnumExamine.opExAdvInv Then
            ' For AdvInv, cell 1 outlines sngx1 to sngX2 when sngX2 is positive and the whole
            ' tooth otherwise; any other cell outlines sngX3 to sngx4.
            If intCToothCell = 1 Then   ''first Cell
                If sngX2 > 0 Then
                    DrawParodRectangle(sngx1, sngY1, sngX2, sngY2, 2)
                Else
                    DrawParodRectangle(sngx1, sngY1, sngx4, sngY2, 2)
                End If
            Else
                DrawParodRectangle(sngX3, sngY1, sngx4, sngY2, 2)
            End If
        Else
            ' All remaining types outline only the cleared cell, passing 1 as PaintDeep does for
            ' its cell outline.
            Select Case intCToothCell
                Case 1
                    DrawParodRectangle(sngx1, sngY1, sngX2, sngY2, 1)
                Case 2
                    DrawParodRectangle(sngX2, sngY1, sngX3, sngY2, 1)
                Case Else
                    DrawParodRectangle(sngX3, sngY1, sngx4, sngY2, 1)
            End Select
        End If

        Exit Sub

ERROR_Renamed:
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl", "ClearExamine", VB.Err()))
    End Sub

    ''' <summary>
    ''' Prints the value of one examination for one cell, either as text or as an image from
    ''' ImgListBlood. The choice depends on opEnumExamine, the tooth number, the row and the cell.
    ''' Each call draws at most once, and several cases draw only for particular rows, cells or
    ''' tooth numbers. Both fonts are created on entry and disposed on the normal exit and in the
    ''' error handler.
    ''' </summary>
    Private Sub CalculateExaminesCoordinates(ByVal intToothIndex As Short, ByVal strData As String, ByVal sngX1 As Single, ByVal sngX2 As Single, ByVal sngX3 As Single, ByVal sngx4 As Single, ByVal sngY1 As Single, ByVal sngY2 As Single, ByVal sngToothCellWidth As Single, ByVal intCell As Short, ByVal intToothRow As Short, ByVal intToothNr As Short, ByVal intPLIGIPos As Short, ByVal opEnumExamine As EnumExamine)
        Dim sngPosition As Single
        Dim sngCellRangeX1 As Single
        Dim sngDCX1 As Single
        Dim bits As Integer   ''used for VB6 to VB.Net migration
        Dim addx As Integer
        Dim fontTopLine As System.Drawing.Font
        Dim fontBottomLine As System.Drawing.Font
        Dim bleedingImageWidth As Single
        Dim bleedingImageHeight As Single
        Dim Bounds As Single

        On Error GoTo ERROR_Renamed

        ' The bottom-line font, fixed to Times New Roman, is used for the Roman numerals; the
        ' top-line font follows strFontFamily.
        fontTopLine = New System.Drawing.Font(strFontFamily, 9, Drawing.FontStyle.Regular)
        fontBottomLine = New System.Drawing.Font("Times New Roman", 9, Drawing.FontStyle.Regular)
        bleedingImageWidth = 8
        bleedingImageHeight = 9
        ' Bounds is one pixel in twips and is added once per preceding cell when images are placed
        ' by cell number.
        Bounds = VB6.PixelsToTwipsX(1)

        With picParod
            Select Case opEnumExamine
                Case EnumExamine.opExMob
                    If (intToothRow = 1 Or intToothRow = 4) AndAlso intCell = 2 Then
                        ' opExMob values are printed only in cell 2 of rows 1 and 4. They start 60
                        ' to the right of the position that would centre textWidth in the cell
                        ' width.
                        DrawParodString(strData, fontTopLine, System.Drawing.ColorTranslator.FromOle(Me.BarChartTextColour), (sngToothCellWidth - textWidth) / 2 + 60 + sngX1, sngY1)
                    End If

                Case EnumExamine.opExInv
                    Select Case intToothNr
                        Case 16, 17, 18, 26, 27, 28, 36, 37, 38, 46, 47, 48
                            ' Inside this case opEnumExamine is always opExInv, so the test
                            ' reduces to cell 2 of row 1 or row 4.
                            If intToothRow = 4 And intCell = 2 Or intToothRow = 1 And (opEnumExamine = EnumExamine.opExInv And intCell = 2 Or opEnumExamine = EnumExamine.opExAdvInv And Not (intCell = 2)) Then
                                Select Case strData
                                    ' Values 1 to 3 become Roman numerals, with smaller x offsets
                                    ' for longer strings: 70, 40 and 10. Anything else prints an
                                    ' empty string.
                                    Case "3"
                                        strData = "III"
                                        addx = 10
                                    Case "2"
                                        strData = "II"
                                        addx = 40
                                    Case "1"
                                        strData = "I"
                                        addx = 70
                                    Case Else
                                        strData = ""
                                End Select
                                ' Choose starts cells 1 and 2 at sngX1 and cell 3 at sngX3.
                                DrawParodString(strData, fontBottomLine, System.Drawing.ColorTranslator.FromOle(Me.BarChartTextColour), (sngToothCellWidth - textWidth) / 2 + addx + Choose(intCell, sngX1, sngX1, sngX3), sngY1)
                            End If
                    End Select

                Case EnumExamine.opExAdvInv
                    Select Case intToothNr
                        ' For opExAdvInv the listed teeth print in every row and cell, using
                        ' offsets 90, 60 and 30. Teeth 15 and 25 print only when ShowFurc1525 is
                        ' set.
                        Case 14, 16, 17, 18, 24, 26, 27, 28, 36, 37, 38, 46, 47, 48
                            Select Case strData
                                Case "3"
                                    strData = "III"
                                    addx = 30
                                Case "2"
                                    strData = "II"
                                    addx = 60
                                Case "1"
                                    strData = "I"
                                    addx = 90
                                Case Else
                                    strData = ""
                            End Select
                            DrawParodString(strData, fontBottomLine, System.Drawing.ColorTranslator.FromOle(Me.BarChartTextColour), (sngToothCellWidth - textWidth) / 2 + addx + Choose(intCell, sngX1, sngX1, sngX3), sngY1)
                        Case 15, 25
                            If ShowFurc1525 Then
                                Select Case strData
                                    Case "3"
                                        strData = "III"
                                        addx = 30
                                    Case "2"
                                        strData = "II"
                                        addx = 60
                                    Case "1"
                                        strData = "I"
                                        addx = 90
                                    Case Else
                                        strData = ""
                                End Select
                                DrawParodString(strData, fontBottomLine, System.Drawing.ColorTranslator.FromOle(Me.BarChartTextColour), (sngToothCellWidth - textWidth) / 2 + addx + Choose(intCell, sngX1, sngX1, sngX3), sngY1)
                            End If
                    End Select

                Case EnumExamine.opExPLI, EnumExamine.opExGI
                    ' PLI and GI values are printed only for row 1, tooth index 1 and cell 1. Each
                    ' goes in the column of intPLIGIPos in a four-by-two grid over the first cell.
                    ' For example, sngX1 = 0, sngX2 = 800 and position 3 give x = 400 + textWidth
                    ' / 3, and positions 5 to 8 use the lower half.
                    If intToothRow = 1 AndAlso intToothIndex = 1 AndAlso intCell = 1 Then
                        If intPLIGIPos < 5 Then
                            DrawParodString(strData, fontTopLine, System.Drawing.ColorTranslator.FromOle(Me.BarChartTextColour), sngX1 + (sngX2 - sngX1) / 4 * (intPLIGIPos - 1) + textWidth / 3, sngY1)
                        Else
                            DrawParodString(strData, fontTopLine, System.Drawing.ColorTranslator.FromOle(Me.BarChartTextColour), sngX1 + (sngX2 - sngX1) / 4 * (intPLIGIPos - 5) + textWidth / 3, (sngY2 - sngY1) / 2 + sngY1)
                        End If
                    End If

                Case Else
                    ' When BleedingVisual is off, bleeding values fall through to the numeric
                    ' printing below. In the image cases, the values "0" and a single space draw
                    ' nothing.
                    If BleedingVisual And opEnumExamine = EnumExamine.opExBleeding Then
                        If strData <> "0" And strData <> " " Then
                            ' Pixel sizes are converted to twips to centre the image. The x start
                            ' skips one cell width plus one pixel for each preceding cell, and the
                            ' row is taken as 200 tall. With a cell width of 300, 15 twips per
                            ' pixel, cell 2 and sngX1 = 0, x = (300 - 120) / 2 + 300 + 15 = 405.
                            ' The width and height passed last stay in pixels.
                            DrawParodImage(ImgListBlood.Images(0), (sngToothCellWidth - VB6.PixelsToTwipsX(bleedingImageWidth)) / 2 + (sngX1 + sngToothCellWidth * (intCell - 1) + Bounds * (intCell - 1)), (200 - VB6.PixelsToTwipsX(bleedingImageHeight)) / 2 + sngY1, bleedingImageWidth, bleedingImageHeight)
                        End If
                    Else
                        Select Case opEnumExamine
                            Case EnumExamine.opExSubCalculus
                                If (intToothRow = 1 Or intToothRow = 4) AndAlso intCell = 2 AndAlso (strData <> "0" And strData <> " ") Then
                                    ' Both calculus markers are drawn only in cell 2 of rows 1 and
                                    ' 4, centred on one cell width starting at sngX1.
                                    DrawParodImage(ImgListBlood.Images(2), (sngToothCellWidth - VB6.PixelsToTwipsX(bleedingImageWidth)) / 2 + sngX1, (200 - VB6.PixelsToTwipsX(bleedingImageHeight)) / 2 + sngY1, bleedingImageWidth, bleedingImageHeight)
                                End If
                            Case EnumExamine.opExSupraCalculus
                                If (intToothRow = 1 Or intToothRow = 4) AndAlso intCell = 2 AndAlso (strData <> "0" And strData <> " ") Then
                                    DrawParodImage(ImgListBlood.Images(3), (sngToothCellWidth - VB6.PixelsToTwipsX(bleedingImageWidth)) / 2 + sngX1, (200 - VB6.PixelsToTwipsX(bleedingImageHeight)) / 2 + sngY1, bleedingImageWidth, bleedingImageHeight)
                                End If
                            Case EnumExamine.opExSuppuration
                                If strData <> "0" And strData <> " " Then
                                    ' The opExSuppuration marker uses the same per-cell placement
                                    ' as the bleeding image.
                                    DrawParodImage(ImgListBlood.Images(1), (sngToothCellWidth - VB6.PixelsToTwipsX(bleedingImageWidth)) / 2 + (sngX1 + sngToothCellWidth * (intCell - 1) + Bounds * (intCell - 1)), (200 - VB6.PixelsToTwipsX(bleedingImageHeight)) / 2 + sngY1, bleedingImageWidth, bleedingImageHeight)
                                End If
                            Case Else
                                Select Case intCell
                                    Case 1
                                        sngCellRangeX1 = (sngX2 - sngX1) / 2 + sngX1
                                    Case 2
                                        sngCellRangeX1 = (sngX3 - sngX2) / 2 + sngX2
                                    Case Else
                                        sngCellRangeX1 = (sngx4 - sngX3) / 2 + sngX3
                                End Select

                                ' TryParse leaves bits at 0 for non-numeric text, and zero or
                                ' negative values print nothing. Positions follow the same rule as
                                ' in CalcDeeps, but nothing is stored in the pocket arrays.
                                bits = 0
                                Integer.TryParse(strData, bits)
                                If bits < 10 Then
                                    sngPosition = sngCellRangeX1 - textWidth / 3
                                    sngDCX1 = textWidth / 3
                                    If bits > 0 Then
                                        DrawParodString(CStr(bits), fontTopLine, System.Drawing.ColorTranslator.FromOle(Me.BarChartTextColour), sngPosition, (sngY2 - sngY1) / 3 + sngY1 - constSngSpace)
                                    End If
                                Else
                                    sngPosition = CSng(sngCellRangeX1 - textWidth / 2.5)
                                    sngDCX1 = CSng(sngCellRangeX1 + textWidth / 2.5)
                                    If bits > 0 Then
                                        DrawParodString(CStr(bits), fontTopLine, System.Drawing.ColorTranslator.FromOle(Me.BarChartTextColour), sngPosition, (sngY2 - sngY1) / 3 + sngY1 - constSngSpace)
                                    End If
                                End If
                        End Select
                    End If
            End Select
        End With
        fontTopLine.Dispose()
        fontBottomLine.Dispose()
        Exit Sub

ERROR_Renamed:
        If fontTopLine IsNot Nothing Then fontTopLine.Dispose()
        If fontBottomLine IsNot Nothing Then fontBottomLine.Dispose()
        RaiseEvent ActiveXControlError(Me, New ActiveXControlErrorEventArgs("ParodGraphCtrl2", "CalculateExaminesCoordinates", VB.Err))
    End Sub

    Private Sub ParodGraph_KeyDown(ByVal Sender As Object, ByVal e As OPUS.Original.ParodGraph.KeyDownEventArgs) Handles Me.KeyDown
        RaiseEvent KeyDown(Me, New KeyDownEventArgs(e.KeyCode, e.Shift))
    End Sub

    Private Sub ParodGraph_KeyPress(ByVal Sender As Object, ByVal e As OPUS.Original.ParodGraph.KeyPressEventArgs) Handles Me.KeyPress
        RaiseEvent KeyPress(Me, New KeyPressEventArgs(e.keyascii))
    End Sub

    ''' <summary>
    ''' picParod is sized to fill the control, and bResize is true only while that assignment runs.
    ''' </summary>
    Private Sub ParodGraph_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        ' Determine if the size can be changed
        bResize = True

        ' Change size of control
        Me.picParod.Size = New System.Drawing.Size(MyBase.Width, MyBase.Height)

        ' Reset flag
        bResize = False
    End Sub

    Private Sub SetCurrentValues()
        ' With Resume Next, a copy that raises an error is skipped and that field keeps its prior
        ' value, while the remaining copies still run.
        On Error Resume Next
        With objCurrentTooth
            intExamineType = .intCExamineType
            intCurrentToothNumber = .intCToothNr
            intCurrentToothRow = .intCRow
            intCurrentToothCell = .intCCell
            intCurrentPLIGIPos = .intCPLIGIPos
            intCurrentStatus = .enumCStatus
        End With
    End Sub

    ''' <summary>
    ''' Puts objCurrentTooth back to an empty selection with status opNormal. It then copies that
    ''' into the working fields, so the examine type, tooth number, row, cell and position fields
    ''' read 0 afterwards.
    ''' </summary>
    Private Sub ResetobjCurrentTooth()

        With objCurrentTooth
            .sngCX1 = 0
            .sngCX2 = 0
            .sngCX3 = 0
            .sngCX4 = 0
            .sngCY1 = 0
            .sngCY2 = 0
            .intCToothNr = 0

            .strCToothName = ""

            .intCExamineType = 0
            .intCRow = 0
            .intCCell = 0
            .intCPLIGIPos = 0
            .enumCStatus = ToothStatus.opNormal
        End With
        SetCurrentValues()
    End Sub


    ''*************************************************************************
    ''Private Functions
    ''*************************************************************************

    Private Function GetBarChartColourCells(ByVal intToothNo As Short) As String
        ' Returns an OLE colour string for a tooth's cells. Listed numbers with first digit 1 to 4
        ' and second digit 2, 4, 6 or 8 get constStrEvenColour, and all others get the fixed odd
        ' colour. In either case the implant colour is used when intCurrentStatus is 4 or
        ' objGraphicTooth.Status is 4 or 5. These tests read the current selection and
        ' objGraphicTooth, not intToothNo.
        Dim strColour As String

        Select Case intToothNo
            Case 12, 14, 16, 18, 22, 24, 26, 28, 32, 34, 36, 38, 42, 44, 46, 48
                If intCurrentStatus = 4 Or objGraphicTooth.Status = 4 Or objGraphicTooth.Status = 5 Then
                    strColour = constStrImplant
                Else
                    strColour = constStrEvenColour
                End If
            Case Else
                If intCurrentStatus = 4 Or objGraphicTooth.Status = 4 Or objGraphicTooth.Status = 5 Then
                    strColour = constStrImplant
                Else
                    strColour = constStrOddColour
                End If
        End Select

        Return strColour
    End Function

#End Region

End Class
