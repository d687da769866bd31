using System;

namespace OPUS.Main
{
    [Serializable]
    public enum GeneralGUISettings
    {
        None = 0,
        ShowCboEmployeeWithColours = 1,
        GradientBackgrounds = 2,
        // 056's provider list reads the first under this name.
        SETTINGS_GeneralGUI_useEmployeeColorOnBackground = ShowCboEmployeeWithColours
    }

    [Serializable]
    public enum HELFOLinkSettings
    {
        SelectedSystem = 0
    }

    public enum InsuranceSystemType
    {
        None = 0,
        SeTVR98 = 1,
        SeTVR99 = 2,
        /// <summary>
        /// This value is 200807 rather than the next number, so do not treat the values as a
        /// continuous range.
        /// </summary>
        SeTVR200807 = 200807,
        // 007's Journal opens the Swedish claim with no system chosen: None.
        NotSet = None
    }

    [Serializable]
    public enum OtherSettings
    {
        None = 0,
        ShowAgePatient = 1,
        WordprocessorPath = 2,
        AutomaticCenturyPatient = 3,
        ShowVATRecordTexts = 4,
        UseStrongPassword = 5,
        StrongPasswordExpiresMonth = 6,
        UseStrongPasswordExpires = 7,
        UseInactiveUserExpires = 8,
        InactiveUserExpiresMinutes = 9,
        ListEconomyShowNamesInPrintout = 10,
        ListEconomyShowGridLinesInPrintout = 11,
        ListEconomyShowAddressInPrintout = 12,
        AccountingTransFileFolder = 13,
        AccountingProgramPath = 14,
        WarningSSN = 15,
        AccountingHistoryPath = 16,
        AccountingFileExportFolder = 17,
        PopupRememberNotesOnAllPatients = 18,
        HideInactiveUsersFromList = 19,
        PrintPatientInvoice = 20,
        UseSpecializedReferencePrice = 21,
        UseMaxFailedLogins = 22,
        MaxFailedLogins = 23,
        UseShortestPeriodPasswordChange = 24,
        ShortestPeriodPasswordChange = 25,
        UsePKILogin = 26,
        LastJournalRowSentToSkapa = 27,
        RemittanceShownColumns = 28,
        frm_StatusSokShownColumns = 29,
        NextTimeToRunAutomaticAgressoExport = 30,
        frmEconomicScedularStatisticsShownColumns = 31,
        FormAppointmentsShownColumns = 32,
        ShowPatientNoAndSSNInXRaysettingsForSidexis = 33,
        UseCustomerNoWhenFullSSNIsMissingInConnectionToSidexis = 34,
        PendingEmployeeInfoUpdateToFM = 35,
        UseLocalSettingsWhenRemoteControlling = 36,
        NextTimeToRunAutomaticEcoExport = 37,
        V8CellphoneShowSpaces = 38,
        OptinStartupDate = 39,
        OptinInvoiceDateInsteadOfDueDate = 40,
        /// <summary>
        /// From here on values are implicit and continue from 40, so V8BankIDLogin is 41; insert
        /// new members only at the end.
        /// </summary>
        V8BankIDLogin,
        V8UseSMSAuthentication,
        V8SMSAuthenticationMessageLength,
        V8SMSAuthenticationResendSmsCodeTimes,
        frmPaymentViewSettings,
        frmDentalRecordSettings,
        // 055's frmAppointments keeps its shown columns under this name: FormAppointmentsShownColumns.
        apps__Columns = FormAppointmentsShownColumns,
        // 007's frmHenvList keeps the six shown columns of its referral (remiss) list under this name: RemittanceShownColumns
        // (070 seeds it "111111", the columns to show in the remittance list).
        StatusViewSettings = RemittanceShownColumns,
        // 007's payment survey (frmPaymentView) keeps what is checked under this name: frmPaymentViewSettings (070 seeds it as
        // group 9000, code 45, "What is checked in frmPaymentView").
        Value53 = frmPaymentViewSettings,
        // 007's frm_StatusSok keeps its shown columns under this name: frm_StatusSokShownColumns (070 seeds it as group 9000,
        // code 29, "What columns to show in the StatusSok grid").
        SearchCriteria_ColumnVisibility = frm_StatusSokShownColumns
    }

    [Serializable]
    public enum ParodSettings
    {
        None = 0,
        ParodSuppuration = 1,
        ParodSubCalculus = 2,
        ParodSupraCalculus = 3,
        ParodShowButtonPress = 4,
        ParodShowDifference = 5,
        ParodShowRed = 6,
        ParodShowValue = 7,
        ParodShowOneJaw = 8,
        ParodShowVisualDropsOfBlood = 9,

        ParodAutomaticHalf = 10,
        ParodDB = 11,
        ParodB = 12,
        ParodMB = 13,
        ParodDL = 14,
        ParodL = 15,
        ParodML = 16,
        ParodPlaque = 17,
        ParodBleeding = 18,
        ParodRet = 19,
        ParodMob = 20,
        ParodInv = 21,
        ParodAdvInv = 22,
        ParodPLIGI = 23,
        ParodVoxit = 24,
        ParodScalestart = 25,
        ParodRegisterSurface = 26,
        ParodRegisterMethod = 27,
        ParodNumbersChartBackColour = 28,
        ParodNumbersChartBackColourCells = 29,
        ParodNumbersChartTextColour = 30,
        ParodBarChartBackColour = 31,
        ParodBarChartBackColourCells = 32,
        ParodBarChartTextColour = 33,
        ParodToothHistoryBackColour = 34,
        ParodToothHistoryBackColourCells = 35,
        ParodToothHistoryTextColour = 36,
        ParodVisDialog = 37,
        ParodPreDefShow = 38,
        // 007's BPerios gives an examination without a stored type the configured default type; no other code gives it
        // a value: new.
        opParodType = 65,
        Port = 39,
        Number = 40,
        ComPayHospital = 41,
        ComPayHospital_MinAgePensionists = 42,
        ComPayHospital_MaxAgePensionists = 43,
        ComPayHospital_MaxAgeChild = 44,
        ComPayHospital_AdultPrice = 45,
        ComPayHospital_PensionistPrice = 46,
        ComPayHospital_ChildPrice = 47,
        ComPayClinic = 48,
        ComPayClinic_MinAgePensionists = 49,
        ComPayClinic_MaxAgePensionists = 50,
        ComPayClinic_MaxAgeChild = 51,
        ComPayClinic_AdultPrice = 52,
        ComPayClinic_PensionistPrice = 53,
        ComPayClinic_ChildPrice = 54,
        EHealthType = 55,
        EHealthUrlReceipts = 56,
        EHealthUrlPatientSSN = 57,
        EHealthUrlUdgers = 58,
        ECardSeparatePostax = 59,
        ECardPostaxFile = 60,
        ECardDeleteUsedPhysicalFiles = 61,
        WriteProcedureCodeOnEHealthStatement = 62,
        Name = 63,
        EHealthUrlAppointments = 64,
        // For 056's frmOPUS.ReadParodSettingsFromRegistry (the registry migration of group 12000): the same settings
        // without the Parod prefix.
        Suppuration = ParodSuppuration,
        SubCalculus = ParodSubCalculus,
        SupraCalculus = ParodSupraCalculus,
        ShowButtonPress = ParodShowButtonPress,
        ShowDifference = ParodShowDifference,
        ShowRed = ParodShowRed,
        ShowValue = ParodShowValue,
        ShowOneJaw = ParodShowOneJaw,
        ShowVisualDropsOfBlood = ParodShowVisualDropsOfBlood,
        AutomaticHalf = ParodAutomaticHalf,
        DB = ParodDB,
        B = ParodB,
        MB = ParodMB,
        DL = ParodDL,
        L = ParodL,
        ML = ParodML,
        Plaque = ParodPlaque,
        Bleeding = ParodBleeding,
        Ret = ParodRet,
        Mob = ParodMob,
        Inv = ParodInv,
        AdvInv = ParodAdvInv,
        PLIGI = ParodPLIGI,
        Voxit = ParodVoxit,
        Scalestart = ParodScalestart,
        RegisterSurface = ParodRegisterSurface,
        RegisterMethod = ParodRegisterMethod,
        NumbersChartBackColour = ParodNumbersChartBackColour,
        NumbersChartBackColourCells = ParodNumbersChartBackColourCells,
        NumbersChartTextColour = ParodNumbersChartTextColour,
        BarChartBackColour = ParodBarChartBackColour,
        BarChartBackColourCells = ParodBarChartBackColourCells,
        BarChartTextColour = ParodBarChartTextColour,
        ToothHistoryBackColour = ParodToothHistoryBackColour,
        ToothHistoryBackColourCells = ParodToothHistoryBackColourCells,
        ToothHistoryTextColour = ParodToothHistoryTextColour,
        VisDialog = ParodVisDialog,
        PreDefShow = ParodPreDefShow,
        // 007's periodontal chart (frmPeriodontal, frmPeriodontalOptions, the RALLAVIK piece) reads the same settings under the
        // names of its versions: the chart's colours, shown rows and options.
        BackColorChart1 = ParodNumbersChartBackColour,
        BackColorChart1Cel = ParodNumbersChartBackColourCells,
        ForeColorChart1 = ParodNumbersChartTextColour,
        NrChartBackColor = ParodNumbersChartBackColour,
        NrChartBackColorCells = ParodNumbersChartBackColourCells,
        NrChartTextColor = ParodNumbersChartTextColour,
        BackColorChart2 = ParodBarChartBackColour,
        BackColorChart2Cel = ParodBarChartBackColourCells,
        ForeColorChart2 = ParodBarChartTextColour,
        eBarChartBackColour = ParodBarChartBackColour,
        BackColorHistory = ParodToothHistoryBackColour,
        BackColorHistoryCel = ParodToothHistoryBackColourCells,
        ForeColorHistory = ParodToothHistoryTextColour,
        eToothHistoryBackColour = ParodToothHistoryBackColour,
        Visual = ParodShowVisualDropsOfBlood,
        BarChartShowBleedingVisual = ParodShowVisualDropsOfBlood,
        DoSuppuration = ParodSuppuration,
        BarChartShowSuppuration = ParodSuppuration,
        BarChartShowSubCalculus = ParodSubCalculus,
        BarChartShowSupraCalculus = ParodSupraCalculus,
        DoVoxit = ParodVoxit,
        SurfaceExaminations = ParodRegisterSurface,
        BarChartRegisterMethod = ParodRegisterMethod,
        BarChartStart = ParodScalestart,
        eAlwaysStartScalingAt = ParodScalestart,
        pocketMeasurmentSystem = ParodScalestart,
        BarChartShowPlaque = ParodPlaque,
        BarChartShowBleeding = ParodBleeding,
        Blood = ParodBleeding,
        BarChartShowRet = ParodRet,
        BarChartShowMob = ParodMob,
        BarChartShowInv = ParodInv,
        BarChartShowInvAdvanced = ParodAdvInv,
        BarChartShowBPLIGI = ParodPLIGI,
        BarChartShowHalfSize = ParodAutomaticHalf,
        opParodBarChartAutomaticHalf = ParodAutomaticHalf,
        eAutomaticHalf = ParodAutomaticHalf,
        opParodBarChartShowOneJaw = ParodShowOneJaw,
        eViewShowOneJaw = ParodShowOneJaw,
        opParodBarChartShowButtonPress = ParodShowButtonPress,
        eShowButtonPress = ParodShowButtonPress,
        opParodBarChartShowRed = ParodShowRed,
        eShowRed = ParodShowRed,
        BarChartColorRedIfMore3mm = ParodShowRed,
        NR3 = ParodShowRed,
        opParodBarChartShowDiffence = ParodShowDifference,
        eShowDifference = ParodShowDifference,
        BarChartStepBlue = ParodShowDifference,
        NR1 = ParodShowDifference,
        // Options of the chart that no setting above holds (new): the next free values after opParodType.
        DoInv = 66,
        KeyboardFilter = 67,
        ShowSpeech = 68,
        opShowTextOptions = 69,
        opParodLikePlot = 70,
        opBleedingLetter = 71,
        opAcceptBleedingOnFourthAction = 72,
        eToothNumberingSystem = 73,
    }

    [Serializable]
    public enum PlannerSettings
    {
        None = 0,
        StartTime = 1,
        EndTime = 2,
        ShowNumberOfDays = 3,
        LastPlanner = 4,
        // 055's UIScheduler opens the planner chosen last (its default planner) under this name.
        Selcted_DefaultPlannerID = LastPlanner,
        BookingFontBold = 5,
        BookingFontItalic = 6,
        BookingFontName = 7,
        BookingFontSize = 8,
        DisplayPatientNumberInBooking = 9,
        DisplayDateOfBirthInBooking = 10,
        DisplayEmployeeNumberInBooking = 11,
        DisplayOrderOfPatientNameInBooking = 12,
        DisplayOrderOfPatientNumberInBooking = 13,
        DisplayOrderOfDateOfBirthInBooking = 14,
        DisplayOrderOfEmployeeNumberInBooking = 15,
        RecordEntryForMovedAppmt = 16,
        RecordFeeWhenMovingAppmt = 17,
        ShowMovedAppmt = 18,
        ShowOralHealthGroupColours = 19,
        WarningIfAppmtIsOutsideOfPresentView = 20,
        MaxNoOfPatientAtSameAppmt = 21,
        AppBackgroundColour = 22,
        BookingShowPrideAndOtherBookings = 23,
        BookingShowTreatments = 24,
        WorkingHourAcceptRecall = 25,
        DaysToDisplayOnWeekButton = 26,
        ActivateProvider = 27,
        AutomaticallyActivate = 28,
        DisplayTimeline = 29,
        MaxNoOfBookingsToProvider = 30,
        ShowWeekButton = 31,
        ShowPersonalBookings = 32,
        ShowIcons = 33,
        AddToWaitinglistAtCancel = 34,
        GreyMark = 35,
        TodaysPatients = 36,
        UpdateSchedulerWhenActivated = 37,
        ShowOnlyPersonalAppointmentTexts = 38,
        Callcenterfunction = 39,
        AutomaticallyUpdateScheduler = 40,
        AutomaticallyUpdateSchedulerInterval = 41,
        WebBookingUseLastCancellation = 42,
        WebBookingLastCancellation = 43,
        WebBookingUsePreBlockDefaultLength = 44,
        WebBookingPreBlockDefaultLength = 45,
        PlannerEmployeePrintingDate = 46,
        /// <summary>
        /// V8Setting47 is implicit and equals 47 because it follows 46, which keeps
        /// DisplayClinicInBooking at 48 without a clash.
        /// </summary>
        V8Setting47,
        DisplayClinicInBooking = 48,
        // 055's booking search: the planner books by provider only (the search then offers the chosen provider and
        // the resources of the same clinic). The value is new: no SQL or seed data names it.
        BookingModeProvider = 49,
        // 006's free-time search (frmSearchFreeWorkPeriods) without a booking: the search starts with the employees of the
        // planner's resources selected under all clinics. The value is new: no SQL or seed data names it (60, clear of the
        // new 50/51 that 055's grid and frmScheduler take).
        StandardBusinessIsSelectedResource = 60,
        // The short names of 055's scheduler settings form (frmSchedulerSetting) and the grid, for the settings above
        // in the same order (show in booking, its order, moved appointments, week button, icons, call centre ...).
        shwPatientNo = DisplayPatientNumberInBooking,
        shwBirthDate = DisplayDateOfBirthInBooking,
        shwEmployeeNo = DisplayEmployeeNumberInBooking,
        shwClinic = DisplayClinicInBooking,
        PosName = DisplayOrderOfPatientNameInBooking,
        PosPatientNo = DisplayOrderOfPatientNumberInBooking,
        PosBirthDate = DisplayOrderOfDateOfBirthInBooking,
        PosEmployeeNo = DisplayOrderOfEmployeeNumberInBooking,
        RegMoved = RecordEntryForMovedAppmt,
        RegMovedFee = RecordFeeWhenMovingAppmt,
        ShowMoved = ShowMovedAppmt,
        WarningOutside = WarningIfAppmtIsOutsideOfPresentView,
        MaxBookings = MaxNoOfPatientAtSameAppmt,
        AutoApp = AutomaticallyActivate,
        WeekScope = DaysToDisplayOnWeekButton,
        MaxProvider = MaxNoOfBookingsToProvider,
        WeekButton = ShowWeekButton,
        ShowPersonalbooking = ShowPersonalBookings,
        SchShowIcons = ShowIcons,
        AddToWaitingListAtCancel = AddToWaitinglistAtCancel,
        ShowGreyTime = GreyMark,
        UpdateScheduler = UpdateSchedulerWhenActivated,
        ShowPersonalAppointmentTexts = ShowOnlyPersonalAppointmentTexts,
        Callcenter = Callcenterfunction,
        autoUpdateScheduler = AutomaticallyUpdateScheduler,
        autoUpdateIntervalScheduler = AutomaticallyUpdateSchedulerInterval,
        // 055's appointment grid: do not hatch other clinics' working hours in the planner. The value is new: no SQL or
        // seed data names it.
        DoNotShadeOthersWorkingHours = 50,
        // 055's frmScheduler names settings above under other names (the recall stamp on working hours, the number of
        // days shown, refresh the shared planner when the window is activated).
        AcceptRecall = WorkingHourAcceptRecall,
        numOfDaysDisplay = ShowNumberOfDays,
        AutoRefreshSharedPlanner = UpdateSchedulerWhenActivated,
        // 055's frmScheduler: the planner is a group planner (no personal or schema view). New: no SQL or seed data
        // names it.
        PlannerIsGroupPlanner = 51,
        // 055's SchedulerUI reads and saves the planner's settings under another version's names: the first and last
        // shown time, the day choice, the last planner, the time line, the work week's days, the recall flag of working
        // hours, the grey mark, the icons, the personal bookings and the refresh interval are the settings above.
        MinRow = StartTime,
        MaxRow = EndTime,
        DefaultDays = ShowNumberOfDays,
        LastUsedPlanner = LastPlanner,
        DisplayTimeLine = DisplayTimeline,
        WorkWeekDefaultDays = DaysToDisplayOnWeekButton,
        Diary_AcceptRecall = WorkingHourAcceptRecall,
        Diary_GreyMark = GreyMark,
        Diary_Icons = ShowIcons,
        Diary_ShowPersBookInResource = ShowPersonalBookings,
        ActivityResetTimeOut = AutomaticallyUpdateSchedulerInterval,
        // 055's UIScheduler: the call centre function (load the resources' bookings without an employee filter) and
        // show the clinic (with the resource) in the booking.
        CallCenter_AllOrNothing = Callcenterfunction,
        DisplayPatientBusinessAndResource = DisplayClinicInBooking,
        // 055's frmToday and frmTodaySetting keep the shown columns of today's patients (070's setting 36 of group 3000,
        // "the columns shown in today's patients") under these names.
        THODA_SETTING = TodaysPatients,
        TodaysPatientsGridView = TodaysPatients,
        // 055's frmBooking: the treatment part and the pride/other bookings panel of the booking form, texts of
        // the active employee only.
        ShowTreatmentPart = BookingShowTreatments,
        ShowPatient = BookingShowPrideAndOtherBookings,
        boolSeeSchedulerPrideEmployeeOnly = ShowOnlyPersonalAppointmentTexts,
        // 055's frmBooking: these stand in no seed row or SQL: new, unused numbers.
        RespByWorkingHours = 52,
        CheckWorkingPeriod = 53,
        OtherDentistFreeTime = 54,
        MaxStart = 55,
        MinEnd = 56,
        PlannerSettUseBusiness = 57,
        boolSchedulerChangeView = 58,
        boolInitiateSchedulerBookingTextField = 59,
        boolPreSetEmployeeFromCalcWorkHours = 61,
        // 055's UIScheduler.CallCenterBookingIsOk: in the call centre function (070's seeded setting 39 of group 3000,
        // all working hours and bookings on the resources) a booking takes its employee from the working hours.
        InheritEmpBooking = Callcenterfunction,
        // 055's UIScheduler.DeleteBooking: deleting another employee's booking goes without a warning. No seed row or
        // SQL names it: new, the next unused number.
        DELETE_BOOKING_CROSS_EMPLOYEES = 62,
        // 055's UIScheduler.GetBusinessIDForPreblock: the clinic of the working hours, the setting frmBooking reads as
        // PlannerSettUseBusiness.
        PrefUseBusinessOnWorkingHours = PlannerSettUseBusiness,
        // 055's SchedulerUI.HideControls: the week button of the working-hours view follows 070's setting 31 ("Show week button").
        UseClassicWorkHoursView = ShowWeekButton,
        // 055's SchedulerUI.OpenNewBooking: a booking on a resource takes its employee from the resource, without the
        // warnings that the resource is not the employee's or lies in another clinic's working hours. No seed row or
        // SQL names it: the next unused number, seeded by 070's OpusDBPredef (row 440, off).
        AutomaticAssignEmployeeResource = 63,
        // 055's SchedulerUI (New Booking from the waiting-list panel) books the entry on its own responsible employee and
        // clinic; UIScheduler.ActivatePatient hands the planner's double-click setting on with the patient's activation
        // from the book (as its activateProvider): new, the next unused numbers, seeded by 070's OpusDBPredef (rows 441,
        // 442, off).
        CreateBookingOnEmployeeWithNextPartsId = 64,
        PlannerDoubleClickAppointment_JournalFields11 = 65
    }

    // The setting groups by name (the GroupCode of 070's Setting rows), as 055's frmToday asks for its group.
    public enum SettingGroup
    {
        // The planner's settings (070's OpusDBPredef: group 3000).
        Scheduler = 3000,
        // 055's frmPrintRecallCard reads and saves the recall card settings (card/SMS/e-mail always, the fallbacks,
        // the letter template) in this group: 070's OpusDBPredef seeds them as group 13000, codes 0-8.
        PrintRecallCard = 13000,
        // 007's payment survey (frmPaymentView) reads what is checked from this group: 070 seeds its setting as group 9000.
        AccountFrmSettings = 9000,
        // 032's licence profile window reads the licence settings (country, internal, major, minor, economy, demo ...,
        // its codes 1-9) from this group: 070's OpusDBPredef seeds them as group 1000.
        LicenseSettings = 1000
    }

    [Serializable]
    public enum PrintInfoProperty
    {
        None = 0,
        CompanyName = 1,
        Address1 = 2,
        Address2 = 3,
        City = 4,
        Phone = 5,
        OrgNo = 6,
        RegisteredOffice = 7,
        Email = 8,
        Company = 16,
        PostalCode = 32
    }

    /// <summary>
    /// Only the first value is explicit, so CardAlways is 1 and CommunicationTemplate is 8; the
    /// order fixes the stored numbers.
    /// </summary>
    [Serializable]
    public enum PrintRecallSettings
    {
        CheckRecallSetting = 0,
        CardAlways,
        SMSAlways,
        EmailAlways,
        SMS2DeliveryFailed,
        SMS3DeliveryFailed,
        Email2DeliveryFailed,
        Email3DeliveryFailed,
        CommunicationTemplate
    }

    [Serializable]
    public enum RecordSettings
    {
        None = 0,
        AlertActiveProvider = 1,
        AlertDiagnose = 2,
        AlertHelse = 3,
        AlertRev = 4,
        Auto0 = 5,
        Auto1 = 6,
        Auto2 = 7,
        Auto3 = 8,
        AutomatiskHygiene = 9,
        AutoReg = 10,
        AutoRowHeight = 11,
        DKShowCols = 12,
        EgenKlinikk = 13,
        ExpandGrid = 14,
        GradertKariesModus = 15,
        ICD10Diag = 16,
        NotAllowsPassThrough = 17,
        PrescrCompInfo = 18,
        ShowPerio = 19,
        ShowTeethNumbers = 20,
        SimpleMolars = 21,
        SpesialistModus = 22,
        Traume = 23,
        TVRPrintOut = 24,
        UseNewGraphics = 25,
        AutoUpdateFromSIO = 26,
        CompareWithSIOAndSuggest = 27,
        CreateTooths = 28,
        EpicrisisPrintOut = 29,
        AutoInStatus = 30,
        UseNewGraphicCalculation = 31,
        ISSjukraName = 32,
        ISSjukraPass = 33,
        SoskenModerasjon = 34,
        AlertXray = 35,
        AlertXrayNumberOfWeeks = 36,
        PrintInvoice = 37,
        SeShowCols = 38,
        V8ShowHideFilters = 39,
        InvoicePath = 40,
        CashExpression = 41,
        CardExpression = 42,
        CheckExpression = 43,
        BnkExpression = 44,
        HPCredExpression = 45,
        InsCredExpression = 46,
        NoFeeExpression = 47,
        DebitGroupSex = 48,
        CreditGroupSex = 49,
        CashGroupSex = 50,
        CheckGroupSex = 51,
        CardGroupSex = 52,
        DebitGroupInsurance = 53,
        CreditGroupInsurance = 54,
        CashGroupInsurance = 55,
        CheckGroupInsurance = 56,
        CardGroupInsurance = 57,
        BkKu = 58,
        BkFo = 59,
        FormatDateExp = 60,
        FormatNumExp = 61,
        AutomaticCalculateFee = 62,
        AddInvoiceFeeInsteadOfOverwrite = 63,
        HideDATEntryButton = 64,
        AcceptOfPayDateAfterToday = 65,
        DisplaySchoolTitleInPatientSearch = 66,
        DisplayTooltips = 67,
        ShowAgeDlgLog = 68,
        ShowFeeDlgLog = 69,
        ShowBlockLog = 70,
        MaxWarningDlgLog = 71,
        CreateStateSenCap = 72,
        CreateProcCode = 73,
        ShowYearlyTreatment = 74,
        ShowEmptyYTInvoices = 75,
        ActivateInsurancePayeeWithSchool = 76,
        DefaultPdf = 77,
        ShowNoRecallAlert = 78,
        // 007's FKassen keeps its 'print the claim' check box in this record setting; no other code gives it a value: new, the
        // next free code of group 5000 after ShowDocLineSepWin (a code is a byte), seeded in 070's OpusDBPredef.
        rsFKUtskrift = 81,
        // 007's journal options window (frmOpJour) reads and writes these record settings under longer names: the same
        // settings of group 5000 (its check boxes chkAuto0..3, chkSpesialist ... are named after them). Its 8-surface
        // molar box (ExtraSurfaces) is taken to be the group's only molar-surface setting, SimpleMolars (code 21).
        ConsideredUnexaminedUnregisteredAuto = Auto0,
        ConsideredUnexaminedNotRegisteredAuto = Auto1,
        ConsideredUnexaminedEntirelyAuto = Auto2,
        ConsideredUnexaminedRegisteredAuto = Auto3,
        PreferSpesialst = SpesialistModus,
        PreferGradKaries = GradertKariesModus,
        AutoHygiene = AutomatiskHygiene,
        EasyTraumeType = Traume,
        UseICD10Diagnoses = ICD10Diag,
        WarningDiagnoseMissing = AlertDiagnose,
        WarningHealthMissing = AlertHelse,
        WarningRevisionNotUpdated = AlertRev,
        NotAllowPassThroughInvalidAction = NotAllowsPassThrough,
        WarningActivePatientProvider = AlertActiveProvider,
        NewGraphics = UseNewGraphics,
        ExtraSurfaces = SimpleMolars,
        Perio = ShowPerio,
        CreateToothAutomatically = CreateTooths,
        // 007's Journal.CreateTeeth adds the stock teeth without asking when this is set: frmOpJour's "create teeth
        // automatically" (CreateTooths) under another name.
        AutoAddStockCoveredTeeth = CreateTooths,
        SoskenModeration = SoskenModerasjon,
        XrayWarning = AlertXray,
        XrayWeeks = AlertXrayNumberOfWeeks,
        // 007's Journal.InitNyJrLn: the warning when a treatment is registered on teeth with no diagnosis in the
        // last year is frmOpJour's "warning if diagnosis is not registered" (AlertDiagnose) under another name.
        DocAlertNyJrLn = AlertDiagnose,
        // new: InitNyJrLn shows a flashed diagnosis line (group D) in its own window, instead of saving it at once, when
        // this is set; no window sets it and no other code gives it a value: the next free code of the journal's settings
        // (group 5000; a setting's code is a byte, so 902 could never be read), seeded in 070's OpusDBPredef.
        ShowDocLineSepWin = 80,
        // new: 007's frmKelaRpt keeps its 'print the report' check box in this record setting; no other code gives it
        // a value: the next free code of group 5000, seeded in 070's OpusDBPredef.
        kelaPrintReport = 82,
        // 007's frmJrLinje shows the time tariff when setting 5000/16 is set: its competing copy reads that code by
        // number (CType(16, RecordSettings)) in the same place.
        TTE_TimeTakstEnabledSierra = ICD10Diag,
        // new: frmJrLinje shows the 'use the higher reference price' box when setting 9000/47 is set; no other code
        // gives it a code: the next unused code of group 9000 (OtherSettings ends at 46).
        JRE_UseRsHighRefPriceEnabled = 47,
        // 007's Journal reads these under other names: the specialist mode, the simple molars (ExtendedTooth: on gives
        // InitSurfaces(False), as ExtraSurfaces), graded caries and sibling moderation. TraumeUsesLHPR (the trauma form
        // asks the HPR number) and the Icelandic orthodontic refund rates per class (ORTO11, ORTO101-103), which no file
        // gives, are read here beside the Icelandic ISSjukraName/ISSjukraPass: the next free codes of group 5000 (TraumeUsesLHPR seeded).
        SpecialistMode = SpesialistModus,
        ExtendedTooth = SimpleMolars,
        UseCaseCariesJournal = GradertKariesModus,
        Soskenmoderarsjon = SoskenModerasjon,
        TraumeUsesLHPR = 83,
        ISOrthoRefundRateORTO11 = 84,
        ISOrthoRefundRateORTO101 = 85,
        ISOrthoRefundRateORTO102 = 86,
        ISOrthoRefundRateORTO103 = 87
    }

    /// <summary>
    /// Values are column positions starting at 0, matching the order of the column list.
    /// </summary>
    public enum RemittanceViewColumns
    {
        Status = 0,
        HeadGroup = 1,
        SubGroup1 = 2,
        SubGroup2 = 3,
        FreeText = 4,
        QueueDate = 5
    }

    /// <summary>
    /// Column indexes start at 0; reordering members changes which stored column each index means.
    /// </summary>
    public enum Frm_StatusSokViewColumns
    {
        Navn = 0,
        FDato = 1,
        Status2 = 2,
        RegDato = 3,
        WkrGroupName = 4,
        BehNavn = 5,
        AnsNavn = 6,
        HGrp = 7,
        UGrp = 8,
        UGrp2 = 9,
        UGrp3 = 10,
        QueueDate = 11,
        Agreement = 12,
        NDato = 13
    }

}
