' Handles searching, button enabling and the load and close lifecycle of an invoice payment grid
' form (Dv) that lists giro payments and reminders. Radio options, the clinic combo and a global
' refresh event all funnel into HentData, but only after Load has set Loaded, so events raised
' while the form is being set up do not reload the grid. The current grid row drives which payment
' buttons are enabled. FinnMerking collects gray-marked rows into objReminders. On closing, the
' refresh handler is detached before the global refresh is raised.
Imports OPUS.Original.Global_DB_Adapter
Imports OPUS.Original.Setup_Remoting_Server
Imports Infragistics.Win.UltraWinGrid
Imports OPUS.UI.General
Imports OPUS.GalbemexLink
Imports OPUS.Original.OpusSelfHelp
Imports OPUS.Helfo
Imports OPUS.ERecept.SBHMedication.FK1331.ApotekGateway
Imports OPUS.ERecept.SBHMedication.FK1331
Imports System.Drawing.Printing
Imports System.Web
Imports OPUS.Original.Helpers
Imports OPUS.BusinessLogic
Imports OPUS.Global
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class InngGiro2
	Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' Set to the clinic row height when GlbSuperBin shows the clinic combo during Load.
	''' </summary>
	Public WithEvents TopPanel As OPUS.UI.General.OpusPanel
	Public WithEvents cmdPrint As OPUS.UI.General.OpusButton
	Public WithEvents cmdExcel As OPUS.UI.General.OpusButton
    ''' <summary>
    ''' Column7 and Column11 are hidden in Load when the user may list neither past treatments nor
    ''' invoices.
    ''' </summary>
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn




    ''' <summary>
    ''' Asks for a KID or payment reference, pads and formats it like the grid's column 4, then
    ''' selects the first row whose column 4 matches exactly.
    ''' </summary>
    Private Sub cmdSearch0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim sSearch As String
            Dim lSearchLen As Short, i As Integer
            Dim IsOk As Boolean
            Dv.CurrentCell = Nothing

            If _opusGlobal.App.Country = OPUS.Main.OpusCountry.Norway Then
                sSearch = InputBox(ProjectResources.FAKTBET_EnterKidNumber & ":")
            Else
                sSearch = InputBox(LoadResString(4456) & ":")
            End If
            If Trim(sSearch) <> "" Then
                IsOk = True
                sSearch = Replace(sSearch, " ", "")
            Else
                Exit Sub
            End If
            ' The required reference length depends on OpusLang. Values not listed here, including
            ' 4, leave lSearchLen at 0.
            Select Case OpusLang
                Case 0 'Norge
                    lSearchLen = 13
                Case 1 'Sverige
                    lSearchLen = 21
                Case 2 'Danmark
                    lSearchLen = 15
                Case 3 'Finland
                    lSearchLen = 20
                Case 4 'Tyskland
            End Select
            ' Shorter input is left-padded with zeros, and longer input keeps only its rightmost
            ' lSearchLen characters. For Norway, "12345" becomes "0000000012345", and the format
            ' below turns that into "000 00000 12345".
            If Len(Trim(sSearch)) <> lSearchLen Then
                'Bruker har brukt selvfakturerings kort
                sSearch = Strings.Right(New String("0"c, lSearchLen) & sSearch, lSearchLen)
            End If
            Select Case OpusLang
                Case 0 'Norge
                    sSearch = VB6.Format(sSearch, "000 00000 00000")
                Case 1 'Sverige
                    ' CDec makes non-numeric Swedish or Finnish input throw, which the Catch below
                    ' reports through VisErr.
                    sSearch = VB6.Format(CDec(sSearch), "000000 00000 00000 00000")
                Case 2 'Danmark
                    sSearch = VB6.Format(sSearch, "00000 00000 00000")
                Case 3 'Finland
                    sSearch = VB6.Format(CDec(sSearch), "00000 00000 00000 00000")
            End Select

            If IsOk = True And Dv.Rows.Count > 0 Then
                For i = 0 To Dv.Rows.Count - 1
                    ' Empty KID cells are skipped before ToString is called on them.
                    If Dv.Rows(i).Cells(4).Value <> Nothing Then
                        If Dv.Rows(i).Cells(4).Value.ToString = UCase(sSearch) Then
                            Dv.ClearSelection()
                            ' Scrolls the match into view and then focuses column 5 of that row.
                            ' Setting CurrentCell also raises CellEnter, which re-evaluates the
                            ' payment plan button.
                            Dv.FirstDisplayedScrollingRowIndex = i
                            Dv.CurrentCell = Dv(5, i)
                            Exit For
                        End If
                    End If
                Next i
            End If
        Catch ex As Exception
            VisErr(Me, ex, "InngGiro2.cmdSearch0_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Searches column 2 for an exact match of the upper-cased input, with no padding or
    ''' formatting, and focuses the first matching row.
    ''' </summary>
    Private Sub cmdSearch1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim sSearch As String
            Dim i As Integer
            Dim IsOk As Boolean
            Dv.CurrentCell = Nothing
            Dim index As Short

            index = 2
            sSearch = InputBox(LoadResString(4458) & ":")
            If Trim(sSearch) <> "" Then
                IsOk = True
            Else
                Exit Sub
            End If

            If IsOk = True And Dv.Rows.Count > 0 Then
                For i = 0 To Dv.Rows.Count - 1
                    If Dv.Rows(i).Cells(index).Value.ToString = UCase(sSearch) Then
                        Dv.ClearSelection()
                        Dv.FirstDisplayedScrollingRowIndex = i
                        Dv.CurrentCell = Dv(5, i)
                        Exit For
                    End If
                Next i
            End If
        Catch ex As Exception
            VisErr(Me, ex, "InngGiro2.cmdSearch1_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Looks up paid status by the invoice id in column 11 of the current row. Dv.CurrentCell must
    ''' not be Nothing when this is called.
    ''' </summary>
    Private Function IsInvoicePaid() As Boolean
        Return JOURNAL1.IsInvoiceIdPaid(Dv.Rows(Dv.CurrentCell.RowIndex).Cells(11).Value)
    End Function


    Private Sub DV_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        EnablePaymentPlanButton()
    End Sub

    Private Sub DV_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        EnablePaymentPlanButton()
    End Sub

    ''' <summary>
    ''' The payment plan button is enabled only when both DenneBehOpt and HentetPasOpt are checked
    ''' and a row is current. It stays disabled when the row's status in column 9 is 4. For OpusLang
    ''' 4, it also needs WkrPrint.UseOCR.
    ''' </summary>
    Private Sub EnablePaymentPlanButton()
        If DenneBehOpt.Checked AndAlso HentetPasOpt.Checked AndAlso Dv.CurrentCell IsNot Nothing Then
            Dim rowIndex As Integer = Dv.CurrentCell.RowIndex
            Dim status As Integer = Dv.Rows(rowIndex).Cells(9).Value
            If OpusLang = 4 Then
                BetAvtPB.Enabled = (status <> 4 AndAlso WkrPrint.UseOCR)
            Else
                BetAvtPB.Enabled = Not (status = 4)
            End If
        Else
            BetAvtPB.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds objReminders from every row that is painted gray and has an invoice number in
    ''' column 2. It returns -1 (True) when at least one item was collected. Otherwise it keeps the
    ''' default of 0.
    ''' </summary>
    Private Function FinnMerking() As Short
        If Dv.Rows.Count > 0 Then
            objReminders = Nothing
            objReminders = New clsReminders
            Dim i As Short
            Dim objReminderItem As clsReminderItem

            For i = 0 To CShort(Dv.Rows.Count - 1)
                ' ved visning av alle påminnelser/tilbakekreving er ikke faktNr synlig (kolonneb is zero)
                If Dv.Rows(i).Cells(2).Value <> "" And Dv.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.Gray Then

                    If Dv(2, i).Value.ToString <> "" Then
                        ' Non-breaking spaces (Chr 160) are stripped from the column 8 amount
                        ' before conversion, so "1 250" with that separator becomes "1250". A row
                        ' whose amount is zero or negative is not added and triggers one warning
                        ' per such row.
                        If CDbl(Replace(Dv(8, i).Value.ToString, Chr(160), "")) > 0 Then
                            objReminderItem = New clsReminderItem
                            With objReminderItem
                                ' Each item keeps the grid row index, the invoice number text, the
                                ' invoice id from column 11 and the id from column 15.
                                .GridRow = Dv.Rows(i).Index
                                .FaktNoName = Dv(2, i).Value.ToString
                                .FaktID = CInt(Dv(11, i).Value)
                                .RID = CInt(Dv(15, i).Value)
                            End With
                            objReminders.Add(objReminderItem)
                            objReminderItem = Nothing
                        Else
                            UserMessage.ShowWarning(Me, LoadResString(8605) & Chr(32) & GetCurrencyString(Utils.TypeOfCoin.OpusCurrencyPound))
                        End If
                    End If
                End If
            Next i
            If objReminders.Count > 0 Then
                FinnMerking = -1
            End If
        End If
    End Function





    ''' <summary>
    ''' Because OrElse short-circuits, the opt-in web service check runs only when neither export
    ''' license flag is set.
    ''' </summary>
    Private Sub EnableHistoryButton()
        If GlbExportInvoicePerBusinessLicense OrElse _
                GlbExportInvoicePerOrganisationLicense OrElse HasCompleteOptinSettings() Then
            HistPB.Enabled = True
        Else
            HistPB.Enabled = False
        End If
    End Sub

    Private Function HasCompleteOptinSettings() As Boolean
        Dim controller As New OPUS.BusinessLogic.Controllers.OptinController()
        Return controller.HasCompleteWebserviceSettings(CType(OpusGlobal.Instance.ActiveBusiness, OPUS.Data.Main.Actor).ActorID)
    End Function


	Private Sub InngGiro2_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' The patient's invoiced flag is updated only when Code1 is non-zero. The reminder
		' collection is then released.
		If (objPas.Code1 <> 0) Then
			objPas.UpdateHarFakturert(objPas.ActorID)
		End If
		objReminders = Nothing
	End Sub

    Private Sub AllePasOpt_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        ' CheckedChanged fires for the button that is unchecked as well. Acting only when the
        ' button becomes checked avoids a second reload. The Loaded guard skips reloading while
        ' Load is still running.
        If eventSender.Checked Then
            BetAvtPB.Enabled = False
            If Loaded Then HentData()
        End If

        DisableSveaFinansExport()
    End Sub

    Private Sub DenneBehOpt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If eventSender.Checked Then

            ' When both "this treatment" and "all patients" are selected, only payment
            ' registration is allowed, so the payment plan button is disabled.
            If DenneBehOpt.Checked And AllePasOpt.Checked Then
                'only registration of payment in this case
                BetAvtPB.Enabled = False
            Else
                If OpusLang = 4 Then
                    BetAvtPB.Enabled = WkrPrint.UseOCR
                Else
                    BetAvtPB.Enabled = True
                End If
            End If
            If OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.AdministerInvoice, OPUS.Main.Permission.ListAndPreview) Then
                TapPB.Enabled = True
            Else
                TapPB.Enabled = False
            End If
            If OpusLang = 4 Then
                PurringPB.Enabled = WkrPrint.UseOCR
            Else
                PurringPB.Enabled = True
            End If
            If GlbExportInvoicePerBusinessLicense Or GlbExportInvoicePerOrganisationLicense Then
                If (OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.ExportInvoice, OPUS.Main.Permission.GrantedAll) And OPUS.Global.OPUSPermission.IsActiveBusinessConnectedToActiveUser) Or OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.ExportInvoice, OPUS.Main.Permission.SpecialAccess) Then
                    cmdExport.Enabled = True
                Else
                    cmdExport.Enabled = False
                End If
                ' Runs after cmdExport's state has been set, so the base permission pass sees the
                ' current toolbar.
                MyBase.ApplyPermissions() ' at this stage we have certain toolbar options visible, compute and activate
            End If
            If Loaded Then HentData()
        End If

        DisableSveaFinansExport()
    End Sub

    ''' <summary>
    ''' The order matters here. Controls, permissions and the clinic combo are prepared while Loaded
    ''' is still False, so their change events do not reload. Then Loaded is set and HentData runs
    ''' once.
    ''' </summary>
    Private Sub InngGiro2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Translate()
        InitializeTabPages()
        cmdExport.Enabled = False
        EnableHistoryButton()

        rdioBtnActiveOrganisation.Visible = False ' only enabled for nationwide active business
        If GlbExportInvoicePerBusinessLicense Or GlbExportInvoicePerOrganisationLicense Then
            If (OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.ExportInvoice, OPUS.Main.Permission.GrantedAll) And OPUS.Global.OPUSPermission.IsActiveBusinessConnectedToActiveUser) Or OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.ExportInvoice, OPUS.Main.Permission.SpecialAccess) Then
                cmdExport.Enabled = True
            End If
            If GlbExportInvoicePerOrganisationLicense Then
                rdioBtnActiveOrganisation.Visible = True
            End If
        End If

        ' May be superseded by the ClientSize set below when the Excel export is permitted.
        Me.SetBounds(0, 0, 900, 600)

        IniDV()

        If Not OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.ViewPastTreatment, OPUS.Main.Permission.ListAndPreview) And Not OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.ViewInvoices, OPUS.Main.Permission.ListAndPreview) Then
            Column7.Visible = False
            Column11.Visible = False
            ' Without either view permission, the status tab and the all-invoices and
            ' patient-invoices options are removed or hidden together with the two columns.
            tabPaymentStatus.Controls.Remove(tabStatus6)
            rdioBtnAllInvoicesOpt.Visible = False
            rdioBtnPatientInvoicesOpt.Visible = False
        End If

        'Avd mod
        If OpusGlobal.Instance.App.Permission.HasAccess(OPUS.Main.Entity.InvoiceExternal, OPUS.Main.Permission.ListAndPreview) Or CType(OpusGlobal.Instance.ActiveBusinessHandler, OPUS.Global.BusinessHandlerBase).Permission.HasAccess(OPUS.Main.Entity.ExportInvoiceToExcel, OPUS.Main.Permission.ListAndPreview) Then
            Me.ClientSize = New System.Drawing.Size(870, 507)
            cmdPrint.Location = New Point(680, 0)
            LukkPB.Location = New Point(704, 0)
            cmdExcel.Enabled = True
            cmdExcel.Visible = True
        Else
            cmdExcel.Enabled = False
            cmdExcel.Visible = False
        End If
        cmdPrint.Visible = True
        If GlbUseOCR Then cmdSearch0.Visible = True

		If OpusLang = 4 Then
			' In mode 4 the worker is initialized first, because its UseOCR value decides the
			' enabling of the payment plan, search and reminder buttons.
			WkrPrint.IniWorker(pubWID, pubCID)
			BetAvtPB.Enabled = WkrPrint.UseOCR
			cmdSearch0.Enabled = WkrPrint.UseOCR
			PurringPB.Enabled = WkrPrint.UseOCR
		End If

		If GlbSuperBin Then
			cboClinic.Visible = True
            FillCboClinic(cboClinic, False, True, False, True)
            SetcboClinic(cboClinic)
            ' Any other clinic id locks the combo to the clinic chosen by SetcboClinic, while the
            ' one listed id may choose and starts at the first entry.
            If (pubCID <> 585265) Then
                cboClinic.Enabled = False
            Else
                cboClinic.SelectedIndex = 0
            End If
            ' Layout values are given in twips and converted to pixels, to make room for the
            ' clinic combo in the top panel.
            TopPanel.Height = VB6.TwipsToPixelsY(710)
            cboClinic.Top = VB6.TwipsToPixelsY(325)
            cboClinic.Left = VB6.TwipsToPixelsX(1440)
        End If

		' Loaded must be True before HentData so that later option and combo changes trigger
		' reloads.
		bCancel = False
		Loaded = True
		HentData()

        AlleBehOpt.Enabled = OpusGlobal.Instance.Permission.HasAccess(OPUS.Main.Entity.ViewDeletedOrInactiveObject, OPUS.Main.Permission.SpecialAccess)
	End Sub

    Private Sub cboClinic_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Loaded Then HentData()
    End Sub

    Private Sub RefreshDentalForms(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        HentData()
    End Sub

    Private Sub InngGiro2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        ' The handler is removed both here and in Closing.
        RemoveHandler OPUS.Global.OpusGlobal.Instance.RefreshDentalForms, AddressOf RefreshDentalForms
        OPUS.Global.OpusGlobal.Instance.ElderixMinimizeOpusToTaskBar(IsStartedFromElderix)
    End Sub

    Private Sub InngGiro2_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs)
        ' Converts Cancel to a Short and back, so the Cancel value the form received is passed on
        ' unchanged.
        Dim Cancel As Short = CShort(eventArgs.Cancel)

        ' Kvitt deregistrer events koblet til OpusGlobal
        RemoveHandler OPUS.Global.OpusGlobal.Instance.RefreshDentalForms, AddressOf RefreshDentalForms

        If GiroRs IsNot Nothing Then
            ' The recordset is closed only when its State is non-zero, then dropped.
            If GiroRs.State Then GiroRs.Close()
            GiroRs = Nothing
        End If

        ' Notifies other open forms to refresh, since payments registered here may change what
        ' they show.
        OPUS.Global.OpusGlobal.Instance.DoRefreshDentalForms(Nothing, False, False)

        eventArgs.Cancel = Cancel
    End Sub

End Class
