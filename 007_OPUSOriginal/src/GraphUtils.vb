Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Class containing some utility functions used for alle the graphs.
''' </summary>
''' <remarks>
''' 2010-09-07
''' </remarks>
Partial Friend Module GraphUtils
    ''' <summary>
    ''' Which side of the tooth outline an image shows. Together with the jaw, it decides whether
    ''' the image is flipped.
    ''' </summary>
    Enum ToothProjection
        Upper
        Middle
        Lower
    End Enum

    ''' <summary>
    ''' Translates the passed original value to coordinates in Twips.
    ''' </summary>
    Public Function TranslateToTwips(ByVal original As System.Drawing.RectangleF) As System.Drawing.RectangleF
        ' Each field is converted from twips to pixels. X and Width use the horizontal scale; Y
        ' and Height use the vertical scale.
        Dim retLeft As Single = VB6.TwipsToPixelsX(original.X)
        Dim retTop As Single = VB6.TwipsToPixelsY(original.Y)
        Dim retWidth As Single = VB6.TwipsToPixelsX(original.Width)
        Dim retHeight As Single = VB6.TwipsToPixelsY(original.Height)

        Return New System.Drawing.RectangleF(retLeft, retTop, retWidth, retHeight)
    End Function

    ''' <summary>
    ''' Gets the implant image to use for the specified projection.
    ''' </summary>
    Public Function GetImplantImage(ByVal projection As ToothProjection) As Image
        ' The implants shouln't be dependent on tooth-type, since all implants looks the same.
        Dim imgName As String
        imgName = "Implant_01_4x12mm"

        Dim res As Bitmap = My.Resources.Resources.ResourceManager.GetObject(imgName)
        ' The single implant image is drawn for the lower view; the upper view gets it mirrored
        ' top to bottom.
        If projection = ToothProjection.Upper Then
            res.RotateFlip(RotateFlipType.Rotate180FlipX)
        End If

        Return res
    End Function

    ''' <summary>
    ''' Gets the tooth image to use for the specified number and projection.
    ''' </summary>
    Public Function GetToothImage(ByVal toothNumber As Integer, ByVal projection As ToothProjection, ByVal toothStatus As ParodGraph.ToothStatus, ByVal isUpperJaw As Boolean) As Image
        ' Only numbers from 11 to 48 are accepted. Anything else throws before any image is looked
        ' up.
        If toothNumber > 48 OrElse toothNumber < 11 Then
            Throw New ArgumentOutOfRangeException("toothNumber", toothNumber, "The toothnumber must be the number for an adult tooth (11 to 48). Later this needs to be updated for primary teeth.")
        End If

        Dim isFront As Boolean
        ' Only quadrant 1 and 4 images are loaded. Teeth 21-28 use images 11-18 and teeth 31-38
        ' use 41-48, and both are mirrored sideways below.
        If toothNumber >= 21 AndAlso toothNumber <= 28 Then
            isFront = True
            toothNumber -= 10
        ElseIf toothNumber >= 31 AndAlso toothNumber <= 38 Then
            isFront = True
            toothNumber += 10
        End If

        Dim needsFlip As Boolean
        ' AndAlso binds tighter than OrElse. So this flips an upper-jaw tooth seen from below, or
        ' a lower-jaw tooth seen from above.
        If isUpperJaw AndAlso projection = ToothProjection.Lower OrElse Not isUpperJaw AndAlso projection = ToothProjection.Upper Then
            needsFlip = True
        End If

        Dim imgName As String
        If toothStatus = ParodGraph.ToothStatus.opImplantWithCrown Then
            imgName = String.Format("Crown_{0}_{1}", toothNumber, projection.ToString)
        ElseIf toothStatus = ParodGraph.ToothStatus.opImplant Then
            ' Implants always load the Lower image, so the flip depends on the jaw alone and
            ' overrides the projection rule.
            imgName = String.Format("Implant_{0}_Lower", toothNumber, projection.ToString)
            needsFlip = isUpperJaw
        Else
            imgName = String.Format("Tooth_{0}_{1}", toothNumber, projection.ToString)
        End If

        Dim res As Bitmap = My.Resources.Resources.ResourceManager.GetObject(imgName)

        ' Rotate180FlipX mirrors top to bottom. The sideways mirror for the other half of the jaw
        ' is applied after it.
        If needsFlip Then
            res.RotateFlip(RotateFlipType.Rotate180FlipX)
        End If
        If isFront Then
            res.RotateFlip(RotateFlipType.RotateNoneFlipX)
        End If

        Return res
    End Function
End Module
