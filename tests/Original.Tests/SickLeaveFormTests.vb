Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' The 2019 sick-leave assessment (frm_NAV0807_2019): the barcode it saves and checks (Stopp: 30 characters) takes the first
' complete date period of points 4.1-4.5, in that order; a period with only its start ticked does not count.
Public Class SickLeaveFormTests

    Private Shared Function BarCode(f As frm_NAV0807_2019) As String
        Return CStr(f.GetType().GetMethod("GetBarCode", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing))
    End Function

    <Fact>
    Public Sub BarCodeTakesTheFirstCompletePeriod()
        Using f As New frm_NAV0807_2019()
            For Each p As OPUS.UI.General.OpusDateTimePicker In {f.Field_4_1_1, f.Field_4_1_2, f.Field_4_2_1, f.Field_4_2_2,
                    f.Field_4_3_1, f.Field_4_3_2, f.Field_4_4_1, f.Field_4_4_2, f.Field_4_5_1, f.Field_4_5_2}
                p.Checked = False
            Next
            Assert.Equal("", BarCode(f))

            f.Field_4_2_1.Value = New Date(2019, 3, 1) : f.Field_4_2_1.Checked = True
            f.Field_4_3_1.Value = New Date(2019, 4, 2) : f.Field_4_3_1.Checked = True
            f.Field_4_3_2.Value = New Date(2019, 4, 20) : f.Field_4_3_2.Checked = True
            f.Field_4_5_1.Value = New Date(2019, 6, 1) : f.Field_4_5_1.Checked = True
            f.Field_4_5_2.Value = New Date(2019, 6, 9) : f.Field_4_5_2.Checked = True

            Dim code As String = BarCode(f)
            Assert.Equal(30, code.Length)
            Assert.StartsWith("000", code)
            Assert.Equal("0204201920042019", code.Substring(13, 16))
            Assert.EndsWith("0", code)
        End Using
    End Sub

    ' The printed page D2 ticks the answer to question 13.5 that the saved form holds, "No" as well as "Yes".
    <Fact>
    Public Sub PageD2TicksTheSavedAnswerTo13_5()
        Dim t As New System.Data.DataTable()
        t.Columns.Add("Field_13_5_1", GetType(Boolean))
        t.Columns.Add("Field_13_5_2", GetType(Boolean))
        t.Rows.Add(False, True)
        Dim rpt As New rptNAV080704_2019D2()
        rpt.DataSource = t
        rpt.Run()
        Dim box = Function(name As String) DirectCast(GetType(rptNAV080704_2019D2).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(rpt), DataDynamics.ActiveReports.CheckBox).Checked
        Assert.False(box("chkField_13_5_1"))
        Assert.True(box("chkField_13_5_2"))
    End Sub

End Class
