''' <summary>
''' Holds one link between an internal account category and an external ledger account, and fills a
''' blank external number, name or type from built-in default tables the first time it is read. The
''' accountType, ExternNo and AccountName getters check whether their field trims to empty. If it
''' does, each turns the InternNo enum into a Short, calls GetItemsDefaultValue with empty outputs
''' and keeps only its own output in the field. GetItemsDefaultValue runs one If/ElseIf chain over
''' global setup flags and hands the category to one table, either inline or in a private Sub with
''' the same ByRef signature. Category 300 under the GlbUseKasseDagbok and IsEconomyTypeSie setups
''' reaches the database through GetSwedenSieExternNoForInternNo300. A non-blank value stored
''' through a setter is returned as set and is never replaced by a default.
''' </summary>
Friend Class clsAccountItem

    Private mlngAccountID As Integer
    Private mlngAccounting_ID As Integer
    ''' <summary>
    ''' This is the key into every default table. The getters turn it into a Short, and only codes a
    ''' table lists, such as 100 or 300, can produce a default. Any other code leaves the three lazy
    ''' fields blank.
    ''' </summary>
    Private menumInternNo As Main.EconomiAccountInternNo
    ''' <summary>
    ''' These three fields start as Nothing. Trim turns Nothing into "", so each counts as unset
    ''' until a non-blank value is set or a lookup returns one.
    ''' </summary>
    Private mstrExternNo As String
    Private mstrAccountName As String
    Private mstrAccountType As String

	Public Property accountType() As String
		Get
            ' These locals exist only to receive GetItemsDefaultValue's ByRef outputs. They must
            ' start as "" and 0 because a table writes nothing for a code it does not list, and
            ' the getter then caches "", leaving the type unset.
            Dim tmpAccountName As String = ""
            Dim tmpExternNo As String = ""
            Dim tmpAccountType As String = ""
			Dim tmpAccountOwner As Integer = 0
			
			' The lookup runs only while the cached type trims to empty. Some results keep it
			' empty, so every later read repeats the whole lookup: a row that sets the type to "",
			' such as 309 in the GlbUseKasseDagbok and IsEconomyTypeSie tables, or a table that
			' sets no type at all, such as the EhtStandard and REGNSKAP 7 tables.
			If Trim(mstrAccountType) = "" Then
                ' CStr gives the enum's number as text, Val parses it and CShort narrows it to the
                ' Short the tables switch on. A number outside the Short range makes CShort throw.
                ' The whole row is computed but only the type is kept, so for category 300 under
                ' the GlbUseKasseDagbok or IsEconomyTypeSie setup even this read runs the
                ' audit-date query.
                GetItemsDefaultValue(CShort(Val(CStr(menumInternNo))), tmpExternNo, tmpAccountName, tmpAccountType, tmpAccountOwner)
                mstrAccountType = tmpAccountType
			End If
			
			accountType = mstrAccountType
		End Get
		Set(ByVal Value As String)
			' A value that is not blank after trimming stops the type lookup from then on. Setting
			' "" or only spaces makes the next read look the default up again.
			mstrAccountType = Value
		End Set
	End Property
	
	Public Property AccountID() As Integer
		Get
			AccountID = mlngAccountID
		End Get
		Set(ByVal Value As Integer)
			mlngAccountID = Value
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
    ''' Setting a new category does not clear the number, name or type already cached for the old
    ''' one. Those fields keep the old values until they are set to blank or to new values.
    ''' </summary>
    Public Property InternNo() As Main.EconomiAccountInternNo
		Get
			InternNo = menumInternNo
		End Get
        Set(ByVal value As Main.EconomiAccountInternNo)
			menumInternNo = Value
		End Set
	End Property
	
	''' <summary>
	''' The number is filled lazily like the type, but only strExternNo is kept from the row the
	''' lookup computes.
	''' </summary>
	Public Property ExternNo() As String
		Get
            Dim tmpAccountName As String = ""
            Dim tmpExternNo As String = ""
            Dim tmpAccountType As String = ""
            Dim tmpAccountOwner As Integer = 0

            ' In the GlbUseKasseDagbok and IsEconomyTypeSie tables, rows 150, 151 and 153 assign
            ' "" to the external number. For those codes ExternNo stays blank, and each read runs
            ' the lookup again.
            If Trim(mstrExternNo) = "" Then
                GetItemsDefaultValue(CShort(Val(CStr(menumInternNo))), tmpExternNo, tmpAccountName, tmpAccountType, tmpAccountOwner)
                mstrExternNo = tmpExternNo
            End If
			
			ExternNo = mstrExternNo
		End Get
		Set(ByVal Value As String)
			mstrExternNo = Value
		End Set
	End Property
	
	Public Property AccountName() As String
		Get
            Dim tmpAccountName As String = ""
            Dim tmpExternNo As String = ""
            Dim tmpAccountType As String = ""
            Dim tmpAccountOwner As Integer = 0

            ' Only the name output is kept. Names built from LoadResString are cached exactly as
            ' returned at the first non-blank read, so later changes to the loaded resources do
            ' not reach an already filled item.
            If Trim(mstrAccountName) = "" Then
                GetItemsDefaultValue(CShort(Val(CStr(menumInternNo))), tmpExternNo, tmpAccountName, tmpAccountType, tmpAccountOwner)
                mstrAccountName = tmpAccountName
            End If
			
			AccountName = mstrAccountName
		End Get
		Set(ByVal Value As String)
			mstrAccountName = Value
		End Set
    End Property

    ''' <summary>
    ''' These are auto-implemented and start as Nothing. GetItemsDefaultValue never writes them, so
    ''' they hold only what callers set.
    ''' </summary>
    Public Property Project As String
    Public Property VatCode As String

    ''' <summary>
    ''' Picks category 300's external number by comparing a timestamp from the Audit table with a
    ''' fixed cutoff date. The scalar subquery returns one [TimeStamp] value, and ISNULL swaps in
    ''' the server's GETDATE() when it yields NULL, as with an empty Audit table. The query runs on
    ''' every call, and nothing is cached here.
    ''' </summary>
    Private Function GetSwedenSieExternNoForInternNo300() As String
        ' The SELECT has no FROM clause, so it always returns exactly one row, which
        ' Tables(0).Rows(0) depends on. ISNULL keeps FirstDate from being NULL, so CDate always
        ' gets a date value rather than DBNull.
        Dim firstDate As Date = CDate(OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT ISNULL((SELECT TOP 1 [TimeStamp] FROM [Audit]), GETDATE()) AS FirstDate ", Nothing, Nothing, Nothing, 30, CommandType.Text).Tables(0).Rows(0).Item("FirstDate"))
        Dim changeDate As New Date(2024, 12, 10)

        ' The test is strictly greater-than. A timestamp later than the cutoff gives "3004". One
        ' that is earlier or exactly at the cutoff's midnight gives "3300". When Audit is empty,
        ' the server's current time is compared instead.
        If firstDate > changeDate Then
            Return "3004"
        Else
            Return "3300"
        End If
    End Function

    ''' <summary>
    ''' Defaults for the Bellaren setup. Codes 102 and 105 share external account 1930, and 301 and
    ''' 500 share 3280. This table has no VAT codes 200 or 201, so those get no default under
    ''' Bellaren.
    ''' </summary>
    Private Sub GetItemsForBellarenEconomy(ByRef intInternNo As Short, ByRef strExternNo As String, ByRef strAccountName As String, ByRef strAccountType As String, ByRef intAccountOwner As Integer)
        ' A code with no Case here passes through End Select with no writes, so the caller's ""
        ' and 0 survive. Because IsBellaren sits first in the chain, no other table is tried as a
        ' fallback.
        Select Case intInternNo
            ' In this table, owner 3 is used only by rows 100, 101, 102, 105 and 106. Every other
            ' row sets owner 1.
            Case 100 '567 Kasseantal
                strExternNo = "1900"
                strAccountName = "Kontant"
                strAccountType = "1"
                intAccountOwner = 3
            Case 101 '552 Bankbetalningskort
                strExternNo = "1925"
                strAccountName = "Betalkort"
                strAccountType = "1"
                intAccountOwner = 3
            Case 102 '554 Swikhkort
                strExternNo = "1930"
                strAccountName = "Swish"
                strAccountType = "1"
                intAccountOwner = 3
            Case 106 '565 Postgiro
                strExternNo = "1970"
                strAccountName = "PlusGiro"
                strAccountType = "1"
                intAccountOwner = 3
            Case 105 '561 Bank
                strExternNo = "1930"
                strAccountName = "Bank"
                strAccountType = "1"
                intAccountOwner = 3
            Case 303 '537 Tilsynsbehandling
                strExternNo = "3100"
                strAccountName = "Försäljning momsfri"
                strAccountType = "3"
                intAccountOwner = 1
            Case 305 '8507 Ränteintekt
                strExternNo = "8050"
                strAccountName = "Ränta"
                strAccountType = "3"
                intAccountOwner = 1
            Case 302 '8550 Andre finansinnter
                strExternNo = "8070"
                strAccountName = "Finansintäkter"
                strAccountType = "3"
                intAccountOwner = 1
            Case 300 '531 Arvode
                strExternNo = "3200"
                strAccountName = "Arvode"
                strAccountType = "3"
                intAccountOwner = 1
            Case 309 'Arvode tekniker
                strExternNo = "3201"
                strAccountName = "Arvode tekniker"
                strAccountType = "3"
                intAccountOwner = 1
            ' Rows 150, 301, 312 and 500 get type "1" like the owner-3 rows. Rows 400, 411 and 412
            ' are the only ones here with type "4".
            Case 301 'Landsting
                strExternNo = "3280"
                strAccountName = "Landsting"
                strAccountType = "1"
                intAccountOwner = 1
            Case 312 'Rabatt
                strExternNo = "3281"
                strAccountName = "Rabatt og annen salgsinntektsreduksjon gr. D2/D3"
                strAccountType = "1"
                intAccountOwner = 1
            Case 150
                strExternNo = "1510"
                strAccountName = "Utestående"
                strAccountType = "1"
                intAccountOwner = 1
            Case 400
                strExternNo = "7830"
                strAccountName = "Avskrivning"
                strAccountType = "4"
                intAccountOwner = 1
            Case 411
                strExternNo = "7831"
                strAccountName = "Avskrivning låg momssats"
                strAccountType = "4"
                intAccountOwner = 1
            Case 412
                strExternNo = "7832"
                strAccountName = "Avskrivning hög momssats"
                strAccountType = "4"
                intAccountOwner = 1
            Case 406
                strExternNo = "3001"
                strAccountName = "Försäljning låg momssats"
                strAccountType = "3"
                intAccountOwner = 1
            Case 407
                strExternNo = "3000"
                strAccountName = "Försäljning hög momssats"
                strAccountType = "3"
                intAccountOwner = 1
            ' Example: with IsBellaren True and category 500, the outputs become "3280", "Rabatt",
            ' "1" and 1, whatever other flags are set.
            Case 500 'Rabatt
                strExternNo = "3280"
                strAccountName = "Rabatt"
                strAccountType = "1"
                intAccountOwner = 1
        End Select
    End Sub

    ''' <summary>
    ''' Table used by the ProgRegn5 branch of GetItemsDefaultValue. Every external number here has
    ''' six digits, unlike the four- and five-digit numbers in the other tables. Rows 100, 101, 106
    ''' and 306 set owner 3, and every other row that writes sets owner 1.
    ''' </summary>
    Private Sub GetItemsForBrilato(ByRef intInternNo As Short, ByRef strExternNo As String, ByRef strAccountName As String, ByRef strAccountType As String, ByRef intAccountOwner As Integer)
        ' This Select writes to the same four ByRef outputs as the caller's other branches.
        ' Nothing is returned, so a code not matched here gives back exactly what the caller
        ' passed in.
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
            ' Rows 150 and 107 both post to "155100". They differ only in name and in type, "3"
            ' for 150 and "1" for 107.
            Case 150 'Patientfordringar
                strExternNo = "155100"
                strAccountName = "Fordringar patienter"
                strAccountType = "3"
                intAccountOwner = 1
            Case 107 'Staten
                strExternNo = "155100"
                strAccountName = "Fordringar staten"
                strAccountType = "1"
                intAccountOwner = 1

            ' These codes are matched but set nothing, so they keep the caller's values and get no
            ' default under Brilato.
            Case 301, 304, 307

            Case 300
                strExternNo = "315300"
                strAccountName = "Patient avgifter"
                strAccountType = "3"
                intAccountOwner = 1

            ' Rows 200 and 201 are the only type "2" rows in this table, and 400 is the only type
            ' "4" row.
            Case 200 'Momskod 3 - 211
                strExternNo = "262100"
                strAccountName = "Moms 12%"
                strAccountType = "2"
                intAccountOwner = 1

            Case 201 'Momskod 1 - 212
                strExternNo = "261100"
                strAccountName = "Moms 25%"
                strAccountType = "2"
                intAccountOwner = 1

            Case 302 '7401 Utgiftsavsnitt 6 - Finansal Costs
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
        End Select
    End Sub

    ''' <summary>
    ''' Results come back only through the ByRef outputs, and intInternNo is read but never written.
    ''' A lookup is a single If/ElseIf chain, so at most one table runs: the first whose condition
    ''' holds. When every condition is False, the outputs return untouched.
    ''' </summary>
    Public Sub GetItemsDefaultValue(ByRef intInternNo As Short, ByRef strExternNo As String, ByRef strAccountName As String, ByRef strAccountType As String, ByRef intAccountOwner As Integer)


        ' Bellaren is tested before every other flag, so its table overrides them all, including
        ' the permission-dependent Brilato branch.
        If IsBellaren() Then
            GetItemsForBellarenEconomy(intInternNo, strExternNo, strAccountName, strAccountType, intAccountOwner)

        ElseIf ProgRegn10() Or ProgRegn11() Then
            ' Example: with ProgRegn10 True and category 300, the outputs become "3100",
            ' "Salgsinntekter, avg.frie", "3" and 1. Codes missing here, such as 309 or 406, come
            ' back unchanged because no later branch runs.
            Select Case intInternNo
                Case 100 'Kasse
                    strExternNo = "1900"
                    strAccountName = "Kasse"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 101 'Bankterminal
                    strExternNo = "1925"
                    strAccountName = "Kort"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 105 'Bankkonto
                    strExternNo = "1930"
                    strAccountName = "Bankinnskudd"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 106 'Postgiro
                    strExternNo = "1932"
                    strAccountName = "Post"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 303 'Patient momsfritt
                    strExternNo = "3102"
                    strAccountName = "Salgsinntekter dentalprodukter"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 300 'Arvode
                    strExternNo = "3100"
                    strAccountName = "Salgsinntekter, avg.frie"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 301
                    strExternNo = "3180"
                    strAccountName = "Rabatt/salgsinntektsreduksjon gr. D1, avg frie"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 150 ' Utestående
                    strExternNo = "1500"
                    strAccountName = "Kundefordringer"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 302 'Renås
                    strExternNo = "8070"
                    strAccountName = "Annen finansinntekt"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 305 '7401 Utgiftsavsnitt 6 - Finansal Costs
                    strExternNo = "8050"
                    strAccountName = "Annen renteinntekt"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 500
                    strExternNo = "3280"
                    strAccountName = "Rabatt/salgsinntektsreduksjon"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 200 'Momskod 3 - 211
                    strExternNo = "2700"
                    strAccountName = "Utgående mva."
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 201 'Momskod 1 - 212
                    strExternNo = "2701"
                    strAccountName = "Utgående mva. redusert sats"
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 312
                    strExternNo = "3181"
                    strAccountName = "Rabatt/salgsinntektsreduksjon gr. D2/D3, avg frie"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 400
                    strExternNo = "7830"
                    strAccountName = "Tap på fordringer"
                    strAccountType = "4"
                    intAccountOwner = 1
            End Select
        ElseIf IsEconomyTypePresident() Then 'PRESIDENT
            Select Case intInternNo
                Case 102
                Case 301
                Case 303
                Case 304
                Case 307
                Case 300 'Arvode
                    ' Calling ToString on a positive integer literal gives a plain digit string,
                    ' here "3000". That matches the string literals the other tables assign, so
                    ' callers see the same form.
                    strExternNo = 3000.ToString()
                    strAccountName = "Patientarvode"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 200 'Momskod 3 - 211
                    strExternNo = 2620.ToString()
                    strAccountName = "Utgående moms 12%"
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 201 'Momskod 1 - 212
                    strExternNo = 2610.ToString()
                    strAccountName = "Utgående moms 25%"
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 107 'Fordrings konto
                    strExternNo = 1541.ToString()
                    strAccountName = "Fordran FK betalfil"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 305 '7401 Utgiftsavsnitt 6 - Finansal Costs
                    strExternNo = 8313.ToString()
                    strAccountName = "Ränteintäkt dröjsmålsränta"
                    strAccountType = "3"
                    intAccountOwner = 1
                ' Rows 400 and 156 share "6350" and the same name but differ in type, "4" against
                ' "3". Row 405 repeats row 300's four values exactly.
                Case 400
                    strExternNo = 6350.ToString()
                    strAccountName = "Konstaterade kundförluster"
                    strAccountType = "4"
                    intAccountOwner = 1
                Case 100
                    strExternNo = 1911.ToString()
                    strAccountName = "Kontant/växelkassa"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 101
                    strExternNo = 1581.ToString()
                    strAccountName = "Fordringar för kontokort"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 106
                    strExternNo = 1583.ToString()
                    strAccountName = "Avräkningskonto plusgiro"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 105
                    strExternNo = 1584.ToString()
                    strAccountName = "Bankgiro"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 103
                    strExternNo = 1520.ToString()
                    strAccountName = "Fordran patient journalsystem"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 104
                    strExternNo = 1470.ToString()
                    strAccountName = "Pågående produktion"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 108
                    strExternNo = 1540.ToString()
                    strAccountName = "Fordran FK ersättningsbegäran"
                    strAccountType = "1"
                    intAccountOwner = 1
                ' Row 306 joins 100, 101, 105 and 106 as the only owner-3 rows in this table. All
                ' other rows set owner 1.
                Case 306
                    strExternNo = 3300.ToString()
                    strAccountName = "Intäkt Försäkringskassan"
                    strAccountType = "3"
                    intAccountOwner = 3
                Case 309 'Arvode tekniker
                    strExternNo = 4625.ToString()
                    strAccountName = "Opus Teknikerkostnad"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 308
                    strExternNo = 1585.ToString()
                    strAccountName = "Avräkningskonto centralt inbetalt"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 302 'Externt admin
                    strExternNo = 3540.ToString()
                    strAccountName = "Faktureringsavgift momsfri"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 156
                    strExternNo = 6350.ToString()
                    strAccountName = "Konstaterade kundförluster"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 405
                    strExternNo = 3000.ToString()
                    strAccountName = "Patientarvode"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 155
                    strExternNo = 1586.ToString()
                    strAccountName = "Avräkningskonto inbetalt FK"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 406
                    strExternNo = 3998.ToString()
                    strAccountName = "Övriga rörelseintäkter 12% moms"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 407
                    strExternNo = 3610.ToString()
                    strAccountName = "Försäljning varor 25% moms"
                    strAccountType = "3"
                    intAccountOwner = 1
            End Select
        ElseIf (ProgRegn5() And Not OPUS.Global.OpusGlobal.Instance.App.Permission.HasAccess(Main.Entity.EgendefinertFelt, Main.Permission.Administrator)) Then 'Brilato
            GetItemsForBrilato(intInternNo, strExternNo, strAccountName, strAccountType, intAccountOwner)
        ElseIf (GlbUseKasseDagbok) Then
            Select Case intInternNo
                Case 300 'Arvode
                    ' This row and row 300 of the IsEconomyTypeSie table are the only places in
                    ' this file that call GetSwedenSieExternNoForInternNo300. Any lookup of
                    ' category 300 here therefore runs a database query.
                    strExternNo = GetSwedenSieExternNoForInternNo300()
                    ' Names that join the fixed prefix to LoadResString text depend on the
                    ' resources loaded at run time. The cached name is whatever text came back on
                    ' the first read.
                    strAccountName = "Opus " & LoadResString(3317) '"Arvode"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 301
                    strExternNo = "3180"
                    strAccountName = "Opus Landsting"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 302 '7401 Utgiftsavsnitt 6 - Finansal Costs
                    strExternNo = "3450"
                    strAccountName = "Opus " & LoadResString(3323) 'Faktura avgifter
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 303 'Tilsynsbehandling - Moms 25 %
                    strExternNo = "3401"
                    strAccountName = "Opus " & LoadResString(3326) & " momsfri" ' "tillsynsbehandling momsfri
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 400
                    strExternNo = "6350"
                    strAccountName = "Opus " & LoadResString(3324)
                    strAccountType = "4"
                    intAccountOwner = 1
                Case 156
                    strExternNo = "6352"
                    strAccountName = "Opus " & LoadResString(3324) & " FK"
                    strAccountType = "4"
                    intAccountOwner = 1
                Case 100
                    strExternNo = "1910"
                    strAccountName = "Opus " & LoadResString(3318) 'Kassaantalet"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 101
                    strExternNo = "1925"
                    strAccountName = "Opus " & LoadResString(3319) 'Bankgironummer för betalkortslager"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 105
                    strExternNo = "1930"
                    strAccountName = "Opus " & LoadResString(5383) 'Bankinnskudd "
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 106
                    strExternNo = "1920"
                    strAccountName = "Opus " & LoadResString(5384) ' postgiro och Centr.
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 305 '7401 Utgiftsavsnitt 6 - Finansal Costs
                    strExternNo = "8301"
                    strAccountName = "Opus " & LoadResString(2862) 'Ränta"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 309 'Arvode tekniker
                    strExternNo = "3301"
                    strAccountName = "Opus Tekniker"
                    strAccountType = ""
                    intAccountOwner = 1
                Case 151 ' Fakturert
                    strExternNo = ""
                    strAccountName = "Opus Fakturert"
                    strAccountType = ""
                    intAccountOwner = 1
                Case 150 ' Utestående
                    strExternNo = ""
                    strAccountName = "Opus Utestående"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 153 ' InbetMFaktura
                    strExternNo = ""
                    strAccountName = "Opus InbetMFaktura"
                    strAccountType = ""
                    intAccountOwner = 1
                Case 200 'Momskod 3 - 211
                    strExternNo = "2621"
                    strAccountName = "Opus Utgående Moms 12%"
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 201 'Momskod 1 - 212
                    strExternNo = "2611"
                    strAccountName = "Opus Utgående Moms 25%"
                    strAccountType = "2"
                    intAccountOwner = 1
                ' Rows 102 through 308 below assign no type, so strAccountType keeps what the
                ' caller passed, which is "" from the getters. Only 406 and 407 after them set
                ' type "3" again.
                Case 102
                    strExternNo = "1930"
                    strAccountName = "Swish"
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
        ElseIf OPUS.Global.OpusGlobal.Instance.App.MinorType = Main.MinorApplicationType.EhtStandard Then
            Select Case intInternNo
                Case 300 'Arvode
                    strExternNo = "3300"
                    strAccountName = "Opus " & LoadResString(3317) '"Arvode"
                    intAccountOwner = 1
                Case 309 'Arvode tekniker
                    strExternNo = "3301"
                    ' LoadResString's text is joined directly to "Tekniker", with no space between
                    ' them.
                    strAccountName = "Opus " & LoadResString(3317) & "Tekniker"
                    intAccountOwner = 1
                Case 200 'Momskod 3 - 211
                    strExternNo = "2621"
                    strAccountName = "Opus Utgående Moms 1"
                    intAccountOwner = 1
                Case 201 'Momskod 1 - 212
                    strExternNo = "2611"
                    strAccountName = "Opus " & "Utgående Moms 2"
                    intAccountOwner = 1
                Case 107 'Fordrings konto
                    strExternNo = "1589"
                    strAccountName = "Opus Utestående fakturerat FK"
                    intAccountOwner = 1
                Case 302 '7401 Utgiftsavsnitt 6 - Finansal Costs
                    strExternNo = "3450"
                    strAccountName = "Opus " & LoadResString(3323) 'Faktura avgifter
                    intAccountOwner = 1
                Case 305 '7401 Utgiftsavsnitt 6 - Finansal Costs
                    strExternNo = "8301"
                    strAccountName = "Opus Ränta"
                    intAccountOwner = 1
                Case 303 'Tilsynsbehandling - Moms 25 %
                    strExternNo = "3401"
                    strAccountName = "Opus " & LoadResString(3326) & " momsfri" ' "tillsynsbehandling momsfri
                    intAccountOwner = 1
                Case 400
                    strExternNo = "6350"
                    strAccountName = "Opus " & LoadResString(3324)
                    intAccountOwner = 1
                Case 100
                    strExternNo = "1910"
                    strAccountName = "Opus " & LoadResString(3318) 'Kassaantalet"
                    intAccountOwner = 3
                Case 101
                    strExternNo = "1580"
                    strAccountName = "Opus " & LoadResString(3319) 'Bankgironummer för betalkortslager"
                    intAccountOwner = 3
                Case 102
                    strExternNo = "1930"
                    strAccountName = "Swish"
                    intAccountOwner = 3
                Case 106
                    strExternNo = "1920"
                    strAccountName = "Opus " & LoadResString(5384)
                    intAccountOwner = 3
                Case 105
                    strExternNo = "1930"
                    strAccountName = "Opus " & LoadResString(5383) 'Bankkonto"
                    intAccountOwner = 3
                Case 103
                    strExternNo = "1510"
                    strAccountName = "Opus Utestående fakturerat"
                    intAccountOwner = 1
                Case 301
                    strExternNo = "3180"
                    strAccountName = "Opus Landsting"
                    intAccountOwner = 1
                Case 104
                    strExternNo = "1582"
                    strAccountName = "Opus Utestående ej fakturerat"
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
                ' Row 308 has owner 1 here but owner 3 in the GlbUseKasseDagbok and
                ' IsEconomyTypeSie tables, so the owner depends on which setup flag wins.
                Case 308
                    strExternNo = "1921"
                    strAccountName = "Centr. inbet"
                    intAccountOwner = 1
                Case 999
                    strExternNo = "1583" 'Nya baserat på tidigare 1500
                    strAccountName = "Utestående SL, ej fakturerat"
                    intAccountOwner = 1
                Case 998
                    strExternNo = "1512" 'Nya baserat på tidigare 1500
                    strAccountName = "Utestående SL, fakturerat"
                    intAccountOwner = 1
                Case 500
                    strExternNo = "3181"
                    strAccountName = "Rabatt"
                    intAccountOwner = 1
                Case 997 'Intäkt, Särredovisat Landsting
                    strExternNo = "3312"
                    strAccountName = "Intäkt, Särredovisat Landsting"
                    intAccountOwner = 1
            End Select
        ElseIf IsEconomyTypeSie() Then
            Select Case intInternNo
                Case 300 'Arvode
                    ' As in the GlbUseKasseDagbok table, category 300 asks the database for the
                    ' audit timestamp each time it is looked up. The other rows here are constants
                    ' or resource text.
                    strExternNo = GetSwedenSieExternNoForInternNo300()
                    strAccountName = "Opus " & LoadResString(3317) '"Arvode"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 301
                    strExternNo = "3180"
                    strAccountName = "Opus Landsting"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 302 '7401 Utgiftsavsnitt 6 - Finansal Costs
                    strExternNo = "3450"
                    strAccountName = "Opus " & LoadResString(3323) 'Faktura avgifter
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 303 'Tilsynsbehandling - Moms 25 %
                    strExternNo = "3401"
                    strAccountName = "Opus " & LoadResString(3326) & " momsfri" ' "tillsynsbehandling momsfri
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 400
                    strExternNo = "6350"
                    strAccountName = "Opus " & LoadResString(3324)
                    strAccountType = "4"
                    intAccountOwner = 1
                Case 156
                    strExternNo = "6352"
                    strAccountName = "Opus " & LoadResString(3324) & " FK"
                    strAccountType = "4"
                    intAccountOwner = 1
                Case 100
                    strExternNo = "1910"
                    strAccountName = "Opus " & LoadResString(3318) 'Kassaantalet"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 101
                    strExternNo = "1925"
                    strAccountName = "Opus " & LoadResString(3319) 'Bankgironummer för betalkortslager"
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 105
                    strExternNo = "1930"
                    strAccountName = "Opus " & LoadResString(5383) 'Bankinnskudd "
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 106
                    strExternNo = "1920"
                    strAccountName = "Opus " & LoadResString(5384) ' postgiro och Centr.
                    strAccountType = "1"
                    intAccountOwner = 3
                Case 305 '7401 Utgiftsavsnitt 6 - Finansal Costs
                    strExternNo = "8301"
                    strAccountName = "Opus " & LoadResString(2862) 'Ränta"
                    strAccountType = "3"
                    intAccountOwner = 1
                Case 309 'Arvode tekniker
                    strExternNo = "3301"
                    strAccountName = "Opus Tekniker"
                    strAccountType = ""
                    intAccountOwner = 1
                Case 151 ' Fakturert
                    strExternNo = ""
                    strAccountName = "Opus Fakturert"
                    strAccountType = ""
                    intAccountOwner = 1
                Case 150 ' Utestående
                    strExternNo = ""
                    strAccountName = "Opus Utestående"
                    strAccountType = "1"
                    intAccountOwner = 1
                Case 153 ' InbetMFaktura
                    strExternNo = ""
                    strAccountName = "Opus InbetMFaktura"
                    strAccountType = ""
                    intAccountOwner = 1
                Case 200 'Momskod 3 - 211
                    strExternNo = "2621"
                    strAccountName = "Opus Utgående Moms 12%"
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 201 'Momskod 1 - 212
                    strExternNo = "2611"
                    strAccountName = "Opus Utgående Moms 25%"
                    strAccountType = "2"
                    intAccountOwner = 1
                Case 102
                    strExternNo = "1930"
                    strAccountName = "Swish"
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
        ElseIf objNet.REGNSKAP = 7 Then
            Select Case intInternNo
                Case 300 'Arvode
                    strExternNo = "10300"
                    strAccountName = LoadResString(3317) '"Arvode"
                    intAccountOwner = 1
                ' Example: with REGNSKAP 7 and category 100, the outputs become "35100", the
                ' resource text for 3318, and owner 3. The type stays whatever the caller passed.
                Case 100 'Swedish 567 Kasseantal, 559 Växel Kassa
                    strExternNo = "35100"
                    strAccountName = LoadResString(3318) 'Kassaantalet"
                    intAccountOwner = 3
                Case 101 'Swedish 552 Bankbetalningskort
                    strExternNo = "35400"
                    strAccountName = LoadResString(3319) 'Bankgironummer för betalkortslager"
                    intAccountOwner = 3
                Case 103
                    strExternNo = "34200"
                    strAccountName = LoadResString(3320) 'Folketrygden"
                    intAccountOwner = 1
                Case 105 'Swedish 561 Bank
                    strExternNo = "35300"
                    strAccountName = LoadResString(5383) 'Bankinnskudd "
                    intAccountOwner = 3
                Case 106
                    strExternNo = "35200"
                    strAccountName = LoadResString(5384) ' postgiro och Centr.
                    intAccountOwner = 3
                Case 302 '7401 Utgiftsavsnitt 6 - Finansal Costs
                    strExternNo = "25260"
                    strAccountName = LoadResString(3323) 'Faktura avgifter
                    intAccountOwner = 1
                Case 400
                    strExternNo = "23800"
                    strAccountName = LoadResString(3324) '"Konstaterade kundförluster"
                    intAccountOwner = 1
                Case 303
                    strExternNo = "10500"
                    strAccountName = LoadResString(3326)
                    intAccountOwner = 1
                Case 107
                    strExternNo = "34100"
                    strAccountName = LoadResString(7003) '"Landsting"
                    intAccountOwner = 1
                Case 304
                    strExternNo = "25851"
                    strAccountName = LoadResString(3342) ' "Forvarsret tannpleie etter 105
                    intAccountOwner = 1
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Table with the same ByRef shape as the other per-setup methods. Rows 101 and 105 both map to
    ''' "1930" "Bankinnskudd" with owner 3. Rows 301 and 500 both map to "3280" with type "1" but
    ''' different names.
    ''' </summary>
    Private Sub GetItemsForNorwegianStandardIhht(ByRef intInternNo As Short, ByRef strExternNo As String, ByRef strAccountName As String, ByRef strAccountType As String, ByRef intAccountOwner As Integer)
        Select Case intInternNo
            Case 100 'Kasse
                strExternNo = "1900"
                strAccountName = "Kontanter"
                strAccountType = "1"
                intAccountOwner = 3
            Case 101 'Bankterminal
                strExternNo = "1930"
                strAccountName = "Bankinnskudd"
                strAccountType = "1"
                intAccountOwner = 3
            Case 105 'Bankkonto
                strExternNo = "1930"
                strAccountName = "Bankinnskudd"
                strAccountType = "1"
                intAccountOwner = 3
            Case 106 'Postgiro
                strExternNo = "1970"
                strAccountName = "Postgiro"
                strAccountType = "1"
                intAccountOwner = 3
            Case 150 ' Utestående
                strExternNo = "1510"
                strAccountName = "Kundefordringer"
                strAccountType = "1"
                intAccountOwner = 1
            ' Rows 200 and 201 are this table's type "2" rows, and 400 is its only type "4" row.
            ' Row 305 uses "8055", not the "8050" of the ProgRegn10/ProgRegn11 table.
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
            Case 300 'Arvode
                strExternNo = "3200"
                strAccountName = "Salgsinntekt, unntatt avg.pl."
                strAccountType = "3"
                intAccountOwner = 1
            Case 301
                strExternNo = "3280"
                strAccountName = "Rabatt og annen salgsinntektsreduksjon gr. D1"
                strAccountType = "1"
                intAccountOwner = 1
            Case 302
                strExternNo = "8070"
                strAccountName = "Annen finansinntekt"
                strAccountType = "3"
                intAccountOwner = 1
            Case 303
                strExternNo = "3100"
                strAccountName = "Salgsinntekt, avgiftsfri"
                strAccountType = "3"
                intAccountOwner = 1
            Case 305
                strExternNo = "8055"
                strAccountName = "Andre renteinntekter"
                strAccountType = "3"
                intAccountOwner = 1
            Case 312
                strExternNo = "3281"
                strAccountName = "Rabatt og annen salgsinntektsreduksjon gr. D2/D3"
                strAccountType = "1"
                intAccountOwner = 1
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
