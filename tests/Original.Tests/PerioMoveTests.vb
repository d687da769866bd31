Imports OPUS.Original
Imports Xunit

' The periodontal chart's cursor (ParodGraph, as frmPeriodontal lays it out with PaintGraphic2 and moves it with the arrow
' keys through MoveTo): a step right or left passes a missing tooth; the tooth name the form shows follows.
Public Class PerioMoveTests

    <Fact>
    Public Sub ArrowKeysPassAMissingTooth()
        Using g As New ParodGraph()
            g.Size = New Drawing.Size(1600, 900)
            g.TypeOfRegistration = ParodGraph.EnumTypeOfPerioRegistration.op2Point
            Dim names(63) As String
            For i As Integer = 0 To 63 : names(i) = "T" & i : Next
            Dim status(32) As String
            For i As Integer = 0 To 32 : status(i) = "0" : Next
            status(2) = "2" ' tooth 17 (row 1: 18, 17, 16 ...) is missing
            Dim toothName As String = ""
            g.PaintGraphic2(names, toothName, status)

            g.MovePosition(toothName, ParodGraph.EnumMove.opFirst)
            Assert.Equal(18S, g.intCurrentToothNumber)
            Assert.Equal(ParodGraph.EnumExamine.opExPocket, CType(g.intExamineType, ParodGraph.EnumExamine))

            Assert.Equal(1S, g.MoveTo("+", toothName))
            Assert.Equal(16S, g.intCurrentToothNumber)
            Assert.StartsWith("T2 ", toothName)

            g.MoveTo("-", toothName)
            Assert.Equal(18S, g.intCurrentToothNumber)
            Assert.StartsWith("T0 ", toothName)
        End Using
    End Sub

    ' A tooth found missing after it was chosen (the chart redrawn with its new status): a step back with Ctrl+Tab in the
    ' standard method moves nothing, and the tooth stays chosen instead of MovePosition calling itself without end.
    <Fact>
    Public Sub StepBackOnAChosenToothNowMissingKeepsIt()
        Using g As New ParodGraph()
            g.Size = New Drawing.Size(1600, 900)
            g.TypeOfRegistration = ParodGraph.EnumTypeOfPerioRegistration.op2Point
            g.RegisterMethod = ParodGraph.EnumRegisterMethod.opStandard
            Dim names(63) As String
            For i As Integer = 0 To 63 : names(i) = "T" & i : Next
            Dim status(32) As String
            For i As Integer = 0 To 32 : status(i) = "0" : Next
            Dim toothName As String = ""
            g.PaintGraphic2(names, toothName, status)
            g.MovePosition(toothName, ParodGraph.EnumMove.opFirst)
            g.MoveTo("+", toothName)
            Assert.Equal(17S, g.intCurrentToothNumber)

            status(2) = "2"
            g.PaintGraphic2(names, toothName, status)
            Assert.Equal(1S, g.MovePosition(toothName, ParodGraph.EnumMove.opPrev))
            Assert.Equal(17S, g.intCurrentToothNumber)
        End Using
    End Sub

End Class
