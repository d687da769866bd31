Imports OPUS.Original
Imports Xunit

' The treatment-line price lookup: which priced treatments fit a line with a given code and surface count.
Public Class TreatmentGridQueryTests

    <Fact>
    Public Sub SurfaceCountAndTreatmentListNarrowTheLookup()
        Dim list As Guid = Guid.NewGuid()
        Dim withList As String = New TreatmentGridQueryBuilder().CreateQuery(Guid.Empty, Guid.Empty, list, 20100, 2)
        Assert.Contains("SurfaceIndex IN(2,3,6,7,10,11,14,15) OR SurfaceIndex = 0", withList)
        Assert.Contains("AND lnkT.TreatmentList_GUID = '" & list.ToString() & "'", withList)
        Assert.Contains("AND t.TreatmentCode_ID = 20100", withList)

        Dim noList As String = New TreatmentGridQueryBuilder().CreateQuery(Guid.Empty, Guid.Empty, Nothing, 20100, 0)
        Assert.Contains("LEFT JOIN lnkTreatmentList lnkT ON (NULL IS  NOT NULL)", noList)
        Assert.DoesNotContain("SurfaceIndex IN", noList)
        Assert.DoesNotContain("TreatmentList_GUID =", noList)
    End Sub

End Class
