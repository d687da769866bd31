Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The referral (HenvNy, the window Journal's InitNyJrLn opens for codes 22100/29399/29392) keeps the municipalities whose
' orthodontic specialists the referral lists: one already in the list gives back its listed name and is not added again; a
' new referral may take it off again, and the minus button goes off with the last one.
Public Class ReferralFormTests

    <Fact>
    Public Sub AMunicipalityIsListedOnceAndCanBeTakenOff()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Using f As New HenvNy()
            Dim sett As MethodInfo = GetType(HenvNy).GetMethod("SettKommuneLst", flags)
            Assert.Equal("Oslo", sett.Invoke(f, New Object() {301, "Oslo"}))
            Assert.Equal("Oslo", sett.Invoke(f, New Object() {301, "Other"}))
            Assert.Equal(1, f.lstKommune.Items.Count)
            Assert.True(f.cmdMinusKomm.Enabled)
            f.lstKommune.SelectedIndex = 0
            GetType(HenvNy).GetMethod("MinusKomm", flags).Invoke(f, Nothing)
            Assert.Equal(0, f.lstKommune.Items.Count)
            Assert.False(f.cmdMinusKomm.Enabled)
        End Using
    End Sub

End Class
