' Parses a command line of slash switches and runs database setup and creation work for each one.
' RunCommandLine loops until the command string is empty. On each pass GetCommand cuts one
' recognised switch out of the string (it is passed ByRef) and returns a keyword, and the Select
' Case acts on that keyword. The Get*Command helpers write what they parse into the shared globals
' g_connection, g_DatabasePath, g_strBackupPath and g_bNoResponse, and into RunCommandLine's
' source variables. GetCommand tries the switches in a fixed priority order, so a connection
' switch is handled before any create switch wherever it appears.
Imports OPUS.DataAccess.DBManager
Imports OPUS.Data.DBTool
Imports OPUS.BusinessLogic
Imports OPUS.Constants
Module modCommand
    ''' <summary>
    ''' Character code 34 is the double quote. Each parameter is written as "name:value" inside
    ''' quotes, and the parsers look for the opening quote plus the name, then read up to the next
    ''' quote.
    ''' </summary>
    Private Const constAscSign As Integer = 34

    ''' <summary>
    ''' Runs every switch in strCommandLine in GetCommand's priority order. Collation and source
    ''' values found on one pass stay in these locals and are used on later passes.
    ''' </summary>
    Public Sub RunCommandLine(ByVal strCommandLine As String)
        Dim objDBTool As BOpusDatabaseTool
        Dim bProcessFailed As Boolean
        Dim strCommand As String = ""
        Dim lReturn As Integer
        Dim strCollation() As String
        Dim strDefaultCollationName As String = ""
        Dim strSourceDatabase As String
        Dim strMDBFile As String
        Dim strLDFFile As String

        strSourceDatabase = ""
        strMDBFile = ""
        strLDFFile = ""
        lReturn = 0
        ' A single tool instance serves the whole loop. The login it uses is refreshed on each
        ' pass, and SetLogin is called again for the connection and auto switches.
        objDBTool = New BOpusDatabaseTool(g_connection.LoginInfo)

        ' The loop ends only when the string becomes empty. That happens when every switch has
        ' been cut out, when auto clears it, or when Case Else clears it after unrecognised text.
        Do While strCommandLine.Length <> 0
            bProcessFailed = False

            ' Besides returning the keyword, this call shortens strCommandLine and may overwrite
            ' the globals and the three source variables.
            strCommand = GetCommand(strCommandLine, strSourceDatabase, strMDBFile, strLDFFile)
            ' The helpers write only to g_connection's own properties. These assignments push the
            ' values into LoginInfo, whose DatabaseName the CreateDatabase calls below read, so
            ' they must come after GetCommand.
            g_connection.LoginInfo.ServerInstanceName = g_connection.ServerInstanceName
            g_connection.LoginInfo.DatabaseName = g_connection.DatabaseName
            g_connection.LoginInfo.DbUserName = g_connection.Username
            g_connection.LoginInfo.DbPassword = g_connection.Password
            g_connection.LoginInfo.IntegratedSecurity = g_connection.WindowsLogin

            Select Case strCommand
                Case "connection"
                    ' When the server reports a blank sa password, the code connects with the
                    ' empty password and changes it. It then stores the new password in both
                    ' g_connection and LoginInfo so that later connects and SetLogin use it.
                    If g_connection.HasSaBlankPwd Then
                        g_connection.Password = ""
                        g_connection.Connect()
                        objDBTool.ChangePassword("sa", "", "<sa-password>")
                        g_connection.Password = "<sa-password>"
                        g_connection.LoginInfo.DbPassword = "<sa-password>"
                    End If
                    ' Only the server name and user name are passed for saving; the password is
                    ' not.
                    SaveLoginToRegistry(g_connection.ServerInstanceName, g_connection.Username)
                    objDBTool.SetLogin(g_connection.LoginInfo.ServerInstanceName, _
                                        g_connection.LoginInfo.DbUserName, _
                                        g_connection.LoginInfo.DbPassword, _
                                        g_connection.LoginInfo.IntegratedSecurity)
                    g_connection.Connect()
                    ' Fills strDefaultCollationName, which every later CreateDatabase call passes
                    ' on. If no connection or auto switch ran first, that argument stays an empty
                    ' string.
                    bProcessFailed = objDBTool.GetCollations(strCollation, strDefaultCollationName)
                    If Not bProcessFailed Then
                        strCommand = ""
                    End If
                ' Runs the same login setup as "connection" and then creates a database straight
                ' away. GetAutoCommand has already emptied strCommandLine, so the loop stops after
                ' this case.
                Case "auto"
                    If g_connection.HasSaBlankPwd Then
                        g_connection.Password = ""
                        g_connection.Connect()
                        objDBTool.ChangePassword("sa", "", "<sa-password>")
                        g_connection.Password = "<sa-password>"
                        g_connection.LoginInfo.DbPassword = "<sa-password>"
                    End If
                    SaveLoginToRegistry(g_connection.ServerInstanceName, g_connection.Username)
                    objDBTool.SetLogin(g_connection.LoginInfo.ServerInstanceName, _
                                        g_connection.LoginInfo.DbUserName, _
                                        g_connection.LoginInfo.DbPassword, _
                                        g_connection.LoginInfo.IntegratedSecurity)
                    g_connection.Connect()
                    objDBTool.GetCollations(strCollation, strDefaultCollationName)
                    ' Creates an empty Normal database using the name and path that GetAutoCommand
                    ' set. The last three arguments are blank because no source database or files
                    ' are used.
                    lReturn = objDBTool.CreateDatabase(BOpusDatabaseTool.DataBaseType.Opus, _
                                                    BOpusDatabaseTool.DBSourceType.Empty, _
                                                    DBOpusDatabaseTool.DBType.Normal, _
                                                    g_connection.LoginInfo.DatabaseName, _
                                                    g_DatabasePath, strDefaultCollationName, "", "", "")
                ' Makes the same call as "dbbu". The only difference is that GetDBCommand has
                ' already saved a backup path for "dbbu".
                Case "db"
                    lReturn = objDBTool.CreateDatabase(BOpusDatabaseTool.DataBaseType.Opus, _
                                                   BOpusDatabaseTool.DBSourceType.Empty, _
                                                   DBOpusDatabaseTool.DBType.Normal, _
                                                   g_connection.LoginInfo.DatabaseName, _
                                                   g_DatabasePath, strDefaultCollationName, "", "", "")
                Case "dbbu"
                    lReturn = objDBTool.CreateDatabase(BOpusDatabaseTool.DataBaseType.Opus, _
                                                  BOpusDatabaseTool.DBSourceType.Empty, _
                                                  DBOpusDatabaseTool.DBType.Normal, _
                                                  g_connection.LoginInfo.DatabaseName, _
                                                  g_DatabasePath, strDefaultCollationName, "", "", "")
                Case "dbtest"
                    ' A non-empty source database name selects a copy from that database.
                    ' Otherwise the File source type uses the MDF and LDF paths, which may
                    ' themselves be empty if none were given.
                    If Len(strSourceDatabase) > 0 Then
                        lReturn = objDBTool.CreateDatabase(BOpusDatabaseTool.DataBaseType.Opus, _
                                                  BOpusDatabaseTool.DBSourceType.Database, _
                                                  DBOpusDatabaseTool.DBType.Test, _
                                                  g_connection.LoginInfo.DatabaseName, _
                                                  g_DatabasePath, strDefaultCollationName, strSourceDatabase, strMDBFile, strLDFFile)
                    Else
                        lReturn = objDBTool.CreateDatabase(BOpusDatabaseTool.DataBaseType.Opus, _
                                                    BOpusDatabaseTool.DBSourceType.File, _
                                                    DBOpusDatabaseTool.DBType.Test, _
                                                    g_connection.LoginInfo.DatabaseName, _
                                                    g_DatabasePath, strDefaultCollationName, strSourceDatabase, strMDBFile, strLDFFile)
                    End If
                ' Follows the same source rule as "dbtest" but creates a Demo type database.
                Case "dbdemo"
                    If Len(strSourceDatabase) > 0 Then
                        lReturn = objDBTool.CreateDatabase(BOpusDatabaseTool.DataBaseType.Opus, _
                                                BOpusDatabaseTool.DBSourceType.Database, _
                                                DBOpusDatabaseTool.DBType.Demo, _
                                                g_connection.LoginInfo.DatabaseName, _
                                                g_DatabasePath, strDefaultCollationName, strSourceDatabase, strMDBFile, strLDFFile)
                    Else
                        lReturn = objDBTool.CreateDatabase(BOpusDatabaseTool.DataBaseType.Opus, _
                                                    BOpusDatabaseTool.DBSourceType.File, _
                                                    DBOpusDatabaseTool.DBType.Demo, _
                                                    g_connection.LoginInfo.DatabaseName, _
                                                    g_DatabasePath, strDefaultCollationName, strSourceDatabase, strMDBFile, strLDFFile)
                    End If
                ' Sets only the no-response flag; the loop then goes on with whatever text
                ' remains.
                Case "nr"
                    g_bNoResponse = True
                ' An empty keyword means nothing was cut out of the string on this pass. Clearing
                ' the string here stops the loop from spinning forever on unrecognised text.
                Case Else
                    strCommandLine = ""
            End Select
        Loop

        objDBTool = Nothing
    End Sub

    ''' <summary>
    ''' Returns one of "nr", "connection", "auto", "db", "dbbu", "dbtest", "dbdemo" or "". The first
    ''' helper that matches cuts its switch out of strCommand, and later helpers are not tried.
    ''' </summary>
    Private Function GetCommand(ByRef strCommand As String, _
                                ByRef strSourceDatabase As String, _
                                ByRef strMDBFile As String, _
                                ByRef strLDFFile As String) As String

        Dim strProcess As String = ""
        Dim strType As String

        ' /nr is checked first and returns at once, so a pass that finds it handles nothing else.
        If GetNrCommand(strCommand) Then
            GetCommand = "nr"
            Exit Function
        End If

        If GetConnectionCommand(strCommand) Then
            strProcess = "connection"
        Else
            If GetAutoCommand(strCommand) Then
                strProcess = "auto"
            Else
                strType = ""
                If GetDBCommand(strCommand, strType) Then
                    strProcess = strType
                Else
                    If GetDBTestCommand(strCommand, strType, strSourceDatabase, strMDBFile, strLDFFile) Then
                        strProcess = "dbtest"
                    Else
                        If GetDBDemoCommand(strCommand, strType, strSourceDatabase, strMDBFile, strLDFFile) Then
                            strProcess = "dbdemo"
                        Else
                            'wrong command
                            strProcess = ""
                        End If
                    End If
                End If
            End If
        End If

        GetCommand = strProcess
    End Function

    ''' <summary>
    ''' Cuts the "/nr" switch out of strCommand and returns True. If it is not present it returns
    ''' the default False and leaves the string unchanged.
    ''' </summary>
    Private Function GetNrCommand(ByRef strCommand As String) As Boolean
        Dim strProcess As String = ""
        Dim iPos As Integer = 0
        Dim objDBTool As BOpusDatabaseTool = Nothing

        strProcess = strCommand
        ' CompareMethod.Text makes the match ignore case, so "/NR" is found as well.
        iPos = InStr(1, strProcess, "/nr", CompareMethod.Text)
        If iPos > 0 Then
            ' Takes the text from the switch onward and ends it before the next "/". The search
            ' starts at 2 to skip the switch's own slash. For "/nr /db x" this gives the segment
            ' "/nr ", which is then removed.
            strProcess = Mid(strProcess, iPos, Len(strProcess))
            iPos = InStr(2, strProcess, "/", CompareMethod.Text)
            If iPos > 0 Then
                strProcess = Left(strProcess, iPos - 1)
            End If
            ' Replace removes every occurrence of the segment, not only the first one.
            strCommand = Replace(strCommand, strProcess, "")
            GetNrCommand = True
        End If
    End Function

    ''' <summary>
    ''' Parses "/connection" with quoted server, user and pwd values into g_connection and cuts the
    ''' segment out of strCommand.
    ''' </summary>
    Private Function GetConnectionCommand(ByRef strCommand As String) As Boolean
        Dim strProcess As String = ""
        Dim iPos As Integer = 0
        Dim objDBTool As BOpusDatabaseTool = Nothing

        strProcess = strCommand
        iPos = InStr(1, strProcess, "/connection", CompareMethod.Text)
        If iPos > 0 Then
            strProcess = Mid(strProcess, iPos, Len(strProcess))
            iPos = InStr(2, strProcess, "/", CompareMethod.Text)
            If iPos > 0 Then
                strProcess = Left(strProcess, iPos - 1)
            End If
            strCommand = Replace(strCommand, strProcess, "")

            ' The value starts 8 characters after the quote, which is the length of the quote plus
            ' "server:". For the segment /c "server:ab" the quote is at 4, the value starts at 12,
            ' the closing quote is at 14, and the length 14-4-8 gives "ab". A value cannot contain
            ' a quote.
            iPos = InStr(1, strProcess, Chr(constAscSign) & "server:", CompareMethod.Text)
            If iPos > 0 Then
                g_connection.ServerInstanceName = Mid(strProcess, iPos + 8, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 8)
            Else
                ' Without a server the whole command line is dropped and the function returns
                ' False. GetCommand then finds nothing, and RunCommandLine's Case Else ends the
                ' loop.
                strCommand = ""
                Exit Function
            End If
            iPos = InStr(1, strProcess, Chr(constAscSign) & "user:", CompareMethod.Text)
            If iPos > 0 Then
                ' The offset 6 is the length of the quote plus "user:". If the user is omitted it
                ' defaults to "sa".
                g_connection.Username = Mid(strProcess, iPos + 6, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 6)
            Else
                g_connection.Username = "sa"
            End If
            iPos = InStr(1, strProcess, Chr(constAscSign) & "pwd:", CompareMethod.Text)
            If iPos > 0 Then
                ' If pwd is omitted, the password already held in g_connection is kept.
                g_connection.Password = Mid(strProcess, iPos + 5, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 5)
            Else
            End If
            GetConnectionCommand = True
        End If
    End Function

    ''' <summary>
    ''' Recognises "/auto", fills in default settings for a complete unattended setup and consumes
    ''' the entire command line.
    ''' </summary>
    Private Function GetAutoCommand(ByRef strCommand As String) As Boolean
        Dim strProcess As String = ""
        Dim iPos As Integer = 0
        Dim objDBTool As BOpusDatabaseTool = Nothing

        strProcess = strCommand
        iPos = InStr(1, strProcess, "/auto", CompareMethod.Text)
        If iPos > 0 Then
            ' /nr is looked for anywhere in the line, because the line is discarded below.
            iPos = InStr(1, strProcess, "/nr", CompareMethod.Text)
            If iPos > 0 Then
                g_bNoResponse = True
            End If

            g_connection.DatabaseName = "Opus"
            g_DatabasePath = GetDefaultDataPath()
            g_strBackupPath = GetDefaultBackupPath()
            objDBTool = New BOpusDatabaseTool(g_connection.LoginInfo)

            ' The server comes from the saved OpusDatabaseTool/ODBC/Server setting. If that
            ' setting is missing, the default is this computer's name with the \OPUS instance.
            g_connection.ServerInstanceName = GetSetting("OpusDatabaseTool", "ODBC", "Server", OPUS.General.Functions.GetComputerName() & "\OPUS")
            g_connection.Username = "sa"
            g_connection.Password = "<sa-password>"
            ' Saves the default data and backup paths so that later runs start from the same
            ' values.
            SaveDefaultDataPath(g_DatabasePath)
            objDBTool = Nothing
            SaveDefaultBackupPath(g_strBackupPath)
            ' Clearing the string drops any other switches in the same line.
            strCommand = ""
            GetAutoCommand = True
        End If
    End Function

    ''' <summary>
    ''' Parses "/db" with optional dbname and dbpath values. It also consumes a separate "/bu"
    ''' switch, which turns the result into "dbbu".
    ''' </summary>
    Private Function GetDBCommand(ByRef strCommand As String, ByRef strType As String) As Boolean
        Dim strProcess As String = ""
        Dim iPos As Integer = 0
        Dim objDBTool As BOpusDatabaseTool = Nothing

        strProcess = strCommand
        ' The trailing space keeps "/dbtest" and "/dbdemo" from matching here. It also means a
        ' bare "/db" at the very end of the line is not recognised.
        iPos = InStr(1, strProcess, "/db ", CompareMethod.Text)
        If iPos > 0 Then
            strProcess = Mid(strProcess, iPos, Len(strProcess))
            iPos = InStr(2, strProcess, "/", CompareMethod.Text)
            If iPos > 0 Then
                strProcess = Left(strProcess, iPos - 1)
            End If
            strCommand = Replace(strCommand, strProcess, "")

            iPos = InStr(1, strProcess, Chr(constAscSign) & "dbname:", CompareMethod.Text)
            If iPos > 0 Then
                ' The offset 8 is the length of the quote plus "dbname:". If dbname is omitted the
                ' name defaults to "Opus".
                g_connection.DatabaseName = Mid(strProcess, iPos + 8, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 8)
            Else
                g_connection.DatabaseName = "Opus"
            End If
            iPos = InStr(1, strProcess, Chr(constAscSign) & "dbpath:", CompareMethod.Text)
            If iPos > 0 Then
                ' If dbpath is omitted, the saved default data path is used. Whichever path is
                ' chosen is saved as the new default.
                g_DatabasePath = Mid(strProcess, iPos + 8, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 8)
            Else
                g_DatabasePath = GetDefaultDataPath()
            End If
            objDBTool = New BOpusDatabaseTool(g_connection.LoginInfo)
            SaveDefaultDataPath(g_DatabasePath)
            objDBTool = Nothing

            ' Searches what is left of the line after the /db segment has been removed, and cuts
            ' out any /nr found there.
            strProcess = strCommand
            iPos = InStr(1, strProcess, "/nr", CompareMethod.Text)
            If iPos > 0 Then
                g_bNoResponse = True

                strProcess = Mid(strProcess, iPos, Len(strProcess))
                iPos = InStr(2, strProcess, "/", CompareMethod.Text)
                If iPos > 0 Then
                    strProcess = Left(strProcess, iPos - 1)
                End If
                strCommand = Replace(strCommand, strProcess, "")
            End If
            strProcess = strCommand
            ' /bu may sit anywhere in the remaining line. It is removed here so that it never
            ' reaches GetCommand as a switch of its own.
            iPos = InStr(1, strProcess, "/bu", CompareMethod.Text)
            If iPos > 0 Then
                strProcess = Mid(strProcess, iPos, Len(strProcess))
                iPos = InStr(2, strProcess, "/", CompareMethod.Text)
                If iPos > 0 Then
                    strProcess = Left(strProcess, iPos - 1)
                End If
                strCommand = Replace(strCommand, strProcess, "")

                iPos = InStr(1, strProcess, Chr(constAscSign) & "bupath:", CompareMethod.Text)
                If iPos > 0 Then
                    ' If bupath is omitted the default backup path is used. Either way the chosen
                    ' path is saved for later runs.
                    g_strBackupPath = Mid(strProcess, iPos + 8, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 8)
                Else
                    g_strBackupPath = GetDefaultBackupPath()
                End If
                SaveDefaultBackupPath(g_strBackupPath)
                strType = "dbbu"
            Else
                strType = "db"
            End If
            GetDBCommand = True
        End If
    End Function

    ''' <summary>
    ''' Parses "/dbtest" into the target name, path and source values, which RunCommandLine uses to
    ''' create a Test database.
    ''' </summary>
    Private Function GetDBTestCommand(ByRef strCommand As String, ByRef strType As String, ByRef strSourceDatabase As String, ByRef strMDBFile As String, ByRef strLDFFile As String) As Boolean
        Dim strProcess As String = ""
        Dim iPos As Integer = 0
        Dim objDBTool As BOpusDatabaseTool = Nothing

        strProcess = strCommand
        iPos = InStr(1, strProcess, "/dbtest", CompareMethod.Text)
        If iPos > 0 Then
            strProcess = Mid(strProcess, iPos, Len(strProcess))
            iPos = InStr(2, strProcess, "/", CompareMethod.Text)
            If iPos > 0 Then
                strProcess = Left(strProcess, iPos - 1)
            End If
            strCommand = Replace(strCommand, strProcess, "")

            iPos = InStr(1, strProcess, Chr(constAscSign) & "dbname:", CompareMethod.Text)
            If iPos > 0 Then
                g_connection.DatabaseName = Mid(strProcess, iPos + 8, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 8)
            Else
                g_connection.DatabaseName = "Opus"
            End If
            iPos = InStr(1, strProcess, Chr(constAscSign) & "dbpath:", CompareMethod.Text)
            If iPos > 0 Then
                g_DatabasePath = Mid(strProcess, iPos + 8, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 8)
            Else
                g_DatabasePath = GetDefaultDataPath()
            End If
            objDBTool = New BOpusDatabaseTool(g_connection.LoginInfo)
            SaveDefaultDataPath(g_DatabasePath)
            objDBTool = Nothing
            ' The offset 14 is the length of the quote plus "sourcedbname:". The value is written
            ' only when present, so a value from an earlier pass is kept otherwise.
            iPos = InStr(1, strProcess, Chr(constAscSign) & "sourcedbname:", CompareMethod.Text)
            If iPos > 0 Then
                strSourceDatabase = Mid(strProcess, iPos + 14, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 14)
            End If
            ' MDF and LDF paths are read only when no source database name is set, because a named
            ' source database takes precedence in RunCommandLine.
            If strSourceDatabase = "" Then
                iPos = InStr(1, strProcess, Chr(constAscSign) & "sourcemdbfile:", CompareMethod.Text)
                If iPos > 0 Then
                    ' The offset 15 is the length of the quote plus "sourcemdbfile:";
                    ' "sourceldffile:" below has the same length.
                    strMDBFile = Mid(strProcess, iPos + 15, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 15)
                End If
                iPos = InStr(1, strProcess, Chr(constAscSign) & "sourceldffile:", CompareMethod.Text)
                If iPos > 0 Then
                    strLDFFile = Mid(strProcess, iPos + 15, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 15)
                End If
            End If
            ' Checks the rest of the line for /nr, sets the no-response flag and cuts the switch
            ' out, just as GetDBCommand does.
            strProcess = strCommand
            iPos = InStr(1, strProcess, "/nr", CompareMethod.Text)
            If iPos > 0 Then
                g_bNoResponse = True

                strProcess = Mid(strProcess, iPos, Len(strProcess))
                iPos = InStr(2, strProcess, "/", CompareMethod.Text)
                If iPos > 0 Then
                    strProcess = Left(strProcess, iPos - 1)
                End If
                strCommand = Replace(strCommand, strProcess, "")
            End If
            strType = "dbtest"
            GetDBTestCommand = True
        End If
    End Function

    ''' <summary>
    ''' Parses "/dbdemo" in the same way as GetDBTestCommand, and RunCommandLine creates a Demo
    ''' database from the result.
    ''' </summary>
    Private Function GetDBDemoCommand(ByRef strCommand As String, ByRef strType As String, ByRef strSourceDatabase As String, ByRef strMDBFile As String, ByRef strLDFFile As String) As Boolean
        Dim strProcess As String = ""
        Dim iPos As Integer = 0
        Dim objDBTool As BOpusDatabaseTool = Nothing

        strProcess = strCommand
        iPos = InStr(1, strProcess, "/dbdemo", CompareMethod.Text)
        If iPos > 0 Then
            strProcess = Mid(strProcess, iPos, Len(strProcess))
            iPos = InStr(2, strProcess, "/", CompareMethod.Text)
            If iPos > 0 Then
                strProcess = Left(strProcess, iPos - 1)
            End If
            strCommand = Replace(strCommand, strProcess, "")

            iPos = InStr(1, strProcess, Chr(constAscSign) & "dbname:", CompareMethod.Text)
            If iPos > 0 Then
                g_connection.DatabaseName = Mid(strProcess, iPos + 8, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 8)
            Else
                g_connection.DatabaseName = "Opus"
            End If
            iPos = InStr(1, strProcess, Chr(constAscSign) & "dbpath:", CompareMethod.Text)
            If iPos > 0 Then
                g_DatabasePath = Mid(strProcess, iPos + 8, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 8)
            Else
                g_DatabasePath = GetDefaultDataPath()
            End If
            objDBTool = New BOpusDatabaseTool(g_connection.LoginInfo)
            SaveDefaultDataPath(g_DatabasePath)
            objDBTool = Nothing
            ' A source database name set here, or left over from an earlier pass, makes
            ' RunCommandLine copy from that database instead of from files.
            iPos = InStr(1, strProcess, Chr(constAscSign) & "sourcedbname:", CompareMethod.Text)
            If iPos > 0 Then
                strSourceDatabase = Mid(strProcess, iPos + 14, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 14)
            End If
            ' File paths are read only when there is no source database name.
            If strSourceDatabase = "" Then
                iPos = InStr(1, strProcess, Chr(constAscSign) & "sourcemdbfile:", CompareMethod.Text)
                If iPos > 0 Then
                    strMDBFile = Mid(strProcess, iPos + 15, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 15)
                End If
                iPos = InStr(1, strProcess, Chr(constAscSign) & "sourceldffile:", CompareMethod.Text)
                If iPos > 0 Then
                    strLDFFile = Mid(strProcess, iPos + 15, InStr(iPos + 1, strProcess, Chr(constAscSign), CompareMethod.Text) - iPos - 15)
                End If
            End If
            ' Handles a trailing /nr in the same way as the other create switches.
            strProcess = strCommand
            iPos = InStr(1, strProcess, "/nr", CompareMethod.Text)
            If iPos > 0 Then
                g_bNoResponse = True

                strProcess = Mid(strProcess, iPos, Len(strProcess))
                iPos = InStr(2, strProcess, "/", CompareMethod.Text)
                If iPos > 0 Then
                    strProcess = Left(strProcess, iPos - 1)
                End If
                strCommand = Replace(strCommand, strProcess, "")
            End If
            strType = "dbdemo"
            GetDBDemoCommand = True
        End If
    End Function
End Module
