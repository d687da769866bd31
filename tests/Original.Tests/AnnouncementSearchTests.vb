Imports OPUS.Original
Imports Xunit

' The registry search of the notices (frmAnnouncementSearch, opened by Service.OpenAnnouncementSearch) searches only a
' personal number of exactly 12 characters, and offers the update only while a lookup shows a last name.
Public Class AnnouncementSearchTests

    <Fact>
    Public Sub SearchNeedsTwelveCharactersAndUpdateALastName()
        Using f As New frmAnnouncementSearch()
            f.txtPersonalNo.Text = "199001011234"
            Assert.True(f.cmdSearch.Enabled)
            f.txtPersonalNo.Text = "19900101-1234"
            Assert.False(f.cmdSearch.Enabled)
            f.txtPersonalNo.Text = "9001011234"
            Assert.False(f.cmdSearch.Enabled)

            f.lblLastName.Text = "Andersson"
            Assert.True(f.cmdUpdate.Enabled)
            f.lblLastName.Text = ""
            Assert.False(f.cmdUpdate.Enabled)
        End Using
    End Sub

End Class
