' Links one internal account category to an external ledger account and fills a blank external
' number, name or type from built-in default tables when that value is read. The three lazy
' getters convert the InternNo enum to a Short and call the public GetItemsDefaultValue with empty
' outputs, keeping only their own output in the backing field. GetItemsDefaultValue checks
' UpgradeSupport flags in a fixed order, using Exit Sub or ElseIf so that only one table writes,
' and hands the category to private tables where one exists. Category 300 in the IsEconomyTypeSie
' table is the only row that reaches the database, through GetSwedenSieExternNoForInternNo300.
Option Strict Off
Option Explicit On
''' <summary>
''' Setters store values as given. A non-blank value then wins over any default, while "" or only
''' spaces lets the default fill in again on the next read.
''' </summary>
Friend Class clsAccountItem
    Private mlngAccountID As Integer
    Private mlngAccounting_ID As Integer
    ''' <summary>
    ''' The getters turn this enum into the Short that every default table switches on. Only the
    ''' codes those tables list, such as 100 or 300, can produce a default.
    ''' </summary>
    Private menumInternNo As Main.EconomiAccountInternNo
    ''' <summary>
    ''' Nothing and "" both count as unset, because Trim returns "" for Nothing.
    ''' </summary>
    Private mstrExternNo As String
    Private mstrAccountName As String
    Private mstrAccountType As String
    ''' <summary>
    ''' These are plain storage for Project and VatCode. No default lookup ever fills them.
    ''' </summary>
    Private mstrProject As String
    Private mstrVatCode As String

    Public Property accountType As String
        Get
            Dim strExt As String = ""
            Dim strAccountName As String = ""
            ' The outputs start as "" and 0 because GetItemsDefaultValue writes them only for
            ' listed categories. For any other code, the getter caches "" and the type stays
            ' unset.
            Dim strAccountType As String = "", intAccountOwner As Integer = 0

            ' While the cached type stays blank, every read repeats the lookup. This happens under
            ' REGNSKAP 7, whose table sets no type, and for rows that set the type to "", such as
            ' 309 in the IsEconomyTypeSie table.
            If Trim(mstrAccountType) = "" Then
                ' The whole default row is computed and only the type is kept. For category 300
                ' under the IsEconomyTypeSie setup, even this read runs the audit-date query.
                Call GetItemsDefaultValue(CShort(Val(menumInternNo)), strExt, strAccountName, strAccountType, intAccountOwner)
                mstrAccountType = strAccountType
            End If

            accountType = mstrAccountType
        End Get
        Set(ByVal value As String)
            Me.mstrAccountType = value
        End Set
    End Property

    Public Property AccountID() As Integer
        Get
            ' VB names are case-insensitive, so accountID here is the AccountID property's own
            ' return variable.
            accountID = mlngAccountID
        End Get
        Set(ByVal value As Integer)
            mlngAccountID = value
        End Set
    End Property

    Public Property Accounting_ID() As Integer
        Get
            Accounting_ID = mlngAccounting_ID
        End Get
        Set(ByVal value As Integer)
            mlngAccounting_ID = value
        End Set
    End Property

    Public Property InternNo() As Main.EconomiAccountInternNo
        Get
            InternNo = menumInternNo
        End Get
        Set(ByVal value As Main.EconomiAccountInternNo)
            ' Changing the category does not recompute the number, name or type already cached for
            ' the old one. They stay until set to blank or to new values.
            menumInternNo = value
        End Set
    End Property

    Public Property ExternNo() As String
        Get
            Dim strExt As String = ""
            Dim strAccountName As String = ""
            Dim strAccountType As String = "", intAccountOwner As Integer = 0

            ' Rows 150, 151 and 153 of the IsEconomyTypeSie table assign "" to the external
            ' number. For those codes ExternNo stays blank, and each read repeats the lookup.
            If Trim(mstrExternNo) = "" Then
                Call GetItemsDefaultValue(CShort(Val(menumInternNo)), strExt, strAccountName, strAccountType, intAccountOwner)
                mstrExternNo = strExt
            End If

            ExternNo = mstrExternNo

        End Get
        Set(ByVal value As String)
            mstrExternNo = value
        End Set
    End Property

    Public Property AccountName() As String
        Get
            Dim strExt As String = ""
            Dim strAccountName As String = ""
            Dim strAccountType As String = "", intAccountOwner As Integer = 0

            ' Only the name output is kept. Names built from LoadResString are cached exactly as
            ' returned at the first non-blank read.
            If Trim(mstrAccountName) = "" Then
                Call GetItemsDefaultValue(CShort(Val(menumInternNo)), strExt, strAccountName, strAccountType, intAccountOwner)
                mstrAccountName = strAccountName
            End If

            AccountName = mstrAccountName

        End Get
        Set(ByVal value As String)
            mstrAccountName = value
        End Set
    End Property

    Public Property Project As String
        Get
            Project = mstrProject
        End Get
        Set(ByVal value As String)
            mstrProject = value
        End Set
    End Property

    Public Property VatCode As String
        Get
            VatCode = mstrVatCode
        End Get
        Set(ByVal value As String)
            mstrVatCode = value
        End Set
    End Property

    ''' <summary>
    ''' Picks category 300's number for the IsEconomyTypeSie table from the earliest audit entry. It
    ''' uses MIN([TimeStamp]) over Audit, or the server's GETDATE() when Audit has no non-null
    ''' timestamp. The query runs on every call, with no caching.
    ''' </summary>
    Private Function GetSwedenSieExternNoForInternNo300() As String

        ' The SELECT has no FROM, so it always returns exactly one row, which Rows(0) depends on.
        ' ISNULL keeps FirstDate from being NULL, so the conversion to Date below never meets
        ' DBNull.
        Dim ds As System.Data.DataSet = BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT ISNULL((SELECT MIN([TimeStamp]) FROM [Audit]), GETDATE()) AS FirstDate ", Nothing, Nothing)
        Dim firstAuditSignDate As Date = CType(ds.Tables(0).Rows(0).Item("FirstDate"), Date)

        Dim minDateForNewExternNoExtern = New DateTime(2024, 12, 10)
        ' The test is strictly greater-than. A first entry later than the cutoff gives "3004". One
        ' earlier or exactly at the cutoff's midnight gives "3300". With no audit timestamps, the
        ' server's current time decides.
        If firstAuditSignDate > minDateForNewExternNoExtern Then
            Return "3004"
        Else
            Return "3300"
        End If

    End Function

    ''' <summary>
    ''' Bellaren table. Categories 301 and 500 share account "3280", so both post to the same
    ''' account. Unlisted categories keep the caller's values.
    ''' </summary>
    Private Sub GetItemsForBellarenEconomy(ByRef intInternNo As Short, ByRef strExternNo As String, ByRef strAccountName As String, ByRef strAccountType As String, ByRef intAccountOwner As Integer)

        ' Example: with IsBellaren True and category 309, the outputs become "3201",
        ' "Teknikerinntekt, unntat avgiftplikt", "3" and 1. GetItemsDefaultValue then exits
        ' without consulting any other flag.
        Select Case intInternNo
            Case 300
                'BellaRen Regnskap
                strExternNo = "3200"
                strAccountName = "Salgsinntekt, unntatt avgiftsplikt"
                strAccountType = "3"
                intAccountOwner = 1
            Case 309
                strExternNo = "3201"
                strAccountName = "Teknikerinntekt, unntat avgiftplikt"
                strAccountType = "3"
                intAccountOwner = 1
            Case 301
                'BellaRen Regnskap
                strExternNo = "3280"
                strAccountName = "Rabatt og annen salgsinntektsreduksjon gr. D1"
                strAccountType = "1"
                intAccountOwner = 1
            Case 312
                'BellaRen Regnskap
                strExternNo = "3281"
                strAccountName = "Rabatt og annen salgsinntektsreduksjon gr. D2/D3"
                strAccountType = "1"
                intAccountOwner = 1
            Case 150
                'Ord Regnskap
                strExternNo = "1510"
                strAccountName = "Utestående"
                strAccountType = "1"
                intAccountOwner = 1
            ' Rows 100, 101, 105 and 106 are the only owner-3 rows in this table. Every other row
            ' sets owner 1.
            Case 100
                strExternNo = "1900"
                strAccountName = "Kontant"
                strAccountType = "1"
                intAccountOwner = 3
            Case 101
                strExternNo = "1925"
                strAccountName = "Kort"
                strAccountType = "1"
                intAccountOwner = 3
            Case 106
                strExternNo = "1970"
                strAccountName = "Post"
                strAccountType = "1"
                intAccountOwner = 3
            Case 105
                strExternNo = "1930"
                strAccountName = "Bankinnskudd"
                strAccountType = "1"
                intAccountOwner = 3
            Case 303
                'BellaRen
                strExternNo = "3100"
                strAccountName = "Salgsinntekter, avgiftfrie"
                strAccountType = "3"
                intAccountOwner = 1
            Case 305
                strExternNo = "8050"
                strAccountName = "Renter"
                strAccountType = "3"
                intAccountOwner = 1
            Case 302
                strExternNo = "8070"
                strAccountName = "Gebyrer"
                strAccountType = "3"
                intAccountOwner = 1
            ' Rows 400, 411 and 412 are the only type "4" rows. This table lists no 200 or 201, so
            ' those codes come back as the caller passed them.
            Case 400
                strExternNo = "7830"
                strAccountName = "Tap på fordringer"
                strAccountType = "4"
                intAccountOwner = 1
            Case 407
                strExternNo = "3000"
                strAccountName = "Salgsinntekter avgiftspliktig, høy sats"
                strAccountType = "3"
                intAccountOwner = 1
            Case 406
                strExternNo = "3001"
                strAccountName = "Salgsinntekter avgiftspliktig, lav sats"
                strAccountType = "3"
                intAccountOwner = 1
            Case 411
                strExternNo = "7831"
                strAccountName = "Tap på fordringer lav sats"
                strAccountType = "4"
                intAccountOwner = 1
            Case 412
                strExternNo = "7832"
                strAccountName = "Tap på fordringer høy sats"
                strAccountType = "4"
                intAccountOwner = 1
            Case 500
                strExternNo = "3280"
                strAccountName = "Rabatt og annen salgsinntektsreduksjon"
                strAccountType = "1"
                intAccountOwner = 1
        End Select
    End Sub

    ''' <summary>
    ''' Brilato table. Categories 150 and 107 both post to "155100" but with types "3" and "1".
    ''' Categories 301, 304 and 307 are listed with no assignments, so like unlisted numbers they
    ''' keep the caller's values.
    ''' </summary>
    Private Sub GetItemsForBrilato(ByRef intInternNo As Short, ByRef strExternNo As String, ByRef strAccountName As String, ByRef strAccountType As String, ByRef intAccountOwner As Integer)

        ' Every external number in this table has six digits. Rows 100, 101, 106 and 306 set owner
        ' 3, and the other rows that write set owner 1.
        Select Case intInternNo
            Case 308
                strExternNo = "155740"
                strAccountName = "Klinikens centrala intäktskonto"
                strAccountType = "3"
                intAccountOwner = 1
            Case 306
                strExternNo = "316300"
                strAccountName = "Vårdavgift staten"
                strAccountType = "3"
                intAccountOwner = 3
            Case 150
                strExternNo = "155100"
                strAccountName = "Fordringar patienter"
                strAccountType = "3"
                intAccountOwner = 1
            Case 107
                strExternNo = "155100"
                strAccountName = "Fordringar staten"
                strAccountType = "1"
                intAccountOwner = 1
            Case 300
                strExternNo = "315300"
                strAccountName = "Patient avgifter"
                strAccountType = "3"
                intAccountOwner = 1
            Case 200
                strExternNo = "262100"
                strAccountName = "Moms 12%"
                strAccountType = "2"
                intAccountOwner = 1
            Case 201
                strExternNo = "261100"
                strAccountName = "Moms 25%"
                strAccountType = "2"
                intAccountOwner = 1
            Case 302
                strExternNo = "319800"
                strAccountName = "Faktura avgifter"
                strAccountType = "3"
                intAccountOwner = 1
            Case 305
                strExternNo = "845100"
                strAccountName = "Räntor"
                strAccountType = "3"
                intAccountOwner = 1
            Case 303
                strExternNo = "301700"
                strAccountName = "Försäljning sjukvårdsprodukter"
                strAccountType = "3"
                intAccountOwner = 1
            Case 400
                strExternNo = "735100"
                strAccountName = "Avskrivningar Kundförluster"
                strAccountType = "4"
                intAccountOwner = 1

            Case 100
                'Global
                strExternNo = "155380"
                strAccountName = "Kassa Klinikens centrala intäktskont"
                strAccountType = "1"
                intAccountOwner = 3
            Case 101
                strExternNo = "155390"
                strAccountName = "Betalkort"
                strAccountType = "1"
                intAccountOwner = 3
            Case 106
                strExternNo = "166260"
                strAccountName = "Plusgiro"
                strAccountType = "1"
                intAccountOwner = 3

                'Exepsion fr Opus Forenklet
            Case 301, 304, 307
        End Select

    End Sub

    ''' <summary>
    ''' Fills the four outputs for one internal category from the first setup that matches, checked
    ''' in this order: Bellaren, ProgRegn10 or 11, President, ProgRegn5 without the Brilato
    ''' permission, cash journal (IHHT first), SIE, REGNSKAP 7. A number the chosen table does not
    ''' list, or no matching setup, leaves the outputs as passed in, so callers must initialize
    ''' them. The getters pass "" and 0. intInternNo is ByRef but is never changed.
    ''' </summary>
    Public Sub GetItemsDefaultValue(ByRef intInternNo As Short, ByRef strExternNo As String, ByRef strAccountName As String, ByRef strAccountType As String, ByRef intAccountOwner As Integer)

        ' Example: with IsBellaren and ProgRegn10 both True, category 300 yields "3200" from the
        ' GetItemsForBellarenEconomy table, not the "3100" of the ProgRegn10/ProgRegn11 table,
        ' because the Exit Sub below returns first.
        If UpgradeSupport.IsBellaren Then
            Call GetItemsForBellarenEconomy(intInternNo, strExternNo, strAccountName, strAccountType, intAccountOwner)
            ' Bellaren defaults must win over every other setup. The If blocks below are separate
            ' statements, so without this exit a later matching branch would overwrite these
            ' values.
            Exit Sub
        End If

        ' Or evaluates both flags, and either one selects this table.
        If (UpgradeSupport.ProgRegn10 Or UpgradeSupport.ProgRegn11) Then

            Select Case intInternNo

                ' Codes missing here, such as 309 or 406, come back unchanged, and the Sub still
                ' exits. A ProgRegn10/ProgRegn11 setup therefore cannot get those defaults from
                ' any later table.
                Case 300
                    'Ord Regnskap
                    strExternNo = "3100"
                    strAccountName = "Salgsinntekter, avg.frie"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 301
                    strExternNo = "3180"
                    strAccountName = "Rabatt/salgsinntektsreduksjon gr. D1, avg frie"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 312
                    strExternNo = "3181"
                    strAccountName = "Rabatt/salgsinntektsreduksjon gr. D2/D3, avg frie"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 150
                    'Ord Regnskap
                    strExternNo = "1500"
                    strAccountName = "Kundefordringer"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 200
                    strExternNo = "2700"
                    strAccountName = "Utgående mva."
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 201
                    strExternNo = "2701"
                    strAccountName = "Utgående mva. redusert sats"
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 100
                    'Global
                    strExternNo = "1900"
                    strAccountName = "Kasse"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 101
                    strExternNo = "1925"
                    strAccountName = "Kort"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 106
                    strExternNo = "1932"
                    strAccountName = "Post"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 105
                    strExternNo = "1930"
                    strAccountName = "Bankinnskudd"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 303
                    strExternNo = "3102"
                    strAccountName = "Salgsinntekter dentalprodukter"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 305
                    strExternNo = "8050"
                    strAccountName = "Annen renteinntekt"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 400
                    strExternNo = "7830"
                    strAccountName = "Tap på fordringer"
                    strAccountType = "4"
                    intAccountOwner = 1
                Case 302
                    strExternNo = "8070"
                    strAccountName = "Annen finansinntekt"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 500
                    strExternNo = "3280"
                    strAccountName = "Rabatt/salgsinntektsreduksjon"
                    strAccountType = "1"
                    intAccountOwner = 1
            End Select

            ' The President, Brilato, cash-journal, SIE and REGNSKAP 7 chain below is a separate
            ' If. Without this exit it would run too and overwrite these values whenever one of
            ' its conditions also holds.
            Exit Sub
        End If

        ' President table, reached only when neither Bellaren nor ProgRegn10/11 applies. Integer
        ' literal ToString gives plain digits, for example 3000.ToString is "3000". Categories 156
        ' and 400 both map to "6350" but with types "3" and "4". Category 405 repeats the values
        ' of 300.
        If UpgradeSupport.IsEconomyTypePresident() Then

            ' Once this condition is True, none of the following ElseIf branches is tried. Codes
            ' not listed here, for example 102 or 301, keep the caller's values.
            Select Case intInternNo

                Case 300
                    strExternNo = 3000.ToString
                    strAccountName = "Patientarvode"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 200
                    strExternNo = 2620.ToString
                    strAccountName = "Utgående moms 12%"
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 201
                    strExternNo = 2610.ToString
                    strAccountName = "Utgående moms 25%"
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 107
                    strExternNo = 1541.ToString
                    strAccountName = "Fordran FK betalfil"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 305
                    strExternNo = 8313.ToString
                    strAccountName = "Ränteintäkt dröjsmålsränta"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 400
                    strExternNo = 6350.ToString
                    strAccountName = "Konstaterade kundförluster"
                    strAccountType = "4"
                    intAccountOwner = 1
                Case 100
                    strExternNo = 1911.ToString
                    strAccountName = "Kontant/växelkassa"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 101
                    strExternNo = 1581.ToString
                    strAccountName = "Fordringar för kontokort"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 106
                    strExternNo = 1583.ToString
                    strAccountName = "Avräkningskonto plusgiro"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 105
                    strExternNo = 1584.ToString
                    strAccountName = "Bankgiro"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 103
                    strExternNo = 1520.ToString
                    strAccountName = "Fordran patient journalsystem"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 104
                    strExternNo = 1470.ToString
                    strAccountName = "Pågående produktion"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 108
                    strExternNo = 1540.ToString
                    strAccountName = "Fordran FK ersättningsbegäran"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 306
                    strExternNo = 3300.ToString
                    strAccountName = "Intäkt Försäkringskassan"
                    strAccountType = "3"
                    intAccountOwner = 3
                Case 309
                    strExternNo = 4625.ToString
                    strAccountName = "Opus Teknikerkostnad"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 308
                    strExternNo = 1585.ToString
                    strAccountName = "Avräkningskonto centralt inbetalt"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 302
                    strExternNo = 3540.ToString
                    strAccountName = "Faktureringsavgift momsfri"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 156
                    strExternNo = 6350.ToString
                    strAccountName = "Konstaterade kundförluster"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 405
                    strExternNo = 3000.ToString
                    strAccountName = "Patientarvode"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 155
                    strExternNo = 1586.ToString
                    strAccountName = "Avräkningskonto inbetalt FK"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 406
                    strExternNo = 3998.ToString
                    strAccountName = "Övriga rörelseintäkter 12% moms"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 407
                    strExternNo = 3610.ToString
                    strAccountName = "Försäljning varor 25% moms"
                    strAccountType = "3"
                    intAccountOwner = 1
            End Select

        ElseIf (UpgradeSupport.ProgRegn5 And Not OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(OPUS.Main.Entity.ERTEAM, OPUS.Main.Permission.EconomyTypeBrilato)) Then

            ' Brilato defaults apply only when ProgRegn5 is set and ERTEAM lacks the
            ' EconomyTypeBrilato permission. And does not short-circuit, so HasAccess is evaluated
            ' even when ProgRegn5 is False.
            Call GetItemsForBrilato(intInternNo, strExternNo, strAccountName, strAccountType, intAccountOwner)

        ElseIf UpgradeSupport.GlbUseKasseDagbok Then

            ' When CanAddEconomyTypeNorwegianStandardIhht is True,
            ' GetItemsForNorwegianStandardIhht fully replaces the Select below. The Exit Sub stops
            ' that Select from overwriting codes both tables list, such as 300 ("3200" against
            ' "3100").
            If UpgradeSupport.CanAddEconomyTypeNorwegianStandardIhht Then
                GetItemsForNorwegianStandardIhht(intInternNo, strExternNo, strAccountName, strAccountType, intAccountOwner)
                Exit Sub
            End If
            ' Example: with GlbUseKasseDagbok True, CanAddEconomyTypeNorwegianStandardIhht False
            ' and category 312, the outputs become "3181", "Rabatt/salgsinntektsreduksjon gr. G,
            ' avg frie", "1" and 1.
            Select Case intInternNo

                Case 300
                    'Ord Regnskap
                    strExternNo = "3100"
                    strAccountName = "Salgsinntekter, avg.frie"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 301
                    strExternNo = "3180"
                    strAccountName = "Rabatt/salgsinntektsreduksjon gr. D, avg frie"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 302
                    strExternNo = "8070"
                    strAccountName = "Annen finansinntekt"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 303
                    strExternNo = "3102"
                    strAccountName = "Salgsinntekter dentalprodukter"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 312
                    strExternNo = "3181"
                    strAccountName = "Rabatt/salgsinntektsreduksjon gr. G, avg frie"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 150
                    'Ord Regnskap
                    strExternNo = "1500"
                    strAccountName = "Kundefordringer"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 200
                    strExternNo = "2700"
                    strAccountName = "Utgående mva."
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 201
                    strExternNo = "2701"
                    strAccountName = "Utgående mva. redusert sats"
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 100
                    'Global
                    strExternNo = "1900"
                    strAccountName = "Kasse"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 101
                    strExternNo = "1925"
                    strAccountName = "Kort"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 105
                    strExternNo = "1930"
                    strAccountName = "Bankinnskudd"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 106
                    strExternNo = "1932"
                    strAccountName = "Post"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 304
                    ' Leaves all four outputs as passed. Since nothing runs after the If chain,
                    ' this returns the same result an unlisted code would.
                    Exit Sub
                Case 305
                    strExternNo = "8050"
                    strAccountName = "Annen renteinntekt"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 400
                    strExternNo = "7830"
                    strAccountName = "Tap på fordringer"
                    strAccountType = "4"
                    intAccountOwner = 1
            End Select

        ElseIf UpgradeSupport.IsEconomyTypeSie Then

            '---System 40 Sweden
            Select Case intInternNo

                ' This row is the only place in the file where the result depends on the database,
                ' through GetSwedenSieExternNoForInternNo300.
                Case 300
                    strExternNo = GetSwedenSieExternNoForInternNo300()
                    ' Names that join the fixed prefix to LoadResString text depend on the
                    ' resources loaded at run time. The cached name is whatever came back first.
                    strAccountName = "Opus " & UpgradeSupport.LoadResString(3317)
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 301
                    strExternNo = "3180"
                    strAccountName = "Opus Landsting"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 302
                    strExternNo = "3450"
                    strAccountName = "Opus " & UpgradeSupport.LoadResString(3323)
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 303
                    strExternNo = "3401"
                    strAccountName = "Opus " & UpgradeSupport.LoadResString(3326) & " momsfri"
                    strAccountType = "3"
                    intAccountOwner = 1

                Case 100
                    strExternNo = "1910"
                    strAccountName = "Opus " & UpgradeSupport.LoadResString(3318)
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 101
                    strExternNo = "1925"
                    strAccountName = "Opus " & UpgradeSupport.LoadResString(3319)
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 105
                    strExternNo = "1930"
                    strAccountName = "Opus " & UpgradeSupport.LoadResString(5383)
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 106
                    strExternNo = "1920"
                    strAccountName = "Opus " & UpgradeSupport.LoadResString(5384)
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 400
                    strExternNo = "6350"
                    strAccountName = "Opus " & UpgradeSupport.LoadResString(3324)
                    strAccountType = "4"
                    intAccountOwner = 1
                Case 156
                    strExternNo = "6352"
                    strAccountName = "Opus " & UpgradeSupport.LoadResString(3324) & " FK"
                    strAccountType = "4"
                    intAccountOwner = 1
                Case 305
                    strExternNo = "8301"
                    strAccountName = "Opus " & UpgradeSupport.LoadResString(2862)
                    strAccountType = "3"
                    intAccountOwner = 1
                ' Rows 309, 151 and 153 set the type to "", and 150, 151 and 153 set the number to
                ' "". The lazy getters therefore keep those fields blank and repeat the lookup on
                ' each read.
                Case 309
                    strExternNo = "3301"
                    strAccountName = "Opus Tekniker"
                    strAccountType = ""
                    intAccountOwner = 1
                Case 151
                    strExternNo = ""
                    strAccountName = "Opus Fakturert"
                    strAccountType = ""
                    intAccountOwner = 1
                Case 150
                    strExternNo = ""
                    strAccountName = "Opus Utestående"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 153
                    strExternNo = ""
                    strAccountName = "Opus InbetMFaktura"
                    strAccountType = ""
                    intAccountOwner = 1

                    ' mva
                Case 200
                    strExternNo = "2621"
                    strAccountName = "Opus Utgående Moms 12%"
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 201
                    strExternNo = "2611"
                    strAccountName = "Opus Utgående Moms 25%"
                    strAccountType = "2"
                    intAccountOwner = 1

                    ' bank
                Case 102
                    ' From 102 through 308, no row assigns a type, so strAccountType keeps the
                    ' caller's value. Only 406 and 407 after them set type "3".
                    strExternNo = "1581"
                    strAccountName = "Opus Cash-kort"
                    intAccountOwner = 3

                Case 103
                    strExternNo = "1510"
                    strAccountName = "Opus Utestående fakturerat"
                    intAccountOwner = 1

                Case 104
                    strExternNo = "1582"
                    strAccountName = "Opus Utestående ej fakturerat"
                    intAccountOwner = 1

                Case 107
                    strExternNo = "1589"
                    strAccountName = "Opus Utestående fakturerat FK"
                    intAccountOwner = 1

                Case 108
                    strExternNo = "1511"
                    strAccountName = "Opus Utestående ej fakturerat FK"
                    intAccountOwner = 1

                Case 306
                    strExternNo = "3310"
                    strAccountName = "Opus Tandvårdsintäkter FKandel"
                    intAccountOwner = 1

                Case 307
                    strExternNo = "3330"
                    strAccountName = "Opus Tandvårdsintäkter Lt andel"
                    intAccountOwner = 1

                Case 308
                    strExternNo = "1921"
                    strAccountName = "Opus Centr. inbet"
                    intAccountOwner = 3

                    ' från förskott

                Case 406
                    strExternNo = "3052"
                    strAccountName = "Opus Försäljning 12 %"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 407
                    strExternNo = "3051"
                    strAccountName = "Opus Försäljning 25 %"
                    strAccountType = "3"
                    intAccountOwner = 1


            End Select
        ElseIf UpgradeSupport.objNet.REGNSKAP = 7 Then

            ' Codes 102 and 104 match with empty bodies and return the caller's values unchanged.
            ' No row in this table sets a type, and every name is LoadResString text without a
            ' prefix.
            Select Case intInternNo
                    ' bank
                Case 102

                Case 104

                ' Example: with REGNSKAP 7 and category 300, the outputs become "10300", the
                ' resource text for 3317, and owner 1. When REGNSKAP is not 7 and no earlier flag
                ' holds, nothing is written.
                Case 300
                    strExternNo = "10300"
                    strAccountName = UpgradeSupport.LoadResString(3317)
                    intAccountOwner = 1

                Case 100
                    strExternNo = "35100"
                    strAccountName = UpgradeSupport.LoadResString(3318)
                    intAccountOwner = 3

                Case 101
                    strExternNo = "35400"
                    strAccountName = UpgradeSupport.LoadResString(3319)
                    intAccountOwner = 3

                Case 103
                    strExternNo = "34200"
                    strAccountName = UpgradeSupport.LoadResString(3320)
                    intAccountOwner = 1

                Case 105
                    strExternNo = "35300"
                    strAccountName = UpgradeSupport.LoadResString(5383)
                    intAccountOwner = 3

                Case 106
                    strExternNo = "35200"
                    strAccountName = UpgradeSupport.LoadResString(5384)
                    intAccountOwner = 3

                Case 302
                    strExternNo = "25260"
                    strAccountName = UpgradeSupport.LoadResString(3323)
                    intAccountOwner = 1

                Case 400
                    strExternNo = "23800"
                    strAccountName = UpgradeSupport.LoadResString(3324)
                    intAccountOwner = 1

                Case 303
                    strExternNo = "10500"
                    strAccountName = UpgradeSupport.LoadResString(3326)
                    intAccountOwner = 1

                    '---  uthoppningskonto not used in the multi user system
                Case 107
                    strExternNo = "34100"
                    strAccountName = UpgradeSupport.LoadResString(7003)
                    intAccountOwner = 1

                Case 304
                    strExternNo = "25851"
                    strAccountName = UpgradeSupport.LoadResString(3342)
                    intAccountOwner = 1


            End Select


        End If

    End Sub


    ''' <summary>
    ''' Returns account items for 'Regnskap standard IHHT'.
    ''' </summary>
    Private Sub GetItemsForNorwegianStandardIhht(ByRef intInternNo As Short, ByRef strExternNo As String, ByRef strAccountName As String, ByRef strAccountType As String, ByRef intAccountOwner As Integer)

        ' Rows 101 and 105 both map to "1930" "Bankinnskudd" with owner 3. Rows 301 and 500 share
        ' "3280" and type "1" but have different names.
        Select Case intInternNo
            Case 300
                strExternNo = "3200"
                strAccountName = "Salgsinntekt, unntatt avg.pl."
                strAccountType = "3"
                intAccountOwner = 1
            Case 301
                strExternNo = "3280"
                strAccountName = "Rabatt og annen salgsinntektsreduksjon gr. D1"
                strAccountType = "1"
                intAccountOwner = 1
            Case 312
                strExternNo = "3281"
                strAccountName = "Rabatt og annen salgsinntektsreduksjon gr. D2/D3"
                strAccountType = "1"
                intAccountOwner = 1
            Case 302
                strExternNo = "8070"
                strAccountName = "Annen finansinntekt"
                strAccountType = "3"
                intAccountOwner = 1
            Case 303 '2.
                strExternNo = "3100"
                strAccountName = "Salgsinntekt, avgiftsfri"
                strAccountType = "3"
                intAccountOwner = 1
            Case 200
                strExternNo = "2700"
                strAccountName = "Utgående mva."
                strAccountType = "2"
                intAccountOwner = 1
            Case 201
                strExternNo = "2701"
                strAccountName = "Utgående mva. redusert sats"
                strAccountType = "2"
                intAccountOwner = 1
            Case 100
                'Global '5.
                strExternNo = "1900"
                strAccountName = "Kontanter"
                strAccountType = "1"
                intAccountOwner = 3
            Case 101 '3.
                strExternNo = "1930"
                strAccountName = "Bankinnskudd"
                strAccountType = "1"
                intAccountOwner = 3
            Case 105
                'Global '4.
                strExternNo = "1930"
                strAccountName = "Bankinnskudd"
                strAccountType = "1"
                intAccountOwner = 3
            Case 106
                'Global '8.
                strExternNo = "1970"
                strAccountName = "Postgiro"
                strAccountType = "1"
                intAccountOwner = 3
            ' Row 305 uses "8055" here, while the GlbUseKasseDagbok Select that this table
            ' replaces uses "8050".
            Case 305
                strExternNo = "8055"
                strAccountName = "Andre renteinntekter"
                strAccountType = "3"
                intAccountOwner = 1
            Case 150
                '1. 
                strExternNo = "1510"
                strAccountName = "Kundefordringer"
                strAccountType = "1"
                intAccountOwner = 1
            ' Row 400 is the only type "4" row, and 200 and 201 are the only type "2" rows.
            Case 400
                strExternNo = "7830"
                strAccountName = "Tap på fordringer"
                strAccountType = "4"
                intAccountOwner = 1
            Case 500
                strExternNo = "3280"
                strAccountName = "Rabatt og annen salgsinntektsreduksjon"
                strAccountType = "1"
                intAccountOwner = 1
        End Select
    End Sub

End Class
