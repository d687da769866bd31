' Left out: members moved unchanged out of Reseptutskrift.*.vb and ReseptUtskrift.7.vb; they wait for the printing in RALLAVIK/Original/Reseptutskrift.vb (LagResept, LagMiniResept, left out: rpt* reports, issue 15) and for what stands nowhere (ClearItems, LoadFrameMedicament, IsMedChosen, the frmPriority window).
Imports Opus.DataAdapter
Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.Main

Partial Class PrescrItem
	Private Sub Initialize()

		ACCESS.UpdatePrescription()

		ClearItems(True, True)
		_dirty = False
		_receiptDS = New Recordset

		' Fields stay disabled until a new prescription is started.
		EnableFields(False)

		' Every country panel is hidden first so that only the one chosen below is visible.
		grpNorwayReceipts.Visible = False
		pnlSweden.Visible = False
		pnlSwedishSpecial.Visible = False
		pnlDenmark.Visible = False
		grpFinland.Visible = False
		grpDefaultCountry.Visible = False
		grpIceland.Visible = False
		chkSwedish.Visible = False
		lblMedicament.Visible = False
		scrollMedicament.Visible = False
		chkCompanyInfo.Visible = False
		cmdNorwayAdd.Visible = False
		cmdNorwayRemove.Visible = False

		Select Case _opusDbCountry
			Case OpusCountry.Norway
				grpDefaultCountry.Visible = True
				grpNorwayReceipts.Visible = True
				grpDefaultCountry.BringToFront()
				grpNorwayReceipts.BringToFront()

				cmdNorwayAdd.Visible = True
				cmdNorwayRemove.Visible = True

				' In Norway these two default fields are read-only.
				txtArrayDefault(0).ReadOnly = True
				txtArrayDefault(6).ReadOnly = True
			Case OpusCountry.Sweden
				pnlSweden.Visible = True
				lblMedicament.Visible = True
				scrollMedicament.Visible = True
				' In Sweden the scrollbar is shown but stays disabled.
				scrollMedicament.Enabled = False
				chkCompanyInfo.Visible = True
				pnlSweden.BringToFront()
			Case OpusCountry.Denmark
				pnlDenmark.Visible = True
				pnlDenmark.BringToFront()
			Case OpusCountry.Finland
				grpFinland.Visible = True
				lblMedicament.Visible = False
				scrollMedicament.Visible = False
				chkSwedish.Visible = True
				grpFinland.BringToFront()
			Case OpusCountry.Iceland
				grpIceland.Visible = True
				grpIceland.BringToFront()
			Case OpusCountry.Estonia
				grpDefaultCountry.Visible = True
				grpDefaultCountry.BringToFront()
			Case Else
				grpDefaultCountry.Visible = True
				grpDefaultCountry.BringToFront()
		End Select

		LoadFrameMedicament()

		' The reachable value of a WinForms scrollbar tops out at Maximum - LargeChange + 1, so
		' this keeps Value within 1 to 2. For example, a LargeChange of 10 gives Maximum 11 and
		' the values 1 and 2. These match the two prescriptions, _prescr1 and _prescr2.
		If scrollMedicament.Visible Then
			scrollMedicament.Minimum = 1
			scrollMedicament.Maximum = 2 + scrollMedicament.LargeChange - 1
		End If

	End Sub

	Private Sub NewNormal()
		Dim R2 As Resept2
		Dim loadTxt As Boolean
		Dim snartXx As Boolean
		Try
			' A new prescription is only started after unsaved changes are saved, undone or the
			' user cancels.
			If OkToLeave(True) Then
				ClearFields()
				EnableFields(True)
				' Printing is enabled as soon as a new prescription is started.
				PermissionProvider.SetState(cmdPrint, True)
				PermissionProvider.ApplyPermissions()
				_newReg = True
				Select Case _opusDbCountry
					Case OpusCountry.Norway
						R2 = New Resept2
						' In Norway the prescription is chosen in a dialog. Only OK adds it to the
						' current list and reloads the data.
						If R2.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
							AddNewPrescriptionToCurrentList(R2.ID)
							HentData()
						End If
					Case OpusCountry.Sweden
						pnlSweden.Visible = True
						pnlSwedishSpecial.Visible = False
						Select Case scrollMedicament.Value
							Case 1
								loadTxt = True
								snartXx = False
								ClearItems(loadTxt, snartXx)
							Case 2
								snartXx = False
								loadTxt = True
								ClearItems(snartXx, loadTxt)
						End Select
						txtArraySweden(0).Focus()
					Case OpusCountry.Denmark
						txtArrayDenmark(4).Focus()
					Case OpusCountry.Finland
						loadTxt = True
						snartXx = False
						ClearItems(loadTxt, snartXx)
						txtArrayFinland(0).Focus()
					Case OpusCountry.Iceland
						SetValues()
						_prescr1.ID = 0
						_prescr2.ID = 0
					Case OpusCountry.Estonia
						_txtDefault_0.Focus()
					Case Else
						_txtDefault_0.Focus()
				End Select
				SetModified(True)
			End If
		Catch ex As Exception
			VisErr(Me, ex, "Reseptutskrift.cmdNew_Click")
		End Try
	End Sub

    Private Sub Print()

        Dim Melding As String
        Try
            ' Nothing is printed unless OkToLeave(True) allows leaving the current edit.
            If OkToLeave(True) Then

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                If IsMedChosen() Then
                    ' The flag is reset before printing so OppdaterJournal below starts from a
                    ' cleared state.
                    JOURNAL1.GLBJrOppdatert = 0
                    ' Estonia and England pass the English prescription type names, while the
                    ' other countries pass the Norwegian ones and are the only ones that can use
                    ' the small format.
                    If _opusDbCountry = OPUS.Main.OpusCountry.Estonia Then
                        If VanligReseptOpt.Checked = True Then
                            LagResept("Prescription")
                        ElseIf FaxReseptOpt.Checked = True Then
                            LagResept("FAX")
                        ElseIf TlfReseptOpt.Checked = True Then
                            LagResept("PHONE")
                        End If
                    ElseIf _opusDbCountry = OPUS.Main.OpusCountry.England Then
                        If VanligReseptOpt.Checked = True Then
                            LagResept("Prescription")
                        ElseIf FaxReseptOpt.Checked = True Then
                            LagResept("FAX")
                        ElseIf TlfReseptOpt.Checked = True Then
                            LagResept("PHONE")
                        End If

                    Else
                        If VanligReseptOpt.Checked = True Then


                            Dim printSettings As New OPUS.UI.General.OPUSPrinterSettings()
                            Dim tinyFormat As Boolean = False

                            Dim _belongToCompany = OPUS.[Global].OpusGlobal.Instance()

                            ' The small format is used only when the printer settings for this
                            ' computer load and ask for it; otherwise the full-size prescription
                            ' is printed.
                            If printSettings.Load(UI.General.PrintType.Prescription, _belongToCompany.ActiveComputer.ComputerID) = True Then
                                tinyFormat = CBool(printSettings.TinyFormat)

                            End If

                            If tinyFormat = True Then
                                ' A return of -1 from the print routine stops here, before the
                                ' audit record, the journal update and closing the form. The fax
                                ' and phone branches do not check their return value.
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

                    ' The wait cursor is set again for the audit and journal steps that follow.
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                    ' The audit record is written only after the print routine has returned, and
                    ' before the journal update.
                    MainOpus.Audit.AddRecord(pubWID, pubCID, GLBPID, clsAudit.AuditTable.NoTable, 0, 0, clsAudit.AuditType.PrintOut, clsAudit.AuditEvent.PrintPrescription, clsAudit.AuditSeverity.Low, "Print Prescription", False)

                    OppdaterJournal()

                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    ' The form saves its settings and closes only on the print path. When no
                    ' medicine is chosen it shows the warning and stays open.
                    SaveSettings()
                    Me.Close()

                Else

                    Melding = LoadResString("strSelectMedicin")
                    UI.General.UserMessage.ShowWarning(Me, Melding)

                End If

                Cursor.Current = System.Windows.Forms.Cursors.Default
            End If



        Catch ex As Exception
            ' Any error is shown to the user, and the form stays open.
            ErrMod.VisErr(Me, ex, "Reseptutskrift.cmdPrint_Click")
        End Try


    End Sub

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
                ' Sweden and Finland delete through the combo box and the prescription slots.
                Case OPUS.Main.OpusCountry.Sverige, OPUS.Main.OpusCountry.Finland
                    cbIndex = cboReceipt.SelectedIndex

                    If Not cbIndex = -1 Then
                        'Save the indicated text in the combobox and check ItemData
                        Comboitem = Microsoft.VisualBasic.Compatibility.VB6.GetItemString(cboReceipt, cbIndex)
                        ' An ItemData of 0 marks an entry with no saved row, so there is nothing
                        ' to delete and no question is asked.
                        If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboReceipt, cbIndex) <> 0 Then
                            'There is an ID on the receipt, so remove connection and then the receipt
                            Melding = String.Format(LoadResString(3932), Comboitem)


                            If UI.General.UserMessage.ShowQuestion(Me, Melding) = System.Windows.Forms.DialogResult.Yes Then


                                Select Case scrollMedicament.Value

                                    Case 1
                                        'First med:
                                        sSQL = "DELETE FROM lnkPrescriptionList WHERE Utskrifter_ID = " & _prescr1.ID
                                        sqlExecute(sSQL, 0, True)

                                        ' The link rows are deleted before the Utskrifter row, so
                                        ' no lnkPrescriptionList row is left pointing at a removed
                                        ' ID.
                                        sSQL = "DELETE FROM Utskrifter WHERE ID = " & _prescr1.ID
                                        sqlExecute(sSQL, 0, True)

                                        ' Both slots can hold the same saved prescription; the
                                        ' other slot is cleared too so it no longer points at the
                                        ' deleted row.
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

                                        If _prescr2.ID = _prescr1.ID Then
                                            _prescr1.ID = 0
                                        End If

                                        _prescr2.ID = 0

                                End Select
                                ' Reloads the list so the deleted entry disappears from the combo
                                ' box.
                                HentData()
                            End If
                        End If
                    End If

                Case OPUS.Main.OpusCountry.Norway

                    ' The index is kept before HentData reloads the list, so the selection can be
                    ' restored next to where the deleted entry was.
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

                                HentData()

                                ' The list is reloaded first, then the selection is restored and
                                ' the deleted ID is removed from the selected list.
                                SetSelectedIndexOnLstReceipt(currentSelectedIndex)
                                NOSetInactiveItem(receiptID)
                                NORefreshAfterDelete(receiptID)

                            End If
                        End If

                    End If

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
                ' Denmark has no saved prescriptions to delete here.
                Case OPUS.Main.OpusCountry.Denmark
            End Select
            ' Runs even when nothing was deleted or the question was answered No.
            SetModified(False)
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "Reseptutskrift.Delete")
        End Try

    End Sub

    Private Sub NewSpecial()
        'opretter ny spec. resept

        Try
            ClearFields()

            EnableFields(True)

            ' The button state is set before ApplyPermissions so the permission rules are applied
            ' on top of it.
            PermissionProvider.SetState(cmdPrint, True)
            PermissionProvider.ApplyPermissions()

            _newSpecialReg = True

            ' Only Sweden switches panels and calls SetModified. Other countries only get the
            ' cleared, enabled fields and the _newSpecialReg flag.
            Select Case _opusDbCountry
                Case OPUS.Main.OpusCountry.Sweden
                    pnlSweden.Visible = False
                    pnlSwedishSpecial.Visible = True

                    ' Only values 1 and 2 choose a medicament. Any other value clears neither item
                    ' and marks neither as special.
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

    Private Sub cmdPriority_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPriority.Click
        Try
            If _opusDbCountry = OPUS.Main.OpusCountry.Norway Then
                ' And evaluates both sides, so OkToLeave runs even when the list has fewer than
                ' two items. Reordering needs at least two.
                If lstReceipt.Items.Count > 1 And OkToLeave(True) = True Then

                    'selected list id
                    Dim selectedItem = CType(cboPrescriptionLists.SelectedItem, Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem)
                    Dim listID As Integer = selectedItem.ItemData

                    ' A list ID of 0 or less is the special-receipts header, not a stored list, so
                    ' there is nothing to reorder.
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
                    If res = System.Windows.Forms.DialogResult.OK Then
                        FillCombo()
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    ' After a reorder the indexes can shift, so the previous receipt is reselected
                    ' by its ID.
                    If receiptIdCurrent > 0 Then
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

                    Dim res = f.ShowDialog()
                    Refresh()
                    If (res = System.Windows.Forms.DialogResult.OK) Then
                        'just refill the combo 
                        FillCombo()
                        System.Windows.Forms.Application.DoEvents()
                    End If

                    'set the original selected item
                    If itemIndex >= 0 Then
                        Dim i As Short = 0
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

	Private Sub Reseptutskrift_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' The array is reset to a single element before any checks run.
		ReDim NOResept(0)

		Try

			lstReceipt.CheckOnClick = True
			' The form needs an active customer. Without one it hides, warns and closes.
			If GLBPID > 0 Then

				SetModified(False)
				' AddMonths clamps to the end of the month. A 31st followed six months later by a
				' 30-day month gives the 30th.
				dtmValidDate.Value = System.DateTime.Today.AddMonths(6)
				LoadSettings()

				Dim glob As OpusGlobal = OpusGlobal.Instance()
				Dim activeEmployeeConnectedToActiveCustomer As Boolean = OPUSPermission.IsActiveEmployeeConnectedToActiveCustomer()
				Dim showFormAndFields As Boolean = False
				Dim employeeHasAccess As Boolean = OpusGlobal.Instance().Permission.HasAccess(Entity.Setting, Permission.Print)
				Dim ownerHasAccess As Boolean = OpusGlobal.Instance().Permission.HasAccess(Entity.Setting, Permission.Owner)

				' When the employee is connected to the customer, either the print right or the
				' owner right opens the form. Otherwise only the owner right does.
				If activeEmployeeConnectedToActiveCustomer Then
					' Employee is active and connected to the active customer. Normal access for employee.
					showFormAndFields = If(employeeHasAccess, True, ownerHasAccess)
				Else
					' Employee is either inactive or the employee is not connected to active customer
					' or the permission is owner in which case company is a member of a group.
					'
					' Company owner can see a group members data but he can't change or add data.
					' However, the employee has no access at all
					showFormAndFields = ownerHasAccess
					' An employee who has the print right but is not connected to the customer
					' gets a message that names this case.
					If showFormAndFields = False AndAlso employeeHasAccess Then
						_resNotConnectedToActiveEmployee = LoadResString("strNotConnectedToActiveEmployeeOnlyOwnAccess")
					End If
				End If

				' SetModified(False) runs again after loading so Save starts disabled whatever the
				' load steps changed. SetFocus comes last because it does nothing while the form
				' is hidden.
				If showFormAndFields Then
					Initialize()
					HentData()
					SetModified(False)
					SetFocus()
				Else
					' The form is hidden and shrunk to nothing before the warning so no empty
					' window shows behind it. Because Visible is False, FormClosing skips the
					' unsaved-changes prompt when Close runs.
					Visible = False
					FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
					Location = New Point(0, 0)
					Width = 0
					Height = 0
					Dim employeeName As String = glob.ActiveEmployee.DisplayedFirstNameLastName
					Dim message As String = String.Format(_resNotConnectedToActiveEmployee, employeeName, vbNewLine)
					UserMessage.ShowWarning(Me, message)
					Close()
				End If

			Else
				Visible = False
				FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
				Location = New Point(0, 0)
				Width = 0
				Height = 0
				Dim message As String = LoadResString(404)
				UserMessage.ShowWarning(Me, message)
				Close()
			End If

		Catch ex As Exception
			VisErr(Me, ex, "Reseptutskrift_Load")
			Close()
		End Try

	End Sub

	Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
		NewNormal()
	End Sub

	Private Sub cmdNewSpec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewSpec.Click
		NewSpecial()
	End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Print()
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Delete()
    End Sub

End Class
