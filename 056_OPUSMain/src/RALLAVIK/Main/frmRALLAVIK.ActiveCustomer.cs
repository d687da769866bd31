/*
 * Reacts to changes of the active customer held in the shared global object, and to checks that
 * run before such a change. When the active customer changes, the main handler clears per-patient
 * warning flags, refreshes data and menus, and sets permissions by actor type. For patients it
 * also runs activation prompts and compares any pending internet registration with the registry
 * card, offering to import the differences. Before a change, the e-prescription and e-archive
 * checks can veto it through the CancelEventArgs. Other handlers run an FK patient check when the
 * last one is older than 11 hours, and refresh team and office data.
 */
#region Using directives
using System;
using System.Data;
using System.Windows.Forms;
using System.Xml.XPath;

using RALLAVIK.Data.Main;
using RALLAVIK.HelpFunctions;
using RALLAVIK.Global;
using RALLAVIK.General;
using RALLAVIK.BusinessLogic;
using RALLAVIK.BusinessLogic.DA.ADO;
using RALLAVIK.BusinessLogic.Entities;
using RALLAVIK.BusinessLogic.Enums;
using RALLAVIK.BusinessLogic.Helpers;
using RALLAVIK.BusinessLogic.Controllers.Tariff;
using RALLAVIK.Main.DentalRecordModule;
using RALLAVIK.UI.Main;
using System.Security.Cryptography;
using RALLAVIK.UI.Main.Settings;
using RALLAVIK.UI.Installation;
using RALLAVIK.UI.Wpf;
using RALLAVIK.XRayCommons;
using ActiveReports6.Subreport.Design;
using RALLAVIK.DentalInfo.Mapper;
using Rallavik.DentalInfoIntegration.Server;
using Rallavik.EPrescription.Finnish;
using Rallavik.EPrescription.Finnish.Error;
using RALLAVIK.UI.Main.EPrescriptionFinland;
using RALLAVIK.Main.BusinessLogics;

using RallavikArrivalRegister;
using Rallavik.ERecept.Utfall;
using Rallavik.ERecept;
using RALLAVIK.LogMessages;
using RALLAVIK.UI.Helfo;
using RALLAVIK.UI.General;
using RALLAVIK.UI.DBTool.DBToolDll;
using RALLAVIK.Data.UserNotification;
using RALLAVIK.Reports;
using RALLAVIK.UI.Helper;
using RALLAVIK.UI.DocumentCenter;
using RALLAVIK.Data.Main.Helper;
using RALLAVIK.BusinessLogic.Controllers;
using RALLAVIK.Data.Main.Settings;
using RALLAVIK.UI.Main.Finlex;
using RALLAVIK.Data.Main.Actors;
using RALLAVIK.Main.CustomerEpisode;
using RALLAVIK.Main.CustomerDialogs;
#endregion

namespace RALLAVIK.Main
{
    /// <summary>
    /// UIC frmRALLAVIK
    /// </summary>
    public sealed partial class frmRALLAVIK : frmBase
    {
        /// <summary>
        /// Runs in a fixed order: clear flags, switch and reload the customer, rebuild the menu,
        /// then the per-type work. Any exception stops the remaining steps and goes to HandleError,
        /// so a failure in an early step also skips the later ones.
        /// </summary>
        private void RallavikGlobal_ActiveCustomerChanged(object sender, RallavikCustomerChangedEventArgs e)
        {
            try
            {
                PerformanceLogger.Instance.LogPerformance("RallavikGlobal_ActiveCustomerChanged", "Called", "RallavikGlobal_ActiveCustomerChanged");
                
                // Clears every per-patient "executed" and "waiting" flag before anything reads the
                // new customer, so none carries over from the previously active customer.
                _patientClassWarningExecutedForActivePatient = false;
                _patientClass67WarningExecutedForActivePatient = false;
                _healthWarningExecutedForActivePatient = false;
                _AlertActiveProviderExecutedForActivePatient = false;

                _dentalRecordWaitingEventsHealth = false;
                _dentalRecordWaitingAlertActiveProvider = false;
                _dentalRecordWaitingEventsPatientClass = false;
                _dentalRecordWaitingEventsPatientClass67 = false;
                _xrayWarningExecutedForActivePatient = false;
                _dentalRecordWaitingEventsXray = false;

                PerformanceLogger.Instance.LogPerformance("RallavikGlobal_ActiveCustomerChanged", "ChangeActiveCustomer", "RallavikGlobal_ActiveCustomerChanged");
                // ChangeActiveCustomer runs before RefreshActiveCustomerData, and
                // e.V8CustomerChange is passed on unchanged to the refresh and to
                // PatientActivated.
                ChangeActiveCustomer();

                PerformanceLogger.Instance.LogPerformance("RallavikGlobal_ActiveCustomerChanged", "RefreshActiveCustomerData", "RallavikGlobal_ActiveCustomerChanged");
                RefreshActiveCustomerData(e.V8CustomerChange, true);

                RefreshCustomerMenu();

                // Home actors get the home permission set. Patients run PatientActivated and then
                // get the default set. Any other actor type gets the default set only.
                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Home)
                {
                    ApplyHomeActorPermissions();
                }
                else if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {
                    // With V8CustomerChange true, PatientActivated skips the remember-note prompt
                    // but still runs imaging and the county fee check.
                    PatientActivated(e.V8CustomerChange);
                    ApplyDefaultActorPermissions();
                }
                else
                {
                    ApplyDefaultActorPermissions();
                }

                RefreshEPrescriptionAfterActiveCustomerChanged();

                // The dental info controller is optional. When present, it follows the active
                // customer: it is given the displayed name for a patient and is deselected for any
                // other actor type, so it does not keep the previous patient.
                if (_dentalInfoController != null)
                {
                    if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                        _dentalInfoController.SelectPatient(_objGlobal.ActiveCustomer.DisplayedName);
                    else
                        _dentalInfoController.DeselectPatient();
                }

                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {
                    // The internet registration lookup and import run only for patients, after
                    // permissions and the e-prescription refresh.
                    HandleInternetRegistration(_objGlobal);
                }

                // The invoice button change applies only when the application country is Iceland.
                if (_objGlobal.App.Country == RallavikCountry.Iceland)
                {
                    ModifyInvoiceButtonForOptin();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void RefreshEPrescriptionAfterActiveCustomerChanged()
        {

        }

        public void AskLoginQuestionToEPrescriptionFinland(string question)
        {
        }

        private void LoginToEPrescriptionFinland()
        {
            
        }

        /// <summary>
        /// Starts from a Finnish ID built from the displayed personal number, marked valid. If that
        /// number is missing or not exactly 11 characters, it falls back to birth date and sex. For
        /// example, "12345" has length 5, so the selection turns invalid; with a set birth date and
        /// Sex 1 it becomes IdentificationType.Other, "male" and valid again.
        /// </summary>
        private PatientSelection CreatePatientSelectionInfo(RALLAVIK.Data.Main.Customer selectedCustomer)
        {
            PatientSelection patientSelection = new PatientSelection
            {
                IdType = IdentificationType.Finland,
                PersonalNumber = selectedCustomer.DisplayedPersonalNo,
                FirstName = selectedCustomer.FirstName,
                LastName = selectedCustomer.LastName,
                PmsId = selectedCustomer.ActorID,
                BirthDate = selectedCustomer.BirthDate,
                HasValidId = true
            };

            // Only the length is checked here, not the content, so any 11-character value is
            // accepted as a Finnish ID.
            if (string.IsNullOrWhiteSpace(patientSelection.PersonalNumber) || patientSelection.PersonalNumber.Length != 11)
            {
                patientSelection.HasValidId = false;

                var birthDate = selectedCustomer.BirthDate;
                var sex = selectedCustomer.Sex;
                // Both values are needed for the fallback. If BirthDate is DateTime.MinValue or
                // Sex is 0 or less, HasValidId stays false and IdType stays Finland.
                if (birthDate > DateTime.MinValue && sex > 0)
                {
                    patientSelection.IdType = IdentificationType.Other;
                    patientSelection.BirthDate = birthDate;
                    // Only 1 maps to "male"; every other positive Sex value maps to "female".
                    patientSelection.Gender = sex == 1 ? "male" : "female";
                    patientSelection.HasValidId = true;
                }
            }

            return patientSelection;
        }

        /// <summary>
        /// Builds search criteria from the active customer, with PersonalNo as ExtraDigits and the
        /// displayed number separately, and asks the accessor for a pending registration. Any
        /// registration found is consumed: it is deleted after being compared, and possibly
        /// imported.
        /// </summary>
        private void HandleInternetRegistration(RallavikGlobal rallavikGlobal)
        {
            InternetBookingPatientInfoAccessor internBookingDA = new InternetBookingPatientInfoAccessor(rallavikGlobal.App.Country);
            string ssnWithoutHyphen = rallavikGlobal.ActiveCustomer.DisplayedPersonalNo;

            RALLAVIK.Data.Main.Customer customer = rallavikGlobal.ActiveCustomer;
            InternetPatientSearchCriteria sc = new InternetPatientSearchCriteria
            {
                BirthDate = customer.BirthDate,
                ExtraDigits = customer.PersonalNo,
                FirstName = customer.FirstName,
                LastName = customer.LastName,

                Email = customer.Email,
                Address1 = customer.Address1,
                Address2 = customer.Address2,
                PostalCode = customer.PostalCode,
                MobilePhoneNumber = customer.PhoneMobile,
                DisplayedPersonalNumber = customer.DisplayedPersonalNo
            };
            // A null result means there is nothing pending, and the method does nothing more.
            InternetPatientRegistration patientRegistration = internBookingDA.GetRegistration(sc);

            if (patientRegistration != null)
            {
                if (IsInternetRegistrationDifferent(patientRegistration, rallavikGlobal.ActiveCustomer))
                {
                    // For a customer with address protection, a differing registration is deleted
                    // without showing it or importing it, and the method returns at once.
                    if (AddressProtection.HasAddressProtection(rallavikGlobal.ActiveCustomer.AddressProtection))
                    {
                        internBookingDA.DeleteRegistration(patientRegistration.PatientId);
                        return;
                    }
                    else if (ConfirmRegisterCardImport(patientRegistration, rallavikGlobal.ActiveCustomer, rallavikGlobal))
                    {
                        // After the registry card is saved, RefreshActiveCustomer(null) reloads
                        // the active customer so the form shows the imported values.
                        UpdateRegistryCard(patientRegistration, rallavikGlobal.ActiveCustomer.ActorID, rallavikGlobal.ActiveUser.UserID, rallavikGlobal);
                        rallavikGlobal.RefreshActiveCustomer(null);
                    }
                }
                // Reached when the registration matches, when the user declines, or after an
                // import, so every found registration is deleted except in the protected-address
                // path, which has already deleted it.
                internBookingDA.DeleteRegistration(patientRegistration.PatientId);
            }
        }

        /// <summary>
        /// First and last name are always compared, even when the registration holds them empty.
        /// Every other field counts only when the registration supplies a value. The != comparison
        /// is ordinal and case-sensitive, so "drabevik" against "Drabevik" counts as a difference.
        /// </summary>
        private bool IsInternetRegistrationDifferent(InternetPatientRegistration patientRegistration, RALLAVIK.Data.Main.Customer selectedCustomer)
        {
            if ((patientRegistration.Name != selectedCustomer.FirstName) ||
                (patientRegistration.LastName != selectedCustomer.LastName))
                return true;

            if (!String.IsNullOrEmpty(patientRegistration.Email) &&
                (patientRegistration.Email != selectedCustomer.Email))
                return true;

            if (!String.IsNullOrEmpty(patientRegistration.MobileNr) &&
                (patientRegistration.MobileNr != selectedCustomer.PhoneMobile))
                return true;

            if (!String.IsNullOrEmpty(patientRegistration.Address1) &&
                (patientRegistration.Address1 != selectedCustomer.Address1))
                return true;

            if (!String.IsNullOrEmpty(patientRegistration.Address2) &&
                (patientRegistration.Address2 != selectedCustomer.Address2))
                return true;

            if (!String.IsNullOrEmpty(patientRegistration.PostalCode) &&
                (patientRegistration.PostalCode != selectedCustomer.PostalCode))
                return true;

            // The personal number is compared against PersonalNo here, while the confirmation text
            // compares PatientId against DisplayedPersonalNo. The SSN line in the dialog therefore
            // never decides on its own whether the dialog appears. Any field added here also needs
            // matching handling in GetReadableRegistrationInfo and UpdateRegistryCard.
            if (!String.IsNullOrEmpty(patientRegistration.PersonalNumber) &&
                (patientRegistration.PersonalNumber != selectedCustomer.PersonalNo))
                return true;

            return false;
        }

        /// <summary>
        /// Fills the confirmation resource with the customer's displayed name and the list of
        /// changes. Only an explicit Yes returns true. The second button is passed as the default,
        /// so pressing Enter alone does not accept.
        /// </summary>
        private bool ConfirmRegisterCardImport(InternetPatientRegistration registrationFromInternet, RALLAVIK.Data.Main.Customer selectedCustomer, RallavikGlobal rallavikGlobal)
        {
            String strBody = String.Format(
                                Properties.Resources.ConfirmRegisterCardImportBody,
                                selectedCustomer.DisplayedName,
                                GetReadableRegistrationInfo(registrationFromInternet, selectedCustomer, rallavikGlobal));

            return (DialogResult.Yes == UserMessage.ShowQuestion(this, strBody, System.Windows.Forms.MessageBoxDefaultButton.Button2));
        }

        /// <summary>
        /// Returns one line per differing field, each ending in Environment.NewLine, or an empty
        /// string when nothing differs. The field tests mirror IsInternetRegistrationDifferent,
        /// apart from the extra SSN line.
        /// </summary>
        private string GetReadableRegistrationInfo(InternetPatientRegistration patientRegistration, RALLAVIK.Data.Main.Customer selectedCustomer, RallavikGlobal rallavikGlobal)
        {
            String strMess = "";

            // Shown as "current -> new" using the SSN resource label. For example, a displayed
            // number of A and a PatientId of B gives "label: A -> B".
            if (patientRegistration.PatientId != selectedCustomer.DisplayedPersonalNo)
            {
                strMess += String.Format("{0}: {1} -> {2}",
                                            Properties.Resources.ResText_SSN,
                                            selectedCustomer.DisplayedPersonalNo,
                                            patientRegistration.PatientId);
                strMess += Environment.NewLine;
            }

            if ((patientRegistration.Name != selectedCustomer.FirstName) ||
                (patientRegistration.LastName != selectedCustomer.LastName))
            {
                // The resource receives the current last and first name, then the registered first
                // and last name. This order matters if the resource text is changed.
                strMess += String.Format(
                        Properties.Resources.PatientName,
                        selectedCustomer.LastName, selectedCustomer.FirstName,
                        patientRegistration.Name, patientRegistration.LastName);
                strMess += Environment.NewLine;
            }

            if (!String.IsNullOrEmpty(patientRegistration.Email) &&
                (patientRegistration.Email != selectedCustomer.Email))
            {
                strMess += String.Format(Properties.Resources.Email, selectedCustomer.Email, patientRegistration.Email);
                strMess += Environment.NewLine;
            }

            if (!String.IsNullOrEmpty(patientRegistration.MobileNr) &&
                (patientRegistration.MobileNr != selectedCustomer.PhoneMobile))
            {
                strMess += String.Format(Properties.Resources.MobilePhone, selectedCustomer.PhoneMobile, patientRegistration.MobileNr);
                strMess += Environment.NewLine;
            }

            if (!String.IsNullOrEmpty(patientRegistration.Address1) &&
                (patientRegistration.Address1 != selectedCustomer.Address1))
            {
                // The same Address resource serves both address lines; the first argument, "1" or
                // "2", says which line changed.
                strMess += String.Format(Properties.Resources.Address, "1", selectedCustomer.Address1, patientRegistration.Address1);
                strMess += Environment.NewLine;
            }

            if (!String.IsNullOrEmpty(patientRegistration.Address2) &&
                (patientRegistration.Address2 != selectedCustomer.Address2))
            {
                strMess += String.Format(Properties.Resources.Address, "2", selectedCustomer.Address2, patientRegistration.Address2);
                strMess += Environment.NewLine;
            }

            if (!String.IsNullOrEmpty(patientRegistration.PostalCode) &&
                (patientRegistration.PostalCode != selectedCustomer.PostalCode))
            {
                strMess += String.Format(Properties.Resources.PostalCode, selectedCustomer.PostalCode, patientRegistration.PostalCode);
                strMess += Environment.NewLine;

                // The postal code is parsed as a number before the lookup, so "0150" is looked up
                // as 150. A code that is not numeric throws FormatException, which reaches
                // HandleError through the active-customer handler.
                DataSet dsPostal = rallavikGlobal.MainWebService.GetAddressPostalInfo(int.Parse(patientRegistration.PostalCode, System.Globalization.NumberStyles.Number));

                // Only the first PostalRegister row is used. A city line is added only when its
                // Poststedsnavn column is not DBNull, showing the current city against that
                // looked-up name.
                if (dsPostal != null && dsPostal.Tables["PostalRegister"].Rows.Count > 0)
                {
                    DataRow tmpPostalInfoRow = dsPostal.Tables["PostalRegister"].Rows[0];
                    if (tmpPostalInfoRow["Poststedsnavn"] != DBNull.Value)
                    {
                        strMess += String.Format(Properties.Resources.City, selectedCustomer.City, tmpPostalInfoRow["Poststedsnavn"]);
                        strMess += Environment.NewLine;
                    }
                }
            }

            return strMess;
        }

        /// <summary>
        /// Loads the patient's registry DataSet, overwrites only the fields the registration fills,
        /// and saves only the changed rows. A null registration does nothing.
        /// </summary>
        private static void UpdateRegistryCard(InternetPatientRegistration registeredPatient,
                                                int patientActorId, int userId, RallavikGlobal instance)
        {
            if (registeredPatient == null)
                return;

            RallavikGlobal rallavikGlobal = instance;
            DataSet ds = rallavikGlobal.MainWebService.GetPatientDynamicByID(PatientDataSelection.Registry, patientActorId);

            // With no Patient row nothing is modified, HasChanges stays false, and nothing is
            // saved.
            if (ds.Tables["Patient"].Rows.Count > 0)
            {
                if (!String.IsNullOrEmpty(registeredPatient.Address1))
                {
                    ds.Tables["Patient"].Rows[0]["Address1"] = registeredPatient.Address1;
                }
                
                if (!String.IsNullOrEmpty(registeredPatient.Address2))
                {
                    ds.Tables["Patient"].Rows[0]["Address2"] = registeredPatient.Address2;
                }

                if (!String.IsNullOrEmpty(registeredPatient.PostalCode))
                {
                    // Besides the postal code, the lookup's Kommunekode and Poststedsnavn columns
                    // fill MunicipalityCode and City, each only when that column is not DBNull.
                    ds.Tables["Patient"].Rows[0]["PostalCode"] = registeredPatient.PostalCode;

                    DataSet dsPostal = rallavikGlobal.MainWebService.GetAddressPostalInfo(int.Parse(registeredPatient.PostalCode, System.Globalization.NumberStyles.Number));

                    if (dsPostal != null && dsPostal.Tables["PostalRegister"].Rows.Count > 0)
                    {
                        DataRow tmpPostalInfoRow = dsPostal.Tables["PostalRegister"].Rows[0];

                        if (tmpPostalInfoRow["Kommunekode"] != DBNull.Value)
                            ds.Tables["Patient"].Rows[0]["MunicipalityCode"] = tmpPostalInfoRow["Kommunekode"].ToString();
                        if (tmpPostalInfoRow["Poststedsnavn"] != DBNull.Value)
                            ds.Tables["Patient"].Rows[0]["City"] = tmpPostalInfoRow["Poststedsnavn"].ToString();
                    }
                }

                if (!String.IsNullOrEmpty(registeredPatient.Name))
                {
                    ds.Tables["Patient"].Rows[0]["FirstName"] = registeredPatient.Name;
                }

                // The old last name is copied into a new PreLastName row, with actor ID, current
                // time and ChangeType 1, before the Patient row is overwritten. Swapping these
                // steps would store the new name as the previous one.
                if (!String.IsNullOrEmpty(registeredPatient.LastName))
                {
                    DataRow previousPatientNameDR = ds.Tables["PreLastName"].NewRow();
                    previousPatientNameDR["LastName"] = ds.Tables["Patient"].Rows[0]["LastName"];
                    previousPatientNameDR["Actor_ID"] = patientActorId;
                    previousPatientNameDR["RegDate"] = DateTime.Now;
                    previousPatientNameDR["ChangeType"] = (short)1;

                    ds.Tables["PreLastName"].Rows.Add(previousPatientNameDR);

                    ds.Tables["Patient"].Rows[0]["LastName"] = registeredPatient.LastName;
                }

                if (!String.IsNullOrEmpty(registeredPatient.Email))
                {
                    ds.Tables["Patient"].Rows[0]["Email"] = registeredPatient.Email;
                }

                if (!String.IsNullOrEmpty(registeredPatient.MobileNr))
                {
                    ds.Tables["Patient"].Rows[0]["Mobile"] = registeredPatient.MobileNr;
                }

                // Sex is written only together with a personal number; a registration without a
                // personal number leaves the stored Sex unchanged.
                if(!String.IsNullOrEmpty(registeredPatient.PersonalNumber))
                {
                    ds.Tables["Patient"].Rows[0]["PersonalNo"] = registeredPatient.PersonalNumber;
                    ds.Tables["Patient"].Rows[0]["Sex"] = (int)registeredPatient.Gender;
                }
            }

            // Only the changed rows are sent. The original-data history is saved first, then the
            // previous last names and the patient, and finally the modified-data history, so the
            // history holds the state both before and after the save.
            if (ds.HasChanges())
            {
                DataSet changes = ds.GetChanges();
                rallavikGlobal.MainWebService.SaveCustomerHistoryOriginalData(patientActorId, rallavikGlobal.ActiveUser.UserID);
                rallavikGlobal.MainWebService.SavePreLastName(changes);
                rallavikGlobal.MainWebService.SavePatientDynamic(changes, false, userId);
                rallavikGlobal.MainWebService.SaveCustomerHistoryModifiedData(patientActorId, userId);
            }
        }

        /// <summary>
        /// Binds the three patient controls to the RegCardBalanceHome entity. The command and the
        /// registry card menu get OpenHomeActor, and the patient menu gets SetHomeActor.
        /// </summary>
        private void ApplyHomeActorPermissions()
        {
            // Patients
            permissionProvider.SetEntity(_cmdPatient, RallavikEntity.RegCardBalanceHome);
            permissionProvider.SetPermission(_cmdPatient, RallavikPermission.RegCardBalanceHome_OpenHomeActor);
            permissionProvider.SetState(_cmdPatient, true);

            permissionProvider.SetEntity(mnuRegCard, RallavikEntity.RegCardBalanceHome);
            permissionProvider.SetPermission(mnuRegCard, RallavikPermission.RegCardBalanceHome_OpenHomeActor);
            permissionProvider.SetState(mnuRegCard, true);

            permissionProvider.SetEntity(mnuPatient, RallavikEntity.RegCardBalanceHome);
            permissionProvider.SetPermission(mnuPatient, RallavikPermission.RegCardBalanceHome_SetHomeActor);
            permissionProvider.SetState(mnuPatient, true);

            // Permissions are applied once, after all three controls have been bound.
            permissionProvider.ApplyPermissions();
        }

        /// <summary>
        /// Sets the same three controls as the home variant, so switching actor type overwrites
        /// every binding the other method made. Here the patient menu uses the Settings entity
        /// instead.
        /// </summary>
        private void ApplyDefaultActorPermissions()
        {
            // Patients
            permissionProvider.SetEntity(_cmdPatient, RallavikEntity.RegCardBalance);
            permissionProvider.SetPermission(_cmdPatient, RallavikPermission.RegCardBalance_Open);
            permissionProvider.SetState(_cmdPatient, true);

            permissionProvider.SetEntity(mnuRegCard, RallavikEntity.RegCardBalance);
            permissionProvider.SetPermission(mnuRegCard, RallavikPermission.RegCardBalance_Open);
            permissionProvider.SetState(mnuRegCard, true);

            permissionProvider.SetEntity(mnuPatient, RallavikEntity.Settings);
            permissionProvider.SetPermission(mnuPatient, RallavikPermission.Settings_SetHomeActor);
            permissionProvider.SetState(mnuPatient, true);

            permissionProvider.ApplyPermissions();
        }

        /// <summary>
        /// Runs the FK check only for a numeric personal number held by a PatientHandler. Any value
        /// that does not fit Int32 skips the check, including one with a hyphen or one above
        /// 2,147,483,647.
        /// </summary>
        private void RallavikGlobal_FKCheckPatient(object sender, EventArgs e)
        {
            int tempInt;
            if (String.IsNullOrEmpty(_objGlobal.ActiveCustomer.PersonalNo) ||
                !int.TryParse(_objGlobal.ActiveCustomer.PersonalNo, out tempInt))
                return;

            if (_objGlobal.ActiveCustomerHandler is PatientHandler)
            {
                DateTime? lastTrflag = ((PatientHandler)_objGlobal.ActiveCustomerHandler).FkPatientData.LastCheckedDate;

                // With no recorded check, 24 hours are assumed, which passes the 11-hour
                // threshold, so a patient never checked is always checked.
                TimeSpan tsTimeSinceCheckPatient = new TimeSpan(24, 0, 0); //We init it as if there is no check.
                if (lastTrflag.HasValue)
                    tsTimeSinceCheckPatient = DateTime.Now.Subtract(lastTrflag.Value);

                // For example, a last check 12 hours ago gives 12 > 11, so the check runs; after
                // 10 hours it is skipped. Exactly 11 hours also skips.
                if (tsTimeSinceCheckPatient.TotalHours > 11)
                    DoCheckPatient();
            }
        }

        /// <summary>
        /// Shows a status form and pumps messages with DoEvents so it paints before the blocking
        /// service call. The active customer is cast to Patient, so a customer of another type
        /// throws and ends up in the catch.
        /// </summary>
        private void DoCheckPatient()
        {
            frmSynchronousStatusInfo statusInfoForm = new frmSynchronousStatusInfo(NotificationActionSource.FKPatient);

            try
            {
                statusInfoForm.Show();
                Application.DoEvents();
                var selectedCustomer = _objGlobal.ActiveCustomer;
                var PatientActorId = selectedCustomer.ActorID;
                var ssn=selectedCustomer.DisplayedPersonalNo;
                var patientCountryCode=((RALLAVIK.Data.Main.Patient)selectedCustomer).CountryCode;
                var patientEUCertificateNo=((RALLAVIK.Data.Main.Patient)selectedCustomer).EUCertificateNo;
                var patientPassportNo=((RALLAVIK.Data.Main.Patient)selectedCustomer).PassportNo;
                // Each FKServiceVersion calls the next numbered TandenCheckPatient method,
                // Version1 through Version7 mapping to V2 through V8. From Version5 onward the
                // clinic number is passed as well. Any other version makes no call, but the form
                // still closes and the customer is still refreshed.
                if (_objGlobal.App.FKServiceVersion == FKServiceVersion.Version1)
                {
                    _objGlobal.DentalWebService.TandenCheckPatient_V2(_objGlobal.ActiveBusiness.ActorID, _objGlobal.ActiveBusiness.OrgNo, PatientActorId, ssn, patientCountryCode, patientEUCertificateNo, patientPassportNo, true);
                }
                else if (_objGlobal.App.FKServiceVersion == FKServiceVersion.Version2)
                {
                    _objGlobal.DentalWebService.TandenCheckPatient_V3(_objGlobal.ActiveBusiness.ActorID, _objGlobal.ActiveBusiness.OrgNo, PatientActorId, ssn, patientCountryCode, patientEUCertificateNo, patientPassportNo, true);
                }
                else if (_objGlobal.App.FKServiceVersion == FKServiceVersion.Version3)
                {
                    _objGlobal.DentalWebService.TandenCheckPatient_V4(_objGlobal.ActiveBusiness.ActorID, _objGlobal.ActiveBusiness.OrgNo, PatientActorId, ssn, patientCountryCode, patientEUCertificateNo, patientPassportNo, true);
                }
                else if (_objGlobal.App.FKServiceVersion == FKServiceVersion.Version4)
                {
                    _objGlobal.DentalWebService.TandenCheckPatient_V5(_objGlobal.ActiveBusiness.ActorID, _objGlobal.ActiveBusiness.OrgNo, PatientActorId, ssn, patientCountryCode, patientEUCertificateNo, patientPassportNo, true);
                }
                else if (_objGlobal.App.FKServiceVersion == FKServiceVersion.Version5)
                {
                    _objGlobal.DentalWebService.TandenCheckPatient_V6(_objGlobal.ActiveBusiness.ActorID, _objGlobal.ActiveBusiness.ClinicNo, _objGlobal.ActiveBusiness.OrgNo, PatientActorId, ssn, patientCountryCode, patientEUCertificateNo, patientPassportNo, true);
                }
                else if (_objGlobal.App.FKServiceVersion == FKServiceVersion.Version6)
                {
                    _objGlobal.DentalWebService.TandenCheckPatient_V7(_objGlobal.ActiveBusiness.ActorID, _objGlobal.ActiveBusiness.ClinicNo, _objGlobal.ActiveBusiness.OrgNo, PatientActorId, ssn, patientCountryCode, patientEUCertificateNo, patientPassportNo, true);
                }
                else if (_objGlobal.App.FKServiceVersion == FKServiceVersion.Version7)
                {
                    _objGlobal.DentalWebService.TandenCheckPatient_V8(_objGlobal.ActiveBusiness.ActorID, _objGlobal.ActiveBusiness.ClinicNo, _objGlobal.ActiveBusiness.OrgNo, PatientActorId, ssn, patientCountryCode, patientEUCertificateNo, patientPassportNo, true);
                }
                statusInfoForm.Close();
                // A successful check reloads the active customer with the FK change type so the
                // new check data is shown.
                _objGlobal.RefreshActiveCustomer(this, enumCustomerChangedType.FK);
            }
            catch (Exception ex)
            {
                // The status form is closed on failure too, before the error is handled.
                statusInfoForm.Close();
                HandleError(ex);
            }
        }

        private void PatientActivated(bool v8CustomerChange)
        {
            ChangePatientImaging();

            // The remember-note prompt is skipped when V8CustomerChange is true. It then needs
            // either the patient's own popup flag or the global PopupRememberNotes setting.
            // Because of short-circuiting, the question is shown only when one of them is true.
            if (RallavikGlobal.Instance().ActiveCustomer.HasRememberNotes && !v8CustomerChange)
            {
                bool PopupRememberNotes = (bool)new RALLAVIK.BusinessLogic.Controllers.SettingController().GetSetting((int)(RallavikSettingEntity.GlobalSettings), (byte)GlobalSettings.PopupRememberNotes);
                if ((RallavikGlobal.Instance().ActiveCustomer.PopupRememberNotes || PopupRememberNotes) &&
                    UserMessage.ShowWarningQuestion(Properties.Resources.frmRallavik_ImportantNoteRegisteredOnPatient) == DialogResult.Yes)
                {
                    OpenPatientNotepad();
                }
            }

            // The active customer is read as Patient with "as"; this method is called only from
            // the Patient branch of the change handler.
            Data.Main.Patient activePatient = RallavikGlobal.Instance().ActiveCustomer as Data.Main.Patient;
            if (activePatient.ConnectedToCounty)
            {
                DateTime periodStart = DateTime.MinValue;
                double earnedFees = 0;

                // PeriodStart 1 starts the period on 1 January of the current year, and 2 starts
                // it on the examination date. Any other value leaves DateTime.MinValue, and no
                // fees are calculated.
                if (activePatient.CountySetting.PeriodStart == 1)
                {
                    // Årsskrifte
                    periodStart = new DateTime(DateTime.Now.Year, 1, 1);
                }
                else if (activePatient.CountySetting.PeriodStart == 2)
                {
                    // Undersøkelsesdato
                    periodStart = activePatient.ExaminationDate;
                }

                if (periodStart != DateTime.MinValue)
                {
                    earnedFees = new BusinessLogic.Controllers.PatientController().CalculateEarnedFees(activePatient.ActorID, periodStart);

                    // A WarningLevel of 0 turns the warning off. For example, with a preliminary
                    // level of 3000 and a warning level of 2000, fees of 2500 show the first
                    // message with 500 left. Fees of 3200 show the second with 200 over. Fees of
                    // exactly 3000 give 0, which also shows the second message, with 0.
                    if (earnedFees >= activePatient.CountySetting.WarningLevel && activePatient.CountySetting.WarningLevel != 0)
                    {
                        double leftToUsePreliminaryAssessmentLevel = activePatient.CountySetting.PreliminaryAssessmentLevel - earnedFees;
                        if (leftToUsePreliminaryAssessmentLevel > 0)
                        {
                            RALLAVIK.UI.General.UserMessage.ShowWarning(string.Format(Properties.Resources.frmRALLAVIK_msgPatientFeeLargerThenWarningLevel, leftToUsePreliminaryAssessmentLevel));
                        }
                        else
                        {
                            RALLAVIK.UI.General.UserMessage.ShowWarning(string.Format(Properties.Resources.frmRALLAVIK_msgPatientFeeLargerThenPreliminaryAssessmentLevel, (leftToUsePreliminaryAssessmentLevel * -1)));
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Acts only for adults in the application country's sense. Access is revoked when either
        /// guardian is set, not yet updated, and still has access.
        /// </summary>
        private void CheckForGuardianAccessUpdate(RALLAVIK.Data.Main.Patient patient)
        {
            bool isAdult = RALLAVIK.General.Functions.IsAdult(patient.BirthDate, RALLAVIK.Global.RallavikGlobal.Instance().App.Country);
            if (isAdult)
            {
                if (((patient.Guardian1ActorID > 0 && !patient.Guardian1AccessUpdated && patient.Guardian1HasAccess) ||
                    (patient.Guardian2ActorID > 0 && !patient.Guardian2AccessUpdated && patient.Guardian2HasAccess)))
                {
                    // Revokes access for every set guardian, not only the one that met the
                    // condition.
                    RevokeGuardianAccess(patient);
                }
            }
        }

        /// <summary>
        /// Revokes access per guardian; an actor ID of 0 or less means that guardian slot is empty.
        /// </summary>
        private void RevokeGuardianAccess(Data.Main.Patient patient)
        {
            BusinessLogic.Controllers.PatientController controller = new BusinessLogic.Controllers.PatientController();

            if (patient.Guardian1ActorID > 0)
            {
                controller.RevokeGuardianAccess(patient.ActorID, patient.Guardian1ActorID);
            }

            if (patient.Guardian2ActorID > 0)
            {
                controller.RevokeGuardianAccess(patient.ActorID, patient.Guardian2ActorID);
            }
        }

        /// <summary>
        /// Each guardian is removed by the guardian's own actor ID only; the patient's ID is not
        /// passed.
        /// </summary>
        private void RemoveGuardians(Data.Main.Patient patient)
        {
            BusinessLogic.Controllers.PatientController controller = new BusinessLogic.Controllers.PatientController();
            if (patient.Guardian1ActorID > 0)
            {
                controller.RemoveOneGuardian(patient.Guardian1ActorID);
            }
            if (patient.Guardian2ActorID > 0)
            {
                controller.RemoveOneGuardian(patient.Guardian2ActorID);
            }
        }

        #region Before Customer change functions

        private void RallavikGlobal_OkToChangeActiveCustomer(object sender, System.ComponentModel.CancelEventArgs e)
        {
           
        }

        /// <summary>
        /// Applies only when the Finnish e-prescription controller exists. A cancel set here vetoes
        /// the customer change.
        /// </summary>
        public void DoEraChecksBeforeChangeOfCustomer(object sender, System.ComponentModel.CancelEventArgs e, string questionUnsentPrescriptions, string questionForSyncError)
        {
            if (_finnishEPrescriptionController != null)
            {
                if (_finnishEPrescriptionController.IsLoggedIn)
                {
                    var unsentPrescriptionCount = _finnishEPrescriptionController.GetUnsentPrescriptionCount();
                    // With unsent prescriptions, Yes closes or ends the session and continues to
                    // the archive step. No shows the unlock screen, cancels the change and
                    // returns, skipping the archive step.
                    if (unsentPrescriptionCount > 0)
                    {
                        if (UserMessage.ShowQuestion(this, questionUnsentPrescriptions) == DialogResult.Yes)
                        {
                            _finnishEPrescriptionController.CloseOrKillCurrentSession(409);
                        }
                        else
                        {
                            _finnishEPrescriptionController.ShowUnlockScreenIfLockedSession();
                            e.Cancel = true;
                            return;
                        }
                    }
                }

                // When e-archive operations are possible, a sync must succeed or be waived first;
                // otherwise the archive session parameters are reset.
                if (_finnishEPrescriptionController.IsEArchiveOperationsPossible())
                {
                    DoSyncWithEArchiveBeforeActorChange(sender, e, questionForSyncError);
                }
                else
                {
                    EArchiveFunctions.Instance().ResetSessionParameters();
                }
            }
        }

        /// <summary>
        /// Blocks the UI thread while an earlier sync is still running, checking every 2 seconds up
        /// to 30 times, so for at most about 60 seconds. It then runs the sync synchronously by
        /// calling the DoWork handler directly, with argument 2 and a fresh result object.
        /// </summary>
        private void DoSyncWithEArchiveBeforeActorChange(object sender, System.ComponentModel.CancelEventArgs e, string question)
        {
            int tries = 0;
            var eArchiveFunctions = EArchiveFunctions.Instance();

            Cursor.Current = Cursors.WaitCursor;
            while (eArchiveFunctions.IsSyncronizing && tries < 30)
            {
                System.Threading.Thread.Sleep(2 * 1000);
                tries++;
            }

            System.ComponentModel.DoWorkEventArgs doWorkEventArgs = new System.ComponentModel.DoWorkEventArgs(2);
            doWorkEventArgs.Result = new EArchiveWorkResult();

            BackgroundTask_SyncEArchive_DoWork(sender, doWorkEventArgs);

            Cursor.Current = Cursors.Default;
            EArchiveWorkResult result = (EArchiveWorkResult)doWorkEventArgs.Result;

            // DoNotChangeActorOrView cancels without asking. Otherwise only a present, failed
            // result asks the question: Yes resets the session and lets the change proceed, No
            // cancels. With no result at all, the change proceeds.
            if (result.DoNotChangeActorOrView)
            {
                e.Cancel = true;
            }
            else
            {
                if (result.HasResult && !result.Result)
                {
                    if (UserMessage.ShowQuestion(question) == DialogResult.Yes)
                    {
                        eArchiveFunctions.ResetSessionParameters();
                    }
                    else
                    {
                        e.Cancel = true;
                    }
                }
            }
        }

        #endregion Before Customer change functions

        #region Team, Office and Employee change functions

        private void RallavikGlobal_OKToChangeActiveEmployee(object sender, RallavikEmployeeBusinessTeamEventArgs e)
        {
            if (!_activeEmployeeWasRefreshed)
            {
                return;
            }
        }

        /// <summary>
        /// Refreshes the team footer, sending any error to HandleError so the event does not throw.
        /// </summary>
        private void RallavikGlobal_ActiveTeamChanged(object sender, EventArgs e)
        {
            try
            {
                SetTeamFooter();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Reloads office data, sending any error to HandleError.
        /// </summary>
        private void RallavikGlobal_ActiveOfficeChanged(object sender, EventArgs e)
        {
            try
            {
                RefreshActiveOfficeData();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #endregion Team and Employee change functions
    }
}
