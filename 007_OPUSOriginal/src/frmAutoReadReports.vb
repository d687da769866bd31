' Shows payment files that were read in a date range, along with the payment log for the same
' range, and sends a chosen file to be viewed or printed. On load, the last
' approved/disapproved/both choice is restored from the settings store, and the range is set to
' the last three months. On close, the choice is saved back under the same key. PopulateGrid
' queries the file table by FileReadDate and fills a business-names column for each row from the
' business list fetched with the form. PopulateLogGrid binds the log rows returned by the
' accessor. MakeReport reads the option choice, checks that matching records exist, and only then
' passes the file to PrintReport.
Option Strict Off
Option Explicit On

Imports OPUS.UI
Imports OPUS.BusinessLogic
Imports OPUS.UI.General
Imports System.Text
Imports OPUS.BusinessLogic.DA.ADO
Imports OPUS.Global

Public Class frmAutoReadReports
	Inherits OPUS.UI.General.frmBase

	''' <summary>
	''' Set after the first column preparation so that later rebindings skip it, together with the
	''' ID-column visibility check in PopulateGrid.
	''' </summary>
	Private _gridColumnsDisplayed As Boolean
    ''' <summary>
    ''' Fetched from the web service once, when the form object is created and before Load runs.
    ''' Every business-name lookup filters this copy, so businesses added afterwards appear only in
    ''' a newly opened form.
    ''' </summary>
    Private _businessList As DataSet = OPUS.Global.OpusGlobal.Instance().MainWebService.GetBusinessList()

	Private Sub frmAutoReadReports_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim opuSetting As New OpusSetting(False)
        Dim setting As String
		
        Translate()

        ' The stored value is compared against the numbers 1 and 2 written by FormClosed. Any
        ' other value, such as the 3 saved for Both, selects Both.
        setting = opuSetting.GetSetting(OpusSetting.settingTypes.BUSINESS_BASE, OpusSetting.settingIDs.LAST_REPORT_STATE).ToString
        Select Case setting
            Case 1
                optApproved.Checked = True
            Case 2
                optDisApproved.Checked = True
            Case Else
                optBoth.Checked = True
        End Select

        cboDateTo.Value = Today
        ' The default range runs from three months back to today, e.g. 15 June gives 15 March to
        ' 15 June. AddMonths clamps to the month end, so 31 May gives 28 or 29 February.
        cboDateFrom.Value = cboDateTo.Value.AddMonths(-3)

        ' Both grids read the dates just assigned, so these calls must come after the date
        ' assignments.
        PopulateGrid()
        PopulateLogGrid()

	End Sub

	Private Sub frmAutoReadReports_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Dim intSetting As Short
		Dim opuSetting As OpusSetting

		opuSetting = New OpusSetting(False)
		
		Select Case True
			Case optApproved.Checked
				intSetting = 1
			Case optDisApproved.Checked
				intSetting = 2
			Case Else
				intSetting = 3
		End Select
		
		' The 1/2/3 mapping must match the Select Case in Load and the status codes MakeReport
		' passes to RecordsExists.
		opuSetting.SaveSetting(OpusSetting.settingTypes.BUSINESS_BASE, OpusSetting.settingIDs.LAST_REPORT_STATE, intSetting)
	End Sub

	Private Sub frmAutoReadReports_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
	End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	Private Sub cmdView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdView.Click

		' Type 1 makes MakeReport pass True to PrintReport for viewing; any other type prints.
		MakeReport(1)

	End Sub

	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click

		MakeReport(2)

	End Sub

    Private Sub PopulateGrid()
        On Error GoTo ErrorHandler

        Dim dateFrom As Date = cboDateFrom.Value
        Dim dateTo As Date = cboDateTo.Value

        Cursor.Current = Cursors.WaitCursor
        Dim ds As New DataSet("Files")
        Dim da As New OleDb.OleDbDataAdapter

        Dim sql As New StringBuilder
        ' Later code addresses cells by index, so the select-list order matters: 0 is the ID, 1
        ' the number, 2 and 3 the dates, 4 the empty placeholder for business names, 5 the file
        ' name, 6 the read status, 7 to 9 the sums and 10 StatusType.
        sql.AppendLine("SELECT InvoicePaymentFileID, FileNo AS '" & LoadResString(10007) & "', ")
        sql.AppendLine("FileCreatedDate AS '" & LoadResString(10008) & "', ")
        sql.AppendLine("FileReadDate AS '" & LoadResString(10009) & "', ")
        sql.AppendLine("'' AS '" & ProjectResources.str1212 & "', ")
        sql.AppendLine("FileName AS '" & ProjectResources.frmAutoRead_FileName & "', ")
        sql.AppendLine("ReadStatus AS '" & ProjectResources.frmAutoRead_Status & "', ")
        ' Each record counts in exactly one of the first two sums, depending on whether
        ' AmountAgainstInvoice is null or zero, so together they make up the third. A side with no
        ' records gives NULL rather than 0.
        sql.AppendLine("(SELECT SUM(Amount) FROM InvoicePaymentRecord WHERE InvoicePaymentSection_ID ")
        sql.AppendLine("  IN (SELECT InvoicePaymentSectionID FROM InvoicePaymentSection WHERE InvoicePaymentFile_ID = InvoicePaymentFileID) ")
        sql.AppendLine("  AND (AmountAgainstInvoice IS NULL OR AmountAgainstInvoice = 0)) ")
        sql.AppendLine(" AS '" & ProjectResources.frmAutoRead_SumPaymentsNotRegisteredInOpus & "', ")
        sql.AppendLine("(SELECT SUM(Amount) FROM InvoicePaymentRecord WHERE InvoicePaymentSection_ID ")
        sql.AppendLine("  IN (SELECT InvoicePaymentSectionID FROM InvoicePaymentSection WHERE InvoicePaymentFile_ID = InvoicePaymentFileID) ")
        sql.AppendLine("  AND (AmountAgainstInvoice IS NOT NULL AND AmountAgainstInvoice <> 0)) ")
        sql.AppendLine(" AS '" & ProjectResources.frmAutoRead_SumPaymentsRegisteredInOpus & "', ")
        sql.AppendLine("(SELECT SUM(Amount) FROM InvoicePaymentRecord WHERE InvoicePaymentSection_ID ")
        sql.AppendLine("  IN (SELECT InvoicePaymentSectionID FROM InvoicePaymentSection WHERE InvoicePaymentFile_ID = InvoicePaymentFileID)) ")
        sql.AppendLine(" AS '" & ProjectResources.frmAutoRead_SumPaymentsInKIDFile & "', ")
        sql.AppendLine("StatusType ")
        sql.AppendLine("FROM InvoicePaymentFile ")
        ' BETWEEN includes both ends of the range.
        sql.AppendLine("WHERE FileReadDate " & " BETWEEN " & DataKonv.sqlDato(dateFrom, False, "") & " AND " & DataKonv.sqlDato(dateTo, False, ""))
        sql.AppendLine("ORDER BY FileCreatedDate DESC")

        Dim rs As New ADODB.Recordset
        rs.Open(sql.ToString, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' On an empty result Fill is skipped, so the dataset has no tables and the grid is cleared
        ' below.
        If Not rs.EOF Then
            da.Fill(ds, rs, "Files")
        End If

        DataGridView1.AutoGenerateColumns = True
        If ds.Tables.Count > 0 Then
            DataGridView1.DataSource = ds.Tables(0)

            ' Column hiding, formats and widths are applied whenever the columns are new: on the
            ' first binding, and again where a new binding generated them anew (the ID column shows
            ' again). Kept columns are not prepared twice, which would widen column 6 once more.
            If Not _gridColumnsDisplayed OrElse DataGridView1.Columns("InvoicePaymentFileID").Visible Then
                PrepareGridColumns()
                _gridColumnsDisplayed = True
            End If

            Dim autoReadAccessor = New AutoReadAccessor

            For Each row As DataGridViewRow In DataGridView1.Rows
                Dim fileId As Integer = CInt(row.Cells("InvoicePaymentFileID").Value)
                ' The placeholder column receives the sorted, comma-joined names of businesses
                ' linked to the file, using one accessor call per row.
                row.Cells(4).Value = GetBusinessesAsString(autoReadAccessor.GetConnectedBusinessBLIDs(fileId))

                Dim cellValue As String = row.Cells(6).Value.ToString
                Dim status As Integer = DataKonv.IkkeNullInteger(row.Cells(10).Value)
                ' Blank statuses are set to empty text. Other statuses turn red when the hidden
                ' StatusType exceeds 2, e.g. 3 is red and 2 is not.
                If String.IsNullOrWhiteSpace(cellValue) Then
                    row.Cells(6).Value = ""
                Else
                    If status > 2 Then
                        row.Cells(6).Style.ForeColor = Color.Red
                    End If
                    row.Cells(6).Value = cellValue
                End If
            Next
        Else
            DataGridView1.DataSource = Nothing
        End If

        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        rs = Nothing
        Cursor.Current = Cursors.Arrow
        Exit Sub

ErrorHandler:
        MsgBox(Err.Description & ", " & Err.Source & " frmAutoReadReports.PopulateGrid ")
    End Sub

    ''' <summary>
    ''' Indexes follow the select list in PopulateGrid. Dates show as day, short month and year, and
    ''' the three sums show as right-aligned currency in the current culture.
    ''' </summary>
    Private Sub PrepareGridColumns()
        DataGridView1.Columns("InvoicePaymentFileID").Visible = False
        DataGridView1.Columns("StatusType").Visible = False

        DataGridView1.Columns(2).DefaultCellStyle.Format = "dd MMM yyyy"
        DataGridView1.Columns(3).DefaultCellStyle.Format = "dd MMM yyyy"
        DataGridView1.Columns(6).Width = 4 * DataGridView1.Columns(6).Width

        DataGridView1.Columns(7).DefaultCellStyle.Format = "c"
        DataGridView1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(8).DefaultCellStyle.Format = "c"
        DataGridView1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(9).DefaultCellStyle.Format = "c"
        DataGridView1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    Private Sub PopulateLogGrid()
        On Error GoTo ErrorHandler

        Cursor.Current = Cursors.WaitCursor

        Dim autoReadAccessor = New AutoReadAccessor
        ' Uses the same date range as the file grid, so both tabs cover one period.
        Dim ds = autoReadAccessor.GetPaymentLogs(cboDateFrom.Value, cboDateTo.Value)

        dgvLog.AutoGenerateColumns = True
        If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
            dgvLog.DataSource = ds.Tables(0)
            ' Runs on every binding. All widths here are absolute values, so repeating it does not
            ' accumulate the way the relative width in the file grid would.
            PrepareLogGridColumns()

            For Each row As DataGridViewRow In dgvLog.Rows
                ' The whole log row turns red, not just one cell, when StatusType exceeds 2, the
                ' same threshold as the file grid.
                Dim status As Integer = DataKonv.IkkeNullInteger(row.Cells("StatusType").Value)
                If status > 2 Then
                    row.DefaultCellStyle.ForeColor = Color.Red
                End If
            Next
        Else
            dgvLog.DataSource = Nothing
        End If

        Cursor.Current = Cursors.Arrow
        Exit Sub

ErrorHandler:
        MsgBox(Err.Description & ", " & Err.Source & " frmAutoReadReports.PopulateLogGrid ")
    End Sub

    Private Sub PrepareLogGridColumns()
        dgvLog.Columns("Created").HeaderText = OPUS.UI.General.Properties.Resources.ResText_Date
        dgvLog.Columns("Created").DefaultCellStyle.Format = "dd MMM yyyy HH:mm"
        dgvLog.Columns("Created").Width = 120
        dgvLog.Columns("CompanyName").HeaderText = ProjectResources.str1212
        dgvLog.Columns("CompanyName").Width = 180
        dgvLog.Columns("FileName").HeaderText = ProjectResources.frmAutoRead_FileName
        dgvLog.Columns("FileName").Width = 240
        dgvLog.Columns("Message").HeaderText = ProjectResources.frmAutoReadReports_Message
        dgvLog.Columns("Message").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgvLog.Columns("Message").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgvLog.Columns("StatusType").Visible = False

        ' Row heights follow their content, so the wrapped Message column, which fills the
        ' remaining width, is shown in full.
        dgvLog.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
    End Sub

    ''' <summary>
    ''' Returns the CompanyName for the row's BLID from the cached business list. Returns empty when
    ''' BLID is null or the filter finds zero or more than one match.
    ''' </summary>
    Private Function GetBusinessByBLID(ByVal row As DataRow) As String
        If row.IsNull("BLID") Then Return ""
        Dim bLRows() As DataRow = _businessList.Tables(0).Select("BusinessLicenseID = " & row("BLID").ToString)
        If bLRows.Length = 1 Then
            Return bLRows(0)("CompanyName").ToString
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Builds the text for the business column: a name for each linked BLID, with blanks dropped,
    ''' sorted and joined, e.g. Beta and Alpha give "Alpha, Beta". Duplicate names are kept. The
    ''' result is empty when there is no dataset, no row or no named business.
    ''' </summary>
    Private Function GetBusinessesAsString(ByRef ds As DataSet) As String
        If ds Is Nothing OrElse ds.Tables(0).Rows.Count < 1 Then Return ""
        Dim csvList As New List(Of String)
        For Each row As DataRow In ds.Tables(0).Rows
            Dim companyName As String = GetBusinessByBLID(row)
            If Not String.IsNullOrWhiteSpace(companyName) Then
                csvList.Add(companyName)
            End If
        Next
        If csvList.Count < 1 Then Return ""
        csvList.Sort()
        Return String.Join(", ", csvList)
    End Function

	Private Sub MakeReport(ByRef intType As Short)
		
		Dim intStatus As Short
		Dim intFileID As Integer
		Dim blnReport As Boolean
		
		On Error GoTo ErrorHandler
		
		' Nothing happens unless more than one cell is selected. The file ID is then read from
		' column 0 of the first selected row, which is the hidden InvoicePaymentFileID.
		If DataGridView1.SelectedCells.Count <= 1 Then
			Exit Sub
		End If
		
		' Uses the same status mapping as FormClosed: 1 approved, 2 disapproved, 3 both.
		Select Case True
			
			Case optApproved.Checked
				
				intStatus = 1
			Case optDisApproved.Checked
				
				intStatus = 2
			Case Else
				
				intStatus = 3
			
		End Select
		
		intFileID = DataGridView1.SelectedRows(0).Cells(0).Value
		
		' The existence check keeps an empty report from being opened. Instead, a view or print
		' message is shown according to the type.
		If RecordsExists(intFileID, intStatus) Then
			
			blnReport = (intType = 1)
			
			'Print the report
			
			PrintReport(intFileID, intStatus, blnReport)
			
		Else
			
			Select Case intType
				
				Case 1
					
					Dim tmpMsg As MsgBoxResult = MsgBox(LoadResString(10041), MsgBoxStyle.OkOnly) 'View report
					
				Case Else
					
					Dim tmpMsg As MsgBoxResult = MsgBox(LoadResString(10042), MsgBoxStyle.OkOnly) 'Print report
			End Select
		End If
		
		Exit Sub
		
ErrorHandler: 
		Dim tmpErrMsg As MsgBoxResult = MsgBox(Err.Description & ", " & Err.Source & " frmAutoReadReports.MakeReport()")
		
		
	End Sub

    ''' <summary>
    ''' Uses TOP 1 to test whether the file has any payment record for the status. Status 1 requires
    ''' Success to be non-zero, 2 requires Success to be zero, and any other value accepts all
    ''' records. On an error the message is shown and the function returns its default False.
    ''' </summary>
    Private Function RecordsExists(ByRef lngID As Integer, ByRef intType As Short) As Boolean

        On Error GoTo ErrorHandler

        Dim rs As New ADODB.Recordset
        Dim strSQL As String

        Select Case intType

            Case 1
                strSQL = "SELECT TOP 1 InvoicePaymentRecordID FROM InvoicePaymentRecord WHERE Success " & "<> 0 AND InvoicePaymentSection_ID IN(SELECT InvoicePaymentSectionID FROM InvoicePaymentSection WHERE InvoicePaymentFile_ID = " & lngID & ")"
            Case 2
                strSQL = "SELECT TOP 1 InvoicePaymentRecordID FROM InvoicePaymentRecord WHERE Success " & "= 0 AND InvoicePaymentSection_ID IN(SELECT InvoicePaymentSectionID FROM InvoicePaymentSection WHERE InvoicePaymentFile_ID = " & lngID & ")"
            Case Else
                strSQL = "SELECT TOP 1 InvoicePaymentRecordID FROM InvoicePaymentRecord WHERE InvoicePaymentSection_ID IN(SELECT InvoicePaymentSectionID FROM InvoicePaymentSection WHERE InvoicePaymentFile_ID = " & lngID & ")"
        End Select

        rs.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If Not rs.EOF Then
            RecordsExists = True
        End If

        rs.Close()
        rs = Nothing
        Exit Function

ErrorHandler:
        MsgBox(Err.Description & ", " & Err.Source & " frmAutoReadReports.RecordsExists()")
    End Function

    Private Sub Translate()

        ' Each caption is independent, so a failing resource lookup skips only that one
        ' assignment.
        On Error Resume Next

        Me.Text = ProjectResources.frmAutoRead_ReportOfLoadedKidFiles

        optApproved.Text = LoadResString(10044)
        optDisApproved.Text = LoadResString(10011)
        optBoth.Text = LoadResString(10012)

        cmdView.Text = LoadResString(10013)
        cmdPrint.Text = LoadResString(10014)
        cmdClose.Text = LoadResString(10015)

        lblFrom.Text = OPUS.UI.General.Properties.Resources.ResText_From & ":"
        lblTo.Text = OPUS.UI.General.Properties.Resources.ResText_To & ":"

        cmdSearch.Text = LoadResString(3942)

        tabReport.Text = ProjectResources.frmAutoReadReports_TabReport
        tabLog.Text = ProjectResources.frmAutoReadReports_TabLog
    End Sub

    ''' <summary>
    ''' Reloads both grids for the dates currently in the pickers.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        PopulateGrid()
        PopulateLogGrid()
    End Sub
End Class
