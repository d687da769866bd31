' Draws the tooth-history part of the periodontal chart on picParod: one row of cells each for
' bleeding, suppuration, the Ret value and pocket depth, plus a line of surface names. Each
' painter reads one fixed row of the two-dimensional strValue array (8, 7, 6 and 9), splits the
' usable width into one, two or three groups by TypeOfRegistration, and draws six cells per group.
' sngBeginY is passed by reference and every method moves it down past what it drew, so the caller
' stacks rows by passing the same variable to each call in turn. Cells holding "-" or "X" are left
' out entirely.
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class ParodGraph
    Inherits System.Windows.Forms.UserControl

    'Andra konstanter

    Private Sub PaintGraphicBleedingToothHistory(ByRef sngBeginY As Single, sngCellWidth As Single, sngCellHeight As Single, ByRef strValue(,) As String, intStart As Short)

        'Deklarera variabler
        Dim sngTransfer As Single
        ' intPocket is the moving column base into strValue; the cell index is intPocket + intCell
        ' - 1, so the column used depends on both.
        Dim intCell, intPocket As Short
        Dim sngDistanceCell As Single
        Dim sngStartX As Single

        Dim i, intRowPattern As Short

        Dim prtFont As System.Drawing.Font


        'Strecken
        'Rita från X-Pos 250
        With picParod

            ' A new font is made on each call and disposed after the With block, so nothing is
            ' held between paints.
            prtFont = New System.Drawing.Font(strFontFamily, 9, FontStyle.Regular)

            'Hitta bredden på de olika raderna beroende på antal rader för registreringstyp
            Select Case TypeOfRegistration

                ' Usable width is the control width in twips minus 500, leaving 250 twips each
                ' side because drawing starts at 250. sngTransfer is the width of one group, and
                ' the passed sngCellWidth is overwritten: the usable width is cut into 8, 15 or 22
                ' cells for one, two or three groups of six.
                Case EnumTypeOfPerioRegistration.op2Point
                    sngTransfer = PixelsToTwipsX(.Width) - 500
                    intRowPattern = 1
                    sngCellWidth = (PixelsToTwipsX(.Width) - 500) / 8

                Case EnumTypeOfPerioRegistration.op4Point
                    sngTransfer = (PixelsToTwipsX(.Width) - 500) / 2
                    intRowPattern = 2
                    sngCellWidth = (PixelsToTwipsX(.Width) - 500) / 15

                Case Else
                    sngTransfer = (PixelsToTwipsX(.Width) - 500) / 3
                    intRowPattern = 3
                    sngCellWidth = (PixelsToTwipsX(.Width) - 500) / 22

            End Select

            ' Column walk: intPocket grows by 5 per cell while intCell grows by 1, so cell c of
            ' group 1 reads column intStart + 6*(c-1). For example, intStart 1 gives columns 1, 7,
            ' 13, 19, 25 and 31.
            intPocket = intStart

            ' Each group's six cells are centred on the group midpoint: 250 + half a group + the
            ' groups before it - three cells. With usable width 6600 and three groups, the group
            ' width is 2200 and the cell width 300, so group 1 runs from 450 to 2250 around 1350,
            ' and group 2 starts at 2650.
            For i = 1 To intRowPattern

                'Chart
                sngStartX = 250 + sngTransfer / 2 + sngTransfer * (i - 1) - (sngCellWidth * 3)

                'Varje gång nya rader ska målas tvingas man börja om vald sträcka ska målas upprepande gånger
                sngDistanceCell = sngStartX + sngCellWidth

                'Bleeding
                If i = 1 Then DrawParodString(Mid(Me.Bleeding, 1, 1), prtFont, Drawing.Color.Black, sngStartX - textWidth - constSngSpace, sngBeginY)
                ' The left label uses only the first character of Bleeding and is drawn once, left
                ' of the first group, at textWidth plus constSngSpace before the first cell.
                For intCell = 1 To 6

                    'Check for empty cells
                    Select Case strValue(8, intPocket + intCell - 1)

                        ' "-" and "X" draw nothing, not even a border, but the loop still advances
                        ' X and intPocket so later cells keep their places.
                        Case "-", "X"

                        Case Else
                            ' The fill comes before the border so the outline is painted on top
                            ' and stays visible.
                            DrawParodRectangleFilled(sngStartX, sngBeginY, sngDistanceCell, sngBeginY + sngCellHeight, ColorTranslator.FromOle(Me.ToothHistoryBackColourCells))

                            DrawParodRectangle(sngStartX, sngBeginY, sngDistanceCell, sngBeginY + sngCellHeight, 1)

                            If Me.BleedingVisual = True Then

                                ' Val reads leading digits, so an empty or non-numeric entry gives
                                ' 0 and no image, while "1" or "2" draws the first image of
                                ' ImgListBlood.
                                If Val(strValue(8, intPocket + intCell - 1)) <> 0 Then
                                    'Paint signs
                                    Dim sngBloodPictureWidth As Single = 8
                                    Dim sngBloodPictureHeight As Single = 9
                                    ' The image is centred by taking half of (cell width - image
                                    ' width in twips) from the cell's left edge, and likewise half
                                    ' of the spare height from the row top.
                                    DrawParodImage(Me.ImgListBlood.Images(0), (((sngDistanceCell - sngStartX) - PixelsToTwipsX(sngBloodPictureWidth)) / 2) + sngStartX, (((sngCellHeight - PixelsToTwipsX(sngBloodPictureHeight)) / 2) + sngBeginY), sngBloodPictureWidth, sngBloodPictureHeight)
                                End If

                            Else

                                'Paint letter
                                If strValue(8, intPocket + intCell - 1) <> "" Then DrawParodString(strValue(8, intPocket + intCell - 1), prtFont, Drawing.Color.Black, sngStartX + (sngDistanceCell - sngStartX) / 2 - textWidth / 3.5, sngBeginY)

                            End If

                    End Select


                    ' Moves five columns on; together with the +1 from intCell this gives the
                    ' stride of 6 per cell.
                    intPocket += 5

                    'Alter X-Pos to new currently costpos is old costpos...
                    sngStartX = sngDistanceCell
                    'and costpos is = costpos + costWidth
                    sngDistanceCell = sngStartX + sngCellWidth

                Next

                ' After the loop, sngDistanceCell lies one cell past the last cell, so subtracting
                ' sngCellWidth gives that cell's right edge and the label goes constSngSpace
                ' beyond it. With one group, the left and right labels are both drawn in the same
                ' pass.
                If i = intRowPattern Then DrawParodString(Mid(Me.Bleeding, 1, 1), prtFont, Drawing.Color.Black, sngDistanceCell + constSngSpace - sngCellWidth, sngBeginY)
                ' The next group starts one column right of where the previous one started. With
                ' intStart 1, group 2 reads 2, 8, 14, … and group 3 reads 3, 9, 15, …, so the
                ' three groups interleave within each block of six columns.
                intPocket = i + intStart

            Next


        End With

        prtFont.Dispose()

        ' Only one cell height is added, because this row draws nothing below its cells.
        sngBeginY += sngCellHeight

    End Sub

    ''' <summary>
    ''' Uses the same layout and column walk as the bleeding row but reads row 7 of strValue. Any
    ''' non-zero value is shown as the second image of ImgListBlood and never as text, and the full
    ''' Suppuration text labels both ends of the row.
    ''' </summary>
    Private Sub PaintGraphicSuppurationToothHistory(ByRef sngBeginY As Single, sngCellWidth As Single, sngCellHeight As Single, ByRef strValue(,) As String, intStart As Short)

        'Deklarera variabler
        Dim sngTransfer As Single
        Dim intCell, intPocket As Short
        Dim sngDistanceCell As Single
        Dim sngStartX As Single

        Dim i, intRowPattern As Short

        Dim prtFont As System.Drawing.Font


        'Strecken
        'Rita från X-Pos 250
        With picParod

            prtFont = New System.Drawing.Font(strFontFamily, 9, FontStyle.Regular)

            'Hitta bredden på de olika raderna beroende på antal rader för registreringstyp
            Select Case TypeOfRegistration

                Case EnumTypeOfPerioRegistration.op2Point
                    sngTransfer = PixelsToTwipsX(.Width) - 500
                    intRowPattern = 1
                    sngCellWidth = (PixelsToTwipsX(.Width) - 500) / 8

                Case EnumTypeOfPerioRegistration.op4Point
                    sngTransfer = (PixelsToTwipsX(.Width) - 500) / 2
                    intRowPattern = 2
                    sngCellWidth = (PixelsToTwipsX(.Width) - 500) / 15

                Case Else
                    sngTransfer = (PixelsToTwipsX(.Width) - 500) / 3
                    intRowPattern = 3
                    sngCellWidth = (PixelsToTwipsX(.Width) - 500) / 22

            End Select

            intPocket = intStart

            For i = 1 To intRowPattern

                'Chart
                sngStartX = 250 + sngTransfer / 2 + sngTransfer * (i - 1) - (sngCellWidth * 3)

                'Varje gång nya rader ska målas tvingas man börja om vald sträcka ska målas upprepande gånger
                sngDistanceCell = sngStartX + sngCellWidth

                'Suppuration
                If i = 1 Then DrawParodString(Suppuration, prtFont, Drawing.Color.Black, sngStartX - textWidth - constSngSpace, sngBeginY)
                For intCell = 1 To 6

                    'Check for empty cells
                    Select Case strValue(7, intPocket + intCell - 1) 'Checks

                        ' Same skip rule as the other rows: blank cell, with positions still
                        ' advanced.
                        Case "-", "X"

                        Case Else
                            DrawParodRectangleFilled(sngStartX, sngBeginY, sngDistanceCell, sngBeginY + sngCellHeight, ColorTranslator.FromOle(Me.ToothHistoryBackColourCells))

                            DrawParodRectangle(sngStartX, sngBeginY, sngDistanceCell, sngBeginY + sngCellHeight, 1)

                            ' With no text branch here, a value that Val reads as 0, including
                            ' empty text, leaves only the filled, bordered cell.
                            If Val(strValue(7, intPocket + intCell - 1)) <> 0 Then
                                'Paint signs
                                Dim sngBloodPictureWidth As Single = 8
                                Dim sngBloodPictureHeight As Single = 9
                                DrawParodImage(Me.ImgListBlood.Images(1), (((sngDistanceCell - sngStartX) - PixelsToTwipsX(sngBloodPictureWidth)) / 2) + sngStartX, (((sngCellHeight - PixelsToTwipsX(sngBloodPictureHeight)) / 2) + sngBeginY), sngBloodPictureWidth, sngBloodPictureHeight)
                            End If

                    End Select

                    ' The stride of 5 here plus intCell keeps these columns aligned with the
                    ' bleeding and Ret rows for the same intStart.
                    intPocket += 5

                    'Alter X-Pos to new currently costpos is old costpos...
                    sngStartX = sngDistanceCell
                    'and costpos is = costpos + costWidth
                    sngDistanceCell = sngStartX + sngCellWidth

                Next

                ' The right label sits constSngSpace past the last cell's right edge, as in the
                ' bleeding row.
                If i = intRowPattern Then DrawParodString(Suppuration, prtFont, Drawing.Color.Black, sngDistanceCell + constSngSpace - sngCellWidth, sngBeginY)
                intPocket = i + intStart

            Next


        End With

        prtFont.Dispose()

        ' The row height is added so the next painter starts directly below.
        sngBeginY += sngCellHeight

    End Sub

    ''' <summary>
    ''' Uses the same layout and column walk as the other rows but reads row 6 of strValue and
    ''' always shows the value as text. The full Ret text labels both ends of the row.
    ''' </summary>
    Private Sub PaintGraphicRetToothHistory(ByRef sngBeginY As Single, sngCellWidth As Single, sngCellHeight As Single, ByRef strValue(,) As String, intStart As Short)

        'Deklarera variabler
        Dim sngTransfer As Single
        Dim intCell, intPocket As Short
        Dim sngDistanceCell As Single
        Dim sngStartX As Single

        Dim i, intRowPattern As Short

        Dim prtFont As System.Drawing.Font


        'Strecken
        'Rita från X-Pos 250
        With picParod

            prtFont = New System.Drawing.Font(strFontFamily, 9, FontStyle.Regular)

            'Hitta bredden på de olika raderna beroende på antal rader för registreringstyp
            Select Case TypeOfRegistration

                Case EnumTypeOfPerioRegistration.op2Point
                    sngTransfer = PixelsToTwipsX(.Width) - 500
                    intRowPattern = 1
                    sngCellWidth = (PixelsToTwipsX(.Width) - 500) / 8

                Case EnumTypeOfPerioRegistration.op4Point
                    sngTransfer = (PixelsToTwipsX(.Width) - 500) / 2
                    intRowPattern = 2
                    sngCellWidth = (PixelsToTwipsX(.Width) - 500) / 15

                Case Else
                    sngTransfer = (PixelsToTwipsX(.Width) - 500) / 3
                    intRowPattern = 3
                    sngCellWidth = (PixelsToTwipsX(.Width) - 500) / 22

            End Select

            intPocket = intStart

            For i = 1 To intRowPattern

                'Chart
                sngStartX = 250 + sngTransfer / 2 + sngTransfer * (i - 1) - (sngCellWidth * 3)
                'Varje gång nya rader ska målas tvingas man börja om vald sträcka ska målas upprepande gånger
                sngDistanceCell = sngStartX + sngCellWidth

                ' The left label is placed at textWidth plus constSngSpace before the first cell
                ' of group 1.
                If i = 1 Then DrawParodString(Ret, prtFont, Drawing.Color.Black, sngStartX - textWidth - constSngSpace, sngBeginY)
                For intCell = 1 To 6

                    'Check for empty cells
                    Select Case strValue(6, intPocket + intCell - 1)

                        Case "-", "X"

                        Case Else
                            DrawParodRectangleFilled(sngStartX, sngBeginY, sngDistanceCell, sngBeginY + sngCellHeight, ColorTranslator.FromOle(Me.ToothHistoryBackColourCells))

                            ' After the border, any non-empty value is printed near the middle of
                            ' the cell: the cell midpoint minus textWidth/3.5, at the row top.
                            DrawParodRectangle(sngStartX, sngBeginY, sngDistanceCell, sngBeginY + sngCellHeight, 1)

                            'Paint letter
                            If strValue(6, intPocket + intCell - 1) <> "" Then DrawParodString(strValue(6, intPocket + intCell - 1), prtFont, Drawing.Color.Black, sngStartX + (sngDistanceCell - sngStartX) / 2 - textWidth / 3.5, sngBeginY)

                    End Select

                    ' This gives the same stride-6 column walk as the other rows.
                    intPocket += 5

                    'Alter X-Pos to new currently costpos is old costpos...
                    sngStartX = sngDistanceCell
                    'and costpos is = costpos + costWidth
                    sngDistanceCell = sngStartX + sngCellWidth

                Next

                ' The right label goes after the last cell of the last group only.
                If i = intRowPattern Then DrawParodString(Ret, prtFont, Drawing.Color.Black, sngDistanceCell + constSngSpace - sngCellWidth, sngBeginY)
                intPocket = i + intStart

            Next


        End With

        prtFont.Dispose()

        ' Moves down one cell height for the next row.
        sngBeginY += sngCellHeight

    End Sub

    ''' <summary>
    ''' Prints one surface name above each group for the given tooth and row, using the same group
    ''' midpoints as the cell painters. It then moves sngBeginY down by one and a quarter text
    ''' heights.
    ''' </summary>
    Private Sub PrintSurfacesToothHistory(ByRef sngBeginY As Single, intToothNr As Short, intRow As Short)

        Dim i As Short
        Dim intX As Single
        Dim sngPosX As Single
        Dim sngColWidth As Single
        ' strSurface receives an array with one name per group, so its length always matches the
        ' intRowPattern set in the same branch. The printing loop relies on this when it indexes i
        ' - 1.
        Dim strSurface As Object = Nothing

        Dim prtFont As System.Drawing.Font
        Dim intRowPattern As Short

        'Font que
        prtFont = New System.Drawing.Font(strFontFamily, 9, FontStyle.Regular)


        'Check registration Type
        With picParod

            Select Case TypeOfRegistration
                Case EnumTypeOfPerioRegistration.op2Point
                    'Define patterns for upper and lower, front and back bite, these codes (for pockets) need to be added to your enumerator later on...
                    Select Case intRow
                        Case 1
                            Select Case intToothNr
                                ' Tooth numbers 11–18 and 21–28 use GetSurfaceName with last
                                ' argument 18; every other tooth number uses 48.
                                Case 11 To 18, 21 To 28
                                    strSurface = {GetSurfaceName(EnumExamine.opExPocket, 1, 1, 18)}
                                Case Else
                                    strSurface = {GetSurfaceName(EnumExamine.opExPocket, 1, 4, 48)}
                            End Select

                        Case Else
                            Select Case intToothNr
                                Case 11 To 18, 21 To 28
                                    strSurface = {GetSurfaceName(EnumExamine.opExPocket, 1, 2, 18)}
                                Case Else
                                    strSurface = {GetSurfaceName(EnumExamine.opExPocket, 2, 3, 48)}
                            End Select
                    End Select

                    ' sngColWidth equals the painters' group width here (the whole usable width
                    ' for one group), so the names sit over the cell groups.
                    sngColWidth = (PixelsToTwipsX(.Width) - 500)
                    intRowPattern = 1
                    sngPosX = (PixelsToTwipsX(.Width) - 500) / 8

                Case EnumTypeOfPerioRegistration.op4Point
                    Select Case intRow
                        Case 1
                            Select Case intToothNr
                                Case 11 To 18, 21 To 28
                                    strSurface = {GetSurfaceName(EnumExamine.opExPocket, 1, 1, 18), GetSurfaceName(EnumExamine.opExPocket, 2, 1, 18)}
                                Case Else
                                    strSurface = {GetSurfaceName(EnumExamine.opExPocket, 1, 3, 48), GetSurfaceName(EnumExamine.opExPocket, 1, 4, 48)}
                            End Select

                        Case Else
                            Select Case intToothNr
                                Case 11 To 18, 21 To 28
                                    strSurface = {GetSurfaceName(EnumExamine.opExPocket, 1, 2, 18), GetSurfaceName(EnumExamine.opExPocket, 2, 4, 18)}
                                Case Else
                                    strSurface = {GetSurfaceName(EnumExamine.opExPocket, 2, 3, 48), GetSurfaceName(EnumExamine.opExPocket, 2, 4, 48)}
                            End Select

                    End Select

                    sngColWidth = (PixelsToTwipsX(.Width) - 500) / 2
                    intRowPattern = 2
                    sngPosX = (PixelsToTwipsX(.Width) - 500) / 15

                Case Else
                    'op6Points, standard
                    Select Case intRow
                        Case 1
                            Select Case intToothNr
                                Case 11 To 18, 21 To 28
                                    strSurface = {GetSurfaceName(EnumExamine.opExPocket, 1, 1, 18), GetSurfaceName(EnumExamine.opExPocket, 2, 1, 18), GetSurfaceName(EnumExamine.opExPocket, 3, 1, 18)}
                                Case Else
                                    strSurface = {GetSurfaceName(EnumExamine.opExPocket, 1, 4, 48), GetSurfaceName(EnumExamine.opExPocket, 2, 4, 48), GetSurfaceName(EnumExamine.opExPocket, 3, 4, 48)}
                            End Select

                        Case Else
                            Select Case intToothNr
                                Case 11 To 18, 21 To 28
                                    strSurface = {GetSurfaceName(EnumExamine.opExPocket, 1, 2, 18), GetSurfaceName(EnumExamine.opExPocket, 2, 2, 18), GetSurfaceName(EnumExamine.opExPocket, 3, 2, 18)}
                                Case Else
                                    strSurface = {GetSurfaceName(EnumExamine.opExPocket, 1, 3, 48), GetSurfaceName(EnumExamine.opExPocket, 2, 3, 48), GetSurfaceName(EnumExamine.opExPocket, 3, 3, 48)}
                            End Select

                    End Select

                    sngColWidth = (PixelsToTwipsX(.Width) - 500) / 3
                    intRowPattern = 3
                    sngPosX = (PixelsToTwipsX(.Width) - 500) / 22

            End Select

            'Print the registration pockets for each surface
            For i = 1 To intRowPattern

                ' Gives the group midpoint 250 + half a column + the preceding columns. With
                ' usable width 6600 and three columns, the names centre near 1350, 3550 and 5750.
                intX = 250 + (sngColWidth) / 2 + (sngColWidth * (i - 1))
                ' Shifting left by textWidth/3.5 roughly centres short names on the midpoint.
                DrawParodString(strSurface(i - 1), prtFont, Drawing.Color.Black, intX - textWidth / 3.5, sngBeginY)
            Next

            ' The step down is the same for every registration type, one and a quarter text
            ' heights.
            sngBeginY += textHeight * 1.25
            prtFont.Dispose()

        End With

    End Sub

    ''' <summary>
    ''' Draws the pocket-depth row from row 9 of strValue as bar charts. Each bar rises from the
    ''' cell bottom in proportion to the value, over quarter gridlines labelled 9, 6 and 3, and each
    ''' cell gets its number 1–6 printed underneath.
    ''' </summary>
    Private Sub PaintGraphicPocketToothHistory(ByRef sngBeginY As Single, sngCellWidth As Single, sngCellHeight As Single, ByRef strValue(,) As String, intStart As Short)

        'Deklarera variabler
        Dim sngTransfer As Single
        Dim intCell, intPocket As Short
        Dim sngDistanceCell As Single
        Dim sngStartX As Single

        Dim i, intRowPattern As Short

        ' textWidthAssist holds the space taken by the pocket numbers under the cells. It is set
        ' only when a cell is drawn, so if every cell is skipped it stays 0 and the row advances
        ' by the cell height alone.
        Dim textWidthAssist As Single
        Dim BleedingHeight As Single
        Dim prtFont As System.Drawing.Font

        'Strecken
        'Rita från X-Pos 250
        With picParod

            prtFont = New System.Drawing.Font(strFontFamily, 9, FontStyle.Regular)

            'Hitta bredden på de olika raderna beroende på antal rader för registreringstyp
            Select Case TypeOfRegistration

                Case EnumTypeOfPerioRegistration.op2Point
                    sngTransfer = PixelsToTwipsX(.Width) - 500
                    intRowPattern = 1
                    sngCellWidth = (PixelsToTwipsX(.Width) - 500) / 8

                Case EnumTypeOfPerioRegistration.op4Point
                    sngTransfer = (PixelsToTwipsX(.Width) - 500) / 2
                    intRowPattern = 2
                    sngCellWidth = (PixelsToTwipsX(.Width) - 500) / 15

                Case Else
                    sngTransfer = (PixelsToTwipsX(.Width) - 500) / 3
                    intRowPattern = 3
                    sngCellWidth = (PixelsToTwipsX(.Width) - 500) / 22

            End Select

            ' Uses the same interleaved stride-6 column walk as the other rows.
            intPocket = intStart

            For i = 1 To intRowPattern

                'Chart
                sngStartX = 250 + sngTransfer / 2 + sngTransfer * (i - 1) - (sngCellWidth * 3)
                'Varje gång nya rader ska målas tvingas man börja om vald sträcka ska målas upprepande gånger
                sngDistanceCell = sngStartX + sngCellWidth

                For intCell = 1 To 6

                    'Check for empty cells
                    Select Case strValue(9, intPocket + intCell - 1)

                        Case "-", "X"

                        Case Else

                            ' Only the background is filled here; the bar, border and gridlines
                            ' are drawn over it afterwards.
                            DrawParodRectangleFilled(sngStartX, sngBeginY, sngDistanceCell, sngBeginY + sngCellHeight, ColorTranslator.FromOle(Me.ToothHistoryBackColourCells))

                            ' Bar height is (cellHeight - 15)/12 per unit. A 615-twip cell gives
                            ' 50 per unit, so a value of 4 draws a 200-twip bar and 12 fills to 15
                            ' twips below the top. The bar starts 15 twips in from the left edge.
                            If Val(strValue(9, intPocket + intCell - 1)) <> 0 Then
                                'Bleeding   /*     / 9cm = pocket summa * 2 (+ luft)
                                BleedingHeight = ((sngCellHeight - 15) / 12) * Val((strValue(9, intPocket + intCell - 1)))
                                DrawParodRectangleFilled(sngStartX + 15, sngBeginY + sngCellHeight - BleedingHeight, sngDistanceCell, sngBeginY + sngCellHeight, ColorTranslator.FromOle(Me.ToothHistoryTextColour))
                            End If

                            'Draw Rectangle

                            DrawParodRectangle(sngStartX, sngBeginY, sngDistanceCell, sngBeginY + sngCellHeight, 1)
                            ' These three lines sit at one, two and three quarters of the cell
                            ' height and are labelled 9, 6 and 3 by the scale numbers.
                            DrawParodLine(sngStartX, sngBeginY + sngCellHeight / 4, sngDistanceCell, sngBeginY + sngCellHeight / 4, 1)
                            DrawParodLine(sngStartX, sngBeginY + sngCellHeight / 4 * 2, sngDistanceCell, sngBeginY + sngCellHeight / 4 * 2, 1)
                            DrawParodLine(sngStartX, sngBeginY + sngCellHeight / 4 * 3, sngDistanceCell, sngBeginY + sngCellHeight / 4 * 3, 1)

                            'Draw Numbers
                            Select Case i
                                ' Case 1 is tested before Case intRowPattern, so with a single
                                ' group only Case 1 runs. That is why it checks intRowPattern = 1
                                ' itself to draw the right-hand scale as well.
                                Case 1
                                    If intCell = 1 Then
                                        ' The left scale is drawn 150 twips before the first cell,
                                        ' with each number centred on its gridline. It appears
                                        ' only if that first cell is not skipped.
                                        DrawParodString("9", prtFont, Drawing.Color.Black, sngStartX - 150, sngBeginY + sngCellHeight / 4 - textHeight / 2)
                                        DrawParodString("6", prtFont, Drawing.Color.Black, sngStartX - 150, sngBeginY + (sngCellHeight / 4 * 2) - textHeight / 2)
                                        DrawParodString("3", prtFont, Drawing.Color.Black, sngStartX - 150, sngBeginY + (sngCellHeight / 4 * 3) - textHeight / 2)
                                    End If

                                    If intRowPattern = 1 Then
                                        If intCell = 6 Then
                                            DrawParodString("9", prtFont, Drawing.Color.Black, sngDistanceCell + 25, sngBeginY + sngCellHeight / 4 - textHeight / 2)
                                            DrawParodString("6", prtFont, Drawing.Color.Black, sngDistanceCell + 25, sngBeginY + (sngCellHeight / 4 * 2) - textHeight / 2)
                                            DrawParodString("3", prtFont, Drawing.Color.Black, sngDistanceCell + 25, sngBeginY + (sngCellHeight / 4 * 3) - textHeight / 2)
                                        End If
                                    End If

                                ' For two or three groups, the right-hand scale is drawn 25 twips
                                ' past the sixth cell of the last group. It is likewise skipped if
                                ' that cell holds "-" or "X".
                                Case intRowPattern

                                    If intCell = 6 Then
                                        DrawParodString("9", prtFont, Drawing.Color.Black, sngDistanceCell + 25, sngBeginY + sngCellHeight / 4 - textHeight / 2)
                                        DrawParodString("6", prtFont, Drawing.Color.Black, sngDistanceCell + 25, sngBeginY + (sngCellHeight / 4 * 2) - textHeight / 2)
                                        DrawParodString("3", prtFont, Drawing.Color.Black, sngDistanceCell + 25, sngBeginY + (sngCellHeight / 4 * 3) - textHeight / 2)
                                    End If

                            End Select

                            'Print pocket nr
                            textWidthAssist = textHeight
                            ' Prints the cell position 1–6, not the pocket value, centred under
                            ' the cell at its bottom edge.
                            DrawParodString(intCell, prtFont, Drawing.Color.Black, sngStartX + (sngDistanceCell - sngStartX) / 2 - textWidth / 6, sngBeginY + sngCellHeight)

                    End Select

                    ' Advances the column and X position even for skipped cells so later cells
                    ' keep their places.
                    intPocket += 5

                    'Alter X-Pos to new currently costpos is old costpos...
                    sngStartX = sngDistanceCell
                    'and costpos is = costpos + costWidth
                    sngDistanceCell = sngStartX + sngCellWidth

                Next
                ' The next group begins one column right of intStart plus the groups already
                ' drawn.
                intPocket = i + intStart

            Next


        End With

        prtFont.Dispose()

        ' Moves down past the cells and, when any cell was drawn, past one text height of pocket
        ' numbers.
        sngBeginY += sngCellHeight + textWidthAssist

    End Sub

End Class
