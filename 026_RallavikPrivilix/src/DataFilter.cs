/*
 * Turns person-service records into announcement rows and then prunes them.
 * GetAnnouncementsFromPRIVILIXData keeps only persons whose municipality and school district match
 * one configured area. The full-sync variant takes every person and looks up the company by SSN.
 * Both fill each row through PRIVILIXAnnouncementData, which resolves guardians for minors from
 * PSGuardians, so callers must assign that list first. It also records one ParentInfo per child
 * SSN in Parents, which grows across calls on the same instance. CleanAnnouncements copies the
 * surviving rows into new datasets, dropping non-Opus rows with Reason1 32 and, when new patients
 * are not imported, every row that is neither an Opus nor a possible Opus patient.
 */
using Rallavik.Privilix.Commands;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;

using Rallavik.Service;
using Rallavik.Privilix.Helpers;
using Rallavik.Privilix.Models;
using Rallavik.Privilix.DataAccess;

namespace Rallavik.Privilix
{
    public class DataFilter
    {
        private log4net.ILog _logger = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// Guardian details keyed by child SSN, written for every minor with a non-empty SSN. A
        /// later person with the same SSN replaces the earlier entry, and nothing here ever clears
        /// the dictionary.
        /// </summary>
        public Dictionary<string, ParentInfo> Parents = new Dictionary<string, ParentInfo>();

        /// <summary>
        /// Pool searched by SSN for guardian records. It must be assigned before any announcement
        /// is built for a minor, because GetGuardians filters it directly.
        /// </summary>
        public List<PSPerson> PSGuardians;

        public dsAnnouncement GetAnnouncementsFromPRIVILIXData(int companyID, DataRow announcementSettingsRow, List<PSPerson> psPersons)
        {
            string municipalityCode, schoolDistrict;
            dsAnnouncement dsPRIVILIXAnnouncements = new dsAnnouncement();

            // Area must hold at least eight characters: the first four are the municipality code
            // and the next four the school district. For example, an Area of "03010012" matches
            // persons with municipality "0301" and district "0012". A shorter value makes
            // Substring throw.
            string area = announcementSettingsRow["AreaType"].ToString();
            municipalityCode = announcementSettingsRow["Area"].ToString().Substring(0, 4);
            schoolDistrict = announcementSettingsRow["Area"].ToString().Substring(4, 4);

            foreach (PSPerson person in psPersons)
            {
                if (person.MunicipalityNumber == municipalityCode && person.SchoolDistrict == schoolDistrict)
                {
                    // NewAnnouncementRow only creates a detached row with the table's schema. The
                    // row joins the table once AddAnnouncementRow runs after it has been filled.
                    dsAnnouncement.AnnouncementRow existingTempAnnouncement = dsPRIVILIXAnnouncements.Announcement.NewAnnouncementRow();
                    dsAnnouncement.AnnouncementRow newFilteredRow = PRIVILIXAnnouncementData(person, companyID, area, existingTempAnnouncement);
                    dsPRIVILIXAnnouncements.Announcement.AddAnnouncementRow(newFilteredRow);
                }
            }

            return dsPRIVILIXAnnouncements;
        }

        public dsAnnouncement GetAnnouncementsFromPRIVILIXDataFullSync(List<PSPerson> psPersons)
        {
            dsAnnouncement dsPRIVILIXAnnouncements = new dsAnnouncement();

            foreach (PSPerson person in psPersons)
            {
                // Returns -1 when the SSN is not among the Opus patients or has no usable
                // responsible business.
                int companyID = GetCompanyID(person.SSN);
                dsAnnouncement.AnnouncementRow existingTempAnnouncement = dsPRIVILIXAnnouncements.Announcement.NewAnnouncementRow();
                // Area type "1" is passed, so SearchCriteria1 gets municipality plus district
                // whenever the person has a district.
                dsAnnouncement.AnnouncementRow newFilteredRow = PRIVILIXAnnouncementData(person, companyID, "1", existingTempAnnouncement);
                dsPRIVILIXAnnouncements.Announcement.AddAnnouncementRow(newFilteredRow);
            }

            return dsPRIVILIXAnnouncements;
        }

        public dsAnnouncement CleanAnnouncements(dsAnnouncement dsPRIVILIXAnnouncements, bool importNewPatients)
        {
            // The moved-out filter always runs first, and the new-patient filter works on its
            // output, so with importNewPatients false a row must pass both.
            dsAnnouncement newAnnouncements = RemoveAnnouncementsForNonOpusPatientsMovedOut(dsPRIVILIXAnnouncements);
            if (!importNewPatients)
            {
                newAnnouncements = RemoveAnnouncementForNewPatients(newAnnouncements);
            }
            return newAnnouncements;
        }

        /// <summary>
        /// Fills the given detached row from one person and returns that same row. Timestamps use
        /// local time at the moment of the call. Fields not set here keep the row's defaults, for
        /// example the guardian columns for adults or when no guardian record is found.
        /// </summary>
        private dsAnnouncement.AnnouncementRow PRIVILIXAnnouncementData(
            PSPerson person,
            int companyID,
            string areaType,
            dsAnnouncement.AnnouncementRow newRow)
        {
            newRow.Company_id = companyID;
            newRow.RegDate = DateTime.Now;
            newRow.AnnouncementDate = DateTime.Now;
            newRow.FirstName = Functions.NullToString(Functions.GetFirstName(person));
            newRow.LastName = person.LastName;
            newRow.Address1 = person.Address1;
            newRow.Address2 = person.Address2;
            newRow.PostalCode = person.PostalCode;
            newRow.City = person.City;
            newRow.Mobile = person.PhoneNumber;
            newRow.Email = person.Email;
            newRow.HasCCRInfo = person.HasCCRInfo;
            newRow.ParentalResponsibilityType = person.ParentalResponsibilityType;
            newRow.PersonalNo = person.SSN;
            newRow.BirthDate = person.BirthDate;
            
            // Reason2 is set to 1 only when HasDNumber is true for the SSN; otherwise it is left
            // untouched.
            if (Functions.HasDNumber(person.SSN))
            {
                newRow.Reason2 = 1;
            }
            // Area type "2" leaves SearchCriteria1 empty even when a district exists. Any other
            // type gives municipality plus district, e.g. "0301" + "0012" gives "03010012".
            if (areaType != "2" && !string.IsNullOrEmpty(person.SchoolDistrict))
            {
                newRow.SearchCriteria1 = person.MunicipalityNumber + person.SchoolDistrict;
            }
            else
            {
                newRow.SearchCriteria1 = string.Empty;
            }

            newRow.SearchCriteria2 = person.MunicipalityNumber;
            // SearchCriteria3 is only assigned when a district exists, so an empty district leaves
            // the column's default.
            if (!string.IsNullOrEmpty(person.SchoolDistrict))
            {
                newRow.SearchCriteria3 = person.SchoolDistrict;
            }

            // Guardian lookup and the Parents entry happen only for persons that IsPatientAdult
            // rejects.
            if (!Functions.IsPatientAdult(person.BirthDate))
            {
                ParentInfo info = ParentInfo.FromPerson(person);

                var guardianSsns = ParentalResponsibilityHelper.GetGuardianSsns(info).ToList();
                var guardians = GetGuardians(guardianSsns);

                // True only when every guardian SSN found a record in PSGuardians. For example,
                // two SSNs but only one record gives false.
                info.AllParentsRead = guardians.Count == guardianSsns.Count;

                foreach (var guardian in guardians)
                {
                    // A deceased guardian is still listed and copied to the row, but its SSN is
                    // also collected in DeceasedSsns.
                    if (HasGuardianToRemove(guardian, person.BirthDate))
                    {
                        info.DeceasedSsns.Add(guardian.SSN);
                    }

                    // A protected address stores null instead of a municipality code. Because the
                    // indexer assigns, a repeated guardian SSN keeps the last value.
                    info.MunicipalityCodes[guardian.SSN] = Functions.HasProtectedAddress(guardian.AddressProtection)
                        ? null
                        : AddressHelper.GetMunicipalityCode(guardian.MunicipalityNumber);
                }

                if (!string.IsNullOrEmpty(person.SSN))
                {
                    Parents[person.SSN] = info;
                }

                if (guardianSsns.Any())
                {
                    // guardians keeps the order of guardianSsns but skips SSNs that have no
                    // record, so guardians[0] can belong to the second SSN when the first was not
                    // found. Only the first two guardians are copied to the row.
                    if (guardians.Count > 0)
                    {
                        newRow.GuardianFirstName = Functions.NullToString(Functions.GetFirstName(guardians[0]));
                        newRow.GuardianLastName = Functions.NullToString(guardians[0].LastName).Trim();
                        newRow.GuardianName = (newRow.GuardianFirstName + " " + newRow.GuardianLastName).Trim();
                        newRow.GuardianPersonalNo = guardians[0].SSN;
                        newRow.GuardianAddress = Functions.NullToString(guardians[0].Address1);
                        newRow.GuardianPostalCode = Functions.NullToString(guardians[0].PostalCode);
                        newRow.GuardianCity = Functions.NullToString(guardians[0].City);
                        newRow.GuardianMobile = Functions.NullToString(guardians[0].PhoneNumber);
                        newRow.GuardianEmail = Functions.NullToString(guardians[0].Email);
                        newRow.GuardianHasCCRInfo = guardians[0].HasCCRInfo;
                        newRow.GuardianToRemove = HasGuardianToRemove(guardians[0], newRow.BirthDate);
                        newRow.GuardianDNumber = Functions.HasDNumber(newRow.GuardianPersonalNo);
                        newRow.GuardianTestNumber = Functions.HasTestNumber(newRow.GuardianPersonalNo);
                        newRow.GuardianTestNumber65 = Functions.HasTestNumber65(newRow.GuardianPersonalNo);
                    }
                    if (guardians.Count > 1)
                    {
                        newRow.Guardian2FirstName = Functions.NullToString(Functions.GetFirstName(guardians[1]));
                        newRow.Guardian2LastName = Functions.NullToString(guardians[1].LastName).Trim();
                        newRow.Guardian2Name = (newRow.Guardian2FirstName + " " + newRow.Guardian2LastName).Trim();
                        newRow.Guardian2PersonalNo = guardians[1].SSN;
                        newRow.Guardian2Address = Functions.NullToString(guardians[1].Address1);
                        newRow.Guardian2PostalCode = Functions.NullToString(guardians[1].PostalCode);
                        newRow.Guardian2City = Functions.NullToString(guardians[1].City);
                        newRow.Guardian2Mobile = Functions.NullToString(guardians[1].PhoneNumber);
                        newRow.Guardian2Email = Functions.NullToString(guardians[1].Email);
                        newRow.Guardian2HasCCRInfo = guardians[1].HasCCRInfo;
                        newRow.Guardian2ToRemove = HasGuardianToRemove(guardians[1], newRow.BirthDate);
                        newRow.Guardian2DNumber = Functions.HasDNumber(newRow.Guardian2PersonalNo);
                        newRow.Guardian2TestNumber = Functions.HasTestNumber(newRow.Guardian2PersonalNo);
                        newRow.Guardian2TestNumber65 = Functions.HasTestNumber65(newRow.Guardian2PersonalNo);
                    }
                }
            }

            // RegStatus is turned into a string and parsed again;
            // GetAnnouncementReasonFromPRIVILIX holds the mapping to Reason1.
            newRow.Reason1 = GetAnnouncementReasonFromPRIVILIX(person.RegStatus.ToString());
            newRow.AddressProtection = person.AddressProtection;
            newRow.ProcessType = 0;
            newRow.Customer_ID = 0;

            return newRow;
        }

        /// <summary>
        /// Returns the first PSGuardians entry for each SSN, in input order. SSNs without an entry
        /// are skipped, so the result can be shorter than the input.
        /// </summary>
        private List<PSPerson> GetGuardians(List<string> guardianSSN)
        {
            List<PSPerson> retVal = new List<PSPerson>();

            foreach (string ssn in guardianSSN)
            {
                IEnumerable<PSPerson> in_psPerson = PSGuardians.Where(p => p.SSN == ssn);

                if (in_psPerson.FirstOrDefault() != null)
                {
                    retVal.Add(in_psPerson.FirstOrDefault());
                }
            }
          
            return retVal;
        }

        private bool HasGuardianToRemove(PSPerson guardian, DateTime patientBirthDate)
        {
            // True only for the deceased registration status; every other status returns false.
            if (guardian.RegStatus == (int)RegistrationStatus.Status.Deceased)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Maps a registration status string to Reason1: Inactive gives 32, Deceased gives 8, and
        /// any other value gives 4. A blank string is treated as status 0. Non-numeric text makes
        /// Convert.ToInt32 throw; the exception is logged and 4 is returned.
        /// </summary>
        private short GetAnnouncementReasonFromPRIVILIX(string personStatus)
        {
            try
            {
                int parsedStatus = 0;

                if (!string.IsNullOrWhiteSpace(personStatus))
                {
                    parsedStatus = Convert.ToInt32(personStatus); 
                }

                if (parsedStatus == (int)RegistrationStatus.Status.Inactive)
                {
                    return 32; //brukere som er registret løst fratatt helseforetaket
                }
                else if (parsedStatus == (int)RegistrationStatus.Status.Deceased)
                {
                    return 8; //brukere som er registret som død
                }
            }
            catch (Exception ex)
            {
                PrivilixDataAccess.Logg("Filter Data - GetAnnouncementReasonFromPRIVILIX", ex);
            }

            return 4; //brukere som har byttet fastlege
        }

        /// <summary>
        /// Copies rows into a fresh dataset. Opus and possible Opus patients are always kept, and
        /// other rows are kept unless Reason1 is 32, the code given for inactive status. The copy
        /// goes through ItemArray because a DataRow cannot be added to a second table.
        /// </summary>
        private dsAnnouncement RemoveAnnouncementsForNonOpusPatientsMovedOut(dsAnnouncement dsPRIVILIXAnnouncements)
        {
            dsAnnouncement newDs = new dsAnnouncement();
            foreach (dsAnnouncement.AnnouncementRow existingTempAnnouncement in dsPRIVILIXAnnouncements.Tables[0].Rows)
            {
                bool addPatient = false;


                if (Functions.IsOpusPatient(existingTempAnnouncement))
                {
                    addPatient = true;
                }
                else if (Functions.IsPossibleOpusPatient(existingTempAnnouncement))
                {
                    addPatient = true;
                }
                else
                {
                    if (existingTempAnnouncement.Reason1 != 32)
                    { 
                        addPatient = true;
                    }
                }

                if (addPatient)
                {
                    dsAnnouncement.AnnouncementRow newRow = newDs.Announcement.NewAnnouncementRow();
                    newRow.ItemArray = existingTempAnnouncement.ItemArray;
                    newDs.Announcement.AddAnnouncementRow(newRow);
                }
            }

            return newDs;
        }

        /// <summary>
        /// Keeps only rows recognised as Opus or possible Opus patients, copied through ItemArray
        /// in the same way; all other rows are dropped.
        /// </summary>
        private dsAnnouncement RemoveAnnouncementForNewPatients(dsAnnouncement dsPRIVILIXAnnouncements)
        {
            dsAnnouncement newDs = new dsAnnouncement();
            foreach (dsAnnouncement.AnnouncementRow existingTempAnnouncement in dsPRIVILIXAnnouncements.Tables[0].Rows)
            {
                if (Functions.IsOpusPatient(existingTempAnnouncement) || Functions.IsPossibleOpusPatient(existingTempAnnouncement))
                {
                    dsAnnouncement.AnnouncementRow newRow = newDs.Announcement.NewAnnouncementRow();
                    newRow.ItemArray = existingTempAnnouncement.ItemArray;
                    newDs.Announcement.AddAnnouncementRow(newRow);
                }
            }

            return newDs;
        }

        /// <summary>
        /// Looks the SSN up in the first table of Functions.OpusPatientsData and returns its
        /// RespBusiness_ID, using the first row when several match. Not found, non-numeric and zero
        /// all give -1. For example, "17" returns 17, while "" fails TryParse, leaves 0 and yields
        /// -1.
        /// </summary>
        private int GetCompanyID(string ssn)
        {
            var query = Functions.OpusPatientsData.Tables[0].AsEnumerable()
                    .Where(myRow => myRow.Field<string>("SSN") == ssn);

            if (query.FirstOrDefault() != null)
            {
                int respBusinessID = 0;
                int.TryParse(query.FirstOrDefault()["RespBusiness_ID"].ToString(), out respBusinessID);
                if (respBusinessID == 0)
                {
                    return -1;
                }
                return respBusinessID;
            }

            return -1;
        }
    }
}
