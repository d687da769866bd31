Imports OPUS.Original
Imports Xunit

' Perio: pocket depths of 10 to 12 mm are kept as one character, A to C, in the examination strings
' (BPerios.AdjustValueToDB on the way in, ConvertValueFromDB and ConvValFromDB on the way out).
Public Class PerioPocketValueTests

    <Fact>
    Public Sub DepthsAboveNineAreStoredAsOneLetter()
        Dim perios As New BPerios()
        Assert.Equal("B", perios.AdjustValueToDB("11"))
        Assert.Equal("7", perios.AdjustValueToDB("7"))
        Assert.Equal("0", perios.AdjustValueToDB(""))
        Assert.Equal(CShort(11), perios.ConvertValueFromDB("b"))
        Assert.Equal(CShort(0), perios.ConvertValueFromDB(" "))
        Assert.Equal("12", perios.ConvValFromDB("C"))
        Assert.Equal("", perios.ConvValFromDB(" "))
    End Sub

    ' A record set field holding NULL, as the three take it, is no depth on the way in and out.
    <Fact>
    Public Sub NullFieldsAreNoDepth()
        Dim perios As New BPerios()
        Assert.Equal("0", perios.AdjustValueToDB(DBNull.Value))
        Assert.Equal(CShort(0), perios.ConvertValueFromDB(DBNull.Value))
        Assert.Equal("", perios.ConvValFromDB(DBNull.Value))
    End Sub

    ' The Inv string holds one character per furcation site; a second furcation value given for a tooth without
    ' furcation sites (an incisor) is not stored, and the first site, tooth 14's, keeps its value.
    <Fact>
    Public Sub FurcationValueOfAToothWithoutFurcationIsNotStored()
        Dim perio As New BPerio()
        perio.SplitFromDB_Inv_PLI_GI("", "", "")
        perio.Inv(14) = "2"
        perio.AdvInv2(11) = "3"
        Assert.Equal("2", perio.Inv(14))
    End Sub

End Class
