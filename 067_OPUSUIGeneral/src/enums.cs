using System;

namespace OPUS.UI.General
{
	/// <summary>
	/// Field type
	/// </summary>
	public enum FieldType
	{
		/// <summary>
		/// No validate
		/// </summary>
		NoValidate,
		/// <summary>
		/// General
		/// </summary>
		General,
		/// <summary>
		/// String
		/// </summary>
		String,
		/// <summary>
		/// Number
		/// </summary>
		Number,

		// The names the designers of 008/018/032/046/055/056/067/068 pass to OPUSErrorProvider.SetFieldType. OPUSErrorProvider
		// has rules for String and Number only and skips General; these names have no rule of their own, so each
		// stands for General (not validated). STRING and TEXT are not among them: Visual Basic reads names without case, so
		// they would make String and Text ambiguous there. The C# files that write them (032 frmCustomerBase,
		// frmEmployeeChangeActive, 018 frmTVR2008.Designer; all left out) take String and Text.
		AlfaNum_NoSpace = General, ALPHABETIC_NUMERIC_HYPHEN = General, Character = General, CheckBox = General, Code = General, Combo = General,
		ComboBox = General, ComboBoxWithErrorProvider = General, Cpr = General, Currency = General, DetectUpperCase = General, Enum = General,
		FieldNonUpdateable = General, FirstOrLastName = General, ForeignKey = General, Free = General, FreeText = General, Guid = General,
		Integer = General, IntegerNumber = General, IntegerType = General, IntField = General, KeyField = General, LargeMaxLength = General,
		LocalizedText = General, LookupField = General, Mandator = General, MandatoryText = General, Missing = General, None = General,
		Normal = General, NotEmpty = General, Notempty = General, NotEvaluated = General, NumberField = General, Numeric = General,
		NumericField = General, OneOne = General, Optional = General, Password = General, PropertyMessageBox = General, Regular = General,
		Select = General, Selection = General, SIFraTraktamente = General, Standard = General, StandardType = General,
		StringField = General, StringOrNullType = General, StringType = General, Text = General, TextBox = General,
		TextBoxBasic = General, TextField = General, TextOrNumericFieldName = General, TimeField = General, Undefined = General, UniversalInt16 = General,
		USERDEFINED = General, Varchar = General,
		// The same for the names 039's designers pass.
		TextBoxType = General, FieldNumeric = General, E_date = General, LöpNummer = General,
		// The names 053's designers pass; likewise General.
		CboString = General, GeneralTextFields = General, Region = General, ValidateFieldType = General,
		// The names 007's form designers pass (PurrEnkeltGebyr, frmAbonn ...); likewise General.
		CurrencyField = General, CHAR = General, Constant = General, RTFText = General, Alphanummeric = General, FDecimal = General,
		DEFAULT = General,
		// frmJrLinje's designer; likewise General.
		GridField = General, Operational = General,
		// frmNOTrygdRegning's designer; likewise General.
		MobileNr = General, DateTime = General, IntNum = General,
		// 007's frmJournalPrint designer; likewise General.
		TextString = General,
		// BetAvt's amount boxes: a number field (the Number rule).
		NumberT = Number,
		// The names 007's frm_Tekniker designer pieces pass; likewise General.
		TextWithoutNumber = General, FTcur = General,
		// The names 007's frmAutoRead and frmSpectra designers pass; likewise General.
		UndefinedNegativ = General, NVarChar = General,
		// frmDKdanmark's designer passes Str: a string field (the String rule).
		Str = String,
		// The names 007's setup and survey forms pass (frmTimepriser, CfgSkolekrets, frm_rptTekster, frmdeftrygd,
		// frmPasientStat, frmUtskriftFakturor, frmOmsetn2, frmOpJour); likewise General.
		NotSet = General, STRING_TYPE = General, Check = General, All = General, ftCharacter = General, NamedList = General,
		// The names 007's frmChangeTechnicianAmount (an amount: the Number rule), frmEndreBeh and frmRecordInfo pass.
		eNumber = Number, FieldTypeLook = General, AllTypes = General,
		NumericExLeadingZero = General,
		// frmRptFDoctorCert2's designer; likewise General.
		LongString = General,
		// 007's frm_KjOrtTekster designer; likewise General.
		Control = General,
		// 007's frmJrBehTid designer; likewise General.
		TextBlankNull = General,
		// 007's Utestående designer; likewise General.
		NotEditable = General,
		// 007's HenvNy and frmEpicrisis designers; likewise General. String_Renamed (frmExaminationRpt's
		// designer) is String under its VB upgrade name.
		que01 = General, Tekst = General, String_Renamed = String,
		// 007's frm_NAV0807 designer; likewise General.
		Plain = General,
		// 007's frmQueryAuditDB designer; likewise General.
		OpusUniqueidentifier = General,
		// 007's frmSERequest designer pieces; likewise General.
		Caries = General, Alfanumeric = General, RegularText = General, NumericTextBox = General,
		// 007's frm_TraumeU, frm_TraumeD and frm_KjeveOrt designers; likewise General.
		Chars = General, IntField1 = General, LongNumber = General, NoType = General, STRING_CONTROL = General, StringNotNull = General,
		TextArea = General, TextFieldDefaultFrom = General, _Number = General, fcDescription = General, strType = General,
		uFreeText = General,
		// 007's frmDKDiagnostic designer; FT_STRING is String under another name, DBField likewise General.
		FT_STRING = String, DBField = General,
		// 007's frmKelaRpt and frmNOTrygdSoknad designers; likewise General.
		OptionalTextBox = General, StringProperty = General
	}

	/// <summary>
	/// Menu item flags.
	/// </summary>
	public enum ItemFlags
	{
		/// <summary>
		/// Several members share the value zero (string, enabled, unchecked, by command), so zero
		/// means the default for each group, and converting a zero value back to a name cannot tell
		/// them apart.
		/// </summary>
		mfString    = 0x0000,
		mfEnabled   = 0x0000,
		mfDisabled  = 0x0002,
		mfGrayed    = 0x0001,
		mfChecked   = 0x0008,
		mfUnchecked = 0x0000,
		/// <summary>
		/// Written in decimal; equals 0x0010, the bit between checked and bar break.
		/// </summary>
		mfPopup     = 16,
		mfBarBreak  = 0x0020,
		mfBreak     = 0x0040,
		/// <summary>
		/// By position and by command choose how the item argument is read and are combined with OR
		/// with the other flags.
		/// </summary>
		mfByPosition= 0x0400,
		mfByCommand = 0,
		mfSeparator = 0x0800,	
	}

	/// <summary>
	/// Print dialog.
	/// </summary>
	public enum PrintDialog
	{
		No, 
		Yes,
		Preview,
	}

	/// <summary>
	/// Print field.
	/// </summary>
	public enum PrintField
	{
		/// <summary>
		/// Numbering starts at 1, so a zero value is no field.
		/// </summary>
		PrinterName=1,
		Copies,
		Landscape,
		TopMargin,
		BottomMargin,
		LeftMargin,
		RightMargin,
		PaperSize,
		PaperSource,
		PrintDialog,
        TinyFormat
	}

	/// <summary>
	/// The setting codes of a print setting group under the names OPUSPrinterSettings reads: the same codes as
	/// PrintField (070's OpusDBPredef seeds them 1-11 in each PrintType group).
	/// </summary>
	public enum PrintSettings
	{
		Printer = PrintField.PrinterName,
		Number = PrintField.Copies,
		Orientation = PrintField.Landscape,
		Top = PrintField.TopMargin,
		Bottom = PrintField.BottomMargin,
		Left = PrintField.LeftMargin,
		Right = PrintField.RightMargin,
		PaperSize = PrintField.PaperSize,
		PaperSource = PrintField.PaperSource,
		Dialog = PrintField.PrintDialog,
		Tiny = PrintField.TinyFormat
	}

	/// <summary>
	/// Print type.
	/// </summary>
	public enum PrintType
	{
		/// <summary>
		/// Members follow on from 7000: Invoice is 7001 and NameLabel is 7009.
		/// </summary>
		Standard=7000,
		Invoice,
		AppmtCard,
		RecordLabel,
		Receipt,
		Prescription,
		GatheredInvoice,
		RecallCard,
        TVR,
        NameLabel,
        // 039's print calls (and 006's) pass them; no other code gives them a value and they have no seeded profile; values new.
        PrintPreview,
        AllPages,
        Kvittojournal,
        Direct,
        // Print types that 007 passes (modCAT's 80 mm receipt printer, Service's Drabevik print); no other code
        // gives them a value: new, following NameLabel.
        ThermalKvitteringsskriver80mm,
        PRINTTYPE_DRABEVIK,
        // 032's frmUserGroupPermission prints the group's rights (rptGroupPermissions) with this type; no other
        // code gives it a value: new.
        UserGroupPermissions,
        // 032's frmPrintMergeReport prints the merge report with no print type of its own; no other code gives it a value: new.
        None,
        // 018's health declaration prints the blank form (UI_Health) and the filled ones (PatientHealthHistory); no other code gives them a value: new.
        UI_Health,
        PatientHealthHistory,
        // The print types 007's forms and modules pass (Norsk's claim forms, modFaktura, modKjOrt, RPTRegn, frmHenvList,
        // frmTimepriser, frmOmsetn2, frmFritekstjournal ...); no other code gives them a value and no profile is seeded: new.
        Preview,
        Trygdeskjema,
        ReVerReport,
        Laser,
        Printer,
        List,
        PrintLandscape,
        Export_CurrentView,
        // 007's modFinsk.PrintFDoctorCert2 (the Finnish doctor's certificate) prints with this type; new.
        Journal,
        // 006's PerioStatisticsViewModel prints its statistics list (rptDynamicDataset) with this type; no other code gives it a value: new.
        ThermalPrint,
        // 018's frmPaymentSpecification prints the payment specification (rptPaymentSpecification) with it; new.
        NoETK,
        // 007's modAReports.PrintAb (a subscription agreement) prints with this type; new.
        Abonnement,
        // 007's Svensk.PrintSEPreRequest/PrintSEPreRequestCost print the Swedish pre-request on the multifunction printer
        // profile with it; no other code gives it a value: new.
        Multifunksjon,
        // 032's merge wizard (ctrlWizard5MergeReport) shows its report to print or preview: the PrintPreview type.
        PrintOrPreview = PrintPreview,
        // 055's frmToday prints today's list after asking the user, or previews it: the same type.
        PromptUserOrPreview = PrintPreview,
        // 007's modFaktura prints the Finnish gathered invoice (rptFSamling, "kassasamling") with it: the GatheredInvoice type.
        rptFKassasamling = GatheredInvoice,
        // 007's epicrises, Kela forms and NAV forms (and 049's dental examination) print as a plain report with it: the
        // Standard profile (7000) that every other report uses.
        Report = Standard,
		// 055's frmScheduler prints the appointment card under this name.
		AppointmentCard = AppmtCard,
		// 055's appointment statistics prints its grid with the plain report profile (Standard), chosen without asking.
		Automatic = Standard,
		// 007's frmSnomedToothHealthStatus prints its statistics grid as a plain report with it: the Standard profile.
		BasisUtskrift = Standard,
		// 007's frmDKDiagnostic prints the Danish diagnostic form (rptDKDiagnostic) with it: the plain report profile.
		Diagnostic = Standard,
		// 032's ExaminationFormObject prints the dental examination with it; its twin in 049 prints the same report as Report.
		DentalExamination = Report,
		// 055's frmPrintRecallCard prints the recall cards (rptRecallCard) with it: the RecallCard profile.
		ReminderCard = RecallCard,
		// 007's modFaktura.PrintFakturaIs prints the Icelandic invoice (rptIsFaktura) with it: the Invoice profile.
		IsInvoice = Invoice,
		// 007's modFaktura.PrintSFaktura prints the Swedish invoice (rptSFaktura) with it: the Invoice profile.
		SFaktura = Invoice,
		// 055's frmBooking prints the booking's appointment card (rptMiniAppmtCard, as frmScheduler does) with it.
		Print = AppmtCard,
		// 007's frmRptTHD previews its statistics grids with PreviewLocal (the PrintPreview type) and prints the summary grid
		// with Smart, as a plain report chosen without asking (Standard, as Automatic).
		PreviewLocal = PrintPreview,
		Smart = Standard,
		// 006's frmPatinetBalanceReport prints the balance list (rptPatientBalanceReport) with it: a plain report (Standard), s9.
		FormatOnly = Standard,
		// 055's SchedulerUI prints the day, the view and the patients from-to as plain reports with it: the Standard profile.
		PrintAll = Standard,
		// 007's frmUtskriftFakturor prints its invoice list (rptPrintListInvoices) with it: the List type.
		ReportPrintList = List,
		// 007's trauma charts (frm_TraumeU's rptTraumeU, frm_TraumeD's form) and frm_KjeveOrt's case print pass these: a plain
		// report, the Standard profile.
		Traume = Standard, Normal = Standard, ptReport = Standard,
		// 007's frm_KjOrtBehAvtale previews its specification (rptKjOrtSpes) with OpusReportPreview (the PrintPreview
		// type) and prints the agreement's calculation with AVTALE_TIMEBEHANDLER, the agreement's profile (Laser), as
		// modKjOrt.PrintBehAvtale prints the agreement.
		OpusReportPreview = PrintPreview,
		AVTALE_TIMEBEHANDLER = Laser,
		// 007's modGeneral.PrintReport prints the payment reading's report (rptAutoRead) with it: a plain report, the Standard profile.
		reportFios = Standard,
		// The names 007's invoice and reminder prints (modFaktura) pass: its invoices, part invoices, reminders and
		// Iceland's pay slip print on the Invoice profile, its receipts on the Receipt profile, the Swedish collective
		// invoice on GatheredInvoice; the part invoice asked for (Prompt) previews first, as PromptUserOrPreview; the rest
		// (the re-report, the setup sheet, the patient sheet of modPrintOuts) are plain reports, the Standard profile.
		BillPrinterStandardA4 = Invoice, BillPrinterStandardA5 = Receipt, Samlingsrakning = GatheredInvoice,
		SPurringReport = Invoice, PurrePrint = Invoice, IsPayBill = Invoice, PrintTestRejected = Invoice,
		PrintOriginalTestRejectedIfAlreadyPrinted = Invoice, VisiblePrinting = Invoice, Prompt = PrintPreview,
		ReReport = Standard, Setup = Standard, GENERAL = Standard,
		// 056's archive list prints its list on A4.
		ArchiveA4 = List,
		// 055's UIScheduler prints a patient's appointments as a plain report (Default, the Standard profile) and the recall
		// reminders on the recall card's profile, 7007 (Recall_7007).
		Default = Standard,
		Recall_7007 = RecallCard,
		// 062's HelfoReports prints the copy of the HELFO claim forms (the scanned claim pages) with it: the claim form type.
		HelfoKbKopi = Trygdeskjema,
		// 055's frmAppointments prints the appointment list as a plain report (A4_PORTRAIT) and the patient's appointment
		// cards on the card's profile (A4_RECEIPT), as frmBooking and frmScheduler print the same card.
		A4_PORTRAIT = Standard,
		A4_RECEIPT = AppmtCard,
		// 007's Norsk claim prints of the other years pass these: the claim forms (NAV 05-06.12 and 05-06.20,
		// Del I/II) print on the claim form type, as their siblings SkrivNoTrygdSkjema17/18 do; the bills and collective
		// claims (NAV 05-06.14/.16/.18/.22) as a plain report, the Standard profile, as SkrivNoSamleregning20/21 do.
		SELECTED_PAGE = Trygdeskjema, LabelPrint = Trygdeskjema, ptPrint = Trygdeskjema, PRINTER_AUTO_END_DOCKED = Trygdeskjema,
		Rasterize_Trygdeskjema = Trygdeskjema, CheckSilentSet = Trygdeskjema, CustomerPrint = Trygdeskjema, Copy = Trygdeskjema,
		Original = Standard, Privat = Standard, SamleregningAuto = Standard, ptPDFexport = Standard, WHTextFile = Standard,
		pyDirectly = Standard, Main = Standard, Samleregning = Standard, FileAndAutomation = Standard, PrintReport = Standard,
		eRepGeneral_Side_start = Standard, PrintWithPrinterSetupLetter = Standard, RapportPrint = Standard, Download = Standard,
		ExportAndPrint = Standard,
		// 007's BetAvt prints the payment plan's grid (rptTrueDBGrid) with it: a plain report, the Standard profile.
		opBetalingsplan = Standard,
		// 007's outstanding invoices (Utestående) print their grid with it: a plain report, the Standard profile.
		Printout = Standard,
		// 006's DeviationViewModel prints a journal line's deviation report (rptDeviationReport) with it: a plain report, the Standard profile.
		AReport = Standard,
		// 007's payment survey (frmPaymentView) prints its grid (rptTurnover) with it: a plain report, the Standard profile.
		OpenDocument = Standard,
		// 007's turnover window (frmOmsetn) prints its grid with UsePrinterDialog (a plain report, the Standard profile) and
		// the cash diary receipt with Posts (the Receipt profile).
		UsePrinterDialog = Standard,
		Posts = Receipt,
		// 006's ctrlAdverseReport prints the Norwegian adverse-reaction report (rpt_AdverseReport_NO) with it: a plain report, the Standard profile.
		DynamicPrintout = Standard,
		// 018's frmMunicipalityTypeSupport prints its grid (rptDynamicDataset) with it: a plain report, the Standard profile.
		GroupedByEntityType = Standard
	}

	/// <summary>
	/// The format to print (small or big).
	/// </summary>
	public enum TinyFormat
	{
		No,
		Yes
	}

	public enum TreeImage
	{
		Folder,
		OpenFolder, 
		Computer,
		OpenComputer,
		Room,
		OpenRoom,
		Office,
		OpenOffice,
		Resource,
		OpenResource,
		// 055's frmBooking builds its treatment tree without images: new; -1 is the tree view's no-image index.
		None = -1
	}

	/// <summary>
	/// Value separator.
	/// </summary>
	public enum ValueSeparator
	{
		Tab,
		Colon,
		SemiColon,
		Comma,
		Dot,
		Space
	}

	/// <summary>
	/// Event sink interface.
	/// </summary>
	public interface WindowManagerObserver
	{
		void NotifyWindowAdded(OpusWindowManager sender, BaseUI added);
		void NotifyWindowRemoved(OpusWindowManager sender, BaseUI removed);
	}

	public enum WindowMessages
	{
		/// <summary>
		/// The Win32 system command message code.
		/// </summary>
		wmSysCommand = 0x0112
	}
}
