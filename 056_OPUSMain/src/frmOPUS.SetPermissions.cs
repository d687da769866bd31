/*
 * Ties the main window's toolbar commands and menu items to the access-control scheme. For most
 * controls it tells permissionProvider three things: which Entity the control belongs to, which
 * Permission level it needs, and a state flag of true. A few controls are instead switched
 * directly through Enabled. These are decided by the active user's anonymized-timebook flag, by a
 * combined announcement check against _objGlobal.Permission, or by the application's minor type
 * and country. Everything runs in SetPermissions, which ends by calling UpdateDynamicPermissions
 * for menu items that are not fixed fields. Some controls are given values more than once, so the
 * order of statements matters when one is changed.
 */
namespace OPUS.Main
{
    using OPUS.Global;
    
    
    public sealed partial class frmOPUS : OPUS.UI.General.frmBase
    {
        /// <summary>
        ///  Sets all the permission switches
        /// </summary>
        private void SetPermissions()
  {
            // Users with an anonymized timebook get five menus (archive, patient, accounting,
            // print and reports) and the today command switched off directly through Enabled,
            // bypassing the provider. _objGlobal.ActiveUser must be assigned before this method
            // runs, because a null user makes this property access throw.
            if (_objGlobal.ActiveUser.AnonymizedTimebook)
    {
                menuArchive.Enabled = false;
                menuPatient.Enabled = false;
                menuAccounting.Enabled = false;
                menuPrint.Enabled = false;
                menuReports.Enabled = false;
                // In this branch _cmdTodays is only disabled and never given an entity or
                // permission, and mnuToday is not touched at all.
                _cmdTodays.Enabled = false;
            }
    else
    {
                // Users without an anonymized timebook get the today command and the today menu
                // item registered against Appointment with View. Both entry points use the same
                // requirement, so the button and the menu item follow one grant.
                permissionProvider.SetEntity(_cmdTodays, Entity.Appointment);
                permissionProvider.SetPermission(_cmdTodays, Permission.View);
                permissionProvider.SetState(_cmdTodays, true);
                permissionProvider.SetEntity(mnuToday, Entity.Appointment);
                permissionProvider.SetPermission(mnuToday, Permission.View);
                permissionProvider.SetState(mnuToday, true);
                
            }

            //tasks
            permissionProvider.SetEntity(_cmdPatient, Entity.Patient);
            // Each registration from here on follows a three-call pattern. SetEntity names the
            // guarded data, SetPermission the level required, and SetState passes true. The
            // patient command and the registration card both need Read on Patient.
            permissionProvider.SetPermission(_cmdPatient, Permission.Read);
            permissionProvider.SetState(_cmdPatient, true);
            permissionProvider.SetEntity(mnuRegCard, Entity.Patient);
            permissionProvider.SetPermission(mnuRegCard, Permission.Read);
            permissionProvider.SetState(mnuRegCard, true);
            permissionProvider.SetEntity(mnuNewCard, Entity.Patient);
            // Creating a new card asks for Edit on Patient rather than Read, so a user who may
            // open existing cards can still be refused this item.
            permissionProvider.SetPermission(mnuNewCard, Permission.Edit);
            permissionProvider.SetState(mnuNewCard, true);
            // The note command and the notes menu item share the NotBeforeText entity at Read,
            // keeping the toolbar and menu entry points in step.
            permissionProvider.SetEntity(cmdNBNote, Entity.NotBeforeText);
            permissionProvider.SetPermission(cmdNBNote, Permission.Read);
            permissionProvider.SetState(cmdNBNote, true);
            permissionProvider.SetEntity(mnuNotes, Entity.NotBeforeText);
            permissionProvider.SetPermission(mnuNotes, Permission.Read);
            permissionProvider.SetState(mnuNotes, true);
            // The patient waiting-list item needs Read on PatientWaitingList. The watch-list
            // waiting-list item further down uses the same entity and level, so one grant covers
            // both.
            permissionProvider.SetEntity(mnuPatientWaitingList, Entity.PatientWaitingList);
            permissionProvider.SetPermission(mnuPatientWaitingList, Permission.Read);
            permissionProvider.SetState(mnuPatientWaitingList, true);
            // Prescription items are gated on Print rather than Read or View.
            permissionProvider.SetEntity(mnuPrescription, Entity.Prescription);
            permissionProvider.SetPermission(mnuPrescription, Permission.Print);
            permissionProvider.SetState(mnuPrescription, true);
            // The electronic prescription item uses its own e_Prescription entity, also at Print.
            // It can therefore be granted or withheld independently of the ordinary prescription
            // item.
            permissionProvider.SetEntity(this.mnuE_prescription, Entity.e_Prescription);
            permissionProvider.SetPermission(this.mnuE_prescription, Permission.Print);
            permissionProvider.SetState(this.mnuE_prescription, true);
            // Sending SMS from this menu needs View on the SMS entity.
            permissionProvider.SetEntity(this.mnuSendSMS1, Entity.SMS);
            permissionProvider.SetPermission(this.mnuSendSMS1, Permission.View);
            permissionProvider.SetState(this.mnuSendSMS1, true);

            // Patient data is split across two entities. The first patient-data item and the
            // population register need View on PatientPublic. The second patient-data item and
            // mnuDentiGroup1 need View on PatientPrivate.
            permissionProvider.SetEntity(mnuPatientData1, Entity.PatientPublic);
            permissionProvider.SetPermission(mnuPatientData1, Permission.View);
            permissionProvider.SetState(mnuPatientData1, true);
            permissionProvider.SetEntity(mnuPatientData2, Entity.PatientPrivate);
            permissionProvider.SetPermission(mnuPatientData2, Permission.View);
            permissionProvider.SetState(mnuPatientData2, true);
            permissionProvider.SetEntity(mnuDentiGroup1, Entity.PatientPrivate);
            permissionProvider.SetPermission(mnuDentiGroup1, Permission.View);
            permissionProvider.SetState(mnuDentiGroup1, true);
            permissionProvider.SetEntity(mnuPopulationRegister, Entity.PatientPublic);
            permissionProvider.SetPermission(mnuPopulationRegister, Permission.View);
            permissionProvider.SetState(mnuPopulationRegister, true);
            // Locking a dental record is guarded by its own LockingDR entity at View, separate
            // from reading the record itself.
            permissionProvider.SetEntity(mnuPatientLockDentalRecord, Entity.LockingDR);
            permissionProvider.SetPermission(mnuPatientLockDentalRecord, Permission.View);
            permissionProvider.SetState(mnuPatientLockDentalRecord, true);
            // The health command and the first health-declaration item share HealthDeclaration at
            // Read. The second item uses the separate HealthDeclarationForms entity, also at Read.
            permissionProvider.SetEntity(_cmdHealth, Entity.HealthDeclaration);
            permissionProvider.SetPermission(_cmdHealth, Permission.Read);
            permissionProvider.SetState(_cmdHealth, true);
            permissionProvider.SetEntity(mnuHealthDeclaration1, Entity.HealthDeclaration);
            permissionProvider.SetPermission(mnuHealthDeclaration1, Permission.Read);
            permissionProvider.SetState(mnuHealthDeclaration1, true);
            permissionProvider.SetEntity(mnuHealthDeclaration2, Entity.HealthDeclarationForms);
            permissionProvider.SetPermission(mnuHealthDeclaration2, Permission.Read);
            permissionProvider.SetState(mnuHealthDeclaration2, true);
            // The record command and first dental-record item share DentalRecord at Read. The
            // second item points at DentalRecordDrawing and asks only for View.
            permissionProvider.SetEntity(_cmdRecord, Entity.DentalRecord);
            permissionProvider.SetPermission(_cmdRecord, Permission.Read);
            permissionProvider.SetState(_cmdRecord, true);
            permissionProvider.SetEntity(mnuDentalRecord1, Entity.DentalRecord);
            permissionProvider.SetPermission(mnuDentalRecord1, Permission.Read);
            permissionProvider.SetState(mnuDentalRecord1, true);
            permissionProvider.SetEntity(mnuDentalRecord2, Entity.DentalRecordDrawing);
            permissionProvider.SetPermission(mnuDentalRecord2, Permission.View);
            permissionProvider.SetState(mnuDentalRecord2, true);

            // The impression-trays item is tied to the ImportTrayDoc entity at Read.
            permissionProvider.SetEntity(this.mnuImpressionTrays, Entity.ImportTrayDoc);
            permissionProvider.SetPermission(this.mnuImpressionTrays, Permission.Read);
            permissionProvider.SetState(this.mnuImpressionTrays, true);

            // The personal-data printout item needs View on PersonalDataUpdate.
            permissionProvider.SetEntity(this.mnuPersDataActPrOut, Entity.PersonalDataUpdate);
            permissionProvider.SetPermission(this.mnuPersDataActPrOut, Permission.View);
            permissionProvider.SetState(this.mnuPersDataActPrOut, true);

            // The appointment-book command and first appointment-book item need Read on TimeBook.
            // The appointments command and menu item below use the same entity and level.
            permissionProvider.SetEntity(_cmdAppointmentBook, Entity.TimeBook);
            permissionProvider.SetPermission(_cmdAppointmentBook, Permission.Read);
            permissionProvider.SetState(_cmdAppointmentBook, true);
            permissionProvider.SetEntity(mnuAppointmentBook1, Entity.TimeBook);
            permissionProvider.SetPermission(mnuAppointmentBook1, Permission.Read);
            permissionProvider.SetState(mnuAppointmentBook1, true);
            permissionProvider.SetEntity(mnuWatchListWaitingList, Entity.PatientWaitingList);
            permissionProvider.SetPermission(mnuWatchListWaitingList, Permission.Read);
            permissionProvider.SetState(mnuWatchListWaitingList, true);
            // The pre-block item is guarded by PreBlockCreate, but only Read is asked for here.
            permissionProvider.SetEntity(mnuPreblock, Entity.PreBlockCreate);
            permissionProvider.SetPermission(mnuPreblock, Permission.Read);
            permissionProvider.SetState(mnuPreblock, true);
            // The planner has two levels on TimePlan: the all-planner item needs Create and the
            // own-planner item needs Write, so each can be granted separately.
            permissionProvider.SetEntity(mnuPlannerAll, Entity.TimePlan);
            permissionProvider.SetPermission(mnuPlannerAll, Permission.Create);
            permissionProvider.SetState(mnuPlannerAll, true);
            permissionProvider.SetEntity(mnuPlannerOwn, Entity.TimePlan);
            permissionProvider.SetPermission(mnuPlannerOwn, Permission.Write);
            permissionProvider.SetState(mnuPlannerOwn, true);
            // Appointment-book texts need Write on ATBookText.
            permissionProvider.SetEntity(mnuAppointmentBookTexts, Entity.ATBookText);
            permissionProvider.SetPermission(mnuAppointmentBookTexts, Permission.Write);
            permissionProvider.SetState(mnuAppointmentBookTexts, true);
            // The appointment-card item gets an entity and a state, but no SetPermission call is
            // made for it in this method.
            permissionProvider.SetEntity(mnuAppointmentCard, Entity.AppointmentCard);
            permissionProvider.SetState(mnuAppointmentCard, true);
            // Predefined bookings use the TimeBookShort entity at Read.
            permissionProvider.SetEntity(mnuPredefinedBookings, Entity.TimeBookShort);
            permissionProvider.SetPermission(mnuPredefinedBookings, Permission.Read);
            permissionProvider.SetState(mnuPredefinedBookings, true);

            // Booking categories need View on AppointmentCategory.
            permissionProvider.SetEntity(mnuBookingCategory, Entity.AppointmentCategory);
            permissionProvider.SetPermission(mnuBookingCategory, Permission.View);
            permissionProvider.SetState(mnuBookingCategory, true);            

            // The archive command needs Write on Archive, a higher level than the Read used by
            // most patient items above.
            permissionProvider.SetEntity(_cmdArchive, Entity.Archive);
            permissionProvider.SetPermission(_cmdArchive, Permission.Write);
            permissionProvider.SetState(_cmdArchive, true);
            // mnuSelectPatient receives only a state flag, with no entity or permission given in
            // this method.
            permissionProvider.SetState(mnuSelectPatient, true);

            // The recall command and the recall data item share Read on Recall.
            permissionProvider.SetEntity(_cmdRecall, Entity.Recall);
            permissionProvider.SetPermission(_cmdRecall, Permission.Read);
            permissionProvider.SetState(_cmdRecall, true);
            permissionProvider.SetEntity(mnuRecallData, Entity.Recall);
            permissionProvider.SetPermission(mnuRecallData, Permission.Read);
            permissionProvider.SetState(mnuRecallData, true);
            // The appointments command and menu item reuse TimeBook at Read, matching the
            // appointment-book command and menu item.
            permissionProvider.SetEntity(_cmdAppointments, Entity.TimeBook);
            permissionProvider.SetPermission(_cmdAppointments, Permission.Read);
            permissionProvider.SetState(_cmdAppointments, true);
            permissionProvider.SetEntity(mnuAppointments, Entity.TimeBook);
            permissionProvider.SetPermission(mnuAppointments, Permission.Read);
            permissionProvider.SetState(mnuAppointments, true);

            // The cash command, the card command and the combined cash/card payment item all
            // require Write on Cash, so one grant covers all three.
            permissionProvider.SetEntity(_cmdCash, Entity.Cash);
            permissionProvider.SetPermission(_cmdCash, Permission.Write);
            permissionProvider.SetState(_cmdCash, true);
            permissionProvider.SetEntity(_cmdCard, Entity.Cash);
            permissionProvider.SetPermission(_cmdCard, Permission.Write);
            permissionProvider.SetState(_cmdCard, true);
            permissionProvider.SetEntity(mnuCashCardPayment, Entity.Cash);
            permissionProvider.SetPermission(mnuCashCardPayment, Permission.Write);
            permissionProvider.SetState(mnuCashCardPayment, true);

            // The invoice command and completed-treatment invoicing share Write on Invoice.
            // Planned-treatment invoicing below uses the same pair.
            permissionProvider.SetEntity(_cmdInvoice, Entity.Invoice);
            permissionProvider.SetPermission(_cmdInvoice, Permission.Write);
            permissionProvider.SetState(_cmdInvoice, true);
            permissionProvider.SetEntity(mnuCompletedTreatmentInvoicing, Entity.Invoice);
            permissionProvider.SetPermission(mnuCompletedTreatmentInvoicing, Permission.Write);
            permissionProvider.SetState(mnuCompletedTreatmentInvoicing, true);

            // Payment of invoices is guarded by InvoicePayment at Write, separate from creating
            // invoices.
            permissionProvider.SetEntity(_cmdPayment, Entity.InvoicePayment);
            permissionProvider.SetPermission(_cmdPayment, Permission.Write);
            permissionProvider.SetState(_cmdPayment, true);
            permissionProvider.SetEntity(mnuInvoicePayment, Entity.InvoicePayment);
            permissionProvider.SetPermission(mnuInvoicePayment, Permission.Write);
            permissionProvider.SetState(mnuInvoicePayment, true);
            // _cmdEconomy receives only a state flag. mnuOpusEconomy gets its state both before
            // and after its entity and View permission are set, and both times the value is true.
            permissionProvider.SetState(_cmdEconomy, true);
            permissionProvider.SetState(mnuOpusEconomy, true);
            permissionProvider.SetEntity(mnuOpusEconomy, Entity.Economy);
            permissionProvider.SetPermission(mnuOpusEconomy, Permission.View);
            permissionProvider.SetState(mnuOpusEconomy, true);

            // Planned-treatment invoicing needs the same Write on Invoice as the invoice command.
            permissionProvider.SetEntity(mnuPlannedTreatmentInvoicing, Entity.Invoice);
            permissionProvider.SetPermission(mnuPlannedTreatmentInvoicing, Permission.Write);
            permissionProvider.SetState(mnuPlannedTreatmentInvoicing, true);

            // Reading a payment file needs Write on AutoPayment.
            permissionProvider.SetEntity(mnuReadFile, Entity.AutoPayment);
            permissionProvider.SetPermission(mnuReadFile, Permission.Write);
            permissionProvider.SetState(mnuReadFile, true);

            // The opening-balance item needs View on InvoiceOpeningBalance.
            permissionProvider.SetEntity(mnuInitialBalance, Entity.InvoiceOpeningBalance);
            permissionProvider.SetPermission(mnuInitialBalance, Permission.View);
            permissionProvider.SetState(mnuInitialBalance, true);

            // The show-reports item needs View on ShowReports.
            permissionProvider.SetEntity(mnuShowReports, Entity.ShowReports);
            permissionProvider.SetPermission(mnuShowReports, Permission.View);
            permissionProvider.SetState(mnuShowReports, true);
            // mnuReportTexts only gets its state here. Its entity and permission are decided near
            // the end of the method by the application-type and country check.
            permissionProvider.SetState(mnuReportTexts, true);
            // The receipts/invoices item gets an entity and a state, but no permission level in
            // this method.
            permissionProvider.SetEntity(mnuRecieptsInvoices, Entity.FormReceipt);
            permissionProvider.SetState(mnuRecieptsInvoices, true);
            // Reconciliation is tied to TransactionReport at View.
            permissionProvider.SetEntity(mnuReconciliation, Entity.TransactionReport);
            permissionProvider.SetPermission(mnuReconciliation, Permission.View);
            permissionProvider.SetState(mnuReconciliation, true);
            // Organisation items each map to their own entity. Clinic info and provider info need
            // Read, and the office manager needs Read on Business. The active-office,
            // all-employees and active-employee options need View.
            permissionProvider.SetEntity(mnuActiveOrgInfo, Entity.Clinic);
            permissionProvider.SetPermission(mnuActiveOrgInfo, Permission.Read);
            permissionProvider.SetState(mnuActiveOrgInfo, true);
            permissionProvider.SetEntity(mnuOfficeManager, Entity.Business);
            permissionProvider.SetPermission(mnuOfficeManager, Permission.Read);
            permissionProvider.SetState(mnuOfficeManager, true);
            permissionProvider.SetEntity(menuOptActiveOffice, Entity.Organization);
            permissionProvider.SetPermission(menuOptActiveOffice, Permission.View);
            permissionProvider.SetState(menuOptActiveOffice, true);
            permissionProvider.SetEntity(menuOptAllEmployees, Entity.EmployeeOtherOffices);
            permissionProvider.SetPermission(menuOptAllEmployees, Permission.View);
            permissionProvider.SetState(menuOptAllEmployees, true);
            permissionProvider.SetEntity(menuOptActiveEmployee, Entity.BusinessEmployee);
            permissionProvider.SetPermission(menuOptActiveEmployee, Permission.View);
            permissionProvider.SetState(menuOptActiveEmployee, true);
            permissionProvider.SetEntity(mnuActiveProvInfo, Entity.Provider);
            permissionProvider.SetPermission(mnuActiveProvInfo, Permission.Read);
            permissionProvider.SetState(mnuActiveProvInfo, true);
            // The workstation item and the service-functions item each need View on their own
            // entity.
            permissionProvider.SetEntity(menuThisWorkstation, Entity.Workstation);
            permissionProvider.SetPermission(menuThisWorkstation, Permission.View);
            permissionProvider.SetState(menuThisWorkstation, true);
            permissionProvider.SetEntity(mnuServiceFunctions, Entity.Services);
            permissionProvider.SetPermission(mnuServiceFunctions, Permission.View);
            permissionProvider.SetState(mnuServiceFunctions, true);

            // Both arrival-register items share ArrivalRegister at View, so they appear or
            // disappear together.
            permissionProvider.SetEntity(mnuArrivalRegister, Entity.ArrivalRegister);
            permissionProvider.SetPermission(mnuArrivalRegister, Permission.View);
            permissionProvider.SetState(mnuArrivalRegister, true);
            permissionProvider.SetEntity(mnuArrivalRegister2, Entity.ArrivalRegister);
            permissionProvider.SetPermission(mnuArrivalRegister2, Permission.View);
            permissionProvider.SetState(mnuArrivalRegister2, true);

            // User administration uses two levels on the one User entity. The user manager and the
            // PKI login list need Write, while the user group manager needs Admin. A user with
            // Write alone therefore reaches the first two but not the group manager.
            permissionProvider.SetEntity(mnuUserManager, Entity.User);
            permissionProvider.SetPermission(mnuUserManager, Permission.Write);
            permissionProvider.SetState(mnuUserManager, true);

            permissionProvider.SetEntity(userPKILoginListToolStripMenuItem, Entity.User);
            permissionProvider.SetPermission(userPKILoginListToolStripMenuItem, Permission.Write);
            permissionProvider.SetState(userPKILoginListToolStripMenuItem, true);

            permissionProvider.SetEntity(mnuUserGroupManager, Entity.User);
            permissionProvider.SetPermission(mnuUserGroupManager, Permission.Admin);
            permissionProvider.SetState(mnuUserGroupManager, true);

            // Patient medicines need Read on PatientMedicines.
            permissionProvider.SetEntity(mnuPatientMedicines, Entity.PatientMedicines);
            permissionProvider.SetPermission(mnuPatientMedicines, Permission.Read);
            permissionProvider.SetState(mnuPatientMedicines, true);


            // Prescription lists follow the same all-versus-own split as the planner: the full
            // lists item needs Admin, and the own-lists item needs Write on PrescriptionLists.
            permissionProvider.SetEntity(mnuPrescriptionLists, Entity.PrescriptionLists);
            permissionProvider.SetPermission(mnuPrescriptionLists, Permission.Admin);
            permissionProvider.SetState(mnuPrescriptionLists, true);

            permissionProvider.SetEntity(mnuPrescriptionListsOwn, Entity.PrescriptionLists);
            permissionProvider.SetPermission(mnuPrescriptionListsOwn, Permission.Write);
            permissionProvider.SetState(mnuPrescriptionListsOwn, true);

            // Patient categories need Read on PatientCategory.
            permissionProvider.SetEntity(mnuPatientCategories, Entity.PatientCategory);
            permissionProvider.SetPermission(mnuPatientCategories, Permission.Read);
            permissionProvider.SetState(mnuPatientCategories, true);

            // The event-log item needs Write on ActivityEventLog, while the auditing item needs
            // only View on that same entity.
            permissionProvider.SetEntity(mnuActivityEventLog, Entity.ActivityEventLog);
            permissionProvider.SetPermission(mnuActivityEventLog, Permission.Write);
            permissionProvider.SetState(mnuActivityEventLog, true);
            permissionProvider.SetEntity(mnuActivityAuditing, Entity.ActivityEventLog);
            permissionProvider.SetPermission(mnuActivityAuditing, Permission.View);
            permissionProvider.SetState(mnuActivityAuditing, true);


            // Materials need Read on Material.
            permissionProvider.SetEntity(mnuMaterials, Entity.Material);
            permissionProvider.SetPermission(mnuMaterials, Permission.Read);
            permissionProvider.SetState(mnuMaterials, true);

            // Authorization assignment needs View. Resources and the schema item need Read on
            // their entities. Recall settings need Read on Parameters.
            permissionProvider.SetEntity(mnuAuthorizationAssignment, Entity.ElectronicAuthorization);
            permissionProvider.SetPermission(mnuAuthorizationAssignment, Permission.View);
            permissionProvider.SetState(mnuAuthorizationAssignment, true);
            permissionProvider.SetEntity(mnuResources, Entity.Resources);
            permissionProvider.SetPermission(mnuResources, Permission.Read);
            permissionProvider.SetState(mnuResources, true);
            permissionProvider.SetEntity(mnuSchema, Entity.FieldLayout);
            permissionProvider.SetPermission(mnuSchema, Permission.Read);
            permissionProvider.SetState(mnuSchema, true);
            permissionProvider.SetEntity(mnuRecallSettingsToolStripMenuItem, Entity.Parameters);
            permissionProvider.SetPermission(mnuRecallSettingsToolStripMenuItem, Permission.Read);
            permissionProvider.SetState(mnuRecallSettingsToolStripMenuItem, true);
            // The SMS settings items go through the PermissionProvider property rather than the
            // permissionProvider field, and set state before entity and permission. Like recall
            // settings, both items need Read on Parameters.
            this.PermissionProvider.SetState(this.mnuSMSSetting, true);
            this.PermissionProvider.SetEntity(this.mnuSMSSetting, Entity.Parameters);
            this.PermissionProvider.SetPermission(this.mnuSMSSetting, Permission.Read);
            this.PermissionProvider.SetState(this.mnuSMSMultipleAppointments, true);
            this.PermissionProvider.SetEntity(this.mnuSMSMultipleAppointments, Entity.Parameters);
            this.PermissionProvider.SetPermission(this.mnuSMSMultipleAppointments, Permission.Read);
             
            // Resetting the business password and resetting an employee password are guarded by
            // separate entities, each requiring Write.
            this.PermissionProvider.SetState(mnuBusinessPassword, true); 
            this.PermissionProvider.SetEntity(mnuBusinessPassword, Entity.ResetPassword);
            this.PermissionProvider.SetPermission(mnuBusinessPassword, Permission.Write);
            this.PermissionProvider.SetState(mnuEmployeePassword, true);
            this.PermissionProvider.SetEntity(mnuEmployeePassword, Entity.ResetEmployeePassword);
            this.PermissionProvider.SetPermission(mnuEmployeePassword, Permission.Write);


            // Company info needs Read on Company.
            permissionProvider.SetEntity(mnuActiveCompanyInfo, Entity.Company);
            permissionProvider.SetPermission(mnuActiveCompanyInfo, Permission.Read);
            permissionProvider.SetState(mnuActiveCompanyInfo, true);

            // The announcement menu is not registered with the provider; it is enabled directly
            // when the user has View on at least one of the port, station or group announcement
            // entities. For example, View on AnnouncementGroup alone gives true and the menu stays
            // usable, while no View on any of the three gives false. The || chain stops at the
            // first check that returns true.
            bool hasAnnouncmentPermissions = _objGlobal.Permission.HasAccess(Entity.AnnouncementPort, Permission.View) || _objGlobal.Permission.HasAccess(Entity.AnnouncementStation, Permission.View) || _objGlobal.Permission.HasAccess(Entity.AnnouncementGroup, Permission.View);
            this.mnuAnnouncement.Enabled = hasAnnouncmentPermissions;

            // The archive list and automatic recall items both require View on ArchiveList, so one
            // grant opens both.
            permissionProvider.SetEntity(mnuArchiveList, Entity.ArchiveList);
            permissionProvider.SetPermission(mnuArchiveList, Permission.View);
            permissionProvider.SetState(mnuArchiveList, true);
            permissionProvider.SetEntity(mnuAutomaticRecall, Entity.ArchiveList);
            permissionProvider.SetPermission(mnuAutomaticRecall, Permission.View);
            permissionProvider.SetState(mnuAutomaticRecall, true);

            // The price list needs Read on Price, while the list of price lists asks for View on
            // DentalPriceGroup.
            permissionProvider.SetEntity(mnuPricelist, Entity.Price);
            permissionProvider.SetPermission(mnuPricelist, Permission.Read);
            permissionProvider.SetState(mnuPricelist, true);

            permissionProvider.SetEntity(mnuListOfPriceLists, Entity.DentalPriceGroup);
            permissionProvider.SetPermission(mnuListOfPriceLists, Permission.View);
            permissionProvider.SetState(mnuListOfPriceLists, true);

            // Predefined record texts need Read on PredefinedRecordText.
            permissionProvider.SetEntity(mnuPredefinedRecordTexts, Entity.PredefinedRecordText);
            permissionProvider.SetPermission(mnuPredefinedRecordTexts, Permission.Read);
            permissionProvider.SetState(mnuPredefinedRecordTexts, true);

            // The treatment list needs Write on TreatmentList.
            permissionProvider.SetEntity(mnuTreatmentList, Entity.TreatmentList);
            permissionProvider.SetPermission(mnuTreatmentList, Permission.Write);
            permissionProvider.SetState(mnuTreatmentList, true);

            // The remote-help item needs View on its own entity.
            permissionProvider.SetEntity(mnuRemoteHelpBeyondTrust, Entity.BeyondTrust);
            permissionProvider.SetPermission(mnuRemoteHelpBeyondTrust, Permission.View);
            permissionProvider.SetState(mnuRemoteHelpBeyondTrust, true);

            // General settings need View on General.
            permissionProvider.SetEntity(mnuGeneral, Entity.General);
            permissionProvider.SetPermission(mnuGeneral, Permission.View);
            permissionProvider.SetState(mnuGeneral, true);


            // Predefined macros use the PredefinedTextExtended entity at View.
            permissionProvider.SetEntity(mnuPredefinedMacros, Entity.PredefinedTextExtended);
            permissionProvider.SetPermission(mnuPredefinedMacros, Permission.View);
            permissionProvider.SetState(mnuPredefinedMacros, true);

            // Pivot reports are guarded by PredefinedReportDesign at Read.
            permissionProvider.SetEntity(mnuPivotReports, Entity.PredefinedReportDesign);
            permissionProvider.SetPermission(mnuPivotReports, Permission.Read);
            permissionProvider.SetState(mnuPivotReports, true);


            // The watch list and the statistics menu each need View on their own entity.
            permissionProvider.SetEntity(menuWatchList, Entity.Watchlist);
            permissionProvider.SetPermission(menuWatchList, Permission.View);
            permissionProvider.SetState(menuWatchList, true);
            permissionProvider.SetEntity(mnuStatistics, Entity.Statistics);
            permissionProvider.SetPermission(mnuStatistics, Permission.View);
            permissionProvider.SetState(mnuStatistics, true);
            // mnuDRStatistic, and mnuPatientStatistics below it, are each registered twice on the
            // same entity, first with Admin and then with Print. The level in force afterwards
            // depends on how the provider treats a repeated SetPermission for one control, so
            // check that before changing or removing either pair.
            permissionProvider.SetEntity(mnuDRStatistic, Entity.DentistrySubgroupStatistic);
            permissionProvider.SetPermission(mnuDRStatistic, Permission.Admin);
            permissionProvider.SetState(mnuDRStatistic, true);
            permissionProvider.SetEntity(mnuDRStatistic, Entity.DentistrySubgroupStatistic);
            permissionProvider.SetPermission(mnuDRStatistic, Permission.Print);
            permissionProvider.SetState(mnuDRStatistic, true);
            permissionProvider.SetEntity(mnuPatientStatistics, Entity.PatientStatistic);
            permissionProvider.SetPermission(mnuPatientStatistics, Permission.Admin);
            permissionProvider.SetState(mnuPatientStatistics, true);
            permissionProvider.SetEntity(mnuPatientStatistics, Entity.PatientStatistic);
            permissionProvider.SetPermission(mnuPatientStatistics, Permission.Print);
            permissionProvider.SetState(mnuPatientStatistics, true);
            // Patient loyalty needs View on PatientLoyalty.
            permissionProvider.SetEntity(mnuPatientLoyalty, Entity.PatientLoyalty);
            permissionProvider.SetPermission(mnuPatientLoyalty, Permission.View);
            permissionProvider.SetState(mnuPatientLoyalty, true);

            // Oral health needs View on PatientOralHealth.
            permissionProvider.SetEntity(mnuOralHealth, Entity.PatientOralHealth);
            permissionProvider.SetPermission(mnuOralHealth, Permission.View);
            permissionProvider.SetState(mnuOralHealth, true);

            // Appointment statistics and the economic scheduler statistics share TimeBookStat at
            // View.
            permissionProvider.SetEntity(mnuAppointmentStatistics, Entity.TimeBookStat);
            permissionProvider.SetPermission(mnuAppointmentStatistics, Permission.View);
            permissionProvider.SetState(mnuAppointmentStatistics, true);
            permissionProvider.SetEntity(mnuEconomicSchedularStatistics, Entity.TimeBookStat);
            permissionProvider.SetPermission(mnuEconomicSchedularStatistics, Permission.View);
            permissionProvider.SetState(mnuEconomicSchedularStatistics, true);
            // Patient-category statistics use their own PatientCategoryStatistics entity at View.
            permissionProvider.SetEntity(mnuPatientCategoryStatistics, Entity.PatientCategoryStatistics);
            permissionProvider.SetPermission(mnuPatientCategoryStatistics, Permission.View);
            permissionProvider.SetState(mnuPatientCategoryStatistics, true);

            permissionProvider.SetEntity(mnuRefEpi, Entity.RefEpi);
            permissionProvider.SetPermission(mnuRefEpi, Permission.View);
            permissionProvider.SetState(mnuRefEpi, true);

            // The e-mail list and the SMS list are both tied to the EMail entity at View, so a
            // single grant controls both lists.
            permissionProvider.SetEntity(menuEmailList, Entity.EMail);
            permissionProvider.SetPermission(menuEmailList, Permission.View);
            permissionProvider.SetState(menuEmailList, true);

            permissionProvider.SetEntity(menuSMSList, Entity.EMail);
            permissionProvider.SetPermission(menuSMSList, Permission.View);
            permissionProvider.SetState(menuSMSList, true);


            // The application-receipts item is tied to Helfo_KViter at View.
            permissionProvider.SetEntity(hELFOApplikasjonskvitteringerToolStripMenuItem, Entity.Helfo_KViter);
            permissionProvider.SetPermission(hELFOApplikasjonskvitteringerToolStripMenuItem, Permission.View);
            permissionProvider.SetState(hELFOApplikasjonskvitteringerToolStripMenuItem, true);

            // Editing templates needs View on Template.
            permissionProvider.SetEntity(mnuEditTemplates, Entity.Template);
            permissionProvider.SetPermission(mnuEditTemplates, Permission.View);
            permissionProvider.SetState(mnuEditTemplates, true);

            // The treatment-groups item needs View on TreatmentGroups.
            permissionProvider.SetEntity(mnuAlveniaTreatmentGroups, Entity.TreatmentGroups);
            permissionProvider.SetPermission(mnuAlveniaTreatmentGroups, Permission.View);
            permissionProvider.SetState(mnuAlveniaTreatmentGroups, true);

            // The patient-status menu item and the matching status command share Read on ALVENIA,
            // keeping toolbar and menu consistent.
            permissionProvider.SetEntity(mnuAlveniaPatientStatus, Entity.ALVENIA);
            permissionProvider.SetPermission(mnuAlveniaPatientStatus, Permission.Read);
            permissionProvider.SetState(mnuAlveniaPatientStatus, true);
            permissionProvider.SetEntity(_cmdALVENIAStatus, Entity.ALVENIA);
            permissionProvider.SetPermission(_cmdALVENIAStatus, Permission.Read);
            permissionProvider.SetState(_cmdALVENIAStatus, true);


            // mnuAlveniaNewEmployee is gated on the TherapistPrice entity at View.
            permissionProvider.SetEntity(mnuAlveniaNewEmployee, Entity.TherapistPrice);
            permissionProvider.SetPermission(mnuAlveniaNewEmployee, Permission.View);
            permissionProvider.SetState(mnuAlveniaNewEmployee, true);

            // The message central command needs Write on MessageCentral. The per-business printout
            // texts item then gets an entity and a state but no permission level.
            permissionProvider.SetEntity(_cmdMessageCentral, Entity.MessageCentral);
            permissionProvider.SetPermission(_cmdMessageCentral, Permission.Write);
            permissionProvider.SetState(_cmdMessageCentral, true);
            permissionProvider.SetEntity(mnuPrintoutTextsPerBusiness, Entity.PrintoutTextsPerBusiness);
            permissionProvider.SetState(mnuPrintoutTextsPerBusiness, true);

            // For the SkuespillerEngine minor type in Norway, the report-texts item is enabled
            // directly and gets no entity or permission here. Both conditions must hold: Norway
            // with any other minor type takes the else branch.
            if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.SkuespillerEngine && OpusGlobal.Instance().App.Country == OpusCountry.Norway)
            {
                mnuReportTexts.Enabled = true;
            }
            else
            {
                // Outside that one combination, report texts need Admin on
                // PrintoutTextsPerBusiness. This is the same entity registered above for the
                // per-business printout texts item, which has no level set.
                permissionProvider.SetEntity(mnuReportTexts, Entity.PrintoutTextsPerBusiness);
                permissionProvider.SetPermission(mnuReportTexts, Permission.Admin);
                permissionProvider.SetState(mnuReportTexts, true);
            }

            // The district item needs View on PatientExtended. Perio statistics, the imaging item
            // and the health-ID item each need View on their own entity. These are the last fixed
            // controls registered before the dynamic items are handled.
            permissionProvider.SetEntity(mnuDistrict, Entity.PatientExtended);
            permissionProvider.SetPermission(mnuDistrict, Permission.View);
            permissionProvider.SetState(mnuDistrict, true);
            permissionProvider.SetEntity(mnuPerioStatistics, Entity.PerioProgressNoteStat);
            permissionProvider.SetPermission(mnuPerioStatistics, Permission.View);
            permissionProvider.SetState(mnuPerioStatistics, true);
            permissionProvider.SetEntity(mnuSectraPacs, Entity.SectraPacs);
            permissionProvider.SetPermission(mnuSectraPacs, Permission.View);
            permissionProvider.SetState(mnuSectraPacs, true);
            permissionProvider.SetEntity(mnuHealthID, Entity.Helfo_KVite_HealthID);
            permissionProvider.SetPermission(mnuHealthID, Permission.View);
            permissionProvider.SetState(mnuHealthID, true);

            // Setting permissions for dynamic menu items
            UpdateDynamicPermissions();
        }

  }
}
