Imports System.Reflection
Imports OPUS.Original
Imports Xunit
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

' The district picker (frmVelgKrets, opened by Service.OpenSchoolForm) returns the chosen districts as a comma-separated
' list: the first entry (the municipality) returns every listed district with the municipality code, another entry
' returns that district alone with -1.
Public Class DistrictChoiceTests

    Private Shared Function Pick(index As Integer, ByRef kommuneID As Integer) As String
        Using f As New frmVelgKrets()
            f.KretsLst.Items.Add(New VB6.ListBoxItem("Kommune 301", 301))
            f.KretsLst.Items.Add(New VB6.ListBoxItem("Krets 12", 12))
            f.KretsLst.Items.Add(New VB6.ListBoxItem("Krets 15", 15))
            f.KretsLst.SelectedIndex = index
            GetType(frmVelgKrets).GetMethod("VelgKrets", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
            kommuneID = f.KommuneID
            Return f.strArray
        End Using
    End Function

    <Fact>
    Public Sub TheMunicipalityEntryReturnsAllItsDistricts()
        Dim kommuneID As Integer
        Assert.Equal("12, 15", Pick(0, kommuneID))
        Assert.Equal(301, kommuneID)
    End Sub

    <Fact>
    Public Sub ADistrictEntryReturnsThatDistrictAlone()
        Dim kommuneID As Integer
        Assert.Equal("15", Pick(2, kommuneID))
        Assert.Equal(-1, kommuneID)
    End Sub

End Class
