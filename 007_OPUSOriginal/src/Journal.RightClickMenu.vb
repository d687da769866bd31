#Region " Imports "

Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Globalization
Imports OPUS.Global
Imports OPUS.UI.General
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Enums
Imports Rallavik.AutoReader
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility.VB6

#End Region


Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region " Methods "


#End Region


    ''' <summary>
    ''' Handles a mouse click on a journal grid cell: a right click either opens a hidden
    ''' maintenance menu or the normal popup, and any other click totals the selected amount cells
    ''' into the column tooltips. With Ctrl on the s column, the code sets which hidden items are
    ''' visible and enabled from the clicked Journal row and then shows mnuJournalHidden. After Show
    ''' and DoEvents return, it acts on GLBLong: 1 shows row details, 2 and 5 edit RefHon or RefTB,
    ''' 3 updates reference prices, 4 edits BehDato. Alt starts a gated status change. Every path
    ''' ends by reloading the row to enable _cmdStart_3.
    ''' </summary>
    Private Sub ShowRightClickMenu(ByVal Row As Integer, ByVal Col As Integer, ByVal button As MouseButtons, Optional ByVal elderixJournalRightClickMenu As OPUS.BusinessLogic.Enums.ElderixJournalRightClick = OPUS.BusinessLogic.Enums.ElderixJournalRightClick.Default)

        Dim rsJr, rs As ADODB.Recordset
        Dim y As Short
        Dim c As DataGridViewColumn

        ' Cleared on every click, so the flag is True only while a Ctrl right click on a cell is
        ' being handled.
        _ctrlPressedOnRightClick = False 'En bool satt om en ctrl-i/d-raden trykkes inn..
        Try

            If button = MouseButtons.Right Then


                ' A header click gives a negative Row or Col and skips all menu handling, though
                ' the permission check at the end still runs for Row 0 and up.
                If Row >= 0 And Col >= 0 Then

                    DV.Rows(Row).Cells(Col).Selected = True
                    'ctrl + rightClick gir HIDDEN ctrl+i/d alternativ
                    If Control.ModifierKeys = Keys.Control Then

                        ' Set before the column test, so Ctrl on any cell marks the click even
                        ' when the hidden menu is not shown.
                        _ctrlPressedOnRightClick = True


                        If Col = JOURNAL1.SSCol.s Then

                            ' Reset before the menu opens, so that after the menu returns 0 means
                            ' no hidden item was chosen and none of the branches below runs.
                            GLBLong = 0
                            ' Only when OpusLang is 1 do the RefHon, BehDato and STB items get
                            ' their visibility set here; otherwise they keep whatever state they
                            ' had before.
                            If OpusLang = 1 Then

                                rsJr = New ADODB.Recordset
                                rsJr.Open("Select * From Journal Where ID=" & DV(JOURNAL1.SSCol.ID, Row).Value.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                                ' The three change items are shown only for kode 32001, or kode
                                ' 32010 with CodeX -2, and only when InsuranceSystem is also
                                ' 200807.
                                If (IkkeNullTall(rsJr.Fields("kode").Value) = 32001 Or (IkkeNullTall(rsJr.Fields("kode").Value) = 32010 And IkkeNullTall(rsJr.Fields("CodeX").Value) = -2)) And IkkeNullTall(rsJr.Fields("InsuranceSystem").Value) = 200807 Then
                                    mnuChangeRefHon.Visible = True
                                    mnuChangeBehDato.Visible = True
                                    mnuChangeSTB.Visible = True
                                Else
                                    mnuChangeRefHon.Visible = False
                                    mnuChangeBehDato.Visible = False
                                    mnuChangeSTB.Visible = False
                                End If
                                ' Shown only when both TakstID and DiagnosisCode are numeric and
                                ' InsuranceSystem is 200807; the item is hidden again a few lines
                                ' below.
                                mnuUpdateFKHon.Visible = False
                                If IsNumeric(rsJr.Fields("TakstID").Value) And IsNumeric(rsJr.Fields("DiagnosisCode").Value) Then
                                    If IkkeNullTall(rsJr.Fields("InsuranceSystem").Value) = 200807 Then
                                        mnuUpdateFKHon.Visible = True
                                    End If
                                End If

                            End If 'If Language=1 (Norsk)

                            ' Computed once here and used below to enable the lock, unlock and
                            ' delete items; their visibility is decided separately from the row
                            ' itself.
                            Dim canAccess = Me.PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, Main.Entity.ElderixJournalView, [Main].Permission.ElderixDoChangeJournal)
                            mnuUpdateFKHon.Visible = False

                            ' All four items start hidden, so the item shown next depends only on
                            ' the lock state read below.
                            mLockLine.Visible = False
                            mUnLockLine.Visible = False
                            mLineDelete.Visible = False
                            mLineDeletePerm.Visible = False

                            ' rsJr is still open if OpusLang was 1, so it is closed before being
                            ' opened again for the same ID.
                            If rsJr IsNot Nothing Then rsJr.Close()
                            rsJr = New ADODB.Recordset
                            rsJr.Open("Select * From Journal Where ID=" & DV(JOURNAL1.SSCol.ID, Row).Value.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                            ' Zero means the row has no patient lock, so lock and delete are
                            ' offered; otherwise only unlock can be offered.
                            If rsJr.Fields("LockedByPatient").Value = 0 Then
                                'Lock line for code 21002 as well
                                Dim linelock As Boolean = (IkkeNullTall(rsJr.Fields("kode").Value) And (Short.Parse(rsJr.Fields("kode").Value) = 21002))
                                ' linelock is built from the row's kode and its comparison with
                                ' 21002; when it is True, the lock and both delete items stay
                                ' hidden.
                                mLockLine.Visible = Not linelock
                                mLineDelete.Visible = Not linelock
                                mLineDeletePerm.Visible = Not linelock
                            Else
                                ' Unlock is offered only if a JrLocked row exists for this journal
                                ' ID; a lock flag with no JrLocked row leaves all four items
                                ' hidden.
                                Dim rsLUL As New ADODB.Recordset
                                rsLUL.Open("Select * From JrLocked Where DentalRecord_ID=" & DV(JOURNAL1.SSCol.ID, Row).Value.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

                                If Not rsLUL.EOF Then mUnLockLine.Visible = True
                                rsLUL.Close()
                            End If

                            ' A visible item stays disabled without the change-journal permission,
                            ' so the user can see it but not use it.
                            mLockLine.Enabled = canAccess
                            mUnLockLine.Enabled = canAccess
                            mLineDelete.Enabled = canAccess
                            mLineDeletePerm.Enabled = canAccess

                            ' The Tag holds the clicked journal ID while the menu is open; Finally
                            ' sets it back to Nothing.
                            mnuJournalHidden.Tag = rsJr.Fields("ID").Value
                            ' Moves objJr.rs to the same row, so that code working on the shared
                            ' recordset targets the row that was clicked.
                            SeekToJournalRow(CInt(rsJr.Fields("ID").Value), objJr.rs)

                            ' MousePosition is in screen coordinates and is turned into form
                            ' coordinates before being passed to Show.
                            mnuJournalHidden.Show(Me, PointToClient(New Point(MousePosition.X, MousePosition.Y)))
                            Application.DoEvents()




                            ' Each branch acts on the value GLBLong holds after Show and DoEvents;
                            ' any value from 1 to 5 picks one action and all other values do
                            ' nothing.
                            If GLBLong = 1 Then '-----------Journaltekst

                                GLBLong = 0
                                ' The row is read again so the details show current field values;
                                ' a missing row leaves rsJr at EOF and the error below is shown.
                                If Not (rsJr.EOF And rsJr.BOF) Then
                                    rsJr.Close()
                                    rsJr = New ADODB.Recordset
                                    rsJr.Open("Select * From Journal Where ID=" & DV(JOURNAL1.SSCol.ID, Row).Value.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                                End If
                                ' Exit Sub still runs Finally, which clears the menu Tag and
                                ' closes rsJr.
                                If rsJr.EOF Then
                                    OPUS.UI.General.UserMessage.ShowError(Me, LoadResString(4090))
                                    Exit Sub
                                End If

                                ' Both messages list the same fields; only a row with Fordeling
                                ' above 0 also gets the insurance-list line with its
                                ' InsuranceSystem value.
                                If BNum(rsJr.Fields("Fordeling").Value) > 0 Then
                                    OPUS.UI.General.UserMessage.ShowInformation(Me, "Journal ID " & rsJr.Fields("ID").Value & vbNewLine &
                                                "Date = " & IkkeNullDato(rsJr.Fields("Dato").Value).ToString("G") & vbNewLine &
                                                "BehDato = " & IkkeNullDato(rsJr.Fields("BehDato").Value).ToString("G") & vbNewLine &
                                                "Fakt ID = " & IkkeNullTall(rsJr.Fields("FaktID").Value) & vbNewLine &
                                                "BetID = " & IkkeNullTall(rsJr.Fields("BetID").Value) & vbNewLine &
                                                "TVRID = " & IkkeNullTall(rsJr.Fields("TVRID").Value) & vbNewLine &
                                                "PID = " & IkkeNullTall(rsJr.Fields("PID").Value) & vbNewLine &
                                                "BID = " & IkkeNullTall(rsJr.Fields("BID").Value) & vbNewLine &
                                                "RID = " & IkkeNullTall(rsJr.Fields("RID").Value) & vbNewLine &
                                                "SURFACE = " & IkkeNullTall(rsJr.Fields("SURFACE").Value) & vbNewLine &
                                                "REFHON = " & IkkeNullTall(rsJr.Fields("RefHon").Value) & vbNewLine &
                                                "FKHON = " & IkkeNullTall(rsJr.Fields("FKHON").Value) & vbNewLine &
                                                "FKHON2 = " & IkkeNullTall(rsJr.Fields("FKHON2").Value) & vbNewLine &
                                                "RefTB = " & IkkeNullTall(rsJr.Fields("REFTB").Value) & vbNewLine &
                                                "TechnicanAmount = " & IkkeNullTall(rsJr.Fields("TechnicanAmount").Value) & vbNewLine &
                                                GetString("ResText_Insurancelist", "Insurancelist", False) & " = " & IkkeNullTall(rsJr.Fields("InsuranceSystem").Value))
                                Else
                                    OPUS.UI.General.UserMessage.ShowInformation(Me, "Journal ID " & rsJr.Fields("ID").Value & vbNewLine &
                                                "Date = " & IkkeNullDato(rsJr.Fields("Dato").Value).ToString("G") & vbNewLine &
                                                "BehDato = " & IkkeNullDato(rsJr.Fields("BehDato").Value).ToString("G") & vbNewLine &
                                                "Fakt ID = " & IkkeNullTall(rsJr.Fields("FaktID").Value) & vbNewLine &
                                                "BetID = " & IkkeNullTall(rsJr.Fields("BetID").Value) & vbNewLine &
                                                "TVRID = " & IkkeNullTall(rsJr.Fields("TVRID").Value) & vbNewLine &
                                                "PID = " & IkkeNullTall(rsJr.Fields("PID").Value) & vbNewLine &
                                                "BID = " & IkkeNullTall(rsJr.Fields("BID").Value) & vbNewLine &
                                                "RID = " & IkkeNullTall(rsJr.Fields("RID").Value) & vbNewLine &
                                                "SURFACE = " & IkkeNullTall(rsJr.Fields("SURFACE").Value) & vbNewLine &
                                                "REFHON = " & IkkeNullTall(rsJr.Fields("RefHon").Value) & vbNewLine &
                                                "FKHON = " & IkkeNullTall(rsJr.Fields("FKHON").Value) & vbNewLine &
                                                "FKHON2 = " & IkkeNullTall(rsJr.Fields("FKHON2").Value) & vbNewLine &
                                                "RefTB = " & IkkeNullTall(rsJr.Fields("REFTB").Value) & vbNewLine &
                                                "TechnicanAmount = " & IkkeNullTall(rsJr.Fields("TechnicanAmount").Value))
                                End If


                            ElseIf GLBLong = 2 Then '----------EndreATB
                                ' The change goes ahead only if the number typed matches the value
                                ' the code computes from pubCID and today's date; a wrong entry or
                                ' Cancel (an empty string, so Val gives 0) does nothing.
                                If Val(InputBox("Vill du ändra utnyttjat ATB " & vbLf & vbLf & LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & Val(pubCID) * 2)) = Val(pubCID) * 2 * DateValue(Support.Format(Now, "Short Date")).ToOADate Then
                                    ' The prompt starts with the current RefHon, with null shown
                                    ' as 0, so pressing OK without edits writes that value back.
                                    Dim strMessage As String = InputBox("Ange utnyttjat ATB", "ATB Fix", CStr(IkkeNullTall(rsJr.Fields("refhon").Value)))
                                    If IsNumeric(strMessage) = True Then
                                        ' A nonzero number is stored with invariant culture, so a
                                        ' comma typed as the decimal sign never reaches the SQL
                                        ' text; for example, 1 250,5 in a comma culture is written
                                        ' as 1250.5.
                                        If strMessage <> "0" And strMessage <> "" Then
                                            AdoCon.Execute("UPDATE Journal SET CodeY = 1 , RefHon = " & CDbl(strMessage).ToString(CultureInfo.InvariantCulture) & " WHERE ID = " & rsJr.Fields("ID").Value)
                                        Else
                                            ' Entering 0 clears the used amount: RefHon becomes
                                            ' NULL and CodeY goes back to 0.
                                            AdoCon.Execute("UPDATE Journal SET CodeY = 0 , RefHon = NULL WHERE ID = " & rsJr.Fields("ID").Value)
                                        End If
                                        ' Reloads the journal from the database so the grid shows
                                        ' the changed row.
                                        VelgFraBase(True, False)
                                    End If
                                End If

                            ElseIf GLBLong = 3 Then '----------UppdateraReferensPris
                                ' Needs only a Yes answer, without the number check used by
                                ' branches 2, 4 and 5.
                                If OPUS.UI.General.UserMessage.ShowQuestion("Vill du uppdatera referenspris? ") = Windows.Forms.DialogResult.Yes Then
                                    UpdateOldFKHonValues(rsJr.Fields)
                                    VelgFraBase(True, False)
                                End If

                            ElseIf GLBLong = 4 Then '----------EndreBehDato
                                ' Uses the same number check as branch 2 before the treatment date
                                ' can be changed.
                                If Val(InputBox("Vill du ändra behandlingsdatumet " & vbLf & vbLf & LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & Val(pubCID) * 2)) = Val(pubCID) * 2 * DateValue(Support.Format(Now, "Short Date")).ToOADate Then
                                    Dim strMessage As String = InputBox("Ange nytt datum YYYY-MM-DD HH:MM:SS", "Ändra behandlingsdatum", IkkeNullDato(rsJr.Fields("behDato").Value).ToString("yyyy-MM-dd HH:mm:ss"))
                                    ' Any string IsDate accepts is written back as yyyy-MM-dd
                                    ' HH:mm:ss with invariant culture, so the stored text does not
                                    ' depend on the user's locale.
                                    If IsDate(strMessage) Then
                                        'check if date
                                        AdoCon.Execute("UPDATE Journal SET behdato = '" & CDate(strMessage).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "' WHERE ID = " & rsJr.Fields("ID").Value)
                                        VelgFraBase(True, False)
                                    ElseIf strMessage = "0" Then
                                        ' Entering 0 clears BehDato; an empty result, as from
                                        ' Cancel, falls through every branch and changes nothing.
                                        AdoCon.Execute("UPDATE Journal SET behdato = null  WHERE ID = " & rsJr.Fields("ID").Value)
                                        VelgFraBase(True, False)
                                    ElseIf strMessage <> "" Then
                                        'error message
                                        MessageBox.Show("Datumet var inte angivet på korrekt sätt, formatet skall vara YYYY-MM-DD HH:MM:SS ex: 2008-07-01 09:00:00")
                                    End If
                                End If

                            ElseIf GLBLong = 5 Then '----------EndreSTB
                                ' Same check and flow as branch 2, but works on RefTB instead of
                                ' RefHon.
                                If Val(InputBox("Vill du ändra utnyttjat STB " & vbLf & vbLf & LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & Val(pubCID) * 2)) = Val(pubCID) * 2 * DateValue(Support.Format(Now, "Short Date")).ToOADate Then
                                    Dim strMessage As String = InputBox("Ange utnyttjat STB", "STB Fix", CStr(IkkeNullTall(rsJr.Fields("RefTB").Value)))
                                    If IsNumeric(strMessage) = True Then
                                        ' A nonzero number sets CodeY to 1 and stores RefTB; 0
                                        ' clears RefTB and resets CodeY to 0.
                                        If strMessage <> "0" And strMessage <> "" Then
                                            AdoCon.Execute("UPDATE Journal SET CodeY = 1 , RefTB = " & CDbl(strMessage).ToString(CultureInfo.InvariantCulture) & " WHERE ID = " & rsJr.Fields("ID").Value)
                                        Else
                                            AdoCon.Execute("UPDATE Journal SET CodeY = 0 , RefTB = NULL WHERE ID = " & rsJr.Fields("ID").Value)
                                        End If
                                        VelgFraBase(True, False)
                                    End If
                                End If

                            End If
                        End If

                        ' Reset after any branch has run, so a value left over cannot start an
                        ' action on a later click.
                        GLBLong = 0
                        ' After a Ctrl click, the normal popup still opens, but only for a row
                        ' that IsExportedInvoiceRow reports as exported.
                        If IsExportedInvoiceRow(CInt(DV(JOURNAL1.SSCol.ID, Row).Value)) Then
                            VisPopup(Col, Row, elderixJournalRightClickMenu)
                        End If
                    Else


                        ' Alt plus right click never opens the normal popup; it only does
                        ' something when the patient's Code1 is -32000.
                        If Control.ModifierKeys = Keys.Alt Then
                            Try
                                If objPas.Code1 = -32000 Then
                                    rsJr = New ADODB.Recordset
                                    rsJr.Open("Select * From Journal Where ID=" & DV(JOURNAL1.SSCol.ID, Row).Value.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                                    Dim accessOk = OpusGlobal.Instance().Permission.HasAccess([Main].Entity.JournalChangeAutoReader, [Main].Permission.ElderixDoChangeJournal)
                                    ' A kode 22000 row without access shows the refusal message;
                                    ' any other kode does nothing, whatever the access.
                                    If rsJr.Fields("Kode").Value = 22000 And accessOk Then
                                        rs = New ADODB.Recordset
                                        ' Goes on only if lnkBetalingEDI has a row linked to the
                                        ' row's FaktID; otherwise the recordset is just closed.
                                        rs.Open("Select * From lnkBetalingEDI Where BetalingID=" & rsJr.Fields("FaktID").Value, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                                        If Not rs.EOF Then

                                            ' Uses the same number check as the hidden menu
                                            ' actions before the status form is opened.
                                            If Val(InputBox("Skriv inn passord for tilgang:" & vbLf & vbLf & LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & Val(pubCID) * 2)) = Val(pubCID) * 2 * DateValue(Support.Format(Now, "Short Date")).ToOADate Then


                                                ' Opened modally with the row's FaktID, so the audit
                                                ' record below is written only after the form
                                                ' closes.
                                                Dim frm_FakeAppRec As New OPUS.GalbemexLink.frm_FakeAppRec(AdoCon, rsJr.Fields("FaktID").Value)
                                                frm_FakeAppRec.ShowDialog()

                                                ' The active customer's ActorID fills both the actor
                                                ' argument and the audit text, and the journal row
                                                ' ID is recorded as the audit key.
                                                Dim customer = OpusGlobal.Instance().ActiveCustomer()
                                                OpusGlobal.Instance().AuditAddRecord(Nothing,
                                                                                     New OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee().ActorID,
                                                                                                            OpusGlobal.Instance().ActiveBusiness.ActorID,
                                                                                                            customer.ActorID,
                                                                                                            [Main].AuditTable.Undefined,
                                                                                                            rsJr.Fields("ID").Value,
                                                                                                            0,
                                                                                                            [Main].AuditType.Update,
                                                                                                            [Main].AuditEvent.JournalToAutoReaderStatus,
                                                                                                            CType(1, [Main].AuditSeverity), ' Information: VB cannot tell it from INFORMATION
                                                                                                            "Change status of settlement PatientID " & customer.ActorID.ToString(),
                                                                                                            False))

                                            End If
                                        End If
                                        ' Closed only on the kode 22000 path where rs was opened;
                                        ' on the other paths rs is never assigned.
                                        rs.Close()
                                        rs = Nothing
                                    ElseIf Not accessOk Then
                                        System.Windows.Forms.MessageBox.Show("Du har ikke tilgang til å endre status på samleregningen. Ta kontakt med systemadministrator for å få tilgang eller for at noen med tilgang kan gjøre dette.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    End If

                                End If

                            Catch ex As Exception

                            End Try

                        Else
                            ' A plain right click clears any leftover GLBLong and shows the normal
                            ' popup for the cell.
                            GLBLong = 0
                            VisPopup(Col, Row, elderixJournalRightClickMenu)


                        End If
                    End If
                    ' Runs after every right click on a cell, including Ctrl and Alt clicks.
                    DeselectGridRows()
                End If

            Else

                ' When GlbSuperBin is set, the amount columns sit one position further right, so y
                ' shifts the column range checked below.
                If GlbSuperBin Then
                    y = 1
                Else
                    y = 0
                End If

                ' Every column's tooltip and total are reset first, so only columns that hold
                ' selected cells show a sum afterwards.
                For Each c In DV.Columns

                    c.ToolTipText = c.HeaderText
                    c.Tag = 0

                Next
                For Each dr As DataGridViewRow In DV.Rows
                    For Each dc As DataGridViewCell In dr.Cells
                        If dc.Selected Then
                            ' Only columns from Insurance1 to Hon, shifted by y, are totalled;
                            ' selected cells in other columns are ignored.
                            If dc.ColumnIndex >= (JOURNAL1.SSCol.Insurance1 + y) And dc.ColumnIndex <= (JOURNAL1.SSCol.Hon + y) Then
                                ' The total is kept in the column Tag; for example, selected Hon
                                ' cells with 100 and 250 leave Tag at 350, shown in fixed format
                                ' after resource text 974.
                                DV.Columns.Item(dc.ColumnIndex).Tag = CDbl(DV.Columns.Item(dc.ColumnIndex).Tag) + BNum(dc.Value)
                                DV.Columns.Item(dc.ColumnIndex).ToolTipText = LoadResString(974) & Support.Format(DV.Columns.Item(dc.ColumnIndex).Tag, "fixed")
                            End If
                        End If
                    Next
                Next
            End If

            ' Runs after both right and other clicks, so _cmdStart_3 always follows the
            ' permissions of the clicked row.
            If Row <> -1 And Row < DV.RowCount Then
                If rsJr IsNot Nothing AndAlso rsJr.State = ADODB.ObjectStateEnum.adStateOpen Then rsJr.Close()
                rsJr = New ADODB.Recordset

                rsJr.Open("Select * From Journal Where ID=" & DV(JOURNAL1.SSCol.ID, Row).Value.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                ' If the row has gone from the database, the dental forms are refreshed instead
                ' and the button state is left as it was.
                If rsJr.RecordCount = 0 Then
                    OpusGlobal.Instance().DoRefreshDentalForms(Me, True, False)
                    Exit Sub
                End If

                ' A row with kode 0 or null leaves _cmdStart_3 unchanged.
                If Not IkkeNullTall(rsJr.Fields("Kode").Value) = 0 Then
                    Dim intCode As Integer = rsJr.Fields("Kode").Value
                    Dim strStatus As String = rsJr.Fields("Status").Value
                    Dim AccessOk As Boolean = True
                    ' Codes 10000 to 12600 need the OpusTfr edit right, but only when the status
                    ' is D; with any other status the button is enabled.
                    If intCode >= 10000 And intCode <= 12600 And strStatus.Equals("D") Then
                        AccessOk = Me.PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, Main.Entity.OpusTfr, [Main].Permission.ElderixDoEdit) 'sattesUIBehandling
                    ElseIf intCode >= 24000 And intCode <= 29999 Then
                        If strStatus.Equals("P") Then
                            AccessOk = Me.PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, Main.Entity.Jr_Note_P, [Main].Permission.ElderixDoEdit)
                        ElseIf strStatus.Equals("U") Then
                            AccessOk = Me.PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, Main.Entity.Jr_Note_U, [Main].Permission.ElderixDoEdit)
                        End If
                    End If
                    _cmdStart_3.Enabled = AccessOk
                End If

            End If
        Catch ex As Exception
            ' Any error, including from the menu actions above, is shown through VisErr tagged
            ' with this method name.
            VisErr(Me, ex, "Journal.ShowRightClickMenu")
        Finally

            ' Runs on every exit, including Exit Sub, so the menu Tag never keeps a journal ID
            ' once this method returns.
            mnuJournalHidden.Tag = Nothing
            If rsJr IsNot Nothing Then rsJr.Close()

        End Try


    End Sub
End Class
