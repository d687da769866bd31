/*
 * Registers the main form's toolbar buttons and menu items with the permission system.
 * SetPermissions works through a fixed list of controls. For most of them it passes
 * permissionProvider the control, an OPUS.Permissions.Entity, a required Permission level and a
 * state of true, in that order. A few controls skip the entity or permission call. One menu item
 * is enabled directly from three HasAccess checks on _objGlobal.Permission, and one is enabled
 * outright for full Norwegian installations. The method ends by calling UpdateDynamicPermissions,
 * so every static registration below is made before the dynamic menus are handled.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Permissions;


namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        #region Permissions

        /// <summary>
        /// Takes no arguments and returns nothing; all its work is side effects on
        /// permissionProvider, PermissionProvider and the Enabled property of two menu items. Each
        /// block stands alone, so a new control is added by copying a three-call block and choosing
        /// its entity and level. When several controls get the same entity and level, they are
        /// registered identically, and changing one without the others lets a toolbar button and
        /// its menu item drift apart.
        /// </summary>
        private void SetPermissions()
        {
            ////Dagens pasienter og Today's patients
            permissionProvider.SetEntity(_cmdTodays, OPUS.Permissions.Entity.PATIENT);
            // The toolbar button and the menu item for today's patients both need SUPERUSER on
            // PATIENT; change the level on both or on neither.
            permissionProvider.SetPermission(_cmdTodays, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(_cmdTodays, true);
            permissionProvider.SetEntity(mnuToday, OPUS.Permissions.Entity.PATIENT);
            permissionProvider.SetPermission(mnuToday, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuToday, true);
            //Pasientkort og ny Patient card and new
            permissionProvider.SetEntity(_cmdPatient, OPUS.Permissions.Entity.PATIENTREGCARD);
            // The patient card button and mnuRegCard only need READ on PATIENTREGCARD, while
            // mnuNewCard below asks for CREATE on the same entity. A user can therefore be
            // registered for viewing cards but not for making new ones.
            permissionProvider.SetPermission(_cmdPatient, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(_cmdPatient, true);

            permissionProvider.SetEntity(mnuRegCard, OPUS.Permissions.Entity.PATIENTREGCARD);
            permissionProvider.SetPermission(mnuRegCard, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuRegCard, true);

            permissionProvider.SetEntity(mnuNewCard, OPUS.Permissions.Entity.PATIENTREGCARD);
            // CREATE is used here and nowhere else in this method. It separates making a card from
            // the READ level used by the two card-viewing controls above.
            permissionProvider.SetPermission(mnuNewCard, OPUS.Permissions.Permission.CREATE);
            permissionProvider.SetState(mnuNewCard, true);

            ////Notatblokk og Notepad
            permissionProvider.SetEntity(cmdNBNote, OPUS.Permissions.Entity.NOTE);
            // The notepad button and menu item share NOTE at READ, giving them the same
            // registration.
            permissionProvider.SetPermission(cmdNBNote, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(cmdNBNote, true);
            permissionProvider.SetEntity(mnuNotes, OPUS.Permissions.Entity.NOTE);
            permissionProvider.SetPermission(mnuNotes, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuNotes, true);
            //--- Venteliste og Waiting list
            permissionProvider.SetEntity(mnuPatientWaitingList, OPUS.Permissions.Entity.PATIENTWATCH);
            // The patient waiting list uses PATIENTWATCH at READ. mnuWatchListWaitingList further
            // down has the same pair, so the two menu entries are registered alike.
            permissionProvider.SetPermission(mnuPatientWaitingList, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuPatientWaitingList, true);

            //e-resept og e-prescription
            permissionProvider.SetEntity(mnuPrescription, OPUS.Permissions.Entity.ERECEPTURE);
            // E-prescription asks for WRITE rather than READ on ERECEPTURE.
            permissionProvider.SetPermission(mnuPrescription, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(mnuPrescription, true);

            ////Send SMS
            permissionProvider.SetEntity(this.mnuSendSMS1, OPUS.Permissions.Entity.SMS);
            // The SMS item goes through this.mnuSendSMS1 and needs SUPERUSER on the SMS entity.
            permissionProvider.SetPermission(this.mnuSendSMS1, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuSendSMS1, true);
            ////Pasientdata og Patient Dataxx
            permissionProvider.SetEntity(mnuPatientData1, OPUS.Permissions.Entity.PATIENTREGADMIN);
            // The two patient-data items differ by entity: mnuPatientData1 uses PATIENTREGADMIN
            // and mnuPatientData2 uses PATIENTREGDATA, both at SUPERUSER.
            permissionProvider.SetPermission(mnuPatientData1, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuPatientData1, true);
            permissionProvider.SetEntity(mnuPatientData2, OPUS.Permissions.Entity.PATIENTREGDATA);
            // mnuPatientData2 and mnuElveRo1 below both use PATIENTREGDATA at SUPERUSER, so they
            // are registered identically.
            permissionProvider.SetPermission(mnuPatientData2, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuPatientData2, true);
            //ElveRo
            permissionProvider.SetEntity(mnuElveRo1, OPUS.Permissions.Entity.PATIENTREGDATA);
            permissionProvider.SetPermission(mnuElveRo1, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuElveRo1, true);
            //Folkeregisterinfo og PopulationRegister
            permissionProvider.SetEntity(mnuPopulationRegister, OPUS.Permissions.Entity.PATIENTREGADMIN);
            // The population register item reuses PATIENTREGADMIN at SUPERUSER, the same pair as
            // mnuPatientData1.
            permissionProvider.SetPermission(mnuPopulationRegister, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuPopulationRegister, true);
            //lås ned journal
            permissionProvider.SetEntity(mnuPatientLockDentalRecord, OPUS.Permissions.Entity.PATIENTLOCKDOWN);
            // Locking a dental record has its own entity, PATIENTLOCKDOWN, at SUPERUSER.
            permissionProvider.SetPermission(mnuPatientLockDentalRecord, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuPatientLockDentalRecord, true);

            ////Helseerklæring og Health Declaration
            permissionProvider.SetEntity(_cmdHealth, OPUS.Permissions.Entity.HEALTHREPORT);
            // The health button and mnuHealthDeclaration1 use HEALTHREPORT at READ.
            // mnuHealthDeclaration2 uses the separate HEALTHDECLARATIONEX entity, also at READ.
            permissionProvider.SetPermission(_cmdHealth, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(_cmdHealth, true);
            permissionProvider.SetEntity(mnuHealthDeclaration1, OPUS.Permissions.Entity.HEALTHREPORT);
            permissionProvider.SetPermission(mnuHealthDeclaration1, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuHealthDeclaration1, true);
            permissionProvider.SetEntity(mnuHealthDeclaration2, OPUS.Permissions.Entity.HEALTHDECLARATIONEX);
            permissionProvider.SetPermission(mnuHealthDeclaration2, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuHealthDeclaration2, true);
            ////Journalen og Dental record
            permissionProvider.SetEntity(_cmdRecord, OPUS.Permissions.Entity.TREATMENTRECORD);
            // The record button and mnuDentalRecord1 use TREATMENTRECORD at READ. mnuDentalRecord2
            // is registered on PATIENTSEARCH at SUPERUSER, so the two menu items of this group do
            // not share settings.
            permissionProvider.SetPermission(_cmdRecord, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(_cmdRecord, true);
            permissionProvider.SetEntity(mnuDentalRecord1, OPUS.Permissions.Entity.TREATMENTRECORD);
            permissionProvider.SetPermission(mnuDentalRecord1, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuDentalRecord1, true);
            permissionProvider.SetEntity(mnuDentalRecord2, OPUS.Permissions.Entity.PATIENTSEARCH);
            permissionProvider.SetPermission(mnuDentalRecord2, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuDentalRecord2, true);
            

            // The impression trays item has no heading of its own and uses IMPRESSIONSCHART at
            // READ.
            permissionProvider.SetEntity(mnuImpressionTrays, OPUS.Permissions.Entity.IMPRESSIONSCHART);
            permissionProvider.SetPermission(mnuImpressionTrays, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuImpressionTrays, true);

            ////Pasientjournal og Patient Report
            permissionProvider.SetEntity(mnuPersDataActPrOut, OPUS.Permissions.Entity.PATIENTREPORT);
            // The patient report printout item needs SUPERUSER on PATIENTREPORT.
            permissionProvider.SetPermission(mnuPersDataActPrOut, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuPersDataActPrOut, true);

            ////Timebok og Appointment book
            permissionProvider.SetEntity(_cmdAppointmentBook, OPUS.Permissions.Entity.PATIENTAPPOINTMENT);
            // The appointment book button and menu item use PATIENTAPPOINTMENT at READ.
            // _cmdAppointments and mnuAppointments further down use the same pair, so four
            // controls are registered identically.
            permissionProvider.SetPermission(_cmdAppointmentBook, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(_cmdAppointmentBook, true);
            permissionProvider.SetEntity(mnuAppointmentBook1, OPUS.Permissions.Entity.PATIENTAPPOINTMENT);
            permissionProvider.SetPermission(mnuAppointmentBook1, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuAppointmentBook1, true);
            //Venteliste og Watchlist
            permissionProvider.SetEntity(this.mnuWatchListWaitingList, OPUS.Permissions.Entity.PATIENTWATCH);
            // Same entity and level as mnuPatientWaitingList above.
            permissionProvider.SetPermission(this.mnuWatchListWaitingList, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(this.mnuWatchListWaitingList, true);
                
            ////Preblokk og Pre-block
            permissionProvider.SetEntity(mnuPreblock, OPUS.Permissions.Entity.PATIENTAPPOINTMENTPRE);
            // The pre-block item has its own entity, PATIENTAPPOINTMENTPRE, separate from the
            // appointment book's PATIENTAPPOINTMENT.
            permissionProvider.SetPermission(mnuPreblock, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuPreblock, true);

            ////Arbeidsplan og Planner
            permissionProvider.SetEntity(this.mnuPlannerAll, OPUS.Permissions.Entity.TIMEPLANER);
            // Both planner items use TIMEPLANER. mnuPlannerAll asks for CREATESCHEDEXIN, while
            // mnuPlannerOwn below asks for WRITE, so the two items are told apart only by level.
            permissionProvider.SetPermission(this.mnuPlannerAll, OPUS.Permissions.Permission.CREATESCHEDEXIN);
            permissionProvider.SetState(this.mnuPlannerAll, true);
            permissionProvider.SetEntity(this.mnuPlannerOwn, OPUS.Permissions.Entity.TIMEPLANER);
            permissionProvider.SetPermission(mnuPlannerOwn, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(mnuPlannerOwn, true);
            // The appointment book texts item is registered on TOOTHCOMMENTS with WRITE, not on a
            // planner or appointment entity.
            permissionProvider.SetEntity(this.mnuAppointmentBookTexts, OPUS.Permissions.Entity.TOOTHCOMMENTS);
            permissionProvider.SetPermission(this.mnuAppointmentBookTexts, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this.mnuAppointmentBookTexts, true);

            //---Timebestillingskort og Appointment card
            permissionProvider.SetEntity(this.mnuAppointmentCard, OPUS.Permissions.Entity.APPTCARD);
            // The appointment card gets an entity and a state but no SetPermission call, unlike
            // most blocks.
            permissionProvider.SetState(this.mnuAppointmentCard, true);
            //---

            ////Forhåndsbestillinger og Predefined Bookings
            permissionProvider.SetEntity(mnuPredefinedBookings, OPUS.Permissions.Entity.PREBOOK);
            // Predefined bookings need READ on PREBOOK. The booking category item is registered on
            // SCHEDULECATEGORYEDIT at SUPERUSER.
            permissionProvider.SetPermission(mnuPredefinedBookings, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuPredefinedBookings, true);
            permissionProvider.SetEntity(mnuBookingCategory, OPUS.Permissions.Entity.SCHEDULECATEGORYEDIT);
            permissionProvider.SetPermission(mnuBookingCategory, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuBookingCategory, true);

            ////Documents and Scanning
            permissionProvider.SetEntity(_cmdArchive, OPUS.Permissions.Entity.PATIENTDOCSCAN);
            // The documents and scanning button needs WRITE on PATIENTDOCSCAN. The select-patient
            // item that follows gets a state only, with no entity or permission.
            permissionProvider.SetPermission(_cmdArchive, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(_cmdArchive, true);

            ////Velg pasient og Select Patient
            permissionProvider.SetState(mnuSelectPatient, true);

            ////Recall og Recall
            permissionProvider.SetEntity(_cmdRecall, OPUS.Permissions.Entity.PATIENTRECALL);
            // The recall button and mnuRecallData share PATIENTRECALL at READ.
            permissionProvider.SetPermission(_cmdRecall, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(_cmdRecall, true);
            permissionProvider.SetEntity(mnuRecallData, OPUS.Permissions.Entity.PATIENTRECALL);
            permissionProvider.SetPermission(mnuRecallData, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuRecallData, true);

            ////Avtale og Appointments
            permissionProvider.SetEntity(_cmdAppointments, OPUS.Permissions.Entity.PATIENTAPPOINTMENT);
            // Same PATIENTAPPOINTMENT and READ pair as the appointment book controls.
            permissionProvider.SetPermission(_cmdAppointments, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(_cmdAppointments, true);
            permissionProvider.SetEntity(mnuAppointments, OPUS.Permissions.Entity.PATIENTAPPOINTMENT);
            permissionProvider.SetPermission(mnuAppointments, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuAppointments, true);

            ////Kontant og Cash
            permissionProvider.SetEntity(_cmdCash, OPUS.Permissions.Entity.CASHTRANSACTION);
            // The cash button, the card button and mnuCashCardPayment all use CASHTRANSACTION at
            // WRITE, so all three payment entry points are registered the same way.
            permissionProvider.SetPermission(_cmdCash, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(_cmdCash, true);
            permissionProvider.SetEntity(_cmdCard, OPUS.Permissions.Entity.CASHTRANSACTION);
            permissionProvider.SetPermission(_cmdCard, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(_cmdCard, true);
            permissionProvider.SetEntity(this.mnuCashCardPayment, OPUS.Permissions.Entity.CASHTRANSACTION);
            permissionProvider.SetPermission(this.mnuCashCardPayment, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this.mnuCashCardPayment, true);

            ////Fakturer og Invoice
            permissionProvider.SetEntity(this._cmdInvoice, OPUS.Permissions.Entity.INVOICEEXTERN);
            // The invoice button uses INVOICEEXTERN at WRITE. The completed-treatment and
            // planned-treatment invoicing items below use the same pair, making three controls on
            // it.
            permissionProvider.SetPermission(this._cmdInvoice, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this._cmdInvoice, true);
            //Avlutt behand. fakturering og Complete Treat
            permissionProvider.SetEntity(this.mnuCompletedTreatmentInvoicing, OPUS.Permissions.Entity.INVOICEEXTERN);
            permissionProvider.SetPermission(this.mnuCompletedTreatmentInvoicing, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this.mnuCompletedTreatmentInvoicing, true);
            //Faktura
            permissionProvider.SetEntity(this._cmdPayment, OPUS.Permissions.Entity.INVOICEPAYMENT);
            // The payment button and mnuInvoicePayment share INVOICEPAYMENT at WRITE, kept apart
            // from INVOICEEXTERN.
            permissionProvider.SetPermission(this._cmdPayment, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this._cmdPayment, true);
            //Faktura inn og Bills
            permissionProvider.SetEntity(this.mnuInvoicePayment, OPUS.Permissions.Entity.INVOICEPAYMENT);
            permissionProvider.SetPermission(this.mnuInvoicePayment, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this.mnuInvoicePayment, true);


            ////Økonomi og Economy
            permissionProvider.SetState(this._cmdEconomy, true);
            // The economy button just above gets a state only. For mnuOpusEconomy, SetState is
            // called both before and after its entity and permission are set, and the block closes
            // with the same final SetState as the others.
            permissionProvider.SetState(this.mnuOpusEconomy, true);
            permissionProvider.SetEntity(this.mnuOpusEconomy, OPUS.Permissions.Entity.ECONOMY);
            permissionProvider.SetPermission(this.mnuOpusEconomy, Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuOpusEconomy, true);

            //Avlutt behandlingsplan og Complete Treat PlanI
            permissionProvider.SetEntity(this.mnuPlannedTreatmentInvoicing, OPUS.Permissions.Entity.INVOICEEXTERN);
            // The third control on INVOICEEXTERN at WRITE, alongside the invoice button and the
            // completed-treatment item.
            permissionProvider.SetPermission(this.mnuPlannedTreatmentInvoicing, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this.mnuPlannedTreatmentInvoicing, true);

            //Filkontroll(Innlesing)
            permissionProvider.SetEntity(this.mnuReadFile, OPUS.Permissions.Entity.FILECONTROL);
            // Reading files in needs WRITE on FILECONTROL.
            permissionProvider.SetPermission(this.mnuReadFile, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this.mnuReadFile, true);

            //Åpningsposter og Start transactions
            permissionProvider.SetEntity(this.mnuInitialBalance, OPUS.Permissions.Entity.TRANSACTION);
            // The opening-balance item is registered on the general TRANSACTION entity at
            // SUPERUSER, not on CASHTRANSACTION.
            permissionProvider.SetPermission(this.mnuInitialBalance, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuInitialBalance, true);

            //rapporter
            permissionProvider.SetEntity(this.mnuShowReports, OPUS.Permissions.Entity.REPORTTEXTEDIT);
            // The report display item is registered on REPORTTEXTEDIT at SUPERUSER.
            permissionProvider.SetPermission(this.mnuShowReports, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuShowReports, true);

            // Receipts and invoices get an entity and a state but no SetPermission, like the
            // appointment card item.
            permissionProvider.SetEntity(this.mnuRecieptsInvoices, OPUS.Permissions.Entity.RECEIPT);
            permissionProvider.SetState(this.mnuRecieptsInvoices, true);

            permissionProvider.SetEntity(this.mnuReconciliation, OPUS.Permissions.Entity.RECONCILIATION);
            // Reconciliation needs SUPERUSER on RECONCILIATION.
            permissionProvider.SetPermission(this.mnuReconciliation, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuReconciliation, true);

            ////Aktiv Organisasjon og Active Organisation
            permissionProvider.SetEntity(this.mnuActiveOrgInfo, OPUS.Permissions.Entity.ORGANISATION);
            // The four organisation items use four different entities: ORGANISATION and
            // OFFICEMANAGER at READ, and OFFICEINFO and EMPLOYEEINFO at SUPERUSER.
            permissionProvider.SetPermission(this.mnuActiveOrgInfo, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(this.mnuActiveOrgInfo, true);
            permissionProvider.SetEntity(this.mnuOfficeManager, OPUS.Permissions.Entity.OFFICEMANAGER);
            permissionProvider.SetPermission(this.mnuOfficeManager, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(this.mnuOfficeManager, true);
            permissionProvider.SetEntity(this.menuOptActiveOffice, OPUS.Permissions.Entity.OFFICEINFO);
            permissionProvider.SetPermission(this.menuOptActiveOffice, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.menuOptActiveOffice, true);
            permissionProvider.SetEntity(this.menuOptAllEmployees, OPUS.Permissions.Entity.EMPLOYEEINFO);
            permissionProvider.SetPermission(this.menuOptAllEmployees, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.menuOptAllEmployees, true);
            //org ansatt Organisasjon og Organisation employee
            permissionProvider.SetEntity(this.menuOptActiveEmployee, OPUS.Permissions.Entity.EMPLOYEEINSTALL);
            // Setting up the active employee uses EMPLOYEEINSTALL at SUPERUSER, apart from the
            // EMPLOYEEINFO used for the all-employees item.
            permissionProvider.SetPermission(this.menuOptActiveEmployee, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.menuOptActiveEmployee, true);

            ////Aktiv behandler og Active provider
            permissionProvider.SetEntity(this.mnuActiveProvInfo, OPUS.Permissions.Entity.PROVIDER);
            // Active provider information needs READ on PROVIDER.
            permissionProvider.SetPermission(this.mnuActiveProvInfo, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(this.mnuActiveProvInfo, true);

            ////Denne arbeidsstasjonen og This Workstation
            permissionProvider.SetEntity(this.menuThisWorkstation, OPUS.Permissions.Entity.MACHINE);
            // Workstation settings are registered on MACHINE at SUPERUSER.
            permissionProvider.SetPermission(this.menuThisWorkstation, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.menuThisWorkstation, true);

            ////Tjenestefunksjoner og Service Functions
            permissionProvider.SetEntity(this.mnuServiceFunctions, OPUS.Permissions.Entity.SERVICEFUNCTION);
            // Service functions need SUPERUSER on SERVICEFUNCTION.
            permissionProvider.SetPermission(this.mnuServiceFunctions, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuServiceFunctions, true);

            ////Arrivalregister og Arrival register
            permissionProvider.SetEntity(this.mnuArrivalRegister, OPUS.Permissions.Entity.ARRIVEREG);
            // Both arrival register items share ARRIVEREG at SUPERUSER; keep them identical when
            // changing either.
            permissionProvider.SetPermission(this.mnuArrivalRegister, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuArrivalRegister, true);
            permissionProvider.SetEntity(this.mnuArrivalRegister2, OPUS.Permissions.Entity.ARRIVEREG);
            permissionProvider.SetPermission(this.mnuArrivalRegister2, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuArrivalRegister2, true);

            ////Brukerstyring og User manager
            permissionProvider.SetEntity(this.mnuUserManager, OPUS.Permissions.Entity.USERMANAGEMENT);
            // The user manager and the user list below share USERMANAGEMENT at WRITE. The user
            // group manager uses the same entity at ADMIN, so only the level sets it apart.
            permissionProvider.SetPermission(this.mnuUserManager, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this.mnuUserManager, true);

            ////Brukerliste og User list
            permissionProvider.SetEntity(this.userPKILoginListToolStripMenuItem, OPUS.Permissions.Entity.USERMANAGEMENT);
            permissionProvider.SetPermission(this.userPKILoginListToolStripMenuItem, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this.userPKILoginListToolStripMenuItem, true);

            //Brukergruppe og User group
            permissionProvider.SetEntity(this.mnuUserGroupManager, OPUS.Permissions.Entity.USERMANAGEMENT);
            // ADMIN rather than WRITE on USERMANAGEMENT for the user group manager.
            permissionProvider.SetPermission(this.mnuUserGroupManager, OPUS.Permissions.Permission.ADMIN);
            permissionProvider.SetState(this.mnuUserGroupManager, true);

            ////Legemidler og Patient medicines
            permissionProvider.SetEntity(mnuPatientMedicines, OPUS.Permissions.Entity.PATIENTMEDICINES);
            // Patient medicines need READ on PATIENTMEDICINES. Both prescription list items use
            // PRESCRIPTIONLIST: the general one at ADMIN and the own-list one at WRITE, the same
            // all-versus-own split by level as the planner items.
            permissionProvider.SetPermission(mnuPatientMedicines, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuPatientMedicines, true);
            permissionProvider.SetEntity(this.mnuPrescriptionLists, OPUS.Permissions.Entity.PRESCRIPTIONLIST);
            permissionProvider.SetPermission(this.mnuPrescriptionLists, OPUS.Permissions.Permission.ADMIN);
            permissionProvider.SetState(this.mnuPrescriptionLists, true);
            permissionProvider.SetEntity(this.mnuPrescriptionListsOwn, OPUS.Permissions.Entity.PRESCRIPTIONLIST);
            permissionProvider.SetPermission(this.mnuPrescriptionListsOwn, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this.mnuPrescriptionListsOwn, true);

            ////Pasientkategorier og Categories of patients
            permissionProvider.SetEntity(mnuPatientCategories, OPUS.Permissions.Entity.PATIENTCATEGORIES);
            // Patient categories need READ on PATIENTCATEGORIES.
            permissionProvider.SetPermission(mnuPatientCategories, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuPatientCategories, true);
            ////Aktivitets-logg og Activity event log
            permissionProvider.SetEntity(this.mnuActivityEventLog, OPUS.Permissions.Entity.ACTIVITYLOG);
            // The event log and the auditing item share ACTIVITYLOG. The event log asks for WRITE
            // and auditing for SUPERUSER.
            permissionProvider.SetPermission(this.mnuActivityEventLog, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this.mnuActivityEventLog, true);
            permissionProvider.SetEntity(this.mnuActivityAuditing, OPUS.Permissions.Entity.ACTIVITYLOG);
            permissionProvider.SetPermission(this.mnuActivityAuditing, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuActivityAuditing, true);

            ////Materialer og Materials
            permissionProvider.SetEntity(mnuMaterials, OPUS.Permissions.Entity.MATERIALS);
            // Materials need READ on MATERIALS.
            permissionProvider.SetPermission(mnuMaterials, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuMaterials, true);
            //Autorisasjons tild.verktøy og Autho. assign. tool
            permissionProvider.SetEntity(this.mnuAuthorizationAssignment, OPUS.Permissions.Entity.AUTHORIZATIONASSIGNMENT);
            // The authorization assignment tool needs SUPERUSER on AUTHORIZATIONASSIGNMENT.
            permissionProvider.SetPermission(this.mnuAuthorizationAssignment, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuAuthorizationAssignment, true);
            //Resursliste og Resource list
            permissionProvider.SetEntity(this.mnuResources, OPUS.Permissions.Entity.RESOURCE);
            // The resource list needs READ on RESOURCE.
            permissionProvider.SetPermission(this.mnuResources, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(this.mnuResources, true);
            //Skjematjeneste og Schema service
            permissionProvider.SetEntity(this.mnuSchema, OPUS.Permissions.Entity.SKJEMATJENESTE);
            // The schema service item uses SKJEMATJENESTE at READ. The recall settings item that
            // follows uses RECALLSETTINGS at READ, a pair the two SMS setting items reuse below.
            permissionProvider.SetPermission(this.mnuSchema, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(this.mnuSchema, true);
            permissionProvider.SetEntity(this.mnuRecallSettingsToolStripMenuItem, OPUS.Permissions.Entity.RECALLSETTINGS);
            permissionProvider.SetPermission(this.mnuRecallSettingsToolStripMenuItem, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(this.mnuRecallSettingsToolStripMenuItem, true);
            // From here through the employee password block, calls go through PermissionProvider.
            // C# is case-sensitive, so this is a different identifier from the permissionProvider
            // used elsewhere. In these blocks SetState comes before SetEntity and SetPermission.
            // mnuSMSSetting and mnuSMSMultipleAppointments reuse RECALLSETTINGS at READ.
            PermissionProvider.SetState(this.mnuSMSSetting, true);
            PermissionProvider.SetEntity(this.mnuSMSSetting, OPUS.Permissions.Entity.RECALLSETTINGS);
            PermissionProvider.SetPermission(this.mnuSMSSetting, OPUS.Permissions.Permission.READ);
            PermissionProvider.SetState(this.mnuSMSMultipleAppointments, true);
            PermissionProvider.SetEntity(this.mnuSMSMultipleAppointments, OPUS.Permissions.Entity.RECALLSETTINGS);
            PermissionProvider.SetPermission(this.mnuSMSMultipleAppointments, OPUS.Permissions.Permission.READ);
            PermissionProvider.SetState(this.mnuBusinessPassword, true);
            // Entity and Permission are written here without the OPUS.Permissions prefix. Both
            // password items ask for WRITE, on BUSINESSPASSWORD and EMPLOYEEPASSWORD respectively.
            PermissionProvider.SetEntity(this.mnuBusinessPassword, Entity.BUSINESSPASSWORD);
            PermissionProvider.SetPermission(this.mnuBusinessPassword, Permission.WRITE);
            PermissionProvider.SetState(this.mnuEmployeePassword, true);
            PermissionProvider.SetEntity(this.mnuEmployeePassword, Entity.EMPLOYEEPASSWORD);
            PermissionProvider.SetPermission(this.mnuEmployeePassword, Permission.WRITE);

            //Aktivt firma og Active Company
            permissionProvider.SetEntity(this.mnuActiveCompanyInfo, OPUS.Permissions.Entity.PARTYSUPPLIER);
            // The active company item is registered on PARTYSUPPLIER at READ.
            permissionProvider.SetPermission(this.mnuActiveCompanyInfo, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(this.mnuActiveCompanyInfo, true);

            // Meldingssenteret og Message Central
            // wrapper for these 3 permissions enabled if access to any of them
            bool msgCentralAccess = _objGlobal.Permission.HasAccess(OPUS.Permissions.Entity.EMAIL, OPUS.Permissions.Permission.SUPERUSER)
                                 || _objGlobal.Permission.HasAccess(OPUS.Permissions.Entity.MESSAGE, OPUS.Permissions.Permission.SUPERUSER)
                                 || _objGlobal.Permission.HasAccess(OPUS.Permissions.Entity.FROLLO, OPUS.Permissions.Permission.SUPERUSER);
            // This item is switched directly instead of being registered with the provider. It is
            // enabled when HasAccess returns true for SUPERUSER on any one of EMAIL, MESSAGE or
            // FROLLO. For example, SUPERUSER on MESSAGE alone gives true, and false on all three
            // gives false. Because || short-circuits, the later HasAccess calls are skipped once
            // one returns true.
            this.mnuAnnouncement.Enabled = msgCentralAccess;

            ////Arkivliste og Archive list
            permissionProvider.SetEntity(mnuArchiveList, OPUS.Permissions.Entity.ARCHIVELIST);
            // The archive list and mnuAutomaticRecall below both use ARCHIVELIST at SUPERUSER, so
            // the automatic recall item follows the archive list's registration.
            permissionProvider.SetPermission(mnuArchiveList, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuArchiveList, true);

            permissionProvider.SetEntity(mnuAutomaticRecall, OPUS.Permissions.Entity.ARCHIVELIST);
            permissionProvider.SetPermission(mnuAutomaticRecall, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuAutomaticRecall, true);

            ////Katalog-liste og Fee list
            permissionProvider.SetEntity(mnuPricelist, OPUS.Permissions.Entity.FEELIST);
            // The fee list item needs READ on FEELIST. The list of price lists is on PRICELIST at
            // SUPERUSER, so the two lists are registered separately.
            permissionProvider.SetPermission(mnuPricelist, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuPricelist, true);
            permissionProvider.SetEntity(mnuListOfPriceLists, OPUS.Permissions.Entity.PRICELIST);
            permissionProvider.SetPermission(mnuListOfPriceLists, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuListOfPriceLists, true);
            // Predefined record texts need READ on PREDEFINEDRECORDTEXTS.
            permissionProvider.SetEntity(mnuPredefinedRecordTexts, OPUS.Permissions.Entity.PREDEFINEDRECORDTEXTS);
            permissionProvider.SetPermission(mnuPredefinedRecordTexts, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuPredefinedRecordTexts, true);
            ////Behandlingsliste og Treatment list
            permissionProvider.SetEntity(mnuTreatmentList, OPUS.Permissions.Entity.TREATMENTLIST);
            // The treatment list asks for WRITE on TREATMENTLIST.
            permissionProvider.SetPermission(mnuTreatmentList, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(mnuTreatmentList, true);
            //Fjerndriftshjelp og Remote help
            permissionProvider.SetEntity(mnuRemoteHelpBeyondTrust, OPUS.Permissions.Entity.OPUSREMOTELAUNCH);
            // The remote help item is registered on OPUSREMOTELAUNCH at SUPERUSER. mnuGeneral next
            // uses GENERALPARAMETERS at SUPERUSER.
            permissionProvider.SetPermission(mnuRemoteHelpBeyondTrust, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuRemoteHelpBeyondTrust, true);
            permissionProvider.SetEntity(mnuGeneral, OPUS.Permissions.Entity.GENERALPARAMETERS);
            permissionProvider.SetPermission(mnuGeneral, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuGeneral, true);
            //PredefinedMacros
            permissionProvider.SetEntity(this.mnuPredefinedMacros, OPUS.Permissions.Entity.PREDEFINEDMACROS);
            // Predefined macros need SUPERUSER on PREDEFINEDMACROS. Pivot reports need READ on
            // PIVOTREPORTS, and the watch list item needs SUPERUSER on WATCHLISTSINFORMATION.
            permissionProvider.SetPermission(this.mnuPredefinedMacros, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuPredefinedMacros, true);
            permissionProvider.SetEntity(mnuPivotReports, OPUS.Permissions.Entity.PIVOTREPORTS);
            permissionProvider.SetPermission(mnuPivotReports, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(mnuPivotReports, true);
            permissionProvider.SetEntity(menuWatchList, OPUS.Permissions.Entity.WATCHLISTSINFORMATION);
            permissionProvider.SetPermission(menuWatchList, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(menuWatchList, true);
            //Statistikk og Statistics
            permissionProvider.SetEntity(mnuStatistics, OPUS.Permissions.Entity.STATISTICSINFORMATION);
            // Most statistics items from here on each have their own information entity at
            // SUPERUSER.
            permissionProvider.SetPermission(mnuStatistics, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuStatistics, true);

            permissionProvider.SetEntity(mnuDRStatistic, OPUS.Permissions.Entity.DENTALREPORTINFORMATION);
            permissionProvider.SetPermission(mnuDRStatistic, OPUS.Permissions.Permission.ADMIN);
            permissionProvider.SetState(mnuDRStatistic, true);
            permissionProvider.SetEntity(mnuDRStatistic, OPUS.Permissions.Entity.DENTALREPORTINFORMATION);
            permissionProvider.SetPermission(mnuDRStatistic, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(mnuDRStatistic, true);

            permissionProvider.SetEntity(mnuPatientStatistics, OPUS.Permissions.Entity.PATIENTINFORMATION);
            permissionProvider.SetPermission(mnuPatientStatistics, OPUS.Permissions.Permission.ADMIN);
            permissionProvider.SetState(mnuPatientStatistics, true);
            permissionProvider.SetEntity(mnuPatientStatistics, OPUS.Permissions.Entity.PATIENTINFORMATION);
            permissionProvider.SetPermission(mnuPatientStatistics, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(mnuPatientStatistics, true);

            // Patient loyalty statistics use LOYALTYINFORMATION at SUPERUSER.
            permissionProvider.SetEntity(mnuPatientLoyalty, OPUS.Permissions.Entity.LOYALTYINFORMATION);
            permissionProvider.SetPermission(mnuPatientLoyalty, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuPatientLoyalty, true);

            // Oral health statistics use ORALHEALTHINFORMATION at SUPERUSER.
            permissionProvider.SetEntity(mnuOralHealth, OPUS.Permissions.Entity.ORALHEALTHINFORMATION);
            permissionProvider.SetPermission(mnuOralHealth, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuOralHealth, true);

            // Appointment statistics and the economic scheduler statistics below share
            // APPOINTMENTINFORMATION at SUPERUSER, so they are registered identically.
            permissionProvider.SetEntity(mnuAppointmentStatistics, OPUS.Permissions.Entity.APPOINTMENTINFORMATION);
            permissionProvider.SetPermission(mnuAppointmentStatistics, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuAppointmentStatistics, true);

            permissionProvider.SetEntity(mnuEconomicSchedularStatistics, OPUS.Permissions.Entity.APPOINTMENTINFORMATION);
            permissionProvider.SetPermission(mnuEconomicSchedularStatistics, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuEconomicSchedularStatistics, true);

            // Patient category statistics use CATEGORYINFORMATION, separate from the
            // PATIENTCATEGORIES entity of the categories menu.
            permissionProvider.SetEntity(mnuPatientCategoryStatistics, OPUS.Permissions.Entity.CATEGORYINFORMATION);
            permissionProvider.SetPermission(mnuPatientCategoryStatistics, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuPatientCategoryStatistics, true);

            // The epidemiology reference item uses EPIINFORMATION at SUPERUSER.
            permissionProvider.SetEntity(mnuRefEpi, OPUS.Permissions.Entity.EPIINFORMATION);
            permissionProvider.SetPermission(mnuRefEpi, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuRefEpi, true);

            //Menyvalg: E-post (liste) og Menu item: Email (List)
            permissionProvider.SetEntity(this.menuEmailList, OPUS.Permissions.Entity.EMAILSECRETARY);
            // The email list and the SMS list below both use EMAILSECRETARY at SUPERUSER.
            permissionProvider.SetPermission(this.menuEmailList, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.menuEmailList, true);
            //Menyvalg: SMS (liste) og Menu item: SMS (List)
            permissionProvider.SetEntity(this.menuSMSList, OPUS.Permissions.Entity.EMAILSECRETARY);
            permissionProvider.SetPermission(this.menuSMSList, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.menuSMSList, true);
            // The application receipts item is registered on HELFOKVITTERING at SUPERUSER, written
            // here without the OPUS.Permissions prefix.
            permissionProvider.SetEntity(this.hELFOApplikasjonskvitteringerToolStripMenuItem, OPUS.Permissions.Entity.HELFOKVITTERING);
            permissionProvider.SetPermission(this.hELFOApplikasjonskvitteringerToolStripMenuItem, Permission.SUPERUSER);
            permissionProvider.SetState(this.hELFOApplikasjonskvitteringerToolStripMenuItem, true);

            // Email and sms templates
            permissionProvider.SetEntity(mnuEditTemplates, OPUS.Permissions.Entity.EMAILSECRETARYEDITTEMPLATES);
            // Template editing has its own entity, EMAILSECRETARYEDITTEMPLATES, apart from the
            // EMAILSECRETARY used by the two list items.
            permissionProvider.SetPermission(mnuEditTemplates, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuEditTemplates, true);


            // The treatment groups item is registered on UIBSETTINGS at SUPERUSER.
            permissionProvider.SetEntity(this.mnuAlveniaTreatmentGroups, OPUS.Permissions.Entity.UIBSETTINGS);
            permissionProvider.SetPermission(this.mnuAlveniaTreatmentGroups, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuAlveniaTreatmentGroups, true);

            // The patient status menu item and the status toolbar button below share
            // UIBPATIENTSTATUS at READ.
            permissionProvider.SetEntity(this.mnuAlveniaPatientStatus, OPUS.Permissions.Entity.UIBPATIENTSTATUS);
            permissionProvider.SetPermission(this.mnuAlveniaPatientStatus, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(this.mnuAlveniaPatientStatus, true);

            //AlveNiaToolbarButton
            permissionProvider.SetEntity(this._cmdALVENIAStatus, OPUS.Permissions.Entity.UIBPATIENTSTATUS);
            permissionProvider.SetPermission(this._cmdALVENIAStatus, OPUS.Permissions.Permission.READ);
            permissionProvider.SetState(this._cmdALVENIAStatus, true);

            // Adding a new employee through this menu needs SUPERUSER on EMPLOYEEADDNEW.
            permissionProvider.SetEntity(this.mnuAlveniaNewEmployee, OPUS.Permissions.Entity.EMPLOYEEADDNEW);
            permissionProvider.SetPermission(this.mnuAlveniaNewEmployee, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(this.mnuAlveniaNewEmployee, true);

            // The message central toolbar button uses SENTMESSAGES at WRITE. This is separate from
            // mnuAnnouncement, which is enabled from the three HasAccess checks above.
            permissionProvider.SetEntity(this._cmdMessageCentral, OPUS.Permissions.Entity.SENTMESSAGES);
            permissionProvider.SetPermission(this._cmdMessageCentral, OPUS.Permissions.Permission.WRITE);
            permissionProvider.SetState(this._cmdMessageCentral, true);

            //Local free text for this business (Printout free text per business) access always since we want to open the form 
            permissionProvider.SetEntity(this.mnuPrintoutTextsPerBusiness, OPUS.Permissions.Entity.REPORTTEXT);
            // Only an entity and a state are given, with no SetPermission call.
            permissionProvider.SetState(this.mnuPrintoutTextsPerBusiness, true);

            // The country dependent menu control list (printout texts)
            if (OPUS.Global.OpusGlobal.Instance().App.MinorType == MinorApplicationType.FullOPUS 
                && OPUS.Global.OpusGlobal.Instance().App.Country == OpusCountry.Norway)
            {
                // For a FullOPUS installation in Norway, mnuReportTexts is enabled directly and
                // never registered with the provider. For example, FullOPUS in another country, or
                // any other MinorType in Norway, takes the else branch.
                this.mnuReportTexts.Enabled = true;
            }
            else
            {
                // In every other case the item is registered on REPORTTEXT at ADMIN, the same
                // entity that mnuPrintoutTextsPerBusiness uses without a permission level.
                permissionProvider.SetEntity(this.mnuReportTexts, OPUS.Permissions.Entity.REPORTTEXT);
                permissionProvider.SetPermission(this.mnuReportTexts, OPUS.Permissions.Permission.ADMIN);
                permissionProvider.SetState(this.mnuReportTexts, true);
            }

            permissionProvider.SetEntity(mnuDistrict, OPUS.Permissions.Entity.DISTRICTINFORMATION);
            // District statistics use DISTRICTINFORMATION at SUPERUSER.
            permissionProvider.SetPermission(mnuDistrict, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuDistrict, true);

            permissionProvider.SetEntity(mnuPerioStatistics, OPUS.Permissions.Entity.PERIOSTATISTICSINFORMATION);
            // Perio statistics use PERIOSTATISTICSINFORMATION at SUPERUSER.
            permissionProvider.SetPermission(mnuPerioStatistics, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuPerioStatistics, true);

            // Sectra PACS
            permissionProvider.SetEntity(mnuSectraPacs, OPUS.Permissions.Entity.SECTRAPACS);
            // The imaging item is registered on SECTRAPACS at SUPERUSER.
            permissionProvider.SetPermission(mnuSectraPacs, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuSectraPacs, true);

            // Control panel for health ID
            permissionProvider.SetEntity(mnuHealthID, OPUS.Permissions.Entity.BANKIDIFWORKCENTER);
            // This is the last static registration. UpdateDynamicPermissions is called after it,
            // once every block above has run.
            permissionProvider.SetPermission(mnuHealthID, OPUS.Permissions.Permission.SUPERUSER);
            permissionProvider.SetState(mnuHealthID, true);

            //  Update Dynamic Menus
            UpdateDynamicPermissions();


            #endregion
        }
    }
}
