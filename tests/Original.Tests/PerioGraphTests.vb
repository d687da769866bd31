Imports System.Drawing
Imports OPUS.Original
Imports Xunit

' The periodontal chart's pocket graph (ToothGraph, drawn by ParodGraph.DrawToothGraphs after PaintAllDeeps2 has stored the
' pocket values): each tooth's pocket depth becomes a point that many millimetres from the gum level, upward for the upper
' jaw, and the area between the curve and the gum level is filled; a missing tooth breaks the curve.
Public Class PerioGraphTests

    <Fact>
    Public Sub PocketDepthsBecomeTheCurvesPoints()
        Dim g As New ToothGraph(True)
        Dim pockets(15) As Integer
        pockets(3) = 8
        pockets(10) = 8
        g.PocketValuesUpperRow = pockets
        g.PocketValuesLowerRow = New Integer(15) {}
        g.PreviousPocketValuesUpperRow = New Integer(15) {}
        g.PreviousPocketValuesLowerRow = New Integer(15) {}
        Dim status(32) As String
        For i As Integer = 0 To 32 : status(i) = "0" : Next
        status(1 + 10) = "2"
        g.StatusData = status
        g.GraphArea = New RectangleF(0, 0, 1600, 1200)
        Using bmp As New Bitmap(1600, 1200), gr As Graphics = Graphics.FromImage(bmp)
            gr.Clear(Color.White)
            g.Paint(gr)
            Dim zoneX = Function(tooth As Integer) CInt(tooth * 100 + 50)
            ' 4 mm above the gum level: inside the filled area of tooth 3 (8 mm), outside that of tooth 6 (0 mm) and
            ' of the missing tooth 10.
            Dim y As Integer = CInt(g.UpperGumLevelY - 4 * g.YOneMmInPixels)
            Assert.True(IsFilled(bmp.GetPixel(zoneX(3), y)))
            Assert.False(IsFilled(bmp.GetPixel(zoneX(6), y)))
            Assert.False(IsFilled(bmp.GetPixel(zoneX(10), y)))
            ' Beyond the 8 mm point nothing is filled.
            Assert.False(IsFilled(bmp.GetPixel(zoneX(3), CInt(g.UpperGumLevelY - 10 * g.YOneMmInPixels))))
        End Using
    End Sub

    Private Shared Function IsFilled(ByVal c As Color) As Boolean
        Return c.B > 150 AndAlso c.R < 150 AndAlso c.G < 150
    End Function

End Class
