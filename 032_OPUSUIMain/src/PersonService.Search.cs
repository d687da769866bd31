// The population-register search of the person service, used by PatientUIBase.UpdatePatientFromPRIVILIX (the card's
// register update) and PersonalServiceHelper (the check on opening a patient from the SFM notifications). It asks
// the register (022's PRIVILIX PersonServiceClient, as PRIVILIXImportUI does, at the URL and user of the person service's
// external-service settings) for the person of a national identity number (or by name), and gives the row the card reads
// (table Patient), and the guardians' rows (table Guardian) of the NINs the parental responsibility names.
// Parental responsibility codes are the card's (PatientUIBase.GetStringParentalResponsibilityType): 1 joint, 2 unknown,
// 3 father, 4 mother, 5 co-mother (the register's second parent, FathersNIN), 6 other; register status 5 is deceased.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.ServiceModel;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.PRIVILIXFolkereg;
using OPUS.DataAccess.Main.ExternalService;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public partial class PersonService
    {
        /// <summary>
        /// RegStatus value that AddPRIVILIXGuardians compares with each guardian's status, so that
        /// a deceased guardian's row is flagged GuardianToRemove.
        /// </summary>
        private const int Deceased = 5;

        /// <summary>
        /// The register's persons of the NIN (or, without one, of the names) in table Patient. An error of the register
        /// is shown unless silent; the table is then empty.
        /// </summary>
        public DataSet SearchPersonInPRIVILIX(string firstName, string lastName, string nin, bool withAddress, bool withContactInformation, bool silent)
        {
            // The table is built and added before the try, so the caller gets a DataSet with a
            // Patient table even when the client cannot be created or the register fails.
            DataSet ds = new DataSet();
            DataTable patient = PatientTable();
            ds.Tables.Add(patient);
            try
            {
                using (PersonServiceClient client = Client())
                {
                    // A NIN that is not blank wins: the names are ignored and one GetPerson call
                    // is made. Otherwise Search runs on the names, and its Persons may be null.
                    Person[] persons = !string.IsNullOrWhiteSpace(nin)
                        ? new[] { client.GetPerson(new LookupParameters { NIN = nin }) }
                        : client.Search(new SearchParameters { FirstName = firstName, LastName = lastName }).Persons;
                    // A null GetPerson result or a null Persons array adds no rows, so a NIN the
                    // register does not know gives an empty table and not an error.
                    foreach (Person person in (persons ?? new Person[0]).Where(p => p != null))
                        patient.Rows.Add(PersonRow(patient.NewRow(), person, withAddress, withContactInformation));
                }
            }
            catch (Exception ex)
            {
                // With silent set, the exception is swallowed and the rows added so far are
                // returned.
                if (!silent)
                    UserMessage.ShowInformation(Environment.NewLine + ex.Message);
            }
            return ds;
        }

        /// <summary>
        /// A new table is built on each call. Besides the search, AddPRIVILIXGuardians uses it only
        /// as the schema for a scratch row, so both paths convert a Person the same way.
        /// </summary>
        private static DataTable PatientTable()
        {
            DataTable patient = new DataTable("Patient");
            // Columns added without a type are string columns.
            foreach (string column in new[] { "SSN", "PersonalNo", "FirstName", "LastName", "Address1", "Address2", "PostalCode", "City",
                     "Municipality", "SchoolDistrict", "Mobile", "Email", "Reservation", "CountryCode", "ResidencePermitType", "FatherNIN", "MotherNIN" })
                patient.Columns.Add(column);
            patient.Columns.Add("BirthDate", typeof(DateTime));
            patient.Columns.Add("AddressProtection", typeof(byte));
            patient.Columns.Add("HasCommonContactRegisterInformation", typeof(bool));
            patient.Columns.Add("HasCitizenship", typeof(bool));
            patient.Columns.Add("HasResidencePermit", typeof(bool));
            foreach (string column in new[] { "CitizenshipFrom", "CitizenshipTo", "ResidencePermitFrom", "ResidencePermitTo", "DateStatus" })
                patient.Columns.Add(column, typeof(DateTime));
            // Holds the card's responsibility code, which IsParentalResponsibilityKnown and
            // GetResponsibleGuardianNINs read.
            patient.Columns.Add("ParentalResponsibilityType", typeof(int));
            patient.Columns.Add("RegStatus", typeof(int));
            return patient;
        }

        /// <summary>
        /// Fills an existing row of the PatientTable schema and returns it. The caller decides
        /// whether to add it, as the search does, or only read it, as the guardian path does.
        /// </summary>
        private static DataRow PersonRow(DataRow row, Person person, bool withAddress, bool withContactInformation)
        {
            row["SSN"] = person.NIN;
            // The part of the NIN after its first six characters. For example, "01020312345" gives
            // "12345". A NIN that is null or six characters or shorter gives "".
            row["PersonalNo"] = person.NIN != null && person.NIN.Length > 6 ? person.NIN.Substring(6) : "";
            // Given and middle names joined by a space and trimmed. "Anna" with no middle name
            // gives "Anna " before the outer Trim, and "Anna" after it.
            row["FirstName"] = string.Join(" ", (person.GivenName ?? "").Trim(), (person.MiddleName ?? "").Trim()).Trim();
            row["LastName"] = (person.Sn ?? "").Trim();
            // Boxing a nullable with no value gives null, so the ?? stores DBNull instead. The
            // same pattern is used for each nullable date and code below.
            row["BirthDate"] = (object)person.DateOfBirth ?? DBNull.Value;
            // Only the first address is used. Without withAddress, or without any address, the
            // address columns stay DBNull.
            if (withAddress && person.Addresses != null && person.Addresses.Length > 0)
            {
                Address address = person.Addresses[0];
                row["Address1"] = address.PostalAddress;
                // Address2 is always blanked, because the register's address has a single postal
                // line here.
                row["Address2"] = "";
                row["PostalCode"] = address.PostalCode;
                row["City"] = address.PostalPlace;
                row["Municipality"] = address.St;
                row["SchoolDistrict"] = address.SchoolDistrict;
            }
            // A missing address protection is stored as 0.
            row["AddressProtection"] = person.AddressProtection ?? 0;
            // False whenever contact information was not asked for, whatever the register says.
            row["HasCommonContactRegisterInformation"] = withContactInformation && person.HasCommonContactRegisterInformation;
            // Without withContactInformation, Mobile, Email and Reservation stay DBNull.
            if (withContactInformation)
            {
                row["Mobile"] = person.Mobile;
                row["Email"] = person.Email;
                row["Reservation"] = person.Reservation;
            }
            // The flag is true only for a non-empty citizenship code; the residence-permit flag
            // below follows the same rule.
            row["HasCitizenship"] = !string.IsNullOrEmpty(person.Citizenship);
            row["CountryCode"] = person.Citizenship;
            row["CitizenshipFrom"] = (object)person.CitizenshipFrom ?? DBNull.Value;
            row["CitizenshipTo"] = (object)person.CitizenshipTo ?? DBNull.Value;
            row["HasResidencePermit"] = !string.IsNullOrEmpty(person.ResidencePermitType);
            row["ResidencePermitType"] = person.ResidencePermitType;
            row["ResidencePermitFrom"] = (object)person.ResidencePermitFrom ?? DBNull.Value;
            row["ResidencePermitTo"] = (object)person.ResidencePermitTo ?? DBNull.Value;
            row["ParentalResponsibilityType"] = (object)person.ParentalResponsibility ?? DBNull.Value;
            row["FatherNIN"] = person.FathersNIN;
            row["MotherNIN"] = person.MothersNIN;
            row["RegStatus"] = (object)person.RegStatus ?? DBNull.Value;
            row["DateStatus"] = (object)person.DateStatus ?? DBNull.Value;
            return row;
        }

        /// <summary>The register's guardian rows, as PatientUIBase compares and copies them to the card's guardians.</summary>
        public static DataTable CreatePRIVILIXGuardianTable()
        {
            DataTable guardian = new DataTable("Guardian");
            foreach (string column in new[] { "GuardianName", "GuardianFirstName", "GuardianLastName", "GuardianSSN", "GuardianPersonalNo",
                     "GuardianAddress", "GuardianAddress2", "GuardianPostalCode", "GuardianCity", "GuardianMunicipalityCode",
                     "GuardianMobile", "GuardianEmail", "GuardianReservation" })
                guardian.Columns.Add(column);
            guardian.Columns.Add("GuardianBirthDate", typeof(DateTime));
            foreach (string column in new[] { "GuardianHasCommonContactRegisterInformation", "GuardianHasParentalResponsibility",
                     "GuardianHasTestNumber", "GuardianHasTestNumber65", "GuardianToRemove" })
                guardian.Columns.Add(column, typeof(bool));
            guardian.Columns.Add("GuardianParentRole", typeof(int));
            return guardian;
        }

        /// <summary>Known: the register gives a responsibility other than unknown (2).</summary>
        public static bool IsParentalResponsibilityKnown(DataRow privilixPatient)
        {
            // Any value that converts to 0 or less counts as unknown, as does code 2.
            int type = OPUS.General.OpusConvertDBNull.NullToInt(privilixPatient["ParentalResponsibilityType"]);
            return type > 0 && type != 2;
        }

        /// <summary>The NINs of the parents that hold the parental responsibility (joint: both; father or co-mother; mother).</summary>
        public static string[] GetResponsibleGuardianNINs(DataRow privilixPatient)
        {
            // Codes 2 and 6 and any other value give no NINs, which makes AddPRIVILIXGuardians
            // return false.
            switch (OPUS.General.OpusConvertDBNull.NullToInt(privilixPatient["ParentalResponsibilityType"]))
            {
                case 1: return GetParentNINs(privilixPatient);
                case 3:
                // Co-mother (5) shares the father's branch because the register stores the second
                // parent in FathersNIN.
                case 5: return NINs(privilixPatient["FatherNIN"]);
                case 4: return NINs(privilixPatient["MotherNIN"]);
                default: return new string[0];
            }
        }

        /// <summary>
        /// Both parents' NINs, whatever the responsibility, with empty values dropped.
        /// </summary>
        public static string[] GetParentNINs(DataRow privilixPatient)
        {
            return NINs(privilixPatient["FatherNIN"], privilixPatient["MotherNIN"]);
        }

        private static string[] NINs(params object[] values)
        {
            // Convert.ToString turns DBNull into "", so missing NINs are filtered out. For
            // example, FatherNIN DBNull and MotherNIN "X" give ["X"].
            return values.Select(v => Convert.ToString(v)).Where(v => !string.IsNullOrWhiteSpace(v)).ToArray();
        }

        /// <summary>
        /// Adds the register's guardian row of each NIN. True when every NIN was found and they fit the card's two
        /// guardian slots (the caller then drops the card's guardians that have no responsibility).
        /// </summary>
        public bool AddPRIVILIXGuardians(DataTable guardians, DataRow privilixPatient, string[] guardianNins)
        {
            // With no NINs, the register is not called and no rows are added.
            if (guardianNins.Length == 0)
                return false;
            bool known = IsParentalResponsibilityKnown(privilixPatient);
            // The raw code is also needed, because a code of 5 decides the co-mother role below.
            int type = OPUS.General.OpusConvertDBNull.NullToInt(privilixPatient["ParentalResponsibilityType"]);
            int found = 0;
            // Unlike the search, this method does not catch errors from creating the client or
            // from calling the register; they reach the caller.
            using (PersonServiceClient client = Client())
            {
                // All NINs go to the register in one call. Null entries are skipped without being
                // counted, so a NIN that is not found lowers found.
                foreach (Person person in client.GetPersons(guardianNins) ?? new Person[0])
                {
                    if (person == null)
                        continue;
                    // Address and contact details are always taken for guardians.
                    DataRow parent = PersonRow(PatientTable().NewRow(), person, true, true);
                    DataRow row = guardians.NewRow();
                    row["GuardianFirstName"] = parent["FirstName"];
                    row["GuardianLastName"] = parent["LastName"];
                    // Concatenating an object with a string uses the object's text, so a DBNull
                    // name part contributes "". Two missing parts give "".
                    row["GuardianName"] = (parent["FirstName"] + " " + parent["LastName"]).Trim();
                    row["GuardianSSN"] = person.NIN;
                    row["GuardianPersonalNo"] = parent["PersonalNo"];
                    row["GuardianBirthDate"] = parent["BirthDate"];
                    row["GuardianAddress"] = parent["Address1"];
                    row["GuardianAddress2"] = parent["Address2"];
                    row["GuardianPostalCode"] = parent["PostalCode"];
                    row["GuardianCity"] = parent["City"];
                    row["GuardianMunicipalityCode"] = parent["Municipality"];
                    row["GuardianMobile"] = parent["Mobile"];
                    row["GuardianEmail"] = parent["Email"];
                    row["GuardianReservation"] = parent["Reservation"];
                    row["GuardianHasCommonContactRegisterInformation"] = parent["HasCommonContactRegisterInformation"];
                    // When the responsibility is unknown, the column is left DBNull rather than
                    // false.
                    row["GuardianHasParentalResponsibility"] = known ? true : DBNull.Value;
                    row["GuardianHasTestNumber"] = false;
                    row["GuardianHasTestNumber65"] = false;
                    row["GuardianToRemove"] = person.RegStatus == Deceased;
                    // A guardian whose NIN equals MotherNIN is 4 (mother). Otherwise the role is 5
                    // when the code is co-mother, else 3. For example, with code 5 and the
                    // FathersNIN person, the role is 5.
                    row["GuardianParentRole"] = person.NIN == Convert.ToString(privilixPatient["MotherNIN"]) ? 4 : type == 5 ? 5 : 3;
                    guardians.Rows.Add(row);
                    found++;
                }
            }
            // Rows are added even when this returns false. For example, three NINs that are all
            // found add three rows and return false.
            return found == guardianNins.Length && found <= 2;
        }

        /// <summary>
        /// The person service's settings are read again on every call, and the client is returned
        /// for the caller to dispose.
        /// </summary>
        private static PersonServiceClient Client()
        {
            string userName = string.Empty;
            string password = string.Empty;
            bool active = false;
            string url = string.Empty;
            Hashtable buttonTexts = null;
            DataSet dsExternalServices = OPUS.Global.OpusGlobal.Instance().MainWebService.GetExternalServices(OPUS.Main.ExternalServiceValidFor.Database, -1);
            bool testMode = false;
            // Fills userName, password and url through the ref parameters. An empty url makes new
            // Uri throw below.
            new ExternalServicesController().GetDetailsForExternalService(
                ExternalServiceImplemenatation.ExternalServiceTypeID.PersonService,
                OPUS.Main.ExternalServiceValidFor.Database, -1,
                ref userName, ref password, ref active, ref url, ref buttonTexts, ref dsExternalServices, ref testMode);
            // Replies larger than 64,000,000 bytes are rejected by the binding.
            WSHttpBinding binding = new WSHttpBinding { MaxReceivedMessageSize = 64000000L };
            // User name and password are sent in the message over a transport-secured (HTTPS)
            // connection, so the URL must use https.
            binding.Security.Mode = SecurityMode.TransportWithMessageCredential;
            binding.Security.Message.ClientCredentialType = MessageCredentialType.UserName;
            PersonServiceClient client = new PersonServiceClient(binding, new EndpointAddress(new Uri(url)));
            client.ClientCredentials.UserName.UserName = userName;
            client.ClientCredentials.UserName.Password = password;
            return client;
        }
    }
}
