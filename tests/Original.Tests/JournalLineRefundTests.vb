Imports System.Reflection
Imports OPUS.Original
Imports System.Windows.Forms
Imports Xunit

' The journal line editor (frmJrLinje) computes the Danish public refund of a treatment line (SettDkPriser) from the
' selected price row: a fixed rate before a percentage of the patient amount, capped at the row's maximum.
Public Class JournalLineRefundTests

    Private Shared Sub SetField(form As Object, name As String, value As Object)
        GetType(frmJrLinje).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(form, value)
    End Sub

    <Fact>
    Public Sub DanishRefundIsThePercentageOfThePatientAmountCappedAtTheMaximum()
        Dim t As New DataTable()
        For Each c As String In New String() {"MeasureID", "RateDK1", "PercentageDK1", "MaxDK1"}
            t.Columns.Add(c, GetType(Object))
        Next
        Dim row As DataRow = t.NewRow()
        row("MeasureID") = 1
        row("RateDK1") = DBNull.Value
        row("PercentageDK1") = 40.0
        row("MaxDK1") = 300.0
        t.Rows.Add(row)

        ' The form's constructor reads the practice settings from the server (OpusSetting), which this machine lacks; the
        ' computation needs only the controls it reads, so the form is made without its constructor and gets those.
        Dim f As frmJrLinje = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(frmJrLinje)), frmJrLinje)
        Dim dk1 As New RadioButton()
        dk1.Checked = True
        Dim options As New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray()
        options.SetIndex(dk1, 1)
        f.optDKdanmark = options
        f.txtPat = New TextBox()
        f.txtDKdanmark = New TextBox()
        SetField(f, "_selectedRow", row)
        SetField(f, "_rowSelected", True)
        Dim settDkPriser As MethodInfo = GetType(frmJrLinje).GetMethod("SettDkPriser", BindingFlags.Instance Or BindingFlags.NonPublic)

        f.txtPat.Text = "500"
        settDkPriser.Invoke(f, Nothing)
        ' 40 % of 500 is 200, under the maximum.
        Assert.Equal(Microsoft.VisualBasic.Format(200.0, "Standard"), f.txtDKdanmark.Text)

        f.txtPat.Text = "1000"
        settDkPriser.Invoke(f, Nothing)
        ' 40 % of 1000 is 400; the maximum 300 applies.
        Assert.Equal(Microsoft.VisualBasic.Format(300.0, "Standard"), f.txtDKdanmark.Text)
    End Sub

End Class
