// The internet registration of the active patient (022's InternetPatientRegistration, read by InternetBookingPatientInfoAccessor): what differs from the registry card, and the update of the card.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using System.Net.NetworkInformation;
using Rallavik.DentalInfoIntegration.Server;
using Rallavik.EPrescription.Finnish;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.DA.ADO;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.Dental;
using OPUS.UI.General;
using OPUS.UI.Main;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        /// <summary>
        /// Writes the internet registration onto the patient's registry card. A null registration
        /// returns before any server call. Each field the registration leaves null or empty keeps
        /// the card's value, so the registration can only fill in or overwrite fields, never clear
        /// them. The instance parameter gives the global state used here.
        /// </summary>
        private static void UpdateRegistryCard(InternetPatientRegistration registeredPatient, int patientActorId, int userId, OpusGlobal instance)
        {
            if (registeredPatient == null)
            {
                return;
            }
            OpusGlobal _objGlobal = instance;
            // Loads the patient's editable data set. If it has no Patient row, no field is set,
            // HasChanges stays false and nothing is saved.
            DataSet patientDynamic = _objGlobal.MainWebService.GetPatientDynamicByID(PatientDataSelection.InformationPayment, patientActorId);
            if (patientDynamic.Tables["Patient"].Rows.Count > 0)
            {
                if (!String.IsNullOrEmpty(registeredPatient.Address1))
                {
                    patientDynamic.Tables["Patient"].Rows[0]["Address1"] = registeredPatient.Address1;
                }
                if (!String.IsNullOrEmpty(registeredPatient.Address2))
                {

                    patientDynamic.Tables["Patient"].Rows[0]["Address2"] = registeredPatient.Address2;
                }
                if (!String.IsNullOrEmpty(registeredPatient.PostalCode))
                {
                    patientDynamic.Tables["Patient"].Rows[0]["PostalCode"] = registeredPatient.PostalCode;
                    // Parses the postal code as a number, so "0150" becomes 150. A code that is
                    // not a number makes int.Parse throw, and the remaining fields are never set.
                    DataSet addressInfo = _objGlobal.MainWebService.GetAddressPostalInfo(int.Parse(registeredPatient.PostalCode, System.Globalization.NumberStyles.Number));
                    // Municipality code and city come from the first PostalRegister row, not from
                    // the registration. Each column is copied only when it is not DBNull.
                    if (addressInfo != null && addressInfo.Tables["PostalRegister"].Rows.Count > 0)
                    {
                        DataRow row = addressInfo.Tables["PostalRegister"].Rows[0];

                        if (row["Kommunekode"] != DBNull.Value)
                        {
                            patientDynamic.Tables["Patient"].Rows[0]["MunicipalityCode"] = row["Kommunekode"].ToString();
                        }

                        if (row["Poststedsnavn"] != DBNull.Value)
                        {
                            patientDynamic.Tables["Patient"].Rows[0]["City"] = row["Poststedsnavn"].ToString();
                        }
                    }

                    
                }
                if (!String.IsNullOrEmpty(registeredPatient.Name))
                {
                    patientDynamic.Tables["Patient"].Rows[0]["FirstName"] = registeredPatient.Name;
                }
                // The current last name is archived before it is overwritten. The PreLastName row
                // must be built before the assignment below, or it would record the new name. A
                // row is added whenever a last name is registered, even if it matches the card.
                if (!String.IsNullOrEmpty(registeredPatient.LastName))
                {
                    DataRow newRow = patientDynamic.Tables["PreLastName"].NewRow();
                    newRow["LastName"] = patientDynamic.Tables["Patient"].Rows[0]["LastName"];
                    newRow["Actor_ID"] = patientActorId;
                    newRow["RegDate"] = DateTime.Now;
                    newRow["ChangeType"] = (short)LastNameChangeType.Registration;
                    patientDynamic.Tables["PreLastName"].Rows.Add(newRow);
                    patientDynamic.Tables["Patient"].Rows[0]["LastName"] = registeredPatient.LastName;
                }
                if (!String.IsNullOrEmpty(registeredPatient.Email))
                {
                    patientDynamic.Tables["Patient"].Rows[0]["Email"] = registeredPatient.Email;
                }
                if (!String.IsNullOrEmpty(registeredPatient.MobileNr))
                {
                    patientDynamic.Tables["Patient"].Rows[0]["Mobile"] = registeredPatient.MobileNr;
                }
                // Sex is taken from the registration's Gender only together with a personal
                // number.
                if (!String.IsNullOrEmpty(registeredPatient.PersonalNumber))
                {
                    patientDynamic.Tables["Patient"].Rows[0]["PersonalNo"] = registeredPatient.PersonalNumber;
                    patientDynamic.Tables["Patient"].Rows[0]["Sex"] = (int)registeredPatient.Gender;
                }
            }

            // GetChanges keeps only the changed rows of both Patient and PreLastName, so a single
            // changes set feeds both saves.
            if (patientDynamic.HasChanges())
            {
                // Hämtar endast ändringarna i patientDynamic-setet
                DataSet patientDynamicChanges = patientDynamic.GetChanges();
                // The original-data history is saved before any write and the modified data after
                // it, so the two snapshots bracket the change. The first call passes the active
                // user; the later ones pass userId.
                _objGlobal.MainWebService.SaveCustomerHistoryOriginalData(patientActorId, _objGlobal.ActiveUser.UserID);   // Save for possible later history insert
                _objGlobal.MainWebService.SavePreLastName(patientDynamicChanges);
                _objGlobal.MainWebService.SavePatientDynamic(patientDynamicChanges, false, userId);
                _objGlobal.MainWebService.SaveCustomerHistoryModifiedData(patientActorId, userId); 
            }
        }

        /// <summary>
        /// Builds the readable list of differences, one line per field, for the import question. An
        /// empty result means no displayable difference.
        /// </summary>
        private string GetReadableRegistrationInfo(InternetPatientRegistration patientRegistration, Customer selectedCustomer, OpusGlobal opusGlobal)
        {
            string result = "";

            // Compares PatientId with the displayed personal number, without the empty check the
            // later fields have.
            if (patientRegistration.PatientId != selectedCustomer.DisplayedPersonalNo)
            {
                result += string.Format("{0}: {1} -> {2}", OPUS.Main.Properties.Resources.ResText_SSN, selectedCustomer.DisplayedPersonalNo, patientRegistration.PatientId);
                result += Environment.NewLine;
            }

            // Names are compared even when empty, so an empty registered first name differs from a
            // filled card.
            if (patientRegistration.Name != selectedCustomer.FirstName
                || patientRegistration.LastName != selectedCustomer.LastName)
            {
                // The format gets the card's last and first name, then the registration's first
                // and last name.
                result += string.Format(OPUS.Main.Properties.Resources.PatientName, selectedCustomer.LastName, selectedCustomer.FirstName, patientRegistration.Name, patientRegistration.LastName);
                result += Environment.NewLine;
            }

            if (!string.IsNullOrEmpty(patientRegistration.Email)
                && patientRegistration.Email != selectedCustomer.Email)
            {
                result += string.Format(OPUS.Main.Properties.Resources.Email, selectedCustomer.Email, patientRegistration.Email);
                result += Environment.NewLine;
            }

            if (!string.IsNullOrEmpty(patientRegistration.MobileNr)
                && patientRegistration.MobileNr != selectedCustomer.PhoneMobile)
            {
                result += string.Format(OPUS.Main.Properties.Resources.MobilePhone, selectedCustomer.PhoneMobile, patientRegistration.MobileNr);
                result += Environment.NewLine;
            }

            if (!string.IsNullOrEmpty(patientRegistration.Address1)
                && patientRegistration.Address1 != selectedCustomer.Address1)
            {
                // The same Address resource serves both address lines; "1" or "2" tells them
                // apart.
                result += string.Format(OPUS.Main.Properties.Resources.Address, "1", selectedCustomer.Address1, patientRegistration.Address1);
                result += Environment.NewLine;
            }

            if (!string.IsNullOrEmpty(patientRegistration.Address2)
                && patientRegistration.Address2 != selectedCustomer.Address2)
            {
                result += string.Format(OPUS.Main.Properties.Resources.Address, "2", selectedCustomer.Address2, patientRegistration.Address2);
                result += Environment.NewLine;
            }

            // A changed postal code adds a City line as well. The new city is looked up in the
            // postal register, so no City line appears if the lookup finds nothing or the place
            // name is DBNull.
            if (!string.IsNullOrEmpty(patientRegistration.PostalCode)
                && patientRegistration.PostalCode != selectedCustomer.PostalCode)
            {
                result += string.Format(OPUS.Main.Properties.Resources.PostalCode, selectedCustomer.PostalCode, patientRegistration.PostalCode);
                result += Environment.NewLine;

                DataSet addressInfo = opusGlobal.MainWebService.GetAddressPostalInfo(int.Parse(patientRegistration.PostalCode, System.Globalization.NumberStyles.Number));
                if (addressInfo != null && addressInfo.Tables["PostalRegister"].Rows.Count > 0)
                {
                    DataRow row = addressInfo.Tables["PostalRegister"].Rows[0];

                    if (row["Poststedsnavn"] != DBNull.Value)
                    {
                        result += string.Format(OPUS.Main.Properties.Resources.City, selectedCustomer.City, row["Poststedsnavn"]);
                        result += Environment.NewLine;
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Shows the differences and asks whether to import them. Button2 is the default, so Enter
        /// does not import. The method returns true only for Yes.
        /// </summary>
        private bool ConfirmRegisterCardImport(InternetPatientRegistration registrationFromInternet, Customer selectedCustomer, OpusGlobal opusGlobal)
        {
            string message = string.Format(OPUS.Main.Properties.Resources.ConfirmRegisterCardImportBody, selectedCustomer.DisplayedName, GetReadableRegistrationInfo(registrationFromInternet, selectedCustomer, opusGlobal));
            return DialogResult.Yes == UserMessage.ShowQuestion(this, message, MessageBoxDefaultButton.Button2);
        }

        /// <summary>
        /// Returns true at the first difference. For example, same names, empty MobileNr and
        /// PostalCode "0150" against "0151" returns true at the postal check. Empty registration
        /// fields other than the names never count as differences.
        /// </summary>
        private bool IsInternetRegistrationDifferent(InternetPatientRegistration patientRegistration, Customer selectedCustomer)
        {
            if (patientRegistration.Name != selectedCustomer.FirstName
                || patientRegistration.LastName != selectedCustomer.LastName)
                return true;

            if (!string.IsNullOrEmpty(patientRegistration.Email) 
                && patientRegistration.Email != selectedCustomer.Email)
                return true;

            if (!string.IsNullOrEmpty(patientRegistration.MobileNr) 
                && patientRegistration.MobileNr != selectedCustomer.PhoneMobile)
                return true;

            if (!string.IsNullOrEmpty(patientRegistration.Address1) 
                && patientRegistration.Address1 != selectedCustomer.Address1)
                return true;

            if (!string.IsNullOrEmpty(patientRegistration.Address2) 
                && patientRegistration.Address2 != selectedCustomer.Address2)
                return true;

            if (!string.IsNullOrEmpty(patientRegistration.PostalCode) 
                && patientRegistration.PostalCode != selectedCustomer.PostalCode)
                return true;

            // Unlike the readable list, this check compares PersonalNumber with PersonalNo rather
            // than PatientId with DisplayedPersonalNo.
            if (!string.IsNullOrEmpty(patientRegistration.PersonalNumber) 
                && patientRegistration.PersonalNumber != selectedCustomer.PersonalNo)
                return true;

            return false;
        }
    }
}
