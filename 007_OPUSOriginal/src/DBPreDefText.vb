' Reads and writes rows of the PreDefText table, whose rows hold a text with an owner, a category
' and a priority, over one ADO connection kept in ADOCon. One of IniConnection2, IniConnection or
' InitiateConnection must run first. They only configure the connection; each data method then
' opens it, runs its command and closes it again, so it is closed between calls. GetData and
' GetMaxPrio read through client-side static recordsets that are detached before the connection
' closes, and a batch-edited recordset from GetData can be written back with UpdateRecordset. On
' an error, a method closes whatever it opened and passes the error to ClassError with the class
' and method name.
Imports VB = Microsoft.VisualBasic
Imports ADODB
<System.Runtime.InteropServices.ProgId("DBPreDefText_NET.DBPreDefText")> Public Class DBPreDefText
	''' <summary>
	''' Shared by every method. It is Nothing until an initializing method runs and again after
	''' EraseConnection, and in that state the data methods raise an error.
	''' </summary>
	Private ADOCon As ADODB.Connection
	
	Private Sub Class_Terminate_Renamed()
		On Error Resume Next
		
		If ADOCon.State <> ADODB.ObjectStateEnum.adStateClosed Then
			ADOCon.Close()
		End If
		ADOCon = Nothing
		
	End Sub
	
	'Initializes the database connection and opens it
	Public Sub IniConnection2(ByVal strCon As String)
		On Error GoTo hErr
		
		' Only the connection string is stored and nothing is opened here, so a bad string shows
		' up at the first data call.
		ADOCon = New ADODB.Connection
		ADOCon.ConnectionString = strCon
		
		Exit Sub
		
hErr: 
		ClassError("DBPreDefText", "IniConnection2", Err())
		
	End Sub
	
	Public Sub IniConnection(ByRef ADOConnection As ADODB.Connection, ByRef opEnumDBType As clsUOPreDefText.EnumDBType)
		On Error GoTo hErr
		
		' Copies the provider and login settings into a new connection rather than sharing the
		' caller's, so opening and closing ADOCon leaves the caller's connection alone. Provider
		' is set first because the named properties below come from the provider's Properties
		' collection.
		ADOCon = New ADODB.Connection
		With ADOCon
			.Provider = ADOConnection.Provider
			' Only SQL Server connections get a catalog; for other types the property is left
			' unset.
			If opEnumDBType = clsUOPreDefText.EnumDBType.opSQL Then
				.Properties("Initial Catalog").Value = ADOConnection.Properties("Initial Catalog").Value
			End If
            .Properties("User ID").Value = ADOConnection.Properties("User ID").Value
			.Properties("Data Source").Value = ADOConnection.Properties("Data Source").Value
            .Properties("Password").Value = ADOConnection.Properties("Password").Value
		End With
		
		Exit Sub
		
hErr: 
		ClassError("DBPreDefText", "IniConnection", Err())
		
	End Sub
	
	Public Sub InitiateConnection(ByVal opEnumDBType As clsUOPreDefText.EnumDBType, ByVal strProvider As String, ByVal strUserID As String, ByVal strPwd As String, ByVal strDataSource As String, Optional ByVal strInitCatalog As String = "")
		On Error GoTo hErr
		
		' Same setup as IniConnection, built from separate values. strInitCatalog is used only for
		' the SQL type, so its empty default has no effect for other types.
		ADOCon = New ADODB.Connection
		With ADOCon
			.Provider = strProvider
			If opEnumDBType = clsUOPreDefText.EnumDBType.opSQL Then
				.Properties("Initial Catalog").Value = strInitCatalog
			End If
			.Properties("User ID").Value = strUserID
			.Properties("Data Source").Value = strDataSource
			.Properties("Password").Value = strPwd
		End With
		
		Exit Sub
		
hErr: 
		ClassError("DBPreDefText", "InitiateConnection", Err())
		
	End Sub
	
	'erase the connection object
	Public Sub EraseConnection()
		On Error GoTo hErr
		
		' Closes only when open, because ADO raises an error when closing a connection that is
		' already closed; after this, a data call needs a new initialization.
		If ADOCon.State <> ADODB.ObjectStateEnum.adStateClosed Then
			ADOCon.Close()
		End If
		ADOCon = Nothing
		
		Exit Sub
		
hErr: 
		ClassError("DBPreDefText", "EraseConnection", Err())
		
	End Sub
	
	Public Sub AddNew(ByRef lngCategory As Integer, ByRef lngEmployeeID As Integer, ByRef strText As String, ByRef intPrio As Short)
		On Error GoTo hErr
		
		'opens the connection to the database
		ADOCon.Open()
		' Single quotes are doubled so the text stays inside its SQL literal: it's is sent as
		' 'it''s'. The numbers are joined as they are. Owner_ID 0 is the value that GetData and
		' GetMaxPrio treat as a common text.
		ADOCon.Execute("INSERT INTO PreDefText (Owner_ID, Category, [Text], Prio) " & "VALUES(" & lngEmployeeID & ", " & lngCategory & ", '" & Replace(strText, "'", "''") & "', " & intPrio & ")")
		ADOCon.Close()
		
		Exit Sub
		
hErr: 
		' The connection is closed only if Open succeeded, which leaves it closed for the next
		' call.
		If ADOCon.State <> ADODB.ObjectStateEnum.adStateClosed Then
			ADOCon.Close()
		End If
		ClassError("DBPreDefText", "AddNew", Err())
		
	End Sub
	
	Public Sub Delete(ByVal lngPreDefID As Integer)
		On Error GoTo hErr
		
		'opens the connection to the database
		ADOCon.Open()
		' Deletes the rows whose PreDefID matches. An ID that matches nothing deletes nothing and
		' raises no error.
		ADOCon.Execute("DELETE FROM PreDefText WHERE PreDefID = " & lngPreDefID)
		ADOCon.Close()
		
		Exit Sub
		
hErr: 
		If ADOCon.State <> ADODB.ObjectStateEnum.adStateClosed Then
			ADOCon.Close()
		End If
		ClassError("DBPreDefText", "Delete", Err())
		
	End Sub
	
	Public Sub Update(ByRef lngTextID As Integer, ByRef strText As String, ByRef intPrio As Short)
		On Error GoTo hErr
		
		'opens the connection to the database
		ADOCon.Open()
		' Only Text and Prio change, while owner and category keep their values. Quotes are
		' doubled as in AddNew.
		ADOCon.Execute("UPDATE PreDefText SET [Text] = '" & Replace(strText, "'", "''") & "', Prio = " & intPrio & " WHERE PreDefID = " & lngTextID)
		ADOCon.Close()
		
		Exit Sub
		
hErr: 
		If ADOCon.State <> ADODB.ObjectStateEnum.adStateClosed Then
			ADOCon.Close()
		End If
		ClassError("DBPreDefText", "Update", Err())
		
	End Sub
	
	Public Sub UpdateRecordset(ByRef rs As Recordset)
		On Error GoTo hErr
		
		ADOCon.Open()
		' Expects a client-side, batch-optimistic, disconnected recordset such as GetData returns,
		' holding pending edits. Attaching it lets UpdateBatch send those edits, and it is
		' detached again before the connection closes.
		rs.ActiveConnection = ADOCon
		rs.UpdateBatch()
		rs.ActiveConnection = Nothing
		ADOCon.Close()
		' rs is ByRef, so this clears the caller's variable as well.
		rs = Nothing
		
		Exit Sub
		
hErr: 
		If ADOCon.State <> ADODB.ObjectStateEnum.adStateClosed Then
			' The recordset is unbound before the connection closes, as on the normal path.
			If Not rs Is Nothing Then
				rs.ActiveConnection = Nothing
			End If
			ADOCon.Close()
		End If
		ClassError("DBPreDefText", "UpdateRecordset", Err())
		
	End Sub
	
	'' -----------------------------------------------------------
	'' Function GetData
	'' No parameter checking at all ;-)
	'' -----------------------------------------------------------
	Public Function GetData(ByRef opEnumDBType As clsUOPreDefText.EnumDBType, ByRef lngCategoryID As Integer, ByRef lngEmployeeID As Integer, ByRef Owner As clsUOPreDefText.EnumOwner) As Recordset
		On Error GoTo hErr
		
		Dim rs As Recordset
		Dim strSel As String
		Dim strSQL As String
		
		rs = New Recordset
		' A client-side cursor lets the recordset keep its rows after it is detached and the
		' connection is closed.
		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		
		' The SQL differs by database type because null handling and text cutting differ. Access
		' uses IIF(ISNULL(...)) and LEFT, and SQL Server uses ISNULL(value, default) and convert
		' to nvarchar(4000). Any other type leaves strSQL empty, so only the ORDER BY clause is
		' sent and the open fails into the handler.
		Select Case opEnumDBType
			Case clsUOPreDefText.EnumDBType.opAccess
				Select Case Owner
					Case clsUOPreDefText.EnumOwner.opCommon
						' A null Prio becomes the highest Prio in the whole table plus one, so
						' texts without a priority sort after the others: with Prio values 1, 3
						' and null, the null row gets 4. The text is cut to 4000 characters as
						' TempText.
						strSel = "(SELECT IIF(ISNULL(Prio), (SELECT max(Prio) + 1 AS newPrio " & "FROM PreDefText), Prio) AS newPrio, Owner_ID, PreDefID, Category, " & "LEFT([Text], 4000) AS TempText " & "FROM PreDefText WHERE Category = " & lngCategoryID & " AND Owner_ID = 0)"
						strSQL = strSel & " UNION " & strSel
					Case clsUOPreDefText.EnumOwner.opPrivate
						strSel = "(SELECT IIF(ISNULL(Prio), (SELECT max(Prio) + 1 AS newPrio " & "FROM PreDefText), Prio) AS newPrio, Owner_ID, PreDefID, Category, " & "LEFT([Text], 4000) AS TempText " & "FROM PreDefText WHERE Category = " & lngCategoryID & " AND Owner_ID = " & lngEmployeeID & ")"
						strSQL = strSel & " UNION " & strSel
					' Any owner value other than common or private returns both the common texts
					' (Owner_ID = 0) and the employee's own texts of the category.
					Case Else
						strSQL = "SELECT IIF(ISNULL(Prio), (SELECT max(Prio) + 1 AS newPrio " & "FROM PreDefText), Prio) AS newPrio, Owner_ID, PreDefID, Category, " & "LEFT([Text], 4000) AS TempText " & "FROM PreDefText WHERE Category = " & lngCategoryID & " AND Owner_ID = 0 " & "UNION " & "SELECT IIF(ISNULL(Prio), (SELECT max(Prio) + 1 AS newPrio " & "FROM PreDefText), Prio) AS newPrio, Owner_ID, PreDefID, Category, " & "LEFT([Text], 4000) AS TempText " & "FROM PreDefText WHERE Category = " & lngCategoryID & " AND Owner_ID = " & lngEmployeeID
				End Select
			Case clsUOPreDefText.EnumDBType.opSQL
				Select Case Owner
					Case clsUOPreDefText.EnumOwner.opCommon
						strSQL = "SELECT ISNULL(Prio, (SELECT max(Prio) + 1 AS newPrio " & "FROM PreDefText)) AS newPrio, Owner_ID, PreDefID, Category, " & "convert(nvarchar(4000), [Text]) AS TempText " & "FROM PreDefText WHERE Category = " & lngCategoryID & " AND Owner_ID = 0"
					Case clsUOPreDefText.EnumOwner.opPrivate
						strSQL = "SELECT ISNULL(Prio, (SELECT max(Prio) + 1 AS newPrio " & "FROM PreDefText)) AS newPrio, Owner_ID, PreDefID, Category, " & "convert(nvarchar(4000), [Text]) AS TempText " & "FROM PreDefText WHERE Category = " & lngCategoryID & " AND Owner_ID = " & lngEmployeeID
					Case Else
						strSQL = "SELECT ISNULL(Prio, (SELECT max(Prio) + 1 AS newPrio " & "FROM PreDefText)) AS newPrio, Owner_ID, PreDefID, Category, " & "convert(nvarchar(4000), [Text]) AS TempText " & "FROM PreDefText WHERE Category = " & lngCategoryID & " AND Owner_ID = 0 " & "UNION " & "SELECT ISNULL(Prio, (SELECT max(Prio) + 1 AS newPrio " & "FROM PreDefText)) AS newPrio, Owner_ID, PreDefID, Category, " & "convert(nvarchar(4000), [Text]) AS TempText " & "FROM PreDefText WHERE Category = " & lngCategoryID & " AND Owner_ID = " & lngEmployeeID
				End Select
		End Select
		' The ORDER BY follows the last SELECT, so it sorts the combined result of a UNION.
		strSQL = strSQL & " ORDER BY newPrio"
		
		ADOCon.Open()
		' A static cursor with batch-optimistic locking lets the caller edit rows offline and
		' write them back later through UpdateRecordset.
		rs.Open(strSQL, ADOCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockBatchOptimistic)
		rs.ActiveConnection = Nothing
		ADOCon.Close()
		' The caller gets a clone, which keeps the rows and the lock type, so the local recordset
		' can be closed here.
		GetData = rs.Clone(ADODB.LockTypeEnum.adLockUnspecified)
		rs.Close()
		rs = Nothing
		
		Exit Function
		
hErr: 
		If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
			rs.Close()
		End If
		rs = Nothing
		If ADOCon.State <> ADODB.ObjectStateEnum.adStateClosed Then
			ADOCon.Close()
		End If
		ClassError("DBPreDefText", "GetData", Err())
		
	End Function
	
	Public Function GetMaxPrio(ByRef lngCategoryID As Integer, ByRef lngEmployeeID As Integer, ByRef opEnumOwner As clsUOPreDefText.EnumOwner) As Short
		On Error GoTo hErr
		
		Dim rs As Recordset
		Dim strSQL As String
		
		rs = New Recordset
		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		
		' An owner value of 0 asks for the common texts, and any other value asks for the
		' employee's texts.
		If opEnumOwner = 0 Then
			strSQL = "SELECT MAX(Prio) AS MaxPrio FROM PreDefText WHERE Category = " & lngCategoryID & " AND Owner_ID = 0"
		Else
			strSQL = "SELECT MAX(Prio) AS MaxPrio FROM PreDefText WHERE Category = " & lngCategoryID & " AND Owner_ID = " & lngEmployeeID
		End If
		
		ADOCon.Open()
		rs.Open(strSQL, ADOCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockBatchOptimistic)
		rs.ActiveConnection = Nothing
		ADOCon.Close()
		
		If Not rs.EOF Then
			' MAX over no matching rows still returns one row holding null, so an empty category
			' gives 0. With priorities 2 and 5 the result is 5.
			If IsDBNull(rs.Fields("MaxPrio").Value) Then
				GetMaxPrio = 0
			Else
				GetMaxPrio = rs.Fields("MaxPrio").Value
			End If
		End If
		
		rs.Close()
		rs = Nothing
		
		Exit Function
		
hErr: 
		If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
			rs.Close()
		End If
		rs = Nothing
		If ADOCon.State <> ADODB.ObjectStateEnum.adStateClosed Then
			ADOCon.Close()
		End If
		ClassError("DBPreDefText", "GetMaxPrio", Err())
		
	End Function
End Class
