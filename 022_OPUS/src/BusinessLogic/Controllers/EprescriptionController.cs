/*
 * Drives a prescription service through an injected IEprescriptionProxyAdapter.
 * ExternalServicesController supplies the external super-user account used to register users. The
 * Advanced start methods first try a normal start. If the service answers USER_NOT_AUTHORIZED,
 * they register the user and retry once. Exceptions reach the caller unchanged everywhere except
 * CloseFM, which turns any failure into null results. GetPrescriptionID alone uses
 * EprescriptionAccessor rather than the adapter.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;

using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.DA.ADO;

namespace OPUS.BusinessLogic.Controllers
{
    public class EprescriptionController
    {
        /// <summary>
        /// Injected by the caller; the controller never creates or replaces it.
        /// </summary>
        private IEprescriptionProxyAdapter _proxyAdapter;
        /// <summary>
        /// Created in the constructor and used only to fetch the super-user account through
        /// GetEreceptNorwayExternalUser.
        /// </summary>
        private ExternalServicesController _externalServiceController;

        public EprescriptionController(IEprescriptionProxyAdapter proxyAdapter)
        {
            _proxyAdapter = proxyAdapter;
            _externalServiceController = new ExternalServicesController();
        }

        public Response WriteUserInfoWithEmptyLogin(string userName, string password, string herId)
        {
            try
            {
                return _proxyAdapter.SkrivBrukerInfoWithEmptyLogin(userName, password, herId);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Check only connection
        /// </summary>
        public bool IsFMApiAvailable()
        {
            // No credentials are passed, and the adapter's answer is returned directly with no
            // catch.
            return _proxyAdapter.IsFMApiAvailable();
        }

        /// <summary>
        /// Check connection + authentication + herId
        /// </summary>
        public Response StartPasient(DataRow dataRow, string userName, string password, string userNameResponsibleDoctor, FMOrganization fmOrganization)
        {
            try
            {
                return _proxyAdapter.StartPasient(dataRow, userName, password, userNameResponsibleDoctor, fmOrganization);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public Response StartInbox(string userName, string password, FMOrganization fmOrganization)
        {
            try
            {
                return _proxyAdapter.StartInbox(userName, password, fmOrganization);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public Response WriteUserInfoWithSuperUser(ExternalServiceUser externalUser, string userName, string password, string herId)
        {
            try
            {
                // An empty string fills the argument slot that other calls fill with employeeRow
                // or userFullName.
                return _proxyAdapter.SkrivBrukerInfoWithSuperUser(externalUser, userName, password, "", herId);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the last Response obtained. For example, if the first start gives
        /// USER_NOT_AUTHORIZED and registration gives NONE, the second StartPasient result is
        /// returned. If registration gives any other code, that registration response is returned
        /// and no retry happens. Any other first-start code, NONE included, is returned directly.
        /// </summary>
        public Response StartPasientAdvanced(DataRow patientRow, DataRow employeeRow, string userName, string password, string userName_Responsible_Doctor, bool isPrescriber, string userFullName, FMOrganization fmOrganization)
        {
            Response response;
            try
            {
                response = StartPasient(patientRow, userName, password, userName_Responsible_Doctor, fmOrganization);
                // if the user is not registered, we have to register it with the external super user service
                if (response.ReturnCode == EprescriptionErrorCode.USER_NOT_AUTHORIZED)
                {
                    //Get the external service user
                    ExternalServiceUser EreceptExternalUser = _externalServiceController.GetEreceptNorwayExternalUser();
                    // Here isPrescriber alone picks the overload; WriteUserInfo also requires a
                    // non-null employeeRow before sending it.
                    if (isPrescriber)
                    {
                        response = _proxyAdapter.SkrivBrukerInfoWithSuperUser(EreceptExternalUser, userName, password, employeeRow, fmOrganization.HerId);
                    }
                    else
                    {
                        response = _proxyAdapter.SkrivBrukerInfoWithSuperUser(EreceptExternalUser, userName, password, userFullName, fmOrganization.HerId);
                    }
                    if (response.ReturnCode == EprescriptionErrorCode.NONE)
                    {
                        response = StartPasient(patientRow, userName, password, userName_Responsible_Doctor, fmOrganization);
                    }
                }
            }
            catch (Exception)
            {
                throw;
            }
            return response;
        }

        /// <summary>
        /// Follows the same register-and-retry-once flow as StartPasientAdvanced, with StartInbox
        /// as the call that is tried and repeated.
        /// </summary>
        public Response StartInboxAdvanced(string userName, string password, DataRow employeeRow, bool isPrescriber, string userFullName, FMOrganization fmOrganization)
        {
            Response response;
            try
            {
                response = StartInbox(userName, password, fmOrganization);
                // if the user is not registered, we have to register it with the external super user service
                if (response.ReturnCode == EprescriptionErrorCode.USER_NOT_AUTHORIZED)
                {
                    //Get the external service user
                    ExternalServiceUser EreceptExternalUser = _externalServiceController.GetEreceptNorwayExternalUser();
                    if (isPrescriber)
                    {
                        response = _proxyAdapter.SkrivBrukerInfoWithSuperUser(EreceptExternalUser, userName, password, employeeRow, fmOrganization.HerId);
                    }
                    else
                    {
                        response = _proxyAdapter.SkrivBrukerInfoWithSuperUser(EreceptExternalUser, userName, password, userFullName, fmOrganization.HerId);
                    }
                    if (response.ReturnCode == EprescriptionErrorCode.NONE)
                    {
                        response = StartInbox(userName, password, fmOrganization);
                    }
                }
            }
            catch (Exception)
            {
                throw;
            }
            return response;
        }

        /// <summary>
        /// externalUser is always assigned. On success it holds the fetched account. If fetching
        /// the account or calling Lukk throws, it is null and the Response is null too.
        /// </summary>
        public Response CloseFM(out ExternalServiceUser externalUser)
        {
            try
            {
                externalUser = _externalServiceController.GetEreceptNorwayExternalUser();
                return _proxyAdapter.Lukk(externalUser.UserName, externalUser.Password);
            }
            catch (Exception)
            {
                externalUser = null;
                return null;
            }
        }

        /// <summary>
        /// Returns the first row of the view's underlying Table whose ExternalServiceGUID equals a
        /// fixed GUID. It returns null when no row matches or the column is missing. Because it
        /// scans dataview.Table, the view's filter and sort do not affect which row is chosen. A
        /// DBNull in that column fails the Guid cast, and the exception propagates.
        /// </summary>
        public DataRow GetEReseptRowFromDataView(DataView dataview)
        {
            Guid eReceptGUID = Guid.Parse("E76DE60D-73C1-44F5-942C-351C36BB7D09");
            DataRow row = null;
            if (dataview.Table.Columns.Contains("ExternalServiceGUID"))
            {
                try
                {
                    var rows = from r in dataview.Table.AsEnumerable()
                               where ((Guid)r["ExternalServiceGUID"]) == eReceptGUID
                               select r;
                    foreach (DataRow eReceptRow in rows)
                    {
                        row = eReceptRow;
                        break;
                    }
                }
                catch (Exception)
                {
                    throw;
                }
            }
            return row;
        }

        public ReadProductsInUseResponse ReadPrescriptionsInUse(DataRow patientDataRow, string userName, string password, string herId)
        {
            return _proxyAdapter.LesVarerIBruk(patientDataRow, userName, password, herId, false);    // do not show archived
        }

        /// <summary>
        /// Registers a user directly with the super-user account, with no start attempt before it.
        /// The employee-row overload is used only when isPrescriber is true and employeeRow is not
        /// null; otherwise userFullName is sent.
        /// </summary>
        public Response WriteUserInfo(DataRow employeeRow, string userName, string password, bool isPrescriber, string userFullName, string herId)
        {
            Response response;
            try
            {
                //Get the external service user
                ExternalServiceUser EreceptExternalUser = _externalServiceController.GetEreceptNorwayExternalUser();
                if (isPrescriber && employeeRow != null)
                {
                    response = _proxyAdapter.SkrivBrukerInfoWithSuperUser(EreceptExternalUser, userName, password, employeeRow, herId);
                }
                else
                {
                    response = _proxyAdapter.SkrivBrukerInfoWithSuperUser(EreceptExternalUser, userName, password, userFullName, herId);
                }
            }
            catch (Exception)
            {
                throw;
            }
            return response;
        }

        /// <summary>
        /// A prescription/ID for agreements added in Resepbasen.
        /// These IDs are stored in the OPUS database, and used in the update/delete functionality.
        /// </summary>
        public Guid GetPrescriptionID(int recordID)
        {
            // A new accessor is created for every lookup; nothing is kept on the controller
            // between calls.
            EprescriptionAccessor accessor = new EprescriptionAccessor();
            return accessor.GetPrescriptionID(recordID);
        }

        public Response MergePatients(DataRow primaryPatientDataRow, DataRow secondaryPatientDataRow, string responsibleDoctorHprId, string userName, string password, string herId)
        {
            // Delegates straight to the adapter with no catch, so its Response or exception
            // reaches the caller as it comes.
            return _proxyAdapter.SlaSammenPasienter(primaryPatientDataRow, secondaryPatientDataRow, responsibleDoctorHprId, userName, password, herId);
        }

    }
}
