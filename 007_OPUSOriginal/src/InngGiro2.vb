' Lists open payments (Betaling rows that are not deleted and have a nonzero RestBel) in the DV
' grid, and drives the actions taken on a selected row: loss, part payment, full payment,
' on-account payment, reminders, printing, Excel export and undoing exports. HentData is the hub:
' it rebuilds GiroRs and the grid from the option buttons, the clinic combo and the selected
' status tab, and almost every action reloads through it afterwards. Handlers read row data from
' fixed grid cell indexes that HentData fills, so column positions act as a shared contract.
' Reminder printing runs in order: OpenReminder marks rows, then shows the fee dialog, then
' PrintReminders, then SaveReminders.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class InngGiro2
    Inherits OPUS.UI.General.frmBase

    Public WithEvents DenneBehOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents AlleBehOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents cboClinic As OPUS.UI.General.OpusComboBox
    Public WithEvents HentetPasOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents BetAvtPB As OPUS.UI.General.OpusButton
    Friend WithEvents tabPaymentStatus As OPUS.UI.General.OpusTabControlTransparent
    ''' <summary>
    ''' Grid whose cells are read by index throughout the class (2 label, 9 PurreStatus, 11 payment
    ''' ID, 15 RID, 16 PID, 22 Bel, 23 PL flag text), so moving a column breaks every handler that
    ''' reads it.
    ''' </summary>
    Friend WithEvents DV As System.Windows.Forms.DataGridView
    Friend WithEvents rdioBtnActiveOrganisation As OPUS.UI.General.OpusRadioButton

    ''' <summary>
    ''' Client-side, disconnected copy of the last HentData query; cmdPrint_Click sorts it and
    ''' TapPB_Click searches it by ID.
    ''' </summary>
    Dim GiroRs As ADODB.Recordset
    ''' <summary>
    ''' Gates the option-button handlers so they only reload the grid once this flag has been set.
    ''' </summary>
    Dim Loaded As Boolean
    ''' <summary>
    ''' False while HentData is rebuilding the grid and True once it has finished.
    ''' </summary>
    Dim DataLoaded As Boolean
    Dim iNumberOfDays As Integer






    ''' <summary>
    ''' Only ever turns cmdExport off, never on. It applies only when one of the two export license
    ''' flags is set and the user has either Endre access plus an active business linked to the
    ''' user, or Administrere access. The per-business license passes True to the controller and the
    ''' per-organisation license passes False.
    ''' </summary>
    Private Sub DisableSveaFinansExport()
        If GlbExportInvoicePerBusinessLicense OrElse GlbExportInvoicePerOrganisationLicense Then
            Dim opusInstance As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance()
            If (opusInstance.Permission.HasAccess(OPUS.Main.Entity.Fakturaer_Åpne_Regninger, OPUS.Main.Permission.Endre) AndAlso OPUS.Global.OPUSPermission.IsActiveBusinessConnectedToActiveUser) OrElse opusInstance.Permission.HasAccess(OPUS.Main.Entity.Fakturaer_Åpne_Regninger, OPUS.Main.Permission.Administrere) Then
                Dim controller As Object = New OPUS.BusinessLogic.Controllers.SveaFinansController()
                Dim sveaFinansExport As Boolean
                If GlbExportInvoicePerBusinessLicense Then
                    sveaFinansExport = controller.IsSveaFinansExportEnabled(opusInstance.ActiveBusiness.ActorID, True)
                ElseIf GlbExportInvoicePerOrganisationLicense Then
                    sveaFinansExport = controller.IsSveaFinansExportEnabled(opusInstance.ActiveBusiness.ActorID, False)
                End If
                If sveaFinansExport Then
                    cmdExport.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' No return type is declared, so the controller's answer comes back as Object.
    ''' </summary>
    Private Function IsExportedToSvea(ByVal invoiceId As Integer)
        Dim isInvoiceExported = (New OPUS.BusinessLogic.Controllers.SveaFinansController).IsInvoiceExportedToSvea(invoiceId)
        Return isInvoiceExported
    End Function

    ''' <summary>
    ''' Builds the SELECT from the current filters, loads it into GiroRs, then adds one grid row per
    ''' record. Along the way it derives the display label, the formatted OCR, the name, the colour
    ''' and the days overdue.
    ''' </summary>
    Private Sub HentData()
        Dim aa As Integer
        Dim SqlString As String = ""
        Dim CompString As String = ""
        Dim FrString As String = ""
        Dim OCR As String = ""


        DataLoaded = False

        Cursor.Current = Cursors.WaitCursor
        DV.Rows.Clear()

        ' Customer columns are aliased (Code1, Navn, Fornavn, Adr1, adr2, postnr) and the loop
        ' below reads them by those aliases.
        CompString = "Betaling.*" _
                           & ", Customer.ActorType" _
                           & ", Customer.CompanyName" _
                           & ", Customer.CustomerNo as Code1," _
                           & "Customer.LastName as Navn, Customer.FirstName as Fornavn," _
                           & "Customer.Address1 as Adr1,Customer.Address2 as adr2,Customer.Postalcode as postnr, " _
                           & "Customer.AddressProtection, " _
                           & "ExportedInvoiceBatch.FileFormat "

        ' The RIGHT OUTER JOIN keeps payments that were never exported; for those, FileFormat is
        ' NULL. A payment listed in several exported batches would appear once per batch.
        FrString = "ExportedInvoiceBatch " _
                       & "INNER JOIN ExportedInvoices ON ExportedInvoiceBatch.ExportedInvoiceBatchGUID = ExportedInvoices.ExportedInvoiceBatch_GUID " _
                       & "RIGHT OUTER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID " _
                       & "LEFT OUTER JOIN Customer ON Betaling.PID = Customer.ActorID "

        SqlString = "SELECT " & CompString & " FROM " & FrString & " WHERE Betaling.Slettet = 0 And Betaling.RestBel <> 0"


        ' Filters to the currently chosen patient, GLBPID.
        If HentetPasOpt.Checked = True Then
            SqlString = SqlString & " AND Betaling.PID = " & GLBPID
        End If

        ' Users with the GlbSuperBin flag filter by BID and by the clinic picked in the combo.
        ' Other users filter by RID, either their own pubCID or every business in the active
        ' organisation.
        If GlbSuperBin Then
            If DenneBehOpt.Checked Then
                SqlString = SqlString & " And Betaling.BID = " & pubWID
            End If
            ' Item data 0 in the combo means no clinic restriction is added.
            If VB6.GetItemData(cboClinic, cboClinic.SelectedIndex) <> 0 Then
                SqlString = SqlString & " And Betaling.RID = " & VB6.GetItemData(cboClinic, cboClinic.SelectedIndex)
            End If
        Else
            If DenneBehOpt.Checked Then
                SqlString = SqlString & " And Betaling.RID = " & pubCID
            ElseIf rdioBtnActiveOrganisation.Checked Then
                SqlString = SqlString & " And Betaling.RID IN ( " & GetBusinessInActiveOrganisation() & " ) "
            End If
        End If

        Dim strPurreStatus As String = ""
        ' Tab 0 adds no filter. Tabs 1 to 4 map to PurreStatus 0 to 3 (tab 3 gives PurreStatus =
        ' 2). Tab 5 gives 4 and also includes -1. The implicit number-to-string conversion leaves
        ' strPurreStatus as "4" for tab 5, which is checked below.
        Select Case tabPaymentStatus.SelectedIndex
            Case 1, 2, 3, 4
                strPurreStatus = tabPaymentStatus.SelectedIndex - 1
                SqlString = SqlString & " AND PurreStatus = " & strPurreStatus
            Case 5
                strPurreStatus = tabPaymentStatus.SelectedIndex - 1
                SqlString = SqlString & " AND (PurreStatus = " & strPurreStatus & " OR PurreStatus = -1)"

        End Select

        ' Sorting by invoice number, then continuation number, keeps continuations (NoX) directly
        ' after their base invoice.
        SqlString = SqlString & " ORDER BY [no], [noX]"

        ' A client cursor is required so that RecordCount, Sort and Find work after the connection
        ' is released on the next line.
        GiroRs = New ADODB.Recordset
        GiroRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        GiroRs.Open(SqlString, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        GiroRs.ActiveConnection = Nothing

        ' The export file format column is shown only on tab 5.
        If strPurreStatus = "4" Then
            DV.Columns(26).Visible = True
        Else
            DV.Columns(26).Visible = False
        End If

        DV.Columns(10).Visible = False

        If Not GiroRs.EOF Then
            Cursor.Current = Cursors.WaitCursor
            Do Until GiroRs.EOF
                aa = aa + 1

                ' Cell indexes written here must match the ones the action handlers read back.
                Dim row As New DataGridViewRow
                row.CreateCells(DV)
                row.Height = 16
                row.Cells(0).Value = aa
                row.Cells(1).Value = GetProviderNo(IkkeNullTall(GiroRs("BID").Value))
                ' Label rule: NoX > 0 with PL gives "BP-No-NoX", e.g. No 1234 and NoX 2 give
                ' "BP-1234-2"; without PL it gives "B-1234-2". NoX 0 with PL gives "P-1234",
                ' otherwise just "1234". Cell 23 stores PL as the text "True" or "False".
                If IkkeNullTall(GiroRs("NoX").Value) > 0 Then
                    If GiroRs("PL").Value = True Then
                        row.Cells(2).Value = "BP-" & IkkeNullTall(GiroRs("No").Value) & "-" & GiroRs("NoX").Value
                        row.Cells(23).Value = "True"
                    Else
                        row.Cells(2).Value = "B-" & IkkeNullTall(GiroRs("No").Value) & "-" & GiroRs("NoX").Value
                        row.Cells(23).Value = "False"
                    End If
                Else
                    If GiroRs("PL").Value = True Then
                        row.Cells(2).Value = "P-" & IkkeNullTall(GiroRs("No").Value)
                        row.Cells(23).Value = "True"
                    Else
                        row.Cells(2).Value = CStr(IkkeNullTall(GiroRs("No").Value))
                        row.Cells(23).Value = "False"
                    End If
                End If

                row.Cells(24).Value = IkkeNullTall(GiroRs("No").Value)
                row.Cells(25).Value = IkkeNullTall(GiroRs("NoX").Value)
                row.Cells(7).Value = GiroRs("Dato").Value

                row.Cells(3).Value = IkkeNull(GiroRs("Code1").Value)

                ' The OCR layout depends on OpusLang. Values 1 and 3 convert to Decimal first, so
                ' a non-numeric OCR throws there. Value 4, or an empty OCR, leaves the cell blank.
                Select Case OpusLang
                    Case 0
                        OCR = IkkeNull(GiroRs("OCR").Value)
                        If OCR <> "" Then
                            row.Cells(4).Value = VB6.Format(OCR, "000 00000 00000")
                        End If
                    Case 1
                        OCR = IkkeNull(GiroRs("OCR").Value)
                        If OCR <> "" Then
                            row.Cells(4).Value = VB6.Format(CDec(OCR), "000000 00000 00000 00000")
                        End If
                    Case 2
                        OCR = IkkeNull(GiroRs("OCR").Value)
                        If OCR <> "" Then
                            row.Cells(4).Value = VB6.Format(OCR, "00000 00000 00000")
                        End If
                    Case 3
                        OCR = IkkeNull(GiroRs("OCR").Value)
                        If OCR <> "" Then
                            row.Cells(4).Value = VB6.Format(CDec(OCR), "00000 00000 00000 00000")
                        End If
                    Case 4
                End Select

                ' ActorType 1 takes its name from the AddressProtection helper using the
                ' protection flag. Negative types use CompanyName. Any other type leaves cell 5
                ' empty.
                Select Case GiroRs("Actortype").Value
                    Case 1
                        row.Cells(5).Value = OPUS.BusinessLogic.Helpers.AddressProtection.GetPatientName( _
                         IkkeNull(GiroRs("Navn").Value), _
                         IkkeNull(GiroRs("Fornavn").Value), _
                         IkkeNullTall(GiroRs("AddressProtection").Value))

                    Case Is < 0
                        row.Cells(5).Value = IkkeNull(GiroRs("CompanyName").Value)
                End Select

                row.Cells(17).Value = IkkeNull(GiroRs("Fornavn").Value)
                row.Cells(18).Value = IkkeNull(GiroRs("Navn").Value)
                row.Cells(19).Value = IkkeNull(GiroRs("Adr1").Value)
                row.Cells(20).Value = IkkeNull(GiroRs("Adr2").Value)
                row.Cells(21).Value = IkkeNull(GiroRs("Postnr").Value)

                row.Cells(8).Value = GiroRs("RestBel").Value
                Dim cl As System.Drawing.Color
                cl = row.DefaultCellStyle.BackColor

                ' Colour precedence, first match wins: status 4 orange; status 2 or 3 with a past
                ' NestePurring magenta; status 1 with a past NestePurring red; status 0 or NULL
                ' with a past NestePurring yellow; past Forfall cyan; otherwise the default
                ' colour.
                If IkkeNullTall(GiroRs("PurreStatus").Value) = 4 Then
                    cl = Drawing.Color.Orange
                ElseIf IkkeNullTall(GiroRs("PurreStatus").Value) >= 2 AndAlso Not IsDBNull(GiroRs("NestePurring").Value) AndAlso GiroRs("NestePurring").Value < Now Then
                    cl = Drawing.Color.Magenta
                ElseIf IkkeNullTall(GiroRs("PurreStatus").Value) = 1 AndAlso Not IsDBNull(GiroRs("NestePurring").Value) AndAlso GiroRs("NestePurring").Value < Now Then
                    cl = Drawing.Color.Red
                ElseIf (IkkeNullTall(GiroRs("PurreStatus").Value) = 0 Or IsDBNull(GiroRs("PurreStatus").Value)) AndAlso Not IsDBNull(GiroRs("NestePurring").Value) AndAlso GiroRs("NestePurring").Value < Now Then
                    cl = Drawing.Color.Yellow
                ElseIf GiroRs("Forfall").Value < Now Then
                    cl = Drawing.Color.Cyan
                End If
                row.DefaultCellStyle.BackColor = cl
                row.Cells(9).Value = CStr(IkkeNullTall(GiroRs("PurreStatus").Value))
                row.Cells(11).Value = CStr(IkkeNullTall(GiroRs("ID").Value))
                row.Cells(12).Value = GiroRs("Forfall").Value
                Dim newday As Date
                ' Whole days since the due date, e.g. due 10 days and 3 hours ago gives 10. A
                ' future or same-day due date gives 0 or less and is shown as a blank.
                newday = GiroRs("Forfall").Value
                Dim newtime As TimeSpan
                newtime = Now.Subtract(newday)
                iNumberOfDays = newtime.Days
                row.Cells(13).Value = CStr(IkkeNullTall(iNumberOfDays))
                If row.Cells(13).Value <= 0 Then
                    row.Cells(13).Value = " "
                End If

                ' Without a stored NestePurring, the next reminder date shown is Forfall plus
                ' DgForfallTilPurr1 days, e.g. due 1 March with 14 days gives 15 March.
                If IkkeNullDato(GiroRs("NestePurring").Value) > Date.MinValue Then
                    row.Cells(14).Value = GiroRs("NestePurring").Value
                Else
                    row.Cells(14).Value = DateAdd(DateInterval.Day, objWkr.DgForfallTilPurr1, CDate(GiroRs("Forfall").Value))
                End If
                row.Cells(15).Value = CStr(IkkeNullTall(GiroRs("RID").Value))
                row.Cells(16).Value = CStr(IkkeNullTall(GiroRs("PID").Value))
                row.Cells(22).Value = IkkeNullTall(GiroRs("Bel").Value)

                If strPurreStatus = "4" Then
                    row.Cells(26).Value = IkkeNull(GiroRs("Fileformat").Value)
                End If

                DV.Rows.Add(row)

                GiroRs.MoveNext()
            Loop
            Cursor.Current = Cursors.Default
        End If
        Cursor.Current = Cursors.Default
        DataLoaded = True
        ' After every reload the button is disabled whatever the option buttons set before.
        BetAvtPB.Enabled = False
    End Sub

    ''' <summary>
    ''' Both radio buttons of a pair raise CheckedChanged, so only the one that became checked does
    ''' the work. The export check below still runs on every change.
    ''' </summary>
    Private Sub HentetPasOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If eventSender.Checked Then

            ' BetAvtPB is enabled only for the fetched patient and not across all businesses; with
            ' OpusLang 4 it also needs UseOCR.
            If Not (AlleBehOpt.Checked) And HentetPasOpt.Checked Then
                If OpusLang = 4 Then
                    BetAvtPB.Enabled = WkrPrint.UseOCR
                Else
                    BetAvtPB.Enabled = True
                End If
            Else
                BetAvtPB.Enabled = False
            End If

            If Loaded = True Then
                HentData()
            End If
        End If
        DisableSveaFinansExport()
    End Sub


    ''' <summary>
    ''' The organisation license takes precedence when both license flags are set. It returns the
    ''' exporting businesses of pubEID and warns if there are none. The business license returns
    ''' only pubCID. With neither license the list is empty.
    ''' </summary>
    Private Function GetBlidsAccordingToLicenseProfile() As List(Of Integer)
        Dim businessIdList As New List(Of Integer)
        If GlbExportInvoicePerOrganisationLicense Then
            businessIdList = InvoiceExport.GetExportingBlids(pubEID)
            If businessIdList.Count < 1 Then
                UserMessage.ShowWarning(Me, LoadResString("strWarningNoActiveOrganisation"))
            End If
        ElseIf GlbExportInvoicePerBusinessLicense Then
            businessIdList.Add(pubCID)
        End If
        Return businessIdList
     End Function
    ''' <summary>
    ''' Nothing happens when no query has run yet or it returned no rows.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            If GiroRs IsNot Nothing Then
                If GiroRs.RecordCount > 0 Then  ' - skriv ut liste
                    ' Applying the sort string to the disconnected recordset makes the printout
                    ' follow that order rather than the SQL ORDER BY.
                    GiroRs.Sort = GetSortString()
                    modFaktura.PrintFakturaOversikt(GiroRs)
                End If
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "InngGiro2.cmdPrint_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Registers a loss on the selected invoice through RegBet in "Tap" mode, then reloads and
    ''' restores the scroll position.
    ''' </summary>
    Private Sub TapPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim BetAmountModule As Double
        Dim blnChargeInvoice As Boolean
        Dim lngID As Integer
        Dim blnNoPurre As Boolean
        Dim lngRow As Integer

        'UPGRADE_WARNING: Dimension of objRegBet has changed and its initialization may have changed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EF536D0-AD3B-433C-B062-36A74F0F5B6C"'
        Dim objRegBet As New RegBet

        If DV.CurrentCell Is Nothing Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, LoadResString(4419))
            Exit Sub
        End If

        If IsInvoicePaid() Then
            Exit Sub
        End If

        lngRow = DV.CurrentCell.RowIndex
        ' ADO Find searches forward from the current record, so it rewinds first to locate the
        ' grid row's payment ID anywhere in GiroRs.
        GiroRs.MoveFirst()
        lngID = DV.Rows(lngRow).Cells(11).Value
        GiroRs.Find("ID=" & lngID)

        ' A continuation (NoX > 0) that is also PL is refused before any fee logic runs.
        If IkkeNullTall(GiroRs.Fields("NoX").Value) > 0 Then
            If GiroRs.Fields("PL").Value = True Then
                'Continued may only exist one time
                blnNoPurre = True
            End If
        End If

        If blnNoPurre Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, LoadResString(4453) & vbCrLf & _
                LoadResString(4454))
            Exit Sub
        End If

        ' Fee assumed per reminder level: 0 none, 1 StdGebyr, 2 StdInkassoGebyr, any higher level
        ' 0.
        Select Case GiroRs.Fields("PurreStatus").Value
            Case 0
                blnChargeInvoice = False
            Case 1
                blnChargeInvoice = True
                BetAmountModule = CDbl(objWkr.StdGebyr)
            Case 2
                blnChargeInvoice = True
                BetAmountModule = CDbl(objWkr.StdInkassoGebyr)
            Case Else
                blnChargeInvoice = True
                BetAmountModule = 0
        End Select
        ' blnChargeInvoice ends True only for a reminded invoice whose remaining amount is covered
        ' by that fee. For example, status 1 with StdGebyr 60: RestBel 60 gives 0 and True, while
        ' RestBel 500 gives False.
        If blnChargeInvoice And (GiroRs.Fields("RestBel").Value - BetAmountModule) <= 0 Then
            blnChargeInvoice = True
        Else
            blnChargeInvoice = False
        End If

        ' Invoices not flagged PL always proceed; PL invoices proceed only when the remainder is
        ' no more than the fee.
        If DV.Rows(lngRow).Cells(23).Value.ToString <> "True" Or blnChargeInvoice Then
            objRegBet.RID = DV.Rows(lngRow).Cells(15).Value
            'Hent ansattaktørid hvis lønnsansatt 
            If OPUS.Global.OpusGlobal.Instance.App.MinorType = Opus.Main.MinorApplicationType.RomeService AndAlso OPUS.Global.OpusGlobal.Instance.ActiveBusiness.ActorID = 2 Then
                objRegBet.EmplyoeeActorID = DV.Rows(lngRow).Cells(1).Value
            End If
            objRegBet.PID = DV.Rows(lngRow).Cells(16).Value
            objRegBet.ID = DV.Rows(lngRow).Cells(11).Value
            objRegBet.sType = "Tap"
            objRegBet.FaktL.Text = DV.Rows(lngRow).Cells(2).Value
            objRegBet.Text = LoadResString(4441)

            objRegBet.ShowDialog()
            'UPGRADE_NOTE: Object objRegBet may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            objRegBet = Nothing
            ' Keeps the top visible row so that the reload, which clears the grid, does not jump
            ' back to the start.
            lngRow = DV.FirstDisplayedScrollingRowIndex
            HentData()

            If DV.Rows.Count > 0 Then
                DV.FirstDisplayedScrollingRowIndex = lngRow
            End If
        Else
            OPUS.UI.General.UserMessage.ShowInformation(Me, LoadResString(4442))
            'Kan ikke tape. Bare kjøp hvor mer enn et purregebyr <> 0, kan tapes!
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' On-account payment for the current patient. GLBPID must be positive, otherwise only a
    ''' warning is shown.
    ''' </summary>
    Private Sub AKontoBetPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try

            Dim obj As New RegBet
            If GLBPID > 0 Then
                ' Same clinic choice as the grid filter: pubCID for normal users, the combo's item
                ' data for GlbSuperBin users.
                If Not GlbSuperBin Then
                    obj.RID = pubCID
                Else
                    obj.RID = VB6.GetItemData(cboClinic, cboClinic.SelectedIndex)
                End If

                obj.PID = GLBPID
                ' No invoice is involved, so the invoice labels and the payment-type options are
                ' hidden. chkFakturerad is shown only for OpusLang 1.
                obj.lbl0.Visible = False
                obj.lbl1.Visible = False
                obj.FaktL.Visible = False
                obj.BelL.Visible = False
                obj.KortOpt.Visible = False
                obj.KKortOpt.Visible = False
                obj.KontantOpt.Visible = False
                If OpusLang = 1 Then
                    obj.chkFakturerad.Visible = True
                End If
                obj.Text = LoadResString(4414)
                obj.ShowDialog()
                obj = Nothing
            Else
                UserMessage.ShowWarning(Me, LoadResString(4415))
            End If
        Catch ex As System.Exception
            VisErr(Me, ex, "InngGiro2.AKontoBetPB_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Part payment on the selected row. Its guard chain matches FullBetPB_Click, but here the
    ''' split-amount category opens no dialog.
    ''' </summary>
    Private Sub DelBetPB_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        Dim IsFinans As Boolean
        Try

            If Dv.CurrentCell IsNot Nothing Then
                If IsInvoicePaid() Then
                    Exit Sub
                End If
                Dim rowIndex As Integer = Dv.CurrentCell.RowIndex
                Dim PID As Integer = Dv.Rows(rowIndex).Cells(16).Value

                ' This is only a warning; the handler carries on afterwards.
                If OpusLang = 0 AndAlso CInt(Dv.Rows(rowIndex).Cells(3).Value) = -32000 Then
                    UserMessage.ShowWarning(ProjectResources.FAKTBET_ReturnRejectedPayments)
                End If

                Select Case OpusLang
                    Case 0 'Norge
                    Case 1 'Sverige
                    Case 2 'Danmark
                        ' Only for OpusLang 2: a contact in the business, clinic or municipality
                        ' category sets IsFinans, which skips the RegBet dialog below.
                        Dim splitCategory = IsTypeOfContact(PID)
                        If splitCategory = frmSplitAmount.EnumSplitCategory.opBusiness _
                            OrElse splitCategory = frmSplitAmount.EnumSplitCategory.opClinic _
                            OrElse splitCategory = frmSplitAmount.EnumSplitCategory.opMunicipality Then
                            IsFinans = True
                        End If
                    Case 3 'Finland
                    Case 4 'Germany

                End Select

                If Not IsFinans Then
                    ' Proceeds only if the row's RID equals pubCID or pubCID has the fixed value
                    ' compared here; otherwise warning 4421 is shown.
                    If pubCID = Dv.Rows(rowIndex).Cells(15).Value Or pubCID = 585265 Then
                        Dim myRegBet As New RegBet
                        myRegBet.RID = Dv.Rows(rowIndex).Cells(15).Value
                        myRegBet.FullBet = False
                        myRegBet.PID = PID
                        myRegBet.ID = Dv.Rows(rowIndex).Cells(11).Value
                        myRegBet.FaktL.Text = Dv.Rows(rowIndex).Cells(2).Value.ToString
                        myRegBet.Text = LoadResString(4420)
                        ' The row's PurreStatus text from cell 9 is passed on to the dialog.
                        myRegBet.Status = Dv.Rows(rowIndex).Cells(9).Value
                        myRegBet.ShowDialog()
                        rowIndex = Dv.FirstDisplayedScrollingRowIndex
                        HentData()

                        If Dv.Rows.Count > 0 Then Dv.FirstDisplayedScrollingRowIndex = rowIndex
                    Else
                        UserMessage.ShowWarning(Me, LoadResString(4421))
                    End If
                End If

            Else
                UserMessage.ShowInformation(Me, LoadResString(4419))
            End If
        Catch ex As Exception
            VisErr(Me, ex, "InngGiro2.DelBetPB_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Handler that opens RegBet in "Regress" mode from the event's patient, payment ID and invoice
    ''' number, and returns the dialog result to whoever raised the event. The RID follows the same
    ''' GlbSuperBin rule as the grid filter.
    ''' </summary>
    Private Function RegisterRegressPayment(ByVal eventSender As Object, ByVal e As OPUS.Global.RegisterRegressEventArgs) As System.Windows.Forms.DialogResult
        Dim myRegBet As New RegBet
        If Not GlbSuperBin Then
            myRegBet.RID = pubCID
        Else
            myRegBet.RID = VB6.GetItemData(cboClinic, cboClinic.SelectedIndex)
        End If
        myRegBet.PID = e.PatientActorId
        myRegBet.ID = e.BetalingID
        myRegBet.FaktL.Text = e.InvoiceNo.ToString
        myRegBet.sType = "Regress"
        Dim res As System.Windows.Forms.DialogResult = myRegBet.ShowDialog()
        myRegBet = Nothing
        Return res
    End Function

    ''' <summary>
    ''' Full payment on the selected row, with the same paid check and RID gate as DelBetPB_Click.
    ''' </summary>
    Private Sub FullBetPB_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        Try

            Dim tmpVar As Integer, Pbel As Double
            Dim IsFinans As Boolean
            Dim splitCategory As frmSplitAmount.EnumSplitCategory

            Dim PID As Integer

            Dim myRegBet As New RegBet
            If Dv.CurrentCell IsNot Nothing Then ' Finnes det ingen linjer kan man ikke velge desel.kod=NullStr. Finnes ingen linje er CellValue = ""
                If IsInvoicePaid() Then
                    Exit Sub
                End If
                tmpVar = Dv.CurrentCell.RowIndex
                If pubCID = Dv.Rows(tmpVar).Cells(15).Value Or pubCID = 585265 Then
                    IsFinans = False

                    Select Case OpusLang
                        Case 0  'Norge
                        Case 1 'Sverige
                        Case 2 'Danmark
                            PID = Dv.Rows(tmpVar).Cells(16).Value
                            splitCategory = IsTypeOfContact(PID)
                            If splitCategory = frmSplitAmount.EnumSplitCategory.opBusiness _
                                OrElse splitCategory = frmSplitAmount.EnumSplitCategory.opClinic _
                                OrElse splitCategory = frmSplitAmount.EnumSplitCategory.opMunicipality Then
                                IsFinans = True
                            End If
                        Case 3 'Finland
                        Case 4 'Tyskland

                    End Select

                    ' Split-category contacts get the percentage split form instead of RegBet.
                    ' Clearing DefInstance afterwards makes the next use create a fresh form.
                    If IsFinans Then
                        With frmSplitAmount.DefInstance
                            .opEnumSplitCategory = splitCategory
                            .opEnumSplitType = frmSplitAmount.EnumSplitType.opPercentage
                            .lngPaymentID = Dv.Rows(tmpVar).Cells(11).Value
                            .lngPid = Dv.Rows(tmpVar).Cells(16).Value
                            .ShowDialog()
                            frmSplitAmount.DefInstance = Nothing

                        End With
                    Else

                        myRegBet.RID = Dv.Rows(tmpVar).Cells(15).Value
                        myRegBet.FullBet = True
                        myRegBet.PID = Dv.Rows(tmpVar).Cells(16).Value
                        myRegBet.ID = Dv.Rows(tmpVar).Cells(11).Value
                        ' Cell 22 holds the original amount Bel, not the remainder.
                        myRegBet.dblFaktBel = Dv.Rows(tmpVar).Cells(22).Value ' Dokumentasjon
                        myRegBet.FaktL.Text = Dv.Rows(tmpVar).Cells(2).Value.ToString
                        myRegBet.Text = LoadResString(4422)
                        myRegBet.Status = Dv.Rows(tmpVar).Cells(9).Value
                        myRegBet.ShowDialog()
                        myRegBet = Nothing
                    End If
                    ' The reload runs in both branches, then the grid scrolls so the row that was
                    ' worked on is at the top, provided that index still exists.
                    HentData()

                    If Dv.Rows.Count > 0 And Dv.Rows.Count > tmpVar Then Dv.FirstDisplayedScrollingRowIndex = tmpVar
                Else
                    UserMessage.ShowWarning(Me, LoadResString(4421))
                End If
            Else
                UserMessage.ShowInformation(Me, LoadResString(4419))
            End If
            Dv.Select()
        Catch ex As Exception
            VisErr(Me, ex, "InngGiro2.FullBetPB_Click")
        End Try
    End Sub







    ''' <summary>
    ''' Walks objReminders from 1 to Count. For each marked invoice it re-reads the Betaling row,
    ''' lets CheckReminder decide whether it is due, raises the level and dates, settles the fee and
    ''' prints one reminder. At the end it asks once whether to save everything through
    ''' SaveReminders.
    ''' </summary>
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
        ' Only OpusLang 1 runs the one-time printer and account check, on the first invoice that
        ' needs a reminder.
        If OpusLang = 1 Then
            bFirste = True
        Else
            bFirste = False
        End If

        For i = 1 To lNo
            With objReminders.Item(i)
                If .FaktNoName <> "" Then
                    rs2 = New ADODB.Recordset
                    ' A fresh read per invoice keeps the status and dates current rather than what
                    ' the grid showed.
                    rs2.Open("SELECT * FROM Betaling WHERE ID = " & .FaktID, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If Not rs2.EOF Then


                        .FaktNo = rs2.Fields("No").Value
                        .Status = rs2.Fields("PurreStatus").Value
                        .NextReminderDate = rs2.Fields("NestePurring").Value
                        .DueDate = rs2.Fields("Forfall").Value
                        .InvoiceDate = rs2.Fields("Dato").Value
                        .ReminderDate1 = rs2.Fields("Purr1Dto").Value
                        .ReminderDate2 = rs2.Fields("Purr2Dto").Value
                        .ReminderDate3 = rs2.Fields("Purr3Dto").Value

                        ' CheckReminder sets .Remind; when it is False the jump to AdvFakt only
                        ' closes the recordset and nothing is printed.
                        CheckReminder(objReminders.Item(i))
                        If .Remind Then
                            bCancel = False
                            If bFirste Then
                                bFirste = False
                                WkrPrint.IniWorker(rs2.Fields("BID").Value, rs2.Fields("RID").Value)

                                If WkrPrint.UtsPG And WkrPrint.UseOCR Then
                                    ' Separators are stripped before counting digits, e.g.
                                    ' "123-45.67" becomes "1234567", 7 digits, and is accepted.
                                    ' Answering No sets bCancel, which ends the whole loop at the
                                    ' Else below.
                                    KID = Replace(WkrPrint.PGkonto, "-", "")
                                    KID = Replace(KID, ".", "")
                                    KID = Replace(KID, " ", "")
                                    Select Case Len(KID)
                                        Case 7, 8
                                        Case 0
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
                            GoTo AdvFakt
                        End If 'If .Remind Then
LoadNext:
                        If Not bCancel Then
                            ' The level only moves when the next reminder date is today or
                            ' earlier. Level 1 sets the next date to now plus DgPurr1TilPurr2 plus
                            ' DaysReminder; level 2 sets it to now plus DgTilInkasso plus 14;
                            ' level 3 only stamps ReminderDate3.
                            If DateDiff(Microsoft.VisualBasic.DateInterval.Day, Now, .NextReminderDate) <= 0 Then
                                iPurr = DataKonv.IkkeNullTall(.Status) + 1
                                .Status = iPurr
                                Select Case iPurr
                                    Case 1
                                        .ReminderDate1 = Now
                                        .NextReminderDate = DateAdd(DateInterval.Day, CShort(objWkr.DgPurr1TilPurr2 + objWkr.DaysReminder), Now)
                                    Case 2
                                        .ReminderDate2 = Now
                                        .NextReminderDate = DateAdd(DateInterval.Day, CShort(objWkr.DgTilInkasso + 14), Now)
                                    Case 3
                                        .ReminderDate3 = Now
                                End Select
                            End If

                            ' GlbGebyr is reset per invoice so a fee is never carried over to the
                            ' next one.
                            GlbGebyr = 0
                            ' In ask-every-time mode the patient is loaded first; only when the
                            ' loaded ActorID matches is the per-invoice fee dialog shown,
                            ' prefilled by level. On a mismatch an error is shown and the fee
                            ' stays 0.
                            If GlbSpmHverGang Then
                                PasVelgRS(rs2.Fields("PID").Value)
                                If objPasRS.ActorID = rs2.Fields("PID").Value Then
                                    GlbPurrStreng = objPasRS.Code1 & " " & DataKonv.IkkeNull(objPasRS.PasFNavn) & " " & DataKonv.IkkeNull(objPasRS.PasENavn) & ", " & LoadResString(8606) & " : " & rs2.Fields("No").Value
                                    PurrEnkeltGebyr.DefInstance.lNavn.Text = GlbPurrStreng
                                    PurrEnkeltGebyr.DefInstance.FakturaL.Text = LoadResString(1070) & ": " & .ReminderText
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
                                        GlbGebyr = System.Convert.ToInt16(objWkr.StdGebyr)
                                    Case 2
                                        GlbGebyr = System.Convert.ToInt16(objWkr.StdInkassoGebyr)
                                    Case 3
                                        GlbGebyr = 0
                                End Select
                            End If
                        Else
                            ' Reached when the run was cancelled. The reminders already printed
                            ' are still counted and offered for saving below.
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            rs2.Close()
                            rs2 = Nothing
                            Exit For
                        End If
                        .Gebyr = GlbGebyr
                        Dim bFakt As Boolean = False

                        If (DataKonv.IkkeNullTall(rs2.Fields("NoX").Value)) > 0 Then
                            If rs2.Fields("PL").Value = True Then
                                bFakt = True
                            End If
                        End If

                        ' .GridRow must still point at the same grid row as when the rows were
                        ' marked, because the printed label is read from cell 2 there.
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

                        ' A positive fee is added to the amount owed, e.g. RestBel 500 with fee 60
                        ' gives 560.
                        If .Gebyr > 0 Then
                            .RestBel = rs2.Fields("RestBel").Value + .Gebyr
                        Else
                            .RestBel = rs2.Fields("RestBel").Value
                        End If

                        GLBJrOppdatert = 0

                        ' Counts printed reminders for the closing question.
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
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        OPUS.UI.General.UserMessage.ShowError(Me, LoadResString(4430))
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    End If
AdvFakt:
                    rs2.Close()
                    rs2 = Nothing
                End If
            End With
        Next i

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Statuses and dates are only changed in the reminder objects until the user answers Yes
        ' here; answering No persists nothing.
        If OPUS.UI.General.UserMessage.ShowQuestion(Me, LoadResString(4431) & ": " & CInt(PurrNr) & vbLf & vbLf & LoadResString(4432)) = System.Windows.Forms.DialogResult.Yes Then

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            SaveReminders()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
        objReminders = Nothing
        Exit Sub

' On any error, nothing is saved and the reminder collection is dropped, so the marked batch has
' to be redone.
Err_:
        On Error Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        objReminders = Nothing
        OPUS.UI.General.UserMessage.ShowWarning(Me, LoadResString(8602) & " " & LoadResString(8601) & vbCrLf & vbCrLf & CStr(Err.Number) & " " & Err.Description & " PrintReminders")
    End Sub



	''' <summary>
	''' Disables PurringPB for the whole run, and also re-enables it in the error handler, so the
	''' button cannot start a second batch while one is running.
	''' </summary>
	Private Sub OpenReminder()
		Dim intGridPos As Integer
		On Error GoTo ErrorHandler
		
		PurringPB.Enabled = False
		
		' Shared reminder state is reset before FinnMerking collects the rows to remind.
		MainOpus.ResettPurrGlobale()
		'Hente liste med bet klare til purring
		
		If FinnMerking() <> 0 Then
			'Gjør klar global for iRegBet.ID og viser form PurreGebyro
            PurreGebyr.DefInstance.ShowDialog()
			' GlbPurrAvbrutt is read right after the fee dialog closes and skips printing when
			' set.
			If Not GlbPurrAvbrutt Then
				PrintReminders()
			End If
			' Whether printing ran or not, the grid is reloaded and the scroll position restored.
			intGridPos = DV.FirstDisplayedScrollingRowIndex
			
			HentData()
			If DV.Rows.Count > 0 Then
				DV.FirstDisplayedScrollingRowIndex = intGridPos
			End If
		Else
            OPUS.UI.General.UserMessage.ShowWarning(Me, LoadResString(4434))
            '"Ingen nye purringer")
		End If
		
		PurringPB.Enabled = True
		
		Exit Sub
		
ErrorHandler: 
		VisErr("InngGiro2, OpenReminder_Error")
        'UPGRADE_NOTE: Clear was upgraded to Clear. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
        Err.Clear()
		PurringPB.Enabled = True
	End Sub




    Private Sub PurringPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        OpenReminder()
    End Sub

    ''' <summary>
    ''' Exports only the visible grid columns to an XML file named after the user's choice. Columns
    ''' and cells are matched by header text, so two visible columns with the same header make
    ''' Columns.Add throw, which the Catch reports.
    ''' </summary>
    Public Sub cmdExcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim xlSet As New System.Data.DataSet()
        Dim xlCol As System.Data.DataColumn = Nothing
        Dim dtRow As System.Data.DataRow
        Dim svFileDlg As SaveFileDialog
        Try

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
                ' One DataRow per grid row, including rows whose cells are left empty.
                dtRow = xlSet.Tables("Payment").Rows.Add()
                For Each c As DataGridViewColumn In DV.Columns
                    If c.Visible Then
                        If r.Cells(c.Name).Value IsNot DBNull.Value Or r.Cells(c.Name).Value IsNot "" Then
                            dtRow(c.HeaderText) = r.Cells(c.Name).Value
                        End If
                    End If
                Next
            Next
            svFileDlg = New SaveFileDialog()
            svFileDlg.Filter = "Excel XML|*.xml"
            svFileDlg.FileName = LoadResString("FaktBet_SaveFileName")
            If svFileDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ExcelHelper.ToExcel(xlSet, svFileDlg.FileName, New IO.StreamWriter(svFileDlg.FileName))
            End If
        Catch ex As Exception
            ErrMod.VisErr(Me, ex, "InngGiro2.cmdExcel_Click")
        End Try

    End Sub


	''' <summary>
	''' Gathers payment IDs from selected rows, reloads those invoices from the database and keeps
	''' only the ones that pass CheckValidInvoiceData for the current export format. The result
	''' follows the database order, not the grid order.
	''' </summary>
	Private Function GetSelectedInvoices() As List(Of OPUS.BusinessLogic.Structs.InvoiceData)
		Dim i As Short
		Dim InvoiceDatas As New List(Of OPUS.BusinessLogic.Structs.InvoiceData)
		Dim InvoiceIDListSmarInvoiceCheck As New List(Of Integer)
		For i = 0 To DV.Rows.Count - 1
			' A gray row background is how selection is marked here. ElderixSelectGridRows sets the
			' same color, so both must change together.
			If DV.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.Gray Then
				' Rows with an empty cell 11 are skipped.
				If DV.Item(11, i).Value.ToString <> "" Then
					InvoiceIDListSmarInvoiceCheck.Add(DV.Item(11, i).Value)
				End If
			End If
		Next i
		Dim DS As DataSet = InvoiceExport.GetInvoiceRowsOnInvoiceIDs(InvoiceIDListSmarInvoiceCheck)
        Dim Feil As Boolean = False
        Dim format As OPUS.BusinessLogic.Enums.ExportFormatEnum = GetInvoiceExportFormat()
		For Each R As DataRow In DS.Tables(0).Rows
			If CheckValidInvoiceData(R, Feil, format) Then
				InvoiceDatas.Add(New OPUS.BusinessLogic.Structs.InvoiceData(CInt(R.Item("ID")), CInt(R.Item("RID")), CInt(R.Item("PID")), CInt(R.Item("PurreStatus"))))
			End If
		Next
		Return InvoiceDatas
	End Function

    ''' <summary>
    ''' Validates the invoice data once per distinct PID for the current export format. The first
    ''' failure shows its error text and returns False; an empty list returns True.
    ''' </summary>
    Private Function ValidateExportData(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData)) As Boolean
        Dim invoiceErrorCheckList = New List(Of Integer)
        Dim format As OPUS.BusinessLogic.Enums.ExportFormatEnum = GetInvoiceExportFormat()
        For Each Invoice As OPUS.BusinessLogic.Structs.InvoiceData In invoices
            Dim pid As Integer = Invoice.pid
            ' invoiceErrorCheckList holds the PIDs that already passed, so a patient with several
            ' invoices is checked only once.
            If invoiceErrorCheckList.Contains(pid) Then Continue For
            Dim errorText As String = ""
            If Not modFaktura.ValidateInvoiceData(pid, format, _opusGlobal.ActiveBusiness.ActorID, errorText) Then
                UserMessage.ShowWarning(errorText)
                Return False
            Else
                invoiceErrorCheckList.Add(pid)
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Credits reminder fees for each invoice that has one, through its credit journal entry.
    ''' </summary>
    Private Sub RollbackFeesForCredicare(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData))
        For Each Invoice As OPUS.BusinessLogic.Structs.InvoiceData In invoices
            If InvoiceExport.HasInvoiceRemainderFee(Invoice.invoiceId) Then
                CreditReminderFee(Invoice.invoiceId)
            End If
        Next
    End Sub

    Private Sub CreditReminderFee(invoiceID As Integer)
        ' A journal ID of -1 means no entry to credit, so nothing is done.
        Dim creditJournalId As Integer = InvoiceExport.GtalsaNixIDForRollbackFees(invoiceID)
        If creditJournalId <> -1 Then
            JOURNAL1.CreditFeesForCredicare(creditJournalId)
        End If
    End Sub

    ''' <summary>
    ''' Returns the invoice numbers that carry a reminder fee, comma-joined, e.g. "1001,1005", or an
    ''' empty string when none do, which ReminderQuestion treats as nothing to ask.
    ''' </summary>
    Private Function ListInvoicesWithReminderFees(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData)) As String
        Dim invoiceNumbers As New List(Of String)()
        For Each invoice As OPUS.BusinessLogic.Structs.InvoiceData In invoices
            If InvoiceExport.HasInvoiceRemainderFee(invoice.invoiceId) Then
                invoiceNumbers.Add(GetInvoiceNrFromDataRow(InvoiceExport.GetInvoiceRowFromID(invoice.invoiceId)))
            End If
        Next
        Return String.Join(",", invoiceNumbers)
    End Function

    ''' <summary>
    ''' Exports the given IDs in one fixed format with status Registered under the active user. The
    ''' success message shows the count of IDs passed in. Errors are only shown to the user, so the
    ''' caller cannot tell whether the export failed.
    ''' </summary>
    Private Sub ExportInvoices(idList As List(Of Integer))
        Try
            Dim exportFile As String = ""
            InvoiceExport.ExportInvoices(OPUS.BusinessLogic.Enums.ExportFormatEnum.Credicare, "", OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID, OPUS.BusinessLogic.Enums.InvoiceStatusEnum.Registered, idList, exportFile)
            UserMessage.ShowInformation(String.Format(ProjectResources.FAKTKVIT_HasExported, idList.Count.ToString))
        Catch ex As Exception
            UserMessage.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object. When any invoice lacks an OCR, it
    ''' reads the first settings row for the business and requires the OCR setting for its
    ''' ExportFileType. A business with no settings row makes Rows(0) throw.
    ''' </summary>
    Private Function CanExportInvoices(businessId As Integer, invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData))
        Dim invoicesMissingOcr = GetInvoicesMissingOcr(invoices)
        If invoicesMissingOcr.Count <> 0 Then
            Dim setting As DataTable = OPUS.BusinessLogic.Facade.Economy.InvoiceExport.GetBusinessSettings(businessId)
            If Not IsOcrSettingEnabled(CInt(setting.Rows(0).Item("ExportFileType")), businessId) Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Creates an OCR for each invoice lacking one, but only when OCR is enabled for the active
    ''' business.
    ''' </summary>
    Private Sub AddOcrWhenMissing(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData))
        If Not IsOcrEnabled(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID) Then
            Return
        End If
        Dim invoicesMissingOcr = GetInvoicesMissingOcr(invoices)
        For Each invoice As OPUS.BusinessLogic.Structs.InvoiceData In invoicesMissingOcr
            CreateOCR(invoice.invoiceId)
        Next
    End Sub

    ''' <summary>
    ''' After a Yes answer, deletes the external order first. Only if that succeeds are the local
    ''' export batch removed and the invoice status restored. Without a batch GUID, the order stays
    ''' deleted but the local status is left as it is.
    ''' </summary>
    Private Sub DeleteExportSvea(ByVal invoiceId As Integer, ByVal businessId As Integer, ByVal row As Integer)
        If OPUS.UI.General.UserMessage.ShowQuestion(String.Format(ProjectResources.FAKTBET_QuestionUndoExport, "Svea Finans")) = DialogResult.Yes Then
            Dim errorMessage As String = ""
            Dim isOrderDeleted = (New OPUS.BusinessLogic.Controllers.SveaFinansController).DeleteOrder(invoiceId, businessId, errorMessage)

            If isOrderDeleted Then
                Dim export_batch_guid As String = OPUS.BusinessLogic.Facade.Economy.InvoiceExport.GetExportetBatchGUID(invoiceId)
                If Not String.IsNullOrEmpty(export_batch_guid) Then
                    Dim batch_guid As New Guid(export_batch_guid)
                    ' The pre-export status has to be read before DeleteExportBatch, since it is
                    ' looked up by the batch GUID that the delete removes.
                    Dim invoiceStatusBeforeExport = OPUS.BusinessLogic.Facade.Economy.InvoiceExport.GetInvoiceStatusBeforeExport(batch_guid)
                    OPUS.BusinessLogic.Facade.Economy.InvoiceExport.DeleteExportBatch(batch_guid)
                    OPUS.BusinessLogic.Facade.Economy.InvoiceExport.ResetInvoiceStatusAfterBatchDelete(invoiceId, invoiceStatusBeforeExport)
                    OPUS.UI.General.UserMessage.ShowInformation(ProjectResources.FAKTBET_InvoiceExportUndoed)

                    Me.HentData()
                End If
            Else
                OPUS.UI.General.UserMessage.ShowError(errorMessage)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only records the chosen action in the shared GLBLong; no undo is done in this handler.
    ''' </summary>
    Private Sub mUndoExport_Click(sender As Object, e As System.EventArgs)

        GLBLong = MenuAction.UndoExport

    End Sub

    ''' <summary>
    ''' Switching to all businesses first disables the patient and export actions. Non-GlbSuperBin
    ''' users also lose loss and reminders. One specific minor application type and business then
    ''' gets them back by permission, and the grid reloads once the form is loaded.
    ''' </summary>
    Private Sub AlleBehOpt_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        If Not eventSender.Checked Then Exit Sub
        BetAvtPB.Enabled = False
        cmdExport.Enabled = False

        If Not GlbSuperBin Then
            TapPB.Enabled = False
            PurringPB.Enabled = False
        End If
        If OpusGlobal.Instance.App.MinorType = OPUS.Main.MinorApplicationType.CareSystemAdmin AndAlso CType(OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.Actor).ActorID = OPUS.Main.ActiveBusiness.HelsesekretariatBPCS2 Then
            'Has access to carry out invoice related tasks (i.e. Betal.avt etc)
            PurringPB.Enabled = True
            If OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.AdministerInvoice, OPUS.Main.Permission.ListAndPreview) Then
                TapPB.Enabled = True
            End If
            If GlbExportInvoicePerOrganisationLicense Then
                ' Export is allowed with GrantedAll plus an active enterprise linked to the user,
                ' or with SpecialAccess on its own.
                If (OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.ExportInvoice, OPUS.Main.Permission.GrantedAll) And OPUS.Global.OPUSPermission.IsActiveEnterpriseConnectedToActiveUser) Or OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.ExportInvoice, OPUS.Main.Permission.SpecialAccess) Then
                    cmdExport.Enabled = True
                Else
                    cmdExport.Enabled = False
                End If
            End If
        End If
        If Loaded Then HentData()
    End Sub

    ''' <summary>
    ''' Returns True without asking when no invoice has a reminder fee; otherwise returns the user's
    ''' Yes or No on the double-fee question.
    ''' </summary>
    Private Function ReminderQuestion(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData)) As Boolean
        Dim answer As Boolean = True
        Dim invoicesWithFeesToRollback As String = ListInvoicesWithReminderFees(invoices)
        If invoicesWithFeesToRollback <> "" Then
            answer = (UserMessage.ShowQuestion(Me, String.Format(ProjectResources.FAKTKVIT_CredicareDoubleFees, invoicesWithFeesToRollback)) = Windows.Forms.DialogResult.Yes)
        End If
        Return answer
    End Function

    ''' <summary>
    ''' When the settings already enable fee rollback the user is not asked; otherwise the answer
    ''' comes from ReminderQuestion.
    ''' </summary>
    Private Function CredicareRollbackActive(invoices As List(Of OPUS.BusinessLogic.Structs.InvoiceData), settings As DataTable) As Boolean
        If IsRollbackForFeesSet(settings) Then
            Return True
        End If
        Return ReminderQuestion(invoices)
    End Function
    ''' <summary>
    ''' Shows the export history modally and then reloads, so the grid matches the database after
    ''' the dialog closes.
    ''' </summary>
    Public Sub OpenExportedInvoiceHistory()
        Dim newExportedInvoiceHistoryForm As New OPUS.UI.Main.frmExportedInvoiceHistory()
        newExportedInvoiceHistoryForm.ShowDialog()
        Me.HentData()
    End Sub

    Private Sub HistPB_Click(sender As Object, e As EventArgs) Handles HistPB.Click
        OpenExportedInvoiceHistory()
    End Sub
End Class
