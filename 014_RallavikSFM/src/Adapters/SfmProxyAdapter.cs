/*
 * Adapts ISFMProxyAdapter onto one Controller. Most methods pass their arguments straight through.
 * The create and update methods first turn a database DataRow into an Opus model with
 * DataRowHelper; UpdateFirstAdminPerson instead builds its person from three values with
 * MapperHelper. InitializeController must run before every method except IsSFMAvailable and
 * IsActive, since the others dereference the controller field. Organizations also carry the
 * Controller's SfmId and the OPUS version stored at initialization.
 */
using System.Data;
using OPUS.BusinessLogic.Entities.SFM;
using OPUS.BusinessLogic.Interfaces;
using Rallavik.SFM.Helpers;

namespace Rallavik.SFM.Adapters
{
    /// <summary>
    /// Gives the desktop program's SfmController the SFM service: rows from the database become
    /// the Opus models (DataRowHelper), which the Controller sends as FHIR payloads.
    /// </summary>
    public class SfmProxyAdapter : ISFMProxyAdapter
    {
        /// <summary>
        /// Null until InitializeController runs; whether it is non-null is exactly what
        /// IsSFMAvailable reports.
        /// </summary>
        private Controller _controller;
        /// <summary>
        /// Kept only to stamp the organizations built in CreateOrganization and UpdateOrganization.
        /// </summary>
        private string _opusVersion;

        public bool IsSFMAvailable()
        {
            return _controller != null;
        }

        public bool IsActive()
        {
            // The short-circuit makes IsActive return false before initialization instead of
            // throwing.
            return _controller != null && _controller.IsActive;
        }

        public void InitializeController(string sfmId, string healthId, string redirectUri, string opusVersion, string pointOfCare, int actorId, string userAgent)
        {
            _opusVersion = opusVersion;
            // A later call replaces the controller, and the new instance has received none of the
            // earlier SetSfmUrl, SetToken or SetPatientTicket calls.
            _controller = new Controller(sfmId, healthId, redirectUri, opusVersion, pointOfCare, actorId, userAgent);
        }

        public void SetSfmUrl(string sfmUrl)
        {
            _controller.SetSfmUrl(sfmUrl);
        }

        public void SetToken(string token)
        {
            _controller.SetToken(token);
        }

        public ProviderTokenInfo GetInfoFromToken()
        {
            return _controller.GetInfoFromToken();
        }

        public Response ResetPin(string pid)
        {
            return _controller.ResetPin(pid);
        }

        public string GetLogFileNameViewer()
        {
            return _controller.GetLogFileNameViewer();
        }

        public string GetPatientTicket()
        {
            return _controller.GetPatientTicket();
        }

        public void SetPatientTicket(string patientTicket)
        {
            _controller.SetPatientTicket(patientTicket);
        }

        public Response GetLibList(string patientTicket, int count)
        {
            return _controller.GetLibList(patientTicket, count);
        }

        public Response GetKjAllergyIntolerance(string patientTicket, int count)
        {
            return _controller.GetKjAllergyIntolerance(patientTicket, count);
        }

        public Response GetMedicationStatement(string patientTicket, int count, bool onlyActive)
        {
            return _controller.GetMedicationStatement(patientTicket, count, onlyActive);
        }

        public Response GetTask()
        {
            return _controller.GetTask();
        }

        public Response GetTask(string patientTicket)
        {
            return _controller.GetTask(patientTicket);
        }

        public Response CreatePractitioner(DataRow row)
        {
            // The row is mapped again on each call. Create and Update share the same mapping, so
            // only the Controller method chosen decides whether the record is inserted or updated.
            return _controller.CreatePractitioner(DataRowHelper.EmployeeToOpusPractitioner(row));
        }

        public Response UpdatePractitioner(DataRow row)
        {
            return _controller.UpdatePractitioner(DataRowHelper.EmployeeToOpusPractitioner(row));
        }

        public Response CreateOrganization(DataRow row, string partOf)
        {
            // SfmId is read from the current controller at call time.
            return _controller.CreateOrganization(DataRowHelper.BusinessToOpusOrganization(row, _controller.SfmId, _opusVersion, partOf));
        }

        public Response UpdateOrganization(DataRow row, string partOf)
        {
            return _controller.UpdateOrganization(DataRowHelper.BusinessToOpusOrganization(row, _controller.SfmId, _opusVersion, partOf));
        }

        public Response CreatePerson(DataRow row)
        {
            return _controller.CreatePerson(DataRowHelper.UserToOpusPerson(row));
        }

        public Response UpdatePerson(DataRow row)
        {
            return _controller.UpdatePerson(DataRowHelper.UserToOpusPerson(row));
        }

        public Response GetPersons()
        {
            return _controller.GetPersons();
        }

        /// <summary>
        /// The first administrator is an active person, never an assistant.
        /// </summary>
        public Response UpdateFirstAdminPerson(string id, string ssn, string name)
        {
            // The person is built from the three values rather than from a row, so no
            // DataRowHelper mapping is involved.
            return _controller.UpdateFirstAdminPerson(MapperHelper.MapToOpusPerson(id, ssn, name, true, false));
        }

        public Response CreatePatient(DataRow row, string sfmGUID)
        {
            // sfmGUID is handed to the mapping together with the row; UpdatePatient maps the same
            // way.
            return _controller.CreatePatient(DataRowHelper.PatientToOpusPatient(row, sfmGUID));
        }

        public Response UpdatePatient(DataRow row, string sfmGUID)
        {
            return _controller.UpdatePatient(DataRowHelper.PatientToOpusPatient(row, sfmGUID));
        }
    }
}
