' frmChooseColumns, the column chooser of its callers (frm_StatusSok, frmHenvList, 055's frmAppointments, 006's
' frmEconomicScedularStatistic). They hand in the column names and the stored setting, one character per column in the
' order of the names ("1" shown, "0" hidden, padded with "1" before the call), and after OK read Setting back in the same
' form. The third argument is Nothing and the fourth True or False in every call: read from the form's two texts as the
' caption (Nothing: frmChooseColumns_ChooseColumns) and whether OK needs at least one column (frmChooseColumns_ColumnMustBeSelected).
Public Class frmChooseColumns
    Inherits OPUS.UI.General.frmBase

    Private _oneMustBeSelected As Boolean

    Public Sub New(ByVal columns As List(Of String), ByVal setting As String, Optional ByVal caption As String = Nothing, Optional ByVal oneMustBeSelected As Boolean = False)
        MyBase.New()
        InitializeComponent()
        _oneMustBeSelected = oneMustBeSelected
        Me.Text = If(caption, ProjectResources.frmChooseColumns_ChooseColumns)
        If setting Is Nothing Then setting = ""
        For i As Integer = 0 To columns.Count - 1
            lstColumns.Items.Add(columns(i), i >= setting.Length OrElse setting.Substring(i, 1) = "1")
        Next
    End Sub

    ''' <summary>
    ''' One character per column, in the order the columns were handed in: "1" for a checked column, "0" for the others.
    ''' </summary>
    Public ReadOnly Property Setting() As String
        Get
            Dim result As New System.Text.StringBuilder()
            For i As Integer = 0 To lstColumns.Items.Count - 1
                result.Append(If(lstColumns.GetItemChecked(i), "1", "0"))
            Next
            Return result.ToString()
        End Get
    End Property

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If _oneMustBeSelected AndAlso lstColumns.CheckedItems.Count = 0 Then
            MsgBox(ProjectResources.frmChooseColumns_ColumnMustBeSelected, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
