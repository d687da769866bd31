Imports OPUS.Original
Imports System.Data.SqlClient
Imports ActiveReports.Chart
Imports ActiveReports.Chart.Interfaces
Imports ADODB
Imports RALLAVIK.Structs
Imports RecordGraphics
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms.DataVisualization.Charting
Imports Infragistics.Win
Imports RALLAVIK.UI
Imports OPUS.UI.Components
Imports RALLAVIK.UI.General
Imports RALLAVIK.BusinessLogic
Imports OPUS.BusinessLogic.Structs
Imports RALLAVIK.BusinessLogic.Entities
Imports OPUS.Global
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6


Namespace Global.OPUS.Original

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

    ' The fields of this piece (filter buttons, JournalStatus1, lFSum, mnuJournalHidden, Status1, cboBehForm,
    ' txtSykdomslistepunkt, lblSykdomslistepunkt, gruppeVisning) are declared in the Journal pieces under OPUS names.

#Region " Events "


    ''' <summary>
    ''' Each of these menu handlers only stores a number in the shared GLBLong and does nothing
    ''' else, so the choice is passed on solely through that value; the numbers must stay in step
    ''' with the code that reads GLBLong, and macroMenu_Click sets it back to 0.
    ''' </summary>
    Private Sub mnuHelfoKrediter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelfoKrediter.Click
        GLBLong = 152
    End Sub
    Private Sub mnuStudentOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStudentOK.Click
        GLBLong = 1
    End Sub
    Private Sub mnuReject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReject.Click
        GLBLong = 2
    End Sub
    Private Sub mnuAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAccept.Click
        GLBLong = 3
    End Sub
    Private Sub mnuAcceptAndActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAcceptAndActivate.Click
        GLBLong = 4
    End Sub
    Private Sub mnuAcceptActivateSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAcceptActivateSign.Click
        GLBLong = 5
    End Sub
    Private Sub mnuStudentRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStudentRemove.Click
        GLBLong = 6
    End Sub
    ''' <summary>
    ''' Returns True when the Betaling row with this ID has Type 50, or when any Journal line billed
    ''' on that invoice points through TVRID to a TKassen row whose BehForm is set. It returns False
    ''' when no such Betaling row exists or neither test matches. Example: invoice 10 of another
    ''' type with one journal line whose TKassen row has BehForm filled gives True.
    ''' </summary>
    Private Function SjekkFakturaEDI(ByVal _FaktID As Long) As Boolean
        Dim objRs As New Recordset
        ' The ID is joined straight into the SQL text, so _FaktID must be a plain number.
        objRs.Open("Select [Type] from betaling where ID = " & _FaktID, AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        If objRs.EOF = False Then
            If objRs.Fields("Type").Value = 50 Then
                SjekkFakturaEDI = True
            Else
                Dim objRs_BehFormStatus As New Recordset
                ' The GROUP BY and HAVING leave one row per distinct BehForm on this invoice; only
                ' whether any row exists is used.
                objRs_BehFormStatus.Open("SELECT Betaling.ID, Betaling.Type, TKassen.BehForm " & _
                                           "FROM Betaling INNER JOIN Journal ON Betaling.ID = Journal.FaktID " & _
                                           "INNER JOIN TKassen ON Journal.TVRID = TKassen.ID " & _
                                           "GROUP BY Betaling.ID, Betaling.Type, TKassen.BehForm " & _
                                           "HAVING (NOT (TKassen.BehForm IS NULL)) AND (Betaling.ID = " & _FaktID & ")", AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                If objRs_BehFormStatus.EOF = False Then
                    SjekkFakturaEDI = True
                Else
                    SjekkFakturaEDI = False
                End If
                ' Both recordsets are closed on every path before the function returns.
                objRs_BehFormStatus.Close()
            End If
        Else
            SjekkFakturaEDI = False
        End If
        objRs.Close()
    End Function
#End Region

    ''' <summary>
    ''' Both filter handlers share one marker on lFSum. Checking a filter appends " *", so checking
    ''' both gives two asterisks. Unchecking either removes every asterisk, then adds a single one
    ''' back with the other filter's tooltip if that filter is still checked.
    ''' </summary>
    Private Sub ByEconomiFilterButton_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByEconomiFilterButton.CheckStateChanged
        If ByEconomiFilterButton.Checked Then
            lFSum.Text = lFSum.Text & " *"
            toolTip.SetToolTip(lFSum, UpgradeSupport.LoadResString("frmJournal_tooltipByEconomi_Text"))
        Else
            ' Replace removes every asterisk in the label, including any added by the other
            ' filter, and that is why the other filter's marker is re-added below.
            lFSum.Text = lFSum.Text.Replace("*", "").Trim
            toolTip.SetToolTip(lFSum, "")
            If ByEmployeeFilterButton.Checked Then
                lFSum.Text = lFSum.Text & " *"
                toolTip.SetToolTip(lFSum, UpgradeSupport.LoadResString("frmJournal_tooltipByEmployee_Text"))
            End If
        End If

    End Sub


    ''' <summary>
    ''' Mirror of the economy handler with the roles of the two filter buttons swapped.
    ''' </summary>
    Private Sub ByEmployeeFilterButton_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ByEmployeeFilterButton.CheckStateChanged
        If ByEmployeeFilterButton.Checked Then
            lFSum.Text = lFSum.Text & " *"
            toolTip.SetToolTip(lFSum, UpgradeSupport.LoadResString("frmJournal_tooltipByEmployee_Text"))
        Else
            lFSum.Text = lFSum.Text.Replace("*", "").Trim
            toolTip.SetToolTip(lFSum, "")
            If ByEconomiFilterButton.Checked Then
                lFSum.Text = lFSum.Text & " *"
                toolTip.SetToolTip(lFSum, UpgradeSupport.LoadResString("frmJournal_tooltipByEconomi_Text"))
            End If
        End If

    End Sub
    ' OldBehForm is declared in Journal.vb.
    Private Sub cboBehForm_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBehForm.Enter
        ' Remembers the ID of the group selected when the box is entered, so that
        ' SelectedIndexChanged can tell whether it changed and restore it if the user declines.
        If cboBehForm.SelectedIndex <> -1 Then
            OldBehForm = VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex)
        End If
    End Sub

    ' UpdateBehForm is declared in Journal.vb.

    Private Sub cboBehForm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBehForm.SelectedIndexChanged
        ' While UpdateBehForm is True, selection changes are treated as programmatic and nothing
        ' is asked or saved.
        If UpdateBehForm = False Then
            Try
                ' Only a real change of ID against the value stored on Enter leads to the save
                ' question; picking the same group again does nothing.
                If OldBehForm <> VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex) Then
                    Dim b As Short
                    Dim objRs As Recordset

                    If UserMessage.ShowQuestion("Du har endret stønadsgruppe. Skal denne endringen lagres?") = System.Windows.Forms.DialogResult.Yes Then

                        ' Group code "1" is the only one that shows the Sykdomslistepunkt field;
                        ' for every other code the field is hidden and its text cleared.
                        If Norsk.GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex)) = "1" Then
                            lblSykdomslistepunkt.Visible = True
                            txtSykdomslistepunkt.Visible = True
                        Else
                            lblSykdomslistepunkt.Visible = False
                            txtSykdomslistepunkt.Visible = False
                            txtSykdomslistepunkt.Text = ""
                        End If

                        'Velge stønadsgruppe, dette settes på pasient   
                        objRs = New Recordset
                        ' The group is stored on the patient's NoPatientActor row. If no row
                        ' exists for the active ActorID, nothing is written, but the field
                        ' visibility above has already changed.
                        objRs.Open("Select * From NoPatientActor Where ActorID=" & objPAS.ActorID, AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                        If objRs.EOF = False Then
                            ' ItemData 0 is the "(Velg stønadsgruppe)" placeholder added by
                            ' FillNoBehForm, so choosing it clears both BehForm and
                            ' Sykdomslistepunkt.
                            If VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex) = 0 Then
                                objRs.Fields("Behform").Value = ""
                                objRs.Fields("Sykdomslistepunkt").Value = ""
                                objRs.Update()
                            ElseIf Norsk.GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex)) = "1" Then
                                objRs.Fields("BehForm").Value = Norsk.GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
                                ' Saves whatever the text box holds right now, which may be empty
                                ' when it has only just been shown; later edits are saved by
                                ' txtSykdomslistepunkt_LostFocus.
                                objRs.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                                objRs.Update()
                            Else
                                objRs.Fields("BehForm").Value = Norsk.GetBehFormKodeFraID(VB6.GetItemData(cboBehForm, cboBehForm.SelectedIndex))
                                objRs.Fields("Sykdomslistepunkt").Value = ""
                                objRs.Update()
                            End If
                        End If

                        objRs.Close()
                        objRs = Nothing

                    Else
                        ' On No, the stored row is read again so that the old group and its
                        ' Sykdomslistepunkt text can be restored on screen.
                        objRs = New Recordset
                        objRs.Open("Select * From NoPatientActor Where ActorID=" & objPAS.ActorID, AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

                        'Slett denne om det blir bråk med stønadsgruppe...
                        If objRs.EOF = False Then
                            ' Setting SelectedIndex raises SelectedIndexChanged again. OldBehForm
                            ' then equals the new selection, so the nested call finds no change
                            ' and asks nothing.
                            For b = 0 To cboBehForm.Items.Count - 1
                                If VB6.GetItemData(cboBehForm, b) = OldBehForm Then
                                    cboBehForm.SelectedIndex = b
                                    If Norsk.GetBehFormKodeFraID(OldBehForm) = "1" Then
                                        ' The text is taken from the database rather than the box,
                                        ' because the box may have been cleared when the declined
                                        ' group was picked.
                                        txtSykdomslistepunkt.Text = BStr(objRs.Fields("Sykdomslistepunkt").Value)
                                        lblSykdomslistepunkt.Visible = True
                                        txtSykdomslistepunkt.Visible = True
                                    Else
                                        txtSykdomslistepunkt.Text = ""
                                        lblSykdomslistepunkt.Visible = False
                                        txtSykdomslistepunkt.Visible = False
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                        objRs.Close()
                        objRs = Nothing
                    End If
                End If
            Catch ex As Exception
                ' Any failure while reading or saving is shown with the full exception text, and
                ' the combo keeps whatever selection it has.
                UserMessage.ShowError("Kunne ikke lagre stønadsgruppe" & vbCrLf & vbCrLf & ex.ToString)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Fills cboBehForm with the groups valid today: rows whose FraDato is not after today and
    ''' whose TilDato is either not before today or NULL. The list starts with the placeholder item,
    ''' which has ItemData 0.
    ''' </summary>
    Private Sub FillNoBehForm()

        'rekkefolge/visning - er satt statisk med SortKey i tabellen
        Dim objRsBehForm As New Recordset
        Dim tOpphav As String = ""
        Dim bv As Short = 0

        Dim sqlSource As String = "SELECT * FROM NoBehForm WHERE FraDato <=" & sqlDato(Today, False, "") & " AND TilDato >= " & sqlDato(Today, False, "") & " "
        sqlSource &= "UNION "
        ' The ORDER BY applies to the whole UNION result, so both halves come out sorted together
        ' by SortKey.
        sqlSource &= "SELECT * FROM NoBehForm WHERE FraDato <=" & sqlDato(Today, False, "") & " AND TilDato IS NULL ORDER BY SortKey"

        ' The list is rebuilt from scratch on every call; the old items are cleared only after the
        ' query has opened.
        objRsBehForm.Open(sqlSource, AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        cboBehForm.Items.Clear()

        tOpphav = "(Velg stønadsgruppe)"
        cboBehForm.Items.Add(New ListBoxItem(tOpphav, 0))

        If objRsBehForm.EOF = False Then
            Do Until objRsBehForm.EOF
                ' The code is padded with spaces and cut to exactly four characters so the texts
                ' line up. Example: Kode "AB" and Tekst "Foo" give "AB  Foo", and a five-character
                ' code loses its last character.
                tOpphav = Mid(objRsBehForm.Fields("Kode").Value & StrDup(4, " "), 1, 4) & objRsBehForm.Fields("Tekst").Value
                cboBehForm.Items.Add(New ListBoxItem(tOpphav, objRsBehForm.Fields("ID").Value))
                ' bv counts only the database rows, not the placeholder.
                bv += 1
                objRsBehForm.MoveNext()
            Loop
        End If
        objRsBehForm.Close()

        ' When exactly one group is valid it is preselected at index 1; otherwise the placeholder
        ' stays selected. Either assignment raises SelectedIndexChanged, whose save prompt is
        ' skipped only while UpdateBehForm is True.
        If bv = 1 Then
            cboBehForm.SelectedIndex = 1
        Else
            cboBehForm.SelectedIndex = 0
        End If

        ' Called after every item has been added, so the width is worked out from the full list.
        FindWidthForDropDown(cboBehForm)

    End Sub
    ''' <summary>
    ''' Writes the box's text to the patient's NoPatientActor row every time focus leaves the box,
    ''' whether or not the text changed, and shows an error if the write fails.
    ''' </summary>
    Private Sub txtSykdomslistepunkt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSykdomslistepunkt.LostFocus
        Try
            Dim objRs As Recordset = New Recordset
            objRs.Open("Select * From NoPatientActor Where ActorID=" & objPAS.ActorID, AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If objRs.EOF = False Then
                objRs.Fields("Sykdomslistepunkt").Value = BStr(txtSykdomslistepunkt.Text)
                objRs.Update()
            End If
            objRs.Close()
            objRs = Nothing
        Catch ex As Exception
            UserMessage.ShowError("Kunne ikke lagre sykdomslistepunkt" & vbCrLf & vbCrLf & ex.ToString)
        End Try
    End Sub




    ''' <summary>
    ''' Returns False for the listed journal codes and True for any other code. Example: 2000 or
    ''' -2100 gives False, while a code such as 1234 gives True. Only the exact negative values
    ''' listed are excluded, so -32000 gives True.
    ''' </summary>
    Private Function CheckIfCanBeLocked(ByVal Kode As Integer) As Boolean

        Select Case Kode
            Case 32000, 32001
                CheckIfCanBeLocked = False
            Case 22000
                CheckIfCanBeLocked = False
            Case 2000, 2100, -2000, -2100
                CheckIfCanBeLocked = False

            Case 22700, 22500, 22304, 22300
                CheckIfCanBeLocked = False

            Case 2600, 2500, 2400, 2300, 2200, 3000, 3200, 3300, 4350, 7500, 7501
                '- Slettet brudd fra å bli f.eks. KP/PE
                '- Slettet kategorier fra en kode
                CheckIfCanBeLocked = False

            Case 21001, 21002
                'teknikermerknader skal ikke kunne låses i folkeregister visningen - Observasjonskurve
                CheckIfCanBeLocked = False
            Case Else
                CheckIfCanBeLocked = True
        End Select

    End Function

    ''' <summary>
    ''' Builds the prompt for a delete, adding " permanent" when permanent is True. The figure shown
    ''' is three times the ID of the current row in objJr.rs. Example: ID 100 shows "Dagens kode:
    ''' 300". objJr.rs must be positioned on a row.
    ''' </summary>
    Private Function GetTextForDeleteJournalRowClick(ByVal permanent As Boolean) As String

        Dim addText As String = ""
        If permanent Then
            addText = " permanent"
        End If
        Return "Slett valgt linje?" & addText & "?" & vbLf & vbLf & _
               "Angi tilgangskode som er avtalt med Rallavik Systemer." & vbLf & vbLf & _
               "Dagens kode: " & Val(objJr.rs.Fields("ID").Value) * 3

    End Function




    Private Sub mnuHelfoApprec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelfoApprec.Click
        GLBLong = 153
    End Sub

#Region "macro"
    ' _macroCodes and diagnoseCheckedForMacro are declared in Journal.vb.

#End Region

    ''' <summary>
    ''' The handler has no Handles clause, so it runs only once attached with AddHandler. Without
    ''' VIEW permission on the journal the form always closes. With it, the form closes only when
    ''' the user has neither access to the active customer nor access through
    ''' HasUserAccessToPatient. The message then depends on whether the logged-in employee is the
    ''' customer's responsible employee.
    ''' </summary>
    Private Sub Journal_Shown(ByVal sender As Object, ByVal e As System.EventArgs)

            ' Called before the permission checks, so it runs even when the form is about to
            ' close.
            IsActiveCustomerLocked()

            'Sjekker tilgang her hver gang Journal gjenåpnees
            Dim globalInst As OpusGlobal = OpusGlobal.Instance()

            If (PermissionProvider.HasAccess(
                   OpusGlobal.Instance.Permission, Main.Entity.JOURNAL, Main.Permission.VIEW)) Then

                If (globalInst.HasAccessToActiveCustomer() = False) Then
                    If (HasUserAccessToPatient(sender, e) = False) Then
                        If (globalInst.ActiveCustomer.RespEmployee_ID <> globalInst.ActiveEmployee.ActorID) Then
                            UserMessage.ShowError(UpgradeSupport.LoadResString("strJournalPermissionToSelectPatient"))
                        Else
                            UserMessage.ShowError(UpgradeSupport.LoadResString("strJournalPermissionToOpenDenied"))
                        End If
                        Me.Close()
                        Exit Sub
                    End If
                End If
            Else
                UserMessage.ShowError(UpgradeSupport.LoadResString("strJournalPermissionToOpenDenied"))
                Me.Close()
            End If
    End Sub

    ''' <summary>
    ''' Clears the mt filter state, resets the other filters and the group view, then reloads the
    ''' journal so the grid matches the cleared filters.
    ''' </summary>
    Private Sub ResetAllFiltersButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Ikke reset filter på lønnsart ved resett av alle andre filtre.
        Status1.MtBackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
        Status1.MtTag = ""
        mtFilterButton.CheckState = CheckState.Unchecked

        ResetFilters()

        gruppeVisning = ""
        ' Runs after gruppeVisning is cleared, so the layout is adjusted for the ungrouped view
        ' before the reload.
        JusterHori()

        VelgFraBase(True, False)
    End Sub

    ''' <summary>
    ''' Acts on the current row of objJr.rs. Lock and both delete types are refused for rows with
    ''' TVRID 0 that are not invoiced, for rows with TVRID above 0 that are not invoiced, and for
    ''' invoiced rows whose settlement line is not yet sent. Unlock skips these checks. Example:
    ''' TVRID 0 with Fakturert True passes to the confirmation.
    ''' </summary>
    Private Sub LockUnlockLine(ByVal Lock As LockType, ByVal journalID As Long)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'alle linjer kan låses, men kun de som har TvrID=0
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Select Case Lock
            Case LockType.Lock, LockType.Delete, LockType.PermDelete
                If ((BNum(objJr.rs.Fields("TVRID").Value) = 0) And (objJr.rs.Fields("Fakturert").Value = False)) Then
                    UserMessage.ShowInformation(ProjectResources.Journal_CannotBeLocked)
                    Exit Sub
                ElseIf ((BNum(objJr.rs.Fields("TVRID").Value) > 0) And (objJr.rs.Fields("Fakturert").Value = False)) Then
                    UserMessage.ShowInformation(ProjectResources.Journal_CannotLockLine_IsPartOfUnpaidInvoice)
                    Exit Sub
                ElseIf ((BNum(objJr.rs.Fields("TVRID").Value) > 0) And (objJr.rs.Fields("Fakturert").Value = True)) Then
                    '''''''''''''''''''''''''''''''''''''''''''''
                    ' Sjekk om avkortingslinje tilhører en usendt trygdeoppgjørsavregning
                    ' I såfall gis en advarsel av typen: "Linjen kan ikke låses. Den er en del av en fakturert men usendt stønadskvittering"
                    ' Denne sjekk er ikke tilstrekkelig for 100% dekning av saken da det i prinsippet kan være flere stønadskvitteringer som er usendt.
                    ''''''''''''''''''''''''''''''''''''''''''''''
                    Dim objRs As New Recordset
                    ' Looks for a settlement line with code 32000 or 32001 on the same TVRID,
                    ' under the PID returned by FinnTVRPID(-32000). A FaktID of 0 on that line
                    ' means it has not been invoiced.
                    objRs.Open("Select * From Journal Where TVRID=" & BNum(objJr.rs.Fields("TVRID").Value) _
                             & " AND (Kode=32000 or Kode=32001) AND PID=" & FinnTVRPID(-32000), AdoCon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                    If objRs.EOF = False Then
                        If BNum(objRs.Fields("FaktID").Value) = 0 Then
                            ' Closed here because the Exit Sub below skips the Close further down.
                            objRs.Close()
                            UserMessage.ShowInformation(ProjectResources.Journal_CannotLockLine_IsPartOfUnsentInsuranceClaim)
                            Exit Sub
                        End If
                    End If
                    objRs.Close()
                End If
        End Select

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'alle linjer kan låses, men kun de som har TvrID=0
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Select Case Lock
            Case LockType.Lock
                If UserMessage.ShowQuestion(ProjectResources.LockJournalRowConfirmation) = DialogResult.Yes Then
                    ' The dialog gets the patient GLBPID and the current row's ID. After it
                    ' closes, VelgFraBase reloads the journal so the grid shows the new lock
                    ' state, whatever the dialog did.
                    Dim frm As New frm_LockLine(GLBPID, objJr.rs.Fields("ID").Value, frm_LockLine.LockType.Lock)
                    frm.ShowDialog()
                    VelgFraBase(True, False)
                End If
            Case LockType.Delete
                If UserMessage.ShowQuestion(ProjectResources.DeleteJournalRowConfirmation) = DialogResult.Yes Then
                    Dim frm As New frm_LockLine(GLBPID, objJr.rs.Fields("ID").Value, frm_LockLine.LockType.Delete)
                    frm.ShowDialog()
                    VelgFraBase(True, False)
                End If

            Case LockType.PermDelete
                If UserMessage.ShowQuestion(ProjectResources.DeleteJournalRowPermanentlyConfirmation) = DialogResult.Yes Then
                    Dim frm As New frm_LockLine(GLBPID, objJr.rs.Fields("ID").Value, frm_LockLine.LockType.PermDelete)
                    frm.ShowDialog()
                    VelgFraBase(True, False)
                End If

            Case LockType.Unlock
                If UserMessage.ShowQuestion(ProjectResources.UnlockJournalRowConfirmation) = DialogResult.Yes Then
                    Dim frm As New frm_LockLine(GLBPID, objJr.rs.Fields("ID").Value, frm_LockLine.LockType.Unlock)
                    frm.ShowDialog()
                    VelgFraBase(True, False)
                End If
        End Select
    End Sub

    Private Sub mLockLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim LineID As Integer
            ' The row ID is read from the Tag of the hidden journal menu, so the Tag must hold a
            ' numeric ID before this menu item is clicked.
            LineID = mnuJournalHidden.Tag
            LockUnlockLine(LockType.Lock, LineID)
        Catch ex As Exception
            UserMessage.ShowError(ex.ToString)

        End Try
    End Sub

    Private Sub mUnLockLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim LineID As Integer
            LineID = mnuJournalHidden.Tag
            LockUnlockLine(LockType.Unlock, LineID)
        Catch ex As Exception
            UserMessage.ShowError(ex.ToString)

        End Try
    End Sub

    Private Sub mLineDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The typed text is compared with the current row's ID times 3 times today's OLE date
            ' number; only a match leads to the delete. On Cancel, InputBox returns an empty
            ' string, and converting it for the numeric comparison throws. Like any other error
            ' here, that is caught and nothing is shown.
            If InputBox(GetTextForDeleteJournalRowClick(False)) = (Val(objJr.rs.Fields("ID").Value) * 3 * DateValue(Today).ToOADate) Then
                LockUnlockLine(LockType.Delete, objJr.rs.Fields("ID").Value)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mLineDeletePerm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Same check as the normal delete, but the prompt says permanent and the row goes on
            ' with LockType.PermDelete.
            If InputBox(GetTextForDeleteJournalRowClick(True)) = (Val(objJr.rs.Fields("ID").Value) * 3 * DateValue(Today).ToOADate) Then
                LockUnlockLine(LockType.PermDelete, objJr.rs.Fields("ID").Value)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies a macro's treatments to the surfaces marked on the tooth chart. The marked surfaces
    ''' are copied first. A first pass checks every treatment whose Tannivå is above 1 and stops the
    ''' whole macro if one of those calls leaves cnt at 0. A second pass applies each treatment in
    ''' turn and puts back the copied surfaces after each one.
    ''' </summary>
    Private Sub macroMenu_Click(ByVal treatmentData As List(Of MacroTreatmentData))

        ' Cleared before the treatments run, so the diagnosis check starts fresh for each macro.
        diagnoseCheckedForMacro = False
        Dim tempMarkedSurfaces As SurfaceCollection2 = New SurfaceCollection2
        ' Clones are kept, so the Clear calls further down cannot empty or change the copy.
        For i = 0 To JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection.Count - 1
            Dim surf As ToothSurface = JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection(i)
            tempMarkedSurfaces.Add(DirectCast(surf.Clone, ToothSurface))
        Next

        ' cnt is an Object set to 1 and handed to JournalStatus1_TreatmentSelected; only a value
        ' of 0 after the call counts as failure.
        Dim cnt As Object = 1
        For Each treatment In treatmentData
            If Tannivå(CShort(treatment.TreatmentCodeID)) > 1 Then
                _macroCodes(0) = treatment.TreatmentCodeID
                ' In this first pass only treatments whose Tannivå is above 1 are checked, and the
                ' stop comes before the second pass, so none of the second pass's applications
                ' have happened yet.
                JournalStatus1_TreatmentSelected(Me, _macroCodes, treatment.Treatment_GUID, cnt, 1)
                If cnt = 0 Then
                    UserMessage.ShowWarning(LoadResString(320))
                    Exit Sub
                End If
            End If
        Next treatment

        For Each treatment In treatmentData
            _macroCodes(0) = treatment.TreatmentCodeID
            MarkRootOrSurface(treatment.TreatmentCodeID)
            ' In the second pass the fourth argument is always 0 and each treatment's own
            ' TreatmentNumber is passed.
            JournalStatus1_TreatmentSelected(Me, _macroCodes, treatment.Treatment_GUID, CByte(0), treatment.TreatmentNumber)
            JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection.Clear() 'Note: This removes all surfaces
            For i2 = 0 To tempMarkedSurfaces.Count - 1
                Dim surf As ToothSurface = tempMarkedSurfaces(i2)
                ' Fresh clones are added each time, so every treatment starts from the same marked
                ' surfaces and the copies themselves never go into the live collection.
                JournalStatus1.RecordGraphics.RecordGraphicsUI.MarkedCollection.Add(DirectCast(surf.Clone, ToothSurface))
            Next
        Next treatment

        ' Runs once after all treatments, then GLBLong is set back to 0 and the dental forms are
        ' refreshed to show the new treatments.
        ResettFlater(False)
        GLBLong = 0
        OpusGlobal.Instance.DoRefreshDentalForms(Nothing, False, False)
    End Sub
End Class

End Namespace
