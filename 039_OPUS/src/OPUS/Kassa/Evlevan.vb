' Sets up the shared database connection and module-wide business state, then opens the main
' window; it also supplies key-press filters, number and null helpers, account and date lookups
' and resource-string loading. Main calls IniConnections first, because every later query runs on
' ConnOpus. Main then fills the globals (economyType, gsKund, gsBusiness_ID, gsCostCenter), which
' the lookups read afterwards. The account and date queries therefore give meaningful results only
' after Main or RefreshBusinessData has run. The two LoadResString overloads share one lazily
' created ResourceManager.
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Resources
Imports OPUS.Global
Imports OPUS.Data.Main

Namespace OPUS.Kassa
Public Module Evlevan

    ''---------------------------------- Används av IntegerProc ----------------------------------------------

    Private Const NUMERISK As String = "0123456789" & Chr(8)
    ''' <summary>
    ''' SIFFROR is NUMERISK plus a minus sign, and PRIS also allows the comma as a decimal
    ''' separator. Chr(8) is backspace, and each set keeps it so the user can still erase what was
    ''' typed.
    ''' </summary>
    Private Const SIFFROR As String = "-" & NUMERISK
    Private Const PRIS As String = "-0123456789," & Chr(8)
    ''-------------------



    Public Const KODEK As Short = &H2711S
    ''' <summary>
    ''' Most code groups below hold five consecutive values in the order K, B, C, BG, PG. The MAK
    ''' group puts PG before BG, and the Övrig group uses K, B, PG, BG.
    ''' </summary>
    Public Const KODEB As Short = &H2712S
    Public Const KODEC As Short = &H2713S
    Public Const KODEBG As Short = &H2714S
    Public Const KODEPG As Short = &H2715S

    Public Const KODEKK As Short = &H2AF9S
    Public Const KODEKB As Short = &H2AFAS
    Public Const KODEKC As Short = &H2AFBS
    Public Const KODEKBG As Short = &H2AFCS
    Public Const KODEKPG As Short = &H2AFDS

    Public Const KODETK As Short = &H2EE1S
    Public Const KODETB As Short = &H2EE2S
    Public Const KODETC As Short = &H2EE3S
    Public Const KODETBG As Short = &H2EE4S
    Public Const KODETPG As Short = &H2EE5S

    Public Const KODEFOP As Short = &H32C9S
    Public Const KODEFOA As Short = &H32CAS

    Public Const KODEOvrigK As Short = &H36B1S 'Övriga körningar
    Public Const KODEOvrigB As Short = &H36B2S 'Övriga körningar
    Public Const KODEOvrigPG As Short = &H36B3S 'Övriga körningar
    Public Const KODEOvrigBG As Short = &H36B4S 'Övriga körningar

    Public Const KODEFK As Short = &H3E9S
    Public Const KODEFB As Short = &H3EAS
    Public Const KODEFC As Short = &H3EBS
    Public Const KODEFBG As Short = &H3ECS
    Public Const KODEFPG As Short = &H3EDS

    Public Const KODEIK As Short = &H7D1S
    Public Const KODEIB As Short = &H7D2S
    Public Const KODEIC As Short = &H7D3S
    Public Const KODEIBG As Short = &H7D4S
    Public Const KODEIPG As Short = &H7D5S

    Public Const KODEOpusCash As Short = &HBB9S 'Kontantbetalning
    Public Const KODEOpusCard As Short = &HBBAS  'Kortbetalning
    Public Const KODEOpusCashCard As Short = &HBBBS  'Kontantbetalning och kortbetalning
    Public Const KODEOpusBank As Short = &HBBCS  'Kontoöverföring
    Public Const KODEOpusPOST As Short = &HBBDS 'POST

    Public Const KODEOM As Short = &H2328S  ''&H2328 -> Opus kod för Övriga baskoder

    Public Const KODEKMAK As Short = &H238DS
    Public Const KODEBMAK As Short = &H238ES
    Public Const KODECMAK As Short = &H238FS
    Public Const KODEPGMAK As Short = &H2390S
    Public Const KODEBGMAK As Short = &H2391S

    Public Const KODECK As Short = &HFA1S
    Public Const KODECB As Short = &HFA2S
    Public Const KODECC As Short = &HFA3S
    Public Const KODECBG As Short = &HFA4S
    Public Const KODECPG As Short = &HFA5S

    Public Const KODEIMK As Short = &H1389S  ''Inköpsmomedel Kredit
    Public Const KODEIMB As Short = &H138AS  ''Inköpsmomedel BG
    Public Const KODEIMC As Short = &H138BS  ''Inköpsmomedel Check
    Public Const KODEIMBG As Short = &H138CS  ''Inköpsmomedel BG
    Public Const KODEIMPG As Short = &H138DS  ''Inköpsmomedel PG

    Public Const KODEUMK As Short = &H157DS  ''Utbetalningsmomedel Kredit
    Public Const KODEUMB As Short = &H157ES  ''Utbetalningsmomedel BG
    Public Const KODEUMC As Short = &H157FS  ''Utbetalningsmomedel Check
    Public Const KODEUMBG As Short = &H1580S  ''Utbetalningsmomedel BG
    Public Const KODEUMPG As Short = &H1581S  ''Utbetalningsmomedel PG

    Public Const KODEÖK As Short = &H1771S  ''Övrigt Kredit
    Public Const KODEÖB As Short = &H1772S  ''Övrigt BG
    Public Const KODEÖC As Short = &H1773S  ''Övrigt Check
    Public Const KODEÖBG As Short = &H1774S  ''Övrigt BG
    Public Const KODEÖPG As Short = &H1775S  ''Övrigt PG

    Public Const KODEAK As Short = &H1B59S  ''Arvode Kredit
    Public Const KODEAB As Short = &H1B5AS  ''Arvode BG
    Public Const KODEAC As Short = &H1B5BS  ''Arvode PG
    Public Const KODEABG As Short = &H1B5CS  ''Arvode BG
    Public Const KODEAPG As Short = &H1B5DS  ''Arvode PG

    Public Const KODEDK As Short = &H1F41S  ''Debetkredit Kredit 2:a posten i DE
    Public Const KODEDB As Short = &H1F42S  ''Debetkredit BG 2:a posten i DE
    Public Const KODEDC As Short = &H1F43S  ''Debetkredit Check 2:a posten i DE
    Public Const KODEDBG As Short = &H1F44S  ''Debetkredit Bankgiro 2:a posten i DE
    Public Const KODEDPG As Short = &H1F45S  ''Debetkredit Plusgiro 2:a posten i DE


    Public gsMaxTransDatum As String 'Senaste importerade datum istället för senaste transdatum - GL nr 31
    Public gsMaxTransDatMMDD As String ' Senaste transdatum
    ''' <summary>
    ''' VAT rates read in Main fill indices 1 to 3 in the order the rows come back, and index 0
    ''' stays unused. A fourth row from MVA would index past the upper bound of 3.
    ''' </summary>
    Public gnMoms(3) As Single

    Public gvTemp As Object
    Public gsUtskrift As String
    Public gsFilnamn As String
    Public gsMsg As String
    Public gsOpusPath As String
    Public gsEkonfilPath As String
    Public ConnOpus As ADODB.Connection
    Public ConnTemp As ADODB.Connection
    Public ConnTempOpus As ADODB.Connection
    Public gsBehandlarid As String
    Public gsCostCenter As String
    Public gsBusiness_ID As Integer
    Public gsBusinessLicenseID As Integer
    Public gsName As String
    Public gsKund As String

    'Tomdatum = Senaste avstämningsdatum med tiden     00:00 som default   20010815 00:00
    Public gsTomdatum As String 'tomdatum LANVIVIO



    Public gsBasenhet As String
    Public gsServerPath As String
    ''' <summary>
    ''' Holds Norway until Main reassigns it from the application's economy type. It decides whether
    ''' Main takes the cost center from OrgNo or CostNo.
    ''' </summary>
    Public economyType As EconomyTypeEnum = EconomyTypeEnum.economyNorway

    ''' <summary>
    ''' Set once in Main, either directly from the economy type or from IsBellaren.
    ''' </summary>
    Public ExportToSIE As Boolean

    Private OngoingTransaction As Boolean

    Public Enum EconomyTypeEnum
        economyNorway = 1
        economyLANVIVIO = 2
    End Enum

    ''' <summary>
    ''' Meant to be called with a key code passed by reference. A character outside NUMERISK shows a
    ''' message and sets KeyAscii to 0, which the caller then sees in place of the key; digits and
    ''' backspace pass through unchanged.
    ''' </summary>
    Public Sub pEndastNumerisk(ByRef KeyAscii As Short)

        If InStr(NUMERISK, Chr(KeyAscii)) = 0 Then
            MsgBox("Endast siffror tillåtna.", MsgBoxStyle.Critical, "Opus Ekonomi")
            KeyAscii = 0
        End If
    End Sub

    ''' <summary>
    ''' Same filter as pEndastNumerisk but also lets the minus sign through. InStr finds it anywhere
    ''' in the set, so position in the field is not checked and "1-2" can be typed.
    ''' </summary>
    Public Sub pEndastSiffror(ByRef KeyAscii As Short)

        If InStr(SIFFROR, Chr(KeyAscii)) = 0 Then
            MsgBox("Endast siffror tillåtna.", MsgBoxStyle.Critical, "Opus Ekonomi")
            KeyAscii = 0
        End If
    End Sub

    ''' <summary>
    ''' Allows digits, minus, comma and backspace. The error text comes from resource 1933 through
    ''' LoadResString, so a missing resource shows an empty message.
    ''' </summary>
    Public Sub pEndastPris(ByRef KeyAscii As Short)

        If InStr(PRIS, Chr(KeyAscii)) = 0 Then
            MsgBox(LoadResString(1933), MsgBoxStyle.Critical, "Opus Ekonomi")
            KeyAscii = 0
        End If
    End Sub


    ''' <summary>
    ''' CommandLine must contain at least two "/" separators, or reading tempStr(1) or tempStr(2)
    ''' throws. The first part selects which windows open, and the third becomes gsBehandlarid,
    ''' replacing the empty value set just before.
    ''' </summary>
    Sub Main(ByVal CommandLine As String, ByVal OpusConn As ADODB.Connection, ByVal bSieXML As Boolean, isStartedFromElderix As Boolean)

        '----------------------------------------------------------------------------------
        IniConnections()

        Dim sSql As String
        Dim rs As ADODB.Recordset
        Dim i As Short

        ' The three Swedish types in the first case always export to SIE. LANVIVIO exports when bSieXML
        ' is set, and otherwise falls back to IsBellaren like every other type.
        Dim eConType As OPUS.Main.EconomyType = OpusGlobal.Instance().App.EconomyType
        Select Case eConType
            Case OPUS.Main.EconomyType.economySwedenTandOrtopedi, OPUS.Main.EconomyType.economySwedenLANVIVIOFunk, OPUS.Main.EconomyType.economySwedenOrtopedi
                ExportToSIE = True
            Case OPUS.Main.EconomyType.economySwedenLANVIVIO
                If bSieXML Then
                    ExportToSIE = True
                Else
                    ExportToSIE = IsBellaren()
                End If

            Case Else
                ExportToSIE = IsBellaren()

        End Select

        ' gsKund is fixed here before anything reads it. It decides whether the import form starts
        ' automatically and which format GetSenasteAvstDatum returns.
        gsKund = "NO"

        ' Only economySwedenLANVIVIO maps to LANVIVIO. All other types, including the other Swedish ones,
        ' are handled as Norway and take OrgNo as cost center.
        If eConType = OPUS.Main.EconomyType.economySwedenLANVIVIO Then
            economyType = EconomyTypeEnum.economyLANVIVIO
        Else
            economyType = EconomyTypeEnum.economyNorway
        End If


        gsBehandlarid = "" 'Skall inte finnas - inga behandlare

        ' The cost center depends on economyType, so this block must run after the mapping above.
        gsBusiness_ID = OpusGlobal.Instance().ActiveBusiness.ActorID
        If economyType = EconomyTypeEnum.economyNorway Then
            gsCostCenter = OpusGlobal.Instance().ActiveBusiness.OrgNo
        ElseIf economyType = EconomyTypeEnum.economyLANVIVIO Then
            gsCostCenter = OpusGlobal.Instance().ActiveBusiness.CostNo
        End If
        gsName = OpusGlobal.Instance().ActiveBusiness.CompanyName
        gsBusinessLicenseID = OpusGlobal.Instance().ActiveBusiness.BLID


        '------------------------------------------
        'Läsa in kommandoraden.
        '------------------------------------------
        Dim sUtryck As String
        Dim sPapptyp As String

        Dim tempStr() As String
        ' For example, "over/A/42" gives sUtryck "over", sPapptyp "A" and gsBehandlarid "42".
        tempStr = Split(CommandLine, "/")
        sUtryck = tempStr(0)
        sPapptyp = tempStr(1)
        gsBehandlarid = tempStr(2)

        ' When gsKund is "HLL", this checks for the account with InternNo 306 under the active
        ' business license. If it is absent, the account is inserted with ExternNo 3310. The block
        ' below does the same for InternNo 307 and ExternNo 3330.
        If gsKund = "HLL" Then
            sSql = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & OpusGlobal.Instance().ActiveBusiness.BLID & "' AND "
            sSql = sSql & "InternNo = 306"

            rs = New ADODB.Recordset
            rs.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If rs.BOF And rs.EOF Then
                rs.Close()
                rs = Nothing
                sSql = "SELECT Max(ExternNo) FROM Account"
                rs = New ADODB.Recordset
                rs.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                Dim iKontoNr As Integer
                iKontoNr = CInt(rs.Fields(0).Value + 1)
                rs.Close()
                rs = Nothing
                sSql = "INSERT INTO dbo.Account([Accounting_ID],[InternNo],[ExternNo],[AccountName],[AccountType],[AccountOwner]) VALUES(" _
                & CStr(OpusGlobal.Instance().ActiveBusiness.BLID) & ",306,3310,'Opus Tandvårdsintäkter FK-andel',3,3) "
                ConnOpus.Execute(sSql)
            Else
                rs.Close()
                rs = Nothing
            End If
        End If

        If gsKund = "HLL" Then
            sSql = "SELECT ExternNo FROM Account WHERE Accounting_ID = '" & OpusGlobal.Instance().ActiveBusiness.BLID & "' AND "
            sSql = sSql & "InternNo = 307"

            rs = New ADODB.Recordset
            rs.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            If rs.BOF And rs.EOF Then
                rs.Close()
                rs = Nothing
                sSql = "SELECT Max(ExternNo) FROM Account"
                rs = New ADODB.Recordset
                rs.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                Dim iKontoNr As Integer
                iKontoNr = CInt(rs.Fields(0).Value + 1)
                rs.Close()
                rs = Nothing
                sSql = "INSERT INTO dbo.Account([Accounting_ID],[InternNo],[ExternNo],[AccountName],[AccountType],[AccountOwner]) VALUES(" _
                & CStr(OpusGlobal.Instance().ActiveBusiness.BLID) & ",307,3330,'Opus Tandvårdsintäkter LT-andel',3,3) "
                ConnOpus.Execute(sSql)
            Else
                rs.Close()
                rs = Nothing
            End If
        End If


        ' Reads the VAT rates into gnMoms only for the PTJL and HLL customer codes.
        If gsKund = "PTJL" Or gsKund = "HLL" Then
            'Läsa in moms

            sSql = "Select MvaSats from MVA"
            rs = New ADODB.Recordset
            rs.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            ' Starts at 1, so the first rate lands in gnMoms(1).
            i = 1
            While Not rs.EOF
                gnMoms(i) = rs.Fields("MVASats").Value
                rs.MoveNext()
                i = i + 1
            End While
            rs.Close()
            rs = Nothing

        End If
        '----------------------------------------------------------------------------------
        Dim mainForm As New frmMain
        mainForm.IsStartedFromElderix = isStartedFromElderix
        ' "salj" shows the main form modelessly and returns. "over" first runs the import dialog,
        ' with automatic start only for gsKund "NO", and then shows the main form modally. Any
        ' other value opens the main form modally without importing.
        If sUtryck = "salj" Then
            mainForm.Show()
            bLaddaÖversikt = True
        ElseIf sUtryck = "over" Then
            Dim frmImport As New frmImport
            Select Case gsKund
                Case "NO"
                    frmImport.StartaAutomatiskt = True

                Case Else
                    frmImport.StartaAutomatiskt = False
            End Select
            frmImport.ShowDialog()
            mainForm.ShowDialog()
            bLaddaÖversikt = True
        Else
            mainForm.ShowDialog()
        End If

    End Sub


    ''' <summary>
    ''' Assigning True to the Short result converts it to -1, so callers receive -1.
    ''' </summary>
    Public Function ReadIni() As Short
        ReadIni = True
    End Function

    ''' <summary>
    ''' Replaces only the first comma with a dot and then parses with Val, which stops at the first
    ''' character it cannot read. "12,50" becomes "12.50" and yields 12.5. "1,234,5" becomes
    ''' "1.234,5" and yields 1.234. An empty string yields 0.
    ''' </summary>
    Public Function KrÖre(ByRef psText As String) As Double
        Dim lnPtr As Short
        Dim lpText As String

        lpText = psText
        lnPtr = InStr(lpText, ",")

        ' Mid$ as an assignment overwrites one character in place on the local copy, so the
        ' caller's psText stays unchanged even though it is passed ByRef.
        If lnPtr > 0 Then Mid$(lpText, lnPtr, 1) = "."

        KrÖre = Val(lpText)

    End Function

    ''' <summary>
    ''' Turns a database value into text: DBNull gives an empty string, and anything else is
    ''' converted with CStr and trimmed of surrounding spaces.
    ''' </summary>
    Public Function fgsIsNull(ByRef vVar As Object) As String
        If IsDBNull(vVar) Then
            fgsIsNull = ""
        Else
            fgsIsNull = Trim(CStr(vVar))
        End If
    End Function

    Public Sub ReadUserPwdOdbcFromIni()

    End Sub

    Function SparrIsOn() As Boolean
        Dim sSql As String
        Dim rs As New ADODB.Recordset

        sSql = "Select ActorID as Business_ID, BusinessLicenseID as Rakenskapsid, CompanyName as Namn, '' as signatur, '' as Period, '' as redovisningsenhet From Business where ActorId = " & gsBusiness_ID
        rs.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If rs.Fields("sparr").Value = 1 Then
            SparrIsOn = True
            rs.Close()
        Else
            SparrIsOn = False
            rs.Close()
        End If

        rs = Nothing
    End Function

    ''' <summary>
    ''' Looks up the active business by gsBusiness_ID and returns its BusinessLicenseID, aliased as
    ''' Rakenskapsid, from the first row. It returns 0 when no row matches.
    ''' </summary>
    Function GetRID() As Integer
        Dim rsTemp As New ADODB.Recordset
        Dim sSql As String

        sSql = "Select ActorID as Business_ID, BusinessLicenseID as Rakenskapsid, CompanyName as Namn, '' as signatur, '' as Period, '' as redovisningsenhet From Business where ActorId = " & gsBusiness_ID
        rsTemp.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rsTemp.EOF Then

            GetRID = CInt(rsTemp.Fields("RakenskapsID").Value)
            rsTemp.Close()
        Else
            GetRID = 0
            rsTemp.Close()
        End If

        rsTemp = Nothing

    End Function

    ''' <summary>
    ''' Returns the latest Datum of TransReg rows with Kod 7001 for the current business. For gsKund
    ''' "NO", the fallback for no row or a null maximum is "01.01.1970 00:00", and a found value is
    ''' returned in its ToString form; other customers get an empty string when nothing is found.
    ''' </summary>
    Public Function GetSenasteAvstDatum() As String
        On Error GoTo L1
        Dim rs As ADODB.Recordset

        Dim sSql As String

        sSql = "SELECT max(Datum) FROM TransReg where Business_Id=" & gsBusiness_ID & " AND Kod=7001"
        rs = New ADODB.Recordset
        rs.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If rs.EOF Then
            If gsKund = "NO" Then
                GetSenasteAvstDatum = "01.01.1970 00:00"

            Else
                GetSenasteAvstDatum = ""
            End If
        Else
            If IsDBNull(rs.Fields(0).Value) Then
                If gsKund = "NO" Then
                    GetSenasteAvstDatum = "01.01.1970 00:00"

                Else
                    GetSenasteAvstDatum = ""
                End If
            Else
                If gsKund = "NO" Then
                    GetSenasteAvstDatum = (rs.Fields(0).Value).ToString
                Else
                    ' Treats the stored value as an eight-character yyyymmdd text. For example,
                    ' 20010815 becomes "2001-08-15" by taking characters 1–4, 5–6 and the last
                    ' two.
                    GetSenasteAvstDatum = Left(CStr(rs.Fields(0).Value), 4) & "-" & Mid(CStr(rs.Fields(0).Value), 5, 2) & "-" & Right(CStr(rs.Fields(0).Value), 2)
                End If
            End If
        End If

L0:
        rs.Close()
        rs = Nothing
        Exit Function

' Any runtime error shows its number and description and then resumes at L0 to close the
' recordset. The function then returns whatever was assigned before the error, which is an empty
' string if nothing was assigned.
L1:

        MsgBox(Str(Err.Number) & " " & Err.Description, vbOKOnly + vbExclamation, LoadResString(125))
        Resume L0
    End Function

    ''' <summary>
    ''' Checks the active business license's accounts by external number first, and by name only if
    ''' no number matches. Either match returns True. For example, a kontoNr that is not found but a
    ''' kontonamn that exists still gives True.
    ''' </summary>
    Public Function KontoExists(ByRef kontoNr As Integer, ByRef kontonamn As String) As Boolean
        Dim rs As ADODB.Recordset
        Dim sSql As String
        sSql = "SELECT AccountName FROM Account where Accounting_ID = '" & CStr(OpusGlobal.Instance().ActiveBusiness.BLID) & "' AND ExternNo="
        sSql = sSql & Trim(CStr(kontoNr))

        rs = New ADODB.Recordset
        rs.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not rs.EOF Then
            rs.Close()
            rs = Nothing
            KontoExists = True
            Exit Function
        Else
            rs.Close()
            rs = Nothing
        End If

        sSql = "SELECT AccountName FROM Account where Accounting_ID = '" & CStr(OpusGlobal.Instance().ActiveBusiness.BLID) & "' AND AccountName="
        ' Single quotes in the name are doubled so a name such as O'Neil stays inside the SQL
        ' string literal.
        sSql = sSql & "'" & Replace(Trim(kontonamn), "'", "''") & "'"

        rs = New ADODB.Recordset
        rs.Open(sSql, ConnOpus, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If Not rs.EOF Then
            rs.Close()
            rs = Nothing
            KontoExists = True
        Else
            rs.Close()
            rs = Nothing
            KontoExists = False
        End If
    End Function
    ''' <summary>
    ''' Ignores its argument and always returns an empty string.
    ''' </summary>
    Public Function _LoadResString(ByVal str As String) As String
        Return ""
    End Function

    ''' <summary>
    ''' Created on first use by either LoadResString overload and reused afterwards. Both overloads
    ''' read the assembly's ProjectResources set.
    ''' </summary>
    Private _resources As ResourceManager

    Public Function LoadResString(resNo As Integer) As String
        Try
            If IsNothing(_resources) Then
                Dim assembly As Assembly = Assembly.GetExecutingAssembly()
                Dim baseName As String = assembly.GetName().Name + ".ProjectResources"
                _resources = New ResourceManager(baseName, assembly)
            End If
            ' Looks up the key "str" followed by the number, so 1933 reads "str1933", and every
            ' ampersand is removed from the text. A missing key makes GetString return Nothing, so
            ' Replace throws and the Catch returns an empty string.
            Return _resources.GetString("str" + resNo.ToString).Replace("&", "")
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads the named resource as it is, without removing ampersands. A missing key returns
    ''' Nothing rather than an empty string, because no exception is raised.
    ''' </summary>
    Public Function LoadResString(resName As String) As String
        Try
            If IsNothing(_resources) Then
                Dim assembly As Assembly = Assembly.GetExecutingAssembly()
                Dim baseName As String = assembly.GetName().Name + ".ProjectResources"
                _resources = New ResourceManager(baseName, assembly)
            End If
            Return _resources.GetString(resName)
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds ConnOpus from the login info's classic connection string using the sqloledb provider,
    ''' client-side cursors and a 300-second command timeout. The connection is replaced on every
    ''' call.
    ''' </summary>
    Sub IniConnections()
        With OpusGlobal.Instance().LoginInfo
            Try
                ConnOpus = New ADODB.Connection
                ConnOpus.Provider = "sqloledb"
                ConnOpus.ConnectionString = .ConnectionStringClassic & ";Persist Security Info=True"
                ConnOpus.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ConnOpus.CommandTimeout = 300

                ' Impersonation covers only the Open call. The Finally below ends it whether Open
                ' succeeds or throws.
                If .Impersonation Then .StartImpersonate()

                ConnOpus.Open()

            Catch ex As Exception
                ' On failure ConnOpus is left as Nothing and the exception goes back to the
                ' caller, so Main stops before any query runs.
                ConnOpus = Nothing
                Throw ex
            Finally
                If .Impersonation Then .StopImpersonate()

            End Try

        End With

    End Sub

    ''' <summary>
    ''' Reloads the business globals from the active business after a switch. Unlike Main, it always
    ''' takes the cost center from CostNo, whatever economyType is. It does not touch economyType,
    ''' gsKund or the connection.
    ''' </summary>
    Public Sub RefreshBusinessData()
        gsBusiness_ID = OpusGlobal.Instance().ActiveBusiness.ActorID

        gsCostCenter = OpusGlobal.Instance().ActiveBusiness.CostNo
        gsName = OpusGlobal.Instance().ActiveBusiness.CompanyName
        gsBusinessLicenseID = OpusGlobal.Instance().ActiveBusiness.BLID
    End Sub

End Module
End Namespace
