Imports System.IO
Imports System.Reflection
Imports OPUS.Original
Imports Xunit

' frm_KjeveOrt's Facad tab: the plugin's XML file is read (022's FacadHelper), its error report checked, its cases listed as
' "name - time", and a chosen case shows its own tracing and analysis.
Public Class KjeveOrtFacadTests

    ''' <summary>
    ''' Two cases in the XML: "Start" with one tracing and "End" with two; the error block reports
    ''' the patient found with message Ok.
    ''' </summary>
    Private Const Xml As String =
        "<facad><patient><id>7</id><name>Kari</name><familyname>Nord</familyname></patient>" &
        "<error><patient_found>1</patient_found><error_msg>Ok</error_msg></error>" &
        "<Case><case_id>1</case_id><name>Start</name><time>2023</time>" &
        "<tracing><name>SNA</name><value>80</value><value_plan>82</value_plan><norm>82</norm><unit>deg</unit><dev>-2</dev><dev_plan>0</dev_plan></tracing>" &
        "<analysis><comment>Class II</comment></analysis></Case>" &
        "<Case><case_id>2</case_id><name>End</name><time>2024</time>" &
        "<tracing><name>SNA</name><value>82</value><value_plan>82</value_plan><norm>82</norm><unit>deg</unit><dev>0</dev><dev_plan>0</dev_plan></tracing>" &
        "<tracing><name>SNB</name><value>79</value><value_plan>80</value_plan><norm>80</norm><unit>deg</unit><dev>-1</dev><dev_plan>0</dev_plan></tracing>" &
        "<analysis><comment>Class I</comment></analysis></Case></facad>"

    <Fact>
    Public Sub ChosenCaseShowsItsOwnTracingAndAnalysis()
        Dim file As String = Path.GetTempFileName()
        System.IO.File.WriteAllText(file, Xml)
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Using f As New frm_KjeveOrt()
            ' The helper must read the file when it is built, because the file is deleted next and
            ' every later check works from helper.facadDS.
            Dim helper As New OPUS.BusinessLogic.Helpers.FacadHelper(file)
            helper.TryToDelete(file)
            Assert.False(System.IO.File.Exists(file))
            ' The form's methods read the helper from this private field, so it is set before they
            ' are invoked.
            GetType(frm_KjeveOrt).GetField("fcHelper", flags).SetValue(f, helper)
            ' With the XML's error block reporting the patient found, the check returns True.
            Assert.True(CBool(GetType(frm_KjeveOrt).GetMethod("CheckFacadErrors", flags).Invoke(f, Nothing)))
            GetType(frm_KjeveOrt).GetMethod("DataBindCboAndTxtToFacad", flags).Invoke(f, Nothing)
            Assert.Equal(2, f.cboFacadTracings.Items.Count)
            ' The second case row gets its display text from name "End" and time "2024", joined as
            ' "End - 2024".
            Assert.Equal("End - 2024", helper.facadDS.Tables("Case").Rows(1)("DisplayMemberValue"))
            f.cboFacadTracings.SelectedIndex = 1
            Assert.Equal("Class I", f.txtFacadAnalysis.Text)
            ' The "End" case has two tracing elements (SNA and SNB), so the grid shows two rows;
            ' the grid's new-row placeholder is not counted.
            Assert.Equal(2, f.grdViewFacad.Rows.Cast(Of Object)().Count(Function(r) Not CType(r, System.Windows.Forms.DataGridViewRow).IsNewRow))
            ' Going back to the first case shows that the analysis follows the selection rather
            ' than keeping the last one shown.
            f.cboFacadTracings.SelectedIndex = 0
            Assert.Equal("Class II", f.txtFacadAnalysis.Text)
        End Using
    End Sub

    ' Releasing a mouse button on the form leaves its title as it is (frm_KjeveOrt_MouseUp).
    <Fact>
    Public Sub MouseUpOnTheFormKeepsItsTitle()
        Using f As New frm_KjeveOrt()
            f.Text = "Kjeveortopedi"
            ' Control.OnMouseUp is protected, so it is called by reflection; it raises the form's
            ' MouseUp with a left single click at (10, 10).
            GetType(System.Windows.Forms.Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 10, 10, 0)})
            Assert.Equal("Kjeveortopedi", f.Text)
        End Using
    End Sub

End Class
