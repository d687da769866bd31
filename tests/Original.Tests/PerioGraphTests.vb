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

    ' The tooth history (frmPeriodontal.ShowToothHistory) may be the first view the chart shows: it draws on a fresh
    ' picture of its own even when the chart holds none yet.
    <Fact>
    Public Sub ToothHistoryIsDrawnOnAChartWithNoPictureYet()
        Using g As New ParodGraph()
            g.Size = New Size(800, 600)
            Dim values(9, 35) As String
            For r As Integer = 0 To 9
                For c As Integer = 0 To 35 : values(r, c) = "-" : Next
            Next
            g.PaintGraphicToothHistory(16S, values)
            Assert.NotNull(g.Picture)
        End Using
    End Sub

    ' Advanced furcation values come to PrintAllExamines2 as frmPeriodontal.GetBarChartData lists them: two for each of
    ' 18 to 14 and 24 to 28, teeth 15 and 25 included, one for each lower molar. With tooth 15 missing and its values
    ' hidden (ShowFurc1525 off), tooth 14's value stays on tooth 14: the right half of the chart is drawn as with 15 there.
    <Fact>
    Public Sub AdvancedFurcationValueStaysOnItsToothWhenAHiddenToothIsMissing()
        Using present As Bitmap = ChartWithAdvancedFurcation(False), missing As Bitmap = ChartWithAdvancedFurcation(True)
            For x As Integer = 800 To 1599 Step 2
                For y As Integer = 0 To 899 Step 2
                    Assert.Equal(present.GetPixel(x, y), missing.GetPixel(x, y))
                Next
            Next
        End Using
    End Sub

    Private Shared Function ChartWithAdvancedFurcation(ByVal tooth15Missing As Boolean) As Bitmap
        Using g As New ParodGraph()
            g.Size = New Size(1600, 900)
            g.TypeOfRegistration = ParodGraph.EnumTypeOfPerioRegistration.op6Point
            g.RowInv = True
            g.InvolmAdvanced = True
            g.ShowFurc1525 = False
            Dim names(63) As String
            For i As Integer = 0 To 63 : names(i) = "T" & i : Next
            Dim status(32) As String
            For i As Integer = 0 To 32 : status(i) = "0" : Next
            If tooth15Missing Then status(4) = "2"
            Dim toothName As String = ""
            g.PaintGraphic2(names, toothName, status)
            Dim values(256) As String
            For i As Integer = 0 To 256 : values(i) = "" : Next
            values(8) = "2" ' tooth 14, first site
            g.PrintAllExamines2(values, ParodGraph.EnumExamine.opExAdvInv, toothName)
            Return New Bitmap(g.Picture)
        End Using
    End Function

    Private Shared Function IsFilled(ByVal c As Color) As Boolean
        Return c.B > 150 AndAlso c.R < 150 AndAlso c.G < 150
    End Function

End Class
