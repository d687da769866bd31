Imports OPUS.Original
Imports Xunit

' The dental trauma form (frm_TraumeD, opened from the journal for code 12101): a tooth typed in one of its six tooth boxes
' is copied to the diagnosis and pulp rows of the same column, and only to those.
Public Class TraumaFormTests

    <Fact>
    Public Sub ToothTypedInATraumaColumnFillsItsDiagnosisAndPulpRows()
        Using f As New frm_TraumeD()
            f.Tann(2).Text = "21"
            Assert.Equal("21", f.dTann(2).Text)
            Assert.Equal("21", f.pTann(2).Text)
            Assert.Equal("", f.dTann(1).Text)
            Assert.Equal("", f.pTann(3).Text)
            f.Tann(2).Text = "11"
            Assert.Equal("11", f.dTann(2).Text)
        End Using
    End Sub

End Class
