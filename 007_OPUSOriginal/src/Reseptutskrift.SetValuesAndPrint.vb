' Loads saved prescription text into the form's country-specific controls, writes edits back,
' deletes saved prescriptions and prints them. SetValues fills the controls from the in-memory
' _prescr1/_prescr2 objects (Sweden, Finland, Estonia) or from the current row of _receiptDS
' (Denmark, the United Kingdom and all other countries). While it runs, _updatingData is True, so
' the TextChanged handlers neither mark the form modified nor copy text back. Outside a load,
' those handlers do the reverse: they set _dirty, call SetModified(True) and store the text in the
' prescription that scrollMedicament.Value selects. Delete removes lnkPrescriptionList rows before
' the Utskrifter row and then reloads through HentData. Print chooses a LagResept or LagMiniResept
' call by country and option button, writes an audit record, updates the journal, saves settings
' and closes the form.
Partial Friend Class Reseptutskrift
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Holds _updatingData True for the whole body so that every TextChanged fired by these
    ''' assignments skips dirty-marking and write-back. At the end it clears _dirty and calls
    ''' SetModified(False), so a freshly loaded record counts as unmodified.
    ''' </summary>
    Private Sub SetValues()


        _updatingData = True

        Select Case _opusDbCountry
            Case OPUS.Main.OpusCountry.Sweden

                ' Sweden shows one prescription at a time: a scrollMedicament value of 1 shows
                ' _prescr1 and 2 shows _prescr2. Any other value leaves the controls as they were.
                Select Case scrollMedicament.Value
                    Case 1

                        ' Selects the combo entry whose ItemData equals the prescription ID. If no
                        ' entry matches, the earlier selection stays.
                        For listItem As Short = 0 To cboReceipt.Items.Count - 1
                            If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboReceipt, listItem) = _prescr1.ID Then
                                cboReceipt.SelectedIndex = listItem
                                Exit For
                            End If
                        Next

                        ' A special prescription fills the txtSpec* boxes, where strength and
                        ' quantity are each split into a numeric part and a text part. An ordinary
                        ' one fills txtArraySweden, with index 7 holding the saved name and
                        ' indexes 0 to 6 holding the other fields.
                        If _prescr1.Special Then
                            txtSpecSaveAs.Text = _prescr1.SavedName
                            txtSpecName.Text = _prescr1.Name_Renamed
                            txtSpecType.Text = _prescr1.Type
                            txtSpecDesc.Text = _prescr1.Description
                            txtSpecTimes.Text = _prescr1.Times
                            txtSpecInterval.Text = _prescr1.Interval
                            txtSpecStrength1.Text = _prescr1.SpecStrengthNumbers
                            txtSpecStrength2.Text = _prescr1.SpecStrengthText
                            txtSpecQuantity1.Text = _prescr1.SpecQuantityNumbers
                            txtSpecQuantity2.Text = _prescr1.SpecQuantityText
                        Else
                            txtArraySweden(7).Text = _prescr1.SavedName
                            txtArraySweden(0).Text = _prescr1.Name_Renamed
                            txtArraySweden(1).Text = _prescr1.Type
                            txtArraySweden(2).Text = _prescr1.Strength
                            txtArraySweden(3).Text = _prescr1.Amount
                            txtArraySweden(4).Text = _prescr1.Description
                            txtArraySweden(5).Text = _prescr1.Times
                            txtArraySweden(6).Text = _prescr1.Interval

                        End If
                    ' Same mapping as the first slot, but reading from _prescr2.
                    Case 2

                        For listItem As Short = 0 To cboReceipt.Items.Count - 1
                            If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboReceipt, listItem) = _prescr2.ID Then
                                cboReceipt.SelectedIndex = listItem
                                Exit For
                            End If
                        Next listItem

                        If _prescr2.Special Then
                            txtSpecSaveAs.Text = _prescr2.SavedName
                            txtSpecName.Text = _prescr2.Name_Renamed
                            txtSpecType.Text = _prescr2.Type
                            txtSpecDesc.Text = _prescr2.Description
                            txtSpecTimes.Text = _prescr2.Times
                            txtSpecInterval.Text = _prescr2.Interval
                            txtSpecStrength1.Text = _prescr2.SpecStrengthNumbers
                            txtSpecStrength2.Text = _prescr2.SpecStrengthText
                            txtSpecQuantity1.Text = _prescr2.SpecQuantityNumbers
                            txtSpecQuantity2.Text = _prescr2.SpecQuantityText
                        Else
                            txtArraySweden(7).Text = _prescr2.SavedName
                            txtArraySweden(0).Text = _prescr2.Name_Renamed
                            txtArraySweden(1).Text = _prescr2.Type
                            txtArraySweden(2).Text = _prescr2.Strength
                            txtArraySweden(3).Text = _prescr2.Amount
                            txtArraySweden(4).Text = _prescr2.Description
                            txtArraySweden(5).Text = _prescr2.Times
                            txtArraySweden(6).Text = _prescr2.Interval
                        End If
                End Select

            ' Denmark reads the current row of _receiptDS. If the recordset is closed or at EOF,
            ' nothing is written and the controls keep their previous text.
            Case OPUS.Main.OpusCountry.Denmark
                If _receiptDS.State = ADODB.ObjectStateEnum.adStateOpen Then
                    If Not _receiptDS.EOF Then
                        txtArrayDenmark(5).Text = IkkeNull(_receiptDS.Fields("SavedName").Value)
                        txtArrayDenmark(4).Text = IkkeNull(_receiptDS.Fields("IndeksTekst").Value)
                        txtArrayDenmark(0).Text = IkkeNull(_receiptDS.Fields("TekstLinje1").Value)
                        txtArrayDenmark(1).Text = IkkeNull(_receiptDS.Fields("TekstLinje2").Value)
                        txtArrayDenmark(2).Text = IkkeNull(_receiptDS.Fields("TekstLinje3").Value)
                        txtArrayDenmark(3).Text = IkkeNull(_receiptDS.Fields("TekstLinje4").Value)
                    End If
                End If
            Case OPUS.Main.OpusCountry.Finland
                ' Finland always shows _prescr1. Index 2 of txtArrayFinland is not filled here.
                txtArrayFinland(0).Text = _prescr1.Name_Renamed
                txtArrayFinland(1).Text = _prescr1.PatWeight
                txtArrayFinland(3).Text = _prescr1.SavedName
                txtArrayFinland(4).Text = _prescr1.SFText
                txtArrayFinland(5).Text = _prescr1.Description
                ' Only an SF value of exactly 1 ticks the insurance box; any other value clears
                ' it.
                If _prescr1.SF = 1 Then
                    chkInsurance.Checked = True
                Else
                    chkInsurance.Checked = False
                End If
                ' A TypeOfUse of 0 checks _chkUse_0 and any other value checks _chkUse_1, so
                ' exactly one of the pair ends up checked.
                If _prescr1.TypeOfUse = 0 Then
                    _chkUse_0.Checked = True
                    _chkUse_1.Checked = False
                Else
                    _chkUse_1.Checked = True
                    _chkUse_0.Checked = False
                End If
            Case OPUS.Main.OpusCountry.Estonia


                ' Estonia shows both prescriptions at once: the controls ending in 1 take
                ' _prescr1, and those ending in 2 (plus txtNameOfMedicine) take _prescr2.
                txtNameOfMedicine1.Text = _prescr1.SavedName
                txtFormOfMedicine1.Text = _prescr1.Type
                txtStrength1.Text = _prescr1.Strength
                txtQuantity1.Text = _prescr1.Amount
                txtInstructions1.Text = _prescr1.Description
                txtServeroption2.Text = _prescr1.SpecQuantityText
                txtServeoption3.Text = _prescr1.SpecStrengthText
                ' The SpecQuantityNumbers and SpecStrengthNumbers strings serve as check-box
                ' states here. An empty string clears the box; any other value is implicitly
                ' converted to Boolean, so it must hold text such as "True" or "False".
                If _prescr1.SpecQuantityNumbers <> "" Then
                    chkServeoption1.Checked = _prescr1.SpecQuantityNumbers
                Else
                    chkServeoption1.Checked = False
                End If
                If _prescr1.SpecStrengthNumbers <> "" Then
                    chkServeoption4.Checked = _prescr1.SpecStrengthNumbers
                Else
                    chkServeoption4.Checked = False
                End If

                txtNameOfMedicine.Text = _prescr2.SavedName
                txtFormOfMedicine2.Text = _prescr2.Type
                txtStrength2.Text = _prescr2.Strength
                txtQuantity2.Text = _prescr2.Amount
                txtInstructions2.Text = _prescr2.Description


            ' SavedName goes to _txtDefault_6 and IndeksTekst to _txtDefault_0, which drives the
            ' print-button state in txtArrayDefault_TextChanged. Five text lines are read here,
            ' against four for Denmark.
            Case OPUS.Main.OpusCountry.UnitedKingdom
                If _receiptDS.State = ADODB.ObjectStateEnum.adStateOpen Then
                    If Not _receiptDS.EOF Then
                        _txtDefault_6.Text = IkkeNull(_receiptDS.Fields("SavedName").Value)
                        _txtDefault_0.Text = IkkeNull(_receiptDS.Fields("IndeksTekst").Value)
                        _txtDefault_1.Text = IkkeNull(_receiptDS.Fields("TekstLinje1").Value)
                        _txtDefault_2.Text = IkkeNull(_receiptDS.Fields("TekstLinje2").Value)
                        _txtDefault_3.Text = IkkeNull(_receiptDS.Fields("TekstLinje3").Value)
                        _txtDefault_4.Text = IkkeNull(_receiptDS.Fields("TekstLinje4").Value)
                        _txtDefault_5.Text = IkkeNull(_receiptDS.Fields("TekstLinje5").Value)
                    End If
                End If

            ' Every country not listed above uses the same recordset-to-control mapping as the
            ' United Kingdom.
            Case Else
                If _receiptDS.State = ADODB.ObjectStateEnum.adStateOpen Then
                    If Not _receiptDS.EOF Then
                        _txtDefault_6.Text = IkkeNull(_receiptDS.Fields("SavedName").Value)
                        _txtDefault_0.Text = IkkeNull(_receiptDS.Fields("IndeksTekst").Value)
                        _txtDefault_1.Text = IkkeNull(_receiptDS.Fields("TekstLinje1").Value)
                        _txtDefault_2.Text = IkkeNull(_receiptDS.Fields("TekstLinje2").Value)
                        _txtDefault_3.Text = IkkeNull(_receiptDS.Fields("TekstLinje3").Value)
                        _txtDefault_4.Text = IkkeNull(_receiptDS.Fields("TekstLinje4").Value)
                        _txtDefault_5.Text = IkkeNull(_receiptDS.Fields("TekstLinje5").Value)
                    End If
                End If
        End Select

        _dirty = False

        SetModified(False)

        _updatingData = False
    End Sub


    ''' <summary>
    ''' Enables cmdPrint only while _txtDefault_0 holds text, then reapplies permissions. Because it
    ''' does not check _updatingData, a load in SetValues also updates the button.
    ''' </summary>
    Private Sub txtArrayDefault_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtArrayDefault.TextChanged
        If _txtDefault_0.Text <> "" Then
            PermissionProvider.SetState(cmdPrint, True)
            PermissionProvider.ApplyPermissions()
        Else
            PermissionProvider.SetState(cmdPrint, False)
            PermissionProvider.ApplyPermissions()
        End If


    End Sub





    ''' <summary>
    ''' Copies the items into an array before iterating, so removals from lstReceiptSelected do not
    ''' change the collection being walked. Every entry whose ItemData equals receiptID is removed,
    ''' duplicates included.
    ''' </summary>
    Private Sub NORefreshAfterDelete(ByVal receiptID As Integer)
        'Fjern melding som er slettet
        Dim count As Integer

        count = lstReceiptSelected.Items.Count
        If count >= 1 Then
            Dim listItems(count - 1) As Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem

            lstReceiptSelected.Items.CopyTo(listItems, 0)
            For Each listItem As Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem In listItems
                If listItem.ItemData = receiptID Then
                    lstReceiptSelected.Items.Remove(listItem)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Selects the same position after a deletion. If the list has shrunk past that position, it
    ''' selects the one before it. For example, after deleting the last of five items, index 4 with
    ''' a count of 4 becomes 3; with index 0 and an empty list it becomes -1, which clears the
    ''' selection.
    ''' </summary>
    Private Sub SetSelectedIndexOnLstReceipt(ByVal index As Integer)
        Dim count As Integer

        count = lstReceipt.Items.Count

        If index < count Then
            lstReceipt.SelectedIndex = index
        Else
            lstReceipt.SelectedIndex = index - 1
        End If

    End Sub

    ''' <summary>
    ''' Copies an edited Finland field into _prescr1 unless a load is in progress. Indexes 0, 1 and
    ''' 3 to 5 mark the form modified; index 2 only updates Employeer and does not mark the form
    ''' modified.
    ''' </summary>
    Private Sub txtArrayFinland_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtArrayFinland.TextChanged

        Try
            ' GetIndex returns the sender's position in the txtArrayFinland control array, which
            ' the two Select blocks below use to pick the field.
            Dim Index As Short = txtArrayFinland.GetIndex(eventSender)
            If Not _updatingData Then
                Select Case Index
                    Case 0, 1, 3 To 5

                        _dirty = True

                        SetModified(True)
                End Select


                Select Case Index
                    Case 0
                        _prescr1.Name_Renamed = txtArrayFinland(0).Text

                    Case 1
                        _prescr1.PatWeight = txtArrayFinland(1).Text

                    Case 2
                        _prescr1.Employeer = txtArrayFinland(2).Text


                    Case 3
                        _prescr1.SavedName = txtArrayFinland(3).Text

                    Case 4
                        _prescr1.SFText = txtArrayFinland(4).Text
                    Case 5
                        _prescr1.Description = txtArrayFinland(5).Text
                End Select
            End If
        Catch ex As Exception
            ' Exceptions are shown through ErrMod.VisErr with the handler name and are not
            ' rethrown, so typing continues after an error.
            ErrMod.VisErr(Me, ex, "Reseptutskrift.txtArrayFinland_TextChanged")
        End Try

    End Sub

    ''' <summary>
    ''' Writes a special-prescription description into the slot shown by scrollMedicament (1 or 2);
    ''' any other value marks the form modified but stores nothing. The Interval and Name handlers
    ''' below follow the same pattern.
    ''' </summary>
    Private Sub txtSpecDesc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecDesc.TextChanged
        Try
            If Not _updatingData Then

                _dirty = True

                SetModified(True)

                Select Case scrollMedicament.Value
                    Case 1
                        _prescr1.Description = txtSpecDesc.Text
                    Case 2
                        _prescr2.Description = txtSpecDesc.Text
                End Select
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "Reseptutskrift.txtSpecDesc_TextChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Same dirty-marking and slot selection as txtSpecDesc_TextChanged, applied to Interval.
    ''' </summary>
    Private Sub txtSpecInterval_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecInterval.TextChanged
        Try
            If Not _updatingData Then

                _dirty = True

                SetModified(True)
                Select Case scrollMedicament.Value
                    Case 1
                        _prescr1.Interval = txtSpecInterval.Text
                    Case 2
                        _prescr2.Interval = txtSpecInterval.Text
                End Select
            End If

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "Reseptutskrift.txtSpecInterval_TextChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Same dirty-marking and slot selection as txtSpecDesc_TextChanged, applied to Name_Renamed.
    ''' </summary>
    Private Sub txtSpecName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpecName.TextChanged
        Try
            If Not _updatingData Then

                _dirty = True

                SetModified(True)
                Select Case scrollMedicament.Value
                    Case 1
                        _prescr1.Name_Renamed = txtSpecName.Text
                    Case 2
                        _prescr2.Name_Renamed = txtSpecName.Text
                End Select
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "Reseptutskrift.txtSpecName_TextChanged")
        End Try
    End Sub

    ''' <summary>
    ''' When focus leaves any txtArrayDefault box, passes the ID of the selected lstReceiptSelected
    ''' item to NOSetItem. Nothing happens when no item is selected.
    ''' </summary>
    Private Sub txtArrayDefault_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtArrayDefault.Leave
        If lstReceiptSelected.SelectedIndex <> -1 Then
            Dim selectedItem As Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem = lstReceiptSelected.SelectedItem
            NOSetItem(selectedItem.ItemData)
        End If

    End Sub

    ''' <summary>
    ''' Each country branch asks for confirmation with resource string 3932 formatted with the
    ''' entry's text. On Yes it deletes the lnkPrescriptionList rows for the ID before the
    ''' Utskrifter row itself, then reloads with HentData.
    ''' </summary>
    Private Sub Delete()

        Dim cbIndex As Short
        Dim Comboitem As String
        Dim Melding As String
        'container for sql recordset
        Dim sSQL As String

        Try
            'When deleting, the current special or the current line will
            'not be saved as an extra copy or as something new if it is changed.

            _newReg = False
            _newSpecialReg = False

            Select Case _opusDbCountry
                Case OPUS.Main.OpusCountry.Sweden, OPUS.Main.OpusCountry.Finland
                    cbIndex = cboReceipt.SelectedIndex

                    If Not cbIndex = -1 Then
                        'Save the indicated text in the combobox and check ItemData
                        Comboitem = Microsoft.VisualBasic.Compatibility.VB6.GetItemString(cboReceipt, cbIndex)
                        ' ItemData 0 marks an entry with no stored ID; such entries are skipped
                        ' without a prompt.
                        If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboReceipt, cbIndex) <> 0 Then
                            'There is an ID on the receipt, so remove connection and then the receipt
                            Melding = String.Format(LoadResString(3932), Comboitem)


                            If UI.General.UserMessage.ShowQuestion(Me, Melding) = System.Windows.Forms.DialogResult.Yes Then


                                ' Sweden and Finland check the combo's ItemData but delete by the
                                ' ID of the prescription slot that scrollMedicament selects.
                                Select Case scrollMedicament.Value

                                    Case 1
                                        'First med:
                                        sSQL = "DELETE FROM lnkPrescriptionList WHERE Utskrifter_ID = " & _prescr1.ID
                                        sqlExecute(sSQL, 0, True)

                                        sSQL = "DELETE FROM Utskrifter WHERE ID = " & _prescr1.ID
                                        sqlExecute(sSQL, 0, True)

                                        ' If both slots held the same saved prescription, both IDs
                                        ' are zeroed, so neither slot still points at the deleted
                                        ' row.
                                        If _prescr1.ID = _prescr2.ID Then
                                            _prescr2.ID = 0
                                        End If

                                        _prescr1.ID = 0

                                    Case 2
                                        'Second med:
                                        sSQL = "DELETE FROM lnkPrescriptionList WHERE Utskrifter_ID = " & _prescr2.ID
                                        sqlExecute(sSQL, 0, True)

                                        sSQL = "DELETE FROM Utskrifter WHERE ID = " & _prescr2.ID
                                        sqlExecute(sSQL, 0, True)

                                        ' Mirrors the first-slot case: a shared ID is cleared from
                                        ' both slots.
                                        If _prescr2.ID = _prescr1.ID Then
                                            _prescr1.ID = 0
                                        End If

                                        _prescr2.ID = 0

                                End Select
                                HentData()
                            End If
                        End If
                    End If

                ' Norway works from lstReceipt and deletes by the selected list item's ItemData
                ' rather than by a prescription slot.
                Case OPUS.Main.OpusCountry.Norway

                    Dim currentSelectedIndex As Integer

                    currentSelectedIndex = lstReceipt.SelectedIndex

                    If currentSelectedIndex <> -1 Then
                        Dim lstItem As Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem = lstReceipt.SelectedItem

                        'Save the indicated text in the list and check ItemData
                        Dim receiptID As Integer
                        Dim receiptText As String
                        receiptID = lstItem.ItemData
                        receiptText = lstItem.ItemString

                        If receiptID <> 0 Then
                            'There is an ID on the receipt, so remove connection and then the receipt

                            Dim Melding1 = String.Format(LoadResString(3932), receiptText)

                            If UI.General.UserMessage.ShowQuestion(Me, Melding1) = System.Windows.Forms.DialogResult.Yes Then

                                sSQL = "DELETE FROM lnkPrescriptionList WHERE Utskrifter_ID = " & receiptID
                                sqlExecute(sSQL, 0, True)

                                sSQL = "DELETE FROM Utskrifter WHERE ID = " & receiptID
                                sqlExecute(sSQL, 0, True)

                                ' After reloading, reselects near the old position with
                                ' SetSelectedIndexOnLstReceipt. NOSetInactiveItem and
                                ' NORefreshAfterDelete are then called with the deleted ID; the
                                ' second drops it from lstReceiptSelected.
                                HentData()

                                SetSelectedIndexOnLstReceipt(currentSelectedIndex)
                                NOSetInactiveItem(receiptID)
                                NORefreshAfterDelete(receiptID)

                            End If
                        End If

                    End If

                ' Estonia deletes by the combo item's own ItemData, so the IDs held in _prescr1
                ' and _prescr2 are left unchanged.
                Case OPUS.Main.OpusCountry.Estonia


                    Dim cbIndex1 As Short
                    Dim Comboitem1 As String


                    cbIndex1 = cboReceipt.SelectedIndex

                    If Not cbIndex1 = -1 Then
                        'Save the indicated text in the combobox and check ItemData
                        Comboitem1 = Microsoft.VisualBasic.Compatibility.VB6.GetItemString(cboReceipt, cbIndex1)
                        Dim itemData As Integer = Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboReceipt, cbIndex1)

                        If itemData <> 0 Then
                            'There is an ID on the receipt, so remove connection and then the receipt

                            Dim Melding1 = String.Format(LoadResString(3932), Comboitem1)

                            If UI.General.UserMessage.ShowQuestion(Me, Melding1) = System.Windows.Forms.DialogResult.Yes Then


                                Dim sql1 As String = "DELETE FROM lnkPrescriptionList WHERE Utskrifter_ID = " & itemData
                                sqlExecute(sql1, 0, True)

                                Dim sql As String = "DELETE FROM Utskrifter WHERE ID = " & itemData

                                sqlExecute(sql, 0, True)

                                HentData()
                            End If
                        End If
                    End If
                ' Denmark, the United Kingdom and other countries delete nothing.
                Case OPUS.Main.OpusCountry.Denmark
            End Select
            ' Runs after every branch, including when nothing was deleted or the user answered No.
            SetModified(False)
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "Reseptutskrift.Delete")
        End Try

    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Delete()
    End Sub


    ''' <summary>
    ''' Does nothing unless OkToLeave(True) returns True. If IsMedChosen is False, it shows a
    ''' warning and leaves the form open.
    ''' </summary>
    Private Sub Print()

        Dim Melding As String
        Try
            If OkToLeave(True) Then

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                If IsMedChosen() Then
                    JOURNAL1.GLBJrOppdatert = 0
                    ' Estonia and the United Kingdom pass the labels "Prescription", "FAX" and
                    ' "PHONE". The other countries pass different labels and may use the tiny
                    ' layout. In these two branches the return value of LagResept is not checked.
                    If _opusDbCountry = OPUS.Main.OpusCountry.Estonia Then
                        If VanligReseptOpt.Checked = True Then
                            LagResept("Prescription")
                        ElseIf FaxReseptOpt.Checked = True Then
                            LagResept("FAX")
                        ElseIf TlfReseptOpt.Checked = True Then
                            LagResept("PHONE")
                        End If
                    ElseIf _opusDbCountry = OPUS.Main.OpusCountry.UnitedKingdom Then
                        If VanligReseptOpt.Checked = True Then
                            LagResept("Prescription")
                        ElseIf FaxReseptOpt.Checked = True Then
                            LagResept("FAX")
                        ElseIf TlfReseptOpt.Checked = True Then
                            LagResept("PHONE")
                        End If

                    Else
                        ' For an ordinary prescription, the tiny layout is used only when the
                        ' printer settings for the active computer load and TinyFormat is True;
                        ' otherwise, including when Load fails, the full layout is used. A result
                        ' of -1 from either call restores the cursor and returns before the audit
                        ' record, the journal update and the close.
                        If VanligReseptOpt.Checked = True Then


                            Dim printSettings As New OPUS.UI.General.OPUSPrinterSettings()
                            Dim tinyFormat As Boolean = False

                            Dim _belongToCompany = OPUS.[Global].OpusGlobal.Instance()

                            If printSettings.Load(UI.General.PrintType.Prescription, _belongToCompany.ActiveComputer.ComputerID) = True Then
                                tinyFormat = CBool(printSettings.TinyFormat)

                            End If

                            If tinyFormat = True Then
                                If LagMiniResept("Resept") = -1 Then
                                    Cursor.Current = System.Windows.Forms.Cursors.Default
                                    Exit Sub
                                End If
                            Else
                                If LagResept("Resept") = -1 Then
                                    Cursor.Current = System.Windows.Forms.Cursors.Default
                                    Exit Sub
                                End If
                            End If
                        ElseIf FaxReseptOpt.Checked = True Then
                            LagResept("TELEFAXRESEPT")


                        ElseIf TlfReseptOpt.Checked = True Then
                            LagResept("TELEFONRESEPT")
                        End If
                    End If

                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                    ' Once printing has been requested, an audit record of type PrintPrescription
                    ' is written, then OppdaterJournal, SaveSettings and Close run in that order.
                    MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintPrescription, clsAudit.AuditSeverity.Low, "Print Prescription", False)

                    OppdaterJournal()

                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    SaveSettings()
                    Me.Close()

                Else

                    Melding = LoadResString("strSelectMedicin")
                    UI.General.UserMessage.ShowWarning(Me, Melding)

                End If

                ' Restores the default cursor on the warning path.
                Cursor.Current = System.Windows.Forms.Cursors.Default
            End If



        Catch ex As Exception
            ' The error context names cmdPrint_Click, the handler that calls this method.
            ErrMod.VisErr(Me, ex, "Reseptutskrift.cmdPrint_Click")
        End Try


    End Sub

    ''' <summary>
    ''' Delegates to Print, which holds all checks and the printing flow.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Print()
    End Sub
End Class
