' Exports unexported bank journal rows and works out the date ranges for SIE transfers, and also
' holds the grid double-click, caption, permission, external-program and cash-journal receipt
' helpers of the form. The two GetUntransferedBankPayments queries return Journal rows with codes
' 2200 or 2300 that have EcoExport_ID = 0. CreateExportOfUntransferedRows turns each of those rows
' into a balanced pair of EcoExportItem rows under one new EcoExport header, then stamps the
' journal row with the new export id. CheckSplitSIEFile fills ByRef date ranges that callers pass
' on to TransSIE. State is shared through form fields such as pubCID, lngEcoExportID, AdoConExp
' and bTransactionStarted.
Imports System.Text
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmOmsetn
    Inherits OPUS.UI.General.frmBase


    ''' <summary>
    ''' Returns False and passes a message to DisplayOrLogExportMessage when a required cost centre
    ''' number is empty. The business is checked first. The enterprise is checked only when it
    ''' exists (ActorID &gt; 0) and the business uses the enterprise economy settings, so at most
    ''' one message is produced per call.
    ''' </summary>
    Private Function HasExtendedSieCostCenters() As Boolean
        Dim message As String = ""
        If _opusGlobal.ActiveBusiness.CostNo.Length = 0 Then
            message = "Det saknas kostnadsställe på företagets registerkort."
        ElseIf _opusGlobal.ActiveEnterprise.ActorID > 0 AndAlso CBool(_opusGlobal.ActiveBusiness.UseEnterpriseEcoSettings) AndAlso _opusGlobal.ActiveEnterprise.CostNo.Length = 0 Then
            message = "Det saknas kostnadsställe på organisationens registerkort."
        End If

        If Not String.IsNullOrEmpty(message) Then
            DisplayOrLogExportMessage(message, True, False)
            Return False
        End If

        Return True
    End Function



    ''' <summary>
    ''' A journal row qualifies when either its Dato or its RefDato falls before the financial year
    ''' start. The LEFT JOIN keeps journal rows that have no matching customer, and their CustomerNo
    ''' and DisplayedName come back null.
    ''' </summary>
    Private Function GetUntransferedBankPaymentsFromPreviousYear(financialYearStarts As DateTime) As DataSet
        Dim sqlText As New StringBuilder
        sqlText.AppendLine("SELECT ID, Hon, Kode, RefDato, CustomerNo, DisplayedName")
        sqlText.AppendLine("FROM Journal")
        sqlText.AppendLine("     LEFT JOIN Customer ON Journal.PID = Customer.ActorID")
        sqlText.AppendLine("WHERE Journal.EcoExport_ID = 0 AND Kode IN (2200,2300)")
        sqlText.AppendLine("      AND (Dato < " & sqlDato(financialYearStarts, False, "") & " OR RefDato < " & sqlDato(financialYearStarts, False, "") & ")")
        sqlText.AppendLine("      AND RID = " & pubCID)
        Return BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sqlText.ToString, Nothing, Nothing, Nothing, 30, CommandType.Text)
    End Function


    ''' <summary>
    ''' Has the same export and code filter but no date limit, and returns the four columns that
    ''' CreateExportOfUntransferedRows reads: ID, Hon, Kode and RefDato.
    ''' </summary>
    Private Function GetUntransferedBankPayments() As DataSet
        Return BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT ID, Hon, Kode, RefDato FROM Journal WHERE Journal.EcoExport_ID = 0 AND Kode IN (2200,2300) AND RID = " & pubCID, Nothing, Nothing, Nothing, 30, CommandType.Text)
    End Function

    ''''' all the from  bank balstemplene kode = 2200 og 2300  (21002200 and 21002300)'''''''
    ''  remember dataset is all the created kode = 2200 2300
    Private Sub CreateExportOfUntransferedRows(dataset As DataSet, financialYearFrom As DateTime, financialYearTo As DateTime)


        ' Writes the header, every item pair and the journal stamps on one dedicated connection
        ' inside a single transaction. Each journal row is stamped with lngEcoExportID only where
        ' it still has Status 'U' and EcoExport_ID = 0.
        Dim adorsEcoExport As New ADODB.Recordset
        Dim adorsEcoExportItem As New ADODB.Recordset

        Dim accounts As New clsAccounts
        accounts.GetByAccountingID(pubCID)

        Dim accountItem As clsAccountItem

        'Starta en transaction
        bTransactionStarted = True

        ' A separate connection built from the shared connection string keeps this transaction
        ' apart from the shared UpgradeSupport.AdoCon.
        AdoConExp = New ADODB.Connection
        AdoConExp.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        AdoConExp.CommandTimeout = _adoCommandTimeout
        AdoConExp.Open()

        AdoConExp.BeginTrans()

        ' The next export number is taken from the last record this cursor returns, plus one; with
        ' no records it starts at 1. For example, a last ExportNo of 7 gives 8.
        adorsEcoExport.Open("SELECT * FROM EcoExport WHERE Company_ID = " & CStr(pubCID), AdoConExp, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Dim ecoExportNo As Integer
        If Not adorsEcoExport.EOF Then
            adorsEcoExport.MoveLast()
            ecoExportNo = IkkeNullTall(adorsEcoExport.Fields("ExportNo").Value) + 1
        Else
            ecoExportNo = 1
        End If

        adorsEcoExport.AddNew()
        adorsEcoExport.Fields("Company_ID").Value = pubCID
        adorsEcoExport.Fields("user_id").Value = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
        adorsEcoExport.Fields("ExportNo").Value = ecoExportNo
        adorsEcoExport.Fields("ExportDate").Value = Now()
        adorsEcoExport.Fields("FinancialYearFrom").Value = financialYearFrom
        adorsEcoExport.Fields("FinancialYearTo").Value = financialYearTo
        adorsEcoExport.Update()

        ' The key is read back after Update and kept in the form field, because every item row and
        ' the journal stamp below must refer to it.
        lngEcoExportID = adorsEcoExport.Fields("EcoExportID").Value

        adorsEcoExportItem.Open("EcoExportItem", AdoConExp, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        accounts.GetByAccountingID(pubCID)

        Dim row As DataRow
        For Each row In dataset.Tables(0).Rows

            ' The journal code selects the debit account: 2200 uses the account keyed "105", and
            ' 2300 uses "106".
            If row("Kode") = 2200 Then
                accountItem = accounts.Item(CStr(105))
            ElseIf row("Kode") = 2300 Then
                accountItem = accounts.Item(CStr(106))
            End If

            'Create EcoExportItem
            adorsEcoExportItem.AddNew()
            adorsEcoExportItem.Fields("EcoExport_ID").Value = lngEcoExportID
            adorsEcoExportItem.Fields("Account_ID").Value = accountItem.AccountID
            ' Empty account type and external number strings are stored as DBNull rather than as
            ' empty text.
            If accountItem.accountType = "" Then
                adorsEcoExportItem.Fields("accountType").Value = System.DBNull.Value
            Else
                adorsEcoExportItem.Fields("accountType").Value = accountItem.accountType
            End If
            adorsEcoExportItem.Fields("AccountName").Value = accountItem.AccountName
            adorsEcoExportItem.Fields("AccountIsExternal").Value = False

            adorsEcoExportItem.Fields("InternalAccount").Value = accountItem.InternNo
            If accountItem.ExternNo = "" Then
                adorsEcoExportItem.Fields("ExternalAccount").Value = System.DBNull.Value
            Else
                adorsEcoExportItem.Fields("ExternalAccount").Value = accountItem.ExternNo
            End If
			' The debit row carries the negated amount and the credit row below carries it
			' unchanged, so each pair sums to zero. For example, Hon 250 gives "-250.00" here and
			' "250.00" on the credit row ("Fixed" format keeps two decimals).
			adorsEcoExportItem.Fields("Amount").Value = VB6.Format(row("Hon") * -1, "Fixed")
			adorsEcoExportItem.Fields("RegDate").Value = CDate(row("RefDato"))
			adorsEcoExportItem.Update()

            'kredittpost
            accountItem = accounts.Item(CStr(150))

            'Create EcoExportItem

            adorsEcoExportItem.AddNew()
            ' The credit row repeats the debit row's field mapping, but against the account keyed
            ' "150".
            adorsEcoExportItem.Fields("EcoExport_ID").Value = lngEcoExportID
            adorsEcoExportItem.Fields("Account_ID").Value = accountItem.AccountID
            If accountItem.accountType = "" Then
                adorsEcoExportItem.Fields("accountType").Value = System.DBNull.Value
            Else
                adorsEcoExportItem.Fields("accountType").Value = accountItem.accountType
            End If
            adorsEcoExportItem.Fields("AccountName").Value = accountItem.AccountName
            adorsEcoExportItem.Fields("AccountIsExternal").Value = False
            adorsEcoExportItem.Fields("InternalAccount").Value = accountItem.InternNo
            If accountItem.ExternNo = "" Then
                adorsEcoExportItem.Fields("ExternalAccount").Value = System.DBNull.Value
            Else
                adorsEcoExportItem.Fields("ExternalAccount").Value = accountItem.ExternNo
            End If
            adorsEcoExportItem.Fields("Amount").Value = VB6.Format(row("Hon"), "Fixed")
            adorsEcoExportItem.Fields("RegDate").Value = CDate(row("RefDato"))
            adorsEcoExportItem.Update()

            'Update Journal
            'Mark all banking post as exported
            AdoConExp.Execute("UPDATE Journal SET EcoExport_ID = " & lngEcoExportID & " WHERE Status = 'U' AND EcoExport_ID = 0 AND RID = " & pubCID & " AND ID = " & row("ID"))

        Next

        ' The transaction commits only after every row has been processed, so the header, the
        ' items and the stamps are written together.
        AdoConExp.CommitTrans()

    End Sub


	
	' Not joined to the grid's DoubleClick: SS_DoubleClick below opens the row, once.
	Private Sub SS_DblClick(sender As Object, e As EventArgs)
        ' Errors are ignored, so a failed read or PasVelg call ends the handler silently.
        On Error Resume Next

        ' When the day view is checked, double-click does nothing.
        If chkVisDag.CheckState = CheckState.Checked Then Exit Sub

        ' Reassigning the current row and moving to column 0 makes SS.Text read the first cell of
        ' the clicked row. A non-numeric or zero value gives Val = 0, and nothing is opened.
        SS.Row = SS.Row
        SS.Col = 0

        If Val(SS.Text) Then
            PasVelg(CInt(SS.Text), False)
        End If

    End Sub
	
    ''' <summary>
    ''' Reads column 0 of the current row directly. Zero means the row has no id to open.
    ''' </summary>
    Private Sub SS_DoubleClick(sender As Object, e As EventArgs) Handles SS.DoubleClick
        On Error Resume Next

        If chkVisDag.CheckState = CheckState.Checked Then Exit Sub

        If SS.Item(SS.Row, 0) <> 0 Then
            PasVelg(CInt(SS.Item(SS.Row, 0)), False)
        End If
    End Sub
	

	
	
	
	''' <summary>
	''' Sets every caption from resources. Errors go to HandleError, so a missing resource can leave
	''' later captions untranslated.
	''' </summary>
	Private Sub Translate()
		Try
			Me.Text = UpgradeSupport.LoadResString(3361)
			chkEjRefDato.Text = UpgradeSupport.LoadResString(3362)
			cmdHistorik.Text = UpgradeSupport.LoadResString(3363)
			chkTOM.Text = UpgradeSupport.LoadResString(3365)
			chkVisDag.Text = UpgradeSupport.LoadResString(3366)
			chkVisNavn.Text = UpgradeSupport.LoadResString(3367)
			KlinikkOpt.Text = UpgradeSupport.LoadResString(3368)
			FellesOpt.Text = UpgradeSupport.LoadResString(3369)
			EgetOpt.Text = UpgradeSupport.LoadResString(3370)
			LukkPB.Text = UpgradeSupport.LoadResString(4)
			OverførPB.Text = UpgradeSupport.LoadResString(3371)
			' With this economy type, the transfer button caption follows the accounting's SieXML
			' setting and replaces the resource caption set just above.
			If UpgradeSupport.IsEconomyTypePresident Then
				Dim accounts As New clsAccounts
				accounts.GetByAccountingID(pubCID)
				If accounts.SieXML Then
					OverførPB.Text = "Skicka till LANVIVIO"
				Else
					OverførPB.Text = UpgradeSupport.LoadResString(3371)
				End If
			End If
			VelgPB.Text = UpgradeSupport.LoadResString(5)
			lblKlinikk.Text = UpgradeSupport.LoadResString(3373)
			lbl(1).Text = UpgradeSupport.LoadResString(9) & ":"
			Label1.Text = UpgradeSupport.LoadResString(3375)
			
			toolTip.SetToolTip(cmdSettings, UpgradeSupport.LoadResString("strSettings"))
			toolTip.SetToolTip(cmdPrint, UpgradeSupport.LoadResString(832))
			toolTip.SetToolTip(cmdExcel, UpgradeSupport.LoadResString(7226))
			ToolStripMenuHorizontal.Text = UI.General.Properties.Resources.ctrlPrintSettings_radioPortrait_Text
			ToolStripMenuLandscape.Text = UI.General.Properties.Resources.ctrlPrintSettings_radioLandscape_Text
		Catch ex As Exception
			HandleError(ex)
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Looks for unexported items (Exported_ID IS NULL) of the company that lie outside the
	''' accounting's financial year. It fills a second date range and returns Ok after showing a
	''' message, or returns No when none are found. The earlier side is checked first, and when it
	''' has rows the later side is not checked.
	''' </summary>
	Private Function CheckSplitSIEFile(ByRef dtmStartDate As Date, ByRef dtmEndDate As Date, ByRef dtmStartDate2 As Date, ByRef dtmEndDate2 As Date) As MsgBoxResult
		Dim accounts As New clsAccounts
		accounts.GetByAccountingID(pubCID)
		
		Dim adoRs As New ADODB.Recordset
		Dim bNextYearToExport As Boolean
		Dim strMessage As String = ""
		
		Dim strSql As New StringBuilder
		strSql.Append("SELECT EcoExportItem.RegDate AS RegDate " & vbNewLine)
		strSql.Append("FROM   EcoExport " & vbNewLine)
		strSql.Append("       INNER JOIN EcoExportItem " & vbNewLine)
		strSql.Append("         ON EcoExport.EcoExportID = EcoExportItem.EcoExport_ID " & vbNewLine)
        strSql.Append("WHERE  EcoExport.Company_ID = " & pubCID & vbNewLine)
		strSql.Append("       AND EcoExportItem.RegDate < " & sqlDato(accounts.FinancialYearFrom, False, "00:00:00") & vbNewLine)
		strSql.Append("       AND EcoExportItem.Exported_ID IS NULL ")
		
		' Only dtmStartDate is set on the earlier-side path, and only dtmEndDate on the later-side
		' path. The other ByRef date keeps the caller's value.
		dtmStartDate = accounts.FinancialYearFrom
		
		adoRs.Open(strSql.ToString, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
		
		If Not adoRs.EOF Then
			
			bNextYearToExport = True
			
			' A period of 31 days or less is treated as a month. For example, from the 1st to the
			' 31st of a month gives End2 = the last day of the preceding month and Start2 = the
			' 1st of that month. Longer periods are shifted back one year.
			If (accounts.FinancialYearTo - accounts.FinancialYearFrom).TotalDays <= 31 Then
				dtmEndDate2 = accounts.FinancialYearFrom.AddDays(-1)
                dtmStartDate2 = New Date(dtmEndDate2.Year, dtmEndDate2.Month, 1)
			Else
				dtmStartDate2 = accounts.FinancialYearFrom.AddYears(-1)
				dtmEndDate2 = accounts.FinancialYearTo.AddYears(-1)
			End If
			
			dtmStartDate = accounts.FinancialYearFrom
			
			strMessage = ProjectResources.frmOmsetn_Seprate_SIE_Files_Data_Previous & vbNewLine & ProjectResources.frmOmsetn_Seprate_SIE_Files_Data_Split & vbNewLine
			adoRs.Close()
			adoRs = Nothing
			DisplayOrLogExportMessage(strMessage, False, False)
			Return MsgBoxResult.Ok
		Else
			' No earlier items were found, so the same query is repeated for items dated after the
			' financial year ends.
			adoRs.Close()
			adoRs = Nothing
			adoRs = New ADODB.Recordset
			
			strSql.Clear()
			strSql.Append("SELECT EcoExportItem.RegDate AS RegDate " & vbNewLine)
			strSql.Append("FROM   EcoExport " & vbNewLine)
			strSql.Append("       INNER JOIN EcoExportItem " & vbNewLine)
			strSql.Append("         ON EcoExport.EcoExportID = EcoExportItem.EcoExport_ID " & vbNewLine)
            strSql.Append("WHERE  EcoExport.Company_ID = " & pubCID & vbNewLine)
			' Comparing against 23:59:59 keeps items dated on the last day of the year out of the
			' result.
			strSql.Append("       AND EcoExportItem.RegDate > " & sqlDato(accounts.FinancialYearTo, False, "23:59:59") & vbNewLine)
			strSql.Append("       AND EcoExportItem.Exported_ID IS NULL ")
			
			dtmEndDate = accounts.FinancialYearTo
			
			adoRs.Open(strSql.ToString, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			
			If Not adoRs.EOF Then
				bNextYearToExport = True
				' For a monthly period, the second range is the whole following month. Start2 is
				' the day after FinancialYearTo, and End2 is the last day of that month, from
				' DaysInMonth (28 or 29 for February).
				If (accounts.FinancialYearTo - accounts.FinancialYearFrom).TotalDays <= 31 Then
					dtmStartDate2 = accounts.FinancialYearTo.AddDays(1)
                    dtmEndDate2 = New Date(dtmStartDate2.Year, dtmStartDate2.Month, Date.DaysInMonth(dtmStartDate2.Year, dtmStartDate2.Month))
				Else
					dtmStartDate2 = accounts.FinancialYearFrom.AddYears(1)
					dtmEndDate2 = accounts.FinancialYearTo.AddYears(1)
				End If
				
				dtmEndDate = accounts.FinancialYearTo
				
				strMessage = ProjectResources.frmOmsetn_Seprate_SIE_Files_Data_Next & vbNewLine & ProjectResources.frmOmsetn_Seprate_SIE_Files_Data_Split & vbNewLine
			End If
			adoRs.Close()
			adoRs = Nothing
			If bNextYearToExport Then
				DisplayOrLogExportMessage(strMessage, False, False)
				Return MsgBoxResult.Ok
			Else
				' With no out-of-period items, No is returned, no message is shown and both
				' second-range dates are left untouched.
				Return MsgBoxResult.No
			End If
			
		End If
		
	End Function

	''' <summary>
	''' Shows the link settings dialog modally, then recomputes the transfer caption because SieXML
	''' may have changed. The flag condition here is wider than the one in Translate.
	''' </summary>
	Private Sub SettOvfFil()
        Dim cfgAccLinkForm As frmCfgAccLink = New frmCfgAccLink

		cfgAccLinkForm.ShowDialog()


		If UpgradeSupport.IsEconomyTypePresident OrElse UpgradeSupport.ProgRegn11 OrElse UpgradeSupport.IsBellaren Then
			Dim accounts As New clsAccounts
			accounts.GetByAccountingID(pubCID)
			If accounts.SieXML Then
				OverførPB.Text = "Skicka till LANVIVIO"
			Else
				OverførPB.Text = UpgradeSupport.LoadResString(3371)
			End If
		End If
	End Sub
	''' <summary>
	''' VelgPB's entity follows the checked radio option. It gets R when the active employee,
	''' business or enterprise is connected to the active user, otherwise R_E_Own. With no option
	''' checked, only its state is set. ApplyPermissions runs last so that every setting takes
	''' effect together.
	''' </summary>
	Private Sub SetPermissions()
		Try
			PermissionProvider.SetState(VelgPB, True)
			If EgetOpt.Checked Then
				PermissionProvider.SetEntity(VelgPB, Main.Entity.entEmployee)
                If OPUS.Global.OPUSPermission.IsActiveEmployeeConnectedToActiveUser() Then
                    PermissionProvider.SetPermission(VelgPB, Main.Permission.R)
                Else
                    PermissionProvider.SetPermission(VelgPB, Main.Permission.R_E_Own)
                End If
            ElseIf FellesOpt.Checked Then
				PermissionProvider.SetEntity(VelgPB, Main.Entity.entBusiness)
                If OPUS.Global.OPUSPermission.IsActiveBusinessConnectedToActiveUser() Then
                    PermissionProvider.SetPermission(VelgPB, Main.Permission.R)
                Else
                    PermissionProvider.SetPermission(VelgPB, Main.Permission.R_E_Own)
                End If
			ElseIf KlinikkOpt.Checked Then
				PermissionProvider.SetEntity(VelgPB, Main.Entity.entEnterprise)
                If OPUS.Global.OPUSPermission.IsActiveEnterpriseConnectedToActiveUser() Then
                    PermissionProvider.SetPermission(VelgPB, Main.Permission.R)
                Else
                    PermissionProvider.SetPermission(VelgPB, Main.Permission.R_E_Own)
                End If
			End If
			
			PermissionProvider.SetEntity(cmdEvlevan, Main.Entity.entEcoExportTemp)
			PermissionProvider.SetPermission(cmdEvlevan, Main.Permission.W)
			PermissionProvider.SetState(cmdEvlevan, True)
			
			PermissionProvider.SetEntity(OverførPB, Main.Entity.entEcoExportItem)
			PermissionProvider.SetPermission(OverførPB, Main.Permission.R)
			PermissionProvider.SetState(OverførPB, True)
			
			PermissionProvider.SetEntity(cmdHistorik, Main.Entity.entEcoExportItem)
			PermissionProvider.SetPermission(cmdHistorik, Main.Permission.R)
			PermissionProvider.SetState(cmdHistorik, True)
			
			PermissionProvider.SetEntity(btnAgresso, Main.Entity.entEcoExportItem)
			PermissionProvider.SetPermission(btnAgresso, Main.Permission.R)
			PermissionProvider.SetState(btnAgresso, True)
			
			PermissionProvider.SetEntity(cmdSettings, Main.Entity.entFunctionSettings)
			PermissionProvider.SetPermission(cmdSettings, Main.Permission.X)
			PermissionProvider.SetState(cmdSettings, True)
			
			PermissionProvider.ApplyPermissions()
		Catch ex As Exception
			HandleError(ex)
		End Try
	End Sub
    Private Sub StartaSieProgram()

        ' The program path is read per computer before the error handler is armed, so a failure
        ' here propagates to the caller.
        Dim progName As String = _opusSetting.GetSetting(9000, 14, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, Main.SettingType.SieProgram)

		On Error GoTo ErrorHandler

		' An empty path means no program is configured, and the method returns without a message.
		If progName.Length <= 0 Then Return

		Shell(progName, AppWinStyle.NormalFocus)

		Return
ErrorHandler: 
		' Any failure to start the program shows an error message from resource 2454.
		UI.General.UserMessage.ShowError(Me, UpgradeSupport.LoadResString(2454))
	End Sub
    Private Sub PrintKassaDagbokReceipt(ecoExportIDs As List(Of Integer))

		' 130930 ny utskrift för kasseapparat utifrån hvilke data som finns i dataset
		' samt som ski komma att ligge i to_dagbok vid godkjenning i übersikt paa dagbok + kassa
		' Denna utskrift är knytta till to_dagbok_dagsrapport och skal bara utföras om funktionen er vald, och
		' helst ikke vid automatisk export   7.0.84
        If (Not IsAutomaticEcoExport) AndAlso (GlbUseKasseDagbok And _useKassadagbok And Not _dummyEcoExportFileCreated) Then
            ' The report's own SQL is run first, and the report is printed only when it returns at
            ' least one row.
            Dim rptTOKassaDagbok As rptTOKassaDagbokReciept = New rptTOKassaDagbokReciept(ecoExportIDs)

            Dim dsData As DataSet = New DataSet()

            dsData = BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(rptTOKassaDagbok.SQLQuery, Nothing, Nothing, Nothing, 30, CommandType.Text)
            If dsData.Tables(0).Rows.Count > 0 Then
		        UI.General.PrintUI.PrintReport(rptTOKassaDagbok, UI.General.PrintType.Posts)
            End If

            ' The report is disposed whether or not it was printed.
            rptTOKassaDagbok.Dispose()
            rptTOKassaDagbok = Nothing

        End If

    End Sub
	''' <summary>
	''' Gets the last transfer id from the first-file or second-file helper. It then finds the
	''' highest journal ID dated on or after dtmStartDate and passes both ids with the date range to
	''' HentData, whose result is the return value. The query is ordered by ID, so MoveLast yields
	''' the maximum. If no row matches, lTopJID stays 0.
	''' </summary>
	Private Function TransSIE(ByRef overforingsID As Integer, ByRef lngLastID As Integer, ByRef dtmStartDate As Date, ByRef dtmEndDate As Date, Optional bSecondFile As Boolean = False) As Integer
        Dim intAnt As Integer
        Dim lTopJID As Integer

        If Not bSecondFile Then
            lngLastID = HentSisteOvfID()
        Else
            lngLastID = HentSisteOvfIDSecondFile()
        End If


        ' Need to find as highest JID number to get all preceding journals
        Dim accounts As New clsAccounts
        accounts.GetByAccountingID(pubCID)
        Dim adoRsMax As ADODB.Recordset = New ADODB.Recordset
        Dim strSQLMax As String = "SELECT ID FROM Journal WHERE RID = " & pubCID _
                   & " AND Journal.Dato >= " & sqlDato(dtmStartDate, False, "00:00:00") & " ORDER BY ID"
        adoRsMax.Open(strSQLMax, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not adoRsMax.EOF Then
            adoRsMax.MoveLast()
            lTopJID = adoRsMax.Fields("ID").Value
        End If
        adoRsMax.Close()
        adoRsMax = Nothing
        intAnt = HentData(False, True, True, lngLastID, overforingsID, lTopJID, dtmStartDate, dtmEndDate, Nothing, 0, False, False)

        TransSIE = intAnt
    End Function

    Private Sub VelgPB_Click(eventSender As Object, eventArgs As EventArgs) Handles VelgPB.Click

        ' Reloads the data with default arguments and no date range, then clears _isAuthenticated
        ' afterwards.
        HentData(False, False, False, 0, 0, 0, Nothing, Nothing, Nothing, 0, False, False)
        _isAuthenticated = False
    End Sub

End Class
