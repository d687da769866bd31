' Loads and saves the accounting setup for one accounting ID: header settings from the
' AccountingSystem table, plus a collection of clsAccountItem rows from the Account table keyed by
' InternNo. GetByAccountingID drives loading. It stores the ID, calls GetAccount to read the
' header row or create it through CreateAccount, then calls GetItems to fill the collection. For
' some economy types it then touches required accounts through the default item property, and
' CreateAccountItem inserts any that are missing. UpdateAccount writes the header columns that the
' active economy type uses, then writes every collected item back by AccountID. Accounting_ID has
' to be set before any database method runs, because every query and insert filters on it.
Option Strict Off
Option Explicit On

''' <summary>
''' For Each over an instance walks the clsAccountItem objects held in mCol, in the order they were
''' added.
''' </summary>
Friend Class clsAccounts
    Implements System.Collections.IEnumerable
    ''' <summary>
    ''' Visual Basic Collection of clsAccountItem objects, keyed by InternNo as numeric text such as
    ''' "12". The constructor creates it, and the Account property can replace it; item, Count, add,
    ''' Remove and UpdateAccount all work on whichever collection is current.
    ''' </summary>
    Private mCol As Collection
    Private mlngAccounting_ID As Integer 'standardegenskap
    Private mstrDepartmentNo As String 'standardegenskap
    Private mstrCompanyNo As String 'standardegenskap
    Private mstrUser As String 'standardegenskap
    Private mstrPassword As String 'standardegenskap
    Private mstrCompanyName As String 'standardegenskap
    ''' <summary>
    ''' Written to the database only by the President branches of CreateAccount and UpdateAccount;
    ''' GetAccount reads it for every economy type.
    ''' </summary>
    Private mbSieXML As Boolean
    ''' <summary>
    ''' ExtendedSie, CostCenter and Employee are loaded only in the Sie/Agresso branch of
    ''' GetAccount, when both year dates are present. They are written only in the Sie branch of
    ''' UpdateAccount, which stores both sub-flags as 0 whenever ExtendedSie is off.
    ''' </summary>
    Private mbExtendedSie As Boolean
    Private mbCostCenter As Boolean
    Private mbEmployee As Boolean
    Private mbUseDailyCashRecord As Boolean
    ''' <summary>
    ''' A Date that was never assigned equals CDate("00:00:00"). UpdateAccount treats that value as
    ''' unset and leaves the column out, or writes NULL in the President branch for the end date.
    ''' </summary>
    Private mFinancialYearFrom As Date
    Private mFinancialYearTo As Date

    Public Property FinancialYearFrom() As Date
        Get
            FinancialYearFrom = mFinancialYearFrom
        End Get
        Set(ByVal Value As Date)
            mFinancialYearFrom = Value
        End Set
    End Property

    Public Property FinancialYearTo() As Date
        Get
            FinancialYearTo = mFinancialYearTo
        End Get
        Set(ByVal Value As Date)
            mFinancialYearTo = Value
        End Set
    End Property

    Public Property CompanyName() As String
        Get
            CompanyName = mstrCompanyName
        End Get
        Set(ByVal Value As String)
            mstrCompanyName = Value
        End Set
    End Property

    Public Property SieXML() As Boolean
        Get
            SieXML = mbSieXML
        End Get
        Set(ByVal Value As Boolean)
            mbSieXML = Value
        End Set
    End Property
    Public Property ExtendedSie() As Boolean
        Get
            ExtendedSie = mbExtendedSie
        End Get
        Set(ByVal Value As Boolean)
            mbExtendedSie = Value
        End Set
    End Property

    Public Property CostCenter() As Boolean
        Get
            CostCenter = mbCostCenter
        End Get
        Set(ByVal Value As Boolean)
            mbCostCenter = Value
        End Set
    End Property

    Public Property Employee() As Boolean
        Get
            Employee = mbEmployee
        End Get
        Set(ByVal Value As Boolean)
            mbEmployee = Value
        End Set
    End Property

    Public Property UseDailyCashRecord() As Boolean
        Get
            UseDailyCashRecord = mbUseDailyCashRecord
        End Get
        Set(ByVal Value As Boolean)
            mbUseDailyCashRecord = Value
        End Set
    End Property

    Public Property User() As String
        Get
            User = mstrUser
        End Get
        Set(ByVal Value As String)
            mstrUser = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Password = mstrPassword
        End Get
        Set(ByVal Value As String)
            mstrPassword = Value
        End Set
    End Property

    Public Property CompanyNo() As String
        Get
            CompanyNo = mstrCompanyNo
        End Get
        Set(ByVal Value As String)
            mstrCompanyNo = Value
        End Set
    End Property

    Public Property DepartmentNo() As String
        Get
            DepartmentNo = mstrDepartmentNo
        End Get
        Set(ByVal Value As String)
            mstrDepartmentNo = Value
        End Set
    End Property

    Public Property Accounting_ID() As Integer
        Get
            Accounting_ID = mlngAccounting_ID
        End Get
        Set(ByVal Value As Integer)
            mlngAccounting_ID = Value
        End Set
    End Property

    ''' <summary>
    ''' Hands out the live collection itself, so items added through it skip the duplicate-key check
    ''' in add. Assigning a new collection replaces everything that item, Count and UpdateAccount
    ''' see.
    ''' </summary>
    Public Property Account() As Collection
        Get
            Account = mCol
        End Get
        Set(ByVal Value As Collection)
            mCol = Value
        End Set
    End Property

    ''' <summary>
    ''' The key is normalised to numeric text, so item(12), item("12") and item(12.0) all reach the
    ''' entry stored under "12". A non-numeric string such as "abc" becomes "0". A missing key is
    ''' tried twice; if it is still missing, a default Account row is inserted and read back, then
    ''' looked up a third time. If that also fails, the property returns Nothing instead of raising.
    ''' </summary>
    Default Public ReadOnly Property item(ByVal vntIndexKey As Object) As clsAccountItem

        Get
            On Error Resume Next
            Dim strIndex As String
            ' Val reads the leading number, for example "12abc" gives 12. CStr then yields the
            ' same text that GetItems uses as the collection key.
            strIndex = CStr(Val(vntIndexKey))
            item = mCol.item(strIndex)
            ' The second attempt uses the identical key, so it only succeeds if something changed
            ' the collection in between. Err is cleared first, so the next check sees only this
            ' attempt's error.
            If Err.Number <> 0 Then
                Err.Clear()
                item = mCol.item(strIndex)
            End If
            ' CShort limits the created InternNo to the Short range. CreateAccountItem adds the
            ' new row to mCol through GetItems, which is why the lookup is repeated afterwards.
            If Err.Number <> 0 Then
                CreateAccountItem(CShort(Val(vntIndexKey)))
                item = mCol.item(strIndex)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Counts keyed and unkeyed entries alike.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count()
        End Get
    End Property

    ''' <summary>
    ''' Items come out in insertion order, which after GetItems is the InternNo order of the SQL
    ''' query.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator()
    End Function

    Private Sub Class_Initialize_Renamed()
        mCol = New Collection
    End Sub
    ''' <summary>
    ''' The collection is created here, so item, Count and add can be used straight after
    ''' construction, before any database load.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Read once, when the instance is constructed. UpdateAccount uses it in the Bellaren branch to
    ''' decide whether UseDailyCashRecord is written, so a country change after construction is not
    ''' seen.
    ''' </summary>
    Private _opusCountry As OPUS.Main.OpusCountry = OPUS.Global.OpusGlobal.Instance().App.Country

    Private Sub Class_Terminate_Renamed()
        On Error Resume Next
        mCol = Nothing
    End Sub


    ''' <summary>
    ''' Without a key the item is appended unkeyed, and item cannot find it afterwards. With a key
    ''' that already exists, the call returns silently, so the first row loaded for an InternNo
    ''' wins; for example, two Account rows with InternNo 5 leave only the first in the collection.
    ''' If a keyed Add still fails, the handler appends the item unkeyed.
    ''' </summary>
    Public Sub add(ByRef objAccountItem As clsAccountItem, Optional ByRef strInternNo As String = "")
        On Error GoTo ErrorHandler
        If strInternNo = "" Then
            mCol.Add(objAccountItem)
        Else
            If mCol.Contains(strInternNo) Then Exit Sub
            mCol.Add(objAccountItem, strInternNo)
        End If
        Exit Sub
ErrorHandler:
        mCol.Add(objAccountItem)
    End Sub

    ''' <summary>
    ''' Takes a key or a 1-based position, as Collection.Remove does. A failure is reported through
    ''' ShowError with the argument text instead of being raised to the caller.
    ''' </summary>
    Public Sub Remove(ByRef vntIndexKey As Object)
        On Error GoTo ErrorHandler
        mCol.Remove(vntIndexKey)
        Exit Sub
ErrorHandler:
        OPUS.UI.General.UserMessage.ShowError(Me, CStr(Err.Number) & " " & Err.Description & " clsAccounts: Remove (argument: " & vntIndexKey & ")")
    End Sub

    ''' <summary>
    ''' Accounting_ID must be stored before GetAccount, because GetAccount and CreateAccount build
    ''' their SQL from it. The query keeps owners 1, 2 and 3 and non-empty names, ordered by
    ''' InternNo. mCol is not cleared first, so a second call keeps the earlier items and skips rows
    ''' whose InternNo key already exists. Under Resume Next, any failing step is passed over
    ''' silently.
    ''' </summary>
    Public Sub GetByAccountingID(ByRef lngAccountingID As Integer)
        Dim strSQL As String
        On Error Resume Next
        Accounting_ID = lngAccountingID
        GetAccount()
        strSQL = "SELECT * FROM Account WHERE AccountOwner in (1,2,3) AND Accounting_ID = " & lngAccountingID & " AND AccountName <> '' ORDER BY InternNo"
        GetItems(strSQL)
        'Check if account for Kontantformokling and ByttedelBruktBil exists
        If UpgradeSupport.IsBellaren Then
            ' The ExternNo values are thrown away. Reading them only forces the item property to
            ' insert and load each of these four accounts if it is not already there.
            Dim vntDummy As Object
            'Kontantformokling
            vntDummy = Me.item(CShort(OPUS.Main.EconomiAccountInternNo.GiroAvgang)).ExternNo
            'Betalingsmiddel
            vntDummy = Me.item(CShort(OPUS.Main.EconomiAccountInternNo.KasseAutomater)).ExternNo
            'Kredittkonto
            vntDummy = Me.item(CShort(OPUS.Main.EconomiAccountInternNo.Fordringer)).ExternNo
            'Innbetalingskonto
            vntDummy = Me.item(CShort(OPUS.Main.EconomiAccountInternNo.Betalinger)).ExternNo
        ElseIf UpgradeSupport.IsEconomyTypeSie() And Not OPUS.Global.OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.Nimi And UpgradeSupport.OpusLang <> 0 Then
            ' The same forcing for Sie economies outside the Nimi minor type when OpusLang is not
            ' 0, with a different set of four InternNo values.
            Dim vntDummy As Object
            'Kontantformokling
            vntDummy = Me.item(CShort(OPUS.Main.EconomiAccountInternNo.Bank)).ExternNo
            'Kredittkonto
            vntDummy = Me.item(CShort(OPUS.Main.EconomiAccountInternNo.Fordringer)).ExternNo
            'Innbetalingskonto
            vntDummy = Me.item(CShort(OPUS.Main.EconomiAccountInternNo.Betalinger)).ExternNo
            'Betalingsmiddel
            vntDummy = Me.item(CShort(OPUS.Main.EconomiAccountInternNo.KasseAutomater)).ExternNo
        End If
    End Sub

    ''' <summary>
    ''' Defaults come back through the ByRef arguments of GetItemsDefaultValue. An empty account
    ''' type is stored as SQL NULL, otherwise as quoted text. The row is then read back with TOP 1
    ''' and the same non-empty-name filter, so a default with an empty name is inserted but nothing
    ''' is added to mCol. GetItems skips the row if its key is already present.
    ''' </summary>
    Private Sub CreateAccountItem(ByRef intInternNo As Short)
        Dim strSQL As String
        Dim strExternNo As String
        Dim strAccountName As String
        Dim strAccountType As String
        Dim intAccountOwner As Integer
        On Error GoTo ErrorHandler
        strAccountName = ""
        strExternNo = ""
        strAccountType = ""
        intAccountOwner = 0
        ' A throwaway item, used only to supply default values; the object that reaches the
        ' collection is the new one that GetItems builds.
        Dim itmAccountItem As New clsAccountItem
        itmAccountItem.GetItemsDefaultValue(intInternNo, strExternNo, strAccountName, strAccountType, intAccountOwner)
        If strAccountType = "" Then
            strSQL = "INSERT INTO Account (Accounting_ID, InternNo, ExternNo, AccountName, AccountType, AccountOwner)" & " VALUES(" & Accounting_ID & ", " & intInternNo & ", '" & SQLFix(strExternNo) & "', '" & SQLFix(strAccountName) & "', NULL, " & intAccountOwner & ")"
            Call sqlExecute(strSQL)
        Else
            strSQL = "INSERT INTO Account (Accounting_ID, InternNo, ExternNo, AccountName, AccountType, AccountOwner)" & " VALUES(" & Accounting_ID & ", " & intInternNo & ", '" & SQLFix(strExternNo) & "', '" & SQLFix(strAccountName) & "', '" & SQLFix(strAccountType) & "', " & intAccountOwner & ")"
            Call sqlExecute(strSQL)
        End If
        strSQL = "SELECT TOP 1 * FROM Account WHERE Accounting_ID = " & Accounting_ID & " AND InternNo = " & intInternNo & " AND AccountName <> '' ORDER BY InternNo, Accounting_ID DESC"
        GetItems(strSQL)
        Exit Sub
ErrorHandler:
        OPUS.UI.General.UserMessage.ShowError(Me, CStr(Err.Number) & " " & Err.Description & " clsAccounts: CreateAccountItem")
    End Sub

    ''' <summary>
    ''' Runs only when GetAccount finds no AccountingSystem row. The branch tests follow the same
    ''' order as GetAccountDefaultValue, so the defaults it fills match the columns each insert
    ''' names. If no branch matches, no row is written and GetAccount is not called again. After a
    ''' successful insert, GetAccount reloads the header from the new row.
    ''' </summary>
    Private Sub CreateAccount()
        Dim strSQL As String
        Dim strCompanyNo As String
        Dim strCompanyName As String
        Dim dtmFinancialYearFrom As Date
        Dim dtmFinancialYearTo As Date
        Dim bSieXML As Boolean
        Dim bUseDailyCashRecord As Boolean
        On Error GoTo ErrorHandler
        strCompanyNo = ""
        strCompanyName = ""
        If UpgradeSupport.objNet.REGNSKAP = 7 Then
            Call GetAccountDefaultValue(strCompanyNo, strCompanyName, dtmFinancialYearFrom, dtmFinancialYearTo, bSieXML, bUseDailyCashRecord)
            strSQL = "INSERT INTO AccountingSystem (Accounting_ID, CompanyNo)" & " VALUES(" & Accounting_ID & ", '" & strCompanyNo & "')"
            Call sqlExecute(strSQL)
        ElseIf UpgradeSupport.IsEconomyTypeSie() Then
            Call GetAccountDefaultValue(strCompanyNo, strCompanyName, dtmFinancialYearFrom, dtmFinancialYearTo, bSieXML, bUseDailyCashRecord)
            ' Convert.ToInt32 on a Boolean gives 1 for True and 0 for False, matching the 0/1
            ' columns written by UpdateAccount.
            strSQL = "INSERT INTO AccountingSystem (Accounting_ID, CompanyName, FinancialYearFrom, FinancialYearTo, UseDailyCashRecord)" & " VALUES(" & Accounting_ID & ", '" & SQLFix(strCompanyName) & "', " & sqlDato(dtmFinancialYearFrom) & ", " & sqlDato(dtmFinancialYearTo) & ", " & System.Convert.ToInt32(bUseDailyCashRecord) & ")"
            Call sqlExecute(strSQL)
        ElseIf UpgradeSupport.IsEconomyTypePresident() Then
            Call GetAccountDefaultValue(strCompanyNo, strCompanyName, dtmFinancialYearFrom, dtmFinancialYearTo, bSieXML, bUseDailyCashRecord)
            Dim intSieXML As Integer
            ' bSieXML is always False from GetAccountDefaultValue, so this branch always inserts
            ' 0.
            If bSieXML Then
                intSieXML = 1
            Else
                intSieXML = 0
            End If
            strSQL = "INSERT INTO AccountingSystem (Accounting_ID, CompanyName, FinancialYearFrom, FinancialYearTo, SieXML, UseDailyCashRecord)" & " VALUES(" & Accounting_ID & ", '" & SQLFix(strCompanyName) & "', " & sqlDato(dtmFinancialYearFrom) & ", " & sqlDato(dtmFinancialYearTo) & ", " & intSieXML & ", " & System.Convert.ToInt32(bUseDailyCashRecord) & ")"
            Call sqlExecute(strSQL)
        ElseIf UpgradeSupport.ProgRegn5() And Not OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(OPUS.Main.Entity.Utskrift, OPUS.Main.Permission.Kassajournal) Then
            Call GetAccountDefaultValue(strCompanyNo, strCompanyName, dtmFinancialYearFrom, dtmFinancialYearTo, bSieXML, bUseDailyCashRecord)
            strSQL = "INSERT INTO AccountingSystem (Accounting_ID, CompanyName, FinancialYearFrom, FinancialYearTo)" & " VALUES(" & Accounting_ID & ", '" & SQLFix(strCompanyName) & "', " & sqlDato(dtmFinancialYearFrom) & ", " & sqlDato(dtmFinancialYearTo) & ")"
            Call sqlExecute(strSQL)
        ElseIf UpgradeSupport.GlbUseKasseDagbok Or UpgradeSupport.ProgRegn10 Or UpgradeSupport.ProgRegn11 Then
            Call GetAccountDefaultValue(strCompanyNo, strCompanyName, dtmFinancialYearFrom, dtmFinancialYearTo, bSieXML, bUseDailyCashRecord)
            strSQL = "INSERT INTO AccountingSystem (Accounting_ID, CompanyName, UseDailyCashRecord)" & " VALUES(" & Accounting_ID & ",'" & SQLFix(strCompanyName) & "', " & System.Convert.ToInt32(bUseDailyCashRecord) & ")"
            Call sqlExecute(strSQL)
        Else
            Exit Sub
        End If
        GetAccount()
        Exit Sub
ErrorHandler:
        OPUS.UI.General.UserMessage.ShowError(Me, CStr(Err.Number) & " " & Err.Description & " clsAccounts: CreateAccount")
    End Sub

    ''' <summary>
    ''' Fills only the outputs that belong to the first matching economy type; outputs a branch does
    ''' not touch keep the caller's values. The year defaults to the current calendar year, so a run
    ''' in year Y gives Y-01-01 to Y-12-31. The company name comes from Business.DisplayedName,
    ''' where BusinessLicenseID equals Accounting_ID.
    ''' </summary>
    Public Sub GetAccountDefaultValue(ByRef strCompanyNo As String, ByRef strCompanyName As String, ByRef dtmFinancialYearFrom As Date, ByRef dtmFinancialYearTo As Date, ByRef bSieXML As Boolean, ByRef bUseDailyCashRecord As Boolean)
        bSieXML = False
        ' Computed before the branches, so every economy type, including ones that match no
        ' branch, gets this default.
        bUseDailyCashRecord = GetUseKassaDagbokDefaultValue()
        If UpgradeSupport.objNet.REGNSKAP = 7 Then
            Select Case UpgradeSupport.OpusLang
                ' Only OpusLang 2 sets a company number; with other languages, strCompanyNo keeps
                ' what the caller passed in.
                Case 2
                    strCompanyNo = "0001"
            End Select
        ElseIf UpgradeSupport.IsEconomyTypeSie() Then
            strCompanyName = CStr(sqlGet("SELECT DisplayedName FROM Business WHERE BusinessLicenseID = " & Accounting_ID))
            dtmFinancialYearFrom = MakeDate(CStr(Year(Now)), "01", "01")
            dtmFinancialYearTo = MakeDate(CStr(Year(Now)), "12", "31")
        ElseIf UpgradeSupport.IsEconomyTypePresident() Then
            strCompanyName = CStr(sqlGet("SELECT DisplayedName FROM Business WHERE BusinessLicenseID = " & Accounting_ID))
            dtmFinancialYearFrom = MakeDate(CStr(Year(Now)), "01", "01")
            dtmFinancialYearTo = MakeDate(CStr(Year(Now)), "12", "31")
            bSieXML = False
        ElseIf UpgradeSupport.ProgRegn5() And Not OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(OPUS.Main.Entity.Utskrift, OPUS.Main.Permission.Kassajournal) Then
            strCompanyName = CStr(sqlGet("SELECT DisplayedName FROM Business WHERE BusinessLicenseID = " & Accounting_ID))
            dtmFinancialYearFrom = MakeDate(CStr(Year(Now)), "01", "01")
            dtmFinancialYearTo = MakeDate(CStr(Year(Now)), "12", "31")
        ElseIf UpgradeSupport.GlbUseKasseDagbok Or UpgradeSupport.ProgRegn10 Or UpgradeSupport.ProgRegn11 Then
            strCompanyName = CStr(sqlGet("SELECT DisplayedName FROM Business WHERE BusinessLicenseID = " & Accounting_ID))
        End If
    End Sub

    ''' <summary>
    ''' Starts from the global GlbUseKasseDagbok flag. When OpusLang is 1 and the app is not KI, it
    ''' returns False while the active business has no TransReg rows. For example, 0 rows gives
    ''' False, while 3 rows keeps the global flag.
    ''' </summary>
    Private Function GetUseKassaDagbokDefaultValue() As Boolean
        GetUseKassaDagbokDefaultValue = UpgradeSupport.GlbUseKasseDagbok

        If UpgradeSupport.OpusLang = 1 AndAlso Not OPUS.Global.OpusGlobal.Instance().IsKI() Then
            ' Kun i Norge og ikke KI skal daglig kontantregnskap være av som default
            Dim actorID = CType(OPUS.Global.OpusGlobal.Instance().ActiveBusiness, OPUS.Data.Main.Actor).ActorID
            Dim i As Integer = CInt(sqlGet("SELECT COUNT(*) FROM TransReg WHERE Business_ID = " & actorID))
            If i = 0 Then
                GetUseKassaDagbokDefaultValue = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Opens a forward-only, read-only recordset on the shared connection and builds one new
    ''' clsAccountItem per row. Each item is keyed by CStr of its InternNo, which is numeric text
    ''' matching the key form used by item. If an error occurs, the recordset is closed and
    ''' reported, and the rows already added stay in mCol.
    ''' </summary>
    Private Sub GetItems(ByRef strSQL As String)
        On Error GoTo ErrorHandler
        Dim itmAccount As clsAccountItem
        Dim rsData As New ADODB.Recordset
        Call rsData.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rsData.EOF Then
            While Not rsData.EOF
                ' A fresh object for every row, so each collection entry is a separate item and
                ' not one object overwritten in turn.
                itmAccount = New clsAccountItem
                With itmAccount
                    ' AccountID is taken directly from the field, while every other column goes
                    ' through a IkkeNull helper. UpdateAccount later uses this value to find the
                    ' row to update.
                    .AccountID = rsData.Fields("AccountID").Value
                    .Accounting_ID = IkkeNullTall(rsData.Fields("Accounting_ID").Value)
                    .InternNo = CType(IkkeNullTall(rsData.Fields("InternNo").Value), Global.OPUS.Main.EconomiAccountInternNo)
                    .ExternNo = CStr(IkkeNull(rsData.Fields("ExternNo").Value))
                    .AccountName = CStr(IkkeNull(rsData.Fields("AccountName").Value))
                    .accountType = CStr(IkkeNull(rsData.Fields("accountType").Value))
                    .Project = CStr(IkkeNull(rsData.Fields("Project").Value))
                    .VatCode = CStr(IkkeNull(rsData.Fields("VatCode").Value))
                    Call add(itmAccount, CStr(.InternNo))
                End With
                itmAccount = Nothing
                rsData.MoveNext()
            End While
        End If
        Call rsData.Close()
        rsData = Nothing
        Exit Sub
ErrorHandler:
        If rsData.State <> ADODB.ObjectStateEnum.adStateClosed Then rsData.Close()
        OPUS.UI.General.UserMessage.ShowError(Nothing, CStr(Err.Number) & " " & Err.Description & " clsAccounts: GetItems")
    End Sub

    ''' <summary>
    ''' Reads the AccountingSystem row for Accounting_ID into the properties. If several rows match,
    ''' each overwrites the last, so the final row wins. With no row, CreateAccount inserts one and
    ''' calls back here. For some types a missing year is filled with defaults and written straight
    ''' back to the table.
    ''' </summary>
    Private Sub GetAccount()
        Dim strSQL As String
        Dim rsData As New ADODB.Recordset
        Dim dtmFinancialYearFrom As Date
        Dim dtmFinancialYearTo As Date
        Dim bSieXML As Boolean
        Dim bUseDailyCashRecord As Boolean
        On Error GoTo ErrorHandler
        strSQL = "SELECT * FROM AccountingSystem WHERE Accounting_ID = " & Accounting_ID
        Call rsData.Open(strSQL, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' These locals only receive the unused outputs of GetAccountDefaultValue. Only the two
        ' dates are taken over, so the CompanyNo and CompanyName already loaded stay as they are.
        Dim strCompanyNo As String = ""
        Dim strCompanyName As String = ""
        If Not rsData.EOF Then
            While Not rsData.EOF
                CompanyNo = CStr(IkkeNull(rsData.Fields("CompanyNo").Value))
                ' The company name is read from Business.CompanyName, not from the
                ' AccountingSystem column that UpdateAccount writes, and it falls back to an empty
                ' string through IkkeNull.
                Dim strNewCompanyName As String = CStr(IkkeNull(sqlGet("SELECT CompanyName FROM Business WHERE BusinessLicenseID = " & IkkeNullInteger(rsData.Fields("Accounting_ID").Value))))
                CompanyName = strNewCompanyName
                DepartmentNo = CStr(IkkeNull(rsData.Fields("DepartmentNo").Value))
                User = CStr(IkkeNull(rsData.Fields("Username").Value))
                Password = CStr(IkkeNull(rsData.Fields("Password").Value))
                SieXML = IkkeNullBool(rsData.Fields("SieXML").Value)
                UseDailyCashRecord = IkkeNullBool(rsData.Fields("UseDailyCashRecord").Value)
                ' This test comes before the Sie test here, but after it in CreateAccount and
                ' UpdateAccount. If both apply, the years are loaded only when both are present,
                ' no defaults are written, and the ExtendedSie flags are not read.
                If UpgradeSupport.GlbUseKasseDagbok Or UpgradeSupport.ProgRegn10 Or UpgradeSupport.ProgRegn11 Then
                    If Not IsDBNull(rsData.Fields("FinancialYearFrom").Value) And Not IsDBNull(rsData.Fields("FinancialYearTo").Value) Then
                        FinancialYearFrom = IkkeNullDato(rsData.Fields("FinancialYearFrom").Value)
                        FinancialYearTo = IkkeNullDato(rsData.Fields("FinancialYearTo").Value)
                    End If
                ElseIf UpgradeSupport.IsEconomyTypeSie() Or UpgradeSupport.IsEconomyTypeAgresso() Then
                    ' Either missing date replaces both with the current-year defaults and saves
                    ' them. ExtendedSie, CostCenter and Employee are then not read, so they keep
                    ' their earlier values.
                    If IsDBNull(rsData.Fields("FinancialYearFrom").Value) Or IsDBNull(rsData.Fields("FinancialYearTo").Value) Then
                        Call GetAccountDefaultValue(strCompanyNo, strCompanyName, dtmFinancialYearFrom, dtmFinancialYearTo, bSieXML, bUseDailyCashRecord)
                        FinancialYearFrom = dtmFinancialYearFrom
                        FinancialYearTo = dtmFinancialYearTo
                        strSQL = "Update AccountingSystem SET FinancialYearFrom = " & sqlDato(dtmFinancialYearFrom) & ", " & "FinancialYearTo = " & sqlDato(dtmFinancialYearTo) & " WHERE Accounting_ID = " & Accounting_ID
                        Call sqlExecute(strSQL)
                    Else
                        FinancialYearFrom = IkkeNullDato(rsData.Fields("FinancialYearFrom").Value)
                        FinancialYearTo = IkkeNullDato(rsData.Fields("FinancialYearTo").Value)
                        ExtendedSie = IkkeNullBool(rsData.Fields("ExtendedSie").Value)
                        If ExtendedSie Then
                            CostCenter = IkkeNullBool(rsData.Fields("SieCostCenter").Value)
                            Employee = IkkeNullBool(rsData.Fields("SieEmployee").Value)
                        End If

                    End If
                ElseIf UpgradeSupport.IsEconomyTypePresident() Then
                    ' Only a missing start date triggers defaults here; a missing end date alone
                    ' passes through IkkeNullDato.
                    If IsDBNull(rsData.Fields("FinancialYearFrom").Value) Then
                        Call GetAccountDefaultValue(strCompanyNo, strCompanyName, dtmFinancialYearFrom, dtmFinancialYearTo, bSieXML, bUseDailyCashRecord)
                        FinancialYearFrom = dtmFinancialYearFrom
                        FinancialYearTo = dtmFinancialYearTo
                        strSQL = "Update AccountingSystem SET FinancialYearFrom = " & sqlDato(dtmFinancialYearFrom) & ", " & "FinancialYearTo = " & sqlDato(dtmFinancialYearTo) & " WHERE Accounting_ID = " & Accounting_ID
                        Call sqlExecute(strSQL)
                    Else
                        FinancialYearFrom = IkkeNullDato(rsData.Fields("FinancialYearFrom").Value)
                        FinancialYearTo = IkkeNullDato(rsData.Fields("FinancialYearTo").Value)
                    End If
                ElseIf UpgradeSupport.ProgRegn5() And Not OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(OPUS.Main.Entity.Utskrift, OPUS.Main.Permission.Kassajournal) Then
                    If IsDBNull(rsData.Fields("FinancialYearFrom").Value) Or IsDBNull(rsData.Fields("FinancialYearTo").Value) Then
                        Call GetAccountDefaultValue(strCompanyNo, strCompanyName, dtmFinancialYearFrom, dtmFinancialYearTo, bSieXML, bUseDailyCashRecord)
                        FinancialYearFrom = dtmFinancialYearFrom
                        FinancialYearTo = dtmFinancialYearTo
                        strSQL = "Update AccountingSystem SET FinancialYearFrom = " & sqlDato(dtmFinancialYearFrom) & ", " & "FinancialYearTo = " & sqlDato(dtmFinancialYearTo) & " WHERE Accounting_ID = " & Accounting_ID
                        Call sqlExecute(strSQL)
                    Else
                        FinancialYearFrom = IkkeNullDato(rsData.Fields("FinancialYearFrom").Value)
                        FinancialYearTo = IkkeNullDato(rsData.Fields("FinancialYearTo").Value)
                    End If
                End If
                Call rsData.MoveNext()
            End While
        Else
            ' CreateAccount calls GetAccount again once its insert is done, so the properties are
            ' loaded from the new row.
            Call CreateAccount()
        End If
        Call rsData.Close()
        rsData = Nothing
        Exit Sub
ErrorHandler:
        If rsData.State <> ADODB.ObjectStateEnum.adStateClosed Then rsData.Close()
        OPUS.UI.General.UserMessage.ShowError(Nothing, CStr(Err.Number) & " " & Err.Description & " clsAccounts: GetAccount")
    End Sub

    ''' <summary>
    ''' Updates the header for the first matching economy type only, in the order Bellaren, REGNSKAP
    ''' 7, Sie, daily cash / ProgRegn10 / ProgRegn11, President, ProgRegn5. Then every collected
    ''' item is written back. The President test comes after the daily-cash test here, the reverse
    ''' of CreateAccount.
    ''' </summary>
    Public Sub UpdateAccount()
        Dim itmAccount As clsAccountItem
        Dim strSQL As String
        On Error GoTo ErrorHandler
        If UpgradeSupport.IsBellaren Then
            ' The helper's result is put into the SQL unquoted, so it arrives as a complete
            ' literal, as it does in the item template below.
            strSQL = "UPDATE AccountingSystem SET " & "CompanyName = " & EmptyToSqlNull(CompanyName, 50)
            If FinancialYearFrom <> CDate("00:00:00") Then
                strSQL = strSQL & ", FinancialYearFrom = " & sqlDato(FinancialYearFrom)
            End If
            If FinancialYearTo <> CDate("00:00:00") Then
                strSQL = strSQL & ", FinancialYearTo = " & sqlDato(FinancialYearTo)
            End If
            ' The daily cash flag is stored for Bellaren only when the country captured at
            ' construction is Denmark.
            If Me._opusCountry = OPUS.Main.OpusCountry.Denmark Then
                strSQL = strSQL & ", UseDailyCashRecord = " & System.Convert.ToInt32(UseDailyCashRecord)
            End If
            strSQL = strSQL & " WHERE Accounting_ID = " & Accounting_ID
            Call sqlExecute(strSQL)
        ElseIf UpgradeSupport.objNet.REGNSKAP = 7 Then
            strSQL = "UPDATE AccountingSystem SET"
            ' Each empty string is written as NULL and any other value as quoted text, so clearing
            ' a field in the UI clears the column.
            If DepartmentNo = "" Then
                strSQL = strSQL & " DepartmentNo = NULL"
            Else
                strSQL = strSQL & " DepartmentNo = '" & SQLFix(DepartmentNo) & "'"
            End If
            If CompanyNo = "" Then
                strSQL = strSQL & ", CompanyNo = NULL"
            Else
                strSQL = strSQL & ", CompanyNo = '" & SQLFix(CompanyNo) & "'"
            End If
            If User = "" Then
                strSQL = strSQL & ", UserName = NULL"
            Else
                strSQL = strSQL & ", UserName = '" & SQLFix(User) & "'"
            End If
            If Password = "" Then
                strSQL = strSQL & ", Password = NULL"
            Else
                strSQL = strSQL & ", Password = '" & SQLFix(Password) & "'"
            End If
            strSQL = strSQL & " WHERE Accounting_ID = " & Accounting_ID
            Call sqlExecute(strSQL)
        ElseIf UpgradeSupport.IsEconomyTypeSie() Then
            strSQL = "UPDATE AccountingSystem SET"
            If CompanyName = "" Then
                strSQL = strSQL & " CompanyName = NULL"
            Else
                strSQL = strSQL & " CompanyName = '" & SQLFix(CompanyName) & "'"
            End If
            ' With ExtendedSie off, both sub-flags are forced to 0 whatever CostCenter and
            ' Employee hold.
            If ExtendedSie Then
                strSQL = strSQL & ", ExtendedSie = 1"
                If CostCenter Then
                    strSQL = strSQL & ", SieCostCenter = 1"
                Else
                    strSQL = strSQL & ", SieCostCenter = 0"
                End If
                If Employee Then
                    strSQL = strSQL & ", SieEmployee = 1"
                Else
                    strSQL = strSQL & ", SieEmployee = 0"
                End If
            Else
                strSQL = strSQL & ", ExtendedSie = 0"
                strSQL = strSQL & ", SieCostCenter = 0"
                strSQL = strSQL & ", SieEmployee = 0"
            End If
            If FinancialYearFrom <> CDate("00:00:00") Then
                strSQL = strSQL & ", FinancialYearFrom = " & sqlDato(FinancialYearFrom)
            End If
            If FinancialYearTo <> CDate("00:00:00") Then
                strSQL = strSQL & ", FinancialYearTo = " & sqlDato(FinancialYearTo)
            End If
            strSQL = strSQL & ", UseDailyCashRecord = " & System.Convert.ToInt32(UseDailyCashRecord)
            strSQL = strSQL & " WHERE Accounting_ID = " & Accounting_ID
            Call sqlExecute(strSQL)
        ElseIf UpgradeSupport.GlbUseKasseDagbok Or UpgradeSupport.ProgRegn10 Or UpgradeSupport.ProgRegn11 Then
            ' Both dates must be set, otherwise nothing in the header is updated for this type,
            ' not even the company name.
            If FinancialYearFrom <> CDate("00:00:00") And FinancialYearTo <> CDate("00:00:00") Then
                strSQL = "UPDATE AccountingSystem SET"
                If CompanyName = "" Then
                    strSQL = strSQL & " CompanyName = NULL"
                Else
                    strSQL = strSQL & " CompanyName = '" & SQLFix(CompanyName) & "'"
                End If
                strSQL = strSQL & ", FinancialYearFrom = " & sqlDato(FinancialYearFrom)
                strSQL = strSQL & ", FinancialYearTo = " & sqlDato(FinancialYearTo)
                strSQL = strSQL & " WHERE Accounting_ID = " & Accounting_ID
                Call sqlExecute(strSQL)
            End If
        ElseIf UpgradeSupport.IsEconomyTypePresident() Then
            'Lagt inn oppdatering av SieXML, i tilfelle endring fra Full til De Minimis eller omvendt
            If FinancialYearFrom <> CDate("00:00:00") Then
                ' The start date gates the whole update; an unset end date is stored as NULL, and
                ' SieXML is always written as 0 or 1.
                strSQL = "UPDATE AccountingSystem SET"
                If CompanyName = "" Then
                    strSQL = strSQL & " CompanyName = NULL"
                Else
                    strSQL = strSQL & " CompanyName = '" & SQLFix(Me.CompanyName) & "'"
                End If
                strSQL = strSQL & ", FinancialYearFrom = " & sqlDato(Me.FinancialYearFrom)
                If Me.FinancialYearTo <> CDate("00:00:00") Then
                    strSQL = strSQL & ", FinancialYearTo = " & sqlDato(Me.FinancialYearTo)
                Else
                    strSQL = strSQL & ", FinancialYearTo = null"
                End If
                If Me.SieXML Then
                    strSQL = strSQL & ", SieXML = 1"
                Else
                    strSQL = strSQL & ", SieXML = 0"
                End If
                strSQL = strSQL & " WHERE Accounting_ID = " & Accounting_ID
                Call sqlExecute(strSQL)
            End If
        ElseIf UpgradeSupport.ProgRegn5() And Not OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(OPUS.Main.Entity.Utskrift, OPUS.Main.Permission.Kassajournal) Then
            ' Same all-or-nothing rule on the two dates as the daily-cash branch.
            If FinancialYearFrom <> CDate("00:00:00") And FinancialYearTo <> CDate("00:00:00") Then
                strSQL = "UPDATE AccountingSystem SET"
                If CompanyName = "" Then
                    strSQL = strSQL & " CompanyName = NULL"
                Else
                    strSQL = strSQL & " CompanyName = '" & SQLFix(CompanyName) & "'"
                End If
                strSQL = strSQL & ", FinancialYearFrom = " & sqlDato(FinancialYearFrom)
                strSQL = strSQL & ", FinancialYearTo = " & sqlDato(FinancialYearTo)
                strSQL = strSQL & " WHERE Accounting_ID = " & Accounting_ID
                Call sqlExecute(strSQL)
            End If
        End If
        ' Only ExternNo is quoted in the template. The name, project and VAT code slots take ready
        ' literals from EmptyToSqlNull, with the length arguments 50, 20 and 10.
        Dim strItemSQL As String = "UPDATE Account SET ExternNo = '{0}', AccountName = {1}, Project = {2}, VatCode = {3} WHERE AccountID = {4}"
        Dim strAccountName As String
        Dim strProject As String
        Dim strVatCode As String

        ' Covers every entry in mCol, keyed or not, one UPDATE per item matched on AccountID;
        ' InternNo and AccountType are never written here.
        For Each itmAccount In mCol
            strAccountName = EmptyToSqlNull(itmAccount.AccountName, 50)
            strProject = EmptyToSqlNull(itmAccount.Project, 20)
            strVatCode = EmptyToSqlNull(itmAccount.VatCode, 10)

            strSQL = String.Format(strItemSQL, SQLFix(itmAccount.ExternNo), strAccountName, strProject, strVatCode, itmAccount.AccountID)
            Call sqlExecute(strSQL)
        Next itmAccount
        Exit Sub
ErrorHandler:
        ' itmAccount is Nothing until the loop starts, so a header failure shows an empty
        ' AccountID. The first failing statement ends the method, and any items after it are not
        ' written.
        OPUS.UI.General.UserMessage.ShowError(Nothing, CStr(Err.Number) & " " & Err.Description & " clsAccounts: Update" & " (AccountID: " & If(itmAccount Is Nothing, CObj(""), itmAccount.AccountID) & ")")
    End Sub
End Class
