' Draws a periodontal chart onto the bitmap held by picParod and places a label overlay over the
' cell being measured. Callers pass positions in twips, and the small drawing helpers convert them
' to pixels. Each helper opens and disposes its own Graphics on picParod.Image, so that image must
' exist before any drawing call. PrintToothText walks the tooth rows, teeth and coordinate sets in
' objGraphicTeeth, paints tooth numbers through PaintToothNumber, and writes scale numbers and row
' captions beside the outer teeth. PaintToothNumber then calls MarkTooth, which moves Label1 over
' the current cell through MarkCurrentMeasure; clicks on that label come back out as this
' control's MouseDown event, and runtime errors in the larger routines are raised as
' ActiveXControlError rather than thrown.
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

    '*** parodont Werte


    '*****************************************************
    ' Define Functions
    '*****************************************************

    Public Shadows Event MouseDown As MouseDownEventHandler



    ''' <summary>
    ''' Draws a black outline straight into picParod.Image. Both corners are in twips, and the size
    ''' is the difference of the corners, so callers must pass X2 &gt;= X1 and Y2 &gt;= Y1.
    ''' Graphics.FromImage throws when picParod.Image is Nothing.
    ''' </summary>
    Private Sub DrawParodRectangle(ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single, Optional ByVal penWidth As Single = 1)
        Dim RectX As Rectangle = New Rectangle(CInt(TwipsToPixelsX(sngX1)), CInt(TwipsToPixelsX(sngY1)), CInt(TwipsToPixelsX(sngX2 - sngX1)), CInt(TwipsToPixelsX(sngY2 - sngY1)))
        Dim Graph As Graphics = Graphics.FromImage(picParod.Image)
        Dim MyPen As New Pen(Color.Black, penWidth)
        Graph.DrawRectangle(MyPen, RectX)
        MyPen.Dispose()
        Graph.Dispose()
    End Sub


    ''' <summary>
    ''' Fills a rectangle with a solid colour. It is used by PaintToothNumber to clear a
    ''' tooth-number cell before the new text is drawn over it.
    ''' </summary>
    Private Sub DrawParodRectangleFilled(ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single, ByVal fillColor As Color)
        Dim RectX As Rectangle
        ' The Y corners are swapped when they come in reversed, so the height never goes negative.
        ' For example, Y1 = 300 and Y2 = 100 gives top 100 and height 200. X is not swapped, so X2
        ' must not be less than X1. When Y1 equals Y2, the Else branch gives a height of zero.
        If sngY2 - sngY1 > 0 Then
            RectX = New Rectangle(CInt(TwipsToPixelsX(sngX1)), CInt(TwipsToPixelsX(sngY1)), CInt(TwipsToPixelsX(sngX2 - sngX1)), CInt(TwipsToPixelsX(sngY2 - sngY1)))
        Else
            RectX = New Rectangle(CInt(TwipsToPixelsX(sngX1)), CInt(TwipsToPixelsX(sngY2)), CInt(TwipsToPixelsX(sngX2 - sngX1)), CInt(TwipsToPixelsX(sngY1 - sngY2)))
        End If
        ' Pen, brush and Graphics are created per call and disposed right after drawing, so
        ' nothing stays locked on the image between calls.
        Dim Graph As Graphics = Graphics.FromImage(picParod.Image)
        Dim MyBrush As New SolidBrush(fillColor)
        Graph.FillRectangle(MyBrush, RectX)
        MyBrush.Dispose()
        Graph.Dispose()
    End Sub


    ''' <summary>
    ''' Draws a black line between two points given in twips. The pen width is in pixels and
    ''' defaults to 1.
    ''' </summary>
    Private Sub DrawParodLine(ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single, Optional ByVal penWidth As Single = 1)
        Dim Graph As Graphics = Graphics.FromImage(picParod.Image)
        Dim MyPen As New Pen(Color.Black, penWidth)
        Graph.DrawLine(MyPen, CSng(TwipsToPixelsX(sngX1)), CSng(TwipsToPixelsX(sngY1)), CSng(TwipsToPixelsX(sngX2)), CSng(TwipsToPixelsX(sngY2)))
        MyPen.Dispose()
        Graph.Dispose()
    End Sub

    ''' <summary>
    ''' Draws text whose top-left corner is at the given twip position. The caller owns the font and
    ''' must dispose it; only the brush created here is disposed.
    ''' </summary>
    Private Sub DrawParodString(ByVal text As String, ByVal font As Font, ByVal color As Color, ByVal sngX1 As Single, ByVal sngY1 As Single)
        Dim Graph As Graphics = Graphics.FromImage(picParod.Image)
        Dim MyBrush As New SolidBrush(color)
        Graph.DrawString(text, font, MyBrush, CSng(TwipsToPixelsX(sngX1)), CSng(TwipsToPixelsX(sngY1)))
        MyBrush.Dispose()
        Graph.Dispose()
    End Sub

    ''' <summary>
    ''' Only the position is converted from twips. Width and height go to DrawImage unchanged, so
    ''' they must already be in pixels.
    ''' </summary>
    Private Sub DrawParodImage(ByVal drawImage As System.Drawing.Image, ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal width As Single, ByVal height As Single)
        Dim Graph As Graphics = Graphics.FromImage(picParod.Image)
        Graph.DrawImage(drawImage, CSng(TwipsToPixelsX(sngX1)), CSng(TwipsToPixelsX(sngY1)), width, height)
        Graph.Dispose()
    End Sub

    ''' <summary>
    ''' Marks a cell without drawing anything on the bitmap: Label1 is made visible, then resized
    ''' and moved to cover the twip rectangle. Because the size is X2 - X1 by Y2 - Y1, callers pass
    ''' the left and top corner first.
    ''' </summary>
    Private Sub MarkCurrentMeasure(ByVal sngX1 As Single, ByVal sngY1 As Single, ByVal sngX2 As Single, ByVal sngY2 As Single, ByVal pen As Pen)
        If Label1.Visible = False Then Label1.Visible = True
        Label1.Size = New Size(CInt(TwipsToPixelsX(sngX2 - sngX1)), CInt(TwipsToPixelsX(sngY2 - sngY1)))
        Label1.Location = New Point(CInt(TwipsToPixelsX(sngX1)), CInt(TwipsToPixelsX(sngY1)))
    End Sub



    ''' <summary>
    ''' Places the cursor label over the cell of objCurrentTooth, but only when the tooth number
    ''' passed in is that current tooth. The cell bounds come from the sngCX1..sngCX4 and
    ''' sngCY1/sngCY2 fields of objCurrentTooth, not from the X and Y parameters.
    ''' </summary>
    Private Sub MarkTooth(ByVal intToothNr As Short, _
      ByVal strToothNr As String, _
      ByVal sngX As Single, _
      ByVal sngY As Single)

        ' Any runtime error jumps to the handler below, which raises ActiveXControlError and
        ' returns normally.
        On Error GoTo MarkTooth_Error

        With objCurrentTooth
            'Do not mark extracted tooth (today)
            If Me.objCurrentTooth.enumCStatus = ToothStatus.opMissingOrExtractedToday Then
                Exit Sub
            End If
            ' A current tooth number of 0 means no tooth is selected, so nothing is marked.
            If .intCToothNr <> 0 AndAlso intToothNr = .intCToothNr Then
                Dim intCells As Short
                Dim sngCurrentCursorX As Single
                Dim sngCellBorder As Single
                Dim intCell As Short
                Dim y2 As Single

                ' This is one pixel expressed in twips. Case 2 below adds it so the middle-cell
                ' marker also covers the border line drawn at X3.
                sngCellBorder = PixelsToTwipsX(1)
                intCells = GetNumberOfCells(.intCExamineType)
                ' Cursor markieren
                If .intCExamineType = EnumExamine.opExPLI Or .intCExamineType = EnumExamine.opExGI Then
                    ' And binds tighter than Or, so this reads as (half size and upper jaw) or
                    ' full size. A half-size lower-jaw chart therefore gets no PLI/GI marker.
                    If HalfSize = True And UpperJaw = True Or HalfSize = False Then

                        ' A PLI/GI cell is split into four quarter-width columns and two
                        ' half-height rows. Positions 1 to 4 are the upper row and 5 to 8 the
                        ' lower row, and the loop walks the columns left to right.
                        intCell = 1
                        sngCurrentCursorX = .sngCX1
                        Do While intCell <= 4
                            ' The column matches either the position itself (upper row) or the
                            ' position minus 4 (lower row). Example: position 6 matches at column
                            ' 2, so the marker starts one quarter-width right of sngCX1 and covers
                            ' the lower half.
                            If intCell = .intCPLIGIPos Or intCell = .intCPLIGIPos - 4 Then
                                ' Setting the counter to 4 makes the increment below push it to 5.
                                ' This ends the loop after the first match, so only one quarter is
                                ' marked.
                                intCell = 4
                                If .intCPLIGIPos < 5 Then
                                    MarkCurrentMeasure(sngCurrentCursorX, .sngCY1, sngCurrentCursorX + ((.sngCX2 - .sngCX1) / 4), (((.sngCY2 - .sngCY1) / 2) + .sngCY1), Nothing)
                                Else
                                    ' y2 is the vertical midpoint of the cell, which is the top of
                                    ' the lower row.
                                    y2 = (((.sngCY2 - .sngCY1) / 2) + .sngCY1)
                                    MarkCurrentMeasure(sngCurrentCursorX, y2, sngCurrentCursorX + ((.sngCX2 - .sngCX1) / 4), y2 + ((.sngCY2 - .sngCY1) / 2), Nothing)
                                End If
                            End If
                            ' The cursor advances one quarter-width on every pass, matched or not.
                            ' This keeps sngCurrentCursorX equal to the left edge of the column
                            ' being tested.
                            sngCurrentCursorX = sngCurrentCursorX + ((.sngCX2 - .sngCX1) / 4)

                            intCell = CShort(intCell + 1)
                        Loop
                    End If

                ' These exam types mark the whole tooth width, from sngCX1 to sngCX4. The second
                ' cell of opExAdvInv is also caught here, before the dedicated opExAdvInv branch
                ' is reached.
                ElseIf .intCExamineType = EnumExamine.opExInv Or _
                        .intCExamineType = EnumExamine.opExMob Or _
                        .intCExamineType = EnumExamine.opExSubCalculus Or _
                        .intCExamineType = EnumExamine.opExSupraCalculus Or _
                        (.intCExamineType = EnumExamine.opExAdvInv And .intCCell = 2) Then
                    MarkCurrentMeasure(.sngCX1, .sngCY1, .sngCX4, .sngCY2, Nothing)
                ElseIf .intCExamineType = EnumExamine.opExAdvInv Then
                    If .intCCell = 1 Then
                        ' When no sngCX2 boundary is set (zero or less), the first opExAdvInv cell
                        ' takes the full width.
                        If .sngCX2 > 0 Then
                            MarkCurrentMeasure(.sngCX1, .sngCY1, .sngCX2, .sngCY2, Nothing)
                        Else
                            MarkCurrentMeasure(.sngCX1, .sngCY1, .sngCX4, .sngCY2, Nothing)
                        End If
                    Else
                        MarkCurrentMeasure(.sngCX3, .sngCY1, .sngCX4, .sngCY2, Nothing)
                    End If
                Else
                    ' All other exam types have three cells per tooth. Cell 1 runs from X1 to X2,
                    ' cell 2 from X2 to X3 plus one pixel, and any other value takes X3 to X4.
                    Select Case .intCCell
                        Case 1
                            MarkCurrentMeasure(.sngCX1, .sngCY1, .sngCX2, .sngCY2, Nothing)
                        Case 2
                            MarkCurrentMeasure(.sngCX2, .sngCY1, .sngCX3 + sngCellBorder, .sngCY2, Nothing)
                        Case Else
                            MarkCurrentMeasure(.sngCX3, .sngCY1, .sngCX4, .sngCY2, Nothing)
                    End Select
                End If
            End If
        End With

        Exit Sub

MarkTooth_Error:
        RaiseEvent ActiveXControlError(Me, New ParodGraph.ActiveXControlErrorEventArgs("ParodGraphCtrl2", "MarkTooth", Err()))

    End Sub

    ''' <summary>
    ''' Focus is handed back to the control, so the overlay label never keeps keyboard focus.
    ''' </summary>
    Private Sub Label1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.GotFocus
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Re-raises a click on the overlay label as the control's own VB6-style MouseDown event.
    ''' </summary>
    Private Sub Label1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown
        ' MouseButtons values are multiples of &H100000, so integer division gives VB6 button
        ' codes. Left (&H100000) becomes 1, Right becomes 2 and Middle becomes 4.
        Dim button As Short = e.Button \ &H100000
        ' The Keys modifier flags start at &H10000, so the division yields the VB6 shift mask. For
        ' example, Shift+Ctrl (&H30000) becomes 3.
        Dim shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = CSng(PixelsToTwipsX(e.X))
        Dim y As Single = CSng(PixelsToTwipsY(e.Y))
        ' The label's Left and Top are added in twips, so the reported position is relative to the
        ' whole control rather than to Label1.
        RaiseEvent MouseDown(Me, New MouseDownEventArgs(button, shift, x + PixelsToTwipsX(Me.Label1.Left), y + PixelsToTwipsX(Me.Label1.Top)))
    End Sub


    ''' <summary>
    ''' Repaints one tooth-number cell of width sngToothWidth and height textHeight at (sngX, sngY)
    ''' in twips, then moves the cursor marker with MarkTooth. Design types not listed below draw
    ''' nothing but still reach MarkTooth.
    ''' </summary>
    Private Sub PaintToothNumber(ByVal intToothNr As Short, ByVal strToothNr As String, ByVal sngX As Single, ByVal sngY As Single)

        On Error GoTo PaintToothNumber_Error

        ' Called before objCurrentTooth is read by the comparisons below and by MarkTooth.
        CheckIfCurrentStillExists()
        Dim centerString As Single
        Select Case TypeOfBarChartDesgin

            Case EnumTypeOfBarChartDesgin.old, EnumTypeOfBarChartDesgin.standard
                With picParod
                    ' Centres the number in the tooth. Example: toothWidth 600, textWidth 200 and
                    ' sngX 1000 give 1000 + 300 - 100 = 1200.
                    centerString = ((sngToothWidth / 2) + sngX) - (textWidth / 2)
                    ' The current tooth is shown in bold in the active colour. The exception is
                    ' PLI or GI exams, whose cursor sits elsewhere; there the number stays in the
                    ' normal text colour.
                    If intToothNr = objCurrentTooth.intCToothNr And objCurrentTooth.intCExamineType <> EnumExamine.opExPLI And objCurrentTooth.intCExamineType <> EnumExamine.opExGI Then
                        ' The cell is cleared with the background colour first, so the old number
                        ' does not show through. Colours are stored as OLE values and converted
                        ' with ColorTranslator.FromOle.
                        DrawParodRectangleFilled(sngX, sngY, sngX + sngToothWidth, sngY + textHeight, ColorTranslator.FromOle(CInt(BarChartBackColour)))
                        ' The bold copy of picParod's font is made per call and disposed after
                        ' drawing.
                        Dim boldFont As New Font(.Font.FontFamily, .Font.Size, FontStyle.Bold)
                        DrawParodString(strToothNr, boldFont, ColorTranslator.FromOle(CInt(constStrActiveColour)), centerString, sngY)
                        boldFont.Dispose()
                    Else
                        DrawParodRectangleFilled(sngX, sngY, sngX + sngToothWidth, sngY + textHeight, ColorTranslator.FromOle(CInt(BarChartBackColour)))
                        DrawParodString(strToothNr, .Font, ColorTranslator.FromOle(CInt(BarChartTextColour)), centerString, sngY)
                    End If
                End With
            Case EnumTypeOfBarChartDesgin.PdOnly, EnumTypeOfBarChartDesgin.BoP
                With picParod
                    ' These designs allow one and a half text widths for the number. Example:
                    ' toothWidth 600, textWidth 200 and sngX 1000 give (600 - 300) / 2 + 1000 =
                    ' 1150.
                    centerString = ((sngToothWidth - (textWidth * 1.5)) / 2) + sngX
                    If intToothNr = objCurrentTooth.intCToothNr And objCurrentTooth.intCExamineType <> EnumExamine.opExPLI And objCurrentTooth.intCExamineType <> EnumExamine.opExGI Then
                        DrawParodRectangleFilled(sngX, sngY, sngX + sngToothWidth, sngY + textHeight, ColorTranslator.FromOle(CInt(BarChartBackColour)))
                        Dim boldFont As New Font(.Font.FontFamily, .Font.Size, FontStyle.Bold)
                        DrawParodString(strToothNr, boldFont, ColorTranslator.FromOle(CInt(constStrActiveColour)), centerString, sngY)
                        boldFont.Dispose()
                    Else
                        DrawParodRectangleFilled(sngX, sngY, sngX + sngToothWidth, sngY + textHeight, ColorTranslator.FromOle(CInt(BarChartBackColour)))
                        DrawParodString(strToothNr, .Font, ColorTranslator.FromOle(CInt(BarChartTextColour)), centerString, sngY)
                    End If
                End With
        End Select
        ' MarkTooth runs after the number is painted, for every design type.
        MarkTooth(intToothNr, strToothNr, sngX, sngY)
        Exit Sub

PaintToothNumber_Error:
        RaiseEvent ActiveXControlError(Me, New OPUS.Original.ParodGraph.ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PaintToothNumber", Err()))

    End Sub

    ''' <summary>
    ''' Writes the tooth numbers, the pocket depth scale and the exam row captions onto the chart.
    ''' As it iterates, it updates objGraphicToothRow, objGraphicTooth and objCoordinates, so after
    ''' the call these fields hold the last row, tooth and coordinate set visited. The font is
    ''' disposed on both the normal path and the error path.
    ''' </summary>
    Public Sub PrintToothText(ByRef varArrayToothNames() As String)
        ' in dieser Prozedur wird der Text bzw. das Bitmap periodontologischer Werte in den Graph eingetragen
        ' diese werden mittels globaler Variablen incl. dem aktuellen Cursorstatus an diese Prozedur weitergegeben !!!
        On Error GoTo PrintToothText_Error

        Dim intArrayColumn As Short, intToothNr As Short
        Dim Examine As EnumExamine
        Dim sngX1Twips As Single, sngX2Twips As Single, sngX3Twips As Single, sngX4Twips As Single
        Dim sngY1Twips As Single, sngY2Twips As Single
        Dim intToothRow As Short
        Dim sngToothLeftX As Single
        Dim sngToothTextStartX As Single
        Dim strFontFamily As String = Me.strFontFamily
        ' The captions and scale numbers all use this fixed 9-point regular font in the control's
        ' font family.
        Dim FontSize As Single = 9
        Dim regularFont As New Font(strFontFamily, FontSize, FontStyle.Regular)
        Dim sngRawToothTextStartY As Single
        Dim sngRawPLIGITextHeight As Single

        CheckIfCurrentStillExists()
        ' objGraphicTeeth holds the tooth rows, each row holds its teeth, and each tooth holds one
        ' coordinate set per exam type. The three nested loops below follow that order.
        Dim myRWKToothsIterator As System.Collections.IEnumerator = objGraphicTeeth.GetEnumerator()
        Dim myRWKToothIterator As System.Collections.IEnumerator
        Dim myCoordinatesIterator As System.Collections.IEnumerator
        Dim i As Short

        Do While myRWKToothsIterator.MoveNext
            Me.objGraphicToothRow = CType(myRWKToothsIterator.Current, OPUS.Original.clsGraphicToothRow)
            ' ArrayColumn
            intArrayColumn = 1
            intToothRow = Me.objGraphicToothRow.ToothRow
            myRWKToothIterator = objGraphicToothRow.GetEnumerator

            Do While myRWKToothIterator.MoveNext
                Me.objGraphicTooth = CType(myRWKToothIterator.Current, OPUS.Original.clsGraphicTooth)
                ' Test f die Textausgabe
                intToothNr = Me.objGraphicTooth.ToothNumber
                sngToothLeftX = Me.objGraphicTooth.ToothBeginX

                myCoordinatesIterator = objGraphicTooth.GetEnumerator
                Do While myCoordinatesIterator.MoveNext
                    Me.objCoordinates = CType(myCoordinatesIterator.Current, OPUS.Original.clsCoordinates)
                    ' opExAdvInv coordinate sets are skipped entirely, so they produce no
                    ' captions.
                    If Me.objCoordinates.ExamineType <> EnumExamine.opExAdvInv Then
                        With objCoordinates
                            sngX1Twips = .x1
                            sngX2Twips = .x2
                            sngX3Twips = .x3
                            sngX4Twips = .x4
                            sngY1Twips = .y1
                            sngY2Twips = .y2
                            Examine = .ExamineType
                        End With
                        With picParod
                            'Nur die Taschen für den Drucker eintragen. Da mit der Phone auch Werte schon eingetragen werden, die noch nicht im Drucker sind.
                            If Examine = EnumExamine.opExPocket AndAlso (objGraphicTooth.Status = ToothStatus.opPresentAndOk Or _
                                                                         objGraphicTooth.Status = ToothStatus.opMissingOrExtractedToday Or _
                                                                         objGraphicTooth.Status = ToothStatus.opMissingOrExtractedPreviously Or _
                                                                         objGraphicTooth.Status = ToothStatus.opTooth) Then
                                ' Tooth numbers are painted once per tooth, from its pocket
                                ' coordinate set. Row 1 uses the first number line and row 4 the
                                ' second; rows 2 and 3 get no numbers.
                                If intToothRow = 1 Then
                                    PaintToothNumber(objGraphicTooth.ToothNumber, objGraphicTooth.ToothName, sngToothLeftX, sngToothNrY(0))
                                ElseIf intToothRow = 4 Then
                                    PaintToothNumber(objGraphicTooth.ToothNumber, objGraphicTooth.ToothName, sngToothLeftX, sngToothNrY(1))
                                End If
                            End If

                            ' Captions go only beside the outer teeth. Column 1 is labelled 125
                            ' twips to the left of its tooth, and column 16 65 twips past its
                            ' right edge. A row with fewer than 16 teeth gets no right-hand
                            ' labels.
                            If intArrayColumn = 1 Or intArrayColumn = 16 Then
                                If intArrayColumn <> 1 Then
                                    'rechts
                                    sngToothTextStartX = sngToothLeftX + sngToothWidth + 65
                                Else
                                    'links
                                    sngToothTextStartX = sngToothLeftX - 125
                                End If
                                ' This Select handles the pocket scale and the PLI/GI captions.
                                ' The next Select handles the remaining exam types, and each exam
                                ' type matches at most one of the two.
                                Select Case Examine
                                    Case EnumExamine.opExPocket
                                        ' Rows 1 and 2 take their gum levels from the upper-jaw
                                        ' graph, and rows 3 and 4 from the lower-jaw graph. Each
                                        ' graph's pixel values are turned into twips.
                                        If intToothRow = 1 OrElse intToothRow = 2 Then
                                            If intToothRow = 1 Then
                                                ' The gum line is the zero of the scale. Lifting it
                                                ' by textHeight / 1.5 puts the digits at about the
                                                ' height of the line.
                                                sngRawToothTextStartY = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me._toothGraphUpperJaw.UpperGumLevelY) - textHeight / 1.5
                                            Else
                                                sngRawToothTextStartY = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me._toothGraphUpperJaw.LowerGumLevelY) - textHeight / 1.5
                                            End If
                                            ' Each scale step is this one-millimetre height
                                            ' multiplied by the mark value.
                                            sngRawPLIGITextHeight = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me._toothGraphUpperJaw.YOneMmInPixels)

                                        Else
                                            If intToothRow = 3 Then
                                                sngRawToothTextStartY = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me._toothGraphLowerJaw.UpperGumLevelY) - textHeight / 1.5
                                            Else
                                                sngRawToothTextStartY = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me._toothGraphLowerJaw.LowerGumLevelY) - textHeight / 1.5
                                            End If
                                            sngRawPLIGITextHeight = Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Me._toothGraphLowerJaw.YOneMmInPixels)
                                        End If
                                        ' Upper-jaw rows count their marks upward (-1) and
                                        ' lower-jaw rows downward (+1). Example: start Y 3000, one
                                        ' mm = 60 twips, row 1, mark 6 gives 3000 - 360 = 2640.
                                        Dim ausrichtungMs12_34 As Integer
                                        If intToothRow = 1 OrElse intToothRow = 2 Then
                                            ' Ms 12 34
                                            ausrichtungMs12_34 = -1
                                        Else
                                            ausrichtungMs12_34 = 1
                                        End If
                                        Dim HalfSizeArray() As Integer
                                        ' A half-size chart labels every 2 mm up to 12; otherwise
                                        ' only 6 and 12 are labelled.
                                        If HalfSize Then
                                            HalfSizeArray = New Integer() {2, 4, 6, 8, 10, 12}
                                        Else
                                            HalfSizeArray = New Integer() {6, 12}
                                        End If
                                        If intArrayColumn = 1 Then
                                            For Each intToothNo As Integer In HalfSizeArray
                                                'Tiefe wo die Zahl eingetragen wird
                                                If intToothNo < 10 Then
                                                    'Bei einziffern Zahlen soll die Zahl selbst mehr nach rechts geruckt werden
                                                    DrawParodString(CStr(intToothNo), regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), CSng(sngToothTextStartX - textWidth / 1.5), sngRawToothTextStartY + ausrichtungMs12_34 * (sngRawPLIGITextHeight * intToothNo))
                                                Else
                                                    ' On the left side, two-digit marks start a full
                                                    ' text width before the column and single digits
                                                    ' start two-thirds of one before it, so the numbers
                                                    ' sit close to the same right edge.
                                                    DrawParodString(CStr(intToothNo), regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngRawToothTextStartY + ausrichtungMs12_34 * (sngRawPLIGITextHeight * intToothNo))
                                                End If
                                            Next
                                        Else
                                            For Each intToothNo As Integer In HalfSizeArray
                                                If intToothNo < 10 Then
                                                    'Bei einziffern Zahlen soll die Zahl selbst mehr nach rechts geruckt werden
                                                    DrawParodString(CStr(intToothNo), regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX + CSng(textWidth / 3), sngRawToothTextStartY + ausrichtungMs12_34 * (sngRawPLIGITextHeight * intToothNo))
                                                Else
                                                    ' On the right side, single digits move in by a
                                                    ' third of the text width, while two-digit marks
                                                    ' start at the column itself.
                                                    DrawParodString(CStr(intToothNo), regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngRawToothTextStartY + ausrichtungMs12_34 * (sngRawPLIGITextHeight * intToothNo))
                                                End If
                                            Next
                                        End If
                                        'Die oberste Zahl eintragen.
                                        If intArrayColumn = 1 Then
                                            ' ScaleStart is drawn at the gum line itself, offset
                                            ' zero, with the same left or right placement as the
                                            ' single-digit marks.
                                            DrawParodString(CType(ScaleStart, String), regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), CSng(sngToothTextStartX - textWidth / 1.5), sngRawToothTextStartY)
                                        Else
                                            DrawParodString(CType(ScaleStart, String), regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX + CSng(textWidth / 3), sngRawToothTextStartY)
                                        End If
                                    Case EnumExamine.opExPLI
                                        ' The PLI caption is written once, at column 1, under the
                                        ' same half-size/upper-jaw rule that MarkTooth uses. It
                                        ' sits 500 twips left of x1 and a quarter of the way down
                                        ' the cell.
                                        If intArrayColumn = 1 AndAlso (HalfSize = True And UpperJaw = True Or HalfSize = False) Then
                                            DrawParodString(PLI, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngX1Twips - 500, ((sngY2Twips - sngY1Twips) / 4) + sngY1Twips)
                                        End If
                                    Case EnumExamine.opExGI
                                        ' The GI caption follows the same rule but is placed 250
                                        ' twips to the right of x2.
                                        If intArrayColumn = 1 AndAlso (HalfSize = True And UpperJaw = True Or HalfSize = False) Then
                                            DrawParodString(GI, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngX2Twips + 250, ((sngY2Twips - sngY1Twips) / 4) + sngY1Twips)
                                        End If
                                End Select
                                Select Case Examine
                                    ' Each remaining exam caption is drawn at the top (y1) of its
                                    ' coordinate set. On the left it is shifted one text width
                                    ' further left, and on the right it starts at the column.
                                    Case EnumExamine.opExPlaque
                                        If intArrayColumn = 1 Then
                                            DrawParodString(Plaque, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(Plaque, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExBleeding
                                        If intArrayColumn = 1 Then
                                            DrawParodString(Bleeding, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(Bleeding, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExRet
                                        If intArrayColumn = 1 Then
                                            DrawParodString(Ret, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(Ret, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExInv
                                        If intArrayColumn = 1 Then
                                            DrawParodString(Inv, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(Inv, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExMob
                                        If intArrayColumn = 1 Then
                                            DrawParodString(Mob, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(Mob, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExSubCalculus
                                        If intArrayColumn = 1 Then
                                            DrawParodString(SubCalculus, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(SubCalculus, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExSupraCalculus
                                        If intArrayColumn = 1 Then
                                            DrawParodString(SupraCalculus, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(SupraCalculus, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                    Case EnumExamine.opExSuppuration
                                        If intArrayColumn = 1 Then
                                            DrawParodString(Suppuration, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX - textWidth, sngY1Twips)
                                        Else
                                            DrawParodString(Suppuration, regularFont, ColorTranslator.FromOle(CInt(BarChartTextColour)), sngToothTextStartX, sngY1Twips)
                                        End If
                                End Select
                            End If
                        End With
                    End If
                Loop
                ' Each enumerator is disposed when it implements IDisposable. The tooth-row and
                ' tooth enumerators below are handled the same way.
                Dim myCoordinatesIteratorToDispose As System.IDisposable = TryCast(myCoordinatesIterator, System.IDisposable)
                If Not myCoordinatesIteratorToDispose Is Nothing Then
                    myCoordinatesIteratorToDispose.Dispose()
                End If
                ' Nchsten Zahn - sngToothWidth
                intArrayColumn = CShort(intArrayColumn + 1)
                ' The counter i is increased per tooth, but nothing in this routine reads it.
                i = CShort(i + 1)
            Loop
            Dim myRWKToothIteratorToDispose As System.IDisposable = TryCast(myRWKToothIterator, System.IDisposable)
            If Not myRWKToothIteratorToDispose Is Nothing Then
                myRWKToothIteratorToDispose.Dispose()
            End If

        Loop
        Dim myRWKToothsIteratorToDispose As System.IDisposable = TryCast(myRWKToothsIterator, System.IDisposable)
        If Not myRWKToothsIteratorToDispose Is Nothing Then
            myRWKToothsIteratorToDispose.Dispose()
        End If
        ' The font is disposed here on the normal path. The error handler below covers every other
        ' exit.
        regularFont.Dispose()

        Exit Sub

PrintToothText_Error:
        ' The font is disposed before the error is reported. The exception is not thrown onward;
        ' it is raised as ActiveXControlError with the Err object.
        If regularFont IsNot Nothing Then regularFont.Dispose()
        RaiseEvent ActiveXControlError(Me, New OPUS.Original.ParodGraph.ActiveXControlErrorEventArgs("ParodGraphCtrl2", "PrintToothText", Err()))

    End Sub
End Class
