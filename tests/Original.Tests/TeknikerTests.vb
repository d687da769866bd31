Imports OPUS.Original
Imports Xunit

' The technician-order fields go through mod_Tekniker's conversions when read from and written to the database.
Public Class TeknikerTests

    <Fact>
    Public Sub FieldConversionsTurnMissingOrBadValuesIntoDefaults()
        Assert.Equal(42.0, mod_Tekniker.BNum("42"))
        Assert.Equal(0.0, mod_Tekniker.BNum("abc"))
        Assert.Equal(0.0, mod_Tekniker.BNum(DBNull.Value))
        Assert.Equal(DBNull.Value, mod_Tekniker.BNumNull(""))
        Assert.Equal(1.0, mod_Tekniker.BChk(True))
        Assert.Equal(0.0, mod_Tekniker.BChk(DBNull.Value))
        Assert.Equal("", mod_Tekniker.BStr(DBNull.Value))
    End Sub

End Class

' The technician order form (frm_Tekniker) is built with its teeth widget, and writes dates with dots.
Public Class TeknikerFormTests

    <Fact>
    Public Sub FormIsBuiltAndWritesDatesWithDots()
        Using f As New frm_Tekniker()
            Assert.True(f.FormInitialized)
            Assert.Equal("", f.dFormat("no date"))
            Dim d As String = f.dFormat(New Date(2024, 3, 5))
            Assert.DoesNotContain("/", d)
            Assert.Contains("2024", d)
        End Using
    End Sub

End Class
