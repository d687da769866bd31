' Keeps one lazily created ADODB connection to SQL Server for the whole module and runs SQL
' through it, and also looks up resource strings. The AdoCon getter builds the connection on first
' use from ConnectionStringClassic, reopens it when it is closed, and replaces it when it reports
' errors. sqlExecute and sqlGet both go through that getter. On failure they show each ADODB error
' through DisplayErrorMessage unless bErrorHandler is False, and they return False or an empty
' string instead of raising. LoadResString and LoadResString2 share one ResourceManager, created
' on the first call to either.
#Region "Imports"

Imports ADODB
Imports System.Resources
Imports System.IO
Imports System.Reflection
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Enums

#End Region

Module UpgradeSupport

#Region "Variables"

    ''' <summary>
    ''' Shared by every caller. Only the AdoCon getter and SetConnection create or replace it, and
    ''' SetConnection leaves it Nothing after a failed open.
    ''' </summary>
    Dim _adoCon As ADODB.Connection
    Private _resources As ResourceManager

#End Region

#Region "Properties"

    Public Property AdoCon() As ADODB.Connection
        Get
            'Sjekk tilkoblingen
            If IsNothing(_adoCon) Then
                _adoCon = New ADODB.Connection
                SetConnection()

            Else
                ' A closed connection is reopened with its existing settings. An open one is
                ' rebuilt only when its Errors collection is not empty and the first error number
                ' differs from &H40EC9; that error number keeps the current connection.
                Select Case _adoCon.State
                    Case ADODB.ObjectStateEnum.adStateClosed
                        _adoCon.Open()
                    Case Else
                        If _adoCon.Errors.Count > 0 Then
                            'New instance needed
                            If Not _adoCon.Errors(0).Number = &H40EC9 Then
                                ' Silent suppresses only the dialog; the trace line and the
                                ' reconnect still happen.
                                If Not Silent Then _
                                    DisplayErrorMessage("The following error has occured : " & vbNewLine & vbNewLine & _adoCon.Errors(0).Description & vbNewLine & vbNewLine _
                                    & "The database connection will be restored", False, AutoReadStatusType.Failed)
                                System.Diagnostics.Trace.Write("AdoCon Restored ERROR: " & _adoCon.Errors(0).Description)
                                _adoCon = New ADODB.Connection
                                SetConnection()
                            End If
                        End If
                End Select
            End If
            Return _adoCon
        End Get
        Set(ByVal value As ADODB.Connection)
            _adoCon = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Client-side cursors and a five-minute command timeout apply to every statement on the shared
    ''' connection. A failed open clears the field and rethrows, so the next AdoCon read starts over
    ''' with a new connection.
    ''' </summary>
    Private Sub SetConnection()
        Try
            _adoCon.Provider = "sqloledb"
            _adoCon.ConnectionString = ConnectionStringClassic & ";Persist Security Info=True"
            _adoCon.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            _adoCon.CommandTimeout = 5 * 60
            _adoCon.Open()
        Catch ex As Exception
            _adoCon = Nothing
            Throw ex
        Finally

        End Try
    End Sub

#Region "Execute SQL"

    ''' <summary>
    ''' lRecAf receives the affected row count from Execute. Any error is swallowed and reported
    ''' only as a False result.
    ''' </summary>
    Public Function sqlExecute(ByVal strSQL As String, Optional ByRef lRecAf As Integer = 0, Optional ByVal bErrorHandler As Boolean = True) As Boolean
        On Error GoTo Feil
        AdoCon.Execute(strSQL, lRecAf)
        Return True
        Exit Function
Feil:
        If bErrorHandler Then
            ' If a failed reconnect cleared _adoCon, falling back to AdoCon tries to build a new
            ' connection just to read its errors.
            For Each objError As ADODB.Error In If(_adoCon, AdoCon).Errors
                DisplayErrorMessage(objError.Description & vbLf & objError.Number & vbLf & objError.SQLState, True, AutoReadStatusType.Failed)
            Next
        End If
        Err.Clear()
        Return False
    End Function

#End Region

#Region "Execute SQL and Get"

    ''' <summary>
    ''' Returns the first column of the first row, DBNull included, or an empty string for an empty
    ''' result or any error. When tmpADOCon is given, it replaces the shared connection for both the
    ''' query and the error report.
    ''' </summary>
    Public Function sqlGet(ByVal strSQL As String, Optional ByVal bErrorHandler As Boolean = True, Optional ByVal tmpADOCon As Connection = Nothing) As Object
        Dim rsSQL As ADODB.Recordset
        On Error GoTo Feil
        If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
            rsSQL = AdoCon.Execute(strSQL)
        Else
            rsSQL = tmpADOCon.Execute(strSQL)
        End If
        ' EOF and BOF are both true only when the recordset has no rows.
        If Not (rsSQL.EOF And rsSQL.BOF) Then
            sqlGet = rsSQL.Fields(0).Value
        Else
            sqlGet = ""
        End If
        rsSQL.Close()
        rsSQL = Nothing
        Exit Function
Feil:
        If bErrorHandler Then
            If Not IsReference(tmpADOCon) Or tmpADOCon Is Nothing Then
                For Each objError As ADODB.Error In If(_adoCon, AdoCon).Errors
                    DisplayErrorMessage(objError.Description & vbLf & objError.Number & vbLf & objError.SQLState, True, AutoReadStatusType.Failed)
                Next
            Else
                For Each objError As ADODB.Error In tmpADOCon.Errors
                    DisplayErrorMessage(objError.Description & vbLf & objError.Number & vbLf & objError.SQLState, True, AutoReadStatusType.Failed)
                Next
            End If
        End If
        Err.Clear()
        sqlGet = ""
    End Function

#End Region

#Region "OpusMethods and Fuctions and Others"

    Function LoadResString2(ByVal resStr As String) As String
        ' Switched from using LoadResString2 to using resource files
        ' Use resource files rather than compiled DLL's for VB OPUS
        ' To make translation easier for OpusHelp customer interface

        Try
            If IsNothing(_resources) Then
                Dim strBaseName As String
                Dim a As Assembly = System.Reflection.Assembly.GetExecutingAssembly()
                strBaseName = a.GetName().Name + ".ProjectResources" ' name of .resx file
                _resources = New ResourceManager(strBaseName, a)
            End If
            Return _resources.GetString(resStr)
        Catch
            Return ""
        End Try
    End Function

    Function LoadResString(ByVal resNo As Integer) As String
        Try
            If IsNothing(_resources) Then
                Dim strBaseName As String
                Dim a As Assembly = System.Reflection.Assembly.GetExecutingAssembly()
                strBaseName = a.GetName().Name + ".ProjectResources" ' name of .resx file
                _resources = New ResourceManager(strBaseName, a)
            End If
            ' Keys are "str" plus the number, so 105 looks up str105. A key missing from the
            ' resources gives Nothing, while an exception gives an empty string.
            Return _resources.GetString("str" + resNo.ToString)
        Catch
            Return ""
        End Try
    End Function

    Public ReadOnly Property GLBDateFormat() As String
        Get
            Return System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        End Get
    End Property

    Public Sub VisErr(ByVal text As String)
        DisplayErrorMessage(text, True, AutoReadStatusType.Failed)
    End Sub

    Public Sub VisErr(ByVal ex As Exception, ByVal text As String)
        ' The exception text is appended directly after text, with no separator.
        DisplayErrorMessage(text & ex.ToString, True, AutoReadStatusType.Failed)
    End Sub

    Public Function IsForm(ByVal form As Object) As Boolean
        ' Returns True for any non-Nothing object; the type is not checked.
        If Not form Is Nothing Then Return True Else Return False
    End Function

#End Region

End Module
