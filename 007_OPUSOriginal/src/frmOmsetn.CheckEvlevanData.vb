' Decides whether a company's unexported journal rows can be exported, and maintains the EcoExport
' and EcoExportItem bookkeeping tables. CheckEvlevanData is the central check: it returns a status
' code and hands the caller an ID range and a WHERE clause through ByRef arguments, calling
' GetMinDateForFirstExportWithNewSystem to move its start date for some program types. The other
' functions check today's export items, look for rows in the following financial period, list
' unfinished exports and delete those with no marked rows. All of them read the shared pubCID,
' AdoCon and program-type flags, and build each query fresh.
Option Strict Off
Option Explicit On
Imports Rallavik.BusinessLogic
Partial Public Class frmOmsetn
	Inherits OPUS.UI.General.frmBase
	''' <summary>
	''' Returns 0 when nothing qualifies, 2 when rows dated before Dto1 are still unexported, 1 when
	''' the period has rows, 3 when the period's earliest row is dated before the last imported
	''' registration, 10 when the final recheck finds nothing above lngLastExportID, and 5 for Sie
	''' when nothing was found. lngID1 and lngID2 receive the first and last matching ID. sqlWhere
	''' is set only once the code-2 test has failed.
	''' </summary>
	Private Function CheckEvlevanData(ByVal Dto1 As Date, ByVal Dto2 As Date, ByRef lngID1 As Integer, ByRef lngID2 As Integer, ByVal lngLastExportID As Integer, ByRef sqlWhere As String) As Short
		Dim strSql As String
		Dim QExport As ADODB.Recordset
		Dim StartDate As Date
		Dim sSQL As String
		QExport = New ADODB.Recordset
		' 1900-01-01 marks "no earlier export". It stays in place when the company has no
		' EcoExport row or when its minimum FinancialYearFrom is NULL.
		StartDate = New Date(1900, 1, 1)
		sSQL = "SELECT Min(FinancialYearFrom) as firstexportdate from EcoExport WHERE Company_ID = " & pubCID & ""
		QExport.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
		If Not QExport.EOF Then
			If Not IsDBNull(QExport.Fields("firstexportdate").Value) Then
				StartDate = QExport.Fields("firstexportdate").Value
			End If
		End If
		QExport.Close()
		QExport = Nothing
		' The backlog check runs only after a first export exists. It looks for rows from that
		' export's start up to Dto1, which lie before the requested period.
		If StartDate <> New Date(1900, 1, 1) Then
			QExport = New ADODB.Recordset
			If ProgRegn10 OrElse IsEconomyTypePresident OrElse ProgRegn11 OrElse IsBellaren OrElse IsEconomyTypeSie Then
				' Rows with codes 2000 and 2100 are matched on RefDato up to 23:59:59 on the day
				' before Dto1. Every other code except 2000–2300 is matched on Dato up to Dto1 at
				' midnight.
				strSql = "SELECT ID FROM Journal " & "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND ((Journal.Dato between " & sqlDato(StartDate, False, "00:00:00") & " " & " And " & sqlDato(Dto1, False, "00:00:00") & " AND NOT Journal.KODE in (2000,2100,2200,2300))  OR (Journal.RefDato between " & sqlDato(StartDate, False, "00:00:00") & " And " & sqlDato(Dto1.AddDays(-1), False, "23:59:59") & " AND Journal.KODE in (2000,2100)))  " & "AND Journal.Status = 'U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000)  AND Journal.ID > " & lngLastExportID & " ORDER BY ID"
			Else
				strSql = "SELECT ID FROM Journal " & "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND ((Journal.Dato between " & sqlDato(StartDate, False, "00:00:00") & " " & " And " & sqlDato(Dto1, False, "00:00:00") & " AND Journal.KODE in (2000, 2100)))  " & "AND Journal.Status = 'U' AND (Journal.Hon <> 0)  AND Journal.ID > " & lngLastExportID & " ORDER BY ID"
			End If
			QExport.Open(strSql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			' The static cursor is sorted by ID, so the first and last records give the lowest and
			' highest backlog IDs. Status 2 then skips every later check.
			If Not QExport.EOF Then
				lngID1 = QExport.Fields("ID").Value
				QExport.MoveLast()
				lngID2 = QExport.Fields("ID").Value
				CheckEvlevanData = 2
			End If
			QExport.Close()
			QExport = Nothing
		End If
		If CheckEvlevanData <> 2 Then
			QExport = New ADODB.Recordset
			If Not IsBellaren Then
				If IsEconomyTypePresident Or IsEconomyTypeSie Then
					' CDate("00:00:00") is a time with no date and equals the default Date value.
					' Here it marks an open-ended period, so only lower bounds on Dato and RefDato
					' are used.
					If Dto2 <> CDate("00:00:00") Then
						sqlWhere = "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND ((Journal.Dato between " & sqlDato(Dto1, False, "00:00:00") & " And " & sqlDato(Dto2, False, "23:59:59") & " AND NOT Journal.KODE in (2000,2100,2200,2300))  OR (Journal.RefDato between " & sqlDato(Dto1, False, "00:00:00") & " And " & sqlDato(Dto2, False, "23:59:59") & " AND Journal.KODE in (2000,2100,2200,2300)))  " & "AND Journal.Status = 'U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000)  AND Journal.ID > " & lngLastExportID
					Else
						sqlWhere = "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND ((Journal.Dato >= " & sqlDato(Dto1, False, "00:00:00") & " AND NOT Journal.KODE in (2000,2100,2200,2300))  OR (Journal.RefDato >= " & sqlDato(Dto1, False, "00:00:00") & " AND Journal.KODE in (2000,2100,2200,2300)))  " & "AND Journal.Status = 'U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000)  AND Journal.ID > " & lngLastExportID
					End If
				ElseIf ProgRegn10 OrElse ProgRegn11 Then
					sqlWhere = "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND ((Journal.Dato between " & sqlDato(Dto1, False, "00:00:00") & " And " & sqlDato(Dto2, False, "23:59:59") & " AND NOT Journal.KODE in (2000,2100,2200,2300))  OR (Journal.RefDato between " & sqlDato(Dto1, False, "00:00:00") & " And " & sqlDato(Dto2, False, "23:59:59") & " AND Journal.KODE in (2000,2100,2200,2300)))  " & "AND Journal.Status = 'U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000)  AND Journal.ID > " & lngLastExportID
				Else
					' Program types not covered by the flags only export codes 2000 and 2100,
					' matched on Dato. They also drop the KODE = 22000 exception to the Hon <> 0
					' rule.
					sqlWhere = "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND ((Journal.Dato between " & sqlDato(Dto1, False, "00:00:00") & " And " & sqlDato(Dto2, False, "23:59:59") & " AND Journal.KODE in (2000, 2100)))  " & "AND Journal.Status = 'U' AND (Journal.Hon <> 0 )  AND Journal.ID > " & lngLastExportID
				End If
			Else
				sqlWhere = "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND ((Journal.Dato between " & sqlDato(Dto1, False, "00:00:00") & " And " & sqlDato(Dto2, False, "23:59:59") & " AND NOT Journal.KODE in (2000,2100,2200,2300))  OR (Journal.RefDato between " & sqlDato(Dto1, False, "00:00:00") & " And " & sqlDato(Dto2, False, "23:59:59") & " AND Journal.KODE in (2000,2100,2200,2300)))  " & "AND Journal.Status = 'U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000)  AND Journal.ID > " & lngLastExportID
			End If
			' The caller receives the same sqlWhere that this query used, so it can select exactly
			' the rows counted here.
			strSql = "SELECT ID FROM Journal " & sqlWhere & " ORDER BY ID"
			QExport.Open(strSql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			If Not QExport.EOF Then
				QExport.MoveFirst()
				lngID1 = QExport.Fields("ID").Value
				QExport.MoveLast()
				lngID2 = QExport.Fields("ID").Value
				CheckEvlevanData = 1
			End If
			QExport.Close()
			QExport = Nothing
			If CheckEvlevanData = 1 Then
				QExport = New ADODB.Recordset
				' This finds the latest RegDate among the company's export items whose linked
				' TransReg row has a nonzero ImportID. The period's rows are compared against it
				' below.
				sSQL = "SELECT Max(RegDate) AS RegDate FROM EcoExportItem EEI " & "LEFT JOIN TransReg TR ON EEI.TransEvlevan_ID = TR.TransID "
				sSQL = sSQL & "WHERE TransEvlevan_ID <> -1 AND TR.ImportID <> 0 AND EcoExport_ID IN (SELECT EcoExportID FROM EcoExport WHERE Company_ID = " & pubCID & ")"
				QExport.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
				If Not QExport.EOF Then
					If Not IsDBNull(QExport.Fields("RegDate").Value) Then
						Dim rs As New ADODB.Recordset
						If ProgRegn10 Then
							' Min(Dato) and Min(ID) are separate aggregates, so the returned ID
							' need not belong to the earliest-dated row.
							strSql = "SELECT Min(Dato) AS Dato, Min(ID) as ID FROM Journal " & "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND Journal.Dato between " & sqlDato(Dto1, False, "00:00:00") & " And " & sqlDato(Dto2, False, "23:59:59") & " AND Journal.KODE in (2000,2100,2200,2300)  " & "AND Journal.Status = 'U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000) "
						ElseIf ProgRegn11 OrElse IsBellaren Then
							strSql = "SELECT Min(Dato) AS Dato, Min(ID) as ID FROM Journal " & "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND Journal.Dato between " & sqlDato(Dto1, False, "00:00:00") & " And " & sqlDato(Dto2, False, "23:59:59") & " AND Journal.KODE in (2000,2100)  " & "AND Journal.Status = 'U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000) "
						ElseIf IsEconomyTypePresident Or IsEconomyTypeSie Then
							' For President and Sie the lower bound can move forward to the
							' company's first export registration, so earlier rows are not
							' counted.
							Dto1 = GetMinDateForFirstExportWithNewSystem(Dto1)
							If Dto2 <> CDate("00:00:00") Then
								strSql = "SELECT Min(Dato) AS Dato, Min(ID) as ID FROM Journal " & "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND Journal.Dato between " & sqlDato(Dto1, False, "00:00:00") & " And " & sqlDato(Dto2, False, "23:59:59") & " AND Journal.KODE in (2000,2100)  " & "AND Journal.Status = 'U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000)" & " AND Journal.ID > " & lngLastExportID
							Else
								strSql = "SELECT Min(Dato) AS Dato, Min(ID) as ID FROM Journal " & "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND Journal.Dato >= " & sqlDato(Dto1, False, "00:00:00") & " AND Journal.KODE in (2000,2100)  " & "AND Journal.Status = 'U' AND (Journal.Hon <> 0 OR Journal.KODE = 22000)" & " AND Journal.ID > " & lngLastExportID
							End If
						Else
							strSql = "SELECT Min(Dato) AS Dato, Min(ID) as ID FROM Journal " & "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND Journal.Dato between " & sqlDato(Dto1, False, "00:00:00") & " And " & sqlDato(Dto2, False, "23:59:59") & " AND Journal.KODE in (2000, 2100)  " & "AND Journal.Status = 'U' AND (Journal.Hon <> 0) "
						End If
						rs.Open(strSql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
						If Not rs.EOF Then
							If Not IsDBNull(rs.Fields("Dato").Value) Then
								Dim date1 As Date
								Dim date2 As Date
								' Both values are cut down to whole days before they are compared.
								' For example, a RegDate on the 10th at 14:00 becomes the 10th, a
								' Dato on the 8th becomes the 8th, and DateDiff returns -2, which
								' gives status 3.
								date1 = New Date(CDate(QExport.Fields("RegDate").Value).Year, CDate(QExport.Fields("RegDate").Value).Month, CDate(QExport.Fields("RegDate").Value).Day)
								date2 = New Date(CDate(rs.Fields("Dato").Value).Year, CDate(rs.Fields("Dato").Value).Month, CDate(rs.Fields("Dato").Value).Day)
								If DateDiff(Microsoft.VisualBasic.DateInterval.Day, date1, date2) < 0 Then
									CheckEvlevanData = 3
									lngID1 = rs.Fields("ID").Value
									' For President and Sie, lngID1 is never reported below
									' lngLastExportID.
									If (IsEconomyTypePresident Or IsEconomyTypeSie) AndAlso lngID1 < lngLastExportID Then
										lngID1 = lngLastExportID
									End If
								End If
							End If
						End If
						rs.Close()
						rs = Nothing
					End If
				End If
				QExport.Close()
				QExport = Nothing
			End If
			' VB And binds tighter than Or, so this reads Present OR Sie OR (GlbUseKasseDagbok AND
			' _useKassadagbok), all combined with CheckEvlevanData = 1. If nothing unexported remains
			' above lngLastExportID, the result is 10.
			If CheckEvlevanData = 1 And (IsEconomyTypePresident Or IsEconomyTypeSie Or GlbUseKasseDagbok And _useKassadagbok) Then
				QExport = New ADODB.Recordset
				' With an end date set, this recheck drops every date and KODE filter. It asks
				' only whether any unexported row with Hon <> 0 exists above lngLastExportID.
				If Dto2 <> CDate("00:00:00") Then
					strSql = "SELECT ID FROM Journal WHERE RID = " & pubCID & " AND Journal.EcoExport_ID = 0  AND Journal.Status = 'U' " & "AND Journal.Hon <> 0 " & "  AND Journal.ID > " & lngLastExportID & " ORDER BY ID"
				Else
					strSql = "SELECT ID FROM Journal " & "WHERE RID = " & pubCID & " " & "AND Journal.EcoExport_ID = 0 " & " " & "AND Journal.RefDato >= " & sqlDato(Dto1, False, "00:00:00") & " " & "AND Journal.KODE in (2000,2100)  " & "AND Journal.Status = 'U' AND Journal.Hon <> 0 " & "  AND Journal.ID > " & lngLastExportID & " ORDER BY ID"
				End If
				QExport.Open(strSql, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
				If Not QExport.EOF Then
					CheckEvlevanData = 1
				Else
					CheckEvlevanData = 10
				End If
				QExport.Close()
				QExport = Nothing
			ElseIf CheckEvlevanData = 0 And IsEconomyTypeSie Then
				CheckEvlevanData = 5
			End If
		End If
	End Function


	''' <summary>
	''' Returns the later of dtmStart and the earliest RegDate among the company's export items,
	''' compared by whole days. For example, dtmStart on the 1st and a RegDate on the 5th give a
	''' DateDiff of 4, so the RegDate is returned. A RegDate on the same day returns dtmStart.
	''' </summary>
	Private Function GetMinDateForFirstExportWithNewSystem(ByVal dtmStart As Date) As Date
		Dim sSQL As String
		Dim QExport As New ADODB.Recordset
		Dim resultDate As Date
		On Error Resume Next

		' Presetting the result means dtmStart is returned when there are no items or the minimum
		' RegDate is NULL.
		resultDate = dtmStart
		sSQL = "SELECT Min(RegDate) AS RegDate from EcoExportItem WHERE EcoExport_ID IN (SELECT EcoExportID FROM EcoExport WHERE Company_ID = " & pubCID & ")"
		QExport.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
		If Not QExport.EOF Then
			If Not IsDBNull(QExport.Fields("RegDate").Value) Then
				If DateDiff(Microsoft.VisualBasic.DateInterval.Day, dtmStart, CDate(QExport.Fields("RegDate").Value)) > 0 Then
					resultDate = CDate(QExport.Fields("RegDate").Value)
				End If
			End If
		End If
		QExport.Close()
		QExport = Nothing
		GetMinDateForFirstExportWithNewSystem = resultDate

	End Function

	''' <summary>
	''' When both GlbUseKasseDagbok and _useKassadagbok are set, returns True only if the company
	''' has an item registered today with no Exported_ID and no RegBy. The date is taken from the
	''' database server's GETDATE and compared without the time. When either flag is off, the result
	''' is True.
	''' </summary>
	Private Function IsKassaDagbokUpdatedToday() As Boolean
		Dim sSQL As String
		Dim rs As ADODB.Recordset
		On Error Resume Next
		If GlbUseKasseDagbok AndAlso _useKassadagbok Then
			rs = New ADODB.Recordset
			sSQL = "SELECT * FROM EcoExportItem "
			sSQL = sSQL & "INNER JOIN EcoExport ON EcoExportID = EcoExport_ID "
			sSQL = sSQL & "WHERE CONVERT(Date, RegDate) = CONVERT(Date, GETDATE()) "
			sSQL = sSQL & "AND Exported_ID IS NULL "
			sSQL = sSQL & "AND RegBy IS NULL "
			sSQL = sSQL & "AND Company_ID = " & pubCID
			rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			IsKassaDagbokUpdatedToday = Not rs.EOF
			rs.Close()
			rs = Nothing
		Else
			IsKassaDagbokUpdatedToday = True
		End If
	End Function



	''' <summary>
	''' Counts unexported rows with codes 2000 and 2100 in the period that follows the account's
	''' financial period. Returns False when either flag is off or no row is read.
	''' </summary>
	Private Function HasRecordsNextFinancialPeriod(ByVal account As clsAccounts) As Boolean
		Dim sSQL As String
		Dim rs As ADODB.Recordset
		On Error Resume Next
		If GlbUseKasseDagbok AndAlso _useKassadagbok Then
			rs = New ADODB.Recordset
			Dim beginDate As Date
			Dim endDate As Date
			' Subtracting the two dates gives a TimeSpan. Any span of 31 days or less is treated
			' as monthly, so a month from the 1st to the 31st (30 days) qualifies.
			If account.FinancialYearTo - account.FinancialYearFrom <= TimeSpan.FromDays(31) Then
				' The next period runs from the day after FinancialYearTo to the last day of that
				' calendar month. If FinancialYearTo is the 30th of a 30-day month, the next
				' period covers the whole following month.
				Dim nextMonth = account.FinancialYearTo.AddDays(1)
				beginDate = nextMonth
				endDate = New Date(nextMonth.Year, nextMonth.Month, Date.DaysInMonth(nextMonth.Year, nextMonth.Month))
			Else
				' Longer periods are shifted forward by exactly one year at both ends.
				beginDate = account.FinancialYearFrom.AddYears(1)
				endDate = account.FinancialYearTo.AddYears(1)
			End If
			sSQL = "SELECT COUNT(*) AS NumberOfRows FROM Journal "
			sSQL = sSQL & "WHERE EcoExport_ID = 0 "
			sSQL = sSQL & "AND Kode IN (2000, 2100) "
			sSQL = sSQL & "AND Status = 'U' "
			sSQL = sSQL & "AND (Journal.Hon <> 0 OR Journal.KODE = 22000) "
			sSQL = sSQL & "AND Dato BETWEEN " & sqlDato(beginDate, False, "") & " AND " & sqlDato(endDate, False, "23:59:59") & " "
			sSQL = sSQL & "AND RID = " & pubCID
			rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
			If Not rs.EOF Then
				HasRecordsNextFinancialPeriod = IkkeNullInteger(rs.Fields("NumberOfRows").Value) > 0
			End If
			rs.Close()
			rs = Nothing
		End If
	End Function

	''' <summary>
	''' Returns the IDs of exports that still have items with no Exported_ID. dateFrom and dateTo
	''' receive the earliest and latest RegDate across all of those items.
	''' </summary>
	Private Function GetEcoExportRecords(ByRef dateFrom As Date?, ByRef dateTo As Date?) As List(Of Integer)
		Dim sSQL As String
		Dim rs As ADODB.Recordset
		Dim exportList As New List(Of Integer)
		On Error Resume Next
		rs = New ADODB.Recordset
		' Both outputs are cleared first, so they come back as Nothing when there is no open
		' export.
		dateFrom = Nothing
		dateTo = Nothing
		sSQL = "SELECT EcoExport_ID, "
		' The DateFrom and DateTo subqueries are not tied to the grouped ID, so every row carries
		' the same values. Reading them from the first row is therefore enough.
		sSQL = sSQL & "DateFrom = (SELECT MIN(RegDate) FROM EcoExportItem INNER JOIN EcoExport ON EcoExport_ID = EcoExportID WHERE Company_ID = " & pubCID & " AND Exported_ID IS NULL), "
		sSQL = sSQL & "DateTo = (SELECT MAX(RegDate) FROM EcoExportItem INNER JOIN EcoExport ON EcoExport_ID = EcoExportID WHERE Company_ID = " & pubCID & " AND Exported_ID IS NULL) "
		sSQL = sSQL & "FROM EcoExportItem INNER JOIN EcoExport ON EcoExportItem.EcoExport_ID = EcoExport.EcoExportID "
		sSQL = sSQL & "WHERE Company_ID = " & pubCID & " "
		sSQL = sSQL & "AND Exported_ID IS NULL "
		sSQL = sSQL & "GROUP BY EcoExport_ID "
		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		rs.Open(sSQL, AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
		If Not rs.EOF Then
			dateFrom = rs.Fields("DateFrom").Value
			dateTo = rs.Fields("DateTo").Value
			While rs.State = ADODB.ObjectStateEnum.adStateOpen AndAlso Not rs.EOF
				' Each group yields one row, so each EcoExport_ID appears once in the list.
				exportList.Add(rs.Fields("EcoExport_ID").Value)
				rs.MoveNext()
			End While
		End If
		rs.Close()
		rs = Nothing
		Return exportList
	End Function


	''' <summary>
	''' Each export in the list that IsUnmarkedExport reports as having no marked items is deleted.
	''' Its items are removed before its EcoExport row, so no item is left pointing at a deleted
	''' header.
	''' </summary>
	Private Sub RemoveUnfinishedExport(ByVal ecoExportRows As List(Of Integer))
		For Each ecoExportRow As Integer In ecoExportRows
			If IsUnmarkedExport(ecoExportRow) Then
				OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery("DELETE FROM EcoExportItem WHERE EcoExport_ID = " & ecoExportRow)
				OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery("DELETE FROM EcoExport WHERE EcoExportID = " & ecoExportRow)
			End If
		Next
	End Sub
	''' <summary>
	''' Counts the export's items of two kinds: external items that have a RegBy, and internal items
	''' when at least one Journal row carries this export ID. The export counts as unmarked only
	''' when that count is zero.
	''' </summary>
	Private Function IsUnmarkedExport(ByVal ecoExportId As Integer) As Boolean
		Dim sql As New Text.StringBuilder()
		sql.AppendLine("DECLARE @HasMarkedRowsInJournal INT = (SELECT CASE WHEN EXISTS (SELECT TOP 1 ID FROM Journal J WHERE J.EcoExport_ID = @EcoExportID) THEN 1 ELSE 0 END);")
		sql.AppendLine("SELECT COUNT(EE.EcoExportID) FROM EcoExportItem EEI INNER JOIN EcoExport EE ON EE.EcoExportID = EEI.EcoExport_ID")
		sql.AppendLine("WHERE EE.EcoExportID = @EcoExportID")
		sql.AppendLine("AND ((EEI.RegBy IS NOT NULL AND EEI.AccountIsExternal = 1) ")
		sql.AppendLine("  OR (EEI.AccountIsExternal = 0 AND @HasMarkedRowsInJournal > 0))")

		Dim parameters As New List(Of SqlClient.SqlParameter)
		' @EcoExportID is passed as a parameter and is used both in the DECLARE line and in the
		' main query.
		parameters.Add(New SqlClient.SqlParameter("@EcoExportID", ecoExportId))
		Dim importedRows As Integer = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteScalar(sql.ToString, Nothing, parameters)

		Return importedRows = 0
	End Function
	''' <summary>
	''' Opens the export with the arguments True and False, then resets _isAuthenticated to False
	''' after OpenEvlevan returns.
	''' </summary>
	Private Sub cmdEvlevan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEvlevan.Click
		OpenEvlevan(True, False)
		_isAuthenticated = False
	End Sub

End Class
