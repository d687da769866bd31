' Checks which invoices are due for a reminder, saves the due ones, and handles payment actions on
' the invoice grid. CheckReminder decides per reminder item whether a reminder is due and sets its
' text, using GetReminderHeading and GenerateReportTextQuery to read headings from rptTekster.
' SaveReminders then writes every item flagged Remind to Betaling and adds a Journal row, all in
' one transaction on its own connection. Translate sets control captions from resources,
' OpenPaymentPlan opens the payment-agreement dialog for the selected row, and TapPB_MouseDown
' deletes a Betaling row on Ctrl+click. Grid cells are read by fixed column index, so these
' methods depend on the same column order.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class InngGiro2
	Inherits OPUS.UI.General.frmBase

	'2006.06.27 Moved from inog

	Public WithEvents cmdSearch1 As OPUS.UI.General.OpusButton
    Public WithEvents cmdSearch0 As OPUS.UI.General.OpusButton
    Public WithEvents AllePasOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    Public WithEvents LukkPB As OPUS.UI.General.OpusButton
    Public WithEvents PurringPB As OPUS.UI.General.OpusButton
    Public WithEvents TapPB As OPUS.UI.General.OpusButton
    Public WithEvents AKontoBetPB As OPUS.UI.General.OpusButton
    Public WithEvents FullBetPB As OPUS.UI.General.OpusButton
    Public WithEvents DelBetPB As OPUS.UI.General.OpusButton
    Public WithEvents HistPB As OPUS.UI.General.OpusButton
    Friend WithEvents mVelgpas As OPUS.UI.General.OpusMenuItem
    Friend WithEvents mEndreForfall As OPUS.UI.General.OpusMenuItem
    Friend WithEvents mHistory As OPUS.UI.General.OpusMenuItem
    Friend WithEvents mInnfriFaktura As OPUS.UI.General.OpusMenuItem
    Friend WithEvents mExportWithRules As OPUS.UI.General.OpusMenuItem
    Friend WithEvents mExportSelected As OPUS.UI.General.OpusMenuItem
    ''' <summary>
    ''' mEndreRest, tabStatus6 and mUndoExport are plain WinForms types, and Translate captions them
    ''' from ProjectResources or string resource keys rather than numeric ones.
    ''' </summary>
    Friend WithEvents mEndreRest As System.Windows.Forms.MenuItem
    Public WithEvents cmdExport As OPUS.UI.General.OpusButton
	Friend WithEvents tabStatus6 As System.Windows.Forms.TabPage
	Friend WithEvents mUndoExport As System.Windows.Forms.MenuItem
	Friend WithEvents mInnfriFakturaPurre As OPUS.UI.General.OpusMenuItem
	
	''' <summary>
	''' Writes each reminder item flagged Remind (by CheckReminder) to its Betaling row and adds one
	''' Journal row per item, inside a single transaction on a new connection. blnReminderSaved
	''' becomes True only when at least one flagged item's FaktID matched a Betaling row, and it
	''' picks the success or warning message. On any error the handler rolls the whole batch back,
	''' so no partial set of updates and journal lines is kept.
	''' </summary>
	Private Sub SaveReminders()
		On Error GoTo feil
		
        Dim blnReminderSaved As Boolean
		Dim intCounter As Integer
		
        Dim NewConn As New ADODB.Connection
        Dim i As Integer
        Dim rsJournal As ADODB.Recordset
        Dim rsGiro1 As New ADODB.Recordset
		
		NewConn.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
		NewConn.Open()
		
		' The one-row limit is there because this recordset is opened only as an updatable cursor
		' with the Journal column layout, so AddNew can append rows; existing rows are never read.
		rsGiro1.MaxRecords = 1
        rsGiro1.Open("Select top 1 Tekst,BID,RID,User_ID,Dato,ID,Kode,Hon,Status,PID,FaktID,Fakturert from Journal", NewConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
		
		' The transaction starts after rsGiro1 is open, and every Betaling update and Journal
		' insert up to CommitTrans is part of it; an error jumps to feil, which rolls it back.
		NewConn.BeginTrans()
		
        ' walk the reminders 
		For i = 1 To objReminders.Count
			'we are using a collection here so we need to get the specific item
            Dim objReminderItem As clsReminderItem = objReminders.Item(i)
			If objReminderItem.Remind Then
                rsJournal = New ADODB.Recordset
				' CLng on FaktID raises an error for a non-numeric value, and that rolls back
				' every item already written in this run.
				rsJournal.Open("SELECT * FROM Betaling WHERE ID = " & CLng(objReminderItem.FaktID), NewConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
				If Not rsJournal.EOF Then
					'update the reminder status
					
					If IkkeNullTall(objReminderItem.Status) <= 3 Then
						rsJournal.Fields("PurreStatus").Value = objReminderItem.Status
						rsJournal.Fields("Purr1Dto").Value = objReminderItem.ReminderDate1
						rsJournal.Fields("Purr2Dto").Value = objReminderItem.ReminderDate2
						rsJournal.Fields("Purr3Dto").Value = objReminderItem.ReminderDate3
						' NestePurring is stored as text in the short date format of the current
						' culture, not as a date value.
						rsJournal.Fields("NestePurring").Value = VB6.Format(objReminderItem.NextReminderDate, "Short date")
						rsJournal.Fields("RestBel").Value = objReminderItem.RestBel
						' OCR is filled only when the stored value counts as missing for the
						' language setting. For 0, 1, 3 and 4 that means null or empty. For 2 it
						' means null or any length other than 15, so a stored 12-character value
						' is replaced while a 15-character one is kept. Other OpusLang values
						' leave OCR unchanged.
						Select Case UpgradeSupport.OpusLang
							Case 0, 1, 3, 4
								If IsDBNull(rsJournal.Fields("OCR").Value) Then
									rsJournal.Fields("OCR").Value = objReminderItem.OCR
								ElseIf Len(rsJournal.Fields("OCR").Value) = 0 Then 
									rsJournal.Fields("OCR").Value = objReminderItem.OCR
								End If
							Case 2
								If IsDBNull(rsJournal.Fields("OCR").Value) Then
									rsJournal.Fields("OCR").Value = objReminderItem.OCR
								ElseIf Len(rsJournal.Fields("OCR").Value) <> 15 Then 
									rsJournal.Fields("OCR").Value = objReminderItem.OCR
								End If
						End Select
						rsJournal.Update()
					End If
					'add a record to the journal table
					
					rsGiro1.AddNew()
					rsGiro1.Fields("Tekst").Value = objReminderItem.JournalText
					rsGiro1.Fields("BID").Value = UpgradeSupport.pubWID
					' With GlbSuperBin the journal line keeps the item's own RID; otherwise it
					' takes the current pubCID.
					If MainOpus.GlbSuperBin = True Then
						rsGiro1.Fields("RID").Value = objReminderItem.RID
					Else
						rsGiro1.Fields("RID").Value = UpgradeSupport.pubCID
					End If
                    rsGiro1.Fields("User_ID").Value = OPUS.Global.OpusGlobal.Instance.ActiveUser.UserID
					rsGiro1.Fields("Dato").Value = Now
					rsGiro1.Fields("kode").Value = 3200
					rsGiro1.Fields("Hon").Value = objReminderItem.Gebyr
					rsGiro1.Fields("Status").Value = "U"
					rsGiro1.Fields("PID").Value = objReminderItem.PID
					' The journal's FaktID column takes the item's ID, while the Betaling lookup
					' above used the item's FaktID.
					rsGiro1.Fields("FaktID").Value = objReminderItem.ID
                    rsGiro1.Fields("Fakturert").Value = objReminderItem.Fakturert
					rsGiro1.Update()
					blnReminderSaved = True
				End If
				
				' A new Betaling recordset is opened and closed for each flagged item; unflagged
				' items open nothing.
				rsJournal.Close()
                rsJournal = Nothing
			End If
            'UPGRADE_NOTE: Object objReminderItem may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            objReminderItem = Nothing
		Next 
		
		NewConn.CommitTrans()
		
		' The information message appears only if at least one journal line was written. When no
		' flagged item matched, the commit still runs and the same warning as the error path is
		' shown.
		If blnReminderSaved = True Then
            OPUS.UI.General.UserMessage.ShowInformation(Me, LoadResString(8603))
            '"Purringer ferdig registrert")
		Else
            OPUS.UI.General.UserMessage.ShowWarning(Me, LoadResString(8604) & " " & LoadResString(8601))
        End If
		
		rsGiro1.Close()
        rsGiro1 = Nothing
		
		NewConn.Close()
        NewConn = Nothing
		
		Exit Sub
		
feil: 
        ' Resume Next keeps the handler from re-entering itself when RollbackTrans or Close fail.
        ' That happens, for example, when the error came before BeginTrans or before the
        ' connection opened.
        On Error Resume Next
        NewConn.RollbackTrans()

        NewConn.Close()
        NewConn = Nothing
        OPUS.UI.General.UserMessage.ShowWarning(Me, LoadResString(8604) & " " & LoadResString(8601))
		
    End Sub


	
	''' <summary>
	''' Marks an item as due and sets its ReminderText when its next reminder date is today or
	''' earlier. Only statuses 0, 1 and 2 are handled; other statuses leave the item untouched. A
	''' stored NextReminderDate is used as is; a DBNull one is computed from DueDate plus worker
	''' intervals and written back to the item. Remind is only ever set to True here, never reset.
	''' Errors are reported through VisErr and cleared, leaving the item as far as it was changed.
	''' </summary>
	Private Sub CheckReminder(ByRef objReminderItem As clsReminderItem)
		On Error GoTo ErrorHandler
		
		Dim rsGiro As New ADODB.Recordset
		Dim dtmNextReminder As Date
        With objReminderItem
            ' First reminder without a stored date: DueDate 1 March with DgForfallTilPurr1 = 14
            ' gives 15 March. On 15 March DateDiff is 0, so the item is flagged.
            Select Case IkkeNullTall(.Status)
                Case 0 'first reminder
                    If Not IsDBNull(.NextReminderDate) Then
                        dtmNextReminder = .NextReminderDate
                    Else
                        'UPGRADE_WARNING: DateAdd was upgraded to DateAdd. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object objWkr.DgForfallTilPurr1. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object objReminderItem.DueDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        dtmNextReminder = DateAdd(DateInterval.Day, objWkr.DgForfallTilPurr1, .DueDate)
                        .NextReminderDate = dtmNextReminder
                    End If
                    ' DateDiff by day counts calendar-day boundaries, so the time of day in Now
                    ' does not matter.
                    If DateDiff(DateInterval.Day, Now, dtmNextReminder) <= 0 Then
                        .Remind = True
                        .ReminderText = "(1) " & GetReminderHeading(1, objWkr)
                    End If
                               
                ' Second reminder without a stored date: the offset is DgForfallTilPurr1 +
                ' DgPurr1TilPurr2 + DaysReminder days after DueDate, for example 14 + 14 + 7 = 35
                ' days.
                Case 1 'second reminder
                    If Not IsDBNull(.NextReminderDate) Then
                        dtmNextReminder = .NextReminderDate
                    Else
                        'UPGRADE_WARNING: DateAdd was upgraded to DateAdd. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object objWkr.DgForfallTilPurr1. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object objWkr.DgPurr1TilPurr2. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object objWkr.DaysReminder. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object objReminderItem.DueDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        dtmNextReminder = DateAdd(DateInterval.Day, objWkr.DgForfallTilPurr1 + objWkr.DgPurr1TilPurr2 + objWkr.DaysReminder, .DueDate)
                        .NextReminderDate = dtmNextReminder
                    End If
                    If DateDiff(DateInterval.Day, Now, dtmNextReminder) <= 0 Then
                        .Remind = True
                        ' For OpusLang 1 with objNet.Utg1 = 6 and IsKI false, the second reminder
                        ' text comes from resource 2725 instead of the rptTekster heading.
                        If OpusLang = 1 And objNet.Utg1 = 6 And Not OPUS.Global.OpusGlobal.Instance.IsKI() Then
                            'Andre purr island te INC
                            .ReminderText = LoadResString(2725)
                        Else
                            .ReminderText = "(2) " & GetReminderHeading(2, objWkr)
                        End If
                    End If
                ' Third reminder without a stored date: the offset adds a fixed 14 days before and
                ' after the two worker intervals, for example 14 + 10 + 10 + 14 = 48 days after
                ' DueDate.
                Case 2 ' third reminder
                    If Not IsDBNull(.NextReminderDate) Then
                        dtmNextReminder = .NextReminderDate
                    Else
                        'UPGRADE_WARNING: DateAdd was upgraded to DateAdd. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object objWkr.DgForfallTilPurr1. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object objWkr.DgPurr1TilPurr2. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object objReminderItem.DueDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        dtmNextReminder = DateAdd(DateInterval.Day, 14 + objWkr.DgForfallTilPurr1 + objWkr.DgPurr1TilPurr2 + 14, .DueDate)
                        .NextReminderDate = dtmNextReminder
                    End If
                    If DateDiff(DateInterval.Day, Now, dtmNextReminder) <= 0 Then
                        .Remind = True
                        .ReminderText = "(3) " & GetReminderHeading(3, objWkr)
                    End If
            End Select
        End With

		
		Exit Sub
		
ErrorHandler: 
		VisErr("InngGiro2, CheckReminder")
        'UPGRADE_NOTE: Clear was upgraded to Clear. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
        Err.Clear()
	End Sub
	
    ''' <summary>
    ''' Returns the Overskrift of the first rptTekster row matching the reminder type and business,
    ''' or an empty string when no row matches. The query runs on the shared AdoCon, not on the
    ''' transaction connection of SaveReminders.
    ''' </summary>
    Private Function GetReminderHeading(ByVal queryType As Integer, ByVal selectedBusiness As OPUS.Rome.Service.Worker) As String
        Dim rsRptTekster As ADODB.Recordset

        rsRptTekster = New ADODB.Recordset
        rsRptTekster.Open(GenerateReportTextQuery(queryType, selectedBusiness), AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rsRptTekster.EOF Then
            GetReminderHeading = ""
            rsRptTekster.Close()
            Exit Function
        Else
            GetReminderHeading = IkkeNull(rsRptTekster.Fields("Overskrift").Value).ToString
            rsRptTekster.Close()
        End If
    End Function

    ''' <summary>
    ''' Builds the rptTekster query as a string, though the declared return type is Object. It uses
    ''' the worker's RID when the worker has company-specific texts, or when the app is RomeService
    ''' with OpusLang 0. Otherwise it uses RID 0. Example: type 2 with RID 5 gives "SELECT * FROM
    ''' rptTekster WHERE Type=2 AND RID=5".
    ''' </summary>
    Private Function GenerateReportTextQuery(ByVal queryType As Integer, ByVal selectedBusiness As OPUS.Rome.Service.Worker) As Object
        '15.10.2013 Denne endringen ble gjort for å vise purretekster tilpasset valgt avdeling.
        'Men vi ikke kjente til den nye multi kontor tankegangen.
        'Setter opus-glob til å bruke valgt tekst
        If (selectedBusiness.UseCompanySpecificReportTexts) OrElse (OPUS.Global.OpusGlobal.Instance.App.MinorType = Opus.Main.MinorApplicationType.RomeService AndAlso UpgradeSupport.OpusLang = 0) Then
            Return String.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID={1}", queryType, selectedBusiness.RID)
        Else
            'Setter System-glob til å bruke valgt tekst
            Return String.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID = 0", queryType)
        End If

    End Function
		
    ''' <summary>
    ''' Adds a journal line for an invoice through JournalController. It takes the resend count from
    ''' column 15 of the given grid row, along with the current pubWID and user. lngRow and
    ''' journalText are passed ByRef but are not changed here.
    ''' </summary>
    Private Sub NewLineInJournal(ByRef lngRow As Integer, ByVal invoiceID As Integer, ByRef journalText As String)
        Dim intResend As Integer


        ' Column 15 is converted implicitly to Integer, so a blank or non-numeric cell throws
        ' here.
        intResend = DV.Rows(lngRow).Cells(15).Value


        Call New OPUS.BusinessLogic.Controllers.JournalController().InsertInvoiceJournalLine(invoiceID, journalText, UpgradeSupport.pubWID, intResend, _opusGlobal.ActiveUser.UserID)


    End Sub

	

    ''' <summary>
    ''' With On Error Resume Next, a missing resource or control skips only that caption and the
    ''' rest are still set. In Sweden cmdSearch0 uses a project resource instead of resource 4459.
    ''' </summary>
    Private Sub Translate()

		' version 2001.04.03
		
		
		' TEXT LABELS INSTEAD OF RESOURCE FILE ON ERROR RESUME NEXT
		On Error Resume Next
		
        AlleBehOpt.Text = LoadResString(4401)
        DenneBehOpt.Text = LoadResString(4402)
        AllePasOpt.Text = LoadResString(4403)
        HentetPasOpt.Text = LoadResString(4404)
        Label1.Text = LoadResString(4405) & ":"
        LukkPB.Text = LoadResString(4)
        PurringPB.Text = LoadResString(4406)
        BetAvtPB.Text = LoadResString(4407)
        TapPB.Text = LoadResString(4408)
        AKontoBetPB.Text = LoadResString(4409)
        FullBetPB.Text = LoadResString(4410)
        DelBetPB.Text = LoadResString(4411)
        HistPB.Text = LoadResString(4412)
        Me.Text = LoadResString(4413)

        If _opusGlobal.App.Country = OPUS.Main.OpusCountry.Sweden Then
            cmdSearch0.Text = ProjectResources.FAKTBET_SearchKID
        Else
            cmdSearch0.Text = LoadResString(4459)
        End If

        cmdSearch1.Text = LoadResString(2531) & " " & LoadResString(4457)
        mVelgpas.Text = LoadResString(2362)
        mEndreForfall.Text = LoadResString(2371)
        mHistory.Text = LoadResString(4412)
        mInnfriFaktura.Text = LoadResString(2372)
        mInnfriFakturaPurre.Text = LoadResString(2372) & " " & LoadResString(2373)

        'Export button on toolbox
        Me.cmdExport.Text = LoadResString("strButtonExportInovice")
        'Menu Export with rules
        Me.mExportWithRules.Text = LoadResString("strMenuExportInoviceFromSettings")
        'Menu Export selected
        Me.mExportSelected.Text = LoadResString("strMenuExportInoviceSelected")
        'RadioButton ActiveOrganisation
        Me.rdioBtnActiveOrganisation.Text = LoadResString("strRdioBtnActiveOrganisation")

        Me.tabStatus6.Text = LoadResString("FAKTBET_tabPaymentStatus_S5")
        Me.mEndreRest.Text = ProjectResources.FAKTBET_ChangeRemainingAmount
        Me.mUndoExport.Text = ProjectResources.FAKTBET_mUndoExport
	End Sub

    ''' <summary>
    ''' Opens the BetAvt payment-agreement dialog for the selected invoice after a chain of checks,
    ''' in order: a selected cell, IsInvoicePaid, the contact type when OpusLang is 2, a non-empty
    ''' column 2, and a non-empty, positive column 3. Column 2 must also not start with "B", and the
    ''' user must confirm. After the dialog reports success, the grid is reloaded and its scroll
    ''' position restored. Any exception is reported through VisErr.
    ''' </summary>
    Private Sub OpenPaymentPlan()
        Dim lngRowIndex As Integer
        Dim strVl As String
        Dim strAmount As String

        Try
            Dim objBetAvt As New BetAvt
            Dim enmTypeOfContact As frmSplitAmount.EnumSplitCategory
            Dim blnCostumerIsEducation As Boolean
            Dim intPID As Integer

            ' if no selected row does'nt split amount
            If DV.CurrentCell Is Nothing Then
                OPUS.UI.General.UserMessage.ShowWarning(Me, LoadResString(4419))
                ' "Du må markere en fordring i bildet?")
                Exit Sub
            End If

            ' if the invoice amount is zero invoice can not be splitted
            If IsInvoicePaid() Then
                Exit Sub
            End If

            'set the row index
            lngRowIndex = DV.CurrentCell.RowIndex

            blnCostumerIsEducation = False
            ' Only OpusLang 2 checks the contact type, taken from the PID in column 16. Types 1
            ' and 2 stop the method silently, with no message.
            Select Case OpusLang
                Case 2
                    'You can't create a payment agreement for educational contact
                    intPID = DV.Rows(lngRowIndex).Cells(16).Value
                    enmTypeOfContact = IsTypeOfContact(intPID)
                    If enmTypeOfContact = 1 Or enmTypeOfContact = 2 Then
                        blnCostumerIsEducation = True
                    End If
            End Select

            If blnCostumerIsEducation = False Then
                If DV.Rows(lngRowIndex).Cells(2).Value.ToString <> "" Then
                    If DV.Rows(lngRowIndex).Cells(3).Value.ToString <> "" Then
                        ' CInt on column 3 throws for a non-numeric value, and the Catch reports
                        ' it. Zero or negative shows message 8607 and stops.
                        If CInt(DV.Rows(lngRowIndex).Cells(3).Value) <= 0 Then
                            OPUS.UI.General.UserMessage.ShowInformation(Me, LoadResString(8607))
                            Exit Sub
                        Else
                            strVl = DV.Rows(lngRowIndex).Cells(2).Value.ToString
                            strAmount = DV.Rows(lngRowIndex).Cells(8).Value.ToString
                        End If
                        If Not Strings.Left(DV.Rows(lngRowIndex).Cells(2).Value.ToString, 1) = "B" Then

                            If OPUS.UI.General.UserMessage.ShowWarningQuestion(Me, LoadResString(4416) & " " & strVl & ", " & GetCurrencyString(TypeOfCoin.OpusCurrencyPound) & " " & _
                                                                                     strAmount & "?") = System.Windows.Forms.DialogResult.Yes Then

                                objBetAvt.ID = DV.Rows(lngRowIndex).Cells(11).Value
                                ' PubOK is zeroed before the dialog, and MainOpus.PubOK decides
                                ' afterwards whether to reload. This keeps a leftover value from
                                ' triggering a reload.
                                PubOK = 0
                                objBetAvt.ShowDialog()
                                'UPGRADE_NOTE: Object objBetAvt may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                                objBetAvt = Nothing
                                If MainOpus.PubOK Then
                                    PubOK = 0
                                    JOURNAL1.GLBJrOppdatert = 0
                                    ' The first visible row index is saved before HentData reloads
                                    ' the grid. It is reapplied only when the reloaded grid has
                                    ' rows.
                                    lngRowIndex = DV.FirstDisplayedScrollingRowIndex
                                    HentData()

                                    If DV.Rows.Count > 0 Then
                                        DV.FirstDisplayedScrollingRowIndex = lngRowIndex
                                    End If
                                End If
                            End If
                        Else
                            OPUS.UI.General.UserMessage.ShowWarning(Me, LoadResString(4417))
                            'Du kan ikke lage betalingsavtaler for fakturaer med følge-faktura i bildet!
                        End If
                    Else
                        OPUS.UI.General.UserMessage.ShowInformation(Me, LoadResString(4418))
                        'Posten har ” Hele Kr:” og kan derfor ikke deles opp i Pf.
                    End If
                Else
                    OPUS.UI.General.UserMessage.ShowInformation(Me, LoadResString(4418))
                    'Posten mangler verdi.
                End If
            End If
        Catch ex As Exception
            VisErr(Me, ex, "InngGiro2.BetAvtPB_Click")
        End Try
    End Sub

    Private Sub BetAvtPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        OpenPaymentPlan()
    End Sub

    ''' <summary>
    ''' Deletes the Betaling row whose ID is in column 11 of the selected row. This only happens
    ''' when the button is pressed with Ctrl alone held and the input box answer equals a fixed
    ''' code. A non-numeric ID skips the delete, but the grid is still reloaded and its scroll
    ''' position restored.
    ''' </summary>
    Private Sub TapPB_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Dim intID As Integer
        Dim lngRow As Integer
        Dim strDel As String = ""


        If DV.CurrentCell Is Nothing Then
            Exit Sub
        End If

        ' ModifierKeys must equal Keys.Control exactly, so Ctrl+Shift or Ctrl+Alt does not match.
        If DV.CurrentCell.RowIndex > -1 And Control.ModifierKeys = Keys.Control Then
            lngRow = DV.CurrentCell.RowIndex

            If InputBox(LoadResString(4443) & vbCrLf & vbCrLf & LoadResString(4444)) = "42" Then
                strDel = DV.Rows(lngRow).Cells(11).Value.ToString
                Dim lngDelID As Long
                ' TryParse guards the value built into the DELETE statement, so only a numeric ID
                ' reaches sqlExecute.
                If Long.TryParse(strDel, lngDelID) Then
                    sqlExecute("Delete from betaling where ID = " & lngDelID, intID, True)
                End If
                lngRow = DV.FirstDisplayedScrollingRowIndex
                HentData()
                If DV.Rows.Count > 0 Then
                    DV.FirstDisplayedScrollingRowIndex = lngRow
                End If
            End If
        End If
    End Sub

End Class
