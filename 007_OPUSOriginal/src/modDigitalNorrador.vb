Imports OPUS.BusinessLogic.DA
Imports OPUS.UI.General
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module modDigitalNorrador


#Region "Vars"
    Public Const XRAYLINKCOUNT As Short = 31

    ''' <summary>
    ''' Cached rows of the XRaySettings table for this computer, filled on first read of SettingDS.
    ''' Setting it to Nothing forces a fresh query. SaveDataSet does so after every save, and
    ''' RefreshXRaySettingsAfterLogin does so on a new login.
    ''' </summary>
    Private _settingDS As DataSet
    ''' <summary>
    ''' Key passed to Crypto.Blowfish.Decrypt to turn the stored Password of the IdxSectra and
    ''' IdxTrios links into the password handed to their helpers. A password stored with a different
    ''' key decrypts to a different string.
    ''' </summary>
    Private Const _opusChryptoKey As String = "<CRYPTO_KEY>"
    ''' <summary>
    ''' Created on first use by the OpusSetting property and shared by the group-setting properties
    ''' below.
    ''' </summary>
    Private _opusSetting As OPUS.Global.OpusSetting
    ''' <summary>
    ''' Setting group 7050. Item 1 holds the custom link name and item 2 the link IP, both used by
    ''' the custom and ImageBank XML files.
    ''' </summary>
    Private _xraySettings As OPUS.General.GroupSetting
    ''' <summary>
    ''' Setting group 15000. Item 1 holds a command path that ImportSettingsFromRegistry prefers
    ''' over the registry for the IdxDimaxis link.
    ''' </summary>
    Private _pmBrideSetting As OPUS.General.GroupSetting

    ''' <summary>
    ''' One entry per link index, filled by LoadGlbXRayLinks from the database or by
    ''' ImportSettingsFromRegistry from the registry. Entry 0 is the chosen default link, and its
    ''' Name decides through XRayLinkIndex which start routine StartNorrador runs for index 0. The
    ''' start routines read their own entry's Cmd, DB, ID, Stn and other fields from here, so the
    ''' array must be loaded before any link is started.
    ''' </summary>
    Public GlbXRayLink() As TImagingSystem

    ''' <summary>
    ''' XRayType values 29 and 30, the IdxV8BridgeXRay and IdxV8OnepixCloudAPI links. Their rows are
    ''' filtered out of every query here, SaveGlbXRayLinks skips them, and StartNorrador starts
    ''' nothing for them.
    ''' </summary>
    Public ExcludedXraySystems As New List(Of Integer) From {29, 30}
    ''' <summary>
    ''' Built once, when the module initialises, from the list above, and appended after the WHERE
    ''' conditions of each SELECT and DELETE here. Adding to the list later does not change this
    ''' text.
    ''' </summary>
    Private _sqlExcluded As String = "AND XRAYType NOT IN (" & String.Join(",", ExcludedXraySystems) & ")"

    ''' <summary>
    ''' One link's settings, matching the columns of an XRaySettings row one for one. Enabled and
    ''' Century are kept as text and compared against "True", while Hyphen, ManualStart and ADLogin
    ''' are Booleans.
    ''' </summary>
    Public Structure TImagingSystem
        Public Name As String
        Public Enabled As String
        Public Cmd As String
        Public DB As String
        Public ImgFormat As String
        Public ID As String
        Public Mode As String
        Public Stn As String
        Public Century As String
        Public Hyphen As Boolean
        Public ManualStart As Boolean
        Public Username As String
        Public Password As String
        Public ADLogin As Boolean
    End Structure

    Public Property SettingDS As DataSet
        Get
            ' Lookup order is: rows for this computer and the logged-in user, then rows for this
            ' computer with no user, and only when both are empty the old registry values. Rows
            ' come ordered by XRayType, without the excluded types.
            If _settingDS Is Nothing Then
                Dim _sqlparam As New List(Of SqlClient.SqlParameter)
                _sqlparam.Add(New SqlClient.SqlParameter("@Computer_ID", ComputerID))
                _sqlparam.Add(New SqlClient.SqlParameter("@User_ID", UserID))
                _settingDS = DatabaseFactory.ExecuteDataSet("SELECT * FROM XRaySettings WHERE Computer_ID = @Computer_ID AND User_ID = @User_ID " & _sqlExcluded & " ORDER BY XRayType", Nothing, _sqlparam, Nothing, 30, CommandType.Text)
                ' There are no user-specific rows, so the query falls back to the computer-wide
                ' ones shared by every user of this computer.
                If _settingDS.Tables(0).Rows.Count = 0 Then
                    _sqlparam = New List(Of SqlClient.SqlParameter)
                    _sqlparam.Add(New SqlClient.SqlParameter("@Computer_ID", ComputerID))
                    _settingDS = DatabaseFactory.ExecuteDataSet("SELECT * FROM XRaySettings WHERE Computer_ID = @Computer_ID AND (User_ID is null) " & _sqlExcluded & " ORDER BY XRayType", Nothing, _sqlparam, Nothing, 30, CommandType.Text)
                    ' There is nothing in the database for this computer at all. The import calls
                    ' SaveGlbXRayLinks, whose GetDataRow reads SettingDS again. Because _settingDS
                    ' is now the empty set and not Nothing, no new query runs, and the import adds
                    ' its rows to that set before SaveDataSet stores them and reloads.
                    If _settingDS.Tables(0).Rows.Count = 0 Then
                        ImportSettingsFromRegistry()
                    End If
                End If
            End If
            Return _settingDS
        End Get
        Set(value As DataSet)
            ' Lets callers replace the cache; Nothing makes the next read query again.
            _settingDS = value
        End Set
    End Property

    ''' <summary>
    ''' Both this ID and UserID are read from the shared OpusGlobal instance on every access, so
    ''' after a new login they follow the new computer and user.
    ''' </summary>
    Public ReadOnly Property ComputerID As Integer
        Get
            Return OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID
        End Get
    End Property

    Public ReadOnly Property UserID As Integer
        Get
            Return OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID
        End Get
    End Property

    ''' <summary>
    ''' Built with False on first read. The group properties below fetch and save their groups
    ''' through it.
    ''' </summary>
    Public Property OpusSetting As OPUS.Global.OpusSetting
        Get
            If _opusSetting Is Nothing Then
                _opusSetting = New OPUS.Global.OpusSetting(False)
            End If
            Return _opusSetting
        End Get
        Set(value As OPUS.Global.OpusSetting)
            _opusSetting = value
        End Set
    End Property

    'GroupSettings
    Private Property GlbXRaySettings As OPUS.General.GroupSetting
        Get
            ' Group 7050 is fetched when there is none yet or the cached group is empty, so a
            ' group that was empty at first read is requested again on each later read.
            If _xraySettings Is Nothing Then
                _xraySettings = OpusSetting.GetSettingGroup(7050)
            ElseIf DirectCast(_xraySettings, Hashtable).Count = 0 Then
                _xraySettings = OpusSetting.GetSettingGroup(7050)
            End If
            Return _xraySettings
        End Get
        Set(value As OPUS.General.GroupSetting)
            _xraySettings = value
        End Set
    End Property

    ''' <summary>
    ''' Custom link name, item 1 of group 7050. LoadGlbXRayLinks uses it as the display name, and
    ''' the custom XML file uses it as the link name.
    ''' </summary>
    Public Property GlbXRayLinkCustom As String
        Get
            Return GlbXRaySettings(1).ValueToString()
        End Get
        Set(value As String)
            ' The value is stored and the group saved only when the group already has at least two
            ' items. With fewer items the assignment is dropped, which is what happens to the
            ' registry import when group 7050 is missing.
            If DirectCast(GlbXRaySettings, Hashtable).Count >= 2 Then
                GlbXRaySettings(1).Value = value
                OpusSetting.SaveSettingGroup(GlbXRaySettings)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Link IP, item 2 of group 7050, written into the IP element of the custom and ImageBank XML
    ''' files. It is stored only under the same two-item rule as the name.
    ''' </summary>
    Public Property GlbXRayLinkIP As String
        Get
            Return GlbXRaySettings(2).ValueToString()
        End Get
        Set(value As String)
            If DirectCast(GlbXRaySettings, Hashtable).Count >= 2 Then
                GlbXRaySettings(2).Value = value
                OpusSetting.SaveSettingGroup(GlbXRaySettings)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Group 15000 is fetched again whenever it is missing or empty.
    ''' </summary>
    Private Property PmBrideSetting As OPUS.General.GroupSetting
        Get
            If _pmBrideSetting Is Nothing OrElse DirectCast(_pmBrideSetting, Hashtable).Count = 0 Then
                _pmBrideSetting = OpusSetting.GetSettingGroup(15000)
            End If
            Return _pmBrideSetting
        End Get
        Set(value As OPUS.General.GroupSetting)
            _pmBrideSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the 7050 properties, the setter writes item 1 and saves the group without checking
    ''' the group's size.
    ''' </summary>
    Public Property PmBridgePathNewPC As String
        Get
            Return PmBrideSetting(1).ValueToString()
        End Get
        Set(value As String)
            PmBrideSetting(1).Value = value
            OpusSetting.SaveSettingGroup(PmBrideSetting)
        End Set
    End Property

    ''' <summary>
    ''' Points the cache at another computer or user. With a user, it loads that user's rows, and if
    ''' there are none it first writes the current GlbXRayLink values as new rows for that computer
    ''' and user. Without a user, it loads the computer-wide rows of the logged-in computer and
    ''' writes the current array into them, creating them if missing. GlbXRayLink must therefore
    ''' hold the values to copy before this is called.
    ''' </summary>
    Public Function ChangeSettingDS(ByVal varComputerID As Integer, ByVal varUserID As Integer?) As DataSet
        If varUserID.HasValue Then
            Dim _sqlparam As New List(Of SqlClient.SqlParameter)
            _sqlparam.Add(New SqlClient.SqlParameter("@Computer_ID", varComputerID))
            _sqlparam.Add(New SqlClient.SqlParameter("@User_ID", varUserID))
            _settingDS = DatabaseFactory.ExecuteDataSet("SELECT * FROM XRaySettings WHERE Computer_ID = @Computer_ID AND User_ID = @User_ID " & _sqlExcluded & " ORDER BY XRayType", Nothing, _sqlparam, Nothing, 30, CommandType.Text)
            ' This branch only loads a target user's existing rows and never overwrites them.
            If _settingDS.Tables(0).Rows.Count = 0 Then
                ' With the cache empty, GetDataRow creates one row per link for the given computer
                ' and user, and SaveDataSet inserts them. SaveDataSet then reloads the cache for
                ' the logged-in computer and user, not for the target.
                SaveGlbXRayLinks(varComputerID, varUserID)
                ' When the target differs from the logged-in computer or user, the call is
                ' repeated for the target, which now finds the rows just written and returns them
                ' without saving again. Example: the logged-in user is 5 and target user 8 has no
                ' rows. Rows for 8 are inserted, the cache reloads for 5, and the second call
                ' loads the rows of 8.
                If varComputerID <> ComputerID OrElse varUserID <> UserID Then
                    _settingDS = ChangeSettingDS(varComputerID, varUserID)
                End If
            End If
        Else
            ' varComputerID is not used for this query; the computer-wide rows are looked up for
            ' the logged-in computer.
            Dim _sqlparam As New List(Of SqlClient.SqlParameter)
            _sqlparam.Add(New SqlClient.SqlParameter("@Computer_ID", ComputerID))
            _settingDS = DatabaseFactory.ExecuteDataSet("SELECT * FROM XRaySettings WHERE Computer_ID = @Computer_ID AND (User_ID is null) " & _sqlExcluded & " ORDER BY XRayType", Nothing, _sqlparam, Nothing, 30, CommandType.Text)
            If _settingDS.Tables(0).Rows.Count = 0 Then
                ' There are no computer-wide rows yet, so new ones are created with varComputerID,
                ' or with the logged-in computer when it is 0 or less.
                SaveGlbXRayLinks(varComputerID, Nothing)
            Else
                ' Rows exist, so the 0 only matters for a missing link type, which then gets the
                ' logged-in computer. The existing rows take the array's values.
                SaveGlbXRayLinks(0, Nothing)
            End If
        End If
        ' Returns the set reloaded by SaveDataSet, or the set just queried when nothing had to be
        ' written.
        Return _settingDS
    End Function

    ''' <summary>
    ''' Rebuilds GlbXRayLink from the cached rows and returns the name to show for the default link.
    ''' Example: the default row is named as the custom link and the custom name is "Clinic link",
    ''' giving "Clinic link". A default row with any other name gives that name, and an empty
    ''' default name gives "".
    ''' </summary>
    Public Function LoadGlbXRayLinks() As String
        'Load X-ray parameters
        Dim Name As String
        Dim Name0 As String
        Dim CustomName As String
        ' ReDim discards the earlier contents. A link type with no row is left with Nothing in its
        ' string fields and False in its Booleans.
        ReDim GlbXRayLink(31)
        For Each dRow As DataRow In SettingDS.Tables(0).Rows
            Dim XRayLinkType As Integer
            XRayLinkType = DataKonv.IkkeNullTall(dRow("XRayType"))
            ' Rows with an XRayType outside 0 to 31 are skipped. If two rows share a type, the
            ' later row wins.
            If XRayLinkType >= 0 And XRayLinkType <= 31 Then
                GlbXRayLink(XRayLinkType).Name = DataKonv.IkkeNull(dRow("Name")).ToString
                GlbXRayLink(XRayLinkType).Enabled = DataKonv.IkkeNull(dRow("Enabled")).ToString
                GlbXRayLink(XRayLinkType).Cmd = DataKonv.IkkeNull(dRow("Cmd")).ToString
                GlbXRayLink(XRayLinkType).DB = DataKonv.IkkeNull(dRow("DB")).ToString
                GlbXRayLink(XRayLinkType).ImgFormat = DataKonv.IkkeNull(dRow("ImgFormat")).ToString
                GlbXRayLink(XRayLinkType).ID = DataKonv.IkkeNull(dRow("ID")).ToString
                GlbXRayLink(XRayLinkType).Mode = DataKonv.IkkeNull(dRow("Mode")).ToString
                GlbXRayLink(XRayLinkType).Stn = DataKonv.IkkeNull(dRow("Stn")).ToString
                GlbXRayLink(XRayLinkType).Century = DataKonv.IkkeNull(dRow("Century")).ToString
                GlbXRayLink(XRayLinkType).Hyphen = DataKonv.IkkeNullBool(dRow("Hyphen"))
                GlbXRayLink(XRayLinkType).ManualStart = DataKonv.IkkeNullBool(dRow("ManualStart"))
                GlbXRayLink(XRayLinkType).Username = DataKonv.IkkeNull(dRow("Username"))
                GlbXRayLink(XRayLinkType).Password = DataKonv.IkkeNull(dRow("Password"))
                GlbXRayLink(XRayLinkType).ADLogin = DataKonv.IkkeNullBool(dRow("ADLogin"))
            End If
        Next

        Name0 = ""
        CustomName = ""
        ' The default link's Name holds the name of the chosen system, because SaveDefaultXRayLink
        ' copies it from that link's row.
        Name0 = GlbXRayLink(XRayLinkIdx.IdxDefault).Name
        CustomName = GlbXRayLinkCustom
        If Name0 <> "" Then
            ' The custom name replaces the default name only when the default link is the custom
            ' one and a custom name has been set.
            If Name0 = modDigitalNorrador.XRayLinkName(XRayLinkIdx.IdxCustom) And CustomName <> "" Then
                Name = CustomName
            Else
                Name = Name0
            End If
        Else
            Name = ""
        End If

        LoadGlbXRayLinks = Name
    End Function

    ''' <summary>
    ''' Moves the current computer's settings between the computer-wide rows and rows for the
    ''' logged-in user, after the edits have been put into GlbXRayLink. applyToAllUsers True means
    ''' the computer-wide rows should be used.
    ''' </summary>
    Public Sub RefreshXRaySettingsAfterUserSave(ByVal applyToAllUsers As Boolean)
        Try
            ' The row of link type 1 stands for the whole set: a null User_ID there means the
            ' cache holds computer-wide rows. If no such row exists, GetDataRow adds one with a
            ' null User_ID, so the set counts as global.
            Dim isGlobalSetting As Boolean = False
            If GetDataRow(1)("User_ID").GetType() = DBNull.Value.GetType() Then
                isGlobalSetting = True
            End If

            ' There is nothing to move when the requested scope is the one already loaded, for
            ' example global wanted and global rows loaded.
            If (applyToAllUsers And isGlobalSetting) OrElse (Not applyToAllUsers And Not isGlobalSetting) Then
                Exit Sub
            End If

            ' After confirmation, this user's own rows for the computer are deleted so the
            ' SettingDS fallback reaches the computer-wide rows again. The edited array is then
            ' written into those rows. Declining leaves everything unchanged.
            If applyToAllUsers Then
                If UserMessage.ShowQuestion(ProjectResources.CFGDGRTG_ConfirmDeleteOfUserSpecificSettings) <> DialogResult.Yes Then
                    Exit Sub
                End If
                Dim _sqlparam As New List(Of SqlClient.SqlParameter)
                _sqlparam.Add(New SqlClient.SqlParameter("@Computer_ID", ComputerID))
                _sqlparam.Add(New SqlClient.SqlParameter("@User_ID", UserID))
                DatabaseFactory.ExecuteNonQuery("DELETE FROM XRaySettings WHERE Computer_ID = @Computer_ID AND User_ID = @User_ID " & _sqlExcluded, Nothing, _sqlparam, 30)
                ChangeSettingDS(ComputerID, Nothing)
            Else
                ' Global rows were loaded and user rows are wanted. The edited array is saved as
                ' new rows for this computer and the logged-in user, and the computer-wide rows
                ' stay unchanged.
                ChangeSettingDS(ComputerID, UserID)
            End If
        Catch ex As Exception
            ' Any failure in the queries, the delete or the save is shown to the user, and the
            ' method returns normally.
            UserMessage.ShowError("Error when updating X-ray settings: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same type-1 row test as RefreshXRaySettingsAfterUserSave. Returns Nothing when the
    ''' loaded settings are computer-wide, otherwise the owning user's ID.
    ''' </summary>
    Public Function GetCurrentXraySettingsUserID() As Integer?
        Dim dr As DataRow = GetDataRow(1)
        If dr("User_ID").GetType() = DBNull.Value.GetType() Then
            GetCurrentXraySettingsUserID = Nothing
        Else
            GetCurrentXraySettingsUserID = CInt(dr("User_ID"))
        End If
    End Function

    ''' <summary>
    ''' On a new login the cache is dropped, so the next read queries for the new computer and user,
    ''' and the array is reloaded from it. On a first login only the default station settings are
    ''' applied, and the array is not loaded here.
    ''' </summary>
    Public Sub RefreshXRaySettingsAfterLogin(ByVal isReLogin As Boolean)
        If isReLogin Then
            _settingDS = Nothing
        End If
        SetDefaultSidexisSettings()
        If isReLogin Then
            LoadGlbXRayLinks()
        End If
    End Sub

    ''' <summary>
    ''' Writes the station user name from the application settings into the Stn column of the
    ''' IdxSidexis link and of the default link, then saves. It changes nothing unless a host name
    ''' is configured and that host name is the alias of a row in the Computer table.
    ''' </summary>
    Public Sub SetDefaultSidexisSettings()

        Try

            Dim dr As DataRow

            Dim sidexisUser As String = OPUS.UI.Main.Properties.Settings.Default.XRayUserName

            Dim hostname As String = OPUS.UI.Main.Properties.Settings.Default.XRayHostName
            ' An empty host name means no station is configured, so no settings are touched.
            If hostname = "" Then Exit Sub

            ' A host name that is not a known computer alias, for which 0 is returned, ends the
            ' method without changes.
            If GetComputerId(hostname) <= 0 Then
                Exit Sub
            End If

            ' Reading SettingDS loads the cache, with its fallbacks, before any row is looked up.
            ' The variable is not used again.
            Dim Settings = SettingDS

            Dim xrayname As String = sidexisUser


            ' GetDataRow adds the row if this link has none, so the Stn value is stored even for a
            ' computer that had no row for it.
            dr = GetDataRow((XRayLinkIdx.IdxSidexis))
            ' Stn
            If dr("Stn").ToString <> xrayname Then
                ' The value is written only when it differs, so matching rows are left untouched
                ' before the save.
                dr("Stn") = sidexisUser
                Application.DoEvents()
            End If


            ' The default link's Stn is updated the same way.
            dr = GetDataRow((XRayLinkIdx.IdxDefault))
            ' Stn
            If dr("Stn").ToString <> xrayname Then
                dr("Stn") = sidexisUser
                Application.DoEvents()
            End If

            ' One save covers both rows, and SaveDataSet also reloads the cache.
            SaveDataSet()

        Catch
            ' Errors from the settings, the lookup or the save are reported through VisErr with
            ' this method's name and are not rethrown.
            VisErr("SetDefaultSidexisSettings")
        End Try


    End Sub

    Private Function GetComputerId(cmdLineHost As String) As Integer

        Dim _sqlstring As String = "SELECT ComputerID FROM Computer WHERE AliasName = @Computer_ID"

        Dim _sqlparam As New List(Of SqlClient.SqlParameter)
        _sqlparam.Add(New SqlClient.SqlParameter("@Computer_ID", cmdLineHost))


        Dim ds As DataSet = DatabaseFactory.ExecuteDataSet(_sqlstring, Nothing, _sqlparam, Nothing, 30, CommandType.Text)

        For Each dr As DataRow In ds.Tables(0).Rows
            GetComputerId = DataKonv.IkkeNullTall(dr("ComputerID"))
            Exit Function
        Next

        ' Reached only when the query returned no rows.
        GetComputerId = 0
    End Function

    ''' <summary>
    ''' Copies the whole GlbXRayLink array into the cached rows, one row per link type except the
    ''' excluded ones, and stores them in a single save. The computer and user given are used only
    ''' for rows that have to be created; existing rows keep their owner.
    ''' </summary>
    Public Sub SaveGlbXRayLinks(Optional ByVal varComputerId As Integer = 0, Optional ByVal varUserId As Integer? = Nothing)
        'Save X-ray parameters
        On Error GoTo err_Renamed
        Dim i As Short
        For i = 0 To XRAYLINKCOUNT
            ' Types 29 and 30 have no rows in the cache, so they are skipped rather than created.
            If Not ExcludedXraySystems.Contains(i) Then
                UpdateDataRow(i, varComputerId, varUserId)
                ' Lets pending window messages run between rows.
                Application.DoEvents()
            End If
        Next i

        ' Because of On Error, a failure on any row jumps to the handler and skips this save, so
        ' none of the batch reaches the database at that point.
        SaveDataSet()

        Exit Sub
err_Renamed:
        ' The error is reported through VisErr, and the method returns normally.
        VisErr("SaveGlbXRayLinks")

    End Sub
    ''' <summary>
    ''' Makes the default link's row (type 0) a copy of the chosen link's row, or blanks it when the
    ''' chosen index is 0, and saves. Indexes above 31 are ignored. The copied Name is what later
    ''' lets XRayLinkIndex turn the default link back into the chosen index.
    ''' </summary>
    Public Sub SaveDefaultXRayLink(ByRef linkindex As Integer)
        'Save X-ray parameters
        On Error GoTo err_Renamed

        If linkindex > XRAYLINKCOUNT Then Exit Sub

        Dim drDefault As DataRow = GetDataRow(XRayLinkIdx.IdxDefault)
        If linkindex = XRayLinkIdx.IdxDefault Then
            ' Index 0 means no default system. Every text column is emptied, Enabled becomes
            ' "False" and the flags become False, so LoadGlbXRayLinks will return an empty name.
            drDefault("Name") = ""
            drDefault("Enabled") = "False"
            drDefault("Cmd") = ""
            drDefault("DB") = ""
            drDefault("ImgFormat") = ""
            drDefault("ID") = ""
            drDefault("Mode") = ""
            drDefault("Stn") = ""
            drDefault("Century") = ""
            drDefault("Hyphen") = False
            drDefault("ManualStart") = False
            drDefault("Username") = ""
            drDefault("Password") = ""
            drDefault("ADLogin") = False

        Else
            ' Every column is copied, including Name, which UpdateDataRow keeps equal to
            ' XRayLinkName for that index, and Password as stored. If the chosen link has no row
            ' yet, GetDataRow first creates an empty one, and the default row becomes empty too.
            Dim actRow As DataRow = GetDataRow(linkindex)
            drDefault("Name") = actRow("Name")
            drDefault("Enabled") = actRow("Enabled")
            drDefault("Cmd") = actRow("Cmd")
            drDefault("DB") = actRow("DB")
            drDefault("ImgFormat") = actRow("ImgFormat")
            drDefault("ID") = actRow("ID")
            drDefault("Mode") = actRow("Mode")
            drDefault("Stn") = actRow("Stn")
            drDefault("Century") = actRow("Century")
            drDefault("Hyphen") = actRow("Hyphen")
            drDefault("ManualStart") = actRow("ManualStart")
            drDefault("Username") = actRow("Username")
            drDefault("Password") = actRow("Password")
            drDefault("ADLogin") = actRow("ADLogin")
        End If
        ' The copied row and any newly created rows are written here.
        SaveDataSet()
        Exit Sub
err_Renamed:
        VisErr("SaveDefaultXRayLink")

    End Sub

    ''' <summary>
    ''' Writes the cached rows to the XRaySettings table and reloads the cache. Each parameter names
    ''' its source column, so the save call fills it from the row being written. Added rows go
    ''' through the INSERT, changed rows go through the UPDATE keyed on XRaySettingsID, and an empty
    ''' delete command is passed.
    ''' </summary>
    Private Sub SaveDataSet()

        Dim _sqlInsert As New Text.StringBuilder()

        _sqlInsert.Append("INSERT INTO [dbo].[XRaySettings] " + vbCrLf)
        _sqlInsert.Append("            ([Computer_ID], " + vbCrLf)
        _sqlInsert.Append("             [User_ID], " + vbCrLf)
        _sqlInsert.Append("             [XRayType], " + vbCrLf)
        _sqlInsert.Append("             [Name], " + vbCrLf)
        _sqlInsert.Append("             [Enabled], " + vbCrLf)
        _sqlInsert.Append("             [Cmd], " + vbCrLf)
        _sqlInsert.Append("             [DB], " + vbCrLf)
        _sqlInsert.Append("             [ImgFormat], " + vbCrLf)
        _sqlInsert.Append("             [ID], " + vbCrLf)
        _sqlInsert.Append("             [Mode], " + vbCrLf)
        _sqlInsert.Append("             [Stn], " + vbCrLf)
        _sqlInsert.Append("             [Century], " + vbCrLf)
        _sqlInsert.Append("             [Hyphen], " + vbCrLf)
        _sqlInsert.Append("             [ManualStart], " + vbCrLf)
        _sqlInsert.Append("             [Username], " + vbCrLf)
        _sqlInsert.Append("             [Password], " + vbCrLf)
        _sqlInsert.Append("             [ADLogin]) " + vbCrLf)
        _sqlInsert.Append("VALUES      (@Computer_ID, " + vbCrLf)
        _sqlInsert.Append("             @User_ID, " + vbCrLf)
        _sqlInsert.Append("             @XRayType, " + vbCrLf)
        _sqlInsert.Append("             @Name, " + vbCrLf)
        _sqlInsert.Append("             @Enabled, " + vbCrLf)
        _sqlInsert.Append("             @Cmd, " + vbCrLf)
        _sqlInsert.Append("             @DB, " + vbCrLf)
        _sqlInsert.Append("             @ImgFormat, " + vbCrLf)
        _sqlInsert.Append("             @ID, " + vbCrLf)
        _sqlInsert.Append("             @Mode, " + vbCrLf)
        _sqlInsert.Append("             @Stn, " + vbCrLf)
        _sqlInsert.Append("             @Century, " + vbCrLf)
        _sqlInsert.Append("             @Hyphen, " + vbCrLf)
        _sqlInsert.Append("             @ManualStart, " + vbCrLf)
        _sqlInsert.Append("             @Username, " + vbCrLf)
        _sqlInsert.Append("             @Password, " + vbCrLf)
        _sqlInsert.Append("             @ADLogin) ")

        Dim _sqlParamIns As New List(Of SqlClient.SqlParameter)
        ' The fourth argument is the source column. VarChar size 0 leaves the length to the value,
        ' while Username and Password are capped at 50.
        _sqlParamIns.Add(New SqlClient.SqlParameter("@Computer_ID", SqlDbType.Int, 4, "Computer_ID"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@XRayType", SqlDbType.Int, 4, "XRayType"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@Name", SqlDbType.VarChar, 0, "Name"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@Enabled", SqlDbType.VarChar, 0, "Enabled"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@Cmd", SqlDbType.VarChar, 0, "Cmd"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@DB", SqlDbType.VarChar, 0, "DB"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@ImgFormat", SqlDbType.VarChar, 0, "ImgFormat"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@ID", SqlDbType.VarChar, 0, "ID"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@Mode", SqlDbType.VarChar, 0, "Mode"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@Stn", SqlDbType.VarChar, 0, "Stn"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@Century", SqlDbType.VarChar, 0, "Century"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@Hyphen", SqlDbType.Bit, 1, "Hyphen"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@ManualStart", SqlDbType.Bit, 1, "ManualStart"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@Username", SqlDbType.VarChar, 50, "Username"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@Password", SqlDbType.VarChar, 50, "Password"))
        _sqlParamIns.Add(New SqlClient.SqlParameter("@ADLogin", SqlDbType.Bit, 1, "ADLogin"))

        ' --------------------------- update
        Dim _sqlUpdate As New Text.StringBuilder()
        ' The UPDATE changes only the link's values and never Computer_ID, User_ID or XRayType, so
        ' a row keeps its owner and type.
        _sqlUpdate.Append(" " + vbCrLf)
        _sqlUpdate.Append("UPDATE [dbo].[XRaySettings] " + vbCrLf)
        _sqlUpdate.Append("SET    [Name] = @Name, " + vbCrLf)
        _sqlUpdate.Append("       [Enabled] = @Enabled, " + vbCrLf)
        _sqlUpdate.Append("       [Cmd] = @Cmd, " + vbCrLf)
        _sqlUpdate.Append("       [DB] = @DB, " + vbCrLf)
        _sqlUpdate.Append("       [ImgFormat] = @ImgFormat, " + vbCrLf)
        _sqlUpdate.Append("       [ID] = @ID, " + vbCrLf)
        _sqlUpdate.Append("       [Mode] = @Mode, " + vbCrLf)
        _sqlUpdate.Append("       [Stn] = @Stn, " + vbCrLf)
        _sqlUpdate.Append("       [Century] = @Century, " + vbCrLf)
        _sqlUpdate.Append("       [Hyphen] = @Hyphen, " + vbCrLf)
        _sqlUpdate.Append("       [ManualStart] = @ManualStart, " + vbCrLf)
        _sqlUpdate.Append("       [Username] = @Username, " + vbCrLf)
        _sqlUpdate.Append("       [Password] = @Password, " + vbCrLf)
        _sqlUpdate.Append("       [ADLogin] = @ADLogin" + vbCrLf)
        _sqlUpdate.Append("WHERE  XRaySettingsID = @XRaySettingsID ")


        Dim _sqlParamupd As New List(Of SqlClient.SqlParameter)
        ' The row's key comes from XRaySettingsID, so a row needs this value from the database
        ' before it can be updated.
        _sqlParamupd.Add(New SqlClient.SqlParameter("@XRaySettingsID", SqlDbType.Int, 4, "XRaySettingsID"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@Name", SqlDbType.VarChar, 0, "Name"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@Enabled", SqlDbType.VarChar, 0, "Enabled"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@Cmd", SqlDbType.VarChar, 0, "Cmd"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@DB", SqlDbType.VarChar, 0, "DB"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@ImgFormat", SqlDbType.VarChar, 0, "ImgFormat"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@ID", SqlDbType.VarChar, 0, "ID"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@Mode", SqlDbType.VarChar, 0, "Mode"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@Stn", SqlDbType.VarChar, 0, "Stn"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@Century", SqlDbType.VarChar, 0, "Century"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@Hyphen", SqlDbType.Bit, 1, "Hyphen"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@ManualStart", SqlDbType.Bit, 1, "ManualStart"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@Username", SqlDbType.VarChar, 50, "Username"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@Password", SqlDbType.VarChar, 50, "Password"))
        _sqlParamupd.Add(New SqlClient.SqlParameter("@ADLogin", SqlDbType.VarChar, 50, "ADLogin"))

        ' One call stores every added and changed row of the cache with the two commands and a
        ' timeout of 30.
        DatabaseFactory.SaveDataSet(SettingDS, _sqlInsert.ToString(), _sqlParamIns, _sqlUpdate.ToString(), _sqlParamupd, "", Nothing, 30, CommandType.Text, "")

        ' Marks the stored rows as unchanged so the same changes are not sent twice.
        SettingDS.Tables(0).AcceptChanges()

        ' HasChanges covers the whole set, so any changes left in other tables are accepted too.
        If _settingDS.HasChanges Then
            _settingDS.AcceptChanges()
        End If

        ' Dropping the cache and reading SettingDS again queries the table afresh, so inserted
        ' rows come back with their XRaySettingsID. The reload is always for the logged-in
        ' computer and user, which ChangeSettingDS allows for when it saves for someone else.
        _settingDS = Nothing
        _settingDS = SettingDS


    End Sub

    ''' <summary>
    ''' Copies one GlbXRayLink entry into the cached row of that link type, creating the row for the
    ''' given computer and user if there is none. Each column is assigned only when it differs from
    ''' the array, so a row that already matches is left untouched.
    ''' </summary>
    Private Function UpdateDataRow(type As Integer, Optional varComputerId As Integer = 0, Optional varUserId As Integer? = Nothing) As Integer


        Dim _dataRow As DataRow = GetDataRow(type, varComputerId, varUserId)

        ' For indexes 1 to 31 the Name column always ends up as the fixed name XRayLinkName gives
        ' the index, whatever the array's Name holds.
        If _dataRow("Name").ToString <> XRayLinkName(type) Then
            _dataRow("Name") = XRayLinkName(type)
        ElseIf (type = 0) Then
            _dataRow("Name") = GlbXRayLink(type).Name
        End If

        ' Text columns are compared through ToString, so a null column compares as an empty
        ' string.
        If _dataRow("Enabled").ToString <> GlbXRayLink(type).Enabled Then
            _dataRow("Enabled") = GlbXRayLink(type).Enabled
        End If

        If _dataRow("Cmd").ToString <> GlbXRayLink(type).Cmd Then
            _dataRow("Cmd") = GlbXRayLink(type).Cmd
        End If

        If _dataRow("DB").ToString <> GlbXRayLink(type).DB Then
            _dataRow("DB") = GlbXRayLink(type).DB
        End If

        If _dataRow("ImgFormat").ToString <> GlbXRayLink(type).ImgFormat Then
            _dataRow("ImgFormat") = GlbXRayLink(type).ImgFormat
        End If

        If _dataRow("ID").ToString <> GlbXRayLink(type).ID Then
            _dataRow("ID") = GlbXRayLink(type).ID
        End If

        If _dataRow("Mode").ToString <> GlbXRayLink(type).Mode Then
            _dataRow("Mode") = GlbXRayLink(type).Mode
        End If

        If _dataRow("Stn").ToString <> GlbXRayLink(type).Stn Then
            _dataRow("Stn") = GlbXRayLink(type).Stn
        End If

        If _dataRow("Century").ToString <> GlbXRayLink(type).Century Then
            _dataRow("Century") = GlbXRayLink(type).Century
        End If

        ' The flags are compared as Booleans after IkkeNullBool.
        If DataKonv.IkkeNullBool(_dataRow("Hyphen")) <> GlbXRayLink(type).Hyphen Then
            _dataRow("Hyphen") = GlbXRayLink(type).Hyphen
        End If

        If DataKonv.IkkeNullBool(_dataRow("ManualStart")) <> GlbXRayLink(type).ManualStart Then
            _dataRow("ManualStart") = GlbXRayLink(type).ManualStart
        End If

        ' Username and Password are copied unchanged. StartSectra and StartTrios decrypt whatever
        ' is stored as Password.
        If _dataRow("Username").ToString <> GlbXRayLink(type).Username Then
            _dataRow("Username") = GlbXRayLink(type).Username
        End If

        If _dataRow("Password").ToString <> GlbXRayLink(type).Password Then
            _dataRow("Password") = GlbXRayLink(type).Password
        End If

        If DataKonv.IkkeNullBool(_dataRow("ADLogin")) <> GlbXRayLink(type).ADLogin Then
            _dataRow("ADLogin") = GlbXRayLink(type).ADLogin
        End If

    End Function

    ''' <summary>
    ''' Finds the cached row for a link type by a linear scan on XRayType only, returning the first
    ''' match whatever its Computer_ID or User_ID. When no row has the type, a new one is built with
    ''' empty values, added to the cache and returned. It reaches the database only at the next
    ''' SaveDataSet.
    ''' </summary>
    Private Function GetDataRow(type As Integer, Optional varComputerId As Integer = 0, Optional varUserId As Integer? = Nothing) As DataRow
        'load data from dataset
        For Each _datarow As DataRow In SettingDS.Tables(0).Rows
            If type = DataKonv.IkkeNullTall(_datarow("XRayType")) Then
                Return _datarow
            End If
        Next

        'nothing found, create new and add to dataset
        Dim newDr As DataRow
        newDr = SettingDS.Tables(0).NewRow

        ' A computer ID of 0 or less means the logged-in computer.
        newDr("Computer_ID") = If(varComputerId <= 0, ComputerID, varComputerId)
        ' No user means a computer-wide row, stored with a null User_ID.
        newDr("User_ID") = If(Not varUserId.HasValue, DBNull.Value, CObj(varUserId))
        newDr("XRayType") = type
        newDr("Name") = ""
        newDr("Enabled") = ""
        newDr("Cmd") = ""
        newDr("DB") = ""
        newDr("ImgFormat") = ""
        newDr("ID") = ""
        newDr("Mode") = ""
        newDr("Stn") = ""
        newDr("Century") = ""
        newDr("Hyphen") = False
        newDr("ManualStart") = False
        newDr("Username") = ""
        newDr("Password") = ""
        newDr("ADLogin") = False
        SettingDS.Tables(0).Rows.Add(newDr)
        Return newDr

    End Function

    ''' <summary>
    ''' Builds GlbXRayLink from the older registry values under the VB application settings for
    ''' "OPUS", then saves it as rows for the given computer (or the logged-in one) and user. It
    ''' runs when SettingDS finds no rows at all for this computer. GetSetting returns an empty
    ''' string for any missing value.
    ''' </summary>
    Private Sub ImportSettingsFromRegistry(Optional ByVal varComputerID As Integer = 0, Optional ByVal varUserID As Integer? = Nothing)

        Try
            'Get the name of the customer specific X-Ray link, if any
            GlbXRayLinkCustom = GetSetting("OPUS", "Environment", "XRayLinkCustom", "") 'Remember the custom name
            ' Both values go through the property setters, which store them only when setting
            ' group 7050 already has two items.
            GlbXRayLinkIP = GetSetting("OPUS", "Environment", "XRayLinkIP", "")

            Dim i As Integer

            ' Starts from a cleared array, so nothing loaded earlier from the database mixes with
            ' the registry values.
            ReDim GlbXRayLink(XRAYLINKCOUNT)
            With GlbXRayLink(XRayLinkIdx.IdxDefault)
                .Enabled = "True" 'This is always enabled, whether the other ones are or not
                ' The default link is read from the Environment section under its own key names,
                ' unlike links 1 to 31. Its Name is the stored name of the chosen system.
                .Name = GetSetting("OPUS", "Environment", "XrayLink")
                .Cmd = GetSetting("OPUS", "Environment", "XrayLinkCmd")
                .DB = GetSetting("OPUS", "Environment", "XRayLinkDB")
                .ImgFormat = GetSetting("OPUS", "Environment", "XRayLinkFormat")
                .ID = GetSetting("OPUS", "Environment", "XrayLinkID")
                .Mode = GetSetting("OPUS", "Environment", "XrayLinkMode")
                .Stn = GetSetting("OPUS", "Environment", "XrayLinkStn")
                .Century = GetSetting("OPUS", "Environment", "XRayLinkCentury")
            End With

            Dim strBinding As String
            ' Each link's keys are "XRayLink", the index as two digits and then the field name.
            ' For index 7 the Enabled value is read from "XRayLink07Enabled". Name is not read but
            ' set to the fixed name of the index.
            For i = 1 To 31
                With GlbXRayLink(i)
                    .Name = XRayLinkName(i)
                    .Enabled = GetSetting("OPUS", "XRayLinks", "XRayLink" & VB6.Format(i, "00") & "Enabled")
                    strBinding = GetSetting("OPUS", "XRayLinks", "XRayLink" & VB6.Format(i, "00") & "Cmd")
                    ' A non-empty path in setting group 15000 replaces the registry command for
                    ' the IdxDimaxis link.
                    If i = XRayLinkIdx.IdxDimaxis AndAlso Not String.IsNullOrEmpty(PmBridgePathNewPC) Then
                        strBinding = PmBridgePathNewPC
                    End If
                    .Cmd = strBinding
                    .DB = GetSetting("OPUS", "XRayLinks", "XRayLink" & VB6.Format(i, "00") & "DB")
                    .ImgFormat = GetSetting("OPUS", "XRayLinks", "XRayLink" & VB6.Format(i, "00") & "Format")
                    ' When OpusLang is 1, the IdxDimaxis link's ID defaults to "PersNr" if the
                    ' registry has none. Other links and languages default to an empty string.
                    If i = XRayLinkIdx.IdxDimaxis And OpusLang = 1 Then
                        .ID = GetSetting("OPUS", "XRayLinks", "XRayLink" & VB6.Format(i, "00") & "ID", "PersNr")
                    Else
                        .ID = GetSetting("OPUS", "XRayLinks", "XRayLink" & VB6.Format(i, "00") & "ID")
                    End If
                    .Mode = GetSetting("OPUS", "XRayLinks", "XRayLink" & VB6.Format(i, "00") & "Mode")
                    .Stn = GetSetting("OPUS", "XRayLinks", "XRayLink" & VB6.Format(i, "00") & "Stn")
                    .Century = GetSetting("OPUS", "XRayLinks", "XRayLink" & VB6.Format(i, "00") & "Century")
                    ' The IdxCliniView link always gets Century "True", whatever the registry
                    ' says.
                    If i = XRayLinkIdx.IdxCliniView Then
                        .Century = "True"
                    End If
                End With
            Next i

            ' Stores the array as rows. Called from SettingDS with no arguments, this creates
            ' computer-wide rows for the logged-in computer.
            SaveGlbXRayLinks(If(varComputerID <= 0, ComputerID, varComputerID), varUserID)
        Catch
            ' A failure before the save ends the import with a warning, and no link rows are
            ' written.
            UserMessage.ShowWarning(ProjectResources.modDigitalNorrador_Warning_CouldNotGetSettingFromRegistry)

        End Try

    End Sub

    ''' <summary>
    ''' Fixed name of each link index, written to the Name column by UpdateDataRow and used by the
    ''' registry import. Index 0 and any index outside 1 to 31 give an empty string. The argument is
    ''' ByRef but is not changed.
    ''' </summary>
    Public Function XRayLinkName(ByRef linkindex As Integer) As String

        Select Case linkindex
            Case XRayLinkIdx.IdxCarestream
                XRayLinkName = "Carestream"
            Case XRayLinkIdx.IdxDigora
                XRayLinkName = "Digora"
            Case XRayLinkIdx.IdxSchick
                XRayLinkName = "Schick"
            Case XRayLinkIdx.IdxSidexis
                XRayLinkName = "Sidexis"
            Case XRayLinkIdx.IdxDigident
                XRayLinkName = "Digident"
            Case XRayLinkIdx.IdxGendex
                XRayLinkName = "Gendex"
            Case XRayLinkIdx.IdxVipersoft
                XRayLinkName = "Vipersoft"
            Case XRayLinkIdx.IdxDentalEye
                XRayLinkName = "DentalEye"
            Case XRayLinkIdx.IdxDentalVision
                XRayLinkName = "DentalVision"
            Case XRayLinkIdx.IdxDimaxis
                XRayLinkName = "Romexis/Dimaxis"
            Case XRayLinkIdx.IdxXVAssistant
                XRayLinkName = "XVAssistant"
            Case XRayLinkIdx.IdxDBSWin
                XRayLinkName = "DBSWin"
            Case XRayLinkIdx.IdxCliniView
                XRayLinkName = "CliniView"
            Case XRayLinkIdx.IdxVisiQuick
                ' Index 14's name differs from its enum name, and XRayLinkIndex accepts both.
                XRayLinkName = "CygnusMedia"
            Case XRayLinkIdx.IdxOnyx
                XRayLinkName = "Onyx"
            Case XRayLinkIdx.IdxCustom
                XRayLinkName = "Custom"
            Case XRayLinkIdx.IdxImageBank
                XRayLinkName = "ImageBank"
            Case XRayLinkIdx.IdxAnthosImage
                XRayLinkName = "AnthosImage"
            Case XRayLinkIdx.IdxFacad
                XRayLinkName = "Facad"
            Case XRayLinkIdx.IdxQuickVision
                XRayLinkName = "QuickVision"
            Case XRayLinkIdx.IdxSopro
                XRayLinkName = "Sopro"
            Case XRayLinkIdx.IdxDexis
                XRayLinkName = "Dexis"
            Case XRayLinkIdx.IdxMediadent
                XRayLinkName = "Mediadent"
            Case XRayLinkIdx.IdxOrthoAnalyzer
                XRayLinkName = "OrthoAnalyzer"
            Case XRayLinkIdx.IdxRayMage
                XRayLinkName = "RayMage"
            Case XRayLinkIdx.IdxTrios
                XRayLinkName = "Trios"
            Case XRayLinkIdx.IdxDentalStudio
                XRayLinkName = "DentalStudio"
            Case XRayLinkIdx.IdxDtxStudioClinic
                XRayLinkName = "DtxStudioClinic"
            Case XRayLinkIdx.IdxV8BridgeXRay
                XRayLinkName = "V8BridgeXRay"
            Case XRayLinkIdx.IdxV8OnepixCloudAPI
                XRayLinkName = "V8OnepixCloudAPI"
            Case XRayLinkIdx.IdxSectra
                XRayLinkName = "Sectra"
            Case Else
                XRayLinkName = ""

        End Select

        Exit Function

    End Function

    ''' <summary>
    ''' Link indexes are the positions in GlbXRayLink and the values of the XRayType column. Values
    ''' 29 and 30 are in ExcludedXraySystems.
    ''' </summary>
    Public Enum XRayLinkIdx
        IdxDefault = 0
        IdxCarestream = 1
        IdxDigora = 2
        IdxSchick = 3
        IdxSidexis = 4
        IdxDigident = 5
        IdxGendex = 6
        IdxVipersoft = 7
        IdxDentalEye = 8
        IdxDentalVision = 9
        IdxDimaxis = 10
        IdxXVAssistant = 11
        IdxDBSWin = 12
        IdxCliniView = 13
        IdxVisiQuick = 14
        IdxOnyx = 15
        IdxCustom = 16
        IdxImageBank = 17
        IdxAnthosImage = 18
        IdxFacad = 19
        IdxQuickVision = 20
        IdxSopro = 21
        IdxDexis = 22
        IdxMediadent = 23
        IdxOrthoAnalyzer = 24
        IdxRayMage = 25
        IdxTrios = 26
        IdxDentalStudio = 27
        IdxDtxStudioClinic = 28
        IdxV8BridgeXRay = 29
        IdxV8OnepixCloudAPI = 30
        IdxSectra = 31

    End Enum


    ''' <summary>
    ''' Reverse of XRayLinkName, used by StartNorrador to turn the default link's Name into an
    ''' index. Any name not listed, including an empty one, gives IdxDefault, which StartNorrador
    ''' treats as no system chosen.
    ''' </summary>
    Public Function XRayLinkIndex(ByRef LinkName As String) As Integer

        Dim SelectExpr As String = LinkName
        Select Case SelectExpr
            Case "Carestream"
                XRayLinkIndex = XRayLinkIdx.IdxCarestream
            Case "Digora"
                XRayLinkIndex = XRayLinkIdx.IdxDigora
            Case "Schick"
                XRayLinkIndex = XRayLinkIdx.IdxSchick
            Case "Sidexis"
                XRayLinkIndex = XRayLinkIdx.IdxSidexis
            Case "Digident"
                XRayLinkIndex = XRayLinkIdx.IdxDigident
            Case "Gendex"
                XRayLinkIndex = XRayLinkIdx.IdxGendex
            Case "Vipersoft"
                XRayLinkIndex = XRayLinkIdx.IdxVipersoft
            Case "DentalEye"
                XRayLinkIndex = XRayLinkIdx.IdxDentalEye
            Case "DentalVision"
                XRayLinkIndex = XRayLinkIdx.IdxDentalVision
            Case "Romexis/Dimaxis"
                XRayLinkIndex = XRayLinkIdx.IdxDimaxis
            Case "XVAssistant"
                XRayLinkIndex = XRayLinkIdx.IdxXVAssistant
            Case "DBSWin"
                XRayLinkIndex = XRayLinkIdx.IdxDBSWin
            Case "CliniView"
                XRayLinkIndex = XRayLinkIdx.IdxCliniView
            ' Two spellings lead to index 14, so a default row stored under either name still
            ' resolves to it.
            Case "VisiQuick"
                XRayLinkIndex = XRayLinkIdx.IdxVisiQuick
            Case "CygnusMedia"
                XRayLinkIndex = XRayLinkIdx.IdxVisiQuick
            Case "Onyx"
                XRayLinkIndex = XRayLinkIdx.IdxOnyx
            Case "Custom"
                XRayLinkIndex = XRayLinkIdx.IdxCustom
            Case "ImageBank"
                XRayLinkIndex = XRayLinkIdx.IdxImageBank
            Case "AnthosImage"
                XRayLinkIndex = XRayLinkIdx.IdxAnthosImage
            Case "Facad"
                XRayLinkIndex = XRayLinkIdx.IdxFacad
            Case "QuickVision"
                XRayLinkIndex = XRayLinkIdx.IdxQuickVision
            Case "Sopro"
                XRayLinkIndex = XRayLinkIdx.IdxSopro
            Case "Dexis"
                XRayLinkIndex = XRayLinkIdx.IdxDexis
            Case "Mediadent"
                XRayLinkIndex = XRayLinkIdx.IdxMediadent
            Case "OrthoAnalyzer"
                XRayLinkIndex = XRayLinkIdx.IdxOrthoAnalyzer
            Case "RayMage"
                XRayLinkIndex = XRayLinkIdx.IdxRayMage
            Case "Trios"
                XRayLinkIndex = XRayLinkIdx.IdxTrios
            Case "DentalStudio"
                XRayLinkIndex = XRayLinkIdx.IdxDentalStudio
            Case "DtxStudioClinic"
                XRayLinkIndex = XRayLinkIdx.IdxDtxStudioClinic
            Case "V8BridgeXRay"
                XRayLinkIndex = XRayLinkIdx.IdxV8BridgeXRay
            Case "V8OnepixCloudAPI"
                XRayLinkIndex = XRayLinkIdx.IdxV8OnepixCloudAPI
            Case "Sectra"
                XRayLinkIndex = XRayLinkIdx.IdxSectra
            Case Else
                XRayLinkIndex = XRayLinkIdx.IdxDefault
        End Select
    End Function

    ''' <summary>
    ''' Image format codes: indexes 0 to 7 map to single letters, and anything else falls back to
    ''' "T", the letter of index 0. XRayLinkFormatIndex reverses the mapping, so 3 gives "K" and "K"
    ''' gives 3.
    ''' </summary>
    Public Function XRayLinkFormatName(ByRef formatindex As Integer) As String

        Select Case formatindex
            Case 0
                XRayLinkFormatName = "T"
            Case 1
                XRayLinkFormatName = "C"
            Case 2
                XRayLinkFormatName = "J"
            Case 3
                XRayLinkFormatName = "K"
            Case 4
                XRayLinkFormatName = "L"
            Case 5
                XRayLinkFormatName = "M"
            Case 6
                XRayLinkFormatName = "N"
            Case 7
                XRayLinkFormatName = "O"
            Case Else
                XRayLinkFormatName = "T"
        End Select

        Exit Function

    End Function

    ''' <summary>
    ''' Builds a personal identity number from the current patient's birth date (objPas.PasFDato)
    ''' and number (objPas.PasPersNr), laid out by countryCode. Example for a birth date of 5 March
    ''' 2001 and number "1234": code 0 gives "050301 1234", code 1 with century and no hyphen
    ''' "200103051234", code 2 without century "010305-1234", code 3 without century "050301A1234",
    ''' code 4 "050301-1234", and any other code "1234".
    ''' </summary>
    Public Function PersonalNumber(ByRef countryCode As Integer, ByVal includeCentury As Boolean, Optional includeHyphen As Boolean = True) As String

        Select Case countryCode
            Case 0
                PersonalNumber = VB6.Format(objPas.PasFDato, "DDMMYY") & " " & objPas.PasPersNr

            ' Only code 1 honours includeHyphen; code 2 always uses a hyphen.
            Case 1
                Dim hyphen As String = "-"
                If Not includeHyphen Then hyphen = ""
                If includeCentury Then
                    PersonalNumber = VB6.Format(objPas.PasFDato, "YYYYMMDD") & hyphen & objPas.PasPersNr
                Else
                    PersonalNumber = VB6.Format(objPas.PasFDato, "YYMMDD") & hyphen & objPas.PasPersNr
                End If

            Case 2
                If includeCentury Then
                    PersonalNumber = VB6.Format(objPas.PasFDato, "YYYYMMDD") & "-" & objPas.PasPersNr
                Else
                    PersonalNumber = VB6.Format(objPas.PasFDato, "YYMMDD") & "-" & objPas.PasPersNr
                End If

            Case 3
                Dim myCent As String
                myCent = "-"
                ' Code 3 uses "A" as separator for birth years from 2000 on and "-" for earlier
                ' years.
                If objPas.PasFDato.Year > 1999 Then myCent = "A"
                If includeCentury Then
                    PersonalNumber = VB6.Format(objPas.PasFDato, "DDMMYYYY") & myCent & objPas.PasPersNr
                Else
                    PersonalNumber = VB6.Format(objPas.PasFDato, "DDMMYY") & myCent & objPas.PasPersNr
                End If


            Case 4
                PersonalNumber = VB6.Format(objPas.PasFDato, "DDMMYY") & "-" & objPas.PasPersNr
            Case Else
                PersonalNumber = objPas.PasPersNr
        End Select
        Exit Function

    End Function

    ''' <summary>
    ''' Unknown letters, including an empty string, give 0.
    ''' </summary>
    Public Function XRayLinkFormatIndex(ByRef formatname As String) As Integer

        Dim SelectExpr As String = formatname
        Select Case SelectExpr
            Case "T"
                XRayLinkFormatIndex = 0
            Case "C"
                XRayLinkFormatIndex = 1
            Case "J"
                XRayLinkFormatIndex = 2
            Case "K"
                XRayLinkFormatIndex = 3
            Case "L"
                XRayLinkFormatIndex = 4
            Case "M"
                XRayLinkFormatIndex = 5
            Case "N"
                XRayLinkFormatIndex = 6
            Case "O"
                XRayLinkFormatIndex = 7
            Case Else
                XRayLinkFormatIndex = 0
        End Select
    End Function

    ''' <summary>
    ''' Patient ID kinds for a link's ID setting: 0 is "PasID" and 1 is "PersNr", and any other
    ''' index gives "PasID".
    ''' </summary>
    Public Function XRayLinkIDName(ByRef idindex As Integer) As String

        Select Case idindex
            Case 0
                XRayLinkIDName = "PasID"
            Case 1
                XRayLinkIDName = "PersNr"
            Case Else
                XRayLinkIDName = "PasID"

        End Select

        Exit Function

    End Function

    ''' <summary>
    ''' Reverse of XRayLinkIDName; any name other than "PersNr" gives 0.
    ''' </summary>
    Public Function XRayLinkIDIndex(ByRef idname As String) As Integer

        Dim SelectExpr As String = idname
        Select Case SelectExpr
            Case "PasID"
                XRayLinkIDIndex = 0
            Case "PersNr"
                XRayLinkIDIndex = 1
            Case Else
                XRayLinkIDIndex = 0
        End Select

    End Function

    ''' <summary>
    ''' Start modes 0 to 3; any other index gives "Normal".
    ''' </summary>
    Public Function XRayLinkModeName(ByRef modeindex As Integer) As String

        Select Case modeindex
            Case 0
                XRayLinkModeName = "Normal"
            Case 1
                XRayLinkModeName = "Background"
            Case 2
                XRayLinkModeName = "BackgroundPreview"
            Case 3
                XRayLinkModeName = "BackgroundChange"
            Case Else
                XRayLinkModeName = "Normal"

        End Select

    End Function

    ''' <summary>
    ''' Names not listed here give 0, the index of "Normal".
    ''' </summary>
    Public Function XRayLinkModeIndex(ByRef modename As String) As Integer

        Dim SelectExpr As String = modename
        Select Case SelectExpr
            Case "Normal"
                XRayLinkModeIndex = 0
            Case "Background"
                XRayLinkModeIndex = 1
            Case "BackgroundPreview"
                XRayLinkModeIndex = 2
            Case Else
                XRayLinkModeIndex = 0
        End Select

    End Function

    ''' <summary>
    ''' Only the exact string "True" gives True, matching how Century is stored as text.
    ''' </summary>
    Public Function XRayLinkCentury(ByRef cent As String) As Boolean

        Dim SelectExpr As String = cent
        Select Case SelectExpr
            Case "True"
                XRayLinkCentury = True
            Case Else
                XRayLinkCentury = False
        End Select

    End Function
    ''' <summary>
    ''' Starts the IdxDigident link's program with its database, the patient's actor code and names,
    ''' and the window handle on the command line, then tries to bring its window to the front.
    ''' Without a selected patient (GLBPID not above 0) only message 399 is shown.
    ''' </summary>
    Private Sub StartDigident(ByVal handle As Integer)
        'Start Digident, give it the needed parameters
        Dim sCommand As String
        Dim sDatabase As String
        Dim lOpusActor As Integer

        sCommand = GlbXRayLink(XRayLinkIdx.IdxDigident).Cmd
        sDatabase = GlbXRayLink(XRayLinkIdx.IdxDigident).DB

        If GLBPID > 0 Then 'Nå Opus-journal er sjekket, send den dermed
            ' The actor code is objPas.Code1, unless PasVelgRS finds a record for the patient
            ' (ActorID not 0) with a non-zero Code1, which then takes its place.
            lOpusActor = objPas.Code1
            PasVelgRS(GLBPID)
            If objPasRS.ActorID <> 0 Then
                If objPasRS.Code1 <> 0 Then 'Bruk dette heller
                    lOpusActor = objPasRS.Code1
                End If
            End If
            ' Error trapping starts here, so a failure before this point is not caught by this
            ' method.
            On Error GoTo err
            ' The /P value joins actor code, first name and last name with colons and is wrapped
            ' by QuoteArgument, so names with spaces stay one argument.
            Shell(sCommand & " /D:" & sDatabase & " " & QuoteArgument("/P:" & lOpusActor & ":" & objPas.PasFNavn & ":" & objPas.PasENavn) & " /B:" & handle, AppWinStyle.MinimizedFocus)
        Else
            UserMessage.ShowWarning(LoadResString(399))
        End If

        'Set focus to Digident
        On Error Resume Next
        ' Activation failures are ignored and cleared. This step also runs when no patient was
        ' selected.
        AppActivate("Dent-A-View")
        Err.Clear()
        Exit Sub

err:
        ' A failing Shell shows message 400.
        UserMessage.ShowInformation(LoadResString(400))

    End Sub


    ''' <summary>
    ''' Runs the same command with /C; any error, for example an empty command, is ignored.
    ''' </summary>
    Public Sub StoppDigident()
        'Stopp Digident, someone has turned it off

        Dim sCommand As String


        sCommand = GlbXRayLink(XRayLinkIdx.IdxDigident).Cmd
        On Error Resume Next
        Shell(sCommand & " /C",
              AppWinStyle.MinimizedFocus)

    End Sub

    ''' <summary>
    ''' Opens the current patient in the IdxDigora link's program through a COM object created by
    ''' its ProgID. The patient is looked up first by personal number or ID, and if that opened
    ''' nothing, by name as well. Non-zero return codes are passed to ErrMod.DigoraErr.
    ''' </summary>
    Private Sub StartDigora()
        'Start Digora DentPix
        Dim sID As String = ""
        Dim xP As Object 'Object päättää objektityypin vasta suorituksen loppuvaiheessa
        Dim lReturnValue As Short
        Dim doAgain As Boolean = False
        Dim serviceDone As Boolean = False

        ' Uses the patient's code, replaced by the ExternalXRayID of the record found by PasVelgRS
        ' when that record has one.
        sID = CStr(objPas.Code1)
        ' PasVelgRS is called only when the loaded record is not for the current patient.
        If objPasRS.ActorID <> GLBPID Then
            PasVelgRS(GLBPID)
        End If

        If objPasRS.ActorID <> 0 Then
            If Not objPasRS.ExternalXRayID = "" Then sID = objPasRS.ExternalXRayID
        End If

        ' Any COM or runtime error from here on shows message 407 followed by the error number.
        On Error GoTo Feil
        xP = CreateObject("Digora.Patient")
        xP.bFocusToDFW = True

        'First go back to the previously displayed patient, if any,
        If (OpusLang = 1 Or OpusLang = 3 Or OpusLang = 4) And GlbXRayLink(XRayLinkIdx.IdxDigora).ID = "PersNr" Then
            'Use PersonalNumber
            xP.strPatientName = ""
            ' The personal-number path, used for OpusLang 1, 3 or 4 when the link's ID setting is
            ' "PersNr", first tries the number without century.
            sID = PersonalNumber(OpusLang, False) 'Don't include cent, -
            xP.strPatientCode = sID
            'Open the last patient displayed
            lReturnValue = xP.OpenPatient(False, False)
            Select Case OpusLang
                ' This applies only to OpusLang 1 and 4: a return of 989 means no match, so the
                ' number is tried again with the century. doAgain is set when the first try did
                ' not return 989 or the second try did not return 989. For OpusLang 3 doAgain
                ' stays False, so the name lookup below always follows.
                Case 1, 4 'Personal number may contain 8 digits
                    If lReturnValue = 989 Then 'Patient not found, try with century
                        sID = PersonalNumber(OpusLang, True) 'Do include cent, -
                        xP.strPatientCode = sID
                        lReturnValue = xP.OpenPatient(False, False)
                        If Not lReturnValue = 989 Then doAgain = True
                    Else
                        doAgain = True
                    End If
            End Select
        Else
            ' On the ID path, doAgain is set only when OpenPatient returns 0.
            xP.strPatientCode = sID
            lReturnValue = xP.OpenPatient(False, False)
            If lReturnValue = 0 Then doAgain = True
        End If

        ' Return 987 is reported through ErrMod.DigoraErr and ends the method before any retry.
        If lReturnValue = 987 Then serviceDone = True

        If serviceDone = True Then
            'Service er done, fortell brukeren hva som har skjedd
            ErrMod.DigoraErr(LTrim(Str(lReturnValue)))
            Exit Sub
        End If

        ' The second attempt sets the patient's name as "last first" on the object and passes True
        ' as OpenPatient's second argument. A non-zero result is reported and ends the method;
        ' otherwise PatientInfo is called and its result is not checked.
        If doAgain = False Then
            'No patient was open prior to this, so try again with more keys
            xP.strPatientName = objPas.PasENavn & " " & objPas.PasFNavn
            lReturnValue = xP.OpenPatient(False, True)
            If lReturnValue <> 0 Then
                'Still no patient open
                ErrMod.DigoraErr(LTrim(Str(lReturnValue)))
                Exit Sub
            End If
            lReturnValue = xP.PatientInfo
        Else
            ' A patient was opened. PatientInfo returning 0 ends quietly, and any other value is
            ' reported.
            lReturnValue = xP.PatientInfo
            If lReturnValue = 0 Then
                Exit Sub 'We're OK
            Else
                ErrMod.DigoraErr(LTrim(Str(lReturnValue)))
                Exit Sub
            End If
        End If
        Exit Sub
Feil:
        UserMessage.ShowError(LoadResString(407) & Err.Number)

    End Sub

    ''' <summary>
    ''' Starts the IdxCarestream link's program for the current patient with the patient's folder
    ''' under the link's DB path, the padded patient ID, and the name and birth date. The folder is
    ''' "&lt;DB&gt;\&lt;letter&gt;.rvg", where the letter is a per-patient prefix kept in the
    ''' database.
    ''' </summary>
    Private Sub StartCarestream()

        Dim tmppath As String, sID As String
        Dim sCommand As String, sPath As String

        Dim SetupPath As String = ""

        sID = ""
        sCommand = GlbXRayLink(XRayLinkIdx.IdxCarestream).Cmd
        sPath = GlbXRayLink(XRayLinkIdx.IdxCarestream).DB

        If GLBPID > 0 Then
            Dim pcc As New BusinessLogic.Controllers.PatientController
            ' The stored prefix is reused, so a patient keeps the same folder after a name change.
            tmppath = pcc.GetPatientXRayDataPrefix(GLBPID)
            ' With no stored prefix, the first letter of the previous last name is taken if one is
            ' recorded, otherwise the first letter of the current last name.
            If String.IsNullOrWhiteSpace(tmppath) Then
                If objPas.PatientPreviousLastNameAnyChangeType <> "" Then
                    tmppath = Left(objPas.PatientPreviousLastNameAnyChangeType, 1)
                Else
                    tmppath = Left(objPas.PasENavn, 1)
                End If

                ' Å maps to Z, Ø and Ö to Y, and Æ to X; any other first letter is used as it is.
                If UCase(tmppath) = "Å" Then
                    tmppath = "Z"
                ElseIf UCase(tmppath) = "Ø" Then
                    tmppath = "Y"
                ElseIf UCase(tmppath) = "Ö" Then
                    tmppath = "Y"
                ElseIf UCase(tmppath) = "Æ" Then
                    tmppath = "X"
                End If

                ' The chosen letter is stored, so this choice is made once per patient.
                pcc.SavePatientXRayDataPrefix(GLBPID, tmppath)
            End If
            sPath = sPath & "\" & tmppath & ".rvg"

            ' Dir with the Directory attribute returns "" when the folder is missing, and the
            ' folder is then created. Errors here are not trapped by this method.
            If Dir(sPath, FileAttribute.Directory) = "" Then
                MkDir(sPath)
            End If

            sID = CStr(objPas.Code1)
            If objPasRS.ActorID <> GLBPID Then
                PasVelgRS(GLBPID)
            End If
            If objPasRS.ActorID <> 0 Then
                If Not objPasRS.ExternalXRayID = "" Then sID = objPasRS.ExternalXRayID
            End If

            On Error GoTo err
            ' The ID is left-padded with zeros to eight characters, so "4711" becomes "00004711".
            ' A longer ID keeps only its last eight characters, so "123456789" becomes "23456789".
            ' Name and birth date go in one quoted -N argument.
            Shell(sCommand & " -P" & sPath & "\" & Right("000000000" & sID, 8) & " -N" & QuoteArgument(objPas.PasENavn & ", " & objPas.PasFNavn & ", " & DataKonv.DatoStrAvDato(objPas.PasFDato)), AppWinStyle.NormalFocus)
        Else
            ' With no patient selected, message 404 is shown.
            UserMessage.ShowError(LoadResString(404))
        End If
        Exit Sub

err:
        ' A failing Shell shows message 400.
        UserMessage.ShowError(LoadResString(400))
    End Sub

    ''' <summary>
    ''' Writes patient, provider and link data to OpusData.xml in the IdxImageBank link's DB folder,
    ''' or in the Windows temp folder when none is set, and opens the link's command with that file
    ''' path through ShellExecute. Returns 1 when the program was started and 0 otherwise, including
    ''' on every early exit. A Mode starting with "B" or "b" asks for a background start.
    ''' </summary>
    Public Function StartImageBank(ByVal handle As Integer, Optional ByRef Mode As String = "") As Short

        Dim Stn As String
        Dim DB As String
        Dim LinkName As String
        Dim LinkID As String
        Dim XRayUniqueID As String
        Dim LinkMode As String
        Dim XRayPatientID As String
        Dim XRayName As String
        Dim XRayFirstName As String
        Dim XRayBirthdate As String
        Dim XRayPersonalNumber As String
        Dim XRayRegDate As String
        Dim XRayModDate As String
        Dim XRayModTime As String
        Dim XRayGender As String
        Dim XRayAddress1 As String
        Dim XRayAddress2 As String
        Dim XRayPostalCode As String
        Dim XRayPostalOffice As String
        Dim XRayCountry As String
        Dim XRayCurrentDate As String
        Dim XRayCurrentTime As String
        Dim XRayProviderTitle As String
        Dim XRayProviderFirstName As String
        Dim XRayProviderName As String
        Dim XRayHomePhone As String
        Dim XRayBusinessPhone As String
        Dim XRayMobilePhone As String
        Dim XRayFax As String
        Dim XRayEMail As String
        Dim XRayCustomLinkFile As String
        Dim XRayXMLPath As String
        Dim FileNr As Short
        Dim XRayCommand As String
        Dim WindowShowCmd As Integer
        Dim nResult As Integer
        Dim ErrorMessage As String

        On Error GoTo err

        If GLBPID > 0 Then
            Stn = GlbXRayLink(XRayLinkIdx.IdxImageBank).Stn
            LinkName = GlbXRayLinkIP
            LinkID = "IbLink"
            If Mode <> "" Then
                LinkMode = UCase(Left(Mode, 1))
            End If
            ' An empty Mode gives "Foreground".
            If LinkMode = "B" Then
                LinkMode = "Background"
            Else
                LinkMode = "Foreground"
            End If
            ' "PasID" in the link's ID setting makes the patient code the unique key; anything
            ' else makes the personal number ("SSN") the key.
            If GlbXRayLink(XRayLinkIdx.IdxImageBank).ID = "PasID" Then
                XRayUniqueID = "PatID"
            Else
                XRayUniqueID = "SSN"
            End If

            With GlbXRayLink(XRayLinkIdx.IdxImageBank)
                XRayPatientID = CStr(objPas.Code1)
                XRayName = objPas.PasENavn
                XRayFirstName = objPas.PasFNavn
                ' Birth date, and with it the personal number, are filled only for a date after
                ' the OLE zero date. With no personal number and SSN as the key, the start is
                ' refused.
                If objPas.PasFDato > Date.FromOADate(0) And IsDate(objPas.PasFDato) Then
                    XRayBirthdate = VB6.Format(objPas.PasFDato, "YYYY-MM-DD")
                    If Not objPas.PasPersNr = "" Then
                        ' The personal number is built without century and with a hyphen.
                        XRayPersonalNumber = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, False, True)
                    ElseIf XRayUniqueID = "SSN" Then
                        UserMessage.ShowError("SSN not defined, cannot create unique ID for link")
                        Exit Function
                    End If
                End If

                ' Sex 1 gives "M", 2 gives "F", and any other value an empty string.
                If objPas.Sex = 1 Then
                    XRayGender = "M"
                ElseIf objPas.Sex = 2 Then
                    XRayGender = "F"
                Else
                    XRayGender = ""
                End If

                If objPas.RegDato > Date.FromOADate(0) And IsDate(objPas.RegDato) Then
                    XRayRegDate = VB6.Format(objPas.RegDato, "YYYY-MM-DD")
                End If

                If objPas.SisteEndring > Date.FromOADate(0) And IsDate(objPas.SisteEndring) Then
                    XRayModDate = VB6.Format(objPas.SisteEndring, "YYYY-MM-DD")
                    XRayModTime = VB6.Format(objPas.SisteEndring, "hh:mm:ss")
                End If

                XRayAddress1 = objPas.PasAdr1
                XRayAddress2 = objPas.PasAdr2
                XRayPostalCode = objPas.PasPostNr
                XRayPostalOffice = objPas.PasPostSted
                XRayCountry = objPas.Country

                XRayHomePhone = objPas.PasTlfPrivat
                XRayBusinessPhone = objPas.PasTlfArbeid
                XRayMobilePhone = objPas.PhoneMobile
                XRayFax = objPas.PhoneFax
                XRayEMail = objPas.Email

                ' Three queries read the provider's title, first name and last name from the
                ' Pasient row linked to the worker found through GetProviderLicenseID. When there
                ' is no worker, these stay empty.
                If objPas.WorkerID <> 0 Then
                    XRayProviderTitle = DataKonv.IkkeNull(modODBC.sqlGet("SELECT Pasient.Title FROM Worker INNER JOIN Pasient ON Worker.IDArkiv = Pasient.ID WHERE Worker.ID =" & GetProviderLicenseID(objPas.WorkerID), True, Nothing))
                    XRayProviderFirstName = DataKonv.IkkeNull(modODBC.sqlGet("SELECT Pasient.Fornavn FROM Worker INNER JOIN Pasient ON Worker.IDArkiv = Pasient.ID WHERE Worker.ID =" & GetProviderLicenseID(objPas.WorkerID), True, Nothing))
                    XRayProviderName = DataKonv.IkkeNull(modODBC.sqlGet("SELECT Pasient.Navn FROM Worker INNER JOIN Pasient ON Worker.IDArkiv = Pasient.ID WHERE Worker.ID =" & GetProviderLicenseID(objPas.WorkerID), True, Nothing))
                End If
            End With

            XRayCurrentDate = VB6.Format(Now, "YYYY-MM-DD")
            XRayCurrentTime = VB6.Format(Now, "HH:MM:SS")

            ' Every value passes through XmlFix, so characters such as & or < in names cannot
            ' break the XML.
            XRayCustomLinkFile = "<?xml version=""1.0"" encoding=""ISO-8859-1""?>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<CustomLink Version=""1.3"">"
            XRayCustomLinkFile = XRayCustomLinkFile & "<AppData>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Host>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Name>" & XmlFix(Stn) & "</Name>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<IP>" & XmlFix(LinkName) & "</IP>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<OpusHWnd>" & XmlFix(CStr(handle)) & "</OpusHWnd>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</Host>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Link>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Name>" & XmlFix(LinkID) & "</Name>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Mode>" & XmlFix(LinkMode) & "</Mode>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<UniqueID>" & XmlFix(XRayUniqueID) & "</UniqueID>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Date>" & XmlFix(XRayCurrentDate) & "</Date>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Time>" & XmlFix(XRayCurrentTime) & "</Time>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</Link>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</AppData>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<OpusData>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Patient>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<PatID>" & XmlFix(XRayPatientID) & "</PatID>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Name>" & XmlFix(XRayName) & "</Name>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<FirstName>" & XmlFix(XRayFirstName) & "</FirstName>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<BirthDate>" & XmlFix(XRayBirthdate) & "</BirthDate>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<SSN>" & XmlFix(XRayPersonalNumber) & "</SSN>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<RegDate>" & XmlFix(XRayRegDate) & "</RegDate>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<ModDate>" & XmlFix(XRayModDate) & "</ModDate>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<ModTime>" & XmlFix(XRayModTime) & "</ModTime>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Gender>" & XmlFix(XRayGender) & "</Gender>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Address1>" & XmlFix(XRayAddress1) & "</Address1>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Address2>" & XmlFix(XRayAddress2) & "</Address2>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<PostalCode>" & XmlFix(XRayPostalCode) & "</PostalCode>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<PostalOffice>" & XmlFix(XRayPostalOffice) & "</PostalOffice>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<CountryCode>" & XmlFix(XRayCountry) & "</CountryCode>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<PhoneHome>" & XmlFix(XRayHomePhone) & "</PhoneHome>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<PhoneWork>" & XmlFix(XRayBusinessPhone) & "</PhoneWork>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Mobile>" & XmlFix(XRayMobilePhone) & "</Mobile>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Fax>" & XmlFix(XRayFax) & "</Fax>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Email>" & XmlFix(XRayEMail) & "</Email>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</Patient>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Provider>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Title>" & XmlFix(XRayProviderTitle) & "</Title>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Name>" & XmlFix(XRayProviderName) & "</Name>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<FirstName>" & XmlFix(XRayProviderFirstName) & "</FirstName>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</Provider>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</OpusData>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</CustomLink>"

            DB = GlbXRayLink(XRayLinkIdx.IdxImageBank).DB
            ' An empty DB means the temp folder. GetTempPath fills the 512-space buffer, and
            ' keeping the text up to the last backslash drops the unused padding.
            If DB = "" Then
                ' Bruk Windows temp-mappa hvis ikke annen mappe er oppgitt
                DB = Space(512)
                If GetTempPath(Len(DB), DB) > 0 Then
                    DB = Left(DB, InStrRev(DB, "\"))
                    XRayXMLPath = DB & "OpusData.xml"
                End If
            Else
                ' Sjekk at brukero gir skrå strek etter mappenavn, ellers legg det til
                If Right(DB, 1) <> "\" Then DB = DB & "\"
                XRayXMLPath = DB & "OpusData.xml"
            End If

            ' The folder must exist; otherwise an error is shown and 0 is returned.
            If Dir(DB, FileAttribute.Directory) = "" Then
                UserMessage.ShowError("Could not find folder for opusdata.xml: '" & DB & "'")
                Exit Function
            End If

            FileNr = FreeFile()
            ' Output mode replaces any earlier OpusData.xml, so the file holds only the current
            ' patient.
            FileOpen(FileNr, XRayXMLPath, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite)
            PrintLine(FileNr, XRayCustomLinkFile)
            FileClose(FileNr)

            XRayCommand = GlbXRayLink(XRayLinkIdx.IdxImageBank).Cmd

            ' ShellExecute show codes: 1 shows the window normally, and 7 shows it minimised
            ' without taking the focus.
            If LinkMode = "Foreground" Then
                WindowShowCmd = 1
            Else
                WindowShowCmd = 7
            End If

            nResult = WINApi.ShellExecute(handle, "open", XRayCommand, XRayXMLPath, Nothing, WindowShowCmd)

            ' ShellExecute returns a value above 32 on success. A value of 32 or less is an error
            ' code, translated here for the message.
            If nResult <= 32 Then
                Select Case nResult
                    Case 2
                        ErrorMessage = "File not found"
                    Case 3
                        ErrorMessage = "Path not found"
                    Case 5
                        ErrorMessage = "Access denied"
                    Case 8
                        ErrorMessage = "Out of memory"
                    Case 32
                        ErrorMessage = "DLL not found"
                    Case 26
                        ErrorMessage = "A sharing violation occurred"
                    Case 27
                        ErrorMessage = "Incomplete or invalid file association"
                    Case 28
                        ErrorMessage = "DDE Time out"
                    Case 29
                        ErrorMessage = "DDE transaction failed"
                    Case 30
                        ErrorMessage = "DDE busy"
                    Case 31
                        ErrorMessage = "No association for file extension"
                    Case 11
                        ErrorMessage = "Invalid EXE file or error in EXE image"
                    Case Else
                        ErrorMessage = "Unknown error"
                End Select
                UserMessage.ShowError("ShellExecute failed to open Custom link" & vbCrLf & vbCrLf & "File: " & XRayCommand & vbCrLf & "Parameters: " & XRayXMLPath & vbCrLf & "Directory: " & DB & vbCrLf & "ShowCmd: " & WindowShowCmd & vbCrLf & vbCrLf & "Return Value " & nResult & ": " & ErrorMessage & vbCrLf)
                Exit Function
            End If

            ' Reached only after a successful start.
            StartImageBank = 1
        End If

        Exit Function

err:
        ' Any runtime error shows its number and description and returns 0.
        UserMessage.ShowError("Start ImageBank" & vbCrLf & "Run-time Error #" & Err.Number & " - " & Err.Description)
        StartImageBank = 0

    End Function

    ''' <summary>
    ''' Uses the same XML link file and ShellExecute start as StartImageBank, but driven by the
    ''' IdxCustom link's settings. The link name is the custom name from setting group 7050, the
    ''' personal number follows the link's Century and Hyphen settings, the provider is looked up by
    ''' objPas.WorkerID directly, and the folder is checked with Directory.Exists.
    ''' </summary>
    Public Function StartCustomLink(ByVal handle As Integer, Optional ByRef Mode As String = "") As Short
        ' First New custom for Denmark
        Dim Stn As String
        Dim DB As String
        Dim LinkName As String
        Dim LinkID As String
        Dim XRayUniqueID As String
        Dim LinkMode As String
        Dim XRayPatientID As String
        Dim XRayName As String
        Dim XRayFirstName As String
        Dim XRayBirthdate As String
        Dim XRayPersonalNumber As String
        Dim XRayRegDate As String
        Dim XRayModDate As String
        Dim XRayModTime As String
        Dim XRayGender As String
        Dim XRayAddress1 As String
        Dim XRayAddress2 As String
        Dim XRayPostalCode As String
        Dim XRayPostalOffice As String
        Dim XRayCountry As String
        Dim XRayCurrentDate As String
        Dim XRayCurrentTime As String
        Dim XRayProviderTitle As String
        Dim XRayProviderFirstName As String
        Dim XRayProviderName As String
        Dim XRayHomePhone As String
        Dim XRayBusinessPhone As String
        Dim XRayMobilePhone As String
        Dim XRayFax As String
        Dim XRayEMail As String
        Dim XRayCustomLinkFile As String
        Dim XRayXMLPath As String
        Dim FileNr As Short
        Dim XRayCommand As String
        Dim WindowShowCmd As Integer
        Dim nResult As Integer
        Dim ErrorMessage As String

        On Error GoTo err

        If GLBPID > 0 Then
            Stn = GlbXRayLink(XRayLinkIdx.IdxCustom).Stn
            LinkName = GlbXRayLinkIP
            ' The custom name from group 7050 is written to the file as the link name.
            LinkID = GlbXRayLinkCustom
            If Mode <> "" Then
                LinkMode = UCase(Left(Mode, 1))
            End If
            If LinkMode = "B" Then
                LinkMode = "Background"
            Else
                LinkMode = "Foreground"
            End If
            If GlbXRayLink(XRayLinkIdx.IdxCustom).ID = "PasID" Then
                XRayUniqueID = "PatID"
            Else
                XRayUniqueID = "SSN"
            End If

            Dim useCentury As Boolean
            Dim useHyphen As Boolean


            With GlbXRayLink(XRayLinkIdx.IdxCustom)
                XRayPatientID = CStr(objPas.Code1)
                XRayName = objPas.PasENavn
                XRayFirstName = objPas.PasFNavn
                If objPas.PasFDato > Date.FromOADate(0) And IsDate(objPas.PasFDato) Then
                    XRayBirthdate = VB6.Format(objPas.PasFDato, "YYYY-MM-DD")
                    If Not objPas.PasPersNr = "" Then
                        ' Century is stored as text and counts only when it is exactly "True";
                        ' Hyphen is a Boolean.
                        useCentury = (GlbXRayLink(XRayLinkIdx.IdxCustom).Century = "True")
                        useHyphen = GlbXRayLink(XRayLinkIdx.IdxCustom).Hyphen
                        XRayPersonalNumber = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, useCentury, useHyphen)
                    ElseIf XRayUniqueID = "SSN" Then
                        UserMessage.ShowError("SSN not defined, cannot create unique ID for link")
                        Exit Function
                    End If
                End If

                If objPas.Sex = 1 Then
                    XRayGender = "M"
                ElseIf objPas.Sex = 2 Then
                    XRayGender = "F"
                Else
                    XRayGender = ""
                End If

                If objPas.RegDato > Date.FromOADate(0) And IsDate(objPas.RegDato) Then
                    XRayRegDate = VB6.Format(objPas.RegDato, "YYYY-MM-DD")
                End If

                If objPas.SisteEndring > Date.FromOADate(0) And IsDate(objPas.SisteEndring) Then
                    XRayModDate = VB6.Format(objPas.SisteEndring, "YYYY-MM-DD")
                    XRayModTime = VB6.Format(objPas.SisteEndring, "hh:mm:ss")
                End If

                XRayAddress1 = objPas.PasAdr1
                XRayAddress2 = objPas.PasAdr2
                XRayPostalCode = objPas.PasPostNr
                XRayPostalOffice = objPas.PasPostSted
                XRayCountry = objPas.Country

                XRayHomePhone = objPas.PasTlfPrivat
                XRayBusinessPhone = objPas.PasTlfArbeid
                XRayMobilePhone = objPas.PhoneMobile
                XRayFax = objPas.PhoneFax
                XRayEMail = objPas.Email

                If objPas.WorkerID <> 0 Then
                    ' The worker ID is used as it is, whereas StartImageBank maps it through
                    ' GetProviderLicenseID first.
                    XRayProviderTitle = DataKonv.IkkeNull(modODBC.sqlGet("SELECT Pasient.Title FROM Worker INNER JOIN Pasient ON Worker.IDArkiv = Pasient.ID WHERE Worker.ID =" & objPas.WorkerID, True, Nothing))
                    XRayProviderFirstName = DataKonv.IkkeNull(modODBC.sqlGet("SELECT Pasient.Fornavn FROM Worker INNER JOIN Pasient ON Worker.IDArkiv = Pasient.ID WHERE Worker.ID =" & objPas.WorkerID, True, Nothing))
                    XRayProviderName = DataKonv.IkkeNull(modODBC.sqlGet("SELECT Pasient.Navn FROM Worker INNER JOIN Pasient ON Worker.IDArkiv = Pasient.ID WHERE Worker.ID =" & objPas.WorkerID, True, Nothing))
                End If
            End With

            XRayCurrentDate = VB6.Format(Now, "YYYY-MM-DD")
            XRayCurrentTime = VB6.Format(Now, "HH:MM:SS")

            XRayCustomLinkFile = "<?xml version=""1.0"" encoding=""ISO-8859-1""?>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<CustomLink Version=""1.3"">"
            XRayCustomLinkFile = XRayCustomLinkFile & "<AppData>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Host>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Name>" & XmlFix(Stn) & "</Name>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<IP>" & XmlFix(LinkName) & "</IP>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<OpusHWnd>" & XmlFix(CStr(handle)) & "</OpusHWnd>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</Host>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Link>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Name>" & XmlFix(LinkID) & "</Name>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Mode>" & XmlFix(LinkMode) & "</Mode>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<UniqueID>" & XmlFix(XRayUniqueID) & "</UniqueID>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Date>" & XmlFix(XRayCurrentDate) & "</Date>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Time>" & XmlFix(XRayCurrentTime) & "</Time>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</Link>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</AppData>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<OpusData>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Patient>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<PatID>" & XmlFix(XRayPatientID) & "</PatID>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Name>" & XmlFix(XRayName) & "</Name>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<FirstName>" & XmlFix(XRayFirstName) & "</FirstName>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<BirthDate>" & XmlFix(XRayBirthdate) & "</BirthDate>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<SSN>" & XmlFix(XRayPersonalNumber) & "</SSN>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<RegDate>" & XmlFix(XRayRegDate) & "</RegDate>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<ModDate>" & XmlFix(XRayModDate) & "</ModDate>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<ModTime>" & XmlFix(XRayModTime) & "</ModTime>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Gender>" & XmlFix(XRayGender) & "</Gender>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Address1>" & XmlFix(XRayAddress1) & "</Address1>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Address2>" & XmlFix(XRayAddress2) & "</Address2>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<PostalCode>" & XmlFix(XRayPostalCode) & "</PostalCode>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<PostalOffice>" & XmlFix(XRayPostalOffice) & "</PostalOffice>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<CountryCode>" & XmlFix(XRayCountry) & "</CountryCode>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<PhoneHome>" & XmlFix(XRayHomePhone) & "</PhoneHome>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<PhoneWork>" & XmlFix(XRayBusinessPhone) & "</PhoneWork>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Mobile>" & XmlFix(XRayMobilePhone) & "</Mobile>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Fax>" & XmlFix(XRayFax) & "</Fax>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Email>" & XmlFix(XRayEMail) & "</Email>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</Patient>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Provider>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Title>" & XmlFix(XRayProviderTitle) & "</Title>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<Name>" & XmlFix(XRayProviderName) & "</Name>"
            XRayCustomLinkFile = XRayCustomLinkFile & "<FirstName>" & XmlFix(XRayProviderFirstName) & "</FirstName>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</Provider>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</OpusData>"
            XRayCustomLinkFile = XRayCustomLinkFile & "</CustomLink>"

            DB = GlbXRayLink(XRayLinkIdx.IdxCustom).DB
            If DB = "" Then
                ' Bruk Windows temp-mappa hvis ikke annen mappe er oppgitt
                DB = Space(512)
                If GetTempPath(Len(DB), DB) > 0 Then
                    DB = Left(DB, InStrRev(DB, "\"))
                    XRayXMLPath = DB & "OpusData.xml"
                End If
            Else
                ' Sjekk at brukero gir skrå strek etter mappenavn, ellers legg det til
                If Right(DB, 1) <> "\" Then DB = DB & "\"
                XRayXMLPath = DB & "OpusData.xml"
            End If

            ' For a missing folder, the user is asked to check the settings and 0 is returned.
            If Not System.IO.Directory.Exists(DB) Then
                UserMessage.ShowError("Folder " & DB & " does not exist" & vbCrLf & vbCrLf & "Please verify X-ray settings")
                Exit Function
            End If

            FileNr = FreeFile()
            FileOpen(FileNr, XRayXMLPath, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite)
            PrintLine(FileNr, XRayCustomLinkFile)
            FileClose(FileNr)

            XRayCommand = GlbXRayLink(XRayLinkIdx.IdxCustom).Cmd

            If LinkMode = "Foreground" Then
                WindowShowCmd = 1
            Else
                WindowShowCmd = 7
            End If

            ' Return codes are handled the same way as in StartImageBank.
            nResult = WINApi.ShellExecute(handle, "open", XRayCommand, XRayXMLPath, Nothing, WindowShowCmd)

            If nResult <= 32 Then
                Select Case nResult
                    Case 2
                        ErrorMessage = "File not found"
                    Case 3
                        ErrorMessage = "Path not found"
                    Case 5
                        ErrorMessage = "Access denied"
                    Case 8
                        ErrorMessage = "Out of memory"
                    Case 32
                        ErrorMessage = "DLL not found"
                    Case 26
                        ErrorMessage = "A sharing violation occurred"
                    Case 27
                        ErrorMessage = "Incomplete or invalid file association"
                    Case 28
                        ErrorMessage = "DDE Time out"
                    Case 29
                        ErrorMessage = "DDE transaction failed"
                    Case 30
                        ErrorMessage = "DDE busy"
                    Case 31
                        ErrorMessage = "No association for file extension"
                    Case 11
                        ErrorMessage = "Invalid EXE file or error in EXE image"
                    Case Else
                        ErrorMessage = "Unknown error"
                End Select
                UserMessage.ShowError("ShellExecute failed to open custom link" & vbCrLf & vbCrLf & "File: " & XRayCommand & vbCrLf &
                "Parameters: " & XRayXMLPath & vbCrLf & "Directory: " & DB & vbCrLf & "ShowCmd: " & WindowShowCmd & vbCrLf & vbCrLf &
                "Return Value " & nResult & ": " & ErrorMessage & vbCrLf)
                Exit Function
            End If

            ' 1 is returned only after ShellExecute reports success.
            StartCustomLink = 1
        End If

        Exit Function

err:
        UserMessage.ShowError("StartCustomLink" & vbCrLf & "Run-time Error #" & Err.Number & " - " & Err.Description)
        StartCustomLink = 0

    End Function

    ''' <summary>
    ''' Wraps a value in double quotes for a command line. Inner quotes are removed and trailing
    ''' backslashes trimmed, since a backslash right before the closing quote would make the quote
    ''' part of the argument. Example: C:\Data\ becomes "C:\Data", and Nothing becomes "".
    ''' </summary>
    Private Function QuoteArgument(ByVal value As String) As String
        Dim text As String = If(value, "").Replace("""", "").TrimEnd("\"c)
        Return """" & text & """"
    End Function

    ''' <summary>
    ''' Escapes the five XML special characters one at a time and leaves all others as they are.
    ''' Example: a&lt;b &amp; "c" becomes a&amp;lt;b &amp;amp; &amp;quot;c&amp;quot;. Nothing or ""
    ''' gives "". The Short counter limits input to 32767 characters.
    ''' </summary>
    Public Function XmlFix(ByVal sXml As String) As String
        Dim sReplaced As String = ""
        Dim i As Short
        Dim sChar As String

        For i = 1 To Len(sXml)
            sChar = Mid(sXml, i, 1)
            Select Case sChar
                Case "&"
                    sReplaced = sReplaced & "&amp;"
                Case """"
                    sReplaced = sReplaced & "&quot;"
                Case "'"
                    sReplaced = sReplaced & "&apos;"
                Case ">"
                    sReplaced = sReplaced & "&gt;"
                Case "<"
                    sReplaced = sReplaced & "&lt;"
                Case Else
                    sReplaced = sReplaced & sChar
            End Select
        Next i
        XmlFix = sReplaced
    End Function

    ''' <summary>
    ''' Starts the IdxAnthosImage link's command with the patient code, last name and first name as
    ''' arguments. Returns 1 on a start and 0 otherwise. A Mode starting with "B" starts it without
    ''' activating it.
    ''' </summary>
    Public Function StartAnthosImage(Optional ByRef Mode As String = "") As Short

        Dim CmdLine As String
        Dim Size As Short
        Dim BackGround As String
        Dim ModeStr As String
        Dim Fnavn As String
        Dim Enavn As String
        Dim Code1 As String
        Dim ReturnValue As Integer

        On Error GoTo err

        If GLBPID <= 0 Then
            Exit Function
        End If
        If Mode <> "" Then
            BackGround = UCase(Left(Mode, 1))
        End If
        ' WinExec show codes: 4 shows the window without activating it, and 1 shows it normally.
        If BackGround = "B" Then
            Size = 4
        Else
            Size = 1
        End If
        ModeStr = GlbXRayLink(XRayLinkIdx.IdxAnthosImage).Cmd
        ' Names are cut to 30 characters and spaces are replaced by underscores so each name stays
        ' a single argument; "Anna Maria" becomes "Anna_Maria".
        Enavn = Replace(Left(objPas.PasENavn, 30), " ", "_")
        Fnavn = Replace(Left(objPas.PasFNavn, 30), " ", "_")
        Code1 = CStr(objPas.Code1)
        ' A patient code longer than six characters is refused with an error.
        If Len(Code1) > 6 Then
            UserMessage.ShowError("Pasientnummer kan ikke ha mer enn 6 siffer!")
            Exit Function
        End If

        CmdLine = ModeStr & " " & Code1 & " " & Enavn & " " & Fnavn

        ReturnValue = WINApi.WinExec(CmdLine, Size)

        ' Only a zero return from WinExec is treated as failure here.
        If ReturnValue = 0 Then
            UserMessage.ShowInformation(LoadResString(400))
            Exit Function
        End If
        ' On a normal start, a window titled "Images" is looked for and activated if found.
        If Size = 1 Then
            'Brukes når kommandoen starter en applikasjon med vindu og denne er i C#
            Dim ClassName As String = vbNullString
            Dim Caption As String = "Images"
            Dim newHwnd As Integer
            newHwnd = WINApi.FindWindow(ClassName, Caption)
            If newHwnd > 0 Then
                AppActivate("Images")
            End If
        End If
        StartAnthosImage = 1

        Exit Function

err:
        ' Runtime errors show message 400 and return 0.
        UserMessage.ShowInformation(LoadResString(400))
        StartAnthosImage = 0

    End Function

    ''' <summary>
    ''' Starts the IdxFacad link's program with the patient's ID, names, birth date and sex, and
    ''' with the link's DB value as -wl when it is set, each as its own option. A Mode starting with
    ''' "B" uses show code 4; otherwise code 9 shows and restores the window.
    ''' </summary>
    Public Function StartFacad(Optional ByRef Mode As String = "") As Short

        Dim CmdLine As String
        Dim Size As Integer
        Dim BackGround As String
        Dim ModeStr As String
        Dim CmdStr As String
        Dim Fnavn As String
        Dim Enavn As String
        Dim Code1 As String
        Dim ReturnValue As Integer
        Dim BirthDate As String

        On Error GoTo err

        If GLBPID <= 0 Then
            Exit Function
        End If
        If Mode <> "" Then
            BackGround = UCase(Left(Mode, 1))
        End If
        If BackGround = "B" Then
            Size = 4
        Else
            Size = 9
        End If
        ModeStr = GlbXRayLink(XRayLinkIdx.IdxFacad).Cmd
        CmdStr = GlbXRayLink(XRayLinkIdx.IdxFacad).DB
        ' With OpusLang 1 and an ID setting other than "PasID", the ID is the personal number
        ' built by Svensk.SkapaPnr; otherwise it is the patient code.
        If OpusLang = 1 Then
            If GlbXRayLink(XRayLinkIdx.IdxFacad).ID = "PasID" Then
                Code1 = CStr(objPas.Code1)
            Else
                Code1 = Svensk.SkapaPnr(objPas.PasFDato, objPas.PasPersNr, True, True)
            End If
        Else
            Code1 = CStr(objPas.Code1)
        End If

        ' The program path is quoted as a whole, and the ID goes through QuoteArgument.
        CmdLine = """" & ModeStr & """ -id " & QuoteArgument(Code1)

        Fnavn = objPas.PasFNavn
        ' An empty name adds no option.
        If Fnavn <> "" Then CmdLine = CmdLine & " -fn " & QuoteArgument(Fnavn)
        Enavn = objPas.PasENavn
        If Enavn <> "" Then CmdLine = CmdLine & " -ln " & QuoteArgument(Enavn)

        If IsDate(objPas.PasFDato) Then
            BirthDate = VB6.Format(objPas.PasFDato, "YYYY-MM-DD")
            CmdLine = CmdLine & " -bd """ & BirthDate & """"
        End If

        If objPas.Sex = 1 Then
            CmdLine = CmdLine & " -male"
        ElseIf objPas.Sex = 2 Then
            CmdLine = CmdLine & " -female"
        End If

        If CmdStr <> "" Then CmdLine = CmdLine & " -wl """ & CmdStr & """"

        ' Dir checks that the command file exists before it is run.
        If Dir(ModeStr) = "" Then
            UserMessage.ShowInformation(LoadResString(400))
            Exit Function
        End If

        ReturnValue = WINApi.WinExec(CmdLine, Size)

        ' A zero return from WinExec means the program did not start.
        If ReturnValue = 0 Then
            UserMessage.ShowInformation(LoadResString(400))
            Exit Function
        End If

        StartFacad = 1

        Exit Function

err:
        UserMessage.ShowInformation(LoadResString(400))
        StartFacad = 0

    End Function

    ''' <summary>
    ''' Starts the IdxRayMage link's command with /PATID and the patient code, plus /NAME and
    ''' /SURNAME when those names are set. Show code 4 is used for a Mode starting with "B",
    ''' otherwise 9.
    ''' </summary>
    Public Function StartRayMage(Optional ByRef Mode As String = "") As Short

        Dim CmdLine As String
        Dim Size As Integer
        Dim BackGround As String
        Dim ModeStr As String
        Dim Fnavn As String
        Dim Enavn As String
        Dim Code1 As String
        Dim ReturnValue As Integer

        On Error GoTo err

        If GLBPID <= 0 Then
            Exit Function
        End If

        If Mode <> "" Then
            BackGround = UCase(Left(Mode, 1))
        End If

        If BackGround = "B" Then
            Size = 4
        Else
            Size = 9
        End If

        ModeStr = GlbXRayLink(XRayLinkIdx.IdxRayMage).Cmd

        Dim strBinding As String = GlbXRayLink(XRayLinkIdx.IdxRayMage).DB

        CmdLine = ModeStr


        Code1 = CStr(objPas.Code1)
        ' The patient code is passed unquoted; the names go through QuoteArgument.
        CmdLine = CmdLine & " /PATID " & Code1

        Fnavn = objPas.PasFNavn

        If Fnavn <> "" Then CmdLine = CmdLine & " /NAME " & QuoteArgument(Fnavn)
        Enavn = objPas.PasENavn
        If Enavn <> "" Then CmdLine = CmdLine & " /SURNAME " & QuoteArgument(Enavn)

        ReturnValue = WINApi.WinExec(CmdLine, Size)

        ' Only a zero return counts as failure.
        If ReturnValue = 0 Then
            UserMessage.ShowInformation(LoadResString(400))
            Exit Function
        End If

        StartRayMage = 1

        Exit Function

err:
        UserMessage.ShowInformation(LoadResString(400))
        StartRayMage = 0

    End Function





    ''' <summary>
    ''' Writes the patient data to OrthoPatientInfo.xml in a folder named after the patient code
    ''' under the link's DB path, then runs the link's command with -SingleInstance=True and that
    ''' file. Returns 1 when the program was started.
    ''' </summary>
    Public Function StartOrthoAnalyzer(ByVal handle As Integer, Optional ByRef Mode As String = "") As Short

        ' CLI
        On Error GoTo Err_
        Dim Code1 As String
        Dim Enavn As String
        Dim Fnavn As String
        Dim addr As String
        Dim post As String
        Dim city As String
        Dim country As String
        Dim PersNo As String
        Dim LinkID As String
        Dim MyPath As String
        Dim WindowShowCmd As Integer
        Dim nResult As Integer
        Dim XRayPatInfoLine As String

        If GLBPID <= 0 Then
            Exit Function
        End If

        ' An empty Mode gives "", which means a normal start.
        Dim BackGround As String = UCase(Left(Mode, 1))

        ' WinExec show codes: 4 shows the window without activating it, and 1 shows it normally.
        If BackGround = "B" Then
            WindowShowCmd = 4
        Else
            WindowShowCmd = 1
        End If

        MyPath = GlbXRayLink(XRayLinkIdx.IdxOrthoAnalyzer).DB

        If MyPath = "" Then
            ' Get path of DentalDesigner patient info.
            MyPath = "C:\Program Files\3Shape\OrthoData"
            If GetTempPath(Len(MyPath), MyPath) <= 0 Then
                UserMessage.ShowInformation(LoadResString(400))
                Exit Function
            End If

        End If

        Code1 = CStr(objPas.Code1)
        Enavn = objPas.PasENavn
        Fnavn = objPas.PasFNavn
        addr = objPas.PasAdr1
        post = objPas.PasPostNr
        city = objPas.PasPostSted
        country = objPas.Country

        ' The personal number is built only for a valid birth date and a non-empty number, without
        ' century and with a hyphen.
        If objPas.PasFDato > Date.FromOADate(0) And IsDate(objPas.PasFDato) Then
            Dim birth As String = VB6.Format(objPas.PasFDato, "YYYY-MM-DD")
            If objPas.PasPersNr <> "" Then
                PersNo = PASIENT.CreatePersonalNumber(objPas.PasFDato, objPas.PasPersNr, False, True)
            ElseIf LinkID = "SSN" Then
                UserMessage.ShowError("SSN not registered, cannot create unique ID for patient")
                Exit Function
            End If
        End If

        XRayPatInfoLine = ""
        XRayPatInfoLine = XRayPatInfoLine & "<OrthoPatientInfo version=""1.1"">" & vbCrLf
        XRayPatInfoLine = XRayPatInfoLine & "  <Object name=""MainObject"" type=""TOrthodonticsPatientInfo"">" & vbCrLf
        XRayPatInfoLine = XRayPatInfoLine & "    <Property name=""wsPatientID"" value=""" & XmlFix(Code1) & """/> " & vbCrLf
        XRayPatInfoLine = XRayPatInfoLine & "    <Property name=""wsPatientSSN"" value=""" & XmlFix(PersNo) & """/> " & vbCrLf
        XRayPatInfoLine = XRayPatInfoLine & "    <Property name=""wsPatientFirstName"" value=""" & XmlFix(Fnavn) & """/> " & vbCrLf
        XRayPatInfoLine = XRayPatInfoLine & "    <Property name=""wsPatientLastName"" value=""" & XmlFix(Enavn) & """/> " & vbCrLf
        XRayPatInfoLine = XRayPatInfoLine & "    <Property name=""wsPatientAddress"" value=""" & XmlFix(addr) & """/> " & vbCrLf
        ' Postal code and city are combined into one city value, separated by a space.
        XRayPatInfoLine = XRayPatInfoLine & "    <Property name=""wsPatientCity"" value=""" & XmlFix(post & " " & city) & """/> " & vbCrLf
        XRayPatInfoLine = XRayPatInfoLine & "    <Property name=""wsPatientCountry"" value=""" & XmlFix(country) & """/> " & vbCrLf
        XRayPatInfoLine = XRayPatInfoLine & "  </Object> " & vbCrLf
        XRayPatInfoLine = XRayPatInfoLine & "</OrthoPatientInfo>"

        ' The patient folder "<DB>\<code>" is created if missing, and the XML file is written
        ' inside it.
        If Right(MyPath, 1) <> "\" Then MyPath = MyPath & "\"
        MyPath = MyPath & Code1
        If Dir(MyPath, FileAttribute.Directory) = "" Then
            MkDir(MyPath)
        End If
        MyPath = MyPath & "\"

        Dim XRayXMLPath As String = MyPath & "OrthoPatientInfo.xml"

        ' CreateText replaces any earlier file.
        Dim sw As System.IO.StreamWriter = System.IO.File.CreateText(XRayXMLPath)
        sw.WriteLine(XRayPatInfoLine)
        sw.Flush()
        sw.Close()

        Dim XRayCommand As String = GlbXRayLink(XRayLinkIdx.IdxOrthoAnalyzer).Cmd

        Dim XRayParam As String = XRayCommand & " -SingleInstance=True -PatientInfoIntegrationFile=""" & XRayXMLPath & """"

        ' The same command line runs whether or not a window with this title already exists.
        If WINApi.FindWindow(vbNullString, "OrthoAnalyzer") = 0 Then
            nResult = WINApi.WinExec(XRayParam, WindowShowCmd)
            If nResult = 0 Then
                UserMessage.ShowInformation(LoadResString(400))
                Exit Function
            End If
        Else
            XRayParam = XRayCommand & " -SingleInstance=True -PatientInfoIntegrationFile=""" & XRayXMLPath & """"
            If WINApi.WinExec(XRayParam, WindowShowCmd) = 0 Then
                UserMessage.ShowInformation(LoadResString(400))
                Exit Function
            End If
        End If
        StartOrthoAnalyzer = 1

        Exit Function
Err_:
        ' Runtime errors show their number and description and return 0.
        UserMessage.ShowError("Failure in StartOrthoAnalyzer" & vbCrLf & "Run-time Error #" & Err.Number & " - " & Err.Description)
        StartOrthoAnalyzer = 0

    End Function

#End Region

    ''' <summary>
    ''' Starts the IdxSectra link through UI.Main.Helper.Sectra with the link's station as host, the
    ''' login user (with domain when ADLogin is set), the patient's personal number without hyphens,
    ''' a timestamp and the decrypted password. For a patient without a personal number, an error
    ''' message is shown and nothing starts.
    ''' </summary>
    Public Function StartSectra(Optional ByRef Mode As String = "") As Short

        Try

            If GLBPID <= 0 Then
                Exit Function
            End If

            Dim appData As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance()

            If String.IsNullOrWhiteSpace(DirectCast(appData.ActiveCustomer, OPUS.Data.Main.MainActor).PersonalNo) Then
                OPUS.UI.General.UserMessage.ShowError(ProjectResources.Journal_Error_PatientHasIncompleteSSN)
                Return 1
            End If

            'varStn
            Dim _host As String = GlbXRayLink(XRayLinkIdx.IdxSectra).Stn

            Dim _user As String = appData.LoginInfo.UserName
            If GlbXRayLink(XRayLinkIdx.IdxSectra).ADLogin Then
                _user = appData.LoginInfo.Domain & "\" & appData.LoginInfo.UserName
            End If

            ' Hyphens are removed, so "010305-1234" becomes "0103051234".
            Dim _pasID As String = objPas.DisplayedPersonalNo.Replace("-", "")

            ' Seconds since 1 January 1970 UTC, rounded to whole seconds and sent as text; one day
            ' after that moment gives "86400".
            Dim _timeStamp As String = System.Convert.ToInt32(DateTime.UtcNow.Subtract(New DateTime(1970, 1, 1)).TotalSeconds).ToString
            ' The stored password is decrypted with the module key.
            Dim _userPassword As String = Crypto.Blowfish.Decrypt(_opusChryptoKey, GlbXRayLink(XRayLinkIdx.IdxSectra).Password)

            If (New UI.Main.Helper.Sectra).StartSectra(_host, _user, _pasID, _timeStamp, _userPassword) Then
                Return 1
            End If

            ' When the helper returns False, message 400 is shown and 0 is returned.
            UserMessage.ShowInformation(LoadResString(400))
            Return 0

        Catch ex As Exception
            ' Exceptions show message 400 and fall through to return 0.
            UserMessage.ShowInformation(LoadResString(400))

        End Try
        Return 0


    End Function

    ''' <summary>
    ''' Starts the IdxDentalStudio link through UI.Main.Helper.DentalStudio with the patient's
    ''' names, sex, numeric code and birth date, and the link's command. Returns 1 when the helper
    ''' reports success.
    ''' </summary>
    Public Function StartDentalStudio(Optional ByRef Mode As String = "") As Short

        On Error GoTo err

        If GLBPID <= 0 Then
            Exit Function
        End If

        Dim _firstname = objPas.PasFNavn
        Dim _lastname As String = objPas.PasENavn
        Dim _birthdate As DateTime = objPas.PasFDato
        ' The patient code must convert to an Integer; otherwise the error handler shows message
        ' 400 and returns 0.
        Dim _patid As Integer = CInt(CStr(objPas.Code1))
        Dim _gender As Byte = objPas.Sex
        Dim _exe As String = GlbXRayLink(XRayLinkIdx.IdxDentalStudio).Cmd

        ' An empty command skips the helper and leads to message 400.
        If Not String.IsNullOrWhiteSpace(_exe) Then
            If (New UI.Main.Helper.DentalStudio()).StartDentalStudio(_firstname, _lastname, _gender, _patid, _birthdate, _exe) Then
                Return 1
            End If
        End If

        UserMessage.ShowInformation(LoadResString(400))
        Return 0

err:
        UserMessage.ShowInformation(LoadResString(400))
        Return 0

    End Function

    ''' <summary>
    ''' Starts the IdxTrios link through UI.Main.Helper.Trios. It passes the link's command as
    ''' application path, its Stn as standalone path, its user name and decrypted password, and the
    ''' patient's names, numeric code, birth date and actor ID.
    ''' </summary>
    Public Function StartTrios(Optional ByRef Mode As String = "") As Short


        On Error GoTo err

        If GLBPID <= 0 Then
            Exit Function
        End If

        Dim _applicationPath As String = GlbXRayLink(XRayLinkIdx.IdxTrios).Cmd
        Dim _standalonePath As String = GlbXRayLink(XRayLinkIdx.IdxTrios).Stn
        Dim _userName As String = GlbXRayLink(XRayLinkIdx.IdxTrios).Username
        ' The password is decrypted with the same module key as the IdxSectra password.
        Dim _password As String = Crypto.Blowfish.Decrypt(_opusChryptoKey, GlbXRayLink(XRayLinkIdx.IdxTrios).Password)
        Dim _firstName As String = objPas.PasFNavn
        Dim _lastName As String = objPas.PasENavn
        Dim _birthDate As DateTime = objPas.PasFDato
        ' The code must convert to an Integer, or the error handler shows message 400 and returns
        ' 0.
        Dim _patientId As Integer = CInt(CStr(objPas.Code1))
        Dim _userId As Integer = objPas.ActorID

        ' An ID setting of "LOGIN" sends placeholder names instead of the patient's own.
        If GlbXRayLink(XRayLinkIdx.IdxTrios).ID = "LOGIN" Then
            _firstName = "Anonymous"
            _lastName = "Patient"
        End If

        If (New UI.Main.Helper.Trios()).StartTrios(_applicationPath, _standalonePath, _userName, _password, _firstName, _lastName, _patientId, _birthDate, _userId) Then
            Return 1
        End If

        UserMessage.ShowInformation(LoadResString(400))
        Return 0

err:
        UserMessage.ShowInformation(LoadResString(400))
        Return 0

    End Function

    ''' <summary>
    ''' Starts the X-ray link given by Index for the selected patient. Index 0 means the default
    ''' link: its stored Name is turned into the real index, and nothing starts when that name is
    ''' unknown. Nothing starts either when MainOpus.CheckIfPatientIsSelected returns False. handle,
    ''' v8Hybrid, Mode and vReturnToOpus go only to the routines that take them.
    ''' </summary>
    Public Sub StartNorrador(ByVal handle As Integer, ByVal Index As Integer, ByVal v8Hybrid As Boolean, Optional ByVal Mode As String = "", Optional ByVal vReturnToOpus As Boolean = True)
        If Index = XRayLinkIdx.IdxDefault Then
            'Ignore the argument and use the index of the current X-ray system
            'This removes redundant arguments from the function call
            Index = XRayLinkIndex(GlbXRayLink(XRayLinkIdx.IdxDefault).Name)
            ' An unknown or empty default name resolves to IdxDefault and stops here.
            If Index = XRayLinkIdx.IdxDefault Or Index > XRAYLINKCOUNT Then
                Exit Sub
            End If
        End If

        'Check if Opus has opened a patient, if not, ensure that
        If MainOpus.CheckIfPatientIsSelected() = False Then
            Exit Sub
        End If

        ' Each index maps to one start routine.
        Select Case Index
            Case XRayLinkIdx.IdxCarestream
                StartCarestream()

            Case XRayLinkIdx.IdxDigora
                StartDigora()

            Case XRayLinkIdx.IdxSchick
                CDR.SendMessage(handle, v8Hybrid, Mode)

            Case XRayLinkIdx.IdxSidexis
                Sidexis.SendMessage()

            Case XRayLinkIdx.IdxDigident
                StartDigident(handle)

            Case XRayLinkIdx.IdxGendex
                ' Some links are started through helper objects created for each call, others
                ' through module-level routines.
                Dim clsGendex As New clsVixWin
                clsGendex.PokeDDEMessage()

            Case XRayLinkIdx.IdxVipersoft
                Dim vip As New clsViper
                vip.ExecDDEMessage(handle)

            Case XRayLinkIdx.IdxDentalEye
                clsDentalEye2.SendMessage(handle, False, "")

            Case XRayLinkIdx.IdxDentalVision
                DentalVision.SendMessage("")

            Case XRayLinkIdx.IdxDimaxis
                Dimaxis.SendMessage(handle, Mode)

            Case XRayLinkIdx.IdxXVAssistant
                XRayVision.StartXVa3("")

            Case XRayLinkIdx.IdxDBSWin
                DBSWin.SendMessage()

            Case XRayLinkIdx.IdxCliniView
                CliniView.Start()

            Case XRayLinkIdx.IdxVisiQuick
                VisiQuick.VQMessage(handle, "", vReturnToOpus)

            Case XRayLinkIdx.IdxOnyx
                Onyx.SendMessage("")

            Case XRayLinkIdx.IdxCustom
                StartCustomLink(handle, Mode)

            Case XRayLinkIdx.IdxImageBank
                StartImageBank(handle, Mode)

            Case XRayLinkIdx.IdxAnthosImage
                StartAnthosImage(Mode)

            Case XRayLinkIdx.IdxFacad
                StartFacad(Mode)

            Case XRayLinkIdx.IdxQuickVision
                StartQV(Mode)

            Case XRayLinkIdx.IdxSopro
                Dim sopro As New clsSopro
                sopro.Start(handle, "")

            Case XRayLinkIdx.IdxDexis
                Dim dexis As New clsDexis
                dexis.Start(handle, "")

            Case XRayLinkIdx.IdxMediadent
                SendOLEMessage()

            Case XRayLinkIdx.IdxOrthoAnalyzer
                StartOrthoAnalyzer(handle, Mode)

            Case XRayLinkIdx.IdxRayMage
                StartRayMage(handle)

            Case XRayLinkIdx.IdxTrios
                StartTrios(handle)

            Case XRayLinkIdx.IdxDentalStudio
                StartDentalStudio()

            Case XRayLinkIdx.IdxDtxStudioClinic
                Dim dtxClinic As New DtxStudioClinic
                dtxClinic.SendMessage()

            Case XRayLinkIdx.IdxV8BridgeXRay
            ' Indexes 29 and 30 are matched here and nothing runs for them.
            Case XRayLinkIdx.IdxV8OnepixCloudAPI
                'ingenting. disse linkene er i V8

            Case XRayLinkIdx.IdxSectra
                StartSectra(handle)
        End Select
    End Sub

End Module
