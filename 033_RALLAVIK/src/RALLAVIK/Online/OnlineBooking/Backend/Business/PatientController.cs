/*
 * Handles patient records for online booking: it looks patients up by personal number with their
 * guardians attached, decides which contact fields a booking form must ask for, creates missing
 * patients, and changes a guardian's access. Country-specific data access and personal-number
 * checks are chosen on every call from the culture, so each public method builds its own
 * PatientDAC or repository rather than holding one. Creation goes through GetExistingPatient first
 * and inserts only on a miss, filling city and municipality from the postal code before the insert
 * and reloading the patient afterwards. Changing guardian access rebuilds the patient's unsent
 * reminder SMS messages so that the receivers match the new flags.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Linq.Expressions;
using Dapper;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Helpers;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Validation;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public class PatientController : BaseController, IPatientController
    {
        #region Constructors, Main methods

        public PatientController(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Starts with every field demanded and switches demands off as facts are learned. A child
        /// gets ErrorCode 1 and the message, with all demands left on, so booking stops there. An
        /// adult with no record gets every demand except the guardian's number. A known adult is
        /// asked only for a mobile number or email that is missing on file.
        /// </summary>
        public CheckPatientResponse CheckPatientExists(PersonalIdentification personalNo)
        {
            var patientExits = new CheckPatientResponse()
            {
                ErrorCode = 0,
                DemandGuardianPersonalNo = true,
                DemandName = true,
                DemandAdress = true,
                DemandMobile = true,
                DemandEmail = true
            };

            // GetPersonalNumberValidation throws NotImplementedException for cultures without a
            // validator, is-IS included, so this happens before any lookup.
            var isChild = GetPersonalNumberValidation().IsChild(personalNo);
            if (isChild == false)
            {
                patientExits.DemandGuardianPersonalNo = false;
            }

            // The lookup runs before the child check, but its result is only used for adults.
            var patient = GetPatient(personalNo);

            if (isChild)
            {
                patientExits.ErrorCode = 1;
                patientExits.ErrorMessage = "Tyvärr kan inte tid bokas för barn för närvarande";
                return patientExits;
            }

            if (patient != null)
            {
                patientExits.DemandName = false;
                patientExits.DemandAdress = false;
                // Demands a mobile number only when none is on file; an empty or null
                // number means it is demanded.
                patientExits.DemandMobile = string.IsNullOrEmpty(patient.MobilePhoneNumber);
                patientExits.DemandEmail = string.IsNullOrEmpty(patient.Email);
                return patientExits;
            }
            return patientExits;
        }


        public DataSet GetPatientDataNO(Patient patient)
        {
            return GetPatientDAC().GetPatientDataNO(patient);
        }


        public Patient[] GetPatientChildren(PersonalIdentification identification)
        {
            return GetPatientDAC().GetPatientChildren(identification);
        }



        /// <summary>
        /// Looks the patient up through PatientDACFactory, which picks the data access from the
        /// culture stored in the database rather than from CurrentCulture. Guardians are then
        /// attached from GuardianDAC, and only for a found patient. Returns null when no patient
        /// has this personal number.
        /// </summary>
        public Patient GetPatient(PersonalIdentification identification)
        {

            var patientByPersNo = PatientDACFactory.GetPatientDAC(ConnectionString).GetCompletePatientBySsn(identification);

            if (patientByPersNo != null)
            {
                var guardian = new GuardianDAC(ConnectionString);
                patientByPersNo.Guardians = guardian.GetGuardiansForPatient(patientByPersNo);
            }
            return patientByPersNo;
        }

        public int? GetPatientId(PersonalIdentification identification)
        {
            return PatientDACFactory.GetPatientDAC(ConnectionString).GetPatientIdBySsn(identification);

        }

        /// <summary>
        /// Same as GetPatient; the NO suffix changes nothing here.
        /// </summary>
        public Patient GetPatientNO(PersonalIdentification identification)
        {
            return GetPatient(identification);
        }

        /// <summary>
        /// Each non-null match gets its guardians loaded through a new GuardianDAC. The list is
        /// returned as the data access built it, null entries included.
        /// </summary>
        public List<Patient> SearchPatients(PersonalIdentification patientSsn)
        {
            var patientsBySsn = PatientDACFactory.GetPatientDAC(ConnectionString).SearchPatients(patientSsn);

            foreach (var patient in patientsBySsn)
            {
                if (patient != null)
                {
                    var guardian = new GuardianDAC(ConnectionString);
                    patient.Guardians = guardian.GetGuardiansForPatient(patient);
                }
            }
            return patientsBySsn;
        }

        public bool CheckIfChild(string personalNumber)
        {
            return GetPersonalNumberValidation().IsChild(personalNumber);
        }

        /// <summary>
        /// Only inserts. When the patient is found, the found record is returned as it is and the
        /// passed data is not written to it. isNorway switches to the fuzzy match in
        /// GetExistingPatient, and a found record without a personal number counts as missing.
        /// Either way, patient.Id is set to the stored id so that the caller's object points at the
        /// database row.
        /// </summary>
        public Patient AddOrUpdatePatientData(TimeSlot timeSlot, Patient patient, bool isNorway = false, bool createCustomerNumber = false)
        {
            var foundPatient = GetExistingPatient(patient, isNorway);

            if (foundPatient == null || foundPatient.PersonalNumber == null)
            {
                UpdateAddressFromPostalCode(patient);
                InsertPatient(timeSlot.ClinicID, timeSlot.ClinicianID, patient, createCustomerNumber);
                foundPatient = GetPatient(patient.PersonalNumber);
            }

            patient.Id = foundPatient.Id;
            return foundPatient;
        }

        public Patient CreatePatient(int clinicID, int clinicianID, Patient patient, bool createCustomerNumber = false)
        {

            // The validator comes from CurrentCulture. An invalid number throws before anything is
            // read or written, and the match below is exact, never fuzzy.
            if (!PersonalValidatorFactory.GetValidator(CurrentCulture).Validate(patient.PersonalNumber))
            {
                throw new ArgumentException("The specified personal number is not valid");
            }
            var foundPatient = GetExistingPatient(patient, false);

            if (foundPatient == null || foundPatient.PersonalNumber == null)
            {
                UpdateAddressFromPostalCode(patient);
                InsertPatient(clinicID, clinicianID, patient, createCustomerNumber);
                foundPatient = GetPatient(patient.PersonalNumber);
            }

            patient.Id = foundPatient.Id;
            return foundPatient;
        }

        #endregion

        #region Dapper


        /// <summary>
        /// Opens its own connection and context, which are disposed when the method returns.
        /// </summary>
        public IEnumerable<Patient> GetGuardianPatients(PersonalIdentification personalNo)
        {
            using (var conn = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(conn))
            {
                var repo = RepositoryFactory.CreatePatientRepository(context);
                return repo.GetGuardianPatients(personalNo);
            }
        }

        /// <summary>
        /// Returns true without writing anything when the guardian already has the requested
        /// access; returns false for an unknown patient and throws when the pair does not exist.
        /// </summary>
        public bool SetGuardianAccess(PersonalIdentification guardianSSN, PersonalIdentification patientSSN, bool hasAccess)
        {
            // The culture is read through its own DAC before the connection opens and is passed on
            // to UpdatePatientSms.
            var culture = DACFactory.CreateDatabaseCompatibilityDAC(ConnectionString).GetDatabaseCulture();
            using (var conn = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(conn))
            {
                // All three repositories share one context, so the access change and the SMS
                // rebuild use the same connection.
                var smsRepo = RepositoryFactory.CreateSMSRepository(context);
                var patientRepo = RepositoryFactory.CreatePatientRepository(context);
                var guardianRepo = RepositoryFactory.CreateGuardianRepository(context);

                var patient = patientRepo.FindBySSN(patientSSN);
                if (patient == null)
                {
                    return false;
                }
                patient.Guardians = guardianRepo.GetGuardiansForPatient(patient);
                // This deferred query holds only guardians with this id whose access differs from
                // the request. The existence check below runs on the whole list, so a pair that
                // exists with the access already set reaches the early true return instead of the
                // throw.
                var guardians = patient.Guardians.Where(g => g.Id == guardianSSN && g.HasAccess != hasAccess);

                if (!patient.Guardians.Any(g => g.Id == guardianSSN))
                {
                    throw new CoreException("The specified combination of patient and guardian was not found. Check that both the passed personal numbers are correct.");
                }

                if (!guardians.Any())
                {
                    return true; // Not really unsuccessful, the reminders were already in the flipped mode.
                }
                //Gör så att påminelsen SMS skickas eller inte skickas
                foreach (var guardian in guardians)
                {
                    // These objects are the ones in patient.Guardians, so UpdatePatientSms sees
                    // the new HasAccess and SendSms without reloading. Because SendSms follows
                    // access, removing access also stops that guardian's reminders.
                    guardian.HasAccess = hasAccess;
                    guardian.SendSms = hasAccess;
                }
                var success = patientRepo.SetGuardianAccess(patientSSN, guardianSSN, hasAccess);
                // SMS messages are rebuilt only when the repository reports the access change as
                // stored.
                if (success)
                {
                    UpdatePatientSms(patient, culture, smsRepo);
                }
                return success;
            }
        }

        /// <summary>
        /// Replaces the patient's unsent booking reminders with fresh copies addressed to the
        /// receivers that the current flags allow. Existing messages and scheduled groups are read
        /// before the unsent ones are deleted, so each group can still clone an existing message as
        /// its template. Example in Default mode: with patient SMS off and one Guardian-type
        /// guardian with SendSms and HasAccess on, anyReminder and sendToGuardian1 become true, so
        /// one copy is added, addressed to that guardian's full number.
        /// </summary>
        private void UpdatePatientSms(Patient patientToUpdate, string culture, ISMSRepository smsRepo)
        {
            var existingSms = smsRepo.GetSMSList(patientToUpdate.Id);
            var scheduledGroups = smsRepo.GetScheduledGroups(patientToUpdate.Id);
            smsRepo.DeleteUnsentBookingSmss(patientToUpdate.Id);

            foreach (var group in scheduledGroups)
            {
                var sendToPatient = false;
                var sendToGuardian1 = false;
                var sendToGuardian2 = false;

                var anyReminder = false;
                // ControlGroup and unknown modes leave anyReminder false, so their deleted
                // messages are not added back. TestGroup sends to the patient whatever the
                // patient's flag, and it takes the guardian receivers from the group without
                // checking access.
                switch (group.SmsReminderHandlingMode)
                {
                    case SmsReminderHandlingMode.Default:
                        //Default is to send if the patient wants it and to validate the guardians.
                        anyReminder = AnyReminder(patientToUpdate);
                        sendToGuardian1 = patientToUpdate.Guardians.Any(g => g.SendSms && g.GuardianType == GuardianType.Guardian && g.HasAccess);
                        sendToGuardian2 = patientToUpdate.Guardians.Any(g => g.SendSms && g.GuardianType == GuardianType.AddtionalGuardian && g.HasAccess);
                        sendToPatient = patientToUpdate.SMS;
                        break;
                    case SmsReminderHandlingMode.TestGroup:
                        //The test group always get the reminder so that we can verify that they have arrived (for our sake).
                        anyReminder = true;
                        sendToPatient = true;
                        sendToGuardian1 = group.SendToGuardian1;
                        sendToGuardian2 = group.SendToGuardian2;
                        break;
                    case SmsReminderHandlingMode.ControlGroup:
                        //The control group never get the reminder.
                        anyReminder = false;
                        break;
                    default:
                        anyReminder = false;
                        break;
                }
                if (anyReminder)
                {
                    // The template is the first existing message with the group's booking id and
                    // SMS type.
                    var sms = existingSms.FirstOrDefault(s => s.BookingId == group.BookingId && s.Type == group.SmsType);

                    var receivers = new List<string>();
                    // The patient copy is skipped when no mobile number is on file.
                    if (sendToPatient && !string.IsNullOrEmpty(patientToUpdate.MobilePhoneNumber))
                    {
                        var patientSms = BookingSms.Clone(sms);
                        var number = GetFullPhonenumber(patientToUpdate.MobilePhoneNumber);
                        receivers.Add(number);
                        patientSms.Receiver = number;
                        patientSms.Created = DateTime.Now;
                        smsRepo.Add(patientSms);
                    }

                    if (patientToUpdate.Guardians != null)
                    {
                        if (sendToGuardian1 && patientToUpdate.Guardians.Any(g => g.GuardianType == GuardianType.Guardian))
                        {
                            var guardianSms = BookingSms.Clone(sms);
                            // The number comes from the first guardian of this type in the list.
                            var number = GetFullPhonenumber(patientToUpdate.Guardians.First(g => g.GuardianType == GuardianType.Guardian).MobilePhoneNumber);
                            receivers.Add(number);
                            guardianSms.Receiver = number;
                            guardianSms.Created = DateTime.Now;
                            smsRepo.Add(guardianSms);
                        }
                        if (sendToGuardian2 && patientToUpdate.Guardians.Any(g => g.GuardianType == GuardianType.AddtionalGuardian))
                        {
                            var guardian2Sms = BookingSms.Clone(sms);
                            var number = GetFullPhonenumber(patientToUpdate.Guardians.First(g => g.GuardianType == GuardianType.AddtionalGuardian).MobilePhoneNumber);
                            receivers.Add(number);
                            guardian2Sms.Receiver = number;
                            guardian2Sms.Created = DateTime.Now;
                            smsRepo.Add(guardian2Sms);
                        }
                    }

                }
            }


        }
        #region Remindersms related

        /// <summary>
        /// Normalizes the number for the country derived from CurrentCulture.
        /// </summary>
        private string GetFullPhonenumber(string number)
        {
            var culture = GetCountry(CurrentCulture);

            var fullnumber = MobileNumberHelpers.Check(number, culture);

            return fullnumber;
        }

        /// <summary>
        /// Takes everything after the first three characters, so a culture shorter than three
        /// characters throws. Traces: fi-FI and sv-FI give fi, which is Finland; nb-NO gives no,
        /// which is Norway; sv-SE gives se and is-IS gives is, and both fall to Sweden.
        /// </summary>
        private Country GetCountry(string culture)
        {
            // land extraheras från culture/schema
            switch (culture.Substring(3).ToLower())
            {
                case "fi": return Country.Finland;
                case "no": return Country.Norway;
                default: return Country.Sweden;
            }
        }

        /// <summary>
        /// True when the patient wants SMS. Otherwise it is true only if some guardian has both
        /// SendSms and HasAccess, so an empty guardian list with SMS off gives false.
        /// </summary>
        private bool AnyReminder(Patient patientdata)
        {
            if (patientdata.SMS)
                return true;

            return patientdata.Guardians.Any(g => g.SendSms && g.HasAccess);
        }

        #endregion
        /// <summary>
        /// A null patient is returned as null without a query, although the connection and context
        /// are still created.
        /// </summary>
        internal Patient GetPatientGuardians(Patient patient)
        {
            using (var conn = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(conn))
            {
                if (patient != null)
                {
                    var repo = RepositoryFactory.CreateGuardianRepository(context);
                    patient.Guardians = repo.GetGuardiansForPatient(patient);
                }
                return patient;
            }
        }



        /// <summary>
        /// With fuzzy matching, it tries three lookups in order and stops at the first hit: the
        /// full personal number when its extra digits are given, then birth date with postal code,
        /// then birth date with mobile number. A birth date equal to default(DateTime) counts as
        /// unknown and skips both later steps, as does an empty postal code or mobile number for
        /// its own step. Without fuzzy matching, it is an exact GetPatient by personal number,
        /// guardians included.
        /// </summary>
        private Patient GetExistingPatient(Patient patient, bool useFuzzyPatientMatch)
        {
            if (useFuzzyPatientMatch)
            {
                Patient foundPatient = null;
                var dac = GetPatientDAC();

                if (patient.PersonalNumber.AreExtraDigitsSpecified)
                {
                    foundPatient = dac.GetCompletePatientBySsn(patient.PersonalNumber);
                }

                if (foundPatient == null)
                {
                    if (patient.PersonalNumber.BirthDate != default(DateTime) &&
                        !string.IsNullOrEmpty(patient.PostalCode))
                    {
                        foundPatient = dac.GetPatientByBirthDatePostalCode(patient);
                    }
                }

                if (foundPatient == null)
                {
                    if (patient.PersonalNumber.BirthDate != default(DateTime) &&
                        !string.IsNullOrEmpty(patient.MobilePhoneNumber))
                    {
                        foundPatient = dac.GetPatientByBirthDateMobile(patient);
                    }
                }
                return foundPatient;
            }
            return GetPatient(patient.PersonalNumber);
        }

        #region Address related

        private DataSet GetAddressByPostalCode(string postalCode)
        {

            var addressTable = GetPatientDAC().GetAddressByPostalCode(postalCode);
            return addressTable;
        }

        /// <summary>
        /// Writes city and municipality code only when the postal code matches exactly one row.
        /// Zero or several rows leave the patient unchanged.
        /// </summary>
        private void SetAddressInformation(ref Patient patient, DataSet data)
        {
            if (data.Tables[0].Rows.Count != 1)
                return;
            var addressData = data.Tables[0].Rows[0];
            patient.City = addressData["Poststedsnavn"].ToString();
            patient.MunicipalityCode = addressData["Kommunekode"].ToString();
        }

        #endregion End Address

        /// <summary>
        /// A null email or mobile number is stored as an empty string. The insert and the
        /// customer-number assignment share one read-committed transaction. A false insert result
        /// throws CoreException with Conflict before Complete is reached, so nothing is committed.
        /// </summary>
        private void InsertPatient(int clinicID, int clinicianID, Patient patient, bool createCustomerNumber = false)
        {
            if (string.IsNullOrEmpty(patient.Email))
            {
                patient.Email = "";
            }
            if (string.IsNullOrEmpty(patient.MobilePhoneNumber))
            {
                patient.MobilePhoneNumber = "";
            }

            var dac = GetPatientDAC();
            using (var scope = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                var result = dac.InsertPatient(clinicID, clinicianID, patient);
                if (!result)
                {
                    throw new CoreException("Patient creation failed", System.Net.HttpStatusCode.Conflict);
                }

                if (createCustomerNumber)
                {
                    // Reads back the id of the row just inserted, by its personal number and
                    // inside the same scope, then assigns the patient number with the clinician's
                    // id.
                    var patientId = dac.GetPatientIdBySsn(patient.PersonalNumber).Value;
                    dac.AssignPatientNumber(patientId, clinicianID);
                }

                scope.Complete();
            }
        }


        /// <summary>
        /// Chooses by CurrentCulture with exact casing, unlike PatientDACFactory, which lower-cases
        /// the database culture. Any other culture throws NotImplementedException.
        /// </summary>
        private PatientDAC GetPatientDAC()
        {
            switch (CurrentCulture)
            {
                case "fi-FI":
                case "sv-FI":
                    return new FinnishPatientDAC(ConnectionString);
                case "sv-SE":
                    return new SwedishPatientDAC(ConnectionString);
                case "nb-NO":
                    return new NorwegianPatientDAC(ConnectionString);
                case "is-IS":
                    return new IcelandicPatientDac(ConnectionString);
                default:
                    throw new NotImplementedException();
            }
        }
        /// <summary>
        /// Has no Icelandic branch, so is-IS throws here even though GetPatientDAC supports it.
        /// </summary>
        private PersonalNumberValidation GetPersonalNumberValidation()
        {
            switch (CurrentCulture)
            {
                case "fi-FI":
                case "sv-FI":
                    return new FinnishPersonalNumberValidation();
                case "sv-SE":
                    return new SwedishPersonalNumberValidation();
                case "nb-NO":
                    return new NorwegianPersonalNumberValidation();
                default:
                    throw new NotImplementedException();
            }
        }

        public Patient GetPatientByID(int patientID)
        {
            var patient = GetPatientDAC().GetPatientByID(patientID);
            return patient;
        }

        /// <summary>
        /// Opens no transaction of its own, so it joins any ambient scope the caller opened. The id
        /// passed to UpdatePatient is the audit user id from AuditDAC, not the patient's id.
        /// </summary>
        public void UpdatePatientNoTransaction(Patient patient)
        {

            var dac = GetPatientDAC();
            var auditDAC = new AuditDAC(ConnectionString);
            int patientId = auditDAC.GetAuditUserID();
            dac.UpdatePatient(patient, patientId);
        }

        /// <summary>
        /// Wraps the update in a read-committed scope, so it commits only if
        /// UpdatePatientNoTransaction returns without throwing.
        /// </summary>
        public void UpdatePatientRegistryCard(Patient patient)
        {
            using (var scope = TransactionScopeHelper.CreateReadCommittedTransactionScope())
            {
                UpdatePatientNoTransaction(patient);
                scope.Complete();
            }

        }

        /// <summary>
        /// A blank or whitespace postal code skips the lookup and leaves city and municipality as
        /// they are.
        /// </summary>
        internal void UpdateAddressFromPostalCode(Patient patient)
        {
            if (String.IsNullOrWhiteSpace(patient.PostalCode))
                return;

            var addresses = GetAddressByPostalCode(patient.PostalCode);
            SetAddressInformation(ref patient, addresses);
        }

        public Patient GetPatient(Patient patient)
        {
            return GetPatientDAC().GetPatient(patient);
        }

        #endregion
    }
}
