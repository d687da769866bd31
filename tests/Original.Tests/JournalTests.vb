Imports System.Data
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports OPUS.Original
Imports Xunit

' The dental record (Journal): the form is built at the MDI parent's size and loaded without a server; its Load
' numbers the record grid's columns in their fixed order (JOURNAL1.SSCol), which the grid code reads.
Public Class JournalTests

    <Fact>
    Public Sub LoadNumbersTheRecordGridColumnsInTheirOrder()
        Using j As New Journal(New Size(800, 600))
            j.InitializeNoShow()
            Assert.Equal(New Size(800, 600), j.Size)
            Assert.Equal(0S, JOURNAL1.SSCol.Status)
            Assert.Equal(5S, JOURNAL1.SSCol.Dato)
            Assert.Equal(13S, JOURNAL1.SSCol.Tekst)
            Assert.Equal(23S, JOURNAL1.SSCol.Hon)
            Assert.Equal(30S, JOURNAL1.SSCol.Files)
        End Using
    End Sub

    ' Swedish totals (CalculateSVTVR, which VelgFraBase and the line editor call): only done rows (u, stu, psu) count;
    ' the fee less the subsidy refund (Insurance1) is the patient's share, the TVR values (Insurance2) their own sum.
    <Fact>
    Public Sub SwedishTotalsCountOnlyDoneRows()
        Using j As New Journal(New Size(800, 600))
            j.InitializeNoShow()
            Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
            Dim dv As DataGridView = CType(GetType(Journal).GetProperty("DV", flags).GetValue(j), DataGridView)
            AddRow(dv, "u", 1000, 400, 150)
            AddRow(dv, "stu", 500, 100, 0)
            AddRow(dv, "p", 9000, 9000, 9000)
            j.CalculateSVTVR()
            Assert.Equal(500.0, Double.Parse(LabelText(j, "lblFKArvodeSum")))
            Assert.Equal(1000.0, Double.Parse(LabelText(j, "lblPatAvgSum")))
            Assert.Equal(150.0, Double.Parse(LabelText(j, "lblTVR2008Sum")))
        End Using
    End Sub

    ' The display-mode buttons: a click on Planned shows the planned rows (jrVisning P, which the grid fill reads), a second
    ' click shows everything again.
    <Fact>
    Public Sub PlannedButtonTogglesThePlannedView()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Using j As New Journal(New Size(800, 600))
            j.InitializeNoShow()
            Dim planned = DirectCast(GetType(Journal).GetProperty("PlannedButton", flags).GetValue(j), ToolStripButton)
            Dim view = Function() CStr(GetType(Journal).GetField("jrVisning", flags).GetValue(j))
            planned.PerformClick()
            Assert.Equal("P", view())
            planned.PerformClick()
            Assert.Equal("", view())
        End Using
    End Sub

    ' The sum's filter mark (lFSum's " *" and tooltip): with the economy and the employee filter both on, turning one off
    ' leaves the mark while the other stays on; turning that one off too clears it.
    <Fact>
    Public Sub SumKeepsItsFilterMarkWhileOneFilterStaysOn()
        Using j As New Journal(New Size(800, 600))
            j.InitializeNoShow()
            j.lFSum.Text = "1250.00"
            j.ByEconomiFilterButton.Checked = True
            j.ByEmployeeFilterButton.Checked = True
            j.ByEconomiFilterButton.Checked = False
            Assert.Equal("1250.00 *", j.lFSum.Text)
            j.ByEmployeeFilterButton.Checked = False
            Assert.Equal("1250.00", j.lFSum.Text)
        End Using
    End Sub

    ' The journal options (frmOpJour, opened from the record's start buttons): OK by Enter in an emptied weeks box skips
    ' the box's Leave check; the weeks are saved as 0 and the save goes on.
    <Fact>
    Public Sub JournalOptionsSaveAnEmptyXrayWeeksBoxAsZero()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        ' Its constructor reads the settings from the server, so the window is taken without it and its boxes made here.
        Dim f = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmOpJour)), frmOpJour)
        For Each p In GetType(frmOpJour).GetProperties(flags Or BindingFlags.DeclaredOnly).Where(Function(x) GetType(CheckBox).IsAssignableFrom(x.PropertyType))
            p.SetValue(f, Activator.CreateInstance(p.PropertyType))
        Next
        f.txtXrayWeeks = New TextBox With {.Text = ""}
        Dim t As New DataTable("Setting")
        t.Columns.Add("SettingDataType")
        t.Columns.Add("DefaultValue")
        t.Columns.Add("SettingCode", GetType(Byte))
        Dim group As New OPUS.General.GroupSetting()
        For Each code As Integer In [Enum].GetValues(GetType(OPUS.Main.RecordSettings)).Cast(Of Integer)().Distinct().Where(Function(c) c > 0)
            Dim weeks As Boolean = code = OPUS.Main.RecordSettings.XrayWeeks
            group.Add(New OPUS.General.Setting(t.Rows.Add(If(weeks, "Int32", "Boolean"), If(weeks, "8", "False"), CByte(code))))
        Next
        GetType(frmOpJour).GetField("_recordSettings", flags).SetValue(f, group)
        GetType(frmOpJour).GetMethod("SaveSettings", flags).Invoke(f, Nothing)
        Assert.Equal(0, group(OPUS.Main.RecordSettings.XrayWeeks).Value)
    End Sub

    Private Shared Sub AddRow(dv As DataGridView, status As String, fee As Double, refund As Double, tvr As Double)
        Dim r As DataGridViewRow = dv.Rows(dv.Rows.Add())
        r.Cells(JOURNAL1.SSCol.Status).Value = status
        r.Cells(JOURNAL1.SSCol.Hon).Value = fee
        r.Cells(JOURNAL1.SSCol.Insurance1).Value = refund
        r.Cells(JOURNAL1.SSCol.Insurance2).Value = tvr
    End Sub

    Private Shared Function LabelText(j As Journal, name As String) As String
        Return CType(GetType(Journal).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(j), Label).Text
    End Function

End Class
