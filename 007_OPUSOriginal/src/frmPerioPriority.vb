' Shows the predefined texts for one category, employee and owner mode, and lets the user reorder
' them with the Up and Down buttons. On OK, it writes each item's list position back as its Prio
' and saves the collection. Load opens the BPreDefTexts collection on the caller's connection and
' fills the list box, storing each PreDefTextID as the item data. Every handler then looks the
' object up with Item(CStr(id)). In opMix mode, entries whose Owner_ID is 0 stay fixed, and the
' other entries are reordered around them.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmPerioPriority

    Private WithEvents objPreDefs As BPreDefTexts
    ''' <summary>
    ''' Must be set by the caller before the form loads, because Load takes the connection from it
    ''' and GetData takes the database type, category and employee filter from it.
    ''' </summary>
    Public WithEvents objUOPreDef As clsUOPreDefText
    ''' <summary>
    ''' Selects the ordering rules: opMix keeps Owner_ID 0 entries in place and numbers them
    ''' separately, while any other value treats the list as one sequence.
    ''' </summary>
    Public opEnumOwner As clsUOPreDefText.EnumOwner

    Private Sub frmPerioPriority_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        objPreDefs = New BPreDefTexts

        ' The connection has to be set before GetData queries the collection.
        objPreDefs.IniConnection2(objUOPreDef.Con)

        Call Translate()
        GetData()
    End Sub

    Private Sub frmPerioPriority_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason


        ' Releases the connection taken in Load before both references are dropped.
        Call objPreDefs.EraseConnection()
        objPreDefs = Nothing
        objUOPreDef = Nothing


        eventArgs.Cancel = Cancel

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()

    End Sub

    Private Sub GetData()

        On Error GoTo GetData_Error

        Dim objPreDef As BPreDefText

        lstItems.Items.Clear()

        Call objPreDefs.GetData(objUOPreDef.DBType, objUOPreDef.PreDefCategory, objUOPreDef.EmployeeID, opEnumOwner)

        If objPreDefs.Count > 0 Then
            With lstItems
                For Each objPreDef In objPreDefs
                    ' The item data carries PreDefTextID so that the move and OK handlers can find
                    ' the matching object in the collection.
                    .Items.Add(New VB6.ListBoxItem(objPreDef.TextValue, objPreDef.PreDefTextID))
                Next objPreDef
            End With
        End If

        ' Reordering needs at least two entries, so with fewer entries both move buttons are
        ' disabled.
        If lstItems.Items.Count >= 2 Then
            cmdUp.Enabled = True
            cmdDown.Enabled = True
        Else
            cmdUp.Enabled = False
            cmdDown.Enabled = False
        End If

        Exit Sub
GetData_Error:


        ' Errors are reported rather than raised, and the list may be left partly filled.
        MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": GetData")
    End Sub

    Private Sub Translate()
        On Error Resume Next

        Me.Text = UpgradeSupport.LoadResString("parod_401")
        cmdOK.Text = UpgradeSupport.LoadResString("parod_112")
        cmdCancel.Text = UpgradeSupport.LoadResString("parod_113")

        ToolTip1.SetToolTip(cmdUp, UpgradeSupport.LoadResString("parod_402"))
        ToolTip1.SetToolTip(cmdDown, UpgradeSupport.LoadResString("parod_403"))

    End Sub

    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        Dim iSelIndex As Short
        Dim lID As Integer
        Dim lSecondID As Integer
        Dim iSecondIndex As Short
        Dim objPreDef As BPreDefText

        On Error GoTo cmdUp_Click_Error

        If lstItems.SelectedIndex < 0 Then
            Exit Sub
        End If

        iSelIndex = lstItems.SelectedIndex

        ' The top item cannot move up, which also guarantees that iSelIndex - 1 is a valid index
        ' in the Case Else branch.
        If iSelIndex <= 0 Then
            Exit Sub
        End If

        lID = VB6.GetItemData(lstItems, iSelIndex)

        With objPreDefs
            Select Case opEnumOwner

                Case clsUOPreDefText.EnumOwner.opMix

                    ' In mixed mode, an entry with Owner_ID 0 is fixed and may not be moved.
                    If objPreDefs.Item(CStr(lID)).Owner_ID = 0 Then
                        MsgBox(UpgradeSupport.LoadResString("parod_404"), MsgBoxStyle.Information)
                        Exit Sub
                    End If

                    iSecondIndex = iSelIndex - 1

                    ' Walks upward to the nearest entry with a nonzero Owner_ID, skipping fixed
                    ' ones. The decrement runs once more after a match, so the index ends one
                    ' below it; for example, selected index 2 with a match at 0 leaves -1.
                    Do While lSecondID = 0 And iSecondIndex > -1

                        If objPreDefs.Item(CStr(VB6.GetItemData(lstItems, iSecondIndex))).Owner_ID <> 0 Then
                            lSecondID = VB6.GetItemData(lstItems, iSecondIndex)

                        End If
                        iSecondIndex = iSecondIndex - 1
                    Loop

                    If lSecondID <> 0 Then
                        ' Undoes the extra decrement so that iSecondIndex points at the matched
                        ' entry (-1 becomes 0 in the example).
                        iSecondIndex = iSecondIndex + 1
                    Else
                        MsgBox(UpgradeSupport.LoadResString("parod_405") & " " & UpgradeSupport.LoadResString("parod_404"), MsgBoxStyle.Information)
                        Exit Sub
                    End If

                Case Else
                    iSecondIndex = iSelIndex - 1

                    lSecondID = VB6.GetItemData(lstItems, iSecondIndex)


            End Select


            ' The higher index is removed first so the lower index still points at the same entry.
            ' Reinserting at the lower and then the higher position swaps the two entries while
            ' fixed entries between them keep their places; for example, [A, fixed B, C] with C
            ' moved up becomes [C, B, A].
            lstItems.Items.RemoveAt(iSelIndex)
            lstItems.Items.RemoveAt(iSecondIndex)

            objPreDef = .Item(CStr(lID))

            ' Insert adds only the text, so the ID is attached afterwards with SetItemData.
            lstItems.Items.Insert(iSecondIndex, objPreDef.TextValue)
            VB6.SetItemData(lstItems, iSecondIndex, objPreDef.PreDefTextID)

            objPreDef = Nothing

            objPreDef = .Item(CStr(lSecondID))

            lstItems.Items.Insert(iSelIndex, objPreDef.TextValue)
            VB6.SetItemData(lstItems, iSelIndex, objPreDef.PreDefTextID)

            objPreDef = Nothing

            ' Keeps the moved entry selected so that repeated clicks keep moving it.
            lstItems.SelectedIndex = iSecondIndex

        End With

        Exit Sub
cmdUp_Click_Error:


        MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": cmdUp_Click")
    End Sub

    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        Dim iSelIndex As Short
        Dim lID As Integer
        Dim lSecondID As Integer
        Dim iSecondIndex As Short
        Dim objPreDef As BPreDefText

        On Error GoTo cmdDown_Click_Error

        If lstItems.SelectedIndex < 0 Then
            Exit Sub
        End If

        iSelIndex = lstItems.SelectedIndex

        ' The last item cannot move down, which also keeps iSelIndex + 1 valid in the Case Else
        ' branch.
        If iSelIndex >= lstItems.Items.Count - 1 Then
            Exit Sub
        End If

        lID = VB6.GetItemData(lstItems, iSelIndex)

        With objPreDefs
            Select Case opEnumOwner

                Case clsUOPreDefText.EnumOwner.opMix


                    If objPreDefs.Item(CStr(lID)).Owner_ID = 0 Then
                        MsgBox(UpgradeSupport.LoadResString("parod_404"), MsgBoxStyle.Information)
                        Exit Sub
                    End If

                    iSecondIndex = iSelIndex + 1

                    ' Walks downward to the nearest movable entry. The trailing increment
                    ' overshoots by one and is undone below.
                    Do While lSecondID = 0 And iSecondIndex <= lstItems.Items.Count - 1

                        If objPreDefs.Item(CStr(VB6.GetItemData(lstItems, iSecondIndex))).Owner_ID <> 0 Then
                            lSecondID = VB6.GetItemData(lstItems, iSecondIndex)

                        End If
                        iSecondIndex = iSecondIndex + 1
                    Loop

                    If lSecondID <> 0 Then
                        iSecondIndex = iSecondIndex - 1
                    Else
                        MsgBox(UpgradeSupport.LoadResString("parod_406") & " " & UpgradeSupport.LoadResString("parod_404"), MsgBoxStyle.Information)
                        Exit Sub
                    End If

                Case Else
                    iSecondIndex = iSelIndex + 1

                    lSecondID = VB6.GetItemData(lstItems, iSecondIndex)


            End Select

            ' Here the partner index is the higher one, so it is removed first. Inserting the
            ' partner at iSelIndex and then the selected entry at iSecondIndex completes the swap.
            lstItems.Items.RemoveAt(iSecondIndex)
            lstItems.Items.RemoveAt(iSelIndex)

            objPreDef = .Item(CStr(lSecondID))

            lstItems.Items.Insert(iSelIndex, objPreDef.TextValue)
            VB6.SetItemData(lstItems, iSelIndex, objPreDef.PreDefTextID)

            objPreDef = Nothing

            objPreDef = .Item(CStr(lID))

            lstItems.Items.Insert(iSecondIndex, objPreDef.TextValue)
            VB6.SetItemData(lstItems, iSecondIndex, objPreDef.PreDefTextID)

            objPreDef = Nothing

            lstItems.SelectedIndex = iSecondIndex

        End With

        Exit Sub
cmdDown_Click_Error:


        MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": cmdDownUp_Click")
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim iCount As Short
        Dim iSysCount As Short
        Dim iMixCount As Short

        On Error GoTo cmdOK_Click_Error

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        iSysCount = 0
        iMixCount = 0

        With objPreDefs
            ' Priorities follow the current list order, starting at 1. In mixed mode, Owner_ID 0
            ' entries and the others are numbered in separate runs, so [A owned, B fixed, C owned]
            ' gives A 1, B 1, C 2; in any other mode they would be 1, 2, 3.
            For iCount = 0 To lstItems.Items.Count - 1
                With .Item(CStr(VB6.GetItemData(lstItems, iCount)))
                    Select Case opEnumOwner

                        Case clsUOPreDefText.EnumOwner.opMix
                            If .Owner_ID = 0 Then
                                .Prio = iSysCount + 1
                                iSysCount = iSysCount + 1
                            Else
                                .Prio = iMixCount + 1
                                iMixCount = iMixCount + 1
                            End If
                        Case Else
                            .Prio = iCount + 1
                    End Select
                End With
            Next iCount
        End With

        ' The whole collection is passed for saving after every Prio has been set.
        Call objPreDefs.SaveAllRecords(objPreDefs)

        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Close()

        Exit Sub
cmdOK_Click_Error:


        ' On failure the cursor is restored and the form stays open, so the user can retry or
        ' cancel.
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        MsgBox(Err.Number & " " & Err.Description & " " & Me.Name & ": cmdOK_Click")
    End Sub
End Class
