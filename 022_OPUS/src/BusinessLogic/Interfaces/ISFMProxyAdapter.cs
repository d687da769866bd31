/*
 * Adapter contract for a remote health service. InitializeController takes the ids, redirect URI,
 * version, point of care, actor and user agent. SetSfmUrl and SetToken set the endpoint and the
 * token, and GetInfoFromToken reads back what the token holds. The patient ticket is kept through
 * GetPatientTicket and SetPatientTicket and is passed to the patient reads. Writes take a DataRow.
 */
using System.Data;
using OPUS.BusinessLogic.Entities.SFM;

namespace OPUS.BusinessLogic.Interfaces
{
    public interface ISFMProxyAdapter
    {
        bool IsSFMAvailable();

        bool IsActive();

        void InitializeController(string sfmId, string healthId, string redirectUri, string opusVersion, string pointOfCare, int actorId, string userAgent);

        void SetSfmUrl(string sfmUrl);

        void SetToken(string token);

        ProviderTokenInfo GetInfoFromToken();

        Response ResetPin(string pid);

        string GetLogFileNameViewer();

        string GetPatientTicket();

        void SetPatientTicket(string patientTicket);

        /// <summary>
        /// The patient reads take the ticket and a count.
        /// </summary>
        Response GetLibList(string patientTicket, int count);

        Response GetKjAllergyIntolerance(string patientTicket, int count);

        /// <summary>
        /// onlyActive narrows the medication statement read.
        /// </summary>
        Response GetMedicationStatement(string patientTicket, int count, bool onlyActive);

        Response GetTask();

        /// <summary>
        /// This GetTask overload takes a patient ticket; the one above takes none.
        /// </summary>
        Response GetTask(string patientTicket);

        Response CreatePractitioner(DataRow row);

        Response UpdatePractitioner(DataRow row);

        /// <summary>
        /// Organization writes also take partOf, and patient writes take an sfmGUID.
        /// </summary>
        Response CreateOrganization(DataRow row, string partOf);

        Response UpdateOrganization(DataRow row, string partOf);

        Response CreatePerson(DataRow row);

        Response UpdatePerson(DataRow row);

        Response GetPersons();

        Response UpdateFirstAdminPerson(string id, string ssn, string name);

        Response CreatePatient(DataRow row, string sfmGUID);

        Response UpdatePatient(DataRow row, string sfmGUID);
    }

}
