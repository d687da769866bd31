Imports OPUS.Original
Imports Xunit

' Tooth-health statistics: THStatBas.SjekkPasient counts one patient's decayed, missing, filled and sound teeth and
' surfaces from the record's tooth rows, as the statistics forms and Service.CheckToothHelathInfoByPatientID call it.
Public Class ToothHealthStatisticsTests

    Private Shared Function Rows() As DataTable
        Dim t As New DataTable()
        t.Columns.Add("Tann", GetType(Short))
        t.Columns.Add("Kode", GetType(Short))
        t.Columns.Add("CodeX", GetType(Short))
        t.Columns.Add("Surface", GetType(Integer))
        t.Columns.Add("Dato", GetType(Date))
        t.Columns.Add("Status", GetType(String))
        Return t
    End Function

    Private Shared Sub Add(t As DataTable, tann As Integer, kode As Integer, codeX As Object, surface As Integer, dato As Date, Optional status As String = "U")
        t.Rows.Add(CShort(tann), CShort(kode), If(codeX Is Nothing, DBNull.Value, CShort(codeX)), surface, dato, status)
    End Sub

    Private Shared Function Count(t As DataTable, birth As Date, grenseMT As Integer) As Integer()
        Dim c(26) As Integer
        Dim teeth, surfaces As Integer
        THStatBas.SjekkPasient(1, #1/1/2024#, #12/31/2024#, birth, c(0), c(1), c(2), c(3), c(4), c(5), c(6), c(7), c(8), c(9), c(10),
                               c(11), c(12), c(13), c(14), c(15), c(16), c(17), c(18), c(19), c(20), c(21), grenseMT, c(22), c(23),
                               "", t, False, teeth, surfaces)
        c(24) = teeth : c(25) = surfaces
        Return c
    End Function

    <Fact>
    Public Sub CountsDecayedMissingFilledAndSoundTeeth()
        Dim t As DataTable = Rows()
        Add(t, 11, 10100, Nothing, 0, #3/1/2023#)
        Add(t, 16, 10000, 3, 8, #3/1/2024#)            ' dentine caries, occlusal
        Add(t, 26, 10000, 4, 32, #2/1/2024#)           ' mesial caries ...
        Add(t, 26, 29700, Nothing, 32, #4/1/2024#)     ' ... filled since
        Add(t, 36, 28000, Nothing, 0, #5/1/2022#)      ' extracted
        Add(t, 46, 10000, 1, 4, #3/1/2024#)            ' enamel caries, distal: still sound
        Add(t, 47, 25100, Nothing, 8, #6/1/2024#)      ' fissure sealing in the period
        Add(t, 55, 10000, 3, 8, #3/1/2024#)            ' primary tooth
        Add(t, 11, 28000, Nothing, 0, #6/1/2024#, "P") ' planned: not done
        Add(t, 11, 10000, 5, 8, #2/1/2025#)            ' after the period

        Dim dmft3Before As Integer = THStatBas.DistDMFT(3)
        Dim c As Integer() = Count(t, #1/15/2012#, 6)

        Assert.Equal({3, 1, 1, 1}, {c(0), c(1), c(2), c(3)})              ' ST DT MT FT
        Assert.Equal({1, 1}, {c(4), c(5)})                              ' approximal caries, of them D1/D2
        Assert.Equal({1, 1}, {c(6), c(7)})                              ' primary teeth: surfaces, teeth
        Assert.Equal({0, 1, 0, 1, 0}, {c(8), c(9), c(10), c(11), c(12)}) ' surfaces by grade D0-D4
        Assert.Equal({22, 1, 5, 1}, {c(16), c(17), c(18), c(19)})         ' SS DS MS FS
        Assert.Equal({0, 1}, {c(20), c(21)})                            ' approximal decayed, filled
        Assert.Equal({1, 1, 1}, {c(22), c(24), c(25)})                   ' sealed 6/7s, sealed teeth, surfaces
        Assert.Equal(CShort(1), THStatBas.TeethWithCariesByCategory(1))
        Assert.Equal(CShort(1), THStatBas.TeethWithCariesByCategory(3))
        Assert.Equal(dmft3Before + 1, THStatBas.DistDMFT(3))
    End Sub

    <Fact>
    Public Sub GapsBelowTheMixedDentitionAgeAreNoMissingTeeth()
        Dim t As DataTable = Rows()
        Add(t, 36, 28000, Nothing, 0, #5/1/2024#)
        Assert.Equal(0, Count(t, #1/15/2020#, 6)(2))
        Assert.Equal(1, Count(t, #1/15/2012#, 6)(2))
    End Sub

End Class
