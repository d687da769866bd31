' Left out: Print and cmdPrint_Click, moved unchanged out of Reseptutskrift.frm.2.vb; they wait for the printing in
' RALLAVIK/Original/Reseptutskrift.vb (LagResept, LagMiniResept) and IsMedChosen. Re-checked s8: that copy joins under
' OPUS.Original once its fields (the root pieces declare them under OPUS names) are dropped and its RallavikCountry read as
' OpusCountry; LagResept then needs SetupPrescription (the prescription's medicines into the Swedish and the Finnish SV1
' reports, whose fields no caller fills), which stands nowhere, as IsMedChosen does. cmdPriority_Click is back (s8:
' frmPriority written).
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

End Class
