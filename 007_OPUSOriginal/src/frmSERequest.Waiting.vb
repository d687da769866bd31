' Left out: members of frmSERequest moved unchanged out of its pieces (the file each names); each waits for the first error named above it.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: cmdSave_Click: BC30451 'SaveData' is not declared.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmSERequest
    ' From frmSERequest.4.vb; waits for: BC30451: 'SaveData' is not declared. It may be inaccessible due to its protection level. (SaveData stands nowhere; Svensk.PrintSEPreRequest, which it also calls, waits in Svensk.6.Forms.vb for PrintType.Multifunksjon)
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Try

            Dim intIndex As Short = cmdSave.GetIndex(eventSender)

            Dim tmpOK As Short
            Dim tmpCase As Integer
            Dim returnMSG As String = ""
            Dim tmpVerifyEnabled As Short

            ' Button index decides the action. 0 saves and prints if checked, 1 only prints, 2
            ' saves and sends a new request to C-takt, 3 saves and opens the existing C-takt case.
            ' 4 and 5 do the same as 2 and 3 without saving.
            Select Case intIndex
                Case 0
                    If OKToSave(intIndex) = True Then
                        SaveData()

                        ' SaveData can return without saving, so the form only prints or closes
                        ' when bSaved is set.
                        If bSaved = True Then
                            If CType(chkPrint, CheckBox).CheckState = System.Windows.Forms.CheckState.Checked Then Svensk.PrintSEPreRequest(lngID)
                            Me.Close()
                        End If
                    End If
                Case 1
                    Call Svensk.PrintSEPreRequest(lngID)
                    Me.Close()
                Case 2
                    'Kontroll av personnr om pasient = Sverige
                    If objPasRS.ActorID <> lngPid Then Call PasVelgRS(lngPid)
                    If objPasRS.ActorID > 0 Then
                        If objPasRS.Country = "" Or objPasRS.Country = "SE" Then
                            If objPasRS.PasFDato <> Nothing And objPasRS.PasPersNr <> "" Then
                                tmpOK = Svensk.gfnPnrkoll(VB6.Format(objPasRS.PasFDato, "YYMMDD") & objPasRS.PasPersNr, 0)
                                If tmpOK <> 0 Then
                                    OPUS.UI.General.UserMessage.ShowError(Me, "Vid överföring till C-takt Link måste patienten ha ett giltigt personnummer")
                                    Exit Sub
                                End If
                            Else
                                OPUS.UI.General.UserMessage.ShowError(Me, "Vid överföring till C-takt Link måste patienten ha ett giltigt personnummer")
                                Exit Sub
                            End If
                        End If
                    End If

                    If OKToSave(intIndex) = True Then
                        SaveData()
                        If bSaved Then
                            ' A failed pre-check does not stop the transfer. The user may still
                            ' send after the warning.
                            If OKToSendToCtakt(lngID, tmpVerifyEnabled, returnMSG) Then
                                OpenCTaktWithNewFHP(lngPid, pubWID, pubCID, lngID)
                                ' Closes through the cancel handler, so the dialog result is
                                ' Cancel even though data was saved.
                                cmdAvbryt_Click(cmdAvbryt, New System.EventArgs())
                            Else
                                If OPUS.UI.General.UserMessage.ShowWarningQuestion(returnMSG) = System.Windows.Forms.DialogResult.Yes Then
                                    OpenCTaktWithNewFHP(lngPid, pubWID, pubCID, lngID)
                                    cmdAvbryt_Click(cmdAvbryt, New System.EventArgs())
                                Else
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                Case 3
                    If OKToSave(intIndex) = True Then
                        SaveData()
                        If bSaved Then
                            tmpCase = lngID
                            Call OpenCTaktWithFHPCase(tmpCase)
                            cmdAvbryt_Click(cmdAvbryt, New System.EventArgs())
                        End If
                    End If
                Case 4
                    'Kontroll av personnr om pasient = Sverige
                    If objPasRS.ActorID <> lngPid Then Call PasVelgRS(lngPid)
                    If objPasRS.ActorID > 0 Then
                        If objPasRS.Country = "" Or objPasRS.Country = "SE" Then
                            If objPasRS.PasFDato <> Nothing And objPasRS.PasPersNr <> "" Then
                                tmpOK = Svensk.gfnPnrkoll(VB6.Format(objPasRS.PasFDato, "YYMMDD") & objPasRS.PasPersNr, 0)
                                If tmpOK <> 0 Then
                                    OPUS.UI.General.UserMessage.ShowError(Me, "Vid överföring till C-takt Link måste patienten ha ett giltigt personnummer")
                                    Exit Sub
                                End If
                            Else
                                OPUS.UI.General.UserMessage.ShowError(Me, "Vid överföring till C-takt Link måste patienten ha ett giltigt personnummer")
                                Exit Sub
                            End If
                        End If
                    End If


                    If OKToSendToCtakt(lngID, tmpVerifyEnabled, returnMSG) Then
                        OpenCTaktWithNewFHP(lngPid, pubWID, pubCID, lngID)
                        cmdAvbryt_Click(cmdAvbryt, New System.EventArgs())
                    Else
                        If OPUS.UI.General.UserMessage.ShowWarningQuestion(returnMSG) = System.Windows.Forms.DialogResult.Yes Then
                            OpenCTaktWithNewFHP(lngPid, pubWID, pubCID, lngID)
                            cmdAvbryt_Click(cmdAvbryt, New System.EventArgs())
                        Else
                            Exit Sub
                        End If
                    End If
                Case 5
                    tmpCase = lngID
                    Call OpenCTaktWithFHPCase(tmpCase)
                    cmdAvbryt_Click(cmdAvbryt, New System.EventArgs())

            End Select

        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "frmSERequest.cmdSave_Click")
        End Try
    End Sub
End Class
