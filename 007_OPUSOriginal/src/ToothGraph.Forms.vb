' Left out: members moved unchanged out of ToothGraph.vb; they wait for the forms/reports ParodGraph (issues 14, 15); members of left-out code GetToothImage.
Imports System.Drawing.Drawing2D
Imports OPUS.Original.GraphUtils
Imports System.Collections.Generic

Partial Class ToothGraph
    Private Sub DrawLowerToothProjection(ByVal parentControlGraphics As Graphics, ByVal zoneIndex As Integer, _
                                 ByVal toothNo As Integer, ByVal projectionArea As RectangleF, ByVal toothStatus As ParodGraph.ToothStatus)
        If toothStatus = ParodGraph.ToothStatus.opMissing OrElse toothStatus = ParodGraph.ToothStatus.opExtraction Then
            Return
        End If

        Dim missingOrExtractedToday As Boolean = (toothStatus = ParodGraph.ToothStatus.opMissingOrExtractedToday)
        DrawLinesAndFrame(parentControlGraphics, zoneIndex, projectionArea, False, missingOrExtractedToday)

        Dim projectionImage As Image = GetToothImage(toothNo, ToothProjection.Lower, toothStatus, _isUpperJaw)
        Dim posX As Single = projectionArea.Left + zoneIndex * Me._dividerDistance + ((Me._dividerDistance - Me._destinationImageWidth) / 2)
        Dim posY As Single = projectionArea.Top + ((projectionArea.Height - Me._destinationImageHeight) / 2)
        Dim destinationRectangle As RectangleF = New RectangleF(posX, posY, Me._destinationImageWidth, Me._destinationImageHeight)

        If missingOrExtractedToday Then
            parentControlGraphics.DrawImage(GetDarkGreyImage(projectionImage), destinationRectangle)
        Else
            parentControlGraphics.DrawImage(projectionImage, destinationRectangle)
        End If
    End Sub

    Private Sub DrawUpperToothProjection(ByVal parentControlGraphics As Graphics, ByVal zoneIndex As Integer, _
                                    ByVal toothNo As Integer, ByVal projectionArea As RectangleF, ByVal toothStatus As ParodGraph.ToothStatus)
        ' Missing and extracted teeth get no frame, no grid and no image.
        If toothStatus = ParodGraph.ToothStatus.opMissing OrElse toothStatus = ParodGraph.ToothStatus.opExtraction Then
            Return
        End If

        Dim missingOrExtractedToday As Boolean = (toothStatus = ParodGraph.ToothStatus.opMissingOrExtractedToday)
        DrawLinesAndFrame(parentControlGraphics, zoneIndex, projectionArea, True, missingOrExtractedToday)

        Dim projectionImage As Image = GetToothImage(toothNo, ToothProjection.Upper, toothStatus, _isUpperJaw)
        ' Centres the image horizontally in its zone and vertically in the part.
        Dim posX As Single = projectionArea.Left + zoneIndex * Me._dividerDistance + ((Me._dividerDistance - Me._destinationImageWidth) / 2)
        Dim posY As Single = projectionArea.Top + ((projectionArea.Height - Me._destinationImageHeight) / 2)
        Dim destinationRectangle As RectangleF = New RectangleF(posX, posY, Me._destinationImageWidth, Me._destinationImageHeight)

        ' Teeth missing or extracted today are drawn in grey on the light yellow zone filled
        ' by DrawLinesAndFrame.
        If missingOrExtractedToday Then
            parentControlGraphics.DrawImage(GetDarkGreyImage(projectionImage), destinationRectangle)
        Else
            parentControlGraphics.DrawImage(projectionImage, destinationRectangle)
        End If
    End Sub

    Friend Sub Paint(ByVal parentControlGraphics As Graphics)
        Dim toothNumbers As Integer()
        If Me._isUpperJaw Then
            toothNumbers = New Integer() {18, 17, 16, 15, 14, 13, 12, 11, 21, 22, 23, 24, 25, 26, 27, 28}
        Else
            toothNumbers = New Integer() {48, 47, 46, 45, 44, 43, 42, 41, 31, 32, 33, 34, 35, 36, 37, 38}
        End If


        'Calculating the scaling factor to fit image in the smaller control:
        Dim scaleX As Single = Me._dividerDistance / 102.0F
        ' The scaling treats each tooth image as 102 x 217. One common factor keeps the aspect
        ' ratio and fits both the zone width and the part height. For example, a 50 px zone
        ' and a 300 px part give scale 0.49 and a 50 x 106 image.
        Dim scaleY As Single = Me._upperPart.Height / 217.0F
        Dim scale As Single = Math.Min(scaleX, scaleY)

        'the height and width of the scaled image
        Me._destinationImageWidth = 102 * scale 'originalImageWidth* scale
        Me._destinationImageHeight = 217 * scale 'originalImageHeight* scale

        ' When the zone width limits the image, the millimetre scale and gum levels are
        ' recomputed from the image instead of the part, so the grid and curves line up with
        ' the drawn image. These values stay until GraphArea is set again.
        If scaleX < scaleY Then 'Most of the time the window is higher than wide.
            ' The height scaling is the smaller factor, so we are vertically unconstrained.
            AdjustHelplinesPresetValues()
        End If

        ' _statusData holds both jaws from index 1, with 1 to 16 for the upper jaw and 17 to
        ' 32 for the lower, so it needs at least 33 entries. The order follows toothNumbers
        ' from left to right.
        Dim statusOffset As Integer = IIf(_isUpperJaw, 1, 17)

        ' Only the two parts are cleared, so anything drawn outside them is kept.
        parentControlGraphics.SetClip(New RectangleF(Me._upperPart.X, Me._upperPart.Y, Me._upperPart.Width, Me._upperPart.Height + Me._lowerPart.Height))
        parentControlGraphics.Clear(Color.Transparent)
        parentControlGraphics.ResetClip()

        For toothPosOnGraph As Integer = 0 To 15
            Dim status As Integer
            ' An unparsable status leaves status at 0, and the tooth is drawn with that value.
            Integer.TryParse(_statusData(statusOffset + toothPosOnGraph), status)

            ' Both projections of a tooth use the same status.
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
