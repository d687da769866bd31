Imports OPUS.Original
Imports Xunit

' The amount dialog frmBel: OK hands a numeric amount back in MainOpus.GLBString, with GLBLong telling whether the
' invoiced box stayed checked; loading clears GLBString so that closing without OK leaves the caller an empty string.
Public Class AmountDialogTests

    <Fact>
    Public Sub OkHandsTheAmountBackAndLoadClearsIt()
        Using f As New frmBel()
            MainOpus.GLBString = "old"
            MainOpus.GLBLong = 5
            f.Show()
            Assert.Equal("", MainOpus.GLBString)
            f.tBel.Text = "150"
            f.OKPB.PerformClick()
            Assert.Equal("150", MainOpus.GLBString)
            Assert.Equal(0, MainOpus.GLBLong)
        End Using
    End Sub

End Class
