Imports System.Text
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports ADODB
Imports OPUS.[Global]
Imports OPUS.UI.General
Imports OPUS.BusinessLogic


Friend Module modODBC

    ''' <summary>
    ''' Holds the percent sign, which SQL Server treats as the LIKE wildcard for any run of
    ''' characters.
    ''' </summary>
    Public wC As String = "%"
    Public GlbNoAutoIncrement As Boolean

    'Utfører SQL setninger og returnerer TRUE/FALSE
    'Tar imot reff til variabel som oppdateres med
    'antall påvirkede rader
    Function sqlExecute(strSQL As String, Optional ByRef lRecAf As Integer = 0, Optional ByVal bErrorHandler As Boolean = True) As Boolean
        On Error GoTo RunTimeError
        ' ADO writes the number of affected rows into lRecAf through the ByRef argument; any
        ' failure jumps to RunTimeError and the function returns False.
        AdoCon.Execute(strSQL, lRecAf)
        sqlExecute = True
        Exit Function
RunTimeError:
        If bErrorHandler = True Then
            Dim iCount As Short
            ' One failed statement can leave several provider errors in the shared connection's
            ' Errors collection; each is shown with its description, native number and SQLState on
            ' separate lines. If the failure did not come from the provider, the collection may be
            ' empty and nothing is shown.
            For iCount = 0 To AdoCon.Errors.Count - 1
                Call UserMessage.ShowError(AdoCon.Errors.Item(iCount).Description & vbLf & AdoCon.Errors.Item(iCount).Number & vbLf & AdoCon.Errors.Item(iCount).SQLState)
            Next iCount
        End If
        ' Clears the error so it does not reach the caller, who learns of the failure only through
        ' the False result.
        Err.Clear()
        sqlExecute = False

    End Function

    'Slår opp en SQL setning og returnerer entydig string.
    Function sqlGetString(strSQL As String, Optional ByVal bErrorHandler As Boolean = True, Optional ByVal tmpADOCon As ADODB.Connection = Nothing) As String
        On Error GoTo RunTimeError
        Dim oRs As ADODB.Recordset
        ' Falls back to the module-level AdoCon when no connection is passed; because tmpADOCon is
        ' reassigned here, the error handler below reads the Errors collection of the connection
        ' that was actually used.
        If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then tmpADOCon = AdoCon
        oRs = tmpADOCon.Execute(strSQL)
        ' EOF and BOF both true means the result has no rows. Only the first column of the first
        ' row is read, and a missing row gives "", so callers cannot tell it apart from an empty
        ' value.
        If Not (oRs.EOF And oRs.BOF) Then sqlGetString = oRs.Fields(0).Value & vbNullString Else sqlGetString = ""

        oRs.Close()
        oRs = Nothing
        Exit Function
RunTimeError:
        If bErrorHandler Then
            Dim iCount As Short
            For iCount = 0 To tmpADOCon.Errors.Count - 1
                Call UserMessage.ShowError(tmpADOCon.Errors.Item(iCount).Description & vbLf & tmpADOCon.Errors.Item(iCount).Number & vbLf & tmpADOCon.Errors.Item(iCount).SQLState)
            Next iCount
        End If
        Err.Clear()
        ' A failed query also yields "", the same as an empty result.
        sqlGetString = ""

    End Function

    'Slår opp en SQL setning og returnerer entydig felt.
    'Kan returnere alle feltverdier som DB støtter
    '- hvis bErrorHandler er false viste ikke feil meldinger på skjermen.
    Function sqlGet(strSQL As String, Optional ByVal bErrorHandler As Boolean = True, Optional ByVal tmpADOCon As ADODB.Connection = Nothing) As Object
        On Error GoTo RunTimeError
        Dim iCount As Short
        Dim oRs As ADODB.Recordset
        ' Unlike sqlGetString, tmpADOCon is left unchanged, so the error handler repeats the same
        ' test to choose which connection's Errors collection to report.
        If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
            oRs = AdoCon.Execute(strSQL)
        Else
            oRs = tmpADOCon.Execute(strSQL)
        End If

        If Not (oRs.EOF And oRs.BOF) Then
            ' Returns the raw field value, so its type follows the column and may be DBNull; an
            ' empty result returns "" (a string), not a number.
            sqlGet = oRs.Fields(0).Value
        Else
            sqlGet = ""
        End If
        oRs.Close()
        oRs = Nothing
        Exit Function
RunTimeError:
        If bErrorHandler Then
            If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
                For iCount = 0 To AdoCon.Errors.Count - 1
                    Call UserMessage.ShowError(AdoCon.Errors.Item(iCount).Description & vbLf & AdoCon.Errors.Item(iCount).Number & vbLf & AdoCon.Errors.Item(iCount).SQLState)
                Next iCount
            Else
                For iCount = 0 To tmpADOCon.Errors.Count - 1
                    Call UserMessage.ShowError(tmpADOCon.Errors.Item(iCount).Description & vbLf & tmpADOCon.Errors.Item(iCount).Number & vbLf & tmpADOCon.Errors.Item(iCount).SQLState)
                Next iCount
            End If
        End If
        Err.Clear()
        sqlGet = ""
    End Function

    ''' <summary>
    ''' Returns the recordset still open and positioned on its first row; the caller owns it and
    ''' must close it. On failure the result is Nothing, whether or not errors were shown.
    ''' </summary>
    Function sqlGetRS(strSQL As String, Optional ByVal bErrorHandler As Boolean = True, Optional ByVal tmpADOCon As ADODB.Connection = Nothing) As ADODB.Recordset
        On Error GoTo RunTimeError
        Dim iCount As Short
        If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
            Return AdoCon.Execute(strSQL)
        Else
            Return tmpADOCon.Execute(strSQL)
        End If
RunTimeError:
        If bErrorHandler Then
            If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
                For iCount = 0 To AdoCon.Errors.Count - 1
                    Call UserMessage.ShowError(AdoCon.Errors.Item(iCount).Description & vbLf & AdoCon.Errors.Item(iCount).Number & vbLf & AdoCon.Errors.Item(iCount).SQLState)
                Next iCount
            Else
                For iCount = 0 To tmpADOCon.Errors.Count - 1
                    Call UserMessage.ShowError(tmpADOCon.Errors.Item(iCount).Description & vbLf & tmpADOCon.Errors.Item(iCount).Number & vbLf & tmpADOCon.Errors.Item(iCount).SQLState)
                Next iCount
            End If
        End If
        Err.Clear()
        Return Nothing
    End Function

    'Liknende som sqlGet men vil alltid returnere et Tall-formatert objekt
    'Kreves for å åndtere koden "iDokID = sqlGetNumber(iDokID & iDRev & "|" & iDokNR, -1)"
    Function sqlGetNumber(strSQL As String, Optional ByVal bErrorHandler As Boolean = True, Optional ByVal tmpADOCon As ADODB.Connection = Nothing) As Object
        ' Works like sqlGet but returns 0 instead of "" for an empty result or a failure, so
        ' callers can do arithmetic on it; a NULL first field still comes back as DBNull.
        On Error GoTo RunTimeError
        Dim iCount As Short
        Dim oRs As ADODB.Recordset
        If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then tmpADOCon = AdoCon
        oRs = tmpADOCon.Execute(strSQL)
        If Not (oRs.EOF And oRs.BOF) Then
            sqlGetNumber = oRs.Fields(0).Value
        Else
            sqlGetNumber = 0
        End If
        oRs.Close()
        oRs = Nothing
        Exit Function
RunTimeError:
        If bErrorHandler Then
            For iCount = 0 To tmpADOCon.Errors.Count - 1
                Call UserMessage.ShowError(tmpADOCon.Errors.Item(iCount).Description & vbLf & tmpADOCon.Errors.Item(iCount).Number & vbLf & tmpADOCon.Errors.Item(iCount).SQLState)
            Next iCount
        End If
        Err.Clear()
        sqlGetNumber = 0

    End Function

    ''' <summary>
    ''' Runs strSQL and the scope_identity select as one batch, so for an INSERT the identity of the
    ''' row it created comes back. If strSQL itself returns rows, ExecuteScalar yields its first
    ''' value instead. If nothing was inserted, the CAST gives NULL, assigning DBNull to the Integer
    ''' throws, and the Catch returns 0. Every exception ends in 0 with no message.
    ''' </summary>
    Function sqlGetNumber2(ByVal strSQL As String) As Integer
        Dim retval As Integer = 0
        Try
            Dim sql As New StringBuilder
            sql.AppendLine(strSQL)
            sql.AppendLine("; SELECT CAST(scope_identity() AS int);")

            ' Opens its own SqlConnection rather than using AdoCon, so the statement runs outside
            ' anything open on the ADO connection.
            Dim conStr = OpusGlobal.Instance.LoginInfo.GetConnectionString
            Using myConnection As New SqlConnection(conStr)
            myConnection.Open()
            Dim myCommand As New SqlCommand
            myCommand = myConnection.CreateCommand
            myCommand.CommandType = CommandType.Text
            myCommand.CommandText = sql.ToString()
            retval = myCommand.ExecuteScalar()
            myCommand.Dispose()
            End Using
        Catch ex As Exception
            retval = 0
        End Try
        Return retval
    End Function

    Sub DebugPrintObjProperties(ByVal obj As Object)
        Dim iCount As Short
        For iCount = 0 To obj.Properties.Count - 1
        Next iCount
    End Sub

    Sub DebugPrintFields(ByVal rs As ADODB.Recordset)
        Dim iCount As Short
        If Not (rs.EOF And rs.BOF) Then

            For iCount = 0 To rs.Fields.Count - 1
                ' Moves a recordset sitting before the first row forward, or one past the end back
                ' to the first row, so the caller's cursor position can change.
                If rs.BOF Then
                    rs.MoveNext()
                ElseIf rs.EOF Then
                    rs.MoveFirst()
                End If

                If Not IsDBNull(rs.Fields.Item(iCount).Value) Then
                End If
            Next iCount

        End If
    End Sub

    ''' <summary>
    ''' Truncates to length characters (0 means no limit) before quoting, then returns a quoted,
    ''' escaped literal or the unquoted word NULL for Nothing, empty or whitespace-only text.
    ''' Example: ("O'Neil", 3) gives "O'N", which becomes 'O''N'. Truncating first means a doubled
    ''' quote is never split.
    ''' </summary>
    Function EmptyToSqlNull(ByVal value As String, Optional ByVal length As Integer = 0) As String
        If Not length = 0 Then
            value = Left(value, length)
        End If
        If Not String.IsNullOrWhiteSpace(value) Then
            Return "'" & SQLFix(value) & "'"
        Else
            Return "NULL"
        End If
    End Function


    ''' <summary>
    ''' Example: a'b|c becomes a''b' &amp; Chr(124) &amp; 'c, so each pipe character splits the
    ''' surrounding quoted literal into an expression.
    ''' </summary>
    Public Function SQLFix(ByVal sSQL As String) As String
        'Tar vekk ' tegn og erstatter de med ''
        'og erstatter | tegnet med Chr(124) [sjekk VFP dokumentasjon for setningsdanning]
        SQLFix = Replace(Replace(sSQL, "'", "''"), "|", "' & Chr(124) & '")

    End Function

    ''' <summary>
    ''' Any failing statement is skipped because of On Error Resume Next, so errors such as lacking
    ''' access to msdb do not stop the method.
    ''' </summary>
    Function CheckBackup() As Integer
        On Error Resume Next
        Dim rsBackup As New ADODB.Recordset
        Dim bError As Boolean
        Dim strSQL As String
        ' The window runs from three days before today to tomorrow, e.g. today on the 10th gives
        ' the 7th to the 11th. The database name comes from the connection's Initial Catalog, so
        ' only backups of the connected database count.
        strSQL = "SELECT backup_finish_date as backupdate" & " FROM msdb.dbo.backupset " & "WHERE backup_finish_date BETWEEN " & DataKonv.sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, -3, Today()), False, "") & " AND " & DataKonv.sqlDato(DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, Today()), False, "") & " AND database_name = '" & AdoCon.Properties.Item("Initial Catalog").Value & "'"

        'Setter bare backup til Ok hvis den har kjørt siste 4 dager..
        rsBackup.Open(strSQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' Only the first returned row is checked; no rows, or a NULL date in that row, raises the
        ' warning.
        If (Not rsBackup.EOF) Then
            If (IsDBNull(rsBackup.Fields.Item("backupdate").Value)) Then
                bError = True
            End If
        Else
            bError = True
        End If
        rsBackup.Close()
        rsBackup = Nothing
        If (bError = True) Then
            Call UserMessage.ShowWarning(LoadResString(7488) & vbNewLine & LoadResString(7489))
        End If

    End Function
End Module
