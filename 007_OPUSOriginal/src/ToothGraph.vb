' Draws one jaw's chart as 16 tooth zones side by side, each split into an upper and a lower half
' that hold a scaled tooth image, a millimetre grid and a filled line graph of pocket values.
' Assigning GraphArea runs RecalculateParts, which splits the area and derives the zone edges, the
' pixels-per-millimetre scale, the grid line count and both gum levels. Paint then sizes the tooth
' images and, when width is the limit, re-derives the scale and gum levels through
' AdjustHelplinesPresetValues. It clears the area, draws each zone's frame, grid and image, and
' overlays the pocket graphs last. StatusData, the current rows and the previous rows must all be
' set before Paint, because the pocket drawing reads every one of them.
Imports System.Drawing.Drawing2D
Imports OPUS.Original.GraphUtils
Imports System.Collections.Generic

Partial Friend Class ToothGraph

    ''' <summary>
    ''' A filled quadrilateral between two consecutive graph points and their drops onto the zero
    ''' line. GetPoints returns start, end, endZero, startZero, which walks the outline in order so
    ''' the polygon never crosses itself.
    ''' </summary>
    Public Structure Segment
        Private _start As PointF
        Private _end As PointF
        Private _startZero As PointF
        Private _endZero As PointF
        Private _color As Color

        ''' <summary>
        ''' endZero comes before startZero in the parameter list to match the corner order that
        ''' GetPoints returns.
        ''' </summary>
        Public Sub New(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal endZero As PointF, ByVal startZero As PointF, ByVal color As Color)
            _start = startPoint
            _end = endPoint
            _endZero = endZero
            _startZero = startZero
            _color = color
        End Sub

        Public Function Color() As Color

            Return _color

        End Function

        Public Function GetPoints() As PointF()
            Return New PointF() {_start, _end, _endZero, _startZero}
        End Function
    End Structure

    ''' <summary>
    ''' Holds the height already reduced by one pixel in the GraphArea setter.
    ''' </summary>
    Private _graphArea As RectangleF
    Private _isUpperJaw As Boolean
    Private _showPreviousPocketValues As Boolean
    Private _statusData As String()
    Private _pocketValuesUpperRow As Integer()
    Private _pocketValuesLowerRow As Integer()
    Private _previousPocketValuesUpperRow As Integer()
    Private _previousPocketValuesLowerRow As Integer()

    ''' <summary>
    ''' Set on each Paint from the 102x217 base image size times the fitting scale, and read by
    ''' AdjustHelplinesPresetValues and the projection drawers.
    ''' </summary>
    Private _destinationImageWidth As Single
    Private _destinationImageHeight As Single
    Private _upperPart As RectangleF
    Private _lowerPart As RectangleF
    ''' <summary>
    ''' Width of one of the 16 tooth zones.
    ''' </summary>
    Private _dividerDistance As Single
    Private _upperGumLevelY As Single
    Private _lowerGumLevelY As Single
    ''' <summary>
    ''' Pixels per millimetre. RecalculateParts maps 28 mm onto the height of one half, and Paint
    ''' may replace this value through AdjustHelplinesPresetValues.
    ''' </summary>
    Private _yOneMmInPixels As Single
    ''' <summary>
    ''' Holds 18 slots, of which RecalculateParts fills 0 to 16. Slot i is the left edge of zone i
    ''' and slot i+1 is its right edge.
    ''' </summary>
    Private ReadOnly _verticalDividerpositions(17) As Single
    Private Const UpperPartFraction As Single = 0.5
    Private Const LowerPartFraction As Single = 0.5
    ''' <summary>
    ''' The gum line sits at 70% of each half's height for the upper jaw and at 30% for the lower,
    ''' leaving room in the direction the graph grows.
    ''' </summary>
    Private Const UpperJawZeroLevel As Single = 0.7
    Private Const LowerJawZeroLevel As Single = 0.3
    ''' <summary>
    ''' The default of 7 is overwritten by RecalculateParts according to the available pixels per
    ''' millimetre.
    ''' </summary>
    Private NumberOfGridLines As Integer = 7

    Public Property PocketValuesUpperRow() As Integer()
        Get
            Return _pocketValuesUpperRow
        End Get
        Set(ByVal Value As Integer())
            _pocketValuesUpperRow = Value
        End Set
    End Property

    Public Property PocketValuesLowerRow() As Integer()
        Get
            Return _pocketValuesLowerRow
        End Get
        Set(ByVal Value As Integer())
            _pocketValuesLowerRow = Value
        End Set
    End Property

    Public Property PreviousPocketValuesUpperRow() As Integer()
        Get
            Return _previousPocketValuesUpperRow
        End Get
        Set(ByVal Value As Integer())
            _previousPocketValuesUpperRow = Value
        End Set
    End Property

    Public Property PreviousPocketValuesLowerRow() As Integer()
        Get
            Return _previousPocketValuesLowerRow
        End Get
        Set(ByVal Value As Integer())
            _previousPocketValuesLowerRow = Value
        End Set
    End Property

    Public Property GraphArea() As RectangleF
        Get
            Return Me._graphArea
        End Get
        Set(ByVal Value As RectangleF)
            Me._graphArea = Value
            ' The stored area is one pixel shorter than the value assigned, so GraphArea reads
            ' back one less in height, and the parts are derived from the shortened height.
            Me._graphArea.Height -= 1
            ' Gum levels depend on _isUpperJaw, and the IsUpperJaw setter does not recompute them,
            ' so set IsUpperJaw before GraphArea.
            RecalculateParts(Me._graphArea)
        End Set
    End Property

    Public Property ShowPreviousPocketValues() As Boolean
        Get
            Return Me._showPreviousPocketValues
        End Get
        Set(ByVal Value As Boolean)
            Me._showPreviousPocketValues = Value
        End Set
    End Property

    Public Property IsUpperJaw() As Boolean
        Get
            Return Me._isUpperJaw
        End Get
        Set(ByVal Value As Boolean)
            Me._isUpperJaw = Value
        End Set
    End Property

    Public Property StatusData() As String()
        Get
            Return _statusData
        End Get
        Set(ByVal Value As String())
            _statusData = Value
        End Set
    End Property

    Public Sub New(ByVal isUpperJaw As Boolean)
        Me._isUpperJaw = isUpperJaw
    End Sub

    Private Sub RecalculateParts(ByVal totalArea As RectangleF)
        Dim upperPartHeight As Single = UpperPartFraction * totalArea.Height

        Me._upperPart = New RectangleF(totalArea.Left, totalArea.Top, totalArea.Width, upperPartHeight)

        ' The lower part takes whatever height remains below the upper part, so the two halves
        ' together cover the whole area exactly.
        Me._lowerPart = New RectangleF(totalArea.Left, Me._upperPart.Bottom, totalArea.Width, totalArea.Bottom - Me._upperPart.Bottom)

        ' The area is divided into 16 equal zones; for example, a width of 800 gives 50 px per
        ' zone, with edges at Left, Left+50 and so on up to Left+800.
        Me._dividerDistance = totalArea.Width / 16
        For i As Integer = 0 To 16
            Me._verticalDividerpositions(i) = totalArea.Location.X + i * Me._dividerDistance
        Next

        ' With an upper half 200 px tall this gives 7.14 px/mm, which the last branch rounds to 7
        ' and pairs with 7 grid lines. With a half 56 px tall it gives 2.0 and 3 lines.
        Me._yOneMmInPixels = Me._upperPart.Height / 28
        If Me._yOneMmInPixels <= 1.5 Then
            Me.NumberOfGridLines = 2
        ElseIf Me._yOneMmInPixels <= 2.0 Then
            Me.NumberOfGridLines = 3
        ElseIf Me._yOneMmInPixels <= 3.0 Then
            Me.NumberOfGridLines = 4
        Else
            ' Only scales above 3 px/mm are rounded, so small scales keep their fraction and grid
            ' spacing stays proportional.
            Me._yOneMmInPixels = CSng(Math.Round(Me._yOneMmInPixels))
            Me.NumberOfGridLines = 7
        End If

        ' Calculate upper and lower gum levels
        Dim zeroLevelY As Single
        If Me._isUpperJaw Then
            zeroLevelY = UpperJawZeroLevel
        Else
            zeroLevelY = LowerJawZeroLevel
        End If

        ' For example, an upper jaw whose upper part has top 0 and height 200 gets its upper gum
        ' line at 0 + 0.7 * 200 = 140.
        Me._upperGumLevelY = Me._upperPart.Top + (zeroLevelY * Me._upperPart.Height)
        Me._lowerGumLevelY = Me._lowerPart.Top + (zeroLevelY * Me._lowerPart.Height)
    End Sub

    Public ReadOnly Property UpperGumLevelY() As Single
        Get
            Return _upperGumLevelY
        End Get
    End Property

    Public ReadOnly Property LowerGumLevelY() As Single
        Get
            Return _lowerGumLevelY
        End Get
    End Property

    Public ReadOnly Property YOneMmInPixels() As Single
        Get
            Return _yOneMmInPixels
        End Get
    End Property


    ''' <summary>
    ''' Runs when the tooth image is narrower than its half, so the grid and graph are aligned with
    ''' the image, which is centred vertically in each half. For an image 150 px tall, px/mm becomes
    ''' round(150/28) = 5, and the gum levels are placed relative to the image's top rather than the
    ''' half's top. NumberOfGridLines is left as RecalculateParts set it.
    ''' </summary>
    Private Sub AdjustHelplinesPresetValues()
        Me._yOneMmInPixels = CSng(Math.Round(Me._destinationImageHeight / 28.0F))

        Dim zeroLevelY As Single
        If Me._isUpperJaw Then
            zeroLevelY = UpperJawZeroLevel
        Else
            zeroLevelY = LowerJawZeroLevel
        End If

        ' This margin matches the posY centring used in the projection drawers, so the gum line
        ' lands at the same fraction of the image in both halves.
        Dim marginY As Single = Me._upperPart.Top + (Me._upperPart.Height - Me._destinationImageHeight) / 2
        Me._upperGumLevelY = marginY + (zeroLevelY * Me._destinationImageHeight)
        marginY = Me._lowerPart.Top + (Me._lowerPart.Height - Me._destinationImageHeight) / 2
        Me._lowerGumLevelY = marginY + (zeroLevelY * Me._destinationImageHeight)
    End Sub

    ''' <summary>
    ''' Returns a new bitmap in which every pixel with any nonzero red, green or blue becomes mid
    ''' grey (128,128,128), while pure black pixels stay black. Alpha is kept unchanged. The work is
    ''' pixel by pixel, so its cost grows with the image area, and the callers dispose the result
    ''' through Using.
    ''' </summary>
    Private Function GetDarkGreyImage(ByVal colorImage As Image) As Image
        Dim greyImage As Bitmap = New Bitmap(colorImage)
        Dim oldColor As Color
        Dim newRed, newGreen, newBlue As Integer
        Dim y As Integer
        Dim x As Integer
        For x = 0 To greyImage.Width - 1
            For y = 0 To greyImage.Height - 1
                oldColor = greyImage.GetPixel(x, y)
                ' These conversions only widen the 0 to 255 byte channels; the values themselves
                ' are not changed.
                newRed = Convert.ToInt16(oldColor.R)
                newGreen = Convert.ToInt16(oldColor.G)
                newBlue = Convert.ToInt16(oldColor.B)

                If newRed > 0 OrElse newGreen > 0 OrElse newBlue > 0 Then
                    newRed = 128
                    newGreen = 128
                    newBlue = 128
                End If

                Dim newColor As Color = Color.FromArgb(CInt(oldColor.A), newRed, newGreen, newBlue)
                greyImage.SetPixel(x, y, newColor)
            Next
        Next

        Return greyImage
    End Function




    Private Sub DrawLinesAndFrame(ByVal parentControlGraphics As Graphics, ByVal zoneIndex As Integer, ByVal projectionArea As RectangleF, ByVal isUpperPart As Boolean, ByVal missingOrExtractedToday As Boolean)
        ' Parameter "missingOrExtractedToday" is set to True, if the tooth is missing OR if it was extracted today.
        ' Parameter "missingOrExtractedToday" is set to False, if the tooth is present OR it was extracted in a previous reading.

        Dim zoneWidth As Single = Me._verticalDividerpositions(zoneIndex + 1) - Me._verticalDividerpositions(zoneIndex)

        If missingOrExtractedToday Then
            'light yellow background to draw attention 
            parentControlGraphics.FillRectangle(Brushes.LightYellow, Me._verticalDividerpositions(zoneIndex), projectionArea.Y, zoneWidth, projectionArea.Height)
        End If

        'draw frame around the zone 
        parentControlGraphics.DrawRectangle(Pens.Gray, Me._verticalDividerpositions(zoneIndex), projectionArea.Y, zoneWidth, projectionArea.Height) 'draw rectangle

        ' The grid always spans 12 mm, and the spacing is 12 divided by (lines - 1). That gives 2
        ' mm for 7 lines, 4 mm for 4, 6 mm for 3 and 12 mm for 2, each dividing evenly.
        Dim distanceBetweenGridLines As Integer = CType(4 * 3 / (Me.NumberOfGridLines - 1), Integer)
        'draw horizontal lines = gridlines
        Dim gumLevelY As Single
        If isUpperPart Then
            gumLevelY = Me._upperGumLevelY
        Else
            gumLevelY = Me._lowerGumLevelY
        End If

        Dim gumLevelLeft As PointF = New PointF(Me._verticalDividerpositions(zoneIndex), gumLevelY)
        Dim gumLevelRight As PointF = New PointF(Me._verticalDividerpositions(zoneIndex + 1), gumLevelY)

        Dim redGridLinePen As Pen = New Pen(Color.Gray)
        ' The grid direction follows the jaw rather than isUpperPart: for the upper jaw, the lines
        ' in both halves step upward (decreasing y) from the gum level.
        If Me._isUpperJaw Then
            For lineNumber As Integer = 0 To Me.NumberOfGridLines - 1
                Dim pointLeft As PointF = New PointF(gumLevelLeft.X, gumLevelLeft.Y - (lineNumber * distanceBetweenGridLines * Me._yOneMmInPixels))
                Dim pointRight As PointF = New PointF(gumLevelRight.X, gumLevelRight.Y - (lineNumber * distanceBetweenGridLines * Me._yOneMmInPixels))
                ' A line more than 3 mm from the gum level switches the shared pen to red at width
                ' 2. Offsets only grow, so every later line stays red too; with 7 lines, those at
                ' 0 and 2 mm are gray and those from 4 to 12 mm are red.
                If (lineNumber * distanceBetweenGridLines) > 3 Then
                    redGridLinePen.Color = Color.Red
                    redGridLinePen.Width = 2
                End If
                parentControlGraphics.DrawLine(redGridLinePen, pointLeft, pointRight)
            Next
        Else
            For lineNumber As Integer = 0 To Me.NumberOfGridLines - 1
                Dim pointLeft As PointF = New PointF(gumLevelLeft.X, gumLevelLeft.Y + (lineNumber * distanceBetweenGridLines * Me._yOneMmInPixels))
                Dim pointRight As PointF = New PointF(gumLevelRight.X, gumLevelRight.Y + (lineNumber * distanceBetweenGridLines * Me._yOneMmInPixels))
                If (lineNumber * distanceBetweenGridLines) > 3 Then
                    redGridLinePen.Color = Color.Red
                    redGridLinePen.Width = 2
                End If
                parentControlGraphics.DrawLine(redGridLinePen, pointLeft, pointRight)
            Next
        End If
        redGridLinePen.Dispose()
    End Sub

    ''' <summary>
    ''' Fills one run of segments and, when previous values are shown, draws a white 2 px line from
    ''' previous point i to i+1 over each one. Both lists are built in step, with points.Count - 1
    ''' segments, so index i+1 stays in range.
    ''' </summary>
    Private Sub DrawSegments(ByVal points As List(Of PointF), ByVal previousPoints As List(Of PointF), ByVal graphics As Graphics, ByVal zeroLine As Single, ByVal redLevelY As Single, ByVal isUpper As Boolean)
        Dim segments As List(Of Segment) = Me.GenerateSegments(points, zeroLine, redLevelY, isUpper)

        Dim newPen As New Pen(Color.White, 2)
        For i As Integer = 0 To segments.Count - 1
            If Not _showPreviousPocketValues Then
                Me.DrawSegment(segments(i), graphics)
            Else
                Me.DrawSegment(segments(i), graphics)
                graphics.DrawLine(newPen, New PointF(previousPoints(i).X, previousPoints(i).Y), New PointF(previousPoints(i + 1).X, previousPoints(i + 1).Y)) 'draw rectangle
            End If

        Next
        newPen.Dispose()
    End Sub

    ''' <summary>
    ''' The path, brush and segment colour are local, so each segment is filled independently with
    ''' its own alpha.
    ''' </summary>
    Private Sub DrawSegment(ByVal segment As Segment, ByVal graphics As Graphics)
        Dim path As New GraphicsPath()
        path.AddPolygon(segment.GetPoints)
        Dim fillBrush As New SolidBrush(segment.Color)
        graphics.FillPath(fillBrush, path)
        fillBrush.Dispose()
        path.Dispose()

    End Sub


    ''' <summary>
    ''' Each consecutive pair of points forms one quadrilateral down to zeroLine, filled blue at
    ''' alpha 160. For example, (10,100) and (20,80) with zeroLine 120 give the corners (10,100),
    ''' (20,80), (20,120), (10,120). Fewer than two points produce no segments.
    ''' </summary>
    Private Function GenerateSegments(ByVal points As List(Of PointF), ByVal zeroLine As Single, ByVal redLevelY As Single, ByVal isUpper As Boolean) As List(Of Segment)
        Dim segments As New List(Of Segment)
        Dim fillColor As Color = Color.FromArgb(160, Color.Blue)
        For i As Integer = 0 To points.Count - 2
            segments.Add(New Segment(points(i), points(i + 1), New PointF(points(i + 1).X, zeroLine) _
                                     , New PointF(points(i).X, zeroLine), fillColor))
        Next

        Return segments
    End Function

    Private Sub DrawPocketLineGraphs(ByVal parentControlGraphics As Graphics)

        ' Anti-aliasing is turned on only for the graph fills and lines; the caller's smoothing
        ' mode is restored afterwards.
        Dim origSmoothMode As SmoothingMode = parentControlGraphics.SmoothingMode
        parentControlGraphics.SmoothingMode = SmoothingMode.AntiAlias

        Dim missingTeeth As Boolean() = Me.SetupMissingTeeth()

        'the beginning position of the according area within _statusData
        Dim statusPos As Integer = IIf(_isUpperJaw, 1, 17)


        'it seems to be that if their value is 16,32 or 48, the length of both pocketvalues rows is dependent. Thus: if one is 16, all are
        Dim valuesPerTooth As Integer = 1
        ' The number of values per tooth is taken from the upper row's length alone, and the lower
        ' row is read with the same layout. Any length other than 16, 32 or 48 keeps 1; for
        ' example, 48 values give 3 per tooth.
        Select Case Me.PocketValuesUpperRow.Length
            Case 16
                valuesPerTooth = 1
            Case 32
                valuesPerTooth = 2
            Case 48
                valuesPerTooth = 3
        End Select

        ' Both rows share the same missing-teeth table and status offset, so a tooth's gap appears
        ' in both halves. Each row is drawn from its own gum level.
        Call DrawPocketLineGraphRow(parentControlGraphics, valuesPerTooth, missingTeeth, statusPos, Me._upperGumLevelY, _
                           Me._pocketValuesUpperRow, Me._previousPocketValuesUpperRow)
        Call DrawPocketLineGraphRow(parentControlGraphics, valuesPerTooth, missingTeeth, statusPos, Me._lowerGumLevelY, _
                           Me._pocketValuesLowerRow, Me._previousPocketValuesLowerRow)

        parentControlGraphics.SmoothingMode = origSmoothMode
    End Sub

    ''' <summary>
    ''' Builds one polyline for each run of adjacent present teeth. A missing tooth ends the run, so
    ''' the graph shows a gap there. Each run is drawn as soon as its last tooth is reached, and
    ''' then the point lists start empty again.
    ''' </summary>
    Private Sub DrawPocketLineGraphRow(ByVal parentControlGraphics As Graphics, ByVal valuesPerTooth As Integer, ByVal missingTeeth As Boolean(), _
                                       ByVal statusOffset As Integer, ByVal levelY As Single, _
                                       ByVal PocketValuesRow As Integer(), ByVal PreviousPocketValuesRow As Integer())
        Dim points As New List(Of PointF)
        Dim previousPoints As New List(Of PointF)
        ' Splits each zone into equal sub-steps, one per value.
        Dim dividerDistance As Single = Me._dividerDistance / valuesPerTooth
        Dim yDirection As Integer = If(Me._isUpperJaw, -1, 1) 'yDirection= -1 means, draw upwards (against y-axis)
        For toothNo As Integer = 0 To 15
            If missingTeeth(statusOffset + toothNo) Then
                'if tooth is missing, skip it
                Continue For
            End If
            ' Samples sit at the centres of the sub-steps; with a zone of 48 and 3 values, the
            ' sub-step is 16 and samples fall at the zone's left edge +8, +24 and +40.
            Dim anchorPointX As Single = Me._verticalDividerpositions(toothNo) + (dividerDistance / 2)
            Dim i As Integer 'iterator

            'first point on the left edge of the graph area
            If toothNo = 0 OrElse (toothNo > 0 AndAlso missingTeeth(statusOffset + toothNo - 1)) Then
                ' A run starts with an extra point on the zone's left edge at the tooth's first
                ' value, so the fill reaches the zone border. A value of 4 at 7 px/mm on the upper
                ' jaw sits at levelY - 28.
                previousPoints.Add(New PointF(Me._verticalDividerpositions(toothNo), levelY + yDirection * (PreviousPocketValuesRow(toothNo * valuesPerTooth) * Me._yOneMmInPixels)))
                points.Add(New PointF(Me._verticalDividerpositions(toothNo), levelY + yDirection * (PocketValuesRow(toothNo * valuesPerTooth) * Me._yOneMmInPixels)))
            End If

            For i = 0 To valuesPerTooth - 1
                ' point added on left side of tooth
                previousPoints.Add(New PointF(anchorPointX + i * dividerDistance, levelY + yDirection * (PreviousPocketValuesRow(i + toothNo * valuesPerTooth) * Me._yOneMmInPixels)))
                points.Add(New PointF(anchorPointX + i * dividerDistance, levelY + yDirection * (PocketValuesRow(i + toothNo * valuesPerTooth) * Me._yOneMmInPixels)))
            Next

            'last point on the right edge of the graph area
            If toothNo = 15 OrElse (toothNo < 15 AndAlso missingTeeth(statusOffset + toothNo + 1)) Then
                ' A run ends with an extra point on the right zone edge at the tooth's last value.
                ' The fill's zero line is the gum level itself, and the red level passed along
                ' lies 3 mm beyond it, less 0.01 px.
                previousPoints.Add(New PointF(Me._verticalDividerpositions(toothNo + 1), levelY + yDirection * (PreviousPocketValuesRow((valuesPerTooth - 1) + toothNo * valuesPerTooth) * Me._yOneMmInPixels)))
                points.Add(New PointF(Me._verticalDividerpositions(toothNo + 1), levelY + yDirection * (PocketValuesRow((valuesPerTooth - 1) + toothNo * valuesPerTooth) * Me._yOneMmInPixels)))
                Me.DrawSegments(points, previousPoints, parentControlGraphics, levelY, levelY + yDirection * (3 * Me._yOneMmInPixels) - 0.01F, True)

                previousPoints = New List(Of PointF)
                points = New List(Of PointF)

                Continue For
            End If
        Next
    End Sub

    Private Function SetupMissingTeeth() As Boolean()

        ' Holds 33 slots with slot 0 unused, so StatusData must have at least 33 entries. The
        ' status strings "1" and "2" mark a tooth as missing, and index 1 to 16 is the upper jaw
        ' while 17 to 32 is the lower.
        Dim missingTeeth(32) As Boolean
        For toothId As Integer = 1 To 32
            If _statusData(toothId) = "2" OrElse _statusData(toothId) = "1" Then
                missingTeeth(toothId) = True
            End If
        Next
        Return missingTeeth
    End Function


    ''' <summary>
    ''' The statuses opMissing and opExtraction return before anything is drawn, leaving the zone
    ''' without a frame, grid or image. opMissingOrExtractedToday still draws, with a yellow
    ''' background and a greyed image.
    ''' </summary>
    Private Sub DrawLowerToothProjection(ByVal parentControlGraphics As Graphics, ByVal zoneIndex As Integer, _
                                 ByVal toothNo As Integer, ByVal projectionArea As RectangleF, ByVal toothStatus As ParodGraph.ToothStatus)
        If toothStatus = ParodGraph.ToothStatus.opMissing OrElse toothStatus = ParodGraph.ToothStatus.opExtraction Then
            Return
        End If

        Dim missingOrExtractedToday As Boolean = (toothStatus = ParodGraph.ToothStatus.opMissingOrExtractedToday)
        DrawLinesAndFrame(parentControlGraphics, zoneIndex, projectionArea, False, missingOrExtractedToday)

        Dim projectionImage As Image = GetToothImage(toothNo, ToothProjection.Lower, toothStatus, _isUpperJaw)
        ' The image is centred in its zone. Both parts share the graph's left edge, so Left +
        ' zoneIndex * dividerDistance is the zone's left divider; for example, a zone of 50 and an
        ' image 40 wide give a 5 px inset.
        Dim posX As Single = projectionArea.Left + zoneIndex * Me._dividerDistance + ((Me._dividerDistance - Me._destinationImageWidth) / 2)
        Dim posY As Single = projectionArea.Top + ((projectionArea.Height - Me._destinationImageHeight) / 2)
        Dim destinationRectangle As RectangleF = New RectangleF(posX, posY, Me._destinationImageWidth, Me._destinationImageHeight)

        If missingOrExtractedToday Then
            Using greyImage As Image = GetDarkGreyImage(projectionImage)
                parentControlGraphics.DrawImage(greyImage, destinationRectangle)
            End Using
        Else
            parentControlGraphics.DrawImage(projectionImage, destinationRectangle)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors DrawLowerToothProjection, but uses the upper projection image and the upper gum
    ''' level for the grid.
    ''' </summary>
    Private Sub DrawUpperToothProjection(ByVal parentControlGraphics As Graphics, ByVal zoneIndex As Integer, _
                                    ByVal toothNo As Integer, ByVal projectionArea As RectangleF, ByVal toothStatus As ParodGraph.ToothStatus)
        If toothStatus = ParodGraph.ToothStatus.opMissing OrElse toothStatus = ParodGraph.ToothStatus.opExtraction Then
            Return
        End If

        Dim missingOrExtractedToday As Boolean = (toothStatus = ParodGraph.ToothStatus.opMissingOrExtractedToday)
        DrawLinesAndFrame(parentControlGraphics, zoneIndex, projectionArea, True, missingOrExtractedToday)

        Dim projectionImage As Image = GetToothImage(toothNo, ToothProjection.Upper, toothStatus, _isUpperJaw)
        Dim posX As Single = projectionArea.Left + zoneIndex * Me._dividerDistance + ((Me._dividerDistance - Me._destinationImageWidth) / 2)
        Dim posY As Single = projectionArea.Top + ((projectionArea.Height - Me._destinationImageHeight) / 2)
        Dim destinationRectangle As RectangleF = New RectangleF(posX, posY, Me._destinationImageWidth, Me._destinationImageHeight)

        If missingOrExtractedToday Then
            Using greyImage As Image = GetDarkGreyImage(projectionImage)
                parentControlGraphics.DrawImage(greyImage, destinationRectangle)
            End Using
        Else
            parentControlGraphics.DrawImage(projectionImage, destinationRectangle)
        End If
    End Sub

    ''' <summary>
    ''' Must run after GraphArea has been set. It recomputes the image size on every call, and the
    ''' gum levels and scale may be overwritten here, so values read after Paint can differ from
    ''' those left by RecalculateParts.
    ''' </summary>
    Friend Sub Paint(ByVal parentControlGraphics As Graphics)
        Dim toothNumbers As Integer()
        If Me._isUpperJaw Then
            ' Fixed order of the tooth numbers shown in the 16 zones, from left to right.
            toothNumbers = New Integer() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
        Else
            toothNumbers = New Integer() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
        End If


        'Calculating the scaling factor to fit image in the smaller control:
        Dim scaleX As Single = Me._dividerDistance / 102.0F
        Dim scaleY As Single = Me._upperPart.Height / 217.0F
        ' The smaller factor keeps the 102x217 aspect ratio. For a zone 50 wide and a half 300
        ' tall, scaleX is 0.49 and scaleY is 1.38, giving a 50x106.4 image; the adjustment then
        ' sets round(106.4/28) = 4 px/mm.
        Dim scale As Single = Math.Min(scaleX, scaleY)

        'the height and width of the scaled image
        Me._destinationImageWidth = 102 * scale 'originalImageWidth* scale
        Me._destinationImageHeight = 217 * scale 'originalImageHeight* scale

        If scaleX < scaleY Then 'Most of the time the window is higher than wide.
            ' The height scaling is the smaller factor, so we are vertically unconstrained.
            AdjustHelplinesPresetValues()
        End If

        Dim statusOffset As Integer = IIf(_isUpperJaw, 1, 17)

        ' The clip limits Clear to the two halves, and ResetClip afterwards leaves the Graphics
        ' with no clip at all, including any the caller had set.
        parentControlGraphics.SetClip(New RectangleF(Me._upperPart.X, Me._upperPart.Y, Me._upperPart.Width, Me._upperPart.Height + Me._lowerPart.Height))
        parentControlGraphics.Clear(Color.Transparent)
        parentControlGraphics.ResetClip()

        For toothPosOnGraph As Integer = 0 To 15
            Dim status As Integer
            ' A status that cannot be parsed leaves status at 0 before the cast to ToothStatus.
            Integer.TryParse(_statusData(statusOffset + toothPosOnGraph), status)

            ' Both halves of a zone receive the same status and tooth number.
            Me.DrawUpperToothProjection(parentControlGraphics, _
                                        toothPosOnGraph, _
                                        toothNumbers(toothPosOnGraph), _
                                        Me._upperPart, CType(status, ParodGraph.ToothStatus))

            Me.DrawLowerToothProjection(parentControlGraphics, _
                                       toothPosOnGraph, _
                                       toothNumbers(toothPosOnGraph), _
                                       Me._lowerPart, CType(status, ParodGraph.ToothStatus))
        Next

        'Draw the pocket values for both jaws-------------------
        Me.DrawPocketLineGraphs(parentControlGraphics)
    End Sub
End Class
