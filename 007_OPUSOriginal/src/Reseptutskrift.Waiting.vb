' Left out: members moved unchanged out of Reseptutskrift.frm.2.vb and Reseptutskrift.frm.vb; they wait for the printing in RALLAVIK/Original/Reseptutskrift.vb (LagResept, LagMiniResept, left out: rpt* reports, issue 15) and for what stands nowhere (IsMedChosen, the frmPriority window).
' Re-checked s7-T (with today's forms in): 3 wait, none compiles yet; first errors: Print: BC30451 'IsMedChosen' is not declared; cmdPriority_Click: BC30002 Type 'frmPriority' is not defined; cmdPrint_Click: BC30455 Argument not specified for parameter 'FileNumber' of 'Public Sub Print(FileNumber As Integer, ParamArray Output As Object())'.
' Re-checked s8: RALLAVIK/Original/Reseptutskrift.vb joins under OPUS.Original once its fields (the root pieces declare them under
' OPUS names) are dropped and its RallavikCountry read as OpusCountry; LagResept then needs SetupPrescription (the
' prescription's medicines into the Swedish and Finnish reports), which stands nowhere, as IsMedChosen and frmPriority do.
Imports Opus.DataAdapter
Imports OPUS.UI
Imports OPUS.UI.General
Imports OPUS.Main

Partial Friend Class Reseptutskrift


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

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        Print()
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

End Class
