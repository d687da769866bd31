' Loads the accounting-link settings stored for one business license into this configuration form.
' GetAccount creates a fresh clsAccounts, fetches its record by ID, then takes at most one setup
' branch from a chain of program and economy-type flags. Each branch formats its own date pickers,
' fills the company name and option checkboxes, and either hands off to a helper or builds an
' account list with labels for AddColumnsForSieXml. FillDataSetFromAccount then runs once after
' whichever branch was taken, or after none. Any runtime error jumps to a single handler that
' shows the error and skips the remaining steps.
Partial Public Class frmCfgAccLink
    Inherits OPUS.UI.General.frmBase

#Region "Get/Set -----------------------------------------------------------------------------------------------"

#End Region

    ''' <summary>
    ''' Reads the account row for businessLicenseId and copies it into the controls of whichever
    ''' layout the current setup flags select. Its results are the filled controls, the objAccounts
    ''' field and whatever FillDataSetFromAccount builds afterwards. A failure before Exit Sub
    ''' leaves the controls filled only as far as the method got, and the caller sees a message
    ''' instead of an exception.
    ''' </summary>
    Private Sub GetAccount(ByVal businessLicenseId As Integer)
        ' Starts empty, so if GetAccountDefaultValue leaves it unchanged, an empty company name is
        ' written back as an empty string.
        Dim varAccountNo As String = ""
        Dim _useNameFromDefault As Boolean = False
        ' These dates and flags are passed only as arguments to GetAccountDefaultValue and are
        ' never read afterwards in this method. Which pair a branch passes therefore has no effect
        ' on the controls filled here.
        Dim varFinancialYearFrom, varFinancialFrom As Date
        Dim varFinancialYearTo, varFinancialOwnerTo As Date
        Dim varSieXML, varNoNameAllowed As Boolean
        ' This is set before the account object is created, so a failure in the constructor or in
        ' GetByAccountingID also reaches the handler at Err. There is no Resume, so the method
        ' ends after the message.
        On Error GoTo Err

        ' A new instance is made on every call, so nothing from a previously loaded license
        ' carries over through this object. objAccounts is not local, so the loaded record stays
        ' on the form after the method returns.
        objAccounts = New clsAccounts
        With objAccounts
            ' Every branch below reads the properties this call filled. Inside the With block,
            ' each unqualified .Property refers to this same objAccounts.
            .GetByAccountingID(businessLicenseId)

            ' Branches are tried in this order and only the first match loads anything. A setup
            ' that matches several flags, such as Bellaren together with a SIE economy type,
            ' gets only the fields of the earlier branch, so moving a branch changes which
            ' controls are filled.
            If UpgradeSupport.IsBellaren() Then
                ' Pickers 2 and 3 serve the Bellaren, ProgRegn10/11 and cash-record branches,
                ' while 0 and 1 serve the SIE layout.
                FormatMSDate(_cboDato_2)
                FormatMSDate(_cboDato_3)

                ' CDate("00:00:00") yields the Date default value, which is how an unset date
                ' reads. Both dates must be set. For example, a set From with an unset To unchecks
                ' both pickers rather than showing the one that is known.
                If .FinancialYearFrom <> CDate("00:00:00") And .FinancialYearTo <> CDate("00:00:00") Then
                    _cboDato_2.Value = .FinancialYearFrom
                    _cboDato_3.Value = .FinancialYearTo
                    _cboDato_2.Checked = True
                    _cboDato_3.Checked = True
                Else
                    ' Only Checked is cleared here. Value is not assigned, so each picker keeps
                    ' whatever value it already held, shown as unchecked.
                    _cboDato_2.Checked = False
                    _cboDato_3.Checked = False
                End If

                ' Trim makes a name of only spaces count as empty. The default name is written
                ' back into objAccounts, not just into the text box, so later readers of
                ' CompanyName see it too.
                If Trim(.CompanyName) = "" Then
                    .GetAccountDefaultValue("", varAccountNo, varFinancialYearFrom, varFinancialFrom, varSieXML, varNoNameAllowed)
                    .CompanyName = varAccountNo
                End If

                ' The cash record checkbox is loaded here only when _opusCountry is 8. For any
                ' other value it keeps its current state.
                If _opusCountry = 8 Then
                    chkUseDailyCashRecord.Checked = .UseDailyCashRecord
                End If
                txtCompanyNameEvlevan.Text = .CompanyName

                ' This is called after the name and dates are on screen. The account list for this
                ' layout comes from the helper rather than from an inline list.
                SetAccountsForBellaren()

            ElseIf _useNameFromDefault Then
                FormatMSDate(_cboDato_0)
                FormatMSDate(_cboDato_1)
                _cboDato_0.Value = CDate(CStr(.FinancialYearFrom))
                _cboDato_1.Value = CDate(CStr(.FinancialYearTo))

                If Trim(.CompanyName) = "" Then
                    .GetAccountDefaultValue("", varAccountNo, varFinancialYearTo, varFinancialOwnerTo, varSieXML, varNoNameAllowed)
                    .CompanyName = varAccountNo
                End If
                txtCompanyName.Text = .CompanyName
                chkExtendedSie.Checked = .ExtendedSie
                chkCostCenter.Checked = .CostCenter
                chkEmployee.Checked = .Employee

                Dim accountsGiven() As OPUS.Main.EconomiAccountInternNo = {
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringer,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringTekniker,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneLandstinget,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsIkkeFakturerade,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsFakturerade,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsIkkeFaktureradeFörsäljareKonsult,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsFaktureradeFörsäljareKonsult,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagen,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenAnnat,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenSwish,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKontant,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKort,
                    OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA12Account,
                    OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA25Account,
                    OPUS.Main.EconomiAccountInternNo.OPUS_TandvardInterntFK,
                    OPUS.Main.EconomiAccountInternNo.OPUS_TandvardInterntLt,
                    OPUS.Main.EconomiAccountInternNo.OPUS_TilltaLab,
                    OPUS.Main.EconomiAccountInternNo.OPUS_MaterialHandelsvaror,
                    OPUS.Main.EconomiAccountInternNo.OPUS_Avskrivningar,
                    OPUS.Main.EconomiAccountInternNo.OPUS_Foersaljningsintaekter,
                    OPUS.Main.EconomiAccountInternNo.OPUS_CentralInbetalning,
                    OPUS.Main.EconomiAccountInternNo.OPUS_UtestaendeSLUtenAvgift,
                    OPUS.Main.EconomiAccountInternNo.OPUS_UtestaendefaktureradeSL,
                    OPUS.Main.EconomiAccountInternNo.OPUS_Rabatt,
                    OPUS.Main.EconomiAccountInternNo.OPUS_SarskiltRedovisasForLandsting
                    }
                Dim accountText As New Hashtable
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringer, LoadResString(3317))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringTekniker, LoadResString(3317) & "Tekniker")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneLandstinget, "Landsting")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsIkkeFakturerade, "Utest ej fakt")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsFakturerade, "Utest fakt")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsIkkeFaktureradeFörsäljareKonsult, "Utest ej fakt FK")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsFaktureradeFörsäljareKonsult, "Utest fakt FK")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagen, LoadResString(3318))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenAnnat, LoadResString(3319))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenSwish, ProjectResources.FAKTKVIT_Swish)
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKontant, LoadResString(5384))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKort, LoadResString(5383))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA12Account, "Moms 12%")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA25Account, "Moms 25%")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_TandvardInterntFK, "Tandv int FK")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_TandvardInterntLt, "Tandv int Lt")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_TilltaLab, LoadResString(3326))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_MaterialHandelsvaror, LoadResString(3324))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_Avskrivningar, LoadResString(2862))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_Foersaljningsintaekter, LoadResString(3323))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_CentralInbetalning, "Central Inbet.")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_UtestaendeSLUtenAvgift, "Utest. SL, ej fakt.")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_UtestaendefaktureradeSL, "Utest. SL fakt.")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_Rabatt, "Rabatt")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_SarskiltRedovisasForLandsting, "Intäkt, Särredovisat Landsting")

                AddColumnsForSieXml(accountsGiven, accountText)

            ElseIf UpgradeSupport.ProgRegn10 Or UpgradeSupport.ProgRegn11 Then
                ' Uses the same date and company-name handling as the Bellaren branch, but
                ' without the cash record option and with SetAccountsForICount for the accounts.
                FormatMSDate(_cboDato_2)
                FormatMSDate(_cboDato_3)
                If .FinancialYearFrom <> CDate("00:00:00") And .FinancialYearTo <> CDate("00:00:00") Then
                    _cboDato_2.Value = .FinancialYearFrom
                    _cboDato_3.Value = .FinancialYearTo
                    _cboDato_2.Checked = True
                    _cboDato_3.Checked = True
                Else
                    _cboDato_2.Checked = False
                    _cboDato_3.Checked = False
                End If

                If Trim(.CompanyName) = "" Then
                    .GetAccountDefaultValue("", varAccountNo, varFinancialYearFrom, varFinancialFrom, varSieXML, varNoNameAllowed)
                    .CompanyName = varAccountNo
                End If
                ' The name goes to the same txtCompanyNameEvlevan box that the Bellaren and
                ' cash-record branches use, not to txtCompanyName.
                txtCompanyNameEvlevan.Text = .CompanyName

                SetAccountsForICount()

            ElseIf IsEconomyTypePresident() Then

                ' In this branch the company name is defaulted before the date pickers are
                ' touched.
                If Trim(.CompanyName) = "" Then
                    .GetAccountDefaultValue("", varAccountNo, varFinancialYearTo, varFinancialOwnerTo, varSieXML, varNoNameAllowed)
                    .CompanyName = varAccountNo
                End If

                FormatMSDate(Me.dtoSieXML1)
                FormatMSDate(Me.dtoSieXML2)
                ' The start date is assigned without the default-date test used by the other
                ' branches, so an unset FinancialYearFrom is still written to the picker.
                Me.dtoSieXML1.Value = CDate(CStr(.FinancialYearFrom))
                ' For a Date, Nothing is the default value, so this is the same unset test as
                ' comparing with CDate("00:00:00"). An unset end date unchecks the picker and
                ' leaves its Value alone. A set one checks the picker and shows the date.
                If .FinancialYearTo = Nothing Then
                    Me.dtoSieXML2.Checked = False
                Else
                    Me.dtoSieXML2.Checked = True
                    Me.dtoSieXML2.Value = CDate(CStr(.FinancialYearTo))
                End If
                Me.txtSieXMLCompanyName.Text = .CompanyName
                ' Of the branches here, only this one reads .SieXML.
                Me.chkSieXML.Checked = .SieXML

                AddValuesToDgv()
            ElseIf UpgradeSupport.ProgRegn5 And Not OPUS.[Global].OpusGlobal.Instance().App.Permission.HasAccess(CType(27, Entity), CType(32, Permission)) Then
                ' No dates or company name are loaded for this layout here; only the grid helper
                ' runs.
                AddValuesToDgvBrilato()
            ElseIf UpgradeSupport.GlbUseKasseDagbok And Not UpgradeSupport.ProgRegn9 Then
                FormatMSDate(_cboDato_2)
                FormatMSDate(_cboDato_3)

                If .FinancialYearFrom <> CDate("00:00:00") And .FinancialYearTo <> CDate("00:00:00") Then
                    _cboDato_2.Value = .FinancialYearFrom
                    _cboDato_3.Value = .FinancialYearTo
                    _cboDato_2.Checked = True
                    _cboDato_3.Checked = True
                Else
                    _cboDato_2.Checked = False
                    _cboDato_3.Checked = False
                End If

                If Trim(.CompanyName) = "" Then
                    .GetAccountDefaultValue("", varAccountNo, varFinancialYearFrom, varFinancialFrom, varSieXML, varNoNameAllowed)
                    .CompanyName = varAccountNo
                End If
                txtCompanyNameEvlevan.Text = .CompanyName

                ' When the Norwegian standard layout is allowed, its helper supplies the accounts
                ' and the inline list below is never built.
                If CanAddEconomyTypeNorwegianStandardIhht() Then
                    SetNorwegianStandardIhht()
                Else
                    ' Here accountsGiven has 14 entries and accountText has a label for each of
                    ' them. Hashtable.Add throws on a key that is already present, and the handler
                    ' at Err would report it, so each account may be added only once.
                    Dim accountsGiven() As OPUS.Main.EconomiAccountInternNo = {
                        OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringer,
                        OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneLandstinget,
                        OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringRegion,
                        OPUS.Main.EconomiAccountInternNo.OPUS_UtestaendeSL,
                        OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagen,
                        OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenAnnat,
                        OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKontant,
                        OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKort,
                        OPUS.Main.EconomiAccountInternNo.OPUS_TilltaLab,
                        OPUS.Main.EconomiAccountInternNo.OPUS_MaterialHandelsvaror,
                        OPUS.Main.EconomiAccountInternNo.OPUS_Avskrivningar,
                        OPUS.Main.EconomiAccountInternNo.OPUS_Foersaljningsintaekter,
                        OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA12Account,
                        OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA25Account
                    }
                    Dim accountText As New Hashtable
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringer, LoadResString(3317))
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneLandstinget, ProjectResources.ACCLINK_DF_County)
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringRegion, ProjectResources.ACCLINK_DF_HonRedGrpG)
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagen, LoadResString(3318))
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenAnnat, LoadResString(3319))
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKontant, LoadResString(5384))
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKort, LoadResString(5383))
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_TilltaLab, LoadResString(3326))
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_MaterialHandelsvaror, LoadResString(3324))
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_Avskrivningar, LoadResString(2862))
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_UtestaendeSL, "Utestående")
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_Foersaljningsintaekter, LoadResString(3323))
                    ' The two VAT accounts are added in the opposite order to the array. A
                    ' Hashtable keeps no insertion order, so only the array fixes any order.
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA25Account, "MVA høy")
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA12Account, "MVA lav")

                    ' This receives the accounts to show and a label table keyed by the same enum
                    ' values.
                    AddColumnsForSieXml(accountsGiven, accountText)
                End If
            ElseIf UpgradeSupport.IsEconomyTypeSie Then
                ' The SIE layout uses pickers 0 and 1 and assigns both dates with no test for the
                ' default value, unlike the branches using pickers 2 and 3.
                FormatMSDate(_cboDato_0)
                FormatMSDate(_cboDato_1)
                _cboDato_0.Value = CDate(CStr(.FinancialYearFrom))
                _cboDato_1.Value = CDate(CStr(.FinancialYearTo))

                If Trim(.CompanyName) = "" Then
                    .GetAccountDefaultValue("", varAccountNo, varFinancialYearTo, varFinancialOwnerTo, varSieXML, varNoNameAllowed)
                    .CompanyName = varAccountNo
                End If
                txtCompanyName.Text = .CompanyName
                chkExtendedSie.Checked = .ExtendedSie
                chkCostCenter.Checked = .CostCenter
                chkEmployee.Checked = .Employee
                ' Here the cash record checkbox is loaded for every country, whereas the Bellaren
                ' branch loads it only when _opusCountry is 8.
                chkUseDailyCashRecord.Checked = .UseDailyCashRecord

                ' This list has 24 accounts, each labelled in accountText below. It splits sales
                ' by 12 %, 25 % and no VAT and adds a separate FK depreciation account. It omits
                ' TilltaLab, which the cash-record and REGNSKAP 7 lists include.
                Dim accountsGiven() As OPUS.Main.EconomiAccountInternNo = {
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringer,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringTekniker,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneLandstinget,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsIkkeFakturerade,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsFakturerade,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsIkkeFaktureradeFörsäljareKonsult,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsFaktureradeFörsäljareKonsult,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagen,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenAnnat,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenSwish,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKontant,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKort,
                    OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA12Account,
                    OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA25Account,
                    OPUS.Main.EconomiAccountInternNo.OPUS_TandvardInterntFK,
                    OPUS.Main.EconomiAccountInternNo.OPUS_TandvardInterntLt,
                    OPUS.Main.EconomiAccountInternNo.OPUS_MaterialHandelsvaror,
                    OPUS.Main.EconomiAccountInternNo.OPUS_Avskrivningar_FK,
                    OPUS.Main.EconomiAccountInternNo.OPUS_Avskrivningar,
                    OPUS.Main.EconomiAccountInternNo.OPUS_CentralInbetalning,
                    OPUS.Main.EconomiAccountInternNo.OPUS_Foersaljningsintaekter12Percent,
                    OPUS.Main.EconomiAccountInternNo.OPUS_Foersaljningsintaekter25Percent,
                    OPUS.Main.EconomiAccountInternNo.OPUS_FoersaljningsintaekterUtanMoms,
                    OPUS.Main.EconomiAccountInternNo.OPUS_Foersaljningsintaekter}
                Dim accountText As New Hashtable
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringer, LoadResString(3317))
                ' The technician label is resource string 3317 with "Tekniker" appended directly,
                ' with no space between them.
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringTekniker, LoadResString(3317) & "Tekniker")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneLandstinget, "Landsting")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsIkkeFakturerade, "Utest ej fakt")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsFakturerade, "Utest fakt")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsIkkeFaktureradeFörsäljareKonsult, "Utest ej fakt FK")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsFaktureradeFörsäljareKonsult, "Utest fakt FK")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagen, LoadResString(3318))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenAnnat, LoadResString(3319))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenSwish, ProjectResources.FAKTKVIT_Swish)
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKontant, LoadResString(5384))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKort, LoadResString(5383))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA12Account, "Moms 12%")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA25Account, "Moms 25%")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_TandvardInterntFK, "Tandv int FK")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_TandvardInterntLt, "Tandv int Lt")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_MaterialHandelsvaror, LoadResString(3324))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_Avskrivningar_FK, "Avskrivn. FK")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_Avskrivningar, LoadResString(2862))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_CentralInbetalning, "Central Inbet.")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_Foersaljningsintaekter12Percent, "Försäljning 12 %")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_Foersaljningsintaekter25Percent, "Försäljning 25 %")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_FoersaljningsintaekterUtanMoms, "Försäljning momsfri")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_Foersaljningsintaekter, LoadResString(3323))

                AddColumnsForSieXml(accountsGiven, accountText)

            ElseIf UpgradeSupport.objNet.REGNSKAP = 7 Then
                ' This branch loads the Galbemex login fields and the account list only. No financial
                ' year dates or company name are read for it.
                txtGalbemexCompanyNumber.Text = .CompanyNo
                txtGalbemexDepartment.Text = .DepartmentNo
                txtGalbemexUserName.Text = .User
                txtGalbemexPassword.Text = .Password

                ' This list has 11 accounts, each labelled below, and it is the only list here
                ' that includes OPUS_AdmBidrag.
                Dim accountsGiven() As OPUS.Main.EconomiAccountInternNo = {
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringer,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagen,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenAnnat,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsFakturerade,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKort,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKontant,
                    OPUS.Main.EconomiAccountInternNo.OPUS_Foersaljningsintaekter,
                    OPUS.Main.EconomiAccountInternNo.OPUS_MaterialHandelsvaror,
                    OPUS.Main.EconomiAccountInternNo.OPUS_TilltaLab,
                    OPUS.Main.EconomiAccountInternNo.OPUS_PatientsFaktureradeFörsäljareKonsult,
                    OPUS.Main.EconomiAccountInternNo.OPUS_AdmBidrag
                    }
                Dim accountText As New Hashtable
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsResultateneAnnuleringer, LoadResString(3317))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsFakturerade, "Utestående")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsFaktureradeFörsäljareKonsult, "SFU")
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagen, LoadResString(3318))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenAnnat, LoadResString(3319))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKontant, LoadResString(5384))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_PatientsBetvedertagenKort, LoadResString(5383))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_TilltaLab, LoadResString(3326))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_MaterialHandelsvaror, LoadResString(3324))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_Foersaljningsintaekter, LoadResString(3323))
                accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_AdmBidrag, "Adm. bid")

                AddColumnsForSieXml(accountsGiven, accountText)
            End If
        End With

        ' This runs after whichever branch was taken, and also when no branch matched, in which
        ' case no form control was filled above. It is skipped when an error jumps to Err.
        FillDataSetFromAccount()

        ' Without this, a successful run would fall through into the handler and show a message
        ' with error number 0.
        Exit Sub
Err:
        ' Err.Number and Err.Description describe the failure that jumped here, and the method
        ' name is appended to show where it came from. The error is not rethrown, so the caller
        ' cannot tell that the load failed.
        UI.General.UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmCfgAccLink: GetAccount")

    End Sub
End Class
