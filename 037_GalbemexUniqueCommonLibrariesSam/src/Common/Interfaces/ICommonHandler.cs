/*
 * Shared cursor contract for the parties in a message. TargetHCP, TargetPerson, TargetPatient and
 * TargetOrganisation select a party, and the matching Add*Target methods create one. Idents, an
 * address and telecom entries are then read or written through the remaining methods. The handler
 * extends ICommonMessage, so StepOut and the saved target stacks apply here too.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces
{
    public interface ICommonHandler : ICommonMessage
    {
        bool TargetHCP();
        /// <summary>
        /// Birth date is DateTime? in every Get and Add method for HCP, person and patient, so it
        /// may be null.
        /// </summary>
        void GetHCP(out string typeHealthcareProfessional, out string roleToPatient,
                    out string familyName, out string middleName, out string givenName,
                    out DateTime? dateOfBirth, out string sex, out string nationality);
        void AddHCPTarget(string typeHealthcareProfessional, string roleToPatient,
                                       string familyName, string middleName, string givenName,
                                       DateTime? dateOfBirth, string sex, string nationality);

        bool TargetPerson();
        void GetPerson(out string familyName, out string middleName, out string givenName,
                       out DateTime? dateOfBirth, out string sex, out string nationality);
        void AddPersonTarget(string familyName, string middleName, string givenName,
                       DateTime? dateOfBirth, string sex, string nationality);

        bool TargetPatient();
        void GetPatient(out string familyName, out string middleName, out string givenName,
                        out DateTime? dateOfBirth, out string sex, out string nationality);
        void AddPatientTarget(string familyName, string middleName, string givenName,
                        DateTime? dateOfBirth, string sex, string nationality);

        bool TargetOrganisation();
        void GetOrganisation(out string organisationName, out string typeOrganisation);
        void AddOrganisationTarget(string organisationName, string typeOrganisation);

        /// <summary>
        /// Two ways to read idents: GetNextIdentWithKodeverk also returns typeIdKodeverk, while
        /// GetNextIdent returns only the id and its type.
        /// </summary>
        bool GetNextIdentWithKodeverk(out string id, out string typeId, out string typeIdKodeverk);
        bool GetNextIdent(out string id, out string typeId);
        /// <summary>
        /// AddIdent takes a kodeverk; AddPersonIdent and AddOrgIdent take only the id and its type.
        /// </summary>
        void AddIdent(string id, string typeId, string typeIdKodeverk);
        void AddPersonIdent(string id, string typeId);
        void AddOrgIdent(string id, string typeId);

        /// <summary>
        /// This address shape includes postbox, unlike the address in IAppRecHandler.
        /// </summary>
        bool GetAddress(out string type, out string streetAdr, out string postalCode, out string city,
                    out string postbox, out string county, out string country);
        void AddAddress(string type, string streetAdr, string postalCode, string city,
                    string postbox, string county, string country);

        /// <summary>
        /// Each telecom entry is a type, an address and a urlPrefix, and the entries are read one
        /// per call.
        /// </summary>
        bool GetNextTeleCom(out string typeTelecom, out string teleAddress, out string urlPrefix);
        void AddTeleCom(string typeTelecom, string teleAddress, string urlPrefix);
    }
}
