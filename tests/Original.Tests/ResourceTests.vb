Imports OPUS.Original
Imports Xunit

' Captions and pictures come from the embedded resources the code reads by base name
' (no texts in the first commit: a string's value is its own name; pictures are blank placeholders).
Public Class ResourceTests

    <Fact>
    Public Sub CaptionsAndPicturesLoadFromTheirBaseNames()
        Assert.Equal("str5038", ProjectResources.str5038)
        Assert.NotNull(ProjectResources._New)
    End Sub

End Class
