Option Strict Off
Option Explicit On
' frmEpicrisisChooseText, the text chooser of frmEpicrisis' "choose text" button, which puts strBehPlan,
' strDiagnose and strJournal into the epicrisis' treatment plan, diagnosis and journal boxes after OK. The texts are
' chosen from the patient's journal lines of the three kinds (the group letter that ends a line's Status, as SaveData
' writes it: P planned, D diagnosis, U done), each kind in a list of its own; OK joins the ticked lines of each list, one
' line each. Its layout is made in code.
Friend Class frmEpicrisisChooseText
    Inherits OPUS.UI.General.frmBase

    Public strBehPlan As String = ""
    Public strDiagnose As String = ""
    Public strJournal As String = ""

    Private ReadOnly _lists As New Dictionary(Of String, CheckedListBox)

    Public Sub New()
        MyBase.New()
        Name = "frmEpicrisisChooseText"
        Text = Name
        ClientSize = New Size(600, 480)
        Dim top As Integer = 8
        For Each kind As String In New String() {"P", "D", "U"}
            Dim lst As New CheckedListBox With {.Left = 8, .Top = top, .Width = 584, .Height = 130, .CheckOnClick = True}
            _lists.Add(kind, lst)
            Controls.Add(lst)
            top += 140
        Next
        Dim ok As New Button With {.Text = "OK", .Left = 436, .Top = top + 8, .DialogResult = DialogResult.OK}
        Dim cancel As New Button With {.Text = "Cancel", .Left = 516, .Top = top + 8, .DialogResult = DialogResult.Cancel}
        AddHandler ok.Click, AddressOf OK_Click
        Controls.AddRange(New Control() {ok, cancel})
        AcceptButton = ok
        CancelButton = cancel
        If GLBPID > 0 Then FillLists()
    End Sub

    Private Sub FillLists()
        Dim parameters As New List(Of System.Data.SqlClient.SqlParameter)
        parameters.Add(New System.Data.SqlClient.SqlParameter("@PID", GLBPID))
        Dim ds As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT Dato, Tekst, RIGHT(Status, 1) AS Kind FROM Journal WHERE PID = @PID AND RIGHT(Status, 1) IN ('P', 'D', 'U') ORDER BY Dato", Nothing, parameters)
        For Each r As DataRow In ds.Tables(0).Rows
            If Not IsDBNull(r("Tekst")) Then _lists(CStr(r("Kind"))).Items.Add(CStr(r("Tekst")))
        Next
    End Sub

    Private Sub OK_Click(ByVal sender As Object, ByVal e As EventArgs)
        strBehPlan = String.Join(vbCrLf, _lists("P").CheckedItems.Cast(Of String)())
        strDiagnose = String.Join(vbCrLf, _lists("D").CheckedItems.Cast(Of String)())
        strJournal = String.Join(vbCrLf, _lists("U").CheckedItems.Cast(Of String)())
    End Sub

End Class
