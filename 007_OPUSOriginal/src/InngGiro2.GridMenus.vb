' Code-behind for the InngGiro2 payment grid (DV) that handles row marking, sorting, the export
' menu and the right-click row menu. A right-click stores the clicked row in Row, shows only the
' menu items that suit the Betaling record, and waits for a click handler to put an action code in
' GLBLong. It then branches on that code to pick a contact, settle the invoice, or delete a Svea
' export. Marking is kept as a gray row back colour: MerkDVLinjer toggles it, and IsRowSelected
' and OpenMenuExport read it. GetSortString turns the grid's current sort into SQL ORDER BY text.
Imports OPUS.BusinessLogic
Imports OPUS.Global.OTFiller
Imports System.Collections.Generic
Imports OPUS.UI.General
Imports System.Windows.Forms
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Class InngGiro2
    Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' Holds the row's column-15 value at index Row. It is re-dimensioned to DV.Rows.Count + 1
    ''' slots before each use, and only that one slot is filled.
    ''' </summary>
    Dim FaktRIDArr() As Integer
    ''' <summary>
    ''' Public so the Balanse dialog, which gets a reference to this form, can work with it. After
    ''' that dialog returns, mEndreForfall stores this value as the new due date.
    ''' </summary>
    Public dtmForFall As Date
    ''' <summary>
    ''' Grid row under the mouse at the last MouseUp (-1 when outside any row). The history,
    ''' change-remainder and change-due-date handlers all read it, so they act on the last clicked
    ''' row.
    ''' </summary>
    Dim Row As Integer

    ''' <summary>
    ''' Row context menu shown from DV_MouseUp. Its items are made visible per row before it is
    ''' shown.
    ''' </summary>
    Friend WithEvents mnuInngGiro2 As OPUS.UI.General.OpusContextMenu
    Friend WithEvents mnuExport As OPUS.UI.General.OpusContextMenu

    ''' <summary>
    ''' Reads MainActor.ActorType first and then Pasient.Code1 for the same ID, so a Code1 match
    ''' overrides an ActorType match. If neither -8 nor -32000 matches, the enum's default value
    ''' (zero) is returned. With Code1 = -32000, OpusLang 2 gives opOffSygesikring and any other
    ''' language gives opInsuranceCompany.
    ''' </summary>
    Private Function IsTypeOfContact(ByRef lngPid As Integer) As frmSplitAmount.EnumSplitCategory
        Dim TypeOfContact As frmSplitAmount.EnumSplitCategory
        ' Grabbing the type of contact that is requested.
        Dim intTypeOfContact As Integer = CInt(DataKonv.IkkeNullTall(sqlGet("SELECT ActorType FROM MainActor WHERE ActorID = " & lngPid, True, Nothing)))

        If intTypeOfContact = -8 Then
            TypeOfContact = frmSplitAmount.EnumSplitCategory.opMunicipality
        End If

        intTypeOfContact = CInt(DataKonv.IkkeNullTall(sqlGet("SELECT Code1 FROM Pasient WHERE ID = " & lngPid, True, Nothing)))

        If intTypeOfContact = -32000 Then
            If OpusLang = 2 Then
                TypeOfContact = frmSplitAmount.EnumSplitCategory.opOffSygesikring
            Else
                TypeOfContact = frmSplitAmount.EnumSplitCategory.opInsuranceCompany
            End If
        End If

        Return TypeOfContact
    End Function

    Private Sub SetColour()
    End Sub

    ''' <summary>
    ''' Returns an empty string when the grid is unsorted; otherwise it returns the ORDER BY
    ''' fragment for the sorted column and direction.
    ''' </summary>
    Private Function GetSortString() As String
        Dim SortString As String = ""
        Dim intColumn As Integer
        Dim Order As SortOrder

        If Not DV.SortedColumn Is Nothing Then
            intColumn = DV.SortedColumn.Index
            Order = DV.SortOrder
            SortString = GetSortColumn(intColumn, Order)
        End If

        Return SortString
    End Function

    ''' <summary>
    ''' Maps a grid column index to SQL sort fields and applies the direction to every field. For
    ''' example, column 5 descending gives "Navn DESC, Fornavn DESC". Columns 24, 25 and any
    ''' unlisted index fall back to "No, NoX".
    ''' </summary>
    Private Function GetSortColumn(ByRef intColumn As Integer, ByRef Order As SortOrder) As String
        Dim Direction As String

        ' Any order other than Ascending, including SortOrder.None, becomes DESC.
        If Order = SortOrder.Ascending Then
            Direction = "ASC"
        Else
            Direction = "DESC"
        End If

        Select Case intColumn
            Case 1
                Return "BID " & Direction
            Case 2
                Return "No " & Direction & ", NoX " & Direction
            Case 3
                Return "Code1 " & Direction
            Case 4
                Return "OCR " & Direction
            Case 5
                Return "Navn " & Direction & ", Fornavn " & Direction
            Case 7
                Return "Dato " & Direction
            Case 8
                Return "RestBel " & Direction
            Case 9
                Return "PurreStatus " & Direction
            Case 11
                Return "ID " & Direction
            Case 12
                Return "Forfall " & Direction
            Case 14
                Return "NestePurring " & Direction
            Case 15
                Return "RID " & Direction
            Case 16
                Return "PID " & Direction
            Case 17
                Return "Fornavn " & Direction
            Case 18
                Return "Navn " & Direction
            Case 19
                Return "Adr1 " & Direction
            Case 20
                Return "Adr2 " & Direction
            Case 21
                Return "Postnr " & Direction
            Case 22
                Return "Bel " & Direction
            Case 23
                Return "PL " & Direction
            Case 24
                Return "No " & Direction & ", NoX " & Direction
            Case 25
                Return "No " & Direction & ", NoX " & Direction
            Case Else
                Return "No " & Direction & ", NoX " & Direction
        End Select
    End Function

    ''' <summary>
    ''' Popup simply forwards to the click handler, so opening this item also records its action
    ''' code.
    ''' </summary>
    Sub mVelgpas_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        mVelgpas_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Action code 1 tells DV_MouseUp, after the menu closes, to open contact selection for the
    ''' row's column-16 ID.
    ''' </summary>
    Sub mVelgpas_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        GLBLong = 1
    End Sub
    ''' <summary>
    ''' Opens the invoice history for the last clicked row, using the ID from column 11 and type 1.
    ''' </summary>
    Sub mHistory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        With FaktHist.DefInstance

            .lngID = DV.Rows(Row).Cells.Item(11).Value
            .intType = 1

            .ShowDialog()

        End With
    End Sub
    Sub mInnfriFaktura_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        mInnfriFaktura_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Action code 3 tells DV_MouseUp to settle the invoice: the remainder is set to 0 and a
    ''' journal line is written.
    ''' </summary>
    Sub mInnfriFaktura_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        GLBLong = 3
    End Sub
    Sub mInnfriFakturaPurre_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        mInnfriFakturaPurre_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Action code 4 settles like code 3 but first rolls back the invoice's Journal entries with
    ''' Kode 3200.
    ''' </summary>
    Sub mInnfriFakturaPurre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        GLBLong = 4
    End Sub
    ''' <summary>
    ''' A double-click on a data row toggles the mark on that single row; header clicks (row -1) are
    ''' ignored.
    ''' </summary>
    Private Sub DV_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If e.RowIndex > -1 Then
            MerkDVLinjer(e.RowIndex, e.RowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Toggles the gray mark on rows Rad through Rad2; the caller passes them in ascending order.
    ''' Unmarking a row restores its status colour by looking the row up in GiroRs through the ID in
    ''' column 11. Rows whose column 2 is empty are skipped.
    ''' </summary>
    Private Sub MerkDVLinjer(ByRef Rad As Integer, ByRef Rad2 As Integer)
        Dim j As Integer, Status As Integer

        ' Clears the grid's own blue selection so it does not hide the gray marking.
        DV.ClearSelection()
        DV.CurrentCell = Nothing

        ' Only a single-row call moves the current cell, to column 5 of that row.
        If Rad = Rad2 And Rad <> -1 Then
            DV.CurrentCell = DV.Item(5, Rad)
        End If

        For j = Rad To Rad2
            If DV.Rows(j).Cells.Item(2).Value <> "" Then
                If DV.Rows(j).DefaultCellStyle.BackColor <> Color.Gray Then
                    DV.Rows(j).DefaultCellStyle.BackColor = Color.Gray
                Else
                    ' Find searches forward from the current position, so the recordset is rewound
                    ' first to make any row findable.
                    GiroRs.MoveFirst()

                    Status = DV.Rows(j).Cells.Item(11).Value

                    GiroRs.Find("ID=" & Status, , ADODB.SearchDirectionEnum.adSearchForward)
                    ' The checks run in priority order, and the first match sets the colour.
                    ' Status 4 gives orange. Status 2 or higher with a passed NestePurring gives
                    ' magenta. Status 1 with a passed NestePurring gives red. Status 0 or null
                    ' with a passed NestePurring gives yellow. A passed Forfall gives cyan.
                    ' Anything else gives white.
                    If Not GiroRs.EOF Then
                        ' restanse
                        If GiroRs.Fields("PurreStatus").Value = 4 Then
                            DV.Rows(j).DefaultCellStyle.BackColor = Color.Orange

                            ' purret siste purring
                        ElseIf GiroRs.Fields("PurreStatus").Value >= 2 AndAlso Not IsDBNull(GiroRs.Fields("NestePurring").Value) AndAlso
                                GiroRs.Fields("NestePurring").Value < Now Then
                            DV.Rows(j).DefaultCellStyle.BackColor = Color.Magenta

                            ' purre 1
                        ElseIf GiroRs.Fields("PurreStatus").Value = 1 AndAlso Not IsDBNull(GiroRs.Fields("NestePurring").Value) AndAlso
                                GiroRs.Fields("NestePurring").Value < Now Then
                            DV.Rows(j).DefaultCellStyle.BackColor = Color.Red


                            ' ikke purret
                        ElseIf (GiroRs.Fields("PurreStatus").Value = 0 Or IsDBNull(GiroRs.Fields("PurreStatus").Value)) AndAlso Not IsDBNull(GiroRs.Fields("NestePurring").Value) AndAlso
                               GiroRs.Fields("NestePurring").Value < Now Then
                            DV.Rows(j).DefaultCellStyle.BackColor = Color.Yellow

                            ' purrefrist passert
                        ElseIf GiroRs.Fields("Forfall").Value < Now Then
                            DV.Rows(j).DefaultCellStyle.BackColor = Color.Cyan

                            ' Ikke forfalt
                        Else
                            DV.Rows(j).DefaultCellStyle.BackColor = Color.White
                        End If
                    Else
                        ' A row whose ID is no longer in GiroRs is shown as white.
                        DV.Rows(j).DefaultCellStyle.BackColor = Color.White
                    End If
                End If
            End If
        Next j

    End Sub
    ''' <summary>
    ''' Each click on a header toggles between ascending and descending; a first click, or a click
    ''' on a new column, sorts ascending.
    ''' </summary>
    Private Sub DV_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        ' A click on column 2's header actually sorts by column 21. Either column counts as the
        ' current one for the toggle, so after column 21 is sorted ascending, the next click on
        ' column 2 sorts column 21 descending.
        If e.ColumnIndex = 2 Then
            If DV.SortedColumn Is Nothing Then
                DV.Sort(DV.Columns(21), System.ComponentModel.ListSortDirection.Ascending)
            Else
                If (DV.SortedColumn.Index = 2 Or DV.SortedColumn.Index = 21) And DV.SortOrder = SortOrder.Ascending Then
                    DV.Sort(DV.Columns(21), System.ComponentModel.ListSortDirection.Descending)
                Else
                    DV.Sort(DV.Columns(21), System.ComponentModel.ListSortDirection.Ascending)
                End If

            End If
        Else
            If DV.SortedColumn Is Nothing Then
                DV.Sort(DV.Columns(e.ColumnIndex), System.ComponentModel.ListSortDirection.Ascending)
            Else
                If DV.SortedColumn.Index = e.ColumnIndex And DV.SortOrder = SortOrder.Ascending Then
                    DV.Sort(DV.Columns(e.ColumnIndex), System.ComponentModel.ListSortDirection.Descending)
                Else
                    DV.Sort(DV.Columns(e.ColumnIndex), System.ComponentModel.ListSortDirection.Ascending)
                End If
            End If
        End If

    End Sub

    Private Sub cmdExport_Click(sender As Object, e As EventArgs)
        OpenMenuExport()
    End Sub

    '''<summary>Rul ut menyen for eksport og aktivering av menyvalg.
    '''En knapp kan være ikke tilgjengelig pent uten dukkemeny ute - altså kan man ikke gjøre "cmdExport.Enable=false" i klassen.</summary>
    Private Sub OpenMenuExport()
        ' Exactly one export mode is enabled: "selected" when any row is marked gray, otherwise
        ' "with rules".
        mExportSelected.Enabled = False
        mExportWithRules.Enabled = True
        If IsRowSelected() Then
            mExportSelected.Enabled = True
            mExportWithRules.Enabled = False
        End If
        ' The menu opens at the button's top-right corner.
        mnuExport.Show(cmdExport, New Point(cmdExport.Width, 0))
    End Sub

    ''' <summary>
    ''' Finds if there is any selected rows i the grid.
    ''' Does so by checking the backcolor of the cells.
    ''' </summary>
    Private Function IsRowSelected() As Boolean
        ' Marking is read from row colours that MerkDVLinjer sets, not from the grid's own
        ' SelectedRows.
        If DV.Rows.Count <= 0 Then
            Return False
        Else
            For i As Short = 0 To DV.Rows.Count - 1
                If DV.Rows(i).DefaultCellStyle.BackColor = Color.Gray Then
                    Return True
                End If
            Next
            Return False
        End If
    End Function

    Private Sub mEndreRest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Works on the Betaling row whose ID is in column 11 of the last clicked row.
        Dim lngBeltID As Long = DV.Rows(Row).Cells.Item(11).Value.ToString
        Dim lngNo As Long, curRestBel As Double, newRest As Double, strUserInput As String
        Dim rs As ADODB.Recordset

        Try

            rs = New ADODB.Recordset
            rs.Open("Select * From Betaling Where ID=" & lngBeltID, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If Not rs.EOF Then
                ' The prompt shows the record ID times 3 as a code. The entry is accepted only if
                ' it equals that number times today's OLE Automation date number. For ID 100, for
                ' instance, the screen shows 300, and the answer must be 300 × today's date
                ' number.
                strUserInput = InputBox(ProjectResources.FAKTBET_ChangeRemainingAmountOnInvoice & vbLf & vbLf & _
                                        ProjectResources.str4092 & vbLf & vbLf & _
                                        ProjectResources.str2487 & Val(rs.Fields("ID").Value) * 3)

                If strUserInput = Val(rs.Fields("ID").Value) * 3 * DateValue(VB6.Format(Now, "Short Date")).ToOADate AndAlso lngBeltID > 0 Then

                    lngNo = BNum(rs.Fields("No").Value)
                    curRestBel = BNum(rs.Fields("RestBel").Value)
                    newRest = InputBox(String.Format(ProjectResources.FAKTBET_SetNewRemainingAmount, lngNo), ProjectResources.FAKTBET_ChangeRemainingAmount)
                    ' The record is written and the grid reloaded only when the new amount differs
                    ' from the current RestBel.
                    If IsNumeric(newRest) AndAlso curRestBel <> newRest Then
                        rs.Fields("RestBel").Value = newRest
                        rs.Update()
                        HentData()
                    End If
                    rs.Close()
                End If

            End If

        Catch ex As Exception
            VisErr("FaktBet, Endre restbeløp")
            HandleError(ex)
        Finally
            ' Closes the recordset if it is still open, for example after an exception, and first
            ' cancels any pending edit so that Close does not fail on an unsaved change.
            If rs IsNot Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then
                If rs.EditMode <> ADODB.EditModeEnum.adEditNone Then rs.CancelUpdate()
                rs.Close()
            End If
        End Try
    End Sub

    Sub mEndreForfall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim lngID As Integer
        Dim Rs As ADODB.Recordset, dtmOld As Date
        Dim dtmNyNestePurring As Date
        Dim strTekst As String

        strTekst = ""
        ' Sizes the array to the grid's row count, leaving index Row valid, and stores only that
        ' row's column-15 value.
        ReDim FaktRIDArr(DV.Rows.Count)
        FaktRIDArr(Row) = DV.Rows(Row).Cells.Item(15).Value

        ' Continues only if the logged-in pubCID matches the row's column-15 value or equals
        ' 585265; otherwise warning 4447 is shown.
        If pubCID = CInt(DV.Rows(Row).Cells.Item(15).Value) Or pubCID = 585265 Then
            dtmForFall = DV.Rows(Row).Cells.Item(12).Value
            ' bCancel is cleared before the dialog opens, so a stale cancel from an earlier dialog
            ' cannot block this change.
            bCancel = False
            lngID = DV.Rows(Row).Cells.Item(11).Value

            Rs = New ADODB.Recordset

            Rs.Open("SELECT * FROM Betaling WHERE ID = " & lngID, _
                    AdoCon, _
                    ADODB.CursorTypeEnum.adOpenStatic, _
                    ADODB.LockTypeEnum.adLockOptimistic)

            If Not Rs.EOF Then
                ' Invoices with PurreStatus 3 or 4 cannot get a new due date; each status shows
                ' its own warning.
                If DataKonv.IkkeNullTall(Rs.Fields("PurreStatus").Value) = 3 Then
                    UserMessage.ShowWarning(Me, LoadResString("FaktBet_ChangeDueDateStatus3"))
                ElseIf DataKonv.IkkeNullTall(Rs.Fields("PurreStatus").Value) = 4 Then
                    UserMessage.ShowWarning(Me, LoadResString("FaktBet_ChangeDueDateStatus4"))
                Else
                    With Balanse.DefInstance
                        .frmInngGiro2 = Me

                        .LoadType = 5

                        .dtmDate = dtmForFall
                        .ShowDialog()
                    End With

                    If Not bCancel Then
                        ' The old due date is kept only for the journal text built below.
                        dtmOld = Rs.Fields("Forfall").Value

                        Rs.Fields("Forfall").Value = dtmForFall

                        ' Update NestePurring
                        If DataKonv.IkkeNullTall(Rs.Fields("PurreStatus").Value) = 0 Then

                            ' For example, with DgForfallTilPurr1 = 10, a new Forfall plus 10 days
                            ' becomes the next reminder date.
                            dtmNyNestePurring = DateAdd(Microsoft.VisualBasic.DateInterval.Day, objWkr.DgForfallTilPurr1, CDate(Rs.Fields("Forfall").Value))

                            Rs.Fields("NestePurring").Value = dtmNyNestePurring

                        ElseIf Rs.Fields("PurreStatus").Value = 1 Then

                            dtmNyNestePurring = DateAdd(Microsoft.VisualBasic.DateInterval.Day, _
                                                        objWkr.DgForfallTilPurr1 + _
                                                        objWkr.DgPurr1TilPurr2 + _
                                                        objWkr.DaysReminder, _
                                                        CDate(Rs.Fields("Forfall").Value))

                            Rs.Fields("NestePurring").Value = dtmNyNestePurring

                        ElseIf Rs.Fields("PurreStatus").Value = 2 Then

                            dtmNyNestePurring = DateAdd(Microsoft.VisualBasic.DateInterval.Day, _
                                                         14 + objWkr.DgForfallTilPurr1 + _
                                                         objWkr.DgPurr1TilPurr2 + _
                                                         14, _
                                                         CDate(Rs.Fields("Forfall").Value))

                            Rs.Fields("NestePurring").Value = dtmNyNestePurring

                        End If

                        Rs.Update()

                        strTekst = LoadResString(4446) & " " & LoadResString(3651) & " " & _
                                   dtmOld & " " & LoadResString(3652) & " " & _
                                   dtmForFall & " , " & LoadResString(4423) & " " & _
                                   DV.Rows(Row).Cells(2).Value.ToString

                        ' Logs the old and new due dates with the row's column-2 number in the
                        ' journal.
                        NewLineInJournal(Row, lngID, strTekst)

                        ' HentData reloads the grid, so the scroll position is saved first and
                        ' restored afterwards when rows remain.
                        Dim scrollLineIndex As Integer = DV.FirstDisplayedScrollingRowIndex
                        HentData()
                        If DV.Rows.Count > 0 Then
                            DV.FirstDisplayedScrollingRowIndex = scrollLineIndex
                        End If

                    End If

                End If

            End If

            Rs.Close()
            Rs = Nothing

        Else
            UserMessage.ShowWarning(Me, LoadResString(4447))
        End If

    End Sub

    Sub mEndreForfall_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        mEndreForfall_Click(eventSender, eventArgs)
    End Sub


    ''' <summary>
    ''' The left button marks ranges of rows, and the right button runs the context-menu workflow.
    ''' Any runtime error goes to the handler at the end of the method, which reports it and clears
    ''' Err.
    ''' </summary>
    Private Sub DV_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error GoTo ERR_SS_RightClick
        Dim Rad As Integer, Rad2 As Integer

        ' HitTest gives -1 outside data rows, and the right-click branch below then does nothing.
        Row = DV.HitTest(e.X, e.Y).RowIndex

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If DataLoaded Then
                ' A drag selection across at least two cells marks every row between the first and
                ' last selected cell. The two row indexes are swapped when needed, because the
                ' selection can run upward.
                If DV.SelectedCells.Count >= 2 Then
                    Rad = DV.SelectedCells.Item(0).RowIndex
                    Rad2 = DV.SelectedCells.Item(DV.SelectedCells.Count - 1).RowIndex

                    If Rad <= Rad2 Then
                        MerkDVLinjer(Rad, Rad2)
                    Else
                        MerkDVLinjer(Rad2, Rad)
                    End If

                    DV.ClearSelection()

                End If
            End If
        End If

        If Row > -1 And e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Denne ble nødvendig for å fange MouseUp selv når List for datakilde ikke er satt på en ligne.
            GLBLong = 0

            Dim lngFaktID As Integer
            Dim ColBeltID As Integer, ColBID As Integer
            Dim strTekst As String, strP As String
            Dim Rs As ADODB.Recordset
            Dim Status As Integer
            Dim blnAterfor As Boolean, lngAterfor As Long

            lngFaktID = CInt(DV.Rows(Row).Cells.Item(11).Value.ToString)

            ' Every conditional menu item is hidden first, then shown again only when this row
            ' qualifies.
            mInnfriFaktura.Visible = False
            mInnfriFakturaPurre.Visible = False
            mEndreRest.Visible = False
            mUndoExport.Visible = False

            Rs = New ADODB.Recordset

            Rs.Open("SELECT NoX, PL, PurreStatus FROM Betaling WHERE ID = " & lngFaktID, _
                AdoCon, _
                ADODB.CursorTypeEnum.adOpenStatic, _
                ADODB.LockTypeEnum.adLockOptimistic)

            If Not Rs.EOF Then
                Status = CInt(DataKonv.IkkeNullTall(Rs.Fields("PurreStatus").Value))

                ' With GlbSuperBin set, settling is offered regardless of NoX and PL. Otherwise PL
                ' must be true and NoX must be positive or null.
                If GlbSuperBin Then
                    If Status > 0 Then
                        mInnfriFakturaPurre.Visible = True
                    Else
                        mInnfriFaktura.Visible = True
                    End If
                Else
                    If (((DataKonv.IkkeNullTall(Rs.Fields("NoX").Value) > 0) And Rs.Fields("PL").Value) OrElse _
                    IsDBNull(Rs.Fields("NoX").Value) AndAlso Rs.Fields("PL").Value) Then
                        ' A status above 0 offers the variant that also rolls back journal entries
                        ' (code 4); status 0 offers plain settling (code 3).
                        If Status > 0 Then
                            mInnfriFakturaPurre.Visible = True
                        Else
                            mInnfriFaktura.Visible = True
                        End If
                    End If
                End If
            End If

            Rs.Close()
            Rs = Nothing

            ' Changing the remainder is offered only for OpusLang 0 or 4, and only while Ctrl is
            ' held at the moment of the click.
            If (OpusLang = 0) OrElse OpusLang = 4 Then
                If Control.ModifierKeys = Keys.Control Then
                    mEndreRest.Visible = True
                End If
            End If

            ' Undoing an export is offered only for OpusLang 0, status 4 and an invoice that
            ' IsExportedToSvea reports as exported.
            If OpusLang = 0 Then
                If Status = 4 Then
                    mUndoExport.Visible = IsExportedToSvea(lngFaktID)
                End If
            End If

            ' The menu is placed at the cursor, converted to form coordinates.
            mnuInngGiro2.Show(Me, Me.PointToClient(New System.Drawing.Point(MousePosition.X, MousePosition.Y)))

            ' Processes pending messages so a chosen item's click handler has run and set GLBLong
            ' before the branch below reads it.
            System.Windows.Forms.Application.DoEvents()

            If GLBLong = 1 Then
                lngFaktID = CInt(DV.Rows(Row).Cells.Item(16).Value.ToString)

                ' setter hele manuelt
                PasVelg(lngFaktID, False)

            ElseIf GLBLong = 3 Or GLBLong = 4 Then
                Dim strBeskjed As String, strAnt As String
                ' The same pubCID check as in mEndreForfall guards settling, here against column
                ' 15.
                lngFaktID = CInt(DV.Rows(Row).Cells(15).Value.ToString)

                ReDim FaktRIDArr(DV.Rows.Count)
                FaktRIDArr(Row) = lngFaktID

                If pubCID = lngFaktID Or pubCID = 585265 Then

                    strAnt = UserMessage.ShowQuestion(Me, LoadResString(4448))

                    ' 6 is the Yes result of the question box.
                    If strAnt = CStr(6) Then

                        strBeskjed = " "
                        strAnt = ""

                        ' The input box starts with a single space and repeats while the user
                        ' returns it unchanged. From the second prompt on, text 4450 is put in
                        ' front of the request. An empty result, which Cancel gives, ends the loop
                        ' and skips settling.
                        While strBeskjed = " "

                            strBeskjed = InputBox(strAnt & " " & LoadResString(4449), , " ")
                            strAnt = LoadResString(4450)

                        End While

                        If strBeskjed <> "" Then

                            lngFaktID = CInt(DV.Rows(Row).Cells(11).Value.ToString)
                            ColBeltID = lngFaktID

                            lngFaktID = CInt(DV.Rows(Row).Cells(16).Value.ToString)
                            ColBID = lngFaktID

                            ' Code 4 rolls back each Journal entry with Kode 3200 for this contact
                            ' and invoice, newest first. Entries already rolled back are skipped,
                            ' so a repeat does not reverse them twice.
                            If GLBLong = 4 Then
                                'Må slette eventuelle vanlige åpningsposter på fakturaen: (kan være på flere enn PurreStatus 4)
                                strP = "SELECT ID FROM Journal WHERE PID = " & ColBID & _
                                        " AND FaktID = " & ColBeltID & _
                                        " AND Kode = 3200 ORDER BY Dato DESC"

                                Rs = New ADODB.Recordset
                                Rs.Open(strP, _
                                       AdoCon, _
                                       ADODB.CursorTypeEnum.adOpenForwardOnly, _
                                       ADODB.LockTypeEnum.adLockReadOnly, _
                                       -1)

                                If Not Rs.EOF Then

                                    While Not Rs.EOF
                                        ' Rull bare tilbake hvis det ikke er gjort tidligere.
                                        If Not JOURNAL1.RolledBackRecord(CInt(Rs.Fields("ID").Value), Nothing) Then
                                            JOURNAL1.pAterforJournal(CInt(Rs.Fields("ID").Value), blnAterfor, lngAterfor, Nothing, -1)
                                        End If

                                        Rs.MoveNext()
                                    End While

                                End If

                                Rs.Close()
                                Rs = Nothing

                            End If

                            'hvis restbeløpet  ikke er 0, setter vi det = 0
                            ' Må bruke sqlExec ettersom det ikke skal være unntak.
                            Dim Ant As Integer
                            Dim strSql As String

                            ' The invoice is marked paid with remainder 0, and the journal line
                            ' records the entered reason.
                            strSql = "Update betaling set Betalt = 1,RestBel = 0 where ID = " & ColBeltID
                            sqlExecute(strSql, Ant, True)

                            strTekst = LoadResString(4451) & " - " & LoadResString(4423) & " " & DV.Rows(Row).Cells(2).Value.ToString & ". " & LoadResString(4272) & ": " & strBeskjed

                            NewLineInJournal(Row, ColBeltID, strTekst)

                        End If

                    End If

                    UserMessage.ShowWarning(Me, LoadResString(4452))
                End If

                ' For codes 3 and 4 the grid is reloaded with its scroll position kept, whether or
                ' not anything was settled.
                Dim scrollLineIndex As Integer = DV.FirstDisplayedScrollingRowIndex
                HentData()
                If DV.Rows.Count > 0 Then
                    DV.FirstDisplayedScrollingRowIndex = scrollLineIndex
                End If
            ElseIf GLBLong = 5 Then
                ' lngFaktID still holds the column-11 ID read at the start. Column 15 is turned
                ' into a business actor ID for the Svea delete.
                Dim lngGiroPayAccess As Integer = DV.Rows(Row).Cells(15).Value
                Dim intBusinessActorId As Integer = OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetBusinessActorIDByLicenseID(lngGiroPayAccess)
                DeleteExportSvea(lngFaktID, intBusinessActorId, Row)
            End If

            ' Cleared again so a later MouseUp does not reuse this action code.
            GLBLong = 0
        End If

        Exit Sub

' Errors from any step of the handler land here; they are reported and then cleared.
ERR_SS_RightClick:
        VisErr("InngGiro2, SS_RightClick")

        Err.Clear()
    End Sub
End Class
