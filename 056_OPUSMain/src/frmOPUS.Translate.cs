/*
 * Assigns display text to the main form's menus, status-bar labels, toolbar buttons and tooltips,
 * using this assembly's resource strings and a few shared UI resource classes, so the form can be
 * relabelled whenever Translate is invoked. Translate does all the work in one try block: the
 * header and footer helpers run first, then the menu captions, the status labels, the buttons and
 * their tooltips, and finally strings cached in fields and a permission setup for one button. A
 * few captions depend on the application's minor type and country from OpusGlobal, and one item's
 * visibility depends on the active user and the main web service. Any exception ends the run at
 * the failing line and is only written to the trace output, so every control after that line keeps
 * its previous text.
 */
using Microsoft.VisualBasic.CompilerServices;
using Rallavik.BusinessLogic;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main;
using System;
using System.Diagnostics;
using System.Windows.Forms;
using FRes = OPUS.Main.Properties.Resources;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        /// <summary>
        /// Overrides the base form's Translate. It can run more than once, so every assignment
        /// overwrites whatever text a control held before, including text set by the designer.
        /// </summary>
        public override void Translate()
        {
            try
            {
                // The application header and the four footers are set by helper methods before any
                // menu caption. If one of these helpers throws, the catch below is reached at once
                // and no menu, label or button in this method is relabelled.
                this.SetAppHeader();
                this.SetDbFooter();
                this.SetUserFooter();
                this.SetTeamFooter();
                this.SetOfficeFooter();
                // From here the top-level menus and their items are captioned. Several resources
                // are reused on purpose for more than one item (for example ResText_SendSMS at two
                // places and OPUS_mnuAppointmentbookmenu_Text for four appointment-book items), so
                // changing one resource string changes every item that reads it.
                this.menuFile.Text = FRes.OPUS_menuFile_Text;
                this.mnuSelectEmployee.Text = FRes.OPUS_mnuSelectEmployee_Text;
                this.mnuUpdate.Text = FRes.OPUS_mnuUpdate_Text;
                this.mnuCloseOpenWindows.Text = FRes.OPUS_mnuCloseOpenWindows_Text;
                this.mnuLogOut.Text = FRes.OPUS_mnuLogOut_Text;
                this.mnuRegCard.Text = FRes.OPUS_mnuRegCard_Text;
                this.mnuDentalRecord1.Text = FRes.OPUS_mnuDentalRecordSetup_Text;
                this.mnuAppointmentBook1.Text = FRes.OPUS_mnuAppointmentbookmenu_Text;
                this.mnuExitOpus.Text = FRes.OPUS_mnuExitOpus_Text;
                this.mnuDBManager.Text = FRes.OPUS_mnuDBManager_Text;
                this.menuOptActiveOffice.Text = FRes.OPUS_menuOptActiveOffice_Text;
                this.mnuOfficeManager.Text = FRes.OPUS_mnuOfficeManager_Text;
                this.mnuPlannerAll.Text = FRes.OPUS_mnuPlannerAll_text;
                this.mnuPlannerOwn.Text = FRes.OPUS_mnuPlannerAll_text;
                this.mnuResources.Text = FRes.OPUS_mnuResourceSettings_Text;
                this.mnuUserManager.Text = FRes.OPUS_mnuUserManager_Text;
                this.userPKILoginListToolStripMenuItem.Text = FRes.OPUS_mnuUserPKILoginList_Text;
                this.mnuUserGroupManager.Text = FRes.OPUS_mnuUserGroupManager_Text;
                this.mnuLicense.Text = FRes.OPUS_mnuLicense_Text;
                // Archive, SMS, waiting list and notes items read shared ResText_ resources rather
                // than item-specific OPUS_ keys, so their wording matches the same terms used
                // elsewhere in the form.
                this.menuArchive.Text = FRes.ResText_Archive;
                this.mnuNewCard.Text = FRes.OPUS_mnuNewCard_Text;
                this.mnuSelectPatient.Text = FRes.OPUS_mnuSelectPatient_Text;
                this.mnuToday.Text = FRes.OPUS_mnuToday_Text;
                this.menuPatient.Text = FRes.OPUS_menuPatient_Text;
                this.mnuRecallData.Text = FRes.OPUS_mnuRecallData_Text;
                this.mnuSendSMS1.Text = FRes.ResText_SendSMS;
                this.mnuAppointments.Text = FRes.OPUS_mnuAppointments_Text;
                this.mnuPatientWaitingList.Text = FRes.ResText_WaitingList;
                this.mnuImpressionTrays.Text = FRes.OPUS_mnuImpressionTrays_Text;
                this.mnuLastCheckUps.Text = FRes.OPUS_mnuLastCheckUps_Text;
                this.mnuNotes.Text = FRes.ResText_Notes;
                this.mnuBatchPrint.Text = FRes.OPUS_mnuBatchPrint_Text;
                this.mnuNewPrint.Text = FRes.OPUS_mnuNewPrint_Text;
                this.mnuBusinessPassword.Text = FRes.OPUS_mnuBusinessPassword_Text;
                this.mnuDeletedPeriodonticsCharts.Text = FRes.OPUS_mnuDeletedPeriodonticsCharts_Text;
                this.mnuTextRecord.Text = FRes.OPUS_mnuTextRecord_Text;
                this.menuAccounting.Text = FRes.OPUS_menuAccounting_Text;
                this.mnuCashCardPayment.Text = FRes.OPUS_mnuCashCardPayment_Text;
                this.mnuCompletedTreatmentInvoicing.Text = FRes.OPUS_mnuCompletedTreatmentInvoicing_Text;
                this.mnuPlannedTreatmentInvoicing.Text = FRes.OPUS_mnuPlannedTreatmentInvoicing_Text;
                this.mnuInvoicePayment.Text = FRes.OPUS_mnuInvoicePayment_Text;
                this.menuAutomaticEntryOfPayments.Text = FRes.OPUS_menuAutomaticEntryOfPayments_Text;
                this.mnuReadFile.Text = FRes.OPUS_mnuReadFile_Text;
                this.mnuShowReports.Text = FRes.OPUS_mnuShowReports_Text;
                this.mnuTurnoverSurvey.Text = FRes.OPUS_mnuTurnoverSurvey_Text;
                this.mnuPaymentSurvey.Text = FRes.ResText_PaymentSurvey;
                this.mnuPaymentSurvey2.Text = FRes.ResText_PaymentSurvey2;
                this.mnuPayableSurvey.Text = FRes.OPUS_mnuPayableSurvey_Text;
                this.mnuPaymentTerminal.Text = FRes.OPUS_mnuPaymentTerminal_Text;
                this.mnuPopulationRegister.Text = FRes.OPUS_mnuPopulationRegister_Text;
                this.mnuPreblock.Text = FRes.OPUS_mnuPreblock_Text;
                this.mnuInitialBalance.Text = FRes.OPUS_mnuInitialBalance_Text;
                this.mnuCalculator.Text = FRes.OPUS_mnuCalculator_Text;
                this.mnuHCP.Text = FRes.OPUS_mnuHCP_Text;
                this.mnuInitialComp1.Text = FRes.OPUS_mnuInitialComp1_Text;
                this.mnuInitialComp2.Text = FRes.OPUS_mnuInitialComp2_Text;
                this.mnuInitialComp2008.Text = FRes.OPUS_mnuInitialComp2008_Text;
                this.mnuPartialInvoice.Text = FRes.OPUS_mnuPartialInvoice_Text;
                this.mnuTreatmentPeriod.Text = FRes.OPUS_mnuTreatmentPeriod_Text;
                this.mnuTreatmentPeriod2.Text = FRes.OPUS_mnuTreatmentPeriod_Text;
                this.mnuLakarIntASV6.Text = FRes.OPUS_mnuDoctorsCertificate_Text;
                this.mnuFKRecord.Text = FRes.OPUS_mnuFKRecord_Text;
                this.mnuFKRecord65.Text = FRes.OPUS_mnuFKRecord65_Text;
                this.menuPrint.Text = FRes.OPUS_menuPrint_Text;
                this.mnuPrescription.Text = FRes.OPUS_mnuPrescription_Text;
                // Visibility is set here, not only text. The item is hidden only when both
                // conditions hold: the active user's IsFMUser is true and the web service reports
                // that external service as filled in. A user with IsFMUser false always sees it.
                // Because || short-circuits, the web service is called only for users whose
                // IsFMUser is true, and an exception from that call would skip every assignment
                // below.
                this.mnuPrescription.Visible = !this._objGlobal.ActiveUser.IsFMUser || !this._objGlobal.MainWebService.HasExternalServiceForskrivningsmodulFilledIn();
                this.mnuE_prescription.Text = FRes.OPUS_mnuEPrescription_Text;
                // The e-prescription item is disabled and the examination-form item is hidden on
                // every call, regardless of the state the designer gave them.
                this.mnuE_prescription.Enabled = false;
                this.mnuExaminationForm.Visible = false;
                this.mnuCostEstimate.Text = FRes.OPUS_mnuCostEstimate_Text;
                this.mnuDentalRecord2.Text = FRes.OPUS_mnuDentalRecord2_Text;
                this.mnuPersDataActPrOut.Text = FRes.OPUS_mnuPersDataActPrOut_Text;
                this.mnuAppointmentCard.Text = FRes.OPUS_mnuAppointmentCard_Text;
                // For the University minor type the first health-declaration item and the
                // empty-declaration item get university-specific texts. The second item receives
                // the same resource in both branches. The same minor-type test is repeated for the
                // _cmdHealth caption and tooltip further down, so all three checks must change
                // together.
                if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.University)
                {
                    this.mnuHealthDeclaration1.Text = FRes.ResText_HealthDeclaration_University;
                    this.mnuHealthDeclaration2.Text = FRes.ResText_HealthDeclaration2;
                    this.mnuEmptyHealthDeclaration.Text = FRes.OPUS_mnuEmptyHealthDeclaration_Text_University;
                }
                else
                {
                    this.mnuHealthDeclaration1.Text = FRes.ResText_HealthDeclaration;
                    this.mnuHealthDeclaration2.Text = FRes.ResText_HealthDeclaration2;
                    this.mnuEmptyHealthDeclaration.Text = FRes.OPUS_mnuEmptyHealthDeclaration_Text;
                }
                this.mnuAppointmentBook2.Text = FRes.ResText_AppointmentBook;
                this.mnuInvoices.Text = FRes.OPUS_mnuInvoices_Text;
                this.mnuPrintScreen.Text = FRes.OPUS_mnuPrintScreen_Text;
                this.mnuPrintoutLabels.Text = FRes.OPUS_mnuPrintoutLabels_Text;
                this.menuReports.Text = FRes.OPUS_menuReports_Text;
                this.mnuArchiveList.Text = FRes.OPUS_mnuArchiveList_Text;
                this.menuWatchList.Text = FRes.ResText_WatchList;
                this.mnuWatchListAll.Text = FRes.OPUS_mnuWatchListAll_Text;
                this.mnuAbsenteeAppmnts.Text = FRes.OPUS_mnuAbsenteeAppmnts_Text;
                this.mnuCancelledAppmnts.Text = FRes.OPUS_mnuCancelledAppmnts_Text;
                this.mnuWatchListWaitingList.Text = FRes.ResText_WaitingList;
                this.mnuQCS.Text = FRes.OPUS_mnuQCS_Text;
                // This caption comes from the scheduler assembly's resource for the watch list's
                // planned checkbox and passes through Functions.GetRightText before use, so it is
                // not a plain FRes lookup.
                this.mnuPlannedTreatment.Text = Functions.GetRightText(OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkPlanned_Text);
                this.mnuDRStatistic.Text = FRes.OPUS_mnuDRStatistic_Text;
                this.mnuPatientStatistics.Text = FRes.OPUS_mnuPatientStatistics_Text;
                this.mnuPatientLoyalty.Text = FRes.OPUS_mnuPatientLoyalty_Text;
                this.mnuSubscription.Text = FRes.OPUS_mnuSubscription_Text;
                this.mnuChildrensDentalCare.Text = FRes.OPUS_mnuChildrensDentalCare_Text;
                this.mnuRecieptsInvoices.Text = FRes.OPUS_mnuRecieptsInvoices_Text;
                // The university variant of this caption is chosen only when both tests hold:
                // minor type University and country Norway. A university install in any other
                // country gets the standard text.
                if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.University && OpusGlobal.Instance().App.Country == OpusCountry.Norway)
                {
                    this.mnuRefEpi.Text = FRes.OPUS_mnuRefEpiUniversity_Text;
                }
                else
                {
                    this.mnuRefEpi.Text = FRes.OPUS_mnuRefEpi_Text;
                }
                this.mnuActivityEventLog.Text = FRes.OPUS_mnuActivityEventLog_Text;
                this.menuEmailList.Text = FRes.OPUS_menuEmailList_Text;
                this.mnuEmailSent.Text = FRes.OPUS_mnuSent_Text;
                this.menuSMSList.Text = FRes.OPUS_menuSMSList_Text;
                this.mnuSent.Text = FRes.OPUS_mnuSent_Text;
                this.mnuRecieved.Text = FRes.OPUS_mnuRecieved_Text;
                this.mnuTools.Text = FRes.OPUS_mnuTools_Text;
                this.mnuAutomaticRecall.Text = FRes.OPUS_mnuAutomaticRecall_Text;
                this.mnuSendSMS2.Text = FRes.ResText_SendSMS;
                this.mnuWordProcessor.Text = FRes.OPUS_mnuWordProcessor_Text;
                this.menuCorrection.Text = FRes.OPUS_menuCorrection_Text;
                this.mnuPatient.Text = FRes.OPUS_menuPatient_Text;
                this.menuImport.Text = FRes.OPUS_menuImport_Text;
                this.mnuPatientData1.Text = FRes.ResText_PatientData;
                this.menuExport.Text = FRes.OPUS_menuExport_Text;
                this.mnuPatientData2.Text = FRes.ResText_PatientData;
                this.mnuDentiGroup1.Text = FRes.OPUS_mnuDentiGroup_Text;
                // A fixed literal, not a resource, so this caption stays the same in every
                // language. The sibling item above gets a translatable resource.
                this.mnuDentiGroup2.Text = "DentiGroup";
                this.mnuDatabaseConnections.Text = FRes.OPUS_mnuDatabaseConnections_Text;
                this.mnuServiceFunctions.Text = FRes.OPUS_mnuSpecialOptions_Text;
                this.menuOptAllEmployees.Text = FRes.OPUS_menuOptAllEmployees_Text;
                this.mnuAllProvInfo.Text = FRes.ResText_PersonalInfo;
                this.mnuReportTexts.Text = FRes.OPUS_mnuReportTexts_Text;
                this.menuOptActiveEmployee.Text = FRes.OPUS_menuOptActiveEmployee_Text;
                this.mnuActiveProvInfo.Text = FRes.ResText_PersonalInfo;
                this.mnuActiveCompanyInfo.Text = FRes.OPUS_mnuActiveCompanyInfo_Text;
                this.mnuActiveOrgInfo.Text = FRes.OPUS_mnuActiveOrgInfo_Text;
                this.mnuSchema.Text = FRes.OPUS_mnuSchema_Text;
                this.menuOptActiveEnterprise.Text = FRes.OPUS_menuOptActiveEnterprise_Text;
                this.mnuActiveEnterpriseTreatmentGroups.Text = FRes.OPUS_mnuActiveEnterpriseTreatmentGroups_Text;
                this.menuThisWorkstation.Text = FRes.OPUS_menuThisWorkstation_Text;
                this.mnuGeneral.Text = FRes.OPUS_mnuGeneral_Text;
                this.mnuOptAppointmentBook.Text = FRes.OPUS_mnuAppointmentbookmenu_Text;
                this.mnuDigtalImgSoftw.Text = FRes.OPUS_mnuDigtalImgSoftw_Text;
                this.mnuAccountingSoftw.Text = FRes.OPUS_mnuAccountingSoftw_Text;
                this.mnuPrinterSetup.Text = FRes.OPUS_mnuPrinterSetup_Text;
                this.menuWindow.Text = FRes.OPUS_menuWindow_Text;
                this.mnuCascade.Text = FRes.OPUS_mnuCascade_Text;
                this.mnuTileHorizon.Text = FRes.OPUS_mnuTileHorizon_Text;
                this.mnuTileVertical.Text = FRes.OPUS_mnuTileVertical_Text;
                this.mnuArrangeIcons.Text = FRes.OPUS_mnuArrangeIcons_Text;
                // The internal menu and several status labels below read the shared
                // OPUS.UI.General resources instead of FRes, so their text follows that assembly's
                // translations.
                this.menuInternal.Text = OPUS.UI.General.Properties.Resources.ResText_Internal;
                this.LicenseProfile.Text = FRes.OPUS_LicenseProfile_Text;
                this.menuHelp.Text = FRes.OPUS_menuHelp_Text;
                this.mnuContents.Text = FRes.OPUS_mnuContents_Text;
                this.mnuSearch2.Text = FRes.OPUS_mnuSearch2_Text;
                this.mnuOpusDentalOnline.Text = FRes.OPUS_mnuOpusDentalOnline_Text;
                this.mnuTechnicalSupportOnline.Text = FRes.OPUS_mnuTechnicalSupportOnline_Text;
                this.mnuArrivalRegister.Text = FRes.OPUS_mnuArrivalRegister_Text;
                this.mnuArrivalRegister2.Text = FRes.OPUS_mnuArrivalRegister_Text;
                this.mnuClaimFK_FK65Plus_Patient.Text = FRes.OPUS_menuClaimFK_FK65Plus_Patient_Text;
                this.mnuReconciliation.Text = FRes.OPUS_menuReconciliation_Text;
                this.mnuReprintReconciliation.Text = FRes.OPUS_menuReprintReconciliation_Text;
                this.mnuAuthorizationAssignment.Text = FRes.OPUS_mnuAuthorizationAssignment_Text;
                this.mnuFBDOnline.Text = FRes.OPUS_mnuProteketOnline_Text;
                this.mnuAbout.Text = FRes.ResText_AboutOPUS;
                this.mnuAccountingSoftware.Text = FRes.OPUS_mnuAccountingSoftware_Text;
                this.mnuPredefinedRecordTexts.Text = FRes.OPUS_mnuPredefinedRecordTexts_Text;
                this.mnuPricelist.Text = FRes.OPUS_mnuPricelist_Text;
                this.mnuTreatmentList.Text = FRes.OPUS_mnuTreatmentList_Text;
                this.mnuHourlyRates.Text = FRes.OPUS_mnuHourlyRates_Text;
                this.mnuSocialSecurityClaimRate.Text = FRes.OPUS_mnuSocialSecurityClaimRate_Text;
                this.mnuSchools.Text = FRes.OPUS_mnuSchools_Text;
                this.mnuAppointmentBookTexts.Text = FRes.OPUS_mnuAppointmentBookTexts_Text;
                this.mnuPatientCategories.Text = FRes.OPUS_mnuPatientCategories_Text;
                this.mnuDiscountGroups.Text = FRes.OPUS_mnuDiscountGroups_Text;
                this.mnuPatientMedicines.Text = FRes.OPUS_mnuPatientMedicines_Text;
                this.mnuPrescriptionLists.Text = FRes.OPUS_mnuPrescriptionLists_Text;
                this.mnuPrescriptionListsOwn.Text = FRes.OPUS_mnuPrescriptionLists_Text;
                this.mnuRegisterCardFK.Text = FRes.OPUS_mnuRegisterCardFK_Text;
                // The 65+ variant is built by appending a fixed suffix to the same resource as the
                // item above. For example, a translated base text "Register card X" becomes
                // "Register card X 65+". The suffix is not localized.
                this.mnuRegisterCardFK65.Text = FRes.OPUS_mnuRegisterCardFK_Text + " 65+";
                this.mnuActivityAuditing.Text = FRes.OPUS_mnuActivityAuditing_Text;
                this.mnuDentalRecordSetup.Text = FRes.OPUS_mnuDentalRecordSetup_Text;
                this.mnuPaymentTerms.Text = FRes.OPUS_mnuPaymentTerms_Text;
                this.mnuArchiveSetup.Text = FRes.OPUS_mnuArchiveSetup_Text;
                this.mnuEmployeePassword.Text = FRes.OPUS_mnuEmployeePassword_Text;
                this.mnuSMSInfo.Text = FRes.OPUS_mnuSMSInfo_Text;
                this.mnuSMSSetting.Text = FRes.OPUS_mnuSMSTexts_Text;
                this.mnuSMSMultipleAppointments.Text = FRes.OPUS_mnuSMSMultipleAppointments_Text;
                this.mnuMaterials.Text = FRes.Opus_Mnu_Materials;
                this.mnuStatistics.Text = FRes.OPUS_mnuStatistics_Text;
                this.mnuWaitingListStatistics.Text = FRes.OPUS_mnuWaitingListStatistics_Text;
                this.mnuOralHealth.Text = FRes.OPUS_mnuOralHealth_Text;
                this.mnuAppointmentStatistics.Text = FRes.OPUS_mnuAppointmentStatistics_Text;
                this.mnuPredefinedBookings.Text = FRes.OPUS_mnuPredefinedBookings;
                this.mnuBookingCategory.Text = FRes.OPUS_mnuBookingCategory;
                // Fetches the same key for the invariant culture, which makes the resource manager
                // return the neutral (fallback) resource text and not the current UI language.
                string Value = FRes.ResourceManager.GetString("OPUS_mnuChangeLanguage", new System.Globalization.CultureInfo(""));
                // When the current-language text differs from the neutral one, both are shown. For
                // example, a current text "A" and a neutral text "B" give the caption "A (B)".
                // When they are equal, for instance because no translation exists for the current
                // culture, the plain text is used so the word is not repeated.
                if (Value != FRes.OPUS_mnuChangeLanguage)
                {
                    this.mnuChangeLanguage.Text = string.Format("{0} ({1})", FRes.OPUS_mnuChangeLanguage, Value);
                }
                else
                {
                    this.mnuChangeLanguage.Text = FRes.OPUS_mnuChangeLanguage;
                }
                this.menuOptAllEmployeesAppointmentbook.Text = FRes.OPUS_mnuAppointmentbookmenu_Text;
                this.menuOptActiveEmployeeAppointmentbook.Text = FRes.OPUS_mnuAppointmentbookmenu_Text;
                this.mnuAuthoritySystem.Text = FRes.OPUS_mnuAuthoritySystem_Text;
                this.mnuPlannerEmployee.Text = FRes.OPUS_mnuPlannerEmployee_Text;
                this.mnuOpusEconomy.Text = FRes.OPUS_mnuOpusEconomy_Text;
                this.mnuRemoteHelpBeyondTrust.Text = FRes.frmOpus_mnuRemoteHelpBeyondTrust;
                this.mnuAnnouncement.Text = FRes.OPUS_mnuAnnouncement_Text;
                this.mnuEmailSettings.Text = FRes.frmOpus_mnuEmailsettings;
                this.mnuRecallSettingsToolStripMenuItem.Text = FRes.frmOpus_mnuRecallSettings_Text;
                this.recallSettingsToolStripMenuItem.Text = FRes.frmOpus_mnuRecallSettings_Text;
                this.mnuExternalServicesBusiness.Text = FRes.OPUS_mnuExternalServices_Text;
                this.mnuExternalServicesDatabase.Text = FRes.OPUS_mnuExternalServices_Text;
                this.mnuExternalServicesThisProvider.Text = FRes.OPUS_mnuExternalServices_Text;
                this.mnuPatientLockDentalRecord.Text = FRes.frmOpus_mnuLockPatientRecord;
                this.mnuEditTemplates.Text = FRes.frmOpus_mnuEditTemplates;
                this.mnuPivotReports.Text = FRes.frmOpus_mnuPivotReports;
                this.mnuCreateEprescription.Text = FRes.frmOpus_mnuCreateEprescription;
                this.mnuViewEPrescriptionHistory.Text = FRes.frmOpus_mnuViewEPrescriptionHistory;
                this.mnuAlveniaStatusSearch.Text = FRes.frmOpus_mnuAlveniaStatusSearch;
                this.mnuAlveniaPatientStatus.Text = FRes.frmOpus_mnuAlveniaPatientStatus;
                this.mnuAlveniaTreatmentGroups.Text = FRes.frmOpus_mnuAlveniaTreatmentGroups;
                this.mnuAlveniaNewEmployee.Text = FRes.frmOpus_mnuAlveniaNewEmployee;
                this.mnuPatientBalanceReport.Text = FRes.frmOpus_mnuPatientBalanceReport;
                this.mnuPrintoutTextsPerBusiness.Text = FRes.OPUS_mnuReportTexts_Text;
                this.mnuDeviationStatistics.Text = FRes.OPUS_mnuDeviationStatistics_Text;
                this.mnuBusinessDimensions.Text = FRes.frmOpus_mnuBusinessDimensions;
                // Status-bar labels follow. A colon is appended in code, not stored in the
                // resource, so the translated words must not end with their own colon.
                this.lblPatient.Text = FRes.OPUS_lblPatient_Text;
                this.lblActiveUser.Text = OPUS.UI.General.Properties.Resources.ResText_User + ":";
                // The active-user label's tooltip is cleared on every call.
                this.lblActiveUser.ToolTipText = "";
                this.lblActiveTeam.Text = OPUS.UI.General.Properties.Resources.ResText_Team + ":";
                this.lblActiveOffice.Text = OPUS.UI.General.Properties.Resources.ResText_Office + ":";
                this.mnuNhnforkeregSettings.Text = FRes.OPUS_mnuNhnfolkeregSettings_Text;
                // Toolbar button captions follow. The health button uses the same University
                // minor-type test as the health-declaration menu items above.
                this._cmdPatient.Text = FRes.OPUS_cmdPatient_Text;
                if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.University)
                {
                    this._cmdHealth.Text = FRes.ResText_Health_University;
                }
                else
                {
                    this._cmdHealth.Text = FRes.ResText_Health;
                }
                this._cmdRecord.Text = FRes.ResText_Record;
                this._cmdAppointmentBook.Text = FRes.OPUS_cmdAppointmentBook_Text;
                this._cmdArchive.Text = OPUS.UI.General.Properties.Resources.ResText_Search;
                this._cmdTodays.Text = FRes.OPUS_cmdTodays_Text;
                this._cmdRecall.Text = FRes.OPUS_cmdRecall_Text;
                this._cmdAppointments.Text = FRes.OPUS_cmdAppointments_Text;
                this._cmdCash.Text = FRes.OPUS_cmdCash_Text;
                this._cmdCard.Text = FRes.OPUS_cmdCard_Text;
                this._cmdInvoice.Text = FRes.OPUS_cmdInvoice_Text;
                this._cmdPayment.Text = FRes.OPUS_cmdPayment_Text;
                this._cmdUpdate.Text = FRes.OPUS_cmdUpdate_Text;
                this.cmdNBDeceased.Text = FRes.OPUS_cmdNBDeceased_Text;
                this.cmdNBCust.Text = FRes.OPUS_cmdNBCust_Text;
                this.cmdNBAnaesthesiaWanted.Text = FRes.OPUS_cmdNBAnaesthesiaWanted_Text;
                this.cmdNBNote.Text = FRes.OPUS_cmdNBNote_Text;
                this.cmdNBTextRecord.Text = FRes.OPUS_cmdNBTextRecord_Text;
                // The business button's caption and its tooltip (set further down) come from one
                // resource string. The caption passes through Functions.GetLeftText and the
                // tooltip through Functions.GetRightText, so that resource must be in the form
                // both helpers expect.
                this.cmdBusiness.Text = Functions.GetLeftText(FRes.OPUS_cmdBusiness_Text);
                this._cmdALVENIASearch.Text = FRes.OPUS_cmdALVENIASearch_Text;
                this._cmdALVENIAStatus.Text = FRes.OPUS_cmdALVENIAStatus_Text;
                this._cmdMessageCentral.Text = FRes.OPUS_cmdMessageCentral_Text;
                this._cmdFMNotifications.Text = FRes.OPUS_cmdFMNotifications_Text;
                this._cmdSFMNotifications.Text = FRes.OPUS_cmdSFMNotifications_Text;
                this.cmdNoToOfferedCare.Text = FRes.OPUS_cmdNoToOfferedCare_Text;
                this.cmdTHInsurance.Text = FRes.OPUS_cmdTHInsurance_Text;
                // Button tooltips reuse the resources of the matching menu items, so a button and
                // its menu item show the same wording for the same action.
                this.toolTip.SetToolTip(this._cmdPatient, FRes.OPUS_mnuRegCard_Text);
                if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.University)
                {
                    this.toolTip.SetToolTip(this._cmdHealth, FRes.ResText_HealthDeclaration_University);
                }
                else
                {
                    this.toolTip.SetToolTip(this._cmdHealth, FRes.ResText_HealthDeclaration);
                }
                this.toolTip.SetToolTip(this._cmdRecord, FRes.ResText_DentalRecord);
                this.toolTip.SetToolTip(this._cmdAppointmentBook, FRes.ResText_AppointmentBook);
                this.toolTip.SetToolTip(this._cmdArchive, FRes.OPUS_mnuSelectPatient_Text);
                this.toolTip.SetToolTip(this._cmdTodays, FRes.OPUS_mnuToday_Text);
                this.toolTip.SetToolTip(this._cmdRecall, FRes.OPUS_mnuRecallData_Text);
                this.toolTip.SetToolTip(this._cmdAppointments, FRes.OPUS_mnuAppointments_Text);
                this.toolTip.SetToolTip(this._cmdCash, FRes.OPUS_mnuCashPayment_Text);
                this.toolTip.SetToolTip(this._cmdCard, FRes.OPUS_mnuCardPayment_Text);
                this.toolTip.SetToolTip(this._cmdInvoice, FRes.OPUS_mnuCompletedTreatmentInvoicing_Text);
                this.toolTip.SetToolTip(this._cmdPayment, FRes.OPUS_mnuInvoicePayment_Text);
                this.toolTip.SetToolTip(this._cmdUpdate, FRes.OPUS_mnuUpdate_Text);
                // Called with two zero arguments each time the texts are refreshed, after the
                // other buttons have their captions.
                this.SetFMNotificationsButton(0, 0);
                // Builds a sample employee number for the employee combo's tooltip by left-padding
                // "1" with zeros to _empNoDigits characters. For example, _empNoDigits = 3 gives
                // "001" and _empNoDigits = 1 or 0 gives "1". The result fills {0} in the format
                // resource. A negative _empNoDigits makes PadLeft throw, and the catch then skips
                // everything below. A format resource that refers to {1} would throw
                // FormatException.
                string text = string.Format(FRes.OPUS_cboEmployee_ToolTip, Conversions.ToString(1).PadLeft(_empNoDigits, Conversions.ToChar("0")));
                this.toolTip.SetToolTip(this.cboEmployee, text);
                this.toolTip.SetToolTip(this.cmdBusiness, Functions.GetRightText(FRes.OPUS_cmdBusiness_Text));
                // These strings are cached in fields rather than read from resources when they are
                // used. They therefore keep the culture that was current when Translate last ran,
                // and they are refreshed only by calling Translate again.
                this._resAll = OPUS.UI.General.Properties.Resources.ResText_All_;
                this._resNone = OPUS.UI.General.Properties.Resources.ResText_None_;
                this._resOffice = OPUS.UI.General.Properties.Resources.ResText_Office;
                this._resUser = OPUS.UI.General.Properties.Resources.ResText_User;
                // The resource stores line breaks as the two characters backslash and n. Replace
                // turns each pair into a real newline, so "Line1\nLine2" becomes two lines when
                // shown.
                this._resNSBInformation = FRes.OPUS_msgNSBInfo_Text.Replace("\\n", "\n");
                this.mnuPredefinedMacros.Text = FRes.OPUS_mnuMacro_Text;
                // The _cmdEconomy button is captioned and tooltipped with word-processor
                // resources.
                this._cmdEconomy.Text = FRes.OPUS_cmdWord_Text;
                this.toolTip.SetToolTip(this._cmdEconomy, FRes.OPUS_mnuWordProcessor_Text);
                // The permission provider ties this button to the WordProcessor entity with the
                // New permission, and SetState(true) is applied. Running this on every Translate
                // call re-registers the same settings each time.
                this.permissionProvider.SetEntity(this._cmdEconomy, Entity.WordProcessor);
                this.permissionProvider.SetPermission(this._cmdEconomy, Permission.New);
                this.permissionProvider.SetState(this._cmdEconomy, true);
                // The remaining menu captions are plain resource lookups with no conditions. They
                // are still inside the try block, so an exception earlier in the method leaves
                // these items with their earlier text.
                this.mnuInsuranceSettlement.Text = FRes.mnuInsuranceSettlement_Text;
                this.mnuALVENIA.Text = FRes.mnuALVENIA_Text;
                this.mnuGradientGUI.Text = FRes.frmOpus_mnuGradientTheme;
                this.mnuBookingModelList.Text = FRes.mnuBookingModelList_Text;
                this.mnuPreblockModelList.Text = FRes.mnuPreblockModelList_Text;
                this.mnuEreceptNorwayStartPatient.Text = FRes.OPUS_mnuEreceptNorwayStartPatient;
                this.mnuEreceptNorwayStopPatient.Text = FRes.OPUS_mnuEreceptNorwayStopPatient;
                this.mnuEreceptNorwayPresInUse.Text = FRes.OPUS_mnuEreceptNorwayPresInUse;
                this.mnuEreceptNorwayStartInbox.Text = FRes.OPUS_mnuEreceptNorwayStartInbox;
                this.mnuDistrict.Text = FRes.OPUS_mnuDistrict;
                this.mnuPerioStatistics.Text = FRes.mnuPerioStatistics;
                this.mnuChildAllowanceReport.Text = FRes.mnuChildAllowanceReport;
                this.mnuEconomicSchedularStatistics.Text = FRes.mnuEconomicSchedularStatistics;
                this.mnuListOfPriceLists.Text = FRes.frmOpus_mnuListOfPriceLists;
                // Dental-record, radiographic and portal related items follow. They use frmOpus_
                // prefixed keys like several items above.
                this.mnuHealthID.Text = FRes.frmOpus_mnuHealthID;
                this.mnuDentalRecordSettings.Text = FRes.frmOpus_mnuDentalRecordSettings;
                this.mnuAccessionNumber.Text = FRes.frmOpus_mnuAccessionNumber;
                this.mnuRadiographicExamType.Text = FRes.frmOpus_mnuRadiographicExamType;
                this.mnuRadiographicLocation.Text = FRes.frmOpus_mnuRadiographicLocation;
                this.mnuSFMEnterprisePortal.Text = FRes.frmOpus_mnuSFMEnterprisePortal;
                this.mnuSFMHealthcarePortal.Text = FRes.frmOpus_mnuSFMHealthcarePortal;
                this.mnuSfmSync.Text = FRes.frmOpus_mnuSfmSync;
                this.mnuSfmResetPin.Text = FRes.frmOpus_mnuSfmResetPin;
            }
            catch (Exception ex)
            {
                // Only the exception message is written, with no stack trace and no rethrow. The
                // output reaches only the configured trace listeners, so the form stays partly
                // translated without any visible sign to the user.
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }
    }
}
