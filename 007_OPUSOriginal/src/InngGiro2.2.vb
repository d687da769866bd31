Option Strict Off
Option Explicit On
Imports ADODB
Imports OPUS.ERecept
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Helpers
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class InngGiro2
    Inherits OPUS.UI.General.frmBase

    Public bCancel As Boolean
    Dim objReminders As clsReminders
    Public _opusGlobal As OPUS.[Global].OpusGlobal

    Private Sub IniDV()
        With DV
            .ReadOnly = True
            .Rows.Clear()
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .RowHeadersVisible = True
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .AllowUserToResizeRows = False

            .ColumnHeadersVisible = True
            .ColumnHeadersHeight = 22
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = True
            .DefaultCellStyle.WrapMode = DataGridViewTriState.False

            ' Configures fixed indexes 0 to 26, so the grid must already hold at least 27 columns.
            ' Any index without its own case below falls to Case Else and stays hidden with zero
            ' width.
            For k As Integer = 0 To 26
                With .Columns(k)
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .SortMode = DataGridViewColumnSortMode.Programmatic

                    Select Case k
                        Case 0 'Fakt. No-navn
                            .Width = 0
                            .HeaderText = ""
                            .Visible = False
                        Case 1
                            'Nummerering
                            .Width = VB6.TwipsToPixelsX(500)
                            .HeaderText = LoadResString(38)

                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                        Case 2 ' Fakt.-Nr
                            .Width = VB6.TwipsToPixelsX(850)
                            .HeaderText = LoadResString(4423)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Case 3 ' Purre-Nr
                            .Width = VB6.TwipsToPixelsX(750)
                            .HeaderText = LoadResString(11)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Case 4 ' KID - nummer
                            ' The reference column shows only when OCR is in use. Its width
                            ' depends on the language code, and unknown codes get the same width
                            ' as Danish.
                            If GlbUseOCR Then
                                Select Case OpusLang
                                    Case 1 'norsk
                                        .Width = VB6.TwipsToPixelsX(2250)
                                    Case 3 'sv
                                        .Width = VB6.TwipsToPixelsX(2000)
                                    Case 4 'dk
                                        .Width = VB6.TwipsToPixelsX(1500)
                                    Case Else
                                        .Width = VB6.TwipsToPixelsX(1500)
                                End Select
                            Else
                                .Width = VB6.TwipsToPixelsX(0)
                                .Visible = False
                            End If
                            If _opusGlobal.App.Country = Main.OpusCountry.Denmark Then
                                .HeaderText = My.Resources.frmAutoRead_KIDID
                            Else
                                .HeaderText = LoadResString(5173)
                            End If
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Case 5 ' Navn
                            .HeaderText = LoadResString(29)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            ' This column takes whatever width the fixed-width visible columns
                            ' leave over.
                            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        Case 7 ' Dato
                            .Width = VB6.TwipsToPixelsX(1000)
                            .HeaderText = LoadResString(4424)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "d"

                        Case 8 'Betalt
                            .Width = VB6.TwipsToPixelsX(1000)
                            .HeaderText = LoadResString(4425)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "n"

                        Case 9 'Purregebyr
                            .Width = VB6.TwipsToPixelsX(300)
                            .HeaderText = LoadResString(4426)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                        Case 12 'Status-forfall
                            .Width = VB6.TwipsToPixelsX(1000)
                            .HeaderText = LoadResString(4427)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "d"
                        Case 13 ' PastDueDate
                            .HeaderText = LoadResString("FaktBet_PastDueDate") '"Forfall"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "d"
                            .AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
                        Case 14
                            .Width = VB6.TwipsToPixelsX(1000)
                            .HeaderText = LoadResString(41)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "d"
                        Case 22
                            .Width = VB6.TwipsToPixelsX(1000)
                            .HeaderText = LoadResString(4428)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "n"
                        Case 10
                            .Width = VB6.TwipsToPixelsX(1000)
                            .HeaderText = LoadResString("FaktBet_Export")
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "n"
                            .Visible = True
                        Case 6 'Alternativ
                            .Width = VB6.TwipsToPixelsX(300)
                            .HeaderText = "A"
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "n"
                            .Visible = True
                        ' This column shares its header text with column 10. The export names
                        ' table columns by header, so it must stay hidden while column 10 is
                        ' visible, or adding the second column throws a duplicate-name error.
                        Case 26
                            .Width = VB6.TwipsToPixelsX(1500)
                            .HeaderText = LoadResString("FaktBet_Export")
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .DefaultCellStyle.Format = "n"
                            .Visible = False
                        Case Else
                            .Width = 0
                            .HeaderText = ""
                            .Visible = False
                            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    End Select
                End With
            Next k

        End With
    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            If GiroRs IsNot Nothing Then
                ' If ADO cannot tell the count it reports -1, and nothing is printed.
                If GiroRs.RecordCount > 0 Then  ' - skriv ut liste
                    ' Applies the grid's current sort to the recordset so the printed overview
                    ' follows the on-screen order.
                    GiroRs.Sort = GetSortString()
                    modFaktura.PrintFakturaOversikt(GiroRs)
                End If
            End If
        Catch ex As Exception
            OPUS.UI.General.ErrMod.VisErr(Me, ex, "InngGiro2.cmdPrint_Click")
        End Try
    End Sub

    Private Sub LukkPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            OPUS.UI.General.ErrMod.VisErr(Me, ex, "InngGiro2.LukkPB_Click")
        End Try
    End Sub

    Public Sub cmdExcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim xlSet As New System.Data.DataSet()
        Dim xlCol As System.Data.DataColumn = Nothing
        Dim dtRow As System.Data.DataRow
        Dim svFileDlg As SaveFileDialog
        Try

            ' Only visible columns are exported, each named after its header text. Header texts of
            ' visible columns must therefore be unique and non-empty.
            xlSet.Tables.Add("Payment")
            For Each c As DataGridViewColumn In DV.Columns
                xlCol = New System.Data.DataColumn(c.Name)
                xlCol.ColumnName = c.HeaderText
                If c.Visible Then
                    xlCol.ColumnName = c.HeaderText
                    xlSet.Tables("Payment").Columns.Add(xlCol)

                End If
            Next
            Dim colMax As Integer
            colMax = DV.Columns.Count - 1
            For Each r As DataGridViewRow In DV.Rows
                dtRow = xlSet.Tables("Payment").Rows.Add()
                For Each c As DataGridViewColumn In DV.Columns
                    If c.Visible Then
                        If r.Cells(c.Name).Value IsNot DBNull.Value Or r.Cells(c.Name).Value IsNot "" Then
                            ' Rows are matched by header text, which is the column name given to
                            ' the table above.
                            dtRow(c.HeaderText) = r.Cells(c.Name).Value
                        End If
                    End If
                Next
            Next
            svFileDlg = New SaveFileDialog()
            svFileDlg.Filter = "Excel XML|*.xml"
            svFileDlg.FileName = LoadResString("FaktBet_SaveFileName")
            ' Nothing is written when the user cancels the dialog.
            If svFileDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ExcelHelper.ToExcel(xlSet, svFileDlg.FileName, New IO.StreamWriter(svFileDlg.FileName))
            End If
        Catch ex As Exception
            OPUS.UI.General.ErrMod.VisErr(Me, ex, "InngGiro2.cmdExcel_Click")
        End Try

    End Sub
    Private Sub PrintReminders()
        ' Utskrift av purringer !!!!
        On Error GoTo Err_

        Dim i As Integer
        Dim iPurr As Short
        Dim PurrNr As Short
        Dim bFirste As Boolean
        Dim lNo As Integer
        Dim rs2 As ADODB.Recordset
        Dim KID As String

        Dim Fo As ADODB.Connection = Nothing
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        lNo = objReminders.Count
        ' The one-time bank account check further down runs only for language code 1, and only on
        ' the first invoice that is due a reminder.
        If OpusLang = 1 Then
            bFirste = True
        Else
            bFirste = False
        End If

        For i = 1 To lNo
            With objReminders.Item(i)
                ' Entries with an empty invoice name are skipped entirely, with no lookup, no
                ' print and no count.
                If .FaktNoName <> "" Then
                    rs2 = New ADODB.Recordset
                    rs2.Open("SELECT * FROM Betaling WHERE ID = " & .FaktID, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rs2.EOF Then


                        ' Values reloaded from the database replace what the reminder item held,
                        ' so CheckReminder judges the stored state.
                        .FaktNo = rs2.Fields("No").Value
                        .Status = rs2.Fields("PurreStatus").Value
                        .NextReminderDate = rs2.Fields("NestePurring").Value
                        .DueDate = rs2.Fields("Forfall").Value
                        .InvoiceDate = rs2.Fields("Dato").Value
                        .ReminderDate1 = rs2.Fields("Purr1Dto").Value
                        .ReminderDate2 = rs2.Fields("Purr2Dto").Value
                        .ReminderDate3 = rs2.Fields("Purr3Dto").Value

                        CheckReminder(objReminders.Item(i))
                        If .Remind Then
                            bCancel = False
                            If bFirste Then
                                bFirste = False
                                WkrPrint.IniWorker(rs2.Fields("BID").Value, rs2.Fields("RID").Value)

                                If WkrPrint.UtsPG And WkrPrint.UseOCR Then
                                    ' Separators are stripped before the length check, so
                                    ' "123-45.67 8" becomes "12345678", 8 digits, and is accepted.
                                    KID = Replace(WkrPrint.PGkonto, "-", "")
                                    KID = Replace(KID, ".", "")
                                    KID = Replace(KID, " ", "")
                                    Select Case Len(KID)
                                        Case 7, 8
                                        Case 0
                                            ' Answering No here cancels the run. The jump skips
                                            ' the length check and lands where bCancel stops the
                                            ' loop.
                                            If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Postgirokonto är ej angett! Vill du fortsätta?") = System.Windows.Forms.DialogResult.No Then
                                                bCancel = True
                                                GoTo LoadNext
                                            End If
                                        Case Else
                                            If OPUS.UI.General.UserMessage.ShowQuestion(Me, "Det angivna postgirokontot är ej 7- eller 8-siffrigt! Vill du fortsätta") = System.Windows.Forms.DialogResult.No Then
                                                bCancel = True
                                            End If
                                    End Select
                                End If

                            End If
                        Else
                            ' Invoices that need no reminder get no fee and no print. They only
                            ' have their recordset closed.
                            GoTo AdvFakt
                        End If 'If .Remind Then
LoadNext:
                        If Not bCancel Then
                            ' The level advances only when the next reminder date is today or
                            ' already past. Otherwise the status and dates stay as loaded.
                            If DateDiff(Microsoft.VisualBasic.DateInterval.Day, Now, .NextReminderDate) <= 0 Then
                                iPurr = DataKonv.IkkeNullTall(.Status) + 1
                                .Status = iPurr
                                Select Case iPurr
                                    Case 1
                                        .ReminderDate1 = Now
                                        ' For example, with 14 days between reminders and 7 extra
                                        ' days, the next date is 21 days from now. A sum above
                                        ' 32767 overflows CShort and ends in the error handler.
                                        .NextReminderDate = DateAdd(DateInterval.Day, CShort(objWkr.DgPurr1TilPurr2 + objWkr.DaysReminder), Now)
                                    Case 2
                                        .ReminderDate2 = Now
                                        ' After the second reminder, the next date is the
                                        ' days-to-collection setting plus 14 days.
                                        .NextReminderDate = DateAdd(DateInterval.Day, CShort(objWkr.DgTilInkasso + 14), Now)
                                    Case 3
                                        .ReminderDate3 = Now
                                End Select
                            End If

                            ' The fee is reset for every invoice so that an earlier invoice's fee
                            ' is never carried over. The value used later is whatever GlbGebyr
                            ' holds once this block ends.
                            GlbGebyr = 0
                            If GlbSpmHverGang Then
                                PasVelgRS(rs2.Fields("PID").Value)
                                ' The fee dialog opens only if the patient lookup returned the
                                ' invoice's own patient. Otherwise an error is shown and the fee
                                ' stays 0.
                                If objPasRS.ActorID = rs2.Fields("PID").Value Then
                                    GlbPurrStreng = objPasRS.Code1 & " " & DataKonv.IkkeNull(objPasRS.PasFNavn) & " " & DataKonv.IkkeNull(objPasRS.PasENavn) & ", " & LoadResString(8606) & " : " & rs2.Fields("No").Value
                                    PurrEnkeltGebyr.DefInstance.lNavn.Text = GlbPurrStreng
                                    PurrEnkeltGebyr.DefInstance.FakturaL.Text = LoadResString(1070) & ": " & .ReminderText
                                    ' The dialog is preset with the standard fee for the first
                                    ' reminder, the collection fee for the second, and 0 for the
                                    ' third.
                                    Select Case iPurr
                                        Case 3
                                            PurrEnkeltGebyr.DefInstance.tGebyr.Text = CStr(0)
                                        Case 2
                                            PurrEnkeltGebyr.DefInstance.tGebyr.Text = CStr(objWkr.StdInkassoGebyr)
                                        Case 1
                                            PurrEnkeltGebyr.DefInstance.tGebyr.Text = CStr(objWkr.StdGebyr)
                                    End Select
                                    PurrEnkeltGebyr.DefInstance.ShowDialog()
                                Else
                                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                    OPUS.UI.General.UserMessage.ShowError(LoadResString(4429))
                                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                                End If

                            ElseIf GlbBrukPurregebyr Then
                                Select Case iPurr
                                    Case 1
                                        ' Convert.ToInt16 rounds to the nearest whole number, with
                                        ' halves going to the even neighbour, so 62.5 becomes 62.
                                        ' Values outside the Int16 range throw and end in the
                                        ' error handler.
                                        GlbGebyr = System.Convert.ToInt16(objWkr.StdGebyr)
                                    Case 2
                                        GlbGebyr = System.Convert.ToInt16(objWkr.StdInkassoGebyr)
                                    Case 3
                                        GlbGebyr = 0
                                End Select
                            End If
                        Else
                            ' A cancel stops the whole run. Later invoices are not processed, but
                            ' the summary and save prompt still follow with the count so far.
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            rs2.Close()
                            rs2 = Nothing
                            Exit For
                        End If
                        .Gebyr = GlbGebyr
                        Dim bFakt As Boolean = False

                        ' The invoice counts as not yet invoiced only when NoX is positive and PL
                        ' is set. In every other case Fakturert is True.
                        If (DataKonv.IkkeNullTall(rs2.Fields("NoX").Value)) > 0 Then
                            If rs2.Fields("PL").Value = True Then
                                bFakt = True
                            End If
                        End If

                        ' The same variable is reused for the invoice number taken from grid
                        ' column 2. GridRow must point at an existing grid row.
                        KID = DV.Rows(.GridRow).Cells(2).Value.ToString

                        .JournalText = .ReminderText & " - " & LoadResString(4423) & " " & KID
                        .PID = rs2.Fields("PID").Value
                        .ID = rs2.Fields("ID").Value
                        .BID = rs2.Fields("BID").Value
                        .OCR = DataKonv.IkkeNull(rs2.Fields("OCR").Value)
                        If bFakt Then
                            .Fakturert = False
                        Else
                            .Fakturert = True
                        End If

                        ' The fee is added onto the remaining balance, so 500 outstanding plus a
                        ' fee of 70 gives 570.
                        If .Gebyr > 0 Then
                            .RestBel = rs2.Fields("RestBel").Value + .Gebyr
                        Else
                            .RestBel = rs2.Fields("RestBel").Value
                        End If

                        GLBJrOppdatert = 0

                        ' Counts the reminders sent to print. The final summary reports this
                        ' number.
                        PurrNr = PurrNr + 1

                        'HENT OG SKRIV UT PURRING
                        Select Case OpusLang
                            Case 1
                                If OPUS.[Global].OpusGlobal.Instance().App.MinorType = Main.MinorApplicationType.Kredittinformasjon Then
                                    modFaktura.PrintSPurringKI(Fo, objReminders.Item(i))
                                Else
                                    modFaktura.PrintSPurring(Fo, objReminders.Item(i))
                                End If
                            Case 2
                                PasVelgRS(.PID)
                                modFaktura.PrintDFaktura(.FaktID, 7, "", Fo, rs2, 0, False, objReminders.Item(i))
                            Case 3
                                PasVelgRS(.PID)
                                modFaktura.PrintInvoice(.FaktID, modFaktura.EnumInvoiceType.opPurrering, modFaktura.EnumPaymentType.opEnumOther, Fo, 0, objReminders.Item(i))
                            Case 4
                                PasVelgRS(.PID)
                                modFaktura.PrintPurringIs(Fo, objReminders.Item(i))
                            Case Else
                                PasVelgRS(.PID)
                                modFaktura.PrintPurring(Fo, objReminders.Item(i))
                        End Select

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                    Else
                        ' No payment row was found for this invoice ID. The user is told, and the
                        ' run continues with the next entry.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        OPUS.UI.General.UserMessage.ShowError(Me, LoadResString(4430))
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    End If
' Every entry that was looked up, printed or skipped, closes its recordset here.
AdvFakt:
                    rs2.Close()
                    rs2 = Nothing
                End If
            End With
        Next i

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Status, dates and balance are saved only when the user answers Yes. Answering No does
        ' not save them in this method.
        If OPUS.UI.General.UserMessage.ShowQuestion(Me, LoadResString(4431) & ": " & CInt(PurrNr) & vbLf & vbLf & LoadResString(4432)) = System.Windows.Forms.DialogResult.Yes Then

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            SaveReminders()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
        ' The collection is cleared on both the normal and the error exit, so it must be rebuilt
        ' before the next run.
        objReminders = Nothing
        Exit Sub

' Any runtime error ends the run at once with a warning. The save prompt is never reached on this
' path.
Err_:
        On Error Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        objReminders = Nothing
        OPUS.UI.General.UserMessage.ShowWarning(Me, LoadResString(8602) & " " & LoadResString(8601) & vbCrLf & vbCrLf & CStr(Err.Number) & " " & Err.Description & " PrintReminders")
    End Sub

End Class
