' Left out: members moved unchanged out of InngGiro2.*.vb; they wait for the form that stands nowhere RegBet (register a payment: nothing tells what it saves), for left-out forms (032's frmExportedInvoiceHistory, left out of 032 for Facade.Economy/Facility), for left-out module code (modFaktura's Print*/ValidateInvoiceData, JOURNAL1.pAterforJournal/CreditFeesForCredicare, UpgradeSupport.PasVelg) and for what stands nowhere (ExcelHelper, CheckValidInvoiceData, ContainsIllegalStatus, GetInvoicesMissingOcr, IsOcrSettingEnabled, MenuAction, OPUS.Main.ActiveBusiness, the InvoiceExport controller's row, fee and batch members (GetInvoiceRowsOnInvoiceIDs, HasInvoiceRemainderFee, ExportInvoices, DeleteExportBatch ...)); s7-N: the load path, the option handlers and the due-date change came back.
' Re-checked s7-T: GetBlidsAccordingToLicenseProfile (InngGiro2.vb) came back. 30 wait; first errors: AKontoBetPB_Click, TapPB_Click, FullBetPB_Click ...: BC30002 Type 'RegBet' is not defined; AddOcrWhenMissing, CanExportInvoices: BC30451 'GetInvoicesMissingOcr' is not declared; RollbackFeesForCredicare, ListInvoicesWithReminderFees: BC30456 'HasInvoiceRemainderFee' is not a member of 'InvoiceExportController'; HistPB_Click, Elderix: BC30451 'OpenExportedInvoiceHistory' is not declared; mUndoExport_Click: BC30451 'MenuAction' is not declared; DeleteExportSvea: BC30456 'GetExportetBatchGUID' is not a member of 'InvoiceExportController'; 17 more with other first errors.
' Re-checked s8-economy: RegBet (written), the payment buttons, the list print and Excel export, PrintReminders/OpenReminder/PurringPB_Click came back (InngGiro2.vb). 16 wait; first errors: OpenExportedInvoiceHistory, mExportSelected_Click: BC30002 'frmExportedInvoiceHistory' (032, left out); GetSelectedInvoices, mExportWithRules_Click, RollbackFeesForCredicare, CreditReminderFee, ListInvoicesWithReminderFees, ExportInvoices, DeleteExportSvea: the InvoiceExport controller's members (GetInvoiceRowsOnInvoiceIDs, HasInvoiceRemainderFee ...) stand nowhere; DV_MouseUp: JOURNAL1.pAterforJournal (JOURNAL1.Gaps.vb); ValidateExportData: modFaktura.ValidateInvoiceData; CanExportInvoices, AddOcrWhenMissing: GetInvoicesMissingOcr; mUndoExport_Click: MenuAction; AlleBehOpt_CheckedChanged: OPUS.Main.ActiveBusiness; Elderix, HistPB_Click, Form_Shown, ReminderQuestion, CredicareRollbackActive call these.
' Re-checked s8-economy2: the export members came back (InngGiro2.vb; 022 InvoiceExportController's export written over InvoiceAccessor, modFaktura.ValidateInvoiceData, JOURNAL1.CreditFeesForCredicare, InngGiro2.Written.vb's checks). 7 wait: OpenExportedInvoiceHistory, mExportWithRules_Click, mExportSelected_Click: BC30002 'frmExportedInvoiceHistory' (032, left out; its 032 side is another helper's); DV_MouseUp: BC30456 'pAterforJournal' is not a member of 'JOURNAL1' (JOURNAL1.Gaps.vb, issue 37); HistPB_Click, Elderix, Form_Shown call OpenExportedInvoiceHistory.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class InngGiro2
    Public Sub OpenExportedInvoiceHistory()
        Dim newExportedInvoiceHistoryForm As New OPUS.UI.Main.frmExportedInvoiceHistory()
        newExportedInvoiceHistoryForm.ShowDialog()
        ' Reload after the dialog closes so changes made to exports show in the list.
        Me.HentData()
    End Sub

    Private Sub DV_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error GoTo ERR_SS_RightClick
        Dim Rad As Integer, Rad2 As Integer

        ' Row is the row under the last mouse-up, or -1 outside the rows. The menu handlers use it
        ' later.
        Row = DV.HitTest(e.X, e.Y).RowIndex

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If DataLoaded Then
                ' A drag over several cells marks the whole row range in top-to-bottom order. The
                ' grid selection is then cleared, so only the grey colour keeps the marking.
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

            ' The same context menu is reused for every row, so every conditional item is hidden
            ' first and then shown again only if the clicked invoice qualifies.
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

                If GlbSuperBin Then
                    If Status > 0 Then
                        mInnfriFakturaPurre.Visible = True
                    Else
                        mInnfriFaktura.Visible = True
                    End If
                Else
                    ' Without GlbSuperBin, settling is offered only when PL is true and NoX is
                    ' either above zero or null.
                    If (((DataKonv.IkkeNullTall(Rs.Fields("NoX").Value) > 0) And Rs.Fields("PL").Value) OrElse _
                    IsDBNull(Rs.Fields("NoX").Value) AndAlso Rs.Fields("PL").Value) Then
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
            ' held during the right-click.
            If (OpusLang = 0) OrElse OpusLang = 4 Then
                If Control.ModifierKeys = Keys.Control Then
                    mEndreRest.Visible = True
                End If
            End If

            ' Undo export is checked only for OpusLang 0 and status 4.
            If OpusLang = 0 Then
                If Status = 4 Then
                    mUndoExport.Visible = IsExportedToSvea(lngFaktID)
                End If
            End If

            mnuInngGiro2.Show(Me, Me.PointToClient(New System.Drawing.Point(MousePosition.X, MousePosition.Y)))

            ' Pending messages are processed so that a menu handler can set GLBLong before it is
            ' read below. The Popup handlers call the Click handlers, so opening an item also sets
            ' the code.
            System.Windows.Forms.Application.DoEvents()

            If GLBLong = 1 Then
                ' Column 16 holds the PID used to select the patient.
                lngFaktID = CInt(DV.Rows(Row).Cells.Item(16).Value.ToString)

                ' setter hele manuelt
                PasVelg(lngFaktID, False)

            ElseIf GLBLong = 3 Or GLBLong = 4 Then
                Dim strBeskjed As String, strAnt As String
                lngFaktID = CInt(DV.Rows(Row).Cells(15).Value.ToString)

                ReDim FaktRIDArr(DV.Rows.Count)
                FaktRIDArr(Row) = lngFaktID

                If pubCID = lngFaktID Or pubCID = 585265 Then

                    strAnt = UserMessage.ShowQuestion(Me, LoadResString(4448))

                    ' 6 is the Yes result of the question dialog.
                    If strAnt = CStr(6) Then

                        strBeskjed = " "
                        strAnt = ""

                        ' The prompt repeats while the answer is still the default single space.
                        ' Cancel returns an empty string, which leaves the loop and skips the
                        ' settlement.
                        While strBeskjed = " "

                            strBeskjed = InputBox(strAnt & " " & LoadResString(4449), , " ")
                            strAnt = LoadResString(4450)

                        End While

                        If strBeskjed <> "" Then

                            lngFaktID = CInt(DV.Rows(Row).Cells(11).Value.ToString)
                            ColBeltID = lngFaktID

                            lngFaktID = CInt(DV.Rows(Row).Cells(16).Value.ToString)
                            ColBID = lngFaktID

                            ' Only the settle-with-reminder choice (code 4) first reverses the
                            ' Kode 3200 journal lines for this invoice, newest first.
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

                            ' The invoice is marked paid and its remainder is set to zero,
                            ' whatever amount was left.
                            strSql = "Update betaling set Betalt = 1,RestBel = 0 where ID = " & ColBeltID
                            sqlExecute(strSql, Ant, True)

                            strTekst = LoadResString(4451) & " - " & LoadResString(4423) & " " & DV.Rows(Row).Cells(2).Value.ToString & ". " & LoadResString(4272) & ": " & strBeskjed

                            NewLineInJournal(Row, ColBeltID, strTekst)

                        End If

                    End If

                    UserMessage.ShowWarning(Me, LoadResString(4452))
                End If

                Dim scrollLineIndex As Integer = DV.FirstDisplayedScrollingRowIndex
                HentData()
                If DV.Rows.Count > 0 Then
                    DV.FirstDisplayedScrollingRowIndex = scrollLineIndex
                End If
            ElseIf GLBLong = 5 Then
                Dim lngGiroPayAccess As Integer = DV.Rows(Row).Cells(15).Value
                Dim intBusinessActorId As Integer = OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetBusinessActorIDByLicenseID(lngGiroPayAccess)
                DeleteExportSvea(lngFaktID, intBusinessActorId, Row)
            End If

            GLBLong = 0
        End If

        Exit Sub

ERR_SS_RightClick:
        VisErr("InngGiro2, SS_RightClick")

        Err.Clear()
    End Sub

	Private Sub mExportWithRules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Business ids follow the active license; with no license the list is empty.
            Dim businessIdList As List(Of Integer) = GetBlidsAccordingToLicenseProfile()
            Dim status As OPUS.BusinessLogic.Enums.InvoiceStatusEnum = GetStatusSetting()
            ' InvalidStatus means neither export license is active, or no export status is set.
            If status = OPUS.BusinessLogic.Enums.InvoiceStatusEnum.InvalidStatus Then
                UserMessage.ShowWarning(Me, LoadResString("strWarningNoExportStatusSet"))
                Exit Sub
            End If
            Dim invoiceIdList As New List(Of Integer)
            Dim feil As Object = False
            Dim invoices As New List(Of OPUS.BusinessLogic.Structs.InvoiceData)
            Dim format As OPUS.BusinessLogic.Enums.ExportFormatEnum = GetInvoiceExportFormat()
            Dim dataset As DataSet = InvoiceExport.GetInvoiceRowsByStatus(businessIdList, status)
            For Each row As DataRow In dataset.Tables(0).Rows
                If CheckValidInvoiceData(row, feil, format) Then
                    invoiceIdList.Add(CInt(row.Item("ID")))
                    Dim invoiceData As OPUS.BusinessLogic.Structs.InvoiceData
                    ' Only invoiceId is filled in. The OCR check and the OCR creation see nothing
                    ' else of these invoices.
                    invoiceData.invoiceId = CInt(row.Item("ID"))
                    invoices.Add(invoiceData)
                End If
            Next
            If Not CanExportInvoices(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, invoices) Then
                Exit Sub
            End If
            AddOcrWhenMissing(invoices)
            Dim frmExportedHistory As New frmExportedInvoiceHistory(invoiceIdList, OPUS.BusinessLogic.Enums.InvoiceStatusEnum.InvalidStatus)
            ' When nothing is left to export, the grid is not reloaded.
            If frmExportedHistory.InvoicesToExport > 0 Then
                frmExportedHistory.ShowDialog()
            Else
                UserMessage.ShowWarning(Me, LoadResString("strWarningNoRowsToExportForStatus"))
                Exit Sub
            End If
            ' The grid is reloaded so exported invoices show their new state.
            HentData()

        Catch ex As Exception
            Me.HandleError(ex)
        End Try
	End Sub

    Private Sub mExportSelected_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim activeHandler = OPUS.Global.OpusGlobal.Instance().ActiveBusinessHandler
            Dim invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData) = GetSelectedInvoices()
            If invoices.Count = 0 Then
                Exit Sub
            End If
            If ContainsIllegalStatus(invoices) Then Exit Sub
            Dim status As OPUS.BusinessLogic.Enums.InvoiceStatusEnum = GetBatchStatusFrom(invoices)
            Dim invoiceIds As List(Of Integer) = GetInvoiceIdsFrom(invoices)
            If Not ValidateExportData(invoices) Then Exit Sub
            ' The export check runs before OCR references are created, so nothing is written when
            ' export is refused.
            If Not CanExportInvoices(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, invoices) Then
                Exit Sub
            End If
            AddOcrWhenMissing(invoices)
            Dim setting As DataTable = GetEnterpriseOrBusinessSettings()
            ' Fees are rolled back only when the export format in the settings is the collection
            ' agency format. Either the stored setting or the user's answer must allow it.
            If CredicareExportActive(setting) Then
                If CredicareRollbackActive(invoices, setting) Then
                    RollbackFeesForCredicare(invoices)
                End If
            End If
            Dim frmExportedHistory As New frmExportedInvoiceHistory(invoiceIds, status)
            frmExportedHistory.ShowDialog()
            HentData()
        Catch ex As Exception
            Me.HandleError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs one request from the other module: sets provider and patient scope, marks the given
    ''' rows, then opens at most one function and closes the form.
    ''' </summary>
    Private Sub Elderix()
        Dim parameterText As String = Me.ElderixParameter
        Dim functionText As String = Me.ElderixFunction
        Dim keyIds As List(Of Integer) = Me.ElderixIds
        'Remove all previous information
        Me.ElderixParameter = String.Empty
        Me.ElderixFunction = String.Empty
        Me.ElderixIds = Nothing

        ' Both texts are needed. If either is empty, the request is only cleared and the form
        ' stays as it is.
        If Not String.IsNullOrEmpty(parameterText) AndAlso _
        Not String.IsNullOrEmpty(functionText) Then
            Dim bridge As New OPUS.UI.Main.ElderixBridge
            'parameterText
            Dim IsThisProvider As Boolean = bridge.IsParameterSet(parameterText, "ThisProvider")
            Dim IsAllProviders As Boolean = bridge.IsParameterSet(parameterText, "AllProviders")
            Dim IsActiveOrganization As Boolean = bridge.IsParameterSet(parameterText, "ActiveOrganization")
            Dim IsThisPatient As Boolean = bridge.IsParameterSet(parameterText, "ThisPatient")
            Dim IsAllPatients As Boolean = bridge.IsParameterSet(parameterText, "AllPatients")
            Dim IsPatientInvoice As Boolean = bridge.IsParameterSet(parameterText, "PatientInvoice")
            Dim IsAllInvoices As Boolean = bridge.IsParameterSet(parameterText, "AllInvoices")
            ' If no known scope parameter is present, nothing further happens, IsStartedFromElderix
            ' stays unchanged and the form is not closed.
            If IsThisProvider OrElse IsAllProviders OrElse IsActiveOrganization _
            OrElse IsThisPatient OrElse IsAllPatients OrElse IsPatientInvoice OrElse IsAllInvoices Then
                IsStartedFromElderix = True
                'Organization
                If IsThisProvider Then
                    'This provider
                    DenneBehOpt.Checked = True
                ElseIf IsAllProviders Then
                    'All providers
                    AlleBehOpt.Checked = True
                ElseIf IsActiveOrganization Then
                    'Active organization
                    rdioBtnActiveOrganisation.Checked = True
                End If
                'Patient
                If IsThisPatient Then
                    HentetPasOpt.Checked = True
                ElseIf IsAllPatients Then
                    AllePasOpt.Checked = True
                ElseIf IsPatientInvoice Then
                    rdioBtnPatientInvoicesOpt.Checked = True
                ElseIf IsAllInvoices Then
                    rdioBtnAllInvoicesOpt.Checked = True
                End If
                'Gridrows
                If Not keyIds Is Nothing AndAlso keyIds.Count > 0 Then
                    ElderixSelectGridRows(keyIds)
                End If

                ' Export history is opened without checking a button. The other three run only if
                ' their button is enabled when this line is reached. Only the first match runs.
                If bridge.IsFunctionFound(functionText, "ExportedInvoiceHistory") Then
                    OpenExportedInvoiceHistory()
                ElseIf bridge.IsFunctionFound(functionText, "PaymentPlan") AndAlso BetAvtPB.Enabled Then
                    OpenPaymentPlan()
                ElseIf bridge.IsFunctionFound(functionText, "PaymentReminder") AndAlso PurringPB.Enabled Then
                    OpenReminder()
                ElseIf bridge.IsFunctionFound(functionText, "PaymentExport") AndAlso cmdExport.Enabled Then
                    OpenMenuExport()
                End If
                ' Closes even when no function matched or its button was disabled.
                Me.Close()
            End If
        End If
    End Sub

    Private Sub HistPB_Click(sender As Object, e As EventArgs)
        OpenExportedInvoiceHistory()
    End Sub

    Private Sub Form_Shown(sender As Object, e As EventArgs)
        ' This runs after load, so it overrides any enabling done while the form was set up.
        DisableSveaFinansExport()
        Elderix()
    End Sub
End Class
