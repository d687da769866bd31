/*
 * Contract for an adapter over a prescription service. Each call takes the caller's user name and
 * password. Most calls also take a herId, and the patient calls take the patient as a DataRow.
 * Replies come back as Response or as a dedicated read response type. IsFMApiAvailable takes no
 * arguments, so callers can test it before making any other call.
 */
using System.Data;
using OPUS.BusinessLogic.Entities.Eprescription;

namespace OPUS.BusinessLogic.Interfaces
{
    public interface IEprescriptionProxyAdapter
    {
        bool IsFMApiAvailable();
        Response SkrivBrukerInfoWithEmptyLogin(string pUserName, string pPassword, string herId);
        /// <summary>
        /// One of two overloads: this one takes the user's full name as a string, while the other,
        /// below, reads the employee from a DataRow.
        /// </summary>
        Response SkrivBrukerInfoWithSuperUser(ExternalServiceUser user, string userName, string password, string userFullName, string herId);

        ReadCaveResponse LesCave(DataRow pPatientRow, string pUser, string pPassword, string herId);

        ReadLastVibCaveUpdateResponse LesSisteVibCaveOppdatering(DataRow pPatientRow, string pUser, string pPassword, string herId);

        /// <summary>
        /// StartPasient and StartInbox take an FMOrganization instead of a herId.
        /// </summary>
        Response StartPasient(DataRow pPatientRow, string pUser, string pPassword, string userNameResponsibleDoctor, FMOrganization fmOrganization);

        /// <summary>
        /// excludeInDialogue is optional and is false when callers leave it out.
        /// </summary>
        ReadProductsInUseResponse LesVarerIBruk(System.Data.DataRow pPatientRow, string pUser, string pPassword, string herId, bool excludeInDialogue = false);
        Response Lukk(string pUser, string pPassword);

        Response SkrivBrukerInfoWithSuperUser(ExternalServiceUser externalUser, string userName, string password, DataRow employeeRow, string herId);
        Response StartInbox(string pUser, string pPassword, FMOrganization fmOrganization);

        ReadNotificationResponse LesVarslinger(string pUser, string pPassword, string herId);
        /// <summary>
        /// The merge takes two patient rows, the primary first, plus the responsible doctor's HPR
        /// id.
        /// </summary>
        Response SlaSammenPasienter(DataRow pPrimaryPatientRow, DataRow pSecondaryPatientRow, string responsibleDoctorHprId, string pUser, string pPassword, string herId);


    }
}
