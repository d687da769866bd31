' A selection dialog that lists employees, businesses or enterprises from the database, depending
' on BROType. The list narrows by name as the user types. On confirm, the ID and name of each
' selected entry are copied into MainOpus.HelpArray for the caller to read after the form closes.
' BROType has to be set before the form loads, because both the load query and the filter query
' depend on it.
Imports OPUS.UI.General
Imports System.Linq
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility.VB6

Public Class frm_SelectBRO
    ' 12.12.2007:
    'BROType  1= employee
    ' 2 = business
    ' 3= enterprise
    Public BROType As Integer
    Public aArray As ArrayList
    Private Sub frm_SelectBRO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SQL As String = ""


        ' Each case aliases its own key column as ID, so the shared fill loop can read the same
        ' two field names for all three tables.
        Select Case BROType
            Case 1
                Me.Text = LoadResString(6344) & " " & LoadResString(1258)      'Velg Ansatte"
                SQL = "SELECT EmployeeLicenseID as ID, DisplayedName FROM Employee ORDER BY DisplayedName"
            Case 2
                Me.Text = LoadResString(6344) & " " & LoadResString(8778)      'Velg Virksomhet"
                SQL = "SELECT BusinessLicenseID as ID, DisplayedName FROM Business ORDER BY DisplayedName"
            Case 3
                Me.Text = LoadResString(6344) & " " & LoadResString(5172)      'Velg Føretak"
                SQL = "SELECT ActorID as ID, DisplayedName FROM Enterprise ORDER BY DisplayedName"
        End Select

        Translate()

        Dim rs As New ADODB.Recordset
        rs.Open(SQL, AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        lstList.Items.Clear()
        While Not rs.EOF
            ' The ListBoxItem stores the ID as the item's data alongside the shown name, and
            ' cmdGet_Click reads it back through GetItemData.
            lstList.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(rs.Fields("DisplayedName").Value, rs.Fields("ID").Value))
            rs.MoveNext()
        End While
        rs.Close()

    End Sub

    Private Sub Avbryt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Avbryt.Click
        Me.Close()
    End Sub

    Private Sub cmdGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGet.Click
        Dim i As Integer

        If lstList.SelectedItems.Count > 0 Then
            ' HelpArray is rebuilt on every confirm, so it holds only the current selection; with
            ' nothing selected it is left empty.
            MainOpus.HelpArray.Clear()
            For i = 0 To lstList.Items.Count - 1
                If lstList.GetSelected(i) = True Then
                    ' Dim I6(2) makes three slots (0 to 2), but only slot 0 (the ID as text) and
                    ' slot 1 (the name) are filled.
                    Dim I6(2) As String

                    I6(0) = GetItemData(lstList, i)
                    I6(1) = lstList.Items(i).ToString
                    MainOpus.HelpArray.Add(I6)
                End If
            Next i
        Else
            MainOpus.HelpArray.Clear()
        End If
        Me.Close()

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Dim sql As String = ""

        ' Clearing the box brings back the full, unfiltered list.
        If Len(txtName.Text) = 0 Then
            Select Case BROType
                Case 1
                    sql = "SELECT EmployeeLicenseID as ID, DisplayedName FROM Employee ORDER BY DisplayedName"
                Case 2
                    sql = "SELECT BusinessLicenseID as ID, DisplayedName FROM Business ORDER BY DisplayedName"
                Case 3
                    sql = "SELECT ActorID as ID, DisplayedName FROM Enterprise ORDER BY DisplayedName"
            End Select
        Else

            Select Case BROType
                Case 1
                    ' Doubling single quotes keeps typed text inside the SQL literal, so "d'A"
                    ' becomes '%d''A%'; the % on each side matches the text anywhere in the name.
                    sql = "SELECT EmployeeLicenseID as ID, DisplayedName FROM Employee Where DisplayedName Like '%" & Replace(txtName.Text, "'", "''") & "%' ORDER BY DisplayedName"
                Case 2
                    sql = "SELECT BusinessLicenseID as ID, DisplayedName FROM Business Where DisplayedName Like '%" & Replace(txtName.Text, "'", "''") & "%'  ORDER BY DisplayedName"
                Case 3
                    sql = "SELECT ActorID as ID, DisplayedName FROM Enterprise Where DisplayedName Like '%" & Replace(txtName.Text, "'", "''") & "%'  ORDER BY DisplayedName"
            End Select
        End If
        Dim rs As New ADODB.Recordset
        ' This runs on every keystroke, so the list is reloaded from the database for each
        ' character typed.
        rs.Open(sql, AdoCon, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        lstList.Items.Clear()
        While Not rs.EOF
            lstList.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(rs.Fields("DisplayedName").Value, rs.Fields("ID").Value))
            rs.MoveNext()
        End While
        rs.Close()

    End Sub
    Public Overrides Sub Translate()
        ' On Error Resume Next lets a failed resource lookup skip that caption while the other
        ' labels are still set.
        On Error Resume Next


        lbName.Text = LoadResString(1255)      'Navn
        cmdGet.Text = LoadResString(162)
        Avbryt.Text = LoadResString(163)        'Lukk
        lblKriterier.Text = LoadResString("frm_SelectBRO_EnterSearchCriteria")

    End Sub
End Class
