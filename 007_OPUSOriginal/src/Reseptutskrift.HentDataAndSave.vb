' Loads, saves and reorders prescription printouts (Utskrifter rows whose TekstKode is 'Resept')
' and the prescription lists that group them. The form keeps a shared keyset recordset,
' _receiptDS, open on those rows. HentData first fills in missing TekstKode values and then calls
' FillCombo, which rebuilds the list combo through FillComboPrescriptionLists and CheckNoLists and
' reopens _receiptDS. Save calls FillCombo to resync the controls with the database, and the
' priority handler does the same when its dialog returns OK. _opusDbCountry picks the branch: the
' Case Else branch, commented as Norway, writes through _receiptDS.AddNew, and priority editing
' uses lstReceipt for Norway and cboReceipt otherwise.
Partial Friend Class Reseptutskrift
    Inherits OPUS.UI.General.frmBase



    ''' <summary>
    ''' Walks every Utskrifter row with an updatable static cursor and writes "Resept" into any null
    ''' TekstKode. The filters in FillCombo and CheckNoLists match only TekstKode = 'Resept', so
    ''' this step lets them see those rows. FillCombo runs only after this scan recordset is closed.
    ''' </summary>
    Private Sub HentData()
        Dim DS As New ADODB.Recordset
        ClearFields()

        DS.Open("Utskrifter", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        If DS.EOF = False Then
            While DS.EOF = False
                If IsDBNull(DS.Fields("TekstKode").Value) Then
                    DS.Fields("TekstKode").Value = "Resept"
                    ' Update is called per row, so each filled-in value is written before MoveNext
                    ' leaves the row.
                    DS.Update()
                End If

                DS.MoveNext()
            End While
        End If

        DS.Close()
        DS = Nothing

        FillCombo()
    End Sub

    ''' <summary>
    ''' Empties both receipt controls, which this method does not refill, and rebuilds the list
    ''' combo. It then reopens _receiptDS on a fresh keyset of 'Resept' rows, which drops any
    ''' earlier row position. _updatingData is True from the start of this work and is reset only at
    ''' the end.
    ''' </summary>
    Private Sub FillCombo()
        'fyller inn de kjente omresepter 
        _updatingData = True

        cboReceipt.Items.Clear()
        lstReceipt.Items.Clear()

        FillComboPrescriptionLists()

        ' ADO raises an error when Close is called on a recordset that is already closed, so the
        ' state is checked first.
        If _receiptDS.State <> ADODB.ObjectStateEnum.adStateClosed Then _receiptDS.Close()
        _receiptDS.Open("SELECT * FROM Utskrifter WHERE TekstKode = 'Resept'", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        _updatingData = False
    End Sub

    ''' <summary>
    ''' Rebuilds cboPrescriptionLists from PrescriptionList, one item per row, with ListName as text
    ''' and ID as item data, and tries to keep the previous selection. Without read access the combo
    ''' has already been cleared, so it is left empty after the message.
    ''' </summary>
    Private Sub FillComboPrescriptionLists()
        Dim SQL As String
        Dim rs As ADODB.Recordset

        ' The active enterprise, business and employee are cast to Actor before the permission
        ' check, so a missing or non-Actor value throws here even for a user without access.
        Dim enterpriseID As Integer = DirectCast(OPUS.Global.OpusGlobal.Instance.ActiveEnterprise, OPUS.Data.Main.Actor).ActorID
        Dim businessID As Integer = DirectCast(OPUS.Global.OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.Actor).ActorID
        Dim employeeID As Integer = DirectCast(OPUS.Global.OpusGlobal.Instance.ActiveEmployee, OPUS.Data.Main.Actor).ActorID

        ' The index is captured before Clear, because clearing the items resets SelectedIndex to
        ' -1.
        Dim prescriptionListIndexOld As Integer = cboPrescriptionLists.SelectedIndex

        cboPrescriptionLists.Items.Clear()

        Dim canGetLists As Boolean = _
                OPUS.Global.OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.Receipt, OPUS.Main.Permission.ReadAccess)
        Dim canGetListsOnAllLevels As Boolean = _
                OPUS.Global.OpusGlobal.Instance().Permission.HasAccess(OPUS.Main.Entity.Receipt, OPUS.Main.Permission.RootAccess)

        If Not canGetLists Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, ProjectResources.frmReseptNoListAccess)
            Exit Sub
        End If

        ' gjør klart for vi du gjøre spesialresepter
        Dim specialReceiptExists As Boolean = False

        'For OmReseptListName
        If _opusDbCountry = OPUS.Main.OpusCountry.Sweden OrElse _opusDbCountry = OPUS.Main.OpusCountry.Denmark Then
            ' For Sweden and Denmark, a header entry with item data 0 takes index 0. Because 0 is
            ' below any list ID, cmdPriority_Click's listID <= 0 check returns when this header is
            ' selected.
            Dim spesialReceiptsHeaderText As String = String.Format("({0})", UpgradeSupport.LoadResString(5913))
            cboPrescriptionLists.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(spesialReceiptsHeaderText, 0))
            specialReceiptExists = True
        End If

        ' If for some reason no list was created, a default list is created
        CheckNoLists()

        ' Root access shows every list. Otherwise only lists owned by the active enterprise,
        ' business or employee are shown, plus global lists whose three owner columns are all
        ' null, such as the default list CheckNoLists creates.
        If canGetListsOnAllLevels Then
            SQL = "Select * from PrescriptionList order by ListName"
        Else
            SQL = "Select * from PrescriptionList" & _
                  " where Enterprise_ID = " & enterpriseID & _
                  " or Business_ID = " & businessID & _
                  " or Employee_ID = " & employeeID & _
                  " or (Enterprise_ID is null and Business_ID is null and Employee_ID is null) " & _
                  " Order by ListName"
        End If

        Dim isEmpty As Boolean = True
        rs = New ADODB.Recordset
        rs.Open(SQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not rs.EOF
            isEmpty = False

            Dim tekst As String = DataKonv.IkkeNull(rs.Fields("ListName").Value)

            Dim spaltId As Integer = rs.Fields("ID").Value

            cboPrescriptionLists.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(tekst, spaltId))
            rs.MoveNext()
        Loop
        rs.Close()

        ' isEmpty counts only database rows. A combo that holds just the Swedish or Danish header
        ' still shows the message.
        If isEmpty Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, ProjectResources.frmReseptNoListsMessage)
        End If

        ' The old selection is restored by index, not by ID. For example, old index 3 with 4 items
        ' gives 3 + 1 <= 4 and is restored, but with 3 items it falls through to the defaults. A
        ' reordered result can leave a different list selected.
        If prescriptionListIndexOld >= 0 AndAlso prescriptionListIndexOld + 1 <= cboPrescriptionLists.Items.Count Then
            cboPrescriptionLists.SelectedIndex = prescriptionListIndexOld
        Else
            If cboPrescriptionLists.Items.Count > 0 Then
                ' Without a header, index 0 is selected. With a header, index 1 (the first real
                ' list) is selected unless there are no lists, in which case index 0 holds the
                ' header.
                If Not specialReceiptExists Then
                    cboPrescriptionLists.SelectedIndex = 0
                Else
                    If isEmpty = True Then
                        cboPrescriptionLists.SelectedIndex = 0
                    Else
                        cboPrescriptionLists.SelectedIndex = 1
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Counts all rows in PrescriptionList, whatever their owner. If there are none, it inserts a
    ''' global "Default List" with null owners and links every 'Resept' printout to it. This check
    ''' runs on every FillComboPrescriptionLists call that passes the permission check.
    ''' </summary>
    Private Sub CheckNoLists()
        Dim sqlStr As String = "Select count(*) AS CountRows from PrescriptionList"

        Dim rs As New ADODB.Recordset
        rs.Open(sqlStr, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Dim rowCount As Integer = rs.Fields("CountRows").Value
        rs.Close()

        If rowCount <= 0 Then
            ' add list here
            Dim sqlInsertListStr As String = "Insert into PrescriptionList" & _
                                             " (Enterprise_ID, Business_ID, Employee_ID, ListName)" & _
                                             " values (null, null, null, 'Default List')"

            modODBC.sqlExecute(sqlInsertListStr, 0, True)

            ' The table was empty before the insert, so the first row of this unfiltered select is
            ' the list just created.
            sqlStr = "Select ID from PrescriptionList"
            rs = New ADODB.Recordset
            rs.Open(sqlStr, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Dim listID As Integer = rs.Fields("ID").Value
            rs.Close()

            ' add to list here
            Dim priority As Integer = 1

            sqlStr = "SELECT * FROM Utskrifter WHERE TekstKode='Resept'"
            rs = New ADODB.Recordset
            rs.Open(sqlStr, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If Not rs.EOF Then rs.MoveFirst()
            Do While Not rs.EOF
                ' Priorities count up in recordset order, which has no ORDER BY. For example,
                ' three printouts give links with Priority 1, 2 and 3.
                Dim sqlAddReceptToListStr As String = "Insert into lnkPrescriptionList " & _
                                               "(PrescriptionList_ID, Utskrifter_ID, Priority) " & _
                                               "values (" & listID.ToString & ", " & rs.Fields("ID").Value & ", " & _
                                               priority.ToString & " )"

                modODBC.sqlExecute(sqlAddReceptToListStr, 0, True)
                priority = priority + 1
                rs.MoveNext()
            Loop
            rs.Close()
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Save()
    End Sub

    ''' <summary>
    ''' After UpdateToSource, receiptID is used as the saved printout's ID, both for linking it to
    ''' the current list and for reselecting it in cboReceipt. _dirty and the modified state are
    ''' reset only if no exception occurred; any failure is shown through ErrMod.VisErr.
    ''' </summary>
    Private Sub Save()
        Try
            Dim receiptID As Integer = 0

            Select Case _opusDbCountry
                Case OPUS.Main.OpusCountry.Sweden
                    UpdateToSource(receiptID)
                    ' In Sweden a printout is linked to the current list only when it was created
                    ' as ordinary (_newReg) or special (_newSpecialReg). Editing an existing
                    ' printout does not link it again.
                    If _newReg = True Then
                        AddNewPrescriptionToCurrentList(receiptID)
                        _newReg = False
                    End If
                    If _newSpecialReg = True Then
                        AddNewPrescriptionToCurrentList(receiptID)
                        _newSpecialReg = False
                    End If
                Case OPUS.Main.OpusCountry.Denmark
                    UpdateToSource(receiptID)
                    ' Denmark and Finland never link to a list and only clear _newReg. Finland
                    ' also clears the fields after saving.
                    If _newReg = True Then
                        _newReg = False
                    End If
                Case OPUS.Main.OpusCountry.Finland
                    UpdateToSource(receiptID)
                    If _newReg = True Then
                        _newReg = False
                    End If
                    ClearFields()

                Case Else
                    'Norge
                    If _newReg = True Or _receiptDS.EOF Then
                        _receiptDS.AddNew()
                        _newReg = False
                    End If

                    UpdateToSource(receiptID)

                    'a new receipt is added always to the current prescription list
                    AddNewPrescriptionToCurrentList(receiptID)

            End Select

            _dirty = False

            SetModified(False)
            ' FillCombo reopens _receiptDS, so the saved printout has to be found again by its ID.
            FillCombo()
            _updatingData = True
            Dim i As Short = 0
            For i = 0 To cboReceipt.Items.Count - 1
                If Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cboReceipt, i) = receiptID Then
                    ' When OpusLang is 4, _updatingData is cleared before SelectedIndex is set, so
                    ' the selection changes while the flag is False. Otherwise the selection
                    ' changes with the flag still True, and the flag is cleared after the loop.
                    If UpgradeSupport.OpusLang = 4 Then
                        _updatingData = False
                        cboReceipt.SelectedIndex = i
                        Exit For
                    End If
                    cboReceipt.SelectedIndex = i
                    Exit For
                End If
            Next i
            _updatingData = False

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "Reseptutskrift.cmdSave_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Clears _dirty, discards pending field changes on the current _receiptDS row, including a row
    ''' started by AddNew, clears the error indicators and marks the form unmodified.
    ''' </summary>
    Private Sub Undo()
        'angrer endringene
        Try
            _dirty = False
            _receiptDS.CancelUpdate()

            ErrorProvider.Clear()
            ErrorProvider.ClearErrors()

            SetModified(False)

        Catch ex As Exception
            HandleError(ex, "Undo failed")
        End Try
    End Sub

    ''' <summary>
    ''' Clears and enables the fields and sets _newSpecialReg, which Save's Swedish branch reads to
    ''' link the new printout. Only Sweden swaps in the special panel. scrollMedicament picks which
    ''' of the two medicament slots is cleared and flagged Special; any value other than 1 or 2
    ''' changes neither slot.
    ''' </summary>
    Private Sub NewSpecial()
        'opretter ny spec. resept

        Try
            ClearFields()

            EnableFields(True)

            PermissionProvider.SetState(cmdPrint, True)
            PermissionProvider.ApplyPermissions()

            _newSpecialReg = True

            Select Case _opusDbCountry
                Case OPUS.Main.OpusCountry.Sweden
                    pnlSweden.Visible = False
                    pnlSwedishSpecial.Visible = True

                    Select Case scrollMedicament.Value
                        Case 1 'medicament 1
                            ClearItems(True, False)

                            _prescr1.Special = True
                        Case 2 'medicament 2
                            ClearItems(False, True)

                            _prescr2.Special = True
                    End Select
                    txtSpecName.Focus()
                    SetModified(True)
            End Select

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "Reseptutskrift.cmdNewSpec_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmPriority for the selected list and afterwards reselects the printout that was
    ''' current before, matched by ID. It needs more than one printout and OkToLeave(True). In the
    ''' Norway branch the selection is restored whatever the dialog returns.
    ''' </summary>
    Private Sub cmdPriority_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPriority.Click
        Try
            If _opusDbCountry = OPUS.Main.OpusCountry.Norway Then
                ' And evaluates both sides, so OkToLeave(True) is called even when the list holds
                ' one item or none.
                If lstReceipt.Items.Count > 1 And OkToLeave(True) = True Then

                    'selected list id
                    Dim selectedItem = CType(cboPrescriptionLists.SelectedItem, Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem)
                    Dim listID As Integer = selectedItem.ItemData

                    ' This excludes the header entry (item data 0) and any other non-positive ID.
                    If listID <= 0 Then Exit Sub

                    'selected receipt id
                    Dim receiptIdCurrent As Integer = -1
                    Dim item = CType(lstReceipt.SelectedItem, Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem)
                    If Not item Is Nothing Then receiptIdCurrent = item.ItemData

                    'formet
                    Dim f As New frmPriority
                    f.intPrioType = 1
                    f.lblName.Text = UpgradeSupport.LoadResString(3911)
                    f.prescriptionListID = listID

                    Dim res = f.ShowDialog(Me)
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here after its result has been read.
                    f.Dispose()
                    If res = System.Windows.Forms.DialogResult.OK Then
                        FillCombo()
                        ' DoEvents processes pending UI messages from the refill before the
                        ' printout is reselected.
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    If receiptIdCurrent > 0 Then
                        ' If the printout is no longer in the list, nothing is selected.
                        For Each item In lstReceipt.Items
                            Dim thisId = item.ItemData
                            If thisId = receiptIdCurrent Then
                                lstReceipt.SelectedItem = item
                                Exit For
                            End If
                        Next
                    End If
                End If
            Else 'Sweden
                If cboReceipt.Items.Count > 1 And OkToLeave(True) = True Then

                    'selected list id
                    Dim selectedItem = CType(cboPrescriptionLists.SelectedItem, Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem)
                    Dim listId As Integer = selectedItem.ItemData

                    If listId <= 0 Then Exit Sub

                    'selected receipt id
                    Dim itemIndex As Short = CShort(cboReceipt.SelectedIndex)
                    Dim receiptIDcurrent As Integer
                    If itemIndex >= 0 Then
                        receiptIDcurrent = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cboReceipt, itemIndex)
                    End If

                    'the form
                    Dim f As New frmPriority
                    f.intPrioType = 1
                    f.lblName.Text = UpgradeSupport.LoadResString(3911)
                    f.prescriptionListID = listId

                    ' This branch shows the dialog without an owner and repaints the form before
                    ' any refill.
                    Dim res = f.ShowDialog()
                    f.Dispose()
                    Refresh()
                    If (res = System.Windows.Forms.DialogResult.OK) Then
                        'just refill the combo 
                        FillCombo()
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    'set the original selected item
                    If itemIndex >= 0 Then
                        Dim i As Short = 0
                        ' The saved printout is matched by item data, because a refill can change
                        ' its position.
                        For i = 0 To cboReceipt.Items.Count - 1
                            If Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cboReceipt, i) = receiptIDcurrent Then
                                cboReceipt.SelectedIndex = i
                                Exit For
                            End If
                        Next i
                    End If
                End If
            End If

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "Reseptutskrift.cmdPriority_Click")
        End Try
    End Sub

End Class 'class form
