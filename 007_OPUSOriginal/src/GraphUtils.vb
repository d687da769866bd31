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
End Module
