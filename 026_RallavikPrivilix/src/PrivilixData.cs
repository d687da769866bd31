/*
 * Downloads persons and their guardians from the person service through a PersonServiceController
 * that is created lazily from EsConfig on first use. EsConfig must therefore be filled before the
 * first download, and later changes to it are not seen. GetPeopleFromPRIVILIX pages person IDs per
 * announcement area, fetches details in batches of 100, and keeps only persons in the age group.
 * GetGuardiansFromPRIVILIX gathers guardian SSNs from those persons, reuses any already
 * downloaded, fetches the rest by SSN, and fills guardian names into each person's guardianships.
 * GetMunicipalityCodes derives distinct municipality codes from the configured areas.
 */
using Rallavik.Privilix.Commands;
using Rallavik.Privilix.Helpers;
using Rallavik.Privilix.Models;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Rallavik.Privilix
{
    public class PrivilixData
    {
        /// <summary>
        /// Callers fill this with the URL, authorization URL and HelseID before any download; it is
        /// read only once, when the controller is built.
        /// </summary>
        public ExternalService.ExternalServiceConfig EsConfig = new ExternalService.ExternalServiceConfig();
        private log4net.ILog _logger = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);
        private PersonServiceController _psController;

        /// <summary>
        /// Keeps the persons whose birth date Functions.IsPersonInAgeGroup accepts, preserving
        /// their order.
        /// </summary>
        private List<PSPerson> FilterPersonsByAgeGroup(List<PSPerson> people)
        {
            List<PSPerson> filteredPersons = new List<PSPerson>();
            foreach (PSPerson person in people)
            {
                if (Functions.IsPersonInAgeGroup(person.BirthDate))
                {
                    filteredPersons.Add(person);
                }
            }
            return filteredPersons;
        }
        
        /// <summary>
        /// Fetches by SSN in batches of 100, one request per batch, with no age filter, so
        /// guardians of any age come back. Batches that return no persons add nothing.
        /// </summary>
        public List<PSPerson> GetPersonsDataFromPRIVILIX(List<string> ssn)
        {
            GetPersonServiceController();
            List<PSPerson> filteredPersons =new List<PSPerson>();
            var bulkPersonRequestsIDs = ssn.SplitList(100);

            foreach (var bulkPersonRequestID in bulkPersonRequestsIDs)
            {
                Response response = _psController.GetPersons(bulkPersonRequestID);
                if (response.Persons.Count > 0)
                {
                    filteredPersons.AddRange(response.Persons);
                }
            }
            return filteredPersons;
        }

        public List<PSPerson> GetPeopleFromPRIVILIX(List<string> announcementAreas)
        {
            GetPersonServiceController();
            _logger.Info("Downloading persons...");

            List<Guid> personIDs = new List<Guid>();
           
            foreach (string announcementArea in announcementAreas)
            {
                _logger.Info("Searching announcement area: "+announcementArea);
                int peopleInAreaCount = 0;
                int ordinal = 0;
                // Each page reports its EndIndex, and the next request starts right after it; the
                // first empty page ends the area. For example, pages ending at 99 and 199 lead to
                // requests at 0, 100 and 200.
                while (true)
                {
                    Response response = _psController.GetPersonsFromArea(announcementArea, ordinal);
                    List<Guid> peopleInArea = response.PersonIDs.IDs;

                    if (peopleInArea.Count == 0)
                        break;
                    
                    personIDs.AddRange(peopleInArea);
                    peopleInAreaCount += peopleInArea.Count;

                    ordinal = response.PersonIDs.EndIndex + 1;
                }
                _logger.Info("Persons found: " + peopleInAreaCount);
            }


            // When no area yields any IDs, no bulk requests are made at all.
            if (personIDs.Count == 0)
            {
                _logger.Info("No persons downloaded.");
                return new List<PSPerson>();
            }

            _logger.Info("Downloading personal information...");
            List<PSPerson> filteredPersons = new List<PSPerson>();
            var bulkPersonRequestsIDs = personIDs.SplitList(100);

            foreach (var bulkPersonRequestID in bulkPersonRequestsIDs)
            {
                Response response = _psController.GetBulkPersons(bulkPersonRequestID);
                // The age filter applies to each batch, so the count logged at the end is the
                // count after filtering.
                List<PSPerson> filteredPeople = FilterPersonsByAgeGroup(response.Persons);

                if (filteredPeople.Count > 0)
                {
                    filteredPersons.AddRange(filteredPeople);
                }
            }
            _logger.Info("Downloaded persons according to age filter: " + filteredPersons.Count);
            return filteredPersons;
        }

        private void GetPersonServiceController()
        {
            if (_psController == null)
            {
                _psController = new PersonServiceController(EsConfig.URL, EsConfig.AuthorizationURL, EsConfig.HelseID);
            }
        }

        public List<PSPerson> GetGuardiansFromPRIVILIX(List<PSPerson> psPersons)
        {
            _logger.Info("Checking personal data for guardians...");

            // A set, so an SSN shared by siblings or listed twice is requested only once.
            HashSet<String> guardianSSN = new HashSet<String>();

            foreach (PSPerson person in psPersons)
            {
                // Guardianship entries count for every person, adult or not, while the parent SSNs
                // below are only taken for minors.
                foreach (PSGuardianship guardianship in person.Guardianships)
                {
                    if (!string.IsNullOrEmpty(guardianship.GuardianIdentificationNumber))
                    {
                        guardianSSN.Add(guardianship.GuardianIdentificationNumber);
                    }
                }

                if (!Functions.IsPatientAdult(person.BirthDate))
                {
                    if (!string.IsNullOrEmpty(person.FatherSSN))
                    {
                        guardianSSN.Add(person.FatherSSN);
                    }

                    if (!string.IsNullOrEmpty(person.MotherSSN))
                    {
                        guardianSSN.Add(person.MotherSSN);
                    }

                    if (!string.IsNullOrEmpty(person.CoMotherSSN))
                    {
                        guardianSSN.Add(person.CoMotherSSN);
                    }

                    foreach (string ssn in person.OtherResponsibleSSNs)
                    {
                        guardianSSN.Add(ssn);
                    }
                }
            }

            List<PSPerson> parentsInCachedSyncJob = new List<PSPerson>();
            List<string> parentsNotInCachedSyncJob = new List<string>();

            foreach (string gSSN in guardianSSN)
            {
                // Guardians already present in the downloaded persons are reused; only the rest
                // are sent to the service.
                IEnumerable<PSPerson> in_psPerson = psPersons.Where(p => p.SSN == gSSN);

                if (in_psPerson.FirstOrDefault() != null)
                {
                    parentsInCachedSyncJob.Add(in_psPerson.FirstOrDefault());
                }
                else
                {
                    parentsNotInCachedSyncJob.Add(gSSN);
                }
            }

            if (parentsNotInCachedSyncJob.Count > 0)
            {
                _logger.Info("Downloading guardians...");
                List<PSPerson> persons = GetPersonsDataFromPRIVILIX(parentsNotInCachedSyncJob);
                parentsInCachedSyncJob.AddRange(persons);
                _logger.Info("Downloaded guardians: " + persons.Count);
            }

            // Runs after the downloads so that names can come from either list.
            ResolveAdultGuardianNames(psPersons, parentsInCachedSyncJob);
            return parentsInCachedSyncJob;
        }

        /// <summary>
        /// Builds an SSN lookup in which persons from psPersons win over guardian records with the
        /// same SSN, and the first occurrence wins within each list. It then writes the guardian's
        /// display name, first name, last name and birth date into every matching guardianship of
        /// every person. Guardianships whose SSN is not found are left unchanged.
        /// </summary>
        private void ResolveAdultGuardianNames(List<PSPerson> psPersons, List<PSPerson> guardianPersons)
        {
            Dictionary<string, PSPerson> personLookup = new Dictionary<string, PSPerson>();
            
            foreach (PSPerson person in psPersons)
            {
                if (!string.IsNullOrEmpty(person.SSN)
                    && !personLookup.ContainsKey(person.SSN))
                {
                    personLookup[person.SSN] = person;
                }
            }

            foreach (PSPerson person in guardianPersons)
            {
                if (!string.IsNullOrEmpty(person.SSN)
                    && !personLookup.ContainsKey(person.SSN))
                {
                    personLookup[person.SSN] = person;
                }
            }

            foreach (PSPerson adult in psPersons)
            {
                foreach (PSGuardianship gs in adult.Guardianships)
                {
                    PSPerson guardian;
                    if (!string.IsNullOrEmpty(gs.GuardianIdentificationNumber)
                        && personLookup.TryGetValue(gs.GuardianIdentificationNumber, out guardian))
                    {
                        gs.GuardianName = Functions.GetDisplayName(guardian);
                        gs.GuardianFirstName = Functions.GetFirstName(guardian);
                        gs.GuardianLastName = guardian.LastName;
                        gs.GuardianBirthDate = guardian.BirthDate;
                    }
                }
            }
        }

        /// <summary>
        /// Takes the first four characters of each Area in the AnnouncementArea table, so every
        /// Area needs at least four characters. The set removes duplicates, e.g. "03010012" and
        /// "03010034" both give "0301".
        /// </summary>
        public List<string> GetMunicipalityCodes(DataSet allSetting)
        {
            HashSet<string> municipalityCodes = new HashSet<string>();
            foreach (DataRow dr in allSetting.Tables["AnnouncementArea"].Rows)
            {
                municipalityCodes.Add(dr["Area"].ToString().Substring(0, 4));
            }
            return municipalityCodes.ToList();
        }

    }
}
