Imports OPUS.Original
Imports Xunit

' Finland: the personal identity code is the birth date as DDMMYY, the century sign ("+" before 1900, "-" in the
' 1900s, "A" from 2000) and the individual number with its check character (modFinsk.CreateFinnishSSN).
Public Class FinskPersonalNumberTests

    <Fact>
    Public Sub CenturySignFollowsTheBirthYear()
        Assert.Equal("131052-308T", modFinsk.CreateFinnishSSN(#10/13/1952#, "308T"))
        Assert.Equal("010105A123N", modFinsk.CreateFinnishSSN(#1/1/2005#, "123N"))
        Assert.Equal("311299+123N", modFinsk.CreateFinnishSSN(#12/31/1899#, "123N"))
    End Sub

End Class
