Imports OPUS.Original
Imports Xunit

' Sweden: the check of a personal number (Svensk.gfnPnrkoll): the Luhn check digit and the separator.
Public Class SvenskPersonalNumberTests

    <Fact>
    Public Sub PersonalNumberIsCheckedByItsCheckDigit()
        Assert.Equal(CShort(1), Svensk.gfnPnrkoll("811218-9876"))
        Assert.Equal(CShort(0), Svensk.gfnPnrkoll("8112189876"))
        ' A wrong check digit, a wrong separator and a short number each have their own answer.
        Assert.Equal(CShort(5), Svensk.gfnPnrkoll("811218-9875"))
        Assert.Equal(CShort(4), Svensk.gfnPnrkoll("811218x9876"))
        Assert.Equal(CShort(8), Svensk.gfnPnrkoll("8112"))
    End Sub

    <Fact>
    Public Sub NinthCharacterThatIsNoDigitIsRefused()
        ' The first eight digits sum to 40, so a letter read as 0 in the ninth place would pass as the check digit.
        Assert.Equal(CShort(7), Svensk.gfnPnrkoll("811218-99X6"))
    End Sub

End Class
