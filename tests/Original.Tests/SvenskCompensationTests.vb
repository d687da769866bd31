Imports OPUS.Original
Imports Xunit

' Sweden: under the prosthetics cost guarantee ("Ä") a patient of 65 or more gets one and a half times the FK
' compensation as the base part, rounded to whole kronor; with individual distribution ("F") the compensation as it
' is (Svensk.TVRBasProtProt65).
Public Class SvenskCompensationTests

    <Fact>
    Public Sub CostGuaranteeGivesOlderPatientsOneAndAHalfTimesTheCompensation()
        Dim dBas, dProt, dProt65 As Double
        Dim bProtetik As Boolean
        ' Born 1940, treated 2008: 68 at the start of the year. Measure 20 is a basic treatment; code 21000 counts no units.
        Svensk.TVRBasProtProt65(#1/1/1940#, 700, 333, 0, False, 20, False, dBas, dProt, dProt65, #6/1/2008#, "Ä", 21000, 1, 0, bProtetik)
        Assert.Equal(500.0, dBas) ' 333 * 1.5 = 499.5
        Assert.Equal(0.0, dProt)
        Assert.False(bProtetik)
        Svensk.TVRBasProtProt65(#1/1/1940#, 700, 333, 0, False, 20, False, dBas, dProt, dProt65, #6/1/2008#, "F", 21000, 1, 0, bProtetik)
        Assert.Equal(333.0, dBas)
    End Sub

End Class
