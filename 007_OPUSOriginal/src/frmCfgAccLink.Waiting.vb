' Left out (frm* and the *.Waiting.vb pattern): members moved unchanged out of frmCfgAccLink's pieces (.2, .3, .4, .5, .frm); each waits for what stands nowhere:
' GetAccount, SetAccountsForBellaren, AddValuesToDgv, AddValuesToDgvBrilato, SetNorwegianStandardIhht, SetAccountsForICount: about 100 EconomiAccountInternNo accounts of another version (UtestaendeKunder, Rorelsekostnad, OPUS_PatientsBetvedertagen*, DFacc_* ...), with no code in the first commit;
' frmCfgAccLink_Load: OpusSetting.GetSetting(9000, 14, computer, 21) fits none of 009's overloads without narrowing, MinorApplicationType.Karius/Kariusnord, Permission.HasAccess(27, 32) (no overload takes two numbers);
' PrepareGUIForDimensions: DimensionConnectionType.Account; OKToSave and Translate: Språk; pbFinnAccOvfFil_Click: EconomyType.UKVP/Ekspederingsapoteket, Entity.CompanyECO, Permission.ExportOutsize; SaveAccount: Permission.WriteAccess; OKPB_Click calls OkToSave and SaveAccount, CreateAccountsAccordingToStandard GetAccount.
' Re-checked s7-T (with today's forms in): 14 wait, none compiles yet; first errors: AddValuesToDgv, SetAccountsForICount ...: BC30456 'AvdStandardUnits' is not a member of 'EconomiAccountInternNo'; pbFinnAccOvfFil_Click, Translate: BC30456 'UKVP' is not a member of 'EconomyType'; GetAccount: BC30456 'OPUS_PatientsResultateneAnnuleringer' is not a member of 'EconomiAccountInternNo'; SetAccountsForBellaren: BC30456 'DFacc_Fee' is not a member of 'EconomiAccountInternNo'; 7 more with other first errors.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports OPUS.UI.General
Imports OPUS.BusinessLogic.Extensions
Imports OPUS.DataAccess.Extensions
Imports OPUS.BusinessLogic.Enums
Imports OPUS.BusinessLogic
Imports OPUS.DataAccess.Main
Imports ADODB
Imports OPUS.Original.DateAndTime
Imports log4net
Imports OPUS.HjelpeClass
Imports OPUS.ReportHandler
Imports OPUS.Main
Imports OPUS.Global

Partial Public Class frmCfgAccLink
    ''' <summary>
    ''' Loads the stored accounting settings for one business licence and fills the controls of the
    ''' active accounting setup. Which controls and accounts apply depends on the branch chosen
    ''' below.
    ''' </summary>
    Private Sub GetAccount(ByVal businessLicenseId As Integer)
        Dim varAccountNo As String = ""
        Dim _useNameFromDefault As Boolean = False
        Dim varFinancialYearFrom, varFinancialFrom As Date
        Dim varFinancialYearTo, varFinancialOwnerTo As Date
        Dim varSieXML, varNoNameAllowed As Boolean
        ' Any runtime error in any branch jumps to Err, which shows the message and leaves the
        ' sub. Controls filled before the failure keep their new values, and
        ' FillDataSetFromAccount is not called.
        On Error GoTo Err

        ' A new clsAccounts replaces any record loaded earlier, so each call starts from what
        ' GetByAccountingID returns for businessLicenseId.
        objAccounts = New clsAccounts
        With objAccounts
            .GetByAccountingID(businessLicenseId)

            ' Branches are tried in this order and only the first match loads anything. A setup
            ' that matches several flags, such as Bellaren together with a SIE economy type,
            ' gets only the fields of the earlier branch, so moving a branch changes which
            ' controls are filled.
            If UpgradeSupport.IsBellaren() Then
                FormatMSDate(_cboDato_2)
                FormatMSDate(_cboDato_3)

                ' CDate("00:00:00") is the default Date value (midnight, 1 January of year 1),
                ' used here as "not set". Both dates must be set for either to be shown. If only
                ' one is set, both pickers are unchecked and keep their previous values.
                If .FinancialYearFrom <> CDate("00:00:00") And .FinancialYearTo <> CDate("00:00:00") Then
                    _cboDato_2.Value = .FinancialYearFrom
                    _cboDato_3.Value = .FinancialYearTo
                    _cboDato_2.Checked = True
                    _cboDato_3.Checked = True
                Else
                    _cboDato_2.Checked = False
                    _cboDato_3.Checked = False
                End If

                ' A blank or whitespace-only name is replaced with the second output of
                ' GetAccountDefaultValue. The default is written into objAccounts, not only into
                ' the text box, so later reads of .CompanyName see it too.
                If Trim(.CompanyName) = "" Then
                    .GetAccountDefaultValue("", varAccountNo, varFinancialYearFrom, varFinancialFrom, varSieXML, varNoNameAllowed)
                    .CompanyName = varAccountNo
                End If

                ' The daily cash record option is loaded only when _opusCountry equals 8;
                ' otherwise the check box keeps its current state. The SIE branch loads it for
                ' every country.
                If _opusCountry = 8 Then
                    chkUseDailyCashRecord.Checked = .UseDailyCashRecord
                End If
                txtCompanyNameEvlevan.Text = .CompanyName

                SetAccountsForBellaren()

            ElseIf _useNameFromDefault Then
                FormatMSDate(_cboDato_0)
                FormatMSDate(_cboDato_1)
                ' This branch makes no unset-date check, so the pickers receive whatever dates are
                ' stored, including the default Date. CStr followed by CDate sends the value
                ' through the current culture's date format and back.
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

                ' accountsGiven decides which accounts this setup offers. Each entry here has a
                ' matching label in accountText below.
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
                ' Hashtable.Add throws on a duplicate key, and that would send the whole load to
                ' Err, so each account may be added only once. The table keeps no order, so any
                ' listing order can only come from accountsGiven. Keys are boxed enum values, so
                ' lookups must use the same enum type and not a plain integer.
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
                txtCompanyNameEvlevan.Text = .CompanyName

                SetAccountsForICount()

            ElseIf IsEconomyTypePresident() Then

                If Trim(.CompanyName) = "" Then
                    .GetAccountDefaultValue("", varAccountNo, varFinancialYearTo, varFinancialOwnerTo, varSieXML, varNoNameAllowed)
                    .CompanyName = varAccountNo
                End If

                FormatMSDate(Me.dtoSieXML1)
                FormatMSDate(Me.dtoSieXML2)
                Me.dtoSieXML1.Value = CDate(CStr(.FinancialYearFrom))
                ' Comparing a Date with Nothing tests for the default Date, the same "not set"
                ' value as CDate("00:00:00") in the other branches. Only the end date may be left
                ' unset here; the start date is always assigned.
                If .FinancialYearTo = Nothing Then
                    Me.dtoSieXML2.Checked = False
                Else
                    Me.dtoSieXML2.Checked = True
                    Me.dtoSieXML2.Value = CDate(CStr(.FinancialYearTo))
                End If
                Me.txtSieXMLCompanyName.Text = .CompanyName
                Me.chkSieXML.Checked = .SieXML

                AddValuesToDgv()
            ElseIf UpgradeSupport.ProgRegn5 And Not OPUS.[Global].OpusGlobal.Instance().App.Permission.HasAccess(27, 32) Then
                AddValuesToDgvBrilato()
            ElseIf UpgradeSupport.GlbUseKasseDagbok And Not UpgradeSupport.ProgRegn9 Then
                ' Uses the same date and company-name handling again. Only the account list
                ' depends on CanAddEconomyTypeNorwegianStandardIhht.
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

                ' When the Norwegian standard applies, it takes the place of the account list
                ' below, and neither that list nor its labels are used.
                If CanAddEconomyTypeNorwegianStandardIhht() Then
                    SetNorwegianStandardIhht()
                Else
                    ' Besides the accounts shared with other setups, this list holds
                    ' OPUS_PatientsResultateneAnnuleringRegion and OPUS_UtestaendeSL, which no
                    ' other branch offers.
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
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA25Account, "MVA lav")
                    accountText.Add(OPUS.Main.EconomiAccountInternNo.OPUS_DefaultMVA12Account, "MVA høy")

                    AddColumnsForSieXml(accountsGiven, accountText)
                End If
            ElseIf UpgradeSupport.IsEconomyTypeSie Then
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
                chkUseDailyCashRecord.Checked = .UseDailyCashRecord

                ' This list splits sales income by rate (12 %, 25 % and momsfri) and adds a
                ' separate OPUS_Avskrivningar_FK account, which the other lists lack.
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
                ' In this setup OPUS_PatientsFakturerade is labelled "Utestående", unlike the
                ' "Utest fakt" used by the SIE lists.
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

        ' This runs after every branch, and also when no branch matched. It is skipped only when
        ' an error reached Err.
        FillDataSetFromAccount()

        ' Without this exit, the normal path would fall through into the error handler and show a
        ' message.
        Exit Sub
Err:
        ' Err here is the VB error object, not the label of the same name. The message carries its
        ' number and description plus the form and method name.
        UI.General.UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmCfgAccLink: GetAccount")

    End Sub
    ''' <summary>
    ''' Builds the ordered list of financing-partner accounts for the current country and a lookup
    ''' of their display labels, then hands both to AddColumnsForSieXml.
    ''' </summary>
    Private Sub SetAccountsForBellaren()

        Dim accs As EconomiAccountInternNo()

        ' The two lists differ only in one entry: Norway gets DFacc_HonRedGrpG after DFacc_County,
        ' and every other country gets DFacc_Swish after DFacc_Card. The order of the entries is
        ' the order passed on.
        If _opusCountry = OpusCountry.Norway Then
            accs = New EconomiAccountInternNo() { _
                EconomiAccountInternNo.DFacc_Fee, _
                EconomiAccountInternNo.DFacc_Technician, _
                EconomiAccountInternNo.DFacc_County, _
                EconomiAccountInternNo.DFacc_HonRedGrpG, _
                EconomiAccountInternNo.DFacc_Outstanding, _
                EconomiAccountInternNo.DFacc_Cash, _
                EconomiAccountInternNo.DFacc_Card, _
                EconomiAccountInternNo.DFacc_Post, _
                EconomiAccountInternNo.DFacc_Bank, _
                EconomiAccountInternNo.DFacc_Sales, _
                EconomiAccountInternNo.DFacc_Sales12, _
                EconomiAccountInternNo.DFacc_Sales25, _
                EconomiAccountInternNo.DFacc_Loss, _
                EconomiAccountInternNo.DFacc_Loss12, _
                EconomiAccountInternNo.DFacc_Loss25, _
                EconomiAccountInternNo.DFacc_Interest, _
                EconomiAccountInternNo.DFacc_FinanceInc, _
                EconomiAccountInternNo.DFacc_Discount _
                }

        Else
            ' This branch covers every country that is not Norway, not only Sweden.
            accs = New EconomiAccountInternNo() { _
              EconomiAccountInternNo.DFacc_Fee, _
              EconomiAccountInternNo.DFacc_Technician, _
              EconomiAccountInternNo.DFacc_County, _
              EconomiAccountInternNo.DFacc_Outstanding, _
              EconomiAccountInternNo.DFacc_Cash, _
              EconomiAccountInternNo.DFacc_Card, _
              EconomiAccountInternNo.DFacc_Swish, _
              EconomiAccountInternNo.DFacc_Post, _
              EconomiAccountInternNo.DFacc_Bank, _
              EconomiAccountInternNo.DFacc_Sales, _
              EconomiAccountInternNo.DFacc_Sales12, _
              EconomiAccountInternNo.DFacc_Sales25, _
              EconomiAccountInternNo.DFacc_Loss, _
              EconomiAccountInternNo.DFacc_Loss12, _
              EconomiAccountInternNo.DFacc_Loss25, _
              EconomiAccountInternNo.DFacc_Interest, _
              EconomiAccountInternNo.DFacc_FinanceInc, _
              EconomiAccountInternNo.DFacc_Discount _
             }

        End If

        ' Hashtable.Add throws on a duplicate key, so each account may be added only once. The
        ' country checks below mirror the branches above.
        Dim ht As New Hashtable

        ht.Add(EconomiAccountInternNo.DFacc_Fee, ProjectResources.ACCLINK_DF_Fee)
        ht.Add(EconomiAccountInternNo.DFacc_Technician, ProjectResources.ACCLINK_DF_Technician)
        ht.Add(EconomiAccountInternNo.DFacc_County, ProjectResources.ACCLINK_DF_County)
        ' The Norway-only account is labelled only when it is in the Norway list.
        If _opusCountry = OpusCountry.Norway Then
            ht.Add(EconomiAccountInternNo.DFacc_HonRedGrpG, ProjectResources.ACCLINK_DF_HonRedGrpG)
        End If
        ht.Add(EconomiAccountInternNo.DFacc_Outstanding, ProjectResources.ACCLINK_DF_Outstanding)
        ht.Add(EconomiAccountInternNo.DFacc_Cash, ProjectResources.ACCLINK_DF_Cash)
        ht.Add(EconomiAccountInternNo.DFacc_Card, ProjectResources.ACCLINK_DF_Card)
        If _opusCountry = OpusCountry.Sweden Then
            ' Swish is labelled only for Sweden. Its text comes from FAKTKVIT_Swish, not from an
            ' ACCLINK_DF resource.
            ht.Add(EconomiAccountInternNo.DFacc_Swish, ProjectResources.FAKTKVIT_Swish)
        End If
        ht.Add(EconomiAccountInternNo.DFacc_Post, ProjectResources.ACCLINK_DF_Post)
        ht.Add(EconomiAccountInternNo.DFacc_Bank, ProjectResources.ACCLINK_DF_Bank)
        ht.Add(EconomiAccountInternNo.DFacc_Sales, ProjectResources.ACCLINK_DF_Sales)
        ht.Add(EconomiAccountInternNo.DFacc_Sales12, ProjectResources.ACCLINK_DF_Sales12)
        ht.Add(EconomiAccountInternNo.DFacc_Sales25, ProjectResources.ACCLINK_DF_Sales25)
        ht.Add(EconomiAccountInternNo.DFacc_Loss, ProjectResources.ACCLINK_DF_Loss)
        ht.Add(EconomiAccountInternNo.DFacc_Loss12, ProjectResources.ACCLINK_DF_Loss12)
        ht.Add(EconomiAccountInternNo.DFacc_Loss25, ProjectResources.ACCLINK_DF_Loss25)
        ht.Add(EconomiAccountInternNo.DFacc_Interest, ProjectResources.ACCLINK_DF_Interest)
        ht.Add(EconomiAccountInternNo.DFacc_FinanceInc, ProjectResources.ACCLINK_DF_FinanceInc)
        ht.Add(EconomiAccountInternNo.DFacc_Discount, ProjectResources.ACCLINK_DF_Discount)

        AddColumnsForSieXml(accs, ht)

    End Sub
    Private Sub AddValuesToDgv()
        'Set up SieXml standard account order
        Dim sieXmlSort As EconomiAccountInternNo() = New EconomiAccountInternNo() {EconomiAccountInternNo.AvdStandardUnits, _
           EconomiAccountInternNo.UtestEjFakt, EconomiAccountInternNo.UtestFakt, EconomiAccountInternNo.UtestEjFaktFK, _
           EconomiAccountInternNo.UtestFaktFK, EconomiAccountInternNo.UtestaendeKunder, EconomiAccountInternNo.Forskott, _
           EconomiAccountInternNo.CentraltInbet, EconomiAccountInternNo.Inbetald, EconomiAccountInternNo.InbetaldFK, _
           EconomiAccountInternNo.MomsErsattning, EconomiAccountInternNo.Momsskuld12, EconomiAccountInternNo.TandvIntFK, _
           EconomiAccountInternNo.Rorelsekostnad, EconomiAccountInternNo.KonstRasFK, EconomiAccountInternNo.Pensionsskuld, _
           EconomiAccountInternNo.TeknikerKostnad, EconomiAccountInternNo.KonstForlFK, _
           EconomiAccountInternNo.AterKundForl, EconomiAccountInternNo.BetaltFK, _
           EconomiAccountInternNo.Forsaljning12, EconomiAccountInternNo.Forsaljning25}


        'Set up a hash table of SieXml standard account names
        Dim sieXmlAccounts As New Hashtable()

        'Hardcoded names for SieXml
        sieXmlAccounts.Add(EconomiAccountInternNo.AvdStandardUnits, UpgradeSupport.LoadResString(3317))
        ' Hashtable.Add throws on a key that is already present, so each account may be named only
        ' once in this table.
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestEjFakt, "Utest ej fakt")
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestFakt, "Utest fakt")
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestEjFaktFK, "Utest ej fakt FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestFaktFK, "Utest fakt FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunder, UpgradeSupport.LoadResString(3318))
        sieXmlAccounts.Add(EconomiAccountInternNo.Forskott, UpgradeSupport.LoadResString(3319))
        sieXmlAccounts.Add(EconomiAccountInternNo.CentraltInbet, "Centralt inbet:")
        sieXmlAccounts.Add(EconomiAccountInternNo.Inbetald, UpgradeSupport.LoadResString(5384))
        sieXmlAccounts.Add(EconomiAccountInternNo.InbetaldFK, UpgradeSupport.LoadResString(5383))
        sieXmlAccounts.Add(EconomiAccountInternNo.MomsErsattning, "Moms 12%")
        sieXmlAccounts.Add(EconomiAccountInternNo.Momsskuld12, "Moms 25%")
        sieXmlAccounts.Add(EconomiAccountInternNo.TandvIntFK, "Tandv int FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.Rorelsekostnad, UpgradeSupport.LoadResString(3324))
        sieXmlAccounts.Add(EconomiAccountInternNo.KonstRasFK, UpgradeSupport.LoadResString(2862))
        sieXmlAccounts.Add(EconomiAccountInternNo.Pensionsskuld, UpgradeSupport.LoadResString(3323))
        sieXmlAccounts.Add(EconomiAccountInternNo.TeknikerKostnad, "Teknikerkostnad")
        sieXmlAccounts.Add(EconomiAccountInternNo.KonstForlFK, "Konst. förl. FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.AterKundForl, "Återv. kundförl.")
        sieXmlAccounts.Add(EconomiAccountInternNo.BetaltFK, "Betalt FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.Forsaljning12, "Försäljning 12 %")
        sieXmlAccounts.Add(EconomiAccountInternNo.Forsaljning25, "Försäljning 25 %")
        sieXmlAccounts.Add(EconomiAccountInternNo.InbetaldMotFakt, "Inbet mot faktura")

        'Add the rows to the data table.
        AddColumnsForSieXml(sieXmlSort, sieXmlAccounts)
    End Sub
    ''' <summary>
    ''' This gives a fourteen-row standard list starting with CentraltInbet. The rows are appended
    ''' to any rows already in _dtAccounts.
    ''' </summary>
    Private Sub AddValuesToDgvBrilato()
        'Set up SieXml standard account order
        Dim sieXmlSort As EconomiAccountInternNo() = New EconomiAccountInternNo() {EconomiAccountInternNo.CentraltInbet, _
           EconomiAccountInternNo.TandvIntFK, EconomiAccountInternNo.UtestaendeKunderFK, EconomiAccountInternNo.UtestFaktFK, _
           EconomiAccountInternNo.AvdStandardUnits, EconomiAccountInternNo.MomsErsattning, EconomiAccountInternNo.Momsskuld12, _
           EconomiAccountInternNo.Pensionsskuld, EconomiAccountInternNo.KonstRasFK, EconomiAccountInternNo.Arbetsgivaravgifter, _
           EconomiAccountInternNo.Rorelsekostnad, EconomiAccountInternNo.UtestaendeKunder, EconomiAccountInternNo.Forskott, _
           EconomiAccountInternNo.Inbetald}

        'Set up a hash table of SieXml standard account names
        Dim sieXmlAccounts As New Hashtable()

        'Hardcoded names for SieXml
        sieXmlAccounts.Add(EconomiAccountInternNo.CentraltInbet, "Centralt inbet")
        sieXmlAccounts.Add(EconomiAccountInternNo.TandvIntFK, "Tandv int FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunderFK, "Utestående")
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestFaktFK, "Utestående FK")
        sieXmlAccounts.Add(EconomiAccountInternNo.AvdStandardUnits, UpgradeSupport.LoadResString(3317))
        sieXmlAccounts.Add(EconomiAccountInternNo.MomsErsattning, "Moms 12%")
        sieXmlAccounts.Add(EconomiAccountInternNo.Momsskuld12, "Moms 25%")
        sieXmlAccounts.Add(EconomiAccountInternNo.Pensionsskuld, UpgradeSupport.LoadResString(3323))
        sieXmlAccounts.Add(EconomiAccountInternNo.KonstRasFK, UpgradeSupport.LoadResString(2862))
        sieXmlAccounts.Add(EconomiAccountInternNo.Arbetsgivaravgifter, UpgradeSupport.LoadResString(3326))
        sieXmlAccounts.Add(EconomiAccountInternNo.Rorelsekostnad, UpgradeSupport.LoadResString(3324))
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunder, UpgradeSupport.LoadResString(3318))
        sieXmlAccounts.Add(EconomiAccountInternNo.Forskott, UpgradeSupport.LoadResString(3319))
        sieXmlAccounts.Add(EconomiAccountInternNo.Inbetald, UpgradeSupport.LoadResString(5384))

        'Add the rows to the data table.
        AddColumnsForSieXml(sieXmlSort, sieXmlAccounts)
    End Sub
    ''' <summary>
    ''' This fills the thirteen-row Norwegian standard list. KeyNo1 and KeyNo2 take their titles
    ''' from ProjectResources rather than from fixed text.
    ''' </summary>
    Private Sub SetNorwegianStandardIhht()
        'Set up SieXml standard account order
        Dim sieXmlSort As EconomiAccountInternNo() = New EconomiAccountInternNo() {EconomiAccountInternNo.AvdStandardUnits, _
            EconomiAccountInternNo.KeyNo1, EconomiAccountInternNo.KeyNo2, EconomiAccountInternNo.UtestaendeKunderFK, _
            EconomiAccountInternNo.UtestaendeKunder, EconomiAccountInternNo.Forskott, EconomiAccountInternNo.Inbetald, _
            EconomiAccountInternNo.InbetaldFK, EconomiAccountInternNo.Arbetsgivaravgifter, EconomiAccountInternNo.Rorelsekostnad, _
            EconomiAccountInternNo.KonstRasFK, EconomiAccountInternNo.Pensionsskuld, EconomiAccountInternNo.Rabatt}

        'Set up a hash table of SieXml standard account names
        Dim sieXmlAccounts As New Hashtable()

        'Hardcoded names for SieXml
        sieXmlAccounts.Add(EconomiAccountInternNo.AvdStandardUnits, UpgradeSupport.LoadResString(3317))
        sieXmlAccounts.Add(EconomiAccountInternNo.KeyNo1, ProjectResources.ACCLINK_DF_County)
        sieXmlAccounts.Add(EconomiAccountInternNo.KeyNo2, ProjectResources.ACCLINK_DF_HonRedGrpG)
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunder, UpgradeSupport.LoadResString(3318))
        sieXmlAccounts.Add(EconomiAccountInternNo.Forskott, UpgradeSupport.LoadResString(3319))
        sieXmlAccounts.Add(EconomiAccountInternNo.Inbetald, UpgradeSupport.LoadResString(5384))
        sieXmlAccounts.Add(EconomiAccountInternNo.InbetaldFK, UpgradeSupport.LoadResString(5383))
        sieXmlAccounts.Add(EconomiAccountInternNo.Arbetsgivaravgifter, UpgradeSupport.LoadResString(3326))
        sieXmlAccounts.Add(EconomiAccountInternNo.Rorelsekostnad, UpgradeSupport.LoadResString(3324))
        sieXmlAccounts.Add(EconomiAccountInternNo.KonstRasFK, UpgradeSupport.LoadResString(2862))
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunderFK, "Utestående")
        sieXmlAccounts.Add(EconomiAccountInternNo.Pensionsskuld, UpgradeSupport.LoadResString(3323))
        sieXmlAccounts.Add(EconomiAccountInternNo.Rabatt, "Rabatt")

        'Add the rows to the data table.
        AddColumnsForSieXml(sieXmlSort, sieXmlAccounts)
    End Sub
    ''' <summary>
    ''' This uses the same thirteen accounts as SetNorwegianStandardIhht, plus the two VAT accounts,
    ''' for fifteen rows in total.
    ''' </summary>
    Private Sub SetAccountsForICount()
        'Set up SieXml standard account order
        Dim sieXmlSort As EconomiAccountInternNo() = New EconomiAccountInternNo() {EconomiAccountInternNo.AvdStandardUnits, _
           EconomiAccountInternNo.KeyNo1, EconomiAccountInternNo.KeyNo2, EconomiAccountInternNo.UtestaendeKunderFK, _
           EconomiAccountInternNo.UtestaendeKunder, EconomiAccountInternNo.Forskott, EconomiAccountInternNo.Inbetald, _
           EconomiAccountInternNo.InbetaldFK, EconomiAccountInternNo.Arbetsgivaravgifter, EconomiAccountInternNo.Rorelsekostnad, _
           EconomiAccountInternNo.KonstRasFK, EconomiAccountInternNo.Pensionsskuld, EconomiAccountInternNo.Rabatt, _
           EconomiAccountInternNo.MomsErsattning, EconomiAccountInternNo.Momsskuld12}

        'Set up a hash table of SieXml standard account names
        Dim sieXmlAccounts As New Hashtable()

        'Hardcoded names for SieXml
        sieXmlAccounts.Add(EconomiAccountInternNo.AvdStandardUnits, UpgradeSupport.LoadResString(3317))
        sieXmlAccounts.Add(EconomiAccountInternNo.KeyNo1, ProjectResources.ACCLINK_DF_County)
        sieXmlAccounts.Add(EconomiAccountInternNo.KeyNo2, ProjectResources.ACCLINK_DF_HonRedGrpG)
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunder, UpgradeSupport.LoadResString(3318))
        sieXmlAccounts.Add(EconomiAccountInternNo.Forskott, UpgradeSupport.LoadResString(3319))
        sieXmlAccounts.Add(EconomiAccountInternNo.Inbetald, UpgradeSupport.LoadResString(5384))
        sieXmlAccounts.Add(EconomiAccountInternNo.InbetaldFK, UpgradeSupport.LoadResString(5383))
        sieXmlAccounts.Add(EconomiAccountInternNo.Arbetsgivaravgifter, UpgradeSupport.LoadResString(3326))
        sieXmlAccounts.Add(EconomiAccountInternNo.Rorelsekostnad, UpgradeSupport.LoadResString(3324))
        sieXmlAccounts.Add(EconomiAccountInternNo.KonstRasFK, UpgradeSupport.LoadResString(2862))
        sieXmlAccounts.Add(EconomiAccountInternNo.UtestaendeKunderFK, "Utestående")
        sieXmlAccounts.Add(EconomiAccountInternNo.Pensionsskuld, UpgradeSupport.LoadResString(3323))
        sieXmlAccounts.Add(EconomiAccountInternNo.Rabatt, "Rabatt")
        sieXmlAccounts.Add(EconomiAccountInternNo.Momsskuld12, "MVA lav")
        sieXmlAccounts.Add(EconomiAccountInternNo.MomsErsattning, "MVA høy")

        'Add the rows to the data table.
        AddColumnsForSieXml(sieXmlSort, sieXmlAccounts)
    End Sub
    Private Sub SaveAccount()
        ' An error in any branch jumps straight to L0. UpdateAccount is then skipped, so values
        ' already copied into objAccounts stay in memory but are not saved.
        On Error GoTo L0
        With objAccounts
            ' Only the first matching condition is used. A Bellaren setup never reaches the
            ' later branches, even if another accounting flag is also set. Keep this order when
            ' adding new systems.
            If UpgradeSupport.IsBellaren Then
                .FinancialYearFrom = _cboDato_2.Value
                .FinancialYearTo = _cboDato_3.Value
                .CompanyName = txtCompanyNameEvlevan.Text
                ' The daily cash record setting is saved only for Sweden. In other countries the
                ' stored value is kept unchanged.
                If _opusCountry = OpusCountry.Sweden Then .UseDailyCashRecord = chkUseDailyCashRecord.Checked
                Dim row As DataRow
                For Each row In Me._dtAccounts.Rows
                    ' InternNo is the key written by AddDataRowToTurnOver. It decides which
                    ' objAccounts item an edited row is saved to, so rows must never be added to
                    ' _dtAccounts without it.
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)

                    ' Account items are looked up by the integer value of the enum, not by their
                    ' position in the grid.
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                    ' Only the Bellaren branch saves Project and VatCode. This matches the grid,
                    ' which shows those two columns only for Bellaren.
                    .Item(CType(economyAccountInternNo, Integer)).Project = row("Project").ToString()
                    .Item(CType(economyAccountInternNo, Integer)).VatCode = row("VatCode").ToString()
                Next

            ElseIf UpgradeSupport.ProgRegn10() Or UpgradeSupport.ProgRegn11() Then
                .FinancialYearFrom = _cboDato_2.Value
                .FinancialYearTo = _cboDato_3.Value
                .CompanyName = txtCompanyNameEvlevan.Text
                Dim row As DataRow
                For Each row In Me._dtAccounts.Rows
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                Next
            ElseIf UpgradeSupport.IsEconomyTypePresident Then
                .FinancialYearFrom = dtoSieXML1.Value
                If dtoSieXML2.Checked Then
                    .FinancialYearTo = dtoSieXML2.Value
                Else
                    ' An unchecked end-date picker stores Nothing instead of the picker's date, so
                    ' the financial year has no end date.
                    .FinancialYearTo = Nothing
                End If
                .CompanyName = txtSieXMLCompanyName.Text
                ' The old value is compared before it is overwritten, because a change to SieXML
                ' means the active business must be reloaded after the save.
                If .SieXML <> chkSieXML.Checked Then bRefreshBusiness = True
                .SieXML = chkSieXML.Checked
                Dim row As DataRow
                For Each row In Me._dtAccounts.Rows
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                Next
            ElseIf UpgradeSupport.ProgRegn5() And Not OpusGlobal.Instance().App.Permission.HasAccess(Entity.TechTeethCalcVirtual, Permission.WriteAccess) Then
                Dim row As DataRow
                For Each row In Me._dtAccounts.Rows
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                Next
            ElseIf UpgradeSupport.IsEconomyTypeSie Then
                .FinancialYearFrom = _cboDato_0.Value
                .FinancialYearTo = _cboDato_1.Value
                .CompanyName = txtCompanyName.Text
                ' The daily cash record setting is saved only when OpusLang is 1. Otherwise the
                ' stored value is left as it was.
                If UpgradeSupport.OpusLang = 1 Then .UseDailyCashRecord = chkUseDailyCashRecord.Checked
                .ExtendedSie = chkExtendedSie.Checked
                ' The value is read back from objAccounts after being set. CostCenter and Employee
                ' are forced to False when extended SIE is off, the same rule the checkbox handler
                ' applies on screen.
                If .Extendedsie Then
                    .CostCenter = chkCostCenter.Checked
                    .Employee = chkEmployee.Checked
                Else
                    .CostCenter = False
                    .Employee = False
                End If
                Dim row As DataRow
                For Each row In Me._dtAccounts.Rows
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                Next
            ElseIf UpgradeSupport.GlbUseKasseDagbok And Not UpgradeSupport.ProgRegn9 Then
                .FinancialYearFrom = _cboDato_2.Value
                .FinancialYearTo = _cboDato_3.Value
                .ExtendedSie = chkExtendedSie.Checked
                If .ExtendedSie Then
                    .CostCenter = chkCostCenter.Checked
                    .Employee = chkEmployee.Checked
                Else
                    .CostCenter = False
                    .Employee = False
                End If
            ElseIf UpgradeSupport.IsEconomyTypeAgresso() Then
                .FinancialYearFrom = _cboDato_2.Value
                .FinancialYearTo = _cboDato_3.Value
                .CompanyName = txtCompanyNameEvlevan.Text
                Dim row As DataRow
                For Each row In Me._dtAccounts.Rows
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                Next

            ElseIf UpgradeSupport.objNet.REGNSKAP = 7 Then
                .CompanyNo = txtGalbemexCompanyNumber.Text
                .DepartmentNo = txtGalbemexDepartment.Text
                .User = txtGalbemexUserName.Text
                .Password = txtGalbemexPassword.Text
                Dim row As DataRow
                For Each row In _dtAccounts.Rows
                    Dim economyAccountInternNo As EconomiAccountInternNo = CType(row("InternNo"), EconomiAccountInternNo)
                    .Item(CType(economyAccountInternNo, Integer)).ExternNo = CType(row("Konto"), String)
                    .Item(CType(economyAccountInternNo, Integer)).AccountName = CType(row("KontoNamn"), String)
                Next
            End If

            ' UpdateAccount also runs when no branch matched. In that case it saves objAccounts
            ' unchanged.
            .UpdateAccount()

            ' This runs after UpdateAccount so that the reload sees the saved SieXML value.
            ' bRefreshBusiness is only ever set to True in the code shown here.
            If bRefreshBusiness Then OpusGlobal.Instance().RefreshActiveBusiness(Me, CType(OpusGlobal.Instance().ActiveBusiness, OPUS.Data.Main.Actor).ActorID)


        End With
        Exit Sub
L0:
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " frmCfgAccLink: SaveAccount")
    End Sub
	Private Sub frmCfgAccLink_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' From here on, any step that raises an error is skipped and loading continues, so a
		' failed read leaves that control at its designer default.
		On Error Resume Next

        Translate()

        InitializeTurnOverTables()

        _opusSetting = New Global.OPUS.Global.OpusSetting()

        RegnskapT.Text = _opusSetting.GetSetting(9000, 14, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, 21)
        RegnskapFilT.Text = _opusSetting.GetSetting(9000, 13, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, 21)

        ' The Agresso export folder is read and shown only for OpusLang 1 on Karius or Kariusnord.
        ' Otherwise the group stays hidden and the window takes the narrower size.
        If (OpusLang = 1) And ((OPUS.Global.OpusGlobal.Instance().App.MinorType = Main.MinorApplicationType.Karius) Or (OPUS.Global.OpusGlobal.Instance().App.MinorType = Main.MinorApplicationType.Kariusnord)) Then
            txtAgressoExportFolder.Text = _opusSetting.GetSetting(9000, 17, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, 21)

            gbAgressoExport.Visible = True
        Else
            Me.Size = New System.Drawing.Size(455, 585)
        End If

        txtCompanyName.Text = OPUS.Global.OpusGlobal.Instance().ActiveBusiness.CompanyName

        ' Only the first matching branch runs, so the order of these checks decides which system
        ' wins when several flags are set. A flag that a branch does not set keeps its earlier
        ' value, False unless set before.
        If UpgradeSupport.IsBellaren Then
            bShowKommando = True
            bShowPath = True
            bShowAccount = True
            bShowAccountInfo = True
        ElseIf UpgradeSupport.objNet.REGNSKAP = 7 Then
            bShowKommando = False
            bShowPath = False
            Select Case OpusLang
                Case 1, 2
                    bShowAccount = True
                Case Else
                    bShowAccount = False
            End Select
        ElseIf UpgradeSupport.IsEconomyTypeAgresso Then
            bShowKommando = False
            bShowPath = True
            bShowAccount = True
            bShowAccountInfo = True
            fraEvlevan.Visible = True
        ElseIf UpgradeSupport.IsEconomyTypeSie Then
            ' This size replaces the one set above for Sie systems.
            Me.Size = New System.Drawing.Size(475, 585)
            grpExternalAccounts.Size = New Size(465, 305)
            bShowKommando = True
            bShowPath = True
            bShowAccount = True

        ElseIf UpgradeSupport.ProgRegn10 Or UpgradeSupport.ProgRegn11 Then
            bShowKommando = True
            bShowPath = True
            bShowAccount = True
            bShowAccountInfo = True
        ElseIf UpgradeSupport.GlbUseKasseDagbok And Not UpgradeSupport.ProgRegn9 Then
            bShowKommando = True
            bShowPath = True
            bShowAccount = False
            bShowAccountInfo = True

        ElseIf UpgradeSupport.ProgRegn5 And Not OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(27, 32) Then
            bShowAccount = True
            bShowPath = True
            bShowKommando = True

        Else
            bShowAccount = False
            bShowPath = True
            If UpgradeSupport.IsEconomyTypePresident Then
                bShowKommando = False
                pbFinnAccOvfFil.Visible = False
                lbl(0).Text = LoadResString(5376)
                ' Stretches the file box to the right edge of fraPath. For example, a 400 pixel
                ' frame with the box at Left 120 gives a width of 280.
                RegnskapFilT.Width = TwipsToPixelsX((PixelsToTwipsX(fraPath.Width) - PixelsToTwipsX(RegnskapFilT.Left)))
                ' This overrides the False set above, so President still shows account settings
                ' through fraSieXmlLANVIVIOInfo.
                bShowAccount = True
                dtoSieXML2.ShowCheckBox = True
                dtoSieXML2.Size = New System.Drawing.Size(95, 20)

            Else
                bShowKommando = True
            End If
        End If

        If bShowAccount Then
            If UpgradeSupport.IsBellaren Then
                fraEvlevan.Visible = True
            ElseIf UpgradeSupport.objNet.REGNSKAP = 7 Then
                fraGalbemex.Visible = True
            ElseIf UpgradeSupport.IsEconomyTypeSie Then
                fraSIE.Visible = True
            ElseIf UpgradeSupport.ProgRegn10 Or UpgradeSupport.ProgRegn11 Then
                If UpgradeSupport.GlbUseKasseDagbok Then
                    fraEvlevan.Visible = True
                End If
            ElseIf UpgradeSupport.IsEconomyTypePresident Then
                fraSieXmlLANVIVIOInfo.Visible = True
            End If
        Else

            If bShowAccountInfo Then
                If (UpgradeSupport.GlbUseKasseDagbok) And Not (UpgradeSupport.ProgRegn9) Then
                    fraEvlevan.Visible = True
                End If

            End If
        End If

        If bShowKommando Then
            fraKommando.Visible = True
        Else
            fraKommando.Visible = False
        End If

        If bShowPath Then
            fraPath.Visible = True
        Else
            fraPath.Visible = False
        End If

        ' SaveAccount on OK is guarded by the same condition, so accounts are only saved when they
        ' were loaded here.
        If bShowAccount Or bShowAccountInfo Then
            Call GetAccount(pubCID)
        End If

        ' AndAlso binds tighter than Or, so this reads (Sweden AndAlso Bellaren) Or Sie: every
        ' Sie system shows the cash book group, whatever the country.
        If _opusCountry = Main.OpusCountry.Sweden AndAlso UpgradeSupport.IsBellaren Or UpgradeSupport.IsEconomyTypeSie Then
            grpKassadagbok.Visible = UpgradeSupport.GlbUseKasseDagbok
        Else
            grpKassadagbok.Visible = False
        End If

        If UpgradeSupport.IsBellaren Then
            PrepareGUIForDimensions()
        End If

    End Sub
    Private Sub PrepareGUIForDimensions()
        Dim dsDimensionSettings As DataSet
        Dim fetcher As New EconomicFetcher

        dsDimensionSettings = fetcher.GetDimensionsForBusiness(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, True)

        FillCboDimension(cboDimensionAccount, DimensionConnectionType.Account, dsDimensionSettings)
        FillCboDimension(cboDimensionProject, DimensionConnectionType.Project, dsDimensionSettings)

        ' This must run after grpKassadagbok.Visible is set in Load. The dimension group takes the
        ' cash book group's place and moves below it, plus an 8 pixel gap, only when that group
        ' shows.
        Me.grpDimension.Top = Me.grpKassadagbok.Top
        If Me.grpKassadagbok.Visible Then
            Me.grpDimension.Top += Me.grpKassadagbok.Height + 8
        End If

        grpDimension.Visible = True

        ' FillWeight values are relative. These five sum to 6.6, so AccountName gets 2.2 / 6.6,
        ' about a third of their shared width.
        Me.dgvTurnOver.Columns.Item("VatCode").FillWeight = 1
        Me.dgvTurnOver.Columns.Item("Project").FillWeight = 1
        Me.dgvTurnOver.Columns.Item("Account").FillWeight = 1
        Me.dgvTurnOver.Columns.Item("AccountName").FillWeight = 2.2
        Me.dgvTurnOver.Columns.Item("AccountID").FillWeight = 1.4

        Me.grpExternalAccounts.Width = 800
    End Sub
    ''' <summary>
    ''' Returns True only when every check for the active accounting system passes. Each Exit
    ''' Function taken before OKToSave is set to True returns the Boolean default False, including
    ''' the paths that restore the old dates or follow a "No" answer.
    ''' </summary>
    Private Function OKToSave() As Boolean
        On Error GoTo ERROR_Renamed
        Dim intAnswer, i As Short
        Dim intDepartment As Integer

        'Kontrollerar att galbemex-regskapsystemets regnskapsnummer är av rätt typ.
        If objNet.REGNSKAP = 7 Then
            Select Case OpusLang
                Case Språk.Svensk
                    ' Only for Swedish: the company number must be exactly four digits, so "0123"
                    ' passes while "123" and "12345" fail.
                    If Not txtGalbemexCompanyNumber.Text Like "[0-9][0-9][0-9][0-9]" Then
                        UserMessage.ShowWarning(Me, LoadResString(5387) & " " & LoadResString(8652) & " 4 " & LoadResString(8653))
                        OKToSave = False
                        Exit Function
                    End If
                    ' The department may be blank, or an integer from 1 to 1000.
                    If Not ((Integer.TryParse(txtGalbemexDepartment.Text, intDepartment) AndAlso intDepartment >= 1 AndAlso intDepartment <= 1000) Or txtGalbemexDepartment.Text = "") Then
                        UserMessage.ShowWarning(Me, LoadResString(8651) & " " & LoadResString(8654) & " 1 - 1000 " & LoadResString(8655))
                        OKToSave = False
                        Exit Function
                    End If
            End Select
            ' These length limits apply in every language, after the Swedish-only format checks
            ' above.
            If Len(txtGalbemexCompanyNumber.Text) > 20 Then
                UserMessage.ShowWarning(Me, LoadResString(5387) & " " & LoadResString(8656) & " 20 " & LoadResString(8657))
                OKToSave = False
                Exit Function
            End If
            If Len(txtGalbemexDepartment.Text) > 10 Then
                UserMessage.ShowWarning(Me, LoadResString(8651) & " " & LoadResString(8656) & " 10 " & LoadResString(8657))
                OKToSave = False
                Exit Function
            End If
            If Len(txtGalbemexUserName.Text) > 10 Then
                UserMessage.ShowWarning(Me, LoadResString(5388) & " " & LoadResString(8656) & " 10 " & LoadResString(8657))
                OKToSave = False
                Exit Function
            End If
            If Len(txtGalbemexPassword.Text) > 10 Then
                UserMessage.ShowWarning(Me, LoadResString(5389) & " " & LoadResString(8656) & " 10 " & LoadResString(8657))
                OKToSave = False
                Exit Function
            End If
        ElseIf IsEconomyTypeSie() Then
            ' An empty name has length 0, so the accepted range is 1 to 50 characters.
            If Len(txtCompanyName.Text) = 0 Or Len(txtCompanyName.Text) > 50 Then
                UserMessage.ShowWarning(Me, "Firmanamnet måste vara mellan 1 till 50 tecken.")
                OKToSave = False
                Exit Function
            End If
            With objAccounts
                'If UseDailyCashRecord has been modified, check that the change is allowed...
                If OpusLang = Språk.Norsk And (chkUseDailyCashRecord.Checked <> .UseDailyCashRecord) Then
                    'Continue the operation only if the user gives the correct code.
                    If Val(InputBox(ProjectResources.ACCLINK_UseOfDailyCashRecordDemandsCode & vbLf & vbLf & LoadResString(4092) & vbLf & vbLf & LoadResString(4094) & ": " & (Val(CStr(pubCID)) * 2))) <> (Val(CStr(pubCID)) * 2) * DateValue(Microsoft.VisualBasic.Compatibility.VB6.Format(Now, "Short Date")).ToOADate Then
                        Exit Function
                    End If
                End If
            End With
        ElseIf IsEconomyTypePresident() Then
            If Len(txtSieXMLCompanyName.Text) = 0 Or Len(txtSieXMLCompanyName.Text) > 50 Then
                UserMessage.ShowWarning(Me, "Firmanamnet måste vara mellan 1 till 50 tecken.")
                OKToSave = False
                Exit Function
            End If
            With objAccounts
                ' A start date is required here. An end date is optional and is compared below
                ' only when it is checked.
                If dtoSieXML1.Checked = False Then
                    UserMessage.ShowWarning(Me, "För att du ska kunna överföra till fil måste du ange rätt räkenskapsår." & vbNewLine & "Kontrollera inställningat för räkenskapsår via skiftnyckeln i omsättningsschemat.")
                    OKToSave = False
                    Exit Function
                End If
                If dtoSieXML2.Checked = True And DateDiff(DateInterval.Day, dtoSieXML1.Value, dtoSieXML2.Value) < 0 Then
                    UserMessage.ShowWarning(Me, LoadResString(3344))
                    OKToSave = False
                    Exit Function
                End If
                ' The earlier-year check and the confirmation run only when a date actually
                ' differs from the stored financial year.
                If .FinancialYearFrom <> dtoSieXML1.Value Or .FinancialYearTo <> dtoSieXML2.Value Then
                    ' If earlier-year entries are still untransferred, the pickers are restored to
                    ' the stored year and the save is refused.
                    If CheckEvlevanData(dtoSieXML1.Value, dtoSieXML2.Value) = 2 Then
                        UserMessage.ShowWarning(Me, "Det finns kvarstående data från föregående räkenskapsår." & vbNewLine & "För att överföringen ska bli korrekt är det mycket viktigt" & vbNewLine & "att du har överfört all data från föregående räkenskapsår," & vbNewLine & "innan du sparar och startar överföringen för nytt år.")
                        dtoSieXML1.Value = .FinancialYearFrom
                        ' A stored year end equal to "00:00:00" is not copied back to the picker.
                        ' The function still returns False.
                        If .FinancialYearTo = "00:00:00" Then Exit Function
                        dtoSieXML2.Value = .FinancialYearTo
                        Exit Function
                    Else
                        ' A year with no stored start is saved without confirmation, so only a
                        ' change to an existing year asks the user.
                        If .FinancialYearFrom <> "00:00:00" Then
                            If dtoSieXML2.Checked = True Then
                                If UserMessage.ShowQuestion(Me, "Är du säker på att du vill ändra räkenskapsår" & vbNewLine & "från " & .FinancialYearFrom & " - " & .FinancialYearTo & vbNewLine & "till " & dtoSieXML1.Value & " - " & dtoSieXML2.Value) = vbNo Then
                                    dtoSieXML1.Value = .FinancialYearFrom
                                    dtoSieXML2.Value = .FinancialYearTo
                                    Exit Function
                                End If
                            Else
                                If UserMessage.ShowQuestion(Me, "Är du säker på att du vill ändra räkenskapsår" & vbNewLine & "från " & .FinancialYearFrom & vbNewLine & "till " & dtoSieXML1.Value) = vbNo Then
                                    dtoSieXML1.Value = .FinancialYearFrom
                                    Exit Function
                                End If
                            End If
                        End If
                    End If
                End If
            End With
        ElseIf ProgRegn10() Or ProgRegn11() Then

            If Len(txtCompanyNameEvlevan.Text) = 0 Or Len(txtCompanyNameEvlevan.Text) > 50 Then
                UserMessage.ShowWarning(Me, "Firmanamnet måste vara mellan 1 till 50 tecken.")
                OKToSave = False
                Exit Function
            End If
            With objAccounts
                ' Both dates are mandatory here. The message explains that the first transfer
                ' collects data from the start date.
                If _cboDato_2.Checked = False Or _cboDato_3.Checked = False Then
                    UserMessage.ShowWarning(Me, "For at du skal kunne overføre til fil må du angi korrekt regnskapsår." & vbNewLine & "Kontroller innstillinger for regnskapsår via skiftenøkkelen i omsetingsskjemaet." & vbNewLine & vbNewLine & "NB! For at Opus skal vite hvilke dato man skal starte overføringer fra" & vbNewLine & "omsetningsskjemaet til fil, er det viktig at du angir korrekt" & vbNewLine & "oppstartsdato! Opus samler data f.o.m. startdatoen ved første gangs overførsel.")
                    OKToSave = False
                    Exit Function
                End If
                If DateDiff(DateInterval.Day, _cboDato_2.Value, _cboDato_3.Value) < 0 Then
                    UserMessage.ShowWarning(Me, LoadResString(3344))
                    OKToSave = False
                    Exit Function
                End If
                If .FinancialYearFrom <> _cboDato_2.Value Or .FinancialYearTo <> _cboDato_3.Value Then
                    If CheckEvlevanData(_cboDato_2.Value, _cboDato_3.Value) = 2 Then
                        UserMessage.ShowWarning(Me, "Det finnes igjenstående data fra foregående regnskapsår." & vbNewLine & "For at din overføring skal bli korrekt, er det meget viktig" & vbNewLine & "at du har overført alle data for forrige regnskapsår," & vbNewLine & "før du lagrer og starter overføring på nytt år.")
                        _cboDato_2.Value = .FinancialYearFrom
                        _cboDato_3.Value = .FinancialYearTo
                        Exit Function
                    Else
                        ' Confirmation is asked only when both stored dates are set. A first-time
                        ' setting saves directly.
                        If (.FinancialYearFrom <> "00:00:00") And (.FinancialYearTo <> "00:00:00") Then
                            If UserMessage.ShowQuestion(Me, "Er du sikker på at du vil endre regnskaps året" & vbNewLine & "Fra " & .FinancialYearFrom & " - " & .FinancialYearTo & vbNewLine & "Til " & _cboDato_2.Value & " - " & _cboDato_3.Value) = vbNo Then
                                _cboDato_2.Value = .FinancialYearFrom
                                _cboDato_3.Value = .FinancialYearTo
                                Exit Function
                            End If
                        End If

                    End If
                End If
            End With
        ElseIf GlbUseKasseDagbok And Not ProgRegn9() Then
            With objAccounts
                If _cboDato_2.Checked = False Or _cboDato_3.Checked = False Then
                    UserMessage.ShowWarning(Me, "For at du skal kunne overføre til kassadagboken må du angi korrekt regnskapsår." & vbNewLine & "Kontroller innstillinger for regnskapsår via skiftenøkkelen i omsetingsskjemaet." & vbNewLine & vbNewLine & "NB! For at Opus skal vite hvilke dato man skal starte overføringer fra" & vbNewLine & "omsetningsskjemaet til kassadagboken, er det viktig at du angir korrekt" & vbNewLine & "oppstartsdato! Opus samler data f.o.m. startdatoen ved første gangs overførsel.")
                    OKToSave = False
                    Exit Function
                End If
                If DateDiff(DateInterval.Day, _cboDato_2.Value, _cboDato_3.Value) < 0 Then
                    UserMessage.ShowWarning(Me, LoadResString(3344))
                    OKToSave = False
                    Exit Function
                End If
                If .FinancialYearFrom <> _cboDato_2.Value Or .FinancialYearTo <> _cboDato_3.Value Then
                    If CheckEvlevanData(_cboDato_2.Value, _cboDato_3.Value) = 2 Then
                        UserMessage.ShowWarning(Me, "Det finnes igjenstående data fra foregående regnskapsår." & vbNewLine & "For at din kassadagbok skal bli korrekt, er det meget viktig" & vbNewLine & "at du har overført alle data for forrige regnskapsår," & vbNewLine & "før du lagrer og starter overføring på nytt år.")
                        _cboDato_2.Value = .FinancialYearFrom
                        _cboDato_3.Value = .FinancialYearTo
                        Exit Function
                    Else
                        If (.FinancialYearFrom <> "00:00:00") And (.FinancialYearTo <> "00:00:00") Then
                            If UserMessage.ShowQuestion(Me, "Er du sikker på at du vil endre regnskaps året" & vbNewLine & "Fra " & .FinancialYearFrom & " - " & .FinancialYearTo & vbNewLine & "Til " & _cboDato_2.Value & " - " & _cboDato_3.Value) = vbNo Then
                                _cboDato_2.Value = .FinancialYearFrom
                                _cboDato_3.Value = .FinancialYearTo
                                Exit Function
                            End If
                        End If
                    End If
                End If
            End With
        End If
        ' Reached only after every check for the active system has passed.
        OKToSave = True

        Exit Function
ERROR_Renamed:
        ' OKToSave is still False here, so any runtime error, including one raised inside
        ' CheckEvlevanData, refuses the save.
        UserMessage.ShowError(Me, Err.Number & " " & Err.Description & " " & "frmCfgAccLink" & ": " & "OKToSave")
    End Function
    Private Sub Translate()
        ' Resume Next lets a missing resource or control skip only its own line, so the rest of
        ' the captions are still set.
        On Error Resume Next

        Me.Text = LoadResString(5371)

        pbFinnAccOvfFil.Text = LoadResString(5373)
        pbFinnAcc.Text = LoadResString(5373)
        OKPB.Text = LoadResString(3)
        AvbrytPB.Text = LoadResString(2)

        lbl(1).Text = LoadResString(5374) & ":"
        lbl(0).Text = LoadResString(5375) & ":"

        ' The export path label set above is replaced here according to the economy type and
        ' export permission.
        If OPUS.Global.OpusGlobal.Instance().App.EconomyType = Main.EconomyType.UKVP And Not OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(Main.Entity.CompanyECO, Main.Permission.ExportOutsize) Then
            lbl(0).Text = "Sökväg till Devis fil:"

        ElseIf OPUS.Global.OpusGlobal.Instance().App.EconomyType = Main.EconomyType.Ekspederingsapoteket Then
            lbl(0).Text = "Sökväg till exportkatalog:"
            fraEvlevan.Text = OPUS.Global.OpusGlobal.Instance().App.EconomyType.ToString
        Else
            lbl(0).Text = LoadResString(5375) & ":"
        End If

        fraGalbemex.Text = LoadResString(5386)

        lblCompanyNumber.Text = LoadResString(5387) & ":"
        lblUserNameGalbemex.Text = LoadResString(5388) & ":"
        lblPasswordGalbemex.Text = LoadResString(5389) & ":"
        lblGalbemexDepartment.Text = LoadResString(8651) & ":"
        lblCompanyName.Text = "Firmanamn"
        Label3(3).Text = "Regnskapsår"
        grpExternalAccounts.Text = LoadResString(5385)

        grpDimension.Text = ProjectResources.ACCLINK_Dimensions
        lblDimensionAccount.Text = ProjectResources.ACCLINK_lblDimensionAccount_Text
        lblDimensionProject.Text = ProjectResources.ACCLINK_lblDimensionProject_Text


    End Sub
    Private Sub pbFinnAccOvfFil_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbFinnAccOvfFil.Click
        On Error GoTo ERROR_Renamed
        If IsEconomyTypeSie() Then
            CommonDialog1.Title = LoadResString(5378)
            CommonDialog1.Filter = "SI (*.*)|*.*"
            CommonDialog1.FileName = GetFileName()
            ' The user may name a new file, but its folder must already exist.
            CommonDialog1.CheckFileExists = False
            CommonDialog1.CheckPathExists = True
            If CommonDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            RegnskapFilT.Text = CommonDialog1.FileName

        ElseIf OPUS.Global.OpusGlobal.Instance().App.EconomyType = Main.EconomyType.UKVP And Not OPUS.Global.OpusGlobal.Instance().App.Permission.HasAccess(Main.Entity.CompanyECO, Main.Permission.ExportOutsize) Then
            'S-O 104: Use different name for the exported file and adjust the file filters used
            CommonDialog1.Title = LoadResString(5378)
            ' Without export permission, UKVP always proposes this fixed file name.
            CommonDialog1.FileName = "Devis.txt"
            CommonDialog1.FilterIndex = 0
            CommonDialog1.Filter = LoadResString(5380) & " (*.*)|*.*"
            CommonDialog1.CheckFileExists = False
            CommonDialog1.CheckPathExists = True
            Dim result As DialogResult
            result = CommonDialog1.ShowDialog()
            If result <> DialogResult.Cancel Then
                RegnskapFilT.Text = CommonDialog1.FileName
            End If

        ElseIf OPUS.Global.OpusGlobal.Instance().App.EconomyType = Main.EconomyType.Ekspederingsapoteket Then
            Dim fbd As New System.Windows.Forms.FolderBrowserDialog

            ' An empty path is replaced by C:\ before the dialog opens, so the box keeps C:\ even
            ' when the user cancels.
            If RegnskapFilT.Text = "" Then
                RegnskapFilT.Text = "C:\"
            End If
            fbd.SelectedPath = RegnskapFilT.Text
            If fbd.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
                RegnskapFilT.Text = fbd.SelectedPath
                Exit Sub
            End If

        Else
            CommonDialog1.Title = LoadResString(5378)
            CommonDialog1.Filter = LoadResString(5380) & " (*.*)|*.*"
            Dim result As DialogResult
            result = CommonDialog1.ShowDialog()
            If result <> DialogResult.Cancel Then
                RegnskapFilT.Text = CommonDialog1.FileName
            End If
        End If


        Exit Sub

ERROR_Renamed:

    End Sub
    Public Sub CreateAccountsAccordingToStandard(ByVal businessLicenseId As Integer)
        ' Columns are added to _dtAccounts here, and adding a column name that already exists
        ' throws. Call this only once for each _dtAccounts instance. _dtAccounts must be created
        ' before this call.
        InitializeTurnOverTables()
        GetAccount(businessLicenseId)
    End Sub
	Private Sub OKPB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKPB.Click
        ' Settings are written before OkToSave runs, so they stay saved even when validation fails
        ' and the window remains open. They use the same keys as the reads in Load, per computer.
        _opusSetting.SaveSetting(9000, 14, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, 21, RegnskapT.Text)
        _opusSetting.SaveSetting(9000, 13, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, 21, RegnskapFilT.Text)
        ' This key is written on every OK, including when gbAgressoExport stayed hidden and the
        ' box was never loaded from it.
        _opusSetting.SaveSetting(9000, 17, OPUS.Global.OpusGlobal.Instance().ActiveComputer.ComputerID, 21, txtAgressoExportFolder.Text)

        If bShowAccount Or bShowAccountInfo Then
            ' When OkToSave fails the window stays open so the input can be corrected.
            If OkToSave() Then
                SaveAccount()
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub
End Class
