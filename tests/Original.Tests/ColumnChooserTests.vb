Imports OPUS.Original
Imports Xunit

' The column chooser (frmChooseColumns, opened by frm_StatusSok, frmHenvList, 055's frmAppointments and 006's statistics)
' takes the stored setting, one "1"/"0" per column, and hands back the same form of string for the columns as checked.
Public Class ColumnChooserTests

    <Fact>
    Public Sub TheSettingHasOneFlagPerColumnAsChecked()
        Dim columns As New List(Of String) From {"Status", "HeadGroup", "SubGroup1", "Fritext"}
        Using f As New frmChooseColumns(columns, "1011", Nothing, False)
            Assert.Equal("1011", f.Setting)
            f.lstColumns.SetItemChecked(0, False)
            f.lstColumns.SetItemChecked(1, True)
            Assert.Equal("0111", f.Setting)
        End Using
    End Sub

End Class
