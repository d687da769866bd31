Imports System.Data.SqlClient
Imports OPUS.General

''' <summary>
''' The program's connection to SQL Server. Server, database, user, password and login type are
''' those of its LoginInfo, so the login window and the command line write the same values.
''' </summary>
Public Class Connection

    Public Enum ConnectionResult
        None
        Succeeded
        Failed
    End Enum

    Private ReadOnly _loginInfo As LoginInfo
    Private ReadOnly _mainSqlConnection As New SqlConnection()
    Private _isLoggedIn As Boolean = False

    Public Sub New(ByVal loginInfo As LoginInfo)
        _loginInfo = loginInfo
    End Sub

    Public ReadOnly Property LoginInfo() As LoginInfo
        Get
            Return _loginInfo
        End Get
    End Property

    Public Property ServerInstanceName() As String
        Get
            Return _loginInfo.ServerInstanceName
        End Get
        Set(ByVal value As String)
            _loginInfo.ServerInstanceName = value
        End Set
    End Property

    Public Property DatabaseName() As String
        Get
            Return _loginInfo.DatabaseName
        End Get
        Set(ByVal value As String)
            _loginInfo.DatabaseName = value
        End Set
    End Property

    Public Property Username() As String
        Get
            Return _loginInfo.DbUserName
        End Get
        Set(ByVal value As String)
            _loginInfo.DbUserName = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _loginInfo.DbPassword
        End Get
        Set(ByVal value As String)
            _loginInfo.DbPassword = value
        End Set
    End Property

    Public Property WindowsLogin() As Boolean
        Get
            Return _loginInfo.IntegratedSecurity
        End Get
        Set(ByVal value As Boolean)
            _loginInfo.IntegratedSecurity = value
        End Set
    End Property

    ''' <summary>
    ''' The shared connection. While closed it takes the login's current connection string, so
    ''' the next Open uses what was set last.
    ''' </summary>
    Public ReadOnly Property MainSQLConnection() As SqlConnection
        Get
            If _mainSqlConnection.State = ConnectionState.Closed Then
                _mainSqlConnection.ConnectionString = _loginInfo.GetConnectionString()
            End If
            Return _mainSqlConnection
        End Get
    End Property

    ''' <summary>
    ''' True after the last Connect opened the connection.
    ''' </summary>
    Public ReadOnly Property IsLoggedIn() As Boolean
        Get
            Return _isLoggedIn
        End Get
    End Property

    ''' <summary>
    ''' True when the server accepts the login sa with a blank password.
    ''' </summary>
    Public ReadOnly Property HasSaBlankPwd() As Boolean
        Get
            Dim builder As New SqlConnectionStringBuilder(_loginInfo.GetConnectionString("master"))
            builder.IntegratedSecurity = False
            builder.UserID = "sa"
            builder.Password = ""
            builder.Pooling = False
            Using sqlConnection As New SqlConnection(builder.ConnectionString)
                Try
                    sqlConnection.Open()
                    Return True
                Catch ex As SqlException
                    Trace.WriteLine(String.Format("Exception: {0} ({1})", ex.Message, ex.Number))
                    Return False
                End Try
            End Using
        End Get
    End Property

    ''' <summary>
    ''' Opens the shared connection with the login. A refused login or an unreachable server
    ''' throws the SqlException to the caller.
    ''' </summary>
    Public Function Connect() As ConnectionResult
        _isLoggedIn = False
        If _mainSqlConnection.State <> ConnectionState.Closed Then _mainSqlConnection.Close()
        MainSQLConnection.Open()
        _isLoggedIn = (_mainSqlConnection.State = ConnectionState.Open)
        Return If(_isLoggedIn, ConnectionResult.Succeeded, ConnectionResult.Failed)
    End Function

End Class
