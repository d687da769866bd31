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

    ' A from-to period of one day whose end picker holds an earlier time of day than the start picker is a valid period:
    ' VelgPB_Click's check compares calendar days only.
    <Fact>
    Public Sub PeriodOfOneDayIsNotRefusedForTheTimeOfDay()
        Using f As New frmRptTHD()
            Dim check = Function(d1 As Date, d2 As Date) CBool(GetType(frmRptTHD).GetMethod("dateIsLessOrEqual", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {d1, d2}))
            Assert.True(check(#3/1/2024 10:00:00 AM#, #3/1/2024 8:00:00 AM#))
            Assert.False(check(#3/2/2024 8:00:00 AM#, #3/1/2024 11:00:00 PM#))
        End Using
    End Sub

    ' The lag-by-clinic tab with clinics 1 and 12 (numbers sharing their first digit): each clinic's split shows its own
    ' three columns only.
    <Fact>
    Public Sub EachClinicSplitShowsItsOwnColumnsOnly()
        Using f As New frmRptTHD()
            f.lstBRO.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Clinic 1", 1))
            f.lstBRO.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Clinic 12", 12))
            GetType(frmRptTHD).GetMethod("InitializeLagByClinicGrid", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
            For Each clinic As String In {"1", "12"}
                Dim split = f.gridLagByClinic.Splits.Cast(Of C1.Win.C1TrueDBGrid.Split)().Single(Function(s) s.Name = clinic)
                Dim shown = split.DisplayColumns.Cast(Of C1.Win.C1TrueDBGrid.C1DisplayColumn)().Where(Function(c) c.Visible).Select(Function(c) CStr(c.DataColumn.Tag))
                Assert.Equal({clinic & "Column2", clinic & "Column3", clinic & "Column4"}, shown.ToArray())
            Next
        End Using
    End Sub

End Class
