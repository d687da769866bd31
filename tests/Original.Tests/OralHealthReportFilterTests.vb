Imports System.Reflection
Imports OPUS.Original
Imports OPUS.UI.General
Imports Xunit

' The oral-health report (frmRptTHD, Service.GetRptTHDForm): the homes, their sections and the patient groups chosen with its
' add buttons narrow the patient list that CreatePatientListSql builds (a section stands under its home's ID with its own ID
' in IdHelpString, as cmdAddHome_Click lists it).
Public Class OralHealthReportFilterTests

    <Fact>
    Public Sub ChosenHomesSectionsAndGroupsNarrowThePatientList()
        Using f As New frmRptTHD()
            f.lstHome.Items.Add(New CboItemOpus(5, "Home"))
            f.lstHome.Items.Add(New CboItemOpus(5, "   Section", "7"))
            f.lstPatientGroup.Items.Add(New CboItemOpus(3, "Group"))
            Dim args As Object() = {#1/1/2024#, #12/31/2024#, "'20240101'", "'20241231'", "", 5, "", "'20000101'", "'20241231'", 0}
            Dim sql As String = CStr(GetType(frmRptTHD).GetMethod("CreatePatientListSql", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args))
            Assert.Contains(" AND Home_ID IN (5)", sql)
            Assert.Contains(" AND Section_ID IN (7)", sql)
            Assert.Contains("WHERE ActorGroup_ID IN (3))", sql)
        End Using
    End Sub

    ' A school imported with its district area (the area in IdHelpString) is matched by that text, quoted in the query.
    <Fact>
    Public Sub ChosenDistrictAreaIsQuotedInTheSchoolQuery()
        Using f As New frmRptTHD()
            f.lstSchool.Items.Add(New CboItemOpus(0, "School", "0301-12"))
            Dim sql As String = CStr(GetType(frmRptTHD).GetMethod("GetSchoolQuery", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {""}))
            Assert.Contains("SchoolDistrictArea IN ('0301-12')", sql)
        End Using
    End Sub

End Class
