' Maintains the BehandlingsGruppe rows for the current pubCID, one level (Type 0 to 3) at a time,
' chosen in cboGruppe. HentData opens the shared recordset rs for that level, sorted by Priority.
' SettLst fills lst from rs and numbers any rows that have no priority. New, save, undo and delete
' act on whichever row rs currently points at, and lst_SelectedIndexChanged sets that row through
' Find. Moving a group up or down reorders lst and then swaps the two priorities with direct SQL.
' CloseRs discards any pending edit before it closes rs.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Public Class frm_BehGrupper
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' The only recordset the handlers share. Its current row is the row that save, delete, undo,
    ''' SaveUp and SaveDown act on.
    ''' </summary>
    Dim rs As New ADODB.Recordset
    Dim rsUpdated As New ADODB.Recordset
    Dim _firstSave = False
    Private changed = False
    Dim SQL As String
    ''' <summary>
    ''' Highest Priority seen so far. This code only ever raises it, and the next new row gets one
    ''' more than its value.
    ''' </summary>
    Dim _highestPriority As Integer

    Public Sub New()
        MyBase.New()
        ' Registers this instance as the default only when DefInstance is the caller, so a plain
        ' New does not replace the default.
        If m_vb6FormDefInstance Is Nothing AndAlso m_InitializingDefInstance Then
            m_vb6FormDefInstance = Me
        End If
        InitializeComponent()
    End Sub

#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As frm_BehGrupper
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frm_BehGrupper
        Get
            ' Creates the default instance lazily, and again after disposal. The flag set around
            ' the constructor lets New recognise this call.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frm_BehGrupper()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frm_BehGrupper)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Private Sub Translate()

        '================================
        'Oversetter tekst i.h.a i.h.a Resource filer
        '================================
        On Error Resume Next

        lText.Text = LoadResString("frm_BehGrupper_lText")
        cmdNew.Text = LoadResString("frm_BehGrupper_cmdNew")
        cmdUndo.Text = LoadResString("frm_BehGrupper_txtUndo")
        cmdSave.Text = LoadResString("frm_BehGrupper_txtStore")
        cmdDelete.Text = LoadResString("frm_BehGrupper_cmdDelete")
        cmdClose.Text = LoadResString("frm_BehGrupper_cmdClose")

    End Sub

    Private Sub frm_BehGrupper_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            'Set opp ComboBox
            cboGruppe.Items.Clear()
            ' Each item's ItemData is a Type value: 0 is the main group and 1 to 3 are subgroups.
            ' HentData filters on it and CreateNew writes it into new rows.
            cboGruppe.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(LoadResString("frm_BehGrupper_lstItem_MainGroup"), 0))
            cboGruppe.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(LoadResString("frm_BehGrupper_lstItem_SubGroup"), 1))
            cboGruppe.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(LoadResString("frm_BehGrupper_lstItem_SubGroup") & " 2", 2))
            cboGruppe.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(LoadResString("frm_BehGrupper_lstItem_SubGroup") & " 3 ", 3))
            'Set focus på første element
            cboGruppe.SelectedIndex = 0

            ' Setting SelectedIndex to 0 above already raises cboGruppe_SelectedIndexChanged,
            ' which loads and lists the groups. This call reopens rs for the same level.
            HentData()

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frm_BehGrupper_Load")
        End Try

        ' Runs after the Try block, so the labels are translated even if loading failed.
        Translate()

    End Sub

    Private Sub HentData()
        'Henter Grupper ut i recordset
        SQL = "Select * From BehandlingsGruppe Where KID=" & pubCID & " And Type=" & VB6.GetItemData(cboGruppe, cboGruppe.SelectedIndex) & "Order by Priority"
        ' A nonzero State means rs is open. It is closed first so the same object can be reopened
        ' with the new query, for example "... Type=2" for the second subgroup.
        If rs.State Then rs.Close()
        ' A dynamic cursor with optimistic locking lets AddNew, field assignment, Update and
        ' Delete run directly on rs.
        rs.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

    End Sub

    Private Sub SettLst()

        ' Set when any listed row has no Priority. The list is then rebuilt once the numbers have
        ' been assigned.
        Dim reorderPriorities As Boolean = False

        ' An empty result only clears lst.
        If Not rs.EOF Then
            rs.MoveFirst()
            lst.Items.Clear()
            Do While Not rs.EOF()
                ' Rows without a name are left out of the list and out of the priority checks.
                If Not IsDBNull(rs.Fields("BehGrpNavn").Value) Then
                    lst.Items.Add(New VB6.ListBoxItem(CStr(rs.Fields("BehGrpNavn").Value), CInt(rs.Fields("BehGrpID").Value)))
                    If IsDBNull(rs.Fields("Priority").Value) Then reorderPriorities = True
                    ' Keeps the largest priority. Example: rows with priorities 1, 2 and 5 raise
                    ' _highestPriority to 5 if it was lower.
                    If (IkkeNullTall(rs.Fields("Priority").Value) > _highestPriority) Then _highestPriority = Integer.Parse(CStr(rs.Fields("Priority").Value))
                End If
                rs.MoveNext()
            Loop
            ' The loop leaves rs at EOF, as ReorderPriorities expects. The recursive SettLst then
            ' lists rows that all have a priority, so the recursion stops after one more pass.
            If reorderPriorities Then
                Me.ReorderPriorities()
                SettLst()
            End If
        Else
            lst.Items.Clear()
        End If
    End Sub


    ''' <summary>
    ''' This is reached after SettLst's loop, which leaves rs at EOF, so the numbering branch is the
    ''' one that runs. Null priorities are numbered after the highest priority seen, in row order.
    ''' </summary>
    Private Sub ReorderPriorities()
        Dim i As Integer = 0

        If rs.EOF Then
            rs.MoveFirst()
            lst.Items.Clear()
            Do While Not rs.EOF()
                If IsDBNull(rs.Fields("Priority").Value) Then
                    _highestPriority = _highestPriority + 1
                    ' Example: with a highest priority of 5 and two rows lacking one, those rows
                    ' get 6 and 7.
                    rs.Fields("Priority").Value = _highestPriority
                End If
                rs.MoveNext()
            Loop
            ' Going back to the first row means the recursive SettLst does not find rs at EOF, so
            ' it lists the rows again.
            rs.MoveFirst()
        Else
            lst.Items.Clear()
        End If
    End Sub

    Private Sub cboGruppe_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboGruppe.SelectedIndexChanged


        Try
            ' The recordset is reopened for the new level before the list is filled. The buttons
            ' are reset because no group is selected now.
            HentData()
            SettLst()
            If txtNavn.Text <> "" Then
                txtNavn.Clear()
            End If
            cmdNew.Enabled = True
            cmdUndo.Enabled = False
            cmdSave.Enabled = False
            cmdDelete.Enabled = False

            ' Requery runs the same query again, so rs reflects the stored rows and starts from
            ' the first of them.
            rs.Requery()
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frm_BehGrupper.cboGruppe_SelectedIndexChanged")
        End Try


    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst.SelectedIndexChanged
        Try
            If lst.SelectedItem Is Nothing = False Then
                ' Requery followed by Find puts rs on the row whose BehGrpID equals the selected
                ' item's ItemData. Find searches forward, and after Requery that search starts
                ' from the first row.
                rs.Requery()
                rs.Find("BehGrpID=" & VB6.GetItemData(lst, lst.SelectedIndex))
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frm_BehGrupper.lst_SelectedIndexChanged")
        End Try

    End Sub

    Private Sub lst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst.Click

        ' Clicking a group loads its name for editing and enables save, undo and delete.
        If lst.SelectedIndex > -1 Then
            txtNavn.Text = lst.SelectedItem.ToString
            txtNavn.Enabled = True
            cmdNew.Enabled = False
            cmdUndo.Enabled = True
            cmdSave.Enabled = True
            cmdDelete.Enabled = True
        Else
            txtNavn.Enabled = False
        End If
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        Try
            ' While a new name is being typed, Enter triggers Save.
            Me.AcceptButton = cmdSave
            txtNavn.Enabled = True
            txtNavn.Clear()
            txtNavn.Focus()
            cmdSave.Enabled = True
            txtNavn.Enabled = True
            cmdNew.Enabled = False
            txtNavn.Enabled = True
            cmdUndo.Enabled = True
            lst.ClearSelected()
            ' CreateNew leaves rs on an added row. cmdSave_Click later fills in its name, KID and
            ' Priority.
            CreateNew()

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frm_BehGrupper.cmdNew_Click")
        End Try
    End Sub
    Private Sub CreateNew()
        'Bestemmer om bruker ønsker ny Hovedgruppe eller Subgruppe
        If VB6.GetItemData(cboGruppe, cboGruppe.SelectedIndex) <> 0 Then

            'Dette er en subgruppe
            Dim i As Integer = VB6.GetItemData(cboGruppe, cboGruppe.SelectedIndex)
        End If

        ' The level stays locked while the new row is pending, so its Type matches the list that
        ' is shown.
        cboGruppe.Enabled = False

        ' The new row takes its Type from the selected level.
        rs.AddNew()
        rs.Fields("Type").Value = VB6.GetItemData(cboGruppe, cboGruppe.SelectedIndex)
    End Sub


    Private Sub cmdUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUndo.Click

        ' Edits typed into txtNavn never reach rs before Save, so for an existing row undo only
        ' resets the controls.
        Me.AcceptButton = cmdNew
        cmdClose.Enabled = True
        cboGruppe.Enabled = True
        txtNavn.Clear()
        txtNavn.Focus()
        txtNavn.Enabled = False
        cmdNew.Enabled = True
        cmdUndo.Enabled = False
        cmdSave.Enabled = False
        ' A row without Priority is the unsaved row from CreateNew, because saved rows get a
        ' priority in cmdSave_Click or ReorderPriorities. That row is deleted and the list
        ' rebuilt.
        If IsDBNull(rs.Fields("Priority").Value) Then
            rs.Delete()
            SettLst()
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click

        Me.AcceptButton = cmdNew

        ' An empty name is rejected before rs is touched, so the pending add or edit remains.
        If txtNavn.Text = "" Then
            UserMessage.ShowError(LoadResString("frm_BehGrupper_txtNewErrorMessage"))
            Exit Sub
        Else
            cboGruppe.Enabled = True
            cmdNew.Enabled = True
            ' Writes to the current row of rs: either the row from CreateNew or the one found by
            ' lst_SelectedIndexChanged.
            rs.Fields("BehGrpNavn").Value = txtNavn.Text
            rs.Fields("KID").Value = pubCID
            'Reorder the priority if needed
            If IsDBNull(rs.Fields("Priority").Value) Then
                ' A row without a priority goes to the end. Example: a highest priority of 5 gives
                ' this row 6.
                rs.Fields("Priority").Value = _highestPriority + 1
                _highestPriority = _highestPriority + 1
            End If
            ' Update stores the row, and SettLst then lists it in its Priority position.
            rs.Update()
            SettLst()

            txtNavn.Clear()
            txtNavn.Enabled = False
            cmdNew.Enabled = True

            cmdUndo.Enabled = False
            cmdSave.Enabled = False
            cmdDelete.Enabled = False
        End If

    End Sub

    Private Sub cmdMoveUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveUp.Click

        Dim itemText As Object
        Try

            ' SelectedIndex > 0 excludes both the top item and the case where nothing is selected.
            If lst.SelectedIndex > 0 Then

                'Dette flytter ListItem opp i listboxen
                itemText = lst.SelectedItem
                ' Example: the item at index 3 is removed, reinserted at index 2, and then
                ' selected at index 2.
                Dim indexMinusOne As Object = lst.SelectedIndex - 1

                lst.Items.RemoveAt(lst.SelectedIndex)
                lst.Items.Insert(indexMinusOne, itemText)
                ' Selecting the item raises lst_SelectedIndexChanged, which moves rs to the moved
                ' group's row. SaveUp reads that row first.
                lst.SelectedIndex = indexMinusOne

                SaveUp()
            End If
            'Set cmdButtons 

            cmdNew.Enabled = True
            cmdUndo.Enabled = False
            cmdSave.Enabled = False
            cmdDelete.Enabled = False
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmPriority.cmdMoveUp_Click")
        End Try

    End Sub

    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveDown.Click

        Dim itemText As Object
        Try


            ' Moving down needs a selected item that is not the last one.
            If lst.SelectedIndex > -1 And lst.SelectedIndex < lst.Items.Count - 1 Then
                ' Example with items A, B, C, D and B selected at index 1: B is inserted at index
                ' 3, the original at index 1 is removed, giving A, C, B, D, and index 2 is
                ' selected.
                itemText = lst.SelectedIndex + 2
                lst.Items.Insert(itemText, lst.SelectedItem)
                lst.Items.RemoveAt(lst.SelectedIndex)
                ' As when moving up, selecting the item makes lst_SelectedIndexChanged move rs to
                ' the moved row before SaveDown runs.
                lst.SelectedIndex = itemText - 1

                SaveDown()
            End If

            'Set cmdButtons 
            cmdNew.Enabled = True
            cmdUndo.Enabled = False
            cmdSave.Enabled = False
            cmdDelete.Enabled = False
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmPriority.cmdDown_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Swaps the Priority of the moved group with the row before it in rs, which is sorted by
    ''' Priority. Rows are matched by BehGrpID, name and Type, and apostrophes are doubled to keep each name
    ''' inside its SQL literal.
    ''' </summary>
    Private Sub SaveUp()


        Dim newBeh As String = lst.SelectedItem.ToString()
        Dim oldBeh As String = lst.SelectedItem.ToString
        Dim priorityDown As Integer = rs.Fields("Priority").Value
        Dim priorityUp As Integer = rs.Fields("Priority").Value
        priorityUp = rs.Fields("Priority").Value
        oldBeh = rs.Fields("BehGrpNavn").Value
        Dim oldID As Integer = rs.Fields("BehGrpID").Value
        ' MovePrevious reaches the neighbour that the group passed in lst, because rs and lst
        ' share the Priority order.
        rs.MovePrevious()
        priorityDown = rs.Fields("Priority").Value
        newBeh = rs.Fields("BehGrpNavn").Value
        Dim newID As Integer = rs.Fields("BehGrpID").Value

        Dim strSQL As String = "Update BehandlingsGruppe Set Priority = " & priorityDown.ToString & " Where BehGrpNavn= '" & Replace(oldBeh.ToString, "'", "''") & "' And Type = " & VB6.GetItemData(cboGruppe, cboGruppe.SelectedIndex) & " And BehGrpID = " & oldID.ToString & " "
        strSQL = strSQL & "Update BehandlingsGruppe Set Priority = " & priorityUp.ToString & " Where BehGrpNavn = '" & Replace(newBeh.ToString, "'", "''") & "' And Type = " & VB6.GetItemData(cboGruppe, cboGruppe.SelectedIndex) & " And BehGrpID = " & newID.ToString

        ' Both UPDATE statements go to the database in one string. Example: the moved group has
        ' priority 4 and the row before it has 3, so they become 3 and 4.
        sqlExecute(strSQL, 0, True)

        ' The swap itself goes through SQL. Update only stores any pending field changes on rs's
        ' current row.
        rs.Update()

    End Sub
    ''' <summary>
    ''' Works like SaveUp in the other direction. The current row is the moved group, and MoveNext
    ''' reaches the row it passed.
    ''' </summary>
    Private Sub SaveDown()

        Dim newBeh As String = lst.SelectedItem.ToString()
        Dim oldBeh As String = lst.SelectedItem.ToString
        Dim priorityDown As Integer = rs.Fields("Priority").Value
        Dim priorityUp As Integer = rs.Fields("Priority").Value
        priorityDown = rs.Fields("Priority").Value
        newBeh = rs.Fields("BehGrpNavn").Value
        Dim newID As Integer = rs.Fields("BehGrpID").Value
        rs.MoveNext()
        priorityUp = rs.Fields("Priority").Value
        oldBeh = rs.Fields("BehGrpNavn").Value
        Dim oldID As Integer = rs.Fields("BehGrpID").Value


        ' Swaps the two priorities. Example: the moved group has 2 and the next row has 3, so the
        ' moved group gets 3 and the next row gets 2.
        Dim strSQL As String = "Update BehandlingsGruppe Set Priority = " & priorityUp.ToString & " Where BehGrpNavn= '" & Replace(newBeh.ToString, "'", "''") & "' And Type=" & VB6.GetItemData(cboGruppe, cboGruppe.SelectedIndex) & " And BehGrpID = " & newID.ToString & " "
        strSQL = strSQL & "Update BehandlingsGruppe Set Priority = " & priorityDown.ToString & " Where BehGrpNavn = '" & Replace(oldBeh.ToString, "'", "''") & "' And Type=" & VB6.GetItemData(cboGruppe, cboGruppe.SelectedIndex) & " And BehGrpID = " & oldID.ToString

        sqlExecute(strSQL, 0, True)

        rs.Update()
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Try
            ' Deletes the current row of rs, which lst_SelectedIndexChanged positioned on the
            ' selected group.
            If lst.SelectedItem Is Nothing = False Then
                If UserMessage.ShowQuestion(Me, LoadResString("frm_BehGrupper_txtDeleteQuestion")) = Windows.Forms.DialogResult.Yes Then
                    rs.Delete()
                    ' The remaining rows keep their Priority values, so the numbering can have
                    ' gaps.
                    SettLst()
                    txtNavn.Clear()
                End If
            Else
                UserMessage.ShowError(LoadResString("frm_BehGrupper_txtDeleteErrorMessage"))
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frm_BehGrupper.cmdDelete_Click")
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Try
            ' Clearing rs after closing it makes the CloseRs call from FormClosed return at once,
            ' so rs is not closed twice.
            CloseRs()
            rs = Nothing
            Me.Close()
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frm_BehGrupper.cmdClose_Click")
        End Try
    End Sub

    Private Sub frm_BehGrupper_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        CloseRs()
    End Sub

    Private Sub CloseRs()
        If rs Is Nothing Then Exit Sub
        If rs.State Then
            ' A pending AddNew or edit is cancelled, not saved. For example, clicking New and then
            ' closing the form discards the added row.
            If Not (rs.EOF Or rs.BOF) AndAlso rs.EditMode <> ADODB.EditModeEnum.adEditNone Then rs.CancelUpdate()
            rs.Close()
        End If
    End Sub
End Class
