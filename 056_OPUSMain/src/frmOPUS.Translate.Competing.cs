/*
 * Sets the captions and tooltips of the main form's menus, speed buttons and status labels from
 * the localized resource classes, so that the main window follows the language the resources
 * resolve to. A single override of Translate does all the work in a fixed order. It first
 * refreshes the header and footer through SetAppHeader and the Set…Footer helpers, then assigns
 * the menu groups one after another and then the speed buttons and their tooltips. It picks
 * university-specific wording by application type; for the reference list item the country must
 * also be Denmark. It chooses the economy button's role from the economy setup and caches a few
 * status-field strings in fields. Every step shares one try block, so an exception stops all
 * remaining assignments and is only written to the trace output.
 */
using System;
using System.Diagnostics;
using System.Windows.Forms;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Resources;

using Infragistics.Win;
using Infragistics.Win.Misc;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Global;
using OPUS.BusinessLogic;
using OPUS.Original;
using OPUS.UI.Dental;
using OPUS.UI.Main;
using OPUS.UI.DBManager;
using OPUS.UI.Scheduler;
using Rallavik.DentalInfoIntegration.Server;
using Rallavik.SFM;
using Rallavik.ERecept;
using Rallavik.KRR;



namespace OPUS.Main
{
	#region -- Class frmOPUS --

	public sealed partial class frmOPUS : frmBase
	{
		#region -- Form Methods --
		#region -- Resource Handling --
		/// -------------------------------------------------------------------------
		/// <summary>
		/// Translate all ResTexts in form
		/// </summary>
		/// -------------------------------------------------------------------------
		public override void Translate()
		{
			// Every assignment below runs inside this one try block. When a helper call or a
			// string operation throws, the statements after it are skipped, and their controls
			// keep whatever text they had before. A failure near the top therefore leaves most of
			// the menu in the previous language while the top items are already changed.
			try
			{
				// OPUS
				SetAppHeader();
				// The header and footer helpers are the first calls in the block. If any of them
				// throws, none of the menu, button or tooltip texts below are assigned in this
				// pass.
				SetDbFooter(); //should have connect to database
				SetUserFooter();
				SetTeamFooter();
				SetOfficeFooter();

				// OPUS/Main toolstrip menu

				// Main/<main menuheader>
				menuFile.Text = OPUS.Main.Properties.Resources.OPUS_menuFile_Text;
				// Each control reads a strongly typed resource property, which is resolved for the
				// resource culture in effect at the moment of reading. Calling Translate again
				// after the culture has changed re-reads all of them and overwrites the previous
				// captions.
				mnuSelectEmployee.Text = OPUS.Main.Properties.Resources.OPUS_mnuSelectEmployee_Text;
				mnuUpdate.Text = OPUS.Main.Properties.Resources.OPUS_mnuUpdate_Text;
				mnuCloseOpenWindows.Text = OPUS.Main.Properties.Resources.OPUS_mnuCloseOpenWindows_Text;
				mnuLogOut.Text = OPUS.Main.Properties.Resources.OPUS_mnuLogOut_Text;
				mnuRegCard.Text = OPUS.Main.Properties.Resources.OPUS_mnuRegCard_Text;
				// Several controls share one resource key. This item shares its key with
				// mnuDentalRecordSetup further down, and the appointment book key also feeds
				// mnuOptAppointmentBook and both calendar items. Editing a key's text therefore
				// changes every item that reads it.
				mnuDentalRecord1.Text = OPUS.Main.Properties.Resources.OPUS_mnuDentalRecordSetup_Text;
				mnuAppointmentBook1.Text = OPUS.Main.Properties.Resources.OPUS_mnuAppointmentbookmenu_Text;
				mnuExitOpus.Text = OPUS.Main.Properties.Resources.OPUS_mnuExitOpus_Text;

				// Main/DB-functions
				mnuDBManager.Text = OPUS.Main.Properties.Resources.OPUS_mnuDBManager_Text;

				// Main/Optimal Settings
				menuOptActiveOffice.Text = OPUS.Main.Properties.Resources.OPUS_menuOptActiveOffice_Text;
				mnuOfficeManager.Text = OPUS.Main.Properties.Resources.OPUS_mnuOfficeManager_Text;
				mnuPlannerAll.Text = OPUS.Main.Properties.Resources.OPUS_mnuPlannerAll_text;
				mnuPlannerOwn.Text = OPUS.Main.Properties.Resources.OPUS_mnuPlannerAll_text;
				mnuResources.Text = OPUS.Main.Properties.Resources.OPUS_mnuResourceSettings_Text;
				mnuUserManager.Text = OPUS.Main.Properties.Resources.OPUS_mnuUserManager_Text;
				userPKILoginListToolStripMenuItem.Text = OPUS.Main.Properties.Resources.OPUS_mnuUserPKILoginList_Text;
				mnuUserGroupManager.Text = OPUS.Main.Properties.Resources.OPUS_mnuUserGroupManager_Text;

				// Main/License
				mnuLicense.Text = OPUS.Main.Properties.Resources.OPUS_mnuLicense_Text;

				// Main/Archives
				menuArchive.Text = OPUS.Main.Properties.Resources.ResText_Archive;
				mnuNewCard.Text = OPUS.Main.Properties.Resources.OPUS_mnuNewCard_Text;
				mnuSelectPatient.Text = OPUS.Main.Properties.Resources.OPUS_mnuSelectPatient_Text;
				mnuToday.Text = OPUS.Main.Properties.Resources.OPUS_mnuToday_Text;

				// Main/Patient
				menuPatient.Text = OPUS.Main.Properties.Resources.OPUS_menuPatient_Text;
				mnuRecallData.Text = OPUS.Main.Properties.Resources.OPUS_mnuRecallData_Text;
				// mnuSendSMS1 here and mnuSendSMS2 under Utilities read the same ResText_SendSMS
				// key, so the two items always show identical text.
				mnuSendSMS1.Text = OPUS.Main.Properties.Resources.ResText_SendSMS;

				mnuAppointments.Text = OPUS.Main.Properties.Resources.OPUS_mnuAppointments_Text;
				mnuPatientWaitingList.Text = OPUS.Main.Properties.Resources.ResText_WaitingList;
				mnuImpressionTrays.Text = OPUS.Main.Properties.Resources.OPUS_mnuImpressionTrays_Text;
				mnuLastCheckUps.Text = OPUS.Main.Properties.Resources.OPUS_mnuLastCheckUps_Text;
				mnuNotes.Text = OPUS.Main.Properties.Resources.ResText_Notes;
				mnuBatchPrint.Text = OPUS.Main.Properties.Resources.OPUS_mnuBatchPrint_Text;
				mnuNewPrint.Text = OPUS.Main.Properties.Resources.OPUS_mnuNewPrint_Text;
				mnuBusinessPassword.Text = OPUS.Main.Properties.Resources.OPUS_mnuBusinessPassword_Text;
				mnuDeletedPeriodonticsCharts.Text = OPUS.Main.Properties.Resources.OPUS_mnuDeletedPeriodonticsCharts_Text;
				mnuTextRecord.Text = OPUS.Main.Properties.Resources.OPUS_mnuTextRecord_Text;

				// Main/Accounting
				menuAccounting.Text = OPUS.Main.Properties.Resources.OPUS_menuAccounting_Text;
				mnuCashCardPayment.Text = OPUS.Main.Properties.Resources.OPUS_mnuCashCardPayment_Text;
				mnuCompletedTreatmentInvoicing.Text = OPUS.Main.Properties.Resources.OPUS_mnuCompletedTreatmentInvoicing_Text;
				mnuPlannedTreatmentInvoicing.Text = OPUS.Main.Properties.Resources.OPUS_mnuPlannedTreatmentInvoicing_Text;
				mnuInvoicePayment.Text = OPUS.Main.Properties.Resources.OPUS_mnuInvoicePayment_Text;

				menuAutomaticEntryOfPayments.Text = OPUS.Main.Properties.Resources.OPUS_menuAutomaticEntryOfPayments_Text;
				mnuReadFile.Text = OPUS.Main.Properties.Resources.OPUS_mnuReadFile_Text;

				mnuShowReports.Text = OPUS.Main.Properties.Resources.OPUS_mnuShowReports_Text;
				mnuTurnoverSurvey.Text = OPUS.Main.Properties.Resources.OPUS_mnuTurnoverSurvey_Text;
				mnuMunicipalityTypeSupport.Text = OPUS.Main.Properties.Resources.OPUS_mnuMunicipalityTypeSupport_Text;

				mnuPaymentSurvey.Text = OPUS.Main.Properties.Resources.ResText_PaymentSurvey;
				mnuPaymentSurvey2.Text = OPUS.Main.Properties.Resources.ResText_PaymentSurvey2;
				mnuPayableSurvey.Text = OPUS.Main.Properties.Resources.OPUS_mnuPayableSurvey_Text;

				mnuPaymentTerminal.Text = OPUS.Main.Properties.Resources.OPUS_mnuPaymentTerminal_Text;

				mnuPopulationRegister.Text = OPUS.Main.Properties.Resources.OPUS_mnuPopulationRegister_Text;
				mnuPreblock.Text = OPUS.Main.Properties.Resources.OPUS_mnuPreblock_Text;
				mnuInitialBalance.Text = OPUS.Main.Properties.Resources.OPUS_mnuInitialBalance_Text;

				// Main/Tools
				mnuCalculator.Text = OPUS.Main.Properties.Resources.OPUS_mnuCalculator_Text;
				mnuHCP.Text = OPUS.Main.Properties.Resources.OPUS_mnuHCP_Text;
				mnuInitialComp1.Text = OPUS.Main.Properties.Resources.OPUS_mnuInitialComp1_Text;
				mnuInitialComp2.Text = OPUS.Main.Properties.Resources.OPUS_mnuInitialComp2_Text;
				mnuInitialComp2008.Text = OPUS.Main.Properties.Resources.OPUS_mnuInitialComp2008_Text;
				mnuPartialInvoice.Text = OPUS.Main.Properties.Resources.OPUS_mnuPartialInvoice_Text;
				mnuTreatmentPeriod.Text = OPUS.Main.Properties.Resources.OPUS_mnuTreatmentPeriod_Text;
				mnuTreatmentPeriod2.Text = OPUS.Main.Properties.Resources.OPUS_mnuTreatmentPeriod_Text;
				mnuLakarIntASV6.Text = OPUS.Main.Properties.Resources.OPUS_mnuDoctorsCertificate_Text;
				mnuFKRecord.Text = OPUS.Main.Properties.Resources.OPUS_mnuFKRecord_Text;
				mnuFKRecord65.Text = OPUS.Main.Properties.Resources.OPUS_mnuFKRecord65_Text;

				// Main/Print
				menuPrint.Text = OPUS.Main.Properties.Resources.OPUS_menuPrint_Text;
				mnuPrescription.Text = OPUS.Main.Properties.Resources.OPUS_mnuPrescription_Text;
				mnuE_prescription.Text = OPUS.Main.Properties.Resources.OPUS_mnuEPrescription_Text;
				// Translate hides mnuExaminationForm instead of giving it a caption. After every
				// call the item is invisible, whatever visibility was set on it before.
				mnuExaminationForm.Visible = false;
				mnuCostEstimate.Text = OPUS.Main.Properties.Resources.OPUS_mnuCostEstimate_Text;
				mnuDentalRecord2.Text = OPUS.Main.Properties.Resources.OPUS_mnuDentalRecord2_Text;
				mnuPersDataActPrOut.Text = OPUS.Main.Properties.Resources.OPUS_mnuPersDataActPrOut_Text;
				mnuAppointmentCard.Text = OPUS.Main.Properties.Resources.OPUS_mnuAppointmentCard_Text;
				// Different wording of HIAV for UIT
				if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.UniversityApp)
				{
					// Only MinorApplicationType.UniversityApp takes the university keys, and only
					// for the first health declaration item and the empty form.
					// ResText_HealthDeclaration2 is read in both branches, so the second item
					// never varies by application type.
					mnuHealthDeclaration1.Text = OPUS.Main.Properties.Resources.ResText_HealthDeclaration_University;
					mnuHealthDeclaration2.Text = OPUS.Main.Properties.Resources.ResText_HealthDeclaration2;
					mnuEmptyHealthDeclaration.Text = OPUS.Main.Properties.Resources.OPUS_mnuEmptyHealthDeclaration_Text_University;
				}
				else
				{
					mnuHealthDeclaration1.Text = OPUS.Main.Properties.Resources.ResText_HealthDeclaration;
					mnuHealthDeclaration2.Text = OPUS.Main.Properties.Resources.ResText_HealthDeclaration2;
					mnuEmptyHealthDeclaration.Text = OPUS.Main.Properties.Resources.OPUS_mnuEmptyHealthDeclaration_Text;
				}

				mnuAppointmentBook2.Text = OPUS.Main.Properties.Resources.ResText_AppointmentBook;
				mnuInvoices.Text = OPUS.Main.Properties.Resources.OPUS_mnuInvoices_Text;
				mnuPrintScreen.Text = OPUS.Main.Properties.Resources.OPUS_mnuPrintScreen_Text;
				mnuPrintoutLabels.Text = OPUS.Main.Properties.Resources.OPUS_mnuPrintoutLabels_Text;

				// Main/Reports
				menuReports.Text = OPUS.Main.Properties.Resources.OPUS_menuReports_Text;
				mnuArchiveList.Text = OPUS.Main.Properties.Resources.OPUS_mnuArchiveList_Text;

				// Main/Reports/Watchlists
				menuWatchList.Text = OPUS.Main.Properties.Resources.ResText_WatchList;
				mnuWatchListAll.Text = OPUS.Main.Properties.Resources.OPUS_mnuWatchListAll_Text;
				mnuAbsenteeAppmnts.Text = OPUS.Main.Properties.Resources.OPUS_mnuAbsenteeAppmnts_Text;
				mnuCancelledAppmnts.Text = OPUS.Main.Properties.Resources.OPUS_mnuCancelledAppmnts_Text;
				mnuWatchListWaitingList.Text = OPUS.Main.Properties.Resources.ResText_WaitingList;

				// Main/Reports 
				mnuQCS.Text = OPUS.Main.Properties.Resources.OPUS_mnuQCS_Text;
				// mnuPlannedTreatment borrows its caption from the scheduler assembly's resources,
				// passed through Functions.GetRightText, rather than from a key in the main
				// resources. Changing the watch list checkbox text in the scheduler resources also
				// changes this menu item.
				mnuPlannedTreatment.Text = Functions.GetRightText(OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkPlanned_Text);
				mnuDRStatistic.Text = OPUS.Main.Properties.Resources.OPUS_mnuDRStatistic_Text;
				mnuPatientStatistics.Text = OPUS.Main.Properties.Resources.OPUS_mnuPatientStatistics_Text;
				mnuPatientLoyalty.Text = OPUS.Main.Properties.Resources.OPUS_mnuPatientLoyalty_Text;
				mnuSubscription.Text = OPUS.Main.Properties.Resources.OPUS_mnuSubscription_Text;
				mnuChildrensDentalCare.Text = OPUS.Main.Properties.Resources.OPUS_mnuChildrensDentalCare_Text;
				mnuRecieptsInvoices.Text = OPUS.Main.Properties.Resources.OPUS_mnuRecieptsInvoices_Text;

				// Reference listing between staff
				this.mnuRefEpi.Text = OpusGlobal.Instance().App.MinorType == MinorApplicationType.UniversityApp && OpusGlobal.Instance().App.Country == OpusCountry.Denmark
																															  ? OPUS.Main.Properties.Resources.OPUS_mnuRefEpiUniversity_Text
																															  : OPUS.Main.Properties.Resources.OPUS_mnuRefEpi_Text;

				mnuActivityEventLog.Text = OPUS.Main.Properties.Resources.OPUS_mnuActivityEventLog_Text;

				// Main/Reports
				menuEmailList.Text = OPUS.Main.Properties.Resources.OPUS_menuEmailList_Text;
				// The e-mail and SMS sent items both read OPUS_mnuSent_Text, so they show the same
				// caption. Only their parent menus, menuEmailList and menuSMSList, tell them
				// apart.
				mnuEmailSent.Text = OPUS.Main.Properties.Resources.OPUS_mnuSent_Text;
				menuSMSList.Text = OPUS.Main.Properties.Resources.OPUS_menuSMSList_Text;
				mnuSent.Text = OPUS.Main.Properties.Resources.OPUS_mnuSent_Text;
				mnuRecieved.Text = OPUS.Main.Properties.Resources.OPUS_mnuRecieved_Text;

				// Main/Utilities
				mnuTools.Text = OPUS.Main.Properties.Resources.OPUS_mnuTools_Text;
				mnuAutomaticRecall.Text = OPUS.Main.Properties.Resources.OPUS_mnuAutomaticRecall_Text;
				mnuSendSMS2.Text = OPUS.Main.Properties.Resources.ResText_SendSMS;
				mnuWordProcessor.Text = OPUS.Main.Properties.Resources.OPUS_mnuWordProcessor_Text;

				// Main/Corrections
				menuCorrection.Text = OPUS.Main.Properties.Resources.OPUS_menuCorrection_Text;

				// Main/file exchange
				mnuPatient.Text = OPUS.Main.Properties.Resources.OPUS_menuPatient_Text;
				menuImport.Text = OPUS.Main.Properties.Resources.OPUS_menuImport_Text;
				// The import and export patient data items share ResText_PatientData. Their
				// parents, menuImport and menuExport, are what distinguish them.
				mnuPatientData1.Text = OPUS.Main.Properties.Resources.ResText_PatientData;
				menuExport.Text = OPUS.Main.Properties.Resources.OPUS_menuExport_Text;
				mnuPatientData2.Text = OPUS.Main.Properties.Resources.ResText_PatientData;
				mnuDentiGroup1.Text = OPUS.Main.Properties.Resources.OPUS_mnuDentiGroup_Text;
				// mnuDentiGroup2 is given a fixed literal instead of a resource, so it reads the
				// same in every language. mnuDentiGroup1 above is translated through its resource
				// key.
				mnuDentiGroup2.Text = "DentiGroup";

				// Main/Special Options ------------------
				mnuDatabaseConnections.Text = OPUS.Main.Properties.Resources.OPUS_mnuDatabaseConnections_Text;
				mnuServiceFunctions.Text = OPUS.Main.Properties.Resources.OPUS_mnuSpecialOptions_Text;
				menuOptAllEmployees.Text = OPUS.Main.Properties.Resources.OPUS_menuOptAllEmployees_Text;
				mnuAllProvInfo.Text = OPUS.Main.Properties.Resources.ResText_PersonalInfo;
				mnuReportTexts.Text = OPUS.Main.Properties.Resources.OPUS_mnuReportTexts_Text;
				menuOptActiveEmployee.Text = OPUS.Main.Properties.Resources.OPUS_menuOptActiveEmployee_Text;
				mnuActiveProvInfo.Text = OPUS.Main.Properties.Resources.ResText_PersonalInfo;
				mnuActiveCompanyInfo.Text = OPUS.Main.Properties.Resources.OPUS_mnuActiveCompanyInfo_Text;
				mnuActiveOrgInfo.Text = OPUS.Main.Properties.Resources.OPUS_mnuActiveOrgInfo_Text;
				mnuSchema.Text = OPUS.Main.Properties.Resources.OPUS_mnuSchema_Text;
				menuOptActiveEnterprise.Text = OPUS.Main.Properties.Resources.OPUS_menuOptActiveEnterprise_Text;
				mnuActiveEnterpriseTreatmentGroups.Text = OPUS.Main.Properties.Resources.OPUS_mnuActiveEnterpriseTreatmentGroups_Text;
				menuThisWorkstation.Text = OPUS.Main.Properties.Resources.OPUS_menuThisWorkstation_Text;
				mnuGeneral.Text = OPUS.Main.Properties.Resources.OPUS_mnuGeneral_Text;
				mnuOptAppointmentBook.Text = OPUS.Main.Properties.Resources.OPUS_mnuAppointmentbookmenu_Text;
				mnuDigtalImgSoftw.Text = OPUS.Main.Properties.Resources.OPUS_mnuDigtalImgSoftw_Text;
				mnuAccountingSoftw.Text = OPUS.Main.Properties.Resources.OPUS_mnuAccountingSoftw_Text;
				mnuPrinterSetup.Text = OPUS.Main.Properties.Resources.OPUS_mnuPrinterSetup_Text;

				// OPUS/Window toolstrip menu
				menuWindow.Text = OPUS.Main.Properties.Resources.OPUS_menuWindow_Text;
				mnuCascade.Text = OPUS.Main.Properties.Resources.OPUS_mnuCascade_Text;
				mnuTileHorizon.Text = OPUS.Main.Properties.Resources.OPUS_mnuTileHorizon_Text;
				mnuTileVertical.Text = OPUS.Main.Properties.Resources.OPUS_mnuTileVertical_Text;
				mnuArrangeIcons.Text = OPUS.Main.Properties.Resources.OPUS_mnuArrangeIcons_Text;
				// menuInternal, like the user, team and office labels further down, reads the
				// shared OPUS.UI.General resources rather than this assembly's own. Its wording
				// therefore changes with the general UI strings, not with the main form's resource
				// file.
				menuInternal.Text = OPUS.UI.General.Properties.Resources.ResText_Internal;
				LicenseProfile.Text = OPUS.Main.Properties.Resources.OPUS_LicenseProfile_Text;

				// OPUS/Help toolstrip menu
				menuHelp.Text = OPUS.Main.Properties.Resources.OPUS_menuHelp_Text;
				mnuContents.Text = OPUS.Main.Properties.Resources.OPUS_mnuContents_Text;
				mnuSearch2.Text = OPUS.Main.Properties.Resources.OPUS_mnuSearch2_Text;
				mnuOpusDentalOnline.Text = OPUS.Main.Properties.Resources.OPUS_mnuOpusDentalOnline_Text;
				mnuTechnicalSupportOnline.Text = OPUS.Main.Properties.Resources.OPUS_mnuTechnicalSupportOnline_Text;

				// OPUS/Help/Registration toolstrip menu
				mnuArrivalRegister.Text = OPUS.Main.Properties.Resources.OPUS_mnuArrivalRegister_Text;

				// OPUS/Help/Submissions toolstrip menu
				mnuArrivalRegister2.Text = OPUS.Main.Properties.Resources.OPUS_mnuArrivalRegister_Text;
				mnuClaimFK_FK65Plus_Patient.Text = OPUS.Main.Properties.Resources.OPUS_menuClaimFK_FK65Plus_Patient_Text;
				mnuReconciliation.Text = OPUS.Main.Properties.Resources.OPUS_menuReconciliation_Text;
				mnuReprintReconciliation.Text = OPUS.Main.Properties.Resources.OPUS_menuReprintReconciliation_Text;
				mnuAuthorizationAssignment.Text = OPUS.Main.Properties.Resources.OPUS_mnuAuthorizationAssignment_Text;
				mnuFBDOnline.Text = OPUS.Main.Properties.Resources.OPUS_mnuFBDOnline_Text;

				mnuAbout.Text = OPUS.Main.Properties.Resources.ResText_AboutOPUS;
				mnuAccountingSoftware.Text = OPUS.Main.Properties.Resources.OPUS_mnuAccountingSoftware_Text;

				// -------------------
				mnuPredefinedRecordTexts.Text = OPUS.Main.Properties.Resources.OPUS_mnuPredefinedRecordTexts_Text;
				mnuPricelist.Text = OPUS.Main.Properties.Resources.OPUS_mnuPricelist_Text;
				mnuTreatmentList.Text = OPUS.Main.Properties.Resources.OPUS_mnuTreatmentList_Text;
				mnuHourlyRates.Text = OPUS.Main.Properties.Resources.OPUS_mnuHourlyRates_Text;
				mnuSocialSecurityClaimRate.Text = OPUS.Main.Properties.Resources.OPUS_mnuSocialSecurityClaimRate_Text;
				mnuSchools.Text = OPUS.Main.Properties.Resources.OPUS_mnuSchools_Text;
				mnuAppointmentBookTexts.Text = OPUS.Main.Properties.Resources.OPUS_mnuAppointmentBookTexts_Text;
				mnuPatientCategories.Text = OPUS.Main.Properties.Resources.OPUS_mnuPatientCategories_Text;
				mnuDiscountGroups.Text = OPUS.Main.Properties.Resources.OPUS_mnuDiscountGroups_Text;
				mnuPatientMedicines.Text = OPUS.Main.Properties.Resources.OPUS_mnuPatientMedicines_Text;

				mnuPrescriptionLists.Text = OPUS.Main.Properties.Resources.OPUS_mnuPrescriptionLists_Text;
				// The general and own prescription list items read the same key and always show
				// identical captions.
				mnuPrescriptionListsOwn.Text = OPUS.Main.Properties.Resources.OPUS_mnuPrescriptionLists_Text;

				mnuRegisterCardFK.Text = OPUS.Main.Properties.Resources.OPUS_mnuRegisterCardFK_Text;
				// The FK 65+ item reuses the FK text and appends the suffix in code. A resource
				// value X becomes "X 65+", and the suffix is the same in every language.
				mnuRegisterCardFK65.Text = OPUS.Main.Properties.Resources.OPUS_mnuRegisterCardFK_Text + " 65+";
				mnuActivityAuditing.Text = OPUS.Main.Properties.Resources.OPUS_mnuActivityAuditing_Text;
				mnuDentalRecordSetup.Text = OPUS.Main.Properties.Resources.OPUS_mnuDentalRecordSetup_Text;
				mnuPaymentTerms.Text = OPUS.Main.Properties.Resources.OPUS_mnuPaymentTerms_Text;
				mnuArchiveSetup.Text = OPUS.Main.Properties.Resources.OPUS_mnuArchiveSetup_Text;
				mnuEmployeePassword.Text = OPUS.Main.Properties.Resources.OPUS_mnuEmployeePassword_Text;
				mnuSMSInfo.Text = OPUS.Main.Properties.Resources.OPUS_mnuSMSInfo_Text;
				mnuSMSSetting.Text = OPUS.Main.Properties.Resources.OPUS_mnuSMSTexts_Text;
				mnuSMSMultipleAppointments.Text = OPUS.Main.Properties.Resources.OPUS_mnuSMSMultipleAppointments_Text;

				mnuMaterials.Text = OPUS.Main.Properties.Resources.Opus_Mnu_Materials;

				mnuStatistics.Text = OPUS.Main.Properties.Resources.OPUS_mnuStatistics_Text;
				mnuWaitingListStatistics.Text = OPUS.Main.Properties.Resources.OPUS_mnuWaitingListStatistics_Text;
				mnuOralHealth.Text = OPUS.Main.Properties.Resources.OPUS_mnuOralHealth_Text;
				mnuAppointmentStatistics.Text = OPUS.Main.Properties.Resources.OPUS_mnuAppointmentStatistics_Text;
				mnuPredefinedBookings.Text = OPUS.Main.Properties.Resources.OPUS_mnuPredefinedBookings;
				mnuBookingCategory.Text = OPUS.Main.Properties.Resources.OPUS_mnuBookingCategory;
				// Check if language setup the same language as installed program
				string GUILocal = OPUS.Main.Properties.Resources.ResourceManager.GetString("OPUS_mnuChangeLanguage", new CultureInfo(""));
				// GUILocal is the same key looked up with CultureInfo(""), the invariant culture,
				// which yields the neutral default resources. The property on the right uses the
				// current resource culture. If they differ, the item shows both: current text T
				// and neutral text N give "T (N)". When the active culture has no translation of
				// this key, fallback returns the neutral text, the two strings are equal, and only
				// the plain text is shown.
				if (GUILocal != OPUS.Main.Properties.Resources.OPUS_mnuChangeLanguage)
				{
					mnuChangeLanguage.Text = string.Format("{0} ({1})", OPUS.Main.Properties.Resources.OPUS_mnuChangeLanguage, GUILocal);
				}
				else
				{
					mnuChangeLanguage.Text = OPUS.Main.Properties.Resources.OPUS_mnuChangeLanguage;
				}
				
				//Main/Calendar
				this.menuOptAllEmployeesAppointmentbook.Text = OPUS.Main.Properties.Resources.OPUS_mnuAppointmentbookmenu_Text;
				this.menuOptActiveEmployeeAppointmentbook.Text = OPUS.Main.Properties.Resources.OPUS_mnuAppointmentbookmenu_Text;
				this.mnuAuthoritySystem.Text = OPUS.Main.Properties.Resources.OPUS_mnuAuthoritySystem_Text;
				this.mnuPlannerEmployee.Text = OPUS.Main.Properties.Resources.OPUS_mnuPlannerEmployee_Text;
				this.mnuOpusEconomy.Text = OPUS.Main.Properties.Resources.OPUS_mnuOpusEconomy_Text;

				this.mnuRemoteHelpBeyondTrust.Text = OPUS.Main.Properties.Resources.frmOpus_mnuRemoteHelpBeyondTrust;

				this.mnuAnnouncement.Text = OPUS.Main.Properties.Resources.OPUS_mnuAnnouncement_Text;
				this.mnuEmailSettings.Text = OPUS.Main.Properties.Resources.frmOpus_mnuEmailsettings;
				this.mnuRecallSettingsToolStripMenuItem.Text = OPUS.Main.Properties.Resources.frmOpus_mnuRecallSettings_Text;
				this.recallSettingsToolStripMenuItem.Text = OPUS.Main.Properties.Resources.frmOpus_mnuRecallSettings_Text;
				// mnuExternalServicesBusiness, mnuExternalServicesDatabase and
				// mnuExternalServicesThisProvider all read OPUS_mnuExternalServices_Text, so they
				// show identical captions in every language. The two recall settings items just
				// above share one key in the same way.
				this.mnuExternalServicesBusiness.Text = OPUS.Main.Properties.Resources.OPUS_mnuExternalServices_Text;
				this.mnuExternalServicesDatabase.Text = OPUS.Main.Properties.Resources.OPUS_mnuExternalServices_Text;
				this.mnuExternalServicesThisProvider.Text = OPUS.Main.Properties.Resources.OPUS_mnuExternalServices_Text;
				this.mnuPatientLockDentalRecord.Text = OPUS.Main.Properties.Resources.frmOpus_mnuLockPatientRecord;

				this.mnuEditTemplates.Text = OPUS.Main.Properties.Resources.frmOpus_mnuEditTemplates;
				this.mnuPivotReports.Text = OPUS.Main.Properties.Resources.frmOpus_mnuPivotReports;
				this.mnuCreateEprescription.Text = OPUS.Main.Properties.Resources.frmOpus_mnuCreateEprescription;
				this.mnuViewEPrescriptionHistory.Text = OPUS.Main.Properties.Resources.frmOpus_mnuViewEPrescriptionHistory;
				this.mnuAlveniaStatusSearch.Text = OPUS.Main.Properties.Resources.frmOpus_mnuAlveniaStatusSearch;
				this.mnuAlveniaPatientStatus.Text = OPUS.Main.Properties.Resources.frmOpus_mnuAlveniaPatientStatus;
				this.mnuAlveniaTreatmentGroups.Text = OPUS.Main.Properties.Resources.frmOpus_mnuAlveniaTreatmentGroups;
				this.mnuAlveniaNewEmployee.Text = OPUS.Main.Properties.Resources.frmOpus_mnuAlveniaNewEmployee;
				this.mnuPatientBalanceReport.Text = OPUS.Main.Properties.Resources.frmOpus_mnuPatientBalanceReport;

				// mnuPrintoutTextsPerBusiness reuses the OPUS_mnuReportTexts_Text key already read
				// by mnuReportTexts, so the two captions cannot differ.
				this.mnuPrintoutTextsPerBusiness.Text = OPUS.Main.Properties.Resources.OPUS_mnuReportTexts_Text;

				this.mnuDeviationStatistics.Text = OPUS.Main.Properties.Resources.OPUS_mnuDeviationStatistics_Text;
				this.mnuBusinessDimensions.Text = OPUS.Main.Properties.Resources.frmOpus_mnuBusinessDimensions;
				// General
				this.lblPatient.Text = OPUS.Main.Properties.Resources.OPUS_lblPatient_Text;
				// The user, team and office labels get their colon appended in code after the
				// general resource text. The colon is therefore identical in every language, and
				// adding one to those resource values would make it appear twice.
				this.lblActiveUser.Text = OPUS.UI.General.Properties.Resources.ResText_User + ":";
				this.lblActiveUser.ToolTipText = ""; // Hide tooltip
				this.lblActiveTeam.Text = OPUS.UI.General.Properties.Resources.ResText_Team + ":";
				this.lblActiveOffice.Text = OPUS.UI.General.Properties.Resources.ResText_Office + ":";

				this._cmdPatient.Text = OPUS.Main.Properties.Resources.OPUS_cmdPatient_Text;
				// The health button repeats the university check used for the health declaration
				// menu items. Its tooltip below repeats it once more. All three places must be
				// changed together if the rule for university wording changes, or button, tooltip
				// and menu item would disagree.
				this._cmdHealth.Text = OpusGlobal.Instance().App.MinorType == MinorApplicationType.UniversityApp
				                       ? OPUS.Main.Properties.Resources.ResText_Health_University
				                       : OPUS.Main.Properties.Resources.ResText_Health;
				this._cmdRecord.Text = OPUS.Main.Properties.Resources.ResText_Record;
				this._cmdAppointmentBook.Text = OPUS.Main.Properties.Resources.OPUS_cmdAppointmentBook_Text;
				this._cmdArchive.Text = OPUS.UI.General.Properties.Resources.ResText_Search;
				this._cmdTodays.Text = OPUS.Main.Properties.Resources.OPUS_cmdTodays_Text;
				this._cmdRecall.Text = OPUS.Main.Properties.Resources.OPUS_cmdRecall_Text;
				this._cmdAppointments.Text = OPUS.Main.Properties.Resources.OPUS_cmdAppointments_Text;
				this._cmdCash.Text = OPUS.Main.Properties.Resources.OPUS_cmdCash_Text;
				this._cmdCard.Text = OPUS.Main.Properties.Resources.OPUS_cmdCard_Text;
				this._cmdInvoice.Text = OPUS.Main.Properties.Resources.OPUS_cmdInvoice_Text;
				this._cmdPayment.Text = OPUS.Main.Properties.Resources.OPUS_cmdPayment_Text;
				this._cmdUpdate.Text = OPUS.Main.Properties.Resources.OPUS_cmdUpdate_Text;
				this.cmdNBDeceased.Text = OPUS.Main.Properties.Resources.OPUS_cmdNBDeceased_Text;

				this.cmdNBCust.Text = OPUS.Main.Properties.Resources.OPUS_cmdNBCust_Text;
				this.cmdNBAnaesthesiaWanted.Text = OPUS.Main.Properties.Resources.OPUS_cmdNBAnaesthesiaWanted_Text;
				this.cmdNBNote.Text = OPUS.Main.Properties.Resources.OPUS_cmdNBNote_Text;
				this.cmdNBTextRecord.Text = OPUS.Main.Properties.Resources.OPUS_cmdNBTextRecord_Text;

				//password protected businesss
				this.cmdBusiness.Text = Functions.GetLeftText(OPUS.Main.Properties.Resources.OPUS_cmdBusiness_Text);

				this._cmdALVENIASearch.Text = OPUS.Main.Properties.Resources.OPUS_cmdALVENIASearch_Text;
				this._cmdALVENIAStatus.Text = OPUS.Main.Properties.Resources.OPUS_cmdALVENIAStatus_Text;

				this._cmdMessageCentral.Text = OPUS.Main.Properties.Resources.OPUS_cmdMessageCentral_Text;
				this._cmdFMNotifications.Text = OPUS.Main.Properties.Resources.OPUS_cmdFMNotifications_Text;
				this._cmdSFMNotifications.Text = OPUS.Main.Properties.Resources.OPUS_cmdSFMNotifications_Text;

				this.cmdNoToOfferedCare.Text = OPUS.Main.Properties.Resources.OPUS_cmdNoToOfferedCare_Text;
				this.cmdTHInsurance.Text = OPUS.Main.Properties.Resources.OPUS_cmdTHInsurance_Text;

				// Tooltips on Speed-buttons
				this.toolTip.SetToolTip(this._cmdPatient, OPUS.Main.Properties.Resources.OPUS_mnuRegCard_Text);

				this.toolTip.SetToolTip(this._cmdHealth, OpusGlobal.Instance().App.MinorType == MinorApplicationType.UniversityApp
				                       ? OPUS.Main.Properties.Resources.ResText_HealthDeclaration_University
				                       : OPUS.Main.Properties.Resources.ResText_HealthDeclaration);

				// Most speed-button tooltips reuse keys that are also read by menu items above,
				// for example the appointment book key used by mnuAppointmentBook2. Editing such a
				// key changes both the menu caption and the matching tooltip.
				this.toolTip.SetToolTip(this._cmdRecord, OPUS.Main.Properties.Resources.ResText_DentalRecord);
				this.toolTip.SetToolTip(this._cmdAppointmentBook, OPUS.Main.Properties.Resources.ResText_AppointmentBook);
				this.toolTip.SetToolTip(this._cmdArchive, OPUS.Main.Properties.Resources.OPUS_mnuSelectPatient_Text);
				this.toolTip.SetToolTip(this._cmdTodays, OPUS.Main.Properties.Resources.OPUS_mnuToday_Text);
				this.toolTip.SetToolTip(this._cmdRecall, OPUS.Main.Properties.Resources.OPUS_mnuRecallData_Text);
				this.toolTip.SetToolTip(this._cmdAppointments, OPUS.Main.Properties.Resources.OPUS_mnuAppointments_Text);
				// The cash and card tooltips read OPUS_mnuCashPayment_Text and
				// OPUS_mnuCardPayment_Text, which no menu item in this method reads. The combined
				// menu item uses OPUS_mnuCashCardPayment_Text instead.
				this.toolTip.SetToolTip(this._cmdCash, OPUS.Main.Properties.Resources.OPUS_mnuCashPayment_Text);
				this.toolTip.SetToolTip(this._cmdCard, OPUS.Main.Properties.Resources.OPUS_mnuCardPayment_Text);
				this.toolTip.SetToolTip(this._cmdInvoice, OPUS.Main.Properties.Resources.OPUS_mnuCompletedTreatmentInvoicing_Text);
				this.toolTip.SetToolTip(this._cmdPayment, OPUS.Main.Properties.Resources.OPUS_mnuInvoicePayment_Text);
				this.toolTip.SetToolTip(this._cmdUpdate, OPUS.Main.Properties.Resources.OPUS_mnuUpdate_Text);

				SetFMNotificationsButton(0, 0);
				// Tooltip för activeEmplooyee-fönstret ska ev ha 'leading 0' beroende på actEmpNoDigits som avgör hur många nollor som visas.
				string tooltipEmployee = string.Format(OPUS.Main.Properties.Resources.OPUS_cboEmployee_ToolTip, "1".PadLeft((int)_empNoDigits, '0'));//"00001"
				// _empNoDigits sets the padding width of the sample number. A width of 3 gives
				// "001", and 1 or 0 leaves "1" because PadLeft never shortens. A negative width
				// throws, the catch swallows it, and the rest of Translate is skipped. The padded
				// value fills the {0} placeholder of OPUS_cboEmployee_ToolTip, so that resource
				// must not refer to a higher index such as {1}, or string.Format throws a
				// FormatException with the same result.
				this.toolTip.SetToolTip(this.cboEmployee, tooltipEmployee);

				// cmdBusiness takes GetLeftText of OPUS_cmdBusiness_Text as its caption, and this
				// tooltip takes GetRightText of the same string. One resource value feeds both, so
				// a change to that value affects the button and its tooltip together.
				this.toolTip.SetToolTip(this.cmdBusiness, Functions.GetRightText(OPUS.Main.Properties.Resources.OPUS_cmdBusiness_Text));
				// Language specific variables...
				// Statusfield texts...
				// they have to be declared as variable (not consts) to change value accourding to the used
				// language, but we do not wont  them to be changed during the execution...
				_resAll = OPUS.UI.General.Properties.Resources.ResText_All_;
				// _resAll and the fields around it are overwritten on every call. Status texts
				// built from them afterwards use the language of the most recent Translate. Text
				// already built from the old values is not touched here.
				_resNone = OPUS.UI.General.Properties.Resources.ResText_None_;

				_resOffice = OPUS.UI.General.Properties.Resources.ResText_Office;
				_resUser = OPUS.UI.General.Properties.Resources.ResText_User;

				// Replace turns each two-character sequence of backslash and n stored in the
				// resource into a real line break. A value entered as Line1\nLine2 in the resource
				// editor becomes two lines in the message.
				_resNSBInformation = OPUS.Main.Properties.Resources.OPUS_msgNSBInfo_Text.Replace("\\n", "\n");
				this.mnuPredefinedMacros.Text = OPUS.Main.Properties.Resources.OPUS_mnuMacro_Text;

				// GetUsingOfSIEXML is called before the switch, so it runs on every Translate
				// whatever the economy type, though only the Classic branch reads the result. If
				// it throws, the catch skips the economy button and every assignment after it.
				bool _useSIEXML = ClassicServiceObject.GetUsingOfSIEXML();
				// Classic with SIE XML shows the OPUS economy caption. Classic without it and
				// NoEconomy show the plain economy caption. Every other economy type turns
				// _cmdEconomy into a word processor button. In the first two cases caption and
				// tooltip share one key; in the default case they use different keys.
				switch (_objGlobal.App.EconomyType)
				{
					case EconomyType.Classic:
						if (_useSIEXML)
						{
							this._cmdEconomy.Text = OPUS.Main.Properties.Resources.OPUS_cmdOpusEconomy_Text;
							this.toolTip.SetToolTip(this._cmdEconomy, OPUS.Main.Properties.Resources.OPUS_cmdOpusEconomy_Text);
						}
						else
						{
							this._cmdEconomy.Text = OPUS.Main.Properties.Resources.OPUS_cmdEconomy_Text;
							this.toolTip.SetToolTip(this._cmdEconomy, OPUS.Main.Properties.Resources.OPUS_cmdEconomy_Text);
						}
						break;
					case EconomyType.NoEconomy:
						this._cmdEconomy.Text = OPUS.Main.Properties.Resources.OPUS_cmdEconomy_Text;
						this.toolTip.SetToolTip(this._cmdEconomy, OPUS.Main.Properties.Resources.OPUS_cmdEconomy_Text);
						break;
					default:
						// Only this branch binds _cmdEconomy to the Word entity with Execute
						// permission and sets its state to true. The Classic and NoEconomy
						// branches leave the permission provider alone for this button. Nothing in
						// this method removes the binding, even if Translate runs again after the
						// economy type has changed.
						this._cmdEconomy.Text = OPUS.Main.Properties.Resources.OPUS_cmdWord_Text;
						this.toolTip.SetToolTip(this._cmdEconomy, OPUS.Main.Properties.Resources.OPUS_mnuWordProcessor_Text);
						// protected word
						permissionProvider.SetEntity(_cmdEconomy, OPUS.Security.Entity.Word);
						permissionProvider.SetPermission(_cmdEconomy, OPUS.Security.Permission.Execute);
						permissionProvider.SetState(_cmdEconomy, true);
						break;
				}

				this.mnuInsuranceSettlement.Text = OPUS.Main.Properties.Resources.mnuInsuranceSettlement_Text;
				this.mnuALVENIA.Text = OPUS.Main.Properties.Resources.mnuALVENIA_Text;
				this.mnuGradientGUI.Text = OPUS.Main.Properties.Resources.frmOpus_mnuGradientTheme;

				mnuBookingModelList.Text = OPUS.Main.Properties.Resources.mnuBookingModelList_Text;
				mnuPreblockModelList.Text = OPUS.Main.Properties.Resources.mnuPreblockModelList_Text;

				// These four e-prescription items read the resource class through the shorter
				// Properties.Resources name, while the lines around them spell out the full
				// namespace.
				mnuEreceptNorwayStartPatient.Text = Properties.Resources.OPUS_mnuEreceptNorwayStartPatient;
				mnuEreceptNorwayStopPatient.Text = Properties.Resources.OPUS_mnuEreceptNorwayStopPatient;
				mnuEreceptNorwayPresInUse.Text = Properties.Resources.OPUS_mnuEreceptNorwayPresInUse;
				mnuEreceptNorwayStartInbox.Text = Properties.Resources.OPUS_mnuEreceptNorwayStartInbox;

				mnuDistrict.Text = OPUS.Main.Properties.Resources.OPUS_mnuDistrict;

				mnuPerioStatistics.Text = OPUS.Main.Properties.Resources.mnuPerioStatistics;
				mnuChildAllowanceReport.Text = OPUS.Main.Properties.Resources.mnuChildAllowanceReport;

				mnuEconomicSchedularStatistics.Text = OPUS.Main.Properties.Resources.mnuEconomicSchedularStatistics;

				mnuListOfPriceLists.Text = OPUS.Main.Properties.Resources.frmOpus_mnuListOfPriceLists;

				mnuHealthID.Text = OPUS.Main.Properties.Resources.frmOpus_mnuHealthID;

				mnuDentalRecordSettings.Text = OPUS.Main.Properties.Resources.frmOpus_mnuDentalRecordSettings;

				mnuAccessionNumber.Text = OPUS.Main.Properties.Resources.frmOpus_mnuAccessionNumber;
				mnuRadiographicExamType.Text = OPUS.Main.Properties.Resources.frmOpus_mnuRadiographicExamType;
				mnuRadiographicLocation.Text = OPUS.Main.Properties.Resources.frmOpus_mnuRadiographicLocation;
				// The SFM portal, sync and PIN reset items are the last assignments in the try
				// block. They are the first to stay untranslated when any earlier statement
				// throws.
				mnuSFMEnterprisePortal.Text = OPUS.Main.Properties.Resources.frmOpus_mnuSFMEnterprisePortal;
				mnuSFMHealthcarePortal.Text = OPUS.Main.Properties.Resources.frmOpus_mnuSFMHealthcarePortal;
				mnuSfmSync.Text = OPUS.Main.Properties.Resources.frmOpus_mnuSfmSync;
				mnuSfmResetPin.Text = OPUS.Main.Properties.Resources.frmOpus_mnuSfmResetPin;
			}
			catch (Exception Exc)
			{
				// Only the exception message goes to the trace listeners; the exception type and
				// stack trace are dropped. Nothing is rethrown, so the caller of Translate cannot
				// tell that it stopped early and left part of the form in the previous language.
				Trace.WriteLine("Exception: " + Exc.Message);
			}
		}
		#endregion
		#endregion
	}
	#endregion
}
