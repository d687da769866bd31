' Holds the program-wide settings other modules read, such as Silent, OpusLang, ActiveUserID and
' ConnectionStringClassic, together with fixed code numbers and null-to-default helpers.
' AutoReadFileInBackground reads a file for the message service. It silences error dialogs, makes
' sure the settings carry a message service user ID, calls ReadFile, and renames the file
' afterwards when the result allows. The user ID comes from GetID; when that finds none,
' CreateUser inserts the user and reads the ID back. WriteAuditLogForMessageService records a read
' through the shared sqlExecute.
#Region "Imports"

Imports ADODB
Imports System.Reflection
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Enums

#End Region

Module modGeneral

#Region "Constants"

    Public Const LOCALE_SLONGDATE As Integer = &H20
    Public Const LOCALE_SSHORTDATE As Integer = &H1F
    Public Const LOCALE_SMONDECIMALSEP As Integer = &H16
    ' Bruker
    Public Const oKodeGebyr As Short = 2500
    Public Const oKodeAvrunding As Short = 2600
    Public Const oKodeDiverse As Short = 24100
    Public Const oKodeSalg As Short = 25200
    Public Const oKodeTekniker As Short = 27500
    Public Const oKodeTVRSluttRakning As Short = 32000
    Public Const oKodeTVRDelRakning As Short = 32001
    Public Const oKodeAnnenBetalerAvs As Short = 32003
    Public Const oKodeAnnenBetalerMot As Short = 32004

    Public Const oKodeFaktura As Short = 22000

    Public Const oKodeInnbetKontant As Short = 2000
    Public Const oKodeInnbetKort As Short = 2100
    Public Const oKodeInnbetBank As Short = 2200
    Public Const oKodeInnbetPost As Short = 2300
    Public Const oKodeHonRed As Short = 3000
    Public Const oKodeSFUIncrease As Short = 2450
    Public Const oKodeRabatt As Short = 3400
    Public Const oKodeAdminFee As Short = 2700

    Public Const oKodeMoms As Short = 7500
    Public Const oKodeMomsHog As Short = 7501

#End Region

#Region "Public Variables"

    ''' <summary>
    ''' When True, the AdoCon getter skips its error dialog. AutoReadFileInBackground sets it only
    ''' around its ReadFile call.
    ''' </summary>
    Public Silent As Boolean = False
    ''' <summary>
    ''' Values 0 to 4 pick a fixed currency text in GetCurrencyString; any other value uses the
    ''' Windows locale symbol.
    ''' </summary>
    Public OpusLang As Integer = 0
    Public NumberOfWarnings As Integer

    'Name of autoreader-service (message-service), shown in audit logging.
    Public AutoReadServiceName As String

    'Is used only in one place in clsParseFileInside
    Public ActiveUserID As Integer
    Public IsMessageService As Boolean = False
    Public BackgroundMode As Boolean    'true means auto reader runs from message service

#End Region
    ''' <summary>
    ''' Must hold a connection string before the shared ADODB connection is first used.
    ''' SetConnection appends Persist Security Info to it and sets the provider separately.
    ''' </summary>
    Public ConnectionStringClassic As String

#Region " IfNull functions"

    ''' <summary>
    ''' Unlike the IkkeNull helpers, these catch nothing, so a conversion error reaches the caller.
    ''' Only DBNull is mapped to the default.
    ''' </summary>
    Public Function IfNullBool(ByRef Felt As Object) As Boolean
        If Not IsDBNull(Felt) Then Return CBool(Felt) Else Return False
    End Function

    Public Function IfNullString(ByRef Felt As Object) As String
        If Not IsDBNull(Felt) Then Return CStr(Felt) Else Return ""
    End Function

    Public Function IfNullDouble(ByRef Felt As Object) As Double
        If Not IsDBNull(Felt) Then Return CDbl(Felt) Else Return 0
    End Function

#End Region
    Private Function CanRenameFile(ByVal result As Integer) As Boolean
        Dim rVal As Boolean
        ' Only Ok and OkWithWarning let the file be renamed; any other status leaves the file
        ' under its current name.
        rVal = (result = AutoReadStatusType.Ok OrElse result = AutoReadStatusType.OkWithWarning)
        Return rVal
    End Function

    'Method suports reading files in message service
    'when processing is done in "AutoReadBO" BO layer
    Public Sub AutoReadFileInBackground(ByVal fileName As String, ByVal serviceName As String, ByRef remitFile As RemitFile, ByVal autoReadSettings As clsUOAutoReader.AutoReadSettings)
        Dim result As Integer
        Dim newScannedFile As Object = Nothing
        Dim tmpInterestInvoiceList As clsUOAutoReader.InterestInvoice2() = Nothing
        Dim newRemitLines As Integer

        AutoReadServiceName = serviceName.Trim
        Silent = True

        ' A value of -1 means no user was given. The found or created message service ID is then
        ' stored in the settings handed to ReadFile, not in the module-level ActiveUserID.
        If autoReadSettings.ActiveUserID = -1 Then autoReadSettings.ActiveUserID = GetMessageServiceUserID()

        'callling old code in AutoReader, to keep old code and database data as is.
        result = ReadFile(fileName, newScannedFile, newRemitLines, tmpInterestInvoiceList, autoReadSettings, remitFile, Nothing, 0)
        Silent = False

        ' Empty or whitespace file names are never renamed, whatever ReadFile returned.
        If (Not String.IsNullOrWhiteSpace(fileName)) Then
            'rename file so it won't be read again
            If CanRenameFile(result) Then
                RenameFile(fileName)
            End If
        End If
    End Sub

    Public Sub WriteAuditLogForMessageService(ByVal fileNumber As String)
        Dim sbSql As String = "INSERT INTO Audit (TimeStamp, ClientID, SessionID, LoginID, TypeID, EventID, SeverityID, Comment, WorkerID, CompanyID, PatientID, TableID, RecordID, CodeID) " & _
                           "VALUES (GETDATE(), -1, -1, {0}, 3, 9700, 2, '{1}', -1, -1, -1, 0, -1, -1)"
        ' Only the comment text is escaped, by doubling single quotes. The module-level
        ' ActiveUserID is written as the LoginID, and the other columns take fixed values.
        Dim sbSQLComplete As String = String.Format(sbSql, ActiveUserID, ("Reading OCR file no " & fileNumber).Replace("'", "''"))
        Dim sql As String = sbSQLComplete.ToString
        Dim x As Integer = Nothing

        sqlExecute(sql, x)
    End Sub

    Private Function GetMessageServiceUserID() As Integer
        Dim id As Integer = GetID()
        ' GetID yields 0 both when no such user exists and when the query fails. In both cases
        ' sqlGet returns an empty string, which IkkeNullInteger turns into 0.
        If id = 0 Then id = CreateUser()
        Return id
    End Function

    Private Function GetID() As Integer
        Return IkkeNullInteger(sqlGet("SELECT UserId FROM [User] WHERE [Username] = 'Message Service' AND ShortName = 'MsgSer'"))
    End Function

    Private Function CreateUser() As Integer
        Dim rsSQL As Recordset

        Dim _sbSQL As System.Text.StringBuilder = New System.Text.StringBuilder
        ' The COUNT check inside the batch keeps a repeated call from inserting a second user.
        _sbSQL.AppendLine("IF (SELECT COUNT(*) FROM [User] WHERE [Username] = 'Message Service' AND ShortName = 'MsgSer') = 0 ")
        _sbSQL.AppendLine("BEGIN ")
        _sbSQL.AppendLine("	INSERT INTO [User] (Username, FullName, ShortName, Description, IsOnlineBooking) VALUES ('Message Service', 'Message Service', 'MsgSer', 'User used for Message Service logging', 1) ")
        _sbSQL.AppendLine("END")

        Dim _id As Integer

        _id = -1


        rsSQL = New ADODB.Recordset

        ' Errors from these two Execute calls are not caught and pass to the caller.
        AdoCon.Execute(_sbSQL.ToString)

        rsSQL = AdoCon.Execute("SELECT UserId FROM [User] WHERE [Username] = 'Message Service' AND ShortName = 'MsgSer'")
        ' _id stays -1 when the user query returns no rows.
        If Not (rsSQL.EOF And rsSQL.BOF) Then _id = CInt(rsSQL.Fields(0).Value)
        rsSQL.Close()
        rsSQL = Nothing

        Return _id
    End Function

End Module
