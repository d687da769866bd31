using OPUS.Main;

// The numbers of the settings, treatment codes, item codes and permission entities that 070's upgrade steps write
// into the database as predefined rows (UpdatePreDefValue/DeletePreDefValue) and that no enum of this version holds.
// A number the seed (OpusDBPredef) gives under the member's meaning is taken (User_PKI_Support = 382, "Use PKI
// login."); no seed row or SQL gives the others: the next free numbers of their table, as they are listed here.
// Internal: they serve the upgrade steps alone.
namespace OPUS.Main
{
	// Table Setting: the seed's rows run to 444 (and 554-580); 022's SettingType takes 545-551, the first two here follow them.
	internal enum Setting
	{
		AppointmentBackgroundDays = 552,
		AppointmentCancelComment = 553,
		AppointmentCancelDaySave = 445,
		AppointmentCancelLabel = 446,
		AppointmentCancelList = 447,
		AppointmentCancelledList = 448,
		AppointmentCancels = 449,
		AppointmentMissedDeadline = 450,
		AppointmentPatientEdit = 451,
		AppointmentPatientNotes = 452,
		AppointmentWarnNoAutoAtCancel = 453,
		ECGVisibilityLimit = 454,
		ForsakringskassanFelHanterare = 455,
		ForsakringskassanIT_LevId = 456,
		ForsakringskassanIT_LevNamn = 457,
		ForsakringskassanLevId = 458,
		ForsakringskassanLevNamn = 459,
		ForsakringskassanOrgNr = 460,
		HPIVisibilityLimit = 461,
		HalsansEgenuppdrag = 462,
		HalsansPatienthandlareID = 463,
		HalsansSkyddsorgNummer = 464,
		HalsansVardenhetsID = 465,
		IsBusinessNoInLodri = 466,
		IsOnlyAvailableObjectsInPreBooking = 467,
		PaymentNr = 468,
		PermissionToSeeMigratedData = 469,
		PlanerTextSendSEJourOK = 470,
		PlannerLargePlanner = 471,
		PlannerTurnSMSReminderOnOff = 472,
		PreblockModelCopyLogID = 473,
		PreblockModelDeleteLogID = 474,
		PreblockModelUpdateLogID = 475,
		RegPhoneAfternoon = 476,
		RegPhoneCallBack = 477,
		RegPhoneCleaning = 478,
		RegPhoneClinic = 479,
		RegPhoneDentist = 480,
		RegPhoneDentistSR = 481,
		RegPhoneEvening = 482,
		RegPhoneMornings = 483,
		RegPhoneReception = 484,
		RegPhoneTimeDesk = 485,
		RegformCheckReceptApproved = 486,
		RegformCheckReceptApprovedColor = 487,
		RegformCheckReceptNotApproved = 488,
		RegformCheckReceptNotApprovedDiffPatient = 489,
		RegformCheckReceptNotFound = 490,
		RegformCheckReceptNotFoundColor = 491,
		RegformCheckReceptPatientEnabled = 492,
		RegformCheckReceptPatientMatchType = 493,
		RegformCheckReceptWarningEnabled = 494,
		SMSHoursBeforeAppointment = 495,
		SaveFullDataForEClaim = 496,
		ScandiaOrganizationNumber = 497,
		ScandiaPaymentNumber = 498,
		ScandiaProduktionsEnhet = 499,
		ScandiaTestFarm = 500,
		ScandiaVersion = 501,
		ThursdaysCloseTime = 502,
		TreatmentMCsYes = 503,
		UseBudgetedHourlyRevenueForPlanTime = 504,
		UseBusinessFilterEverywhere = 505
	}

	internal enum SettingID
	{
		ExtWebConfirmEmailBody = 506,
		ExtWebConfirmEmailSubject = 507,
		ExtWebPasswordAge = 508,
		ExtWebPasswordChangeMsg = 509,
		ExternalBBSPath = 510,
		ExternalBBSPort = 511,
		ExternalBBSServer = 512,
		Grid_AllowFiltering = 513,
		Grid_AllowGroupSummaryEdit = 514,
		MessageReceiver = 515,
		MessageSender = 516,
		RemittanceProcessedFolder = 517,
		ScheduleModulePallet_ReBookInsteadOfUnbook = 518,
		User_PKI_Support = 382,
		XRayDentCamServerPath = 519,
		XRayDentCamServerURL = 520
	}

	internal static class eSetting
	{
		internal const int Auto_classic = 521;
		internal const int Auto_material = 522;
		internal const int DisableAutoLogout = 523;
		internal const int DisableMouseWheelOnInputControls = 524;
		internal const int ViewBookingStatusHistory = 525;
		internal const int ViewBookingStatuses = 526;
		internal const int ViewCourseHistory = 527;
		internal const int ViewCourses = 528;
		internal const int kRemovable_EndDay = 529;
		internal const int kRemovable_EndWeek = 530;
		internal const int kRemovable_StartDay = 531;
		internal const int kRemovable_StartWeek = 532;
		internal const int kWeb_MaxNstAppointmentDuration = 533;
	}

	internal enum eSettings
	{
		CliPeriodicPrimeThreshold = 534,
		EdiRefreshableTimePeriod = 535,
		SyncDBRequirePW = 536,
		UserCheckRuleAgainstLastUsedPasswords = 537,
		UserMandatoryChangePasswordDays = 538,
		UserMinLengthPassword = 539,
		ePBMemoryOperatorLogon = 540
	}

	internal enum SettingName
	{
		BMP_SMS_Reminder = 541,
		BMP_SMS_Reminder_NO_Answer_Text = 542,
		ClosedActionItemsComment = 543,
		UnderlyingHours = 544
	}

	// Tables TreatmentCode (seed up to 121) and ItemCode (seed up to 116): one code stands in both under the same name.
	internal enum TreatmentCode
	{
		ArmBandGrossTilbageDischarged = 122,
		ArmBandGrossVoksen = 123,
		ExtractionWithCementEmergency = 124,
		FastnotOgRemnotContention = 125,
		FastnotOgRemnotOlderDenContention = 126,
		ProfylaxeLessThan30Minutes_54 = 127,
		ProfylaxeMoreThan30Minutes_62 = 128,
		UnitSlaskning = 129
	}

	internal enum ItemCode
	{
		ArmBandGrossTilbageDischarged = 117,
		ArmBandGrossVoksen = 118,
		ExtractionWithCementEmergency = 119,
		FastnotOgRemnotContention = 120,
		FastnotOgRemnotOlderDenContention = 121,
		ProfylaxeLessThan30Minutes_54 = 122,
		ProfylaxeMoreThan30Minutes_62 = 123,
		UnitSlaskning = 124
	}

	internal enum ItemCodeID
	{
		EHealthDogPaymentInfoIntField = 125,
		EHealthDogPaymentInfoStringField = 126,
		EHealthPaymentCodeIntField = 127,
		EHealthPaymentCodeStringField = 128
	}

	// Table PermissionEntity: its rows are 022's Entity numbers.
	internal static class PermissionEntity
	{
		internal const int POMenuSummary = (int)Entity.POMenuSummary;
		internal const int kPermissionActor_FollowUpProtocol = (int)Entity.kPermissionActor_FollowUpProtocol;
		internal const int kPermissionActor_IsBookable = (int)Entity.kPermissionActor_IsBookable;
		internal const int kPermissionActor_ParentalResponsibilityType = (int)Entity.kPermissionActor_ParentalResponsibilityType;
		internal const int kPermissionActor_WorkInformation = (int)Entity.kPermissionActor_WorkInformation;
	}

	// Treatment codes that Update2019 seeds by these names (next free TreatmentCode numbers, after those above).
	internal static class StaticData
	{
		internal static class TreatmentCode
		{
			internal const int Erstatningssak_u_fritak = 130;
			internal const int Rußfilter = 131;
			internal const int Foskamon = 132;
			internal const int Uføretrygd_IUP = 133;
			internal const int uUro_IUP = 134;
		}
	}

	// The names of the predefined tables, tables and columns the steps look up by name (DB.PreDefinedDataTables, OpusTables).
	internal static class PreDefinedTables
	{
		internal const string Setting = "Setting";
		internal const string PermissionEntity = "PermissionEntity";
		internal const string PermissionEntityGroup = "PermissionEntityGroup";
	}

	internal static class StandardTables
	{
		internal const string ExternalUser = "ExternalUser";
		internal const string PasswordHistory = "PasswordHistory";
	}

	internal static class StandardFields
	{
		internal const string FailedLogins = "FailedLogins";
	}

	// Views created under their enum name (OpusView's RecordTextView).
	internal enum TempTableType
	{
		RecordTextView
	}

	// The classic patient groups that OpusConvert.Convert6006PasientToMainActor writes into MainActor.ActorType: 022's
	// ActorType where it names the same kind of actor (the SQL reads patients as ActorType 1); the next free numbers
	// after ActorType's last (60) for the groups it has no name for.
	internal enum MainActorType
	{
		Private = OPUS.Data.Main.ActorType.Patient,
		CustomerCompany = OPUS.Data.Main.ActorType.CompanyCustomer,
		Employee = OPUS.Data.Main.ActorType.Employee,
		InsuranceProvider = OPUS.Data.Main.ActorType.InsuranceCompany,
		SupplierWorkshop = OPUS.Data.Main.ActorType.Supplier,
		DentalTechnician = OPUS.Data.Main.ActorType.TechnicianCustomer,
		Dentist = OPUS.Data.Main.ActorType.DentistCustomer,
		Customer = OPUS.Data.Main.ActorType.Customer,
		InternalWorker = 61,
		PriceClass1 = 62,
		Username = 63,
		OtherResources = 64,
		Reception = 65
	}
}
